' frmPdp_CuantificarProgProd, frmPdp_ManRegCdx and frmPdp_ConsultarDocs: quantifying the inputs of a
' production programme, printing them, registering the programme in the stock card as a transfer
' between warehouses, and browsing and printing the transfer documents.
Public Class CuantificarTests
    ' Programme 2026000101 (client CP001): 10 soups 509101. The soup takes 0.2 kg of flour 100001
    ' with 5 % waste, 0.01 kg of salt 100003 and 0.5 of the basic 400001 (red sauce, yield 2), which
    ' takes 4 kg of tomato 100002 and 0.1 kg of salt. Purchase units: flour sack of 50 kg at 500,
    ' tomato box of 20 kg at 200, salt bag of 1 kg at 10; every analysis price is 10 a kg.
    Private Shared Sub Siembra()
        Prepara()
        ' The module values the screens read are reset here, so a previous test cannot leak into
        ' this one.
        modAdu = ""
        mNumSuc = "000"
        mMesAud = StrDup(12, "0")
        modStaCnx = "0"
        modMensaje2 = ""
        ' OpeFol_Tpp is reset to 0, so the first registration gets folio 00000001, as asserted
        ' later. Only client CP001 and warehouse 002 are deleted. Warehouse 001, used as the
        ' origin, is not seeded here and its name ALMACEN GENERAL is read from the existing data.
        Ejecuta(String.Join(";" & vbLf, {
            "DELETE OpePdp", "DELETE OpeMpp", "DELETE OpeInc", "DELETE OpeDoc", "DELETE OpeMov", "DELETE OpeCdx", "DELETE OpeRef",
            "DELETE OpeIns", "DELETE OpeBas", "DELETE OpeRec", "DELETE OpeCli WHERE OpeCli_Cve = 'CP001'", "DELETE OpeAlm WHERE OpeAlm_Clave = '002'",
            "UPDATE OpeFol SET OpeFol_Tpp = 0",
            "INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Rfc, OpeCli_Nom, OpeCli_Dom, OpeCli_Col, OpeCli_Ciu, OpeCli_Cp) " &
                "VALUES ('CP001', 'HNO010101AAA', 'HOTEL NORTE', 'AV JUAREZ 10', 'CENTRO', 'C01', '64000')",
            "INSERT INTO OpeAlm VALUES ('002', 'COCINA', '')",
            Insumo("100001", "HARINA", "BULTO", 500, 50),
            Insumo("100002", "TOMATE", "CAJA", 200, 20),
            Insumo("100003", "SAL", "BOLSA", 10, 1),
            "INSERT INTO OpeBas (OpeBas_Cve, OpeBas_Des, OpeBas_Uni, OpeBas_Fr) VALUES ('400001', 'SALSA ROJA', 'LITRO', 2)",
            "INSERT INTO OpeRec (OpeRec_Cve, OpeRec_Des, OpeRec_Uni) VALUES ('509101', 'SOPA DE FIDEO', 'PORCION')",
            "INSERT INTO OpeCdx (OpeCdx_Cve, OpeCdx_Ins, OpeCdx_Vol, OpeCdx_Pde) VALUES ('509101', '100001', 0.2, 5)",
            "INSERT INTO OpeCdx (OpeCdx_Cve, OpeCdx_Ins, OpeCdx_Vol, OpeCdx_Pde) VALUES ('509101', '400001', 0.5, 0)",
            "INSERT INTO OpeCdx (OpeCdx_Cve, OpeCdx_Ins, OpeCdx_Vol, OpeCdx_Pde) VALUES ('509101', '100003', 0.01, 0)",
            "INSERT INTO OpeCdx (OpeCdx_Cve, OpeCdx_Ins, OpeCdx_Vol, OpeCdx_Pde) VALUES ('400001', '100002', 4, 0)",
            "INSERT INTO OpeCdx (OpeCdx_Cve, OpeCdx_Ins, OpeCdx_Vol, OpeCdx_Pde) VALUES ('400001', '100003', 0.1, 0)",
            "INSERT INTO OpeRef VALUES ('SOPA', 'SOPA DE FIDEO', '509101', '001')",
            "INSERT INTO OpePdp (OpePdp_Cve, OpePdp_Cli, OpePdp_Fec, OpePdp_Tca, OpePdp_Piv, OpePdp_Iva, OpePdp_Mon, OpePdp_Tiv, " &
                "OpePdp_Usu, OpePdp_Nom, OpePdp_SubPdp, OpePdp_IvaPdp, OpePdp_RegSta) " &
                "VALUES ('2026000101', 'CP001', '20260110', 1, 16, 40, '0', '0', '0001', '', 250, 40, '0')",
            "INSERT INTO OpeMpp (OpeMpp_Cve, OpeMpp_Ins, OpeMpp_Can, OpeMpp_Uni, OpeMpp_Iva, OpeMpp_Txt) VALUES ('2026000101', '509101', 10, 25, 0, '')"}))
    End Sub

    ''' <summary>
    ''' strUco is the purchase unit and decPco its price, and decFco is how many kilograms make one
    ''' purchase unit. The analysis unit is always KG at a price of 10. For example, flour is a sack
    ''' of 50 kg at 500.
    ''' </summary>
    Private Shared Function Insumo(ByVal strCve As String, ByVal strDes As String, ByVal strUco As String, ByVal decPco As Decimal, ByVal decFco As Decimal) As String
        Return "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Uan, OpeIns_Pco, OpeIns_Pan, OpeIns_Fco) VALUES ('" &
               strCve & "', '" & strDes & "', '" & strUco & "', 'KG', " & Str(decPco) & ", 10, " & Str(decFco) & ")"
    End Function

    ''' <summary>The quantified inputs on screen, by input key: quantity and amount.</summary>
    Private Shared Function Insumos(ByVal grd As DataGrid) As Dictionary(Of String, Decimal())
        ' Quantities are rounded to 4 decimals and amounts to 2, so the asserts can compare exact
        ' decimals. A repeated key would overwrite the earlier entry.
        Dim dic As New Dictionary(Of String, Decimal())
        For Each drv As DataRowView In CType(grd.DataSource, DataView)
            dic(CStr(drv("aIns")).Trim) = {Math.Round(CDec(drv("aCan")), 4), Math.Round(CDec(drv("aExt")), 2)}
        Next
        Return dic
    End Function

    Private Shared Function AbreCuantificar() As frmPdp_CuantificarProgProd
        Dim frm As New frmPdp_CuantificarProgProd
        Assert.Empty(Responde(Sub() frm.Show()))
        ' Only one programme is seeded, so row 0 is 2026000101. Evento raises the grid's event
        ' that loads it.
        frm.grdDoc.CurrentRowIndex = 0
        Evento(frm.grdDoc)
        Return frm
    End Function

    <Fact>
    Public Sub Quantifying_explodes_recipes_and_nested_basics_into_inputs_converts_and_rounds()
        Siembra()
        Dim frm = AbreCuantificar()
        Try
            ' The folio box shows the last six characters of the programme key.
            Assert.Equal("000101", frm.txtFac.Text)
            Assert.Empty(Responde(Sub() frm.CuantificarToolStripButton.PerformClick()))
            Dim ins = Insumos(frm.grdInsC)
            Assert.Equal(3, ins.Count)
            ' Flour: 10 soups × 0.2 × 1.05 waste = 2.1 kg, and 2.1 × 10 = 21.
            Assert.Equal({2.1D, 21D}, ins("100001"))
            ' Tomato: 10 × 0.5 sauce / yield 2 × 4 kg = 10 kg, worth 100.
            Assert.Equal({10D, 100D}, ins("100002"))
            ' Salt: 10 × 0.01 directly plus 10 × 0.5 / 2 × 0.1 through the sauce = 0.1 + 0.25 =
            ' 0.35 kg, worth 3.5.
            Assert.Equal({0.35D, 3.5D}, ins("100003"))
            ' 21 + 100 + 3.5 = 124.50.
            Assert.Equal("124.50", frm.lblCto.Text)
            ' Quantifying also saves one OpeInc row for each of the 3 inputs.
            Assert.Equal(3, Consulta("SELECT * FROM OpeInc WHERE OpeInc_Pdp = '2026000101'").Rows.Count)
            frm.chkCom.Checked = True
            ins = Insumos(frm.grdInsC)
            ' In purchase units: flour 2.1 / 50 = 0.042 sacks and tomato 10 / 20 = 0.5 boxes.
            Assert.Equal(0.042D, ins("100001")(0))
            Assert.Equal(0.5D, ins("100002")(0))
            frm.chkAju.Checked = True
            ins = Insumos(frm.grdInsC)
            ' Adjusting raises each quantity to a whole purchase unit: 1 × 500 + 1 × 200 + 1 × 10
            ' = 710.
            Assert.Equal({1D, 500D}, ins("100001"))
            Assert.Equal({1D, 200D}, ins("100002"))
            Assert.Equal({1D, 10D}, ins("100003"))
            Assert.Equal("710.00", frm.lblCto.Text)
        Finally
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>The viewer of the report form that the answer gets: its text and its rows.</summary>
    Private Shared Function Visor(ByVal frmRep As Form, ByRef strTexto As String) As DataTable
        ' If several viewer controls match, the last one wins. The table stays Nothing when the
        ' viewer has no grid.
        Dim tabla As DataTable = Nothing
        For Each ctl As Control In CType(frmRep, frmPdp_ImpReportes).CrystalReportViewer1.Controls
            If TypeOf ctl Is TextBox Then strTexto = ctl.Text
            If TypeOf ctl Is DataGridView Then tabla = CType(CType(ctl, DataGridView).DataSource, DataTable)
        Next
        Return tabla
    End Function

    <Fact>
    Public Sub Printing_the_quantities_sends_the_programme_inputs_in_purchase_units_adjusted()
        Siembra()
        Dim strTexto As String = Nothing
        Dim tabla As DataTable = Nothing
        Dim frm = AbreCuantificar()
        Try
            Responde(Sub() frm.CuantificarToolStripButton.PerformClick())
            frm.chkCom.Checked = True
            frm.chkAju.Checked = True
            ' Both checkboxes and report index 2 give the purchase-unit adjusted report. Its
            ' tomato row carries 0.5 before adjusting and 1 after, worth 200.
            frm.cmbRep.SelectedIndex = 2
            Responde(Sub() frm.ImprimirToolStripButton.PerformClick(), Sub(f)
                                                                           tabla = Visor(f, strTexto)
                                                                           f.Close()
                                                                       End Sub)
        Finally
            frm.Dispose()
        End Try
        Assert.Contains("cyrCuantInsUniComAju", strTexto)
        Assert.Contains("Titulo: EN UNIDAD DE COMPRA AJUSTADO", strTexto)
        Assert.Equal(3, tabla.Rows.Count)
        Dim fila = tabla.Select("aIns = '100002'")(0)
        Assert.Equal(0.5D, CDec(fila("aCanC")))
        Assert.Equal(1D, CDec(fila("aCanA")))
        Assert.Equal(200D, CDec(fila("aExtA")))
    End Sub

    <Fact>
    Public Sub Registering_writes_the_transfer_out_and_in_with_one_folio_and_marks_the_programme()
        Siembra()
        Dim frm = AbreCuantificar()
        Try
            Responde(Sub() frm.CuantificarToolStripButton.PerformClick())
            frm.chkCom.Checked = True
            frm.chkAju.Checked = True
            frm.txtAlm.Text = "001"
            frm.txtAld.Text = "002"
            frm.dtpFecha.Value = New Date(2026, 1, 12)
            ' Boton("Yes") answers the confirmation. The two texts are that question and the
            ' "Registrada" message.
            Dim textos = Responde(Sub() frm.GuardarToolStripButton.PerformClick(), Boton("Yes"))
            Assert.Equal(2, textos.Count)
            Assert.Contains("Registrada", textos(1))
            ' Registered: registering or quantifying it again is refused.
            Assert.Contains("Ya fué registrado", Responde(Sub() frm.GuardarToolStripButton.PerformClick()).Single())
            textos = Responde(Sub() frm.CuantificarToolStripButton.PerformClick())
            Assert.Contains("Ya fué registrado", textos.Single())
        Finally
            frm.Dispose()
        End Try
        Dim pdp = Consulta("SELECT * FROM OpePdp WHERE OpePdp_Cve = '2026000101'").Rows(0)
        Assert.Equal("1", pdp("OpePdp_RegSta"))
        Assert.Equal("00000001", pdp("OpePdp_RegFol"))
        Assert.Equal(New Date(2026, 1, 12), CDate(pdp("OpePdp_RegFec")))
        Dim docs = Consulta("SELECT * FROM OpeDoc ORDER BY OpeDoc_Cve")
        ' Each key is the prefix, then the origin and destination warehouses, then the folio: 12 +
        ' 001 + 002 + 00000001 for the outgoing document of type P, and 13 + 002 + 001 + 00000001
        ' for the incoming one of type G. Both share one folio.
        Assert.Equal({"1200100200000001", "1300200100000001"}, docs.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("OpeDoc_Cve")).Trim).ToArray())
        Assert.Equal({"P", "G"}, docs.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("OpeDoc_Tip"))).ToArray())
        Assert.Equal("00000001", docs.Rows(0)("OpeDoc_Fac"))
        Assert.Equal(New Date(2026, 1, 12), CDate(docs.Rows(0)("OpeDoc_Fec")))
        Dim movs = Consulta("SELECT * FROM OpeMov WHERE OpeMov_Cve = '1200100200000001' ORDER BY OpeMov_Ins")
        Assert.Equal(3, movs.Rows.Count)
        ' These are the adjusted quantities, priced at the purchase prices, ordered by input key
        ' so flour comes first.
        Assert.Equal({1D, 1D, 1D}, movs.Rows.Cast(Of DataRow).Select(Function(r) CDec(r("OpeMov_Can"))).ToArray())
        Assert.Equal({500D, 200D, 10D}, movs.Rows.Cast(Of DataRow).Select(Function(r) CDec(r("OpeMov_Uni"))).ToArray())
        Assert.Equal("HARINA", CStr(movs.Rows(0)("OpeMov_Txt")).Trim)
        Assert.Equal(3, Consulta("SELECT * FROM OpeMov WHERE OpeMov_Cve = '1300200100000001'").Rows.Count)
    End Sub

    <Fact>
    Public Sub Stock_card_registers_the_purchase_quantities_once()
        Siembra()
        Dim frm As New frmPdp_ManRegCdx
        Try
            Assert.Empty(Responde(Sub() frm.Show()))
            frm.grdDoc.CurrentRowIndex = 0
            Evento(frm.grdDoc)
            Assert.Empty(Responde(Sub() frm.CuantificarToolStripButton.PerformClick()))
            ' This screen turns on purchase units by itself after quantifying.
            Assert.True(frm.chkCom.Checked)
            Dim ins = Insumos(frm.grdInsC)
            Assert.Equal(0.042D, ins("100001")(0))
            Assert.Equal(0.35D, ins("100003")(0))
            frm.txtAlm.Text = "001"
            frm.txtAld.Text = "002"
            Dim textos = Responde(Sub() frm.GuardarToolStripButton.PerformClick(), Boton("Yes"))
            Assert.Equal(2, textos.Count)
            Assert.Contains("Registrada", textos(1))
            ' A second save on the same programme is refused and writes nothing, which the count
            ' of two documents confirms.
            textos = Responde(Sub() frm.GuardarToolStripButton.PerformClick())
            Assert.Contains("Ya fué registrado", textos.Single())
        Finally
            frm.Dispose()
        End Try
        Assert.Equal("1", Consulta("SELECT OpePdp_RegSta FROM OpePdp WHERE OpePdp_Cve = '2026000101'").Rows(0)(0))
        Assert.Equal(2, Consulta("SELECT * FROM OpeDoc").Rows.Count)
        Dim movs = Consulta("SELECT * FROM OpeMov WHERE OpeMov_Cve = '1200100200000001' ORDER BY OpeMov_Ins")
        ' The registered quantities are the unadjusted purchase quantities: 0.042, 0.5 and 0.35.
        Assert.Equal({0.042D, 0.5D, 0.35D}, movs.Rows.Cast(Of DataRow).Select(Function(r) CDec(r("OpeMov_Can"))).ToArray())
        Assert.Equal({500D, 200D, 10D}, movs.Rows.Cast(Of DataRow).Select(Function(r) CDec(r("OpeMov_Uni"))).ToArray())
        Assert.Equal(3, Consulta("SELECT * FROM OpeMov WHERE OpeMov_Cve = '1300200100000001'").Rows.Count)
    End Sub

    Private Shared Function Documento(ByVal strCve As String, ByVal strTip As String, ByVal strFol As String, ByVal strAlo As String, ByVal strAld As String, ByVal strFec As String) As String
        ' The document name is built from the two warehouses, in the form the register writes.
        Return "INSERT INTO OpeDoc (OpeDoc_Cve, OpeDoc_Tip, OpeDoc_Fac, OpeDoc_Nom, OpeDoc_Alo, OpeDoc_Ald, OpeDoc_Fec, OpeDoc_Mon, OpeDoc_Iva) " &
               "VALUES ('" & strCve & "', '" & strTip & "', '" & strFol & "', 'Traspaso Pdp de " & strAlo & " a " & strAld & "', '" & strAlo & "', '" & strAld & "', '" & strFec & "', '0', 0)"
    End Function

    Private Shared Function Movimiento(ByVal strCve As String, ByVal strIns As String, ByVal decCan As Decimal, ByVal decUni As Decimal) As String
        ' The cost is written equal to the unit price.
        Return "INSERT INTO OpeMov (OpeMov_Cve, OpeMov_Ins, OpeMov_Can, OpeMov_Uni, OpeMov_Cto, OpeMov_Iva, OpeMov_Pes, OpeMov_Txt) VALUES ('" &
               strCve & "', '" & strIns & "', " & Str(decCan) & ", " & Str(decUni) & ", " & Str(decUni) & ", 0, 0, '')"
    End Function

    <Fact>
    Public Sub Documents_are_browsed_by_folio_and_reprinted_with_their_movements()
        Siembra()
        ' The flag string is 250 characters long, with only the ninth position set to 1.
        modVecCom = StrDup(8, "0") & "1" & StrDup(241, "0")
        Ejecuta(String.Join(";" & vbLf, {
            Documento("1200100200000001", "P", "00000001", "001", "002", "20260112"), Movimiento("1200100200000001", "100001", 1, 500),
            Movimiento("1200100200000001", "100002", 2, 200),
            Documento("1300200100000001", "G", "00000001", "002", "001", "20260112"), Movimiento("1300200100000001", "100001", 1, 500),
            Movimiento("1300200100000001", "100002", 2, 200),
            Documento("1200100200000002", "P", "00000002", "001", "002", "20260120"), Movimiento("1200100200000002", "100003", 3, 10)}))
        Dim strTexto As String = Nothing
        Dim tabla As DataTable = Nothing
        Dim frm As New frmPdp_ConsultarDocs
        Try
            Assert.Empty(Responde(Sub() frm.Show()))
            Dim docs = CType(frm.grdDoc.DataSource, DataView)
            Assert.Equal(3, docs.Count)
            frm.txtFactura.Text = "00000001"
            ' The folio filter works on the same DataView, so the earlier variable sees the
            ' narrowed count: the outgoing and incoming documents of folio 00000001.
            Assert.Equal(2, docs.Count)
            frm.grdDoc.CurrentRowIndex = Fila(docs, "1200100200000001")
            Evento(frm.grdDoc)
            Assert.Equal("2", frm.lblReg.Text)
            ' 1 × 500 + 2 × 200 = 900.
            Assert.Equal("900.00", frm.lblTot.Text)
            Responde(Sub() frm.ImprimirToolStripButton.PerformClick(), Sub(f)
                                                                           tabla = Visor(f, strTexto)
                                                                           f.Close()
                                                                       End Sub)
            Assert.Contains("cyrDocP", strTexto)
            Assert.Contains("AlmOdes: ALMACEN GENERAL", strTexto)
            Assert.Contains("Folio: 00000001", strTexto)
            Assert.Equal(2, tabla.Rows.Count)
            frm.txtFactura.Text = ""
            ' With the folio filter cleared, the start date of January 15 leaves only the document
            ' of January 20. Printing them all then gives its single salt movement.
            frm.dtpFechaIni.Value = New Date(2026, 1, 15)
            Responde(Sub() frm.ImprimirTodosToolStripButton.PerformClick(), Sub(f)
                                                                                tabla = Visor(f, strTexto)
                                                                                f.Close()
                                                                            End Sub)
        Finally
            frm.Dispose()
        End Try
        Assert.Contains("cyrFacPorDoc", strTexto)
        Assert.Equal("100003", CStr(tabla.Rows.Cast(Of DataRow).Single()("aIns")).Trim)
    End Sub

    <Fact>
    Public Sub With_no_documents_printing_says_so()
        Siembra()
        Dim frm As New frmPdp_ConsultarDocs
        Try
            Assert.Empty(Responde(Sub() frm.Show()))
            Assert.Equal(0, frm.grdDoc.VisibleRowCount)
            ' The message text after the colon is compared, so any prefix before it does not
            ' matter.
            Assert.Equal("No hay documentos", Responde(Sub() frm.ImprimirToolStripButton.PerformClick()).Single().Split(":"c)(1).Trim)
        Finally
            frm.Dispose()
        End Try
    End Sub
End Class
