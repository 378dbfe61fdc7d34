' Maintains the lines of an existing production program. The user enters a program number, then a
' client, then recipes with a quantity and a unit price, and each confirmed entry is registered
' into the grid bound to davCdx. Entry moves along a chain of fields (txtFac, txtCli, txtRec or
' the free-text lblRec, txtCan, txtUni), and each field, once valid, enables and focuses the next.
' Helper routines share fields such as strClave, strClaveRec, decCan and decUni, and
' single-character flags in modVecFac switch steps on or off. Lookup dialogs hand back their
' choice in module variables, which each menu handler reads after ShowDialog returns.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine

Namespace NormeZa
Partial Public Class frmPdp_ManModProgProd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the one-time setup of the form. It clears the keys, loads the grid, applies the
    ''' modVecFac flags, sizes the form and leaves the cursor in txtFac, because the program number
    ''' must come first.
    ''' </summary>
    Private Sub frmCom_Compras_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Limpiar las claves globales...
        modClaveAlm = ""
        modClaveIva = ""
        modClavePrv = ""
        modClaveIns = ""

        Call Msg_Error()
        Call Inicializar_Campos()

        ' Ten "0" characters, so strClaveConc is "0000000000" when Leer_Cdx runs.
        strClaveConc = StrDup(10, "0")
        Call Leer_Cdx()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False

        lblNomMes.Text = modNomMes
        ' Left-pads the month to two digits, so "3" becomes "03". After trimming, modMesOpe must
        ' be at most two characters, because StrDup rejects a negative count.
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim

        ' Inicializar_ProgDeProd disables txtFac at its end. The later enabling of txtFac in this
        ' handler must stay after this call, or the user could never type a program number.
        Call Inicializar_ProgDeProd()
        Call Carga_controles()
        Call Autoriza_Opciones()

        strAlmacen = modAlmCom
        ' An empty modAlmCom falls back to the literal code "001".
        If Len(strAlmacen) = 0 Then
            strAlmacen = "001"
        End If

        ' The recipe type is fixed and locked here. Every key built in txtRec_TextChanged
        ' therefore starts with "5" unless lblRec_KeyUp unlocks the field or a dialog writes it:
        ' "5" and "00012" give "500012".
        txtTipRec.Text = "5"
        txtTipRec.Enabled = False

        ' fraIva is hidden whatever the flags say. The check below hides the other tax and
        ' currency frames only when character 27 of modVecFac is not "1".
        fraIva.Visible = False
        lblRec.Enabled = False

        txtRec.Focus()

        'No se usa el control de Ivas y MonX, aunque se use GC....
        If Mid(modVecFac, 27, 1) <> "1" Then
            fraIva.Visible = False
            fraMon.Visible = False
            fraTabIva.Visible = False
            fraTipCam.Visible = False
        End If

        ' Recipe entry stays disabled until txtCli_TextChanged finds the client.
        txtRec.Enabled = False
        ParametrosStripButton1.Visible = False


        ' Only the program number is editable at start. The client field opens after a successful
        ' program lookup.
        txtFac.Enabled = True
        txtCli.Enabled = False


        Dim objResizeForm As New claseResizeForm
        objResizeForm.ResizeForm(Me, mWidht, mHeight)

        ' mGrd is assigned before ResizeGrid, which is called with no argument.
        mGrd = grdCdx
        objResizeForm.ResizeGrid()
        Me.CenterToScreen()

        Dim objClaseLogoSierra As New claseLogoSierra
        objClaseLogoSierra.clase_ExhibeLogo()

        ' The logo and the icon are loaded in separate Try blocks, so a failure in one leaves the
        ' other and the rest of the form working.
        Try
            PicLogo.Image = objClaseLogoSierra.clase_picLogo1c
        Catch ex As Exception

        End Try

        Try
            Me.Icon = objClaseLogoSierra.clase_icon
        Catch ex As Exception

        End Try

        txtFac.Focus()

    End Sub

    Private Sub frmCom_Compras_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

    End Sub

    ''' <summary>
    ''' Removes the selected grid line. A CurrentRowIndex of -1 means no row is selected, and then
    ''' nothing is deleted.
    ''' </summary>
    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click

        If grdCdx.CurrentRowIndex = -1 Then
        Else
            davCdx.Delete(grdCdx.CurrentRowIndex)
            ' Rebound so that Mono's DataGrid drops the deleted row's place.
            grdCdx.DataSource = Nothing : grdCdx.DataSource = davCdx
            ' The totals are recomputed after the deletion, so they reflect the remaining lines.
            ' Grabar stays enabled only while davCdx still has rows.
            Call Calcula_total()
            Call Calcula_TotalExt()

            btnBorrar.Visible = False
            btnGrabar.Visible = False

            Call Inicializar_Insumo()
            Call ActivarInactivar_Grabar(davCdx.Count > 0)

            txtRec.Focus()
        End If

        ' Set whether or not a row was deleted, so the next registered line is treated as new.
        bolNuevoCdx = True


    End Sub

    Private Sub btnLimpiar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLimpiar.Click

        Call Limpiar_Insumo()

    End Sub


    ''' <summary>
    ''' Saves the edit of the current line. Each text is converted to Decimal by implicit
    ''' conversion, and an empty or non-numeric text such as "" or "abc" throws and is caught as 0.
    ''' Both values are set before Proceso_BorraModifica runs.
    ''' </summary>
    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click

        Try
            decCan = txtCan.Text
        Catch ex As Exception
            decCan = 0
        End Try

        Try
            decUni = txtUni.Text
        Catch ex As Exception
            decUni = 0
        End Try

        Call Proceso_BorraModifica()
        Call ActivarInactivar_Grabar(True)
        txtRec.Focus()

    End Sub

    ''' <summary>
    ''' Fires on every keystroke, but the lookup runs only when the text reaches MaxLength. The key
    ''' is modAno followed by the number. mnuConProgProd reads the number from position 5 of
    ''' modClave, so the two keys line up only when modAno is four characters.
    ''' </summary>
    Private Sub txtFac_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFac.TextChanged

        If Len(txtFac.Text) = txtFac.MaxLength Then
            strClave = modAno & txtFac.Text
            Call Leer_ProgDeProd()

            If bolExistePdp Then
                strClave = modAno & txtFac.Text
                Call Exhibe_Doc()

                ' Tax and totals are shown only when the program already has lines. The rate is
                ' formatted with four decimals, so 0.16 shows as "0.1600".
                If (davCdx.Count > 0) Then
                    Call Leer_Iva()
                    lblPorIva.Text = Format(decPiv, "#0.0000")
                    Call ActivarInactivar_Grabar(True)
                    Call Calcula_total()
                    Call Calcula_TotalExt()
                    txtRec.Focus()
                Else
                    Call ActivarInactivar_Grabar(False)
                End If

                ErrorProv.SetError(txtFac, "")
                ' A found program is locked, and entry moves on to the client. Proceso_Inicial is
                ' the routine that re-enables txtFac.
                txtFac.Enabled = False
                txtCli.Enabled = True
                txtCli.Focus()

            Else
                ' An unknown number leaves txtFac editable and flagged. txtFac_LostFocus clears
                ' the flag once focus leaves.
                Beep()
                ErrorProv.SetError(txtFac, "El programa de producción no existe")
                txtFac.Focus()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Enter or Down left-pads the number to six digits, so "42" becomes "000042". The assignment
    ''' raises TextChanged, which starts the lookup once the text is full length. Text longer than
    ''' six characters would make StrDup throw.
    ''' </summary>
    Private Sub txtFac_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFac.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtFac.Text) = 0 Then
                txtFac.Focus()
            Else
                txtFac.Text = StrDup(6 - Len(txtFac.Text), "0") & txtFac.Text
            End If
        End If

    End Sub

    Private Sub txtFac_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFac.KeyPress

        ' Enter, Tab and Escape are marked handled so the box never receives them; KeyDown does
        ' the navigation. Only digits and control keys such as Backspace get through.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Looks up the client once the code is full length, and reads the result from bolExisteCli.
    ''' Recipe entry is enabled only for an existing client.
    ''' </summary>
    Private Sub txtCli_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCli.TextChanged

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

    Private Sub txtCli_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCli.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Left-pads the client code to five digits, so "7" becomes "00007". This raises
            ' TextChanged and the lookup.
            txtCli.Text = StrDup(5 - Len(txtCli.Text), "0") & txtCli.Text
        End If

    End Sub

    Private Sub txtCli_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCli.KeyPress


        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtCli_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCli.KeyUp


    End Sub


    ''' <summary>
    ''' A checked box clears and locks the tax table. An unchecked box restores the default from
    ''' character 2 of modVecFac, or "1" when modVecFac is shorter. Either way Leer_Iva rereads the
    ''' rate, and the totals are recomputed only if lines exist.
    ''' </summary>
    Private Sub chkIva_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIva.CheckedChanged

        If chkIva.Checked Then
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

        If (davCdx.Count > 0) Then
            Call Calcula_total()
            Call Calcula_TotalExt()
        End If

    End Sub


    Private Sub txtTabIva_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTabIva.LostFocus

        ' An emptied table code is reset to "1" before Leer_Iva, so the lookup always gets a code.
        If Len(txtTabIva.Text) = 0 Then
            txtTabIva.Text = "1"
        End If
        Call Leer_Iva()

    End Sub

    Private Sub txtTabIva_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTabIva.TextChanged


        ' Jumps to the exchange rate field as soon as the table code fills the field.
        If Len(txtTabIva.Text) = txtTabIva.MaxLength Then

            txtTca.Focus()
        End If

    End Sub

    Private Sub txtTca_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTca.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtRec.Focus()
        End If

    End Sub

    Private Sub txtTca_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTca.KeyPress


        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtTca_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTca.LostFocus

        ' Normalises the rate to four decimals, so "17.5" becomes "17.5000". A text CDec cannot
        ' convert becomes "1.0000". Tipo_de_Cambio runs after this, on the formatted text.
        Try
            txtTca.Text = Format(CDec(txtTca.Text), "###0.0000")
        Catch ex As Exception
            txtTca.Text = Format(1, "###0.0000")
        End Try

        Call Tipo_de_Cambio()
        txtRec.Focus()

    End Sub

    ''' <summary>
    ''' Both radio buttons handle CheckedChanged, so one switch fires both handlers. Going from P to
    ''' D calls Exhibe_Dolares twice, once from each handler.
    ''' </summary>
    Private Sub radP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radP.CheckedChanged

        If radP.Checked = True Then
            Call Exhibe_Pesos()
        Else
            Call Exhibe_Dolares()
        End If

    End Sub

    Private Sub radD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radD.CheckedChanged

        If radD.Checked Then
            Call Exhibe_Dolares()
        Else
            Call Exhibe_Pesos()
        End If

    End Sub

    Private Sub txtFac_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFac.LostFocus

        ErrorProv.SetError(txtFac, "")


    End Sub

    Private Sub txtRec_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRec.TextChanged

        If Len(txtRec.Text) = txtRec.MaxLength Then
            ErrorProv.SetError(txtRec, "")

            ' Builds the key as type plus number: "5" and "00012" give "500012".
            strClaveRec = txtTipRec.Text & txtRec.Text

            ' The comment key exits before the existence check, so txtCan stays as it was.
            ' lblRec_KeyDown enables txtCan and txtUni for this case.
            If strClaveRec = modComent Then
                Call Leer_Rec()
                lblRec.Enabled = True
                lblRec.Focus()
                Exit Sub
            Else
                Call Leer_Rec()
                lblRec.Enabled = False
            End If


            If bolExisteRec Then
                ErrorProv.SetError(txtRec, "")
                txtCan.Enabled = True

                ' Autoriza_Unitario runs after txtCan is enabled and before the focus moves.
                Call Autoriza_Unitario()

                btnLimpiar.Visible = True
                txtCan.Focus()

                ' When character 77 of modVecFac is "1", focus goes to lblRec so the description
                ' can be edited first. Otherwise it overrides the earlier focus and stays on
                ' quantity.
                If Mid(modVecFac, 77, 1) = "1" Then
                    lblRec.Enabled = True
                    lblRec.Focus()
                Else
                    lblRec.Enabled = False
                    txtCan.Focus()
                End If

            Else
                ' An unknown recipe disables both amount fields, so nothing can be registered
                ' against it.
                Beep()
                ErrorProv.SetError(txtRec, "La Receta no existe")
                txtCan.Enabled = False
                txtUni.Enabled = False
                txtRec.Focus()

            End If

        End If

    End Sub

    Private Sub txtRec_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRec.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtRec.Text) = 0 Then
                txtRec.Focus()
            Else
                ' Left-pads the recipe number to five digits, so "12" becomes "00012". This raises
                ' TextChanged and the lookup.
                txtRec.Text = StrDup(5 - Len(txtRec.Text), "0") & txtRec.Text
            End If
        End If

    End Sub

    Private Sub txtRec_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRec.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub lblRec_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lblRec.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ErrorProv.SetError(lblRec, "")

            ' The comment line skipped the enabling in txtRec_TextChanged, so both amount fields
            ' are opened here.
            If strClaveRec = modComent Then
                txtCan.Enabled = True
                txtUni.Enabled = True
            End If

            txtCan.Focus()

        End If

    End Sub

    Private Sub lblRec_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lblRec.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else

        End If

    End Sub

    Private Sub lblRec_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lblRec.KeyUp

        ' Up or Escape unlocks the type field, which Load had locked, so a recipe of another type
        ' can be entered.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtTipRec.Enabled = True
            txtRec.Enabled = True
            txtTipRec.Focus()
        End If


    End Sub

    ''' <summary>
    ''' Converts the quantity and reformats it with four decimals, so "2.5" becomes "2.5000". Zero
    ''' is rejected, and text that fails to convert becomes 0 and is rejected too. Negative values
    ''' pass, because only zero is checked.
    ''' </summary>
    Private Sub txtCan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCan.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decCan = txtCan.Text
            Catch ex As Exception
                decCan = 0
            End Try

            txtCan.Text = Format(decCan, "##0.0000").ToString

            If decCan = 0 Then
                Beep()
                ErrorProv.SetError(txtCan, "Debe indicar un importe")
                txtCan.Focus()

            Else

                ErrorProv.SetError(txtCan, "")
                txtUni.Focus()

                ' When character 28 of modVecFac is "0", the line is registered right away from
                ' the quantity, and the unit price step is skipped. Otherwise the user confirms in
                ' txtUni.
                If Mid(modVecFac, 28, 1) = "0" Then
                    Call Definir_DecIvaIns()
                    Call Proceso_Registrar()
                End If
            End If

        End If

    End Sub

    Private Sub txtCan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCan.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Confirms the unit price and registers the line. A zero price is refused only when character
    ''' 31 of modVecFac is "0". Text that fails to convert counts as zero.
    ''' </summary>
    Private Sub txtUni_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUni.KeyDown


        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decUni = txtUni.Text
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

            ' Definir_DecIvaIns runs before Proceso_Registrar here and in txtCan_KeyDown.
            Call Definir_DecIvaIns()
            Call Proceso_Registrar()
        End If

    End Sub

    Private Sub txtUni_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUni.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Lets the user override the tax amount. The total is the subtotal plus the typed tax, rounded
    ''' to two decimals: a subtotal of 100.00 and a tax of "16" show "16.00" and a total of 116.00.
    ''' Calcula_TotalExt then runs on that total.
    ''' </summary>
    Private Sub txtIva_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIva.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            Try
                decIva = txtIva.Text
            Catch ex As Exception
                decIva = 0
            End Try

            txtIva.Text = Format(decIva, "#,##0.00")

            Try
                decTotSub = lblSub.Text
            Catch ex As Exception
                decTotSub = 0
            End Try

            Try
                ' The tax is read back from the text just formatted, so the total uses the
                ' two-decimal value that is shown.
                decTotIva = txtIva.Text
            Catch ex As Exception
                decTotIva = 0
            End Try

            decTotTot = decTotSub + decTotIva
            decTotTot = Math.Round(decTotTot, 2)
            lblTot.Text = Format(decTotTot, "#,##0.00").ToString

            Call Calcula_TotalExt()
        End If


    End Sub

    Private Sub txtIva_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIva.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub mnuConIva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIva.Click

        Dim frmGc_ConsultarIvas As New frmPdp_ConsultarIvas
        frmGc_ConsultarIvas.ShowDialog()
        frmGc_ConsultarIvas.Dispose()

        ' The IVA dialog returns its choice in modClaveIva. An empty value keeps the user in the
        ' table field; a chosen code is loaded and focus moves on.
        If modClaveIva = "" Then
            txtTabIva.Focus()
        Else
            txtTabIva.Text = modClaveIva
            Call Leer_Iva()
            txtTca.Focus()
        End If

    End Sub

    Private Sub mnuAltIva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltIva.Click

        Dim frmGc_AltaIva As New frmPdp_AltaIva
        frmGc_AltaIva.ShowDialog()
        frmGc_AltaIva.Dispose()

        txtTabIva.Focus()

    End Sub


    Private Sub mnuConRec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConRec.Click

        ' modStaRep and modRepRec are set before the dialog opens. The choice returns in
        ' modClaveRec as the type character followed by the number.
        modStaRep = 1
        modRepRec = 6
        Dim frmGC_ConsultarRecetas As New frmPdp_ConsultarRecetas
        frmGC_ConsultarRecetas.ShowDialog()
        frmGC_ConsultarRecetas.Dispose()

        If modClaveRec = "" Then
            txtRec.Focus()
        Else
            ' The type is written before the number, because the change to txtRec builds
            ' strClaveRec from txtTipRec and starts the lookup.
            txtTipRec.Text = Mid(modClaveRec, 1, 1)
            txtRec.Text = Mid(modClaveRec, 2)
        End If

    End Sub

    Private Sub mnuAnaRec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAnaRec.Click

        modStaRep = 1
        ' Follows the same pattern as mnuConRec_Click, with a different modRepRec value.
        modRepRec = 34
        Dim frmGC_Recetario As New frmPdp_Recetario
        frmGC_Recetario.ShowDialog()
        frmGC_Recetario.Dispose()

        If modClaveRec = "" Then
            txtRec.Focus()
        Else
            txtTipRec.Text = Mid(modClaveRec, 1, 1)
            txtRec.Text = Mid(modClaveRec, 2)
        End If

    End Sub

    Private Sub mnuAltRec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltRec.Click

        Dim frmGC_AltaRecetas As New frmPdp_AltaReceta
        frmGC_AltaRecetas.ShowDialog()
        frmGC_AltaRecetas.Dispose()

        txtRec.Focus()

    End Sub

    Private Sub mnuConOrdCom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConOrdCom.Click

        ' Only switches the cursor and returns focus to the recipe field.
        Cursor.Current = Cursors.WaitCursor

        Cursor.Current = Cursors.Default
        txtRec.Focus()

    End Sub

    Private Sub mnuModOrdCom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuModOrdCom.Click

        ' Only switches the cursor and returns focus to the recipe field.
        Cursor.Current = Cursors.WaitCursor

        Cursor.Current = Cursors.Default
        txtRec.Focus()

    End Sub

    Private Sub mnuConProgProd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConProgProd.Click

        Cursor.Current = Cursors.WaitCursor

        'Cargar las claves ...

        modTip = 0
        Dim frmVta_ConsultarFacturas As New frmPdp_ConsultarProgProd
        frmVta_ConsultarFacturas.ShowDialog()
        frmVta_ConsultarFacturas.Dispose()

        If modClave = "" Then
            txtFac.Focus()
        Else
            ' Takes six characters from position 5 of modClave. Writing txtFac raises the program
            ' lookup once the text reaches MaxLength.
            txtFac.Text = Mid(modClave, 5, 6)

        End If

        ' Focus goes to the client field whether or not a program was picked.
        txtCli.Focus()

        Cursor.Current = Cursors.Default

    End Sub


    Private Sub mncCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mncCli.Click

        Dim frmGC_ConsultaClientes As New frmPdp_ConsultaClientes
        frmGC_ConsultaClientes.ShowDialog()
        frmGC_ConsultaClientes.Dispose()

        If modClaveCli = "" Then
            txtCli.Focus()
        Else
            ' Writing the chosen code raises txtCli_TextChanged and its lookup.
            txtCli.Text = modClaveCli
        End If

    End Sub

    Private Sub mnuAltCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltCli.Click

        Dim frmGC_AltaClientes As New frmPdp_AltaClientes
        frmGC_AltaClientes.ShowDialog()
        frmGC_AltaClientes.Dispose()

        txtCli.Focus()

    End Sub

    Private Sub mnuComent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuComent.Click

        ' Loads the comment key into type and number. The type comes first, so the key built when
        ' txtRec changes is complete.
        txtTipRec.Text = Mid(modComent, 1, 1)
        txtRec.Text = Mid(modComent, 2)

        lblRec.Enabled = True
        lblRec.Focus()

    End Sub

    ''' <summary>
    ''' Sets the starting state for editing a program: fields and line entry are enabled, the line
    ''' buttons are hidden, and Grabar follows whether davCdx has rows.
    ''' </summary>
    Private Sub Inicializar_ProgDeProd()

        Call ActivarInactivar_controles(True)
        Call ActivarInactivar_Insumo(True)
        Call ActivarInactivar_BotonesInsumo(False)

        If (davCdx.Count > 0) Then
            Call ActivarInactivar_Grabar(True)
        Else
            Call ActivarInactivar_Grabar(False)
        End If

        txtFac.Enabled = False
        lblModif.Visible = True

        txtRec.Focus()

    End Sub

    ''' <summary>
    ''' Resets the form for another program. It clears the tax and the client, locks recipe and
    ''' client entry, and reopens txtFac.
    ''' </summary>
    Private Sub Proceso_Inicial()

        txtIva.Text = ""
        txtRec.Enabled = False
        txtCli.Enabled = False

        Call Limpiar_cliente()
        txtFac.Enabled = True
        txtFac.Focus()
    End Sub

    Private Sub Carga_RegsFactura()

        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()

            strCdxIns = "SELECT * FROM vwMpp WHERE aCve = @aCve"

            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            ' A Nothing strClave is sent as an empty string, so the parameter always carries a
            ' string value.
            dapCdxIns.SelectCommand.Parameters.AddWithValue("@aCve", If(strClave, ""))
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


End Class
End Namespace
