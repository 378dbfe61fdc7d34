Namespace NormeZa
Public Class frmPdp_AltaGrupo
    Inherits frmPdp_AltaCatalogo
    Public Sub New()
        ' Key of 3 characters, description up to 60.
        MyBase.New("Grupos", "OpeGpo", New Integer() {3, 60}, "OpeGpo_Clave", "Clave", "OpeGpo_Des", "Descripción")
    End Sub
End Class
End Namespace
