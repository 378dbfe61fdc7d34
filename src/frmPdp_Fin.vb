' Closing notice form that shuts itself once a tick counter driven by Timer1 passes the timer's
' Interval value. A click on the labels, pictures or group boxes wired below, or a key press on
' the form, closes it earlier.
Namespace NormeZa
Public Class frmPdp_Fin

    ''' <summary>
    ''' Number of Timer1 ticks since the form loaded; it starts at 0 and only grows.
    ''' </summary>
    Dim intI As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmCom_Fin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The timer starts only when the form loads, so the countdown begins once the form is
        ' shown.
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        intI = intI + 1
        ' A tick count is compared with the Interval in milliseconds, so the form stays for
        ' Interval + 1 ticks; with Interval = 100, that is 101 ticks of 100 ms, about ten seconds.
        If intI > Timer1.Interval Then
            ' Stopping the timer first keeps further ticks from calling Close again while the form
            ' shuts.
            Timer1.Enabled = False
            Me.Close()
        End If
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click
        Me.Close()
    End Sub

    Private Sub PicJalsanix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicJalsanix.Click
        Me.Close()
    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click
        Me.Close()
    End Sub

    Private Sub PicLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicLogo.Click
        Me.Close()
    End Sub

    Private Sub GroupBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Click
        Me.Close()
    End Sub

    Private Sub GroupBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Any character key closes the form, matching the click handlers above.
    ''' </summary>
    Private Sub frmRfc_Fin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Me.Close()
    End Sub
End Class
End Namespace
