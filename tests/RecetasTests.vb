' frmPdp_AltaBas and frmPdp_AltaReceta: basics and recipes made from inputs, their costs, lookups,
' copies, deletion, picture, selections, parameters and the PLU catalogue.
Public Class RecetasTests
    ' Inputs priced per analysis unit (flour bought by the KG at 20, used by the GR at 0.02), a
    ' dough basic 400001 (500 GR flour + 4 eggs = 22 a batch of 4 → 5.5 each), a cream basic 400002
    ' (1000 ML milk + 2 eggs = 31 a batch of 2 → 15.5) and two recipes: 500001 CAKE (2 dough, 1
    ' cream, 10 minutes of cook) and 500002 FLAN (1 cream).
    Private Shared Sub Siembra()
        ' Prepara runs first. Both percentages are then zeroed so the unit costs below are direct
        ' cost only unless a test sets them, and the pictures folder points at the temp folder.
        Prepara()
        modDecUsoHer = 0
        modDecInd = 0
        modPathRecetas = IO.Path.GetTempPath()
        ' All seed statements go as one batch, separated by ";" and line feeds. The DELETEs lead
        ' it so each test starts from these rows whatever earlier tests saved.
        Ejecuta(String.Join(";" & vbLf, {
            "DELETE OpeIns", "DELETE OpeBas", "DELETE OpeRec", "DELETE OpeCdx", "DELETE OpeSel", "DELETE OpeGpo",
            Insumo("100001", "HARINA", "KG", "GR", 20, 1000, 0.02D),
            Insumo("100002", "HUEVO", "PZA", "PZA", 3, 1, 3),
            Insumo("100003", "LECHE", "LT", "ML", 25, 1000, 0.025D),
            Insumo("200001", "COCINERO", "HR", "MIN", 120, 60, 2),
            Insumo("300001", "HORNO", "HR", "MIN", 60, 60, 1),
            "INSERT INTO OpeGpo VALUES ('001', 'POSTRES')",
            "INSERT INTO OpeSel VALUES ('001', 'SIN GLUTEN')",
            "INSERT INTO OpeSel VALUES ('002', 'VEGANO')",
            "INSERT INTO OpeBas (OpeBas_Cve, OpeBas_Des, OpeBas_Uni, OpeBas_Fr) VALUES ('400001', 'MASA', 'PZA', 4)",
            "INSERT INTO OpeBas (OpeBas_Cve, OpeBas_Des, OpeBas_Uni, OpeBas_Fr) VALUES ('400002', 'CREMA', 'PORCION', 2)",
            Linea("400001", "100001", 500, 0), Linea("400001", "100002", 4, 0),
            Linea("400002", "100003", 1000, 0), Linea("400002", "100002", 2, 0),
            "INSERT INTO OpeRec (OpeRec_Cve, OpeRec_Des, OpeRec_Uni, OpeRec_Gpo, OpeRec_Sel, OpeRec_Tip, OpeRec_Man) " &
                "VALUES ('500001', 'PASTEL', 'PZA', '001', '0000000000', '1', 0)",
            "INSERT INTO OpeRec (OpeRec_Cve, OpeRec_Des, OpeRec_Uni, OpeRec_Gpo, OpeRec_Sel, OpeRec_Tip, OpeRec_Man) " &
                "VALUES ('500002', 'FLAN', 'PZA', '001', '0000000000', '1', 0)",
            Linea("500001", "400001", 2, 0), Linea("500001", "400002", 1, 0), Linea("500001", "200001", 10, 0),
            Linea("500002", "400002", 1, 0)}))
    End Sub

    ''' <summary>
    ''' Builds one OpeIns INSERT. The arguments arrive as purchase price, purchase factor and
    ''' analysis price, but the VALUES list writes price, analysis price and factor to match the
    ''' column list, so HARINA gives 20, .02, 1000. Str keeps a period as the decimal separator
    ''' whatever the culture. The type column is the key's first digit, so 100001 costs as material,
    ''' 200001 as labour and 300001 as equipment in the totals checked below.
    ''' </summary>
    Private Shared Function Insumo(ByVal strCve As String, ByVal strDes As String, ByVal strUco As String, ByVal strUan As String,
                                   ByVal decPco As Decimal, ByVal decFco As Decimal, ByVal decPan As Decimal) As String
        Return "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Uan, OpeIns_Pco, OpeIns_Pan, OpeIns_Fco, OpeIns_Tip) VALUES ('" &
               strCve & "', '" & strDes & "', '" & strUco & "', '" & strUan & "', " & Str(decPco) & ", " & Str(decPan) & ", " & Str(decFco) & ", '" & Left(strCve, 1) & "')"
    End Function

    ''' <summary>
    ''' One OpeCdx line holds the owner key (basic or recipe), the input key, the quantity and the
    ''' waste percentage, where 10 means the quantity costs × 1.1.
    ''' </summary>
    Private Shared Function Linea(ByVal strCve As String, ByVal strIns As String, ByVal decVol As Decimal, ByVal decPde As Decimal) As String
        Return "INSERT INTO OpeCdx (OpeCdx_Cve, OpeCdx_Ins, OpeCdx_Vol, OpeCdx_Pde) VALUES ('" & strCve & "', '" & strIns & "', " & Str(decVol) & ", " & Str(decPde) & ")"
    End Function

    ''' <summary>
    ''' Calls OnKeyDown, or the handler named in strEvento (OnKeyUp for Escape), through reflection
    ''' because these key handlers are not public.
    ''' </summary>
    Private Shared Sub Tecla(ByVal ctl As Control, ByVal tecla As Keys, Optional ByVal strEvento As String = "OnKeyDown")
        GetType(Control).GetMethod(strEvento, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, New Object() {New KeyEventArgs(tecla)})
    End Sub

    Private Shared Function Receta() As frmPdp_AltaReceta
        Dim frm As New frmPdp_AltaReceta
        ' Opening the recipe screen must raise no message for Responde to pick up.
        Assert.Empty(Responde(Sub() frm.Show()))
        Return frm
    End Function

    ''' <summary>Types a line: type, code, quantity, waste (Enter on each) as a user does.</summary>
    Private Shared Sub Renglon(ByVal frm As frmPdp_AltaReceta, ByVal strIns As String, ByVal strVol As String, ByVal strPde As String)
        ' The six-digit key is split the way the screen asks for it, so "400001" becomes type "4"
        ' and code "00001".
        frm.txtTipIns.Text = Left(strIns, 1)
        frm.txtIns.Text = Mid(strIns, 2)
        frm.txtVol.Text = strVol
        ' Enter on the quantity comes before the waste is typed. With a zero quantity this is
        ' where the refusal message appears, as the zero-quantity test shows.
        Tecla(frm.txtVol, Keys.Enter)
        frm.txtPde.Text = strPde
        Tecla(frm.txtPde, Keys.Enter)
    End Sub

    Private Shared Function Valor(ByVal strSql As String) As Object
        ' Reads the first cell of the first row. A query with no rows throws, which fails the
        ' test.
        Return Consulta(strSql).Rows(0)(0)
    End Function

    <Fact>
    Public Sub Creating_a_basic_from_inputs_saves_it_and_shows_its_cost_per_unit()
        Siembra()
        Dim frm As New frmPdp_AltaBas
        Try
            Assert.Empty(Responde(Sub() frm.Show()))
            ' Typing "9" and pressing Enter gives the basic key 400009, as the queries after
            ' saving show.
            frm.txtBas.Text = "9"
            Tecla(frm.txtBas, Keys.Enter)
            frm.txtDes.Text = "BETUN"
            frm.txtUni.Text = "TAZA"
            frm.txtFr.Text = "5"
            Tecla(frm.txtFr, Keys.Enter)
            ' Two lines are added, 200 ML of milk and 3 eggs, each confirmed by Enter on its
            ' quantity.
            For Each l In {({"1", "00003", "200"}), ({"1", "00002", "3"})}
                frm.txtTipIns.Text = l(0)
                frm.txtIns.Text = l(1)
                frm.txtVol.Text = l(2)
                Tecla(frm.txtVol, Keys.Enter)
            Next
            ' The second line's eggs go from 3 to 4: 200 ML × 0.025 + 4 × 3 = 17 a batch, 3.4 a cup.
            frm.grdCdx.CurrentRowIndex = 1
            Evento(frm.grdCdx)
            frm.txtVol.Text = "4"
            ' btnGrabar writes the edited quantity back onto the selected row instead of adding a
            ' new one, so lblReg stays at 2.
            frm.btnGrabar.PerformClick()
            Assert.Equal("2", frm.lblReg.Text)
            Assert.Equal("17.0000", frm.lblTotTot.Text)
            ' lblTot divides the batch by txtFr, giving 17 / 5 = 3.4.
            Assert.Equal("3.4000", frm.lblTot.Text)
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
        Finally
            frm.Dispose()
        End Try
        Assert.Equal("BETUN", CStr(Valor("SELECT OpeBas_Des FROM OpeBas WHERE OpeBas_Cve = '400009'")).Trim)
        Assert.Equal(5D, CDec(Valor("SELECT OpeBas_Fr FROM OpeBas WHERE OpeBas_Cve = '400009'")))
        ' The rows are ordered by input key, so the eggs (100002) come first with 4 and the milk
        ' follows with 200.
        Assert.Equal({4D, 200D}, Consulta("SELECT OpeCdx_Vol FROM OpeCdx WHERE OpeCdx_Cve = '400009' ORDER BY OpeCdx_Ins").Rows.Cast(Of DataRow).Select(Function(r) CDec(r(0))).ToArray())
        Dim claCto As New claseCostoBasico With {.ClaveBasico = "400009"}
        claCto.Calcular_CostoBasico()
        ' claseCostoBasico gives the whole batch, 17, not the per-cup 3.4.
        Assert.Equal(17D, claCto.CostoBasico)
    End Sub

    <Fact>
    Public Sub Creating_a_recipe_from_inputs_and_a_basic_saves_its_rows_and_costs()
        Siembra()
        modDecUsoHer = 5
        modDecInd = 10
        Dim frm = Receta()
        Try
            ' "10" followed by Enter expands to the recipe key 500010.
            frm.txtRec.Text = "10"
            Tecla(frm.txtRec, Keys.Enter)
            frm.txtDes.Text = "GALLETAS"
            frm.txtUni.Text = "CAJA"
            ' Index 2 comes back from the database as OpeRec_Tip "2".
            frm.cmbTip.SelectedIndex = 2
            ' txtPma is stored as OpeRec_Man and drives lblManInt.
            frm.txtPma.Text = "10"
            Tecla(frm.txtPma, Keys.Enter)
            frm.txtGpo.Text = "001"
            ' Setting the group code fills lblGpo with that group's name from OpeGpo.
            Assert.Equal("POSTRES", frm.lblGpo.Text)
            Renglon(frm, "100001", "250", "10")   ' 250 GR × 1.1 × 0.02 = 5.5 (priced per GR, bought per KG)
            Renglon(frm, "400001", "2", "0")      ' 2 × 22 / 4 = 11
            Renglon(frm, "200001", "15", "0")     ' 15 MIN × 2 = 30
            Renglon(frm, "300001", "20", "0")     ' 20 MIN × 1 = 20
            ' Material is the flour plus the basic, 5.5 + 11 = 16.5. Cook and oven go to their own
            ' totals of 30 and 20, making a direct cost of 66.5. The unit cost then adds 3 + 1.5 +
            ' 1.65 to reach 72.65.
            Assert.Equal("4", frm.lblReg.Text)
            Assert.Equal("16.5000", frm.lblMap.Text)
            Assert.Equal("30.0000", frm.lblMao.Text)
            Assert.Equal("20.0000", frm.lblEqu.Text)
            Assert.Equal("66.5000", frm.lblCtoDir.Text)
            Assert.Equal("3.0000", frm.lblManInt.Text)     ' 10 % of labour
            Assert.Equal("1.5000", frm.lblUsoHer.Text)     ' 5 % of labour
            Assert.Equal("1.6500", frm.lblCtoInd.Text)     ' 10 % of material
            Assert.Equal("72.6500", frm.lblCtoUni.Text)
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
            ' After saving, the key field is open again for the next recipe.
            Assert.True(frm.txtRec.Enabled)
        Finally
            frm.Dispose()
        End Try
        Dim rec = Consulta("SELECT * FROM OpeRec WHERE OpeRec_Cve = '500010'").Rows(0)
        Assert.Equal("GALLETAS", CStr(rec("OpeRec_Des")).Trim)
        Assert.Equal("2", CStr(rec("OpeRec_Tip")))
        Assert.Equal(10D, CDec(rec("OpeRec_Man")))
        Assert.Equal("001", CStr(rec("OpeRec_Gpo")))
        Dim cdx = Consulta("SELECT OpeCdx_Ins, OpeCdx_Vol, OpeCdx_Pde FROM OpeCdx WHERE OpeCdx_Cve = '500010' ORDER BY OpeCdx_Ins")
        Assert.Equal({"100001", "200001", "300001", "400001"}, cdx.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
        ' The lines are read in input order, so row 0 is the flour, which keeps its 10 % waste.
        Assert.Equal(10D, CDec(cdx.Rows(0)(2)))
        ' Saving logs an entry of type A whose text starts with the recipe key.
        Assert.Equal("A", CStr(Consulta("SELECT SegBitacora_Tip FROM SegBitacora WHERE SegBitacora_Act LIKE 'Alta: Receta, 500010%'", modstrCnnBDSEG).Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub A_zero_quantity_is_refused_and_adds_no_line()
        Siembra()
        Dim frm = Receta()
        Try
            ' No header is filled in, because the refusal comes from the line itself.
            frm.txtRec.Text = "00011"
            frm.txtTipIns.Text = "1"
            frm.txtIns.Text = "00001"
            frm.txtVol.Text = "0"
            ' OK closes the single message. The grid stays empty, so the zero line never reached
            ' the recipe.
            Dim textos = Responde(Sub() Tecla(frm.txtVol, Keys.Enter), Boton("OK"))
            Assert.Equal(1, textos.Count)
            Assert.Contains("Debe indicar un importe", textos(0))
            Assert.Equal(0, CType(frm.grdCdx.DataSource, DataView).Count)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub A_basic_in_a_recipe_costs_its_batch_over_its_yield_and_follows_its_inputs()
        Siembra()
        Dim frm = Receta()
        Try
            ' Typing the five-digit code alone loads recipe 500001 with its three lines.
            frm.txtRec.Text = "00001"
            ' 2 dough × 5.5 + 1 cream × 15.5 = 26.5 of material; 10 MIN of cook = 20.
            Assert.Equal("PASTEL", frm.txtDes.Text)
            Assert.Equal("3", frm.lblReg.Text)
            Assert.Equal("26.5000", frm.lblMap.Text)
            ' The unit cost is material plus the cook's 20, so 26.5 + 20 = 46.5 with both
            ' percentages at zero.
            Assert.Equal("46.5000", frm.lblCtoUni.Text)
            frm.NuevoToolStripButton.PerformClick()
            ' Eggs go up from 3 to 4: dough 26/4 = 6.5, cream 33/2 = 16.5.
            Ejecuta("UPDATE OpeIns SET OpeIns_Pan = 4 WHERE OpeIns_Cve = '100002'")
            frm.txtRec.Text = "00001"
            Assert.Equal("29.5000", frm.lblMap.Text)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Changing_a_recipe_updates_its_header_and_lines()
        Siembra()
        Dim frm = Receta()
        Try
            frm.txtRec.Text = "00001"
            frm.txtDes.Text = "PASTEL DE CREMA"
            ' Row 1 of the loaded grid is the cream, which the test checks before editing.
            frm.grdCdx.CurrentRowIndex = 1
            Evento(frm.grdCdx)
            Assert.Equal("400002", frm.txtTipIns.Text & frm.txtIns.Text)
            frm.txtVol.Text = "3"
            frm.btnGrabar.PerformClick()
            ' The cream goes from 1 to 3, so 2 × 5.5 + 3 × 15.5 = 57.5.
            Assert.Equal("57.5000", frm.lblMap.Text)
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
        Finally
            frm.Dispose()
        End Try
        Assert.Equal("PASTEL DE CREMA", CStr(Valor("SELECT OpeRec_Des FROM OpeRec WHERE OpeRec_Cve = '500001'")).Trim)
        Assert.Equal(3D, CDec(Valor("SELECT OpeCdx_Vol FROM OpeCdx WHERE OpeCdx_Cve = '500001' AND OpeCdx_Ins = '400002'")))
        ' There are still three lines, because the edit replaced the cream's quantity instead of
        ' adding a line.
        Assert.Equal(3, Consulta("SELECT * FROM OpeCdx WHERE OpeCdx_Cve = '500001'").Rows.Count)
    End Sub

    <Fact>
    Public Sub Deleting_a_recipes_last_line_then_adding_one_stores_the_right_lines()
        Siembra()
        Dim frm = Receta()
        Try
            frm.txtRec.Text = "00001"
            ' Row 2 is the cook, the last line. After deleting it and adding 5 eggs the count is
            ' back to 3.
            frm.grdCdx.CurrentRowIndex = 2
            Evento(frm.grdCdx)
            Assert.Equal("200001", frm.txtTipIns.Text & frm.txtIns.Text)
            frm.btnBorrar.PerformClick()
            Renglon(frm, "100002", "5", "0")
            Assert.Equal("3", frm.lblReg.Text)
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
        Finally
            frm.Dispose()
        End Try
        Dim cdx = Consulta("SELECT OpeCdx_Ins, OpeCdx_Vol FROM OpeCdx WHERE OpeCdx_Cve = '500001' ORDER BY OpeCdx_Ins")
        ' The stored lines match the grid exactly: the cook is gone from OpeCdx and the new egg
        ' line did not overwrite another line.
        Assert.Equal({"100002", "400001", "400002"}, cdx.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)).Trim).ToArray())
        Assert.Equal({5D, 2D, 1D}, cdx.Rows.Cast(Of DataRow).Select(Function(r) CDec(r(1))).ToArray())
    End Sub

    <Fact>
    Public Sub Changing_the_second_line_of_a_new_recipe_stores_it_on_that_line()
        Siembra()
        Dim frm = Receta()
        Try
            frm.txtRec.Text = "00010"
            frm.txtDes.Text = "GALLETAS"
            frm.txtUni.Text = "CAJA"
            frm.cmbTip.SelectedIndex = 1
            Renglon(frm, "100001", "250", "0")
            Renglon(frm, "100002", "3", "0")
            ' Picking the second of two new, unsaved lines and changing it must affect that line
            ' only, so the flour keeps 250 and the eggs get 5.
            frm.grdCdx.CurrentRowIndex = 1
            Evento(frm.grdCdx)
            Assert.Equal("100002", frm.txtTipIns.Text & frm.txtIns.Text)
            frm.txtVol.Text = "5"
            frm.btnGrabar.PerformClick()
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
        Finally
            frm.Dispose()
        End Try
        Dim cdx = Consulta("SELECT OpeCdx_Ins, OpeCdx_Vol FROM OpeCdx WHERE OpeCdx_Cve = '500010' ORDER BY OpeCdx_Ins")
        Assert.Equal({"100001", "100002"}, cdx.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)).Trim).ToArray())
        Assert.Equal({250D, 5D}, cdx.Rows.Cast(Of DataRow).Select(Function(r) CDec(r(1))).ToArray())
    End Sub

    <Fact>
    Public Sub Deleting_a_recipe_asks_and_removes_it_with_its_lines()
        Siembra()
        Dim frm = Receta()
        Try
            frm.txtRec.Text = "00002"
            ' Yes confirms the deletion, after which the screen clears the key and opens it for
            ' the next entry.
            Dim textos = Responde(Sub() frm.CortarToolStripButton.PerformClick(), Boton("Yes"))
            Assert.Contains("Desea borrar el registro?", textos(0))
            Assert.Equal("", frm.txtRec.Text)
            Assert.True(frm.txtRec.Enabled)
        Finally
            frm.Dispose()
        End Try
        ' The header and lines of 500002 are removed, while 500001, which uses the same cream,
        ' stays. The log gets an entry of type B.
        Assert.Equal(0, Consulta("SELECT * FROM OpeRec WHERE OpeRec_Cve = '500002'").Rows.Count)
        Assert.Equal(0, Consulta("SELECT * FROM OpeCdx WHERE OpeCdx_Cve = '500002'").Rows.Count)
        Assert.Equal(1, Consulta("SELECT * FROM OpeRec WHERE OpeRec_Cve = '500001'").Rows.Count)
        Assert.Equal("B", CStr(Consulta("SELECT SegBitacora_Tip FROM SegBitacora WHERE SegBitacora_Act LIKE 'Baja: Receta, 500002%'", modstrCnnBDSEG).Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub A_recipe_picture_is_chosen_enlarged_saved_and_cleared()
        Siembra()
        ' Each picture test uses its own folder under the temp path, named after modstrBDOpe, so
        ' the combo lists only the file made here.
        modPathRecetas = IO.Path.Combine(IO.Path.GetTempPath(), "recetas" & modstrBDOpe)
        IO.Directory.CreateDirectory(modPathRecetas)
        Using bmp As New Bitmap(8, 8)
            bmp.Save(IO.Path.Combine(modPathRecetas, "pastel.jpg"), Imaging.ImageFormat.Jpeg)
        End Using
        Dim frm = Receta()
        Try
            Assert.Equal({"pastel.jpg"}, frm.cmbRec.Items.Cast(Of String).ToArray())
            frm.txtRec.Text = "00001"
            frm.cmbRec.SelectedItem = "pastel.jpg"
            Assert.NotNull(frm.picRec.Image)
            ' Clicking the picture shows exactly one message and leaves the same image object in
            ' modImagen.
            Dim textos = Responde(Sub() Evento(frm.picRec))
            Assert.Single(textos)
            Assert.Same(frm.picRec.Image, modImagen)
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
            ' Saving stores just the file name in OpeRec_Img, and reloading the recipe selects it
            ' again in cmbRec.
            Assert.Equal("pastel.jpg", CStr(Valor("SELECT OpeRec_Img FROM OpeRec WHERE OpeRec_Cve = '500001'")).Trim)
            frm.txtRec.Text = "00001"
            Assert.Equal("pastel.jpg", frm.cmbRec.Text)
            ' This button drops the picture and empties the combo.
            frm.ImagenToolStripButton1.PerformClick()
            Assert.Null(frm.picRec.Image)
            Assert.Equal("", frm.cmbRec.Text)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub A_basic_picture_shows_and_a_recipe_photo_is_copied_into_the_pictures_folder()
        Siembra()
        modPathRecetas = IO.Path.Combine(IO.Path.GetTempPath(), "fotos" & modstrBDOpe)
        IO.Directory.CreateDirectory(modPathRecetas)
        Dim strFoto = IO.Path.Combine(IO.Path.GetTempPath(), "foto" & modstrBDOpe & ".jpg")
        Using bmp As New Bitmap(8, 8)
            bmp.Save(IO.Path.Combine(modPathRecetas, "masa.jpg"), Imaging.ImageFormat.Jpeg)
            bmp.Save(strFoto, Imaging.ImageFormat.Jpeg)
        End Using
        Dim bas As New frmPdp_AltaBas
        Try
            Assert.Empty(Responde(Sub() bas.Show()))
            bas.txtBas.Text = "00001"
            ' Choosing a file in cmbBas loads it into picBas from the same folder.
            bas.cmbBas.SelectedItem = "masa.jpg"
            Assert.NotNull(bas.picBas.Image)
        Finally
            bas.Dispose()
        End Try
        Dim frm = Receta()
        Try
            frm.txtRec.Text = "00002"
            ' The open dialog: the photo's name typed in, then Open.
            Responde(Sub() frm.FotoStripButton3.PerformClick(),
                     Sub(f)
                         ' The file name box is found as the combo that is still empty, and the
                         ' photo's full path is typed there.
                         f.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = strFoto
                         f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                     End Sub)
            ' The chosen photo is copied into the pictures folder under the recipe key, as
            ' 500002.jpg, and selected.
            Assert.Equal("500002.jpg", frm.cmbRec.SelectedItem)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Selections_are_ticked_and_saved_and_parameters_refresh_the_percentages()
        Siembra()
        Dim frm = Receta()
        Try
            frm.txtRec.Text = "00001"
            ' Only two selections exist in OpeSel, so the second box is enabled and the third is
            ' not.
            Assert.True(frm.CheckBox2.Enabled)
            Assert.False(frm.CheckBox3.Enabled)
            ' In frmPdp_AsignarSel, double-clicking 001 and saving ticks CheckBox1 on the recipe
            ' screen. A double click on 002 in the screen's own grdSel then ticks CheckBox2.
            Responde(Sub() frm.SelecciónToolStripButton.PerformClick(),
                     Sub(f)
                         Dim frmSel = CType(f, frmPdp_AsignarSel)
                         frmSel.grdSel.CurrentRowIndex = Fila(CType(frmSel.grdSel.DataSource, DataView), "001")
                         Evento(frmSel.grdSel, "OnDoubleClick")
                         frmSel.GuardarToolStripButton.PerformClick()
                     End Sub)
            Assert.True(frm.CheckBox1.Checked)
            frm.grdSel.CurrentRowIndex = Fila(CType(frm.grdSel.DataSource, DataView), "002")
            Evento(frm.grdSel, "OnDoubleClick")
            Assert.True(frm.CheckBox2.Checked)
            modDecUsoHer = 50
            ' The parameters button shows at least one message and picks up the new modDecUsoHer.
            Assert.NotEmpty(Responde(Sub() frm.ParametrosStripButton1.PerformClick()))
            Assert.Equal("50.0000", frm.lblPusoHer.Text)
            Assert.Equal("10.0000", frm.lblUsoHer.Text)     ' 50 % of 20 of labour
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
        Finally
            frm.Dispose()
        End Try
        ' OpeRec_Sel keeps one character per selection box, with 1 meaning ticked, so boxes 1 and
        ' 2 give "11" followed by zeros.
        Assert.StartsWith("1100000000", CStr(Valor("SELECT OpeRec_Sel FROM OpeRec WHERE OpeRec_Cve = '500001'")))
    End Sub

    <Fact>
    Public Sub Opening_the_selection_dialog_keeps_the_screens_ticks()
        Siembra()
        ' Both records start with the first two selections ticked.
        Ejecuta("UPDATE OpeRec SET OpeRec_Sel = '1100000000' WHERE OpeRec_Cve = '500001'")
        Ejecuta("UPDATE OpeBas SET OpeBas_Sel = '1100000000' WHERE OpeBas_Cve = '400001'")
        Dim bas As New frmPdp_AltaBas
        Try
            Assert.Empty(Responde(Sub() bas.Show()))
            bas.txtBas.Text = "00001"
            ' The box is unticked on screen only. Opening the dialog (one message) must not bring
            ' back the stored tick, so saving stores "1000000000".
            bas.CheckBox2.Checked = False
            Assert.Single(Responde(Sub() bas.SelecciónSkusToolStripButton.PerformClick()))
            Assert.False(bas.CheckBox2.Checked)
            Assert.Empty(Responde(Sub() bas.GuardarToolStripButton.PerformClick()))
        Finally
            bas.Dispose()
        End Try
        Assert.StartsWith("1000000000", CStr(Valor("SELECT OpeBas_Sel FROM OpeBas WHERE OpeBas_Cve = '400001'")))
        Dim frm = Receta()
        Try
            frm.txtRec.Text = "00001"
            frm.CheckBox2.Checked = False
            Assert.Single(Responde(Sub() frm.SelecciónToolStripButton.PerformClick()))
            Assert.True(frm.CheckBox1.Checked)
            Assert.False(frm.CheckBox2.Checked)
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
        Finally
            frm.Dispose()
        End Try
        Assert.StartsWith("1000000000", CStr(Valor("SELECT OpeRec_Sel FROM OpeRec WHERE OpeRec_Cve = '500001'")))
    End Sub

    <Fact>
    Public Sub Escape_in_the_name_drops_the_basic_or_recipe_being_edited()
        Siembra()
        Dim bas As New frmPdp_AltaBas
        Try
            Assert.Empty(Responde(Sub() bas.Show()))
            bas.txtBas.Text = "00001"
            Assert.Equal("MASA", bas.txtDes.Text)
            ' Escape is sent on key up in the description. It drops the loaded basic and reopens
            ' its key field.
            Tecla(bas.txtDes, Keys.Escape, "OnKeyUp")
            Assert.Equal("", bas.txtBas.Text)
            Assert.True(bas.txtBas.Enabled)
        Finally
            bas.Dispose()
        End Try
        Dim frm = Receta()
        Try
            frm.txtRec.Text = "00001"
            ' The same key works on the recipe screen, clearing both the key and the description.
            Tecla(frm.txtDes, Keys.Escape, "OnKeyUp")
            Assert.Equal("", frm.txtRec.Text)
            Assert.Equal("", frm.txtDes.Text)
            Assert.True(frm.txtRec.Enabled)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub The_plu_catalogue_is_loaded_and_a_plu_without_recipe_starts_one()
        Siembra()
        ' A recipe keyed 551101 already exists, which is why PLU 51101 counts as having one.
        Ejecuta("DELETE OpePlu; DELETE OpePlu2; INSERT INTO OpeRec (OpeRec_Cve, OpeRec_Des) VALUES ('551101', 'PASTEL DE CHOCOLATE')")
        Mid(modVecFac, 57, 1) = "1"
        modVecSup = "123456789"
        mstrPathIar = IO.Path.Combine(IO.Path.GetTempPath(), "iar" & modstrBDOpe)
        IO.Directory.CreateDirectory(mstrPathIar)
        ' The folder and the export file are created at the root of the current drive.
        IO.Directory.CreateDirectory("/Pos")
        ' The point of sale's export (\Pos\PLUtoCSV.csv): number, short name, name, prices in
        ' hundredths; 51001 is a modifier (a 0 in its second or third digit).
        Dim plu = Function(strNum As String, strNco As String, strNom As String, intPr1 As Integer) _
            (strNum.PadRight(6) & strNco.PadRight(13) & strNom.PadRight(25) & Format(intPr1, "0000000")).PadRight(95, "0"c)
        ' The lambda builds fixed-width lines: 6 characters for the number, 13 for the short name,
        ' 25 for the name and a seven-digit price in hundredths, all padded with "0" to 95. A
        ' price of 1500 becomes "0001500" and is read back as 15.
        IO.File.WriteAllLines("/Pos/PLUtoCSV.csv", {
            "ENCABEZADO",
            plu("51101", "PASTEL", "PASTEL DE CHOCOLATE", 4500),
            plu("51102", "GALLETA", "GALLETA DE NUEZ", 1500),
            plu("51001", "MOD", "EXTRA CREMA", 500)})
        ' The current directory is saved here and restored in Finally so later tests resolve
        ' relative paths from the same place.
        Dim strDir As String = CurDir()
        Dim frm = Receta()
        Try
            Assert.True(frm.CargarPlusToolStripButton1.Visible)
            ' Yes confirms the load and OK closes the message that follows.
            Dim textos = Responde(Sub() frm.CargarPlusToolStripButton1.PerformClick(), Boton("Yes"), Boton("OK"))
            Assert.Contains("Desea cargar el catálogo de plus?", textos(0))
            Dim plus = Consulta("SELECT OpePlu_Plu, OpePlu_Nom, OpePlu_Pr1, OpePlu_Tip FROM OpePlu ORDER BY OpePlu_Plu")
            ' The header line is skipped and the modifier 51001 stays out of OpePlu. OpePlu2 gets
            ' all three rows, modifier included, with its 500 hundredths stored as 5.
            Assert.Equal({"51101", "51102"}, plus.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
            Assert.Equal("GALLETA DE NUEZ", CStr(plus.Rows(1)(1)))
            Assert.Equal(15D, CDec(plus.Rows(1)(2)))
            Assert.Equal("5", CStr(plus.Rows(1)(3)))
            Assert.Equal(3, Consulta("SELECT * FROM OpePlu2").Rows.Count)
            Dim modif = Consulta("SELECT OpePlu2_Nom, OpePlu2_Pr1 FROM OpePlu2 WHERE OpePlu2_Plu = '51001'").Rows(0)
            Assert.Equal("EXTRA CREMA", CStr(modif(0)))
            Assert.Equal(5D, CDec(modif(1)))
            ' 51101 already has its recipe; only 51102 is offered.
            Responde(Sub() frm.mnuConPluSinRec.PerformClick(),
                     Sub(f)
                         ' The dialog lists only 51102. Choosing it starts a new recipe keyed by
                         ' the PLU number and named after it.
                         Dim frmPlu = CType(f, frmPdp_ConsultarPlusRec)
                         Assert.Equal("1", frmPlu.lblReg.Text)
                         frmPlu.grdIns.CurrentRowIndex = 0
                         frmPlu.InsertarToolStripButton.PerformClick()
                     End Sub)
            Assert.Equal("51102", frm.txtRec.Text)
            Assert.Equal("GALLETA DE NUEZ", frm.txtDes.Text)
        Finally
            frm.Dispose()
            ChDir(strDir)
        End Try
    End Sub

    <Fact>
    Public Sub Finding_a_recipe_in_the_lookup_loads_it_with_its_costs()
        Siembra()
        Dim frm = Receta()
        Try
            Responde(Sub() frm.ConsultarToolStripButton.PerformClick(),
                     Sub(f)
                         Dim frmCon = CType(f, frmPdp_ConsultarRecetas)
                         ' The lookup hands back the key, which the screen shows as the five
                         ' digits after the type. It then loads FLAN with one cream at 15.5.
                         frmCon.grdIns.CurrentRowIndex = Fila(CType(frmCon.grdIns.DataSource, DataView), "500002")
                         frmCon.InsertarToolStripButton.PerformClick()
                     End Sub)
            Assert.Equal("00002", frm.txtRec.Text)
            Assert.Equal("FLAN", frm.txtDes.Text)
            Assert.Equal("15.5000", frm.lblCtoUni.Text)
            ' Once a recipe is loaded the lookup button is disabled.
            Assert.False(frm.ConsultarToolStripButton.Enabled)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Copying_a_recipe_takes_its_lines_under_a_new_key()
        Siembra()
        ' 10% waste on the two basics, none stored on the cook's line: the copy keeps it empty.
        Ejecuta("UPDATE OpeCdx SET OpeCdx_Pde = 10 WHERE OpeCdx_Cve = '500001' AND OpeCdx_Ins LIKE '4%';" &
                "UPDATE OpeCdx SET OpeCdx_Pde = NULL WHERE OpeCdx_Cve = '500001' AND OpeCdx_Ins = '200001'")
        Dim frm = Receta()
        Try
            ' With the duplicate menu on, typing a new key opens frmPdp_Recetario so the source
            ' recipe can be picked.
            frm.mnuDupRec.PerformClick()
            Responde(Sub() frm.txtRec.Text = "00020",
                     Sub(f)
                         ' Choosing 500001 in that screen copies its lines, waste included, under
                         ' the new key 500020.
                         Dim frmAna = CType(f, frmPdp_Recetario)
                         frmAna.grdIns.CurrentRowIndex = Fila(CType(frmAna.grdIns.DataSource, DataView), "500001")
                         frmAna.InsertarToolStripButton.PerformClick()
                     End Sub)
            Assert.Equal("PASTEL", frm.txtDes.Text)
            Assert.Equal("3", frm.lblReg.Text)
            Assert.Equal("49.1500", frm.lblCtoUni.Text)     ' 2 × 5.5 × 1.1 + 15.5 × 1.1 + 20
            frm.grdCdx.CurrentRowIndex = 1      ' the cream, from 1 to 3
            Evento(frm.grdCdx)
            frm.txtVol.Text = "3"
            frm.btnGrabar.PerformClick()
            frm.txtDes.Text = "PASTEL CHICO"
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
        Finally
            frm.Dispose()
        End Try
        Assert.Equal("PASTEL CHICO", CStr(Valor("SELECT OpeRec_Des FROM OpeRec WHERE OpeRec_Cve = '500020'")).Trim)
        Assert.Equal(3, Consulta("SELECT * FROM OpeCdx WHERE OpeCdx_Cve = '500020'").Rows.Count)
        Assert.Equal(3D, CDec(Valor("SELECT OpeCdx_Vol FROM OpeCdx WHERE OpeCdx_Cve = '500020' AND OpeCdx_Ins = '400002'")))
        ' The cook's null waste comes through the copy as null, not zero.
        Assert.IsType(Of DBNull)(Valor("SELECT OpeCdx_Pde FROM OpeCdx WHERE OpeCdx_Cve = '500020' AND OpeCdx_Ins = '200001'"))
        ' The source recipe keeps its three lines.
        Assert.Equal(3, Consulta("SELECT * FROM OpeCdx WHERE OpeCdx_Cve = '500001'").Rows.Count)
    End Sub

    <Fact>
    Public Sub A_recipe_made_here_prints_with_and_without_costs()
        Siembra()
        Dim frm = Receta()
        Try
            frm.txtRec.Text = "00030"
            frm.txtDes.Text = "TARTA"
            frm.txtUni.Text = "PZA"
            frm.cmbTip.SelectedIndex = 1
            Renglon(frm, "400002", "2", "0")
            ' The new recipe holds one line of 2 creams.
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
        Finally
            frm.Dispose()
        End Try
        modStaRep = 1
        modRepRec = 34
        Dim textos As New List(Of String), tablas As New List(Of DataTable)
        ' Each preview window is read for the report name in its text boxes and the table in its
        ' grid, then closed so Responde can carry on.
        Dim visor As Action(Of Form) = Sub(f)
                                           For Each ctl As Control In CType(f, frmPdp_ImpReportes).CrystalReportViewer1.Controls
                                               If TypeOf ctl Is TextBox Then textos.Add(ctl.Text)
                                               If TypeOf ctl Is DataGridView Then tablas.Add(CType(CType(ctl, DataGridView).DataSource, DataTable))
                                           Next
                                           f.Close()
                                       End Sub
        Dim ana As New frmPdp_Recetario
        Try
            Assert.Empty(Responde(Sub() ana.Show()))
            ana.grdIns.CurrentRowIndex = Fila(CType(ana.grdIns.DataSource, DataView), "500030")
            Evento(ana.grdIns)
            ana.chkExh.Checked = True
            Responde(Sub() ana.ImprimirToolStripButton.PerformClick(), visor)
            ana.chkReceta.Checked = True
            Responde(Sub() ana.ImprimirToolStripButton.PerformClick(), visor)
        Finally
            ana.Dispose()
        End Try
        Assert.Contains("RecetaCP0.rpt", textos(0))
        Assert.Equal(1, tablas(0).Rows.Count)
        ' The costed report carries the one line, and its aPan is 15.5, the cream's cost per
        ' portion, not the quantity of 2.
        Assert.Equal(15.5D, CDec(tablas(0).Rows(0)("aPan")))
        Assert.Contains("RecetaSP0.rpt", textos(1))
    End Sub
End Class
