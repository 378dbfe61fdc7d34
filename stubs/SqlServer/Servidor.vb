' Stand-in for SQL Server (SQL Server can't be had here): a small TDS server on 127.0.0.1 that answers
' PRELOGIN, LOGIN7, SQL batches, RPC (sp_executesql and named procedures) and attention, and hands every
' statement to MariaDB through MySqlConnector, one MariaDB database per SQL Server database name.
' Usage: mono SqlServer.exe 14330   (MariaDB from NZ_MARIADB_HOST/PORT/USER/PASSWORD, schema scripts from NZ_BD_DIR)

Module Servidor
    Friend ReadOnly Cp1252 As Encoding = Encoding.GetEncoding(1252)
    Private ReadOnly objCandado As New Object

    Sub Main(args As String())
        Dim intPuerto As Integer = If(args.Length > 0, CInt(args(0)), 14330)
        ' Listens only on the loopback address and, without an argument, on port 14330, whereas a
        ' default SQL Server instance uses port 1433.
        Dim lis As New TcpListener(IPAddress.Loopback, intPuerto)
        lis.Start()
        Console.WriteLine("SqlServer stand-in listening on 127.0.0.1," & intPuerto)
        Do
            Dim cli As TcpClient = lis.AcceptTcpClient()
            Dim hilo As New Thread(Sub() Atender(cli))
            hilo.IsBackground = True
            hilo.Start()
        Loop
    End Sub

    Private Sub Atender(cli As TcpClient)
        ' Each packet goes out at once: a header and its body written apart would wait out the client's delayed ACK.
        cli.NoDelay = True
        Dim ses As New Sesion(cli.GetStream())
        Try
            ses.Ciclo()
        Catch ex As IOException
        Catch ex As Exception
            Console.WriteLine(ex.ToString())
        Finally
            ses.Cerrar()
            cli.Close()
        End Try
    End Sub

    Private Function Env(strNombre As String, strDefecto As String) As String
        Dim strValor As String = Environment.GetEnvironmentVariable(strNombre)
        Return If(String.IsNullOrEmpty(strValor), strDefecto, strValor)
    End Function

    Friend Function CadenaMariaDB(strBase As String) As String
        Dim b As New MySqlConnectionStringBuilder()
        b.Server = Env("NZ_MARIADB_HOST", "127.0.0.1")
        b.Port = CUInt(Env("NZ_MARIADB_PORT", "3306"))
        b.UserID = Env("NZ_MARIADB_USER", "normeza")
        b.Password = Env("NZ_MARIADB_PASSWORD", "normeza")
        b.SslMode = MySqlSslMode.None
        b.GuidFormat = MySqlGuidFormat.None
        If strBase <> "" Then b.Database = strBase
        Return b.ConnectionString
    End Function

    ' Folder of the schema scripts: NZ_BD_DIR, else the first src/BD found above the program.
    Private Function CarpetaBD() As String
        Dim strDir As String = Env("NZ_BD_DIR", "")
        If strDir <> "" Then Return strDir
        Dim dir As DirectoryInfo = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do While dir IsNot Nothing
            If Directory.Exists(Path.Combine(dir.FullName, "src", "BD")) Then Return Path.Combine(dir.FullName, "src", "BD")
            dir = dir.Parent
        Loop
        Return Path.Combine("src", "BD")
    End Function

    ' Opens the MariaDB database of that name; a database that does not exist yet is created from
    ' src/BD/<name up to the first _>.sql (BDOpe_000001_2026 -> BDOpe.sql). Nothing to create it from: error 4060.
    Friend Function AbrirBase(strBase As String) As MySqlConnection
        ' A database that does not exist yet is created from a script during login, whereas SQL
        ' Server refuses a login to a missing database with error 4060. A name with any character
        ' other than letters, digits and underscore is refused outright.
        If Not Regex.IsMatch(strBase, "^\w+$") Then Throw New SqlError(4060, "Cannot open database """ & strBase & """ requested by the login. The login failed.")
        SyncLock objCandado
            Using cnn As New MySqlConnection(CadenaMariaDB(""))
                cnn.Open()
                Dim cmd As New MySqlCommand("SELECT COUNT(*) FROM information_schema.SCHEMATA WHERE SCHEMA_NAME = @b", cnn)
                cmd.Parameters.AddWithValue("@b", strBase)
                If CInt(cmd.ExecuteScalar()) = 0 Then
                    Dim strArchivo As String = Path.Combine(CarpetaBD(), strBase.Split("_"c)(0) & ".sql")
                    If Not File.Exists(strArchivo) Then Throw New SqlError(4060, "Cannot open database """ & strBase & """ requested by the login. The login failed.")
                    Call New MySqlCommand("CREATE DATABASE `" & strBase & "` CHARACTER SET latin1", cnn).ExecuteNonQuery()
                    Try
                        cnn.ChangeDatabase(strBase)
                        Preparar(cnn)
                        For Each strLote As String In Traductor.Lotes(File.ReadAllText(strArchivo, Cp1252))
                            For Each strSent As String In Traductor.Sentencias(strLote)
                                Call New MySqlCommand(Traductor.Traducir(strSent), cnn).ExecuteNonQuery()
                            Next
                        Next
                    Catch ex As Exception
                        Call New MySqlCommand("DROP DATABASE `" & strBase & "`", cnn).ExecuteNonQuery()
                        Throw New SqlError(4060, "Cannot create database """ & strBase & """ from " & strArchivo & ": " & ex.Message)
                    End Try
                End If
            End Using
        End SyncLock
        Dim cnnBase As New MySqlConnection(CadenaMariaDB(strBase))
        cnnBase.Open()
        Preparar(cnnBase)
        Return cnnBase
    End Function

    ' SQL Server takes a backslash in a string literally.
    Private Sub Preparar(cnn As MySqlConnection)
        Call New MySqlCommand("SET SESSION sql_mode = CONCAT(@@SESSION.sql_mode, ',NO_BACKSLASH_ESCAPES')", cnn).ExecuteNonQuery()
    End Sub
End Module

' An error to send to the client as an ERROR token.
Friend Class SqlError
    Inherits Exception
    Public ReadOnly Numero As Integer
    Public Sub New(intNumero As Integer, strMensaje As String)
        MyBase.New(strMensaje)
        Numero = intNumero
    End Sub
End Class

' One client connection: reads TDS messages, answers them, and keeps its MariaDB connection.
Friend Class Sesion
    Private ReadOnly stmRed As Stream
    Private intPaquete As Integer = 4096
    Private cnnMy As MySqlConnection
    Private ReadOnly dicColumnas As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Public Sub New(stm As Stream)
        stmRed = stm
    End Sub

    Public Sub Cerrar()
        If cnnMy IsNot Nothing Then cnnMy.Dispose()
    End Sub

    Public Sub Ciclo()
        Do
            Dim intTipo As Integer
            Dim bytMsg As Byte() = LeerMensaje(intTipo)
            If bytMsg Is Nothing Then Exit Do
            Select Case intTipo
                Case 18 : Enviar(Tds.Prelogin())
                Case 16 : Enviar(Login(bytMsg))
                Case 1
                    Dim intEnc As Integer = BitConverter.ToInt32(bytMsg, 0)
                    Dim resp As New Respuesta()
                    Dim bolError As Boolean = Ejecutar(Encoding.Unicode.GetString(bytMsg, intEnc, bytMsg.Length - intEnc), Nothing, False, resp)
                    resp.Done(&HFD, If(bolError, 2, 0), 0, 0)
                    Enviar(resp.Bytes())
                Case 3 : Enviar(Rpc(bytMsg))
                Case 6
                    Dim resp As New Respuesta()
                    ' Messages are handled one at a time, so an attention is read only after the
                    ' statement it was meant to cancel has finished, and here it is just
                    ' acknowledged. SQL Server cancels the running batch.
                    resp.Done(&HFD, &H20, 0, 0)
                    Enviar(resp.Bytes())
            End Select
        Loop
    End Sub

    ' A message: packets up to the one with the EOM bit; Nothing when the client has gone.
    Private Function LeerMensaje(ByRef intTipo As Integer) As Byte()
        Dim ms As New MemoryStream()
        Do
            Dim enc As Byte() = LeerExacto(8)
            If enc Is Nothing Then Return Nothing
            intTipo = enc(0)
            Dim intLargo As Integer = enc(2) * 256 + enc(3)
            Dim dat As Byte() = LeerExacto(intLargo - 8)
            If dat Is Nothing Then Return Nothing
            ms.Write(dat, 0, dat.Length)
            If (enc(1) And 1) = 1 Then Return ms.ToArray()
        Loop
    End Function

    Private Function LeerExacto(n As Integer) As Byte()
        Dim buf(n - 1) As Byte
        Dim intLeido As Integer = 0
        While intLeido < n
            Dim k As Integer = stmRed.Read(buf, intLeido, n - intLeido)
            If k <= 0 Then Return Nothing
            intLeido += k
        End While
        Return buf
    End Function

    ' Sends a tabular result (type 4) in packets of the negotiated size.
    Private Sub Enviar(datos As Byte())
        Dim intMax As Integer = intPaquete - 8
        Dim intPos As Integer = 0
        Dim intId As Integer = 1
        Do
            Dim n As Integer = Math.Min(intMax, datos.Length - intPos)
            Dim bolFin As Boolean = (intPos + n >= datos.Length)
            Dim enc As Byte() = {4, CByte(If(bolFin, 1, 0)), CByte((n + 8) >> 8), CByte((n + 8) And 255), 0, 0, CByte(intId And 255), 0}
            stmRed.Write(enc, 0, 8)
            stmRed.Write(datos, intPos, n)
            intPos += n : intId += 1
            If bolFin Then Exit Do
        Loop
        stmRed.Flush()
    End Sub

    ' LOGIN7: the database is at offset 68; the packet size at 8.
    Private Function Login(b As Byte()) As Byte()
        Dim resp As New Respuesta()
        Dim intPedido As Integer = BitConverter.ToInt32(b, 8)
        Dim strBase As String = Encoding.Unicode.GetString(b, BitConverter.ToUInt16(b, 68), 2 * BitConverter.ToUInt16(b, 70))
        If strBase = "" Then strBase = "master"
        Try
            cnnMy = AbrirBase(strBase)
        Catch ex As SqlError
            resp.ErrorSql(ex.Numero, ex.Message, 14)
            resp.Done(&HFD, 2, 0, 0)
            Return resp.Bytes()
        Catch ex As Exception
            resp.ErrorSql(4060, "Cannot open database """ & strBase & """: " & ex.Message, 14)
            resp.Done(&HFD, 2, 0, 0)
            Return resp.Bytes()
        End Try
        resp.EnvCambio(1, strBase, "master")
        resp.EnvColacion()
        If intPedido >= 512 AndAlso intPedido <= 32767 Then intPaquete = intPedido
        resp.EnvCambio(4, intPaquete.ToString(), "4096")
        resp.LoginAck()
        resp.Done(&HFD, 0, 0, 0)
        Return resp.Bytes()
    End Function

    ' RPC: sp_executesql (ProcID 10 or by name) with its typed parameters, or a named procedure (CALL).
    Private Function Rpc(b As Byte()) As Byte()
        Dim lec As New Lector(b)
        lec.Pos = BitConverter.ToInt32(b, 0)
        Dim intLargo As Integer = lec.Entero16()
        Dim strProc As String = If(intLargo = &HFFFF, "#" & lec.Entero16(), lec.Ucs2(intLargo))
        lec.Entero16()
        Dim lista As New List(Of KeyValuePair(Of String, Object))
        While lec.Pos < b.Length AndAlso b(lec.Pos) <> &HFF AndAlso b(lec.Pos) <> &H80
            Dim strNombre As String = lec.Ucs2(lec.Octeto())
            lec.Octeto()
            lista.Add(New KeyValuePair(Of String, Object)(strNombre, lec.Valor()))
        End While
        Dim resp As New Respuesta()
        Dim bolError As Boolean
        If strProc = "#10" OrElse strProc.EndsWith("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
            bolError = Ejecutar(CStr(lista(0).Value), lista.GetRange(Math.Min(2, lista.Count), Math.Max(0, lista.Count - 2)), True, resp)
        Else
            Dim nombres As New List(Of String)
            For i As Integer = 0 To lista.Count - 1
                If lista(i).Key = "" Then lista(i) = New KeyValuePair(Of String, Object)("@p" & i, lista(i).Value)
                nombres.Add(lista(i).Key)
            Next
            bolError = Ejecutar("EXEC " & strProc & " " & String.Join(", ", nombres), lista, True, resp)
        End If
        ' The return status is fixed at 0 on success and -6 on error, whereas SQL Server sends the
        ' value that the procedure itself returns.
        resp.EstadoRetorno(If(bolError, -6, 0))
        resp.Done(&HFE, If(bolError, 2, 0), 0, 0)
        Return resp.Bytes()
    End Function

    ' Runs each statement of a batch on MariaDB; result sets and counts go to resp. True on error.
    Private Function Ejecutar(strLote As String, parametros As List(Of KeyValuePair(Of String, Object)), bolEnProc As Boolean, resp As Respuesta) As Boolean
        Dim bytToken As Byte = CByte(If(bolEnProc, &HFF, &HFD))
        For Each strSent As String In Traductor.Sentencias(strLote)
            Dim strMy As String = ConListaColumnas(Traductor.Traducir(strSent))
            Try
                Using cmd As New MySqlCommand(strMy, cnnMy)
                    If parametros IsNot Nothing Then
                        For Each par In parametros
                            cmd.Parameters.AddWithValue(par.Key, par.Value)
                        Next
                    End If
                    Using rd As MySqlDataReader = cmd.ExecuteReader()
                        Dim bolResultado As Boolean = False
                        Do
                            If rd.FieldCount > 0 Then
                                resp.Done(bytToken, &H11, &HC1, resp.Resultado(rd))
                                bolResultado = True
                            End If
                        Loop While rd.NextResult()
                        rd.Close()
                        If Not bolResultado Then
                            ' Only INSERT, DELETE and UPDATE report a row count. Any other
                            ' statement without a result set gets a DONE with no count, whereas
                            ' SQL Server also counts rows for statements such as MERGE.
                            Dim m As Match = Regex.Match(strMy, "^\s*(INSERT|DELETE|UPDATE)\b", RegexOptions.IgnoreCase)
                            If m.Success Then
                                Dim intCmd As Integer = If(m.Groups(1).Value.ToUpper() = "INSERT", &HC3, If(m.Groups(1).Value.ToUpper() = "DELETE", &HC4, &HC5))
                                resp.Done(bytToken, &H11, intCmd, Math.Max(0, rd.RecordsAffected))
                            Else
                                resp.Done(bytToken, 1, 0, 0)
                            End If
                        End If
                    End Using
                End Using
            Catch ex As MySqlException
                ' The error numbers and text are MariaDB's, not SQL Server's, with 50000 when
                ' MariaDB gives none. The first failure ends the batch, whereas SQL Server goes on
                ' after many statement-level errors.
                resp.ErrorSql(If(ex.Number > 0, ex.Number, 50000), ex.Message, 16)
                Return True
            End Try
        Next
        Return False
    End Function

    ' SQL Server skips an IDENTITY column in INSERT … VALUES without a column list; MariaDB wants the list.
    Private Function ConListaColumnas(strSql As String) As String
        Dim m As Match = Regex.Match(strSql, "^\s*INSERT\s+INTO\s+(\w+)(?=\s+VALUES\b)", RegexOptions.IgnoreCase)
        If Not m.Success Then Return strSql
        Dim strTabla As String = m.Groups(1).Value
        Dim strLista As String = Nothing
        If Not dicColumnas.TryGetValue(strTabla, strLista) Then
            Dim cmd As New MySqlCommand("SELECT GROUP_CONCAT(IF(EXTRA LIKE '%auto_increment%', NULL, COLUMN_NAME) ORDER BY ORDINAL_POSITION), " &
                "SUM(EXTRA LIKE '%auto_increment%') FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = @t", cnnMy)
            cmd.Parameters.AddWithValue("@t", strTabla)
            Using rd As MySqlDataReader = cmd.ExecuteReader()
                rd.Read()
                strLista = If(Not rd.IsDBNull(1) AndAlso rd.GetDecimal(1) > 0, " (" & rd.GetString(0) & ")", "")
            End Using
            dicColumnas(strTabla) = strLista
        End If
        Return strSql.Substring(0, m.Index + m.Length) & strLista & strSql.Substring(m.Index + m.Length)
    End Function
End Class
