' Loads a single parameter row from the operational database into shared Module1 fields, shows it
' on the form, and writes the edited values back with an UPDATE when Save is clicked. Many options
' are stored as one character each in the positional string Module1.modVecFac: Exhibe_parametros
' reads fixed positions with Mid, and Grabar_parametros writes the same positions after padding
' the string to 112 characters. The helpers Leer_Almacen, Leer_Iva and Leer_Rec each open the
' shared operational connection, run a parameterized SELECT, fill a label and then close and
' dispose the connection. On load the form also tests the accounting database and sets the
' module's connection status. Leer_Parametros must run first, because the display and the
' connection status both read the module fields it sets.
Namespace NormeZa
Public Class frmPdp_ManParametros
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Shared by Leer_Parametros, Actualiza_datos and the lookup helpers; each of them sets
    ''' ConnectionString again before opening, because the previous user closed and disposed this
    ''' same object.
    ''' </summary>
    Dim cnnBDOpe As New SqlClient.SqlConnection     'Base operativa
    Dim cnnBDCnt As New SqlClient.SqlConnection     'Base contable
    ''' <summary>
    ''' A separate connection object used only by Leer_Ins, so that lookup does not touch cnnBDOpe.
    ''' </summary>
    Dim cnnBDOpeIns As New SqlClient.SqlConnection  'Base operativa
    'Declarar dataadapters.
    Dim dapOpe As New SqlClient.SqlDataAdapter
    Dim darOpe As SqlClient.SqlDataReader
    Dim cmdOpe As New SqlClient.SqlCommand

    Dim dapCnt As New SqlClient.SqlDataAdapter
    Dim darCnt As SqlClient.SqlDataReader
    Dim cmdCnt As New SqlClient.SqlCommand

    Dim dapAlm As New SqlClient.SqlDataAdapter
    Dim cmdAlm As New SqlClient.SqlCommand
    Dim darAlm As SqlClient.SqlDataReader
    Dim dasAlm As New DataSet
    Dim strAlm As String

    Dim cmdIva As New SqlClient.SqlCommand
    Dim darIva As SqlClient.SqlDataReader
    Dim dasIva As New DataSet
    Dim dapIva As New SqlClient.SqlDataAdapter
    Dim strIva As String

    Dim dapIns As New SqlClient.SqlDataAdapter
    Dim cmdIns As New SqlClient.SqlCommand
    Dim darIns As SqlClient.SqlDataReader
    Dim dasIns As New DataSet
    Dim strIns As String

    Dim dapRec As New SqlClient.SqlDataAdapter
    Dim cmdRec As New SqlClient.SqlCommand
    Dim darRec As SqlClient.SqlDataReader
    Dim dasRec As New DataSet
    Dim strRec As String

    Dim dapTipPol As New SqlClient.SqlDataAdapter
    Dim cmdTipPol As New SqlClient.SqlCommand
    Dim darTipPol As SqlClient.SqlDataReader
    Dim dasTipPol As New DataSet
    Dim strTipPol As String

    Dim strPrm As String
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim strDatos As String
    Dim intColor As Integer
    Dim intFor As Integer
    Dim strTip As String
    Dim strVecRep As String
    Dim strVecSup As String
    Dim decIva As Decimal
    Dim strCon As String
    Dim strDep As String
    Dim strDes As String
    Dim strAlmacen As String
    Dim strClaveIns As String
    Dim decUsoher As Decimal
    Dim decInd As Decimal
    ''' <summary>
    ''' Key of the single OpePrm row that is both read and updated, passed through ValorParametro.
    ''' </summary>
    Dim strClave As String = "0001"
    ''' <summary>
    ''' Key of the CntPrm row read by Leer_ParametrosCnt to get the month audit string.
    ''' </summary>
    Dim strClaveCnt As String = "0001"
    Dim bolExisteRegistro As Boolean
    Dim bolExisteAlm As Boolean
    Dim bolExisteIva As Boolean
    Dim bolExisteTipPol As Boolean
    Dim bolExisteIns As Boolean
    Dim bolExisteRec As Boolean
    Dim intI As Integer
    Dim intJ As Integer
    Dim strLbl As String
    Dim staCnx As String
    Dim strClaveRec As String
    Dim strMsg As String
    Dim strArchivo As String
    Dim strPF As String
    ''' <summary>
    ''' Copy of modVecFac as read at load; the Save handler compares its position 10 with the saved
    ''' value to log a change of the accounting-link flag.
    ''' </summary>
    Private strVecSeg As String
    ''' <summary>
    ''' Joined with strPF and strDirRep in Valida_Formato to build the folder that holds the report
    ''' templates.
    ''' </summary>
    Private strDirSie As String = "\Sistemas SIERRA"
    Private strDirRep As String = "\Programación de Producción\Reps"

#Region "Inicio"
    Private Sub frmPdp_Parametros_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'PARA WindowsXP (x86), echar un vistazo a la variable de entorno PROCESSOR_ARCHITECTURE. 
        ' Si su valor es "x86", el sistema operativo es de 32 bits. 
        ' Si el valor es "AMD64", el sistema operativo es de 64 bits.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        ' strPF holds the Program Files folder used later by Valida_Formato; when the architecture
        ' is reported as AMD64, the x86 Program Files folder is used instead.
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        ' Order matters: Exhibe_parametros and Conexion_a_Contabilidad both read module fields
        ' that Leer_Parametros fills.
        intColor = 0
        Leer_Parametros()
        Exhibe_parametros()
        Conexion_a_Contabilidad()

        ' Forces the recipe type to "5" and locks it, overriding the first character of modComent
        ' that Exhibe_parametros displayed, so a saved modComent always starts with "5".
        txtTipRec.Text = "5"
        txtTipRec.Enabled = False

        Dim claLogo As claseLogoSierra
        Dim clase As New claseResizeForm
        clase.ResizeForm(Me, Module1.mWidht, Module1.mHeight)
        CenterToScreen()

        claLogo = New claseLogoSierra
        claLogo.clase_ExhibeLogo()
        ' A missing logo or icon is ignored, so the form still opens.
        Try
            PicLogo.Image = claLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claLogo.clase_icon
        Catch ex As Exception
        End Try
        txtAlmVta.Focus()

    End Sub
#End Region

#Region "Validaciones"
    Private Sub txtForPdp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtForPdp.TextChanged
        ' Validation runs only once the box is full. The KeyDown padding below changes Text, which
        ' raises this event again.
        If Len(txtForPdp.Text) = txtForPdp.MaxLength Then
            intFor = 1
            If Valida_Formato() Then
                txtAlmVta.Focus()
            Else
                txtForPdp.Focus()
            End If
        End If
    End Sub

    Private Sub txtForPdp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForPdp.KeyDown
        ' Left-pads the code with zeros to three characters, for example "7" becomes "007"; an
        ' empty box becomes "000".
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtForPdp.Text) <> 0 Then
                txtForPdp.Text = StrDup(3 - Len(txtForPdp.Text), "0") & txtForPdp.Text
            Else
                txtForPdp.Text = "000"
            End If
        End If
    End Sub

    Private Sub txtForPdp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtForPdp.KeyPress
        ' Enter, Tab and Esc are swallowed here, because navigation is handled in KeyDown and
        ' KeyUp. Digits and control keys such as Backspace pass, and every other character is
        ' blocked.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            'Dejarlo pasar
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtForPdp_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForPdp.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtRec.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Once the recipe box is full, the lookup key is the type followed by the recipe, for example
    ''' "5" and "00012" give "500012". Focus stays on the box while the recipe is not found.
    ''' </summary>
    Private Sub txtRec_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRec.TextChanged
        If Len(txtRec.Text) = txtRec.MaxLength Then
            strClaveRec = txtTipRec.Text & txtRec.Text
            Leer_Rec()
            If bolExisteRec = False Then
                ErrorProv.SetError(txtRec, "No existe la receta")
                Beep()
                txtRec.Focus()
            Else
                ErrorProv.SetError(txtRec, "")
                txtForPdp.Focus()
            End If
        End If
    End Sub

    Private Sub txtRec_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRec.KeyDown
        ' Left-pads to five digits, for example "12" becomes "00012", which fills the box and
        ' triggers the lookup in TextChanged. An empty box is left as it is.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtRec.Text) = 0 Then
                txtRec.Focus()
            Else
                txtRec.Text = StrDup(5 - Len(txtRec.Text), "0") & txtRec.Text
            End If
        End If
    End Sub

    Private Sub txtRec_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRec.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            'Dejarlo pasar
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtRec_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRec.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtTabIva.Focus()
        End If
    End Sub
#End Region

    Private Sub mnuConAlm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConAlm.Click
        Dim frmConsulta As New frmPdp_ConsultaAlmacen
        frmConsulta.ShowDialog()
        frmConsulta.Dispose()
        ' The lookup dialog returns its choice through Module1.modClaveAlm; an empty value means
        ' nothing was chosen.
        If Module1.modClaveAlm = "" Then
            txtAlmVta.Focus()
        Else
            txtAlmVta.Text = Module1.modClaveAlm
            ' strAlmacen goes into Leer_Almacen as the key and comes back as the warehouse name,
            ' or as empty if the key is not found.
            strAlmacen = txtAlmVta.Text
            Leer_Almacen()
            lblAlmVta.Text = strAlmacen
            txtTca.Focus()
        End If
    End Sub

    Private Sub mnuConIva_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConIva.Click
        Dim frmConsulta As New frmPdp_ConsultarIvas
        frmConsulta.ShowDialog()
        frmConsulta.Dispose()
        If Module1.modClaveIva = "" Then
            txtTabIva.Focus()
        Else
            txtTabIva.Text = Module1.modClaveIva
            Leer_Iva()
            txtTabIva.Focus()
        End If
    End Sub

    Private Sub mnuConIns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConIns.Click
        ' These module values are set before the dialog opens; the recipe dialog reads them.
        Module1.modStaRep = 1
        Module1.modRepRec = 6
        Dim frmConsulta As New frmPdp_ConsultarRecetas
        frmConsulta.ShowDialog()
        frmConsulta.Dispose()
        If Module1.modClaveRec = "" Then
            txtRec.Focus()
        Else
            ' The returned key includes the type character, so Mid drops it; for example "500012"
            ' gives "00012". Setting Text triggers the lookup in txtRec_TextChanged.
            txtRec.Text = Mid(Module1.modClaveRec, 2)
        End If
    End Sub

    Private Sub mnuAltIns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltIns.Click
        Dim frmAlta As New frmPdp_AltaReceta
        frmAlta.ShowDialog()
        frmAlta.Dispose()
        txtRec.Focus()
    End Sub

    ''' <summary>
    ''' Reads the OpePrm row by column position into Module1. Each column has its own Try, so a NULL
    ''' or a wrong type in one column falls back to that column's default without losing the others.
    ''' If no row exists, the module fields keep their previous values and bolExisteRegistro stays
    ''' False.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            bolExisteRegistro = False
            cnnBDOpe.ConnectionString = Module1.modstrcnnBDOpe
            cnnBDOpe.Open()
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = @Cve"
            cmdOpe = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            cmdOpe.Parameters.AddWithValue("@Cve", ValorParametro(strClave))
            dapOpe.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader()
            If darOpe.HasRows AndAlso darOpe.Read() Then
                Try
                    Module1.modMesOpe = darOpe.GetString(7)
                    ' Pads the operating month to two digits, for example "3" becomes "03".
                    ' Conexion_a_Contabilidad later converts it with CInt to index modVecAud.
                    Module1.modMesOpe = StrDup(2 - Len(Module1.modMesOpe.Trim()), "0") & Module1.modMesOpe.Trim()
                Catch ex As Exception
                    Module1.modMesOpe = "01"
                End Try
                Try
                    Module1.modTca = darOpe.GetDecimal(13)
                Catch ex As Exception
                    Module1.modTca = 1D
                End Try
                Try
                    Module1.modAlmCom = darOpe.GetString(18)
                Catch ex As Exception
                    Module1.modAlmCom = "001"
                End Try
                Try
                    Module1.modAlmVta = darOpe.GetString(19)
                Catch ex As Exception
                    Module1.modAlmVta = "001"
                End Try
                Try
                    Module1.modAdu = darOpe.GetString(20)
                Catch ex As Exception
                    Module1.modAdu = ""
                End Try
                Try
                    Module1.modCtaIva = darOpe.GetString(21)
                Catch ex As Exception
                    Module1.modCtaIva = ""
                End Try
                Try
                    Module1.modNomCtaIva = darOpe.GetString(22)
                Catch ex As Exception
                    Module1.modNomCtaIva = ""
                End Try
                Try
                    Module1.modTipo = darOpe.GetString(23)
                Catch ex As Exception
                    Module1.modTipo = ""
                End Try
                Try
                    Module1.modCtaComPrv = darOpe.GetString(24)
                Catch ex As Exception
                    Module1.modCtaComPrv = ""
                End Try
                Try
                    Module1.modNomComPrv = darOpe.GetString(25)
                Catch ex As Exception
                    Module1.modNomComPrv = ""
                End Try
                Try
                    Module1.modVecFac = darOpe.GetString(32)
                    ' strVecSeg is set only when the flag column reads successfully; the fallback
                    ' below fills modVecFac with 100 zeros.
                    strVecSeg = Module1.modVecFac
                Catch ex As Exception
                    Module1.modVecFac = StrDup(100, "0")
                End Try
                Try
                    Module1.modComent = darOpe.GetString(67).Trim()
                Catch ex As Exception
                    Module1.modComent = ""
                End Try
                bolExisteRegistro = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdOpe.Dispose()
            dapOpe.Dispose()
            ' The reader is checked for Nothing because Open or ExecuteReader may have failed
            ' before it was assigned.
            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads module values into the controls. The flags use fixed positions of modVecFac: 2 is the
    ''' VAT table key, 4 selects radP when it is "0" and radD otherwise, and 5, 6, 7, 10, 27 to 31,
    ''' 77, 108, 111 and 112 are check boxes that are ticked on "1".
    ''' </summary>
    Private Sub Exhibe_parametros()
        txtAlmVta.Text = Module1.modAlmVta
        strAlmacen = txtAlmVta.Text
        ' Turns the warehouse key into its name for the label; see Leer_Almacen.
        Leer_Almacen()
        lblAlmVta.Text = strAlmacen
        txtForPdp.Text = Module1.modForPdp
        ' modComent holds the recipe type in character 1 and the five-digit recipe in characters 2
        ' to 6.
        txtTipRec.Text = Mid(Module1.modComent, 1, 1)
        txtRec.Text = Mid(Module1.modComent, 2, 5)
        txtTca.Text = Format(Module1.modTca, "###0.0000")
        txtTabIva.Text = Mid(Module1.modVecFac, 2, 1)
        ' Mid returns an empty string past the end of modVecFac, so a short flag string leaves the
        ' VAT key empty and it defaults to "1". For the same reason, missing flag positions show
        ' as unchecked.
        If Len(txtTabIva.Text) = 0 Then
            txtTabIva.Text = "1"
        End If
        Leer_Iva()
        If Mid(Module1.modVecFac, 4, 1) = "0" Then
            radP.Checked = True
        Else
            radD.Checked = True
        End If
        If Mid(Module1.modVecFac, 5, 1) = "1" Then
            chkAutIva.Checked = True
        Else
            chkAutIva.Checked = False
        End If
        If Mid(Module1.modVecFac, 6, 1) = "1" Then
            chkAutTca.Checked = True
        Else
            chkAutTca.Checked = False
        End If
        If Mid(Module1.modVecFac, 7, 1) = "1" Then
            chkAutMon.Checked = True
        Else
            chkAutMon.Checked = False
        End If
        If Mid(Module1.modVecFac, 10, 1) = "1" Then
            chkIntCnt.Checked = True
        Else
            chkIntCnt.Checked = False
        End If
        If Mid(Module1.modVecFac, 27, 1) = "1" Then
            chkMosPrm.Checked = True
        Else
            chkMosPrm.Checked = False
        End If
        If Mid(Module1.modVecFac, 28, 1) = "1" Then
            chkAutPvt.Checked = True
        Else
            chkAutPvt.Checked = False
        End If
        If Mid(Module1.modVecFac, 29, 1) = "1" Then
            chkExhPdp.Checked = True
        Else
            chkExhPdp.Checked = False
        End If
        If Mid(Module1.modVecFac, 30, 1) = "1" Then
            chkPdpZro.Checked = True
        Else
            chkPdpZro.Checked = False
        End If
        If Mid(Module1.modVecFac, 31, 1) = "1" Then
            chkRecZro.Checked = True
        Else
            chkRecZro.Checked = False
        End If
        If Mid(Module1.modVecFac, 77, 1) = "1" Then
            chkModTxt.Checked = True
        Else
            chkModTxt.Checked = False
        End If
        If Mid(Module1.modVecFac, 108, 1) = "1" Then
            chkBorrInv.Checked = True
        Else
            chkBorrInv.Checked = False
        End If
        If Mid(Module1.modVecFac, 111, 1) = "1" Then
            chkAlmVta.Checked = True
        Else
            chkAlmVta.Checked = False
        End If
        If Mid(Module1.modVecFac, 112, 1) = "1" Then
            chkSolSal.Checked = True
        Else
            chkSolSal.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' The SQL text comes from strDatos, which must be set before calling. Failures are passed on
    ''' to the Save button, which shows them.
    ''' </summary>
    Private Sub Actualiza_datos(ByVal ParamArray prmDatos() As SqlClient.SqlParameter)
        Try
            cnnBDOpe.ConnectionString = Module1.modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            ' Parameters are matched to the SQL by their names, so the order in the caller's list
            ' does not matter.
            cmdDatos.Parameters.AddRange(prmDatos)
            cmdDatos.ExecuteNonQuery()
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Copies the controls into Module1 and then runs the UPDATE. The module fields change before
    ''' the database write, so an exception from CDec or from the UPDATE reaches the Save handler
    ''' with some of the module values already changed.
    ''' </summary>
    Private Sub Grabar_parametros()
        Module1.modAlmVta = txtAlmVta.Text
        Module1.modForPdp = txtForPdp.Text
        ' CDec throws on text that is not a number; txtTca_LostFocus normally replaces such text
        ' with 1.0000.
        Module1.modTca = CDec(txtTca.Text)
        Module1.modComent = txtTipRec.Text & txtRec.Text
        ' The Mid statement cannot make a string longer, so the flags are padded with "0" up to
        ' position 112 first; for example the 100-zero default gets 12 more zeros.
        If Len(Module1.modVecFac) < 112 Then
            Module1.modVecFac = Module1.modVecFac & StrDup(112 - Len(Module1.modVecFac), "0")
        End If
        ' Writes the first character of the VAT key at position 2; an empty key leaves that
        ' position unchanged.
        Mid(Module1.modVecFac, 2, 1) = txtTabIva.Text
        If radP.Checked Then
            Mid(Module1.modVecFac, 4, 1) = "0"
        Else
            Mid(Module1.modVecFac, 4, 1) = "1"
        End If
        If chkAutIva.Checked Then
            Mid(Module1.modVecFac, 5, 1) = "1"
        Else
            Mid(Module1.modVecFac, 5, 1) = "0"
        End If
        If chkAutTca.Checked Then
            Mid(Module1.modVecFac, 6, 1) = "1"
        Else
            Mid(Module1.modVecFac, 6, 1) = "0"
        End If
        If chkAutMon.Checked Then
            Mid(Module1.modVecFac, 7, 1) = "1"
        Else
            Mid(Module1.modVecFac, 7, 1) = "0"
        End If
        If chkIntCnt.Checked Then
            Mid(Module1.modVecFac, 10, 1) = "1"
        Else
            Mid(Module1.modVecFac, 10, 1) = "0"
        End If
        If chkMosPrm.Checked Then
            Mid(Module1.modVecFac, 27, 1) = "1"
        Else
            Mid(Module1.modVecFac, 27, 1) = "0"
        End If
        If chkAutPvt.Checked Then
            Mid(Module1.modVecFac, 28, 1) = "1"
        Else
            Mid(Module1.modVecFac, 28, 1) = "0"
        End If
        If chkExhPdp.Checked Then
            Mid(Module1.modVecFac, 29, 1) = "1"
        Else
            Mid(Module1.modVecFac, 29, 1) = "0"
        End If
        If chkPdpZro.Checked Then
            Mid(Module1.modVecFac, 30, 1) = "1"
        Else
            Mid(Module1.modVecFac, 30, 1) = "0"
        End If
        If chkRecZro.Checked Then
            Mid(Module1.modVecFac, 31, 1) = "1"
        Else
            Mid(Module1.modVecFac, 31, 1) = "0"
        End If
        If chkModTxt.Checked Then
            Mid(Module1.modVecFac, 77, 1) = "1"
        Else
            Mid(Module1.modVecFac, 77, 1) = "0"
        End If
        If chkBorrInv.Checked Then
            Mid(Module1.modVecFac, 108, 1) = "1"
        Else
            Mid(Module1.modVecFac, 108, 1) = "0"
        End If
        If chkAlmVta.Checked Then
            Mid(Module1.modVecFac, 111, 1) = "1"
        Else
            Mid(Module1.modVecFac, 111, 1) = "0"
        End If
        If chkSolSal.Checked Then
            Mid(Module1.modVecFac, 112, 1) = "1"
        Else
            Mid(Module1.modVecFac, 112, 1) = "0"
        End If
        Try
            strPrm = "UPDATE OpePrm SET OpePrm_Alv = @Alv" & _
                     " ,OpePrm_Tca = @Tca" & _
                     " ,OpePrm_ForPdp = @ForPdp" & _
                     " ,OpePrm_VecFac = @VecFac" & _
                     " ,OpePrm_Coment2 = @Coment" & _
                     " WHERE OpePrm_Cve = @Cve"
            dapOpe.UpdateCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            strDatos = strPrm
            ' ValorParametro trims each value and sends blanks as DBNull. modTca is turned back
            ' into text with CStr for the @Tca parameter.
            Actualiza_datos(New SqlClient.SqlParameter("@Alv", ValorParametro(Module1.modAlmVta)), _
                            New SqlClient.SqlParameter("@Tca", ValorParametro(CStr(Module1.modTca))), _
                            New SqlClient.SqlParameter("@ForPdp", ValorParametro(Module1.modForPdp)), _
                            New SqlClient.SqlParameter("@VecFac", ValorParametro(Module1.modVecFac)), _
                            New SqlClient.SqlParameter("@Coment", ValorParametro(Module1.modComent)), _
                            New SqlClient.SqlParameter("@Cve", ValorParametro(strClave)))
            ' Reloads the controls from the values just saved, which also refreshes the warehouse
            ' name and the VAT rate.
            Exhibe_parametros()
            Beep()
        Finally
            dapOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up strClaveRec, which the caller builds as type plus recipe. On a match it shows
    ''' column 1 in lblRec and sets bolExisteRec; otherwise lblRec keeps its previous text.
    ''' </summary>
    Private Sub Leer_Rec()
        Try
            bolExisteRec = False
            cnnBDOpe.ConnectionString = Module1.modstrcnnBDOpe
            cnnBDOpe.Open()
            strRec = "SELECT * FROM OpeRec WHERE OpeRec_Cve = @Cve"
            cmdRec = New SqlClient.SqlCommand(strRec, cnnBDOpe)
            cmdRec.Parameters.AddWithValue("@Cve", ValorParametro(strClaveRec))
            dapRec.SelectCommand = New SqlClient.SqlCommand(strRec, cnnBDOpe)
            darRec = cmdRec.ExecuteReader()
            If darRec.HasRows AndAlso darRec.Read() Then
                Try
                    lblRec.Text = darRec.GetString(1).Trim()
                Catch ex As Exception
                End Try
                bolExisteRec = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdRec.Dispose()
            dapRec.Dispose()
            darRec.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Uses strAlmacen as both input and output: it enters as the warehouse key and leaves as the
    ''' column 1 description. It leaves as empty when no row matches or the column cannot be read as
    ''' a string.
    ''' </summary>
    Private Sub Leer_Almacen()
        Try
            bolExisteAlm = False
            cnnBDOpe.ConnectionString = Module1.modstrcnnBDOpe
            cnnBDOpe.Open()
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = @Clave"
            cmdAlm = New SqlClient.SqlCommand(strAlm, cnnBDOpe)
            cmdAlm.Parameters.AddWithValue("@Clave", ValorParametro(strAlmacen))
            dapAlm.SelectCommand = New SqlClient.SqlCommand(strAlm, cnnBDOpe)
            darAlm = cmdAlm.ExecuteReader()
            If darAlm.HasRows Then
                If darAlm.Read() Then
                    Try
                        strAlmacen = darAlm.GetString(1).Trim()
                    Catch ex As Exception
                        strAlmacen = ""
                    End Try
                    bolExisteAlm = True
                End If
            Else
                strAlmacen = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdAlm.Dispose()
            dapAlm.Dispose()
            darAlm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the VAT key in txtTabIva and shows the column 1 rate with four decimals, for
    ''' example 16 becomes "16.0000". When the key is not found, lblIva keeps its previous text.
    ''' </summary>
    Private Sub Leer_Iva()
        Try
            bolExisteIva = False
            cnnBDOpe.ConnectionString = Module1.modstrcnnBDOpe
            cnnBDOpe.Open()
            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = @Clave"
            cmdIva = New SqlClient.SqlCommand(strIva, cnnBDOpe)
            cmdIva.Parameters.AddWithValue("@Clave", ValorParametro(txtTabIva.Text))
            dapIva.SelectCommand = New SqlClient.SqlCommand(strIva, cnnBDOpe)
            darIva = cmdIva.ExecuteReader()
            If darIva.HasRows AndAlso darIva.Read() Then
                Try
                    decIva = darIva.GetDecimal(1)
                    lblIva.Text = Format(decIva, "###0.0000")
                Catch ex As Exception
                End Try
                bolExisteIva = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdIva.Dispose()
            dapIva.Dispose()
            darIva.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Trims text for use as a SQL parameter, for example " 001 " becomes "001"; Nothing or
    ''' whitespace becomes DBNull, which the key comparisons in this form's WHERE clauses do not
    ''' match.
    ''' </summary>
    Private Function ValorParametro(ByVal strValor As String) As Object
        If strValor Is Nothing OrElse strValor.Trim() = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim()
    End Function

    Private Sub txtAlmVta_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlmVta.LostFocus
        ' Pads the warehouse code to three digits, for example "7" becomes "007", then replaces
        ' the label with the looked-up name.
        txtAlmVta.Text = StrDup(3 - Len(txtAlmVta.Text), "0") & txtAlmVta.Text
        strAlmacen = txtAlmVta.Text
        Leer_Almacen()
        lblAlmVta.Text = strAlmacen
    End Sub

    Private Sub txtTca_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTca.LostFocus
        Try
            ' Normalizes the exchange rate to four decimals, for example "16.5" becomes "16.5000";
            ' text that CDec cannot convert becomes 1.0000.
            txtTca.Text = Format(CDec(txtTca.Text), "###0.0000")
        Catch ex As Exception
            txtTca.Text = Format(1, "###0.0000")
        End Try
    End Sub

    Private Sub txtTabIva_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTabIva.LostFocus
        ' An empty VAT key defaults to "1" before the lookup, as in Exhibe_parametros.
        If Len(txtTabIva.Text) = 0 Then
            txtTabIva.Text = "1"
        End If
        Leer_Iva()
    End Sub

    ''' <summary>
    ''' Returns an empty string when the accounting connection opens, or when it is already open,
    ''' and returns the exception message when it fails. The connection is closed and disposed in
    ''' every attempted case, so Leer_ParametrosCnt sets its connection string again.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = Module1.modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        End If
        Return ""
    End Function

    Private Function Valida_Formato() As Boolean
        ' For example, the code "007" gives strPF & "\Sistemas SIERRA\Programación de
        ' Producción\Reps\ProgProd007.rpt".
        strArchivo = strPF & strDirSie & strDirRep & "\ProgProd" & txtForPdp.Text & ".rpt"
        If System.IO.File.Exists(strArchivo) Then
            ErrorProv.SetError(txtForPdp, "")
        Else
            Beep()
            ErrorProv.SetError(txtForPdp, "No existe el documento")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Sets the accounting-link status in three stages, and each later stage can override an
    ''' earlier one: first whether the database connects, then whether the current month is audited,
    ''' and finally the manual flag at position 10 of modVecFac. The result is copied to
    ''' Module1.modStaCnx.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()
        If PruebaConexion_BDCnt("", "", "") <> "" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & Module1.modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & vbCr & "Sin conexión a la Base de Datos.")
            ToolTip1.SetToolTip(PictureBox2, "Conexión a Contabilidad Inactivada.  " & vbCr & Module1.modstrBDCnt)
            staCnx = "0"
            Module1.modIntCnx = 0
            Module1.mintCnt = 0
            lblBDCnt.ForeColor = Color.Red
        Else
            lblMsgBD.ForeColor = Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & Module1.modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." & vbCr & "Con conexión a la Base de Datos.")
            ToolTip1.SetToolTip(PictureBox2, "Conexión a Contabilidad Activada.  " & vbCr & Module1.modstrBDCnt)
            staCnx = "1"
            Module1.modIntCnx = 1
            Module1.mintCnt = 1
            lblBDCnt.ForeColor = Color.Green
            Leer_ParametrosCnt()
            ' modVecAud holds one character per month, indexed by the operating month; for example
            ' month "03" reads character 3, and "1" marks the month as audited, which blocks the
            ' link.
            If Mid(Module1.modVecAud, CInt(Module1.modMesOpe), 1) = "1" Then
                lblMsgBD.ForeColor = Color.Red
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada. a " & Module1.modstrBDCnt & " sin conexión."
                ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & vbCr & "Si hay conexión a la Base de Datos, " & vbCr & "pero no se permiten movimientos porque" & vbCr & "el mes contable está auditado.")
                ToolTip1.SetToolTip(PictureBox2, "Interfase a Contabilidad Inactivada." & vbCr & "Si hay conexión a la Base de Datos, " & vbCr & "pero no se permiten movimientos porque" & vbCr & "el mes contable está auditado.")
                staCnx = "0"
                Module1.modIntCnx = 0
                Module1.mintCnt = 0
                lblBDCnt.ForeColor = Color.Red
            End If
        End If
        ' Only an explicit "0" disables the link here; if modVecFac is too short to reach position
        ' 10, Mid returns an empty string and the earlier result stands.
        If Mid(Module1.modVecFac, 10, 1) = "0" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " & Module1.modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & vbCr & "La conexión a la Base de Datos está " & vbCr & "inactivada en forma manual." & vbCr & "Opción en parámetros.")
            ToolTip1.SetToolTip(PictureBox2, "Conexión a Contabilidad Inactivada. m " & vbCr & Module1.modstrBDCnt)
            staCnx = "0"
            Module1.modIntCnx = 0
            Module1.mintCnt = 0
            lblBDCnt.ForeColor = Color.Red
        End If
        Module1.modStaCnx = staCnx
    End Sub

    ''' <summary>
    ''' Reads column 2 of the CntPrm row into Module1.modVecAud. It resets bolExisteRegistro, the
    ''' same flag that Leer_Parametros sets.
    ''' </summary>
    Private Sub Leer_ParametrosCnt()
        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = Module1.modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = @Cve"
            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            cmdCnt.Parameters.AddWithValue("@Cve", ValorParametro(strClaveCnt))
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()
            If darCnt.HasRows AndAlso darCnt.Read() Then
                Try
                    Module1.modVecAud = darCnt.GetString(2)
                    bolExisteRegistro = True
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the type-plus-recipe key in OpeIns through its own connection and shows column 1 in
    ''' lblRec, as Leer_Rec does for OpeRec.
    ''' </summary>
    Private Sub Leer_Ins()
        strClaveIns = txtTipRec.Text & txtRec.Text
        Try
            bolExisteIns = False
            cnnBDOpeIns.ConnectionString = Module1.modstrcnnBDOpe
            cnnBDOpeIns.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpeIns)
            cmdIns.Parameters.AddWithValue("@Cve", ValorParametro(strClaveIns))
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpeIns)
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows AndAlso darIns.Read() Then
                Try
                    lblRec.Text = darIns.GetString(1).Trim()
                Catch ex As Exception
                End Try
                bolExisteIns = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
            cnnBDOpeIns.Close()
            cnnBDOpeIns.Dispose()
        End Try
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Try
            Grabar_parametros()
            strMsg = ""
            ' Compares the saved accounting-link flag with its value at load; a change adds ",
            ' CnxCnt" and the new flag to the log text, for example ", CnxCnt0".
            If Mid(Module1.modVecFac, 10, 1) <> Mid(strVecSeg, 10, 1) Then
                strMsg = strMsg & ", CnxCnt" & Mid(Module1.modVecFac, 10, 1)
            End If
            Module1.strTipo = "M"
            Module1.strActividad = "Modificación parámetros" & strMsg
            ' The activity text is cut to 200 characters before Registra_seguridad is called with
            ' type "M".
            Module1.strActividad = Mid(Module1.strActividad, 1, 200).Trim()
            Module1.Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        ' Errors while saving or logging are shown and keep the form open.
        Close()
    End Sub

    Private Sub DatosToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DatosToolStripButton.Click
        ' The wait cursor is shown while the reference table dialog opens; the default cursor is
        ' set again after the dialog closes.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmTabla As New frmPdp_TablaRef
        frmTabla.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
End Class
End Namespace
