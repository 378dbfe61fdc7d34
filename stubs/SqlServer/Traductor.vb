' Stand-in for SQL Server: turns the T-SQL forms that the program sends, and MariaDB lacks, into MariaDB's.
' Only those forms: DELETE X WHERE, INSERT X (…)/VALUES, TOP (n) [PERCENT], EXEC dbo.p args, LEN, ISNULL,
' GETDATE(), [brackets], dbo., sp_password, and in DDL IDENTITY(1,1), float and CREATE PROCEDURE p AS.

Friend Module Traductor
    Private Const Opc As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline

    ' A script's batches, separated by GO lines as in SQL Server's tools; comment lines left out.
    Public Function Lotes(strGuion As String) As String()
        strGuion = Regex.Replace(strGuion, "^\s*--.*$", "", RegexOptions.Multiline)
        Return Regex.Split(strGuion, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
    End Function

    ' A batch's statements, split at ';' outside quotes; a CREATE PROCEDURE batch stays whole.
    Public Function Sentencias(strLote As String) As List(Of String)
        Dim lista As New List(Of String)
        If Regex.IsMatch(strLote, "^\s*CREATE\s+PROC", Opc) Then
            lista.Add(strLote.Trim().TrimEnd(";"c))
            Return lista
        End If
        Dim sb As New StringBuilder()
        Dim bolComilla As Boolean = False
        For Each ch As Char In strLote
            If ch = "'"c Then bolComilla = Not bolComilla
            If ch = ";"c AndAlso Not bolComilla Then
                If sb.ToString().Trim() <> "" Then lista.Add(sb.ToString().Trim())
                sb.Clear()
            Else
                sb.Append(ch)
            End If
        Next
        If sb.ToString().Trim() <> "" Then lista.Add(sb.ToString().Trim())
        Return lista
    End Function

    Public Function Traducir(strSql As String) As String
        Dim s As String = strSql
        ' Outside quoted strings: brackets, dbo., functions, IDENTITY.
        s = Regex.Replace(s, "'(?:[^']|'')*'|[^']+", Function(m As Match) If(m.Value.StartsWith("'"), m.Value, Fuera(m.Value)))
        Dim m2 As Match = Regex.Match(s, "^\s*EXEC(?:UTE)?\s+(\w+)\s*(.*)$", Opc)
        If m2.Success Then
            ' Logins are not checked by the stand-in: a password change has nothing to change.
            If m2.Groups(1).Value.Equals("sp_password", StringComparison.OrdinalIgnoreCase) Then Return "DO 0"
            Return "CALL " & m2.Groups(1).Value & "(" & m2.Groups(2).Value.Trim() & ")"
        End If
        s = Regex.Replace(s, "^(\s*)DELETE\s+(?!FROM\b)(\w+)", "$1DELETE FROM $2", Opc)
        s = Regex.Replace(s, "^(\s*)INSERT\s+(?!INTO\b)(\w+)", "$1INSERT INTO $2", Opc)
        s = Regex.Replace(s, "^(\s*CREATE\s+PROC(?:EDURE)?\s+\w+)\s+AS\s+BEGIN\b", "$1() BEGIN", Opc)
        ' SQL Server's float is 8 bytes, MariaDB's 4.
        If Regex.IsMatch(s, "^\s*(CREATE|ALTER)\s+TABLE\b", Opc) Then s = Regex.Replace(s, "\bfloat\b", "double", Opc)
        Dim m3 As Match = Regex.Match(s, "^(\s*SELECT\s+)TOP\s*\(?\s*(\d+)\s*\)?(\s+PERCENT\b)?", Opc)
        If m3.Success Then
            If Not m3.Groups(3).Success Then
                s = m3.Groups(1).Value & s.Substring(m3.Length) & " LIMIT " & m3.Groups(2).Value
            ElseIf m3.Groups(2).Value = "100" Then
                s = m3.Groups(1).Value & s.Substring(m3.Length)
            End If
        End If
        Return s
    End Function

    Private Function Fuera(s As String) As String
        s = Regex.Replace(s, "\[(\w+)\]", "$1")
        s = Regex.Replace(s, "\bdbo\.", "", Opc)
        s = Regex.Replace(s, "\bLEN\s*\(", "CHAR_LENGTH(", Opc)
        s = Regex.Replace(s, "\bISNULL\s*\(", "IFNULL(", Opc)
        s = Regex.Replace(s, "\bGETDATE\s*\(\s*\)", "NOW()", Opc)
        s = Regex.Replace(s, "\bIDENTITY\s*\(\s*\d+\s*,\s*\d+\s*\)", "AUTO_INCREMENT", Opc)
        Return s
    End Function
End Module
