Option Strict Off
Option Explicit On
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.IO

Namespace NormeZa
Partial Public Class frmPdp_MenuPrincipal
    Inherits System.Windows.Forms.Form

#Region "Rutinas Propias"

#Region "       Configuracion de servidor"
    ''' <summary>
    ''' Builds the connection strings for the BDSeg and BDOpe catalogs from modSvrSql and modPswSql.
    ''' It then resolves the connection type and shows it in the status bar. Asigna_modCnx must run
    ''' before the status panels are written, because it sets strNomSvr, which panel 4 displays.
    ''' </summary>
    Private Sub Define_conexion()
        claLic.Leer_servidor()
        modstrBDSEG = "BDSeg"
        ' POOLING=FALSE means each Close really ends the session. This fits the Open/Close/Dispose
        ' pattern used on every call in this class.
        modstrCnnBDSEG = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + modstrBDSEG + ";POOLING=FALSE"
        modstrBDOpe = "BDOpe"
        modstrcnnBDOpe = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + modstrBDOpe + ";POOLING=FALSE"
        Asigna_modCnx()
        sbaPrincipal.Panels(4).Text = strNomSvr
        sbaPrincipal.Panels(5).Text = modSvrSql
    End Sub

    ''' <summary>
    ''' Reloads the server settings, then puts modPswSqlNew into modPswSql. Whatever Leer_servidor
    ''' loads, modPswSql ends up holding the new value.
    ''' </summary>
    Private Sub Modifica_LicSvr()
        claLic.Leer_servidor()
        modPswSql = modPswSqlNew
    End Sub

    ''' <summary>
    ''' Maps the code in modAccBD to a connection index and display name. The three known codes give
    ''' modCnx 0, 1 or 2. Any other value, including an empty one, falls back to 0 and "Local".
    ''' mTipCnx receives the same name as strNomSvr.
    ''' </summary>
    Private Sub Asigna_modCnx()
        Dim strDato As String
        strDato = modAccBD
        Select Case strDato
            Case "010010"
                modCnx = 0
                strNomSvr = "Local"
            Case "010110"
                modCnx = 1
                strNomSvr = "Red"
            Case "011010"
                modCnx = 2
                strNomSvr = "Internet"
            Case Else
                modCnx = 0
                strNomSvr = "Local"
        End Select
        mTipCnx = strNomSvr
    End Sub

    ''' <summary>
    ''' Each folder is created only when it is missing. CreateDirectory also builds the intermediate
    ''' parent of the nested path, so one call is enough for the second folder.
    ''' </summary>
    Private Sub Crear_carpeta()
        If Not IO.Directory.Exists("c:\Prueba") Then
            IO.Directory.CreateDirectory("c:\Prueba")
        End If
        If Not IO.Directory.Exists("c:\Prueba2\SubPrueba") Then
            IO.Directory.CreateDirectory("c:\Prueba2\SubPrueba")
        End If
    End Sub

    ''' <summary>
    ''' Runs sp_password with the current password, the new password and modSa, each passed through
    ''' PreparaStr. Any failure is shown in a message box. The Finally block disposes the adapter
    ''' and command and closes the connection whether or not the call succeeded.
    ''' </summary>
    Private Sub ModificaPasswordSql()
        Try
            cnnBDOpe.ConnectionString = strcnnBDOpe
            cnnBDOpe.Open()
            strParametros = "EXEC sp_password " & PreparaStr(modPswSql) & ", " & PreparaStr(modPswSqlNew) & ", " & PreparaStr(modSa)
            cmdParametros = New SqlClient.SqlCommand(strParametros, cnnBDSEG)
            dapParametros.UpdateCommand = New SqlClient.SqlCommand(strParametros, cnnBDSEG)
            cmdParametros.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapParametros.Dispose()
            cmdParametros.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the literal text NULL for an empty or whitespace-only value. Otherwise it removes
    ''' every single quote and trims the result, so " d'or " becomes "dor".
    ''' </summary>
    Private Function EliminaComillas(ByVal strValor As String) As String

        'Elimino las comillas simples.
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        EliminaComillas = Replace(strValor, "'", "").Trim

    End Function

    ''' <summary>
    ''' Probes the accounting database and uses the third character of mVecCnx as a flag. The flag
    ''' is set to 0 first and becomes 1 only after Open succeeds. An empty string means success and
    ''' anything else is the error message, which is how Conexion_a_Contabilidad reads it. If the
    ''' connection is already open, the method returns success without touching it. The optional
    ''' parameters are not used.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Dim ex As Exception
        Mid$(mVecCnx, 3, 1) = "0"
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Mid$(mVecCnx, 3, 1) = "1"
                Return ""
            Catch ex
                Return ex.Message
            Finally
                ' The Finally block closes the connection even after a successful Open, so this
                ' method only tests reachability and leaves nothing open.
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Decides whether the accounting interface is active, updates the label and tooltip, and
    ''' stores the result in staCnx and then modStaCnx. The checks run in order and each can turn
    ''' the state off: first the connection test, then the audited month, then the manual switch.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()

        'Verifico la clave de Cnt
        If PruebaConexion_BDCnt() <> "" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Sin conexión a la Base de Datos.")
            staCnx = "0"
        Else
            lblMsgBD.ForeColor = Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." & Chr(13) & "Con conexión a la Base de Datos.")
            staCnx = "1"

            ' Loads modVecAud only when the connection test passed, so the audit check below uses
            ' fresh data.
            Leer_ParametrosCnt()
            'Verifico los meses auditados
            If Mid(modVecAud, modMesOpe, 1) = "1" Then
                lblMsgBD.ForeColor = Color.Red
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada. a " & modstrBDCnt & " sin conexión."
                ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Si hay conexión a la Base de Datos, " & Chr(13) &
                    "pero no se permiten movimientos porque" & Chr(13) & "el mes contable está auditado.")
                staCnx = "0"
            End If
        End If

        'Verifico la factura
        If Mid(modVecFac, 10, 1) = "0" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "La conexión a la Base de Datos está " & Chr(13) &
                "inactivada en forma manual." & Chr(13) & "Opción en parámetros.")
            staCnx = "0"
        End If
        modStaCnx = staCnx
    End Sub

    ''' <summary>
    ''' Reads the CntPrm row for strClaveCnt and copies its third column (index 2) into modVecAud.
    ''' Only the first row is read. bolExisteRegistro becomes True only when that column was read as
    ''' a string. Errors are shown in a message box, and the Finally block always releases the
    ''' command, reader and connection.
    ''' </summary>
    Private Sub Leer_ParametrosCnt()
        Dim exc As Exception
        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClaveCnt)
            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()
            If darCnt.HasRows Then
                If darCnt.Read() Then
                    Try
                        modVecAud = darCnt.GetString(2)
                        bolExisteRegistro = True
                    Catch exc
                        MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch exc
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Nothing checks matter because a failure before the command or reader is created
            ' would otherwise throw again inside Finally.
            If cmdCnt IsNot Nothing Then cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
#End Region

#Region "       Configuracion de servidor"
    ''' <summary>
    ''' Changes the current directory to strPathDocs so that the relative name in strTip2 resolves
    ''' there. It then writes strTipDat as record 1 of a random-access file whose record length is
    ''' Len(RegCarpeta), overwriting the first record. File number 1 must not already be open
    ''' elsewhere, or FileOpen fails.
    ''' </summary>
    Private Sub Grabar_IntSel()
        ChDir(strPathDocs)
        FileOpen(1, strTip2, OpenMode.Random, , , Len(RegCarpeta))
        RegCarpeta.Linea = strTipDat
        FilePut(1, RegCarpeta, 1)
        FileClose(1)
    End Sub

    Private Sub Leer_LicenciaTemporal()
        ' The key file sits on the same drive as the current directory. Mid(CurDir, 1, 2) takes
        ' the drive letter and colon, for example C:.
        strLicencia = Mid(CurDir, 1, 2) & "\WinLic\SS000000.key"
        Try
            objStreamReader = New StreamReader(strLicencia)
            strLinea = objStreamReader.ReadLine()
            ' The first line of the key file is decrypted, then split by fixed positions:
            ' characters 1-6, 7-86 and 87-94.
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString()
            modClaveLicencia = Mid(strLinea, 1, 6).Trim()
            modNombreEmpresa = Mid(strLinea, 7, 80).Trim()
            modCodigo = Mid(strLinea, 87, 8).Trim()
            objStreamReader.Close()
        Catch exc As Exception
            objStreamReader.Close()
            MessageBox.Show(exc.Message.ToString() & Chr(13) & "Licencia temporal.", "Acceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the license key file named after modClaveLicencia from modPathLics. It decrypts its
    ''' single line and slices it into fixed-width fields. mExisteLicSs is True only when the whole
    ''' read succeeded. On any error it is False and the message is shown.
    ''' </summary>
    Private Sub Leer_Licencia_SSkey()
        strClaveLicencia = modClaveLicencia
        strLicencia = modPathLics & "\SS" & strClaveLicencia & ".key"
        Try
            objStreamReader = New StreamReader(strLicencia)
            strLinea = objStreamReader.ReadLine()
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString()
            ' The field layout by position is 1-6, 7-86, 87-94, 95-102, 103-152, 153-202, 203-702,
            ' 703-704, 705-706, 707-709 and 710-715. Several module variables are copies of the
            ' same slices, so a layout change must be applied to both sets.
            strLicenciaSS = Mid(strLinea, 1, 6).Trim()
            strNombreFiscalSS = Mid(strLinea, 7, 80).Trim()
            strCodigoSS = Mid(strLinea, 87, 8).Trim()
            strClaveSS = Mid(strLinea, 95, 8).Trim()
            strAutorizacionesSS = Mid(strLinea, 103, 50).Trim()
            strStatusPruebaSS = Mid(strLinea, 153, 50).Trim()
            strFechaPruebaSS = Mid(strLinea, 203, 500).Trim()
            strNumeroAutSS = Mid(strLinea, 703, 2).Trim()
            strNumeroStaSS = Mid(strLinea, 705, 2).Trim()
            mLicAutPc = Mid(strLinea, 710, 6).Trim()
            modLicPc = Mid(strLinea, 710, 6).Trim()
            modAutorizaciones = Mid(strLinea, 103, 50).Trim()
            modAutorizacionesDemo = Mid(strLinea, 153, 50).Trim()
            modCnr = Mid(strLinea, 707, 3).Trim()
            mCod = Mid(strLinea, 87, 8).Trim()
            mCve = Mid(strLinea, 95, 8).Trim()
            objStreamReader.Close()
            mExisteLicSs = True
        Catch exc As Exception
            mExisteLicSs = False
            MessageBox.Show(exc.Message.ToString(), "Acceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads and decrypts the first line of ss.dat under strPF &amp; strDirUti. It splits the line
    ''' into nine 10-character fields starting at positions 1, 11, 21 through 81. Six of the
    ''' password fields are cleared first, so if the read fails they stay empty. mPswBd, mPswSrv and
    ''' mFecVal keep their earlier values in that case. Errors are ignored without a message.
    ''' </summary>
    Private Sub Leer_SsDat()
        mPswUsr = ""
        mPswDoc = ""
        mPswSft = ""
        mPswUti = ""
        mPswSql = ""
        mPswLic = ""
        strVerSft = strPF & strDirUti & "ss.dat"
        Try
            objStreamReader = New StreamReader(strVerSft)
            strLinea = objStreamReader.ReadLine()
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString()
            mPswUsr = Mid(strLinea, 1, 10).Trim()
            mPswDoc = Mid(strLinea, 11, 10).Trim()
            mPswSft = Mid(strLinea, 21, 10).Trim()
            mPswUti = Mid(strLinea, 31, 10).Trim()
            mPswSql = Mid(strLinea, 41, 10).Trim()
            mPswBd = Mid(strLinea, 51, 10).Trim()
            mPswSrv = Mid(strLinea, 61, 10).Trim()
            mPswLic = Mid(strLinea, 71, 10).Trim()
            mFecVal = Mid(strLinea, 81, 10).Trim()
            ' Both URLs have the form user:password@server. They differ only in which password
            ' field is embedded: the one from positions 21-30 or the one from 11-20.
            mstrPathSvrSqlSft = "http://" & mPswUsr & ":" & mPswSft & "@" & mSvr
            mstrUrl = "http://" & mPswUsr & ":" & mPswDoc & "@" & mSvr
            objStreamReader.Close()
        Catch exc As Exception
            If objStreamReader IsNot Nothing Then objStreamReader.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the license status in AutLicencias on cnnBDAut, which must already be open because
    ''' this method never opens it. bolError starts True and is cleared only when a row is read. A
    ''' failed query therefore leaves it True.
    ''' </summary>
    Private Sub Leer_StatusActivo()
        bolError = True
        strSvrSqlCnx = mSvr & ",1433"
        Dim exc As Exception
        Dim excSQL As Exception
        Try
            ' The lookup key is the two license values joined. For example, a 6-character license
            ' key followed by a 6-character PC key gives a 12-character key.
            strLic = "SELECT * FROM AutLicencias WHERE AutLicencias_Cve = " & PreparaStr(modClaveLicencia & modLicPc)
            cmdLic = New SqlClient.SqlCommand(strLic, cnnBDAut)
            dapLic.SelectCommand = New SqlClient.SqlCommand(strLic, cnnBDAut)
            darLic = cmdLic.ExecuteReader()
            If darLic.HasRows Then
                If darLic.Read() Then

                    Try
                        ' Column 1 is read as a 16-bit integer. If it cannot be read that way, the
                        ' status falls back to 0 but the row still counts as found.
                        mSta = darLic.GetInt16(1).ToString
                    Catch exc
                        mSta = "0"
                    End Try
                    bolError = False
                End If
            End If
        Catch excSQL
        Finally
            cmdLic.Dispose()
            dapLic.Dispose()
            darLic.Close()
        End Try
    End Sub

#End Region

#Region "       Control de Licencias"
    ''' <summary>
    ''' Records that this license, PC and system combination was used, on the already-open cnnBDAut.
    ''' The code first checks for an existing AutUso row. It then either inserts a new row or
    ''' refreshes the timestamp of the existing one. Query errors are swallowed, and a failed lookup
    ''' leads to an insert attempt.
    ''' </summary>
    Private Sub Verificar_Uso()
        Dim exc As Exception
        'Verifico la clave de licencia 
        bolexisteUso = False
        Try
            strLic = "SELECT * FROM AutUso WHERE AutUso_LicSie = " & PreparaStr(modClaveLicencia) & " AND AutUso_LicPc = " & PreparaStr(modLicPc) & " AND AutUso_Sis = " & PreparaStr(strSis)
            cmdLic = New SqlClient.SqlCommand(strLic, cnnBDAut)
            dapLic.SelectCommand = New SqlClient.SqlCommand(strLic, cnnBDAut)
            darLic = cmdLic.ExecuteReader()
            If darLic.HasRows Then
                If darLic.Read() Then
                    bolexisteUso = True
                End If
            End If
        Catch exc
        Finally
            cmdLic.Dispose()
            dapLic.Dispose()
            darLic.Close()
        End Try
        Select Case bolexisteUso
            Case False
                Try
                    ' The VALUES order must match the table's column order: license, PC, system,
                    ' then a timestamp formatted yyyyMMdd HH:mm:ss.
                    strLic = "INSERT INTO AutUso VALUES (" & PreparaStr(modClaveLicencia) & "," & PreparaStr(modLicPc) & "," & PreparaStr(strSis) & "," & PreparaStr(Format(Now, "yyyyMMdd HH:mm:ss").ToString) & ")"
                    dapLic.InsertCommand = New SqlClient.SqlCommand(strLic, cnnBDAut)
                    cmdLic = New SqlClient.SqlCommand(strLic, cnnBDAut)
                    cmdLic.ExecuteNonQuery()
                Catch exc
                Finally
                    dapLic.Dispose()
                End Try
            Case True
                Try
                    strLic = "UPDATE AutUso SET AutUso_Fec = " & PreparaStr(Format(Now, "yyyyMMdd HH:mm:ss").ToString) & " WHERE AutUso_LicSie = " &
                            PreparaStr(modClaveLicencia) & " AND AutUso_LicPc = " & PreparaStr(modLicPc) & " AND AutUso_Sis = " & PreparaStr(strSis)
                    dapLic.UpdateCommand = New SqlClient.SqlCommand(strLic, cnnBDAut)
                    cmdLic = New SqlClient.SqlCommand(strLic, cnnBDAut)
                    cmdLic.ExecuteNonQuery()
                Catch exc
                    dapLic.Dispose()
                End Try
        End Select
    End Sub
#End Region

#Region "       Control de Versiones"
    ''' <summary>
    ''' Applies schema changes to BDOpe in sequence through Actualiza_BDOpe, which ignores errors. A
    ''' step whose object already exists simply fails quietly, and the next step still runs. The
    ''' view is dropped first so that it is rebuilt with the current definition on every call.
    ''' </summary>
    Private Sub Verifica_Version()
        strVersion = "DROP VIEW vwInc"
        Actualiza_BDOpe()

        'Creo la vista de incidencias en movimientos 20100804
        strVersion = "CREATE VIEW vwInc AS SELECT OpeInc.OpeInc_Pdp AS aPdp, OpeInc.OpeInc_Cve AS aCve, SUBSTRING(OpeInc.OpeInc_Cve, 5, 6) AS aFac, OpeInc.OpeInc_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeInc.OpeInc_Can AS aCan, OpeIns.OpeIns_Uan AS aUan, OpeInc.OpeInc_Uni AS aUnit, OpeInc.OpeInc_Can * OpeInc.OpeInc_Uni AS aExt, OpeIns.OpeIns_Uco AS aUco, OpeIns.OpeIns_Pco AS aPco, OpeIns.OpeIns_Fco AS aFco, OpeInc.OpeInc_Can / OpeIns.OpeIns_Fco AS aCanC, ROUND(OpeInc.OpeInc_Can / OpeIns.OpeIns_Fco + .49, 0) AS aCanA, ROUND(OpeInc.OpeInc_Can / OpeIns.OpeIns_Fco + .49, 0) * OpeIns.OpeIns_Pco AS aExtA, OpePdp.OpePdp_Fec AS aFec, OpePdp.OpePdp_Tca AS aTca, OpePdp.OpePdp_Cli AS aCli, OpeCli.OpeCli_Rfc AS aRfc, OpeCli.OpeCli_Nom AS aNom, OpeCli.OpeCli_Dom AS aDom, OpeCli.OpeCli_Col AS aCol, OpeCli.OpeCli_Ciu AS aCiu, OpeCli.OpeCli_Cp AS aCp, OpePdp.OpePdp_Cve AS aFol FROM OpeInc INNER JOIN OpeIns ON OpeInc.OpeInc_Ins = OpeIns.OpeIns_Cve INNER JOIN OpePdp ON OpeInc.OpeInc_Pdp = OpePdp.OpePdp_Cve INNER JOIN OpeCli ON OpePdp.OpePdp_Cli = OpeCli.OpeCli_Cve"
        ' In the view, the conversion quantity adds .49 before rounding to 0 decimals. For
        ' example, a ratio of 2.3 becomes ROUND(2.79) = 3, and the purchase extension is that
        ' rounded quantity times OpeIns_Pco.
        Actualiza_BDOpe()

        'Creo tabla de referencias 20100808
        strVersion = "CREATE TABLE OpeRef (OpeRef_Cve char(36) NOT NULL, OpeRef_Des char(150), OpeRef_Rec char(6), PRIMARY KEY (OpeRef_Cve))"
        Actualiza_BDOpe()

        'Campo nuevo 20100818
        strVersion = "ALTER TABLE OpeRef ADD OpeRef_Alm char(3)"
        ' This must follow the CREATE TABLE above because it adds a column to that table. On later
        ' runs both statements fail quietly once the column exists.
        Actualiza_BDOpe()

    End Sub

    ''' <summary>
    ''' Executes strVersion on a fresh BDOpe connection and sets bolError to False only on success.
    ''' Callers must load strVersion before calling. Exceptions are discarded, and the connection is
    ''' always closed in Finally.
    ''' </summary>
    Private Sub Actualiza_BDOpe()
        Dim exc As Exception
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdVersion = New SqlClient.SqlCommand(strVersion, cnnBDOpe)
            dapVersion.InsertCommand = New SqlClient.SqlCommand(strVersion, cnnBDOpe)
            cmdVersion.ExecuteNonQuery()
            bolError = False
        Catch exc
        Finally
            dapVersion.Dispose()
            cmdVersion.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the cached user line from User.dat on the current drive. Characters 1-4 are the user
    ''' key, 5-14 are the date, and position 15 onward is the name. intUsr ends as 1 only when the
    ''' file was read and its stored date equals today. Otherwise it is 0, which forces a fresh
    ''' login.
    ''' </summary>
    Private Sub Verifica_Usr()
        Dim exc As Exception
        intUsr = 0
        Try
            strLinea = Mid(CurDir, 1, 2) & "\SierraDocs\User.dat"
            objStreamReader = New StreamReader(strLinea)
            strLInea2 = objStreamReader.ReadLine()
            objStreamReader.Close()
            Try
                modClaveUsuarioAcceso = Mid(strLInea2, 1, 4)
            Catch exc
                modClaveUsuarioAcceso = ""
            End Try
            modClaveUsuario = modClaveUsuarioAcceso

            'Recupero la fecha de la licencia
            Try
                ' The 10-character slice is converted to a date implicitly. If conversion fails,
                ' yesterday's date is used so that the date check below rejects the cache.
                datFecUsr = Mid(strLInea2, 5, 10)
            Catch exc
                datFecUsr = Today.AddDays(-1)
            End Try

            'Recupero el nombre del usuario
            Try
                modNombreUsuarioAcceso = Mid(strLInea2, 15)
            Catch exc
                modNombreUsuarioAcceso = ""
            End Try
            modNombreUsuario = modNombreUsuarioAcceso

            intUsr = 1
        Catch exc
            objStreamReader.Close()
        End Try

        'Verifico la fecha de la licencia
        If datFecUsr <> Now.Date Then
            intUsr = 0
        End If

    End Sub

    ''' <summary>
    ''' Rewrites User.dat (append is False) with the user key, today's short date and the name
    ''' concatenated. This line must match the positions that Verifica_Usr reads. The date only
    ''' lands in characters 5-14 when the key is 4 characters and the short date format yields 10
    ''' characters.
    ''' </summary>
    Private Sub Actualiza_Usr()
        Dim exc As Exception
        'Actualizo User.dat
        Try
            objStreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir, 1, 2) & "\SierraDocs\User.dat", False)
            strLinea = modClaveUsuario & Now.ToShortDateString & modNombreUsuarioAcceso
            objStreamWriter.WriteLine(strLinea)
            objStreamWriter.Close()
        Catch exc
            objStreamWriter.Close()
        End Try
    End Sub
#End Region

#End Region

#Region "Eventos del Formulario"
    ''' <summary>
    ''' Each menu handler here follows the same pattern. It shows the wait cursor, opens the form
    ''' modally, and restores the default cursor only after the dialog closes.
    ''' </summary>
    Private Sub AltProgramaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AltProgramaToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPdp_AltProgProd
        frm.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub ALtRecetasToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ALtRecetasToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPdp_AltaReceta
        frm.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub AltAlmacenesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AltAlmacenesToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPdp_AltaAlmacen
        frm.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub AltGruposToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AltGruposToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPdp_AltaGrupo
        frm.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' This item opens frmPdp_AltaSel2, not a form named after the menu text.
    ''' </summary>
    Private Sub AltSeleccionesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AltSeleccionesToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPdp_AltaSel2
        frm.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' This item follows the same modal pattern, so control returns here only after the form
    ''' closes.
    ''' </summary>
    Private Sub AltAgrupacionesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AltAgrupacionesToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPdp_AltaAgrupaciones
        frm.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

#End Region

End Class
End Namespace
