Namespace NormeZa
Public Class frmPdp_ConsultarIeps
    Inherits frmPdp_ConsultaCatalogo
    Public Sub New()
        MyBase.New("Consulta de tablas de IEPS", "OpeIesp", 4, Sub(strCve) mCveIesp = strCve, "OpeIesp_Cve", "Tabla", "OpeIesp_Tasa", "Tasa %")
    End Sub

    ''' <summary>Report 4 prints the IEPS layout when mintTipRep is 1.</summary>
    Protected Overrides Sub Prepara_Reporte()
        mintTipRep = 1
    End Sub
End Class
End Namespace
