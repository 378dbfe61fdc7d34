Namespace NormeZa
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdp_ConsultarAgrupaciones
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.grdAgr = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Clave = New NormeZa.DataGridTextBoxColumnNoActiveCell()
        Me.Recetas = New NormeZa.DataGridTextBoxColumnNoActiveCell()
        Me.grdRec = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle()
        Me.Receta = New NormeZa.DataGridTextBoxColumnNoActiveCell()
        Me.Desc = New NormeZa.DataGridTextBoxColumnNoActiveCell()
        Me.Cantidad = New NormeZa.DataGridTextBoxColumnNoActiveCell()
        Me.Unidad = New NormeZa.DataGridTextBoxColumnNoActiveCell()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.grdAgr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertarToolStripButton, Me.NuevoToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(760, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'InsertarToolStripButton
        '
        Me.InsertarToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.InsertarToolStripButton.Name = "InsertarToolStripButton"
        Me.InsertarToolStripButton.Text = "&Seleccionar"
        Me.InsertarToolStripButton.ToolTipText = "Seleccionar la agrupación (Enter o doble clic)"
        '
        'NuevoToolStripButton1
        '
        Me.NuevoToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.NuevoToolStripButton1.Name = "NuevoToolStripButton1"
        Me.NuevoToolStripButton1.Text = "&Limpiar"
        Me.NuevoToolStripButton1.ToolTipText = "Limpiar el filtro"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.Text = "Clave:"
        '
        'txtNombre
        '
        Me.txtNombre.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNombre.Location = New System.Drawing.Point(76, 33)
        Me.txtNombre.MaxLength = 10
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(120, 20)
        Me.txtNombre.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Parte de la clave de la agrupación")
        '
        'grdAgr
        '
        Me.grdAgr.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdAgr.CaptionVisible = False
        Me.grdAgr.DataMember = ""
        Me.grdAgr.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdAgr.Location = New System.Drawing.Point(12, 62)
        Me.grdAgr.Name = "grdAgr"
        Me.grdAgr.ReadOnly = True
        Me.grdAgr.Size = New System.Drawing.Size(200, 380)
        Me.grdAgr.TabIndex = 2
        Me.grdAgr.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdAgr, "Enter o doble clic para seleccionar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdAgr
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clave, Me.Recetas})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabAgr"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Clave
        '
        Me.Clave.Format = ""
        Me.Clave.HeaderText = "Agrupación"
        Me.Clave.MappingName = "aCve"
        Me.Clave.NullText = ""
        Me.Clave.ReadOnly = True
        Me.Clave.Width = 100
        '
        'Recetas
        '
        Me.Recetas.Format = ""
        Me.Recetas.HeaderText = "Recetas"
        Me.Recetas.MappingName = "aNum"
        Me.Recetas.NullText = ""
        Me.Recetas.ReadOnly = True
        Me.Recetas.Width = 60
        '
        'grdRec
        '
        Me.grdRec.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdRec.CaptionVisible = False
        Me.grdRec.DataMember = ""
        Me.grdRec.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdRec.Location = New System.Drawing.Point(220, 62)
        Me.grdRec.Name = "grdRec"
        Me.grdRec.ReadOnly = True
        Me.grdRec.Size = New System.Drawing.Size(528, 380)
        Me.grdRec.TabIndex = 3
        Me.grdRec.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.DataGrid = Me.grdRec
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Receta, Me.Desc, Me.Cantidad, Me.Unidad})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.Orange
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tabRag"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'Receta
        '
        Me.Receta.Format = ""
        Me.Receta.HeaderText = "Receta"
        Me.Receta.MappingName = "aRec"
        Me.Receta.NullText = ""
        Me.Receta.ReadOnly = True
        Me.Receta.Width = 60
        '
        'Desc
        '
        Me.Desc.Format = ""
        Me.Desc.HeaderText = "Descripción"
        Me.Desc.MappingName = "aDes"
        Me.Desc.NullText = ""
        Me.Desc.ReadOnly = True
        Me.Desc.Width = 280
        '
        'Cantidad
        '
        Me.Cantidad.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Cantidad.Format = "###,##0.0000"
        Me.Cantidad.HeaderText = "Cantidad"
        Me.Cantidad.MappingName = "aCan"
        Me.Cantidad.NullText = ""
        Me.Cantidad.ReadOnly = True
        Me.Cantidad.Width = 90
        '
        'Unidad
        '
        Me.Unidad.Format = ""
        Me.Unidad.HeaderText = "Unidad"
        Me.Unidad.MappingName = "aUni"
        Me.Unidad.NullText = ""
        Me.Unidad.ReadOnly = True
        Me.Unidad.Width = 70
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(164, 448)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(48, 16)
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Agrupaciones")
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(12, 446)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(120, 30)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'frmPdp_ConsultarAgrupaciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 484)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.grdRec)
        Me.Controls.Add(Me.grdAgr)
        Me.Controls.Add(Me.txtNombre)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdp_ConsultarAgrupaciones"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Consulta de Agrupaciones"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.grdAgr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents InsertarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents NuevoToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents grdAgr As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Recetas As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdRec As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Receta As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cantidad As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unidad As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
End Namespace
