Namespace NormeZa
Public Class frmPdp_ConsultarIvas
    Inherits frmPdp_ConsultaCatalogo
    Public Sub New()
        MyBase.New("Consulta de tablas de IVA", "OpeIva", 4, Sub(strCve) modClaveIva = strCve, "OpeIva_Clave", "Tabla", "OpeIva_Tasa", "Tasa %")
    End Sub

    ''' <summary>Report 4 prints the VAT layout when mintTipRep is 2.</summary>
    Protected Overrides Sub Prepara_Reporte()
        mintTipRep = 2
    End Sub
End Class
End Namespace
