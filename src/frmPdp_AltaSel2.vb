Namespace NormeZa
Public Class frmPdp_AltaSel2
    Inherits frmPdp_AltaCatalogo
    Public Sub New()
        ' Three-character key, so typed digits pad, for example to "007"; description up to 60.
        MyBase.New("Selecciones", "OpeSel", New Integer() {3, 60}, "OpeSel_Clave", "Clave", "OpeSel_Des", "Descripción")
    End Sub
End Class
End Namespace
