Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.io
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Namespace NormeZa
Partial Public Class frmPdp_Recetario
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdp_Recetario))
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
        Me.picRec = New System.Windows.Forms.PictureBox
        Me.picBas = New System.Windows.Forms.PictureBox
        Me.chkExh = New System.Windows.Forms.CheckBox
        Me.lblRec = New System.Windows.Forms.Label
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.grdCdxBas = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle3 = New System.Windows.Forms.DataGridTableStyle
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.grdIns = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.InsertarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.Imprimir2ToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CreaToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.InsumoB = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.DescripcionB = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.Volúmen = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.UnidadB = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.PrecioAnalisisB = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.ExtensionB = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.Insumo = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.Descripcion = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.Volumen = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.Unidad = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.PrecioAnalisis = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.Desperdicio = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.Extension = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.Cve = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.Nomb = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.UniAnalisis = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.Grupo = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.CtoMp = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.CtoMo = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.Ctoeq = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.CtoDir = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.MandoInt = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.UsoHer = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.Indirectos = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.CostoUnitario = New NormeZa.DataGridTextBoxColumnNoActiveCell
        CType(Me.picRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCdxBas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdIns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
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
        Me.imlToolBar.Images.SetKeyName(4, "")
        Me.imlToolBar.Images.SetKeyName(5, "SETUP1.ICO")
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(232, 20)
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
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        'picRec
        '
        Me.picRec.BackColor = System.Drawing.SystemColors.Window
        Me.picRec.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picRec.Location = New System.Drawing.Point(808, 211)
        Me.picRec.Name = "picRec"
        Me.picRec.Size = New System.Drawing.Size(152, 128)
        Me.picRec.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picRec.TabIndex = 91
        Me.picRec.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picRec, "Clic para maximizar imágen")
        '
        'picBas
        '
        Me.picBas.BackColor = System.Drawing.SystemColors.Window
        Me.picBas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picBas.Location = New System.Drawing.Point(808, 395)
        Me.picBas.Name = "picBas"
        Me.picBas.Size = New System.Drawing.Size(152, 128)
        Me.picBas.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBas.TabIndex = 92
        Me.picBas.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picBas, "Clic para maximizar imágen")
        '
        'chkExh
        '
        Me.chkExh.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkExh.Location = New System.Drawing.Point(8, 8)
        Me.chkExh.Name = "chkExh"
        Me.chkExh.Size = New System.Drawing.Size(16, 34)
        Me.chkExh.TabIndex = 103
        Me.chkExh.Text = "E"
        Me.chkExh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.chkExh, "Exhibe receta antes de imprimir. ")
        '
        'lblRec
        '
        Me.lblRec.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRec.Location = New System.Drawing.Point(16, 605)
        Me.lblRec.Name = "lblRec"
        Me.lblRec.Size = New System.Drawing.Size(39, 16)
        Me.lblRec.TabIndex = 68
        Me.lblRec.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblRec, "Recetas")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 652)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(982, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 182
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Location = New System.Drawing.Point(728, 608)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(248, 48)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(232, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Búsqueda por nombre"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.picBas)
        Me.GroupBox1.Controls.Add(Me.picRec)
        Me.GroupBox1.Controls.Add(Me.grdCdxBas)
        Me.GroupBox1.Controls.Add(Me.grdCdx)
        Me.GroupBox1.Controls.Add(Me.grdIns)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(968, 554)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Green
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.Window
        Me.Label7.Location = New System.Drawing.Point(808, 379)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(152, 16)
        Me.Label7.TabIndex = 94
        Me.Label7.Text = "BASICO"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Orange
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label6.Location = New System.Drawing.Point(808, 195)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(152, 16)
        Me.Label6.TabIndex = 93
        Me.Label6.Text = "RECETA"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdCdxBas
        '
        Me.grdCdxBas.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdxBas.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdxBas.CaptionText = " BASICO"
        Me.grdCdxBas.CaptionVisible = False
        Me.grdCdxBas.DataMember = ""
        Me.grdCdxBas.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdxBas.Location = New System.Drawing.Point(8, 379)
        Me.grdCdxBas.Name = "grdCdxBas"
        Me.grdCdxBas.ReadOnly = True
        Me.grdCdxBas.Size = New System.Drawing.Size(792, 169)
        Me.grdCdxBas.TabIndex = 90
        Me.grdCdxBas.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle3})
        '
        'DataGridTableStyle3
        '
        Me.DataGridTableStyle3.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle3.DataGrid = Me.grdCdxBas
        Me.DataGridTableStyle3.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.InsumoB, Me.DescripcionB, Me.Volúmen, Me.UnidadB, Me.PrecioAnalisisB, Me.ExtensionB})
        Me.DataGridTableStyle3.HeaderBackColor = System.Drawing.Color.Green
        Me.DataGridTableStyle3.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle3.MappingName = "tblCdxBasico"
        Me.DataGridTableStyle3.ReadOnly = True
        Me.DataGridTableStyle3.RowHeadersVisible = False
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "RECETA"
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 195)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(792, 176)
        Me.grdCdx.TabIndex = 89
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.DataGrid = Me.grdCdx
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Insumo, Me.Descripcion, Me.Volumen, Me.Unidad, Me.PrecioAnalisis, Me.Desperdicio, Me.Extension})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.Orange
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tblCdx"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'grdIns
        '
        Me.grdIns.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdIns.CaptionForeColor = System.Drawing.Color.White
        Me.grdIns.CaptionText = "RECETAS"
        Me.grdIns.CaptionVisible = False
        Me.grdIns.DataMember = ""
        Me.grdIns.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdIns.Location = New System.Drawing.Point(8, 8)
        Me.grdIns.Name = "grdIns"
        Me.grdIns.ReadOnly = True
        Me.grdIns.Size = New System.Drawing.Size(952, 181)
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
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.txtIns)
        Me.GroupBox4.Controls.Add(Me.txtTip)
        Me.GroupBox4.Location = New System.Drawing.Point(568, 608)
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
        Me.GroupBox5.Location = New System.Drawing.Point(648, 608)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(80, 48)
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
        Me.GroupBox3.Location = New System.Drawing.Point(384, 608)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(96, 48)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.cmbTip)
        Me.GroupBox6.Location = New System.Drawing.Point(480, 608)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(88, 48)
        Me.GroupBox6.TabIndex = 3
        Me.GroupBox6.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label1)
        Me.GroupBox7.Controls.Add(Me.chkReceta)
        Me.GroupBox7.Location = New System.Drawing.Point(288, 608)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(96, 48)
        Me.GroupBox7.TabIndex = 5
        Me.GroupBox7.TabStop = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.chkExh)
        Me.GroupBox8.Location = New System.Drawing.Point(256, 608)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(32, 48)
        Me.GroupBox8.TabIndex = 67
        Me.GroupBox8.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.InsertarToolStripButton, Me.ImprimirToolStripButton, Me.ToolStripSeparator3, Me.Imprimir2ToolStripButton, Me.CreaToolStripButton, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(982, 44)
        Me.ToolStrip1.TabIndex = 183
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'NuevoToolStripButton
        '
        Me.NuevoToolStripButton.Image = CType(resources.GetObject("NuevoToolStripButton.Image"), System.Drawing.Image)
        Me.NuevoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoToolStripButton.Name = "NuevoToolStripButton"
        Me.NuevoToolStripButton.Size = New System.Drawing.Size(46, 41)
        Me.NuevoToolStripButton.Text = "&Nuevo"
        Me.NuevoToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Image = CType(resources.GetObject("ImprimirToolStripButton.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Size = New System.Drawing.Size(46, 41)
        Me.ImprimirToolStripButton.Text = "&Receta"
        Me.ImprimirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ImprimirToolStripButton.ToolTipText = "Imprimir receta seleccionada"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 44)
        '
        'Imprimir2ToolStripButton
        '
        Me.Imprimir2ToolStripButton.Image = CType(resources.GetObject("Imprimir2ToolStripButton.Image"), System.Drawing.Image)
        Me.Imprimir2ToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Imprimir2ToolStripButton.Name = "Imprimir2ToolStripButton"
        Me.Imprimir2ToolStripButton.Size = New System.Drawing.Size(42, 41)
        Me.Imprimir2ToolStripButton.Text = "Todas"
        Me.Imprimir2ToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Imprimir2ToolStripButton.ToolTipText = "Imrimir todas las recetas"
        '
        'CreaToolStripButton
        '
        Me.CreaToolStripButton.Image = CType(resources.GetObject("CreaToolStripButton.Image"), System.Drawing.Image)
        Me.CreaToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CreaToolStripButton.Name = "CreaToolStripButton"
        Me.CreaToolStripButton.Size = New System.Drawing.Size(79, 41)
        Me.CreaToolStripButton.Text = "Crear recetas"
        Me.CreaToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CreaToolStripButton.ToolTipText = "Crear recetas Pdv"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(16, 634)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 208
        Me.PicLogo.TabStop = False
        '
        'InsumoB
        '
        Me.InsumoB.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.InsumoB.Format = ""
        Me.InsumoB.FormatInfo = Nothing
        Me.InsumoB.HeaderText = "Insumo"
        Me.InsumoB.MappingName = "aIns"
        Me.InsumoB.NullText = ""
        Me.InsumoB.ReadOnly = True
        Me.InsumoB.Width = 50
        '
        'DescripcionB
        '
        Me.DescripcionB.Format = ""
        Me.DescripcionB.FormatInfo = Nothing
        Me.DescripcionB.HeaderText = "Descripción del insumo"
        Me.DescripcionB.MappingName = "aDes"
        Me.DescripcionB.NullText = ""
        Me.DescripcionB.ReadOnly = True
        Me.DescripcionB.Width = 347
        '
        'Volúmen
        '
        Me.Volúmen.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Volúmen.Format = "##0.0000"
        Me.Volúmen.FormatInfo = Nothing
        Me.Volúmen.HeaderText = "Volumen  ."
        Me.Volúmen.MappingName = "aVol"
        Me.Volúmen.NullText = ""
        Me.Volúmen.ReadOnly = True
        Me.Volúmen.Width = 105
        '
        'UnidadB
        '
        Me.UnidadB.Format = ""
        Me.UnidadB.FormatInfo = Nothing
        Me.UnidadB.HeaderText = " Unidad"
        Me.UnidadB.MappingName = "aUni"
        Me.UnidadB.NullText = ""
        Me.UnidadB.ReadOnly = True
        Me.UnidadB.Width = 64
        '
        'PrecioAnalisisB
        '
        Me.PrecioAnalisisB.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PrecioAnalisisB.Format = "#,##0.0000"
        Me.PrecioAnalisisB.FormatInfo = Nothing
        Me.PrecioAnalisisB.HeaderText = "Precio de Análisis  ."
        Me.PrecioAnalisisB.MappingName = "aPan"
        Me.PrecioAnalisisB.NullText = ""
        Me.PrecioAnalisisB.ReadOnly = True
        Me.PrecioAnalisisB.Width = 105
        '
        'ExtensionB
        '
        Me.ExtensionB.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.ExtensionB.Format = "#,##0.0000"
        Me.ExtensionB.FormatInfo = Nothing
        Me.ExtensionB.HeaderText = "Extensión  ."
        Me.ExtensionB.MappingName = "aExt"
        Me.ExtensionB.NullText = ""
        Me.ExtensionB.ReadOnly = True
        Me.ExtensionB.Width = 105
        '
        'Insumo
        '
        Me.Insumo.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Insumo.Format = ""
        Me.Insumo.FormatInfo = Nothing
        Me.Insumo.HeaderText = "Insumo"
        Me.Insumo.MappingName = "aIns"
        Me.Insumo.NullText = ""
        Me.Insumo.ReadOnly = True
        Me.Insumo.Width = 50
        '
        'Descripcion
        '
        Me.Descripcion.Format = ""
        Me.Descripcion.FormatInfo = Nothing
        Me.Descripcion.HeaderText = "Descripción del insumo"
        Me.Descripcion.MappingName = "aDes"
        Me.Descripcion.NullText = ""
        Me.Descripcion.ReadOnly = True
        Me.Descripcion.Width = 292
        '
        'Volumen
        '
        Me.Volumen.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Volumen.Format = "##0.0000"
        Me.Volumen.FormatInfo = Nothing
        Me.Volumen.HeaderText = "Volumen  ."
        Me.Volumen.MappingName = "aVol"
        Me.Volumen.NullText = ""
        Me.Volumen.ReadOnly = True
        Me.Volumen.Width = 105
        '
        'Unidad
        '
        Me.Unidad.Format = ""
        Me.Unidad.FormatInfo = Nothing
        Me.Unidad.HeaderText = " Unidad"
        Me.Unidad.MappingName = "aUni"
        Me.Unidad.NullText = ""
        Me.Unidad.ReadOnly = True
        Me.Unidad.Width = 64
        '
        'PrecioAnalisis
        '
        Me.PrecioAnalisis.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PrecioAnalisis.Format = "#,##0.0000"
        Me.PrecioAnalisis.FormatInfo = Nothing
        Me.PrecioAnalisis.HeaderText = "Precio de Análisis  ."
        Me.PrecioAnalisis.MappingName = "aPan"
        Me.PrecioAnalisis.NullText = ""
        Me.PrecioAnalisis.ReadOnly = True
        Me.PrecioAnalisis.Width = 105
        '
        'Desperdicio
        '
        Me.Desperdicio.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Desperdicio.Format = "##0.0000"
        Me.Desperdicio.FormatInfo = Nothing
        Me.Desperdicio.HeaderText = "%Desp  ."
        Me.Desperdicio.MappingName = "aPde"
        Me.Desperdicio.NullText = ""
        Me.Desperdicio.ReadOnly = True
        Me.Desperdicio.Width = 55
        '
        'Extension
        '
        Me.Extension.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Extension.Format = "#,##0.0000"
        Me.Extension.FormatInfo = Nothing
        Me.Extension.HeaderText = "Extensión  ."
        Me.Extension.MappingName = "aExt"
        Me.Extension.NullText = ""
        Me.Extension.ReadOnly = True
        Me.Extension.Width = 105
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
        Me.Nomb.Width = 365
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
        'frmPdp_Recetario
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(982, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.lblRec)
        Me.Controls.Add(Me.GroupBox8)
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
        Me.Name = "frmPdp_Recetario"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Programación de Producción - Analizar Recetas"
        CType(Me.picRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdCdxBas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdIns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region


End Class
End Namespace
