' frmPdp_ConsultarAnalProgProd: analysis of production programmes, sale against the cost of their
' recipes (materials, labour, equipment and basics, plus the overheads), and its two reports.
Public Class ConsultarAnalProgProdTests
    ' Programme 0001917001 (BANQUETES ANALISIS UNO): 2 of recipe 591701 at 200 = sale 400.
    ' Recipe 591701: material 191701 2 x 1.10 x 10 = 22; labour 291701 1 x 50 = 50; equipment
    ' 391701 0.5 x 20 = 10; basic 491701 3 x (4 x 5 / factor 2) = 30. Materials 52, labour 50,
    ' equipment 10, labour overhead 10 % of 50 = 5, tools 4 % of 50 = 2, indirect 5 % of 52 = 2.6:
    ' unit cost 121.6, cost 243.2, difference 156.8, cost 60.8 % of the sale (profit 39.2 %).
    ' Programme 0001917002 (COMEDOR ANALISIS DOS): 10 of recipe 591702 at 30 = 300; one material
    ' 191701 1 x 10 + indirect 0.5 = 10.5 each, cost 105, cost 35 %.
    ' Programme 0001917003: one recipe with no lines sold at 1 021 100.01, cost 0.
    ' Programme 0001917004 (in dollars at 20): 10 x 30 + 1 x 110 = 410 pesos, cost 105 + 121.6 =
    ' 226.6 pesos.
    Private Shared blnSembrado As Boolean

    ''' <summary>
    ''' Prepara and the three settings after it run on every call, before the early exit, so each
    ''' test opens the screen with the same values even if an earlier test changed them; only the
    ''' database rows are skipped once seeded.
    ''' </summary>
    Private Shared Sub Siembra()
        Prepara()
        ' These values match the 4 % tools and 5 % indirect rates in the expected costs above: 4 %
        ' of labour 50 gives 2, and 5 % of materials 52 gives 2.6, or 0.5 on the 10 of recipe
        ' 591702.
        modDecUsoHer = 4
        modDecInd = 5
        modForPdp = "1"
        ' blnSembrado is Shared, so the statements below run for the first test of the class only,
        ' and later tests read the same rows.
        If blnSembrado Then Exit Sub
        blnSembrado = True
        ' Each table is cleared by the seeded keys before its inserts, so a rerun against a
        ' database that still holds these rows starts from the same data instead of colliding with
        ' them.
        Using cnn As New SqlConnection(modstrcnnBDOpe)
            cnn.Open()
            ' Worked: waste 10 on material 191701 makes 2 x 1.10 x 10 = 22; basic 491701 has its
            ' own OpeCdx line, 4 of 191702 at 5 = 20, divided by its OpeBas factor 2 = 10 a unit,
            ' times 3 = 30. The sale of 200 a unit comes from the OpeMpp line, not from the
            ' recipe's 250.
            For Each strSql As String In New String() {
            "DELETE OpeCiu WHERE OpeCiu_Cve = '917'",
            "INSERT INTO OpeCiu VALUES ('917', 'PUEBLA')",
            "DELETE OpeCli WHERE OpeCli_Cve IN ('91701', '91702', '91703', '91704')",
            "INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Rfc, OpeCli_Nom, OpeCli_Dom, OpeCli_Col, OpeCli_Ciu, OpeCli_Cp) VALUES ('91701', 'BAU010101AAA', 'BANQUETES ANALISIS UNO', 'REFORMA 1', 'CENTRO', '917', '72000')",
            "INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Rfc, OpeCli_Nom, OpeCli_Dom, OpeCli_Col, OpeCli_Ciu, OpeCli_Cp) VALUES ('91702', 'CAD010101AAA', 'COMEDOR ANALISIS DOS', 'JUAREZ 2', 'CENTRO', '917', '72000')",
            "INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Rfc, OpeCli_Nom, OpeCli_Dom, OpeCli_Col, OpeCli_Ciu, OpeCli_Cp) VALUES ('91703', 'EAT010101AAA', 'EVENTO ANALISIS TRES', 'HIDALGO 3', 'CENTRO', '917', '72000')",
            "INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Rfc, OpeCli_Nom, OpeCli_Dom, OpeCli_Col, OpeCli_Ciu, OpeCli_Cp) VALUES ('91704', 'EAC010101AAA', 'EXPORTADORA ANALISIS CUATRO', 'MORELOS 4', 'CENTRO', '917', '72000')",
            "DELETE OpeIns WHERE OpeIns_Cve IN ('191701', '191702', '291701', '391701')",
            "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uan, OpeIns_Pco, OpeIns_Pan, OpeIns_Tip) VALUES ('191701', 'HARINA', 'KG', 10, 10, '1')",
            "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uan, OpeIns_Pco, OpeIns_Pan, OpeIns_Tip) VALUES ('191702', 'TOMATE', 'KG', 5, 5, '1')",
            "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uan, OpeIns_Pco, OpeIns_Pan, OpeIns_Tip) VALUES ('291701', 'COCINERO', 'HR', 50, 50, '2')",
            "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uan, OpeIns_Pco, OpeIns_Pan, OpeIns_Tip) VALUES ('391701', 'HORNO', 'HR', 20, 20, '3')",
            "DELETE OpeBas WHERE OpeBas_Cve = '491701'",
            "INSERT INTO OpeBas (OpeBas_Cve, OpeBas_Des, OpeBas_Uni, OpeBas_Fr) VALUES ('491701', 'SALSA ROJA', 'LT', 2)",
            "DELETE OpeRec WHERE OpeRec_Cve IN ('591701', '591702', '591703')",
            "INSERT INTO OpeRec (OpeRec_Cve, OpeRec_Des, OpeRec_Uni, OpeRec_Man, OpeRec_Ven) VALUES ('591701', 'PIZZA ROJA', 'PZA', 10, 250)",
            "INSERT INTO OpeRec (OpeRec_Cve, OpeRec_Des, OpeRec_Uni, OpeRec_Man, OpeRec_Ven) VALUES ('591702', 'PAN BLANCO', 'PZA', 0, 30)",
            "INSERT INTO OpeRec (OpeRec_Cve, OpeRec_Des, OpeRec_Uni, OpeRec_Man, OpeRec_Ven) VALUES ('591703', 'SALON', 'SRV', 0, 0)",
            "DELETE OpeCdx WHERE OpeCdx_Cve IN ('491701', '591701', '591702')",
            "INSERT INTO OpeCdx (OpeCdx_Cve, OpeCdx_Ins, OpeCdx_Vol, OpeCdx_Pde) VALUES ('591701', '191701', 2, 10)",
            "INSERT INTO OpeCdx (OpeCdx_Cve, OpeCdx_Ins, OpeCdx_Vol, OpeCdx_Pde) VALUES ('591701', '291701', 1, NULL)",
            "INSERT INTO OpeCdx (OpeCdx_Cve, OpeCdx_Ins, OpeCdx_Vol, OpeCdx_Pde) VALUES ('591701', '391701', 0.5, 0)",
            "INSERT INTO OpeCdx (OpeCdx_Cve, OpeCdx_Ins, OpeCdx_Vol, OpeCdx_Pde) VALUES ('591701', '491701', 3, NULL)",
            "INSERT INTO OpeCdx (OpeCdx_Cve, OpeCdx_Ins, OpeCdx_Vol, OpeCdx_Pde) VALUES ('491701', '191702', 4, NULL)",
            "INSERT INTO OpeCdx (OpeCdx_Cve, OpeCdx_Ins, OpeCdx_Vol, OpeCdx_Pde) VALUES ('591702', '191701', 1, 0)",
            "DELETE OpePdp WHERE OpePdp_Cve IN ('0001917001', '0001917002', '0001917003', '0001917004')",
            "INSERT INTO OpePdp (OpePdp_Cve, OpePdp_Cli, OpePdp_Fec, OpePdp_Tca, OpePdp_Piv, OpePdp_Iva, OpePdp_Mon, OpePdp_Tiv, OpePdp_SubPdp, OpePdp_IvaPdp) VALUES ('0001917001', '91701', '2026-01-10', 1, 16, 64, '0', '0', 400, 64)",
            "INSERT INTO OpePdp (OpePdp_Cve, OpePdp_Cli, OpePdp_Fec, OpePdp_Tca, OpePdp_Piv, OpePdp_Iva, OpePdp_Mon, OpePdp_Tiv, OpePdp_SubPdp, OpePdp_IvaPdp) VALUES ('0001917002', '91702', '2026-01-20', 1, 16, 48, '0', '0', 300, 48)",
            "INSERT INTO OpePdp (OpePdp_Cve, OpePdp_Cli, OpePdp_Fec, OpePdp_Tca, OpePdp_Piv, OpePdp_Iva, OpePdp_Mon, OpePdp_Tiv, OpePdp_SubPdp, OpePdp_IvaPdp) VALUES ('0001917003', '91703', '2026-01-15', 1, 16, 0, '0', '0', 1021100.01, 0)",
            "INSERT INTO OpePdp (OpePdp_Cve, OpePdp_Cli, OpePdp_Fec, OpePdp_Tca, OpePdp_Piv, OpePdp_Iva, OpePdp_Mon, OpePdp_Tiv, OpePdp_SubPdp, OpePdp_IvaPdp) VALUES ('0001917004', '91704', '2026-01-20', 20, 0, 0, '1', '2', 410, 0)",
            "DELETE OpeMpp WHERE OpeMpp_Cve IN ('0001917001', '0001917002', '0001917003', '0001917004')",
            "INSERT INTO OpeMpp (OpeMpp_Cve, OpeMpp_Ins, OpeMpp_Can, OpeMpp_Uni, OpeMpp_Iva, OpeMpp_Txt) VALUES ('0001917001', '591701', 2, 200, 0, '')",
            "INSERT INTO OpeMpp (OpeMpp_Cve, OpeMpp_Ins, OpeMpp_Can, OpeMpp_Uni, OpeMpp_Iva, OpeMpp_Txt) VALUES ('0001917002', '591702', 10, 30, 0, '')",
            "INSERT INTO OpeMpp (OpeMpp_Cve, OpeMpp_Ins, OpeMpp_Can, OpeMpp_Uni, OpeMpp_Iva, OpeMpp_Txt) VALUES ('0001917003', '591703', 1, 1021100.01, 0, '')",
            "INSERT INTO OpeMpp (OpeMpp_Cve, OpeMpp_Ins, OpeMpp_Can, OpeMpp_Uni, OpeMpp_Iva, OpeMpp_Txt) VALUES ('0001917004', '591702', 10, 30, 0, '')",
            "INSERT INTO OpeMpp (OpeMpp_Cve, OpeMpp_Ins, OpeMpp_Can, OpeMpp_Uni, OpeMpp_Iva, OpeMpp_Txt) VALUES ('0001917004', '591701', 1, 110, 0, '')"}
                ' Statements run one at a time on the open connection in array order, so every
                ' DELETE runs before the INSERTs for the same keys and parent rows such as city
                ' and client exist before the rows that name them.
                Call New SqlCommand(strSql, cnn).ExecuteNonQuery()
            Next
        End Using
    End Sub

    ' Opens the screen as the main menu does (report mode) and checks it opened without messages.
    Private Shared Function Abre() As frmPdp_ConsultarAnalProgProd
        ' Set on every open so that the mode the screen starts in does not depend on what an
        ' earlier test left in these module values.
        modStaRep = 1
        modRep = 0
        modTip = 0
        Dim frm As New frmPdp_ConsultarAnalProgProd
        Assert.Empty(Responde(Sub() frm.Show()))
        Return frm
    End Function

    ''' <summary>
    ''' The grid is bound to a DataView, so Count and the rows read here are those left after the
    ''' screen's name and date filters.
    ''' </summary>
    Private Shared Function Programas(ByVal frm As frmPdp_ConsultarAnalProgProd) As DataView
        Return CType(frm.grdDoc.DataSource, DataView)
    End Function

    ' Clicks the programme's row in the list, as a user does.
    Private Shared Sub Elige(ByVal frm As frmPdp_ConsultarAnalProgProd, ByVal strCve As String)
        ' Fila gives the key's position in the view; the assert treats a negative position as
        ' absence, so a missing programme fails with the key in the message instead of selecting
        ' some other row.
        Dim intFila As Integer = Fila(Programas(frm), strCve)
        Assert.True(intFila >= 0, strCve & " not in the list")
        ' The row is made current first, so that when Evento raises the grid's event the form's
        ' handler reads this programme.
        frm.grdDoc.CurrentRowIndex = intFila
        Evento(frm.grdDoc)
    End Sub

    ''' <summary>
    ''' Both readers take the first control of their type in the report viewer: the TextBox carries
    ''' the report name and its parameters as text, the DataGridView the rows sent to the report;
    ''' First throws when the viewer has none.
    ''' </summary>
    Private Shared Function Texto(ByVal frm As frmPdp_ImpReportes) As String
        Return frm.CrystalReportViewer1.Controls.OfType(Of TextBox)().First().Text
    End Function

    Private Shared Function Renglones(ByVal frm As frmPdp_ImpReportes) As DataTable
        Return CType(frm.CrystalReportViewer1.Controls.OfType(Of DataGridView)().First().DataSource, DataTable)
    End Function

    ' Answers the report window: keeps its text and rows, then closes it.
    Private Shared Function LeeReporte(ByVal strTexto As Text.StringBuilder, ByVal tabla As DataTable) As Action(Of Form)
        ' The handler writes into objects the caller owns: Append adds to the caller's builder and
        ' Merge copies the report's columns and rows into the caller's table, so both stay
        ' readable after the window closes.
        Return Sub(f)
                   Dim rep = CType(f, frmPdp_ImpReportes)
                   strTexto.Append(Texto(rep))
                   tabla.Merge(Renglones(rep))
                   f.Close()
               End Sub
    End Function

    <Fact>
    Public Sub Opening_lists_each_programme_with_sale_cost_difference_and_cost_percentage()
        Siembra()
        Dim frm = Abre()
        Try
            Dim dav = Programas(frm)
            ' Rows are found by key through Fila, so the test does not depend on the list's order
            ' or on other programmes in the database.
            Dim fila1 = dav(Fila(dav, "0001917001"))
            Assert.Equal(400D, CDec(fila1("aSub")))
            Assert.Equal(243.2D, CDec(fila1("aCto")))
            Assert.Equal(156.8D, CDec(fila1("aDif")))
            ' The grid's percentage is the cost as a share of the sale, 243.2 / 400 = 60.8, not
            ' the profit.
            Assert.Equal(60.8D, CDec(fila1("aPor")))
            Dim fila2 = dav(Fila(dav, "0001917002"))
            Assert.Equal(300D, CDec(fila2("aSub")))
            Assert.Equal(105D, CDec(fila2("aCto")))
            ' Recipe 591702 has one material only: 10 + 0.5 indirect = 10.5 a unit, times 10 =
            ' 105, and 105 / 300 = 35 %.
            Assert.Equal(35D, CDec(fila2("aPor")))
        Finally
            ' Disposing in Finally closes the form even when an assert fails, so no test leaves a
            ' window open for the next.
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Choosing_a_programme_shows_its_client_recipes_and_totals()
        Siembra()
        Dim frm = Abre()
        Try
            Elige(frm, "0001917001")
            ' The folio box shows the key's last six digits, 0001917001 becoming 917001.
            Assert.Equal("917001", frm.txtFac.Text)
            Assert.Equal("BANQUETES ANALISIS UNO", frm.lblPrv.Text)
            Assert.Equal("PUEBLA", frm.lblCiu.Text)
            ' lblReg counts the programme's recipe lines, one here.
            Assert.Equal("1", frm.lblReg.Text)
            ' Money labels carry two decimals; lblPor has one and shows the profit, 100 - 60.8 =
            ' 39.2, while the grid row holds the cost share.
            Assert.Equal("400.00", frm.lblSub.Text)
            Assert.Equal("243.20", frm.lblCto.Text)
            Assert.Equal("156.80", frm.lblDif.Text)
            Assert.Equal("39.2", frm.lblPor.Text)
            Assert.Equal("PIZZA ROJA", CStr(CType(frm.grdCdx.DataSource, DataView)(0)("aDes")).Trim)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Filtering_by_name_and_double_clicking_returns_the_programme_key()
        Siembra()
        ' Emptied first so that only the double-click can put a key in modClave.
        modClave = ""
        Dim frm = Abre()
        Try
            frm.txtNombre.Text = "COMEDOR ANALISIS"
            ' One row is left, and the sale label reads 300.00 with no row clicked, so the totals
            ' follow the narrowed list.
            Assert.Equal(1, Programas(frm).Count)
            Assert.Equal("300.00", frm.lblSub.Text)
            frm.grdDoc.CurrentRowIndex = 0
            ' The double-click writes the current row's key to modClave and hides the form; it
            ' stays undisposed, so Finally still disposes it.
            Evento(frm.grdDoc, "OnDoubleClick")
            Assert.Equal("0001917002", modClave)
            Assert.False(frm.Visible)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Printing_all_shows_the_filtered_analyses_in_cyrProgProdAna()
        Siembra()
        Dim frm = Abre()
        Try
            ' Every seeded client name contains ANALISIS, so the dates do the narrowing: the range
            ' keeps 0001917001 on its first day and 0001917003 on its last, so both ends are
            ' inclusive, and drops the two programmes of the later day.
            frm.txtNombre.Text = "ANALISIS"
            frm.dtpFechaIni.Value = New Date(2026, 1, 10)
            frm.dtpFechaFin.Value = New Date(2026, 1, 15)
            Assert.Equal(2, Programas(frm).Count)
            Dim sb As New Text.StringBuilder
            Dim tabla As New DataTable
            Responde(Sub() frm.ImprimirTodosToolStripButton.PerformClick(), LeeReporte(sb, tabla))
            Dim strTexto As String = sb.ToString
            Assert.Contains("cyrProgProdAna", strTexto)
            Assert.Contains("NombreEmpresa: COCINA CENTRAL", strTexto)
            ' The expected filter text uses ToShortDateString, so it follows the culture of the
            ' machine running the tests.
            Assert.Contains("Filtros: Del " & New Date(2026, 1, 10).ToShortDateString & " al " & New Date(2026, 1, 15).ToShortDateString, strTexto)
            Assert.Equal(2, tabla.Rows.Count)
            Dim fila1 = tabla.Select("aCve = '0001917001'")(0)
            Assert.Equal(243.2D, CDec(fila1("aCto")))
            Assert.Equal(60.8D, CDec(fila1("aPor")))
            ' Programme 0001917003 sells a recipe with no lines, so it is listed with a cost of 0.
            Assert.Equal(0D, CDec(tabla.Select("aCve = '0001917003'")(0)("aCto")))
        Finally
            frm.Dispose()
        End Try
        ' Checked after the form is disposed; the pattern matches the start of the action the
        ' print-all button logs.
        Assert.Equal(1, Consulta("SELECT * FROM SegBitacora WHERE SegBitacora_Act LIKE 'Reporte: Reimprime An%'", modstrCnnBDSEG).Rows.Count)
    End Sub

    <Fact>
    Public Sub Printing_the_chosen_analysis_previews_cost_percentage_and_difference_in_words()
        Siembra()
        Mid(modVecFac, 29, 1) = "1"     ' preview instead of printing
        Dim frm = Abre()
        Try
            Elige(frm, "0001917001")
            Dim sb As New Text.StringBuilder
            Dim tabla As New DataTable
            Responde(Sub() frm.ImprimirToolStripButton.PerformClick(), LeeReporte(sb, tabla))
            Dim strTexto As String = sb.ToString
            ' The single-print button sends layout ProgProdAna1.rpt with one row per recipe line
            ' of the chosen programme, here 591701 with extension 2 x 200 = 400.
            Assert.Contains("ProgProdAna1.rpt", strTexto)
            Assert.Contains("Moneda: PESOS", strTexto)
            Assert.Contains("Costo: 243.2", strTexto)
            Assert.Contains("Porc: 39.2", strTexto)
            ' The difference 156.80 appears in words: the whole pesos spelled out, the cents as
            ' 80/100, and M.N. after them.
            Assert.Contains("ImporteTexto: (CIENTO CINCUENTA Y SEIS PESOS 80/100 M.N.)", strTexto)
            Assert.Equal(1, tabla.Rows.Count)
            Assert.Equal("591701", CStr(tabla.Rows(0)("aIns")).Trim)
            Assert.Equal(400D, CDec(tabla.Rows(0)("aExt")))
        Finally
            frm.Dispose()
        End Try
    End Sub

    ' The difference in words where they are easy to get wrong: a million, "VEINTIUN" before MIL,
    ' a hundred exactly as "CIEN".
    <Fact>
    Public Sub A_large_difference_is_written_out_in_words_in_the_report()
        Siembra()
        Mid(modVecFac, 29, 1) = "1"
        Dim frm = Abre()
        Try
            Elige(frm, "0001917003")
            ' A cost of 0 leaves the whole sale as difference, shown with thousands separators.
            Assert.Equal("1,021,100.01", frm.lblDif.Text)
            Dim sb As New Text.StringBuilder
            Responde(Sub() frm.ImprimirToolStripButton.PerformClick(), LeeReporte(sb, New DataTable))
            Assert.Contains("ImporteTexto: (UN MILLON VEINTIUN MIL CIEN PESOS 01/100 M.N.)", sb.ToString)
        Finally
            frm.Dispose()
        End Try
    End Sub

    ' A programme in dollars shows its sale converted at its exchange rate; its cost, computed from
    ' the analysis prices in pesos, must be converted too before the difference and percentage.
    <Fact>
    Public Sub A_programme_in_dollars_shows_sale_and_cost_both_in_dollars()
        Siembra()
        Dim frm = Abre()
        Try
            Elige(frm, "0001917004")
            ' Currency 1 on the header checks the dollars option.
            Assert.True(frm.radD.Checked)
            Assert.Equal("2", frm.lblReg.Text)
            ' Worked: sale 410 / 20 = 20.50, cost 226.6 / 20 = 11.33, difference 9.17, cost share
            ' 11.33 / 20.50 = 55.3 %, profit 44.7 %; lblReg counts its two recipe lines.
            Assert.Equal("20.50", frm.lblSub.Text)
            Assert.Equal("11.33", frm.lblCto.Text)
            Assert.Equal("9.17", frm.lblDif.Text)
            Assert.Equal("44.7", frm.lblPor.Text)
            ' modImptxt already holds the words once the programme is chosen, in dollars: NUEVE
            ' for 9, the cents as 17/100 and USD in place of M.N.
            Assert.Equal("(NUEVE DOLARES 17/100 USD)", modImptxt)
        Finally
            frm.Dispose()
        End Try
    End Sub
End Class
