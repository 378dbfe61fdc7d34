Namespace NormeZa
''' <summary>
''' The licence stays installed as the SS key in the licences folder; a key that is gone leaves the
''' licence unread.
''' </summary>
Public Class claseInstalaLicencia
    Public Sub Instala_licencia()
        If Not IO.File.Exists(modPathLics & "\SS" & modClaveLicencia & ".key") Then mExisteLicSs = False
    End Sub
End Class
End Namespace
