' frmPdp_AltaAgrupaciones / frmPdp_ConsultarAgrupaciones (groupings of recipes), frmPdp_ConsultaInsumos
' (inputs lookup) and frmPdp_AsignarSel (selections of the item being edited), opened as their callers
' open them.
Public Class AgrupacionesTests
    ''' <summary>
    ''' Resets the rows every test here reads: no groupings, two recipes, three inputs and three
    ''' selections, sent as one batch of statements joined by semicolons and newlines. The input
    ''' keys matter: 200201 and 200202 start with 2 and 100201 with 1, and the inputs tests use that
    ''' first digit to tell the types apart.
    ''' </summary>
    Private Shared Sub Siembra()
        Prepara()
        Ejecuta(String.Join(";" & vbLf, {
            "DELETE OpeRag",
            "DELETE OpeRec WHERE OpeRec_Cve IN ('509201', '509202')",
            "INSERT INTO OpeRec (OpeRec_Cve, OpeRec_Des, OpeRec_Uni) VALUES ('509201', 'SOPA DE FIDEO', 'PORCION')",
            "INSERT INTO OpeRec (OpeRec_Cve, OpeRec_Des, OpeRec_Uni) VALUES ('509202', 'ARROZ ROJO', 'PORCION')",
            "DELETE OpeIns WHERE OpeIns_Cve IN ('100201', '200201', '200202')",
            "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco) VALUES ('100201', 'HARINA', 'KG')",
            "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco) VALUES ('200201', 'COCINERO', 'HORA')",
            "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco) VALUES ('200202', 'AYUDANTE DE PARRILLA', 'HORA')",
            "DELETE OpeSel",
            "INSERT INTO OpeSel VALUES ('001', 'VEGETARIANO')",
            "INSERT INTO OpeSel VALUES ('002', 'SIN GLUTEN')",
            "INSERT INTO OpeSel VALUES ('003', 'PICANTE')"}))
    End Sub

    ''' <summary>
    ''' The grouping key in txtAgr is left alone, so successive calls add lines to whatever grouping
    ''' the caller typed before.
    ''' </summary>
    Private Shared Sub Graba(ByVal frm As frmPdp_AltaAgrupaciones, ByVal strRec As String, ByVal strCan As String)
        frm.txtRec.Text = strRec
        frm.txtCan.Text = strCan
        frm.GuardarToolStripButton.PerformClick()
    End Sub

    <Fact>
    Public Sub A_grouping_of_two_recipes_is_stored_changed_and_trimmed()
        Siembra()
        Dim frm As New frmPdp_AltaAgrupaciones
        Try
            Assert.Empty(Responde(Sub() frm.Show()))
            frm.txtAgr.Text = "COMIDA"
            Graba(frm, "509201", "3")
            Graba(frm, "509202", "2.5")
            Graba(frm, "509201", "4")
            Assert.Equal("2", frm.lblReg.Text)
            Dim rag = Consulta("SELECT * FROM VwRag WHERE aCve = 'COMIDA' ORDER BY aRec")
            Assert.Equal(2, rag.Rows.Count)
            ' The value is trimmed because Respuesta.Valor pads values of CHAR columns with spaces
            ' up to the column's length.
            Assert.Equal("SOPA DE FIDEO", CStr(rag.Rows(0)("aDes")).Trim)
            Assert.Equal(4D, CDec(rag.Rows(0)("aCan")))
            Assert.Equal(2.5D, CDec(rag.Rows(1)("aCan")))
            frm.grdRag.CurrentRowIndex = 1
            ' The double-click is expected to raise exactly one message, answered Yes. It should
            ' remove the line of 509202, which the query after the form closes checks.
            Assert.Single(Responde(Sub() Evento(frm.grdRag, "OnDoubleClick"), Boton("Yes")))
        Finally
            frm.Dispose()
        End Try
        Assert.Equal("509201", CStr(Consulta("SELECT aRec FROM VwRag WHERE aCve = 'COMIDA'").Rows.Cast(Of DataRow).Single()(0)).Trim)
        Dim log = Consulta("SELECT SegBitacora_Tip FROM SegBitacora WHERE SegBitacora_Act LIKE 'Agrupación: COMIDA%'", modstrCnnBDSEG)
        Assert.Equal({"A", "A", "M", "B"}, log.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub An_empty_key_or_an_unknown_recipe_is_refused()
        Siembra()
        Dim frm As New frmPdp_AltaAgrupaciones
        Try
            frm.Show()
            Graba(frm, "509201", "3")
            Assert.Equal("Este campo requiere información", frm.ErrorProv.GetError(frm.txtAgr))
            frm.txtAgr.Text = "COMIDA"
            Graba(frm, "509299", "3")
            Assert.Equal("No existe la receta", frm.ErrorProv.GetError(frm.txtRec))
        Finally
            frm.Dispose()
        End Try
        Assert.Equal(0, Consulta("SELECT * FROM OpeRag").Rows.Count)
    End Sub

    <Fact>
    Public Sub The_groupings_lookup_returns_the_chosen_key_or_nothing()
        Siembra()
        ' BANQUETE has two recipes and DESAYUNO has one. modClaveGpo starts as X so the test can
        ' see the lookup overwrite it.
        Ejecuta("INSERT INTO OpeRag (OpeRag_Cve, OpeRag_Rec, OpeRag_Can) VALUES ('BANQUETE', '509201', 10), ('BANQUETE', '509202', 5), ('DESAYUNO', '509202', 1)")
        modClaveGpo = "X"
        Dim intCuentas As New List(Of Integer)
        Dim frm As New frmPdp_ConsultarAgrupaciones
        ' The handler runs while the dialog is open and collects four counts. These are 2
        ' groupings, then 2 recipes once BANQUETE is selected, then 1 grouping left by the filter
        ' DES, then 2 visible rows after an unmatched filter is cleared. The double-click on
        ' DESAYUNO then hands back that key.
        Assert.Single(Responde(Sub() frm.ShowDialog(),
                 Sub(f)
                     Dim davAgr = CType(frm.grdAgr.DataSource, DataView)
                     intCuentas.Add(davAgr.Count)
                     frm.grdAgr.CurrentRowIndex = Fila(davAgr, "BANQUETE")
                     Evento(frm.grdAgr)
                     intCuentas.Add(CType(frm.grdRec.DataSource, DataView).Count)
                     frm.txtNombre.Text = "DES"
                     intCuentas.Add(davAgr.Count)
                     frm.txtNombre.Text = "ZZZ"
                     frm.txtNombre.Text = ""
                     intCuentas.Add(frm.grdAgr.VisibleRowCount)
                     frm.grdAgr.CurrentRowIndex = Fila(davAgr, "DESAYUNO")
                     Evento(frm.grdAgr, "OnDoubleClick")
                 End Sub))
        frm.Dispose()
        Assert.Equal({2, 2, 1, 2}, intCuentas.ToArray())
        Assert.Equal("DESAYUNO", modClaveGpo)
        ' With no handler the dialog gets no choice, and the shared key is expected to come back
        ' empty.
        frm = New frmPdp_ConsultarAgrupaciones
        Assert.Single(Responde(Sub() frm.ShowDialog()))
        frm.Dispose()
        Assert.Equal("", modClaveGpo)
    End Sub

    <Fact>
    Public Sub The_inputs_lookup_lists_the_callers_type_and_returns_the_key()
        Siembra()
        ' modTip selects type 2 and modTipIns = 1 limits the list to it, so every key shown starts
        ' with 2. The filter PARRIL leaves only 200202, and Insertar returns that key in
        ' modClaveIns.
        modTip = 2
        modTipIns = 1
        Dim strClaves As New List(Of String)
        Dim frm As New frmPdp_ConsultaInsumos
        Assert.Single(Responde(Sub() frm.ShowDialog(),
                 Sub(f)
                     Dim dav = CType(frm.grdIns.DataSource, DataView)
                     strClaves.Add(CStr(dav.Cast(Of DataRowView).All(Function(r) CStr(r("aCve")).StartsWith("2")) And Fila(dav, "200201") <> -1))
                     frm.txtNombre.Text = "PARRIL"
                     strClaves.Add(String.Join(",", dav.Cast(Of DataRowView).Select(Function(r) CStr(r("aCve")).Trim)))
                     frm.txtNombre.Text = "zzz"
                     frm.txtNombre.Text = ""
                     frm.grdIns.CurrentRowIndex = Fila(dav, "200202")
                     frm.InsertarToolStripButton.PerformClick()
                 End Sub))
        frm.Dispose()
        ' With modTipIns back at 0, the list is expected to include 100201, a key starting with 1,
        ' even though modTip is still 2. Closing without a choice empties modClaveIns.
        modTipIns = 0
        Assert.Equal({"True", "200202"}, strClaves.ToArray())
        Assert.Equal("200202", modClaveIns)
        frm = New frmPdp_ConsultaInsumos
        Assert.Single(Responde(Sub() frm.ShowDialog(),
                 Sub(f)
                     strClaves.Add(CStr(Fila(CType(frm.grdIns.DataSource, DataView), "100201") <> -1))
                     frm.Close()
                 End Sub))
        frm.Dispose()
        Assert.Equal("True", strClaves(2))
        Assert.Equal("", modClaveIns)
    End Sub

    <Fact>
    Public Sub Printing_the_inputs_lookup_sends_its_list_to_the_inputs_catalogue()
        Siembra()
        modTip = 2
        modTipIns = 1
        Dim strTexto As String = Nothing
        Dim tabla As DataTable = Nothing
        Dim frm As New frmPdp_ConsultaInsumos
        Try
            frm.Show()
            frm.txtNombre.Text = "PARRIL"
            ' The handler receives the report form that printing opens. It reads back the viewer's
            ' text and the table bound to its grid, then closes it.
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
            ' modTipIns is shared module state, so it is reset even when an assertion fails.
            modTipIns = 0
        End Try
        Assert.Contains("cyrInsumos", strTexto)
        Assert.Contains("Tipo: 2", strTexto)
        Assert.Equal({"200202"}, tabla.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("aCve")).Trim).ToArray())
    End Sub

    <Fact>
    Public Sub Assigned_selections_come_back_in_modVecSel()
        Siembra()
        ' This gives 100201, the HARINA input. The label is expected to show the key, two spaces
        ' and then the description.
        modIns = CInt("1" & "00201")
        modDes = "HARINA"
        ' A 100-character flag string with one character per selection position. Position 2 is 1,
        ' so only selection 002 starts assigned, and the grid shows it as 002X.
        modVecSel = "0100000000" & StrDup(90, "0")
        Dim strVistos As New List(Of String)
        Dim frm As New frmPdp_AsignarSel
        Assert.Single(Responde(Sub() frm.ShowDialog(),
                 Sub(f)
                     Dim dav = CType(frm.grdSel.DataSource, DataView)
                     strVistos.Add(frm.lblIns.Text)
                     strVistos.Add(String.Join(",", dav.Cast(Of DataRowView).Select(Function(r) CStr(r("aCve")) & CStr(r("aAsi") & ""))))
                     frm.grdSel.CurrentRowIndex = Fila(dav, "002")
                     Evento(frm.grdSel, "OnDoubleClick")
                     ' Each double-click toggles a selection: 002 loses its mark and 003 gains
                     ' one. After saving, the first ten flags read 0010000000 and the length stays
                     ' 100.
                     frm.grdSel.CurrentRowIndex = Fila(dav, "003")
                     Evento(frm.grdSel, "OnDoubleClick")
                     frm.GuardarToolStripButton.PerformClick()
                 End Sub))
        frm.Dispose()
        Assert.Equal({"100201  HARINA", "001,002X,003"}, strVistos.ToArray())
        Assert.Equal("0010000000", Mid(modVecSel, 1, 10))
        Assert.Equal(100, Len(modVecSel))
    End Sub
End Class
