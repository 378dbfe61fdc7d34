Namespace NormeZa
''' <summary>
''' Groupings of recipes (OpeRag, read through VwRag): a key names a set of recipes, each with its
''' quantity; frmPdp_AltProgProd adds a whole grouping to a production programme.
''' </summary>
Public Class frmPdp_AltaAgrupaciones
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One connection object serves every query on this form: each method sets its string, opens
    ''' it, and closes and disposes it in Finally.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection
    Dim dapRag As New SqlDataAdapter
    Dim dasRag As New DataSet
    Dim davRag As New DataView
    Dim cmdDatos As New SqlCommand
    Dim strCveAgr As String
    Dim strCveRec As String
    Dim decCan As Decimal
    Dim bolExisteRec As Boolean
    ''' <summary>
    ''' Untyped, so it holds the MessageBox result, which is later compared with MsgBoxResult.Yes by
    ''' its numeric value.
    ''' </summary>
    Private Respuesta

    Private Sub frmPdp_AltaAgrupaciones_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Inicializar_campos()

        Dim clase_Resize As New claseResizeForm
        Dim clase_LogoSierra As claseLogoSierra
        clase_Resize.ResizeForm(Me, mWidht, mHeight)
        ' ResizeGrid takes no argument and works on the grid in the shared mGrd, so mGrd must
        ' point at grdRag before it is called.
        mGrd = Me.grdRag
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
    ''' Resets the whole form for a new grouping. The new empty DataView makes the grid click
    ''' handlers see Count 0 and exit.
    ''' </summary>
    Private Sub Inicializar_campos()
        txtAgr.Text = ""
        Call Inicializar_receta()
        davRag = New DataView
        grdRag.DataSource = Nothing
        lblReg.Text = "0"
        ErrorProv.SetError(txtAgr, "")
        txtAgr.Focus()
    End Sub

    Private Sub Inicializar_receta()
        txtRec.Text = ""
        lblRec.Text = ""
        txtCan.Text = ""
        ErrorProv.SetError(txtRec, "")
        ErrorProv.SetError(txtCan, "")
    End Sub

    Private Function Valida_clave() As Boolean
        strCveAgr = txtAgr.Text.Trim
        If strCveAgr = "" Then
            Beep()
            ErrorProv.SetError(txtAgr, "Este campo requiere información")
            txtAgr.Focus()
            Return False
        End If
        ErrorProv.SetError(txtAgr, "")
        Return True
    End Function

    Private Function Comando(ByVal strSql As String) As SqlCommand
        cmdDatos = New SqlCommand(strSql, cnnBDOpe)
        cmdDatos.Parameters.AddWithValue("@Cve", strCveAgr)
        cmdDatos.Parameters.AddWithValue("@Rec", strCveRec)
        cmdDatos.Parameters.AddWithValue("@Can", decCan)
        Return cmdDatos
    End Function

    ''' <summary>
    ''' Loads the grouping's lines, in recipe order, into davRag and binds them to the grid. lblReg
    ''' is set outside the Try, so after an error it shows the count of whatever view was already
    ''' there.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            dapRag.SelectCommand = Comando("SELECT * FROM VwRag WHERE aCve = @Cve ORDER BY aRec")
            dasRag = New DataSet
            dapRag.Fill(dasRag, "tabRag")
            davRag = dasRag.Tables("tabRag").DefaultView
            grdRag.DataSource = davRag
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapRag.Dispose()
            dasRag.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        lblReg.Text = davRag.Count.ToString
    End Sub

    ''' <summary>
    ''' Runs one statement and returns the first column of the first row. INSERT, UPDATE and DELETE
    ''' return no rows, so they yield Nothing. On error it shows the message and returns Nothing.
    ''' The value is read before Finally closes the connection.
    ''' </summary>
    Private Function Actualiza_datos(ByVal strSql As String) As Object
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            Return Comando(strSql).ExecuteScalar()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' A recipe exists when OpeRec returns a description for the key. bolExisteRec carries the
    ''' answer to the callers, and lblRec shows the description.
    ''' </summary>
    Private Sub Leer_Rec()
        strCveRec = txtRec.Text.Trim
        bolExisteRec = False
        lblRec.Text = ""
        Dim objDes As Object = Actualiza_datos("SELECT OpeRec_Des FROM OpeRec WHERE OpeRec_Cve = @Rec")
        If objDes IsNot Nothing Then
            bolExisteRec = True
            lblRec.Text = CStr(objDes).Trim
            ErrorProv.SetError(txtRec, "")
        Else
            Beep()
            ErrorProv.SetError(txtRec, "No existe la receta")
        End If
    End Sub

    Private Sub txtAgr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAgr.KeyDown
        ' Enter and Down arrow both accept the key, load its lines and move on to the recipe
        ' field.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Valida_clave() Then
                Call Exhibe_grid()
                txtRec.Focus()
            End If
        End If
    End Sub

    Private Sub txtRec_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRec.TextChanged
        ' The lookup runs only once the field is full. For example, with MaxLength 6 it runs on
        ' the sixth character, so shorter keys are never looked up here.
        If Len(txtRec.Text) = txtRec.MaxLength Then
            Call Leer_Rec()
            If bolExisteRec Then txtCan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both boxes. Digits and control keys such as Backspace pass on both, and
    ''' "." passes only on txtCan.
    ''' </summary>
    Private Sub txtRec_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRec.KeyPress, txtCan.KeyPress
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (sender Is txtCan And e.KeyChar = ".") Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Checks in order the grouping key, a full-length recipe key that exists, and a quantity above
    ''' zero, stopping at the first failure. For example, "0" or "abc" in txtCan stops here, and
    ''' "2.5" goes on with decCan = 2.5.
    ''' </summary>
    Private Sub Proceso_grabar()
        If Not Valida_clave() Then Exit Sub
        If Len(txtRec.Text) <> txtRec.MaxLength Then
            Beep()
            ErrorProv.SetError(txtRec, "Este campo requiere información")
            txtRec.Focus()
            Exit Sub
        End If
        Call Leer_Rec()
        If Not bolExisteRec Then
            txtRec.Focus()
            Exit Sub
        End If
        If Not IsNumeric(txtCan.Text) OrElse CDec(txtCan.Text) <= 0 Then
            Beep()
            ErrorProv.SetError(txtCan, "Sólo números mayores que cero")
            txtCan.Focus()
            Exit Sub
        End If
        ErrorProv.SetError(txtCan, "")
        decCan = CDec(txtCan.Text)
        ' The COUNT query decides between adding the pair (type A) and replacing its quantity
        ' (type M), so each grouping and recipe pair is stored at most once.
        If CInt(Actualiza_datos("SELECT COUNT(*) FROM OpeRag WHERE OpeRag_Cve = @Cve AND OpeRag_Rec = @Rec")) = 0 Then
            Call Actualiza_datos("INSERT INTO OpeRag (OpeRag_Cve, OpeRag_Rec, OpeRag_Can) VALUES (@Cve, @Rec, @Can)")
            strTipo = "A"
        Else
            Call Actualiza_datos("UPDATE OpeRag SET OpeRag_Can = @Can WHERE OpeRag_Cve = @Cve AND OpeRag_Rec = @Rec")
            strTipo = "M"
        End If
        ' strTipo and strActividad are read by Registra_seguridad. For example: "Agrupación: 01
        ' Rec 000123 PAN  Can 2.5".
        strActividad = "Agrupación: " & strCveAgr & "  Rec " & strCveRec & " " & lblRec.Text & "  Can " & decCan.ToString
        Call Registra_seguridad()
        Call Exhibe_grid()
        Call Inicializar_receta()
        txtRec.Focus()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Call Proceso_grabar()
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Call Inicializar_campos()
    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        ' Deletes every line of the grouping, not just one recipe, and only after the user
        ' confirms with Yes. The default button is No.
        If Not Valida_clave() Then Exit Sub
        Beep()
        Respuesta = MessageBox.Show("Desea borrar la agrupación " & strCveAgr & vbCr & vbCr & "Confirmar...", "Borrar agrupación.", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            Call Actualiza_datos("DELETE FROM OpeRag WHERE OpeRag_Cve = @Cve")
            strTipo = "B"
            strActividad = "Agrupación: " & strCveAgr
            Call Registra_seguridad()
            Call Inicializar_campos()
        End If
    End Sub

    Private Sub ConsultarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarToolStripButton.Click
        Dim frm As New frmPdp_ConsultarAgrupaciones
        frm.ShowDialog()
        frm.Dispose()
        ' The lookup form leaves its choice in modClaveGpo, and an empty value means nothing was
        ' chosen. When a key comes back, strCveAgr is set directly, because Exhibe_grid binds it
        ' as @Cve.
        If modClaveGpo = "" Then
            txtAgr.Focus()
        Else
            txtAgr.Text = modClaveGpo
            strCveAgr = modClaveGpo
            Call Exhibe_grid()
            txtRec.Focus()
        End If
    End Sub

    ''' <summary>A click on a line brings its recipe and quantity back to be changed.</summary>
    Private Sub grdRag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRag.Click
        ' CurrentRowIndex is -1 when no row is current. The Count check also covers the empty view
        ' left by Inicializar_campos.
        If grdRag.CurrentRowIndex = -1 Or davRag.Count = 0 Then Exit Sub
        grdRag.Select(grdRag.CurrentRowIndex)
        txtRec.Text = CStr(davRag(grdRag.CurrentRowIndex)("aRec")).Trim
        txtCan.Text = CDec(davRag(grdRag.CurrentRowIndex)("aCan")).ToString
        txtCan.Focus()
    End Sub

    Private Sub grdRag_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRag.DoubleClick
        If grdRag.CurrentRowIndex = -1 Or davRag.Count = 0 Then Exit Sub
        strCveRec = CStr(davRag(grdRag.CurrentRowIndex)("aRec")).Trim
        Beep()
        Respuesta = MessageBox.Show("Desea borrar la receta " & strCveRec & " de la agrupación " & strCveAgr & vbCr & vbCr & "Confirmar...", "Borrar receta.", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            Call Actualiza_datos("DELETE FROM OpeRag WHERE OpeRag_Cve = @Cve AND OpeRag_Rec = @Rec")
            strTipo = "B"
            strActividad = "Agrupación: " & strCveAgr & "  Rec " & strCveRec
            Call Registra_seguridad()
            Call Exhibe_grid()
        End If
        Call Inicializar_receta()
    End Sub
End Class
End Namespace
