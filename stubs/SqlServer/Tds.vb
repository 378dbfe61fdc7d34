' Stand-in for SQL Server: the TDS pieces, tokens written to the client (Respuesta) and the typed
' RPC parameter values read from it (Lector). Types as System.Data.SqlClient sends and reads them.

Friend Module Tds
    ' SQL_Latin1_General_CP1_CI_AS: LCID 0x0409, code page 1252.
    Friend ReadOnly Colacion As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Friend ReadOnly Fecha0 As New Date(1900, 1, 1)

    ' PRELOGIN answer: version 16.0, encryption NOT_SUP, no instance, no MARS.
    Friend Function Prelogin() As Byte()
        ' The same bytes go back whatever the client's PRELOGIN asked for, because the function
        ' takes no request. SQL Server shapes its answer from its own settings and from the
        ' options the client sent.
        Return {0, 0, 21, 0, 6, 1, 0, 27, 0, 1, 2, 0, 28, 0, 1, 4, 0, 29, 0, 1, &HFF,
                16, 0, 0, 0, 0, 0, 2, 0, 0}
    End Function
End Module

' A column of a result set as it goes on the wire.
Friend Class Columna
    Public Nombre As String
    Public Tipo As Byte
    Public Largo As Integer
    Public Prec As Integer
    Public Escala As Integer
    Public Rellenar As Boolean
    Public Plp As Boolean
End Class

' Builds the token stream of one answer.
Friend Class Respuesta
    Private ReadOnly ms As New MemoryStream()
    Private ReadOnly bw As New BinaryWriter(ms)

    Public Function Bytes() As Byte()
        bw.Flush()
        Return ms.ToArray()
    End Function

    Private Sub BVarChar(s As String)
        bw.Write(CByte(s.Length)) : bw.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    Public Sub EnvCambio(intTipo As Integer, strNuevo As String, strViejo As String)
        bw.Write(CByte(&HE3)) : bw.Write(CUShort(3 + 2 * (strNuevo.Length + strViejo.Length)))
        bw.Write(CByte(intTipo)) : BVarChar(strNuevo) : BVarChar(strViejo)
    End Sub

    Public Sub EnvColacion()
        bw.Write(CByte(&HE3)) : bw.Write(CUShort(8)) : bw.Write(CByte(7))
        bw.Write(CByte(5)) : bw.Write(Colacion) : bw.Write(CByte(0))
    End Sub

    Public Sub LoginAck()
        ' In LOGINACK the stub gives its own name as the program, where SQL Server reports its own
        ' product name.
        Dim strProg As String = "NormeZa SqlServer stand-in"
        bw.Write(CByte(&HAD)) : bw.Write(CUShort(10 + 2 * strProg.Length))
        bw.Write(CByte(1)) : bw.Write(New Byte() {&H74, 0, 0, 4}) : BVarChar(strProg)
        bw.Write(New Byte() {16, 0, 7, &HD0})
    End Sub

    Public Sub ErrorSql(intNumero As Integer, strMensaje As String, intClase As Integer)
        ' Here the server name is fixed, the procedure name is empty, and state and line number
        ' are always 1. SQL Server reports its own server name and the procedure, state and line
        ' where the error arose.
        Dim strServidor As String = "127.0.0.1"
        bw.Write(CByte(&HAA)) : bw.Write(CUShort(4 + 1 + 1 + 2 + 2 * strMensaje.Length + 1 + 2 * strServidor.Length + 1 + 4))
        bw.Write(intNumero) : bw.Write(CByte(1)) : bw.Write(CByte(intClase))
        bw.Write(CUShort(strMensaje.Length)) : bw.Write(Encoding.Unicode.GetBytes(strMensaje))
        BVarChar(strServidor) : BVarChar("") : bw.Write(1)
    End Sub

    ' DONE (FD), DONEPROC (FE), DONEINPROC (FF).
    Public Sub Done(bytToken As Byte, intEstado As Integer, intCmd As Integer, lngFilas As Long)
        bw.Write(bytToken) : bw.Write(CUShort(intEstado)) : bw.Write(CUShort(intCmd)) : bw.Write(lngFilas)
    End Sub

    Public Sub EstadoRetorno(intValor As Integer)
        bw.Write(CByte(&H79)) : bw.Write(intValor)
    End Sub

    ' COLMETADATA and one ROW per row of the reader, with SQL Server types; returns the row count.
    Public Function Resultado(rd As MySqlDataReader) As Long
        Dim tabEsq As DataTable = rd.GetSchemaTable()
        Dim cols As New List(Of Columna)
        For i As Integer = 0 To rd.FieldCount - 1
            Dim c As New Columna With {.Nombre = rd.GetName(i)}
            Dim fila As DataRow = tabEsq.Rows(i)
            Dim intTam As Integer = CInt(Math.Min(Integer.MaxValue, CLng(fila("ColumnSize"))))
            Dim t As Type = rd.GetFieldType(i)
            If t Is GetType(String) Then
                c.Tipo = &HA7
                If rd.GetDataTypeName(i).StartsWith("CHAR") AndAlso intTam <= 8000 Then c.Tipo = &HAF : c.Rellenar = True
                c.Largo = Math.Max(1, intTam) : c.Plp = intTam > 8000
            ElseIf t Is GetType(Byte()) Then
                c.Tipo = &HA5 : c.Largo = Math.Max(1, intTam) : c.Plp = intTam > 8000
            ElseIf t Is GetType(Decimal) Then
                c.Tipo = &H6A
                Dim intEsc As Integer = CInt(fila("NumericScale")), intPrec As Integer = CInt(fila("NumericPrecision"))
                ' A scale above 20 is cut to 20, and the precision is lowered by the same amount.
                ' SQL Server sends a decimal column's own declared scale, which can be up to 38.
                c.Escala = Math.Min(intEsc, 20)
                c.Prec = Math.Max(1, Math.Min(38, intPrec - intEsc + c.Escala))
                c.Largo = If(c.Prec <= 9, 5, If(c.Prec <= 19, 9, If(c.Prec <= 28, 13, 17)))
            ElseIf t Is GetType(Integer) Then
                c.Tipo = &H26 : c.Largo = 4
            ElseIf t Is GetType(Short) OrElse t Is GetType(UShort) Then
                c.Tipo = &H26 : c.Largo = 2
            ElseIf t Is GetType(Byte) OrElse t Is GetType(SByte) Then
                c.Tipo = &H26 : c.Largo = 1
            ElseIf t Is GetType(Long) OrElse t Is GetType(UInteger) OrElse t Is GetType(ULong) AndAlso rd.GetDataTypeName(i) <> "BIT" Then
                c.Tipo = &H26 : c.Largo = 8
            ElseIf t Is GetType(Boolean) OrElse t Is GetType(ULong) Then
                c.Tipo = &H68 : c.Largo = 1
            ElseIf t Is GetType(Single) Then
                c.Tipo = &H6D : c.Largo = 4
            ElseIf t Is GetType(Double) Then
                c.Tipo = &H6D : c.Largo = 8
            ElseIf t Is GetType(Date) Then
                c.Tipo = &H6F : c.Largo = 8
            Else
                ' A column of any other .NET type goes out as varchar(8000), while SQL Server
                ' describes each column with its own type.
                c.Tipo = &HA7 : c.Largo = 8000
            End If
            cols.Add(c)
        Next
        bw.Write(CByte(&H81)) : bw.Write(CUShort(cols.Count))
        For Each c In cols
            bw.Write(0) : bw.Write(CUShort(&H9)) : bw.Write(c.Tipo)
            Select Case c.Tipo
                Case &HA7, &HAF : bw.Write(CUShort(If(c.Plp, &HFFFF, c.Largo))) : bw.Write(Colacion)
                Case &HA5 : bw.Write(CUShort(If(c.Plp, &HFFFF, c.Largo)))
                Case &H6A : bw.Write(CByte(c.Largo)) : bw.Write(CByte(c.Prec)) : bw.Write(CByte(c.Escala))
                Case Else : bw.Write(CByte(c.Largo))
            End Select
            BVarChar(c.Nombre)
        Next
        Dim lngFilas As Long = 0
        While rd.Read()
            bw.Write(CByte(&HD1))
            For i As Integer = 0 To cols.Count - 1
                Valor(cols(i), If(rd.IsDBNull(i), Nothing, rd.GetValue(i)))
            Next
            lngFilas += 1
        End While
        Return lngFilas
    End Function

    Private Sub Valor(c As Columna, v As Object)
        Select Case c.Tipo
            Case &HA7, &HAF, &HA5
                Dim dat As Byte() = Nothing
                If v IsNot Nothing Then
                    If c.Tipo = &HA5 Then
                        dat = CType(v, Byte())
                    Else
                        Dim s As String = CStr(v)
                        If c.Rellenar Then s = s.PadRight(c.Largo)
                        dat = Cp1252.GetBytes(s)
                    End If
                End If
                If c.Plp Then
                    If dat Is Nothing Then bw.Write(ULong.MaxValue) : Return
                    bw.Write(CULng(dat.Length))
                    If dat.Length > 0 Then bw.Write(dat.Length) : bw.Write(dat)
                    bw.Write(0)
                ElseIf dat Is Nothing Then
                    bw.Write(UShort.MaxValue)
                Else
                    bw.Write(CUShort(dat.Length)) : bw.Write(dat)
                End If
            Case Else
                If v Is Nothing Then bw.Write(CByte(0)) : Return
                bw.Write(CByte(c.Largo))
                Select Case c.Tipo
                    Case &H26
                        Select Case c.Largo
                            Case 1 : bw.Write(CByte(v))
                            Case 2 : bw.Write(CShort(v))
                            Case 4 : bw.Write(CInt(v))
                            Case Else : bw.Write(CLng(v))
                        End Select
                    Case &H68 : bw.Write(CByte(If(CBool(v), 1, 0)))
                    Case &H6D : If c.Largo = 4 Then bw.Write(CSng(v)) Else bw.Write(CDbl(v))
                    Case &H6F
                        Dim f As Date = CDate(v)
                        Dim intDias As Integer = (f.Date - Fecha0).Days
                        Dim intTics As Integer = CInt(Math.Round(f.TimeOfDay.Ticks / 10000000.0 * 300))
                        If intTics >= 25920000 Then intDias += 1 : intTics = 0
                        bw.Write(intDias) : bw.Write(intTics)
                    Case &H6A
                        ' Sign byte, then the value times 10^scale as a little-endian integer.
                        Dim d As Decimal = Math.Round(CDec(v), c.Escala)
                        Dim bits As Integer() = Decimal.GetBits(d)
                        Dim intVuelta As Integer = 0
                        While ((bits(3) >> 16) And 255) < c.Escala AndAlso intVuelta < 40
                            d *= New Decimal(10, 0, 0, False, 1)
                            bits = Decimal.GetBits(d) : intVuelta += 1
                        End While
                        bw.Write(CByte(If(d < 0, 0, 1)))
                        Dim mag(15) As Byte
                        For k As Integer = 0 To 2
                            BitConverter.GetBytes(bits(k)).CopyTo(mag, 4 * k)
                        Next
                        bw.Write(mag, 0, c.Largo - 1)
                End Select
        End Select
    End Sub
End Class

' Reads an RPC request: names, and TYPE_INFO + value of each parameter.
Friend Class Lector
    Private ReadOnly b As Byte()
    Public Pos As Integer

    Public Sub New(datos As Byte())
        b = datos
    End Sub

    Public Function Octeto() As Integer
        Pos += 1
        Return b(Pos - 1)
    End Function

    Public Function Entero16() As Integer
        Pos += 2
        Return BitConverter.ToUInt16(b, Pos - 2)
    End Function

    Public Function Entero32() As Integer
        Pos += 4
        Return BitConverter.ToInt32(b, Pos - 4)
    End Function

    Public Function Bytes(n As Integer) As Byte()
        Dim r(n - 1) As Byte
        Array.Copy(b, Pos, r, 0, n)
        Pos += n
        Return r
    End Function

    Public Function Ucs2(intCaracteres As Integer) As String
        Return Encoding.Unicode.GetString(Bytes(2 * intCaracteres))
    End Function

    ' PLP: total length, then chunks until a zero-length one.
    Private Function Plp() As Byte()
        Dim lngTotal As Long = BitConverter.ToInt64(b, Pos) : Pos += 8
        If lngTotal = -1 Then Return Nothing
        Dim ms As New MemoryStream()
        Do
            Dim n As Integer = Entero32()
            If n = 0 Then Exit Do
            ms.Write(b, Pos, n) : Pos += n
        Loop
        Return ms.ToArray()
    End Function

    Public Function Valor() As Object
        Dim t As Integer = Octeto()
        Select Case t
            Case &H26, &H68, &H6D, &H6F, &H30, &H34, &H38, &H7F, &H32, &H3B, &H3E, &H3D
                Dim n As Integer
                Select Case t
                    Case &H30, &H32 : n = 1
                    Case &H34 : n = 2
                    Case &H38, &H3B : n = 4
                    Case &H7F, &H3E, &H3D : n = 8
                    Case Else
                        Octeto() : n = Octeto()
                        If n = 0 Then Return DBNull.Value
                End Select
                Dim v As Byte() = Bytes(n)
                Select Case t
                    Case &H68, &H32 : Return v(0) <> 0
                    Case &H6D, &H3B, &H3E : Return If(n = 4, CDbl(BitConverter.ToSingle(v, 0)), BitConverter.ToDouble(v, 0))
                    Case &H6F, &H3D
                        If n = 4 Then Return Fecha0.AddDays(BitConverter.ToUInt16(v, 0)).AddMinutes(BitConverter.ToUInt16(v, 2))
                        Return Fecha0.AddDays(BitConverter.ToInt32(v, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(v, 4) / 0.3))
                    Case Else
                        Select Case n
                            Case 1 : Return CInt(v(0))
                            Case 2 : Return CInt(BitConverter.ToInt16(v, 0))
                            Case 4 : Return BitConverter.ToInt32(v, 0)
                            Case Else : Return BitConverter.ToInt64(v, 0)
                        End Select
                End Select
            Case &H6A, &H6C
                Octeto() : Octeto()
                Dim intEsc As Integer = Octeto()
                Dim n As Integer = Octeto()
                If n = 0 Then Return DBNull.Value
                Dim bolPositivo As Boolean = Octeto() = 1
                Dim mag(15) As Byte
                Array.Copy(Bytes(n - 1), mag, n - 1)
                Return New Decimal(BitConverter.ToInt32(mag, 0), BitConverter.ToInt32(mag, 4), BitConverter.ToInt32(mag, 8), Not bolPositivo, CByte(intEsc))
            Case &HA7, &HAF, &HE7, &HEF, &HA5, &HAD
                Dim intMax As Integer = Entero16()
                If t <> &HA5 AndAlso t <> &HAD Then Bytes(5)
                Dim dat As Byte()
                If intMax = &HFFFF Then
                    dat = Plp()
                Else
                    Dim n As Integer = Entero16()
                    dat = If(n = &HFFFF, Nothing, Bytes(n))
                End If
                If dat Is Nothing Then Return DBNull.Value
                If t = &HA5 OrElse t = &HAD Then Return dat
                Return If(t = &HE7 OrElse t = &HEF, Encoding.Unicode.GetString(dat), Cp1252.GetString(dat))
            Case &H63, &H23, &H22
                Entero32()
                If t <> &H22 Then Bytes(5)
                Dim n As Integer = Entero32()
                If n = -1 Then Return DBNull.Value
                Dim dat As Byte() = Bytes(n)
                If t = &H22 Then Return dat
                Return If(t = &H63, Encoding.Unicode.GetString(dat), Cp1252.GetString(dat))
        End Select
        ' Any type code outside the cases above throws. SQL Server also accepts other RPC
        ' parameter types, such as uniqueidentifier or datetime2.
        Throw New NotSupportedException("TDS type 0x" & t.ToString("X2"))
    End Function
End Class
