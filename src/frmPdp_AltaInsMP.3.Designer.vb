Namespace NormeZa
Partial Class frmPdp_AltaInsMp
    Inherits System.Windows.Forms.Form

End Class
End Namespace
