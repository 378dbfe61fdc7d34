' The screens around the session: sign-in (frmPdp_Acceso) against a user made in BDSeg, the choice
' of the operating year, closing the session, and the security log's consult, print and purge.
Public Class SeguridadTests
    ' Three log rows: two in January 2020 (the second at the last minute of the 20th), one in February.
    Private Shared Sub Siembra()
        ' Prepara runs first; the batch then empties SegBitacora so each test starts from exactly
        ' these three rows.
        Prepara()
        Ejecuta(String.Join(";" & vbLf, {
            "DELETE FROM SegBitacora",
            "INSERT INTO SegBitacora VALUES ('0001', 'SUPERVISOR', 'E', 'Entrada', '2020-01-05 08:00:00')",
            "INSERT INTO SegBitacora VALUES ('0002', 'AYUDANTE', 'A', 'Alta receta 500101', '2020-01-20 23:59:00')",
            "INSERT INTO SegBitacora VALUES ('0002', 'AYUDANTE', 'S', 'Salida', '2020-02-03 10:00:00')"}), modstrCnnBDSEG)
    End Sub

    ''' <summary>
    ''' Ordering by SegBitacora_Fec lets the tests address rows by position: row 0 is the oldest,
    ''' and entries written during a test come last.
    ''' </summary>
    Private Shared Function Bitacora() As DataTable
        Return Consulta("SELECT * FROM SegBitacora ORDER BY SegBitacora_Fec", modstrCnnBDSEG)
    End Function

    <Fact>
    Public Sub Sign_in_refuses_a_wrong_password_and_takes_the_user_of_the_right_one()
        Prepara()
        ' Deleting user 0007 before inserting it lets the test rerun against the same database
        ' without leaving a second copy of the user.
        Ejecuta("DELETE FROM SegUsuarios WHERE SegUsuarios_Clave = '0007';" & vbLf &
                "INSERT INTO SegUsuarios VALUES ('0007', 'COCINERO', 'prueba7')", modstrCnnBDSEG)
        modClaveUsuario = Nothing
        modNombreUsuario = Nothing
        Dim frm As New frmPdp_Acceso
        Try
            Assert.Empty(Responde(Sub() frm.Show()))
            ' The key is typed as "7" but stored as '0007', so the successful sign-in below shows
            ' that the form widens the key with leading zeros before looking it up.
            frm.txtClave.Text = "7"
            frm.txtPassword.Text = "otra"
            Dim textos = Responde(Sub() frm.btnAceptar.PerformClick())
            Assert.Equal({"Acceso no autorizado...: Clave de usuario o contraseña incorrecta."}, textos)
            ' modPassword holds the outcome as the text "False" or "True", not as a Boolean; a
            ' failed try leaves the user fields at Nothing and the form open for another attempt.
            Assert.Equal("False", modPassword)
            Assert.Null(modClaveUsuario)
            Assert.False(frm.IsDisposed)
            frm.txtPassword.Text = "prueba7"
            Assert.Empty(Responde(Sub() frm.btnAceptar.PerformClick()))
            Assert.Equal("True", modPassword)
            ' On success the form disposes itself, which is why the user fields are checked after
            ' the Finally and why the second Dispose there must do no harm.
            Assert.True(frm.IsDisposed)
        Finally
            frm.Dispose()
        End Try
        Assert.Equal("0007", modClaveUsuario)
        Assert.Equal("0007", modClaveUsuarioAcceso)
        Assert.Equal("COCINERO", modNombreUsuario)
        Assert.Equal("COCINERO", modNombreUsuarioAcceso)
    End Sub

    <Fact>
    Public Sub Choosing_the_year_renames_the_years_databases()
        Prepara()
        ' Fifty four-character years, 200 characters in all, with "2025" as the twenty-second
        ' entry among the "2024" entries.
        modVectorAnos = String.Concat(Enumerable.Repeat("2024", 21)) & "2025" & String.Concat(Enumerable.Repeat("2024", 28))
        modAno = "2025"
        modstrBDOpe = "BDOpe_000001_2025"
        modstrBDCnt = "BDCnt_000001_2025"
        modstrBDCxp = "BDCxp_000001_2025"
        Dim frm As New frmPdp_AnoOperacion
        Try
            Assert.Empty(Responde(Sub() frm.Show()))
            ' The combo opens on the current modAno and lists the years taken from modVectorAnos.
            Assert.Equal("2025", frm.cboAno.Text)
            Assert.Contains("2024", frm.cboAno.Items.Cast(Of String))
            frm.cboAno.Text = "2024"
            ' Accepting 2024 swaps the year suffix in all three database names, so "_2025" becomes
            ' "_2024" in each.
            frm.btnAceptar.PerformClick()
        Finally
            frm.Dispose()
        End Try
        Assert.Equal("2024", modAno)
        Assert.Equal("BDOpe_000001_2024", modstrBDOpe)
        Assert.Equal("BDCnt_000001_2024", modstrBDCnt)
        Assert.Equal("BDCxp_000001_2024", modstrBDCxp)
    End Sub

    <Fact>
    Public Sub Closing_the_session_is_answered_yes_or_no()
        ' Boton answers the confirmation with the named button; Sí leaves mCerSes at 1 and No
        ' leaves it at 0.
        Responde(Sub() Call New frmPdp_CerrarSesion().ShowDialog(), Boton("Sí"))
        Assert.Equal(1, mCerSes)
        Responde(Sub() Call New frmPdp_CerrarSesion().ShowDialog(), Boton("No"))
        Assert.Equal(0, mCerSes)
    End Sub

    <Fact>
    Public Sub The_log_is_listed_by_dates_and_printed_with_its_range()
        Siembra()
        Dim strTexto As String = Nothing
        Dim tabla As DataTable = Nothing
        Dim frm As New frmPdp_ConsultarSeguridad
        Try
            Assert.Empty(Responde(Sub() frm.Show()))
            frm.dtpFechaIni.Value = New Date(2020, 1, 1)
            ' January 1 to January 20 takes the rows of the 5th and of 23:59 on the 20th and
            ' leaves out February, so the end date covers its whole day; dav(1) is that late row.
            frm.dtpFechaFin.Value = New Date(2020, 1, 20)
            Dim dav = CType(frm.grdSeg.DataSource, DataView)
            Assert.Equal(2, dav.Count)
            Assert.Equal("Alta receta 500101", CStr(dav(1)("aAct")))
            Assert.Equal("2", frm.lblReg.Text)
            ' The print button opens frmPdp_ImpReportes modally; the handler reads its viewer's
            ' text and grid, then closes it so that PerformClick can return.
            Responde(Sub() frm.ImprimirToolStripButton.PerformClick(),
                     Sub(f)
                         For Each ctl As Control In CType(f, frmPdp_ImpReportes).CrystalReportViewer1.Controls
                             If TypeOf ctl Is TextBox Then strTexto = ctl.Text
                             If TypeOf ctl Is DataGridView Then tabla = CType(CType(ctl, DataGridView).DataSource, DataTable)
                         Next
                         f.Close()
                     End Sub)
        Finally
            frm.Dispose()
        End Try
        Assert.Contains("cyrRepSeguridad", strTexto)
        Assert.Contains("RangoFechas: Del " & New Date(2020, 1, 1).ToShortDateString & " al " & New Date(2020, 1, 20).ToShortDateString, strTexto)
        Assert.Equal(2, tabla.Rows.Count)
        ' Printing added a fourth log row of type R; in date order it comes after the February
        ' row, at index 3.
        Assert.Equal("R", Bitacora().Rows(3)("SegBitacora_Tip"))
    End Sub

    <Fact>
    Public Sub The_users_are_printed_without_their_passwords()
        Prepara()
        ' SegUsuarios is left with one user so the printed table holds a single known row.
        Ejecuta("DELETE FROM SegUsuarios;" & vbLf & "INSERT INTO SegUsuarios VALUES ('0003', 'PANADERO', 'pan3')", modstrCnnBDSEG)
        Dim tabla As DataTable = Nothing
        Dim frm As New frmPdp_ConsultarSeguridad
        Try
            Assert.Empty(Responde(Sub() frm.Show()))
            Responde(Sub() frm.UsuariosToolStripButton.PerformClick(),
                     Sub(f)
                         tabla = CType(CType(f, frmPdp_ImpReportes).CrystalReportViewer1.Controls.OfType(Of DataGridView)().First().DataSource, DataTable)
                         f.Close()
                     End Sub)
        Finally
            frm.Dispose()
        End Try
        Assert.Equal(91, modRep)
        ' Only the key and name columns reach report 91, so the stored password 'pan3' is not part
        ' of the printed data.
        Assert.Equal({"aUsu", "aNom"}, tabla.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        Assert.Equal("PANADERO", CStr(tabla.Rows(0)("aNom")))
    End Sub

    <Fact>
    Public Sub Deleting_the_log_up_to_a_date_asks_first_and_keeps_later_rows()
        Siembra()
        Dim frm As New frmPdp_BorrarSeguridad
        Try
            Assert.Empty(Responde(Sub() frm.Show()))
            frm.dtpFecha.Value = New Date(2020, 1, 20)
            ' Answering No to the confirmation must delete nothing, so all three seeded rows
            ' remain.
            Responde(Sub() frm.BorrarToolStripButton.PerformClick(), Boton("No"))
            Assert.Equal(3, Bitacora().Rows.Count)
            ' Yes confirms and OK dismisses the result; textos(0) is the question and textos(1)
            ' reports two rows, those of the 5th and of 23:59 on the 20th, so the cut-off date
            ' includes its whole day.
            Dim textos = Responde(Sub() frm.BorrarToolStripButton.PerformClick(), Boton("Yes"), Boton("OK"))
            Assert.Equal("Borrar seguridad: Registros borrados: 2", textos(1))
        Finally
            frm.Dispose()
        End Try
        Dim tabla = Bitacora()
        Assert.Equal(2, tabla.Rows.Count)
        Assert.Equal("Salida", CStr(tabla.Rows(0)("SegBitacora_Act")))
        ' The survivors are the February exit and then a B entry, which the purge writes into the
        ' log itself.
        Assert.Equal("B", CStr(tabla.Rows(1)("SegBitacora_Tip")))
    End Sub
End Class
