Namespace NormeZa
''' <summary>
''' Lookup of a simple catalogue: each named lookup gives its table, its columns (pairs of column
''' and heading; the first is the key, shown as aCve, the second the name, shown as aDes), the
''' report it prints in report mode and the Module1 variable that gets the chosen key.
''' </summary>
Partial Public Class frmPdp_ConsultaCatalogo

    ''' <summary>
    ''' Table name, concatenated as it stands into the SELECT that Exhibe_grid builds.
    ''' </summary>
    Protected strTabla As String
    ''' <summary>
    ''' Flat pairs of column and heading: even slots hold SQL columns and odd slots their headings;
    ''' slot 0 is the key and also the ORDER BY column.
    ''' </summary>
    Protected strColumnas() As String
    ''' <summary>
    ''' Starts as an empty view, so Filtra can run even when the first query fails.
    ''' </summary>
    Protected davCat As New DataView
    Private intRep As Integer
    ''' <summary>
    ''' Writes the chosen key into the caller's Module1 variable.
    ''' </summary>
    Private Asigna_Clave As Action(Of String)

    Public Sub New(ByVal strTitulo As String, ByVal strTablaCat As String, ByVal intReporte As Integer,
                   ByVal accClave As Action(Of String), ByVal ParamArray strCols() As String)
        MyBase.New()
        InitializeComponent()
        Name = Me.GetType().Name
        Text = strTitulo
        strTabla = strTablaCat
        intRep = intReporte
        Asigna_Clave = accClave
        strColumnas = strCols
        ' Walks the pairs, with intI \ 2 as the pair index; the six entries of the warehouse
        ' lookup give three columns mapped to aCve, aDes and OpeAlm_Cta.
        For intI As Integer = 0 To strCols.Length - 1 Step 2
            Dim col As New DataGridTextBoxColumnNoActiveCell
            col.MappingName = Alias_Columna(intI \ 2)
            col.HeaderText = strCols(intI + 1)
            col.NullText = ""
            col.ReadOnly = True
            col.Width = If(intI = 0, 60, 220)
            DataGridTableStyle1.GridColumnStyles.Add(col)
        Next
    End Sub

    ''' <summary>aCve for the key, aDes for the name, the column's own name for the rest.</summary>
    Protected Function Alias_Columna(ByVal intCol As Integer) As String
        If intCol = 0 Then Return "aCve"
        If intCol = 1 Then Return "aDes"
        ' Pair index 2 maps to slot 4, the column name of the third pair, so any extra column
        ' keeps its SQL name as its alias.
        Return strColumnas(intCol * 2)
    End Function

    Private Sub frmPdp_ConsultaCatalogo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clearing the key first means that closing without choosing leaves the caller with an
        ' empty key.
        If Asigna_Clave IsNot Nothing Then Asigna_Clave("")
        Exhibe_grid()
        ImprimirToolStripButton.Enabled = (modStaRep = 1)

        Dim cls As New claseResizeForm
        cls.ResizeForm(Me, mWidht, mHeight)
        ' ResizeGrid works on the shared mGrd, so mGrd must point at this grid before the call.
        mGrd = grdCat
        cls.ResizeGrid()
        Me.CenterToScreen()
        Dim fn As New claseLogoSierra
        fn.clase_ExhibeLogo()
        Try
            Me.PicLogo.Image = fn.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = fn.clase_icon
        Catch ex As Exception
        End Try
        txtNombre.Focus()
    End Sub

    Protected Sub Exhibe_grid()
        Dim cnnBDOpe As New SqlConnection
        Dim dapCat As New SqlDataAdapter
        Dim dasCat As New DataSet
        Dim strCat As String = "SELECT "
        For intI As Integer = 0 To strColumnas.Length - 1 Step 2
            ' For the groups lookup this builds SELECT OpeGpo_Clave AS aCve, OpeGpo_Des AS aDes
            ' FROM OpeGpo ORDER BY OpeGpo_Clave.
            strCat = strCat & If(intI = 0, "", ", ") & strColumnas(intI) & " AS " & Alias_Columna(intI \ 2)
        Next
        strCat = strCat & " FROM " & strTabla & " ORDER BY " & strColumnas(0)
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            dapCat.SelectCommand = New SqlCommand(strCat, cnnBDOpe)
            dapCat.Fill(dasCat, "grdCat")
            davCat = dasCat.Tables("grdCat").DefaultView
            grdCat.DataSource = davCat
        Catch ex As Exception
            ' After an error davCat keeps its previous view, which is empty on the first load.
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCat.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        Filtra()
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Filtra()
    End Sub

    ''' <summary>Keeps the rows whose key or name contains the typed text.</summary>
    Private Sub Filtra()
        ' Wildcards are escaped for LIKE and quotes are doubled, so the text can sit inside the
        ' filter's string literal.
        Dim strTxt As String = Replace(EscapaLike(txtNombre.Text), "'", "''")
        If strTxt = "" Then
            davCat.RowFilter = ""
        Else
            ' CONVERT lets LIKE work on numeric columns; asterisks on both sides make it a
            ' contains search, so 12 matches keys 12, 120 and 512.
            davCat.RowFilter = "CONVERT(aCve, 'System.String') LIKE '*" & strTxt & "*' OR CONVERT(aDes, 'System.String') LIKE '*" & strTxt & "*'"
        End If
        ' When nothing matches, the grid is left with no source.
        grdCat.DataSource = Nothing : If davCat.Count > 0 Then grdCat.DataSource = davCat
        lblReg.Text = davCat.Count.ToString
    End Sub

    Private Sub grdCat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCat.Click, grdCat.CurrentCellChanged
        If grdCat.CurrentRowIndex = -1 Then Exit Sub
        grdCat.Select(grdCat.CurrentRowIndex)
    End Sub

    Private Sub grdCat_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCat.DoubleClick, InsertarToolStripButton.Click
        If grdCat.CurrentRowIndex = -1 Or davCat.Count = 0 Then Exit Sub
        Elige(davCat(grdCat.CurrentRowIndex).Row)
    End Sub

    ''' <summary>The lookup hands the chosen key to its caller and closes.</summary>
    Protected Overridable Sub Elige(ByVal dr As DataRow)
        ' Trim drops spaces around the key before it goes back; Elige is overridable, so a
        ' subclass can take more from the row.
        Asigna_Clave(CStr(dr("aCve")).Trim)
        Me.Close()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Enter chooses only when the grid or the search box has focus, so other controls still
        ' get their Enter; Esc always closes.
        If keyData = Keys.Enter And (grdCat.ContainsFocus Or txtNombre.Focused) Then
            grdCat_DoubleClick(grdCat, EventArgs.Empty)
            Return True
        End If
        If keyData = Keys.Escape Then
            Me.Close()
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>What a report needs besides modRep and modDataView (e.g. its layout selector).</summary>
    Protected Overridable Sub Prepara_Reporte()
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        ' Runs first so a subclass can set its layout selector before the report opens.
        Prepara_Reporte()
        modRep = intRep
        modFiltro = txtNombre.Text
        ' The report gets the filtered view, so it prints only the rows shown.
        modDataView = davCat
        Dim ImprimeReporte As New frmPdp_ImpReportes
        ImprimeReporte.ShowDialog()
        ImprimeReporte.Dispose()
    End Sub

End Class
End Namespace
