' Windows Forms screen that creates, edits and deletes one record of table OpeIns, keyed by a
' fixed type digit "2" followed by a five-digit code. Typing a full five-digit code, or picking
' one from a lookup form, runs Leer_Ins to load the row and enables the edit fields. Saving runs
' Proceso_grabar, which sends an UPDATE when a row was loaded, or an INSERT plus 100 seed rows
' each in OpeIfi and OpeCif for a new key. Deleting first checks OpeCdx, OpeMov and OpeStk for
' references. Most methods share form-level fields (strClave, strIns, bolExisteIns, modVecSel), so
' the order of calls decides which key and which SQL text each method sees.
Namespace NormeZa
Partial Public Class frmPdp_AltaInsMo
    ''' <summary>
    ''' One-field record for the random-access file written by Grabar_IntSel; the VBFixedString
    ''' attribute gives it a fixed two-character width, so Len(RegCarpeta) is a stable record
    ''' length.
    ''' </summary>
    Public Structure CARPETA
        <VBFixedString(2)> Public Linea As String
    End Structure
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each lookup has its own connection so that Leer_Gpo can run while Leer_Ins still holds an
    ''' open reader on cnnBDOpe.
    ''' </summary>
    Dim cnnBDOpe As New SqlClient.SqlConnection
    ''' <summary>
    ''' Opened once by mnuAsigIns_Click_1 and kept open while Existe_Ins probes many codes;
    ''' Existe_Ins never opens or closes it.
    ''' </summary>
    Dim cnnBDOpeIns As New SqlClient.SqlConnection
    Dim cnnBDOpeCdx As New SqlClient.SqlConnection
    Dim cnnBDOpeGpo As New SqlClient.SqlConnection
    Dim cnnBDOpeSel As New SqlClient.SqlConnection
    Dim cnnBDOpeIva As New SqlClient.SqlConnection
    Dim dapTip As New SqlClient.SqlDataAdapter
    Dim dasTip As New DataSet
    Dim cmdTip As New SqlClient.SqlCommand
    ''' <summary>
    ''' SQL text for the type lookup that fills davTip and cmbTip.
    ''' </summary>
    Dim strTip As String
    Dim davTip As New DataView
    Dim datTip As New DataTable
    Dim dapIns As New SqlClient.SqlDataAdapter
    Dim cmdIns As New SqlClient.SqlCommand
    ''' <summary>
    ''' Shared reader; Leer_Ins and Existe_Ins reassign it on every call and close it in their
    ''' Finally blocks.
    ''' </summary>
    Dim darIns As SqlClient.SqlDataReader
    Dim dasIns As New DataSet
    ''' <summary>
    ''' Holds several things in turn: SQL text, the bare five-digit code passed into Existe_Ins, and
    ''' the image file name read in Leer_Ins, so its value only has meaning right after the step
    ''' that set it.
    ''' </summary>
    Dim strIns As String
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim darCdx As SqlClient.SqlDataReader
    Dim dasCdx As New DataSet
    ''' <summary>
    ''' SQL text that Existe_Insumo runs; ValidaInsumo sets it before each call.
    ''' </summary>
    Dim strCdx As String
    Dim dapGpo As New SqlClient.SqlDataAdapter
    Dim cmdGpo As New SqlClient.SqlCommand
    Dim darGpo As SqlClient.SqlDataReader
    Dim dasGpo As New DataSet
    Dim strGpo As String
    Dim dapIva As New SqlClient.SqlDataAdapter
    Dim cmdIva As New SqlClient.SqlCommand
    Dim darIva As SqlClient.SqlDataReader
    Dim dasIva As New DataSet
    Dim strIva As String
    Dim dapSel As New SqlClient.SqlDataAdapter
    Dim cmdSel As New SqlClient.SqlCommand
    Dim darSel As SqlClient.SqlDataReader
    Dim dasSel As New DataSet
    Dim datSel As New DataTable
    Dim davSel As New DataView
    Dim strSel As String
    ''' <summary>
    ''' SQL text that Actualiza_datos or Actualiza_datos2 run; callers set it immediately before the
    ''' call.
    ''' </summary>
    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim imgImagen As Image
    Dim byteImagen As Byte
    ''' <summary>
    ''' Dual use: after Leer_Ins it says whether the key has a row in OpeIns, which picks UPDATE or
    ''' INSERT on save; after ValidaInsumo it says whether some related table references the key.
    ''' </summary>
    Dim bolExisteIns As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteIva As Boolean
    Dim intMensaje As Integer
    ''' <summary>
    ''' Holds the button the user chose in Exhibe_mensaje; Proceso_borrar compares it with vbYes.
    ''' </summary>
    Dim Respuesta As Object
    ''' <summary>
    ''' Set by Actualiza_datos when the statement fails, so Proceso_grabar can skip the follow-up
    ''' steps.
    ''' </summary>
    Dim bolError As Boolean
    Dim strTemporal As String
    ''' <summary>
    ''' Full key: type digit plus five-digit code, e.g. "2" + "00042" = "200042".
    ''' </summary>
    Dim strClave As String
    Dim strFechaG As String
    ''' <summary>
    ''' Slots 0 through 7 are filled by Msg_Error; Leer_Gpo and Leer_Iva use slots 6 and 7,
    ''' ValidaDesc uses slot 0.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim intI As Integer
    Dim intJ As Integer
    Dim strPF As String
    Dim strImg As String
    Dim strJ As String
    ''' <summary>
    ''' Cost price, analysis price and conversion factor, kept as decimals for the SQL text
    ''' alongside their formatted text boxes.
    ''' </summary>
    Dim decPco As Decimal
    Dim decPan As Decimal
    Dim decFco As Decimal
    ''' <summary>
    ''' Slot 0 stays empty; slots 1 to 10 are set by Asignar_Sel so a selection key such as 3 maps
    ''' straight to CheckBox3.
    ''' </summary>
    Dim ctrlSel(10) As CheckBox
    ''' <summary>
    ''' intMax and strMax must agree: intMax bounds the checkbox loops, strMax is the padded form
    ''' used as the upper limit in the grid query.
    ''' </summary>
    Dim intMax As Integer = 10
    Dim strMax As String = "010"
    Dim proProc As New Process
    Dim strInsA As String
    Dim intAut As Integer
    Dim intMaxOpc As Integer = 2
    ''' <summary>
    ''' Slot 0 stays empty; Carga_controles fills slots 1 and 2 for Autoriza_Opciones.
    ''' </summary>
    Dim ctrlMenu(2) As MenuItem
    Dim claRegSeg As New claseRegistraSeguridad
    ''' <summary>
    ''' Name of the random-access file and the two-character line Grabar_IntSel writes into it.
    ''' </summary>
    Dim strTip2 As String = "Tip.Dat"
    Dim RegCarpeta As CARPETA
    Dim strTipDat As String = "00"
    ''' <summary>
    ''' Takes the first two characters of the current directory, the drive part, so a current
    ''' directory of "C:\App" gives "C:\SierraDocs".
    ''' </summary>
    Dim strPathDocs As String = Mid(CurDir(), 1, 2) + "\SierraDocs"
    Dim intSel As Integer
    Dim strLinea As String
    Dim strCvePrv As String
    Dim strCveInsBas As String
    Dim strTxtPrv As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Start-up order matters: Msg_Error fills the messages before any lookup can show them, and
    ''' Asignar_Sel wires the checkboxes before Inicializar_camposTxt calls Exhibir_VecSel, which
    ''' reads ctrlSel. Carga_controles likewise fills ctrlMenu before Autoriza_Opciones uses it.
    ''' </summary>
    Private Sub frmCnt_AltaInsMp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Modificar la ruta automáticamente 10/ago/2009
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        ' On a 64-bit process architecture the 32-bit Program Files folder is used, otherwise the
        ' default one.
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If
        ' Clears any key left by an earlier lookup dialog so it is not picked up by mistake.
        modClaveIns = ""
        strIns = ""
        Msg_Error()
        Cargar_CmbTip()
        Asignar_Sel()
        Inicializar_camposTxt()
        Proceso_CargarLogos()
        Tool_tips()
        ' Edit fields stay locked until a complete code is entered in txtIns.
        ActivarInactivar_campos(False)
        txtTip.Text = "2"
        ' The type digit is fixed at 2 for this screen and copied to modTip as a number; the text
        ' box is locked so every key built from it starts with "2".
        modTip = Val(txtTip.Text)
        txtTip.Enabled = False
        Iniciar_CamposSinUso()
        Carga_controles()
        Autoriza_Opciones()
        Dim claResize As New claseResizeForm

        ' mGrd is pointed at grdSel before ResizeGrid runs, since that call takes no grid
        ' argument.
        claResize.ResizeForm(Me, mWidht, mHeight)

        mGrd = grdSel

        claResize.ResizeGrid()
        CenterToScreen()

        Dim claLogo As claseLogoSierra
        claLogo = New claseLogoSierra

        claLogo.clase_ExhibeLogo()

        ' A missing logo or icon is ignored and the form keeps its defaults.
        Try
            PicLogo.Image = claLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claLogo.clase_icon
        Catch ex As Exception
        End Try

        txtIns.Focus()
    End Sub

    Private Sub frmCnt_AltaConc_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Releases the image loaded by Exhibe_Imagen when the form closes.
        Dispose_Imagen()
    End Sub

    ''' <summary>
    ''' Returns False as soon as one of OpeCdx, OpeMov or OpeStk has a row for the key and leaves
    ''' bolExisteIns True, so the caller can tell a reference from a failed query (which leaves it
    ''' False). strCdx must be set before each Existe_Insumo call, because that method runs whatever
    ''' strCdx holds.
    ''' </summary>
    Private Function ValidaInsumo() As Boolean
        strClave = txtTip.Text + txtIns.Text
        'Validar relación con conceptos
        strCdx = "SELECT * FROM OpeCdx WHERE OpeCdx_Ins = " + PreparaStr(strClave)
        Existe_Insumo()
        If bolExisteIns Then
            Return False
        End If
        'Validar relación con documentos
        strCdx = "SELECT * FROM OpeMov WHERE OpeMov_Ins = " + PreparaStr(strClave)
        Existe_Insumo()
        If bolExisteIns Then
            Return False
        End If
        'Validar relación con existencias
        strCdx = "SELECT * FROM OpeStk WHERE OpeStk_Ins = " + PreparaStr(strClave)
        Existe_Insumo()
        If bolExisteIns Then
            Return False
        End If
        Return True
    End Function

    Private Sub txtIns_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIns.TextChanged
        ' Fires once the code reaches MaxLength, including when txtIns_KeyDown pads a short entry;
        ' the code box is then locked so the key cannot change while the record is edited.
        If Len(txtIns.Text) = txtIns.MaxLength Then
            Proceso_claveIns()
            txtIns.Enabled = False
            txtDes.Focus()
        End If
    End Sub

    Private Sub txtIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        ' Key codes 13 and 40 are Enter and Down Arrow.
        If e.KeyCode = 13 Or e.KeyCode = 40 Then
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
            Else
                ' Left-pads with zeros to five digits, e.g. "42" becomes "00042". Setting Text
                ' fires TextChanged, which loads the record.
                txtIns.Text = StrDup(5 - Len(txtIns.Text), "0") + txtIns.Text
            End If
        End If
    End Sub

    Private Sub txtIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIns.KeyPress
        ' Enter, Tab and Escape characters are swallowed here because KeyDown and KeyUp handle
        ' navigation. Digits and control characters such as Backspace pass, and anything else is
        ' dropped.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtDes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyUp
        ' Up Arrow (38) or Escape (27) abandons the current record and clears the form.
        If e.KeyCode = 38 Or e.KeyCode = 27 Then
            Proceso_cancelar()
            txtIns.Focus()
        End If
    End Sub

    Private Sub txtPco_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPco.KeyDown
        If e.KeyCode = 13 Or e.KeyCode = 40 Then
            ' Without a code there is nothing to price, so focus goes back to the code box.
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
            Else
                Try
                    ' Reformats the entry with four decimals, e.g. "1234.5" becomes "1,234.5000".
                    ' Text that cannot be parsed becomes zero.
                    txtPco.Text = Format(CDec(txtPco.Text), "#,###,##0.0000")
                    decPco = CDec(txtPco.Text)
                Catch ex As Exception
                    txtPco.Text = Format(0, "#,###,##0.0000")
                    decPco = 0
                End Try
            End If
        End If
    End Sub

    Private Sub txtFco_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFco.KeyDown
        If e.KeyCode = 13 Or e.KeyCode = 40 Then
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
            Else
                Try
                    ' The factor shows four decimals; on bad input the box shows 1 but decFco is
                    ' set to 0 until Definir_Importes parses it again on save.
                    txtFco.Text = Format(CDec(txtFco.Text), "##0.0000")
                    decFco = CDec(txtFco.Text)
                Catch ex As Exception
                    txtFco.Text = Format(1, "##0.0000")
                    decFco = 0
                End Try
                ' Recomputes the analysis price as soon as the factor is confirmed.
                Calcular_PrecioAnalisis()
            End If
        End If
    End Sub

    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTip.SelectedIndexChanged
        txtDes.Focus()
    End Sub

    Private Sub cmbIns_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIns.SelectedIndexChanged
        Exhibe_Imagen()
    End Sub

    Private Sub picIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picIns.Click
        ' Passes the picture and its file name through module variables to the enlarged-image
        ' dialog.
        modImagen = picIns.Image
        modstrImagen = cmbIns.Text
        Dim frmA As New frmPdp_MaxImg
        frmA.ShowDialog()
        frmA.Dispose()
    End Sub

    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        ' A full-length group code triggers the lookup, which also sets or clears the error mark
        ' on txtGpo.
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            Leer_Gpo()
            CheckBox1.Focus()
        End If
    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = 13 Or e.KeyCode = 40 Then
            ' Three digits move on, an empty box stays put, and anything shorter is zero-padded,
            ' e.g. "7" becomes "007". That assignment fires TextChanged and runs Leer_Gpo.
            If Len(txtGpo.Text) = 3 Then
                txtIva.Focus()
            ElseIf Len(txtGpo.Text) = 0 Then
                txtGpo.Focus()
            Else
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") + txtGpo.Text
            End If
        End If
    End Sub

    Private Sub txtGpo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp
        If e.KeyCode = 38 Or e.KeyCode = 27 Then
            cmbIns.Focus()
        End If
    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub cmbTip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTip.KeyDown
        If e.KeyCode = 13 Or e.KeyCode = 40 Then
            txtPco.Focus()
        End If
    End Sub

    Private Sub dtpFec_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpFec.KeyDown
        If e.KeyCode = 13 Or e.KeyCode = 40 Then
            txtPrv.Focus()
        End If
    End Sub

    Private Sub dtpFec_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpFec.KeyUp
        If e.KeyCode = 38 Or e.KeyCode = 27 Then
            txtFco.Focus()
        End If
    End Sub

    Private Sub cmbIns_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbIns.KeyUp
        If e.KeyCode = 38 Or e.KeyCode = 27 Then
            txtUpc.Focus()
        End If
    End Sub

    Private Sub grdSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSel.Click
        ' CurrentRowIndex is -1 when the grid has no current row.
        If grdSel.CurrentRowIndex <> -1 Then
            grdSel.Select(grdSel.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdSel_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSel.DoubleClick
        If grdSel.CurrentRowIndex <> -1 Then
            ' Uses the row's aCve as a checkbox index. "003" converts to 3, and keys above intMax
            ' have no checkbox, so they are ignored.
            strSel = davSel.Item(grdSel.CurrentRowIndex).Item("aCve").ToString.Trim
            If Val(strSel) <= intMax Then
                If ctrlSel(strSel).Checked Then
                    ctrlSel(strSel).Checked = False
                Else
                    ctrlSel(strSel).Checked = True
                End If
            End If
        End If
    End Sub

    Private Sub mnuConIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIns.Click
        ' modTipIns is 1 only while the lookup dialog is open and is reset to 0 afterwards.
        modTipIns = 1
        Dim frmA As New frmPdp_ConsultaInsumos
        frmA.ShowDialog()
        frmA.Dispose()
        modTipIns = 0
        If modClaveIns = "" Then
            txtIns.Focus()
        Else
            ' The lookup returns the full key including the type digit, so Mid drops the first
            ' character, e.g. "200042" gives "00042". A five-character code also fires
            ' TextChanged, which runs Proceso_claveIns before Leer_Ins reloads the same row.
            txtIns.Text = Mid(modClaveIns, 2)
            Leer_Ins()
            txtDes.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Finds the lowest unused code by probing 00001 up to 99999 in order over one connection kept
    ''' open for the whole loop.
    ''' </summary>
    Private Sub mnuAsigIns_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAsigIns.Click
        cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
        cnnBDOpeIns.Open()
        For intI = 1 To 99999
            ' Builds the five-digit code for the probe, e.g. 7 gives "00007". It is rebuilt every
            ' pass because Existe_Ins overwrites strIns with SQL text.
            strIns = StrDup(5 - Len(intI.ToString.Trim), "0") + intI.ToString.Trim
            Existe_Ins()
            If bolExisteIns = False Then
                ' Existe_Ins left strClave as type plus code, so characters 2 to 6 are the free
                ' code, e.g. "200007" gives "00007".
                txtIns.Text = Mid(strClave, 2, 5)
                txtDes.Focus()
                cnnBDOpeIns.Close()
                cnnBDOpeIns.Dispose()
                Exit Sub
            End If
        Next
        ' Reached only when every code from 00001 to 99999 already exists.
        MessageBox.Show("No hay espacio disponible", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        txtIns.Focus()
        cnnBDOpeIns.Close()
        cnnBDOpeIns.Dispose()
    End Sub

    Private Sub cmnuGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuGpo.Click
        Dim frmA As New frmPdp_ConsultaGrupos
        frmA.ShowDialog()
        frmA.Dispose()
        ' An empty modClaveGpo means the lookup closed without a choice.
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
            Leer_Gpo()
            txtGpo.Focus()
        End If
    End Sub

    Private Sub mnuAltGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltGpo.Click
        Dim frmA As New frmPdp_AltaGrupo
        frmA.ShowDialog()
        frmA.Dispose()
        txtGpo.Focus()
    End Sub

    Private Sub mnuAltSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltSel.Click
        Dim frmA As New frmPdp_AltaSel2
        frmA.ShowDialog()
        frmA.Dispose()
        ' After new selection options are added, the grid and the enabled checkboxes are both
        ' reloaded from vwSel.
        Exhibe_grid()
        Habilitar_Sel()
        txtGpo.Focus()
    End Sub

    Private Sub mnuConIva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIva.Click
        Dim frmA As New frmPdp_ConsultarIvas
        frmA.ShowDialog()
        frmA.Dispose()
        ' The IVA field is only filled and checked when the lookup returned a key.
        If modClaveIva <> "" Then
            txtIva.Text = modClaveIva
            Leer_Iva()
        End If
        txtIva.Focus()
    End Sub

    ''' <summary>
    ''' Analysis price = cost price / factor. For example, 1,200.0000 with factor 12 gives 100.0000.
    ''' An empty or zero factor is first forced to 1 so the division cannot fail, and a parse error
    ''' leaves the label as it was.
    ''' </summary>
    Private Sub Calcular_PrecioAnalisis()
        If Len(txtFco.Text) = 0 Or Val(txtFco.Text) = 0 Then
            txtFco.Text = "1"
            decFco = 1
        End If
        Try
            lblPan.Text = Format(CDec(txtPco.Text) / CDec(txtFco.Text), "#,###,##0.0000")
            decPan = CDec(lblPan.Text)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to its blank state. The selection string is reset to 100 zeros before the
    ''' checkboxes are redrawn from it, and the grid is rebound with Exhibe_grid2.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        'Datos generales del insumo
        txtIns.Text = ""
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
        picIns.Image = Nothing
        cmbIns.Text = Nothing
        ' New records default to today's date.
        dtpFec.Text = Today.Date.ToShortDateString()
        'Exhibir selección
        modVecSel = StrDup(100, "0")
        Exhibir_VecSel()
        'Eliminar información de los precders
        ErrorProv.SetError(txtDes, "")
        ErrorProv.SetError(txtUco, "")
        ErrorProv.SetError(txtUan, "")
        ErrorProv.SetError(cmbTip, "")
        ErrorProv.SetError(txtIva, "")
        Exhibe_grid2()
    End Sub

    ''' <summary>
    ''' Toggles every edit control and toolbar action together. txtIns is handled by the callers,
    ''' since it must work in the opposite way.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtDes.Enabled = bolValor
        txtPco.Enabled = bolValor
        txtUco.Enabled = bolValor
        txtUan.Enabled = bolValor
        txtFco.Enabled = bolValor
        txtPrv.Enabled = bolValor
        txtUpc.Enabled = bolValor
        txtGpo.Enabled = bolValor
        fraSel.Enabled = bolValor
        dtpFec.Enabled = bolValor
        cmbIns.Enabled = bolValor
        picIns.Enabled = bolValor
        grdSel.Enabled = bolValor

        GuardarToolStripButton.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
        CortarToolStripButton.Enabled = bolValor
        SelecciónSkusToolStripButton.Enabled = bolValor
        ImagenToolStripButton1.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' Runs when a full code is entered: it enables editing, loads the row if it exists, then
    ''' refreshes the selection grid and which checkboxes may be used.
    ''' </summary>
    Private Sub Proceso_claveIns()
        ActivarInactivar_campos(True)
        Leer_Ins()
        Exhibe_grid()
        Habilitar_Sel()
        cmbTip.Focus()
    End Sub

    ''' <summary>
    ''' Loads the row by column position (1 description, 2 and 3 units, 4 to 6 prices and factor, 7
    ''' date, 9 image, 10 provider block, 11 UPC, 12 group, 13 selection flags). Each column is read
    ''' in its own Try, so a NULL or mismatched type leaves that control unchanged. bolExisteIns
    ''' ends True only when a row was read.
    ''' </summary>
    Private Sub Leer_Ins()
        ' The key is rebuilt from the boxes so Leer_Ins works the same when called from a lookup.
        strClave = txtTip.Text + txtIns.Text
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " + PreparaStr(strClave)
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read Then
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
                        ' Column 9 is the image file name, matched against the names loaded into
                        ' cmbIns; strIns is reused to hold it.
                        strIns = darIns.GetString(9).Trim
                        cmbIns.SelectedItem = strIns
                    Catch ex As Exception
                    End Try
                    Try
                        ' Column 10 packs a 14-character provider code followed by a 6-character
                        ' base supply code.
                        strTxtPrv = darIns.GetString(10)
                    Catch ex As Exception
                        strTxtPrv = ""
                    End Try
                    Try
                        ' Characters 1 to 14 give the provider code, e.g. "PRV01" followed by nine
                        ' spaces and "000123" yields "PRV01". Mid returns an empty string when the
                        ' value is shorter.
                        strCvePrv = Mid(strTxtPrv, 1, 14).Trim
                    Catch ex As Exception
                        strCvePrv = ""
                    End Try
                    txtPrv.Text = strCvePrv
                    Try
                        ' Characters 15 to 20 give the base supply code, "000123" in the same
                        ' example.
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
                        ' Leer_Gpo uses its own connection, since the reader here still holds
                        ' cnnBDOpe.
                        Leer_Gpo()
                    Catch ex As Exception
                    End Try
                    Try
                        ' The stored flag string replaces modVecSel. Positions past its end read
                        ' as empty, which is not "1", so those checkboxes show unchecked.
                        modVecSel = darIns.GetString(13).Trim
                        Exhibir_VecSel()
                    Catch ex As Exception
                    End Try
                    bolExisteIns = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            ' The reader is Nothing when Open or ExecuteReader failed before it was assigned.
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Only tests whether the key exists. It expects strIns to hold the five-digit code on entry
    ''' and cnnBDOpeIns to be open already, and it leaves strClave as the full key for the caller.
    ''' </summary>
    Private Sub Existe_Ins()
        strClave = txtTip.Text + strIns
        Try
            bolExisteIns = False
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " + PreparaStr(strClave)
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpeIns)
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpeIns)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                bolExisteIns = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sets bolExisteIns True when the query in strCdx returns any row. The early Exit Sub still
    ''' runs the Finally block, so the reader and connection are closed either way.
    ''' </summary>
    Private Sub Existe_Insumo()
        'Esta función verifica insumos relacionados con información 
        'financiera.  Esto es en receptas, movimientos y existencias.
        strClave = txtTip.Text + txtIns.Text
        Try
            bolExisteIns = False
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            cmdCdx = New SqlClient.SqlCommand(strCdx, cnnBDOpeCdx)
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpeCdx)
            darCdx = cmdCdx.ExecuteReader
            If darCdx.HasRows Then
                bolExisteIns = True
                Exit Sub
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

    ''' <summary>
    ''' Shows the group name from column 1 and marks txtGpo with MsgErr(6) when no row is found or
    ''' the read fails.
    ''' </summary>
    Private Sub Leer_Gpo()
        lblGpo.Text = ""
        bolExisteGpo = False
        Try
            cnnBDOpeGpo.ConnectionString = modstrcnnBDOpe
            cnnBDOpeGpo.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " + PreparaStr(txtGpo.Text)
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDOpeGpo)
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpeGpo)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        lblGpo.Text = darGpo.GetString(1).Trim
                        bolExisteGpo = True
                    Catch ex As Exception
                        lblGpo.Text = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
            cnnBDOpeGpo.Close()
            cnnBDOpeGpo.Dispose()
        End Try
        If bolExisteGpo = False Then
            Beep()
            ErrorProv.SetError(txtGpo, MsgErr(6))
        Else
            ErrorProv.SetError(txtGpo, "")
        End If
    End Sub

    ''' <summary>
    ''' Shows the rate from column 1 with two decimals, e.g. 16 gives "16.00", and marks txtIva with
    ''' MsgErr(7) when the key has no row.
    ''' </summary>
    Private Sub Leer_Iva()
        lblIva.Text = ""
        bolExisteIva = False
        Try
            cnnBDOpeIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIva.Open()
            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " + PreparaStr(txtIva.Text)
            cmdIva = New SqlClient.SqlCommand(strIva, cnnBDOpeIva)
            dapIva.SelectCommand = New SqlClient.SqlCommand(strIva, cnnBDOpeIva)
            darIva = cmdIva.ExecuteReader
            If darIva.HasRows Then
                If darIva.Read Then
                    Try
                        lblIva.Text = Format(darIva.GetDecimal(1), "##0.00")
                        bolExisteIva = True
                    Catch ex As Exception
                        lblIva.Text = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIva.Dispose()
            dapIva.Dispose()
            darIva.Close()
            cnnBDOpeIva.Close()
            cnnBDOpeIva.Dispose()
        End Try
        If bolExisteIva = False Then
            Beep()
            ErrorProv.SetError(txtIva, MsgErr(7))
        Else
            ErrorProv.SetError(txtIva, "")
        End If
    End Sub

    ''' <summary>
    ''' Save sequence: build the key and an eight-digit yyyyMMdd date, refresh the amounts, stop if
    ''' validation fails, pack the checkboxes and the provider block, then UPDATE or INSERT
    ''' depending on bolExisteIns. The form is cleared afterwards whatever the outcome.
    ''' </summary>
    Private Sub Proceso_grabar()
        strClave = txtTip.Text + txtIns.Text
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        Definir_Importes()
        If ValidaDesc() = False Then
            txtDes.Focus()
            Exit Sub
        End If
        Asignar_VecSel()
        ' Pads the group code to three digits, e.g. "7" gives "007".
        txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") + txtGpo.Text.Trim
        ' An exchange-rate value of zero is stored as 1.
        If modTca = 0 Then modTca = 1
        ' Rebuilds strTxtPrv from txtPrv and txtInsBas before it goes into either statement.
        Asignar_CampoInsBas()
        Try
            If bolExisteIns = True Then
                ' Every value goes through PreparaStr or PreparaStr2, so blank text is written as
                ' NULL and quotes are doubled. Decimal and numeric values are converted to text by
                ' that call.
                strIns = "UPDATE OpeIns SET OpeIns_Des = " + PreparaStr(txtDes.Text.Trim) + _
                    " ,OpeIns_Uco = " + PreparaStr(txtUco.Text.Trim) + _
                " ,OpeIns_Uan = " + PreparaStr(txtUan.Text.Trim) + _
                " ,OpeIns_Pco = " + PreparaStr(decPco) + _
                " ,OpeIns_Pan = " + PreparaStr(decPan) + _
                " ,OpeIns_Fco = " + PreparaStr(decFco) + _
                " ,OpeIns_Fec = " + PreparaStr(strFechaG) + _
                " ,OpeIns_Img = " + PreparaStr(cmbIns.Text.Trim) + _
                " ,OpeIns_Prv = " + PreparaStr2(strTxtPrv) + _
                " ,OpeIns_Upc = " + PreparaStr(txtUpc.Text.Trim) + _
                " ,OpeIns_Gpo = " + PreparaStr(txtGpo.Text.Trim) + _
                " ,OpeIns_Sel = " + PreparaStr(modVecSel) + _
                " ,OpeIns_Tca = " + PreparaStr(modTca) + _
                " WHERE OpeIns_Cve = " + PreparaStr(strClave)
                dapIns.UpdateCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()
                ' A failed statement skips the audit entry; Exit Try still runs the Finally block.
                If bolError Then Exit Try
                ' strTipo and strActividad feed Registra_seguridad; "M" marks a change.
                strTipo = "M"
                strActividad = "Modificación: Insumo mano de obra, " + strClave + ", " + txtDes.Text.Trim
                Registra_seguridad()
                Beep()
            Else
                ' Marked as existing before the insert, so a later save in the same session would
                ' issue an UPDATE.
                bolExisteIns = True
                byteImagen = CByte(0)
                ' Positional INSERT: the values must stay in the table's column order. New rows
                ' start with zeros, blanks, two 100-zero flag strings and the units of measure
                ' repeated.
                strIns = "INSERT INTO OpeIns VALUES (" + _
                    PreparaStr(strClave) + "," + _
                    PreparaStr(txtDes.Text.Trim) + "," + _
                    PreparaStr(txtUco.Text.Trim) + "," + _
                    PreparaStr(txtUan.Text.Trim) + "," + _
                    PreparaStr(decPco) + "," + _
                    PreparaStr(decPan) + "," + _
                    PreparaStr(decFco) + "," + _
                    PreparaStr(strFechaG) + "," + _
                    PreparaStr("0") + "," + _
                    PreparaStr(cmbIns.Text) + "," + _
                    PreparaStr2(strTxtPrv) + "," + _
                    PreparaStr(txtUpc.Text) + "," + _
                    PreparaStr(txtGpo.Text) + "," + _
                     PreparaStr(modVecSel) + "," + _
                        PreparaStr(0) + "," + _
                        PreparaStr(0) + "," + _
                        PreparaStr(0) + "," + _
                        PreparaStr(0) + "," + _
                        PreparaStr(0) + "," + _
                        PreparaStr(0) + "," + _
                        PreparaStr(0) + "," + _
                        PreparaStr(0) + "," + _
                        PreparaStr(0) + "," + _
                        PreparaStr(0) + "," + _
                        PreparaStr(0) + "," + _
                        PreparaStr(0) + "," + _
                        PreparaStr(0) + "," + _
                        PreparaStr(0) + "," + _
                        PreparaStr(0) + "," + _
                        PreparaStr("") + "," + _
                        PreparaStr(0) + "," + _
                        PreparaStr(0) + "," + _
                        PreparaStr(0) + "," + _
                        PreparaStr(0) + "," + _
                        PreparaStr(0) + "," + _
                        PreparaStr(0) + "," + _
                        PreparaStr(modTca) + "," + _
                        PreparaStr(1) + "," + _
                        PreparaStr(txtUco.Text.Trim) + "," + _
                        PreparaStr(StrDup(100, "0")) + "," + _
                        PreparaStr(StrDup(100, "0")) + "," + _
                        PreparaStr("") + "," + _
                        PreparaStr("") + "," + _
                        PreparaStr("") + "," + _
                        PreparaStr("") + "," + _
                        PreparaStr(0) + "," + _
                        PreparaStr(0) + "," + _
                        PreparaStr(0) + "," + _
                        PreparaStr("") + "," + _
                        PreparaStr("") + "," + _
                        PreparaStr("") + "," + _
                        PreparaStr("") + "," + _
                        PreparaStr("") + ")"
                dapIns.InsertCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()
                If bolError Then Exit Try
                ' Opens cnnBDOpe once for the 200 seed inserts; Actualiza_datos2 relies on it
                ' already being open.
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()
                For intJ = 1 To 100
                    ' strJ runs "001" to "100". Each row key is strJ followed by the full key,
                    ' e.g. "001" + "200042" gives "001200042".
                    strJ = StrDup(3 - Len(intJ.ToString), "0") + intJ.ToString
                    Grabar_Ifi()
                    Grabar_Cif()
                Next
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
                ' "A" marks a new record in the audit entry.
                strTipo = "A"
                strActividad = "Alta: Insumo mano de obra, " + strClave + ", " + txtDes.Text.Trim
                Registra_seguridad()
                Beep()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
        End Try
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtIns.Enabled = True
        txtIns.Focus()
    End Sub

    ''' <summary>
    ''' Parses the three amounts, using 0 for any that cannot be parsed, then recomputes the
    ''' analysis price so lblPan matches cost divided by factor.
    ''' </summary>
    Private Sub Definir_Importes()
        Try
            decPco = CDec(txtPco.Text)
        Catch ex As Exception
            decPco = 0
        End Try
        Try
            decPan = CDec(lblPan.Text)
        Catch ex As Exception
            decPan = 0
        End Try
        Try
            decFco = CDec(txtFco.Text)
        Catch ex As Exception
            decFco = 0
        End Try
        Calcular_PrecioAnalisis()
    End Sub

    ''' <summary>
    ''' Drops unsaved edits and returns to code entry.
    ''' </summary>
    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtIns.Enabled = True
        txtIns.Focus()
    End Sub

    ''' <summary>
    ''' After confirmation, deletes the OpeIns row, then its OpeIfi and OpeCif seed rows, each
    ''' through Actualiza_datos with its own connection. It uses the strClave that ValidaInsumo set
    ''' just before.
    ''' </summary>
    Private Sub Proceso_borrar()
        intMensaje = 1
        Exhibe_mensaje()
        If Respuesta = vbYes Then
            Try
                strIns = "DELETE OpeIns WHERE OpeIns_Cve = " + PreparaStr(strClave)
                dapIns.DeleteCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()
                'Borrar información en el documento inicial
                strIns = "DELETE OpeIfi WHERE OpeIfi_Ins = " + PreparaStr(strClave)
                dapIns.DeleteCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()
                'Borrar información en el centro de costo
                strIns = "DELETE OpeCif WHERE OpeCif_Ins = " + PreparaStr(strClave)
                dapIns.DeleteCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()
                ' "B" marks a deletion in the audit entry.
                strTipo = "B"
                strActividad = "Baja: Insumo mano de obra, " + strClave + ", " + txtDes.Text.Trim
                Registra_seguridad()
                Beep()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            Finally
                dapIns.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs strDatos on a freshly opened cnnBDOpe and closes it again. bolError reports failure to
    ''' the caller, which also sees a message box.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            bolError = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolError = True
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos on a connection the caller must already have opened, and leaves it open for
    ''' the next statement.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Binds the grid to vwSel rows whose aCve is at most strMax. The comparison is on padded text,
    ''' so "005" &lt;= "010" holds.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()
            ' strMax is "010", so only selection keys with a checkbox are listed.
            strSel = "SELECT * FROM vwSel WHERE aCve <= " + PreparaStr(strMax)
            dapSel.SelectCommand = New SqlClient.SqlCommand(strSel, cnnBDOpeSel)
            dasSel = New DataSet
            dapSel.Fill(dasSel, "grdSel")
            datSel = dasSel.Tables.Item("grdSel")
            If dasSel Is Nothing Then
                Exit Sub
            Else
                davSel = New DataView
                davSel = dasSel.Tables.Item("grdSel").DefaultView
                grdSel.DataSource = (davSel)
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSel.Dispose()
            dasSel.Dispose()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same binding as Exhibe_grid but limited to aCve "0000", which is used when the form is
    ''' cleared.
    ''' </summary>
    Private Sub Exhibe_grid2()
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()
            strSel = "SELECT * FROM vwSel WHERE aCve = " + PreparaStr("0000")
            dapSel.SelectCommand = New SqlClient.SqlCommand(strSel, cnnBDOpeSel)
            dasSel = New DataSet
            dapSel.Fill(dasSel, "grdSel")
            datSel = dasSel.Tables.Item("grdSel")
            If dasSel Is Nothing Then
                Exit Sub
            Else
                davSel = New DataView
                davSel = dasSel.Tables.Item("grdSel").DefaultView
                grdSel.DataSource = (davSel)
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSel.Dispose()
            dasSel.Dispose()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills cmbIns with the .jpg file names in modPathInsumos. Dir called with a pattern returns
    ''' the first match, each argument-less Dir call returns the next one, and an empty string ends
    ''' the list.
    ''' </summary>
    Private Sub Proceso_CargarLogos()
        cmbIns.Items.Clear()
        Try
            strImg = modPathInsumos + "\*.jpg"
            strImg = Dir(strImg, FileAttribute.Normal)

            'Cargar las imágenes en el combo
            If Len(strImg) Then
                'si hay archivos en el path
                cmbIns.Items.Add(strImg)
                Do
                    strImg = Dir()
                    If strImg = "" Then
                        Exit Do
                    Else
                        cmbIns.Items.Add(strImg)
                    End If
                Loop Until strImg = ""
            End If
            cmbIns.Text = ""
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Hides controls this screen does not use; their values are still read and saved as they
    ''' stand.
    ''' </summary>
    Private Sub Iniciar_CamposSinUso()
        Label14.Visible = False
        cmbTip.Visible = False
        Label12.Visible = False
        txtPrv.Visible = False
        Label13.Visible = False
        txtUpc.Visible = False
        Label16.Visible = False
        Label18.Visible = False
        txtIva.Visible = False
        Label15.Visible = False
        lblIva.Visible = False
    End Sub

    ''' <summary>
    ''' Fills the message slots that ErrorProv shows next to invalid fields.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
        MsgErr(3) = "Solo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe el grupo"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    ''' <summary>
    ''' Description, cost unit and analysis unit must each be filled and must not start with a
    ''' space. The first failure marks its control and returns False, so later fields are not
    ''' checked yet.
    ''' </summary>
    Private Function ValidaDesc() As Boolean
        'Validar el contenido del texto de descripción
        'Que no contenga comillas, que no esté vacío
        'Que está lleno
        If txtDes.Text = "" Or Len(txtDes.Text) = 0 Or Mid(txtDes.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDes, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtDes, "")
        End If
        If txtDes.Text = "" Or Len(txtUco.Text) = 0 Or Mid(txtUco.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtUco, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtUco, "")
        End If
        If txtDes.Text = "" Or Len(txtUan.Text) = 0 Or Mid(txtUan.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtUan, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtUan, "")
        End If
        Return True
    End Function

    ''' <summary>
    ''' First disables all ten checkboxes, then enables one for each vwSel key up to intMax, so only
    ''' options that exist can be ticked.
    ''' </summary>
    Private Sub Habilitar_Sel()
        Inhabilitar_Sel()
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()
            strSel = "SELECT * FROM vwSel"
            cmdSel = New SqlClient.SqlCommand(strSel, cnnBDOpeSel)
            dapSel.SelectCommand = New SqlClient.SqlCommand(strSel, cnnBDOpeSel)
            darSel = cmdSel.ExecuteReader
            If darSel.HasRows Then
                While darSel.Read
                    strSel = darSel.GetString(0)
                    If Val(strSel) <= intMax Then
                        ctrlSel(strSel).Enabled = True
                    End If
                End While
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdSel.Dispose()
            dapSel.Dispose()
            darSel.Close()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads vwTipos into davTip and then fills cmbTip from it. Carga_CmbTip is called after the
    ''' Finally block, so it still runs when the query failed.
    ''' </summary>
    Private Sub Cargar_CmbTip()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strTip = "SELECT * FROM vwTipos "
            dapTip.SelectCommand = New SqlClient.SqlCommand(strTip, cnnBDOpe)
            dasTip = New DataSet
            dapTip.Fill(dasTip, "tblTip")
            datTip = dasTip.Tables.Item("tblTip")
            If dasTip Is Nothing Then
                Exit Sub
            Else
                davTip = New DataView
                davTip = dasTip.Tables.Item("tblTip").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTip.Dispose()
            dasTip.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        Carga_CmbTip()
    End Sub

    ''' <summary>
    ''' Adds the "ades" column of each row. A row that cannot be read is skipped.
    ''' </summary>
    Private Sub Carga_CmbTip()
        cmbTip.Items.Clear()
        'Separar tipo de registros
        For intI = 0 To davTip.Count - 1
            Try
                dr1 = dasTip.Tables.Item("tblTip").Rows.Item(intI)
                cmbTip.Items.Add(dr1("ades"))
            Catch ex As Exception
            End Try
        Next
    End Sub

    Private Sub Inhabilitar_Sel()
        For intI = 1 To intMax
            ctrlSel(intI).Enabled = False
        Next
    End Sub

    ''' <summary>
    ''' Character i of modVecSel drives checkbox i, e.g. "1010000000" checks boxes 1 and 3.
    ''' </summary>
    Private Sub Exhibir_VecSel()
        For intI = 1 To intMax
            If Mid(modVecSel, intI, 1) = "1" Then
                ctrlSel(intI).Checked = True
            Else
                ctrlSel(intI).Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes the ten checkbox states back into positions 1 to 10 of modVecSel in place. Positions
    ''' 11 to 100 keep their previous values, and the string must already be at least ten characters
    ''' long.
    ''' </summary>
    Private Sub Asignar_VecSel()
        For intI = 1 To intMax
            If ctrlSel(intI).Checked = True Then
                Mid(modVecSel, intI, 1) = "1"
            Else
                Mid(modVecSel, intI, 1) = "0"
            End If
        Next
    End Sub

    ''' <summary>
    ''' The previous image is disposed first, since Image.FromFile keeps its file locked. A missing
    ''' or unreadable file is ignored and the box stays hidden.
    ''' </summary>
    Private Sub Exhibe_Imagen()
        Try
            If IsNothing(imgImagen) = False Then
                picIns.Hide()
                imgImagen.Dispose()
            End If
            imgImagen = System.Drawing.Image.FromFile(modPathInsumos & IO.Path.DirectorySeparatorChar & cmbIns.SelectedItem)
            picIns.Image = imgImagen
            picIns.Show()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Dispose_Imagen()
        Try
            If IsNothing(imgImagen) = False Then
                picIns.Hide()
                imgImagen.Dispose()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Maps ctrlSel indices 1 to 10 to the designer checkboxes so the other methods can loop over
    ''' them.
    ''' </summary>
    Private Sub Asignar_Sel()
        ctrlSel(1) = CheckBox1
        ctrlSel(2) = CheckBox2
        ctrlSel(3) = CheckBox3
        ctrlSel(4) = CheckBox4
        ctrlSel(5) = CheckBox5
        ctrlSel(6) = CheckBox6
        ctrlSel(7) = CheckBox7
        ctrlSel(8) = CheckBox8
        ctrlSel(9) = CheckBox9
        ctrlSel(10) = CheckBox10
    End Sub

    ''' <summary>
    ''' A blank value becomes the literal NULL. Otherwise quotes are doubled, the value is trimmed
    ''' and wrapped in quotes, e.g. "ab'c " gives 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" + strValor.Trim + "'"
    End Function

    ''' <summary>
    ''' Same as PreparaStr but without trimming, so the fixed-width provider block keeps its
    ''' padding. A block made only of spaces still becomes NULL.
    ''' </summary>
    Private Function PreparaStr2(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" + strValor + "'"
    End Function

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdSel, "Doble click en registro para seleccionar" + Chr(13) + "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Case 1 asks for confirmation and stores the answer in Respuesta; case 2 only warns.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

    ''' <summary>
    ''' Inserts one zeroed OpeIfi row for period strJ. It depends on strJ and strClave being set by
    ''' the loop in Proceso_grabar and on cnnBDOpe being open.
    ''' </summary>
    Private Sub Grabar_Ifi()
        'Grabar documento inicial
        Try
            strIns = "INSERT INTO OpeIfi VALUES (" + _
            PreparaStr(strJ + strClave) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(strJ) + "," + _
            PreparaStr(strClave) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + ")"
            dapIns.InsertCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            strDatos = strIns
            Actualiza_datos2()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts the matching zeroed OpeCif row under the same key scheme and preconditions as
    ''' Grabar_Ifi.
    ''' </summary>
    Private Sub Grabar_Cif()
        Try
            strIns = "INSERT INTO OpeCif VALUES (" + _
            PreparaStr(strJ + strClave) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(0) + "," + _
            PreparaStr(strJ) + "," + _
            PreparaStr(strClave) + ")"
            dapIns.InsertCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            strDatos = strIns
            Actualiza_datos2()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The menu order here must match the cases in Autoriza_Opciones.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuAltSel
        ctrlMenu(2) = mnuAltGpo
    End Sub

    ''' <summary>
    ''' Enables each menu from a flag in modOpciones: menu 1 uses position 5 and menu 2 uses
    ''' position 4. Autoriza_opcion reads intJ as the menu index, so it only works from inside this
    ''' loop.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1 'Asignar selección
                    intAut = 5
                    Autoriza_opcion()
                Case 2 'Alta de grupos
                    intAut = 4
                    Autoriza_opcion()
            End Select
        Next
    End Sub

    Private Sub Autoriza_opcion()
        ' A "1" at that position enables the menu; any other character, or a string that is too
        ' short, disables it.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Changes the process's current directory to strPathDocs, then writes strTipDat as record 1 of
    ''' the random-access file, with the record length taken from CARPETA.
    ''' </summary>
    Private Sub Grabar_IntSel()
        ChDir(strPathDocs)
        FileOpen(1, strTip2, OpenMode.Random, , , Len(RegCarpeta))
        RegCarpeta.Linea = strTipDat
        FilePut(1, RegCarpeta, 1)
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Builds the 20-character provider block: the provider code is space-padded to 14, and the
    ''' base code is kept only when it is exactly 6 characters, otherwise it becomes 6 spaces. For
    ''' example, "PRV01" and "000123" give "PRV01" plus nine spaces plus "000123".
    ''' </summary>
    Private Sub Asignar_CampoInsBas()
        'Modificar el campo de insumo base, clave de proveedor
        Try
            strCvePrv = txtPrv.Text.Trim
        Catch ex As Exception
            strCvePrv = ""
        End Try
        Try
            ' A provider code longer than 14 makes the StrDup count negative; the Catch then
            ' replaces the whole code with 14 spaces.
            strCvePrv = strCvePrv + StrDup(14 - Len(strCvePrv), " ")
        Catch ex As Exception
            strCvePrv = StrDup(14, " ")
        End Try
        Try
            strCveInsBas = txtInsBas.Text.Trim
        Catch ex As Exception
            strCveInsBas = ""
        End Try
        If strCveInsBas = "" Then
            strCveInsBas = StrDup(6, " ")
        ElseIf Len(strCveInsBas) <> 6 Then
            strCveInsBas = StrDup(6, " ")
        End If
        strTxtPrv = strCvePrv + strCveInsBas
    End Sub

    Private Sub ConsulotarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsulotarToolStripButton.Click
        ' Same lookup flow as mnuConIns_Click, with any exception swallowed.
        Try
            modTipIns = 1
            Dim frmA As New frmPdp_ConsultaInsumos
            frmA.ShowDialog()
            frmA.Dispose()
            modTipIns = 0
            If modClaveIns = "" Then
                txtIns.Focus()
            Else
                txtIns.Text = Mid(modClaveIns, 2)
                Leer_Ins()
                txtDes.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        ' Shows a wait cursor during the save. Errors that escape Proceso_grabar are swallowed so
        ' the cursor is always restored.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            Proceso_grabar()
        Catch ex As Exception
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Try
            Proceso_cancelar()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' ValidaInsumo returning False with bolExisteIns True means the key is referenced, so deletion
    ''' is refused. Only an unreferenced key reaches Proceso_borrar, and both paths except the
    ''' refusal end with a cleared form.
    ''' </summary>
    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        'Validar los movimientos realizados con el insumo 26/dic/2007
        'Evitar que elimine un registro que ha tenido movimiento 
        If ValidaInsumo() = False Then
            If bolExisteIns Then
                Beep()
                MessageBox.Show("No se permite la baja de este insumo " + vbCr + strClave + "  " + txtDes.Text.Trim + vbCr + _
                                "Ya que forma parte de una receta, documento, o grupo. ", _
                         "Baja no permitida...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Else
            Try
                Proceso_borrar()
            Catch ex As Exception
            End Try
        End If
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtIns.Enabled = True
        txtIns.Focus()
    End Sub

    Private Sub SelecciónSkusToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelecciónSkusToolStripButton.Click
        ' The full key and description go to the assignment dialog through module variables.
        ' Afterwards the grid and checkboxes are redrawn from whatever modVecSel then holds.
        modIns = txtTip.Text + txtIns.Text
        modDes = txtDes.Text
        Dim frmA As New frmPdp_AsignarSel
        frmA.ShowDialog()
        frmA.Dispose()
        Exhibe_grid()
        Exhibir_VecSel()
        txtDes.Focus()
    End Sub

    Private Sub ImagenToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImagenToolStripButton1.Click
        ' Clears the chosen image; saving then stores an empty name, which PreparaStr writes as
        ' NULL.
        cmbIns.Text = Nothing
        picIns.Image = Nothing
    End Sub
End Class
End Namespace
