' frmPdp_TablaRef: the reference table that maps outside keys to a recipe and a warehouse.
Public Class TablaRefTests
    <Fact>
    Public Sub Choosing_a_recipe_saves_it_on_the_reference_and_logs_it()
        Prepara()
        ' Delete-then-insert resets TR-CAFE with NULL recipe and warehouse, so a later 509001 can
        ' only come from the form.
        Ejecuta("DELETE OpeRef WHERE OpeRef_Cve = 'TR-CAFE'")
        Ejecuta("INSERT INTO OpeRef VALUES ('TR-CAFE', 'CAFE AMERICANO', NULL, NULL)")
        ' Recipe 509001 is recreated the same way so it is in the grdRec view.
        Ejecuta("DELETE OpeRec WHERE OpeRec_Cve = '509001'")
        Ejecuta("INSERT INTO OpeRec (OpeRec_Cve, OpeRec_Des) VALUES ('509001', 'CAFE DE OLLA')")
        Dim frm As New frmPdp_TablaRef
        Try
            Assert.Empty(Responde(Sub() frm.Show()))
            Dim davRef = CType(frm.grdRef.DataSource, DataView)
            Dim davRec = CType(frm.grdRec.DataSource, DataView)
            ' The reference row is made current before the recipe row.
            frm.grdRef.CurrentRowIndex = Fila(davRef, "TR-CAFE")
            Evento(frm.grdRef)
            frm.grdRec.CurrentRowIndex = Fila(davRec, "509001")
            Evento(frm.grdRec)
        Finally
            ' Disposing in Finally closes the form even when a step fails.
            frm.Dispose()
        End Try
        Assert.Equal("509001", Consulta("SELECT OpeRef_Rec FROM OpeRef WHERE OpeRef_Cve = 'TR-CAFE'").Rows(0)(0))
        ' The log is read through modstrCnnBDSEG, not the default connection.
        Dim log = Consulta("SELECT * FROM SegBitacora WHERE SegBitacora_Act LIKE '%TR-CAFE%'", modstrCnnBDSEG)
        Assert.Equal("M", log.Rows(0)("SegBitacora_Tip"))
        Assert.Equal("SUPERVISOR", log.Rows(0)("SegBitacora_Nom"))
    End Sub
End Class
