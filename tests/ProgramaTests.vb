' frmPdp_AltProgProd and frmPdp_ManModProgProd: creating a production programme (typed, from the
' lookups, from a grouping), changing one, printing it, and the browse and analysis screens that
' read what they write.
Public Class ProgramaTests
    ' Clients 93001 (HOTEL NORTE) and 93002 (COMEDOR SUR); recipes 593001 SOPA DE FIDEO (sold at
    ' 12.50, one material 193001 of 2 x 3.00 = cost 6.00) and 593002 ARROZ ROJO (sold at 8.00, cost
    ' 4 x 0.50 = 2.00); grouping G930 of 10 soups and 20 rice dishes; labour 293001 at 5.00 an
    ' hour. VAT table "0" is 16 %.
    Private Shared Sub Siembra()
        Prepara()
        ' These module-level settings are read by the forms, so each test resets them. Some tests
        ' change modVecFac afterwards.
        modForPdp = "1"
        modDecUsoHer = 0
        modDecInd = 0
        modComent = "599999"
        modAlmCom = "001"
        ' Only position 29 is on, so printing a new programme opens a preview the tests can read.
        modVecFac = Parametros(29)
        ' All seed statements run as one batch. Deleting each key first lets the seed be repeated.
        Ejecuta(String.Join(";" & vbLf, {
            "DELETE OpeCli WHERE OpeCli_Cve IN ('93001', '93002')",
            "INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Rfc, OpeCli_Nom, OpeCli_Dom, OpeCli_Col, OpeCli_Ciu, OpeCli_Cp) " &
                "VALUES ('93001', 'HNO010101AAA', 'HOTEL NORTE', 'AV JUAREZ 10', 'CENTRO', '930', '64000')",
            "INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Rfc, OpeCli_Nom, OpeCli_Dom, OpeCli_Col, OpeCli_Ciu, OpeCli_Cp) " &
                "VALUES ('93002', 'CSU010101BBB', 'COMEDOR SUR', 'CALLE 5', 'OBRERA', '930', '64100')",
            "DELETE OpeCiu WHERE OpeCiu_Cve = '930'",
            "INSERT INTO OpeCiu VALUES ('930', 'MONTERREY')",
            "DELETE OpeRec WHERE OpeRec_Cve IN ('593001', '593002')",
            "INSERT INTO OpeRec (OpeRec_Cve, OpeRec_Des, OpeRec_Uni, OpeRec_Man, OpeRec_Ven) VALUES ('593001', 'SOPA DE FIDEO', 'PORCION', 0, 12.5)",
            "INSERT INTO OpeRec (OpeRec_Cve, OpeRec_Des, OpeRec_Uni, OpeRec_Man, OpeRec_Ven) VALUES ('593002', 'ARROZ ROJO', 'PORCION', 0, 8)",
            "DELETE OpeIns WHERE OpeIns_Cve IN ('193001', '193002', '293001')",
            "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uan, OpeIns_Pco, OpeIns_Pan, OpeIns_Tip) VALUES ('193001', 'FIDEO', 'KG', 3, 3, '1')",
            "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uan, OpeIns_Pco, OpeIns_Pan, OpeIns_Tip) VALUES ('193002', 'ARROZ', 'KG', 0.5, 0.5, '1')",
            "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uan, OpeIns_Pco, OpeIns_Pan, OpeIns_Tip) VALUES ('293001', 'COCINERO', 'HR', 5, 5, '2')",
            "DELETE OpeCdx WHERE OpeCdx_Cve IN ('593001', '593002')",
            "INSERT INTO OpeCdx (OpeCdx_Cve, OpeCdx_Ins, OpeCdx_Vol, OpeCdx_Pde) VALUES ('593001', '193001', 2, 0)",
            "INSERT INTO OpeCdx (OpeCdx_Cve, OpeCdx_Ins, OpeCdx_Vol, OpeCdx_Pde) VALUES ('593002', '193002', 4, 0)",
            "DELETE OpeRag WHERE OpeRag_Cve = 'G930'",
            "INSERT INTO OpeRag (OpeRag_Cve, OpeRag_Rec, OpeRag_Can) VALUES ('G930', '593001', 10)",
            "INSERT INTO OpeRag (OpeRag_Cve, OpeRag_Rec, OpeRag_Can) VALUES ('G930', '593002', 20)"}))
    End Sub

    ' The parameters vector with "1" at the given positions (29: preview the programme instead of
    ' printing it; 28: the unit price is typed; 30: zero totals allowed).
    Private Shared Function Parametros(ByVal ParamArray intPos() As Integer) As String
        ' Starts from 250 zeros. Positions are 1-based, so position p sets index p - 1; e.g.
        ' Parametros(4, 29) sets indexes 3 and 28. With no arguments every position is "0", and a
        ' position outside 1 to 250 throws.
        Dim chr() As Char = StrDup(250, "0").ToCharArray
        For Each intP In intPos
            chr(intP - 1) = "1"c
        Next
        Return New String(chr)
    End Function

    Private Shared Function Folio() As Integer
        ' This is the last programme folio used. A new programme takes Folio() + 1, and saving
        ' raises the counter to that value.
        Return CInt(Consulta("SELECT OpeFol_Pdp FROM OpeFol WHERE OpeFol_Cve = '0001'").Rows(0)(0))
    End Function

    Private Shared Sub Tecla(ByVal ctl As Control, ByVal tecla As Keys)
        ' OnKeyDown is protected, so it is called through reflection. The control's KeyDown
        ' handlers then run as they would for a real key press.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, New Object() {New KeyEventArgs(tecla)})
    End Sub

    Private Shared Sub Escribe(ByVal txt As TextBox, ByVal strTexto As String)
        ' Setting the text and pressing Enter is how a field is committed on these forms.
        txt.Text = strTexto
        Tecla(txt, Keys.Enter)
    End Sub

    Private Shared Function Alta() As frmPdp_AltProgProd
        Dim frm As New frmPdp_AltProgProd
        Assert.Empty(Responde(Sub() frm.Show()))
        Return frm
    End Function

    ' Types a recipe and its quantity as a user does: with the price locked the line is recorded
    ' after the quantity.
    Private Shared Sub Receta(ByVal frm As frmPdp_AltProgProd, ByVal strRec As String, ByVal strCan As String)
        Escribe(frm.txtRec, strRec)
        Escribe(frm.txtCan, strCan)
    End Sub

    Private Shared Function Lineas(ByVal strCve As String) As DataTable
        ' Rows come back ordered by OpeMpp_Con, so the row indexes the tests assert follow that
        ' column.
        Return Consulta("SELECT OpeMpp_Ins, OpeMpp_Can, OpeMpp_Uni, OpeMpp_Iva, OpeMpp_Txt FROM OpeMpp WHERE OpeMpp_Cve = '" & strCve & "' ORDER BY OpeMpp_Con")
    End Function

    Private Shared Function Bitacora(ByVal strAct As String) As DataTable
        ' The action text is matched anywhere in the log entry, through wildcards on both sides.
        Return Consulta("SELECT SegBitacora_Tip, SegBitacora_Act FROM SegBitacora WHERE SegBitacora_Act LIKE '%" & strAct & "%'", modstrCnnBDSEG)
    End Function

    Private Shared Sub Visor(ByVal frmRep As Form, ByRef strTexto As String, ByRef tabla As DataTable)
        ' CType throws unless the opened form is frmPdp_ImpReportes. The viewer's last TextBox
        ' text and the DataTable behind its DataGridView are returned through the ByRef arguments.
        For Each ctl As Control In CType(frmRep, frmPdp_ImpReportes).CrystalReportViewer1.Controls
            If TypeOf ctl Is TextBox Then strTexto = ctl.Text
            If TypeOf ctl Is DataGridView Then tabla = CType(CType(ctl, DataGridView).DataSource, DataTable)
        Next
        ' Closing the preview lets the print call that opened it return.
        frmRep.Close()
    End Sub

    <Fact>
    Public Sub Creating_a_programme_saves_its_header_lines_and_audit_and_the_browse_screen_shows_it()
        Siembra()
        Dim intFol As Integer = Folio() + 1
        Dim strFac As String = Format(intFol, "000000")
        ' The key is "2026" followed by the six-digit folio, e.g. folio 42 gives 2026000042.
        Dim strCve As String = "2026" & strFac
        Dim frm = Alta()
        Try
            Assert.Equal(strFac, frm.txtFac.Text)
            frm.dtpFec.Value = New Date(2026, 1, 20)
            Escribe(frm.txtCli, "93001")
            Assert.Equal("HOTEL NORTE", frm.lblCli.Text)
            Assert.Equal("MONTERREY", frm.lblCiu.Text)
            ' Typing 93001 picks recipe 593001, as the stored line's OpeMpp_Ins shows.
            Receta(frm, "93001", "3")
            Dim bf = BindingFlags.NonPublic Or BindingFlags.Instance
            Receta(frm, "93002", "5")
            Assert.Equal("2", frm.lblReg.Text)
            ' 3 x 12.50 + 5 x 8.00 = 77.50; 16 % VAT is 12.40, and the total is 89.90.
            Assert.Equal("77.50", frm.lblSub.Text)
            Assert.Equal("12.40", frm.txtIva.Text)
            Assert.Equal("89.90", frm.lblTot.Text)
            Assert.Equal("(OCHENTA Y NUEVE PESOS 90/100 M.N.)", frm.lblImporteTexto.Text)
            ' A successful save raises no message.
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
            ' The screen is ready for the next programme.
            Assert.Equal(Format(intFol + 1, "000000"), frm.txtFac.Text)
            Assert.Equal("", frm.txtCli.Text)
            Assert.Equal("0", frm.lblReg.Text)
        Finally
            frm.Dispose()
        End Try
        Dim pdp = Consulta("SELECT OpePdp_Cli, OpePdp_Fec, OpePdp_Piv, OpePdp_Iva, OpePdp_Mon, OpePdp_Usu, OpePdp_SubPdp, OpePdp_IvaPdp, OpePdp_RegSta FROM OpePdp WHERE OpePdp_Cve = '" & strCve & "'")
        Assert.Equal(1, pdp.Rows.Count)
        Assert.Equal("93001", pdp.Rows(0)("OpePdp_Cli"))
        Assert.Equal(New Date(2026, 1, 20), pdp.Rows(0)("OpePdp_Fec"))
        ' The header stores the 16 % rate, the pesos currency "0" and RegSta "0".
        Assert.Equal(16D, CDec(pdp.Rows(0)("OpePdp_Piv")))
        Assert.Equal(77.5D, CDec(pdp.Rows(0)("OpePdp_SubPdp")))
        Assert.Equal(12.4D, CDec(pdp.Rows(0)("OpePdp_IvaPdp")))
        Assert.Equal("0", pdp.Rows(0)("OpePdp_Mon"))
        Assert.Equal("0", pdp.Rows(0)("OpePdp_RegSta"))
        Dim lin = Lineas(strCve)
        Assert.Equal(2, lin.Rows.Count)
        Assert.Equal("593001", lin.Rows(0)("OpeMpp_Ins"))
        Assert.Equal(3D, CDec(lin.Rows(0)("OpeMpp_Can")))
        Assert.Equal(12.5D, CDec(lin.Rows(0)("OpeMpp_Uni")))
        Assert.Equal("SOPA DE FIDEO", CStr(lin.Rows(0)("OpeMpp_Txt")).Trim)
        Assert.Equal("593002", lin.Rows(1)("OpeMpp_Ins"))
        Assert.Equal(5D, CDec(lin.Rows(1)("OpeMpp_Can")))
        ' The folio counter now equals the folio used.
        Assert.Equal(intFol, Folio())
        Assert.Equal("A", Bitacora("Alta: Prog Producción, " & strFac).Rows(0)(0))
        ' The browse screen lists it with its client and totals.
        Dim frmCon As New frmPdp_ConsultarProgProd
        Try
            Assert.Empty(Responde(Sub() frmCon.Show()))
            Dim dav = CType(frmCon.grdDoc.DataSource, DataView)
            ' The new programme is found by key in the browse list, and the event loads its header
            ' and totals.
            frmCon.grdDoc.CurrentRowIndex = Fila(dav, strCve)
            Evento(frmCon.grdDoc)
            Assert.Equal(strFac, frmCon.txtFac.Text)
            Assert.Equal("HOTEL NORTE", frmCon.lblPrv.Text)
            Assert.Equal("2", frmCon.lblReg.Text)
            Assert.Equal("77.50", frmCon.lblSub.Text)
            Assert.Equal("89.90", frmCon.lblTot.Text)
        Finally
            frmCon.Dispose()
        End Try
    End Sub
    ''' <summary>Double-clicks, in the lookup that the answer gets, the row of the grid whose aCve is given; a lookup that stays open is closed.</summary>
    Private Shared Function Elige(ByVal strGrid As String, ByVal strCve As String) As Action(Of Form)
        Return Sub(f)
                   ' Find searches nested controls and takes the first match; it throws if the
                   ' grid is missing.
                   Dim grd = CType(f.Controls.Find(strGrid, True)(0), DataGrid)
                   grd.CurrentRowIndex = Fila(CType(grd.DataSource, DataView), strCve)
                   Evento(grd, "OnDoubleClick")
                   If f.Visible Then f.Close()
               End Sub
    End Function

    <Fact>
    Public Sub Client_and_recipes_picked_from_the_lookups_are_saved_and_the_analysis_screen_costs_them()
        Siembra()
        Dim strCve As String = "2026" & Format(Folio() + 1, "000000")
        Dim frm = Alta()
        Try
            ' modClaveCli is cleared first, so the client shown can only come from this pick.
            modClaveCli = ""
            ' The handler double-clicks client 93002 in the lookup that the menu opens.
            Responde(Sub() frm.mncCli.PerformClick(), Sub(f)
                                                          Dim grd = CType(f, frmPdp_ConsultaClientes).grdCat
                                                          grd.CurrentRowIndex = Fila(CType(grd.DataSource, DataView), "93002")
                                                          Evento(grd, "OnDoubleClick")
                                                      End Sub)
            Assert.Equal("COMEDOR SUR", frm.lblCli.Text)
            Responde(Sub() frm.mnuConRec.PerformClick(), Elige("grdIns", "593001"))
            Assert.Equal("SOPA DE FIDEO", frm.lblRec.Text)
            Escribe(frm.txtCan, "4")
            ' The analysis menu opens a lookup with the same grdIns grid as the recipe menu.
            Responde(Sub() frm.mnuAnaRec.PerformClick(), Elige("grdIns", "593002"))
            Assert.Equal("ARROZ ROJO", frm.lblRec.Text)
            Escribe(frm.txtCan, "10")
            ' 4 x 12.50 + 10 x 8.00 = 130.00.
            Assert.Equal("130.00", frm.lblSub.Text)
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
        Finally
            frm.Dispose()
        End Try
        Assert.Equal("93002", Consulta("SELECT OpePdp_Cli FROM OpePdp WHERE OpePdp_Cve = '" & strCve & "'").Rows(0)(0))
        Dim lin = Lineas(strCve)
        Assert.Equal({"593001", "593002"}, lin.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray)
        ' Sale 4 x 12.50 + 10 x 8.00 = 130, cost 4 x 6.00 + 10 x 2.00 = 44.
        modStaRep = 1
        Dim frmAna As New frmPdp_ConsultarAnalProgProd
        Try
            Assert.Empty(Responde(Sub() frmAna.Show()))
            Dim dav = CType(frmAna.grdDoc.DataSource, DataView)
            ' The programme's row is found by key in the analysis view.
            Dim drv = dav(Fila(dav, strCve))
            Assert.Equal(130D, CDec(drv("aSub")))
            Assert.Equal(44D, CDec(drv("aCto")))
            ' aDif is sale minus cost: 130 - 44 = 86.
            Assert.Equal(86D, CDec(drv("aDif")))
        Finally
            frmAna.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub A_grouping_taken_after_a_recipe_lookup_adds_its_recipes_at_their_cost_with_supervision()
        Siembra()
        ' The rice dish also takes an hour of labour, with 10 % supervision on it.
        Ejecuta("UPDATE OpeRec SET OpeRec_Man = 10 WHERE OpeRec_Cve = '593002';" & vbLf &
                "INSERT INTO OpeCdx (OpeCdx_Cve, OpeCdx_Ins, OpeCdx_Vol, OpeCdx_Pde) VALUES ('593002', '293001', 1, 0)")
        Dim strCve As String = "2026" & Format(Folio() + 1, "000000")
        Dim frm = Alta()
        Try
            Escribe(frm.txtCli, "93001")
            Responde(Sub() frm.mnuConRec.PerformClick(), Elige("grdIns", "593001"))
            Escribe(frm.txtCan, "2")
            Responde(Sub() frm.mnuConAgr.PerformClick(), Elige("grdAgr", "G930"))
            ' Three lines: the typed soup plus the grouping's two recipes.
            Assert.Equal("3", frm.lblReg.Text)
            ' 2 soups at 12.50, then 10 soups at 6.00 and 20 rice dishes at 2.00 + 5.00 + 0.50.
            Assert.Equal("235.00", frm.lblSub.Text)
            ' 235.00 x 1.16 = 272.60.
            Assert.Equal("272.60", frm.lblTot.Text)
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
        Finally
            frm.Dispose()
        End Try
        Dim lin = Lineas(strCve)
        Assert.Equal(3, lin.Rows.Count)
        Assert.Equal("593001", lin.Rows(1)("OpeMpp_Ins"))
        Assert.Equal(10D, CDec(lin.Rows(1)("OpeMpp_Can")))
        ' Grouping lines are priced at cost (6.00), not at the sale price of 12.50.
        Assert.Equal(6D, CDec(lin.Rows(1)("OpeMpp_Uni")))
        Assert.Equal(20D, CDec(lin.Rows(2)("OpeMpp_Can")))
        ' 7.50 = 2.00 material + 5.00 labour + 0.50 supervision, 10 % of the labour.
        Assert.Equal(7.5D, CDec(lin.Rows(2)("OpeMpp_Uni")))
    End Sub

    <Fact>
    Public Sub A_dollar_programme_shows_catalogue_prices_and_grouping_costs_in_dollars_and_stores_them_in_pesos()
        Siembra()
        ' Positions 4 and 29 are on. With modTca at 20, the form works in dollars, as the
        ' assertions show.
        modVecFac = Parametros(4, 29)
        modTca = 20
        Dim strCve As String = "2026" & Format(Folio() + 1, "000000")
        Dim frm = Alta()
        Try
            Escribe(frm.txtCli, "93001")
            Escribe(frm.txtRec, "93001")
            ' 12.50 pesos at 20 to the dollar.
            Assert.Equal("0.6250", frm.txtUni.Text)
            Escribe(frm.txtCan, "4")
            Responde(Sub() frm.mnuConAgr.PerformClick(), Elige("grdAgr", "G930"))
            ' 4 x 0.625 + 10 x 0.30 + 20 x 0.10 dollars.
            Assert.Equal("7.50", frm.lblSub.Text)
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
        Finally
            frm.Dispose()
        End Try
        ' Unit prices are converted back to pesos on save: 0.625 x 20 = 12.50, 0.30 x 20 = 6.00
        ' and 0.10 x 20 = 2.00.
        Assert.Equal({12.5D, 6D, 2D}, Lineas(strCve).Rows.Cast(Of DataRow).Select(Function(r) CDec(r("OpeMpp_Uni"))).ToArray)
        ' The lines' VAT in pesos too: 16 % of 2.50, 3.00 and 2.00 dollars, at 20.
        Assert.Equal({8D, 9.6D, 6.4D}, Lineas(strCve).Rows.Cast(Of DataRow).Select(Function(r) CDec(r("OpeMpp_Iva"))).ToArray)
    End Sub

    <Fact>
    Public Sub Folios_follow_the_folio_table_one_programme_after_another()
        Siembra()
        ' The counter is set to 41, so the next programmes take folios 42 and 43.
        Ejecuta("UPDATE OpeFol SET OpeFol_Pdp = 41 WHERE OpeFol_Cve = '0001'")
        Dim frm = Alta()
        Try
            For Each strFac In {"000042", "000043"}
                Assert.Equal(strFac, frm.txtFac.Text)
                Escribe(frm.txtCli, "93001")
                Receta(frm, "93002", "1")
                ' Both programmes are saved from the same open form, one after the other.
                Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
            Next
            Assert.Equal("000044", frm.txtFac.Text)
        Finally
            frm.Dispose()
        End Try
        Assert.Equal(1, Lineas("2026000042").Rows.Count)
        Assert.Equal(1, Lineas("2026000043").Rows.Count)
        ' After two saves the counter holds the last folio used, 43.
        Assert.Equal(43, Folio())
    End Sub

    <Fact>
    Public Sub Changing_and_deleting_lines_recomputes_the_totals_and_the_amount_in_words()
        Siembra()
        ' Position 28 on lets the unit price be typed.
        modVecFac = Parametros(28, 29)
        Dim frm = Alta()
        Try
            Escribe(frm.txtCli, "93001")
            Escribe(frm.txtRec, "93001")
            frm.txtCan.Text = "2"
            Tecla(frm.txtCan, Keys.Enter)
            ' The soup is recorded at the typed 10.00 for 2 portions, i.e. 20.00.
            Escribe(frm.txtUni, "10")
            Receta(frm, "93002", "1")
            ' Enter on the unit price records the rice at its catalogue 8.00, so 20 + 8 = 28.00.
            Tecla(frm.txtUni, Keys.Enter)
            Assert.Equal("28.00", frm.lblSub.Text)
            ' 28.00 x 1.16 = 32.48.
            Assert.Equal("32.48", frm.lblTot.Text)
            frm.grdCdx.CurrentRowIndex = 0
            ' Raising the grid event loads the selected line back into the entry fields.
            Evento(frm.grdCdx)
            Assert.Equal("SOPA DE FIDEO", frm.lblRec.Text)
            frm.txtCan.Text = "5"
            ' btnGrabar rewrites the loaded line: 5 x 10.00 + 8.00 = 58.00, VAT 9.28, total 67.28.
            frm.btnGrabar.PerformClick()
            Assert.Equal("58.00", frm.lblSub.Text)
            Assert.Equal("9.28", frm.txtIva.Text)
            Assert.Equal("67.28", frm.lblTot.Text)
            Assert.Equal("(SESENTA Y SIETE PESOS 28/100 M.N.)", frm.lblImporteTexto.Text)
            frm.grdCdx.CurrentRowIndex = 1
            Evento(frm.grdCdx)
            ' Deleting the rice line leaves 50.00, and 50.00 x 1.16 = 58.00.
            frm.btnBorrar.PerformClick()
            Assert.Equal("1", frm.lblReg.Text)
            Assert.Equal("50.00", frm.lblSub.Text)
            Assert.Equal("58.00", frm.lblTot.Text)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub A_programme_left_with_no_lines_cannot_be_saved()
        Siembra()
        Dim frm = Alta()
        Try
            Escribe(frm.txtCli, "93001")
            ' Save stays disabled until the programme has at least one line.
            Assert.False(frm.GuardarToolStripButton.Enabled)
            Receta(frm, "93001", "2")
            Assert.True(frm.GuardarToolStripButton.Enabled)
            frm.grdCdx.CurrentRowIndex = 0
            Evento(frm.grdCdx)
            frm.btnBorrar.PerformClick()
            Assert.Equal("0", frm.lblReg.Text)
            ' Removing the last line disables both Save and Print again.
            Assert.False(frm.GuardarToolStripButton.Enabled)
            Assert.False(frm.ImprimirToolStripButton.Enabled)
        Finally
            frm.Dispose()
        End Try
    End Sub

    ' The field checks of Save and Print are compiled into the Release build only.
    <Fact>
    Public Sub An_unknown_VAT_table_is_refused_on_save_and_on_print_and_nothing_is_stored()
        Siembra()
        ' Table 9 is removed so it is unknown when typed.
        Ejecuta("DELETE OpeIva WHERE OpeIva_Clave = '9'")
        Dim intFol As Integer = Folio()
        Dim strCve As String = "2026" & Format(intFol + 1, "000000")
        Dim frm = Alta()
        Try
            Escribe(frm.txtCli, "93001")
            Receta(frm, "93001", "3")
            frm.txtTabIva.Text = "9"
            ' The refusal raises no message; it appears only on the ErrorProv of txtTabIva.
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
            Assert.Equal("No existe la tabla de iva", frm.ErrorProv.GetError(frm.txtTabIva))
            ' The error is cleared, so the next assertion proves that Print sets it again on its
            ' own.
            frm.ErrorProv.SetError(frm.txtTabIva, "")
            Assert.Empty(Responde(Sub() frm.ImprimirToolStripButton.PerformClick()))
            Assert.Equal("No existe la tabla de iva", frm.ErrorProv.GetError(frm.txtTabIva))
            ' The line stays on screen after both refusals.
            Assert.Equal("1", frm.lblReg.Text)
        Finally
            frm.Dispose()
        End Try
        ' The folio counter is unchanged, and neither a header nor lines were stored.
        Assert.Equal(intFol, Folio())
        Assert.Equal(0, Consulta("SELECT * FROM OpePdp WHERE OpePdp_Cve = '" & strCve & "'").Rows.Count)
        Assert.Equal(0, Lineas(strCve).Rows.Count)
    End Sub

    <Fact>
    Public Sub Saving_and_printing_a_new_programme_previews_its_lines_and_logs_both()
        Siembra()
        Dim strFac As String = Format(Folio() + 1, "000000")
        Dim strTexto As String = Nothing
        Dim tabla As DataTable = Nothing
        Dim frm = Alta()
        Try
            Escribe(frm.txtCli, "93001")
            Receta(frm, "93001", "3")
            ' Printing a new programme saves it and, with position 29 on, opens the preview, which
            ' Visor reads and closes.
            Dim textos = Responde(Sub() frm.ImprimirToolStripButton.PerformClick(), Sub(f) Visor(f, strTexto, tabla))
            Assert.Equal(1, textos.Count)
        Finally
            frm.Dispose()
        End Try
        Assert.Contains("ProgProd1.rpt", strTexto)
        Assert.Contains("Moneda: PESOS", strTexto)
        ' 3 x 12.50 = 37.50, plus 16 % VAT, gives 43.50.
        Assert.Contains("ImporteTexto: (CUARENTA Y TRES PESOS 50/100 M.N.)", strTexto)
        Assert.Equal(1, tabla.Rows.Count)
        Assert.Equal("2026" & strFac, CStr(tabla.Rows(0)("aCve")).Trim)
        ' aExt is the line amount, 3 x 12.50.
        Assert.Equal(37.5D, CDec(tabla.Rows(0)("aExt")))
        Assert.Equal("A", Bitacora("Alta: Prog Producción, " & strFac).Rows(0)(0))
        ' Saving and printing log separately, with types A and R.
        Assert.Equal("R", Bitacora("Reporte: Prog de Prod " & strFac).Rows(0)(0))
    End Sub

    ' Programme 2026009301 of HOTEL NORTE: 3 soups at 12.50 and 5 rice dishes at 8.00, quantified.
    Private Shared Sub Programa()
        ' Earlier rows of this key are removed first. The OpeInc row stands for the quantification
        ' that a change must drop.
        Ejecuta(String.Join(";" & vbLf, {
            "DELETE OpePdp WHERE OpePdp_Cve = '2026009301'", "DELETE OpeMpp WHERE OpeMpp_Cve = '2026009301'",
            "DELETE OpeInc WHERE OpeInc_Pdp = '2026009301'",
            "INSERT INTO OpePdp (OpePdp_Cve, OpePdp_Cli, OpePdp_Fec, OpePdp_Tca, OpePdp_Piv, OpePdp_Iva, OpePdp_Mon, OpePdp_Tiv, " &
                "OpePdp_Usu, OpePdp_Nom, OpePdp_SubPdp, OpePdp_IvaPdp, OpePdp_RegSta) VALUES ('2026009301', '93001', '20260112', 1, 16, 12.4, '0', '0', '0001', '', 77.5, 12.4, '0')",
            "INSERT INTO OpeMpp (OpeMpp_Cve, OpeMpp_Ins, OpeMpp_Can, OpeMpp_Uni, OpeMpp_Iva, OpeMpp_Txt) VALUES ('2026009301', '593001', 3, 12.5, 6, 'SOPA DE FIDEO')",
            "INSERT INTO OpeMpp (OpeMpp_Cve, OpeMpp_Ins, OpeMpp_Can, OpeMpp_Uni, OpeMpp_Iva, OpeMpp_Txt) VALUES ('2026009301', '593002', 5, 8, 6.4, 'ARROZ ROJO')",
            "INSERT INTO OpeInc (OpeInc_Pdp, OpeInc_Cve, OpeInc_Ins, OpeInc_Can, OpeInc_Uni) VALUES ('2026009301', '2026009301', '193001', 6, 3)"}))
    End Sub

    Private Shared Function Cambio() As frmPdp_ManModProgProd
        Dim frm As New frmPdp_ManModProgProd
        Assert.Empty(Responde(Sub() frm.Show()))
        Return frm
    End Function

    <Fact>
    Public Sub Changing_a_programme_rewrites_its_header_and_lines_drops_its_quantification_and_logs_it()
        Siembra()
        Programa()
        Dim frm = Cambio()
        Try
            ' Typing 9301 opens programme 2026009301.
            Escribe(frm.txtFac, "9301")
            Assert.Equal("HOTEL NORTE", frm.lblCli.Text)
            Assert.Equal("2", frm.lblReg.Text)
            ' 77.50 + 12.40 = 89.90.
            Assert.Equal("89.90", frm.lblTot.Text)
            Escribe(frm.txtCli, "93002")
            frm.dtpFec.Value = New Date(2026, 1, 14)
            frm.grdCdx.CurrentRowIndex = 0
            Evento(frm.grdCdx)
            frm.txtCan.Text = "4"
            ' The first line (soup) is rewritten with quantity 4.
            frm.btnGrabar.PerformClick()
            frm.grdCdx.CurrentRowIndex = 1
            Evento(frm.grdCdx)
            ' The rice line is deleted and then added again below with quantity 2.
            frm.btnBorrar.PerformClick()
            Escribe(frm.txtRec, "93002")
            Escribe(frm.txtCan, "2")
            ' 4 x 12.50 + 2 x 8.00 = 66, VAT 10.56.
            Assert.Equal("66.00", frm.lblSub.Text)
            Assert.Equal("76.56", frm.lblTot.Text)
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
        Finally
            frm.Dispose()
        End Try
        Dim pdp = Consulta("SELECT OpePdp_Cli, OpePdp_Fec, OpePdp_SubPdp, OpePdp_IvaPdp FROM OpePdp WHERE OpePdp_Cve = '2026009301'")
        Assert.Equal("93002", pdp.Rows(0)(0))
        Assert.Equal(New Date(2026, 1, 14), pdp.Rows(0)(1))
        Assert.Equal(66D, CDec(pdp.Rows(0)(2)))
        Assert.Equal(10.56D, CDec(pdp.Rows(0)(3)))
        Dim lin = Lineas("2026009301")
        Assert.Equal(2, lin.Rows.Count)
        Assert.Equal("593001", lin.Rows(0)("OpeMpp_Ins"))
        Assert.Equal(4D, CDec(lin.Rows(0)("OpeMpp_Can")))
        Assert.Equal("593002", lin.Rows(1)("OpeMpp_Ins"))
        Assert.Equal(2D, CDec(lin.Rows(1)("OpeMpp_Can")))
        ' Saving the change removes the programme's OpeInc rows.
        Assert.Equal(0, Consulta("SELECT * FROM OpeInc WHERE OpeInc_Pdp = '2026009301'").Rows.Count)
        Assert.Equal("M", Bitacora("Modificación: Prog Producción 009301").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub Changing_a_dollar_programme_prices_a_recipe_in_dollars_and_takes_a_grouping_after_a_recipe_lookup()
        Siembra()
        Programa()
        ' The programme becomes a dollar one at 20. modTca is set to match.
        Ejecuta("UPDATE OpePdp SET OpePdp_Mon = '1', OpePdp_Tca = 20 WHERE OpePdp_Cve = '2026009301'")
        modTca = 20
        Dim frm = Cambio()
        Try
            ' Opening the dollar programme must collect nothing in Responde.
            Assert.Empty(Responde(Sub() Escribe(frm.txtFac, "9301")))
            ' 3 x 12.50 + 5 x 8.00 pesos at 20 to the dollar.
            Assert.Equal("3.88", frm.lblSub.Text)
            Responde(Sub() frm.mnuConRec.PerformClick(), Elige("grdIns", "593002"))
            ' 8.00 pesos at 20 to the dollar.
            Assert.Equal("0.4000", frm.txtUni.Text)
            Escribe(frm.txtCan, "5")
            Responde(Sub() frm.mnuConAgr.PerformClick(), Elige("grdAgr", "G930"))
            ' The grouping lookup leaves its key in modClaveGpo.
            Assert.Equal("G930", modClaveGpo)
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
        Finally
            frm.Dispose()
        End Try
        ' The third stored price, 8.00, is the new line's 0.40 dollars x 20.
        Assert.Equal({12.5D, 8D, 8D}, Lineas("2026009301").Rows.Cast(Of DataRow).Select(Function(r) CDec(r("OpeMpp_Uni"))).ToArray)
        ' The VAT of the kept lines is stored as it was, and the new line's, 16 % of 2.00 dollars, in pesos.
        Assert.Equal({6D, 6.4D, 6.4D}, Lineas("2026009301").Rows.Cast(Of DataRow).Select(Function(r) CDec(r("OpeMpp_Iva"))).ToArray)
    End Sub

    <Fact>
    Public Sub Deleting_the_first_line_of_a_dollar_programme_stores_the_other_in_pesos()
        Siembra()
        Programa()
        Ejecuta("UPDATE OpePdp SET OpePdp_Mon = '1', OpePdp_Tca = 20 WHERE OpePdp_Cve = '2026009301'")
        modTca = 20
        Dim frm = Cambio()
        Try
            Assert.Empty(Responde(Sub() Escribe(frm.txtFac, "9301")))
            ' Row 0, the soup, is deleted, leaving only the rice line.
            frm.grdCdx.CurrentRowIndex = 0
            Evento(frm.grdCdx)
            frm.btnBorrar.PerformClick()
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
        Finally
            frm.Dispose()
        End Try
        Dim lin = Lineas("2026009301")
        Assert.Equal("593002", lin.Rows(0)("OpeMpp_Ins"))
        ' The remaining line is stored in pesos: 8.00, and VAT 6.40, which is 16 % of 5 x 0.40
        ' dollars, x 20.
        Assert.Equal({8D, 6.4D}, {CDec(lin.Rows(0)("OpeMpp_Uni")), CDec(lin.Rows(0)("OpeMpp_Iva"))})
    End Sub

    <Fact>
    Public Sub An_unknown_folio_opens_nothing()
        Siembra()
        Dim frm = Cambio()
        Try
            Escribe(frm.txtFac, "999999")
            ' An unknown folio is flagged on txtFac, and the client field stays disabled.
            Assert.Equal("El programa de producción no existe", frm.ErrorProv.GetError(frm.txtFac))
            Assert.False(frm.txtCli.Enabled)
            Assert.Equal("0", frm.lblReg.Text)
            ' With no lines loaded, Save stays disabled.
            Assert.False(frm.GuardarToolStripButton.Enabled)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Printing_a_changed_programme_saves_it_and_previews_it_as_modified()
        Siembra()
        Programa()
        Dim strTexto As String = Nothing
        Dim tabla As DataTable = Nothing
        Dim frm = Cambio()
        Try
            Escribe(frm.txtFac, "9301")
            frm.grdCdx.CurrentRowIndex = 1
            Evento(frm.grdCdx)
            ' Row 1, the rice line, is deleted before printing.
            frm.btnBorrar.PerformClick()
            ' Printing a changed programme saves it first, then opens the preview.
            Responde(Sub() frm.ImprimirToolStripButton.PerformClick(), Sub(f) Visor(f, strTexto, tabla))
        Finally
            frm.Dispose()
        End Try
        ' The preview marks the programme as modified with M.
        Assert.Contains("Reimpresion: M", strTexto)
        ' Only the soup remains: 37.50 x 1.16 = 43.50.
        Assert.Contains("ImporteTexto: (CUARENTA Y TRES PESOS 50/100 M.N.)", strTexto)
        Assert.Equal(1, tabla.Rows.Count)
        Assert.Equal("593001", CStr(tabla.Rows(0)("aIns")).Trim)
        ' The database holds one line, which proves the print saved the deletion.
        Assert.Equal(1, Lineas("2026009301").Rows.Count)
        Assert.Equal("R", Bitacora("Reporte: Prog de Prod 009301").Rows(0)(0))
    End Sub
End Class
