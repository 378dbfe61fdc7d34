Namespace NormeZa
''' <summary>
''' Checks the key that the maker's utility leaves in the documents folder (UtiKeyDoc.txt): a key
''' there that doesn't decrypt stops the program (mBolValUtiKeyDoc = True).
''' </summary>
Public Class claseValidaUtiKeyDoc
    Public Sub ValidarUtiKeyDoc()
        Dim strArchivo As String = Mid(CurDir(), 1, 2) & "\SierraDocs\UtiKeyDoc.txt"
        mBolValUtiKeyDoc = False
        If Not IO.File.Exists(strArchivo) Then Exit Sub
        Try
            Call New EncDecMD5().DecryptPassword(IO.File.ReadAllLines(strArchivo)(0))
        Catch ex As Exception
            mBolValUtiKeyDoc = True
        End Try
    End Sub
End Class
End Namespace
