Namespace NormeZa
Public Class frmPdp_ConsultaSelecciones
    Inherits frmPdp_ConsultaCatalogo
    Public Sub New()
        MyBase.New("Consulta de selecciones", "OpeSel", 2, Sub(strCve) modClaveSel = strCve, "OpeSel_Clave", "Clave", "OpeSel_Des", "Descripción")
    End Sub

    ''' <summary>Report 2 prints the selections layout when mRei is 0.</summary>
    Protected Overrides Sub Prepara_Reporte()
        mRei = "0"
    End Sub
End Class
End Namespace
