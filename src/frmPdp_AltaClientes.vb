Namespace NormeZa
Public Class frmPdp_AltaClientes
    Inherits frmPdp_AltaCatalogo
    Public Sub New()
        ' Nine fields: a 5-character key, a 13-character RFC and a 5-character postal code, among
        ' others.
        MyBase.New("Clientes", "OpeCli", New Integer() {5, 100, 13, 100, 60, 3, 5, 30, 60}, "OpeCli_Cve", "Clave", "OpeCli_Nom", "Nombre",
                   "OpeCli_Rfc", "RFC", "OpeCli_Dom", "Domicilio", "OpeCli_Col", "Colonia", "OpeCli_Ciu", "Ciudad", "OpeCli_Cp", "C.P.",
                   "OpeCli_Cta", "Cuenta contable", "OpeCli_NomCta", "Nombre de la cuenta")
    End Sub
End Class
End Namespace
