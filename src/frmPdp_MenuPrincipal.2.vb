Imports System.IO

Namespace NormeZa
Partial Public Class frmPdp_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load runs a chain of startup checks, and any failure calls Close and exits, so each later
    ''' step can rely on the earlier ones. The order matters: ss.dat is read before its values are
    ''' tested, licensing is read before the per-PC check, and the user's options are loaded before
    ''' the year vector and the database names built from it.
    ''' </summary>
    Private Sub frmCom_MenuPrincipal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dteFecVal As Date
        Dim strMsg As String
        ' mVecCnx starts as ten "0" characters.
        mVecCnx = StrDup(10, "0")

        'Verifica que no esté en ejecución el mismo sistema
        If Not File.Exists(strPathDocs & "\sierra.txt") Then
            ' The single-instance check only runs when sierra.txt is absent. The process count
            ' includes this process, so a length above 1 means another process with the same name
            ' is running.
            If Process.GetProcessesByName(Process.GetCurrentProcess().ProcessName).Length > 1 Then
                Beep()
                MessageBox.Show("Este sistema ya está en ejecución...", "Programación de Producción", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Close()
                Exit Sub
            End If
        End If
        'Fin si ya esta en ejecución mismo sistema

        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        ' On an AMD64 processor the 32-bit Program Files folder is used. strPF prefixes the ss.dat
        ' path below and the executable path near the end of Load.
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        ' ValidarUtiKeyDoc reports through the shared flag mBolValUtiKeyDoc, and True stops
        ' startup.
        claValUtiKeyDoc.ValidarUtiKeyDoc()
        If mBolValUtiKeyDoc = True Then
            Close()
            Exit Sub
        End If

        InstServSierra.Instalar_ServicioSierra()

        ' mPathUrl is built from mSvr as it stands before Leer_SsDat runs.
        mPathUrl = "http://" & mSvr

        ActualizaSsDat.Instalar_SsDat()
        ' Leer_SsDat runs before the file-existence test. A missing file and an empty password
        ' read from it both end startup with the same message.
        Leer_SsDat()
        strPathSsDat = strPF & strDirUti & "ss.dat"
        If Not File.Exists(strPathSsDat) Then
            Beep()
            MessageBox.Show("No localizó el archivo ss.dat" & Chr(13) & "Comuniquese a Cumbre Soft...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Close()
            Exit Sub
        End If
        If mPswUsr = "" Then
            Beep()
            MessageBox.Show("No localizó el archivo ss.dat" & Chr(13) & "Comuniquese a Cumbre Soft...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Close()
            Exit Sub
        End If

        ' If mFecVal cannot be converted, dteFecVal falls back to today, and the clock test below
        ' then passes because today is not earlier than today.
        Try
            dteFecVal = CDate(mFecVal)
        Catch ex As Exception
            dteFecVal = Today.Date
        End Try
        ' A machine clock earlier than the stored date stops startup. If mFecVal parses to a date
        ' after today, the comparison is True.
        If Today.Date < dteFecVal Then
            Beep()
            MessageBox.Show("La fecha de su computadora es incorrecta..." & Chr(13) & "Comuniquese a Cumbre Soft...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Close()
            Exit Sub
        End If
        windir = Environment.GetEnvironmentVariable("windir")
        ' strVerSO keeps only the major OS version; Leer_mLicPc compares it with "6".
        strVerSO = Environment.OSVersion.Version.Major
        strClaveAnos = "0001"
        ' modVectorAnos holds 200 spaces until Leer_VectorAnos fills it.
        modVectorAnos = Space(200)
        Define_conexion()
        'Valida formato de fechas
        claValFormatoFecha.ValidaFormatoFecha()
        ' The validation result is read back from the class property, not returned by the call.
        bolAutorizafecha = claValFormatoFecha.bolAutorizaFecha
        If bolAutorizafecha = False Then
            Close()
            Exit Sub
        End If
        ' An empty string from PruebaConexion_BDSeg means the connection test passed. Any other
        ' text ends startup.
        strMsg = PruebaConexion_BDSeg("", "", "")
        If strMsg <> "" Then
            modAccesoAutorizado = False
            Close()
            Exit Sub
        End If
        Carga_ParametrosImagenes()
        Leer_LicenciaTemporal()
        Leer_Licencia_SSkey()
        ' mExisteLicSs is set by Leer_Licencia_SSkey.
        If mExisteLicSs = False Then   'No se pudo leer licencia
            Close()
            Exit Sub
        Else
            'Lee licencia desde SsKey
            strKey = modClaveLicencia & "_" & modLicPc
            ActualizaSskey.AutSsKey(strKey, modAccBD, modClaveLicencia, modNomSvrSql)
            claLeerSSkey.LeerSSkey()
            modAutorizaciones = strAutorizacionesSS
            If modCnx <> 2 Then
            End If
            InstalaLicencia.Instala_licencia()
        End If

        ' strCnx saves modCnx so it can be restored after the BDAut block.
        strCnx = modCnx
        ' mSta is preset to "1". If BDAut cannot be opened, the exception is swallowed by the
        ' empty Catch and startup continues with mSta still "1".
        mSta = "1"
        Try
            strCnnBDAut = "Data Source=licencias.example,1433;User ID=sa;Password=" & modPswSql & ";Initial Catalog=BDAut"
            cnnBDAut.ConnectionString = strCnnBDAut
            cnnBDAut.Open()
            Leer_StatusActivo()
            ' Leer_StatusActivo sets mSta to "0" for an inactive license. The connection is closed
            ' and disposed before the form closes.
            If mSta = "0" Then
                MessageBox.Show("Su licencia no está activa." & Chr(13) & "Comuniquese a Cumbre Soft...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                cnnBDAut.Close()
                cnnBDAut.Dispose()
                Close()
                Exit Sub
            End If
            Verificar_Uso()
            cnnBDAut.Close()
            cnnBDAut.Dispose()
        Catch ex As Exception

        End Try
        modCnx = strCnx
        ' modCnx is then set from modAccBD: three known codes map to 0, 1 and 2, and any other
        ' code maps to 0. For example, "010110" gives 1.
        Select Case modAccBD
            Case "010010"
                modCnx = 0
            Case "010110"
                modCnx = 1
            Case "011010"
                modCnx = 2
            Case Else
                modCnx = 0
        End Select

        claLeerLicmacAdr.Leer_LicenciaMac()
        ' mLicPc must equal mLicAutPc after Leer_LicenciaMac. On success, status panel 6 shows the
        ' PC license.
        If mLicPc <> mLicAutPc Then
            MessageBox.Show("Este sistema no está autorizado" & Chr(13) & _
            "para operar en esta pc." & Chr(13) & _
            "La licencia de esta pc es " & mLicPc.ToString & "", "Sistema no autorizado ", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Close()
            Exit Sub
        Else
            sbaPrincipal.Panels(6).Text = mLicPc
        End If

        ' claLic receives its four inputs before Autoriza_Licencia runs, and the result is read
        ' from its bolAutorizaLicencia property.
        modAutorizaLicencia = False
        claLic.ClaveLicencia = modClaveLicencia
        claLic.NombreFiscal = modNombreEmpresa
        claLic.Codigo = modCodigo
        claLic.Sistema = modSistema
        claLic.Autoriza_Licencia()
        bolAutorizaLicencia = claLic.bolAutorizaLicencia
        If bolAutorizaLicencia = False Then
            modAccesoAutorizado = False
            Close()
            Exit Sub
        End If

        ' Validar_VersionAut reports its result through modAccesoAutorizado.
        claVersionAut.Validar_VersionAut()
        If modAccesoAutorizado = False Then
            Close()
            Exit Sub
        End If

        Verifica_Usr()
        ' Verifica_Usr sets intUsr. Only when it is 0 is the login dialog shown; frmAcceso sets
        ' modPassword, and Actualiza_Usr runs only after a successful login.
        If intUsr = 0 Then 'Sin password
            frmAcceso.ShowDialog()
            If modPassword = False Then
                modAccesoAutorizado = False
                Close()
                Exit Sub
            End If
            Actualiza_Usr()
        End If
        ' Timer2 starts only once the user has passed the login step.
        Timer2.Enabled = True

        claExhibeLogo.clase_ExhibeLogo()
        sbaPrincipal.Panels(0).Text = modClaveLicencia
        sbaPrincipal.Panels(1).Text = modNombreEmpresa
        sbaPrincipal.Panels(2).Text = modClaveUsuarioAcceso
        sbaPrincipal.Panels(3).Text = modNombreUsuarioAcceso

        'Lee opciones y las carga en el vector opciones
        strUsuarioSistema = modClaveUsuario & modSistema
        Leer_Opciones()

        ' intOpc is the digit sum of the user's option vector. It is 0 when no row exists or no
        ' option is set.
        If intOpc = 0 Then
            MessageBox.Show("No tiene opciones asignadas." & Chr(13) & _
            "El supervisor debe autorizarle opciones, " & Chr(13) & _
            "en el Sistema de Seguridad.", "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Close()
            Exit Sub
        End If

        strVectorOpciones = modOpciones

        Leer_VectorAnos()

        ' strVectorAnos stores one four-character year per system. System N starts at position
        ' 4*(N-1)+1, so modSistema 3 reads characters 9 to 12.
        modAno = Mid(strVectorAnos, (4 * (modSistema - 1)) + 1, 4)
        ' Database names follow the pattern prefix, license key, underscore, then the
        ' four-character year.
        modstrBDOpe = "BDOpe_" & modClaveLicencia & "_" & modAno
        modstrcnnBDOpe = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDOpe & ";POOLING=FALSE"

        modstrBDCnt = "BDCnt_" & modClaveLicencia & "_" & modAno
        modstrcnnBDCnt = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCnt & ";POOLING=FALSE"

        modstrBDPdv = "BDPdv"
        Try
            strLInea2 = ""
            ' The first two characters of CurDir give the drive, for example "C:". The first line
            ' of InstPdv.txt, when present, names the server for BDPdv.
            strLinea = Mid(CurDir, 1, 2) & "\SierraDocs\InstPdv.txt"
            objStreamReader = New StreamReader(strLinea)
            strLInea2 = objStreamReader.ReadLine
            objStreamReader.Close()
        Catch ex As Exception
            ' objStreamReader may still be Nothing if the constructor threw.
            If objStreamReader IsNot Nothing Then
                objStreamReader.Close()
            End If
        End Try
        If strLInea2 = "" Then
            modstrcnnBDPdv = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE"
            mSvrPdv = modSvrSql
        Else
            modstrcnnBDPdv = "Data Source=" & strLInea2 & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE"
            mSvrPdv = strLInea2
        End If
        ' When BDPdv is reachable, Leer_Instancias may supply a separate license and server for
        ' the accounting and payables databases. Otherwise these are cleared so the defaults below
        ' apply.
        strMsg = PruebaConexion_BDPdv("", "", "")
        If strMsg = "" Then
            Leer_Instancias() 'BDPdv
        Else
            strLicCnt = ""
            strLicCxp = ""
            strSvRCxp = ""
            strSvrCnt = ""
        End If

        ' Each empty instance value falls back to the main license key or the main SQL server.
        If strLicCnt = "" Then
            strLicCnt = modClaveLicencia
        End If

        If strSvrCnt = "" Then
            strSvrCnt = modSvrSql
        End If

        ' The BDCnt name is rebuilt here so the instance values replace the name set earlier.
        modstrBDCnt = "BDCnt_" & strLicCnt & "_" & modAno
        modstrcnnBDCnt = "Data Source=" & strSvrCnt & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCnt & ";POOLING=FALSE"
        If strLicCxp = "" Then
            strLicCxp = modClaveLicencia
        End If

        If strSvRCxp = "" Then
            strSvRCxp = modSvrSql
        End If

        ' The option at position intAA enables year selection. Users who went through the login
        ' dialog pick the year in frmAnoOperacion; the others get the current year.
        If Mid(strVectorOpciones, intAA, 1) = "1" Then
            If intUsr = 0 Then
                frmAnoOperacion.ShowDialog()
            Else
                modAno = Today.Year.ToString
                Try
                    ' The first 13 characters keep the prefix, key and underscore when the key is
                    ' six characters long ("BDOpe_" is 6, plus 6, plus 1). The new year then
                    ' replaces the old one.
                    modstrBDOpe = Mid(modstrBDOpe, 1, 13) & modAno
                Catch ex As Exception

                End Try

                Try
                    modstrBDCnt = Mid(modstrBDCnt, 1, 13) & modAno
                Catch ex As Exception

                End Try

                Try
                    modstrBDCxp = Mid(modstrBDCxp, 1, 13) & modAno
                Catch ex As Exception

                End Try

            End If
            ' Both connection strings are rebuilt so the chosen year takes effect.
            modstrcnnBDOpe = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDOpe & ";POOLING=FALSE"
            modstrcnnBDCnt = "Data Source=" & strSvrCnt & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCnt & ";POOLING=FALSE"
        End If
        ' A failed BDOpe test closes frmMsgConecSql and ends startup.
        strMsg = PruebaConexion_BDOpe("", "", "")
        If strMsg <> "" Then
            frmMsgConecSql.Close()
            modAccesoAutorizado = False
            Close()
            Exit Sub
        End If

        'Verifica la versión de BDOpe
        bolError = ActualizaBDope.AutVerOpe(modstrcnnBDCnt, modstrcnnBDOpe)
        If bolError = True Then
            Beep()
            MessageBox.Show("La versión instalada de su software no puede operar con esta Base de Datos." & _
              Chr(13) & "Instale la versión mas actualizada de software.", "Versión de software no compatible")
            Close()
            Exit Sub
        End If

        Autoriza_Opciones()
        ' Registra_seguridad reads strTipo and strActividad; "E" records an entry. When modCnx is
        ' 2, the activity text gets a trailing period.
        strTipo = "E"
        If modCnx = 2 Then
            strActividad = "Entrada."
        Else
            strActividad = "Entrada"
        End If
        Registra_seguridad()
        ' modAccesoAutorizado is set True only after the entry is recorded. The Closed handler
        ' uses it to decide whether to record an exit.
        modAccesoAutorizado = True
        Leer_Parametros()
        Nombre_Mes()
        Calcular_UltDia()
        Autoriza_botones()
        lblNomMes.Text = modNomMes
        ' strPF is recomputed the same way as at the start of Load, for the executable path below.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        Conexion_a_Contabilidad()
        Verifica_Version()

        strPath = "\Cumbre Soft\Programación de Producción\"
        strSft = "NormeZa.Exe"
        strSft = strPF & strPath & strSft

        ' GetVersionInfo reads the version resource of the installed executable under strPF; if
        ' that file is absent, the call throws.
        lblVer.Text = "Versión  " & FileVersionInfo.GetVersionInfo(strSft).FileVersion
        ' Each mCnx value pairs a database name with its server, separated by "  -  ".
        mCnxPdv = modstrBDPdv & "  -  " & mSvrPdv
        mCnxOpe = modstrBDOpe & "  -  " & modSvrSql
        mCnxCxp = modstrBDCxp & "  -  " & strSvRCxp
        mCnxCnt = modstrBDCnt & "  -  " & strSvrCnt
        mCnxDot = modstrBDDot & "  -  " & modSvrSql


        Text = "Sistema Programación de Producción - Menú Principal" & _
            StrDup(20, " ") & modClaveUsuarioAcceso & "  " & _
            modNombreUsuarioAcceso
        'Ctl_ResizeForm
        Dim obj As New claseResizeForm
        ' The form is resized before CenterToScreen, so centering uses the resized dimensions.
        obj.ResizeForm(Me, mWidht, mHeight)
        'Fin Ctl_ResizeForm
        CenterToScreen()
        Dim obClaseLogo As New claseLogoSierra
        obClaseLogo.clase_ExhibeLogo()
        Try
            picLogoM.Image = obClaseLogo.clase_picLogo2m
        Catch ex As Exception

        End Try
        Try
            Icon = obClaseLogo.clase_icon
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This handler runs on every close, including the early Close calls in Load. The close-session
    ''' dialog sets mCerSes, and a value of 1 deletes User.dat and marks the exit "Si".
    ''' </summary>
    Private Sub frmCom_MenuPrincipal_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Cursor.Current = Cursors.WaitCursor
        Dim objCierre As New frmPdp_CerrarSesion()
        objCierre.ShowDialog()
        objCierre.Dispose()

        Cursor.Current = Cursors.Default
        strSiNo = "No"
        If mCerSes = 1 Then
            Try
                Kill(Mid(CurDir, 1, 2) & "\SierraDocs\User.dat")
            Catch ex As Exception

            End Try
            strSiNo = "Si"
        End If
        'Registra salida
        If modAccesoAutorizado Then
            strTipo = "S"
            ' For example, "Salida  -  CS:Si" when the session was closed.
            strActividad = "Salida  -  CS:" & strSiNo
            Registra_seguridad()
        End If
        Visible = False
        Beep()
    End Sub

    ''' <summary>
    ''' Menu items follow the option vector: position 1 enables AltPrograma and position 17 enables
    ''' DefinirOeridod. A vector shorter than 17 gives "" from Mid, which disables the second item.
    ''' </summary>
    Private Sub Autoriza_botones()
        If Mid(modOpciones, 1, 1) = "1" Then
            AltProgramaToolStripMenuItem.Enabled = True
        Else
            AltProgramaToolStripMenuItem.Enabled = False
        End If
        If Mid(modOpciones, 17, 1) = "1" Then
            DefinirOeridodToolStripMenuItem.Enabled = True
        Else
            DefinirOeridodToolStripMenuItem.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The wait cursor is shown while the modal About dialog opens.
    ''' </summary>
    Private Sub mnuAcercaDe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        frmAcercaDe.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads the SegAnos row keyed by strClaveAnos ("0001" from Load). Column 1 goes into both
    ''' strVectorAnos and modVectorAnos. When no row exists, a message is shown and the Sub exits.
    ''' </summary>
    Private Sub Leer_VectorAnos()

        Try

            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            strAnos = "SELECT * FROM SegAnos WHERE SegAnos_Clave = @Clave"

            cmdDatos = New SqlClient.SqlCommand(strAnos, cnnBDSEG)
            cmdDatos.Parameters.AddWithValue("@Clave", ValorParametro(strClaveAnos.ToString))
            darTemp = cmdDatos.ExecuteReader()
            If darTemp.HasRows Then
                If darTemp.Read Then
                    strVectorAnos = darTemp.GetString(1)
                    modVectorAnos = strVectorAnos
                Else
                    MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("No existe: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally also runs after Exit Sub, so the reader and connection are closed on every
            ' path.
            cmdDatos.Dispose()
            darTemp.Close()
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Executes whatever SQL the caller placed in strDatos against BDSeg. Errors are shown in a
    ''' message box, not rethrown.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDSEG)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDSEG.Close()
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same as Actualiza_datos, but against the BDOpe connection string.
    ''' </summary>
    Private Sub Actualiza_datosOpe()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds an SQL literal. Blank input gives the unquoted NULL; otherwise quotes are doubled and
    ''' the value is wrapped, so O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Prepares a command parameter value: blank input gives DBNull.Value, anything else the
    ''' trimmed text.
    ''' </summary>
    Private Function ValorParametro(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

    ''' <summary>
    ''' Each logo path is a fixed file name under modPathImag.
    ''' </summary>
    Private Sub Carga_ParametrosImagenes()
        modLogoChico = modPathImag & "\Sierra1x.png"
        modLogoGrande = modPathImag & "\Sierra1.png"
        modLogoSolo = modPathImag & "\Sierra6.jpg"
        modLogoSierra = modPathImag & "\Sierra4.jpg"
        modSierraNet = modPathImag & "\SierraNet.png"
    End Sub

    ''' <summary>
    ''' When modCnx is 1 the PC is accepted without any check. Otherwise modLicMacAdr(1..10) is
    ''' filled and searched for mLicPc; if that fails and strVerSO is at least "6", a second method
    ''' refills the array and searches again.
    ''' </summary>
    Private Sub Leer_mLicPc()
        bolExisteLicPc = False
        If modCnx <> 1 Then
            claLicMacAdr.Licencia_MacAdr()
            For intI = 1 To 10
                If modLicMacAdr(intI) = mLicPc Then
                    bolExisteLicPc = True
                    Exit Sub
                End If
            Next

            If strVerSO >= "6" Then
                claLicMacAdrVista.Licencia_MacAdrVista()
                For intI = 1 To 10
                    If modLicMacAdr(intI) = mLicPc Then
                        bolExisteLicPc = True
                        Exit Sub
                    End If
                Next
            End If
        Else
            bolExisteLicPc = True
        End If
    End Sub

    ''' <summary>
    ''' Reads the SegOpciones row for strUsuarioSistema. Column 1 is the user name and column 2 the
    ''' option vector; when no row exists, intOpc is 0.
    ''' </summary>
    Private Sub Leer_Opciones()

        Try

            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            strOpciones = "SELECT * FROM SegOpciones WHERE SegOpciones_ClaveUsuarioSistema = @ClaveUsuarioSistema"

            cmdDatos = New SqlClient.SqlCommand(strOpciones, cnnBDSEG)
            cmdDatos.Parameters.AddWithValue("@ClaveUsuarioSistema", ValorParametro(strUsuarioSistema.ToString))
            darTemp = cmdDatos.ExecuteReader()
            If darTemp.HasRows Then
                If darTemp.Read Then
                    strNombre = darTemp.GetString(1)
                    strNombre = strNombre.Trim()
                    strVectorOpciones = darTemp.GetString(2)
                    intOpc = 0
                    For intI = 1 To intMaxOpc
                        ' Val of a single character gives its digit value, or 0 for a non-digit,
                        ' so "10100" sums to 2.
                        intOpc = intOpc + Val(Mid(strVectorOpciones, intI, 1))
                    Next
                Else
                    MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            Else
                intOpc = 0
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            darTemp.Close()
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
        End Try
        ' Guarantees modOpciones is never empty: without a name or a vector, it becomes 100 "0"
        ' characters, which disables every option.
        If strNombre = "" Then
            bolExisteRegistro = False
            strVectorOpciones = StrDup(100, "0")
        Else
            bolExisteRegistro = True
            If strVectorOpciones = "" Then
                strVectorOpciones = StrDup(100, "0")
            End If
        End If

        modOpciones = strVectorOpciones

    End Sub


End Class
End Namespace
