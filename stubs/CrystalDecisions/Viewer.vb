' Stand-in for the Crystal Reports viewer (CrystalDecisions.Windows.Forms): not the real viewer.
' It shows the report it is given as text and a grid: txtReporte holds the report's name and one
' "name: value" line per parameter, grdDatos shows the rows and columns of its data source.

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits System.Windows.Forms.UserControl

        Private mReportSource As Object
        Private ReadOnly txtReporte As New TextBox
        Private ReadOnly grdDatos As New DataGridView

        ' Set by the forms' designer code; the stand-in has no group tree, toolbar or formulas.
        Public Property ActiveViewIndex As Integer
        Public Property DisplayGroupTree As Boolean
        Public Property SelectionFormula As String
        Public Property ShowCloseButton As Boolean
        Public Property ShowGroupTreeButton As Boolean
        Public Property ShowRefreshButton As Boolean
        Public Property ViewTimeSelectionFormula As String

        Public Sub New()
            MyBase.New()
            grdDatos.Name = "grdDatos"
            grdDatos.Dock = DockStyle.Fill
            grdDatos.ReadOnly = True
            grdDatos.AllowUserToAddRows = False
            grdDatos.AllowUserToDeleteRows = False
            txtReporte.Name = "txtReporte"
            txtReporte.Dock = DockStyle.Top
            txtReporte.Multiline = True
            txtReporte.ReadOnly = True
            txtReporte.ScrollBars = ScrollBars.Vertical
            ' Added after the grid so it docks first, at the top.
            Me.Controls.Add(grdDatos)
            Me.Controls.Add(txtReporte)
        End Sub

        Public Property ReportSource() As Object
            Get
                Return mReportSource
            End Get
            Set(ByVal value As Object)
                mReportSource = value
                Dim rpt As ReportDocument = TryCast(value, ReportDocument)
                If rpt Is Nothing Then
                    txtReporte.Text = ""
                    grdDatos.DataSource = Nothing
                Else
                    txtReporte.Text = rpt.Encabezado()
                    txtReporte.Height = (txtReporte.Lines.Length + 1) * txtReporte.Font.Height + 4
                    grdDatos.DataSource = rpt.Datos
                End If
            End Set
        End Property

        ' 1 (page width) and 2 (whole page) fit the columns to the width; any other value is a
        ' percentage of the normal font size.
        Public Sub Zoom(ByVal zoomLevel As Integer)
            If zoomLevel = 1 OrElse zoomLevel = 2 Then
                grdDatos.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            ElseIf zoomLevel > 0 Then
                grdDatos.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
                grdDatos.Font = New Font(Me.Font.FontFamily, Me.Font.Size * zoomLevel / 100.0F)
            End If
        End Sub
    End Class

    Public Class PageView
        Inherits System.Windows.Forms.Control
    End Class

End Namespace
