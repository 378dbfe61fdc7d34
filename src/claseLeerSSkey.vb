Namespace NormeZa
''' <summary>
''' Reads the licence's SS key again (after the maker's library has brought it up to date) into the
''' module's licence values; a key that can't be read leaves the licence unread.
''' </summary>
Public Class claseLeerSSkey
    Public Sub LeerSSkey()
        Dim strLinea As String
        Try
            strLinea = New EncDecMD5().DecryptPassword(IO.File.ReadAllLines(modPathLics & "\SS" & modClaveLicencia & ".key")(0)).ToString()
            mCod = Mid(strLinea, 87, 8).Trim()
            mCve = Mid(strLinea, 95, 8).Trim()
            modAutorizaciones = Mid(strLinea, 103, 50).Trim()
            modAutorizacionesDemo = Mid(strLinea, 153, 50).Trim()
            modCnr = Mid(strLinea, 707, 3).Trim()
            mLicAutPc = Mid(strLinea, 710, 6).Trim()
            modLicPc = mLicAutPc
        Catch ex As Exception
            mExisteLicSs = False
        End Try
    End Sub
End Class
End Namespace
