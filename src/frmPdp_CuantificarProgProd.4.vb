' Quantifies a production program: it lists programs, shows the selected program's products and
' breaks each product's recipe down into ingredient totals stored in the OpeInc table. Selecting a
' row runs Exhibe_ProgProd, which sets strClavePdp and reloads the product view davCdxIns.
' Cuantifica_Pdp then deletes the program's earlier totals and calls Cuantifica_Receta once per
' product; ingredients whose key starts with "4" go down one more level through Cuantifica_Basico.
' Every write goes through Modifica_InsumoCuant or Alta_InsumoCuant into Actualiza_datos. Form
' fields such as strClavePdp, intI, decCanRec, decCanBas, decPorDsp and strDatos pass state
' between these methods, so the calls must run in this order.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace NormeZa
Partial Public Class frmPdp_CuantificarProgProd
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    Private Sub frmCom_Compras_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clears the module-level keys so values left over from an earlier use of the form do not
        ' filter this one.
        modClaveAlm = ""
        modClaveIva = ""
        modClavePrv = ""
        modClaveIns = ""
        lblNomMes.Text = modNomMes
        Msg_Error()
        ' modLoad stays 0 while Inicializar_Campos runs, so the TextChanged and ValueChanged
        ' handlers skip their reloads until the controls hold their starting values.
        modLoad = 0
        Call Inicializar_Campos()
        modLoad = 1
        ' Sets a starting program key that later loads use until a grid row supplies a real one.
        strClavePdp = "0000000000"
        Call Carga_ComboAlm()
        Call Exhibe_Docs()
        Call Carga_Subtotal()
        Call Procesa_grid()
        Call Exhibe_ProgProd()
        ' Checking chkO fires chkO_CheckedChanged, which loads the ingredient list in its default
        ' order, but only if chkO was not already checked.
        chkO.Checked = True
        If davDoc.Count <= 0 Then
            ImprimirToolStripButton.Enabled = False
        End If

        Select Case modRep
            Case 15
                Me.Text = "Programación de Producción - Consultar facturas"
        End Select
        If modStaRep = 1 Then
            CuantificarToolStripButton.Enabled = False
        End If

        Carga_controles()
        Autoriza_Opciones()
        cmbRep.SelectedIndex = 2
        chkAju.Enabled = False

        ' ResizeGrid works on whatever grid is in the shared field mGrd, so mGrd has to be set
        ' before each call.
        Dim oCla_ResizeForm As New claseResizeForm
        oCla_ResizeForm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdDoc
        oCla_ResizeForm.ResizeGrid()
        mGrd = grdCdx
        oCla_ResizeForm.ResizeGrid()
        mGrd = grdInsC
        oCla_ResizeForm.ResizeGrid()
        CenterToScreen()
        Dim oLogo As New claseLogoSierra
        oLogo.clase_ExhibeLogo()
        ' Errors from loading the logo and icon are swallowed, so the form still opens without
        ' them.
        Try
            PicLogo.Image = oLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = oLogo.clase_icon
        Catch ex As Exception
        End Try

        If Mid(modVecFac, 111, 1) = "1" Then 'Verifica si maneja almacenes
            cmbAlm.Visible = True
        Else
            cmbAlm.Visible = False
            modAlmFil = ""
        End If
        Call Inicia_GridC()
        lblAlm.Text = ""
        lblAld.Text = ""
        ' In warehouse mode the warehouse controls are hidden again even though the block above
        ' showed the combo. Printing and saving are also hidden, and whether Cuantificar is
        ' enabled then depends on the loaded products.
        If Mid(modVecFac, 111, 1) = "1" Then 'Verifica si maneja almacenes
            txtAlm.Text = modAlmFil
            txtAld.Visible = False
            txtAlm.Visible = False
            cmbAlm.Visible = False
            Label13.Visible = False
            Label15.Visible = False
            lblAlm.Visible = False
            lblAld.Visible = False
            CuantificarToolStripButton.ToolTipText = "Cuantificar y registrar programa de producción"
            ImprimirToolStripButton.Visible = False
            GuardarToolStripButton.Visible = False
            Call Verificar_Cuantificar()
        End If
        txtNombre.Focus()
    End Sub

#End Region

    Private Sub frmCom_Compras_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
    End Sub

    ''' <summary>
    ''' Enables quantifying only when the selected program has product rows and modStaRep is not 1.
    ''' When the warehouse flag is not "1", the button keeps whatever state Load gave it.
    ''' </summary>
    Private Sub Verificar_Cuantificar()

        If Mid(modVecFac, 111, 1) = "1" Then 'Verifica si maneja almacenes
            If davCdxIns.Count > 0 AndAlso modStaRep <> 1 Then
                CuantificarToolStripButton.Enabled = True
            Else
                CuantificarToolStripButton.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the same three queries as Exhibe_Insumos, but into strInsCua: chkO keeps the view's
    ''' order, chkN sorts by aIns and any other choice sorts by aDes.
    ''' </summary>
    Private Sub Asigna_InsCua()
        If chkO.Checked = True Then
            strInsCua = "SELECT * FROM vwInc " & _
                       " WHERE aPdp = " & PreparaStr(strClavePdp)
        ElseIf chkN.Checked = True Then
            strInsCua = "SELECT * FROM vwInc " & _
                 " WHERE aPdp = " & PreparaStr(strClavePdp) & _
                     " ORDER BY aIns"
        Else
            strInsCua = "SELECT * FROM vwInc " & _
                       " WHERE aPdp = " & PreparaStr(strClavePdp) & _
                       " ORDER BY aDes"
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' The modLoad check stops these filter handlers from querying while Load is still setting
        ' the controls.
        If modLoad = 1 Then
            Call Procesa_grid()
            Call Exhibe_ProgProd()
        End If
    End Sub
    Private Sub txtFactura_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFactura.TextChanged
        If modLoad = 1 Then
            Call Procesa_grid()
            Call Exhibe_ProgProd()
        End If
    End Sub
    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If modLoad = 1 Then
            Call Procesa_grid()
            Call Exhibe_ProgProd()
        End If
    End Sub
    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If modLoad = 1 Then
            Call Procesa_grid()
            Call Exhibe_ProgProd()
        End If
    End Sub
    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If modLoad = 1 Then
            Call Procesa_grid()
            Call Exhibe_ProgProd()
        End If
    End Sub
    ''' <summary>
    ''' Reloads the clicked program and its products, then re-selects the row and updates the
    ''' Cuantificar button for the new product count.
    ''' </summary>
    Private Sub grdDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.Click
        If grdDoc.CurrentRowIndex <> -1 Then
            Call Exhibe_ProgProd()
            Call Inicia_GridC()
            grdDoc.Select(grdDoc.CurrentRowIndex)
            Call Verificar_Cuantificar()
        End If

    End Sub
    Private Sub grdDoc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.DoubleClick
        If grdDoc.CurrentRowIndex <> -1 Then
            ' Puts the chosen program key in modClave before closing, so the code that opened the
            ' form can read the selection.
            Call Asigna_campos()
            Me.Close()
        End If
    End Sub
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        If grdCdx.CurrentRowIndex <> -1 Then

            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    Private Sub chkCom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCom.CheckedChanged
        ' Clearing chkAju first fires chkAju_CheckedChanged if it was checked, which reloads the
        ' data before the purchase-unit columns are applied again.
        chkAju.Checked = False
        chkAju.Enabled = False
        If chkCom.Checked = True Then
            Me.Text = "Sistema Programación de Producción - Cuantificar Programa de Producción en Unidad de Compra"
            Call Ajustar_UnidadCompra()
            chkAju.Enabled = True
        Else
            If chkAju.Checked = True Then
                Me.Text = "Sistema Programación de Producción - Cuantificar Programa de Producción en Unidad de Compra Ajustado"

            Else
                ' This branch reloads the program, which replaces the purchase-unit values that
                ' Ajustar_UnidadCompra copied into the rows.
                Me.Text = "Sistema Programación de Producción - Cuantificar Programa de Producción en Unidad de Análisis"
                Call Exhibe_ProgProd()
            End If
        End If
    End Sub

    Private Sub chkAju_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAju.CheckedChanged
        If chkAju.Checked = True Then
            Me.Text = "Sistema Programación de Producción - Cuantificar Programa de Producción en Unidad de Compra Ajustado"
            ' Rounding up changes aExt, so the row count and the cost total are recalculated.
            ' Compute returns DBNull on an empty table, CDec then throws, and the label shows
            ' 0.00.
            Call Ajustar_Cantidad()
            lblReg2.Text = davInsC.Count.ToString
            Try
                lblCto.Text = Format(CDec(datInsC.Compute("SUM(aExt)", "")), "#,##0.00")
            Catch ex As Exception
                lblCto.Text = Format(0, "#,##0.00")
            End Try
        Else
            Me.Text = "Sistema Programación de Producción - Cuantificar Programa de Producción en Unidad de Análisis"
            ' Unchecking reloads the unrounded data, then reapplies the purchase units if chkCom
            ' still asks for them.
            Call Exhibe_ProgProd()
            If chkCom.Checked = True Then
                Me.Text = "Sistema Programación de Producción - Cuantificar Programa de Producción en Unidad de Compra"
                Call Ajustar_UnidadCompra()
                chkAju.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' chkO, chkN and chkD behave as one option group. Unchecking the other two fires their
    ''' handlers, but those do nothing when unchecked, so the list is reloaded only once.
    ''' </summary>
    Private Sub chkO_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkO.CheckedChanged
        If chkO.Checked = True Then
            chkN.Checked = False
            chkD.Checked = False
            Call Exhibe_Insumos()
        End If
    End Sub

    Private Sub chkN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkN.CheckedChanged
        If chkN.Checked = True Then
            chkO.Checked = False
            chkD.Checked = False
            Call Exhibe_Insumos()
        End If
    End Sub

    Private Sub chkD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkD.CheckedChanged
        If chkD.Checked = True Then
            chkO.Checked = False
            chkN.Checked = False
            Call Exhibe_Insumos()
        End If
    End Sub

    Private Sub Borrar_CuantPdp()
        Try
            ' Removes all of the program's stored totals first. Cuantifica_Receta adds onto
            ' existing rows, so running it without this delete would count quantities twice.
            strInsC = "DELETE FROM OpeInc" & _
                     " WHERE OpeInc_Pdp = " & PreparaStr(strClavePdp)
            dapInsC.InsertCommand = New SqlCommand(strInsC, cnnBDOpe)
            strDatos = strInsC
            ' The SQL runs through Actualiza_datos using strDatos; the adapter command set above
            ' is not what executes it.
            Call Actualiza_datos()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapInsC.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Repeats the rounding and totals of chkAju_CheckedChanged after a new quantification, but
    ''' only when rounding is switched on.
    ''' </summary>
    Private Sub Verifica_Ajuste()
        If chkAju.Checked = True Then
            Call Ajustar_Cantidad()
            lblReg2.Text = davInsC.Count.ToString
            Try
                lblCto.Text = Format(CDec(datInsC.Compute("SUM(aExt)", "")), "#,##0.00")
            Catch ex As Exception
                lblCto.Text = Format(0, "#,##0.00")
            End Try
        End If
    End Sub
    Private Sub Cuantifica_Pdp()
        ' intMax sizes the progress bar to one step per product row in the current (possibly
        ' warehouse-filtered) view.
        intMax = davCdxIns.Count
        Call Parametros_ProgressBar()
        If davCdxIns.Count > 0 Then
            Call Borrar_CuantPdp()
            For intI = 0 To davCdxIns.Count - 1
                PBar1.PerformStep()
                ' Cuantifica_Receta reads the product row through the shared intI, so the loop
                ' counter itself is what selects each product.
                intR = intI
                Call Cuantifica_Receta()
            Next
            ' After the database is rewritten, the product and ingredient views are reloaded. The
            ' purchase-unit and rounding options are then applied again, because reloading drops
            ' them.
            Call Exhibe_ProgProd()
            Call Exhibe_Insumos()
            If chkCom.Checked = True Then
                Call Ajustar_UnidadCompra()
                chkAju.Enabled = True
                Call Verifica_Ajuste()
            Else
                Call Verifica_Ajuste()
            End If
        End If
        PBar1.Visible = False
    End Sub
    Private Sub Cuantifica_Receta()
        Try
            Try

                ' Reads the product key and its planned quantity; decCanRec multiplies every
                ' ingredient of this recipe, including the base ingredients handled in
                ' Cuantifica_Basico.
                strClaveRec = CType(davCdxIns.Item(intI)("aIns"), String)
                decCanRec = davCdxIns.Item(intI)("aCan")
                Call Carga_Receta()
                If datInsRec.Rows.Count <> 0 Then
                    For intK = 0 To davInsRec.Count - 1
                        dr2 = dasInsRec.Tables("tabInsRec").Rows(intK)
                        Try
                            strClaveIns = CStr(dr2.Item("aIns"))
                            ' A key starting with "4" marks a base ingredient that has its own
                            ' recipe. Its volume and waste percentage are kept for
                            ' Cuantifica_Basico, and the waste percentage falls back to 0 when it
                            ' cannot be read.
                            If Mid(strClaveIns, 1, 1) = "4" Then
                                strClaveBas = strClaveIns
                                decCanBas = CDec(dr2.Item("aVol"))

                                Try
                                    decPorDsp = CDec(dr2.Item("aPde"))
                                Catch ex As Exception
                                    decPorDsp = 0
                                End Try
                                Call Leer_Bas()
                                Call Cuantifica_Basico()
                            Else
                                decCanIns = CDec(dr2.Item("aVol"))
                                decUnitIns = CDec(dr2.Item("aPan"))
                                decPorDsp = CDec(dr2.Item("aPde"))
                                strCveInsC = strClavePdp & strClaveIns
                                Call Leer_InsumoCuant()

                                If bolExisteIns = True Then
                                    ' For example, with a planned quantity of 10, aVol 0.5 and
                                    ' aPde 4, this adds 10 × 0.5 × 1.04 = 5.2 to the stored
                                    ' quantity decCanA; with 3 already stored, the row becomes
                                    ' 8.2.
                                    decCanIns = decCanA + decCanRec * decCanIns * (1 + decPorDsp / 100)
                                    Call Modifica_InsumoCuant()
                                Else
                                    decCanIns = decCanRec * decCanIns * (1 + decPorDsp / 100)
                                    Call Alta_InsumoCuant()
                                End If
                            End If
                        Catch ex As System.Exception
                            ' The error is caught per ingredient, so one bad row shows a message
                            ' and the loop moves on to the next.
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
    ''' Breaks a base ingredient into its own ingredients. The base's waste percentage from the
    ''' recipe row is applied instead of any percentage of the sub-ingredient.
    ''' </summary>
    Private Sub Cuantifica_Basico()
        Call Carga_Basico()
        If datInsBas.Rows.Count <> 0 Then
            For intKB = 0 To davInsBas.Count - 1
                dr4 = dasInsBas.Tables("tabInsBas").Rows(intKB)
                Try
                    strClaveIns = CStr(dr4.Item("aIns"))
                    decCanIns = CDec(dr4.Item("aVol"))
                    decUnitIns = CDec(dr4.Item("aPan"))
                    strCveInsC = strClavePdp & strClaveIns
                    Call Leer_InsumoCuant()

                    If bolExisteIns = True Then
                        ' For example, with decCanRec 10, decCanBas 2, aVol 0.25, decPorDsp 5 and
                        ' decFar 4, this adds 10 × 2 × 0.25 × 1.05 / 4 = 1.3125 to the stored
                        ' quantity.
                        decCanIns = decCanA + decCanRec * decCanBas * decCanIns * (1 + decPorDsp / 100) * (1 / decFar)
                        Call Modifica_InsumoCuant()
                    Else
                        decCanIns = decCanRec * decCanBas * decCanIns * (1 + decPorDsp / 100) * (1 / decFar)
                        Call Alta_InsumoCuant()
                    End If
                Catch ex As System.Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next

        End If
    End Sub
    ''' <summary>
    ''' Overwrites quantity and unit price on the row whose key is the program key followed by the
    ''' ingredient key, matching how strCveInsC is built.
    ''' </summary>
    Private Sub Modifica_InsumoCuant()
        Try
            strInsC = "UPDATE OpeInc SET OpeInc_Can = " & PreparaStr(decCanIns) & " ,OpeInc_Uni = " & PreparaStr(decUnitIns) & _
                     " WHERE OpeInc_Cve = " & PreparaStr(strCveInsC)
            dapInsC.UpdateCommand = New SqlCommand(strInsC, cnnBDOpe)
            strDatos = strInsC
            Call Actualiza_datos()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapInsC.Dispose()
        End Try
    End Sub
    Private Sub Alta_InsumoCuant()
        Try
            ' The INSERT lists no columns, so its values must follow OpeInc's column order:
            ' program, composite key, ingredient, quantity, unit price.
            strInsC = "INSERT INTO OpeInc VALUES (" & PreparaStr(strClavePdp) & "," & _
                                                      PreparaStr(strCveInsC) & "," & _
                                                      PreparaStr(strClaveIns) & "," & _
                                                      PreparaStr(decCanIns) & "," & _
                                                      PreparaStr(decUnitIns) & ")"
            dapInsC.InsertCommand = New SqlCommand(strInsC, cnnBDOpe)
            strDatos = strInsC
            Call Actualiza_datos()
        Catch ex As System.Exception
            MessageBox.Show("Error al insertar ciudad: " & Err.Number & " " & Err.Description, _
                        "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapInsC.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Uses its own connection, cnnBDOpeCdxDoc, and closes it in Finally. Callers must set
    ''' strCdxDoc before calling.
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
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxDoc.Dispose()
            dasCdxDoc.Dispose()
            cnnBDOpeCdxDoc.Close()
            cnnBDOpeCdxDoc.Dispose()
        End Try
    End Sub
    Private Sub Asigna_campos()
        ' Reads the key from davDoc at the grid's current index, so the grid must be bound to
        ' davDoc in the same order.
        modClave = davDoc.Item(grdDoc.CurrentRowIndex)("aCve").ToString.Trim
    End Sub

    Private Sub Ajustar_Cantidad()
        If davInsC.Count > 0 Then
            For intK = 0 To davInsC.Count - 1
                Try
                    dr3 = dasInsC.Tables("tabInsC").Rows(intK)
                    Try

                        strClaveIns = CStr(dr3.Item("aIns"))
                        ' Rounds up to a whole unit: 2.3 becomes Fix(3.299) = 3 and 4 stays
                        ' Fix(4.999) = 4, but 2.0005 becomes Fix(2.9995) = 2, so fractions below
                        ' 0.001 are dropped. Only the in-memory rows change.
                        dr3("aCan") = Fix(dr3("aCan") + 0.999)
                        dr3("aExt") = dr3("aCan") * dr3("aPco")
                    Catch ex As Exception
                    End Try
                Catch ex As System.Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If
    End Sub
    ''' <summary>
    ''' Copies the purchase-unit quantity, unit and price over the analysis-unit columns in memory
    ''' only. Unchecking calls Exhibe_ProgProd instead of undoing the copy.
    ''' </summary>
    Private Sub Ajustar_UnidadCompra()
        If davInsC.Count > 0 Then
            For intK = 0 To davInsC.Count - 1
                Try
                    dr3 = dasInsC.Tables("tabInsC").Rows(intK)
                    Try
                        strClaveIns = CStr(dr3.Item("aIns"))
                        dr3("aCan") = dr3.Item("aCanC")
                        dr3("aUan") = dr3.Item("aUco")
                        dr3("aUnit") = dr3.Item("aPco")
                    Catch ex As Exception
                    End Try
                Catch ex As System.Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If
    End Sub
    Private Sub Exhibe_ProgProd()
        Try
            ' With no row selected, CurrentRowIndex is -1 and the lookup throws. The empty Catch
            ' then leaves strClavePdp and the views unchanged.
            strClavePdp = davDoc.Item(grdDoc.CurrentRowIndex)("aCve").ToString.Trim
            Call Leer_ProgProd()
            Call Leer_Cdx()
            If Mid(modVecFac, 111, 1) = "1" Then 'Verifica si maneja almacenes
                Try
                    ' The first three characters of the combo text are the warehouse code. Index 0
                    ' clears the filter, so all warehouses are shown.
                    strCveAlm = Mid(CStr(cmbAlm.SelectedItem), 1, 3)
                Catch ex As Exception
                    strCveAlm = ""
                End Try
                davCdxIns.RowFilter = ""
                If cmbAlm.SelectedIndex <> 0 Then
                    davCdxIns.RowFilter = "aAlm = " & _
                            PreparaStr(strCveAlm)
                End If
            End If

            Call Calcula_total()
        Catch ex As System.Exception

        End Try

    End Sub
    Private Sub Exhibe_Insumos()
        If chkO.Checked = True Then
            strInsC = "SELECT * FROM vwInc " & _
                      " WHERE aPdp = " & PreparaStr(strClavePdp)
        ElseIf chkN.Checked = True Then
            strInsC = "SELECT * FROM vwInc " & _
                      " WHERE aPdp = " & PreparaStr(strClavePdp) & _
                        " ORDER BY aIns"
        Else
            strInsC = "SELECT * FROM vwInc " & _
                      " WHERE aPdp = " & PreparaStr(strClavePdp) & _
                        " ORDER BY aDes"
        End If
        Call Exhibe_InsC()

    End Sub
    ''' <summary>
    ''' Fills aCto in each product row with the decCto value that Leer_Costo_PorIva sets for that
    ''' row's ingredient key.
    ''' </summary>
    Private Sub Carga_Costo()

        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    Try
                        strClaveIns = CStr(dr1.Item("aIns"))
                        Call Leer_Costo_PorIva()
                        dr1.Item("aCto") = decCto
                    Catch ex As Exception
                    End Try
                Catch ex As System.Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If
    End Sub
    Private Sub Convierte_a_Pesos()
        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    Try
                        strClaveIns = CStr(dr1.Item("aIns"))
                        ' Multiplies aUni in place by decTca, so calling this twice on the same
                        ' rows applies the rate twice.
                        dr1.Item("aUni") = dr1.Item("aUni") * decTca
                    Catch ex As Exception
                    End Try
                Catch ex As System.Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If
    End Sub
    ''' <summary>
    ''' Opens and closes cnnBDOpe on every call and runs whatever SQL is in strDatos, so callers
    ''' must set strDatos first. Errors are shown here and not re-thrown, so the callers' own Catch
    ''' blocks never see them.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            'Cerrar la conexion.
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub
    Private Sub Exhibe_Doc()
        ' Changes the shared strClavePdp to eighteen zeros. Deletes and inserts use this key until
        ' Exhibe_ProgProd sets it from a grid row again.
        strClavePdp = StrDup(18, "0")
        'Exhibir consulta de movimientos
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCdx = "SELECT * FROM vwMpp WHERE aCve = " & PreparaStr(strClavePdp)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                ' Binds grdCdx to the vwMpp rows whose aCve equals that key.
                grdCdx.DataSource = davCdx

            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

End Class
End Namespace
