Namespace NormeZa
''' <summary>
''' Writes an amount in Spanish words, as printed on documents: 1160.5 in pesos ("P") gives
''' "(MIL CIENTO SESENTA PESOS 50/100 M.N.)"; in dollars ("D") "(… DOLARES 50/100 USD)".
''' </summary>
Public Class claseImporteAtexto
    ''' <summary>
    ''' The sign is dropped before conversion, so -1160.5 and 1160.5 produce the same words.
    ''' </summary>
    Public Clase_DblImporte As Double
    ''' <summary>
    ''' Only "D" selects the dollar wording; any other value, Nothing included, produces the pesos
    ''' wording.
    ''' </summary>
    Public Clase_StrMoneda As String
    Public Clase_StrImporte As String

    ''' <summary>
    ''' Indexed by the whole value 0 to 29, because Spanish writes each of these as a single word.
    ''' Index 0 is empty, so a round hundred adds only a space, which Trim later removes.
    ''' </summary>
    Private Shared ReadOnly strUnidades() As String = {"", "UN", "DOS", "TRES", "CUATRO", "CINCO", "SEIS", "SIETE", "OCHO", "NUEVE", _
        "DIEZ", "ONCE", "DOCE", "TRECE", "CATORCE", "QUINCE", "DIECISEIS", "DIECISIETE", "DIECIOCHO", "DIECINUEVE", _
        "VEINTE", "VEINTIUN", "VEINTIDOS", "VEINTITRES", "VEINTICUATRO", "VEINTICINCO", "VEINTISEIS", "VEINTISIETE", "VEINTIOCHO", "VEINTINUEVE"}
    ''' <summary>
    ''' Indexed by the tens digit. Slots 0 to 2 stay empty because values under 30 never reach this
    ''' table.
    ''' </summary>
    Private Shared ReadOnly strDecenas() As String = {"", "", "", "TREINTA", "CUARENTA", "CINCUENTA", "SESENTA", "SETENTA", "OCHENTA", "NOVENTA"}
    Private Shared ReadOnly strCentenas() As String = {"", "CIENTO", "DOSCIENTOS", "TRESCIENTOS", "CUATROCIENTOS", "QUINIENTOS", _
        "SEISCIENTOS", "SETECIENTOS", "OCHOCIENTOS", "NOVECIENTOS"}

    Public Sub Clase_ConvierteImporteAtexto()
        ' Works in whole cents, rounding half away from zero. For 1160.5 this gives 116050 cents:
        ' 116050 \ 100 = 1160 is the integer part and 116050 Mod 100 = 50 is the cents part.
        Dim lngCentavos As Long = CLng(Math.Round(Math.Abs(Clase_DblImporte) * 100, 0, MidpointRounding.AwayFromZero))
        Dim lngEnteros As Long = lngCentavos \ 100
        Dim strTexto As String = If(lngEnteros = 0, "CERO", Letras(lngEnteros))
        If Clase_StrMoneda = "D" Then
            strTexto &= If(lngEnteros = 1, " DOLAR ", " DOLARES ") & Format(lngCentavos Mod 100, "00") & "/100 USD"
        Else
            ' An exact multiple of a million takes "DE": 2000000 gives "DOS MILLONES DE PESOS
            ' 00/100 M.N.".
            strTexto &= If(lngEnteros Mod 1000000 = 0, " DE", "") & If(lngEnteros = 1, " PESO ", " PESOS ") & Format(lngCentavos Mod 100, "00") & "/100 M.N."
        End If
        Clase_StrImporte = "(" & strTexto & ")"
    End Sub

    ' Words for 1 to 999 999 999 999.
    Private Function Letras(ByVal lngValor As Long) As String
        ' Splits the value into groups of three digits: 1234567 gives 1 million, 234 thousand and
        ' 567.
        Dim lngMillones As Long = lngValor \ 1000000
        Dim lngMiles As Long = (lngValor \ 1000) Mod 1000
        Dim intResto As Integer = CInt(lngValor Mod 1000)
        Dim strTexto As String = ""
        If lngMillones = 1 Then
            strTexto = "UN MILLON"
        ElseIf lngMillones > 1 Then
            ' Counts above one million recurse, so the millions group can itself carry thousands.
            strTexto = Letras(lngMillones) & " MILLONES"
        End If
        If lngMiles = 1 Then
            ' A single thousand is written "MIL", never "UN MIL".
            strTexto &= " MIL"
        ElseIf lngMiles > 1 Then
            strTexto &= " " & Centenas(CInt(lngMiles)) & " MIL"
        End If
        If intResto > 0 Then strTexto &= " " & Centenas(intResto)
        Return strTexto.Trim
    End Function

    ' Words for 1 to 999.
    Private Function Centenas(ByVal intValor As Integer) As String
        If intValor = 100 Then Return "CIEN"
        Dim intDecenas As Integer = intValor Mod 100
        Dim strTexto As String = strCentenas(intValor \ 100)
        ' Below 30 a single word is used. From 30 up, the tens word joins the units word with "Y":
        ' 45 gives "CUARENTA Y CINCO" and 31 gives "TREINTA Y UN".
        If intDecenas < 30 Then
            strTexto &= " " & strUnidades(intDecenas)
        Else
            strTexto &= " " & strDecenas(intDecenas \ 10) & If(intDecenas Mod 10 > 0, " Y " & strUnidades(intDecenas Mod 10), "")
        End If
        Return strTexto.Trim
    End Function
End Class
End Namespace
