Namespace NormeZa
''' <summary>
''' Choice of the operating year, asked by the main menu when the user may change it. The years
''' offered are those of the systems in SegAnos (modVectorAnos, 4 characters each) and the current
''' one. Accepting sets modAno and the names of the year's databases; the menu rebuilds their
''' connection strings.
''' </summary>
Public Class frmPdp_AnoOperacion

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private intI As Integer
    Private strAno As String

    Private Sub frmPdp_AnoOperacion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboAno.Items.Clear()
        cboAno.Items.Add(Today.Year.ToString)
        For intI = 1 To Len(modVectorAnos) Step 4
            strAno = Mid(modVectorAnos, intI, 4).Trim
            If IsNumeric(strAno) AndAlso Len(strAno) = 4 AndAlso Not cboAno.Items.Contains(strAno) Then
                cboAno.Items.Add(strAno)
            End If
        Next
        cboAno.Text = modAno

        Dim clase_Resize As New claseResizeForm
        clase_Resize.ResizeForm(Me, mWidht, mHeight)
        CenterToScreen()
        Dim clase_LogoSierra As New claseLogoSierra
        clase_LogoSierra.clase_ExhibeLogo()
        Try
            Me.Icon = clase_LogoSierra.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        strAno = cboAno.Text.Trim
        If Not IsNumeric(strAno) OrElse Len(strAno) <> 4 Then
            MessageBox.Show("Año no válido.", "Año de operación", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        modAno = strAno
        modstrBDOpe = Mid(modstrBDOpe, 1, 13) & modAno
        modstrBDCnt = Mid(modstrBDCnt, 1, 13) & modAno
        modstrBDCxp = Mid(modstrBDCxp, 1, 13) & modAno
        Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Close()
    End Sub

End Class
End Namespace
