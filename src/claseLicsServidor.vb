Namespace NormeZa
''' <summary>The licences on the server: declared by the main menu, used by nothing.</summary>
Public Class claseLicsServidor
End Class
End Namespace
