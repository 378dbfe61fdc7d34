' Drives a Windows Forms screen where a client is chosen and recipes are keyed in by type and
' number, each with a quantity and optionally a unit price, before being added to the grid bound
' to davCdx. Input moves field by field. Key handlers pad codes, look them up when the text
' reaches MaxLength, and move focus on, while Enter or Down in the quantity or price box ends in
' Proceso_Registrar. Feature switches are single characters of the shared string modVecFac, and
' lookup dialogs opened from the menu hand back their choice through module variables such as
' modClaveRec, modClaveCli and modClaveIva. The row count of davCdx decides whether saving is
' offered, and totals are recomputed after deletions, tax changes and manual tax edits.
Namespace NormeZa
Partial Public Class frmPdp_AltProgProd
    Inherits System.Windows.Forms.Form
    Private Sub frmCom_Compras_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' PROCESSOR_ARCHITECTURE reads AMD64 in a 64-bit process; in that case strPF takes the
        ' 32-bit Program Files folder, otherwise the plain Program Files folder.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        ' The four lookup keys start empty; the menu handlers below treat an empty key after a
        ' dialog closes as no selection.
        modClaveAlm = ""
        modClaveIva = ""
        modClavePrv = ""
        modClaveIns = ""
        Msg_Error()
        Call Inicializar_Campos()
        Call Exhibe_Parametros()
        ' strClaveConc is set to ten zero characters before Leer_Cdx runs.
        strClaveConc = StrDup(10, "0")
        ' Leer_Cdx has to run before Inicializar_ProgDeProd, which decides the save state from
        ' davCdx.Count.
        Call Leer_Cdx()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False
        lblNomMes.Text = modNomMes
        ' Left-pads the month to two digits, e.g. "3" becomes "03"; a month that already has two
        ' digits gets no padding.
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
        Call Inicializar_ProgDeProd()
        Call Carga_controles()
        Call Autoriza_Opciones()
        ' Falls back to "001" when modAlmCom is empty.
        strAlmacen = modAlmCom
        If Len(strAlmacen) = 0 Then
            strAlmacen = "001"
        End If
        ' Recipe type is fixed to 5 and locked, and recipe keys are built from this type followed
        ' by the number.
        txtTipRec.Text = "5"
        txtTipRec.Enabled = False
        fraIva.Visible = False
        lblRec.Enabled = False
        ' Character 27 of modVecFac gates the currency, tax-table and exchange-rate frames; any
        ' value other than "1" hides them.
        If Mid(modVecFac, 27, 1) <> "1" Then
            fraIva.Visible = False
            fraMon.Visible = False
            fraTabIva.Visible = False
            fraTipCam.Visible = False
        End If
        txtRec.Enabled = False
        ' Leaves saving disabled after load, whatever Inicializar_ProgDeProd chose from the row
        ' count.
        ActivarInactivar_Grabar(False)
        Dim clase As New claseResizeForm
        Dim clase2 As claseLogoSierra
        clase.ResizeForm(Me, mWidht, mHeight)
        ' mGrd is set just before ResizeGrid, which takes no grid argument.
        mGrd = Me.grdCdx
        clase.ResizeGrid()
        Me.CenterToScreen()
        clase2 = New claseLogoSierra
        clase2.clase_ExhibeLogo()
        ' Logo and icon are optional: a failure is swallowed and the form keeps its designer image
        ' and icon.
        Try
            PicLogo.Image = clase2.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = clase2.clase_icon
        Catch ex As Exception
        End Try
        ' When character 111 of modVecFac is "1", MenuItem1 is shown; otherwise it is hidden and
        ' modAlmFil is emptied.
        If Mid(modVecFac, 111, 1) = "1" Then
            MenuItem1.Visible = True
        Else
            modAlmFil = ""
            MenuItem1.Visible = False
        End If
        txtRec.Focus()
    End Sub
    Private Sub frmCom_Compras_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
    End Sub
    ''' <summary>
    ''' Removes the selected grid row from davCdx, recomputes both totals and resets the input line.
    ''' Saving stays enabled only while rows remain, e.g. deleting the only row disables it.
    ''' CurrentRowIndex is -1 when nothing is selected, and in that case bolNuevoCdx is the only
    ''' thing that changes.
    ''' </summary>
    Private Sub btnBorrar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnBorrar.Click
        If grdCdx.CurrentRowIndex <> -1 Then
            davCdx.Delete(grdCdx.CurrentRowIndex)
            ' Rebound so that Mono's DataGrid drops the deleted row's place.
            grdCdx.DataSource = Nothing : grdCdx.DataSource = davCdx
            Call Calcula_total()
            Call Calcula_TotalExt()
            btnBorrar.Visible = False
            btnGrabar.Visible = False
            Call Inicializar_Insumo()
            ActivarInactivar_Grabar(davCdx.Count > 0)
            txtRec.Focus()
        End If
        bolNuevoCdx = True
    End Sub
    Private Sub btnLimpiar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnLimpiar.Click
        Call Limpiar_Insumo()
    End Sub
    ''' <summary>
    ''' Re-parses quantity and unit price from the text boxes, with unparsable text counting as
    ''' zero, so decCan and decUni are current when Proceso_BorraModifica is called. Saving is
    ''' enabled afterwards whatever the outcome.
    ''' </summary>
    Private Sub btnGrabar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnGrabar.Click
        Try
            decCan = CDec(txtCan.Text)
        Catch ex As Exception
            decCan = 0
        End Try
        Try
            decUni = CDec(txtUni.Text)
        Catch ex As Exception
            decUni = 0
        End Try
        Call Proceso_BorraModifica()
        ActivarInactivar_Grabar(True)
        txtRec.Focus()
    End Sub
    ''' <summary>
    ''' Looks the client up only once the text reaches MaxLength. A found client unlocks the recipe
    ''' field; a missing one keeps it locked and leaves an error marker on txtCli.
    ''' </summary>
    Private Sub txtCli_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCli.TextChanged
        If Len(txtCli.Text) = txtCli.MaxLength Then
            Call Leer_Cli()
            If Not bolExisteCli Then
                Beep()
                ErrorProv.SetError(txtCli, "No existe el cliente")
                txtRec.Enabled = False
                txtCli.Focus()
            Else
                ErrorProv.SetError(txtCli, "")
                txtRec.Enabled = True
                txtRec.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter or Down left-pads the code with zeros to five characters, e.g. "42" becomes "00042".
    ''' The change raises TextChanged, which runs the lookup when five matches MaxLength.
    ''' </summary>
    Private Sub txtCli_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtCli.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = System.Windows.Forms.Keys.Enter Or KeyCode = System.Windows.Forms.Keys.Down Then
            txtCli.Text = StrDup(5 - Len(txtCli.Text), "0") & txtCli.Text
        End If
    End Sub
    ''' <summary>
    ''' Enter, Tab and Escape are swallowed so they are neither inserted nor beep, because Enter is
    ''' acted on in KeyDown. Any other typed character that is not a digit or a control key such as
    ''' Backspace is discarded.
    ''' </summary>
    Private Sub txtCli_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCli.KeyPress
        If eventArgs.KeyChar = ControlChars.Cr Or eventArgs.KeyChar = ControlChars.Tab Or eventArgs.KeyChar = ChrW(27) Then
            eventArgs.Handled = True
        ElseIf Char.IsNumber(eventArgs.KeyChar) Or Char.IsControl(eventArgs.KeyChar) Then
        Else
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtCli_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtCli.KeyUp
    End Sub
    ''' <summary>
    ''' Checking chkIva clears and locks the tax table. Unchecking restores the table from character
    ''' 2 of modVecFac, or "1" when that is empty. Leer_Iva runs in both cases and lblPorIva shows
    ''' decPiv to four decimals, while totals are recomputed only when the grid holds rows.
    ''' </summary>
    Private Sub chkIva_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIva.CheckedChanged
        If chkIva.Checked = True Then
            txtTabIva.Text = ""
            lblIva.Text = ""
            txtTabIva.Enabled = False
            lblPorIva.Text = ""
        Else
            txtTabIva.Enabled = True
            txtTabIva.Text = Mid(modVecFac, 2, 1)
            If Len(txtTabIva.Text) = 0 Then
                txtTabIva.Text = "1"
            End If
        End If
        Call Leer_Iva()
        lblPorIva.Text = Format(decPiv, "#0.0000")
        If davCdx.Count > 0 Then
            Call Calcula_total()
            Call Calcula_TotalExt()
        End If
    End Sub
    ''' <summary>
    ''' An empty table key becomes "1" before the rate is read again.
    ''' </summary>
    Private Sub txtTabIva_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTabIva.LostFocus
        If Len(txtTabIva.Text) = 0 Then
            txtTabIva.Text = "1"
        End If
        Call Leer_Iva()
    End Sub
    ''' <summary>
    ''' Jumps to the exchange rate as soon as the table key is full.
    ''' </summary>
    Private Sub txtTabIva_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTabIva.TextChanged
        If Len(txtTabIva.Text) = txtTabIva.MaxLength Then
            txtTca.Focus()
        End If
    End Sub
    Private Sub txtTca_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtTca.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = System.Windows.Forms.Keys.Enter Or KeyCode = System.Windows.Forms.Keys.Down Then
            txtRec.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same filter as the numeric boxes above, but '.' and '-' are also let through.
    ''' </summary>
    Private Sub txtTca_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTca.KeyPress
        If eventArgs.KeyChar = ControlChars.Cr Or eventArgs.KeyChar = ControlChars.Tab Or eventArgs.KeyChar = ChrW(27) Then
            eventArgs.Handled = True
        ElseIf Char.IsNumber(eventArgs.KeyChar) Or Char.IsControl(eventArgs.KeyChar) Or eventArgs.KeyChar = "." Or eventArgs.KeyChar = "-" Then
        Else
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Normalises the rate to four decimals, e.g. "17.5" becomes "17.5000". Unparsable or empty
    ''' text falls back to 1.0000 before Tipo_de_Cambio runs.
    ''' </summary>
    Private Sub txtTca_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTca.LostFocus
        Try
            txtTca.Text = Format(CDec(txtTca.Text), "###0.0000")
        Catch ex As Exception
            txtTca.Text = Format(1, "###0.0000")
        End Try
        Call Tipo_de_Cambio()
        txtRec.Focus()
    End Sub
    ''' <summary>
    ''' radP and radD each react to being checked and unchecked. When they share a group, one
    ''' currency switch raises both handlers, and the same Exhibe_ routine runs twice.
    ''' </summary>
    Private Sub radP_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles radP.CheckedChanged
        If radP.Checked = True Then
            Call Exhibe_Pesos()
        Else
            Call Exhibe_Dolares()
        End If
    End Sub
    Private Sub radD_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles radD.CheckedChanged
        If radD.Checked Then
            Call Exhibe_Dolares()
        Else
            Call Exhibe_Pesos()
        End If
    End Sub
    Private Sub txtFac_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFac.LostFocus
        ErrorProv.SetError(txtFac, "")
    End Sub
    ''' <summary>
    ''' Runs when the recipe number reaches MaxLength, with the type character from txtTipRec as the
    ''' key's prefix. A key equal to modComent is read and focus goes straight to lblRec, without
    ''' the existence check. Any other key has to exist, after which quantity opens, and when
    ''' character 77 of modVecFac is "1" focus passes to lblRec first.
    ''' </summary>
    Private Sub txtRec_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRec.TextChanged
        If Len(txtRec.Text) = txtRec.MaxLength Then
            ErrorProv.SetError(txtFac, "")
            strClaveRec = txtTipRec.Text & txtRec.Text
            If strClaveRec = modComent Then
                Call Leer_Rec()
                lblRec.Enabled = True
                lblRec.Focus()
            Else
                Call Leer_Rec()
                lblRec.Enabled = False
                If bolExisteRec = True Then
                    ErrorProv.SetError(txtRec, "")
                    txtCan.Enabled = True
                    Call Autoriza_Unitario()
                    btnLimpiar.Visible = True
                    txtCan.Focus()
                    If Mid(modVecFac, 77, 1) = "1" Then
                        lblRec.Enabled = True
                        lblRec.Focus()
                    Else
                        lblRec.Enabled = False
                        txtCan.Focus()
                    End If
                Else
                    Beep()
                    ErrorProv.SetError(txtRec, "La Receta no existe")
                    txtCan.Enabled = False
                    txtUni.Enabled = False
                    txtRec.Focus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' An empty box keeps focus. Otherwise the number is zero-padded to five characters, e.g. "7"
    ''' becomes "00007", which lets TextChanged run the lookup.
    ''' </summary>
    Private Sub txtRec_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtRec.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = System.Windows.Forms.Keys.Enter Or KeyCode = System.Windows.Forms.Keys.Down Then
            If Len(txtRec.Text) = 0 Then
                txtRec.Focus()
            Else
                txtRec.Text = StrDup(5 - Len(txtRec.Text), "0") & txtRec.Text
            End If
        End If
    End Sub
    Private Sub txtRec_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRec.KeyPress
        If eventArgs.KeyChar = ControlChars.Cr Or eventArgs.KeyChar = ControlChars.Tab Or eventArgs.KeyChar = ChrW(27) Then
            eventArgs.Handled = True
        ElseIf Char.IsNumber(eventArgs.KeyChar) Or Char.IsControl(eventArgs.KeyChar) Then
        Else
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Enter or Down moves on to quantity. For the modComent key, quantity and price are both
    ''' opened here, because that path skipped Autoriza_Unitario in TextChanged.
    ''' </summary>
    Private Sub lblRec_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles lblRec.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = System.Windows.Forms.Keys.Enter Or KeyCode = System.Windows.Forms.Keys.Down Then
            ErrorProv.SetError(lblRec, "")
            If strClaveRec = modComent Then
                txtCan.Enabled = True
                txtUni.Enabled = True
            End If
            txtCan.Focus()
        End If
    End Sub
    Private Sub lblRec_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles lblRec.KeyPress
        If eventArgs.KeyChar = ControlChars.Cr Or eventArgs.KeyChar = ControlChars.Tab Or eventArgs.KeyChar = ChrW(27) Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Up or Escape re-enables the recipe type and number and returns to the type, so another
    ''' recipe can be picked.
    ''' </summary>
    Private Sub lblRec_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles lblRec.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = System.Windows.Forms.Keys.Up Or KeyCode = System.Windows.Forms.Keys.Escape Then
            txtTipRec.Enabled = True
            txtRec.Enabled = True
            txtTipRec.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Unparsable text counts as zero, and zero is rejected with the box kept in focus. A valid
    ''' value is shown with four decimals, e.g. 2.5 as "2.5000". When character 28 of modVecFac is
    ''' "0", the line is registered right here without waiting for a unit price.
    ''' </summary>
    Private Sub txtCan_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtCan.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = System.Windows.Forms.Keys.Enter Or KeyCode = System.Windows.Forms.Keys.Down Then
            Try
                decCan = CDec(txtCan.Text)
            Catch ex As Exception
                decCan = 0
            End Try
            txtCan.Text = Format(decCan, "##0.0000").ToString
            If decCan = 0 Then
                Beep()
                ErrorProv.SetError(txtCan, "Debe indicar un importe")
                txtCan.Focus()
                Exit Sub
            End If
            ErrorProv.SetError(txtCan, "")
            txtUni.Focus()
            If Mid(modVecFac, 28, 1) = "0" Then
                Call Definir_DecIvaIns()
                Call Proceso_Registrar()
            End If
        End If
    End Sub
    Private Sub txtCan_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCan.KeyPress
        If eventArgs.KeyChar = ControlChars.Cr Or eventArgs.KeyChar = ControlChars.Tab Or eventArgs.KeyChar = ChrW(27) Then
            eventArgs.Handled = True
        ElseIf Char.IsNumber(eventArgs.KeyChar) Or Char.IsControl(eventArgs.KeyChar) Or eventArgs.KeyChar = "." Or eventArgs.KeyChar = "-" Then
        Else
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Zero or unparsable prices are refused only when character 31 of modVecFac is "0"; otherwise
    ''' a zero price is registered. In both registration paths Definir_DecIvaIns runs before
    ''' Proceso_Registrar.
    ''' </summary>
    Private Sub txtUni_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtUni.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = System.Windows.Forms.Keys.Enter Or KeyCode = System.Windows.Forms.Keys.Down Then
            Try
                decUni = CDec(txtUni.Text)
            Catch ex As Exception
                decUni = 0
            End Try
            If Mid(modVecFac, 31, 1) = "0" Then
                If decUni = 0 Then
                    ErrorProv.SetError(txtUni, "No se permite registrar precios en cero.")
                    txtUni.Focus()
                    Exit Sub
                End If
            End If
            Call Definir_DecIvaIns()
            Call Proceso_Registrar()
        End If
    End Sub
    Private Sub txtUni_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtUni.KeyPress
        If eventArgs.KeyChar = ControlChars.Cr Or eventArgs.KeyChar = ControlChars.Tab Or eventArgs.KeyChar = ChrW(27) Then
            eventArgs.Handled = True
        ElseIf Char.IsNumber(eventArgs.KeyChar) Or Char.IsControl(eventArgs.KeyChar) Or eventArgs.KeyChar = "." Or eventArgs.KeyChar = "-" Then
        Else
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Lets the tax amount be overridden. The grand total becomes the subtotal plus the typed tax,
    ''' rounded to two places, e.g. 1,000.00 and 160 give 1,160.00, and the extended total follows.
    ''' Unparsable values count as zero, and text is parsed with the current culture.
    ''' </summary>
    Private Sub txtIva_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtIva.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = System.Windows.Forms.Keys.Enter Or KeyCode = System.Windows.Forms.Keys.Down Then
            Try
                decIva = CDec(txtIva.Text)
            Catch ex As Exception
                decIva = 0
            End Try
            txtIva.Text = Format(decIva, "#,##0.00")
            Try
                decTotSub = CDec(lblSub.Text)
            Catch ex As Exception
                decTotSub = 0
            End Try
            Try
                decTotIva = CDec(txtIva.Text)
            Catch ex As Exception
                decTotIva = 0
            End Try
            decTotTot = decTotSub + decTotIva
            decTotTot = System.Math.Round(decTotTot, 2)
            lblTot.Text = Format(decTotTot, "#,##0.00").ToString
            Call Calcula_TotalExt()
        End If
    End Sub
    Private Sub txtIva_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIva.KeyPress
        If eventArgs.KeyChar = ControlChars.Cr Or eventArgs.KeyChar = ControlChars.Tab Or eventArgs.KeyChar = ChrW(27) Then
            eventArgs.Handled = True
        ElseIf Char.IsNumber(eventArgs.KeyChar) Or Char.IsControl(eventArgs.KeyChar) Or eventArgs.KeyChar = "." Or eventArgs.KeyChar = "-" Then
        Else
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub mnuConIva_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim frmPdp_ConsultarIvas_Ins As New frmPdp_ConsultarIvas
        frmPdp_ConsultarIvas_Ins.ShowDialog()
        frmPdp_ConsultarIvas_Ins.Dispose()
        If modClaveIva = "" Then
            txtTabIva.Focus()
        Else
            txtTabIva.Text = modClaveIva
            Call Leer_Iva()
            txtTca.Focus()
        End If
    End Sub
    Private Sub mnuAltIva_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim frmPdp_AltaIva_Ins As New frmPdp_AltaIva
        frmPdp_AltaIva_Ins.ShowDialog()
        frmPdp_AltaIva_Ins.Dispose()
        txtTabIva.Focus()
    End Sub
    ''' <summary>
    ''' The dialog hands back modClaveRec, whose first character is the recipe type and whose rest
    ''' is the number. The type is written first because assigning txtRec.Text raises TextChanged,
    ''' which builds the key from txtTipRec.
    ''' </summary>
    Private Sub mnuConRec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuConRec.Click
        modStaRep = 1
        modRepRec = 6
        Dim frmPdp_ConsultarRecetas_Ins As New frmPdp_ConsultarRecetas
        frmPdp_ConsultarRecetas_Ins.ShowDialog()
        frmPdp_ConsultarRecetas_Ins.Dispose()
        If modClaveRec = "" Then
            txtRec.Focus()
        Else
            txtTipRec.Text = Mid(modClaveRec, 1, 1)
            txtRec.Text = Mid(modClaveRec, 2)
        End If
    End Sub
    ''' <summary>
    ''' Uses the same hand-back as the recipe lookup. An exception from the dialog is swallowed, and
    ''' a key already in modClaveRec is still applied.
    ''' </summary>
    Private Sub mnuAnaRec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAnaRec.Click
        modStaRep = 1
        modRepRec = 34
        Try
            Dim frmPdp_Recetario_Ins As New frmPdp_Recetario
            frmPdp_Recetario_Ins.ShowDialog()
            frmPdp_Recetario_Ins.Dispose()
        Catch ex As Exception
        End Try
        If modClaveRec = "" Then
            txtRec.Focus()
        Else
            txtTipRec.Text = Mid(modClaveRec, 1, 1)
            txtRec.Text = Mid(modClaveRec, 2)
        End If
    End Sub
    Private Sub mnuAltRec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAltRec.Click
        Dim frmPdp_AltaReceta_ins As New frmPdp_AltaReceta
        frmPdp_AltaReceta_ins.ShowDialog()
        frmPdp_AltaReceta_ins.Dispose()
        txtRec.Focus()
    End Sub
    ''' <summary>
    ''' The wait cursor covers creating and showing the maintenance dialog.
    ''' </summary>
    Private Sub mnuModPdp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuModPdp.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmPdp_ManModProgProd_Ins As New frmPdp_ManModProgProd
        frmPdp_ManModProgProd_Ins.ShowDialog()
        frmPdp_ManModProgProd_Ins.Dispose()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub mnuConOrdCom_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        Cursor.Current = Cursors.Default
        txtRec.Focus()
    End Sub
    ''' <summary>
    ''' A chosen client code goes into txtCli, where reaching MaxLength triggers the lookup. With no
    ''' choice, focus returns to txtCli.
    ''' </summary>
    Private Sub mncCli_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mncCli.Click
        modStaRep = 0
        Dim frmPdp_ConsultasClientes_Ins As New frmPdp_ConsultaClientes
        frmPdp_ConsultasClientes_Ins.ShowDialog()
        frmPdp_ConsultasClientes_Ins.Dispose()
        If modClaveCli = "" Then
            txtCli.Focus()
        Else
            txtCli.Text = modClaveCli
        End If
    End Sub
    Private Sub mnuAltCli_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAltCli.Click
        Dim frmPdp_AltaClientes_ins As New frmPdp_AltaClientes
        frmPdp_AltaClientes_ins.ShowDialog()
        frmPdp_AltaClientes_ins.Dispose()
        txtCli.Focus()
    End Sub
    ''' <summary>
    ''' Loads the modComent key into the recipe fields, type first, and opens lblRec directly for
    ''' editing.
    ''' </summary>
    Private Sub mnuComent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuComent.Click
        txtTipRec.Text = Mid(modComent, 1, 1)
        txtRec.Text = Mid(modComent, 2)
        lblRec.Enabled = True
        lblRec.Focus()
    End Sub
    ''' <summary>
    ''' The tax-table key from the dialog is applied and its rate read. With no choice, focus stays
    ''' on the table field.
    ''' </summary>
    Private Sub mnuConIva_Click_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuConIva.Click
        Dim frmPdp_ConsultarIvas_Ins As New frmPdp_ConsultarIvas
        frmPdp_ConsultarIvas_Ins.ShowDialog()
        frmPdp_ConsultarIvas_Ins.Dispose()
        If modClaveIva = "" Then
            txtTabIva.Focus()
        Else
            txtTabIva.Text = modClaveIva
            Call Leer_Iva()
            txtTca.Focus()
        End If
    End Sub
    Private Sub mnuAltIva_Click_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAltIva.Click
        Dim frmPdp_AltaIva_Ins As New frmPdp_AltaIva
        frmPdp_AltaIva_Ins.ShowDialog()
        frmPdp_AltaIva_Ins.Dispose()
        txtTabIva.Focus()
    End Sub
#Region "Compras administrativas"
#End Region
    ''' <summary>
    ''' Opens the header and input fields, hides the per-line buttons, and offers saving only when
    ''' davCdx already holds rows.
    ''' </summary>
    Private Sub Inicializar_ProgDeProd()
        Call ActivarInactivar_controles(True)
        Call ActivarInactivar_Insumo(True)
        Call ActivarInactivar_BotonesInsumo(False)
        If davCdx.Count > 0 Then
            Call ActivarInactivar_Grabar(True)
        Else
            Call ActivarInactivar_Grabar(False)
        End If
        txtFac.Enabled = False
        lblModif.Visible = False
        txtRec.Focus()
    End Sub
    ''' <summary>
    ''' Starts a new document. It clears the tax and the client, locks the recipe field until a
    ''' client is validated in txtCli_TextChanged, and shows the folio from Leer_FolioProgDeProd as
    ''' read-only.
    ''' </summary>
    Private Sub Proceso_Inicial()
        txtIva.Text = ""
        txtRec.Enabled = False
        Call Limpiar_cliente()
        Call Leer_FolioProgDeProd()
        txtFac.Text = strFolio
        txtFac.Enabled = False
        txtCli.Focus()
    End Sub
    ''' <summary>
    ''' Loads every row of vwMpp whose aCve equals strClave, passed as a parameter, into table
    ''' tabCdxIns and exposes it through davCdxIns. Errors are shown in a message box, and the
    ''' Finally block releases the adapter, dataset and connection whether or not the fill
    ''' succeeded.
    ''' </summary>
    Private Sub Carga_RegsFactura()
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            strCdxIns = "SELECT * FROM vwMpp WHERE aCve = @aCve"
            dapCdxIns.SelectCommand = New System.Data.SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dapCdxIns.SelectCommand.Parameters.AddWithValue("@aCve", strClave)
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")
            If Not dasCdxIns Is Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads one client by OpeCli_Cve taken from txtCli and fills the labels and client fields by
    ''' column position (2, 3, 5 and 16 to 19). bolExisteCli starts False, so a missing row or a
    ''' failure leaves it False. Each column read has its own Try, so a null or absent column yields
    ''' an empty string without stopping the others.
    ''' </summary>
    Private Sub Leer_Cli()
        Try
            bolExisteCli = False
            cnnBDOpeCli.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCli.Open()
            strProveedores = "SELECT * FROM OpeCli WHERE OpeCli_Cve = @OpeCli_Cve"
            cmdProveedores = New SqlClient.SqlCommand(strProveedores, cnnBDOpeCli)
            cmdProveedores.Parameters.AddWithValue("@OpeCli_Cve", txtCli.Text)
            dapProveedores.SelectCommand = New SqlClient.SqlCommand(strProveedores, cnnBDOpeCli)
            dapProveedores.SelectCommand.Parameters.AddWithValue("@OpeCli_Cve", txtCli.Text)
            darProveedores = cmdProveedores.ExecuteReader
            If darProveedores.HasRows Then
                If darProveedores.Read Then
                    Try
                        lblCli.Text = darProveedores.GetString(2).Trim()
                    Catch ex As Exception
                        lblCli.Text = ""
                    End Try
                    Try
                        lblDom.Text = darProveedores.GetString(3).Trim()
                    Catch ex As Exception
                        lblDom.Text = ""
                    End Try
                    Try
                        strCiu = darProveedores.GetString(5).Trim()
                    Catch ex As Exception
                        strCiu = ""
                    End Try
                    ' strCiu is assigned just before Leer_Ciudad is called.
                    Call Leer_Ciudad()
                    Try
                        strCtaCli = darProveedores.GetString(16).Trim()
                    Catch ex As Exception
                        strCtaCli = ""
                    End Try
                    Try
                        strNomCli = darProveedores.GetString(17).Trim()
                    Catch ex As Exception
                        strNomCli = ""
                    End Try
                    Try
                        strCtaCli2 = darProveedores.GetString(18).Trim()
                    Catch ex As Exception
                        strCtaCli2 = ""
                    End Try
                    Try
                        strNomCli2 = darProveedores.GetString(19).Trim()
                    Catch ex As Exception
                        strNomCli2 = ""
                    End Try
                    bolExisteCli = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdProveedores.Dispose()
            dapProveedores.Dispose()
            darProveedores.Close()
            cnnBDOpeCli.Close()
            cnnBDOpeCli.Dispose()
        End Try
    End Sub
End Class
End Namespace
