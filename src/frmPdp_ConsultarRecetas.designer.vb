Namespace NormeZa
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdp_ConsultarRecetas
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdp_ConsultarRecetas))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtIns = New System.Windows.Forms.TextBox
        Me.cmnuIns = New System.Windows.Forms.ContextMenu
        Me.mnuIns = New System.Windows.Forms.MenuItem
        Me.mnuBas = New System.Windows.Forms.MenuItem
        Me.txtTip = New System.Windows.Forms.TextBox
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.cmnuGpo = New System.Windows.Forms.ContextMenu
        Me.mnuGpo = New System.Windows.Forms.MenuItem
        Me.txtSel = New System.Windows.Forms.TextBox
        Me.cmnuSel = New System.Windows.Forms.ContextMenu
        Me.mnuSel = New System.Windows.Forms.MenuItem
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkReceta = New System.Windows.Forms.CheckBox
        Me.cmbSigno = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.cmbPorCto = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmbTip = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblReg = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdIns = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Cve = New DataGridTextBoxColumnNoActiveCell
        Me.Nomb = New DataGridTextBoxColumnNoActiveCell
        Me.UniAnalisis = New DataGridTextBoxColumnNoActiveCell
        Me.Grupo = New DataGridTextBoxColumnNoActiveCell
        Me.CtoMp = New DataGridTextBoxColumnNoActiveCell
        Me.CtoMo = New DataGridTextBoxColumnNoActiveCell
        Me.Ctoeq = New DataGridTextBoxColumnNoActiveCell
        Me.CtoDir = New DataGridTextBoxColumnNoActiveCell
        Me.MandoInt = New DataGridTextBoxColumnNoActiveCell
        Me.UsoHer = New DataGridTextBoxColumnNoActiveCell
        Me.Indirectos = New DataGridTextBoxColumnNoActiveCell
        Me.CostoUnitario = New DataGridTextBoxColumnNoActiveCell
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.InsertarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdIns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(224, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Nombre")
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 70
        Me.Label5.Text = "Insumo"
        Me.ToolTip1.SetToolTip(Me.Label5, "Básicos que contienen este insumo")
        '
        'txtIns
        '
        Me.txtIns.ContextMenu = Me.cmnuIns
        Me.txtIns.Location = New System.Drawing.Point(24, 24)
        Me.txtIns.MaxLength = 5
        Me.txtIns.Name = "txtIns"
        Me.txtIns.Size = New System.Drawing.Size(40, 20)
        Me.txtIns.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtIns, "Clic derecho para consultar insumos.  Recetas que contienen este insumo")
        '
        'cmnuIns
        '
        Me.cmnuIns.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIns, Me.mnuBas})
        '
        'mnuIns
        '
        Me.mnuIns.Index = 0
        Me.mnuIns.Text = "&Consultar Insumos"
        '
        'mnuBas
        '
        Me.mnuBas.Index = 1
        Me.mnuBas.Text = "Consultar &Básicos"
        '
        'txtTip
        '
        Me.txtTip.ContextMenu = Me.cmnuIns
        Me.txtTip.Location = New System.Drawing.Point(8, 24)
        Me.txtTip.MaxLength = 1
        Me.txtTip.Name = "txtTip"
        Me.txtTip.Size = New System.Drawing.Size(16, 20)
        Me.txtTip.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtTip, "Clic derecho para consultar insumos.  Recetas que contienen este insumo")
        '
        'txtGpo
        '
        Me.txtGpo.ContextMenu = Me.cmnuGpo
        Me.txtGpo.Location = New System.Drawing.Point(8, 24)
        Me.txtGpo.MaxLength = 3
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(32, 20)
        Me.txtGpo.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Clic derecho para consultar grupos")
        '
        'cmnuGpo
        '
        Me.cmnuGpo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuGpo})
        '
        'mnuGpo
        '
        Me.mnuGpo.Index = 0
        Me.mnuGpo.Text = "&Consultar grupos"
        '
        'txtSel
        '
        Me.txtSel.ContextMenu = Me.cmnuSel
        Me.txtSel.Location = New System.Drawing.Point(40, 24)
        Me.txtSel.MaxLength = 3
        Me.txtSel.Name = "txtSel"
        Me.txtSel.Size = New System.Drawing.Size(32, 20)
        Me.txtSel.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtSel, "Clic derecho para consultar selecciones")
        '
        'cmnuSel
        '
        Me.cmnuSel.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSel})
        '
        'mnuSel
        '
        Me.mnuSel.Index = 0
        Me.mnuSel.Text = "&Consultar selecciones"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 16)
        Me.Label3.TabIndex = 69
        Me.Label3.Text = "Gpo"
        Me.ToolTip1.SetToolTip(Me.Label3, "Grupo")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(40, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 16)
        Me.Label4.TabIndex = 70
        Me.Label4.Text = "Sel"
        Me.ToolTip1.SetToolTip(Me.Label4, "Selección")
        '
        'chkReceta
        '
        Me.chkReceta.Location = New System.Drawing.Point(8, 26)
        Me.chkReceta.Name = "chkReceta"
        Me.chkReceta.Size = New System.Drawing.Size(80, 16)
        Me.chkReceta.TabIndex = 103
        Me.chkReceta.Text = "Sin costos"
        Me.ToolTip1.SetToolTip(Me.chkReceta, "Imprimir reporte sin costos")
        '
        'cmbSigno
        '
        Me.cmbSigno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSigno.ItemHeight = 13
        Me.cmbSigno.Items.AddRange(New Object() {"", ">", "<", "=", ">=", "<="})
        Me.cmbSigno.Location = New System.Drawing.Point(8, 24)
        Me.cmbSigno.Name = "cmbSigno"
        Me.cmbSigno.Size = New System.Drawing.Size(40, 21)
        Me.cmbSigno.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbSigno, "Signo de comparación")
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(8, 8)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(80, 16)
        Me.Label33.TabIndex = 150
        Me.Label33.Text = "% Costo"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label33, "Filtrar por márgenes de costo.  ")
        '
        'cmbPorCto
        '
        Me.cmbPorCto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPorCto.ItemHeight = 13
        Me.cmbPorCto.Location = New System.Drawing.Point(48, 24)
        Me.cmbPorCto.Name = "cmbPorCto"
        Me.cmbPorCto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbPorCto.Size = New System.Drawing.Size(40, 21)
        Me.cmbPorCto.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbPorCto, "Porcentaje de costo")
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 16)
        Me.Label14.TabIndex = 107
        Me.Label14.Text = "Clasificación"
        Me.ToolTip1.SetToolTip(Me.Label14, "Tipo de receta")
        '
        'cmbTip
        '
        Me.cmbTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip.Location = New System.Drawing.Point(8, 24)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(72, 21)
        Me.cmbTip.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Tipo de receta")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 151
        Me.Label1.Text = "Reporte"
        Me.ToolTip1.SetToolTip(Me.Label1, "Tipo de reporte")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(16, 605)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(39, 16)
        Me.lblReg.TabIndex = 183
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Registros")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Location = New System.Drawing.Point(728, 608)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(240, 48)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(224, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Búsqueda por nombre"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdIns)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 51)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(960, 538)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        '
        'grdIns
        '
        Me.grdIns.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdIns.CaptionForeColor = System.Drawing.Color.White
        Me.grdIns.CaptionVisible = False
        Me.grdIns.DataMember = ""
        Me.grdIns.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdIns.Location = New System.Drawing.Point(8, 16)
        Me.grdIns.Name = "grdIns"
        Me.grdIns.ReadOnly = True
        Me.grdIns.Size = New System.Drawing.Size(944, 510)
        Me.grdIns.TabIndex = 57
        Me.grdIns.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdIns
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cve, Me.Nomb, Me.UniAnalisis, Me.Grupo, Me.CtoMp, Me.CtoMo, Me.Ctoeq, Me.CtoDir, Me.MandoInt, Me.UsoHer, Me.Indirectos, Me.CostoUnitario})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "grdIns"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Cve
        '
        Me.Cve.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Cve.Format = ""
        Me.Cve.FormatInfo = Nothing
        Me.Cve.HeaderText = "Clave"
        Me.Cve.MappingName = "aCve"
        Me.Cve.NullText = ""
        Me.Cve.ReadOnly = True
        Me.Cve.Width = 50
        '
        'Nomb
        '
        Me.Nomb.Format = ""
        Me.Nomb.FormatInfo = Nothing
        Me.Nomb.HeaderText = "Nombre de la receta"
        Me.Nomb.MappingName = "aDes"
        Me.Nomb.NullText = ""
        Me.Nomb.ReadOnly = True
        Me.Nomb.Width = 360
        '
        'UniAnalisis
        '
        Me.UniAnalisis.Format = ""
        Me.UniAnalisis.FormatInfo = Nothing
        Me.UniAnalisis.HeaderText = "  Unidad"
        Me.UniAnalisis.MappingName = "aUni"
        Me.UniAnalisis.NullText = ""
        Me.UniAnalisis.ReadOnly = True
        Me.UniAnalisis.Width = 60
        '
        'Grupo
        '
        Me.Grupo.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Grupo.Format = ""
        Me.Grupo.FormatInfo = Nothing
        Me.Grupo.HeaderText = "Grupo"
        Me.Grupo.MappingName = "aGpo"
        Me.Grupo.NullText = ""
        Me.Grupo.ReadOnly = True
        Me.Grupo.Width = 40
        '
        'CtoMp
        '
        Me.CtoMp.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CtoMp.Format = "#,##0.0000"
        Me.CtoMp.FormatInfo = Nothing
        Me.CtoMp.HeaderText = "Materia Prima  ."
        Me.CtoMp.MappingName = "aCmp"
        Me.CtoMp.NullText = ""
        Me.CtoMp.ReadOnly = True
        Me.CtoMp.Width = 105
        '
        'CtoMo
        '
        Me.CtoMo.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CtoMo.Format = "#,##0.0000"
        Me.CtoMo.FormatInfo = Nothing
        Me.CtoMo.HeaderText = "Mano de Obra  ."
        Me.CtoMo.MappingName = "aCmo"
        Me.CtoMo.NullText = ""
        Me.CtoMo.ReadOnly = True
        Me.CtoMo.Width = 105
        '
        'Ctoeq
        '
        Me.Ctoeq.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ctoeq.Format = "#,##0.0000"
        Me.Ctoeq.FormatInfo = Nothing
        Me.Ctoeq.HeaderText = "Equipo  ."
        Me.Ctoeq.MappingName = "aCeq"
        Me.Ctoeq.NullText = ""
        Me.Ctoeq.ReadOnly = True
        Me.Ctoeq.Width = 105
        '
        'CtoDir
        '
        Me.CtoDir.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CtoDir.Format = "#,##0.0000"
        Me.CtoDir.FormatInfo = Nothing
        Me.CtoDir.HeaderText = "Costo Directo  ."
        Me.CtoDir.MappingName = "aCdi"
        Me.CtoDir.NullText = ""
        Me.CtoDir.ReadOnly = True
        Me.CtoDir.Width = 105
        '
        'MandoInt
        '
        Me.MandoInt.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.MandoInt.Format = "#,##0.0000"
        Me.MandoInt.FormatInfo = Nothing
        Me.MandoInt.HeaderText = "Mando Intermedio  ."
        Me.MandoInt.MappingName = "aCmi"
        Me.MandoInt.NullText = ""
        Me.MandoInt.ReadOnly = True
        Me.MandoInt.Width = 105
        '
        'UsoHer
        '
        Me.UsoHer.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.UsoHer.Format = "#,##0.0000"
        Me.UsoHer.FormatInfo = Nothing
        Me.UsoHer.HeaderText = "Uso Herramientas  ."
        Me.UsoHer.MappingName = "aCuh"
        Me.UsoHer.NullText = ""
        Me.UsoHer.ReadOnly = True
        Me.UsoHer.Width = 105
        '
        'Indirectos
        '
        Me.Indirectos.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Indirectos.Format = "#,##0.0000"
        Me.Indirectos.FormatInfo = Nothing
        Me.Indirectos.HeaderText = "Indirectos  ."
        Me.Indirectos.MappingName = "aCin"
        Me.Indirectos.NullText = ""
        Me.Indirectos.ReadOnly = True
        Me.Indirectos.Width = 105
        '
        'CostoUnitario
        '
        Me.CostoUnitario.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CostoUnitario.Format = "#,##0.0000"
        Me.CostoUnitario.FormatInfo = Nothing
        Me.CostoUnitario.HeaderText = "Costo Unitario  ."
        Me.CostoUnitario.MappingName = "aCun"
        Me.CostoUnitario.NullText = ""
        Me.CostoUnitario.ReadOnly = True
        Me.CostoUnitario.Width = 105
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.txtIns)
        Me.GroupBox4.Controls.Add(Me.txtTip)
        Me.GroupBox4.Location = New System.Drawing.Point(560, 608)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(80, 48)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtGpo)
        Me.GroupBox5.Controls.Add(Me.txtSel)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Location = New System.Drawing.Point(640, 608)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(88, 48)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmbSigno)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.cmbPorCto)
        Me.GroupBox3.Location = New System.Drawing.Point(376, 608)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(96, 48)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.cmbTip)
        Me.GroupBox6.Location = New System.Drawing.Point(472, 608)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(88, 48)
        Me.GroupBox6.TabIndex = 3
        Me.GroupBox6.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label1)
        Me.GroupBox7.Controls.Add(Me.chkReceta)
        Me.GroupBox7.Location = New System.Drawing.Point(280, 608)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(96, 48)
        Me.GroupBox7.TabIndex = 5
        Me.GroupBox7.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton1, Me.ImprimirToolStripButton, Me.InsertarToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(974, 44)
        Me.ToolStrip1.TabIndex = 194
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'NuevoToolStripButton1
        '
        Me.NuevoToolStripButton1.Image = CType(resources.GetObject("NuevoToolStripButton1.Image"), System.Drawing.Image)
        Me.NuevoToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoToolStripButton1.Name = "NuevoToolStripButton1"
        Me.NuevoToolStripButton1.Size = New System.Drawing.Size(46, 41)
        Me.NuevoToolStripButton1.Text = "&Nuevo"
        Me.NuevoToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Image = CType(resources.GetObject("ImprimirToolStripButton.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Size = New System.Drawing.Size(57, 41)
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        Me.ImprimirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'InsertarToolStripButton
        '
        Me.InsertarToolStripButton.Image = CType(resources.GetObject("InsertarToolStripButton.Image"), System.Drawing.Image)
        Me.InsertarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.InsertarToolStripButton.Name = "InsertarToolStripButton"
        Me.InsertarToolStripButton.Size = New System.Drawing.Size(50, 41)
        Me.InsertarToolStripButton.Text = "&Insertar"
        Me.InsertarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(8, 634)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 195
        Me.PicLogo.TabStop = False
        '
        'frmPdp_ConsultarRecetas
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(974, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdp_ConsultarRecetas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Programación de Producción - Consultar Recetas"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdIns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdIns As System.Windows.Forms.DataGrid
    Friend WithEvents Nomb As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Grupo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UniAnalisis As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtIns As System.Windows.Forms.TextBox
    Friend WithEvents txtTip As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents txtSel As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmnuSel As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuSel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuGpo As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuIns As System.Windows.Forms.MenuItem
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents mnuBas As System.Windows.Forms.MenuItem
    Friend WithEvents CostoUnitario As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CtoMp As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CtoMo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ctoeq As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CtoDir As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents MandoInt As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UsoHer As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Indirectos As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents chkReceta As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbSigno As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents cmbPorCto As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents InsertarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    
End Class
End Namespace
