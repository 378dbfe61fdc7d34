Imports System.ComponentModel
Namespace NormeZa
Partial Class frmPdp_MaxImg
   Inherits System.Windows.Forms.Form

   'Form overrides dispose to clean up the component list.
   Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing Then
         If Not (components Is Nothing) Then
            components.Dispose()
         End If
      End If
      MyBase.Dispose(disposing)
   End Sub

   ' Required by the Windows Form Designer
   Private components As System.ComponentModel.IContainer

   Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
   Friend WithEvents picImg As System.Windows.Forms.PictureBox

   ' NOTE: The following procedure is required by the Windows Form Designer
   ' It can be modified using the Windows Form Designer.  
   ' Do not modify it using the code editor.
   <DebuggerStepThrough()> _
  Private Sub InitializeComponent()
      Me.GroupBox1 = New System.Windows.Forms.GroupBox
      Me.picImg = New System.Windows.Forms.PictureBox
      Me.GroupBox1.SuspendLayout()
      CType(Me.picImg, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'GroupBox1
      '
      Me.GroupBox1.Controls.Add(Me.picImg)
      Me.GroupBox1.Location = New System.Drawing.Point(8, 0)
      Me.GroupBox1.Name = "GroupBox1"
      Me.GroupBox1.Size = New System.Drawing.Size(648, 528)
      Me.GroupBox1.TabIndex = 0
      Me.GroupBox1.TabStop = False
      '
      'picImg
      '
      Me.picImg.BackColor = System.Drawing.SystemColors.Window
      Me.picImg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.picImg.Location = New System.Drawing.Point(8, 16)
      Me.picImg.Name = "picImg"
      Me.picImg.Size = New System.Drawing.Size(632, 504)
      Me.picImg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
      Me.picImg.TabIndex = 0
      Me.picImg.TabStop = False
      '
      'frmPdp_MaxImg
      '
      Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
      Me.BackColor = System.Drawing.SystemColors.Window
      Me.ClientSize = New System.Drawing.Size(662, 532)
      Me.Controls.Add(Me.GroupBox1)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = "frmPdp_MaxImg"
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
      Me.Text = "Sistema Programación de Producción - Imagen"
      Me.GroupBox1.ResumeLayout(False)
      CType(Me.picImg, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)

   End Sub

End Class
End Namespace
