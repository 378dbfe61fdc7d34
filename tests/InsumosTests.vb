' The input screens: raw material (frmPdp_AltaInsMp, type 1), labour (frmPdp_AltaInsMo, type 2) and
' equipment (frmPdp_AltaInsEq, type 3), as the recipe and basic screens open them.
Public Class InsumosTests
    ''' <summary>
    ''' Runs Prepara, writes two blank JPEG files into a temp folder set as modPathInsumos, and
    ''' rewrites groups 101 and 102, selections 002 and 003 and IEPS 08. Databases are named once
    ''' per run, so every test in a run shares them; each seeded row is deleted before it is
    ''' inserted, which keeps a second Siembra from hitting duplicate keys.
    ''' </summary>
    Private Shared Sub Siembra()
        Prepara()
        modPathInsumos = IO.Path.Combine(IO.Path.GetTempPath(), "nz-insumos")
        IO.Directory.CreateDirectory(modPathInsumos)
        For Each strImg As String In {"jitomate.jpg", "cebolla.jpg"}
            Using bmp As New Bitmap(40, 30)
                bmp.Save(IO.Path.Combine(modPathInsumos, strImg), Imaging.ImageFormat.Jpeg)
            End Using
        Next
        Ejecuta("DELETE OpeGpo WHERE OpeGpo_Clave IN ('101', '102')")
        Ejecuta("INSERT INTO OpeGpo VALUES ('101', 'VERDURAS')")
        Ejecuta("INSERT INTO OpeGpo VALUES ('102', 'SERVICIOS')")
        Ejecuta("DELETE OpeSel WHERE OpeSel_Clave IN ('002', '003')")
        Ejecuta("INSERT INTO OpeSel VALUES ('002', 'ORGANICO')")
        Ejecuta("INSERT INTO OpeSel VALUES ('003', 'LOCAL')")
        Ejecuta("DELETE OpeIesp WHERE OpeIesp_Cve = '08'")
        Ejecuta("INSERT INTO OpeIesp VALUES ('08', 8)")
    End Sub

    ''' <summary>An input as the screens save it, with its period rows.</summary>
    Private Shared Sub Inserta(ByVal strCve As String, ByVal strDes As String, ByVal strUpc As String, ByVal strImg As String)
        ' Deletes the key's OpeIns, OpeIfi, OpeCif and OpeCdx rows. It then inserts the key as a
        ' type '1' input in group 101, with OpeIns_Pco 500, OpeIns_Pan 10, OpeIns_Fco 50, IVA '0'
        ' and IEPS '08'. It adds one OpeIfi row and one OpeCif row, each keyed '001' plus the key,
        ' for warehouse 001.
        Ejecuta("DELETE OpeIns WHERE OpeIns_Cve = '" & strCve & "'")
        Ejecuta("DELETE OpeIfi WHERE OpeIfi_Ins = '" & strCve & "'")
        Ejecuta("DELETE OpeCif WHERE OpeCif_Ins = '" & strCve & "'")
        Ejecuta("DELETE OpeCdx WHERE OpeCdx_Ins = '" & strCve & "'")
        Ejecuta("INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Uan, OpeIns_Pco, OpeIns_Pan, OpeIns_Fco, OpeIns_Fec, " &
                "OpeIns_Tip, OpeIns_Img, OpeIns_Upc, OpeIns_Gpo, OpeIns_Sel, OpeIns_Iva, OpeIns_Tca, OpeIns_Iesp) VALUES ('" & strCve & "', '" &
                strDes & "', 'BULTO', 'KG', 500, 10, 50, '20260105', '1', '" & strImg & "', '" & strUpc & "', '101', '001" & StrDup(97, "0") & "', '0', 1, '08')")
        Ejecuta("INSERT INTO OpeIfi (OpeIfi_Cve, OpeIfi_Alm, OpeIfi_Ins) VALUES ('001" & strCve & "', '001', '" & strCve & "')")
        Ejecuta("INSERT INTO OpeCif (OpeCif_Cve, OpeCif_Alm, OpeCif_Ins) VALUES ('001" & strCve & "', '001', '" & strCve & "')")
    End Sub

    ''' <summary>
    ''' Shows the form through Responde and asserts that no modal window came up, so a Load that
    ''' reports an error fails here and not in a later step. The New constraint lets any screen type
    ''' be built.
    ''' </summary>
    Private Shared Function Abre(Of T As {Form, New})() As T
        Dim frm As New T
        Assert.Empty(Responde(Sub() frm.Show()))
        Return frm
    End Function

    Private Shared Function Ins(ByVal strCve As String) As DataRow
        Dim tabla = Consulta("SELECT * FROM OpeIns WHERE OpeIns_Cve = '" & strCve & "'")
        ' Returns Nothing when no row has the key, which the delete tests assert with Assert.Null.
        Return If(tabla.Rows.Count = 0, Nothing, tabla.Rows(0))
    End Function

    Private Shared Function Cuenta(ByVal strSql As String) As Integer
        ' Reads the first column of the first row; every query passed here is a COUNT(*), which
        ' returns exactly one row.
        Return CInt(Consulta(strSql).Rows(0)(0))
    End Function

    Private Shared Function Bitacora(ByVal strCve As String) As DataTable
        ' The log lives in the security database, not the operations one. Rows are matched by the
        ' key anywhere in the action text and ordered by date, so Rows(0) is the earliest entry
        ' for that key.
        Return Consulta("SELECT * FROM SegBitacora WHERE SegBitacora_Act LIKE '%" & strCve & "%' ORDER BY SegBitacora_Fec", modstrCnnBDSEG)
    End Function

    ''' <summary>Double-clicks the row of a catalogue lookup whose key is given.</summary>
    Private Shared Function Elige(ByVal strCve As String) As Action(Of Form)
        Return Sub(f)
                   Dim frmCat = CType(f, frmPdp_ConsultaCatalogo)
                   ' Fila gives the row's position in the DataView the lookup binds as DataSource.
                   ' The double-click then returns that row to the calling screen, as a user's
                   ' pick would.
                   frmCat.grdCat.CurrentRowIndex = Fila(CType(frmCat.grdCat.DataSource, DataView), strCve)
                   Evento(frmCat.grdCat, "OnDoubleClick")
               End Sub
    End Function

    Private Shared Sub Tecla(ByVal ctl As Control, ByVal k As Keys, Optional ByVal strEvento As String = "OnKeyDown")
        ' Raises the protected key handler directly with the given key; KeyDown is the default,
        ' and the Escape test passes OnKeyUp.
        GetType(Control).GetMethod(strEvento, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, New Object() {New KeyEventArgs(k)})
    End Sub

    <Fact>
    Public Sub A_new_raw_material_is_saved_with_its_period_rows_and_logged()
        Siembra()
        Dim frm = Abre(Of frmPdp_AltaInsMp)()
        Try
            ' Save starts disabled. Typing a key disables txtIns, and the five digits typed are
            ' saved behind the type digit, so '00101' becomes key '100101' for raw material.
            Assert.False(frm.GuardarToolStripButton.Enabled)
            frm.txtIns.Text = "00101"
            Assert.False(frm.txtIns.Enabled)
            frm.cmbTip.SelectedIndex = 2
            frm.txtDes.Text = "JITOMATE BOLA"
            frm.txtUco.Text = "CAJA"
            frm.txtUan.Text = "KG"
            frm.txtPco.Text = "240"
            frm.txtFco.Text = "20"
            frm.txtIva.Text = "1"
            frm.txtIesp.Text = "8"
            ' Enter resolves IEPS '8' to the table row '08' seeded by Siembra, which shows rate
            ' 8.00 and saves '08'.
            Tecla(frm.txtIesp, Keys.Enter)
            Assert.Equal("8.00", frm.lblIesp.Text)
            frm.txtGpo.Text = "101"
            frm.txtUpc.Text = "7501000000101"
            ' CheckBox2 alone gives the selection string '01' plus 98 zeros: 100 characters with
            ' only the second one set.
            frm.CheckBox2.Checked = True
            frm.cmbIns.SelectedItem = "jitomate.jpg"
            ' The image list holds exactly the two files Siembra wrote, and choosing one loads it
            ' into picIns.
            Assert.Equal(2, frm.cmbIns.Items.Count)
            Assert.NotNull(frm.picIns.Image)
            ' A successful save opens no window and re-enables txtIns for the next key.
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
            Assert.True(frm.txtIns.Enabled)
        Finally
            frm.Dispose()
        End Try
        Dim row = Ins("100101")
        Assert.Equal("JITOMATE BOLA", CStr(row("OpeIns_Des")).Trim)
        Assert.Equal("CAJA", CStr(row("OpeIns_Uco")).Trim)
        Assert.Equal("KG", CStr(row("OpeIns_Uan")).Trim)
        Assert.Equal(240D, CDec(row("OpeIns_Pco")))
        ' OpeIns_Pan is derived from the other two prices: 240 divided by the factor 20 gives 12.
        Assert.Equal(12D, CDec(row("OpeIns_Pan")))
        Assert.Equal(20D, CDec(row("OpeIns_Fco")))
        Assert.Equal("2", CStr(row("OpeIns_Tip")))
        Assert.Equal("jitomate.jpg", CStr(row("OpeIns_Img")).Trim)
        Assert.Equal("7501000000101", CStr(row("OpeIns_Upc")))
        Assert.Equal("101", CStr(row("OpeIns_Gpo")))
        Assert.Equal("01" & StrDup(98, "0"), CStr(row("OpeIns_Sel")))
        Assert.Equal("1", CStr(row("OpeIns_Iva")))
        Assert.Equal("08", CStr(row("OpeIns_Iesp")))
        ' A new input gets 100 OpeIfi rows and 100 OpeCif rows.
        Assert.Equal(100, Cuenta("SELECT COUNT(*) FROM OpeIfi WHERE OpeIfi_Ins = '100101'"))
        Assert.Equal(100, Cuenta("SELECT COUNT(*) FROM OpeCif WHERE OpeCif_Ins = '100101'"))
        Dim log = Bitacora("100101")
        ' The log marks a new input 'A', an edit 'M' and a deletion 'B', and its action text names
        ' the kind of input.
        Assert.Equal("A", log.Rows(0)("SegBitacora_Tip"))
        Assert.Contains("Insumo materia prima", CStr(log.Rows(0)("SegBitacora_Act")))
    End Sub

    <Fact>
    Public Sub Typing_a_key_loads_the_input_and_a_change_is_saved_and_logged()
        Siembra()
        Inserta("100201", "CEBOLLA BLANCA", "7501000000201", "cebolla.jpg")
        Dim frm = Abre(Of frmPdp_AltaInsMp)()
        Try
            ' Typing '201' and pressing Enter pads the key to '00201' and loads input 100201, with
            ' its group and rate labels and its selections.
            frm.txtIns.Text = "201"
            Tecla(frm.txtIns, Keys.Enter)
            Assert.Equal("00201", frm.txtIns.Text)
            Assert.Equal("CEBOLLA BLANCA", frm.txtDes.Text)
            Assert.Equal("500.0000", frm.txtPco.Text)
            Assert.Equal("VERDURAS", frm.lblGpo.Text)
            Assert.Equal("16.00", frm.lblIva.Text)
            Assert.Equal("8.00", frm.lblIesp.Text)
            Assert.True(frm.CheckBox3.Checked)
            Assert.Equal("cebolla.jpg", frm.cmbIns.Text)
            frm.txtDes.Text = "CEBOLLA MORADA"
            frm.txtPco.Text = "600"
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
        Finally
            frm.Dispose()
        End Try
        Dim row = Ins("100201")
        Assert.Equal("CEBOLLA MORADA", CStr(row("OpeIns_Des")).Trim)
        Assert.Equal(600D, CDec(row("OpeIns_Pco")))
        ' Inserta left the factor at 50, so the new price 600 gives OpeIns_Pan 600 / 50 = 12.
        Assert.Equal(12D, CDec(row("OpeIns_Pan")))
        ' The edit keeps the single OpeIfi row Inserta wrote instead of writing 100.
        Assert.Equal(1, Cuenta("SELECT COUNT(*) FROM OpeIfi WHERE OpeIfi_Ins = '100201'"))
        Assert.Equal("M", Bitacora("100201").Rows(0)("SegBitacora_Tip"))
    End Sub

    <Fact>
    Public Sub The_lookup_finds_an_input_for_the_screen()
        Siembra()
        Inserta("100301", "AJO", "7501000000301", "")
        Dim frm = Abre(Of frmPdp_AltaInsMp)()
        Try
            ' The lookup filters as txtNombre changes, here by UPC, down to exactly one row.
            ' Double-clicking that row sends the key back and the screen loads it, so the lookup
            ' is the only window recorded.
            Dim textos = Responde(Sub() frm.ConsulotarToolStripButton.PerformClick(),
                                  Sub(f)
                                      Dim frmIns = CType(f, frmPdp_ConsultaInsumos)
                                      frmIns.txtNombre.Text = "7501000000301"   ' its UPC
                                      Dim davIns = CType(frmIns.grdIns.DataSource, DataView)
                                      Assert.Equal(1, davIns.Count)
                                      frmIns.grdIns.CurrentRowIndex = 0
                                      Evento(frmIns.grdIns, "OnDoubleClick")
                                  End Sub)
            Assert.Single(textos)
            ' The key comes back without its type digit: 100301 shows as '00301'.
            Assert.Equal("00301", frm.txtIns.Text)
            Assert.Equal("AJO", frm.txtDes.Text)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Deleting_an_input_removes_its_rows_and_logs_it()
        Siembra()
        Inserta("100401", "PAPA", "7501000000401", "")
        Dim frm = Abre(Of frmPdp_AltaInsMp)()
        Try
            frm.txtIns.Text = "00401"
            ' CortarToolStripButton deletes. The confirmation is the only window and is answered
            ' Yes, after which the key box is cleared.
            Dim textos = Responde(Sub() frm.CortarToolStripButton.PerformClick(), Boton("Yes"))
            Assert.Equal({"Confirmar!: Desea borrar el registro?"}, textos)
            Assert.Equal("", frm.txtIns.Text)
        Finally
            frm.Dispose()
        End Try
        ' The input and its OpeIfi and OpeCif rows are gone, and the deletion is logged as 'B'.
        Assert.Null(Ins("100401"))
        Assert.Equal(0, Cuenta("SELECT COUNT(*) FROM OpeIfi WHERE OpeIfi_Ins = '100401'"))
        Assert.Equal(0, Cuenta("SELECT COUNT(*) FROM OpeCif WHERE OpeCif_Ins = '100401'"))
        Assert.Equal("B", Bitacora("100401").Rows(0)("SegBitacora_Tip"))
    End Sub

    <Fact>
    Public Sub An_input_used_in_a_recipe_is_not_deleted()
        Siembra()
        Inserta("100501", "SAL", "7501000000501", "")
        ' One cardex row naming the input is enough to block its deletion.
        Ejecuta("INSERT INTO OpeCdx (OpeCdx_Cve, OpeCdx_Ins, OpeCdx_Vol) VALUES ('509501', '100501', 1)")
        Dim frm = Abre(Of frmPdp_AltaInsMp)()
        Try
            frm.txtIns.Text = "00501"
            ' No answers are given: the refusal is the only window and no confirmation comes
            ' before it. The input stays and nothing is logged.
            Dim textos = Responde(Sub() frm.CortarToolStripButton.PerformClick())
            Assert.Single(textos)
            Assert.StartsWith("Baja no permitida...: No se permite la baja de este insumo", textos(0))
        Finally
            frm.Dispose()
        End Try
        Assert.NotNull(Ins("100501"))
        Assert.Empty(Bitacora("100501").Rows)
    End Sub

    <Fact>
    Public Sub Vat_ieps_group_and_selections_come_from_their_lookups()
        Siembra()
        Dim frm = Abre(Of frmPdp_AltaInsMp)()
        Try
            frm.txtIns.Text = "00601"
            ' Each lookup menu opens the catalogue lookup, and Elige double-clicks the wanted key;
            ' the key fills its box and the rate or name fills its label.
            Responde(Sub() frm.mnuConIva.PerformClick(), Elige("1"))
            Assert.Equal("1", frm.txtIva.Text)
            Assert.Equal("11.00", frm.lblIva.Text)
            Responde(Sub() frm.ConsultarTablaDeIespToolStripMenuItem.PerformClick(), Elige("08"))
            Assert.Equal("08", frm.txtIesp.Text)
            Assert.Equal("8.00", frm.lblIesp.Text)
            Responde(Sub() frm.cmnuGpo.PerformClick(), Elige("102"))
            Assert.Equal("102", frm.txtGpo.Text)
            Assert.Equal("SERVICIOS", frm.lblGpo.Text)
            frm.txtDes.Text = "AGUA"
            ' The selection screen labels the input with its full key (type digit included), two
            ' spaces and the description. Double-clicking 002 and 003 marks them and its save
            ' returns them, which shows as CheckBox2 and CheckBox3 checked and CheckBox1 not.
            Responde(Sub() frm.SelecciónSkusToolStripButton.PerformClick(),
                     Sub(f)
                         Dim frmSel = CType(f, frmPdp_AsignarSel)
                         Assert.Equal("100601  AGUA", frmSel.lblIns.Text)
                         For Each strSel As String In {"002", "003"}
                             frmSel.grdSel.CurrentRowIndex = Fila(CType(frmSel.grdSel.DataSource, DataView), strSel)
                             Evento(frmSel.grdSel, "OnDoubleClick")
                         Next
                         frmSel.GuardarToolStripButton.PerformClick()
                     End Sub)
            Assert.False(frm.CheckBox1.Checked)
            Assert.True(frm.CheckBox2.Checked)
            Assert.True(frm.CheckBox3.Checked)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Clicking_the_picture_shows_it_enlarged()
        Siembra()
        Inserta("100701", "LIMON", "7501000000701", "cebolla.jpg")
        Dim frm = Abre(Of frmPdp_AltaInsMp)()
        Try
            frm.txtIns.Text = "00701"
            Dim imgGrande As Image = Nothing
            ' Evento's default OnClick on the picture opens MaxImg modally, and its picture must
            ' be the same Image object as the small one.
            Dim textos = Responde(Sub() Evento(frm.picIns),
                                  Sub(f)
                                      imgGrande = CType(f, frmPdp_MaxImg).picImg.Image
                                      f.Close()
                                  End Sub)
            Assert.Single(textos)
            Assert.Same(frm.picIns.Image, imgGrande)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub A_upc_already_used_or_an_empty_description_is_refused_and_escape_drops_the_edit()
        Siembra()
        Inserta("100801", "NARANJA", "7501000000801", "")
        Dim frm = Abre(Of frmPdp_AltaInsMp)()
        Try
            frm.txtIns.Text = "00802"
            frm.cmbTip.SelectedIndex = 1
            frm.txtUco.Text = "CAJA"
            frm.txtUan.Text = "KG"
            frm.txtIva.Text = "0"
            frm.txtUpc.Text = "7501000000801"
            ' Validation reports through ErrorProv, not a message box. First it flags the empty
            ' description; once that is filled, it flags the UPC already used by 100801. The key
            ' stays in its box throughout.
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
            Assert.Equal("Este campo requiere información", frm.ErrorProv.GetError(frm.txtDes))
            frm.txtDes.Text = "MANDARINA"
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
            Assert.Equal("Ya existe este Upc / Sku", frm.ErrorProv.GetError(frm.txtUpc))
            Assert.Equal("00802", frm.txtIns.Text)
            ' Releasing Escape on the description drops the edit and clears and re-enables the key
            ' box; nothing is saved.
            Tecla(frm.txtDes, Keys.Escape, "OnKeyUp")
            Assert.Equal("", frm.txtIns.Text)
            Assert.True(frm.txtIns.Enabled)
        Finally
            frm.Dispose()
        End Try
        Assert.Null(Ins("100802"))
    End Sub

    <Fact>
    Public Sub Unknown_group_vat_and_base_input_are_flagged()
        Siembra()
        ' This is Prepara's 250 zeros with a '1' at character 111 instead, and with it the screen
        ' shows the base-input frame.
        modVecCom = StrDup(110, "0") & "1" & StrDup(139, "0")
        Dim frm = Abre(Of frmPdp_AltaInsMp)()
        Try
            Assert.True(frm.fraInsBas.Visible)
            frm.txtIns.Text = "00901"
            ' Each unknown key is flagged as soon as the text is set, without Enter; an unknown
            ' base input is also cleared from its box.
            frm.txtGpo.Text = "999"
            Assert.Equal("No existe el grupo", frm.ErrorProv.GetError(frm.txtGpo))
            frm.txtIva.Text = "9"
            Assert.Equal("No existe la tabla de iva", frm.ErrorProv.GetError(frm.txtIva))
            frm.txtInsBas.Text = "199999"
            Assert.Equal("No existe el insumo base", frm.ErrorProv.GetError(frm.txtInsBas))
            Assert.Equal("", frm.txtInsBas.Text)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Labour_takes_the_first_free_key_and_needs_no_vat()
        Siembra()
        Inserta("200001", "COCINERO", "", "")
        Ejecuta("DELETE OpeIns WHERE OpeIns_Cve = '200002'")
        Dim frm = Abre(Of frmPdp_AltaInsMo)()
        Try
            ' Labour hides the IVA box and saves OpeIns_Iva '0'; price 80 with factor 1 gives
            ' OpeIns_Pan 80.
            Assert.False(frm.txtIva.Visible)
            ' With 200001 present and 200002 deleted, the first free labour key is '00002'.
            frm.mnuAsigIns.PerformClick()
            Assert.Equal("00002", frm.txtIns.Text)
            frm.txtDes.Text = "AYUDANTE"
            frm.txtUco.Text = "HORA"
            frm.txtUan.Text = "HORA"
            frm.txtPco.Text = "80"
            frm.txtFco.Text = "1"
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
        Finally
            frm.Dispose()
        End Try
        Dim row = Ins("200002")
        Assert.Equal("AYUDANTE", CStr(row("OpeIns_Des")).Trim)
        Assert.Equal(80D, CDec(row("OpeIns_Pan")))
        Assert.Equal("0", CStr(row("OpeIns_Iva")))
        ' Only OpeCif is checked for labour, where a new labour input gets 100 rows.
        Assert.Equal(100, Cuenta("SELECT COUNT(*) FROM OpeCif WHERE OpeCif_Ins = '200002'"))
        Assert.Contains("Alta: Insumo mano de obra", CStr(Bitacora("200002").Rows(0)("SegBitacora_Act")))
    End Sub

    <Fact>
    Public Sub Equipment_is_saved_under_type_3_and_logged_as_equipment()
        Siembra()
        Ejecuta("DELETE OpeIns WHERE OpeIns_Cve = '300101'")
        Dim frm = Abre(Of frmPdp_AltaInsEq)()
        Try
            frm.txtIns.Text = "00101"
            ' With type index 4 and the UPC left empty, the UPC is saved as the full key '300101',
            ' and price 1000 over factor 500 gives OpeIns_Pan 2.
            frm.cmbTip.SelectedIndex = 4
            frm.txtDes.Text = "HORNO DE CONVECCION"
            frm.txtUco.Text = "PIEZA"
            frm.txtUan.Text = "HORA"
            frm.txtPco.Text = "1000"
            frm.txtFco.Text = "500"
            frm.txtIva.Text = "0"
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
        Finally
            frm.Dispose()
        End Try
        Dim row = Ins("300101")
        Assert.Equal("HORNO DE CONVECCION", CStr(row("OpeIns_Des")).Trim)
        Assert.Equal(2D, CDec(row("OpeIns_Pan")))
        Assert.Equal("300101", CStr(row("OpeIns_Upc")))
        Assert.Equal(100, Cuenta("SELECT COUNT(*) FROM OpeIfi WHERE OpeIfi_Ins = '300101'"))
        Assert.Contains("Alta: Insumo equipo", CStr(Bitacora("300101").Rows(0)("SegBitacora_Act")))
    End Sub
End Class
