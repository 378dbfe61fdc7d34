' Keeps a production programme for a Windows Forms screen. Its header and detail lines come from
' SQL Server: the lines go into a DataView bound to a grid, and lines can also be added from a
' stored group of supplies. It also totals stock movements and the initial physical count for one
' supply in one warehouse, then saves or prints. The helpers pass values through form-level fields
' such as strClave, strAlmacen, strFiltro, strClaveConc and decCan, so their order matters. Each
' database helper opens its own connection, shows any error in a message box and closes the
' connection in Finally.
Imports System.Data.SqlClient
Imports ControlTextBoxString.clase_TextBoxString
Imports ControlTextBoxEntero.clase_TextBoxEntero
Imports ControlTextBoxDecimal.clase_TextBoxDecimal
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Management

Namespace NormeZa
Partial Public Class frmPdp_ManModProgProd
    Inherits System.Windows.Forms.Form

#Region "Variables"

    'Conexiones

    'Conceptos

    'Movimientos

    'InvFisicoInicial

    'Insumos

    'cdxP Para la factura con Vw

    'cdxP3 Para la agrupacion

    'cdxPIns Para reporte de insumos

    'Grupos

    'Vector

#End Region

    ''' <summary>
    ''' Loads every row returned by the query already held in strMov into datMov and davMov.
    ''' Calcular_EntradasSalidas later sums over datMov, so strMov must be set before this runs.
    ''' </summary>
    Private Sub Leer_Mov()
        Try
            cnnBDOpeMov.ConnectionString = modstrcnnBDOpe
            cnnBDOpeMov.Open()
            dapMov.SelectCommand = New SqlClient.SqlCommand(strMov, cnnBDOpeMov)
            dasMov = New DataSet
            dapMov.Fill(dasMov, "tblMov")
            datMov = dasMov.Tables("tblMov")
            If dasMov IsNot Nothing Then
                davMov = New DataView
                davMov = dasMov.Tables("tblMov").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMov.Dispose()
            dasMov.Dispose()
            cnnBDOpeMov.Close()
            cnnBDOpeMov.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Takes the initial physical count for the key made of strAlmacen followed by strClave from
    ''' vwIfi2 and stores it in decCanInvFisicoInicial.
    ''' </summary>
    Private Sub Calcular_InvFisicoInicial()

        Try
            cnnBDOpeIni.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIni.Open()
            strIni = "SELECT * FROM vwIfi2 WHERE aCve = " & PreparaStr(strAlmacen & strClave)
            dapIni.SelectCommand = New SqlClient.SqlCommand(strIni, cnnBDOpeIni)
            dasIni = New DataSet
            dapIni.Fill(dasIni, "tblIni")
            datIni = dasIni.Tables("tblIni")

            If dasIni IsNot Nothing Then
                davIni = New DataView
                davIni = dasIni.Tables("tblIni").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIni.Dispose()
            dasIni.Dispose()
            cnnBDOpeIni.Close()
            cnnBDOpeIni.Dispose()
        End Try

        ' Reads column Ini of the first row only. If no row came back, or the value cannot be
        ' converted, the exception leaves the count at 0.
        Try
            dr2 = dasIni.Tables("tblIni").Rows(0)
            decCanInvFisicoInicial = dr2("Ini")
        Catch ex As Exception
            decCanInvFisicoInicial = 0
        End Try

    End Sub

    ''' <summary>
    ''' Totals aCan over datMov twice, once for entries and once for exits, reusing the shared
    ''' strFiltro. Each Filtro_ call must come just before its Compute.
    ''' </summary>
    Private Sub Calcular_EntradasSalidas()

        Filtro_Entrada()
        Try
            ' When no row matches the filter, SUM returns DBNull. Assigning that to the decimal
            ' throws, so the Catch turns an empty match into 0.
            decEnt = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decEnt = 0
        End Try

        Filtro_Salida()
        Try
            decSal = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decSal = 0
        End Try

    End Sub

    Private Sub Filtro_Entrada()

        strFilTip = "(aTip = " & PreparaStr("C") & _
                    " OR aTip = " & PreparaStr("E") & _
                    " OR aTip = " & PreparaStr("N") & _
                    " OR aTip = " & PreparaStr("R") & _
                    " OR aTip = " & PreparaStr("I") & _
                    " OR aTip = " & PreparaStr("G") & ")"
        strFilAlm = "(aAlo = " & PreparaStr(strAlmacen) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        Prepara_Filtro()

    End Sub

    ''' <summary>
    ''' Same as Filtro_Entrada but for the exit types F, S, D, T, V, M, K and P. A type in neither
    ''' list is counted in neither total.
    ''' </summary>
    Private Sub Filtro_Salida()

        strFilTip = "(aTip = " & PreparaStr("F") & _
                    " OR aTip = " & PreparaStr("S") & _
                    " OR aTip = " & PreparaStr("D") & _
                    " OR aTip = " & PreparaStr("T") & _
                    " OR aTip = " & PreparaStr("V") & _
                    " OR aTip = " & PreparaStr("M") & _
                    " OR aTip = " & PreparaStr("K") & _
                    " OR aTip = " & PreparaStr("P") & ")"
        strFilAlm = "(aAlo = " & PreparaStr(strAlmacen) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        Prepara_Filtro()

    End Sub

    ''' <summary>
    ''' Joins the supply, type and warehouse pieces with AND and skips empty ones. The warehouse
    ''' piece is added when strAlmacen is not empty, not when strFilAlm is. With all three set, the
    ''' result is "(aIns = …) AND (aTip = … OR …) AND (aAlo = …)".
    ''' </summary>
    Private Sub Prepara_Filtro()

        strFiltro = ""
        If strFilIns <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilIns
            Else
                strFiltro = strFiltro & " AND " & strFilIns
            End If
        End If
        If strFilTip <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilTip
            Else
                strFiltro = strFiltro & " AND " & strFilTip
            End If
        End If
        If strAlmacen <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilAlm
            Else
                strFiltro = strFiltro & " AND " & strFilAlm
            End If
        End If

    End Sub

    'Cambio 039
    Private Sub mnuConAgr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConAgr.Click

        ' Opens the group picker. An empty modClaveGpo afterwards means nothing was chosen and the
        ' grid is left as it was.
        Cursor.Current = Cursors.WaitCursor
        modStaRep = 0
        Dim frm As New frmPdp_ConsultarAgrupaciones
        frm.ShowDialog()
        frm.Dispose()

        If modClaveGpo = "" Then
            txtRec.Focus()
        Else

            Leer_Grupo()

            ' Loads every stored line of the chosen group from vwStk into davCdx3.
            strCdx3 = "SELECT * FROM vwStk WHERE aGpo = " & PreparaStr(modClaveGpo)
            Exhibe_Cdx3()

            If davCdx3.Count > 0 Then

                ' Walks the table rows by the view's index. This works because the default view
                ' has no sort or filter here, so both follow the same order.
                For intJ = 0 To davCdx3.Count - 1

                    dr4 = dasCdx3.Tables("tblCdx3").Rows(intJ)

                    ' The group's supply key and quantity are copied into the shared fields that
                    ' Leer_Ins2 and Registra_EnGrid3 read. A supply missing from OpeIns sets
                    ' bolExisteIns to False and its line is skipped.
                    strClaveIns = dr4("aIns")
                    decCan = dr4("aCan")

                    Leer_Ins2()

                    If bolExisteIns = True Then
                        Registra_EnGrid3()
                    End If

                Next

                ' Once the group's lines are in the grid, the single-line controls are reset and
                ' the delete, save and clear buttons are hidden. Only saving the whole programme
                ' stays enabled.
                Inicializar_Insumo()
                btnBorrar.Visible = False
                btnGrabar.Visible = False
                btnLimpiar.Visible = False
                ActivarInactivar_Grabar(True)

            End If

            txtRec.Focus()
        End If
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Sets bolExisteGpo to True only when OpeGpo has a row for modClaveGpo.
    ''' </summary>
    Private Sub Leer_Grupo()
        Try
            bolExisteGpo = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            'Para seleccionar si existe
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " & PreparaStr(modClaveGpo)
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            darGpo = cmdGpo.ExecuteReader()

            If darGpo.HasRows Then
                If (darGpo.Read()) Then
                    bolExisteGpo = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs whatever query is in strCdx3 into dasCdx3, datCdx3 and davCdx3. The caller must set
    ''' strCdx3 first.
    ''' </summary>
    Private Sub Exhibe_Cdx3()


        Try
            cnnBDOpeCdx3.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx3.Open()
            dapCdx3.SelectCommand = New SqlClient.SqlCommand(strCdx3, cnnBDOpeCdx3)
            dasCdx3 = New DataSet
            dapCdx3.Fill(dasCdx3, "tblCdx3")
            datCdx3 = dasCdx3.Tables("tblCdx3")

            If dasCdx3 IsNot Nothing Then
                davCdx3 = New DataView
                davCdx3 = dasCdx3.Tables("tblCdx3").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx3.Dispose()
            dasCdx3.Dispose()
            cnnBDOpeCdx3.Close()
            cnnBDOpeCdx3.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Looks up strClaveIns in OpeIns and fills strDes, strUni, decUni and strTiv from columns 1,
    ''' 2, 4 and 14. Each field falls back on its own when it cannot be read.
    ''' </summary>
    Private Sub Leer_Ins2()
        Tipo_de_Cambio()
        Try
            bolExisteIns = False

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            'Para seleccionar si existe
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader()

            If darIns.HasRows Then
                If (darIns.Read()) Then
                    Try
                        strDes = darIns.GetString(1).Trim
                    Catch exS As Exception
                        strDes = ""
                    End Try
                    Try
                        strUni = darIns.GetString(2).Trim
                    Catch exU As Exception
                        strUni = ""
                    End Try
                    Try
                        decUni = darIns.GetDecimal(4)
                        ' With the dollar option chosen, the unit price is converted by decTca: a
                        ' price of 200 with decTca 20 becomes 10. A decTca of 0 throws on the
                        ' division and the price falls back to 0.
                        If radD.Checked = True Then
                            decUni = decUni / decTca
                        End If
                    Catch exP As Exception
                        decUni = 0
                    End Try
                    Try
                        strTiv = darIns.GetString(14).Trim
                    Catch exC As Exception
                        strTiv = "1"
                    End Try
                    bolExisteIns = True
                Else
                    'Cuando no lo encontre
                    strDes = ""
                    decCan = 0
                    strUni = ""
                    decUni = 0
                End If
            Else
                'Cuando no lo encontre
                strDes = ""
                decCan = 0
                strUni = ""
                decUni = 0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the current supply into the grid. The extension is quantity times unit price and the
    ''' IVA is a percentage of it: 10 × 2.5 = 25, and with decIvaIns 16 the IVA is 4.
    ''' </summary>
    Private Sub Registra_EnGrid3()
        Tipo_de_Cambio()
        decExt = decCan * decUni

        ' bolNuevoCdx picks the path: True appends a row through davCdx.AddNew, False overwrites
        ' the row at the grid's current index.
        If bolNuevoCdx = True Then
            ' Unbound while the row is added: Mono's DataGrid, bound, fails on the new row and then ignores every row change.
            grdCdx.DataSource = Nothing
            Try
                Dim drwCdx As DataRowView = davCdx.AddNew()
                drwCdx.BeginEdit()
                drwCdx("aIns") = strClaveIns.Trim
                drwCdx("aTxt") = strDes.Trim
                drwCdx("aCan") = decCan
                drwCdx("aUco") = strUni.Trim
                drwCdx("aUni") = decUni
                drwCdx("aExt") = decExt
                drwCdx("aIva") = (decExt * decIvaIns) / 100
                drwCdx.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
            grdCdx.DataSource = davCdx
            'Cambio 034
        Else
            Try
                davCdx.Item(grdCdx.CurrentRowIndex)("aIns") = strClaveIns.Trim
                davCdx.Item(grdCdx.CurrentRowIndex)("aTxt") = strDes.Trim
                davCdx.Item(grdCdx.CurrentRowIndex)("aCan") = decCan
                davCdx.Item(grdCdx.CurrentRowIndex)("aUco") = strUni.Trim
                davCdx.Item(grdCdx.CurrentRowIndex)("aUni") = decUni
                davCdx.Item(grdCdx.CurrentRowIndex)("aExt") = decExt
                davCdx.Item(grdCdx.CurrentRowIndex)("aIva") = (decExt * decIvaIns) / 100
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If

        Calcula_total()
        Calcula_TotalExt()

        ' Sets the flag back to add mode after both paths, so an edit affects only the one line it
        ' was made for.
        bolNuevoCdx = True

    End Sub

    ''' <summary>
    ''' The programme key is modAno followed by the folio typed in txtFac. Leer_Cdx later uses the
    ''' same strClaveConc, so this must run first.
    ''' </summary>
    Private Sub Leer_Conc()

        strClaveConc = modAno & txtFac.Text

        Try
            bolExisteDoc = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            'Para seleccionar si existe
            strConc = "SELECT * FROM OpeCon WHERE OpeCon_Cve = " & PreparaStr(strClaveConc)
            cmdConc = New SqlClient.SqlCommand(strConc, cnnBDOpe)
            dapConc.SelectCommand = New SqlClient.SqlCommand(strConc, cnnBDOpe)
            darConc = cmdConc.ExecuteReader()

            If darConc.HasRows Then
                If darConc.Read() Then
                    Try
                        ' Header columns 2, 3, 4, 6 and 7 give the date, exchange rate, IVA rate,
                        ' currency and IVA table. Each falls back separately, and a missing header
                        ' leaves the date at today.
                        dtpFec.Text = darConc.GetDateTime(2).ToShortDateString
                    Catch ex As Exception
                        dtpFec.Text = Today.ToShortDateString
                    End Try
                    Try
                        txtTca.Text = Format(darConc.GetDecimal(3), "#,##0.0000")
                    Catch ex As Exception
                        txtTca.Text = Format(0, "#,##0.0000")
                    End Try
                    Try
                        lblIva.Text = Format(darConc.GetDecimal(4), "#,##0.0000")
                    Catch ex As Exception
                        lblIva.Text = Format(0, "#,##0.0000")
                    End Try
                    'mon
                    Try
                        strMon = darConc.GetString(6)
                    Catch ex As Exception
                        strMon = "0"
                    End Try
                    ' A currency value of "0", or an unreadable one, selects pesos. Any other
                    ' value selects dollars, which also controls the price conversion in
                    ' Leer_Ins2.
                    If strMon = "0" Then
                        radP.Checked = True
                    Else
                        radD.Checked = True
                    End If
                    'Tabla de Iva 
                    Try
                        txtTabIva.Text = darConc.GetString(7)
                    Catch ex As Exception
                        txtTabIva.Text = ""
                    End Try
                    bolExisteDoc = True
                Else
                    dtpFec.Text = Today.ToShortDateString
                    'Cuando no lo encontre
                End If
            Else
                dtpFec.Text = Today.ToShortDateString
                'Cuando no lo encontre
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdConc.Dispose()
            dapConc.Dispose()
            If darConc IsNot Nothing Then darConc.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the detail lines for strClaveConc from vwMpp into dasCdx and binds them to the grid.
    ''' The dataset is cleared first because Fill would otherwise add to the previous programme's
    ''' rows.
    ''' </summary>
    Private Sub Leer_Cdx()

        Try
            dasCdx.Clear()
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()

            strCdx = "SELECT * FROM vwMpp WHERE aCve  = " & PreparaStr(strClaveConc)
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpeCdx)

            dapCdx.Fill(dasCdx, "tblCdx")

            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = davCdx

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try

        Calcula_total()
        Calcula_TotalExt()
        Activa_botones()

    End Sub

    ''' <summary>
    ''' Saving is enabled only while the grid has at least one line.
    ''' </summary>
    Private Sub Activa_botones()

        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If

    End Sub

    #Region "Barra de Herramientas"

    ''' <summary>
    ''' Starting a new programme cancels any work in progress, clears the totals and programme
    ''' fields, and then runs the initial setup, in that order.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click

        Proceso_cancelar()
        Inicializar_Totales()
        Inicializar_ProgDeProd()
        Proceso_Inicial()
    End Sub

    Private Sub ParametrosStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParametrosStripButton1.Click
        Dim frmParametros As New frmPdp_ManParametros
        frmParametros.ShowDialog()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click

        ' When character 30 of modVecFac is "0", a programme whose total is zero is refused. The
        ' check is repeated after ValidaCampos, so the total is tested again at that point before
        ' saving.
        If Mid(modVecFac, 30, 1) = "0" Then
            If decTotTot = 0 Then
                ErrorProv.SetError(lblTot, "No se permite registrar programas de producción en cero.")
                Return
            End If
        End If

        If ValidaCampos() = False Then
            Return
        End If
        If Mid(modVecFac, 30, 1) = "0" Then
            If decTotTot = 0 Then
                ErrorProv.SetError(lblTot, "No se permite registrar Programas de Producción en cero.")
                Return
            End If
        End If

        Proceso_Grabar()
        ' After a save, the screen is reset the same way as for a new programme.
        Finalizar_grabar()

        Inicializar_Totales()
        Inicializar_ProgDeProd()
        Proceso_Inicial()

    End Sub

#End Region

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click

        Cursor.Current = Cursors.WaitCursor

        If Mid(modVecFac, 30, 1) = "0" Then
            If decTotTot = 0 Then
                ErrorProv.SetError(lblTot, "No se permite registrar programas de producción en cero.")
                Return
            End If
        End If


        If ValidaCampos() = False Then
            Return
        End If

        ' The programme is saved before the report form opens. The currency name, IVA amount and
        ' IVA rate are then placed in module fields for the report.
        Proceso_Grabar()

        If radP.Checked = True Then
            modMoneda = "PESOS"
        Else
            modMoneda = "DOLARES"
        End If
        modDecIva = decTotIva

        Try
            modDecPorIva = lblIva.Text
        Catch ex As Exception
            modDecPorIva = 0
        End Try

        modStaRei = "M"
        modRep = 10
        modClavePol = ""
        intFolio = txtFac.Text
        ' Rebuilds the key as modAno plus the folio padded to six digits, so folio 42 gives modAno
        ' followed by "000042".
        strClave = modAno & StrDup(6 - Len(intFolio.ToString), "0") & intFolio.ToString
        Carga_RegsFactura()
        ' After Carga_RegsFactura runs, the view davCdxIns is handed to the report form through
        ' modDataView.
        modDataView = davCdxIns
        modClavePol = ""

        Dim frmReportes As New frmPdp_ImpReportes
        frmReportes.ShowDialog()
        'Registro de Seguridad
        ' Logged before the screen is cleared for the next programme, so it names the one printed.
        strTipo = "R"
        strActividad = "Reporte: Prog de Prod " & txtFac.Text.Trim & ", " & dtpFec.Value.ToShortDateString
        Registra_seguridad()

        ' After the report closes and the access is logged, the screen is reset for a new
        ' programme, as after a plain save.
        Finalizar_grabar()

        Inicializar_Totales()
        Inicializar_ProgDeProd()
        Proceso_Inicial()

        Cursor.Current = Cursors.Default


    End Sub

End Class
End Namespace
