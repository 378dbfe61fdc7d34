' Drives a form for registering an item whose key is the digit in txtTip followed by a five-digit
' number typed in txtIns. On load, every field except the key starts disabled. Once the key
' reaches its full length, Proceso_claveIns enables the fields and Leer_Ins fills them from the
' OpeIns row when one exists. Keyboard handlers move forward with Enter or Down and back with Up
' or Escape, and pad numeric codes with zeros. State such as strClave, bolExisteIns, strTablaIva,
' strTablaIesp and the decimal prices is shared through fields, and the lookup dialogs hand their
' choice back through module variables like modClaveIns, read after each dialog closes.
Imports System.Data.SqlClient
Namespace NormeZa
Partial Public Class frmPdp_AltaInsEq
    Inherits System.Windows.Forms.Form

    Private Sub frmCnt_AltaInsMp_Load(ByVal sender As Object, ByVal _
    e As System.EventArgs) Handles MyBase.Load

        ' strPF ends up holding the 32-bit Program Files folder on an AMD64 processor and the
        ' ordinary Program Files folder otherwise.
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If
        ' mnuConIns_Click treats an empty modClaveIns as "nothing chosen", so a key left over from
        ' an earlier lookup is cleared here.
        modClaveIns = ""
        strIns = ""
        Msg_Error()
        Cargar_CmbTip()
        Asignar_Sel()
        Inicializar_camposTxt()
        Proceso_CargarLogos()
        Tool_tips()
        ' Fields stay disabled until Proceso_claveIns enables them after a complete key has been
        ' typed.
        ActivarInactivar_campos(False)
        txtTip.Text = "3" ' claves de tipo equipo
        modTip = CInt(Val(txtTip.Text))
        txtTip.Enabled = False
        ' Leer_Ins copies strTablaIva into txtIva when the key is not found, so clearing it here
        ' makes the first new item start without a carried IVA code.
        strTablaIva = ""
        Carga_controles()
        Autoriza_Opciones()
        Dim wforma As New claseResizeForm
        wforma.ResizeForm(Me, mWidht, mHeight)
        ' ResizeGrid takes no argument, so the grid to resize is handed over through mGrd, which
        ' must be assigned first.
        mGrd = grdSel
        wforma.ResizeGrid()
        Me.CenterToScreen()
        Dim objLogoSierra As New claseLogoSierra
        objLogoSierra.clase_ExhibeLogo()
        ' Logo and icon are loaded in separate Try blocks so that a failure with one does not skip
        ' the other or abort the load.
        Try
            Me.PicLogo.Image = objLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = objLogoSierra.clase_icon
        Catch ex As Exception
        End Try

        txtIns.Focus()

    End Sub

    Private Sub frmCnt_AltaConc_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

        ' Images held by the form are released through Dispose_Imagen when it closes.
        Dispose_Imagen()

    End Sub

    Private Function ValidaInsumo() As Boolean


        ' The key is the type digit plus the item number, for example "3" and "00042" give
        ' "300042".
        strClave = txtTip.Text + txtIns.Text

        ' The three lookups run in order and stop at the first table where Existe_Insumo sets
        ' bolExisteIns; True is returned only when the key is absent from OpeCdx, OpeMov and
        ' OpeStk.
        strCdx = "SELECT * FROM OpeCdx WHERE OpeCdx_Ins = " + PreparaStr(strClave)
        Existe_Insumo()

        If bolExisteIns Then
            ValidaInsumo = False
            Exit Function
        End If


        strCdx = "SELECT * FROM OpeMov WHERE OpeMov_Ins = " + PreparaStr(strClave)
        Existe_Insumo()

        If bolExisteIns Then
            ValidaInsumo = False
            Exit Function
        End If

        strCdx = "SELECT * FROM OpeStk WHERE OpeStk_Ins = " + PreparaStr(strClave)
        Existe_Insumo()

        If bolExisteIns Then
            ValidaInsumo = False
            Exit Function
        End If


        ValidaInsumo = True

    End Function

#Region " Insumo "

    Private Sub txtIns_TextChanged(ByVal sender As Object, ByVal e As _
    System.EventArgs) Handles txtIns.TextChanged

        ' A key at full length triggers the load. The box is then disabled so later edits cannot
        ' fire the load again. Proceso_claveIns focuses cmbTip, but the following line moves focus
        ' on to txtDes.
        If Len(txtIns.Text) = txtIns.MaxLength Then
            Proceso_claveIns()
            txtIns.Enabled = False
            txtDes.Focus()
        End If

    End Sub

    Private Sub txtIns_KeyDown(ByVal sender As Object, ByVal e As _
    System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown

        ' KeyCode 13 is Enter. A short key is left-padded to five digits, so "42" becomes "00042",
        ' and that text change runs the TextChanged handler above.
        If e.KeyCode = 13 Or e.KeyCode = Keys.Down Then
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
            Else
                txtIns.Text = StrDup(5 - Len(txtIns.Text), "0") + txtIns.Text
            End If
        End If

    End Sub

    Private Sub txtIns_KeyPress(ByVal sender As Object, ByVal e As _
    System.Windows.Forms.KeyPressEventArgs) Handles txtIns.KeyPress

        ' Enter, Tab and Escape are swallowed so they insert nothing, while KeyDown still acts on
        ' them; digits and control keys such as Backspace pass, and every other character is
        ' blocked.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtDes_KeyUp(ByVal sender As Object, ByVal e As _
    System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyUp

        ' Up or Escape in the description abandons the current item through Proceso_cancelar and
        ' returns to the key.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_cancelar()
            txtIns.Focus()
        End If

    End Sub

#End Region

    Private Sub txtPco_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPco.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
            Else
                Try
                    ' Reformats to four decimals with grouping, so "1234.5" shows as "1,234.5000";
                    ' text that cannot be parsed falls back to 0.
                    Me.txtPco.Text = Format(CDec(Me.txtPco.Text), "#,###,##0.0000")
                    decPco = CDec(Me.txtPco.Text)
                Catch ex As Exception
                    Me.txtPco.Text = Format(0, "#,###,##0.0000")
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
                    ' A bad factor falls back to 1 rather than 0 because Calcular_PrecioAnalisis
                    ' divides the price by it.
                    Me.txtFco.Text = Format(CDec(Me.txtFco.Text), "##0.0000")
                    decFco = CDec(Me.txtFco.Text)
                Catch ex As Exception
                    Me.txtFco.Text = Format(1, "##0.0000")
                    decFco = 1
                End Try
                Calcular_PrecioAnalisis()

            End If
        End If

    End Sub

    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTip.SelectedIndexChanged

        Me.txtPco.Focus()

    End Sub
    Private Sub cmbIns_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIns.SelectedIndexChanged

        Exhibe_Imagen()

    End Sub

    Private Sub picIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picIns.Click

        ' The image and its name reach frmPdp_MaxImg through the modImagen and modstrImagen module
        ' fields; the dialog is modal and is disposed after it closes.
        modImagen = picIns.Image
        modstrImagen = cmbIns.Text
        Dim frm As New frmPdp_MaxImg
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    Private Sub txtUpc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUpc.KeyUp

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtPrv.Focus()
        End If

    End Sub

    Private Sub txtUpc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUpc.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Existe_Upc sets bolExisteUpc. A duplicate keeps focus on the box with an error mark,
            ' and an empty message clears the mark.
            Existe_Upc()
            If bolExisteUpc Then
                ErrorProv.SetError(txtUpc, "Ya existe este Upc / Sku")
                txtUpc.Focus()
            Else
                ErrorProv.SetError(txtUpc, "")
                txtGpo.Focus()
            End If
        End If

    End Sub

#Region " Grupos "

    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As _
    System.EventArgs) Handles txtGpo.TextChanged

        ' A complete group code loads its description through Leer_Gpo.
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            Leer_Gpo()
            CheckBox1.Focus()
        End If

    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As _
    System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown

        If e.KeyCode = 13 Or e.KeyCode = Keys.Down Then
            ' A three-digit code moves on to txtIva. A shorter one is padded, so "7" becomes
            ' "007", and that text change runs TextChanged.
            If Len(txtGpo.Text) = 3 Then
                txtIva.Focus()
            ElseIf Len(txtGpo.Text) = 0 Then
                txtGpo.Focus()
            Else
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") + txtGpo.Text
            End If
        End If

    End Sub

    Private Sub txtGpo_KeyUp(ByVal sender As Object, ByVal e As _
    System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            cmbIns.Focus()
        End If

    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As _
    System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub

#End Region

#Region " Txt Id "

    Private Sub txtIva_TextChanged(ByVal sender As Object, ByVal e As _
    System.EventArgs) Handles txtIva.TextChanged

        ' After Leer_Iva, chkTabla decides whether the code is remembered in strTablaIva so that
        ' Leer_Ins can reuse it for the next new item.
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

    Private Sub txtIva_KeyDown(ByVal sender As Object, ByVal e As _
    System.Windows.Forms.KeyEventArgs) Handles txtIva.KeyDown

        If e.KeyCode = 13 Or e.KeyCode = Keys.Down Then
            ' A one-character code is complete, so Enter reloads it and moves on.
            If Len(txtIva.Text) = 1 Then
                Leer_Iva()
                txtDes.Focus()
            ElseIf Len(txtIva.Text) = 0 Then
                txtIva.Focus()
            End If
        End If

    End Sub

    Private Sub txtIva_KeyUp(ByVal sender As Object, ByVal e As _
    System.Windows.Forms.KeyEventArgs) Handles txtIva.KeyUp

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtGpo.Focus()
        End If

    End Sub

    Private Sub txtIva_KeyPress(ByVal sender As Object, ByVal e As _
    System.Windows.Forms.KeyPressEventArgs) Handles txtIva.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtIesp_KeyDown(ByVal sender As Object, ByVal e As _
    System.Windows.Forms.KeyEventArgs) Handles txtIesp.KeyDown

        If e.KeyCode = 13 Or e.KeyCode = Keys.Down Then

            ' Pads to two digits, so "5" becomes "05". The padding can run TextChanged, but
            ' strTablaIesp is then set here regardless of chkTabla.
            txtIesp.Text = StrDup(2 - Len(txtIesp.Text.Trim), "0") + txtIesp.Text.Trim
            strTablaIesp = txtIesp.Text

            Leer_Iesp()

            txtPco.Focus()
        End If

    End Sub

    Private Sub txtIesp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIesp.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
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

    Private Sub txtIesp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIesp.TextChanged

        ' A complete code loads through Leer_Iesp and, like txtIva, is remembered in strTablaIesp
        ' only while chkTabla is checked.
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

#End Region

    Private Sub cmbTip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTip.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtPco.Focus()
        End If

    End Sub

    Private Sub dtpFec_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpFec.KeyDown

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

#Region " Grid "

    Private Sub grdSel_Click(ByVal sender As Object, ByVal e As _
    System.EventArgs) Handles grdSel.Click

        ' CurrentRowIndex is -1 when the grid has no current row; selecting the row highlights all
        ' of it.
        If grdSel.CurrentRowIndex <> -1 Then
            grdSel.Select(grdSel.CurrentRowIndex)
        End If

    End Sub

    Private Sub grdSel_DoubleClick(ByVal sender As Object, ByVal e As _
    System.EventArgs) Handles grdSel.DoubleClick

        If grdSel.CurrentRowIndex <> -1 Then

            ' The row's aCve value names a selection checkbox. For example, "7" toggles
            ' ctrlSel(7), and only values up to intMaxSel are acted on.
            strSel = davSel.Item(grdSel.CurrentRowIndex).Item("aCve").ToString.Trim
            If Val(strSel) <= intMaxSel Then
                If Me.ctrlSel(CInt(strSel)).Checked Then
                    Me.ctrlSel(CInt(strSel)).Checked = False
                Else
                    Me.ctrlSel(CInt(strSel)).Checked = True
                End If
            End If
        End If

    End Sub

#End Region

    Private Sub mnuConIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIns.Click

        ' modTipIns is 1 only while the lookup dialog is open and is reset to 0 afterwards.
        modTipIns = 1
        Dim wfrm As New frmPdp_ConsultaInsumos
        wfrm.ShowDialog()
        wfrm.Dispose()
        modTipIns = 0

        If modClaveIns = "" Then
            txtIns.Focus()
        Else
            ' The returned key includes the type digit, which Mid drops, so "300042" fills txtIns
            ' with "00042".
            txtIns.Text = Mid(modClaveIns, 2)
            Leer_Ins()
            txtDes.Focus()
        End If

    End Sub

    Private Sub chkTabla_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTabla.CheckedChanged

        ' Checking the box carries the current IVA and IESP codes to the next item; unchecking it
        ' stops the carry.
        If chkTabla.Checked Then
            strTablaIva = txtIva.Text
            strTablaIesp = txtIesp.Text
        Else
            strTablaIva = ""
            strTablaIesp = ""
        End If

    End Sub

    Private Sub mnuAsigIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAsigIns.Click

        ' cnnBDOpeIns is opened once for the whole search and closed on both exits.
        cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
        cnnBDOpeIns.Open()

        intI = 1
        Do

            ' Keys are tried from 00001 upward and the first one Existe_Ins reports as free is
            ' used; for example, type "3" with intI 12 tests "300012" and puts "00012" in txtIns.
            strIns = StrDup((5 - Len(intI.ToString.Trim)), "0") + intI.ToString.Trim
            strClave = txtTip.Text + strIns

            Existe_Ins()

            If Not bolExisteIns Then
                txtIns.Text = Mid(strClave, 2, 5)
                txtDes.Focus()
                cnnBDOpeIns.Close()
                cnnBDOpeIns.Dispose()
                Exit Sub
            End If

            intI = intI + 1
        Loop While intI <= 99999
        ' Reached only after all 99999 numbers for this type exist.
        MessageBox.Show("No hay espacio disponible", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        txtIns.Focus()

        cnnBDOpeIns.Close()
        cnnBDOpeIns.Dispose()
    End Sub

    Private Sub cmnuGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuGpo.Click

        Dim wfrm As New frmPdp_ConsultaGrupos
        wfrm.ShowDialog()
        wfrm.Dispose()

        ' An empty modClaveGpo means the dialog closed without a choice.
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
            Leer_Gpo()
            txtGpo.Focus()
        End If

    End Sub

    Private Sub mnuAltGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltGpo.Click

        Dim wfrm As New frmPdp_AltaGrupo
        wfrm.ShowDialog()
        wfrm.Dispose()
        txtGpo.Focus()

    End Sub

    Private Sub mnuAltSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltSel.Click

        Dim wfrm As New frmPdp_AltaSel2
        wfrm.ShowDialog()
        wfrm.Dispose()
        ' The grid and checkboxes are rebuilt so that a selection just added appears.
        Exhibe_grid()
        Habilitar_Sel()
        txtGpo.Focus()

    End Sub

    Private Sub mnuConIva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIva.Click

        Dim wfrm As New frmPdp_ConsultarIvas
        wfrm.ShowDialog()
        wfrm.Dispose()

        If modClaveIva = "" Then
            txtIva.Focus()
        Else
            txtIva.Text = modClaveIva
            Leer_Iva()
            txtIva.Focus()
        End If

    End Sub

    Private Sub Calcular_PrecioAnalisis()

        ' An empty or zero factor is forced to 1 to avoid dividing by zero. For example, price 120
        ' and factor 12 give 10.0000.
        If Len(txtFco.Text) = 0 Or Val(txtFco.Text) = 0 Then
            txtFco.Text = "1"
            decFco = CDec(1)
        End If

        ' If the price cannot be converted, lblPan and decPan keep their previous values.
        Try
            lblPan.Text = Format(CDec(Me.txtPco.Text) / CDec(Me.txtFco.Text), "#,###,##0.0000")
            decPan = CDec(Me.lblPan.Text)
        Catch ex As Exception
            ' lamentable, siemple y sencillamente nada... para que la situación de error detectada se mitigue
        End Try

    End Sub

    Private Sub Inicializar_camposTxt()

        txtIns.Text = ""
        cmbTip.Text = Nothing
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

        ' modVecSel holds 100 characters, all "0" here, which Exhibir_VecSel shows as the
        ' selection checkboxes; Leer_Ins replaces it with the stored vector.
        modVecSel = StrDup(100, "0")
        Exhibir_VecSel()

        ErrorProv.SetError(Me.txtDes, "")
        ErrorProv.SetError(Me.txtUco, "")
        ErrorProv.SetError(Me.txtUan, "")
        ErrorProv.SetError(Me.cmbTip, "")
        ErrorProv.SetError(Me.txtIva, "")
        ErrorProv.SetError(Me.txtIesp, "")

        ' Clears every field and error mark for the next item, then redraws the grid through
        ' Exhibe_grid2.
        Exhibe_grid2()

    End Sub

    ''' <summary>
    ''' Enables or disables every input and the edit toolbar buttons together: False at load, True
    ''' from Proceso_claveIns.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)

        cmbTip.Enabled = bolValor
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
        grdSel.Enabled = bolValor

        GuardarToolStripButton.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
        CortarToolStripButton.Enabled = bolValor
        SelecciónToolStripButton.Enabled = bolValor
        ImagenToolStripButton1.Enabled = bolValor

    End Sub

    Private Sub Proceso_claveIns()

        ' Fields are enabled before Leer_Ins fills them, and the selection grid is rebuilt after
        ' the vector is loaded.
        ActivarInactivar_campos(True)

        Leer_Ins()
        Exhibe_grid()
        Habilitar_Sel()

        cmbTip.Focus()

    End Sub

    Private Sub Leer_Ins()

        strClave = txtTip.Text + txtIns.Text
        ' strTablaIesp is cleared and is set again only if the stored record supplies column 44.
        strTablaIesp = ""

        Try

            ' Reset so that it becomes True only after a row has actually been read.
            bolExisteIns = False

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            ' The key is passed as a parameter; the reader runs from cmdIns, while dapIns gets its
            ' own command with the same parameter.
            cmdIns.Parameters.AddWithValue("@Cve", strClave)

            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand.Parameters.AddWithValue("@Cve", strClave)

            darIns = cmdIns.ExecuteReader

            If darIns.HasRows Then

                If darIns.Read Then

                    ' Each column is read in its own Try, so a null or mistyped value leaves that
                    ' control as it was and reading continues; only the purchase price falls back
                    ' to 0.
                    Try
                        txtDes.Text = darIns.GetString(1).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtUco.Text = darIns.GetString(2).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtUan.Text = darIns.GetString(3).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        decPco = darIns.GetDecimal(4)
                        txtPco.Text = Format(decPco, "#,###,##0.0000")
                    Catch ex As Exception
                        decPco = 0
                    End Try
                    Try
                        decPan = darIns.GetDecimal(5)
                        lblPan.Text = Format(decPan, "#,###,##0.0000")
                    Catch ex As Exception
                    End Try
                    Try
                        decFco = darIns.GetDecimal(6)
                        txtFco.Text = Format(decFco, "##0.0000")
                    Catch ex As Exception
                    End Try


                    Try
                        dtpFec.Text = darIns.GetDateTime(7).ToShortDateString
                    Catch ex As Exception
                    End Try
                    Try
                        ' Column 8 holds the cmbTip index as text, for example "2" selects the
                        ' third entry.
                        cmbTip.SelectedIndex = CInt(darIns.GetString(8).Trim)
                    Catch ex As Exception
                    End Try

                    Try
                        strIns = darIns.GetString(9).Trim
                        cmbIns.SelectedItem = strIns
                    Catch ex As Exception

                    End Try

                    ' Column 10 packs two keys: characters 1 to 14 are the provider key, and
                    ' characters 15 to 20 are the base item key.
                    Try
                        strTxtPrv = darIns.GetString(10)
                    Catch ex As Exception
                        strTxtPrv = ""
                    End Try
                    Try
                        strCvePrv = Mid(strTxtPrv, 1, 14).Trim
                    Catch ex As Exception
                        strCvePrv = ""
                    End Try
                    txtPrv.Text = strCvePrv

                    Try
                        strCveInsBas = Mid(strTxtPrv, 15, 6).Trim
                    Catch ex As Exception
                        strCveInsBas = ""
                    End Try
                    txtInsBas.Text = strCveInsBas

                    Try
                        txtUpc.Text = darIns.GetString(11).Trim
                    Catch ex As Exception
                    End Try

                    Try
                        txtGpo.Text = darIns.GetString(12).Trim
                        ' Loading the group, IVA and IESP codes also loads their descriptions
                        ' through the matching Leer routines.
                        Leer_Gpo()
                    Catch ex As Exception
                    End Try

                    Try
                        modVecSel = darIns.GetString(13).Trim
                        Exhibir_VecSel()
                    Catch ex As Exception
                    End Try

                    Try
                        txtIva.Text = darIns.GetString(14).Trim
                        Leer_Iva()
                    Catch ex As Exception
                    End Try

                    Try
                        txtIesp.Text = darIns.GetString(44).Trim
                        strTablaIesp = txtIesp.Text
                        Leer_Iesp()
                    Catch ex As Exception
                        txtIesp.Text = ""
                    End Try

                    bolExisteIns = True

                End If

            End If

        Catch ex As Exception
            ' Any failure opening or querying is shown as a message, and the Finally block then
            ' releases the command, adapter, reader and connection.
            MessageBox.Show(ex.Message.ToString)
        Finally

            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

        End Try

        ' For a new key the IVA code carried in strTablaIva, when chkTabla was checked, is placed
        ' in txtIva; it is empty otherwise.
        If bolExisteIns = False Then
            txtIva.Text = strTablaIva
        End If

    End Sub


End Class
End Namespace
