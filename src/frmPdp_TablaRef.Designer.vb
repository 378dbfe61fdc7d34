Namespace NormeZa
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdp_TablaRef
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdp_TablaRef))
        Me.cmsConMotCan = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarMotivosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblReg = New System.Windows.Forms.Label()
        Me.lblReg2 = New System.Windows.Forms.Label()
        Me.grdRec = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle()
        Me.Plu = New NormeZa.DataGridTextBoxColumnNoActiveCell()
        Me.DesPlu = New NormeZa.DataGridTextBoxColumnNoActiveCell()
        Me.grdRef = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Clave = New NormeZa.DataGridTextBoxColumnNoActiveCell()
        Me.Desc = New NormeZa.DataGridTextBoxColumnNoActiveCell()
        Me.Receta = New NormeZa.DataGridTextBoxColumnNoActiveCell()
        Me.Alm = New NormeZa.DataGridTextBoxColumnNoActiveCell()
        Me.lblReg3 = New System.Windows.Forms.Label()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.CatalogoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CortarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdAlm = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle3 = New System.Windows.Forms.DataGridTableStyle()
        Me.CveAlm = New NormeZa.DataGridTextBoxColumnNoActiveCell()
        Me.NomAlm = New NormeZa.DataGridTextBoxColumnNoActiveCell()
        Me.cmsConMotCan.SuspendLayout()
        CType(Me.grdRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRef, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdAlm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmsConMotCan
        '
        Me.cmsConMotCan.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarMotivosToolStripMenuItem})
        Me.cmsConMotCan.Name = "cmsConTab"
        Me.cmsConMotCan.Size = New System.Drawing.Size(256, 26)
        '
        'ConsultarMotivosToolStripMenuItem
        '
        Me.ConsultarMotivosToolStripMenuItem.Name = "ConsultarMotivosToolStripMenuItem"
        Me.ConsultarMotivosToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.ConsultarMotivosToolStripMenuItem.Text = "&Consultar Motivos de Cancelación"
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        Me.imlToolBar.Images.SetKeyName(4, "")
        Me.imlToolBar.Images.SetKeyName(5, "")
        Me.imlToolBar.Images.SetKeyName(6, "")
        Me.imlToolBar.Images.SetKeyName(7, "")
        Me.imlToolBar.Images.SetKeyName(8, "")
        Me.imlToolBar.Images.SetKeyName(9, "")
        Me.imlToolBar.Images.SetKeyName(10, "")
        Me.imlToolBar.Images.SetKeyName(11, "")
        Me.imlToolBar.Images.SetKeyName(12, "Sat.gif")
        Me.imlToolBar.Images.SetKeyName(13, "Sat.ico")
        Me.imlToolBar.Images.SetKeyName(14, "pdf_review.gif")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(511, 635)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(38, 16)
        Me.lblReg.TabIndex = 108
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Grupos")
        '
        'lblReg2
        '
        Me.lblReg2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg2.Location = New System.Drawing.Point(881, 481)
        Me.lblReg2.Name = "lblReg2"
        Me.lblReg2.Size = New System.Drawing.Size(38, 16)
        Me.lblReg2.TabIndex = 112
        Me.lblReg2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg2, "InRecetas")
        '
        'grdRec
        '
        Me.grdRec.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdRec.CaptionForeColor = System.Drawing.Color.White
        Me.grdRec.CaptionText = "PLUS"
        Me.grdRec.CaptionVisible = False
        Me.grdRec.DataMember = ""
        Me.grdRec.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdRec.Location = New System.Drawing.Point(6, 27)
        Me.grdRec.Name = "grdRec"
        Me.grdRec.ReadOnly = True
        Me.grdRec.Size = New System.Drawing.Size(352, 388)
        Me.grdRec.TabIndex = 0
        Me.grdRec.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.ToolTip1.SetToolTip(Me.grdRec, "Doble clic para borrar")
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.DataGrid = Me.grdRec
        Me.DataGridTableStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Plu, Me.DesPlu})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.Orange
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tabRec"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'Plu
        '
        Me.Plu.Format = ""
        Me.Plu.FormatInfo = Nothing
        Me.Plu.HeaderText = "Receta"
        Me.Plu.MappingName = "aCve"
        Me.Plu.NullText = ""
        Me.Plu.ReadOnly = True
        Me.Plu.Width = 50
        '
        'DesPlu
        '
        Me.DesPlu.Format = ""
        Me.DesPlu.FormatInfo = Nothing
        Me.DesPlu.HeaderText = "Descripción"
        Me.DesPlu.MappingName = "aDes"
        Me.DesPlu.NullText = ""
        Me.DesPlu.ReadOnly = True
        Me.DesPlu.Width = 270
        '
        'grdRef
        '
        Me.grdRef.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdRef.CaptionForeColor = System.Drawing.Color.White
        Me.grdRef.CaptionText = "TABLA DE REFERENCIA"
        Me.grdRef.CaptionVisible = False
        Me.grdRef.DataMember = ""
        Me.grdRef.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdRef.Location = New System.Drawing.Point(8, 27)
        Me.grdRef.Name = "grdRef"
        Me.grdRef.ReadOnly = True
        Me.grdRef.Size = New System.Drawing.Size(531, 542)
        Me.grdRef.TabIndex = 57
        Me.grdRef.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdRef, "Clic para seleccionar clave. Doble clic para borrar. receta.")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdRef
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clave, Me.Desc, Me.Receta, Me.Alm})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabrEF"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Clave
        '
        Me.Clave.Format = ""
        Me.Clave.FormatInfo = Nothing
        Me.Clave.HeaderText = "Clave Plu"
        Me.Clave.MappingName = "aCve"
        Me.Clave.NullText = ""
        Me.Clave.Width = 215
        '
        'Desc
        '
        Me.Desc.Format = ""
        Me.Desc.FormatInfo = Nothing
        Me.Desc.HeaderText = "Descripción"
        Me.Desc.MappingName = "aDes"
        Me.Desc.NullText = ""
        Me.Desc.Width = 240
        '
        'Receta
        '
        Me.Receta.Format = ""
        Me.Receta.FormatInfo = Nothing
        Me.Receta.HeaderText = "Receta"
        Me.Receta.MappingName = "aRec"
        Me.Receta.NullText = ""
        Me.Receta.ReadOnly = True
        Me.Receta.Width = 40
        '
        'Alm
        '
        Me.Alm.Format = ""
        Me.Alm.FormatInfo = Nothing
        Me.Alm.HeaderText = "Alm"
        Me.Alm.MappingName = "aAlm"
        Me.Alm.NullText = ""
        Me.Alm.Width = 30
        '
        'lblReg3
        '
        Me.lblReg3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg3.Location = New System.Drawing.Point(881, 635)
        Me.lblReg3.Name = "lblReg3"
        Me.lblReg3.Size = New System.Drawing.Size(38, 16)
        Me.lblReg3.TabIndex = 153
        Me.lblReg3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg3, "Almacenes")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.grdRef)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 57)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(545, 575)
        Me.GroupBox2.TabIndex = 67
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 149
        Me.Label2.Text = "Clave"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.grdRec)
        Me.GroupBox3.Location = New System.Drawing.Point(561, 57)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(366, 421)
        Me.GroupBox3.TabIndex = 110
        Me.GroupBox3.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(102, 13)
        Me.Label3.TabIndex = 150
        Me.Label3.Text = "Catálogo de recetas"
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(11, 640)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 148
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CatalogoToolStripButton, Me.CortarToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(933, 44)
        Me.ToolStrip1.TabIndex = 149
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'CatalogoToolStripButton
        '
        Me.CatalogoToolStripButton.Image = CType(resources.GetObject("CatalogoToolStripButton.Image"), System.Drawing.Image)
        Me.CatalogoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CatalogoToolStripButton.Name = "CatalogoToolStripButton"
        Me.CatalogoToolStripButton.Size = New System.Drawing.Size(59, 41)
        Me.CatalogoToolStripButton.Text = "&Catálogo"
        Me.CatalogoToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CatalogoToolStripButton.ToolTipText = "Actualizar catálogo de claves"
        '
        'CortarToolStripButton
        '
        Me.CortarToolStripButton.Image = CType(resources.GetObject("CortarToolStripButton.Image"), System.Drawing.Image)
        Me.CortarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CortarToolStripButton.Name = "CortarToolStripButton"
        Me.CortarToolStripButton.Size = New System.Drawing.Size(43, 41)
        Me.CortarToolStripButton.Text = "&Borrar"
        Me.CortarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(567, 490)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(118, 13)
        Me.Label1.TabIndex = 151
        Me.Label1.Text = "Catálogo de almacenes"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdAlm)
        Me.GroupBox1.Location = New System.Drawing.Point(561, 500)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(366, 132)
        Me.GroupBox1.TabIndex = 152
        Me.GroupBox1.TabStop = False
        '
        'grdAlm
        '
        Me.grdAlm.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdAlm.CaptionVisible = False
        Me.grdAlm.DataMember = ""
        Me.grdAlm.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdAlm.Location = New System.Drawing.Point(6, 10)
        Me.grdAlm.Name = "grdAlm"
        Me.grdAlm.Size = New System.Drawing.Size(352, 116)
        Me.grdAlm.TabIndex = 0
        Me.grdAlm.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle3})
        '
        'DataGridTableStyle3
        '
        Me.DataGridTableStyle3.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle3.DataGrid = Me.grdAlm
        Me.DataGridTableStyle3.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.CveAlm, Me.NomAlm})
        Me.DataGridTableStyle3.HeaderBackColor = System.Drawing.Color.Green
        Me.DataGridTableStyle3.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle3.MappingName = "tabAlm"
        Me.DataGridTableStyle3.ReadOnly = True
        Me.DataGridTableStyle3.RowHeadersVisible = False
        '
        'CveAlm
        '
        Me.CveAlm.Format = ""
        Me.CveAlm.FormatInfo = Nothing
        Me.CveAlm.HeaderText = "Cve"
        Me.CveAlm.MappingName = "aCve"
        Me.CveAlm.NullText = ""
        Me.CveAlm.ReadOnly = True
        Me.CveAlm.Width = 50
        '
        'NomAlm
        '
        Me.NomAlm.Format = ""
        Me.NomAlm.FormatInfo = Nothing
        Me.NomAlm.HeaderText = "Almacén"
        Me.NomAlm.MappingName = "aDes"
        Me.NomAlm.NullText = ""
        Me.NomAlm.ReadOnly = True
        Me.NomAlm.Width = 270
        '
        'frmPdp_TablaRef
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(933, 667)
        Me.Controls.Add(Me.lblReg3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblReg2)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.lblReg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdp_TablaRef"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Programación de Producción  -  Tabla de Referencia"
        Me.cmsConMotCan.ResumeLayout(False)
        CType(Me.grdRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRef, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdAlm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmsConMotCan As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarMotivosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdRef As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grdRec As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg2 As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Plu As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DesPlu As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents CatalogoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CortarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblReg3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Receta As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdAlm As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle3 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents CveAlm As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomAlm As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Alm As NormeZa.DataGridTextBoxColumnNoActiveCell
End Class
End Namespace
