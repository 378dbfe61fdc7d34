Namespace NormeZa
Partial Public Class frmPdp_AltaReceta
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#Region " Variables de trabajo "

#End Region


#End Region

End Class
End Namespace
