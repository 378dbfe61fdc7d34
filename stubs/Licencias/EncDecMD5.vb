' Stand-in for the maker's EncDecMD5 library, which decrypts the licence files (ss.dat, SS*.key) with
' a secret that the program doesn't hold. It has no working decoder: every decryption is refused,
' so the program's own refusal paths run.

Public Class EncDecMD5
    Public Function DecryptPassword(ByVal strTexto As String) As String
        Throw New System.Security.Cryptography.CryptographicException("No se puede descifrar el archivo de licencia.")
    End Function
End Class
