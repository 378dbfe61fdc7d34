Namespace NormeZa
Public Class frmPdp_MsgConecSql

  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

  End Sub

  ''' <summary>
  ''' DoEvents paints the new text before the caller resumes blocking work.
  ''' </summary>
  Public Overloads Sub Show(ByVal Message As String)
    lblStatus.Text = Message
    Me.Show()
    Application.DoEvents()
  End Sub

End Class
End Namespace
