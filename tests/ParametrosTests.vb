' frmPdp_ManParametros (Mantenimiento > Parámetros) and frmPdp_ManPeriodo (Mantenimiento > Definir
' período), opened with ShowDialog as the main menu opens them.
Public Class ParametrosTests
    Private Shared Function Parametros() As DataRow
        ' Returns the parameter row with key '0001'. Rows(0) throws when the row is missing.
        Return Consulta("SELECT * FROM OpePrm WHERE OpePrm_Cve = '0001'").Rows(0)
    End Function

    <Fact>
    Public Sub A_saved_parameter_is_stored_and_shown_again()
        Prepara()
        ' Warehouse 002 is recreated so the form can resolve its name. The INSERT fills the
        ' columns by position.
        Ejecuta("DELETE OpeAlm WHERE OpeAlm_Clave = '002'")
        Ejecuta("INSERT INTO OpeAlm VALUES ('002', 'COCINA FRIA', '')")
        Dim frm As New frmPdp_ManParametros
        ' ShowDialog blocks, so the handler passed to Responde works on the open dialog.
        ' Assert.Single expects exactly one entry in what Responde returns.
        Assert.Single(Responde(Sub() frm.ShowDialog(),
                 Sub(f)
                     frm.txtAlmVta.Text = "002"
                     frm.txtTca.Text = "17.5"
                     ' OnLostFocus is raised by hand, so the form handles txtTca as it does when
                     ' the field is left.
                     Evento(frm.txtTca, "OnLostFocus")
                     frm.chkExhPdp.Checked = True
                     frm.txtForPdp.Text = "002"
                     frm.GuardarToolStripButton.PerformClick()
                 End Sub))
        frm.Dispose()
        Dim drPrm = Parametros()
        ' The stored values are read back directly from OpePrm.
        Assert.Equal(17.5D, CDec(drPrm("OpePrm_Tca")))
        Assert.Equal("002", CStr(drPrm("OpePrm_Alv")))
        ' Mid is 1-based: the check box is stored as character 29 of OpePrm_VecFac.
        Assert.Equal("1", Mid(CStr(drPrm("OpePrm_VecFac")), 29, 1))
        Assert.Equal("002", CStr(drPrm("OpePrm_ForPdp")))
        Dim strVistos As New List(Of String)
        ' A fresh instance reloads everything from the database, so the values seen come from
        ' storage, not from the earlier form.
        frm = New frmPdp_ManParametros
        Assert.Single(Responde(Sub() frm.ShowDialog(),
                 Sub(f)
                     strVistos.AddRange({frm.txtTca.Text, frm.txtAlmVta.Text, frm.lblAlmVta.Text, CStr(frm.chkExhPdp.Checked), frm.txtForPdp.Text})
                     frm.Close()
                 End Sub))
        frm.Dispose()
        ' The exchange rate comes back with four decimals, and the warehouse code is resolved to
        ' its name.
        Assert.Equal({"17.5000", "002", "COCINA FRIA", "True", "002"}, strVistos.ToArray())
        ' Saving the parameters is logged with type M.
        Dim log = Consulta("SELECT SegBitacora_Tip FROM SegBitacora WHERE SegBitacora_Act LIKE 'Modificación parámetros%'", modstrCnnBDSEG)
        Assert.Equal("M", log.Rows(0)(0))
    End Sub

    <Fact>
    Public Sub An_audited_month_in_CntPrm_switches_the_accounting_link_off()
        Prepara()
        ' The operating month is set to 02. OpePrm_VecFac gets nine zeros, a "1" at position 10
        ' and 240 zeros, 250 characters in all.
        Ejecuta("UPDATE OpePrm SET OpePrm_Mes = '02', OpePrm_VecFac = '" & StrDup(9, "0") & "1" & StrDup(240, "0") & "' WHERE OpePrm_Cve = '0001'")
        ' CntPrm_MesAud has twelve characters with "1" in the second, the same month as
        ' OpePrm_Mes.
        Ejecuta("UPDATE CntPrm SET CntPrm_MesAud = '010000000000' WHERE CntPrm_Cve = '0001'", modstrcnnBDCnt)
        Dim strVistos As New List(Of String)
        Dim frm As New frmPdp_ManParametros
        Assert.Single(Responde(Sub() frm.ShowDialog(),
                 Sub(f)
                     strVistos.Add(frm.lblMsgBD.Text)
                     frm.Close()
                 End Sub))
        frm.Dispose()
        Assert.StartsWith("Interfase a Contabilidad Inactivada. a ", strVistos(0))
        ' The form reports the link as inactive and leaves modStaCnx at "0".
        Assert.Equal("0", modStaCnx)
        ' The month is restored to 01 because the other tests expect it.
        Ejecuta("UPDATE OpePrm SET OpePrm_Mes = '01' WHERE OpePrm_Cve = '0001'")
    End Sub

    <Fact>
    Public Sub The_chosen_month_is_stored_and_returned_in_modMesOpe()
        Prepara()
        Dim strVistos As New List(Of String)
        Dim frm As New frmPdp_ManPeriodo
        Assert.Single(Responde(Sub() frm.ShowDialog(),
                 Sub(f)
                     ' The stored month 01 is shown with two digits before it is changed.
                     strVistos.Add(frm.txtMes.Text)
                     frm.txtMes.Text = "3"
                     ' Typing 3 updates the month name label to "Marzo" before saving.
                     strVistos.Add(frm.lblNomMes.Text)
                     frm.GuardarToolStripButton.PerformClick()
                 End Sub))
        frm.Dispose()
        Assert.Equal({"01", "Marzo"}, strVistos.ToArray())
        ' The chosen month is returned padded to two digits.
        Assert.Equal("03", modMesOpe)
        ' The main menu's Leer_Parametros reads the month at ordinal 7.
        Assert.Equal("03", CStr(Parametros()(7)))
        ' The month is restored to 01 for the other tests, which share the database.
        Ejecuta("UPDATE OpePrm SET OpePrm_Mes = '01' WHERE OpePrm_Cve = '0001'")
    End Sub

    <Fact>
    Public Sub A_month_out_of_range_is_refused()
        Prepara()
        Dim strVistos As New List(Of String)
        Dim frm As New frmPdp_ManPeriodo
        Assert.Single(Responde(Sub() frm.ShowDialog(),
                 Sub(f)
                     ' 13 lies outside 1 to 12.
                     frm.txtMes.Text = "13"
                     frm.GuardarToolStripButton.PerformClick()
                     strVistos.Add(frm.ErrorProv.GetError(frm.txtMes))
                     ' The form stays visible after Guardar, so a refused month does not close the
                     ' dialog.
                     strVistos.Add(CStr(frm.Visible))
                     frm.Close()
                 End Sub))
        frm.Dispose()
        Assert.Equal({"Mes inválido: de 01 a 12", "True"}, strVistos.ToArray())
        ' Neither the module variable nor the stored month changes.
        Assert.Equal("01", modMesOpe)
        Assert.Equal("01", CStr(Parametros()("OpePrm_Mes")))
    End Sub
End Class
