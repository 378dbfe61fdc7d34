' Lets the user choose source and destination warehouses, filter production-program documents by
' name, invoice and date range, and work out the inputs those programs consume. The results are
' stored in OpeInc, and OpePdp can mark a program as registered. The Load handler clears shared
' keys, fills the grids and only then sets modLoad to 1, so the filter handlers start re-querying.
' Quantifying walks each program row, expands its recipe, and expands base items one level
' further. Each input is added into OpeInc by reading it, then updating or inserting. Three
' checkboxes switch the view between analysis units, purchase units and purchase units rounded up.
Imports System
Imports System.Text
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports ControlTextBoxEntero
Imports ControlTextBoxString
Imports ControlTextBoxStringNup
Imports ControlTextBoxDecimal

Namespace NormeZa
Partial Public Class frmPdp_ManRegCdx
    Inherits System.Windows.Forms.Form

    Private Sub frmCom_Compras_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim mClaseResizeForm As claseResizeForm

        ' Clears the module-wide keys that lookup dialogs fill, so an empty key later means the
        ' user picked nothing (see mnuConAlm_Click).
        modClaveAlm = ""               'Contiene la Clave del Almacén
        modClaveIva = ""               'Contiene la Clave del Iva
        modClavePrv = ""               'Contiene la Clave del Proveedor
        modClaveIns = ""              'Contiene la clave del Insumo

        lblNomMes.Text = modNomMes

        Msg_Error()

        ' While modLoad is 0, Inicializar_Campos can set filter controls without their
        ' TextChanged/ValueChanged handlers re-querying for every initial value; those handlers
        ' act only when modLoad is 1.
        modLoad = 0

        Inicializar_Campos()

        modLoad = 1

        ' Starting program key of ten zeros; the OpeInc delete and the vwInc query filter on
        ' strClavePdp.
        strClavePdp = "0000000000"

        Exhibe_Docs()
        Carga_Subtotal()

        Procesa_grid()

        Exhibe_ProgProd()

        ' Checking chkO fires chkO_CheckedChanged, which unchecks chkN and chkD and calls
        ' Exhibe_Insumos, so the input list starts in the view's own order.
        chkO.Checked = True

        ' With no documents listed there is nothing to quantify.
        If davDoc.Count <= 0 Then
            CuantificarToolStripButton.Enabled = False
        End If

        Select Case modRep
            Case 15
                Me.Text = "Programación de Producción - Consultar facturas"
        End Select

        If modStaRep = 1 Then
            CuantificarToolStripButton.Enabled = False
        End If

        Leer_Parametros()

        ' Needs cmbRep to hold at least three items, or setting index 2 throws.
        cmbRep.SelectedIndex = 2

        chkAju.Enabled = False

        ' Checking chkCom runs chkCom_CheckedChanged, which converts to purchase units and enables
        ' chkAju; chkCom is then locked, and grdDoc_Click re-triggers it from code.
        chkCom.Checked = True
        chkCom.Enabled = False

        'Algoritmo que redimenciona el contenido del formulario
        mClaseResizeForm = New claseResizeForm()
        ' ResizeGrid works on the shared mGrd field, so each grid must be assigned to mGrd right
        ' before its own call.
        mClaseResizeForm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdDoc
        mClaseResizeForm.ResizeGrid()
        mGrd = grdCdx
        mClaseResizeForm.ResizeGrid()
        mGrd = grdInsC
        mClaseResizeForm.ResizeGrid()

        Me.CenterToScreen()

        Dim objLogo As New claseLogoSierra

        'Carga el Logo del Cliente
        objLogo.clase_ExhibeLogo()
        ' Any error while loading the logo or icon is swallowed, so the form still opens without
        ' them.
        Try
            PicLogo.Image = objLogo.clase_picLogo1c
        Catch ex As Exception
        End Try

        'Carga el Icono del Cliente
        Try
            Me.Icon = objLogo.clase_icon
        Catch ex As Exception
        End Try

        ' When character 111 of modVecFac is "1", the source warehouse is forced to modAlmFil and
        ' txtAld is disabled; setting txtAlm.Text runs the warehouse lookup in txtAlm_TextChanged.
        If Mid(modVecFac, 111, 1) = "1" Then
            txtAlm.Text = modAlmFil
            txtAld.Enabled = False
        End If

        txtAlm.Focus()     'Se posiciona en el Almacén
    End Sub

    Private Sub frmCom_Compras_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed

    End Sub

    ''' <summary>
    ''' Marks program strClavePdp as registered: status "1", folio strFolio, and the dtpFecha date
    ''' as an eight-digit yyyyMMdd string. The SQL goes to Actualiza_datos through strDatos;
    ''' strStaReg becomes "1" only if no exception leaves Actualiza_datos.
    ''' </summary>
    Private Sub Actualiza_Pdp()
        strFechaG = Format(dtpFecha.Value.Date, "yyyyMMdd")
        Try
            strCompras = "UPDATE OpePdp SET " + _
                   "OpePdp_RegSta = " + PreparaStr("1") + _
                  " ,OpePdp_RegFol = " + PreparaStr((strFolio)) + _
                  " ,OpePdp_RegFec = " + PreparaStr((strFechaG)) + _
                  " WHERE OpePdp_Cve = " + PreparaStr(strClavePdp)
            dapCompras.UpdateCommand = New SqlCommand(strCompras, cnnBDOpe)

            strDatos = strCompras
            Actualiza_datos()

            strStaReg = "1"

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the vwInc query for the current program: chkO keeps the view order, chkN sorts by
    ''' aIns, and anything else (chkD) sorts by aDes.
    ''' </summary>
    Private Sub Asigna_InsCua()
        If chkO.Checked Then
            strInsCua = "SELECT * FROM vwInc  WHERE aPdp = " + PreparaStr(strClavePdp)
        ElseIf chkN.Checked Then
            strInsCua = "SELECT * FROM vwInc  WHERE aPdp = " + PreparaStr(strClavePdp) + " ORDER BY aIns"
        Else
            strInsCua = "SELECT * FROM vwInc  WHERE aPdp = " + PreparaStr(strClavePdp) + " ORDER BY aDes"
        End If

    End Sub

#Region "Eventos del txtAlm"
    ''' <summary>
    ''' The lookup runs only once the text reaches MaxLength, so partial typing never queries. When
    ''' modStaCnx is "1", a warehouse with no account (empty strCtaAlm) is rejected and lblAlm is
    ''' left unchanged.
    ''' </summary>
    Private Sub txtAlm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlm.TextChanged
        If Len(txtAlm.Text) = txtAlm.MaxLength Then
            ErrorProv.SetError(txtAlm, "")
            strNumAlm = txtAlm.Text
            Leer_Almacen()
            If bolExisteAlm = True Then
                If modStaCnx = "1" Then
                    If strCtaAlm = "" Then
                        Beep()
                        ErrorProv.SetError(txtAlm, "No tiene asignada cuenta contable")
                        Exit Sub
                    Else
                        ErrorProv.SetError(txtAlm, "")
                    End If

                End If
                ErrorProv.SetError(lblAlm, "")
                lblAlm.Text = strNomAlm
                txtAld.Focus()
            Else
                ErrorProv.SetError(txtAlm, "No existe el almacén")
                Beep()
                txtAlm.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down on an empty box moves on. Otherwise the code left-pads with zeros to three
    ''' characters, for example "7" becomes "007", and that text change fires the lookup in
    ''' txtAlm_TextChanged.
    ''' </summary>
    Private Sub txtAlm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlm.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtAlm.Text) = 0 Then
                txtAld.Focus()
            Else
                txtAlm.Text = StrDup(3 - Len(txtAlm.Text), "0") + txtAlm.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are swallowed; digits and control characters such as Backspace pass;
    ''' any other key is discarded.
    ''' </summary>
    Private Sub txtAlm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlm.KeyPress
        ' Sólo permite introducir números. 
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub
#End Region

#Region "Eventos del txtAld"
    ''' <summary>
    ''' Destination-warehouse twin of txtAlm_TextChanged; both share strNumAlm, bolExisteAlm,
    ''' strNomAlm and strCtaAlm set by Leer_Almacen, and success moves focus to txtNombre.
    ''' </summary>
    Private Sub txtAld_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAld.TextChanged
        If Len(txtAld.Text) = txtAld.MaxLength Then
            ErrorProv.SetError(txtAld, "")
            strNumAlm = txtAld.Text
            Leer_Almacen()
            If bolExisteAlm = True Then
                If modStaCnx = "1" Then
                    If strCtaAlm = "" Then
                        Beep()
                        ErrorProv.SetError(txtAld, "No tiene asignada cuenta contable")
                        Exit Sub
                    Else
                        ErrorProv.SetError(txtAld, "")
                    End If

                End If
                ErrorProv.SetError(lblAld, "")
                lblAld.Text = strNomAlm
                txtNombre.Focus()
            Else
                ErrorProv.SetError(txtAld, "No existe el almacén")
                Beep()
                txtAld.Focus()
            End If
        End If
    End Sub

    Private Sub txtAld_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAld.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtAld.Text) = 0 Then
                txtNombre.Focus()
            Else
                txtAld.Text = StrDup(3 - Len(txtAld.Text), "0") + txtAld.Text
            End If
        End If
    End Sub

    Private Sub txtAld_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAld.KeyPress
        ' Sólo permite introducir números. 
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Up or Escape steps back to the source warehouse field.
    ''' </summary>
    Private Sub txtAld_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAld.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtAlm.Focus()
        End If
    End Sub
#End Region

#Region "Eventos de la mascara Nombre"
    ''' <summary>
    ''' Every filter change rebuilds the document grid and then the program contents, but only after
    ''' loading has finished (modLoad = 1).
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If modLoad = 1 Then
            Procesa_grid()
            Exhibe_ProgProd()
        End If

    End Sub

#End Region

    Private Sub txtFactura_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFactura.TextChanged
        If modLoad = 1 Then
            Procesa_grid()
            Exhibe_ProgProd()
        End If
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If modLoad = 1 Then
            Procesa_grid()
            Exhibe_ProgProd()
        End If
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If modLoad = 1 Then
            Procesa_grid()
            Exhibe_ProgProd()
        End If
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If modLoad = 1 Then
            Procesa_grid()
            Exhibe_ProgProd()
        End If
    End Sub

    ''' <summary>
    ''' Turning chkCom off and back on runs chkCom_CheckedChanged twice. The off pass reloads
    ''' analysis units through Exhibe_ProgProd, and the on pass converts them with
    ''' Ajustar_UnidadCompra, so the selected row ends up shown in purchase units.
    ''' </summary>
    Private Sub grdDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.Click
        If grdDoc.CurrentRowIndex <> -1 Then
            Exhibe_ProgProd()
            chkCom.Checked = False
            chkCom.Checked = True
            chkCom.Enabled = False
            grdDoc.Select(grdDoc.CurrentRowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Leaves the chosen document key in modClave for the caller and closes the form.
    ''' </summary>
    Private Sub grdDoc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.DoubleClick
        If grdDoc.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub


    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Clearing and disabling chkAju first means any change here drops the rounded-up view; only
    ''' the purchase-unit branch enables chkAju again.
    ''' </summary>
    Private Sub chkCom_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCom.CheckedChanged
        chkAju.Checked = False
        chkAju.Enabled = False
        If chkCom.Checked = True Then
            Me.Text = "Sistema Programación de Producción - Registrar en Cardex, Cuantificación de Insumos en Unidad de Compra"

            Ajustar_UnidadCompra()
            chkAju.Enabled = True

        Else
            If chkAju.Checked = True Then
                Me.Text = "Sistema Programación de Producción - Registrar en Cardex, Cuantificación de Insumos en Unidad de Compra Ajustado"
            Else
                Me.Text = "Sistema Programación de Producción - Registrar en Cardex, Cuantificación de Insumos en Unidad de Análisis"
                Exhibe_ProgProd()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Checked: rounds quantities up in memory and refreshes the row count and cost total. With no
    ''' rows, SUM yields DBNull and CDec throws, so the total shows 0.00. Unchecked: reloads
    ''' analysis units and reapplies the purchase conversion if chkCom is still checked.
    ''' </summary>
    Private Sub chkAju_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAju.CheckedChanged
        If chkAju.Checked = True Then
            Me.Text = "Sistema Programación de Producción - Registrar en Cardex, Cuantificación de Insumos en Unidad de Compra Ajustado"
            Ajustar_Cantidad()
            lblReg2.Text = (davInsC.Count).ToString()
            Try
                lblCto.Text = Format(CDec(datInsC.Compute("SUM(aExt)", "")), "#,##0.00")
            Catch ex As Exception
                lblCto.Text = Format(0, "#,##0.00")
            End Try

        Else
            Me.Text = "Sistema Programación de Producción - Registrar en Cardex, Cuantificación de Insumos en Unidad de Análisis"
            Exhibe_ProgProd()
            If chkCom.Checked = True Then
                Me.Text = "Sistema Programación de Producción - Registrar en Cardex, Cuantificación de Insumos en Unidad de Compra"
                Ajustar_UnidadCompra()
                chkAju.Enabled = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' chkO, chkN and chkD act as one exclusive group; unchecking the other two fires their
    ''' handlers, which do nothing when unchecked, so Exhibe_Insumos runs once per choice.
    ''' </summary>
    Private Sub chkO_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkO.CheckedChanged
        If chkO.Checked Then
            chkN.Checked = False
            chkD.Checked = False

            Exhibe_Insumos()
        End If
    End Sub

    Private Sub chkN_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkN.CheckedChanged
        If chkN.Checked Then
            chkO.Checked = False
            chkD.Checked = False

            Exhibe_Insumos()
        End If
    End Sub

    Private Sub chkD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkD.CheckedChanged
        If chkD.Checked Then
            chkO.Checked = False
            chkN.Checked = False

            Exhibe_Insumos()
        End If
    End Sub

    ''' <summary>
    ''' The dialog returns its choice in modClaveAlm; setting txtAlm.Text triggers the lookup in
    ''' txtAlm_TextChanged.
    ''' </summary>
    Private Sub mnuConAlm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConAlm.Click
        Dim ConAlm As New frmPdp_ConsultaAlmacen
        ConAlm.ShowDialog()
        If modClaveAlm = "" Then    'El usuario no selecciona ningun elemento
            txtAlm.Focus()
        Else
            txtAlm.Text = modClaveAlm    'Contiene la clave del Almacén
            txtAlm.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same dialog for the destination warehouse; when nothing is chosen, focus goes back to the
    ''' source field txtAlm.
    ''' </summary>
    Private Sub mnuConAld_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConAld.Click
        Dim ConAlm As New frmPdp_ConsultaAlmacen
        ConAlm.ShowDialog()
        If modClaveAlm = "" Then    'El usuario no selecciona ningun elemento
            txtAlm.Focus()
        Else
            txtAld.Text = modClaveAlm    'Contiene la clave del Almacén
            txtNombre.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Opens cnnBDOpe, reads the first OpeAlm row for strNumAlm and takes the name from column 1
    ''' and the account from column 2. GetString throws on NULL, so the name falls back to "" and
    ''' the account keeps the "" set at the start. bolExisteAlm is True only when a row was read.
    ''' The connection is closed and disposed on every call.
    ''' </summary>
    Private Sub Leer_Almacen()
        strCtaAlm = ""
        Try
            bolExisteAlm = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " + PreparaStr(strNumAlm)
            cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpe)
            darAlm = cmdAlm.ExecuteReader
            If darAlm.HasRows = True Then
                If darAlm.Read Then 'Busco en OpeAlm
                    Try
                        strNomAlm = darAlm.GetString(1).Trim
                    Catch ex As Exception
                        strNomAlm = ""
                    End Try
                    Try
                        strCtaAlm = darAlm.GetString(2).Trim
                    Catch ex As Exception

                    End Try

                    bolExisteAlm = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            cmdAlm.Dispose()
            dapAlm.Dispose()
            If Not darAlm Is Nothing Then darAlm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Removes every OpeInc row of the current program so the accumulation in Cuantifica_Receta and
    ''' Cuantifica_Basico restarts from zero instead of adding onto earlier totals.
    ''' </summary>
    Private Sub Borrar_CuantPdp()
        Try
            'Borrar los insumos cuantificados que se afectaron por la pdp actual
            strInsC = "DELETE FROM OpeInc WHERE OpeInc_Pdp = " + PreparaStr(strClavePdp)
            dapInsC.InsertCommand = New SqlCommand(strInsC, cnnBDOpe)

            strDatos = strInsC
            Actualiza_datos()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapInsC.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reapplies the round-up and totals only when the adjusted view is active, so a refreshed list
    ''' keeps that view.
    ''' </summary>
    Private Sub Verifica_Ajuste()
        If chkAju.Checked = True Then
            Ajustar_Cantidad()
            lblReg2.Text = (davInsC.Count).ToString()
            Try
                lblCto.Text = Format(CDec(datInsC.Compute("SUM(aExt)", "")), "#,##0.00")
            Catch ex As Exception
                lblCto.Text = Format(0, "#,##0.00")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The progress bar runs to the number of rows in davCdxIns. If the delete did not succeed
    ''' (bolActualizaOk False), nothing is added and the bar is hidden. Each row index is passed to
    ''' Cuantifica_Receta through the shared intR, and afterwards the view is reloaded and the unit
    ''' and adjustment choices reapplied.
    ''' </summary>
    Private Sub Cuantifica_Pdp()
        intMax = davCdxIns.Count
        Parametros_ProgressBar()
        If davCdxIns.Count > 0 Then

            Borrar_CuantPdp()
            If Not bolActualizaOk Then
                PBar1.Visible = False
                Exit Sub
            End If

            For intI = 0 To davCdxIns.Count - 1
                PBar1.PerformStep()
                intR = intI
                Cuantifica_Receta()
            Next
            Exhibe_ProgProd()

            If chkCom.Checked And chkCom.Checked = True Then
                Ajustar_UnidadCompra()
                chkAju.Enabled = True
                Verifica_Ajuste()
            Else
                Verifica_Ajuste()
            End If

        End If

        PBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Row intR gives the recipe key and how much of it the program makes; Carga_Receta loads its
    ''' ingredients into tabInsRec. Keys starting with "4" are base items, expanded by
    ''' Cuantifica_Basico with their volume and waste percent; a missing base waste percent counts
    ''' as 0.
    ''' </summary>
    Private Sub Cuantifica_Receta()
        Try
            dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intR)
            Try
                strClaveRec = dr1.Item("aIns")
                decCanRec = dr1.Item("aCan")

                Carga_Receta()

                If datInsRec.Rows.Count <> 0 Then

                    For intK = 0 To davInsRec.Count - 1
                        dr2 = dasInsRec.Tables("tabInsRec").Rows(intK)
                        Try
                            strClaveIns = dr2.Item("aIns")

                            If Mid(strClaveIns, 1, 1) = "4" Then
                                strClaveBas = strClaveIns
                                decCanBas = dr2.Item("aVol")
                                Try
                                    decPorDsp = dr2.Item("aPde")
                                Catch ex As Exception
                                    decPorDsp = 0
                                End Try

                                Leer_Bas()
                                Cuantifica_Basico()
                            Else
                                ' Plain ingredient: quantity = recipe amount × volume × (1 +
                                ' waste/100); for example 10 × 0.5 × 1.04 = 5.2. It is added to
                                ' the stored amount decCanA when the program already has this
                                ' input; a missing aPde makes the catch skip this ingredient with
                                ' a message.
                                decCanIns = dr2.Item("aVol")
                                decUnitIns = dr2.Item("aPan")
                                decPorDsp = dr2.Item("aPde")
                                ' The OpeInc key is the program key followed by the input key, so
                                ' each input has one accumulating row per program.
                                strCveInsC = strClavePdp + strClaveIns
                                Leer_InsumoCuant()
                                If bolExisteIns = True Then
                                    decCanIns = decCanA + (decCanRec * decCanIns) * (1 + (decPorDsp / 100))
                                    Modifica_InsumoCuant()
                                Else
                                    decCanIns = (decCanRec * decCanIns) * (1 + (decPorDsp / 100))
                                    Alta_InsumoCuant()
                                End If

                            End If
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString)
                        End Try
                    Next
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Expands a base item into its own inputs from tabInsBas, using decCanRec, decCanBas and
    ''' decPorDsp left in shared fields by Cuantifica_Receta. The waste percent applied is the base
    ''' item's own, not each input's.
    ''' </summary>
    Private Sub Cuantifica_Basico()
        Carga_Basico()

        If datInsBas.Rows.Count <> 0 Then
            For intKB = 0 To davInsBas.Count - 1
                dr4 = dasInsBas.Tables("tabInsBas").Rows(intKB)
                Try
                    strClaveIns = dr4.Item("aIns")
                    decCanIns = dr4.Item("aVol")
                    decUnitIns = dr4.Item("aPan")

                    strCveInsC = strClavePdp + strClaveIns
                    Leer_InsumoCuant()
                    If bolExisteIns = True Then
                        ' Quantity = recipe amount × base volume × input volume × (1 + waste/100)
                        ' / decFar. For example 10 × 2 × 0.3 = 6, then × 1.05 = 6.3, then / 4 =
                        ' 1.575, added to decCanA when the row already exists.
                        decCanIns = decCanA + ((decCanRec * decCanBas * decCanIns) * (1 + (decPorDsp / 100))) * (1 / decFar)
                        Modifica_InsumoCuant()
                    Else
                        decCanIns = ((decCanRec * decCanBas * decCanIns) * (1 + (decPorDsp / 100))) * (1 / decFar)
                        Alta_InsumoCuant()
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Overwrites the stored quantity with the running total already computed in decCanIns,
    ''' together with the latest unit price.
    ''' </summary>
    Private Sub Modifica_InsumoCuant()
        Try
            strInsC = "UPDATE OpeInc SET " + _
                           "OpeInc_Can = " + PreparaStr(CStr(decCanIns)) + _
                           " ,OpeInc_Uni = " + PreparaStr(CStr(decUnitIns)) + _
                          " WHERE OpeInc_Cve = " + PreparaStr(strCveInsC)
            dapInsC.UpdateCommand = New SqlCommand(strInsC, cnnBDOpe)

            strDatos = strInsC
            Actualiza_datos()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapInsC.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Positional INSERT: the values must follow the OpeInc column order of program, program+input
    ''' key, input key, quantity and unit price.
    ''' </summary>
    Private Sub Alta_InsumoCuant()
        Try

            strInsC = "INSERT INTO OpeInc VALUES (" + _
            PreparaStr(strClavePdp) + "," + _
            PreparaStr(strCveInsC) + "," + _
            PreparaStr(strClaveIns) + "," + _
             PreparaStr(CStr(decCanIns)) + "," + _
            PreparaStr(CStr(decUnitIns)) + _
                    ")"
            dapInsC.InsertCommand = New SqlCommand(strInsC, cnnBDOpe)
            strDatos = strInsC
            Actualiza_datos()

        Catch ex As Exception
            MessageBox.Show("Error al insertar ciudad: " & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapInsC.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the query already held in strCdxDoc on its own connection, fills tabCdxDoc and exposes
    ''' it through datCdxDoc and the davCdxDoc default view.
    ''' </summary>
    Private Sub Leer_ProgsProd()
        Try
            cnnBDOpeCdxDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxDoc.Open()
            dapCdxDoc.SelectCommand = New SqlCommand(strCdxDoc, cnnBDOpeCdxDoc)
            dasCdxDoc = New DataSet
            dapCdxDoc.Fill(dasCdxDoc, "tabCdxDoc")
            datCdxDoc = dasCdxDoc.Tables("tabCdxDoc")

            If Not dasCdxDoc Is Nothing Then
                davCdxDoc = New DataView
                davCdxDoc = dasCdxDoc.Tables("tabCdxDoc").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapCdxDoc.Dispose()
            dasCdxDoc.Dispose()
            cnnBDOpeCdxDoc.Close()
            cnnBDOpeCdxDoc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The grid's current row index is used directly as the davDoc index, so the two must list rows
    ''' in the same order.
    ''' </summary>
    Private Sub Asigna_campos()
        'Asigno los datos a los objetos del Formulario
        modClave = davDoc(grdDoc.CurrentRowIndex).Item("aCve").ToString().Trim

    End Sub

    ''' <summary>
    ''' Rounds each quantity up to whole units by adding 0.999 and truncating: 2.3 becomes 3.299,
    ''' then 3; 2 becomes 2.999, then 2. Any fraction below 0.001 is dropped. The cost aExt is
    ''' recalculated as aCan × aPco. Changes stay in the in-memory table, and a row whose values
    ''' fail conversion is skipped silently.
    ''' </summary>
    Private Sub Ajustar_Cantidad()
        If davInsC.Count > 0 Then
            For intK = 0 To davInsC.Count - 1
                Try
                    dr3 = dasInsC.Tables("tabInsC").Rows(intK)
                    Try
                        strClaveIns = dr3.Item("aIns")
                        dr3.Item("aCan") = Fix(dr3.Item("aCan") + 0.999)      'Entero
                        dr3.Item("aExt") = dr3.Item("aCan") * dr3.Item("aPco")     'Importe
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try

            Next
        End If
    End Sub

End Class
End Namespace
