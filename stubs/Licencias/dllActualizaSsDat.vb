' Stand-in for the maker's dllActualizaSsDat library, which brings the encrypted ss.dat up to date
' from the maker's server. There is no such server here: it installs nothing, so a missing ss.dat
' stays missing.

Namespace dllActualizaSsDat
    Public Module ActualizaSsDat
    End Module

    Public Class claActSsDat
        Public Sub Instalar_SsDat()
        End Sub
    End Class
End Namespace
