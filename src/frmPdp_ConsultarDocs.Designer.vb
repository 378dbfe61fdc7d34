Namespace NormeZa
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPdp_ConsultarDocs
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirTodosToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents grdDoc As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtFactura As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblTot As System.Windows.Forms.Label
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirTodosToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.grdDoc = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtFactura = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.Label6 = New System.Windows.Forms.Label
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblReg = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.lblTot = New System.Windows.Forms.Label
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        CType(Me.grdDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImprimirToolStripButton, Me.ImprimirTodosToolStripButton})
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        Me.ImprimirToolStripButton.ToolTipText = "Reimprimir documento seleccionado"
        Me.ImprimirTodosToolStripButton.Name = "ImprimirTodosToolStripButton"
        Me.ImprimirTodosToolStripButton.Text = "Imprimir &todos"
        Me.ImprimirTodosToolStripButton.ToolTipText = "Imprimir los documentos del filtro"
        '
        'Filtros
        '
        Me.Label9.Location = New System.Drawing.Point(8, 52)
        Me.Label9.Size = New System.Drawing.Size(60, 20)
        Me.Label9.Text = "Nombre"
        Me.txtNombre.Location = New System.Drawing.Point(70, 50)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(220, 20)
        Me.Label10.Location = New System.Drawing.Point(300, 52)
        Me.Label10.Size = New System.Drawing.Size(40, 20)
        Me.Label10.Text = "Folio"
        Me.txtFactura.Location = New System.Drawing.Point(342, 50)
        Me.txtFactura.MaxLength = 8
        Me.txtFactura.Name = "txtFactura"
        Me.txtFactura.Size = New System.Drawing.Size(80, 20)
        Me.Label5.Location = New System.Drawing.Point(432, 52)
        Me.Label5.Size = New System.Drawing.Size(30, 20)
        Me.Label5.Text = "Del"
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFechaIni.Location = New System.Drawing.Point(464, 50)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(100, 20)
        Me.Label6.Location = New System.Drawing.Point(570, 52)
        Me.Label6.Size = New System.Drawing.Size(24, 20)
        Me.Label6.Text = "al"
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFechaFin.Location = New System.Drawing.Point(596, 50)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(100, 20)
        '
        'grdDoc
        '
        Me.grdDoc.CaptionText = "Documentos"
        Me.grdDoc.DataMember = ""
        Me.grdDoc.Location = New System.Drawing.Point(8, 78)
        Me.grdDoc.Name = "grdDoc"
        Me.grdDoc.ReadOnly = True
        Me.grdDoc.Size = New System.Drawing.Size(792, 200)
        Me.grdDoc.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.DataGridTableStyle2.DataGrid = Me.grdDoc
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Columna("aFac", "Folio", 70), Columna("aTip", "Tipo", 40), Columna("aFec", "Fecha", 80), Columna("aAlo", "Origen", 50), Columna("aAld", "Destino", 50), Columna("aNom", "Descripción", 480)})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.Orange
        Me.DataGridTableStyle2.MappingName = "tabDoc"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'grdCdx
        '
        Me.grdCdx.CaptionText = "Movimientos del documento"
        Me.grdCdx.DataMember = ""
        Me.grdCdx.Location = New System.Drawing.Point(8, 286)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(792, 200)
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Columna("aIns", "Insumo", 60), Columna("aDes", "Descripción", 330), Columna("aCan", "Cantidad", 90, "#,##0.0000"), Columna("aUco", "Unidad", 70), Columna("aUni", "Unitario", 100, "#,##0.0000"), Columna("aExt", "Importe", 110, "#,##0.00")})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.Orange
        Me.DataGridTableStyle1.MappingName = "tblCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Totales
        '
        Me.Label11.Location = New System.Drawing.Point(70, 494)
        Me.Label11.Size = New System.Drawing.Size(70, 20)
        Me.Label11.Text = "Registros"
        Me.lblReg.Location = New System.Drawing.Point(142, 494)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(60, 20)
        Me.Label20.Location = New System.Drawing.Point(560, 494)
        Me.Label20.Size = New System.Drawing.Size(60, 20)
        Me.Label20.Text = "Total"
        Me.lblTot.Location = New System.Drawing.Point(622, 494)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(120, 20)
        Me.lblTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNomMes.Location = New System.Drawing.Point(700, 52)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(100, 20)
        Me.PicLogo.Location = New System.Drawing.Point(8, 494)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabStop = False
        '
        'frmPdp_ConsultarDocs
        '
        Me.ClientSize = New System.Drawing.Size(808, 522)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ToolStrip1, Me.Label9, Me.txtNombre, Me.Label10, Me.txtFactura, Me.Label5, Me.dtpFechaIni, Me.Label6, Me.dtpFechaFin, Me.lblNomMes, Me.grdDoc, Me.grdCdx, Me.Label11, Me.lblReg, Me.Label20, Me.lblTot, Me.PicLogo})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmPdp_ConsultarDocs"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Programación de Producción - Consultar Documentos"
        CType(Me.grdDoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
End Namespace
