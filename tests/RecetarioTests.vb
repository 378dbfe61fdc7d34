' frmPdp_Recetario: analysing the recipes (the shared recipes of ConsultarRecetasTests), their
' lines and their basics' lines with pictures, picking one for the caller, printing one or all
' and creating them in the point of sale.
Public Class RecetarioTests
    ' As the programme screens open it (mnuAnaRec); the duplicate flow of frmPdp_AltaReceta sets
    ' modStaRep = 0.
    Private Shared Function Abre(Optional ByVal intStaRep As Integer = 1) As frmPdp_Recetario
        ' Siembra runs first, then the picture folder and its two bitmaps are laid down before the
        ' form is built, because the tests below expect picRec and picBas to find pan.jpg and
        ' masa.jpg there.
        Siembra()
        modPathRecetas = IO.Path.Combine(IO.Path.GetTempPath(), "nz-recetas")
        IO.Directory.CreateDirectory(modPathRecetas)
        ' A blank 4 × 4 bitmap is enough, since the tests only check that an image is loaded and
        ' never look at its content.
        Using bmp As New Bitmap(4, 4)
            bmp.Save(IO.Path.Combine(modPathRecetas, "pan.jpg"), Imaging.ImageFormat.Jpeg)
            bmp.Save(IO.Path.Combine(modPathRecetas, "masa.jpg"), Imaging.ImageFormat.Jpeg)
        End Using
        ' With the default 1 the choose button stays disabled, as the first test shows. Abre(0) is
        ' what lets InsertarToolStripButton hand a key back and hide the form.
        modStaRep = intStaRep
        modRepRec = 34
        Dim frm As New frmPdp_Recetario
        ' Showing the screen must give Responde nothing to collect, so any message raised on load
        ' fails here rather than later.
        Assert.Empty(Responde(Sub() frm.Show()))
        Return frm
    End Function

    ''' <summary>
    ''' Selects the row whose strCol value, trimmed, equals strCve, then raises the grid's event so
    ''' the screen reacts as it would to a click. Every row is scanned and the last match wins. A
    ''' key that matches nothing leaves the current row where it was but still raises the event.
    ''' </summary>
    Private Shared Sub Elige(ByVal grd As DataGrid, ByVal strCve As String, Optional ByVal strCol As String = "aCve")
        Dim dav = CType(grd.DataSource, DataView)
        For intI As Integer = 0 To dav.Count - 1
            If CStr(dav(intI)(strCol)).Trim = strCve Then grd.CurrentRowIndex = intI
        Next
        Evento(grd)
    End Sub

    Private Shared Sub Tecla(ByVal txt As TextBox, ByVal strTexto As String)
        txt.Text = strTexto
        ' OnKeyDown is protected, so it is reached by reflection. Setting Text first and then
        ' sending Enter mirrors a user typing and confirming, which is when txtGpo pads "1" to
        ' "001" and txtSel checks its code.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(txt, New Object() {New KeyEventArgs(Keys.Enter)})
    End Sub

    <Fact>
    Public Sub Analysing_lists_the_recipes_with_their_costs()
        Dim frm = Abre()
        Try
            ' The keys are sorted before comparing because the grid's row order is not part of
            ' what is checked.
            Assert.Equal({"500001", "500002"}, Claves(frm.grdIns).OrderBy(Function(s) s))
            Assert.Equal("2", frm.lblRec.Text)
            Assert.False(frm.InsertarToolStripButton.Enabled)
            Dim dav = CType(frm.grdIns.DataSource, DataView)
            Dim pan = dav(Fila(dav, "500001"))
            Assert.Equal(30D, CDec(pan("aCmp")))
            Assert.Equal(1D, CDec(pan("aCmi")))
            Assert.Equal(41D, CDec(pan("aCun")))
            Assert.Equal(41D, CDec(pan("aPoc")))
            Assert.Equal(118.9D, Math.Round(CDec(pan("aVi1")), 2))
            Assert.Equal(5.5D, CDec(dav(Fila(dav, "500002"))("aCeq")))
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Each_filter_narrows_the_list()
        Dim frm = Abre()
        Try
            frm.txtNombre.Text = "sopa"
            Assert.Equal({"500002"}, Claves(frm.grdIns))
            ' Each later block starts with NuevoToolStripButton to clear the previous filter, so
            ' each assertion shows one filter on its own: type plus code, group, selection, cost
            ' percentage and then the type combo.
            frm.NuevoToolStripButton.PerformClick()
            frm.txtTip.Text = "1"
            frm.txtIns.Text = "00002"
            Assert.Equal({"500002"}, Claves(frm.grdIns))
            frm.NuevoToolStripButton.PerformClick()
            frm.txtTip.Text = "4"
            frm.txtIns.Text = "00001"
            Assert.Equal({"500001"}, Claves(frm.grdIns))
            frm.NuevoToolStripButton.PerformClick()
            Tecla(frm.txtGpo, "1")
            Assert.Equal("001", frm.txtGpo.Text)
            Assert.Equal({"500001"}, Claves(frm.grdIns))
            Tecla(frm.txtGpo, "")
            Tecla(frm.txtSel, "2")
            Assert.Equal({"500002"}, Claves(frm.grdIns))
            ' An unknown selection code puts a message on the error provider. It is then cleared
            ' with an empty Enter before the next filter is tried.
            Tecla(frm.txtSel, "9")
            Assert.NotEqual("", frm.ErrorProv.GetError(frm.txtSel))
            Tecla(frm.txtSel, "")
            ' cmbSigno at index 1 together with cmbPorCto at index 35 keeps only 500001.
            frm.cmbSigno.SelectedIndex = 1
            frm.cmbPorCto.SelectedIndex = 35
            Assert.Equal({"500001"}, Claves(frm.grdIns))
            frm.cmbSigno.SelectedIndex = 0
            frm.cmbTip.SelectedIndex = 2
            Assert.Equal({"500002"}, Claves(frm.grdIns))
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub The_input_and_basic_menus_filter_on_the_last_pick()
        Dim frm = Abre()
        ' Opens the menu's lookup, finds its grdIns anywhere among the dialog's controls, moves to
        ' the row of strCve and double-clicks it, which is how the lookup hands its pick back.
        Dim elige = Sub(mnu As MenuItem, strCve As String)
                        Responde(Sub() mnu.PerformClick(),
                                 Sub(f)
                                     Dim grd = CType(f.Controls.Find("grdIns", True)(0), DataGrid)
                                     grd.CurrentRowIndex = Fila(CType(grd.DataSource, DataView), strCve)
                                     Evento(grd, "OnDoubleClick")
                                 End Sub)
                    End Sub
        Try
            ' The stove 300001 and the dough 400001 share the code 00001.
            elige(frm.mnuIns, "300001")
            Assert.Equal({"500002"}, Claves(frm.grdIns))
            elige(frm.mnuBas, "400001")
            Assert.Equal({"500001"}, Claves(frm.grdIns))
            ' Picking the stove again after the dough gives 500002 once more, so the list follows
            ' the most recent pick rather than combining both menus.
            elige(frm.mnuIns, "300001")
            Assert.Equal({"500002"}, Claves(frm.grdIns))
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Clicking_a_recipe_and_then_its_basic_shows_their_lines_and_pictures()
        Dim frm = Abre()
        Try
            Elige(frm.grdIns, "500001")
            Dim dav = CType(frm.grdCdx.DataSource, DataView)
            ' The recipe's lines fill grdCdx. Its picture loads at once, while picBas stays empty
            ' until a basic line is picked.
            Assert.Equal({"100001", "200001", "400001"}, dav.Cast(Of DataRowView).Select(Function(r) CStr(r("aIns")).Trim).OrderBy(Function(s) s))
            Dim masa = dav.Cast(Of DataRowView).First(Function(r) CStr(r("aIns")).Trim = "400001")
            Assert.Equal("MASA BASE", masa("aDes"))
            Assert.Equal(5D, CDec(masa("aPan")))
            Assert.Equal(10D, CDec(masa("aExt")))
            Assert.NotNull(frm.picRec.Image)
            Assert.Null(frm.picBas.Image)
            ' Lines are matched on aIns rather than the default aCve. Picking the basic fills
            ' grdCdxBas with its own line and loads its picture.
            Elige(frm.grdCdx, "400001", "aIns")
            Assert.Equal({"100001"}, CType(frm.grdCdxBas.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) CStr(r("aIns")).Trim))
            Assert.NotNull(frm.picBas.Image)
            ' Clicking picBas shows a message whose first text carries the basic's description.
            Dim textos = Responde(Sub() Evento(frm.picBas))
            Assert.Contains("MASA BASE", textos(0))
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Choosing_a_recipe_hands_its_key_to_the_caller()
        modClaveRec = "X"
        Dim frm = Abre(0)
        Try
            Elige(frm.grdIns, "500002")
            frm.InsertarToolStripButton.PerformClick()
            Assert.False(frm.Visible)
        Finally
            frm.Dispose()
        End Try
        Assert.Equal("500002", modClaveRec)
    End Sub

    <Fact>
    Public Sub Printing_a_recipe_previews_its_lines_with_or_without_costs()
        Dim textos As New List(Of String), tablas As New List(Of DataTable)
        Dim frm = Abre()
        Try
            Elige(frm.grdIns, "500001")
            frm.chkExh.Checked = True
            ' With chkExh ticked the preview uses RecetaCP0.rpt with the three lines. Ticking
            ' chkReceta as well switches to RecetaSP0.rpt and logs a report entry of type R for
            ' the recipe without costs.
            Responde(Sub() frm.ImprimirToolStripButton.PerformClick(), Visor(textos, tablas))
            frm.chkReceta.Checked = True
            Responde(Sub() frm.ImprimirToolStripButton.PerformClick(), Visor(textos, tablas))
        Finally
            frm.Dispose()
        End Try
        Assert.Contains("RecetaCP0.rpt", textos(0))
        Assert.Equal(3, tablas(0).Rows.Count)
        Dim masa = tablas(0).Rows.Cast(Of DataRow).First(Function(r) CStr(r("aIns")).Trim = "400001")
        Assert.Equal(5D, CDec(masa("aPan")))
        Assert.Equal("MASA BASE", masa("aDin"))
        Assert.Contains("RecetaSP0.rpt", textos(1))
        Dim log = Consulta("SELECT * FROM SegBitacora WHERE SegBitacora_Act = 'Reporte: Receta 500001 sin costos'", modstrCnnBDSEG)
        Assert.Equal("R", log.Rows(0)("SegBitacora_Tip"))
    End Sub

    <Fact>
    Public Sub Printing_all_sends_each_listed_recipe_to_the_printer()
        ' The file is emptied before printing so the count below only sees this run. Each listed
        ' recipe adds one "Reporte: RecetaCP0.rpt", so two occurrences (the Split pieces minus
        ' one) mean both recipes matched by "a" were printed.
        Dim strArchivo = IO.Path.Combine(IO.Path.GetTempPath(), "NormeZa-print.txt")
        Dim frm = Abre()
        Try
            frm.txtNombre.Text = "a"
            IO.File.WriteAllText(strArchivo, "")
            Assert.Empty(Responde(Sub() frm.Imprimir2ToolStripButton.PerformClick()))
        Finally
            frm.Dispose()
        End Try
        Dim strImpreso = IO.File.ReadAllText(strArchivo)
        Assert.Equal(2, strImpreso.Split({"Reporte: RecetaCP0.rpt"}, StringSplitOptions.None).Length - 1)
        Assert.Contains("SOPA DE TOMATE", strImpreso)
        Assert.Contains("PAN DULCE", strImpreso)
    End Sub

    <Fact>
    Public Sub Creating_recipes_in_the_point_of_sale_adds_the_missing_plus()
        Dim frm = Abre()
        ' Only 00002 is left in the point of sale, named SOPA, so exactly one recipe is missing
        ' and gets created. 00002 keeps its own name, and 00001 comes back as PAN DULCE at 116.
        Ejecuta("DELETE PdvPlu WHERE PdvPlu_Cve IN ('00001', '00002')", modstrcnnBDPdv)
        Ejecuta("INSERT INTO PdvPlu VALUES ('00002', 'SOPA', 'SOPA', 60, 60, 60, '0')", modstrcnnBDPdv)
        Try
            ' Yes answers the confirmation, and the second text is the summary carrying the count
            ' of created recipes.
            Dim textos = Responde(Sub() frm.CreaToolStripButton.PerformClick(), Boton("Yes"))
            Assert.Contains("Recetas creadas en el punto de venta: 1", textos(1))
        Finally
            frm.Dispose()
        End Try
        Dim plus = Consulta("SELECT * FROM PdvPlu WHERE PdvPlu_Cve IN ('00001', '00002') ORDER BY PdvPlu_Cve", modstrcnnBDPdv)
        Assert.Equal("PAN DULCE", plus.Rows(0)("PdvPlu_NomL"))
        Assert.Equal(116D, CDec(plus.Rows(0)("PdvPlu_Pre1")))
        Assert.Equal("SOPA", plus.Rows(1)("PdvPlu_NomL"))
    End Sub
End Class
