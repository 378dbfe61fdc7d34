Namespace NormeZa
Public Class frmPdp_ConsultaClientes
    Inherits frmPdp_ConsultaCatalogo
    Public Sub New()
        ' Report 48 prints the list; the chosen key goes to modClaveCli, with RFC as a third
        ' column.
        MyBase.New("Consulta de clientes", "OpeCli", 48, Sub(strCve) modClaveCli = strCve, "OpeCli_Cve", "Clave", "OpeCli_Nom", "Nombre", "OpeCli_Rfc", "RFC")
    End Sub
End Class
End Namespace
