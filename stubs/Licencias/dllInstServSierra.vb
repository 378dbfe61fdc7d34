' Stand-in for the maker's dllInstServSierra library, which installs the maker's Windows service.
' There is no such service here: it installs nothing.

Namespace dllInstServSierra
    Public Class claInstServSierra
        Public Sub Instalar_ServicioSierra()
        End Sub
    End Class
End Namespace
