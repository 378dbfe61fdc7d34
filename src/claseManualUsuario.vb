Namespace NormeZa
''' <summary>
''' Opens the manual named by modManualSis: from the program's or the documents folder, else from
''' the documentation server (modPathMan) when ss.dat gave its address.
''' </summary>
Public Class claseManualUsuario
    Public Sub Proc_ManualUsuario()
        For Each strDir As String In {Application.StartupPath, Mid(CurDir(), 1, 2) & "\SierraDocs"}
            If IO.File.Exists(strDir & "\" & modManualSis) Then
                Process.Start(strDir & "\" & modManualSis)
                Exit Sub
            End If
        Next
        If mstrUrl <> "" Then
            Process.Start(mstrUrl & modPathMan & modManualSis)
        Else
            MessageBox.Show("No localizó el manual " & modManualSis, "Manual", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
End Class
End Namespace
