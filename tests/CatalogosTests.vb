' The simple catalogues (warehouses, groups, selections, VAT, IEPS, clients): their "Alta" forms
' create, change and delete rows; their lookups filter, hand the chosen key to the caller through
' Module1 and print the list in report mode. The shared path is tried on warehouses; the other
' catalogues only for their own table and variable.
Public Class CatalogosTests
    ''' <summary>
    ''' Shows the form without a modal loop and asserts that opening it raised no message. It
    ''' returns the same form so a test can open it and keep it in one line.
    ''' </summary>
    Private Shared Function Abre(Of T As Form)(ByVal frm As T) As T
        Assert.Empty(Responde(Sub() frm.Show()))
        Return frm
    End Function

    Private Shared Function Campo(ByVal frm As Form, ByVal strColumna As String) As TextBox
        ' Controls.Find also searches nested containers. The (0) index throws
        ' IndexOutOfRangeException when no control is named txt plus the column.
        Return CType(frm.Controls.Find("txt" & strColumna, True)(0), TextBox)
    End Function

    Private Shared Function Lista(ByVal frm As frmPdp_ConsultaCatalogo) As DataView
        Return CType(frm.grdCat.DataSource, DataView)
    End Function

    Private Shared Sub Elige(ByVal frm As frmPdp_ConsultaCatalogo, ByVal strCve As String)
        ' Finds the row for the key through Fila in the bound view and raises the grid's
        ' double-click, as a user choosing a row would. On an Alta form this loads the row into
        ' its fields.
        frm.grdCat.CurrentRowIndex = Fila(Lista(frm), strCve)
        Evento(frm.grdCat, "OnDoubleClick")
    End Sub

    Private Shared Function Bitacora(ByVal strTexto As String) As DataTable
        ' Reads the log from the security database, not the main one. The text is placed inside a
        ' LIKE pattern, so any % or _ in it acts as a wildcard.
        Return Consulta("SELECT * FROM SegBitacora WHERE SegBitacora_Act LIKE '%" & strTexto & "%'", modstrCnnBDSEG)
    End Function

    Private Shared Sub Siembra()
        ' Keeps warehouse 001, removes every other one and adds 021, so the lookup starts with
        ' exactly two rows.
        Prepara()
        Ejecuta("DELETE OpeAlm WHERE OpeAlm_Clave <> '001'")
        Ejecuta("INSERT INTO OpeAlm VALUES ('021', 'CAMARA FRIA', '1150-02')")
    End Sub

    <Fact>
    Public Sub Saving_a_new_warehouse_adds_it_with_a_padded_key_and_logs_it()
        Siembra()
        Dim frm = Abre(New frmPdp_AltaAlmacen)
        Try
            frm.txtClave.Text = "7"
            Campo(frm, "OpeAlm_Nom").Text = "BODEGA SECA"
            Campo(frm, "OpeAlm_Cta").Text = "1150-07"
            Assert.Empty(Responde(Sub() frm.GrabarToolStripButton.PerformClick()))
            Assert.True(Fila(Lista(frm), "007") >= 0)
            Assert.Equal("", frm.txtClave.Text)
        Finally
            frm.Dispose()
        End Try
        Dim dr = Consulta("SELECT * FROM OpeAlm WHERE OpeAlm_Clave = '007'").Rows(0)
        Assert.Equal("BODEGA SECA", dr("OpeAlm_Nom"))
        Assert.Equal("1150-07", dr("OpeAlm_Cta"))
        Assert.Equal("A", Bitacora("Alta: Almacenes, 007, BODEGA SECA").Rows(0)("SegBitacora_Tip"))
    End Sub

    <Fact>
    Public Sub Typing_an_existing_key_brings_its_row_and_saving_changes_it()
        Siembra()
        Dim frm = Abre(New frmPdp_AltaAlmacen)
        Try
            frm.txtClave.Text = "021"
            Assert.Equal("CAMARA FRIA", Campo(frm, "OpeAlm_Nom").Text)
            Assert.Equal("1150-02", Campo(frm, "OpeAlm_Cta").Text)
            Campo(frm, "OpeAlm_Nom").Text = "CAMARA DE CONGELACION"
            frm.GrabarToolStripButton.PerformClick()
        Finally
            frm.Dispose()
        End Try
        Dim tabla = Consulta("SELECT * FROM OpeAlm WHERE OpeAlm_Clave = '021'")
        Assert.Equal(1, tabla.Rows.Count)
        Assert.Equal("CAMARA DE CONGELACION", tabla.Rows(0)("OpeAlm_Nom"))
        Assert.Equal("M", Bitacora("Modificación: Almacenes, 021, CAMARA DE CONGELACION").Rows(0)("SegBitacora_Tip"))
    End Sub

    <Fact>
    Public Sub Deleting_a_warehouse_chosen_in_the_grid_asks_first()
        Siembra()
        Dim frm = Abre(New frmPdp_AltaAlmacen)
        Try
            Elige(frm, "021")
            Assert.Equal("021", frm.txtClave.Text)
            Dim textos = Responde(Sub() frm.BorrarToolStripButton.PerformClick(), Boton("No"))
            Assert.Contains("021 CAMARA FRIA", textos(0))
            Assert.Equal(1, Consulta("SELECT * FROM OpeAlm WHERE OpeAlm_Clave = '021'").Rows.Count)
            Responde(Sub() frm.BorrarToolStripButton.PerformClick(), Boton("Yes"))
            Assert.Equal(-1, Fila(Lista(frm), "021"))
        Finally
            frm.Dispose()
        End Try
        Assert.Equal(0, Consulta("SELECT * FROM OpeAlm WHERE OpeAlm_Clave = '021'").Rows.Count)
        Assert.Equal("B", Bitacora("Baja: Almacenes, 021, CAMARA FRIA").Rows(0)("SegBitacora_Tip"))
    End Sub

    <Fact>
    Public Sub An_empty_key_is_refused_and_nothing_is_saved()
        Siembra()
        Dim frm = Abre(New frmPdp_AltaAlmacen)
        Try
            Campo(frm, "OpeAlm_Nom").Text = "SIN CLAVE"
            Dim textos = Responde(Sub() frm.GrabarToolStripButton.PerformClick(), Boton("OK"))
            Assert.Equal({"Clave: Este campo requiere información"}, textos.ToArray)
        Finally
            frm.Dispose()
        End Try
        Assert.Equal(0, Consulta("SELECT * FROM OpeAlm WHERE OpeAlm_Nom = 'SIN CLAVE'").Rows.Count)
    End Sub

    <Fact>
    Public Sub Typing_filters_the_lookup_and_a_double_click_returns_the_key()
        Siembra()
        modClaveAlm = "001"
        Dim frm = Abre(New frmPdp_ConsultaAlmacen)
        Try
            Assert.Equal("", modClaveAlm)
            Assert.False(frm.ImprimirToolStripButton.Enabled)
            Assert.Equal(2, Lista(frm).Count)
            frm.txtNombre.Text = "fria"
            Assert.Equal(1, Lista(frm).Count)
            Assert.Equal("1", frm.lblReg.Text)
            frm.txtNombre.Text = "zzz"
            frm.txtNombre.Text = ""
            Elige(frm, "021")
            Assert.False(frm.Visible)
        Finally
            frm.Dispose()
        End Try
        Assert.Equal("021", modClaveAlm)
    End Sub

    <Fact>
    Public Sub Closing_the_lookup_without_choosing_returns_an_empty_key()
        Siembra()
        modClaveAlm = "001"
        Dim frm As New frmPdp_ConsultaAlmacen
        Try
            Responde(Sub() frm.ShowDialog())
        Finally
            frm.Dispose()
        End Try
        Assert.Equal("", modClaveAlm)
    End Sub

    <Fact>
    Public Sub In_report_mode_the_lookup_prints_the_filtered_list()
        Siembra()
        ' Report mode is switched on through modStaRep and switched off in Finally, because the
        ' flag is shared with other tests.
        modStaRep = 1
        Dim strTexto As String = Nothing
        Dim tabla As DataTable = Nothing
        Dim frm = Abre(New frmPdp_ConsultaAlmacen)
        Try
            frm.txtNombre.Text = "camara"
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
            modStaRep = 0
        End Try
        Assert.Contains("cyrAlmacen", strTexto)
        Assert.Equal(1, tabla.Rows.Count)
        Assert.Equal("CAMARA FRIA", tabla.Rows(0)("aDes"))
    End Sub

    ''' <summary>Saves a row through the Alta form: the key, then each column and its value.</summary>
    Private Shared Sub Alta(ByVal frm As frmPdp_AltaCatalogo, ByVal strCve As String, ByVal ParamArray strValores() As String)
        Abre(frm)
        Try
            frm.txtClave.Text = strCve
            ' Pairs are read two at a time, so the count must be even. An odd count makes
            ' strValores(intI + 1) index past the end of the array.
            For intI As Integer = 0 To strValores.Length - 1 Step 2
                Campo(frm, strValores(intI)).Text = strValores(intI + 1)
            Next
            frm.GrabarToolStripButton.PerformClick()
        Finally
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The module variable is read through a delegate after the lookup has run. Passing its value
    ''' instead would capture it before the choice was made.
    ''' </summary>
    Private Shared Function Escoge(ByVal frm As frmPdp_ConsultaCatalogo, ByVal strCve As String, ByVal variable As Func(Of String)) As String
        Abre(frm)
        Try
            Elige(frm, strCve)
        Finally
            frm.Dispose()
        End Try
        Return variable()
    End Function

    <Fact>
    Public Sub Each_catalogue_saves_in_its_table_and_its_lookup_sets_its_variable()
        Prepara()
        ' Four tables are emptied and only IVA row 7 is removed, all in one batch of statements
        ' joined by semicolons.
        Ejecuta("DELETE OpeGpo; DELETE OpeSel; DELETE OpeIesp; DELETE OpeCli; DELETE OpeIva WHERE OpeIva_Clave = '7'")

        ' Each catalogue pads its key in its own way, as the queries show. Group 4 becomes 004,
        ' IVA 7 stays 7, IEPS 3 becomes 03 and client CL001 is kept as typed.
        Alta(New frmPdp_AltaGrupo, "4", "OpeGpo_Des", "SOPAS")
        Assert.Equal("SOPAS", Consulta("SELECT OpeGpo_Des FROM OpeGpo WHERE OpeGpo_Clave = '004'").Rows(0)(0))
        Assert.Equal("004", Escoge(New frmPdp_ConsultaGrupos, "004", Function() modClaveGpo))

        Alta(New frmPdp_AltaSel2, "002", "OpeSel_Des", "VEGETARIANO")
        Assert.Equal("VEGETARIANO", Consulta("SELECT aDes FROM vwSel WHERE aCve = '002'").Rows(0)(0))
        Assert.Equal("002", Escoge(New frmPdp_ConsultaSelecciones, "002", Function() modClaveSel))

        Alta(New frmPdp_AltaIva, "7", "OpeIva_Tasa", "8")
        Assert.Equal(8D, CDec(Consulta("SELECT OpeIva_Tasa FROM OpeIva WHERE OpeIva_Clave = '7'").Rows(0)(0)))
        Assert.Equal("7", Escoge(New frmPdp_ConsultarIvas, "7", Function() modClaveIva))

        Alta(New frmPdp_AltaIeps, "3", "OpeIesp_Tasa", "26.5")
        Assert.Equal(26.5D, CDec(Consulta("SELECT OpeIesp_Tasa FROM OpeIesp WHERE OpeIesp_Cve = '03'").Rows(0)(0)))
        Assert.Equal("03", Escoge(New frmPdp_ConsultarIeps, "03", Function() mCveIesp))

        Alta(New frmPdp_AltaClientes, "CL001", "OpeCli_Nom", "HOTEL CENTRO", "OpeCli_Rfc", "HCE010101AAA",
             "OpeCli_Dom", "AV HIDALGO 5", "OpeCli_Ciu", "C01", "OpeCli_Cta", "1105-01")
        Dim cli = Consulta("SELECT * FROM OpeCli WHERE OpeCli_Cve = 'CL001'").Rows(0)
        Assert.Equal("HOTEL CENTRO", cli("OpeCli_Nom"))
        Assert.Equal("AV HIDALGO 5", cli("OpeCli_Dom"))
        Assert.Equal("C01", cli("OpeCli_Ciu"))
        Assert.Equal("1105-01", cli("OpeCli_Cta"))
        Assert.Equal("CL001", Escoge(New frmPdp_ConsultaClientes, "CL001", Function() modClaveCli))
    End Sub
End Class
