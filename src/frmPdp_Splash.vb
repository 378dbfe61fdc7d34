Namespace NormeZa
''' <summary>Opening screen: the product's name and version. The main menu only declares it.</summary>
Public Class frmPdp_Splash

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmPdp_Splash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVer.Text = "Versión " & modVersionSoftware
    End Sub

End Class
End Namespace
