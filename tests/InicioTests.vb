' frmPdp_MenuPrincipal: the start refuses without a licence; behind the gate each menu item and
' toolbar button opens its screen.
Public Class InicioTests
    ' Each leaf item of the menu and the toolbar, with the window that it opens (a form's name or a
    ' message's text); "" for an item that opens nothing.
    Private Shared ReadOnly Pantallas As New Dictionary(Of String, String) From {
        {"AltProgramaToolStripMenuItem", "frmPdp_AltProgProd"}, {"ALtRecetasToolStripMenuItem", "frmPdpu_AltaReceta"},
        {"AltAlmacenesToolStripMenuItem", "frmPdp_AltaAlmacen"}, {"AltGruposToolStripMenuItem", "frmPdp_AltaGrupo"},
        {"AltSeleccionesToolStripMenuItem", "frmPdp_AltaSel2"}, {"AltAgrupacionesToolStripMenuItem", "frmPdp_AltaAgrupaciones"},
        {"PROCESOToolStripMenuItem", ""}, {"ProgramaDeProduccióToolStripMenuItem", "frmPdp_AltProgProd"},
        {"CuantificarInsumosToolStripMenuItem", "frmPdp_CuantificarProgProd"}, {"RegistrarEnCardexToolStripMenuItem1", "frmPdp_ManRegCdx"},
        {"RepRecetasToolStripMenuItem1", "frmPdp_ConsultarRecetas"}, {"RepAlmacenesToolStripMenuItem1", "frmPdp_ConsultaAlmacen"},
        {"RepGruposToolStripMenuItem1", "frmPdp_ConsultaGrupos"}, {"RepSeleccionesToolStripMenuItem1", "frmPdp_ConsultaSelecciones"},
        {"RepAgrupacionesToolStripMenuItem1", "frmPdp_ConsultarAgrupaciones"}, {"RepProgramaToolStripMenuItem1", "frmPdp_ConsultarProgProd"},
        {"RepCuantificarToolStripMenuItem", "frmPdp_CuantificarProgProd"}, {"RepAnalisisToolStripMenuItem", "frmPdp_ConsultarAnalProgProd"},
        {"RepConsultarToolStripMenuItem", "frmPdp_ConsultarDocs"}, {"ParámetrosToolStripMenuItem", "frmPdp_ManParametros"},
        {"DefinirOeridodToolStripMenuItem", "frmPdp_ManPeriodo"}, {"ModificarToolStripMenuItem1", "frmPdp_ManModProgProd"},
        {"BorrarToolStripMenuItem1", "frmPdp_ManBorProgProd"}, {"RegistrarEnCardexToolStripMenuItem", "frmPdp_ManRegCdx"},
        {"ConsultarSeguridadToolStripMenuItem", "frmPdp_ConsultarSeguridad"}, {"BorrarSeguridadToolStripMenuItem", "frmPdp_BorrarSeguridad"},
        {"ACercaDeToolStripMenuItem", "frmPdp_AcercaDe"}, {"PeríodoToolStripMenuItem1", "frmPdp_ManPeriodo"},
        {"CalculadoraToolStripMenuItem", "Error: "},
        {"ManualDeoperaciónToolStripMenuItem", "Manual: No localizó el manual Man_ProgramacionDeProduccion.pdf"},
        {"ManualDeactualizacionesToolStripMenuItem", "Manual: No localizó el manual Act_ProgramacionDeProduccion.pdf"},
        {"ProgramaToolStripButton1", "frmPdp_AltProgProd"}, {"CuantificaToolStripButton1", "frmPdp_CuantificarProgProd"},
        {"RegistraToolStripButton2", "frmPdp_ManRegCdx"}}

    ''' <summary>
    ''' Yields the leaves of a strip, depth first: separators are dropped, and a menu item whose
    ''' drop-down holds anything besides separators is replaced by its own leaves, recursively. An
    ''' item with an empty drop-down, or with only separators under it, is a leaf itself.
    ''' </summary>
    Private Shared Iterator Function Hojas(ByVal items As ToolStripItemCollection) As IEnumerable(Of ToolStripItem)
        For Each item As ToolStripItem In items
            If TypeOf item Is ToolStripSeparator Then Continue For
            Dim mnu = TryCast(item, ToolStripMenuItem)
            If mnu IsNot Nothing AndAlso mnu.DropDownItems.Cast(Of ToolStripItem)().Any(Function(i) Not TypeOf i Is ToolStripSeparator) Then
                For Each hoja In Hojas(mnu.DropDownItems)
                    Yield hoja
                Next
            Else
                Yield item
            End If
        Next
    End Function

    ''' <summary>A user's click on the item (hidden items too).</summary>
    Private Shared Sub Clic(ByVal item As ToolStripItem)
        ' Calls the protected OnClick by reflection, so Click is raised as a user's click would
        ' raise it, without the item having to be on screen.
        GetType(ToolStripItem).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(item, New Object() {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub Without_a_licence_the_start_refuses_with_its_message_and_ends()
        Dim frm As New frmPdp_MenuPrincipal
        ' The refusal comes from Load during Show. The first answer clicks OK on it, the second
        ' clicks No on the close-session question that follows, and Responde would close any third
        ' window unanswered.
        Dim textos = Responde(Sub() frm.Show(), Boton("OK"), Boton("No"))
        ' Responde joins a box's title and text with ': ', and the message's two lines are split
        ' by a bare carriage return, not CR LF.
        Assert.Equal("No autorizado: No localizó el archivo ss.dat" & Chr(13) & "Comuniquese a Cumbre Soft...", textos(0))
        ' Then the close asks whether to close the session, and the main form is gone.
        Assert.Equal(2, textos.Count)
        ' IsDisposed checks that the refusal ends with the main form closed and disposed, not
        ' merely hidden.
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub Behind_the_gate_each_menu_item_and_toolbar_button_opens_its_screen()
        ' Prepara puts in Module1 what the gate would have set, so clicking an item reaches its
        ' screen.
        Prepara()
        Dim frm As New frmPdp_MenuPrincipal
        Try
            For Each item In Hojas(frm.MenuStrip1.Items).Concat(Hojas(frm.ToolStrip1.Items))
                ' The dictionary indexer throws for a leaf not listed in Pantallas, so any item
                ' added to the menu or toolbar fails this test until its expected window is
                ' entered.
                Dim strPantalla As String = Pantallas(item.Name)
                ' No answers are given: Responde records every modal window the click opens and
                ' closes it, so one click leaves nothing open for the next.
                Dim textos = Responde(Sub() Clic(item))
                If strPantalla = "" Then
                    Assert.Empty(textos)
                Else
                    ' A form is matched by its Name, which Responde writes after ': ' for a window
                    ' with no message text. A message is matched from its start, 'title: text', as
                    ' in the manual entries, so 'Error: ' accepts any message titled Error.
                    Assert.True(textos.Any(Function(t) t.EndsWith(": " & strPantalla) OrElse t.StartsWith(strPantalla)),
                                item.Name & " opened " & String.Join(" | ", textos))
                End If
            Next
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub The_programme_report_leaves_the_delete_screen_able_to_delete()
        Prepara()
        Dim frm As New frmPdp_MenuPrincipal
        Dim bolBorra As Boolean
        Try
            ' The report screen opens and is closed first; only then is the delete screen opened,
            ' and its delete button must still be enabled after that sequence.
            Responde(Sub() Clic(frm.RepProgramaToolStripMenuItem1))
            Responde(Sub() Clic(frm.BorrarToolStripMenuItem1),
                     Sub(frmBor)
                         ' Enabled is read inside the answer, while the delete screen is still
                         ' open and before it is closed.
                         bolBorra = CType(frmBor, frmPdp_ManBorProgProd).BorrarToolStripButton.Enabled
                         frmBor.Close()
                     End Sub)
            Assert.True(bolBorra)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub About_shows_the_program_version()
        Prepara()
        Using frm As New frmPdp_AcercaDe
            frm.Show()
            ' Show runs Load, which fills lblVersion; only the start of the text is checked, up to
            ' the space after the version.
            Assert.StartsWith("Versión 1.1.2.10501 ", frm.lblVersion.Text)
        End Using
    End Sub
End Class
