Namespace NormeZa
Public Class frmPdp_AltaIva
    Inherits frmPdp_AltaCatalogo
    Public Sub New()
        ' One-character table key, rate typed in up to 10.
        MyBase.New("Tablas de IVA", "OpeIva", New Integer() {1, 10}, "OpeIva_Clave", "Tabla", "OpeIva_Tasa", "Tasa %")
    End Sub
End Class
End Namespace
