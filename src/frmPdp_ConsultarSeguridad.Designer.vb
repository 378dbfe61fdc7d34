Namespace NormeZa
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdp_ConsultarSeguridad
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.UsuariosToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker()
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.grdSeg = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Fecha = New NormeZa.DataGridTextBoxColumnNoActiveCell()
        Me.Usuario = New NormeZa.DataGridTextBoxColumnNoActiveCell()
        Me.Nombre = New NormeZa.DataGridTextBoxColumnNoActiveCell()
        Me.Tipo = New NormeZa.DataGridTextBoxColumnNoActiveCell()
        Me.Actividad = New NormeZa.DataGridTextBoxColumnNoActiveCell()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSeg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImprimirToolStripButton, Me.UsuariosToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(800, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        Me.ImprimirToolStripButton.ToolTipText = "Imprimir la bitácora de seguridad del período"
        '
        'UsuariosToolStripButton
        '
        Me.UsuariosToolStripButton.Name = "UsuariosToolStripButton"
        Me.UsuariosToolStripButton.Text = "&Usuarios"
        Me.UsuariosToolStripButton.ToolTipText = "Imprimir los usuarios"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.Text = "Del"
        '
        'dtpFechaIni
        '
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaIni.Location = New System.Drawing.Point(48, 34)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(96, 20)
        Me.dtpFechaIni.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(156, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 16)
        Me.Label2.Text = "al"
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaFin.Location = New System.Drawing.Point(184, 34)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(96, 20)
        Me.dtpFechaFin.TabIndex = 2
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(744, 28)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(48, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'grdSeg
        '
        Me.grdSeg.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdSeg.CaptionVisible = False
        Me.grdSeg.DataMember = ""
        Me.grdSeg.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdSeg.Location = New System.Drawing.Point(8, 66)
        Me.grdSeg.Name = "grdSeg"
        Me.grdSeg.ReadOnly = True
        Me.grdSeg.Size = New System.Drawing.Size(784, 440)
        Me.grdSeg.TabIndex = 3
        Me.grdSeg.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdSeg
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Fecha, Me.Usuario, Me.Nombre, Me.Tipo, Me.Actividad})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "grdSeg"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Fecha
        '
        Me.Fecha.Format = "dd/MM/yyyy HH:mm:ss"
        Me.Fecha.HeaderText = "Fecha"
        Me.Fecha.MappingName = "aFec"
        Me.Fecha.NullText = ""
        Me.Fecha.ReadOnly = True
        Me.Fecha.Width = 120
        '
        'Usuario
        '
        Me.Usuario.HeaderText = "Usuario"
        Me.Usuario.MappingName = "aUsu"
        Me.Usuario.NullText = ""
        Me.Usuario.ReadOnly = True
        Me.Usuario.Width = 50
        '
        'Nombre
        '
        Me.Nombre.HeaderText = "Nombre"
        Me.Nombre.MappingName = "aNom"
        Me.Nombre.NullText = ""
        Me.Nombre.ReadOnly = True
        Me.Nombre.Width = 160
        '
        'Tipo
        '
        Me.Tipo.HeaderText = "Tipo"
        Me.Tipo.MappingName = "aTip"
        Me.Tipo.NullText = ""
        Me.Tipo.ReadOnly = True
        Me.Tipo.Width = 35
        '
        'Actividad
        '
        Me.Actividad.HeaderText = "Actividad"
        Me.Actividad.MappingName = "aAct"
        Me.Actividad.NullText = ""
        Me.Actividad.ReadOnly = True
        Me.Actividad.Width = 400
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(8, 512)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(48, 16)
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmPdp_ConsultarSeguridad
        '
        Me.ClientSize = New System.Drawing.Size(800, 536)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dtpFechaIni)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpFechaFin)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.grdSeg)
        Me.Controls.Add(Me.lblReg)
        Me.MaximizeBox = False
        Me.Name = "frmPdp_ConsultarSeguridad"
        Me.Text = "Consultar seguridad"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSeg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents UsuariosToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents grdSeg As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Fecha As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Usuario As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tipo As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Actividad As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblReg As System.Windows.Forms.Label
End Class
End Namespace
