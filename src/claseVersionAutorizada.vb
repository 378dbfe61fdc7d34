Namespace NormeZa
''' <summary>This version runs only under an authorised licence read from its SS key.</summary>
Public Class claseVersionAutorizada
    Public Sub Validar_VersionAut()
        modAccesoAutorizado = modAutorizaLicencia AndAlso mExisteLicSs
    End Sub
End Class
End Namespace
