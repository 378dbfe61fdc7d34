Namespace NormeZa
''' <summary>
''' Marks which of the selections 001 to 010 (vwSel) the item being edited (modIns, modDes) belongs
''' to. Position n of modVecSel stands for selection n: the caller redraws its boxes from modVecSel
''' when this closes and stores it with the item. Closed without Asignar, modVecSel stays as it was.
''' </summary>
Public Class frmPdp_AsignarSel
    Inherits System.Windows.Forms.Form

    Dim cnnBDOpeSel As New SqlConnection
    Dim dapSel As New SqlDataAdapter
    Dim dasSel As New DataSet
    Dim davSel As New DataView
    Dim strSel As String
    ''' <summary>
    ''' Caps the rows shown at selection 010, and Val of it (10) is the minimum length checked for
    ''' modVecSel. Keys are compared as text, so they must be three characters, zero-padded.
    ''' </summary>
    Dim strMax As String = "010"
    Dim intI As Integer

    Private Sub frmPdp_AsignarSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A vector shorter than 10 is padded with "0" to exactly 100 characters. For example,
        ' "101" becomes "101" followed by 97 zeros.
        If Len(modVecSel) < Val(strMax) Then modVecSel = Mid(modVecSel & StrDup(100, "0"), 1, 100)
        lblIns.Text = Format(modIns, "000000") & "  " & Trim(modDes)
        Call Exhibe_grid()

        Dim clase_Resize As New claseResizeForm
        Dim clase_LogoSierra As claseLogoSierra
        clase_Resize.ResizeForm(Me, mWidht, mHeight)
        mGrd = Me.grdSel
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
    End Sub

    ''' <summary>
    ''' Adds the aAsi column and marks X wherever the character of modVecSel at position Val(aCve)
    ''' is "1". For example, key "003" reads position 3.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()
            strSel = "SELECT * FROM vwSel WHERE aCve >= '001' AND aCve <= @Max ORDER BY aCve"
            dapSel.SelectCommand = New SqlCommand(strSel, cnnBDOpeSel)
            dapSel.SelectCommand.Parameters.AddWithValue("@Max", strMax)
            dasSel = New DataSet
            dapSel.Fill(dasSel, "grdSel")
            dasSel.Tables("grdSel").Columns.Add("aAsi", GetType(String))
            For Each drSel As DataRow In dasSel.Tables("grdSel").Rows
                If Mid(modVecSel, CInt(Val(drSel("aCve"))), 1) = "1" Then drSel("aAsi") = "X"
            Next
            davSel = dasSel.Tables("grdSel").DefaultView
            grdSel.DataSource = davSel
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSel.Dispose()
            dasSel.Dispose()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the mark on the current row in the view only. modVecSel does not change until
    ''' Guardar.
    ''' </summary>
    Private Sub Marcar_Sel()
        If grdSel.CurrentRowIndex = -1 Or davSel.Count = 0 Then Exit Sub
        If CStr(davSel(grdSel.CurrentRowIndex)("aAsi") & "") = "X" Then
            davSel(grdSel.CurrentRowIndex)("aAsi") = ""
        Else
            davSel(grdSel.CurrentRowIndex)("aAsi") = "X"
        End If
    End Sub

    Private Sub grdSel_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSel.DoubleClick
        Call Marcar_Sel()
    End Sub

    Private Sub grdSel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grdSel.KeyPress
        ' The space bar toggles the mark as a double click does.
        If e.KeyChar = " " Then Call Marcar_Sel()
    End Sub

    ''' <summary>
    ''' Writes each row's mark back into modVecSel in place, with "1" for X and "0" otherwise, at
    ''' position Val(aCve). Positions with no row shown keep their value.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        For intI = 0 To davSel.Count - 1
            If CStr(davSel(intI)("aAsi") & "") = "X" Then
                Mid(modVecSel, CInt(Val(davSel(intI)("aCve"))), 1) = "1"
            Else
                Mid(modVecSel, CInt(Val(davSel(intI)("aCve"))), 1) = "0"
            End If
        Next
        Me.Close()
    End Sub
End Class
End Namespace
