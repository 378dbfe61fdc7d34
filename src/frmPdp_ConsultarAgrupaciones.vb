Namespace NormeZa
''' <summary>
''' Lookup of the groupings of recipes (VwRag): the keys on the left, the recipes of the current one
''' on the right. The chosen key goes back in modClaveGpo ("" when closed without choosing). Opened
''' from Reportes (modStaRep = 1) it only shows them: frmPdp_ImpReportes has no layout for groupings.
''' </summary>
Public Class frmPdp_ConsultarAgrupaciones
    Inherits System.Windows.Forms.Form

    Dim cnnBDOpeRag As New SqlConnection
    Dim dapRag As New SqlDataAdapter
    Dim dasRag As New DataSet
    ''' <summary>
    ''' One row per grouping key, with aNum as its count of recipes.
    ''' </summary>
    Dim davAgr As New DataView
    ''' <summary>
    ''' Every recipe of every grouping, narrowed by Exhibe_recetas to the current key.
    ''' </summary>
    Dim davRag As New DataView
    Dim strRag As String

    Private Sub frmPdp_ConsultarAgrupaciones_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared first so that closing without choosing returns an empty key.
        modClaveGpo = ""
        ' In report mode the choose button is hidden here, and Asigna_campos refuses the choice
        ' again.
        InsertarToolStripButton.Visible = (modStaRep <> 1)
        Call Exhibe_grid()

        Dim clase_Resize As New claseResizeForm
        Dim clase_LogoSierra As claseLogoSierra
        clase_Resize.ResizeForm(Me, mWidht, mHeight)
        ' ResizeGrid works on the shared mGrd, so mGrd is pointed at each grid in turn.
        mGrd = Me.grdAgr
        clase_Resize.ResizeGrid()
        mGrd = Me.grdRec
        clase_Resize.ResizeGrid()
        CenterToScreen()

        clase_LogoSierra = New claseLogoSierra
        clase_LogoSierra.clase_ExhibeLogo()
        Try
            Me.PicLogo.Image = clase_LogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = clase_LogoSierra.clase_icon
        Catch ex As Exception
        End Try
        txtNombre.Focus()
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDOpeRag.ConnectionString = modstrcnnBDOpe
            cnnBDOpeRag.Open()
            dasRag = New DataSet
            ' Both queries share the open connection and fill two tables of one DataSet; a key
            ' with three rows in VwRag gives aNum 3.
            strRag = "SELECT aCve, COUNT(*) AS aNum FROM VwRag GROUP BY aCve ORDER BY aCve"
            dapRag.SelectCommand = New SqlCommand(strRag, cnnBDOpeRag)
            dapRag.Fill(dasRag, "tabAgr")
            strRag = "SELECT * FROM VwRag ORDER BY aCve, aRec"
            dapRag.SelectCommand = New SqlCommand(strRag, cnnBDOpeRag)
            dapRag.Fill(dasRag, "tabRag")
            davAgr = dasRag.Tables("tabAgr").DefaultView
            davRag = dasRag.Tables("tabRag").DefaultView
            grdAgr.DataSource = davAgr
            grdRec.DataSource = davRag
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapRag.Dispose()
            dasRag.Dispose()
            cnnBDOpeRag.Close()
            cnnBDOpeRag.Dispose()
        End Try
        ' Runs even after a failure; the views are then empty and the right grid shows nothing.
        Call Exhibe_recetas()
    End Sub

    Private Sub Exhibe_recetas()
        ' The count shown is of groupings, not of recipes.
        lblReg.Text = davAgr.Count.ToString
        If grdAgr.CurrentRowIndex = -1 Or davAgr.Count = 0 Then
            ' Without a current grouping, the recipes are filtered to a null key instead of being
            ' shown in full.
            davRag.RowFilter = "aCve IS NULL"
        Else
            ' The key is quoted for the filter literal, with any apostrophe doubled.
            davRag.RowFilter = "aCve = '" & Replace(CStr(davAgr(grdAgr.CurrentRowIndex)("aCve")), "'", "''") & "'"
        End If
        grdRec.DataSource = Nothing : If davRag.Count > 0 Then grdRec.DataSource = davRag
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' Unlike the other lookups, this matches only the key, anywhere within it.
        davAgr.RowFilter = "aCve LIKE '*" & Replace(EscapaLike(txtNombre.Text.Trim), "'", "''") & "*'"
        grdAgr.DataSource = Nothing : If davAgr.Count > 0 Then grdAgr.DataSource = davAgr
        ' The current grouping may change with the filter, so the recipes are refreshed.
        Call Exhibe_recetas()
    End Sub

    Private Sub grdAgr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAgr.Click, grdAgr.CurrentCellChanged
        If grdAgr.CurrentRowIndex <> -1 Then
            grdAgr.Select(grdAgr.CurrentRowIndex)
        End If
        ' Also bound to CurrentCellChanged, so moving with the arrow keys updates the recipes.
        Call Exhibe_recetas()
    End Sub

    Private Sub Asigna_campos()
        ' Or evaluates every check; in report mode nothing is ever chosen, whether by Enter,
        ' double click or button.
        If modStaRep = 1 Or grdAgr.CurrentRowIndex = -1 Or davAgr.Count = 0 Then Exit Sub
        modClaveGpo = CStr(davAgr(grdAgr.CurrentRowIndex)("aCve")).Trim
        Me.Close()
    End Sub

    Private Sub grdAgr_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAgr.DoubleClick
        Call Asigna_campos()
    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Call Asigna_campos()
    End Sub

    Private Sub NuevoToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton1.Click
        ' Clearing the text fires TextChanged, which shows every grouping again and refreshes the
        ' recipes.
        txtNombre.Text = ""
        txtNombre.Focus()
    End Sub

    ''' <summary>The grid takes Enter for itself, so Enter (choose) and Esc (cancel) are caught here.</summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Enter chooses no matter which control has focus; in report mode Asigna_campos ignores
        ' it.
        If keyData = Keys.Enter Then
            Call Asigna_campos()
            Return True
        ElseIf keyData = Keys.Escape Then
            Me.Close()
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
End Class
End Namespace
