' frmPdp_ConsultarRecetas and frmPdp_ConsultarBasicos: browsing recipes and basics with their
' costs, filtering them, handing the chosen key to the caller and printing them.

''' <summary>Recipes, basics and supplies the recipe screens' tests share.</summary>
Friend Module Recetas
    ' Supplies: flour 10/kg, tomato 20/kg, cook 50/h, stove 5/h. Basics: dough (flour 1, yield 2
    ' → 5 a unit), sauce (tomato 0.5 → 10). Recipes: sweet bread (flour 2, dough 2, cook 0.2:
    ' raw 30, labour 10, 10% supervision → unit cost 41, 41% of 100) and tomato soup (sauce 1,
    ' stove 1 with 10% waste → 15.5, 31% of 50).
    Public Sub Siembra()
        ' Prepara runs before the module values below are set. The tax of 16 set next is what the
        ' cost asserts rely on: 100 × 1.16 = 116 for the bread's sale price with tax.
        Prepara()
        modDecIva = 16
        ' Both stay at zero so the costs the tests expect come only from the seeded composition
        ' lines.
        modDecUsoHer = 0
        modDecInd = 0
        ' The recipe path points at the temporary folder, which always exists, so anything the
        ' screens resolve against it has a real directory.
        modPathRecetas = IO.Path.GetTempPath()
        ' The deletes run first, and only the four seeded supplies are removed from OpeIns, so
        ' every test starts from the same rows whatever earlier tests left. All statements go as
        ' one batch, joined by a semicolon and a line feed. The sweet bread is seeded with 10 in
        ' OpeRec_Man, 100 in OpeRec_Ven and 40 in OpeRec_Pc1. The soup is seeded with 50 in
        ' OpeRec_Ven.
        Ejecuta(String.Join(";" & vbLf, {
            "DELETE OpeRec", "DELETE OpeBas", "DELETE OpeCdx", "DELETE OpeGpo", "DELETE OpeSel",
            "DELETE OpeIns WHERE OpeIns_Cve IN ('100001', '100002', '200001', '300001')",
            Insumo("100001", "HARINA", "KG", 10), Insumo("100002", "TOMATE", "KG", 20),
            Insumo("200001", "COCINERO", "HR", 50), Insumo("300001", "ESTUFA", "HR", 5),
            "INSERT INTO OpeGpo VALUES ('001', 'PANADERIA')", "INSERT INTO OpeGpo VALUES ('002', 'SOPAS')",
            "INSERT INTO OpeSel VALUES ('002', 'COMIDA')",
            "INSERT INTO OpeBas (OpeBas_Cve, OpeBas_Des, OpeBas_Uni, OpeBas_Gpo, OpeBas_Sel, OpeBas_Img, OpeBas_Fr) " &
                "VALUES ('400001', 'MASA BASE', 'KG', '001', '1', 'masa.jpg', 2)",
            "INSERT INTO OpeBas (OpeBas_Cve, OpeBas_Des, OpeBas_Uni, OpeBas_Gpo, OpeBas_Sel, OpeBas_Img, OpeBas_Fr) " &
                "VALUES ('400002', 'SALSA ROJA', 'LT', '002', '01', '', 1)",
            "INSERT INTO OpeRec (OpeRec_Cve, OpeRec_Des, OpeRec_Uni, OpeRec_Gpo, OpeRec_Sel, OpeRec_Img, OpeRec_Tip, OpeRec_Man, " &
                "OpeRec_Ven, OpeRec_Pc1, OpeRec_Pc2) VALUES ('500001', 'PAN DULCE', 'PZA', '001', '1', 'pan.jpg', '1', 10, 100, 40, 0)",
            "INSERT INTO OpeRec (OpeRec_Cve, OpeRec_Des, OpeRec_Uni, OpeRec_Gpo, OpeRec_Sel, OpeRec_Img, OpeRec_Tip, OpeRec_Man, " &
                "OpeRec_Ven, OpeRec_Pc1, OpeRec_Pc2) VALUES ('500002', 'SOPA DE TOMATE', 'LT', '002', '01', '', '2', 0, 50, 0, 0)",
            Linea("400001", "100001", 1, 0), Linea("400002", "100002", 0.5D, 0),
            Linea("500001", "100001", 2, 0), Linea("500001", "400001", 2, 0), Linea("500001", "200001", 0.2D, 0),
            Linea("500002", "400002", 1, 0), Linea("500002", "300001", 1, 10)}))
    End Sub

    ''' <summary>
    ''' The price goes through Str, which always writes a period as the decimal separator, so the
    ''' SQL literal does not depend on the culture. The type column is the first character of the
    ''' key: 100001 gets '1' and 300001 gets '3'.
    ''' </summary>
    Private Function Insumo(ByVal strCve As String, ByVal strDes As String, ByVal strUni As String, ByVal decPan As Decimal) As String
        Return "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uan, OpeIns_Pan, OpeIns_Tip) VALUES ('" &
               strCve & "', '" & strDes & "', '" & strUni & "', " & Str(decPan) & ", '" & Left(strCve, 1) & "')"
    End Function

    ''' <summary>
    ''' strCve is the recipe or basic that owns the line, strIns is the supply or basic it uses,
    ''' decVol is the quantity and decPde is the waste percent. For example, the stove line of the
    ''' soup (1 unit at 5 with 10 waste) costs 5 × 1 × 1.10 = 5.5.
    ''' </summary>
    Private Function Linea(ByVal strCve As String, ByVal strIns As String, ByVal decVol As Decimal, ByVal decPde As Decimal) As String
        Return "INSERT INTO OpeCdx (OpeCdx_Cve, OpeCdx_Ins, OpeCdx_Vol, OpeCdx_Pde) VALUES ('" & strCve & "', '" & strIns & "', " &
               Str(decVol) & ", " & Str(decPde) & ")"
    End Function

    ''' <summary>
    ''' Reads the grid's DataView, so whatever row filter the screen has applied shows in the
    ''' result, in view order. Keys are trimmed because they may come back padded, and the cast
    ''' throws if the data source is not a DataView.
    ''' </summary>
    Public Function Claves(ByVal grd As DataGrid) As List(Of String)
        Return CType(grd.DataSource, DataView).Cast(Of DataRowView)().Select(Function(r) CStr(r("aCve")).Trim).ToList()
    End Function

    ''' <summary>Answers the next window with the report viewer: its text and its rows.</summary>
    Public Function Visor(ByVal textos As List(Of String), ByVal tablas As List(Of DataTable)) As Action(Of Form)
        ' The lambda is handed to Responde as the answer to each report window, so every print
        ' adds its entries in order. Tests then read textos(0) and tablas(0) for the first print,
        ' textos(1) for the second, and so on.
        Return Sub(frmRep)
                   ' The cast fails if the window is not frmPdp_ImpReportes. Every TextBox in the
                   ' viewer adds its text and every DataGridView adds its DataTable.
                   For Each ctl As Control In CType(frmRep, frmPdp_ImpReportes).CrystalReportViewer1.Controls
                       If TypeOf ctl Is TextBox Then textos.Add(ctl.Text)
                       If TypeOf ctl Is DataGridView Then tablas.Add(CType(CType(ctl, DataGridView).DataSource, DataTable))
                   Next
                   ' The window is closed once it has been read.
                   frmRep.Close()
               End Sub
    End Function
End Module

''' <summary>
''' Each test seeds with Siembra, opens the screen through Abre and disposes it in Finally, so a
''' failed assert still frees the form.
''' </summary>
Public Class ConsultarRecetasTests
    Private Shared Function Abre() As frmPdp_ConsultarRecetas
        Dim frm As New frmPdp_ConsultarRecetas
        ' Responde returns the texts of any windows that appear during the call, so an empty
        ' result means opening the screen raised no message.
        Assert.Empty(Responde(Sub() frm.Show()))
        Return frm
    End Function

    Private Shared Function Receta(ByVal frm As frmPdp_ConsultarRecetas, ByVal strCve As String) As DataRowView
        ' Fila finds the index of the key within this view, which makes the lookup independent of
        ' the grid's sort order.
        Dim dav = CType(frm.grdIns.DataSource, DataView)
        Return dav(Fila(dav, strCve))
    End Function

    <Fact>
    Public Sub Browsing_shows_each_recipe_with_its_costs()
        Siembra()
        ' These report settings match the direct-cost printing test, which expects the
        ' cyrRecetasCtoDirecto reports under the same values.
        modStaRep = 1
        modRepRec = 12
        Dim frm = Abre()
        Try
            ' The row order of the grid is not fixed, so the keys are sorted before comparing.
            Assert.Equal({"500001", "500002"}, Claves(frm.grdIns).OrderBy(Function(s) s))
            Assert.False(frm.InsertarToolStripButton.Enabled)
            Dim pan = Receta(frm, "500001")
            ' Raw material 30 = flour 2 × 10 + dough 2 × 5.
            Assert.Equal(30D, CDec(pan("aCmp")))
            ' Labour 10 = cook 0.2 h × 50.
            Assert.Equal(10D, CDec(pan("aCmo")))
            ' The 1 is 10% of the labour of 10, which matches the 10 seeded in OpeRec_Man.
            Assert.Equal(1D, CDec(pan("aCmi")))
            ' Unit cost 41 = 30 + 10 + 1.
            Assert.Equal(41D, CDec(pan("aCun")))
            ' 41 over the sale price of 100 gives 41%.
            Assert.Equal(41D, CDec(pan("aPoc")))
            ' 100 × 1.16 tax = 116.
            Assert.Equal(116D, CDec(pan("aVei")))
            ' Sale price with tax at which the cost would be 40%.
            Assert.Equal(118.9D, Math.Round(CDec(pan("aVi1")), 2))
            Dim sopa = Receta(frm, "500002")
            ' Sauce 1 × its unit cost 10, where 0.5 kg of tomato × 20 / yield 1 gives 10.
            Assert.Equal(10D, CDec(sopa("aCmp")))
            ' Stove 1 h × 5 × 1.10 waste = 5.5.
            Assert.Equal(5.5D, CDec(sopa("aCeq")))
            ' (10 + 5.5) / 50 = 31%.
            Assert.Equal(31D, CDec(sopa("aPoc")))
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Each_filter_narrows_the_list()
        Siembra()
        Dim frm = Abre()
        Try
            ' The lowercase "sopa" matching SOPA DE TOMATE shows the name filter ignores case.
            frm.txtNombre.Text = "sopa"
            Assert.Equal({"500002"}, Claves(frm.grdIns))
            ' The clear button empties the filters between steps, so each assert tests one filter
            ' and not a combination.
            frm.NuevoToolStripButton1.PerformClick()
            ' Tomato is only in the sauce basic that the soup uses.
            frm.txtTip.Text = "1"
            ' The type digit and this code together form the key 100002, tomato.
            frm.txtIns.Text = "00002"
            Assert.Equal({"500002"}, Claves(frm.grdIns))
            frm.NuevoToolStripButton1.PerformClick()
            ' Type 4 with 00001 is the basic 400001, dough, which only the sweet bread uses.
            frm.txtTip.Text = "4"
            frm.txtIns.Text = "00001"
            Assert.Equal({"500001"}, Claves(frm.grdIns))
            frm.NuevoToolStripButton1.PerformClick()
            ' Group 001, PANADERIA, holds only the bread.
            frm.txtGpo.Text = "001"
            Assert.Equal({"500001"}, Claves(frm.grdIns))
            ' The group is emptied before the selection filter is tried, so the two do not
            ' combine.
            frm.txtGpo.Text = ""
            frm.txtSel.Text = "002"
            Assert.Equal({"500002"}, Claves(frm.grdIns))
            frm.txtSel.Text = ""
            ' Sign index 1 with percentage index 35 keeps recipes costing above 35%: the bread at
            ' 41% stays and the soup at 31% goes.
            frm.cmbSigno.SelectedIndex = 1
            frm.cmbPorCto.SelectedIndex = 35
            Assert.Equal({"500001"}, Claves(frm.grdIns))
            ' With the sign back at index 0 the cost filter stops narrowing. Index 2 of cmbTip
            ' then keeps only the soup, the one recipe seeded with type '2'.
            frm.cmbSigno.SelectedIndex = 0
            frm.cmbTip.SelectedIndex = 2
            Assert.Equal({"500002"}, Claves(frm.grdIns))
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Choosing_a_recipe_hands_its_key_to_the_caller()
        Siembra()
        ' The key is preset to "X", so the final assert proves the screen wrote it.
        modTip = 0
        modClaveRec = "X"
        Dim frm = Abre()
        Try
            ' Filtering to nothing and then clearing shows the list comes back with both rows.
            frm.txtNombre.Text = "sopaz"        ' matches nothing
            frm.txtNombre.Text = ""
            Assert.Equal(2, frm.grdIns.VisibleRowCount)
            frm.grdIns.CurrentRowIndex = 1
            ' Evento raises the grid's protected OnDoubleClick. In this view the row at index 1 is
            ' the soup.
            Evento(frm.grdIns, "OnDoubleClick")
            Assert.False(frm.Visible)
        Finally
            frm.Dispose()
        End Try
        ' The key lives in a module field, so it can be checked after the form is disposed.
        Assert.Equal("500002", modClaveRec)
    End Sub

    <Fact>
    Public Sub Reportes_Recetas_prints_the_filtered_recipes_with_and_without_costs()
        Siembra()
        modStaRep = 1
        modRepRec = 12
        Dim textos As New List(Of String), tablas As New List(Of DataTable)
        Dim frm = Abre()
        Try
            ' The group filter leaves only the bread, which is why each printed table has one row.
            frm.txtGpo.Text = "001"
            Responde(Sub() frm.ImprimirToolStripButton.PerformClick(), Visor(textos, tablas))
            ' With chkReceta checked, the second print uses the cyrRecetasCtoDirecto2 report
            ' instead of the first one.
            frm.chkReceta.Checked = True
            Responde(Sub() frm.ImprimirToolStripButton.PerformClick(), Visor(textos, tablas))
        Finally
            frm.Dispose()
        End Try
        Assert.Contains("cyrRecetasCtoDirecto.rpt", textos(0))
        ' The report text carries the group filter, written with a G before the group key.
        Assert.Contains("GpoSel: G001", textos(0))
        Assert.Equal({"500001"}, tablas(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("aCve")).Trim))
        Assert.Equal(41D, CDec(tablas(0).Rows(0)("aCun")))
        Assert.Contains("cyrRecetasCtoDirecto2.rpt", textos(1))
        Assert.Equal(1, tablas(1).Rows.Count)
        ' The print writes an entry with type "R" to the SegBitacora table over the modstrCnnBDSEG
        ' connection.
        Dim log = Consulta("SELECT * FROM SegBitacora WHERE SegBitacora_Act = 'Reporte: Recetas Costo directo sin costos'", modstrCnnBDSEG)
        Assert.Equal("R", log.Rows(0)("SegBitacora_Tip"))
    End Sub

    <Fact>
    Public Sub The_analytic_report_prints_the_lines_of_the_recipes_the_filters_keep()
        Siembra()
        modStaRep = 1
        modRepRec = 10
        ' The Mid statement replaces the 29th character of modVecFac in place, so that string must
        ' already be at least 29 characters long.
        Mid(modVecFac, 29, 1) = "1"     ' preview instead of printing
        Dim textos As New List(Of String), tablas As New List(Of DataTable)
        Dim frm = Abre()
        Try
            ' Type 1 with 00002 is tomato. Tomato reaches only the soup, and only through its
            ' sauce basic.
            frm.txtTip.Text = "1"
            frm.txtIns.Text = "00002"
            Responde(Sub() frm.ImprimirToolStripButton.PerformClick(), Visor(textos, tablas))
            ' Clearing the tomato filter before setting the cost filter keeps the two prints
            ' independent.
            frm.NuevoToolStripButton1.PerformClick()
            frm.cmbSigno.SelectedIndex = 1
            frm.cmbPorCto.SelectedIndex = 35
            Responde(Sub() frm.ImprimirToolStripButton.PerformClick(), Visor(textos, tablas))
        Finally
            frm.Dispose()
        End Try
        ' Tomato is only in the soup, through its sauce; the sweet bread alone costs above 35%.
        Assert.Equal({"300001", "400002"}, tablas(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("aIns")).Trim).OrderBy(Function(s) s))
        ' The report lists each kept recipe's own lines and does not expand basics: the bread
        ' gives flour, cook and the dough basic, not the flour inside the dough.
        Assert.Equal({"100001", "200001", "400001"}, tablas(1).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("aIns")).Trim).OrderBy(Function(s) s))
    End Sub

    <Fact>
    Public Sub The_programme_screens_lookup_prints_sale_prices()
        Siembra()
        modStaRep = 1
        ' This report value gives the sale-price reports. No filter is set, so both recipes print.
        modRepRec = 6
        Dim textos As New List(Of String), tablas As New List(Of DataTable)
        Dim frm = Abre()
        Try
            Responde(Sub() frm.ImprimirToolStripButton.PerformClick(), Visor(textos, tablas))
            ' chkReceta switches the print to the cyrRecetasPreVta2 variant.
            frm.chkReceta.Checked = True
            Responde(Sub() frm.ImprimirToolStripButton.PerformClick(), Visor(textos, tablas))
        Finally
            frm.Dispose()
        End Try
        Assert.Contains("cyrRecetasPreVta.rpt", textos(0))
        Assert.Equal(2, tablas(0).Rows.Count)
        Assert.Contains("cyrRecetasPreVta2.rpt", textos(1))
    End Sub

    <Fact>
    Public Sub A_recipe_without_picture_gets_its_prices_at_the_target_cost()
        Siembra()
        ' No picture is saved as NULL; the soup costs 15.5: 15.5 × 100 / 50 × 1.16 = 35.96.
        Ejecuta("UPDATE OpeRec SET OpeRec_Img = NULL, OpeRec_Pc1 = 50 WHERE OpeRec_Cve = '500002'")
        modStaRep = 1
        modRepRec = 6
        Dim textos As New List(Of String), tablas As New List(Of DataTable)
        Dim frm = Abre()
        Try
            ' The grid and the printed table must agree on the same 35.96.
            Assert.Equal(35.96D, Math.Round(CDec(Receta(frm, "500002")("aVi1")), 2))
            Responde(Sub() frm.ImprimirToolStripButton.PerformClick(), Visor(textos, tablas))
        Finally
            frm.Dispose()
        End Try
        Dim sopa = tablas(0).Rows.Cast(Of DataRow).First(Function(r) CStr(r("aCve")).Trim = "500002")
        Assert.Equal(35.96D, Math.Round(CDec(sopa("aVi1")), 2))
    End Sub
End Class

''' <summary>
''' These tests follow the same pattern as the recipe ones: seed, open through Abre, dispose in
''' Finally.
''' </summary>
Public Class ConsultarBasicosTests
    Private Shared Function Abre() As frmPdp_ConsultarBasicos
        Dim frm As New frmPdp_ConsultarBasicos
        Assert.Empty(Responde(Sub() frm.Show()))
        Return frm
    End Function

    <Fact>
    Public Sub Browsing_shows_each_basic_with_its_unit_cost()
        Siembra()
        Dim frm = Abre()
        Try
            Dim dav = CType(frm.grdIns.DataSource, DataView)
            Assert.Equal({"400001", "400002"}, Claves(frm.grdIns).OrderBy(Function(s) s))
            ' Dough: flour 1 × 10 / yield 2 = 5.
            Assert.Equal(5D, CDec(dav(Fila(dav, "400001"))("aCto")))
            ' Sauce: tomato 0.5 × 20 / yield 1 = 10.
            Assert.Equal(10D, CDec(dav(Fila(dav, "400002"))("aCto")))
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Each_filter_narrows_the_list()
        Siembra()
        Dim frm = Abre()
        Try
            frm.txtNombre.Text = "salsa"
            Assert.Equal({"400002"}, Claves(frm.grdIns))
            frm.NuevoToolStripButton1.PerformClick()
            ' Type 1 with 00001 is flour, which only the dough basic uses.
            frm.txtTip.Text = "1"
            frm.txtIns.Text = "00001"
            Assert.Equal({"400001"}, Claves(frm.grdIns))
            frm.NuevoToolStripButton1.PerformClick()
            ' Group 002, SOPAS, holds only the sauce.
            frm.txtGpo.Text = "002"
            Assert.Equal({"400002"}, Claves(frm.grdIns))
            frm.txtGpo.Text = ""
            frm.txtSel.Text = "002"
            Assert.Equal({"400002"}, Claves(frm.grdIns))
        Finally
            frm.Dispose()
        End Try
    End Sub

    ' As the recipe lookup opens it from its basics menu.
    <Fact>
    Public Sub Choosing_a_basic_hands_its_key_to_the_caller()
        Siembra()
        ' With modTip at 1 the key goes out through the insert button rather than a double click,
        ' and it lands in modClaveBas.
        modTip = 1
        modClaveBas = "X"
        Dim frm = Abre()
        Try
            ' The name filter leaves the dough as the only row, so index 0 is 400001.
            frm.txtNombre.Text = "masa"
            frm.grdIns.CurrentRowIndex = 0
            frm.InsertarToolStripButton.PerformClick()
            Assert.False(frm.Visible)
        Finally
            frm.Dispose()
        End Try
        Assert.Equal("400001", modClaveBas)
    End Sub

    <Fact>
    Public Sub Printing_sends_the_summary_or_the_basics_lines()
        Siembra()
        Dim textos As New List(Of String), tablas As New List(Of DataTable)
        Dim frm = Abre()
        Try
            frm.txtNombre.Text = "masa"
            ' The default print is the summary: one row for the dough, with its unit cost of 5.
            Responde(Sub() frm.ImprimirToolStripButton.PerformClick(), Visor(textos, tablas))
            ' cmbAnaRes index 0 together with chkImg switches to cyrBasicosRecetas3, which lists
            ' the dough's lines. The dough has one line, flour.
            frm.cmbAnaRes.SelectedIndex = 0
            frm.chkImg.Checked = True
            Responde(Sub() frm.ImprimirToolStripButton.PerformClick(), Visor(textos, tablas))
        Finally
            frm.Dispose()
        End Try
        Assert.Contains("cyrBasicos.rpt", textos(0))
        Assert.Equal(5D, CDec(tablas(0).Rows(0)("aCto")))
        Assert.Equal(1, tablas(0).Rows.Count)
        Assert.Contains("cyrBasicosRecetas3.rpt", textos(1))
        Assert.Equal({"100001"}, tablas(1).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("aIns")).Trim))
    End Sub
End Class
