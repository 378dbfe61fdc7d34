Namespace NormeZa
''' <summary>
''' The program keeps dates as 10-character short dates (User.dat): the regional short date format
''' must give them.
''' </summary>
Public Class claseValidarFormatoFecha
    Public bolAutorizaFecha As Boolean

    Public Sub ValidaFormatoFecha()
        bolAutorizaFecha = Now.ToShortDateString.Length = 10
        If Not bolAutorizaFecha Then
            MessageBox.Show("El formato de fecha corta de la configuración regional debe ser dd/MM/aaaa.", "Formato de fecha", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
End Class
End Namespace
