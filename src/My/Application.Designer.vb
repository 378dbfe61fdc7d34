Namespace My
    ''' <summary>The program's start: the application framework shows the splash and opens the main menu.</summary>
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateSplashScreen()
            Me.SplashScreen = New Global.NormeZa.frmPdp_Splash
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = New Global.NormeZa.frmPdp_MenuPrincipal
        End Sub
    End Class
End Namespace
