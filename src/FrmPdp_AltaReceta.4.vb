' Implements the form for creating and editing recipes: the user enters or picks a recipe key,
' fills header fields, then adds ingredient lines to the davCdx grid one at a time, and selection
' checkboxes are toggled from grdSel. Focus moves field to field through KeyDown/KeyUp handlers,
' and several TextChanged handlers start lookups as soon as a field reaches its MaxLength. Lookup
' dialogs return their choice through shared module variables such as modClaveRec, modClaveIns,
' modClaveBas and modClaveGpo, where an empty string means nothing was picked. The automatic key
' search shares one open connection across repeated Existe_Rec calls, and Existe_Rec must release
' its reader before the next query.
Imports System.Data.SqlClient
Namespace NormeZa
Partial Public Class frmPdp_AltaReceta
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Setup order matters: lookup tables, combo and checkbox controls are built before
    ''' ActivarInactivar_campos(False) locks the fields, and the recipe type is fixed before focus
    ''' lands on txtRec.
    ''' </summary>
    Private Sub frmCnt_AltaInsMp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        'Detecta si se trata de una pc 64 bits (AMD64)
        If strPF = "AMD64" Then
            ' On a machine reporting AMD64, strPF takes the x86 Program Files folder; on any other
            ' value it takes the default Program Files folder.
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            'Se trata de una pc 32 bits (x86)
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        'Limpiar la variable cuando se confirma la búsqueda mediante f7
        modClaveIns = ""
        ' Both keys are cleared so a value left by an earlier search is not taken as a new pick.
        strIns = ""
        'Crea un control para los mensajes de la tabla errores();
        Msg_Error()
        'Cargar composición de la receta
        Cargar_CmbTip()
        'Crea control de los check de selección de la receta
        Asignar_Sel()
        'Inicializar campos captura
        Inicializar_camposTxt()
        'Permitir uso de clase picLogo
        Proceso_CargarLogos()
        'Activa los tooltip de los controles
        Tool_tips()
        'Inicialmente deshabilita todos los ctrl
        ActivarInactivar_campos(False)
        '*****Indicar el tipo de receta, dar enter y enviar el foco a "txtrec"*****
        txtTipRec.Text = "5"
        ' The recipe type is fixed at 5 (Val returns 5) and stored in modTip; txtTipRec is then
        ' disabled so the type can't change.
        modTip = Val(txtTipRec.Text)
        txtTipRec.Enabled = False
        'Inhabitar controles para grabar, cancelar y borrar
        btnBorrar.Visible = False
        ' Delete, save and clear stay hidden until a grid row is clicked or an ingredient is
        ' picked.
        btnGrabar.Visible = False
        btnLimpiar.Visible = False
        lblDup.Visible = False
        'Carga controles
        Carga_controles()
        'Deshabilita opciones según el nivel de autorización
        Autoriza_Opciones()
        'Para permitir la creación del catálogo de plus
        If Mid(modVecFac, 57, 1) = "1" Then
            ' The load-PLU button appears only when character 57 of modVecFac is "1".
            Me.CargarPlusToolStripButton1.Visible = True
            ' Character 137 of modVecCom chooses which of the two tooltips is shown.
            If Mid(modVecCom, 137, 1) = "1" Then
                Me.CargarPlusToolStripButton1.ToolTipText = "Cargar catálogo de plus local (BDPdv)"
            Else
                Me.CargarPlusToolStripButton1.ToolTipText = "Cargar catálogo de plus local (POS-B)"
            End If
        Else
            Me.CargarPlusToolStripButton1.Visible = False
        End If
        ' ResizeGrid takes no argument, so mGrd is set to each grid before its call.
        Dim frmActual As New claseResizeForm
        frmActual.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCdx
        frmActual.ResizeGrid()
        mGrd = grdSel
        frmActual.ResizeGrid()
        'Centra la forma al centro de la pantalla
        Me.CenterToScreen()
        Dim frmLogoSie As New claseLogoSierra
        frmLogoSie.clase_ExhibeLogo()
        ' Failures loading the logo or icon are swallowed, so the form still opens without them.
        Try
            Me.PicLogo.Image = frmLogoSie.clase_picLogo1c
        Catch eBad As Exception
        End Try
        Try
            Me.Icon = frmLogoSie.clase_icon
        Catch eBad As Exception
            'Fallo al llenar el icono
        End Try
        ' Focus starts on the recipe key; everything else was disabled above.
        Me.txtRec.Focus()
    End Sub

    Private Sub frmCnt_AltaConc_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        'Libera la imagen del archivo
        Dispose_Imagen()
    End Sub

    ''' <summary>
    ''' Runs when the form closes; picRec is hidden before imgImagen is disposed, and any error is
    ''' ignored.
    ''' </summary>
    Private Sub Dispose_Imagen()
        'Libera la imagen del archivo
        Try
            If IsNothing(imgImagen) = False Then
                picRec.Hide()
                imgImagen.Dispose()
            End If
        Catch eBad As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Acts only once the key reaches MaxLength, so typing or padding a partial key does nothing
    ''' here.
    ''' </summary>
    Private Sub txtRec_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRec.TextChanged
        If Len(txtRec.Text) = txtRec.MaxLength Then
            ' With bolDup False the key starts a new recipe; txtRec and the query button are then
            ' disabled so the key can't be changed mid-entry.
            If bolDup = False Then
                'Inserta la clave del producto relacionada con la clave borrada
                Proceso_claveRec()
                'Inicializar controles
                txtRec.Enabled = False
                ConsultarToolStripButton.Enabled = False
                txtDes.Focus()
            Else
                ' Duplicate mode: Verifica_Rec sets bolExisteRecDup, and a target key that already
                ' exists is refused with an error on txtRec.
                Verifica_Rec()
                If bolExisteRecDup = True Then
                    Beep()
                    ErrorProv.SetError(txtRec, "Esta clave ya existe")
                    txtRec.Focus()
                Else
                    'Llamado al buscador de productos
                    modStaRep = 0
                    ' modStaRep and modRepRec are set before the modal dialog opens, and modStaRep
                    ' is reset to 0 when it closes.
                    modRepRec = 34
                    Dim frmLocal As New frmPdp_Recetario
                    frmLocal.ShowDialog()
                    frmLocal.Dispose()
                    modStaRep = 0
                    ErrorProv.SetError(txtRec, "")
                    ' An empty modClaveRec means the dialog was closed without a pick, so the user
                    ' stays on the key.
                    If modClaveRec = "" Then
                        txtRec.Focus()
                    Else
                        ' The chosen source recipe is loaded in order: header (Leer_Rec),
                        ' selection grid and checkboxes, ingredient lines, then line extensions
                        ' and the total.
                        ActivarInactivar_campos(True)
                        strClaveRec = modClaveRec
                        Leer_Rec()
                        Exhibe_gridSel()
                        Habilitar_Sel()
                        Carga_CdxDup()
                        Registra_CdxDup()
                        'Preparando parámetros posteriores
                        Calcular_ExtensionGrid()
                        Calcula_total()
                    End If
                    txtDes.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pads the key with leading zeros when Enter or Down is pressed, e.g. "12" becomes "00012"; if
    ''' that reaches MaxLength, the assignment raises txtRec_TextChanged.
    ''' </summary>
    Private Sub txtRec_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRec.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtRec.Text) = 0 Then
                txtRec.Focus()
            Else
                txtRec.Text = StrDup(5 - Len(txtRec.Text), "0") & txtRec.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Esc are marked handled so they add no character, digits and control keys
    ''' pass, and everything else is rejected.
    ''' </summary>
    Private Sub txtRec_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRec.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

        Else
            e.Handled = True
        End If
    End Sub

    Private Sub mnuDupRec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDupRec.Click
        Duplicar_Receta()
    End Sub

    ''' <summary>
    ''' Up or Escape in the description cancels through Proceso_cancelar and moves to the ingredient
    ''' type.
    ''' </summary>
    Private Sub txtDes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_cancelar()
            txtTipIns.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Choosing a combo item moves straight on to txtPma.
    ''' </summary>
    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTip.SelectedIndexChanged
        txtPma.Focus()
    End Sub

    Private Sub cmbTip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTip.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtPma.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Normalises the value to four decimals, e.g. "2.5" becomes "2.5000"; text that CDec can't
    ''' parse becomes "0.0000".
    ''' </summary>
    Private Sub txtPma_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPma.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                txtPma.Text = Format(CDec(txtPma.Text), "##0.0000")
                ' The total is recalculated only when there are ingredient lines.
                If davCdx.Count > 0 Then
                    Calcula_total()
                End If
            Catch eBad As Exception
                txtPma.Text = Format(0D, "##0.0000")
            End Try
            txtGpo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Allows digits, control keys, "." and "-"; Enter, Tab and Esc are swallowed.
    ''' </summary>
    Private Sub txtPma_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPma.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then

        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A full-length group key triggers Leer_Gpo and moves on to cmbRec.
    ''' </summary>
    Private Sub txtGpo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            Leer_Gpo()
            cmbRec.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A three-digit group moves on, an empty one stays put, and a shorter one is zero-padded, e.g.
    ''' "7" becomes "007"; if that reaches MaxLength, the padding raises txtGpo_TextChanged, which
    ''' reads the group.
    ''' </summary>
    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) = 3 Then
                Me.cmbRec.Focus()
            ElseIf Len(txtGpo.Text) = 0 Then
                txtGpo.Focus()
            Else
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
            End If
        End If
    End Sub

    Private Sub txtGpo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtPma.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Digits and control keys only; Enter, Tab and Esc are swallowed.
    ''' </summary>
    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Every change of selection in cmbRec refreshes the picture through Exhibe_Imagen.
    ''' </summary>
    Private Sub cmbRec_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRec.SelectedIndexChanged
        Exhibe_Imagen()
    End Sub

    ''' <summary>
    ''' The picture and its name are passed to the enlarged-view dialog through modImagen and
    ''' modstrImagen, which it opens modally.
    ''' </summary>
    Private Sub picRec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picRec.Click
        modImagen = picRec.Image
        modstrImagen = cmbRec.Text
        Dim frmLocal As New frmPdp_MaxImg
        frmLocal.ShowDialog()
        frmLocal.Dispose()
    End Sub

    ''' <summary>
    ''' Validates the ingredient type once it reaches MaxLength: Val of the text must be 0 to 4,
    ''' e.g. "3" moves on to txtIns, while "7" beeps, sets an error and keeps focus.
    ''' </summary>
    Private Sub txtTipIns_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTipIns.TextChanged
        If Len(Me.txtTipIns.Text) = Me.txtTipIns.MaxLength Then
            Select Case Val(txtTipIns.Text)
                Case 0, 1, 2, 3, 4      'Tipo de insumo(s)
                    ErrorProv.SetError(txtTipIns, "")
                    txtIns.Focus()
                Case Else
                    Beep()
                    ErrorProv.SetError(txtTipIns, "Solo se permite tipo 0,1,2,3 y 4")
                    txtTipIns.Focus()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down moves on to the ingredient key whether or not the type was accepted.
    ''' </summary>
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

    ''' <summary>
    ''' Digits and control keys only; Enter, Tab and Esc are swallowed.
    ''' </summary>
    Private Sub txtTipIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTipIns.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A full-length ingredient key runs Proceso_claveIns, and the bolExisteIns result decides
    ''' whether the quantity fields open.
    ''' </summary>
    Private Sub txtIns_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIns.TextChanged
        If Len(Me.txtIns.Text) = Me.txtIns.MaxLength Then
            Proceso_claveIns()
            If bolExisteIns = True Then
                ErrorProv.SetError(Me.txtIns, "")
                txtVol.Enabled = True
                txtPde.Enabled = True
                txtVol.Focus()
            Else
                Beep()
                ' For an unknown key, txtVol and txtPde are disabled so no line can be entered,
                ' and the message is entry 8 of MsgErr.
                ErrorProv.SetError(Me.txtIns, MsgErr(8))
                txtVol.Enabled = False
                txtPde.Enabled = False
                Me.txtIns.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Zero-pads the key, e.g. "42" becomes "00042"; when that reaches MaxLength, the assignment
    ''' raises txtIns_TextChanged first, so bolExisteIns is current when it is checked below.
    ''' </summary>
    Private Sub txtIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
            Else
                txtIns.Text = StrDup(5 - Len(txtIns.Text), "0") & txtIns.Text
                ' The clear button appears only once a valid ingredient is loaded.
                If bolExisteIns = True Then
                    btnLimpiar.Visible = True
                    txtVol.Focus()
                Else
                    txtIns.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Digits and control keys only; Enter, Tab and Esc are swallowed.
    ''' </summary>
    Private Sub txtIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIns.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' An empty amount keeps focus; unparseable text shows an error and clears the field; zero is
    ''' refused, so only a non-zero amount reaches txtPde.
    ''' </summary>
    Private Sub txtVol_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVol.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtVol.Text) = 0 Then
                txtVol.Focus()
            Else
                Try
                    txtVol.Text = Format(CDec(txtVol.Text), "##0.0000")
                Catch eBad As Exception
                    MessageBox.Show("Importe " & txtVol.Text & " inválido. ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtVol.Text = ""
                    txtVol.Focus()
                    Exit Sub
                End Try
                ' Val("0.0000") is 0, so a value that formatted to zero is caught here.
                If Val(txtVol.Text) = 0 Then
                    MessageBox.Show("Debe indicar un importe.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtVol.Focus()
                Else
                    txtPde.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Allows digits, control keys, "." and "-", so negative amounts can be typed.
    ''' </summary>
    Private Sub txtVol_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVol.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter in this field commits the line: the value is normalised (invalid becomes 0.0000), the
    ''' line is written to the grid, the ingredient fields are reset and focus returns to txtTipIns
    ''' for the next line.
    ''' </summary>
    Private Sub txtPde_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPde.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                txtPde.Text = Format(CDec(txtPde.Text), "##0.0000")
            Catch eBad As Exception
                txtPde.Text = Format(0D, "##0.0000")
            End Try
            Registra_EnGrid()
            Inicializar_Insumo()
            btnBorrar.Visible = False
            btnGrabar.Visible = False
            btnLimpiar.Visible = False
            ' Called with True here and after delete or save; a grid click calls it with False,
            ' which disables everything except txtVol and txtPde.
            ActivarInactivar_Grabar(True)
            txtTipIns.Focus()
        End If
    End Sub

    Private Sub txtPde_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPde.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected line from davCdx; -1 means no row is selected, and then nothing is
    ''' deleted.
    ''' </summary>
    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        If Me.grdCdx.CurrentRowIndex <> -1 Then
            davCdx.Delete(grdCdx.CurrentRowIndex)
            ' The DataSource is set to Nothing and back to davCdx so the grid rebinds after the
            ' deletion, and the total is then recalculated.
            grdCdx.DataSource = Nothing : grdCdx.DataSource = davCdx
            Calcula_total()
            btnBorrar.Visible = False
            btnGrabar.Visible = False
            Inicializar_Insumo()
            ActivarInactivar_Grabar(True)
            txtTipIns.Focus()
        End If
        ' Set whether or not a row was deleted, so the next entry counts as a new line.
        bolNuevoCdx = True
    End Sub

    ''' <summary>
    ''' Both amounts are normalised to four decimals (invalid becomes 0.0000) before
    ''' Proceso_BorraModifica runs.
    ''' </summary>
    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        'Actualiza el DataView, actualiza bd y concentrado
        Try
            txtVol.Text = Format(CDec(txtVol.Text), "##0.0000")
        Catch eBad As Exception
            txtVol.Text = Format(0D, "##0.0000")
        End Try
        Try
            txtPde.Text = Format(CDec(txtPde.Text), "##0.0000")
        Catch eBad As Exception
            txtPde.Text = Format(0D, "##0.0000")
        End Try
        'Modificar el insumo
        Proceso_BorraModifica()
        ActivarInactivar_Grabar(True)
        txtTipIns.Focus()
    End Sub

    ''' <summary>
    ''' Clears the ingredient being entered through Limpiar_Insumo.
    ''' </summary>
    Private Sub btnLimpiar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLimpiar.Click
        Limpiar_Insumo()
    End Sub

    ''' <summary>
    ''' Loads the clicked line into the edit fields; one handler serves both Click and DoubleClick.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        'Cuando se cliquea una celda exhibir su contenido
        Dim intx As Integer = grdCdx.CurrentRowIndex
        ' The current row index is saved before Calcula_total and restored after it, so the row
        ' the user clicked is the one loaded.
        Calcula_total()
        grdCdx.CurrentRowIndex = intx
        If davCdx.Count > 0 Then
            ' aIns holds the type and key together: "312345" gives type "3" and key "12345"; when
            ' these assignments reach MaxLength, they also raise the TextChanged handlers of both
            ' fields.
            strClaveIns = davCdx(grdCdx.CurrentRowIndex).Item("aIns").ToString.Trim
            txtTipIns.Text = Mid(strClaveIns, 1, 1)
            txtIns.Text = Mid(strClaveIns, 2, 5)
            lblIns.Text = davCdx(grdCdx.CurrentRowIndex).Item("aDes").ToString.Trim
            Try
                txtVol.Text = Format(CDec(davCdx(grdCdx.CurrentRowIndex).Item("aVol").ToString.Trim), "##0.0000")
            Catch eBad As Exception
                txtVol.Text = Format(0D, "##0.0000")
            End Try
            ' aPde goes through Revisar_Pde so an empty or non-numeric value shows as 0.0000.
            Revisar_Pde()
            txtPde.Text = Format(decPde, "##0.0000")
            lblUni.Text = davCdx(grdCdx.CurrentRowIndex).Item("aUni").ToString.Trim
            grdCdx.Select(grdCdx.CurrentRowIndex)
            btnBorrar.Visible = True
            btnGrabar.Visible = True
            'Posicionar en pantalla (desabilitar insumo)
            ActivarInactivar_Grabar(False) 'Deshabilita todos menos, txtvol, txtpde
            ' False marks an edit of an existing line; delete and save stay visible until it is
            ' committed.
            bolNuevoCdx = False
            txtVol.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Reads aPde of the current grid row into decPde, using 0 when it can't be converted to
    ''' Decimal.
    ''' </summary>
    Private Sub Revisar_Pde()
        Try
            decPde = CDec(davCdx(grdCdx.CurrentRowIndex).Item("aPde").ToString.Trim)
        Catch eBad As Exception
            decPde = 0
        End Try
    End Sub

    ''' <summary>
    ''' Highlights the clicked selection row; -1 means no current row.
    ''' </summary>
    Private Sub grdSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdSel.Click
        If Not Me.grdSel.CurrentRowIndex = -1 Then
            Me.grdSel.Select(Me.grdSel.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Toggles the checkbox whose index is the row's aCve, e.g. "03" toggles ctrlSel(3); keys above
    ''' intMax are ignored.
    ''' </summary>
    Private Sub grdSel_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdSel.DoubleClick
        If Me.grdSel.CurrentRowIndex <> -1 Then
            strSel = davSel(Me.grdSel.CurrentRowIndex).Item("aCve").ToString.Trim
            If Val(strSel) <= intMax Then
                If ctrlSel(CInt(strSel)).Checked = True Then
                    ctrlSel(CInt(strSel)).Checked = False
                Else
                    ctrlSel(CInt(strSel)).Checked = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' modTip is reset to 0 before the basics dialog; the chosen modClaveBas is split into a
    ''' one-character type and the rest as the key, and Leer_InsBas loads it.
    ''' </summary>
    Private Sub mnuConBas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConBas.Click
        modTip = 0
        Dim frmLocal As New frmPdp_ConsultarBasicos
        frmLocal.ShowDialog()
        frmLocal.Dispose()
        If modClaveBas = "" Then
            txtTipIns.Focus()
        Else
            txtTipIns.Text = Mid(modClaveBas, 1, 1)
            txtIns.Text = Mid(modClaveBas, 2)
            Leer_InsBas()
            btnLimpiar.Visible = True
            txtVol.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Finds the first free recipe key: the connection is opened once and reused by every
    ''' Existe_Rec call in the loop, and it is closed on each exit path.
    ''' </summary>
    Private Sub mnuAsigRec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAsigRec.Click
        'Conexión con BD del operador
        cnnBDOpeRec.ConnectionString = modstrcnnBDOpe
        'Abre la conexión
        cnnBDOpeRec.Open()
        '*****Rutina para asignar de manera automática la clave de la nueva receta*****
        For intI = 1 To 99999
            ' Builds the candidate key with leading zeros, e.g. intI = 12 gives "00012";
            ' Existe_Rec reads it from strOpeRec.
            strOpeRec = StrDup(5 - Len(intI.ToString.Trim), "0") & intI.ToString.Trim
            Existe_Rec()
            ' A database error stops the search at once instead of trying more keys.
            If bolErrRec = True Then
                txtRec.Focus()
                cnnBDOpeRec.Close() 'Libera la base de datos
                cnnBDOpeRec.Dispose()
                Exit Sub
            End If
            If bolExisteRec = False Then '¿está la clave en la base de datos?
                ' strClaveRec is the type followed by the key, e.g. "500012", so characters 2 to 6
                ' give "00012" back to txtRec.
                txtRec.Text = Mid(strClaveRec, 2, 5)
                txtDes.Focus()
                cnnBDOpeRec.Close() 'Libera la base de datos
                cnnBDOpeRec.Dispose()
                Exit Sub
            End If
        Next
        ' Reached only when every key from 00001 to 99999 is taken.
        MessageBox.Show("No hay espacio disponible", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        txtRec.Focus()
        cnnBDOpeRec.Close() 'Libera la base de datos
        cnnBDOpeRec.Dispose()
    End Sub

    ''' <summary>
    ''' Both modTip and modTipIns are reset before the ingredient search; the result in modClaveIns
    ''' is split like the basics result and loaded by Leer_Ins.
    ''' </summary>
    Private Sub mnuConIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIns.Click
        modTip = 0
        modTipIns = 0
        Dim frmLocal As New frmPdp_ConsultaInsumos
        frmLocal.ShowDialog()
        frmLocal.Dispose()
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

    ''' <summary>
    ''' Same flow as mnuConBas_Click: reset modTip, pick a basic, split its key and load it with
    ''' Leer_InsBas.
    ''' </summary>
    Private Sub mnuConInsBas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConInsBas.Click
        modTip = 0
        Dim frmLocal As New frmPdp_ConsultarBasicos
        frmLocal.ShowDialog()
        frmLocal.Dispose()
        If modClaveBas = "" Then
            txtTipIns.Focus()
        Else
            txtTipIns.Text = Mid(modClaveBas, 1, 1)
            txtIns.Text = Mid(modClaveBas, 2)
            Leer_InsBas()
            btnLimpiar.Visible = True
            txtVol.Focus()
        End If
    End Sub

    ''' <summary>
    ''' modClaveRec includes the type prefix, so Mid(..., 2) drops it, e.g. "500123" gives "00123";
    ''' strClaveRec is then rebuilt from txtTipRec so the type is always the form's fixed one.
    ''' </summary>
    Private Sub mnuConRec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConRec.Click, ConsultarToolStripButton.Click
        'Importar la clave de la receta
        modTip = 0
        Dim frmLocal As New frmPdp_ConsultarRecetas
        frmLocal.ShowDialog()
        frmLocal.Dispose()
        If modClaveRec = "" Then
            txtRec.Focus()
        Else
            txtRec.Text = Mid(modClaveRec, 2)
            strClaveRec = txtTipRec.Text & txtRec.Text
            Leer_Rec()
            ConsultarToolStripButton.Enabled = False
            txtDes.Focus()
        End If
    End Sub

    ''' <summary>
    ''' modStaPluRec = 0 tells the PLU dialog to list catalogue recipes; its choice comes back in
    ''' modClaveIns, which is used directly as the recipe key.
    ''' </summary>
    Private Sub mnuConCatPlu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCatPlu.Click
        'Importar la clave de la receta
        modTip = 0
        'Cuando modStaPluRec=0 se cargan las recetas del catálogo de plus
        '                   =1 cuando deben descartarse las recetas registradas en el catálogo de plus
        modStaPluRec = 0
        Dim frmLocal As New frmPdp_ConsultarPlus
        frmLocal.ShowDialog()
        frmLocal.Dispose()
        If modClaveIns = "" Then
            txtRec.Focus()
        Else
            txtRec.Text = modClaveIns
            strClaveRec = txtTipRec.Text & txtRec.Text
            Leer_Rec()
            ' The PLU name in modClaveNom is used only when Leer_Rec left the description empty.
            If txtDes.Text = "" Then
                txtDes.Text = modClaveNom
            End If
            ConsultarToolStripButton.Enabled = False
            txtDes.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the PLU catalogue option, with a different dialog and without setting
    ''' modStaPluRec.
    ''' </summary>
    Private Sub mnuConPluSinRec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConPluSinRec.Click
        'Importar descripción de la receta plu sin datos contables
        modTip = 0
        Dim frmLocal As New frmPdp_ConsultarPlusRec
        frmLocal.ShowDialog()
        frmLocal.Dispose()
        If modClaveIns = "" Then
            txtRec.Focus()
        Else
            txtRec.Text = modClaveIns
            strClaveRec = txtTipRec.Text & txtRec.Text
            Leer_Rec()
            If txtDes.Text = "" Then
                txtDes.Text = modClaveNom 'Exhibe la última descripción leída
            End If
            ConsultarToolStripButton.Enabled = False
            txtDes.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens a catalogue maintenance dialog modally and then returns focus to the ingredient type;
    ''' the next three handlers do the same with other dialogs.
    ''' </summary>
    Private Sub mnuAltInsMp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltInsMp.Click
        Dim frmlocal As New frmPdp_AltaInsMp
        frmlocal.ShowDialog()
        frmlocal.Dispose()
        txtTipIns.Focus()
    End Sub

    Private Sub mnuAltInsMo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltInsMo.Click
        Dim frmlocal As New frmPdp_AltaInsMo
        frmlocal.ShowDialog()
        frmlocal.Dispose()
        txtTipIns.Focus()
    End Sub

    Private Sub mnuAltInsEq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltInsEq.Click
        Dim frmlocal As New frmPdp_AltaInsEq
        frmlocal.ShowDialog()
        frmlocal.Dispose()
        txtTipIns.Focus()
    End Sub

    Private Sub mnuAltBas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltBas.Click
        Dim frmlocal As New frmPdp_AltaBas
        frmlocal.ShowDialog()
        frmlocal.Dispose()
        txtTipIns.Focus()
    End Sub

    ''' <summary>
    ''' A group picked in the dialog is read at once with Leer_Gpo; an empty modClaveGpo leaves the
    ''' field as it was.
    ''' </summary>
    Private Sub cmnuGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuGpo.Click
        Dim frmlocal As New frmPdp_ConsultaGrupos
        frmlocal.ShowDialog()
        frmlocal.Dispose()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
            Leer_Gpo()
            txtGpo.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Opens the group maintenance dialog modally and returns focus to txtGpo.
    ''' </summary>
    Private Sub mnuAltGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltGpo.Click
        Dim frmlocal As New frmPdp_AltaGrupo
        frmlocal.ShowDialog()
        frmlocal.Dispose()
        txtGpo.Focus()
    End Sub

    Private Sub mnuAltSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltSel.Click
        Dim frmlocal As New frmPdp_AltaSel2
        frmlocal.ShowDialog()
        frmlocal.Dispose()
        'Exhibir sel (recetas, basicos y consulta)
        Exhibe_gridSel()        'Para exhibir los check correspondientes a la receta
        Habilitar_Sel()
        txtGpo.Focus()
    End Sub

    ''' <summary>
    ''' Set by Existe_Rec when the query fails; mnuAsigRec reads it to stop its key search.
    ''' </summary>
    Private bolErrRec As Boolean

    ''' <summary>
    ''' Checks whether a recipe key exists; on entry strOpeRec must hold the five-digit candidate,
    ''' which is combined with the type into strClaveRec before strOpeRec is reused for the SQL
    ''' text.
    ''' </summary>
    Private Sub Existe_Rec()
        ' 1ra. validación.-  Rescatar el detalle (maestro)
        strClaveRec = txtTipRec.Text & strOpeRec
        Try
            bolExisteRec = False
            bolErrRec = False
            ' The key is passed as the @Cve parameter rather than joined into the SQL text.
            strOpeRec = "SELECT * FROM OpeRec WHERE OpeRec_Cve = @Cve"
            cmdOpeRec = New SqlCommand(strOpeRec, cnnBDOpeRec)
            cmdOpeRec.Parameters.AddWithValue("@Cve", strClaveRec)
            dapOpeRec.SelectCommand = New SqlCommand(strOpeRec, cnnBDOpeRec)
            dapOpeRec.SelectCommand.Parameters.AddWithValue("@Cve", strClaveRec)
            ' Only HasRows is checked; existence is enough, and no row is read.
            darOpeRec = cmdOpeRec.ExecuteReader()
            If darOpeRec.HasRows = True Then
                bolExisteRec = True
            End If
        Catch ex As Exception
            ' On error the key is also reported as existing, so no caller treats a failed check as
            ' a free key.
            bolExisteRec = True
            bolErrRec = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The reader is closed here so the shared connection can run the next ExecuteReader in
            ' the search loop; an open reader on the same connection would block it.
            cmdOpeRec.Dispose()
            dapOpeRec.Dispose()
            If darOpeRec IsNot Nothing Then darOpeRec.Close()
        End Try
    End Sub

End Class
End Namespace
