' Edits one "basic" of fixed type 4, which is a composite item that carries a key, a description,
' a group, a factor and a grid of input lines, each line holding a quantity. Key fields pad their
' text with zeros and, once full, start lookups. The lookups fill shared module-level flags and
' values such as bolExisteIns and decPan, and later handlers read those. Typing a quantity or
' pressing save goes through Registra_EnGrid, which uses bolNuevoCdx to choose between appending a
' row to davCdx and overwriting the selected row. After that, Calcula_total recomputes the totals
' by re-reading each input's price.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Namespace NormeZa
Partial Public Class frmPdp_AltaBas
    Inherits System.Windows.Forms.Form

    Private Sub frmCnt_AltaInsMp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Picks the Program Files folder: on a 64-bit processor it takes the x86 folder, and
        ' otherwise the default one.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        ' Clears the keys returned by the lookup dialogs, so a value left over from an earlier use
        ' is not read as a new selection.
        modClaveIns = ""
        strIns = ""
        Msg_Error()
        Asignar_Sel()
        Inicializar_camposTxt()
        Proceso_CargarLogos()
        Tool_tips()
        ActivarInactivar_campos(False)
        ' Every basic on this form has type 4. Existe_Bas and Existe_InsEnRec prefix codes with
        ' this text, so a code "00012" becomes the key "400012".
        txtTipBas.Text = "4"
        modTip = Val(txtTipBas.Text)
        txtTipBas.Enabled = False
        ' The delete, save and clear buttons stay hidden until a grid row is picked or an input is
        ' found.
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False
        txtBas.Enabled = True
        Carga_controles()
        Autoriza_Opciones()

#Region "Manejo de Resize"
        Dim resize As New claseResizeForm
        resize.ResizeForm(Me, mWidht, mHeight)
        'Pasa referencia de Grid a Clase
        mGrd = grdCdx
        resize.ResizeGrid()
        mGrd = grdSel
        resize.ResizeGrid()
        CenterToScreen()
#End Region

#Region "SE AGREGA CODIGO NECESARIO PARA VER EL LOGO DE CLIENTE Y EL ICONO DEL SISTEMA"
        'Se instancía la clase claseLogoSierra a un objeto de nombre logo
        Dim logo As New claseLogoSierra
        'Se llama a la clase para que lea el archivo Par_Sistema con el código de cliente asignado y actualice las varibles objeto de la clase
        logo.clase_ExhibeLogo()
        ' A missing logo or icon is ignored so that the form still opens.
        Try
            'Se toma la foto del logotipo de la clase claseLogoSierra y se asigna a la propiedad Image del objeto creado cuyo nombre es PicLogo
            PicLogo.Image = logo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            'Se toma el icono de la clase claseLogoSierra y se asigna a la propiedad Icon de este formulario
            Me.Icon = logo.clase_icon
        Catch ex As Exception
        End Try
#End Region

        txtBas.Focus()
    End Sub

    Private Sub frmCnt_AltaConc_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Dispose_Imagen()
    End Sub

    Private Sub Dispose_Imagen()
        ' Runs only when an image was loaded, and swallows any error so that closing the form
        ' cannot fail here.
        Try
            If Not (IsNothing(imgImagen)) Then
                picBas.Hide()
                imgImagen.Dispose()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtBas_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBas.TextChanged
        ' When the code is full length, the lookup runs and the key is locked. Keyboard padding in
        ' txtBas_KeyDown reaches this point by setting Text.
        If Len(txtBas.Text) = txtBas.MaxLength Then
            Proceso_claveBas()
            txtBas.Enabled = False
            txtDes.Focus()
        End If
    End Sub

    Private Sub txtBas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBas.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtBas.Text) = 0 Then
                txtBas.Focus()
            Else
                ' Left-pads to five digits, so "12" becomes "00012". The assignment fires
                ' TextChanged, which runs the lookup if the padded length equals MaxLength.
                txtBas.Text = StrDup((5 - Len(txtBas.Text)), "0") + txtBas.Text()
            End If
        End If
    End Sub
    Private Sub txtBas_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBas.KeyPress
        ' Enter, Tab and Escape are swallowed so they do not beep. Only digits and control keys
        ' such as Backspace reach the box.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtDes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyUp
        ' Up or Escape drops the basic being edited and goes back to its key.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_cancelar()
            txtBas.Focus()
        End If
    End Sub

    ''' <summary>
    ''' No Handles clause is attached to this declaration, so this method does not react to a combo
    ''' box by itself.
    ''' </summary>
    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txtDes.Focus()
    End Sub

    Private Sub cmbBas_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBas.SelectedIndexChanged
        Exhibe_Imagen()
    End Sub

    Private Sub picBas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picBas.Click
        ' The image and its caption go to the enlarged viewer through module-level variables,
        ' because the viewer is created without arguments.
        modImagen = picBas.Image
        modstrImagen = cmbBas.Text
        Dim max As New frmPdp_MaxImg
        max.ShowDialog()
        max.Dispose()
    End Sub

    Private Sub txtFr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFr.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                ' The text is converted implicitly. If that conversion or the recalculation
                ' throws, the factor falls back to 1.
                decFr = txtFr.Text
                If davCdx.Count > 0 Then
                    Calcula_total()
                End If
            Catch ex As Exception
                decFr = 1
            End Try
            ' The factor divides the total in Calcula_total, so zero is replaced by 1. The box
            ' shows it rounded by "##0": "12.6" is shown as "13".
            If decFr = 0 Then
                decFr = 1
            End If
            txtFr.Text = Format(decFr, "##0")
            txtGpo.Focus()
        End If
    End Sub
    Private Sub txtFr_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFr.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." _
                                        Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtFr_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFr.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtUni.Focus()
        End If
    End Sub

    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        ' A full group code is looked up at once, and focus moves to the next control.
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            Leer_Gpo()
            CheckBox1.Focus()
        End If
    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' A three-digit code moves on to the image combo. A shorter one is padded, so "7"
            ' becomes "007", and the padding fires the TextChanged lookup.
            If Len(txtGpo.Text) = 3 Then
                cmbBas.Focus()
            Else
                If Len(txtGpo.Text) = 0 Then
                    txtGpo.Focus()
                Else
                    txtGpo.Text = StrDup((3 - Len(txtGpo.Text)), "0") + txtGpo.Text()
                End If
            End If
        End If
    End Sub
    Private Sub txtGpo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtFr.Focus()
        End If
    End Sub
    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtTipIns_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTipIns.TextChanged
        If Len(txtTipIns.Text) = txtTipIns.MaxLength Then
            ' An input type must be 0 to 3. Any other digit keeps focus here and shows the message
            ' through the error provider.
            Select Case Val(txtTipIns.Text)
                Case 0, 1, 2, 3
                    ErrorProv.SetError(txtTipIns, "")
                    txtIns.Focus()
                Case Else
                    Beep()
                    ErrorProv.SetError(txtTipIns, "Solo se permite tipo 0,1,2 y 3")
                    txtTipIns.Focus()
            End Select
        End If
    End Sub
    Private Sub txtTipIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtIns.Focus()
        End If
    End Sub
    Private Sub txtTipIns_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipIns.KeyUp
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtTipIns.Focus()
        End If
    End Sub
    Private Sub txtTipIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTipIns.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtIns_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIns.TextChanged
        ' When the input code is full, the result of the lookup is read from bolExisteIns. Only an
        ' existing input enables the quantity box and the clear button.
        If Len(txtIns.Text) = txtIns.MaxLength Then
            Proceso_claveIns()
            If bolExisteIns = True Then
                ErrorProv.SetError(txtIns, "")
                txtVol.Enabled = True
                btnLimpiar.Visible = True
                txtVol.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtIns, MsgErr(8))
                txtVol.Enabled = False
                txtIns.Focus()
            End If
        End If
    End Sub

    Private Sub txtIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
            Else
                ' Pads to five digits before bolExisteIns is read, so that the TextChanged lookup
                ' the padding may fire can refresh the flag first.
                txtIns.Text = StrDup((5 - Len(txtIns.Text)), "0") + txtIns.Text()
                If bolExisteIns Then
                    txtVol.Focus()
                Else
                    txtIns.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub txtIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIns.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtVol_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVol.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtVol.Text) = 0 Then
                txtVol.Focus()
            Else
                Try
                    ' Normalizes to four decimals, so "1.5" becomes "1.5000". Text that is not a
                    ' number is cleared, and the line is not recorded.
                    txtVol.Text = Format(CDec(txtVol.Text), "##0.0000")
                Catch ex As Exception
                    MessageBox.Show("Importe " & txtVol.Text & " inválido. ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtVol.Text = ""
                    txtVol.Focus()
                    Exit Sub
                End Try
                If Val(txtVol.Text) = 0 Then
                    MessageBox.Show("Debe indicar un importe.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtVol.Focus()
                    Exit Sub
                End If
                ' Appends a line or overwrites the selected one, depending on bolNuevoCdx, and
                ' then clears the editor for the next input.
                Registra_EnGrid()
                Inicializar_Insumo()
                btnBorrar.Visible = False
                btnGrabar.Visible = False
                btnLimpiar.Visible = False
                ActivarInactivar_Grabar(True)
                txtTipIns.Focus()
            End If
        End If
    End Sub
    Private Sub txtVol_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVol.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." _
                                        Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub btnLimpiar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLimpiar.Click
        Limpiar_Insumo()
    End Sub

    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        ' Without a current row nothing is deleted, but the next save still appends because the
        ' flag below is reset.
        If grdCdx.CurrentRowIndex <> -1 Then
            davCdx.Delete(grdCdx.CurrentRowIndex)
            ' Setting the data source to Nothing and back makes the grid redraw from the view
            ' after the deletion.
            grdCdx.DataSource = Nothing : grdCdx.DataSource = davCdx
            Calcula_total()
            btnBorrar.Visible = False
            btnGrabar.Visible = False
            Inicializar_Insumo()
            ActivarInactivar_Grabar(True)
            txtTipIns.Focus()
        End If
        bolNuevoCdx = True
    End Sub

    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        Try
            ' A quantity that is not a number is saved as 0.0000 rather than stopping the save.
            txtVol.Text = Format(CDec(txtVol.Text), "##0.0000")
        Catch ex As Exception
            txtVol.Text = Format(CDec(0), "##0.0000")
        End Try
        Proceso_BorraModifica()
        ActivarInactivar_Grabar(True)
        txtTipIns.Focus()
    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, _
                                                                                          grdCdx.DoubleClick
        ' Calcula_total moves the grid cursor through every row, so the clicked row is saved first
        ' and then restored.
        Dim IndGrd As Integer = grdCdx.CurrentRowIndex()
        Calcula_total()
        grdCdx.CurrentRowIndex = IndGrd
        If davCdx.Count > 0 Then
            strClaveIns = davCdx(grdCdx.CurrentRowIndex()).Item("aIns").ToString().Trim()
            ' An input key is its type digit followed by a five-digit code: "300015" splits into
            ' "3" and "00015". Setting these texts fires their TextChanged lookups.
            txtTipIns.Text = Mid(strClaveIns, 1, 1)
            txtIns.Text = Mid(strClaveIns, 2, 5)
            lblIns.Text = davCdx(grdCdx.CurrentRowIndex()).Item("aDes").ToString().Trim()
            txtVol.Text = Format(CDec(davCdx(grdCdx.CurrentRowIndex()).Item("aVol").ToString().Trim()), "##0.0000")
            lblUni.Text = davCdx(grdCdx.CurrentRowIndex()).Item("aUni").ToString().Trim()
            lblPan.Text = Format(CDec(davCdx(grdCdx.CurrentRowIndex()).Item("aPan").ToString().Trim()), "#,##0.0000")
            grdCdx.Select(grdCdx.CurrentRowIndex)
            btnBorrar.Visible = True
            btnGrabar.Visible = True
            ActivarInactivar_Grabar(False)
            ' Marks the editor as editing this row, so the next save overwrites it instead of
            ' appending a new one.
            bolNuevoCdx = False
            txtVol.Focus()
        End If
    End Sub

    Private Sub grdSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSel.Click
        If grdSel.CurrentRowIndex <> -1 Then
            grdSel.Select(grdSel.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdSel_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSel.DoubleClick
        If grdSel.CurrentRowIndex <> -1 Then
            ' The aCve value of the row is used as an index into ctrlSel. A double-click flips
            ' that check box, and keys above intMax are ignored.
            strSel = davSel(grdSel.CurrentRowIndex()).Item("aCve").ToString().Trim()
            If Val(strSel) <= intMax Then
                If ctrlSel(CInt(strSel)).Checked = True Then
                    ctrlSel(CInt(strSel)).Checked = False
                Else
                    ctrlSel(CInt(strSel)).Checked = True
                End If
            End If
        End If
    End Sub

    Private Sub mnuConBas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConBas.Click
        Dim ConBas As New frmPdp_ConsultarBasicos
        ConBas.ShowDialog()
        ConBas.Dispose()
        ' An empty key means the lookup was closed without a choice. Otherwise the leading type
        ' digit is removed: "400012" gives "00012".
        If modClaveBas = "" Then
            txtBas.Focus()
        Else
            txtBas.Text = Mid(modClaveBas, 2)
            Leer_Bas()
            btnLimpiar.Visible = False
            txtDes.Focus()
        End If
    End Sub

    Private Sub mnuAsigBas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAsigBas.Click
        ' Existe_Bas uses this connection without opening it, so it is opened once here for the
        ' whole search and closed on both exits.
        cnnBDOpeBas.ConnectionString = modstrcnnBDOpe
        cnnBDOpeBas.Open()
        ' Tries codes 00001 to 99999 in order and stops at the first one that has no OpeBas row.
        ' Setting txtBas then fires the key lookup.
        For intI = 1 To 99999
            strOpeBas = StrDup((5 - Len(intI.ToString().Trim())), "0") + intI.ToString().Trim()
            Existe_Bas()
            If Not bolExisteBas Then
                txtBas.Text = Mid(strClaveBas, 2, 5)
                txtDes.Focus()
                cnnBDOpeBas.Close()
                cnnBDOpeBas.Dispose()
                Exit Sub
            End If
        Next
        MessageBox.Show("No hay espacio disponible", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        txtBas.Focus()
        cnnBDOpeBas.Close()
        cnnBDOpeBas.Dispose()
    End Sub

    Private Sub Existe_Bas()
        ' Builds the full key from the fixed type and the padded code held in strOpeBas. strOpeBas
        ' is then reused for the query text.
        strClaveBas = txtTipBas.Text + strOpeBas
        Try
            bolExisteBas = False
            strOpeBas = "SELECT * FROM OpeBas WHERE OpeBas_Cve = @Cve"
            cmdOpeBas = New SqlCommand(strOpeBas, cnnBDOpeBas)
            cmdOpeBas.Parameters.AddWithValue("@Cve", strClaveBas)
            dapOpeBas.SelectCommand = New SqlCommand(strOpeBas, cnnBDOpeBas)
            dapOpeBas.SelectCommand.Parameters.AddWithValue("@Cve", strClaveBas)
            ' Only whether rows exist matters. The reader is closed in Finally, so the shared
            ' connection can run the next check.
            darOpeBas = cmdOpeBas.ExecuteReader
            If darOpeBas.HasRows Then
                bolExisteBas = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdOpeBas.Dispose()
            dapOpeBas.Dispose()
            darOpeBas.Close()
        End Try
    End Sub

    Private Sub Existe_InsEnRec()
        ' Checks whether the current basic's key appears as an input in any OpeCdx row. This
        ' method opens and closes its own connection.
        strClaveBas = txtTipBas.Text + txtBas.Text
        Try
            bolExisteIns = False
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            strCdx = "SELECT * FROM OpeCdx WHERE OpeCdx_Ins = @Ins"

#Region "MODIFICACION AL CODIGO PARA QUE EL PROCEDIMIENTO DE ALTA DEL BASICO FUNCIONE CON ENTERPRIZE MANAJER DE SQL 2005 O MAS"
            cmdCdx = New SqlCommand(strCdx, cnnBDOpeCdx)
            cmdCdx.Parameters.AddWithValue("@Ins", strClaveBas)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpeCdx)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Ins", strClaveBas)
            darCdx = cmdCdx.ExecuteReader
#End Region

            If darCdx.HasRows Then
                bolExisteIns = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCdx.Dispose()
            dapCdx.Dispose()
            darCdx.Close()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub

    Private Sub mnuConIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIns.Click
        ' Clears the shared type filters that the input lookup dialog reads. The returned key is
        ' split into its type digit and code.
        modTip = 0
        modTipIns = 0
        Dim ConIns As New frmPdp_ConsultaInsumos
        ConIns.ShowDialog()
        ConIns.Dispose()
        If modClaveIns = "" Then
            txtTipIns.Focus()
        Else
            txtTipIns.Text = Mid(modClaveIns, 1, 1)
            txtIns.Text = Mid(modClaveIns, 2)
            Leer_Ins()
            btnLimpiar.Visible = True
            txtVol.Focus()
        End If
    End Sub

    Private Sub cmnuGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuGpo.Click
        Dim ConGpo As New frmPdp_ConsultaGrupos
        ConGpo.ShowDialog()
        ConGpo.Dispose()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            ' Leer_Gpo is called directly because setting the text fires the TextChanged lookup
            ' only when it reaches MaxLength.
            txtGpo.Text = modClaveGpo
            Leer_Gpo()
            txtGpo.Focus()
        End If
    End Sub

    Private Sub mnuAltGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltGpo.Click
        Dim AltGpo As New frmPdp_AltaGrupo
        AltGpo.ShowDialog()
        AltGpo.Dispose()
        txtGpo.Focus()
    End Sub

    Private Sub mnuAltSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltSel.Click
        Dim AltSel As New frmPdp_AltaSel2
        AltSel.ShowDialog()
        AltSel.Dispose()
        ' Reloads the selection grid and its check boxes so that entries added in the dialog
        ' appear.
        Exhibe_gridSel()
        Habilitar_Sel()
        txtGpo.Focus()
    End Sub

    Private Sub mnuAltInsMp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltInsMp.Click
        ' Each of the three input catalogs opens modally and is disposed, and then focus returns
        ' to the input type.
        Dim AltInsMp As New frmPdp_AltaInsMp
        AltInsMp.ShowDialog()
        AltInsMp.Dispose()
        txtTipIns.Focus()
    End Sub

    Private Sub mnuAltInsMo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltInsMo.Click
        Dim AltInsMo As New frmPdp_AltaInsMo
        AltInsMo.ShowDialog()
        AltInsMo.Dispose()
        txtTipIns.Focus()
    End Sub

    Private Sub mnuAltInsEq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltInsEq.Click
        Dim AltInsEq As New frmPdp_AltaInsEq
        AltInsEq.ShowDialog()
        AltInsEq.Dispose()
        txtTipIns.Focus()
    End Sub

    Private Sub Inicializar_Insumo()
        ' Resets the input editor. The quantity stays disabled until txtIns_TextChanged finds an
        ' existing input.
        txtTipIns.Enabled = True
        txtIns.Enabled = True
        txtTipIns.Text = ""
        txtIns.Text = ""
        lblIns.Text = ""
        txtVol.Text = ""
        txtVol.Enabled = False
        btnLimpiar.Visible = False
        lblUni.Text = ""
        lblPan.Text = ""
    End Sub

    Private Sub Proceso_BorraModifica()
        ' Saving from the button uses the same append-or-overwrite path as pressing Enter on the
        ' quantity.
        Registra_EnGrid()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        Inicializar_Insumo()
        txtTipIns.Focus()
    End Sub

    Private Sub Registra_EnGrid()
        ' The extension is the quantity times the unit price from the last lookup: "2.5000" with a
        ' price of 10 gives 25.
        decExt = CDec(txtVol.Text) * decPan
        If bolNuevoCdx = True Then
            ' Unbound while the row is added: Mono's DataGrid, bound, fails on the new row and then ignores every row change.
            grdCdx.DataSource = Nothing
            Try
                With davCdx.AddNew()
                    .BeginEdit()
                    .Item("aIns") = strClaveIns.Trim()
                    .Item("aDes") = lblIns.Text.Trim()
                    .Item("aVol") = txtVol.Text.Trim()
                    .Item("aUni") = lblUni.Text.Trim()
                    .Item("aPan") = decPan
                    .Item("aExt") = decExt
                    .EndEdit()
                End With
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
            grdCdx.DataSource = davCdx
        Else
            Try
                ' Overwrites the row under the grid cursor, which grdCdx_Click set when it loaded
                ' the row into the editor.
                davCdx(grdCdx.CurrentRowIndex()).Item("aIns") = strClaveIns.Trim()
                davCdx(grdCdx.CurrentRowIndex()).Item("aDes") = lblIns.Text.Trim()
                davCdx(grdCdx.CurrentRowIndex()).Item("aVol") = txtVol.Text.Trim()
                davCdx(grdCdx.CurrentRowIndex()).Item("aUni") = lblUni.Text.Trim()
                davCdx(grdCdx.CurrentRowIndex()).Item("aPan") = decPan
                davCdx(grdCdx.CurrentRowIndex()).Item("aExt") = decExt
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If
        Calcula_total()
        ' Returns to append mode, so only a fresh grid click can put the editor back into
        ' overwrite mode.
        bolNuevoCdx = True
    End Sub

    Private Sub Calcula_total()
        intReg = davCdx.Count.ToString()
        ' Rows are read by their place in davCdx and the grid cursor moves only when there are
        ' rows: Mono's grid does not let the cursor of an empty list move.
        If intReg > 0 Then grdCdx.CurrentRowIndex = 0
        ' The total is rebuilt from the quantities, with each price re-read through
        ' Leer_PrecioAnalisis instead of taken from aPan. With rows 2×10 and 1×5, decTot is 25. A
        ' factor of 5 then shows 5.0000 per unit and 25.0000 in all.
        decTot = 0
        For intI = 1 To intReg
            strClaveIns = davCdx(intI - 1)("aIns")
            Leer_PrecioAnalisis()
            decTot = decTot + (CDec(davCdx(intI - 1)("aVol")) * decPan)
            grdCdx.CurrentRowIndex = intI
        Next
        lblReg.Text = davCdx.Count.ToString()
        If decFr = 0 Then
            decFr = 1
        End If
        ' With no rows, only the row count is refreshed. The totals and factor labels keep their
        ' earlier text.
        If davCdx.Count > 0 Then
            lblFr.Text = Format(CDec(decFr), "##0").ToString()
            lblTot.Text = Format(CDec(decTot / decFr), "#,##0.0000").ToString()
            lblTotTot.Text = Format(CDec(decTot), "#,##0.0000").ToString()
            grdCdx.CurrentRowIndex = intReg - 1
        End If
    End Sub

    Private Sub Calcular_ExtensionGrid()
        intReg = davCdx.Count.ToString()
        ' Mono's DataGrid throws when the current row of an empty list is moved; with no rows
        ' nothing below has any effect.
        If intReg = 0 Then Exit Sub
        grdCdx.CurrentRowIndex = 0
        ' This first pass only moves the cursor across the rows. The extensions are written by the
        ' second loop.
        For intI = 1 To intReg
            strClaveIns = davCdx(intI - 1)("aIns")
            grdCdx.CurrentRowIndex = intI
        Next
        grdCdx.CurrentRowIndex = intReg - 1
        For intI = 0 To davCdx.Count - 1
            Try
                ' Rows of tblCdx are taken by the same positions that are counted through davCdx.
                ' Each aExt is set to aVol times aPan, and a row whose values cannot be multiplied
                ' is skipped silently.
                dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                Try
                    dr1.Item("aExt") = dr1.Item("aVol") * dr1.Item("aPan")
                Catch ex As Exception
                End Try
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Next

        grdCdx.CurrentRowIndex = davCdx.Count.ToString - 1
    End Sub

End Class
End Namespace
