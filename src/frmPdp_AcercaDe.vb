Namespace NormeZa
''' <summary>
''' About: product, version, licence and company, and the connections that the main menu's Load
''' worked out (mTipCnx, mCnxOpe, mCnxCnt, mCnxPdv, mCnxCxp, mCnxDot).
''' </summary>
Public Class frmPdp_AcercaDe

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Fills the three labels from module-level values, then sizes, centres and brands the form. A
    ''' failure while loading the logo or the icon is swallowed, so the About box still opens
    ''' without them.
    ''' </summary>
    Private Sub frmPdp_AcercaDe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVersion.Text = "Versión " & Application.ProductVersion & "  -  " & modVersionSoftware
        lblEmpresa.Text = "Licencia " & modClaveLicencia & "  -  " & modNombreEmpresa
        ' Each connection goes on its own line, joined with vbCrLf, so the one label shows the
        ' connection type and server first and then one database per line.
        lblCnx.Text = "Conexión: " & mTipCnx & "  -  " & modSvrSql & vbCrLf & _
            "Operación: " & mCnxOpe & vbCrLf & _
            "Contabilidad: " & mCnxCnt & vbCrLf & _
            "Punto de venta: " & mCnxPdv & vbCrLf & _
            "Cuentas por pagar: " & mCnxCxp & vbCrLf & _
            "Dotaciones: " & mCnxDot

        Dim clase_Resize As New claseResizeForm
        clase_Resize.ResizeForm(Me, mWidht, mHeight)
        ' Centring comes after ResizeForm, so it works from whatever size ResizeForm leaves.
        CenterToScreen()
        Dim clase_LogoSierra As New claseLogoSierra
        clase_LogoSierra.clase_ExhibeLogo()
        Try
            Me.PicLogo.Image = clase_LogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = clase_LogoSierra.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Close()
    End Sub

End Class
End Namespace
