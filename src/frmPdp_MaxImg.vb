' Shows the image held in modImagen in its own form, with modstrImagen in the caption.
Option Explicit On 

Namespace NormeZa
Public Class frmPdp_MaxImg

   Public Sub New()
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

   End Sub

   Private Sub frmPdp_MaxImg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
      Me.Text = "Sistema Programación de Producción - " & modstrImagen
      ' A failed image assignment leaves the picture empty rather than stopping the load.
      Try
         Me.picImg.Image = modImagen
      Catch ex As Exception
         Me.picImg.Image = Nothing
      End Try
      Dim vResizeForm As New claseResizeForm
      vResizeForm.ResizeForm(Me, mWidht, mHeight) 'Pantalla en proporcion

      ' Centering follows the resize so it uses the final size.
      Me.CenterToScreen()

      Dim mLogo As New claseLogoSierra
      mLogo.clase_ExhibeLogo()

      ' Without an icon the form keeps its default.
      Try
         Me.Icon = mLogo.clase_icon
      Catch ex As Exception
      End Try

   End Sub
End Class
End Namespace
