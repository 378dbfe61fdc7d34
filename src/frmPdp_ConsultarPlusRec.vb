Namespace NormeZa
''' <summary>
''' Plus of the local catalogue (OpePlu, 5 digits) that have no recipe 5 + plu yet: picking one
''' returns its code in modClaveIns and its name in modClaveNom.
''' </summary>
Public Class frmPdp_ConsultarPlusRec

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Form-level objects reused by every Exhibe_grid call: the first call comes from Load, later
    ''' ones from NuevoToolStripButton1.
    ''' </summary>
    Private cnnBDOpe As New System.Data.SqlClient.SqlConnection
    Private dapIns As New System.Data.SqlClient.SqlDataAdapter
    Private dasIns As New DataSet
    Private strIns As String
    Private davIns As New DataView

    Private Sub frmPdp_ConsultarPlusRec_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared so that closing without choosing returns an empty code and name.
        modClaveIns = ""
        modClaveNom = ""
        Exhibe_grid()
        ToolTip1.SetToolTip(grdIns, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")

        Dim cls As New claseResizeForm
        cls.ResizeForm(Me, mWidht, mHeight)
        ' ResizeGrid works on the shared mGrd, so mGrd is set to this grid first.
        mGrd = grdIns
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

    Private Sub Exhibe_grid()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' Keeps only five-character plus and drops those already used by a recipe: characters
            ' 2 to 6 of recipe key 512345 are 12345, so plu 12345 is left out.
            strIns = "SELECT * FROM vwPlu WHERE aLen = 5 AND aPlu NOT IN (SELECT SUBSTRING(OpeRec_Cve, 2, 5) FROM OpeRec) ORDER BY aPlu"
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            dasIns = New DataSet()
            dapIns.Fill(dasIns, "grdIns")
            davIns = dasIns.Tables("grdIns").DefaultView
            grdIns.DataSource = davIns
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
            dasIns.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' Runs even after an error, and then shows the count of the previous or empty view.
        lblReg.Text = davIns.Count.ToString
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' Matches the typed text anywhere in the name; quotes are doubled for the filter literal.
        davIns.RowFilter = "(aNom LIKE '*" & Replace(EscapaLike(txtNombre.Text), "'", "''") & "*')"
        grdIns.DataSource = Nothing : If davIns.Count > 0 Then grdIns.DataSource = davIns
        lblReg.Text = davIns.Count.ToString
    End Sub

    Private Sub grdIns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdIns.Click, grdIns.CurrentCellChanged
        If grdIns.CurrentRowIndex <> -1 Then
            grdIns.Select(grdIns.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdIns_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdIns.DoubleClick, InsertarToolStripButton.Click
        ' There is nothing to choose without a current row or when the filter is empty.
        If grdIns.CurrentRowIndex = -1 OrElse davIns.Count = 0 Then
            Exit Sub
        End If
        ' Code and name come from the same row of the filtered view.
        modClaveIns = davIns.Item(grdIns.CurrentRowIndex).Item("aPlu").ToString.Trim
        modClaveNom = davIns.Item(grdIns.CurrentRowIndex).Item("aNom").ToString.Trim
        Me.Close()
    End Sub

    Private Sub NuevoToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton1.Click
        ' Clearing the text fires TextChanged on the old view; Exhibe_grid then replaces it with a
        ' fresh, unfiltered one, so plus that got a recipe in the meantime drop out.
        txtNombre.Text = ""
        Exhibe_grid()
        txtNombre.Focus()
    End Sub

End Class
End Namespace
