Namespace NormeZa
Public Class frmPdp_AltaAlmacen
    Inherits frmPdp_AltaCatalogo
    Public Sub New()
        ' Key of 3 characters, name of 60, account of 30.
        MyBase.New("Almacenes", "OpeAlm", New Integer() {3, 60, 30}, "OpeAlm_Clave", "Clave", "OpeAlm_Nom", "Nombre", "OpeAlm_Cta", "Cuenta contable")
    End Sub
End Class
End Namespace
