Namespace NormeZa
''' <summary>
''' Lookup of inputs (OpeIns), found by description, key or UPC. With modTipIns = 1 it lists only the inputs of type modTip (the first
''' character of the key); otherwise all of them. The chosen key goes back in modClaveIns ("" when
''' closed without choosing).
''' </summary>
Public Class frmPdp_ConsultaInsumos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only Load calls Exhibe_grid, so these are filled and disposed once; davIns keeps referring
    ''' to the filled table after dasIns is disposed and serves every later filter.
    ''' </summary>
    Dim cnnBDOpeIns As New SqlConnection
    Dim dapIns As New SqlDataAdapter
    Dim dasIns As New DataSet
    Dim davIns As New DataView
    Dim strIns As String

    Private Sub frmPdp_ConsultaInsumos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared first so that closing without choosing returns an empty key.
        modClaveIns = ""
        Call Exhibe_grid()

        Dim clase_Resize As New claseResizeForm
        Dim clase_LogoSierra As claseLogoSierra
        clase_Resize.ResizeForm(Me, mWidht, mHeight)
        ' ResizeGrid works on the shared mGrd, so mGrd is set to this grid before the call.
        mGrd = Me.grdIns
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
            cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIns.Open()
            ' These aliases are the names that the filter, and the report through modDataView,
            ' both use.
            strIns = "SELECT OpeIns_Cve AS aCve, OpeIns_Des AS aDes, OpeIns_Uco AS aUco, OpeIns_Gpo AS aGpo, OpeIns_Upc AS aUpc FROM OpeIns"
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpeIns)
            ' With modTipIns = 1 only keys whose first character equals modTip are kept, passed as
            ' a parameter; with modTip 2, keys 2001 and 2A5 stay and 3001 goes.
            If modTipIns = 1 Then
                dapIns.SelectCommand.CommandText = strIns & " WHERE SUBSTRING(OpeIns_Cve, 1, 1) = @Tip"
                dapIns.SelectCommand.Parameters.AddWithValue("@Tip", modTip.ToString)
            End If
            ' ORDER BY is appended after the optional WHERE so the clauses stay in a valid order.
            dapIns.SelectCommand.CommandText = dapIns.SelectCommand.CommandText & " ORDER BY OpeIns_Cve"
            dasIns = New DataSet
            dapIns.Fill(dasIns, "tabIns")
            davIns = dasIns.Tables("tabIns").DefaultView
            grdIns.DataSource = davIns
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
            dasIns.Dispose()
            cnnBDOpeIns.Close()
            cnnBDOpeIns.Dispose()
        End Try
        ' Runs even after an error, and then shows 0 from the empty view.
        lblReg.Text = davIns.Count.ToString
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Dim strTxt As String = Replace(EscapaLike(txtNombre.Text.Trim), "'", "''")
        ' The description matches anywhere, but key and UPC match only at the start: typing 12
        ' finds description Caja 12 and key 1203, but not key 3120.
        davIns.RowFilter = "(aDes LIKE '*" & strTxt & "*' OR aCve LIKE '" & strTxt & "*' OR aUpc LIKE '" & strTxt & "*')"
        grdIns.DataSource = Nothing : If davIns.Count > 0 Then grdIns.DataSource = davIns
        lblReg.Text = davIns.Count.ToString
    End Sub

    Private Sub Asigna_campos()
        ' Or evaluates both sides; both are cheap checks on the current row and the filtered
        ' count.
        If grdIns.CurrentRowIndex = -1 Or davIns.Count = 0 Then Exit Sub
        ' CurrentRowIndex counts rows of the filtered view, so it indexes davIns directly.
        modClaveIns = CStr(davIns(grdIns.CurrentRowIndex)("aCve")).Trim
        Me.Close()
    End Sub

    Private Sub grdIns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdIns.Click, grdIns.CurrentCellChanged
        If grdIns.CurrentRowIndex <> -1 Then
            grdIns.Select(grdIns.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdIns_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdIns.DoubleClick
        Call Asigna_campos()
    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Call Asigna_campos()
    End Sub

    Private Sub NuevoToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton1.Click
        ' Clearing the text fires TextChanged, which widens the filter back to every loaded input.
        txtNombre.Text = ""
        txtNombre.Focus()
    End Sub

    ''' <summary>Prints the inputs catalogue of the list (report 3, inputs layout) with the type it shows.</summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        ' Report 3 with mTipRep 1 gives the inputs layout; modTip2 shows the type only when the
        ' list is restricted to one, and the group fields are blanked so earlier values don't
        ' print.
        modRep = 3
        mTipRep = 1
        modTip2 = If(modTipIns = 1, modTip.ToString, "")
        modGrupo = ""
        modNombreGrupo = ""
        modDataView = davIns
        Dim ImprimeReporte As New frmPdp_ImpReportes
        ImprimeReporte.ShowDialog()
        ImprimeReporte.Dispose()
    End Sub

    ''' <summary>The grid takes Enter for itself, so Enter (choose) and Esc (cancel) are caught here.</summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Unlike the catalogue lookup, Enter chooses no matter which control has focus.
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
