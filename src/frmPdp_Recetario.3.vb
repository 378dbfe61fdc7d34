Namespace NormeZa
''' <summary>
''' Analysing recipes: the list with its costs and the filters of frmPdp_ConsultarRecetas, the lines
''' of the current recipe and of the basic clicked among them with their pictures, the pick handed
''' back in modClaveRec, printing one or all recipes and creating them in the point of sale.
''' </summary>
Partial Public Class frmPdp_Recetario
    ''' <summary>
    ''' Results of the last group and selection lookups made in txtGpo_KeyDown and txtSel_KeyDown.
    ''' </summary>
    Dim bolExisteGpo, bolExisteSel As Boolean

    Private Sub frmPdp_Recetario_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both are emptied so that closing the form without a pick hands back an empty
        ' modClaveRec, and so that mnuBas_Click sees an empty modClaveBas unless the basics picker
        ' sets one.
        modClaveBas = ""
        modClaveRec = ""

        ' The order matters. The type combo must have its items before Inicializar_filtros selects
        ' index 5, and Exhibe_grid must load the recipes before Calcular_CostoRecetas writes the
        ' cost columns that the percentage filter reads.
        Cargar_CmbTip()
        Carga_Combo()
        Inicializar_filtros()
        Exhibe_grid()
        Calcular_CostoRecetas()
        Procesa_grid()

        ToolTip1.SetToolTip(grdIns, "Doble click en registro para insertar" & vbCr & "Click en columna para ordenar")
        modStrSort = ""

        'Desahabilitar agregar para reportes
        If modStaRep = 1 Then
            Me.InsertarToolStripButton.Enabled = False
        End If

        Call Autoriza_MenuContext()

        Dim rf As New claseResizeForm
        rf.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdIns
        rf.ResizeGrid()
        Me.CenterToScreen()

        Dim cla_LogoSierra As New claseLogoSierra
        cla_LogoSierra.clase_ExhibeLogo()
        Try
            Me.PicLogo.Image = cla_LogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = cla_LogoSierra.clase_icon
        Catch ex As Exception
        End Try

        ' Set last so that grid selection events raised while the form loads do not load a
        ' recipe's lines.
        bolLoad = True
        Me.txtNombre.Focus()
    End Sub

    Private Sub Autoriza_MenuContext()
        ' Position 25 of modOpciones enables the insumos menu and position 29 enables every other
        ' entry; with "1" at 25 and "0" at 29, only mnuIns is enabled.
        ctrlMenu(1) = mnuIns
        ctrlMenu(2) = mnuBas
        For intJ = 1 To intMaxOpc
            If intJ = 1 Then intAut = 25 Else intAut = 29
            ctrlMenu(intJ).Enabled = (Mid(modOpciones, intAut, 1) = "1")
        Next
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged, _
            cmbSigno.SelectedIndexChanged, cmbPorCto.SelectedIndexChanged, cmbTip.SelectedIndexChanged
        ' Any change of name, sign, percentage or recipe type reapplies the whole filter at once.
        Call Procesa_grid()
    End Sub

    Private Sub txtTip_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTip.TextChanged
        If txtTip.Text <> "" Then
            ' Only types 0 to 4 are accepted, and a valid digit moves straight on to the code box.
            Select Case Val(txtTip.Text)
                Case 0, 1, 2, 3, 4
                    ErrorProv.SetError(txtTip, "")
                    txtIns.Focus()
                Case Else
                    Beep()
                    ErrorProv.SetError(txtTip, "Solo se permite tipo 0,1,2,3 y 4")
                    txtTip.Focus()
            End Select
        End If
    End Sub

    Private Sub txtTip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTip.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtIns.Focus()
        End If
    End Sub

    Private Sub txtTip_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTip.KeyPress, _
            txtIns.KeyPress, txtGpo.KeyPress, txtSel.KeyPress
        ' Enter, Tab and Esc are swallowed (moving on is done in KeyDown); only digits and control
        ' keys reach the box.
        If e.KeyChar = ControlChars.Cr Or e.KeyChar = ControlChars.Tab Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtIns_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIns.TextChanged
        If Len(txtIns.Text) = txtIns.MaxLength Then
            ' The lookup runs only once the code box is full. The key is the type digit followed
            ' by the code, so type 1 and 00023 give 100023.
            strClaveIns = txtTip.Text & txtIns.Text
            Call Leer_Ins()
            If bolExisteIns = True Then
                Call Proceso_Filtrar()
                ErrorProv.SetError(txtIns, "")
                txtGpo.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtIns, "No existe el insumo")
                txtIns.Focus()
            End If
        End If
    End Sub

    Private Sub txtIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtIns.Text) <> txtIns.MaxLength Then
                ' Left-pads the code with zeros to five digits, so 23 becomes 00023. The new text
                ' raises TextChanged, which runs the lookup once the length matches MaxLength.
                txtIns.Text = StrDup(5 - (Len(txtIns.Text)), "0") & txtIns.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter pads the group to three digits and checks it in OpeGpo before filtering; Enter on an
    ''' empty box drops the group filter.
    ''' </summary>
    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) <> 0 Then
                txtGpo.Text = StrDup(3 - (Len(txtGpo.Text)), "0") & txtGpo.Text
                bolExisteGpo = Existe("SELECT OpeGpo_Clave FROM OpeGpo WHERE OpeGpo_Clave = @Cve", txtGpo.Text)
                If bolExisteGpo = False Then
                    Beep()
                    ErrorProv.SetError(txtGpo, "No existe el grupo")
                    txtGpo.Focus()
                    Exit Sub
                End If
            End If
            ' Reached both for a valid group and for an empty box; Ejecuta_Proceso adds the group
            ' filter only when the box has text.
            ErrorProv.SetError(txtGpo, "")
            Call Procesa_grid()
            txtSel.Focus()
        End If
    End Sub

    Private Sub txtSel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSel.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtSel.Text) <> 0 Then
                ' Pads to three digits, so 5 becomes 005. The number also picks the character of
                ' aSel that Ejecuta_Proceso tests.
                txtSel.Text = StrDup(3 - (Len(txtSel.Text)), "0") & txtSel.Text
                bolExisteSel = Existe("SELECT OpeSel_Clave FROM OpeSel WHERE OpeSel_Clave = @Cve", txtSel.Text)
                If bolExisteSel = False Then
                    Beep()
                    ErrorProv.SetError(txtSel, "No existe la selección")
                    txtSel.Focus()
                    Exit Sub
                End If
            End If
            ErrorProv.SetError(txtSel, "")
            Call Procesa_grid()
            txtNombre.Focus()
        End If
    End Sub

    Private Sub mnuGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGpo.Click
        Dim frmPdp_ConsultaGrupos As New frmPdp_ConsultaGrupos
        frmPdp_ConsultaGrupos.ShowDialog()
        frmPdp_ConsultaGrupos.Dispose()
        ' An empty modClaveGpo leaves the group box unchanged. A picked key is used without the
        ' OpeGpo check that Enter performs.
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
            Call Procesa_grid()
            txtSel.Focus()
        End If
    End Sub

    Private Sub mnuSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSel.Click
        modAc = 0
        Dim frmPdp_ConsultaSelecciones As New frmPdp_ConsultaSelecciones
        frmPdp_ConsultaSelecciones.ShowDialog()
        frmPdp_ConsultaSelecciones.Dispose()
        If modClaveSel = "" Then
            txtSel.Focus()
        Else
            txtSel.Text = modClaveSel
            Call Procesa_grid()
            txtNombre.Focus()
        End If
    End Sub

    Private Sub mnuIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIns.Click
        modTip = 1
        modTipIns = 0
        Dim frmPdp_ConsultaInsumos As New frmPdp_ConsultaInsumos
        frmPdp_ConsultaInsumos.ShowDialog()
        frmPdp_ConsultaInsumos.Dispose()
        If modClaveIns = "" Then
            txtIns.Focus()
        Else
            ' The picked key splits into its first character as the type and the rest as the code,
            ' so 100023 gives 1 and 00023. Setting the boxes raises their TextChanged handlers;
            ' the lookup and filtering then run here on the whole key.
            txtTip.Text = Mid(modClaveIns, 1, 1)
            txtIns.Text = Mid(modClaveIns, 2)
            strClaveIns = modClaveIns
            Call Leer_Ins()
            Call Proceso_Filtrar()
            txtGpo.Focus()
        End If
    End Sub

    Private Sub mnuBas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBas.Click
        modTip = 1
        Dim frmPdp_ConsultarBasicos As New frmPdp_ConsultarBasicos
        frmPdp_ConsultarBasicos.ShowDialog()
        frmPdp_ConsultarBasicos.Dispose()
        If modClaveBas = "" Then
            txtIns.Focus()
        Else
            ' Same split as for insumos; a basic's key starts with 4, so Leer_Ins looks it up in
            ' OpeBas.
            txtTip.Text = Mid(modClaveBas, 1, 1)
            txtIns.Text = Mid(modClaveBas, 2)
            strClaveIns = modClaveBas
            Call Leer_Ins()
            Call Proceso_Filtrar()
            txtGpo.Focus()
        End If
    End Sub

    ''' <summary>Marks aFil = "1" on the recipes that use strClaveIns directly or in one of their basics.</summary>
    Private Sub Proceso_Filtrar()
        Cursor.Current = Cursors.WaitCursor
        strCveIns = txtTip.Text & txtIns.Text
        Dim lstRec As New List(Of String)
        Using cnn As New SqlConnection(modstrcnnBDOpe)
            ' Matches recipes that list the key directly, and recipes that list an item whose own
            ' lines in OpeCdx contain the key. For example, if basic 400005 uses insumo 100023 and
            ' a recipe uses 400005, that recipe is marked. Items nested deeper than one level are
            ' not reached.
            cmdIns = New SqlCommand("SELECT OpeCdx_Cve FROM OpeCdx WHERE OpeCdx_Ins = @Ins OR OpeCdx_Ins IN " & _
                "(SELECT OpeCdx_Cve FROM OpeCdx WHERE OpeCdx_Ins = @Ins)", cnn)
            cmdIns.Parameters.AddWithValue("@Ins", strClaveIns)
            cnn.Open()
            darIns = cmdIns.ExecuteReader
            While darIns.Read()
                lstRec.Add(darIns.GetString(0).Trim)
            End While
            darIns.Close()
        End Using
        ' Every row is rewritten to "1" or "0", so the marks of a previous insumo are replaced;
        ' keys are compared trimmed.
        For Each dr1 In datRec.Rows
            dr1("aFil") = IIf(lstRec.Contains(CStr(dr1("aCve")).Trim), "1", "0")
        Next
        Call Procesa_grid()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub grdIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdIns.Click, grdIns.CurrentCellChanged
        Try
            ' CurrentRowIndex indexes the filtered davRec bound to the grid, so it points at the
            ' row shown.
            If grdIns.CurrentRowIndex <> -1 And bolLoad Then
                grdIns.Select(grdIns.CurrentRowIndex)
                dr1 = davRec.Item(grdIns.CurrentRowIndex).Row
                strClaveRec = CStr(dr1("aCve")).Trim
                strNomRec = CStr(dr1("aDes")).Trim
                Call Exhibe_Cdx()
                ' Appending an empty string turns a null picture name into an empty one, which
                ' Exhibe_Imagen treats as no picture.
                strNomJpgRec = dr1("aImg") & ""
                Call Exhibe_Imagen(picRec, imgImagenRec, strNomJpgRec)
                ' The basic panel is cleared because the basic it showed belonged to the
                ' previously selected recipe.
                grdCdxBas.DataSource = Nothing
                Call Exhibe_Imagen(picBas, imgImagenBas, "")
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grdIns_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdIns.DoubleClick, InsertarToolStripButton.Click
        Try
            If grdIns.CurrentRowIndex <> -1 Then
                ' The trimmed key is handed back in modClaveRec and the form closes; with no
                ' current row nothing changes.
                modClaveRec = davRec.Item(grdIns.CurrentRowIndex).Item("aCve").ToString.Trim
                Me.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>A click on a basic among the recipe's lines shows the basic's own lines and picture.</summary>
    Private Sub grdCdx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        Try
            If grdCdx.CurrentRowIndex <> -1 Then
                grdCdx.Select(grdCdx.CurrentRowIndex)
                strClaveBas = CStr(davCdx.Item(grdCdx.CurrentRowIndex).Item("aIns")).Trim
                ' Only keys starting with 4 are basics; clicking any other line leaves the basic
                ' panel as it was.
                If Mid(strClaveBas, 1, 1) = "4" Then
                    strCdxBas = "SELECT * FROM vwCdx WHERE aCve = @Cve"
                    ' The basic's lines come from the same view as a recipe's, keyed by the
                    ' basic's code, and any basics among them are costed too.
                    dasCdxBas = Llena(strCdxBas, strClaveBas, "tblCdxBasico")
                    datCdxBas = dasCdxBas.Tables("tblCdxBasico")
                    Call Costea_Basicos(datCdxBas, "aDes", "aUni")
                    davCdxBas = datCdxBas.DefaultView
                    grdCdxBas.DataSource = davCdxBas
                    Dim dasImg As DataSet = Llena("SELECT OpeBas_Des, OpeBas_Img FROM OpeBas WHERE OpeBas_Cve = @Cve", strClaveBas, "tblBas")
                    ' Appending an empty string turns a null name or picture field into empty
                    ' text.
                    strNomBas = dasImg.Tables(0).Rows(0)(0) & ""
                    strNomJpgBas = dasImg.Tables(0).Rows(0)(1) & ""
                    Call Exhibe_Imagen(picBas, imgImagenBas, strNomJpgBas)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grdCdxBas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCdxBas.Click, grdCdxBas.DoubleClick
        If grdCdxBas.CurrentRowIndex <> -1 Then
            grdCdxBas.Select(grdCdxBas.CurrentRowIndex)
        End If
    End Sub

    Private Sub picRec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picRec.Click, picBas.Click
        modImagen = CType(sender, PictureBox).Image
        ' The enlarged view gets the clicked picture and the name of the recipe or basic it
        ' belongs to.
        modstrImagen = IIf(sender Is picRec, strNomRec, strNomBas)
        Dim frmLocal As New frmPdp_MaxImg
        frmLocal.ShowDialog()
        frmLocal.Dispose()
    End Sub

    Private Sub Exhibe_Imagen(ByVal pic As PictureBox, ByRef imgImagen As Image, ByVal strNomJpg As String)
        ' The box is cleared before the old image is disposed, so it never paints a disposed
        ' image. imgImagen is ByRef, so the caller's field holds the new image and the next call
        ' can dispose it.
        pic.Image = Nothing
        If Not IsNothing(imgImagen) Then
            imgImagen.Dispose()
            imgImagen = Nothing
        End If
        Try
            If strNomJpg.Trim <> "" Then
                ' The bytes are read into a memory stream, so the image does not keep the file
                ' open. A blank name or an unreadable file leaves the box empty.
                imgImagen = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(modPathRecetas & IO.Path.DirectorySeparatorChar & strNomJpg.Trim)))
                pic.Image = imgImagen
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Procesa_grid()
        Call Ejecuta_Proceso()
        ' The grid is unbound first and rebound only when rows remain, so an empty result shows an
        ' empty grid.
        grdIns.DataSource = Nothing
        If davRec.Count > 0 Then grdIns.DataSource = davRec
        lblRec.Text = davRec.Count.ToString()
    End Sub

    Private Sub Ejecuta_Proceso()
        ' The name matches anywhere in aDes, so "pan" gives (aDes LIKE '*pan*'). Single quotes are
        ' doubled so the text cannot end the literal.
        strFilNombre = "(aDes LIKE '*" & Replace(EscapaLike(txtNombre.Text), "'", "''") & "*')"
        strFilIns = "(aFil = '1')"
        strFilGpo = "(aGpo = " & PreparaStr(txtGpo.Text) & ")"
        ' Selection n tests the n-th character of aSel, so 005 gives SUBSTRING(aSel,5,1) = '1'.
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = '1')"
        ' The sign combo supplies the comparison operator, so > and 30 give (aPoc >'30').
        strFilPorCto = "(aPoc " & cmbSigno.Text & PreparaStr(cmbPorCto.Text) & ")"
        ' The selected position itself is the type code compared, so the third entry gives (aTip =
        ' '2'). Index 5 is treated as no type filter.
        strFilTipRec = "(aTip = " & PreparaStr(cmbTip.SelectedIndex.ToString) & ")"

        strFiltro = ""
        If txtNombre.Text <> "" Then Agrega_Filtro(strFilNombre)
        If txtGpo.Text <> "" Then Agrega_Filtro(strFilGpo)
        If txtSel.Text <> "" Then Agrega_Filtro(strFilSel)
        ' The aFil marks set by Proceso_Filtrar count only while an insumo key is set.
        If strClaveIns <> "" Then Agrega_Filtro(strFilIns)
        If cmbSigno.SelectedIndex > 0 Then Agrega_Filtro(strFilPorCto)
        If cmbTip.SelectedIndex <> 5 Then Agrega_Filtro(strFilTipRec)
        Try
            ' An expression the view rejects is ignored, which leaves the previous filter in
            ' force.
            davRec.RowFilter = strFiltro
        Catch ex As Exception
        End Try
        modStrFiltro = strFiltro
    End Sub

    Private Sub Agrega_Filtro(ByVal strFil As String)
        ' Joins the parts with AND, for example (aDes LIKE '*pan*') AND (aGpo = '007').
        If strFiltro = "" Then
            strFiltro = strFil
        Else
            strFiltro = strFiltro & " AND " & strFil
        End If
    End Sub

    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
        txtGpo.Text = ""
        txtSel.Text = ""
        txtTip.Text = ""
        txtIns.Text = ""
        ' Clearing the key drops the insumo filter. Index 5 of cmbTip means all types, and sign
        ' index 0 means no percentage filter.
        strClaveIns = ""
        strNomIns = ""
        strGpoSel = ""
        ErrorProv.SetError(txtIns, "")
        ErrorProv.SetError(txtGpo, "")
        ErrorProv.SetError(txtSel, "")
        cmbSigno.SelectedIndex = 0
        cmbPorCto.SelectedIndex = 0
        cmbTip.SelectedIndex = 5
        chkReceta.Checked = False
    End Sub

    Private Sub Cargar_CmbTip()
        dasTip = Llena("SELECT * FROM vwTipos ", Nothing, "tblTip")
        davTip = dasTip.Tables("tblTip").DefaultView
        cmbTip.Items.Clear()
        For Each drv As DataRowView In davTip
            cmbTip.Items.Add(drv("aDes"))
        Next
        cmbTip.Items.Add("Todos")
    End Sub

    Private Sub Carga_Combo()
        ' Entry i holds the text of i, from 0 to 99.
        For intI = 0 To 99
            cmbPorCto.Items.Add(intI.ToString())
        Next
    End Sub

    Private Sub Exhibe_grid()
        ' All recipes are loaded once, and all later filtering is done in memory on davRec, so
        ' database changes show only when the form is reopened.
        dasRec = Llena("SELECT * FROM vwRec ", Nothing, "grdIns")
        datRec = dasRec.Tables("grdIns")
        davRec = datRec.DefaultView
        grdIns.DataSource = davRec
        lblRec.Text = davRec.Count.ToString()
    End Sub

    ''' <summary>The current recipe's lines, its basics priced at their cost per unit of yield.</summary>
    Private Sub Exhibe_Cdx()
        strCdx = "SELECT * FROM vwCdx WHERE aCve = @Cve"
        dasCdx = Llena(strCdx, strClaveRec, "tblCdx")
        datCdx = dasCdx.Tables("tblCdx")
        Call Costea_Basicos(datCdx, "aDes", "aUni")
        davCdx = datCdx.DefaultView
        grdCdx.DataSource = davCdx
    End Sub

    ''' <summary>
    ''' Costs every recipe as frmPdp_ConsultarRecetas does: raw material (types 0, 1 and basics),
    ''' labour (2) and equipment (3) from the lines with their waste, supervision on labour,
    ''' tools and indirects from the parameters, and the unit cost as a percentage of the sale price.
    ''' </summary>
    Private Sub Calcular_CostoRecetas()
        ' All lines of all recipes are read and their basics costed once; the view is then
        ' filtered to one recipe at a time instead of querying each recipe.
        strCdxCtoUni = "SELECT * FROM vwCdx"
        dasCdxCtoUni = Llena(strCdxCtoUni, Nothing, "tblCdx")
        datCdxCtoUni = dasCdxCtoUni.Tables("tblCdx")
        Call Costea_Basicos(datCdxCtoUni, "aDes", "aUni")
        davCdxCtoUni = datCdxCtoUni.DefaultView
        For Each dr1 In datRec.Rows
            Try
                decCtoMap = 0
                decCtoMao = 0
                decCtoEqu = 0
                davCdxCtoUni.RowFilter = "aCve = " & PreparaStr(dr1("aCve"))
                For Each drv As DataRowView In davCdxCtoUni
                    Try
                        decPde = IIf(IsDBNull(drv("aPde")), 0, drv("aPde"))
                        ' Line cost is volume plus waste, times price: volume 2, waste 10% and
                        ' price 15 give 2 × 1.1 × 15 = 33. A line that fails to compute is
                        ' skipped.
                        decCto = (drv("aVol") * (1 + (decPde / 100))) * drv("aPan")
                        Select Case Val(Mid(drv("aIns"), 1, 1))
                            Case 0, 1, 4
                                decCtoMap += decCto
                            Case 2
                                decCtoMao += decCto
                            Case 3
                                decCtoEqu += decCto
                        End Select
                    Catch ex As Exception
                    End Try
                Next
                decPmi = IIf(IsDBNull(dr1("aPmi")), 0, dr1("aPmi"))
                ' A null sale price counts as 1 so that the percentage can still be computed.
                decPreVta = IIf(IsDBNull(dr1("aVen")), 1, dr1("aVen"))
                decPorCto1 = IIf(IsDBNull(dr1("aPc1")), 0, dr1("aPc1"))
                decPorCto2 = IIf(IsDBNull(dr1("aPc2")), 0, dr1("aPc2"))
                decCtoDir = decCtoMap + decCtoMao + decCtoEqu
                decManInt = decCtoMao * (decPmi / 100)
                decUsoHer = decCtoMao * (modDecUsoHer / 100)
                decCtoInd = decCtoMap * (modDecInd / 100)
                ' For example, raw 100, labour 40, equipment 10, supervision 10%, tools 5% and
                ' indirects 20% give 150 + 4 + 2 + 20 = 176.
                decCtoUni = decCtoDir + decManInt + decUsoHer + decCtoInd
                dr1("aCmp") = decCtoMap
                dr1("aCmo") = decCtoMao
                dr1("aCeq") = decCtoEqu
                dr1("aCdi") = decCtoDir
                dr1("aCmi") = decManInt
                dr1("aCuh") = decUsoHer
                dr1("aCin") = decCtoInd
                dr1("aCun") = decCtoUni
                ' With that cost and a sale price of 400, aPoc is 44. aVei adds tax to the price,
                ' so 400 with 16% gives 464.
                dr1("aPoc") = (decCtoUni / decPreVta) * 100
                dr1("aVei") = decPreVta * (1 + (modDecIva / 100))
                ' The price with tax at which the cost would be aPc1 percent of it: cost 176 at
                ' 35% gives 502.86, or 583.31 with 16% tax. A zero percentage gives 0.
                dr1("aVi1") = If(decPorCto1 = 0, 0D, ((decCtoUni * 100) / decPorCto1) * (1 + (modDecIva / 100)))
                dr1("aVi2") = If(decPorCto2 = 0, 0D, ((decCtoUni * 100) / decPorCto2) * (1 + (modDecIva / 100)))
            Catch ex As Exception
            End Try
        Next
        ' Cleared so the shared view is left unfiltered. A recipe whose computation fails keeps
        ' its previous cost columns.
        davCdxCtoUni.RowFilter = ""
    End Sub

    ''' <summary>
    ''' Gives each line that is a basic (key 4xxxxx) the basic's name and unit from OpeBas and, as its
    ''' price, the basic's cost divided by its yield factor (1 when none).
    ''' </summary>
    Private Sub Costea_Basicos(ByVal datTabla As DataTable, ByVal strColDes As String, ByVal strColUni As String)
        cnnBDOpeBas = New SqlConnection(modstrcnnBDOpe)
        ' One connection serves the whole loop. Each reader is closed before the next command,
        ' since a connection runs one open reader at a time unless multiple active result sets are
        ' enabled.
        cnnBDOpeBas.Open()
        Try
            For Each dr4 In datTabla.Rows
                If Mid(dr4("aIns"), 1, 1) = "4" Then
                    cmdBas = New SqlCommand("SELECT OpeBas_Des, OpeBas_Uni, OpeBas_Fr FROM OpeBas WHERE OpeBas_Cve = @Cve", cnnBDOpeBas)
                    cmdBas.Parameters.AddWithValue("@Cve", CStr(dr4("aIns")).Trim)
                    darBas = cmdBas.ExecuteReader
                    decFr = 1
                    If darBas.Read() Then
                        dr4(strColDes) = (darBas(0) & "").Trim
                        dr4(strColUni) = (darBas(1) & "").Trim
                        If Not darBas.IsDBNull(2) AndAlso darBas.GetDecimal(2) <> 0 Then decFr = darBas.GetDecimal(2)
                    End If
                    darBas.Close()
                    claCtoBas.ClaveBasico = CStr(dr4("aIns")).Trim
                    claCtoBas.Calcular_CostoBasico()
                    ' Price per unit of yield: a basic costing 120 with factor 4 gives 30 per
                    ' unit. When the table has aExt, it becomes volume times that price.
                    dr4("aPan") = claCtoBas.CostoBasico / decFr
                    If datTabla.Columns.Contains("aExt") And Not IsDBNull(dr4("aVol")) Then dr4("aExt") = dr4("aVol") * dr4("aPan")
                End If
            Next
        Finally
            ' The connection is closed even when a lookup or costing throws; the exception then
            ' reaches the caller.
            cnnBDOpeBas.Close()
            cnnBDOpeBas.Dispose()
        End Try
    End Sub

    Private Function Llena(ByVal strSql As String, ByVal strCve As String, ByVal strTabla As String) As DataSet
        Dim dasTabla As New DataSet()
        Using cnn As New SqlConnection(modstrcnnBDOpe)
            Dim dap As New SqlDataAdapter(strSql, cnn)
            ' @Cve is added only when a key is given; queries without one pass Nothing. Fill opens
            ' and closes the connection itself.
            If Not strCve Is Nothing Then dap.SelectCommand.Parameters.AddWithValue("@Cve", strCve)
            dap.Fill(dasTabla, strTabla)
        End Using
        Return dasTabla
    End Function

    Private Function Existe(ByVal strSql As String, ByVal strCve As String) As Boolean
        ' True when the query returns at least one row.
        Return Llena(strSql, strCve, "tbl").Tables(0).Rows.Count > 0
    End Function

    Private Sub Leer_Ins()
        ' Type 4 keys are basics in OpeBas and all others are insumos in OpeIns; strNomIns changes
        ' only when the key is found.
        If txtTip.Text = "4" Then
            strIns = "SELECT OpeBas_Des FROM OpeBas WHERE OpeBas_Cve = @Cve"
        Else
            strIns = "SELECT OpeIns_Des FROM OpeIns WHERE OpeIns_Cve = @Cve"
        End If
        dasIns = Llena(strIns, strClaveIns, "tblIns")
        bolExisteIns = dasIns.Tables(0).Rows.Count > 0
        If bolExisteIns Then strNomIns = (dasIns.Tables(0).Rows(0)(0) & "").Trim
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' A blank value becomes the literal NULL. Otherwise quotes are doubled and the trimmed
        ' text is quoted, so pan d'or gives 'pan d''or'.
        If strValor.Trim() = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim() & "'"
    End Function

    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Inicializar_filtros()
        Procesa_grid()
        ' Resetting the filters rebinds the grid; each listed row is then unselected, ignoring any
        ' row the grid rejects.
        For intI = 0 To davRec.Count - 1
            Try
                grdIns.UnSelect(intI)
            Catch ex As Exception
            End Try
        Next
        txtNombre.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The recipe's lines (vwRecRec) with its basics costed and its picture, for the recipe layout:
    ''' report 34 with costs, 35 without; chkExh previews it, else it goes to the printer.
    ''' </summary>
    Private Sub Imprime_Receta()
        strCdxRec2 = "SELECT * FROM vwRecRec WHERE aRec = @Cve"
        dasCdxRec2 = Llena(strCdxRec2, strClaveRec, "tblCdxRec")
        datCdxRec2 = dasCdxRec2.Tables("tblCdxRec")
        ' This view names its description and unit columns aDin and aUin, so those receive the
        ' basics' data.
        Call Costea_Basicos(datCdxRec2, "aDin", "aUin")
        For Each dr2 In datCdxRec2.Rows
            Try
                ' Each line's picture file is loaded as bytes into aJpg for the report; a missing
                ' file leaves the column as it was.
                dr2("aJpg") = IO.File.ReadAllBytes(modPathRecetas & IO.Path.DirectorySeparatorChar & CStr(dr2("aImg")).Trim)
            Catch ex As Exception
            End Try
        Next
        davCdxRec2 = datCdxRec2.DefaultView
        ' Unchecked prints report 34 with costs; checked prints report 35 and adds " sin costos"
        ' to the log text.
        If chkReceta.Checked = False Then
            modRep = 34
            strMsg = ""
        Else
            modRep = 35
            strMsg = " sin costos"
        End If
        modExh = IIf(chkExh.Checked, 1, 0)
        modDataView = davCdxRec2
        Dim frmPdp_ImpReportes As New frmPdp_ImpReportes
        frmPdp_ImpReportes.ShowDialog()
        frmPdp_ImpReportes.Dispose()
        strTipo = "R"
        strActividad = "Reporte: Receta " & strClaveRec & strMsg
        Call Registra_seguridad()
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Try
            ' Prints only the recipe of the current grid row; any error is ignored.
            If grdIns.CurrentRowIndex <> -1 Then
                Cursor.Current = Cursors.WaitCursor
                strClaveRec = davRec.Item(grdIns.CurrentRowIndex).Item("aCve").ToString.Trim
                Call Imprime_Receta()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Imprimir2ToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Imprimir2ToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        PBar1.Minimum = 0
        PBar1.Maximum = davRec.Count
        PBar1.Value = 0
        PBar1.Step = 1
        PBar1.Visible = True
        ' Every recipe in the filtered list is printed in list order, each through its own report
        ' dialog and log entry, while the bar advances one step per recipe.
        For intRec = 0 To davRec.Count - 1
            strClaveRec = davRec.Item(intRec).Item("aCve").ToString.Trim
            Call Imprime_Receta()
            PBar1.PerformStep()
        Next
        PBar1.Visible = False
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Creates in the point of sale's PLU catalogue (BDPdv.PdvPlu, key = the recipe's code without
    ''' its type) each listed recipe that is not there, with its name and its sale price with tax.
    ''' </summary>
    Private Sub CreaToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CreaToolStripButton.Click
        Respuesta = MessageBox.Show("¿Crear en el punto de venta las " & davRec.Count & " recetas de la lista?", "Crear recetas Pdv", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Respuesta <> DialogResult.Yes Then Exit Sub
        intReg = 0
        Try
            Using cnn As New SqlConnection(modstrcnnBDPdv)
                cnn.Open()
                For intRec = 0 To davRec.Count - 1
                    dr1 = davRec.Item(intRec).Row
                    ' The first character of the recipe code is dropped to form the PLU key.
                    strCveRec = Mid(CStr(dr1("aCve")).Trim, 2)
                    Dim cmd As New SqlCommand("SELECT PdvPlu_Cve FROM PdvPlu WHERE PdvPlu_Cve = @Cve", cnn)
                    cmd.Parameters.AddWithValue("@Cve", strCveRec)
                    ' A key already in PdvPlu is skipped, so running again adds only the missing
                    ' recipes.
                    If cmd.ExecuteScalar() Is Nothing Then
                        cmd = New SqlCommand("INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Pre1, PdvPlu_Pre2, PdvPlu_Pre3, PdvPlu_Mod) " & _
                            "VALUES (@Cve, @NomL, @NomC, @Pre, @Pre, @Pre, '0')", cnn)
                        cmd.Parameters.AddWithValue("@Cve", strCveRec)
                        ' The long and short names are cut to 40 and 20 characters, and all three
                        ' prices get aVei rounded to two decimals.
                        cmd.Parameters.AddWithValue("@NomL", Strings.Left(CStr(dr1("aDes")).Trim, 40))
                        cmd.Parameters.AddWithValue("@NomC", Strings.Left(CStr(dr1("aDes")).Trim, 20))
                        cmd.Parameters.AddWithValue("@Pre", Math.Round(CDec(dr1("aVei")), 2))
                        cmd.ExecuteNonQuery()
                        intReg += 1
                    End If
                Next
            End Using
        Catch ex As Exception
            ' The inserts are not in a transaction: rows added before an error stay, and intReg
            ' counts them for the log entry and the message.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        strTipo = "A"
        strActividad = "Crea recetas Pdv: " & intReg
        Call Registra_seguridad()
        MessageBox.Show("Recetas creadas en el punto de venta: " & intReg, "Crear recetas Pdv", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
End Namespace
