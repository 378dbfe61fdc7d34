' frmPdp_ConsultarProgProd: browsing the production programmes, filtering them, reprinting one and
' printing all those in the filter.
Public Class ConsultarProgProdTests
    ' Two programmes of two clients: 2026000101 (pesos, two lines, no subtotal stored in its header)
    ' and 2026000102 (one line).
    Private Shared Sub Siembra()
        ' No seeded-once flag here: every test empties OpePdp and OpeMpp entirely and rewrites
        ' both programmes, so list counts see only these rows and a programme added by one test is
        ' gone in the next.
        Prepara()
        modForPdp = "1"
        modMensaje2 = "GRACIAS"
        modLugExp = "MONTERREY"
        ' The statements are joined with semicolons and sent through Ejecuta as one batch.
        ' Programme 2026000101 stores subtotal 0 and IVA 6.4, which is 16 % of its lines' 3 x 10 +
        ' 2 x 5 = 40; 2026000102 stores 100 and 16, matching its 10 x 10 line.
        Ejecuta(String.Join(";" & vbLf, {
            "DELETE OpePdp", "DELETE OpeMpp",
            "DELETE OpeCli WHERE OpeCli_Cve IN ('CP001', 'CP002')",
            "INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Rfc, OpeCli_Nom, OpeCli_Dom, OpeCli_Col, OpeCli_Ciu, OpeCli_Cp) " &
                "VALUES ('CP001', 'HNO010101AAA', 'HOTEL NORTE', 'AV JUAREZ 10', 'CENTRO', 'C01', '64000')",
            "INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Rfc, OpeCli_Nom, OpeCli_Dom, OpeCli_Col, OpeCli_Ciu, OpeCli_Cp) " &
                "VALUES ('CP002', 'CSU010101BBB', 'COMEDOR SUR', 'CALLE 5', 'OBRERA', 'C01', '64100')",
            "DELETE OpeCiu WHERE OpeCiu_Cve = 'C01'",
            "INSERT INTO OpeCiu VALUES ('C01', 'MONTERREY')",
            "DELETE OpeRec WHERE OpeRec_Cve IN ('509101', '509102')",
            "INSERT INTO OpeRec (OpeRec_Cve, OpeRec_Des, OpeRec_Uni) VALUES ('509101', 'SOPA DE FIDEO', 'PORCION')",
            "INSERT INTO OpeRec (OpeRec_Cve, OpeRec_Des, OpeRec_Uni) VALUES ('509102', 'ARROZ ROJO', 'PORCION')",
            Programa("2026000101", "CP001", "20260110", 1, "0", 0, 6.4D),
            Programa("2026000102", "CP002", "20260120", 1, "0", 100, 16),
            Linea("2026000101", "509101", 3, 10),
            Linea("2026000101", "509102", 2, 5),
            Linea("2026000102", "509102", 10, 10)}))
    End Sub

    ''' <summary>
    ''' Str writes decimals with a period whatever the culture, so the SQL literals stay valid; the
    ''' IVA given goes to both OpePdp_Iva and OpePdp_IvaPdp, and the rate 16 is fixed.
    ''' </summary>
    Private Shared Function Programa(ByVal strCve As String, ByVal strCli As String, ByVal strFec As String, ByVal decTca As Decimal,
                                     ByVal strMon As String, ByVal decSub As Decimal, ByVal decIva As Decimal) As String
        Return "INSERT INTO OpePdp (OpePdp_Cve, OpePdp_Cli, OpePdp_Fec, OpePdp_Tca, OpePdp_Piv, OpePdp_Iva, OpePdp_Mon, OpePdp_Tiv, " &
               "OpePdp_Usu, OpePdp_Nom, OpePdp_SubPdp, OpePdp_IvaPdp, OpePdp_RegSta) VALUES ('" & strCve & "', '" & strCli & "', '" &
               strFec & "', " & Str(decTca) & ", 16, " & Str(decIva) & ", '" & strMon & "', '1', '0001', '', " & Str(decSub) & ", " & Str(decIva) & ", '0')"
    End Function

    ''' <summary>
    ''' One programme line: quantity and unit price for a recipe, with line IVA 0 and empty text.
    ''' </summary>
    Private Shared Function Linea(ByVal strCve As String, ByVal strRec As String, ByVal decCan As Decimal, ByVal decUni As Decimal) As String
        Return "INSERT INTO OpeMpp (OpeMpp_Cve, OpeMpp_Ins, OpeMpp_Can, OpeMpp_Uni, OpeMpp_Iva, OpeMpp_Txt) VALUES ('" &
               strCve & "', '" & strRec & "', " & Str(decCan) & ", " & Str(decUni) & ", 0, '')"
    End Function

    Private Shared Function Abre() As frmPdp_ConsultarProgProd
        Dim frm As New frmPdp_ConsultarProgProd
        Assert.Empty(Responde(Sub() frm.Show()))
        Return frm
    End Function

    Private Shared Function Programas(ByVal frm As frmPdp_ConsultarProgProd) As DataView
        Return CType(frm.grdDoc.DataSource, DataView)
    End Function

    Private Shared Sub Elige(ByVal frm As frmPdp_ConsultarProgProd, ByVal strCve As String)
        ' The key's position becomes the current row before Evento raises the grid's event, so the
        ' form loads this programme.
        frm.grdDoc.CurrentRowIndex = Fila(Programas(frm), strCve)
        Evento(frm.grdDoc)
    End Sub

    ''' <summary>The viewer of the report form that the answer gets: its text and its rows.</summary>
    Private Shared Sub Visor(ByVal frmRep As Form, ByRef strTexto As String, ByRef tabla As DataTable)
        ' Each TextBox and DataGridView met overwrites the ByRef values, so the last of each kind
        ' wins; callers pass variables their lambdas capture, which stay readable after the report
        ' form closes.
        For Each ctl As Control In CType(frmRep, frmPdp_ImpReportes).CrystalReportViewer1.Controls
            If TypeOf ctl Is TextBox Then strTexto = ctl.Text
            If TypeOf ctl Is DataGridView Then tabla = CType(CType(ctl, DataGridView).DataSource, DataTable)
        Next
    End Sub

    <Fact>
    Public Sub Clicking_a_programme_shows_its_client_lines_and_totals()
        Siembra()
        Dim frm = Abre()
        Try
            ' Only the two seeded programmes exist, since Siembra empties both tables.
            Assert.Equal(2, Programas(frm).Count)
            ' The list's subtotal is summed from the lines, not taken from the stored header.
            Assert.Equal(40D, CDec(Programas(frm)(Fila(Programas(frm), "2026000101"))("aSub")))
            Elige(frm, "2026000101")
            ' The folio shows the key's last six digits; lblReg counts the two lines and the total
            ' adds the stored IVA, 40 + 6.40 = 46.40.
            Assert.Equal("000101", frm.txtFac.Text)
            Assert.Equal("CP001", frm.txtPrv.Text)
            Assert.Equal("HOTEL NORTE", frm.lblPrv.Text)
            Assert.Equal("MONTERREY", frm.lblCiu.Text)
            Assert.Equal("2", frm.lblReg.Text)
            Assert.Equal("40.00", frm.lblSub.Text)
            Assert.Equal("46.40", frm.lblTot.Text)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Typing_a_name_or_a_folio_filters_the_list()
        Siembra()
        Dim frm = Abre()
        Try
            ' Lowercase text still matches the client name, so the name filter ignores case.
            frm.txtNombre.Text = "sur"
            Assert.Equal(1, Programas(frm).Count)
            Assert.Equal("2026000102", CStr(Programas(frm)(0)("aCve")).Trim)
            frm.txtNombre.Text = ""
            ' The folio filter takes the six digits shown in txtFac, not the whole key.
            frm.txtFactura.Text = "000101"
            Assert.Equal(1, Programas(frm).Count)
            Assert.Equal("2026000101", CStr(Programas(frm)(0)("aCve")).Trim)
            frm.txtFactura.Text = ""
            Assert.Equal(2, Programas(frm).Count)
            ' A filter that matches nothing, cleared: the list shows its rows again and a click on the second shows it.
            frm.txtNombre.Text = "zzz"
            Assert.Equal(0, frm.grdDoc.VisibleRowCount)
            ' A * inside the name is looked for as typed.
            frm.txtNombre.Text = "comedor*sur"
            Assert.Equal(0, frm.grdDoc.VisibleRowCount)
            frm.txtNombre.Text = ""
            Elige(frm, "2026000102")
            Assert.Equal("000102", frm.txtFac.Text)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Narrowing_the_dates_leaves_out_programmes_outside_them()
        Siembra()
        Dim frm = Abre()
        Try
            ' A start after the first programme's day leaves only 2026000102; a one-day range on
            ' that first day then keeps 2026000101, so each end includes its own day.
            frm.dtpFechaIni.Value = New Date(2026, 1, 15)
            Assert.Equal(1, Programas(frm).Count)
            Assert.Equal("2026000102", CStr(Programas(frm)(0)("aCve")).Trim)
            frm.dtpFechaIni.Value = New Date(2026, 1, 10)
            frm.dtpFechaFin.Value = New Date(2026, 1, 10)
            Assert.Equal(1, Programas(frm).Count)
            Assert.Equal("2026000101", CStr(Programas(frm)(0)("aCve")).Trim)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Reprinting_a_programme_previews_its_layout_with_its_lines_and_logs_it()
        Siembra()
        ' A string of 250 characters with 1 at position 29 and 0 elsewhere, the position the
        ' analysis tests set for a preview.
        modVecFac = "1".PadLeft(29, "0"c).PadRight(250, "0"c)
        Dim strTexto As String = Nothing
        Dim tabla As DataTable = Nothing
        Dim frm = Abre()
        Try
            Elige(frm, "2026000101")
            Dim textos = Responde(Sub() frm.ImprimirToolStripButton.PerformClick(),
                                  Sub(f)
                                      Visor(f, strTexto, tabla)
                                      f.Close()
                                  End Sub)
            ' Exactly one window was answered during the click.
            Assert.Equal(1, textos.Count)
        Finally
            frm.Dispose()
        End Try
        ' Read after disposal: the text carries the currency name, R for a reprint and the place
        ' set through modLugExp in Siembra.
        Assert.Contains("ProgProd1.rpt", strTexto)
        Assert.Contains("Moneda: PESOS", strTexto)
        Assert.Contains("Reimpresion: R", strTexto)
        Assert.Contains("LugarExp: MONTERREY", strTexto)
        ' The report rows are the chosen programme's two lines only.
        Assert.Equal(2, tabla.Rows.Count)
        Assert.True(tabla.Rows.Cast(Of DataRow).All(Function(r) CStr(r("aCve")).Trim = "2026000101"))
        ' The logged action names the folio's last six digits, and its type column holds R.
        Dim log = Consulta("SELECT * FROM SegBitacora WHERE SegBitacora_Act LIKE '%Reimprime Programa de Producción 000101%'", modstrCnnBDSEG)
        Assert.Equal("R", log.Rows(0)("SegBitacora_Tip"))
    End Sub

    <Fact>
    Public Sub Printing_all_sends_the_lines_of_the_filtered_programmes_and_the_date_range()
        Siembra()
        Dim strTexto As String = Nothing
        Dim tabla As DataTable = Nothing
        Dim frm = Abre()
        Try
            ' NORTE leaves 2026000101, and the untouched pickers span from the first seeded
            ' programme's day to the last, which the filter text reports.
            frm.txtNombre.Text = "NORTE"
            Responde(Sub() frm.ImprimirTodosToolStripButton.PerformClick(),
                     Sub(f)
                         Visor(f, strTexto, tabla)
                         f.Close()
                     End Sub)
            Assert.Contains("cyrFacPorDoc", strTexto)
            Assert.Contains("Filtros: Del " & New Date(2026, 1, 10).ToShortDateString & " al " & New Date(2026, 1, 20).ToShortDateString, strTexto)
            Assert.Equal(2, tabla.Rows.Count)
            Assert.True(tabla.Rows.Cast(Of DataRow).All(Function(r) CStr(r("aCve")).Trim = "2026000101"))
            frm.txtNombre.Text = ""
            frm.dtpFechaIni.Value = New Date(2026, 1, 15)
            ' The second print overwrites strTexto and tabla, so the checks after Finally see only
            ' the later report.
            Responde(Sub() frm.ImprimirTodosToolStripButton.PerformClick(),
                     Sub(f)
                         Visor(f, strTexto, tabla)
                         f.Close()
                     End Sub)
        Finally
            frm.Dispose()
        End Try
        Assert.Contains("Filtros: Del " & New Date(2026, 1, 15).ToShortDateString & " al " & New Date(2026, 1, 20).ToShortDateString, strTexto)
        Assert.Equal(1, tabla.Rows.Count)
        ' Starting the range later leaves one line, that of 2026000102.
        Assert.Equal("2026000102", CStr(tabla.Rows(0)("aCve")).Trim)
    End Sub

    <Fact>
    Public Sub A_programme_in_dollars_is_shown_and_reprinted_at_its_rate()
        Siembra()
        modVecFac = "1".PadLeft(29, "0"c).PadRight(250, "0"c)
        ' Stored in pesos at a rate of 20: IVA 96.00, one line of 3 at 200.00.
        Ejecuta(Programa("2026000103", "CP001", "20260115", 20, "1", 600, 96) & ";" & Linea("2026000103", "509101", 3, 200))
        Dim strTexto As String = Nothing
        Dim tabla As DataTable = Nothing
        Dim frm = Abre()
        Try
            Elige(frm, "2026000103")
            ' Currency 1 checks radD, and amounts stored in pesos are divided by the rate: 600 /
            ' 20 = 30.00, 96 / 20 = 4.80, total 34.80.
            Assert.True(frm.radD.Checked)
            Assert.Equal("30.00", frm.lblSub.Text)
            Assert.Equal("4.80", frm.txtIva.Text)
            Assert.Equal("34.80", frm.lblTot.Text)
            Responde(Sub() frm.ImprimirToolStripButton.PerformClick(),
                     Sub(f)
                         Visor(f, strTexto, tabla)
                         f.Close()
                     End Sub)
        Finally
            frm.Dispose()
        End Try
        Assert.Contains("Moneda: DOLARES", strTexto)
        Assert.Contains("Iva: 4.8", strTexto)
        ' The report lines are converted too: unit 200 / 20 = 10, extension 3 x 10 = 30.
        Assert.Equal(10D, CDec(tabla.Rows(0)("aUni")))
        Assert.Equal(30D, CDec(tabla.Rows(0)("aExt")))
    End Sub

    <Fact>
    Public Sub Choosing_a_programme_hands_its_key_to_the_caller()
        Siembra()
        ' Emptied so only the insert button can set it; it is checked after Dispose, so the key
        ' outlives the form.
        modClave = ""
        Dim frm = Abre()
        Try
            Elige(frm, "2026000102")
            frm.InsertarToolStripButton.PerformClick()
            Assert.False(frm.Visible)
        Finally
            frm.Dispose()
        End Try
        Assert.Equal("2026000102", modClave)
    End Sub
End Class
