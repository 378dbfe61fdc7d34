Namespace NormeZa
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdp_ConsultaInsumos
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
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.InsertarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.NuevoToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.grdIns = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Clave = New NormeZa.DataGridTextBoxColumnNoActiveCell()
        Me.Desc = New NormeZa.DataGridTextBoxColumnNoActiveCell()
        Me.Uni = New NormeZa.DataGridTextBoxColumnNoActiveCell()
        Me.Gpo = New NormeZa.DataGridTextBoxColumnNoActiveCell()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.grdIns, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertarToolStripButton, Me.NuevoToolStripButton1, Me.ImprimirToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(640, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'InsertarToolStripButton
        '
        Me.InsertarToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.InsertarToolStripButton.Name = "InsertarToolStripButton"
        Me.InsertarToolStripButton.Text = "&Seleccionar"
        Me.InsertarToolStripButton.ToolTipText = "Seleccionar el insumo (Enter o doble clic)"
        '
        'NuevoToolStripButton1
        '
        Me.NuevoToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.NuevoToolStripButton1.Name = "NuevoToolStripButton1"
        Me.NuevoToolStripButton1.Text = "&Limpiar"
        Me.NuevoToolStripButton1.ToolTipText = "Limpiar el filtro"
        '
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        Me.ImprimirToolStripButton.ToolTipText = "Imprimir el catálogo de insumos de la lista"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.Text = "Nombre:"
        '
        'txtNombre
        '
        Me.txtNombre.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNombre.Location = New System.Drawing.Point(76, 33)
        Me.txtNombre.MaxLength = 80
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(300, 20)
        Me.txtNombre.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Parte del nombre o de la clave")
        '
        'grdIns
        '
        Me.grdIns.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdIns.CaptionVisible = False
        Me.grdIns.DataMember = ""
        Me.grdIns.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdIns.Location = New System.Drawing.Point(12, 62)
        Me.grdIns.Name = "grdIns"
        Me.grdIns.ReadOnly = True
        Me.grdIns.Size = New System.Drawing.Size(616, 380)
        Me.grdIns.TabIndex = 2
        Me.grdIns.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdIns, "Enter o doble clic para seleccionar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdIns
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clave, Me.Desc, Me.Uni, Me.Gpo})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabIns"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Clave
        '
        Me.Clave.Format = ""
        Me.Clave.HeaderText = "Clave"
        Me.Clave.MappingName = "aCve"
        Me.Clave.NullText = ""
        Me.Clave.ReadOnly = True
        Me.Clave.Width = 60
        '
        'Desc
        '
        Me.Desc.Format = ""
        Me.Desc.HeaderText = "Descripción"
        Me.Desc.MappingName = "aDes"
        Me.Desc.NullText = ""
        Me.Desc.ReadOnly = True
        Me.Desc.Width = 380
        '
        'Uni
        '
        Me.Uni.Format = ""
        Me.Uni.HeaderText = "Unidad"
        Me.Uni.MappingName = "aUco"
        Me.Uni.NullText = ""
        Me.Uni.ReadOnly = True
        Me.Uni.Width = 80
        '
        'Gpo
        '
        Me.Gpo.Format = ""
        Me.Gpo.HeaderText = "Grupo"
        Me.Gpo.MappingName = "aGpo"
        Me.Gpo.NullText = ""
        Me.Gpo.ReadOnly = True
        Me.Gpo.Width = 50
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(580, 448)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(48, 16)
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Insumos")
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(12, 446)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(120, 30)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'frmPdp_ConsultaInsumos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 484)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.grdIns)
        Me.Controls.Add(Me.txtNombre)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdp_ConsultaInsumos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Consulta de Insumos"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.grdIns, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents InsertarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents NuevoToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents grdIns As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Uni As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Gpo As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
End Namespace
