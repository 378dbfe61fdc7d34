Namespace NormeZa
Public Class frmPdp_ConsultaAlmacen
    Inherits frmPdp_ConsultaCatalogo
    Public Sub New()
        ' Report 9 prints the list; the chosen key goes to modClaveAlm, with OpeAlm_Cta as a third
        ' column.
        MyBase.New("Consulta de almacenes", "OpeAlm", 9, Sub(strCve) modClaveAlm = strCve, "OpeAlm_Clave", "Clave", "OpeAlm_Nom", "Nombre", "OpeAlm_Cta", "Cuenta contable")
    End Sub
End Class
End Namespace
