' Stand-in for the maker's dllActualizaSsKey library, which brings a licence's SS key up to date
' from the maker's server. There is no such server here: it changes no key.

Namespace dllActualizaSsKey
    Public Class claActSsKey
        Public Sub AutSsKey(ByVal strKey As String, ByVal strAccBD As String, ByVal strClaveLicencia As String, ByVal strNomSvrSql As String)
        End Sub
    End Class
End Namespace
