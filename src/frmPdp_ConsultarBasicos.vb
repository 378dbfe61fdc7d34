' Lists the rows of the view vwBas in a grid, fills in each row's cost and picture, and lets the
' user narrow the list by name text, group, selection and one ingredient key; a double-click or
' the insert button returns the chosen row's aCve through modClaveBas and closes the form. Load
' and every ingredient change run the same chain: Exhibe_grid reloads the table,
' Calcular_CostoBasicos writes aCto and aJpg, Filtra_Basico marks aFil, and Procesa_grid applies
' the combined RowFilter. Printing reloads vwBasRec separately, filters it the same way except for
' the ingredient clause, and hands a view to the report form through modDataView. Many fields are
' shared between methods (dr1, intI, intJ, bolExisteIns, decCtoBas), so a method's result often
' lives in a field its caller reads next.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Namespace NormeZa
Public Class frmPdp_ConsultarBasicos

    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each lookup has its own connection field; every method sets ConnectionString again before
    ''' opening, because the previous user disposed it in its Finally block.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection
    Dim cnnBDOpeCdx As New SqlConnection
    Dim cnnBDOpeCdxRec As New SqlConnection
    Dim cnnBDOpeInsBas As New SqlConnection
    Dim cnnBDOpeGpo As New SqlConnection
    Dim cnnBDOpeSel As New SqlConnection
    Dim dapBas As New SqlDataAdapter
    Dim dasBas As New DataSet
    Dim cmdBas As New SqlCommand
    Dim strBas As String
    ''' <summary>
    ''' View over the loaded vwBas table that the grid shows; Exhibe_grid replaces it on every
    ''' reload, and RowFilter is always set on this object.
    ''' </summary>
    Dim davBas As New DataView
    Dim datBas As New DataTable
    Dim dapGpo As New SqlDataAdapter
    Dim cmdGpo As New SqlCommand
    Dim darGpo As SqlDataReader
    Dim dasGpo As New DataSet
    Dim strGpo As String
    Dim dapSel As New SqlDataAdapter
    Dim cmdSel As New SqlCommand
    Dim darSel As SqlDataReader
    Dim dasSel As New DataSet
    Dim strSel As String
    Dim dapIns As New SqlDataAdapter
    Dim cmdIns As New SqlCommand
    Dim darIns As SqlDataReader
    Dim dasIns As New DataSet
    Dim strIns As String
    Dim davCdxRec As New DataView
    Dim dapCdxRec As New SqlDataAdapter
    Dim dasCdxRec As New DataSet
    Dim datCdxRec As New DataTable
    Dim strCdxRec As String
    Dim davInsBas As New DataView
    Dim dapInsBas As New SqlDataAdapter
    Dim dasInsBas As New DataSet
    Dim datInsBas As New DataTable
    Dim strInsBas As String
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim cmdCdx As New SqlCommand
    Dim strCdx As String
    Dim davCdx As New DataView
    Dim datCdx As New DataTable
    ''' <summary>
    ''' 1-based position in the shared modOpciones string whose character decides whether a menu
    ''' slot is enabled.
    ''' </summary>
    Dim intAut As Integer
    ''' <summary>
    ''' Slot 0 is never used; slot 1 holds mnuIns, matching intMaxOpc = 1.
    ''' </summary>
    Dim ctrlMenu(1) As Windows.Forms.MenuItem
    Dim intMaxOpc As Integer = 1
    Dim claCtoBas As New claseCostoBasico
    Dim claRegSeg As New claseRegistraSeguridad
    ''' <summary>
    ''' The row being updated; Cargar_Imagen writes aJpg into whichever row dr1 points to at the
    ''' time, so callers set dr1 first.
    ''' </summary>
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strFilTip As String
    Dim strFilGpo As String
    Dim strFilSel As String
    Dim strFilIns As String
    Dim strCveIns As String
    Dim strClaveIns As String
    Dim strClaveBas As String
    Dim strNomIns As String
    Dim strGpoSel As String
    Dim strNomImg As String
    Dim strMsg As String
    Dim intI As Integer
    Dim intJ As Integer
    Dim intReg As Integer
    ''' <summary>
    ''' Sum produced by Calcular_CostoUnitarioBasico and read right after by Calcular_CostoBasicos.
    ''' </summary>
    Dim decCtoBas As Decimal
    ''' <summary>
    ''' Set both by Leer_Ins (ingredient exists) and by Busca_Insumo (row contains ingredient); its
    ''' meaning depends on which one ran last.
    ''' </summary>
    Dim bolExisteIns As Boolean
    Dim BolExisteBas As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteSel As Boolean
    Dim fs As System.IO.FileStream
    Dim br As System.IO.BinaryReader

    Private Sub frmPdp_ConsultaBasicos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clearing modClaveBas means that closing the form without picking a row returns an empty
        ' key.
        modClaveBas = ""
        strClaveIns = ""
        strClaveBas = ""
        Inicializar_filtros()
        ' The table must be loaded and aCto/aJpg filled before Procesa_grid binds the filtered
        ' view, or the grid shows rows without costs.
        Exhibe_grid()
        Calcular_CostoBasicos()
        Procesa_grid()
        Tool_tips()
        modStrSort = ""
        ' With the shared modStaRep at 1, the insert button is disabled.
        If modStaRep = 1 Then
            InsertarToolStripButton.Enabled = False
        End If

        ' modRepBas picks the title: 5 also hides the image group, 9 shows the analytic title, and
        ' every other value gets the consult title.
        Select Case modRepBas
            Case 5
                Me.Text = "Programación de Producción - Imprimir Básicos Resumen"
                GrpImagen.Visible = False
            Case 9
                Me.Text = "Programación de Producción - Imprimir Básicos Analítico"
            Case 6, 8
                Me.Text = "Programación de Producción - Consultar Básicos"
            Case Else
                Me.Text = "Programación de Producción - Consultar Básicos"
        End Select

        Autoriza_MenuContext()

        Dim clase As New claseResizeForm
        clase.ResizeForm(Me, mWidht, mHeight)
        ' The grid is handed over through the shared mGrd before ResizeGrid runs.
        mGrd = grdIns

        clase.ResizeGrid()
        CenterToScreen()

        Dim claLogo As New claseLogoSierra
        claLogo.clase_ExhibeLogo()
        ' A logo or icon that fails to load is ignored, so the form still opens.
        Try
            PicLogo.Image = claLogo.clase_picLogo1c
        Catch ex As Exception
        End Try

        Try
            Me.Icon = claLogo.clase_icon
        Catch ex As Exception
        End Try
        txtNombre.Focus()
    End Sub

    ''' <summary>
    ''' Maps each menu slot 1..intMaxOpc to a position in modOpciones; slot 1 uses position 25, so
    ''' mnuIns is enabled only when the 25th character is "1".
    ''' </summary>
    Private Sub Autoriza_MenuContext()

        ' Must run first, or ctrlMenu(1) is Nothing when Autoriza_opcion touches it.
        Carga_controles()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 25
                    Call Autoriza_opcion()
            End Select
        Next
    End Sub
    Private Sub Autoriza_opcion()
        ' Mid is 1-based, and a string shorter than intAut returns "", which disables the option.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuIns
    End Sub

    ''' <summary>
    ''' Val turns the text into a number, so only 0 to 3 pass; for example, "7" raises the error and
    ''' keeps focus, while "2" clears it and moves on to the ingredient code.
    ''' </summary>
    Private Sub txtTip_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTip.TextChanged
        If txtTip.Text <> "" Then
            Select Case Val(txtTip.Text)
                Case 0, 1, 2, 3
                    ErrorProv.SetError(txtTip, "")
                    txtIns.Focus()
                Case Else
                    Beep()
                    ErrorProv.SetError(txtTip, "Solo se permite tipo 0,1,2 y 3")
                    txtTip.Focus()
            End Select
        End If
    End Sub

    Private Sub txtTip_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTip.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtIns.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are swallowed so they are not inserted; after that only numeric and
    ''' control characters such as Backspace get through.
    ''' </summary>
    Private Sub txtTip_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTip.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Exit Sub
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The lookup runs only once the code reaches MaxLength; the full key is the type digit
    ''' followed by the code. If it is not found, strClaveIns is cleared so Ejecuta_Proceso drops
    ''' the aFil clause.
    ''' </summary>
    Private Sub txtIns_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIns.TextChanged
        If Len(txtIns.Text) = txtIns.MaxLength Then
            strClaveIns = txtTip.Text & txtIns.Text
            Leer_Ins()
            If bolExisteIns = True Then
                Proceso_Filtrar()
                ErrorProv.SetError(txtIns, "")
                txtGpo.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtIns, "No existe el insumo")
                strClaveIns = ""
                Procesa_grid()
                txtIns.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Left-pads with zeros, for example "42" becomes "00042"; the change fires TextChanged, which
    ''' runs the lookup once the text reaches MaxLength.
    ''' </summary>
    Private Sub txtIns_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtIns.Text) <> txtIns.MaxLength Then
                txtIns.Text = StrDup(5 - Len(txtIns.Text), "0") & txtIns.Text
            End If
        End If
    End Sub

    Private Sub txtIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIns.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Exit Sub
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Every keystroke in the name box re-applies the whole filter.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' A partial group code still filters immediately on the partial text; only a complete code is
    ''' checked against OpeGpo.
    ''' </summary>
    Private Sub txtGpo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            Leer_Gpo()
            If bolExisteGpo = False Then
                Beep()
                ErrorProv.SetError(txtGpo, "No existe el grupo")
                txtGpo.Focus()
            Else
                Procesa_grid()
                ErrorProv.SetError(txtGpo, "")
                txtSel.Focus()
            End If
        Else
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Pads a non-empty group code to three digits, for example "7" becomes "007", which usually
    ''' completes it and triggers validation.
    ''' </summary>
    Private Sub txtGpo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) <> 0 Then
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
            End If
        End If
    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Exit Sub
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the group box: a partial value filters immediately, and a complete value is
    ''' first checked against OpeSel.
    ''' </summary>
    Private Sub txtSel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSel.TextChanged
        If Len(txtSel.Text) = txtSel.MaxLength Then
            Leer_Sel()
            If bolExisteSel = False Then
                Beep()
                ErrorProv.SetError(txtSel, "No existe la selección")
                txtSel.Focus()
            Else
                Procesa_grid()
                ErrorProv.SetError(txtSel, "")
                txtNombre.Focus()
            End If
        Else
            Procesa_grid()
        End If
    End Sub

    Private Sub txtSel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSel.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' An empty selection is left empty so its clause stays out of the filter; for example,
            ' "12" becomes "012".
            If Len(txtSel.Text) <> 0 Then
                txtSel.Text = StrDup(3 - Len(txtSel.Text), "0") & txtSel.Text
            End If
        End If
    End Sub

    Private Sub txtSel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSel.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Exit Sub
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The picker returns its choice through modClaveGpo, and an empty value means nothing was
    ''' chosen. Setting txtGpo.Text also fires TextChanged, which validates the code.
    ''' </summary>
    Private Sub mnuGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGpo.Click
        Dim vista_frmPdp_ConsultaGrupos As New frmPdp_ConsultaGrupos
        vista_frmPdp_ConsultaGrupos.ShowDialog()
        vista_frmPdp_ConsultaGrupos.Dispose()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
            Procesa_grid()
            txtSel.Focus()
        End If
    End Sub

    Private Sub mnuSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSel.Click
        ' modAc is reset before the selection picker opens.
        modAc = 0
        Dim frmPdp_ConsultaSelecciones As New frmPdp_ConsultaSelecciones
        frmPdp_ConsultaSelecciones.ShowDialog()
        frmPdp_ConsultaSelecciones.Dispose()
        If modClaveSel = "" Then
            txtSel.Focus()
        Else
            txtSel.Text = modClaveSel
            Procesa_grid()
            txtNombre.Focus()
        End If
    End Sub

    ''' <summary>
    ''' modTip and modTipIns are set before the ingredient picker opens. The returned key is split
    ''' as its first character for the type and the rest for the code, so "300042" gives "3" and
    ''' "00042".
    ''' </summary>
    Private Sub mnuIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIns.Click
        modTip = 1
        modTipIns = 0
        Dim vista_frmPdp_ConsultaInsumos As New frmPdp_ConsultaInsumos
        vista_frmPdp_ConsultaInsumos.ShowDialog()
        vista_frmPdp_ConsultaInsumos.Dispose()
        If modClaveIns = "" Then
            txtIns.Focus()
        Else
            txtTip.Text = Mid(modClaveIns, 1, 1)
            txtIns.Text = Mid(modClaveIns, 2)
            strClaveIns = txtTip.Text & txtIns.Text
            ' Lookup and filtering are called explicitly here as well, because the text change
            ' only triggers them when the code length equals MaxLength.
            Leer_Ins()
            Proceso_Filtrar()
            txtGpo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The table is reloaded from the database before marking, so aFil, aCto and aJpg are rebuilt
    ''' for the current ingredient on fresh rows.
    ''' </summary>
    Private Sub Proceso_Filtrar()
        Cursor.Current = Cursors.WaitCursor
        Exhibe_grid()
        Calcular_CostoBasicos()
        Filtra_Basico()
        Procesa_grid()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Selects the whole row that holds the current cell, on a click and whenever the current cell
    ''' moves.
    ''' </summary>
    Private Sub grdIns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdIns.Click, grdIns.CurrentCellChanged
        If grdIns.CurrentRowIndex <> -1 Then
            grdIns.Select(grdIns.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdIns_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdIns.DoubleClick
        If grdIns.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The grid is unbound first and rebound only when rows survive the filter, so an empty result
    ''' leaves it with no source; lblReg always shows the count.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdIns.DataSource = Nothing
        If davBas.Count > 0 Then grdIns.DataSource = davBas
        lblReg.Text = davBas.Count.ToString
    End Sub

    Private Sub Ejecuta_Proceso()
        ' Builds a DataView filter expression where * is the LIKE wildcard and quotes are doubled;
        ' for "pan" it gives (aDes LIKE '*pan*').
        strFilNombre = "(aDes LIKE '*" & Replace(EscapaLike(txtNombre.Text), "'", "''") & "*')"
        strFilIns = "(aFil = " & PreparaStr("1") & ")"
        strFilGpo = "(aGpo = " & PreparaStr(txtGpo.Text) & ")"
        ' Tests one character of aSel at the position given by the selection number; selection 012
        ' becomes SUBSTRING(aSel,12,1) = '1'.
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(CStr(1)) & ")"
        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        ' Clauses are joined with AND in the order name, group, selection, ingredient; for
        ' example, name "pan" and group "007" give (aDes LIKE '*pan*') AND (aGpo = '007').
        If txtGpo.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro = strFiltro & " AND " & strFilGpo
            End If
        End If
        If txtSel.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilSel
            Else
                strFiltro = strFiltro & " AND " & strFilSel
            End If
        End If
        ' aFil only means something after Filtra_Basico has marked the rows for the current
        ' strClaveIns.
        If strClaveIns <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilIns
            Else
                strFiltro = strFiltro & " AND " & strFilIns
            End If
        End If
        Try
            ' An expression the view rejects is ignored, so the previous filter stays in effect.
            davBas.RowFilter = strFiltro
        Catch ex As Exception
        End Try
        ' The expression is published through modStrFiltro for other forms.
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()
        grdIns.Enabled = False
        NuevoToolStripButton1.Enabled = False
        InsertarToolStripButton.Enabled = False

    End Sub

    Private Sub Asigna_campos()
        ' Reads aCve by position in davBas, so the index follows the grid's filtered and sorted
        ' order, since the grid is bound to that same view.
        modClaveBas = davBas(grdIns.CurrentRowIndex).Item("aCve").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdIns, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            ' Each call fills a new DataSet, which drops any aCto, aJpg and aFil values written
            ' into the earlier table.
            strBas = "SELECT * FROM vwBas "
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDOpe)
            dasBas = New DataSet()
            dapBas.Fill(dasBas, "grdIns")
            datBas = dasBas.Tables("grdIns")
            If Not dasBas Is Nothing Then
                davBas = New DataView()
                ' davBas is the table's DefaultView, so sorting in the grid and RowFilter act on
                ' the same view that Asigna_campos indexes.
                davBas = dasBas.Tables("grdIns").DefaultView()
                grdIns.DataSource = davBas
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' The view is still read after the Finally block to show the row count.
        lblReg.Text = davBas.Count.ToString

    End Sub

    ''' <summary>
    ''' Only checks whether the group code exists; HasRows sets bolExisteGpo, and no column is read.
    ''' </summary>
    Private Sub Leer_Gpo()
        bolExisteGpo = False

        Try
            cnnBDOpeGpo.ConnectionString = modstrcnnBDOpe
            cnnBDOpeGpo.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @Clave"
            cmdGpo = New SqlCommand(strGpo, cnnBDOpeGpo)
            cmdGpo.Parameters.AddWithValue("@Clave", ParametroStr(txtGpo.Text))

            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpeGpo)
            darGpo = cmdGpo.ExecuteReader()

            If darGpo.HasRows = True Then
                bolExisteGpo = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            Exit Sub
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpeGpo.Close()
            cnnBDOpeGpo.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Only checks whether the selection code exists and sets bolExisteSel from HasRows.
    ''' </summary>
    Private Sub Leer_Sel()
        bolExisteSel = False
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()

            strSel = "SELECT * FROM OpeSel WHERE OpeSel_Clave = @Clave"
            cmdSel = New SqlCommand(strSel, cnnBDOpeSel)
            cmdSel.Parameters.AddWithValue("@Clave", ParametroStr(txtSel.Text))
            dapSel.SelectCommand = New SqlCommand(strSel, cnnBDOpeSel)
            darSel = cmdSel.ExecuteReader()
            If darSel.HasRows = True Then
                bolExisteSel = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            Exit Sub
        Finally
            cmdSel.Dispose()
            dapSel.Dispose()
            darSel.Close()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Keeps cnnBDOpeCdx open across the loop because Calcular_CostoUnitarioBasico queries on it
    ''' for every row. It runs right after Exhibe_grid, when the new view has no filter, so the view
    ''' count equals the table's row count.
    ''' </summary>
    Private Sub Calcular_CostoBasicos()
        cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
        cnnBDOpeCdx.Open()
        For intI = 0 To davBas.Count - 1
            Try
                dr1 = dasBas.Tables("grdIns").Rows(intI)
                Try
                    strClaveBas = dr1.Item("aCve")
                    Calcular_CostoUnitarioBasico()
                    ' aCto is the total divided by aFr, or the total itself when aFr is 0; for
                    ' example, a total of 120 with aFr 4 gives 30.
                    If dr1.Item("aFr") = 0 Then
                        dr1.Item("aCto") = decCtoBas
                    Else
                        dr1.Item("aCto") = decCtoBas / dr1.Item("aFr")
                    End If
                    ' The inner Catch swallows a failure for one row, so the loop continues, but
                    ' that row also skips its image load.
                    strNomImg = dr1.Item("aImg")
                    Cargar_Imagen()
                Catch ex As Exception
                Finally
                End Try
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            Finally
            End Try
        Next
        cnnBDOpeCdx.Close()
        cnnBDOpeCdx.Dispose()
    End Sub

    ''' <summary>
    ''' Fills aJpg for each row of the report table loaded by Leer_CdxRec, pointing dr1 at each row
    ''' in turn.
    ''' </summary>
    Private Sub Cargar_Imagenes()
        cnnBDOpeCdxRec.ConnectionString = modstrcnnBDOpe
        cnnBDOpeCdxRec.Open()
        For intI = 0 To davCdxRec.Count - 1
            Try
                dr1 = dasCdxRec.Tables("tblCdxRec").Rows(intI)
                strNomImg = dr1.Item("aImg")
                Cargar_Imagen()
            Catch ex As Exception
            End Try
        Next
        cnnBDOpeCdxRec.Close()
        cnnBDOpeCdxRec.Dispose()
    End Sub

    ''' <summary>
    ''' Reads the file named by aImg from the recipe bitmap folder, or a default image when it does
    ''' not exist, and stores the bytes in aJpg of dr1. Any failure leaves aJpg as it was.
    ''' </summary>
    Private Sub Cargar_Imagen()
        Try
            If System.IO.File.Exists("C:\SierraDocs\BitMaps\Recetas\" & strNomImg) Then
                fs = New System.IO.FileStream("C:\SierraDocs\BitMaps\Recetas\" & strNomImg, IO.FileMode.Open)
            Else
                fs = New System.IO.FileStream("C:\SierraDocs\Imag\sierra1x.png", IO.FileMode.Open)
            End If
            br = New IO.BinaryReader(fs)
            Dim binImg(fs.Length) As Byte
            ' ReadBytes returns a new array of the file's length, which replaces the one declared
            ' above.
            binImg = br.ReadBytes(fs.Length)
            dr1.Item("aJpg") = binImg
        Catch ex As Exception
        Finally
            br.Close()
            fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sums aVol × aPan over the vwCdx rows for strClaveBas, using the connection the caller left
    ''' open; for example, rows (2, 10) and (0.5, 40) give 20 + 20 = 40.
    ''' </summary>
    Private Sub Calcular_CostoUnitarioBasico()
        Try
            strCdx = "SELECT * FROM vwCdx WHERE aCve = @Cve"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpeCdx)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Cve", ParametroStr(strClaveBas))
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView()
                davCdx = dasCdx.Tables("tblCdx").DefaultView()
                decCtoBas = 0
                For intJ = 0 To davCdx.Count - 1
                    Try
                        dr2 = dasCdx.Tables("tblCdx").Rows(intJ)
                        Try
                            ' A row whose product cannot be computed, such as one with a null
                            ' value, is skipped silently, so the total covers only the valid rows.
                            decCtoBas = decCtoBas + (dr2.Item("aVol") * dr2.Item("aPan"))
                        Catch ex As Exception
                            'do nothing
                        Finally
                        End Try
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString())
                    Finally
                    End Try
                Next
            End If
        Catch ex As Exception
            ' If the query itself fails, the cost is reported as 0 for this row.
            decCtoBas = 0
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Loads vwBasRec into davCdxRec; only the analytic report path uses it.
    ''' </summary>
    Private Sub Leer_CdxRec()

        Try
            cnnBDOpeCdxRec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxRec.Open()

            strCdxRec = "SELECT * FROM vwBasRec"
            dapCdxRec.SelectCommand = New SqlCommand(strCdxRec, cnnBDOpeCdxRec)
            dasCdxRec = New DataSet()
            dapCdxRec.Fill(dasCdxRec, "tblCdxRec")
            datCdxRec = dasCdxRec.Tables("tblCdxRec")
            If Not dasCdxRec Is Nothing Then
                davCdxRec = New DataView()
                davCdxRec = dasCdxRec.Tables("tblCdxRec").DefaultView()
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            dapCdxRec.Dispose()
            dasCdxRec.Dispose()
            cnnBDOpeCdxRec.Close()
            cnnBDOpeCdxRec.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Same expression as Ejecuta_Proceso without the aFil clause, applied to davCdxRec, so the
    ''' analytic report ignores the ingredient filter. It also overwrites modStrFiltro.
    ''' </summary>
    Private Sub Ejecuta_Filtro()
        strFilNombre = "(aDes LIKE '*" & Replace(EscapaLike(txtNombre.Text), "'", "''") & "*')"
        strFilGpo = "(aGpo = " & PreparaStr(txtGpo.Text) & ")"
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(CStr(1)) & ")"
        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        If txtGpo.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro = strFiltro & " AND " & strFilGpo
            End If
        End If
        If txtSel.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilSel
            Else
                strFiltro = strFiltro & " AND " & strFilSel
            End If
        End If
        Try
            davCdxRec.RowFilter = strFiltro
        Catch ex As Exception
        End Try
        modStrFiltro = strFiltro
    End Sub

    ''' <summary>
    ''' Confirms the ingredient key in OpeIns and keeps the trimmed second column for the printed
    ''' title; a null or non-text value leaves the name empty.
    ''' </summary>
    Private Sub Leer_Ins()
        strClaveIns = txtTip.Text & txtIns.Text
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            cmdIns.Parameters.AddWithValue("@Cve", ParametroStr(strClaveIns))
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        strNomIns = darIns.GetString(1).Trim
                    Catch ex As Exception
                        strNomIns = ""
                    End Try
                    bolExisteIns = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            Exit Sub
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' For each loaded row, asks OpeCdx whether the row's aCve is paired with strClaveIns and
    ''' writes "1" or "0" into aFil. Each row opens its own connection, and bolExisteIns ends up
    ''' holding the result for the last row.
    ''' </summary>
    Private Sub Filtra_Basico()
        strCveIns = txtTip.Text & txtIns.Text
        For intI = 0 To davBas.Count - 1
            Try
                dr1 = dasBas.Tables("grdIns").Rows(intI)
                strClaveBas = dr1.Item("aCve")
                Busca_Insumo()
                If bolExisteIns = True Then
                    Try
                        dr1.Item("aFil") = "1"
                    Catch ex As Exception
                    End Try
                Else
                    Try
                        dr1.Item("aFil") = "0"
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            Finally
            End Try
        Next
        ' Moves the grid's current row to the last one when any rows exist.
        If davBas.Count > 0 Then
            grdIns.CurrentRowIndex = davBas.Count - 1
        End If
    End Sub

    ''' <summary>
    ''' Sets bolExisteIns to whether OpeCdx has a row pairing strClaveBas with strClaveIns.
    ''' </summary>
    Private Sub Busca_Insumo()
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strIns = "SELECT * FROM OpeCdx WHERE OpeCdx_Cve = @Cve" & _
                     " AND OpeCdx_Ins = @Ins"
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            cmdIns.Parameters.AddWithValue("@Cve", ParametroStr(strClaveBas))
            cmdIns.Parameters.AddWithValue("@Ins", ParametroStr(strClaveIns))
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows = True Then
                bolExisteIns = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            Exit Sub
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Clearing the text boxes fires their TextChanged handlers, which re-apply the filter. Index 1
    ''' is the summary mode, and its change handler also clears both check boxes.
    ''' </summary>
    Private Sub Inicializar_filtros()
        cmbAnaRes.SelectedIndex = 1
        txtNombre.Text = ""
        txtGpo.Text = ""
        txtSel.Text = ""
        txtTip.Text = ""
        txtIns.Text = ""
        strClaveIns = ""
        strNomIns = ""
        strGpoSel = ""
        ErrorProv.SetError(txtIns, "")
        ErrorProv.SetError(txtTip, "")
        ErrorProv.SetError(txtGpo, "")
        ErrorProv.SetError(txtSel, "")
        chkImg.Checked = False
    End Sub

    ''' <summary>
    ''' Makes a quoted literal for filter expressions: blank input gives NULL, and quotes are
    ''' doubled before trimming, so "a'b" becomes 'a''b'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' Blank or Nothing input becomes DBNull.Value for SQL parameters; other input is trimmed.
    ''' </summary>
    Private Function ParametroStr(ByVal strValor As String) As Object
        If strValor Is Nothing OrElse strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If
    End Function

    ''' <summary>
    ''' Resets every filter, rebinds the grid and clears row highlights, then returns focus to the
    ''' name box.
    ''' </summary>
    Private Sub NuevoToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        Inicializar_filtros()
        Procesa_grid()
        Proceso_Unselect()
        Try
            grdIns.UnSelect(0)
        Catch ex As Exception
        End Try
        txtNombre.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Proceso_Unselect()
        ' Errors from UnSelect on any index are ignored, so the loop always finishes.
        For intI = 0 To davBas.Count - 1
            Try
                grdIns.UnSelect(intI)
            Catch ex As Exception
            Finally
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Any error, such as having no current row, is swallowed and the form stays open.
    ''' </summary>
    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Try
            Asigna_campos()
            Me.Close()
        Catch ex As Exception
        Finally
        End Try
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' The title names the ingredient only when one passed validation, using the name Leer_Ins
        ' stored.
        If strClaveIns <> "" Then
            modTit = "Básicos que contienen el insumo: " & strClaveIns & " " & strNomIns.Trim
        Else
            modTit = ""
        End If
        ' Builds a label such as "G007  S012" from whichever group and selection codes are
        ' present.
        strGpoSel = ""
        If txtGpo.Text <> "" Then
            strGpoSel = "G" & txtGpo.Text
        End If
        If txtSel.Text <> "" Then
            If strGpoSel = "" Then
                strGpoSel = "S" & txtSel.Text
            Else
                strGpoSel = strGpoSel & "  S" & txtSel.Text
            End If
        End If
        modGpoSel = strGpoSel

        ' Index 0 is analytic and 1 is summary; chkReceta chooses without costs and chkImg chooses
        ' with images. The analytic modes map to mTipRep 2/3/4/5 and the summary modes to 0/1, all
        ' with modRep 62.
        Select Case cmbAnaRes.SelectedIndex
            Case 0 'Analítico
                If chkReceta.Checked = False Then
                    If chkImg.Checked = False Then
                        mTipRep = 2 'Analítico con costos
                        modRep = 62
                        strMsg = "receta"
                    Else
                        mTipRep = 4 'Analítico con imagen con costos
                        modRep = 62
                        strMsg = "receta con imagen"
                    End If
                Else
                    If chkImg.Checked = False Then
                        mTipRep = 3 'Analítico sin costos
                        modRep = 62
                        strMsg = "receta sin costos"
                    Else
                        mTipRep = 5 'Analítico  con imagen sin costos
                        modRep = 62
                        strMsg = "recetas con imagen sin costos"
                    End If
                End If
                Try
                    ' The analytic report uses its own table: load, attach images, then filter it
                    ' before handing it over.
                    Leer_CdxRec()
                    Cargar_Imagenes()
                    Ejecuta_Filtro()
                    modDataView = davCdxRec
                    Dim frmPdp_ImpReportes As New frmPdp_ImpReportes
                    frmPdp_ImpReportes.ShowDialog()
                    frmPdp_ImpReportes.Dispose()
                    ' After the report closes, the activity is recorded through Registra_seguridad
                    ' with type "R".
                    strTipo = "R"
                    strActividad = "Reporte: Básicos " & strMsg
                    Registra_seguridad()
                Catch ex As Exception
                End Try
            Case 1
                If chkReceta.Checked = False Then
                    mTipRep = 0 'Resumen con costos
                    modRep = 62
                    strMsg = ""
                Else
                    mTipRep = 1 'Resumen sin costos
                    modRep = 62
                    strMsg = "sin costo"
                End If
                Try
                    ' The summary report gets davBas with its current filter, including the
                    ' ingredient clause.
                    modDataView = davBas
                    Dim frmPdp_ImpReportes As New frmPdp_ImpReportes
                    frmPdp_ImpReportes.ShowDialog()
                    frmPdp_ImpReportes.Dispose()
                    strTipo = "R"
                    strActividad = "Reporte: Básicos resumen " & strMsg
                    Registra_seguridad()
                Catch ex As Exception
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Images are offered only for the analytic report; any change of mode clears both check boxes.
    ''' </summary>
    Private Sub cmbAnaRes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAnaRes.SelectedIndexChanged
        Select Case cmbAnaRes.SelectedIndex
            Case 0 'Analítico
                chkImg.Enabled = True
            Case 1 'Resumen
                chkImg.Enabled = False
        End Select
        chkReceta.Checked = False
        chkImg.Checked = False
    End Sub

End Class
End Namespace
