' A Windows Forms data-entry form for registering an item record. The item code is a fixed type
' prefix ("1") plus five digits. Until the digits are complete, only the code field is usable.
' Once they are, Proceso_claveIns enables the other fields, reads the item and fills the selection
' grid. Lookups pass their keys and results through shared fields: strClave and strCdx go in, and
' bolExisteIns, bolExisteUpc and the modClave* values come back. Keyboard navigation follows one
' pattern throughout: Enter or Down moves forward, while Up or Escape moves back or cancels.
Namespace NormeZa
Partial Public Class frmPdp_AltaInsMp
    Inherits System.Windows.Forms.Form

    Private Sub frmCnt_AltaInsMp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' strPF receives the program-files folder: the "(x86)" variant when the processor
        ' architecture variable reads AMD64, otherwise the plain one.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If (strPF = "AMD64") Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        ' Clears the code a lookup dialog may hand back, so an old selection cannot leak into this
        ' session.
        modClaveIns = ""
        strIns = ""
        Msg_Error()
        Cargar_CmbTip()
        Asignar_Sel()
        Inicializar_camposTxt()
        Proceso_CargarLogos()
        Tool_tips()
        ' Every field except the code stays disabled until a complete code is typed or assigned.
        ActivarInactivar_campos(False)

        ' The type prefix is fixed at "1" and locked, so every key built as txtTip.Text &
        ' txtIns.Text starts with "1".
        txtTip.Text = "1"
        modTip = Val(txtTip.Text)
        txtTip.Enabled = False

        strTablaIva = ""

        Carga_controles()
        Autoriza_Opciones()

        ' The basic-item frame is shown only when character 111 of modVecCom is "1".
        If Mid(modVecCom, 111, 1) = "1" Then
            fraInsBas.Visible = True
        Else
            fraInsBas.Visible = False
        End If

        Dim a As New claseResizeForm
        a.ResizeForm(Me, mWidht, mHeight)

        'Repito esta instruccion por que los grids se desajustan su tamaÐo
        mGrd = grdSel2 : a.ResizeGrid()
        ' ResizeGrid works on whichever grid is in mGrd, so mGrd must be set before each call.
        mGrd = grdSel : a.ResizeGrid()

        Me.CenterToScreen()

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Lee y Pone el Logo en el Formulario
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim b As New claseLogoSierra : b.clase_ExhibeLogo()

        ' Logo and icon are assigned inside Try so that a missing image does not stop the form
        ' from loading.
        Try
            PicLogo.Image = b.clase_picLogo1c
        Catch ex As Exception
        End Try

        Try
            Me.Icon = b.clase_icon
        Catch ex As Exception
        End Try

        txtIns.Focus()


    End Sub

    Private Sub frmCnt_AltaConc_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Releases the images the form loaded when it closes.
        Dispose_Imagen()
    End Sub

    ''' <summary>
    ''' Returns False as soon as the key appears in OpeCdx, OpeMov or OpeStk, checked in that order;
    ''' True only if all three miss. Each check sets strCdx and then reads the answer from
    ''' bolExisteIns after Existe_Insumo. Example: code "00042" gives key "100042".
    ''' </summary>
    Private Function ValidaInsumo() As Boolean
        ValidaInsumo = True
        strClave = txtTip.Text & txtIns.Text
        strCdx = "SELECT * FROM OpeCdx WHERE OpeCdx_Ins = " & PreparaStr(strClave)
        Existe_Insumo()
        If bolExisteIns Then ValidaInsumo = False : Exit Function

        strCdx = "SELECT * FROM OpeMov WHERE OpeMov_Ins = " & PreparaStr(strClave)
        Existe_Insumo()
        If bolExisteIns Then ValidaInsumo = False : Exit Function

        strCdx = "SELECT * FROM OpeStk WHERE OpeStk_Ins = " & PreparaStr(strClave)
        Existe_Insumo()
        If bolExisteIns Then ValidaInsumo = False : Exit Function
    End Function

#Region "Controles: txt,cmb,dtp,chk "
    Private Sub txtIns_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIns.TextChanged
        ' Reaching the box's maximum length, by typing or by the padding in KeyDown, is what
        ' triggers the code lookup.
        If Len(txtIns.Text) = txtIns.MaxLength Then
            Proceso_claveIns()
            ' The code is locked once accepted, so the loaded record cannot be switched by editing
            ' it.
            txtIns.Enabled = False
            txtDes.Focus()
        End If
    End Sub

    Private Sub txtIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
            Else
                ' Left-pads with zeros to five digits, so "42" becomes "00042". The assignment
                ' raises TextChanged, which runs the lookup when the result reaches MaxLength.
                txtIns.Text = StrDup(5 - Len(txtIns.Text), "0") & txtIns.Text
            End If
        End If
    End Sub

    Private Sub txtIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIns.KeyPress
        ' Only digits and control characters reach the box. Enter, Tab and Escape are swallowed
        ' here because KeyDown and KeyUp already act on them.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtDes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            ' Up or Escape in the description abandons the current record and returns to the code
            ' field.
            Proceso_cancelar()
            txtIns.Focus()
        End If
    End Sub

    Private Sub txtPco_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPco.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Checks the item code, not the price: with no code there is nothing to price, so
            ' focus goes back to the code.
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
            Else
                Try
                    ' Normalises the price to four decimals with grouping, for example "1234.5"
                    ' becomes "1,234.5000". Unparseable input falls back to 0.
                    txtPco.Text = Format(CDec(txtPco.Text), "#,###,##0.0000")
                    decPco = CDec(txtPco.Text)
                Catch ex As Exception
                    txtPco.Text = Format(CDec(0), "#,###,##0.0000")
                    decPco = 0
                End Try
            End If
        End If
    End Sub

    Private Sub txtFco_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFco.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
            Else
                Try
                    txtFco.Text = Format(CDec(txtFco.Text), "##0.0000")
                    decFco = CDec(txtFco.Text)
                Catch ex As Exception
                    ' An unparseable conversion factor falls back to 1 so the later division stays
                    ' defined.
                    txtFco.Text = Format(CDec(1), "##0.0000")
                    decFco = 1
                End Try
                Calcular_PrecioAnalisis()
            End If
        End If
    End Sub

    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTip.SelectedIndexChanged
        txtPco.Focus()
    End Sub

    Private Sub cmbIns_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbIns.SelectedIndexChanged
        Exhibe_Imagen()
    End Sub

    Private Sub picIns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picIns.Click
        modImagen = picIns.Image
        modstrImagen = cmbIns.Text
        Dim c As New frmPdp_MaxImg : c.ShowDialog() : c.Dispose()
    End Sub

    Private Sub txtUpc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUpc.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtPrv.Focus()
        End If
    End Sub

    Private Sub txtUpc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUpc.KeyDown
        If e.KeyCode = Keys.Enter Then
            Existe_Upc()
            If bolExisteUpc Then
                ' A duplicate UPC keeps focus on the field and shows the message; otherwise the
                ' error is cleared and entry moves to the group.
                ErrorProv.SetError(txtUpc, "Ya existe este Upc / Sku")
                txtUpc.Focus()
            Else
                ErrorProv.SetError(txtUpc, "")
                txtGpo.Focus()
            End If
        End If
    End Sub

    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        ' A full-length group code is looked up immediately.
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            Leer_Gpo()
            CheckBox1.Focus()
        End If
    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' A three-digit group moves on to the tax code, an empty one stays put, and anything
            ' shorter is zero-padded, for example "7" becomes "007".
            If Len(txtGpo.Text) = 3 Then
                txtIva.Focus()
            ElseIf Len(txtGpo.Text) = 0 Then
                txtGpo.Focus()
            Else
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
            End If
        End If
    End Sub

    Private Sub txtGpo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            cmbIns.Focus()
        End If
    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtIva_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIva.TextChanged
        ' A complete tax code is read. It is remembered in strTablaIva only while chkTabla is
        ' checked.
        If Len(txtIva.Text) = txtIva.MaxLength Then
            Leer_Iva()
            If chkTabla.Checked Then
                strTablaIva = txtIva.Text
            Else
                strTablaIva = ""
            End If
            txtDes.Focus()
        End If
    End Sub

    Private Sub txtIva_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIva.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Enter with a one-character tax code reads it again without touching strTablaIva.
            If Len(txtIva.Text) = 1 Then
                Leer_Iva()
                txtDes.Focus()
            ElseIf Len(txtIva.Text) = 0 Then
                txtIva.Focus()
            End If
        End If
    End Sub

    Private Sub txtIva_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIva.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtGpo.Focus()
        End If
    End Sub

    Private Sub txtIva_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIva.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtIesp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIesp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Pads the special-tax code to two digits, for example "5" becomes "05", then records
            ' it and reads it.
            txtIesp.Text = StrDup(2 - Len(txtIesp.Text.Trim), "0") & txtIesp.Text.Trim
            strTablaIesp = txtIesp.Text
            Leer_Iesp()
            txtPco.Focus()
        End If
    End Sub

    Private Sub txtIesp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIesp.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtIesp_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIesp.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtIva.Focus()
        End If
    End Sub

    Private Sub txtIesp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIesp.TextChanged
        ' Mirrors the tax-code handler: a complete code is read and kept in strTablaIesp only when
        ' chkTabla is checked.
        If Len(txtIesp.Text) = txtIesp.MaxLength Then
            Leer_Iesp()
            If chkTabla.Checked Then
                strTablaIesp = txtIesp.Text
            Else
                strTablaIesp = ""
            End If
            txtPco.Focus()
        End If
    End Sub

    Private Sub cmbTip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTip.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtPco.Focus()
        End If
    End Sub

    Private Sub dtpFec_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpFec.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtPrv.Focus()
        End If
    End Sub

    Private Sub dtpFec_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpFec.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtFco.Focus()
        End If
    End Sub

    Private Sub cmbIns_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbIns.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtUpc.Focus()
        End If
    End Sub

    Private Sub grdSel2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSel2.Click, grdSel.Click
        If grdSel2.CurrentRowIndex <> -1 Then
            grdSel2.Select(grdSel2.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdSel2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSel2.DoubleClick, grdSel.DoubleClick
        If grdSel2.CurrentRowIndex <> -1 Then
            ' The row's "aCve" value selects the checkbox, for example "07" toggles ctrlSel(7).
            ' Values above intMaxSel are ignored.
            strSel = davSel(grdSel2.CurrentRowIndex)("aCve").ToString.Trim
            If Val(strSel) <= intMaxSel Then
                If ctrlSel(CInt(strSel)).Checked Then
                    ctrlSel(CInt(strSel)).Checked = False
                Else
                    ctrlSel(CInt(strSel)).Checked = True
                End If
            End If
        End If
    End Sub

    Private Sub mnuConIns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConIns.Click
        ' The consult form checks modTipIns. It is reset to 0 afterwards so later openings of that
        ' form are unaffected.
        modTipIns = 1
        'modTipIns = 1 : 1=modo de consulta
        Dim a As New frmPdp_ConsultaInsumos : a.ShowDialog() : a.Dispose()
        modTipIns = 0

        ' An empty modClaveIns means the dialog closed without a choice.
        If modClaveIns = "" Then
            txtIns.Focus()
        Else
            ' Drops the one-character type prefix, so "100042" becomes "00042".
            txtIns.Text = Mid$(modClaveIns, 2)
            Leer_Ins()
            txtDes.Focus()
        End If

    End Sub
    Private Sub chkTabla_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTabla.CheckedChanged
        ' Ticking captures the current tax codes; unticking forgets both.
        If chkTabla.Checked Then
            strTablaIva = txtIva.Text
            strTablaIesp = txtIesp.Text
        Else
            strTablaIva = "" : strTablaIesp = ""
        End If
    End Sub

    Private Sub mnuAsigIns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAsigIns.Click
        ' One connection is opened for the whole scan and closed on both exit paths.
        cnnBDOpeIns.ConnectionString = modstrcnnBDOpe : cnnBDOpeIns.Open()
        ' Finds the lowest free five-digit code. Example: if 00001 and 00002 exist, 00003 is
        ' offered. After 99999 misses, it reports that no space is left.
        For intI = 1 To 99999
            strIns = StrDup(5 - Len(intI.ToString.Trim), "0") & intI.ToString.Trim
            strClave = txtTip.Text & strIns
            Existe_Ins()
            If Not bolExisteIns Then
                ' Characters 2 to 6 of the key are the five digits, with the type prefix removed.
                txtIns.Text = Mid(strClave, 2, 5)
                txtDes.Focus()
                cnnBDOpeIns.Close() : cnnBDOpeIns.Dispose()
                Exit Sub
            End If
        Next
        MessageBox.Show("No hay espacio disponible", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        txtIns.Focus()
        cnnBDOpeIns.Close() : cnnBDOpeIns.Dispose()
    End Sub

    Private Sub cmnuGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuGpo.Click
        Dim a As New frmPdp_ConsultaGrupos : a.ShowDialog() : a.Dispose()
        ' An empty modClaveGpo means no group was picked in the dialog.
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
            Leer_Gpo()
            txtGpo.Focus()
        End If
    End Sub

    Private Sub mnuAltGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltGpo.Click
        Dim a As New frmPdp_AltaGrupo : a.ShowDialog() : a.Dispose()
        txtGpo.Focus()
    End Sub

    Private Sub mnuAltSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltSel.Click
        Dim a As New frmPdp_AltaSel2 : a.ShowDialog() : a.Dispose()
        ' Rebuilds the selection grid and checkboxes so a newly added selection is shown at once.
        Exhibe_grid()
        Habilitar_Sel()
        txtGpo.Focus()
    End Sub

    Private Sub mnuConIva_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConIva.Click
        Dim a As New frmPdp_ConsultarIvas : a.ShowDialog() : a.Dispose()
        ' An empty modClaveIva means the dialog closed without a choice.
        If modClaveIva = "" Then
            txtIva.Focus()
        Else
            txtIva.Text = modClaveIva
            Leer_Iva()
            txtIva.Focus()
        End If
    End Sub
#End Region

    Private Sub Calcular_PrecioAnalisis()
        ' An empty or zero factor is reset to 1 to avoid dividing by zero. Val("0.0000") is 0, so
        ' it is caught too.
        If Len(txtFco.Text) = 0 Or Val(txtFco.Text) = 0 Then
            txtFco.Text = "1" : decFco = 1
        End If
        Try
            ' Analysis price = purchase price / factor, for example 120 / 12 gives "10.0000". A
            ' bad price leaves lblPan unchanged.
            lblPan.Text = Format(CDec(txtPco.Text) / CDec(txtFco.Text), "#,###,##0.0000")
            decPan = CDec(lblPan.Text)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Inicializar_camposTxt()
        txtIns.Text = ""
        cmbTip.Text = Nothing
        txtInsBas.Text = ""
        lblInsBas.Text = ""
        txtDes.Text = ""
        txtPco.Text = ""
        txtUco.Text = ""
        lblPan.Text = ""
        txtUan.Text = ""
        txtFco.Text = ""
        txtPrv.Text = ""
        txtGpo.Text = ""
        lblGpo.Text = ""
        txtUpc.Text = ""
        txtIva.Text = ""
        lblIva.Text = ""
        txtIesp.Text = ""
        lblIesp.Text = ""
        picIns.Image = Nothing
        cmbIns.Text = Nothing
        dtpFec.Text = Today.Date.ToShortDateString
        ' Sets all 100 selection flags to "0" before refreshing the checkboxes.
        modVecSel = StrDup(100, "0") : Exhibir_VecSel()
        ErrorProv.SetError(txtDes, "")
        ErrorProv.SetError(txtUco, "")
        ErrorProv.SetError(txtUan, "")
        ErrorProv.SetError(cmbTip, "")
        ErrorProv.SetError(txtIva, "")
        ErrorProv.SetError(txtIesp, "")
        ErrorProv.SetError(txtInsBas, "")
        Exhibe_grid2()
    End Sub

    ''' <summary>
    ''' Enables or disables every editable control and the save/new/cut/selection/image buttons
    ''' together. The code field is not included.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        cmbTip.Enabled = bolValor
        txtInsBas.Enabled = bolValor
        txtDes.Enabled = bolValor
        txtPco.Enabled = bolValor
        txtUco.Enabled = bolValor
        txtUan.Enabled = bolValor
        txtFco.Enabled = bolValor
        txtPrv.Enabled = bolValor
        txtUpc.Enabled = bolValor
        txtGpo.Enabled = bolValor
        txtIva.Enabled = bolValor
        txtIesp.Enabled = bolValor
        chkTabla.Enabled = bolValor
        fraSel.Enabled = bolValor
        dtpFec.Enabled = bolValor
        cmbIns.Enabled = bolValor
        picIns.Enabled = bolValor
        grdSel2.Enabled = bolValor
        GuardarToolStripButton.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
        CortarToolStripButton.Enabled = bolValor
        SelecciónSkusToolStripButton.Enabled = bolValor
        ImagenToolStripButton1.Enabled = bolValor
    End Sub

    Private Sub Proceso_claveIns()
        ' Fields are enabled before anything tries to focus them, because a disabled control
        ' cannot take focus.
        ActivarInactivar_campos(True)
        Leer_Ins()
        Exhibe_grid() : Habilitar_Sel()
        cmbTip.Focus()
    End Sub

End Class
End Namespace
