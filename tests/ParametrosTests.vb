' frmPdp_ManParametros (Mantenimiento > Parámetros) and frmPdp_ManPeriodo (Mantenimiento > Definir
' período), opened with ShowDialog as the main menu opens them.
Public Class ParametrosTests
    Private Shared Function Parametros() As DataRow
        Return Consulta("SELECT * FROM OpePrm WHERE OpePrm_Cve = '0001'").Rows(0)
    End Function

    <Fact>
    Public Sub The_chosen_month_is_stored_and_returned_in_modMesOpe()
        Prepara()
        Dim strVistos As New List(Of String)
        Dim frm As New frmPdp_ManPeriodo
        Assert.Single(Responde(Sub() frm.ShowDialog(),
                 Sub(f)
                     strVistos.Add(frm.txtMes.Text)
                     frm.txtMes.Text = "3"
                     strVistos.Add(frm.lblNomMes.Text)
                     frm.GuardarToolStripButton.PerformClick()
                 End Sub))
        frm.Dispose()
        Assert.Equal({"01", "Marzo"}, strVistos.ToArray())
        Assert.Equal("03", modMesOpe)
        ' The main menu's Leer_Parametros reads the month at ordinal 7.
        Assert.Equal("03", CStr(Parametros()(7)))
        Ejecuta("UPDATE OpePrm SET OpePrm_Mes = '01' WHERE OpePrm_Cve = '0001'")
    End Sub

    <Fact>
    Public Sub A_month_out_of_range_is_refused()
        Prepara()
        Dim strVistos As New List(Of String)
        Dim frm As New frmPdp_ManPeriodo
        Assert.Single(Responde(Sub() frm.ShowDialog(),
                 Sub(f)
                     frm.txtMes.Text = "13"
                     frm.GuardarToolStripButton.PerformClick()
                     strVistos.Add(frm.ErrorProv.GetError(frm.txtMes))
                     strVistos.Add(CStr(frm.Visible))
                     frm.Close()
                 End Sub))
        frm.Dispose()
        Assert.Equal({"Mes inválido: de 01 a 12", "True"}, strVistos.ToArray())
        Assert.Equal("01", modMesOpe)
        Assert.Equal("01", CStr(Parametros()("OpePrm_Mes")))
    End Sub
End Class
