Namespace NormeZa
Public Class frmPdp_ConsultaGrupos
    Inherits frmPdp_ConsultaCatalogo
    Public Sub New()
        ' Report 1 prints the list; the chosen key goes to modClaveGpo, showing only key and
        ' description.
        MyBase.New("Consulta de grupos", "OpeGpo", 1, Sub(strCve) modClaveGpo = strCve, "OpeGpo_Clave", "Clave", "OpeGpo_Des", "Descripción")
    End Sub
End Class
End Namespace
