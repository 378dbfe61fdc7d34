Namespace NormeZa
''' <summary>
''' Loads the customer's logos from the image paths that the main menu sets in Module1
''' (modLogoChico, modLogoGrande) and the program's icon. A logo that is missing stays Nothing.
''' </summary>
Public Class claseExhibeLogo
    Public clase_picLogo1c As Image
    Public clase_picLogo2m As Image
    Public clase_icon As Icon

    Public Sub clase_ExhibeLogo()
        clase_picLogo1c = Leer_Imagen(modLogoChico)
        clase_picLogo2m = Leer_Imagen(modLogoGrande)
        Try
            clase_icon = Icon.ExtractAssociatedIcon(Application.ExecutablePath)
        Catch ex As Exception
            clase_icon = Nothing
        End Try
    End Sub

    Private Function Leer_Imagen(ByVal strArchivo As String) As Image
        If strArchivo = "" OrElse Not IO.File.Exists(strArchivo) Then Return Nothing
        Return Image.FromFile(strArchivo)
    End Function
End Class

''' <summary>The forms' name for the same logo loader.</summary>
Public Class claseLogoSierra
    Inherits claseExhibeLogo
End Class
End Namespace
