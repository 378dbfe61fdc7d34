' frmPdp_ManBorProgProd: deleting a production programme (its lines and, when the parameter says so,
' the inventory documents of its registration) and reprinting one.
Public Class ManBorProgProdTests
    ' Programme 2026000201 (two lines, registered with folio 00000077: a P and a G document with
    ' their movements) and programme 2026000202 (one line, registered with folio 00000078).
    Private Shared Sub Siembra()
        ' Prepara runs before the seed rows are written. modForPdp is set before any form opens;
        ' with "2" here, the reprint test expects the ProgProd2.rpt layout.
        Prepara()
        modForPdp = "2"
        ' The unconditional deletes on OpePdp, OpeMpp, OpeDoc and OpeMov leave only the rows
        ' seeded here. Counts asserted later depend on that, such as two programmes, three lines
        ' and four inventory documents.
        Dim lst As New List(Of String) From {
            "DELETE OpePdp", "DELETE OpeMpp", "DELETE OpeDoc", "DELETE OpeMov",
            "DELETE OpeCli WHERE OpeCli_Cve = 'CB001'",
            "INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Rfc, OpeCli_Nom, OpeCli_Dom, OpeCli_Col, OpeCli_Ciu, OpeCli_Cp) " &
                "VALUES ('CB001', 'BAN010101AAA', 'BANQUETES ORIENTE', 'AV CONSTITUCION 9', 'CENTRO', NULL, '64000')",
            "DELETE OpeRec WHERE OpeRec_Cve IN ('509201', '509202')",
            "INSERT INTO OpeRec (OpeRec_Cve, OpeRec_Des, OpeRec_Uni) VALUES ('509201', 'POLLO EN MOLE', 'PORCION')",
            "INSERT INTO OpeRec (OpeRec_Cve, OpeRec_Des, OpeRec_Uni) VALUES ('509202', 'FRIJOLES', 'PORCION')",
            "INSERT INTO OpeMpp (OpeMpp_Cve, OpeMpp_Ins, OpeMpp_Can, OpeMpp_Uni, OpeMpp_Iva, OpeMpp_Txt) VALUES ('2026000201', '509201', 20, 45, 0, '')",
            "INSERT INTO OpeMpp (OpeMpp_Cve, OpeMpp_Ins, OpeMpp_Can, OpeMpp_Uni, OpeMpp_Iva, OpeMpp_Txt) VALUES ('2026000201', '509202', 20, 8, 0, '')",
            "INSERT INTO OpeMpp (OpeMpp_Cve, OpeMpp_Ins, OpeMpp_Can, OpeMpp_Uni, OpeMpp_Iva, OpeMpp_Txt) VALUES ('2026000202', '509202', 5, 8, 0, '')"}
        ' Each entry is key|yyyymmdd date|registration folio. v(0) is the programme key, and v(1)
        ' serves both as OpePdp_Fec and OpePdp_RegFec. v(2) goes into OpePdp_RegFol and into
        ' OpeDoc_Fac of the documents below, which ties the documents to the programme.
        For Each strPdp In {"2026000201|20260105|00000077", "2026000202|20260112|00000078"}
            Dim v = strPdp.Split("|"c)
            ' The header is marked registered (RegSta '1') with its folio, and its totals are
            ' zero.
            lst.Add("INSERT INTO OpePdp (OpePdp_Cve, OpePdp_Cli, OpePdp_Fec, OpePdp_Tca, OpePdp_Piv, OpePdp_Iva, OpePdp_Mon, OpePdp_Tiv, " &
                    "OpePdp_Usu, OpePdp_Nom, OpePdp_SubPdp, OpePdp_IvaPdp, OpePdp_RegSta, OpePdp_RegFol, OpePdp_RegFec) " &
                    "VALUES ('" & v(0) & "', 'CB001', '" & v(1) & "', 1, 16, 0, '0', '1', '0001', 'BANQUETES ORIENTE', 0, 0, '1', '" & v(2) & "', '" & v(1) & "')")
            ' One P and one G document per programme gives four OpeDoc and four OpeMov rows in
            ' all.
            For Each strTip In {"P", "G"}
                ' The key is "2026", the type letter and the folio, e.g. "2026P00000077". The
                ' tests therefore match movements with LIKE '2026_00000077', where the underscore
                ' stands for one character.
                Dim strDoc As String = "2026" & strTip & v(2)
                lst.Add("INSERT INTO OpeDoc (OpeDoc_Cve, OpeDoc_Tip, OpeDoc_Fac, OpeDoc_Fec) VALUES ('" & strDoc & "', '" & strTip & "', '" & v(2) & "', '" & v(1) & "')")
                lst.Add("INSERT INTO OpeMov (OpeMov_Cve, OpeMov_Ins, OpeMov_Can, OpeMov_Uni) VALUES ('" & strDoc & "', '100001', 4, 12)")
            Next
        Next
        ' All statements run as one batch, separated by a semicolon and a line feed.
        Ejecuta(String.Join(";" & vbLf, lst))
    End Sub

    ''' <summary>
    ''' Shows the form non-modally. Assert.Empty requires that Responde collected nothing while the
    ''' form loaded.
    ''' </summary>
    Private Shared Function Abre() As frmPdp_ManBorProgProd
        Dim frm As New frmPdp_ManBorProgProd
        Assert.Empty(Responde(Sub() frm.Show()))
        Return frm
    End Function

    Private Shared Sub Elige(ByVal frm As frmPdp_ManBorProgProd, ByVal strCve As String)
        ' Fila gives the index of the key's row in the grid's DataView, and that row becomes
        ' current. Evento then raises the grid event so the form reacts as it would to a user's
        ' choice.
        frm.grdDoc.CurrentRowIndex = Fila(CType(frm.grdDoc.DataSource, DataView), strCve)
        Evento(frm.grdDoc)
    End Sub

    Private Shared Function Cuenta(ByVal strSql As String) As Integer
        ' Reads a scalar result, the first column of the first row, as an Integer; meant for
        ' SELECT COUNT(*) queries.
        Return CInt(Consulta(strSql).Rows(0)(0))
    End Function

    <Fact>
    Public Sub Deleting_the_programme_found_by_its_folio_removes_it_and_its_lines_and_logs_it()
        Siembra()
        Dim frm = Abre()
        Dim textos As List(Of String)
        Try
            ' Filtered, the list shows 2026000202 first, where 2026000201 is in the whole list.
            frm.txtFactura.Text = "000202"
            ' With the filter applied, the filtered view is searched. The key's row must sit at
            ' index 0 there.
            Elige(frm, "2026000202")
            Assert.Equal(0, frm.grdDoc.CurrentRowIndex)
            ' The confirmation prompt is answered Yes, and Responde returns the texts it
            ' collected.
            textos = Responde(Sub() frm.BorrarToolStripButton.PerformClick(), Boton("Yes"))
            ' The list is reloaded without it.
            Assert.Equal(0, frm.grdDoc.VisibleRowCount)
        Finally
            ' Disposing in Finally closes the form even when an assertion fails, so no form stays
            ' open for later tests.
            frm.Dispose()
        End Try
        ' The prompt is the only text collected, so the deletion itself raises no further message.
        Assert.Equal({"Aviso!: Desea borrar el registro?"}, textos)
        ' The header and its single line are gone, while the other programme keeps its header and
        ' both lines.
        Assert.Equal(0, Cuenta("SELECT COUNT(*) FROM OpePdp WHERE OpePdp_Cve = '2026000202'"))
        Assert.Equal(0, Cuenta("SELECT COUNT(*) FROM OpeMpp WHERE OpeMpp_Cve = '2026000202'"))
        Assert.Equal(1, Cuenta("SELECT COUNT(*) FROM OpePdp WHERE OpePdp_Cve = '2026000201'"))
        Assert.Equal(2, Cuenta("SELECT COUNT(*) FROM OpeMpp WHERE OpeMpp_Cve = '2026000201'"))
        ' Without parameter 108 the registration's inventory documents stay.
        Assert.Equal(4, Cuenta("SELECT COUNT(*) FROM OpeDoc"))
        ' The log is read through the security connection. Its action text carries the last six
        ' digits of the key, 000202, after "Baja: Programa de Producción , ".
        Dim log = Consulta("SELECT * FROM SegBitacora WHERE SegBitacora_Act LIKE 'Baja: Programa de Producción , 000202%'", modstrCnnBDSEG)
        ' Rows(0) throws if no log row matched, so this also proves a row was written.
        Assert.Equal("B", log.Rows(0)("SegBitacora_Tip"))
    End Sub

    <Fact>
    Public Sub Answering_no_deletes_nothing()
        Siembra()
        Dim frm = Abre()
        Try
            Elige(frm, "2026000201")
            ' Answering No must leave the seeded counts untouched: two headers and three lines.
            Responde(Sub() frm.BorrarToolStripButton.PerformClick(), Boton("No"))
        Finally
            frm.Dispose()
        End Try
        Assert.Equal(2, Cuenta("SELECT COUNT(*) FROM OpePdp"))
        Assert.Equal(3, Cuenta("SELECT COUNT(*) FROM OpeMpp"))
    End Sub

    <Fact>
    Public Sub With_parameter_108_deletion_also_removes_the_registration_documents_of_that_programme_only()
        Siembra()
        ' PadLeft(108) gives 107 zeros and then "1", so only position 108 is on. PadRight fills
        ' the vector to 250 characters.
        modVecFac = "1".PadLeft(108, "0"c).PadRight(250, "0"c)
        Dim frm = Abre()
        Try
            Elige(frm, "2026000201")
            Responde(Sub() frm.BorrarToolStripButton.PerformClick(), Boton("Yes"))
        Finally
            frm.Dispose()
        End Try
        ' Both the P and G documents of folio 00000077 are removed, together with their movements.
        Assert.Equal(0, Cuenta("SELECT COUNT(*) FROM OpeDoc WHERE OpeDoc_Fac = '00000077'"))
        Assert.Equal(0, Cuenta("SELECT COUNT(*) FROM OpeMov WHERE OpeMov_Cve LIKE '2026_00000077'"))
        ' The other programme's two documents and their movements stay.
        Assert.Equal(2, Cuenta("SELECT COUNT(*) FROM OpeDoc WHERE OpeDoc_Fac = '00000078'"))
        Assert.Equal(2, Cuenta("SELECT COUNT(*) FROM OpeMov WHERE OpeMov_Cve LIKE '2026_00000078'"))
    End Sub

    <Fact>
    Public Sub A_programme_reached_with_the_arrow_keys_is_deleted_with_its_own_documents_and_logged()
        Siembra()
        ' Earlier log rows are removed, so the single row counted at the end can only come from
        ' this deletion.
        Ejecuta("DELETE FROM SegBitacora WHERE SegBitacora_Act LIKE 'Baja: Programa de Producción%'", modstrCnnBDSEG)
        modVecFac = "1".PadLeft(108, "0"c).PadRight(250, "0"c)
        Dim frm = Abre()
        Try
            ' Programme 202 is loaded through the event. The current row is then moved to 201
            ' without raising it, as arrow keys do.
            Elige(frm, "2026000202")
            frm.grdDoc.CurrentRowIndex = Fila(CType(frm.grdDoc.DataSource, DataView), "2026000201")
            ' The deletion must act on the current row (201), not on the programme last loaded by
            ' the event (202).
            Responde(Sub() frm.BorrarToolStripButton.PerformClick(), Boton("Yes"))
        Finally
            frm.Dispose()
        End Try
        Assert.Equal(0, Cuenta("SELECT COUNT(*) FROM OpeDoc WHERE OpeDoc_Fac = '00000077'"))
        Assert.Equal(2, Cuenta("SELECT COUNT(*) FROM OpeDoc WHERE OpeDoc_Fac = '00000078'"))
        Assert.Equal(1, Cuenta("SELECT COUNT(*) FROM OpePdp WHERE OpePdp_Cve = '2026000202'"))
        ' The log names 000201, the programme actually deleted.
        Assert.Equal(1, Consulta("SELECT * FROM SegBitacora WHERE SegBitacora_Act LIKE 'Baja: Programa de Producción , 000201%'", modstrCnnBDSEG).Rows.Count)
    End Sub

    <Fact>
    Public Sub Reprinting_prints_the_programme_layout_with_its_lines()
        Siembra()
        ' The test reads the printed output from this file in the temp folder. Deleting it first
        ' means only this run's output is read.
        Dim strArchivo As String = IO.Path.Combine(IO.Path.GetTempPath(), "NormeZa-print.txt")
        IO.File.Delete(strArchivo)
        Dim frm = Abre()
        Try
            ' A filter that matches nothing, once cleared, must bring the whole list back so 202
            ' can be found.
            frm.txtFactura.Text = "9"           ' matches nothing, then cleared
            frm.txtFactura.Text = ""
            Elige(frm, "2026000202")
            ' 40.00 is 5 x 8.00, the single line of programme 202.
            Assert.Equal("40.00", frm.lblSub.Text)
            Responde(Sub() frm.ImprimirToolStripButton.PerformClick())
        Finally
            frm.Dispose()
        End Try
        Dim strImpreso As String = IO.File.ReadAllText(strArchivo)
        ' The output names the layout and the reprint mark R. It holds only 202's line (FRIJOLES),
        ' never 201's POLLO EN MOLE.
        Assert.Contains("ProgProd2.rpt", strImpreso)
        Assert.Contains("Reimpresion: R", strImpreso)
        Assert.Contains("FRIJOLES", strImpreso)
        Assert.DoesNotContain("POLLO EN MOLE", strImpreso)
        ' The reprint is logged with type R, with 000202 in the action text.
        Dim log = Consulta("SELECT * FROM SegBitacora WHERE SegBitacora_Act LIKE 'Reporte: Reimprime Programa de Producción 000202%'", modstrCnnBDSEG)
        Assert.Equal("R", log.Rows(0)("SegBitacora_Tip"))
    End Sub
End Class
