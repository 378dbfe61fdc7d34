Namespace NormeZa
Public Class frmPdp_AltaIeps
    Inherits frmPdp_AltaCatalogo
    Public Sub New()
        ' Table key of 2 characters, rate typed in up to 10.
        MyBase.New("Tablas de IEPS", "OpeIesp", New Integer() {2, 10}, "OpeIesp_Cve", "Tabla", "OpeIesp_Tasa", "Tasa %")
    End Sub
End Class
End Namespace
