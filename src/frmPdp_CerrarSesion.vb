Namespace NormeZa
''' <summary>
''' Asked when the main menu closes: closing the session (mCerSes = 1) makes the next start ask
''' for the password again; otherwise mCerSes = 0.
''' </summary>
Public Class frmPdp_CerrarSesion

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmPdp_CerrarSesion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mCerSes = 0
        CenterToScreen()
    End Sub

    Private Sub btnSi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSi.Click
        mCerSes = 1
        Close()
    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        mCerSes = 0
        Close()
    End Sub

End Class
End Namespace
