Namespace NormeZa
Partial Public Class frmPdp_CuantificarProgProd
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Puede modificarse utilizando el Diseñador de Windows Forms. 
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdp_CuantificarProgProd))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblPrv = New System.Windows.Forms.Label()
        Me.grdInsC = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle3 = New System.Windows.Forms.DataGridTableStyle()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.lblNomMes = New System.Windows.Forms.Label()
        Me.txtPrv = New System.Windows.Forms.Label()
        Me.dtpFec = New System.Windows.Forms.Label()
        Me.txtIva = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker()
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtFactura = New System.Windows.Forms.TextBox()
        Me.PBar1 = New System.Windows.Forms.ProgressBar()
        Me.grdCdx = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.lblReg2 = New System.Windows.Forms.Label()
        Me.cmbRep = New System.Windows.Forms.ComboBox()
        Me.chkAju = New System.Windows.Forms.CheckBox()
        Me.chkCom = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblPdp = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkN = New System.Windows.Forms.CheckBox()
        Me.chkD = New System.Windows.Forms.CheckBox()
        Me.chkO = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAlm = New System.Windows.Forms.TextBox()
        Me.cmnuAlm = New System.Windows.Forms.ContextMenu()
        Me.mnuConAlm = New System.Windows.Forms.MenuItem()
        Me.dtpFecha = New System.Windows.Forms.DateTimePicker()
        Me.lblAld = New System.Windows.Forms.Label()
        Me.txtAld = New System.Windows.Forms.TextBox()
        Me.cmnuAlm2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarAlmacenesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtFac = New System.Windows.Forms.Label()
        Me.lblAlm = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmnuIva = New System.Windows.Forms.ContextMenu()
        Me.mnuConIva = New System.Windows.Forms.MenuItem()
        Me.mnuAltIva = New System.Windows.Forms.MenuItem()
        Me.cmnuCom = New System.Windows.Forms.ContextMenu()
        Me.mnuConCom = New System.Windows.Forms.MenuItem()
        Me.cmnuPrv = New System.Windows.Forms.ContextMenu()
        Me.mncPrv = New System.Windows.Forms.MenuItem()
        Me.mnuAltPrv = New System.Windows.Forms.MenuItem()
        Me.cmnuIns = New System.Windows.Forms.ContextMenu()
        Me.mnuConIns = New System.Windows.Forms.MenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbAlm = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSub = New System.Windows.Forms.Label()
        Me.lblTot = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblMon = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.grdDoc = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle()
        Me.lblCto = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CuantificarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.Fec = New DataGridTextBoxColumnNoActiveCell()
        Me.Fol = New DataGridTextBoxColumnNoActiveCell()
        Me.Cve = New DataGridTextBoxColumnNoActiveCell()
        Me.Nom = New DataGridTextBoxColumnNoActiveCell()
        Me.Subt = New DataGridTextBoxColumnNoActiveCell()
        Me.Ivat = New DataGridTextBoxColumnNoActiveCell()
        Me.Tota = New DataGridTextBoxColumnNoActiveCell()
        Me.StaR = New DataGridTextBoxColumnNoActiveCell()
        Me.FolR = New DataGridTextBoxColumnNoActiveCell()
        Me.FecR = New DataGridTextBoxColumnNoActiveCell()
        Me.Rec = New DataGridTextBoxColumnNoActiveCell()
        Me.DesR = New DataGridTextBoxColumnNoActiveCell()
        Me.CanR = New DataGridTextBoxColumnNoActiveCell()
        Me.UniR = New DataGridTextBoxColumnNoActiveCell()
        Me.UnitR = New DataGridTextBoxColumnNoActiveCell()
        Me.ExtR = New DataGridTextBoxColumnNoActiveCell()
        Me.InsC = New DataGridTextBoxColumnNoActiveCell()
        Me.DesC = New DataGridTextBoxColumnNoActiveCell()
        Me.CanC = New DataGridTextBoxColumnNoActiveCell()
        Me.UnidC = New DataGridTextBoxColumnNoActiveCell()
        Me.UnitC = New DataGridTextBoxColumnNoActiveCell()
        Me.ExtC = New DataGridTextBoxColumnNoActiveCell()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdInsC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.cmnuAlm2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.grdDoc, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.imlToolBar.Images.SetKeyName(5, "")
        Me.imlToolBar.Images.SetKeyName(6, "")
        Me.imlToolBar.Images.SetKeyName(7, "")
        Me.imlToolBar.Images.SetKeyName(8, "")
        Me.imlToolBar.Images.SetKeyName(9, "")
        Me.imlToolBar.Images.SetKeyName(10, "")
        Me.imlToolBar.Images.SetKeyName(11, "")
        Me.imlToolBar.Images.SetKeyName(12, "")
        Me.imlToolBar.Images.SetKeyName(13, "")
        Me.imlToolBar.Images.SetKeyName(14, "")
        Me.imlToolBar.Images.SetKeyName(15, "")
        Me.imlToolBar.Images.SetKeyName(16, "")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'lblPrv
        '
        Me.lblPrv.Location = New System.Drawing.Point(432, 24)
        Me.lblPrv.Name = "lblPrv"
        Me.lblPrv.Size = New System.Drawing.Size(280, 20)
        Me.lblPrv.TabIndex = 19
        Me.lblPrv.Text = "EMPRESA EJEMPLO"
        Me.lblPrv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPrv, "Nombre del cliente")
        '
        'grdInsC
        '
        Me.grdInsC.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdInsC.CaptionForeColor = System.Drawing.Color.White
        Me.grdInsC.CaptionText = "Cuantificación de insumos"
        Me.grdInsC.CaptionVisible = False
        Me.grdInsC.DataMember = ""
        Me.grdInsC.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdInsC.Location = New System.Drawing.Point(8, 8)
        Me.grdInsC.Name = "grdInsC"
        Me.grdInsC.ReadOnly = True
        Me.grdInsC.Size = New System.Drawing.Size(792, 173)
        Me.grdInsC.TabIndex = 1
        Me.grdInsC.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle3})
        Me.ToolTip1.SetToolTip(Me.grdInsC, "Clic o doble clic en registro para modificar")
        '
        'DataGridTableStyle3
        '
        Me.DataGridTableStyle3.AllowSorting = False
        Me.DataGridTableStyle3.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle3.DataGrid = Me.grdInsC
        Me.DataGridTableStyle3.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.InsC, Me.DesC, Me.CanC, Me.UnidC, Me.UnitC, Me.ExtC})
        Me.DataGridTableStyle3.HeaderBackColor = System.Drawing.Color.Green
        Me.DataGridTableStyle3.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle3.MappingName = "tabInsC"
        Me.DataGridTableStyle3.ReadOnly = True
        Me.DataGridTableStyle3.RowHeadersVisible = False
        '
        'lblReg
        '
        Me.lblReg.Location = New System.Drawing.Point(302, 192)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(34, 20)
        Me.lblReg.TabIndex = 98
        Me.lblReg.Text = "1"
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de recetas en programa de producción")
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(352, 592)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 99
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'txtPrv
        '
        Me.txtPrv.Location = New System.Drawing.Point(384, 24)
        Me.txtPrv.Name = "txtPrv"
        Me.txtPrv.Size = New System.Drawing.Size(48, 20)
        Me.txtPrv.TabIndex = 67
        Me.txtPrv.Text = "1"
        Me.txtPrv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.txtPrv, "Cliente / Concepto")
        '
        'dtpFec
        '
        Me.dtpFec.Location = New System.Drawing.Point(712, 24)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(88, 20)
        Me.dtpFec.TabIndex = 73
        Me.dtpFec.Text = "28/02/2025"
        Me.dtpFec.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.dtpFec, "Fecha ")
        '
        'txtIva
        '
        Me.txtIva.Location = New System.Drawing.Point(520, 192)
        Me.txtIva.Name = "txtIva"
        Me.txtIva.Size = New System.Drawing.Size(80, 20)
        Me.txtIva.TabIndex = 100
        Me.txtIva.Text = "1.00"
        Me.txtIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.txtIva, "Iva")
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(112, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Nombre")
        '
        'dtpFechaIni
        '
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaIni.Location = New System.Drawing.Point(8, 24)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaIni.TabIndex = 67
        Me.ToolTip1.SetToolTip(Me.dtpFechaIni, "Fecha inicial")
        Me.dtpFechaIni.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaFin.Location = New System.Drawing.Point(96, 24)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaFin.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.dtpFechaFin, "Fecha final")
        Me.dtpFechaFin.Value = New Date(2099, 12, 31, 17, 8, 0, 0)
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(8, 8)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(48, 16)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "Folio"
        Me.ToolTip1.SetToolTip(Me.Label21, "Búsqueda por número de folio")
        '
        'txtFactura
        '
        Me.txtFactura.Location = New System.Drawing.Point(8, 24)
        Me.txtFactura.MaxLength = 60
        Me.txtFactura.Name = "txtFactura"
        Me.txtFactura.Size = New System.Drawing.Size(48, 20)
        Me.txtFactura.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtFactura, "Número de folio")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 652)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(826, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 105
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "Recetas en Programa de Producción"
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 71)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(792, 120)
        Me.grdCdx.TabIndex = 103
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Clic o doble clic en registro para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Rec, Me.DesR, Me.CanR, Me.UniR, Me.UnitR, Me.ExtR})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.Orange
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tblCdxIns"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'lblReg2
        '
        Me.lblReg2.Location = New System.Drawing.Point(608, 616)
        Me.lblReg2.Name = "lblReg2"
        Me.lblReg2.Size = New System.Drawing.Size(40, 20)
        Me.lblReg2.TabIndex = 106
        Me.lblReg2.Text = "1"
        Me.lblReg2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblReg2, "Número de insumos cuantificados")
        '
        'cmbRep
        '
        Me.cmbRep.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRep.Items.AddRange(New Object() {"Pdp Seleccionado", "Todos los Pdp", "Cuantificación "})
        Me.cmbRep.Location = New System.Drawing.Point(8, 24)
        Me.cmbRep.Name = "cmbRep"
        Me.cmbRep.Size = New System.Drawing.Size(112, 21)
        Me.cmbRep.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbRep, "Tipo de reporte")
        '
        'chkAju
        '
        Me.chkAju.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkAju.Location = New System.Drawing.Point(137, 8)
        Me.chkAju.Name = "chkAju"
        Me.chkAju.Size = New System.Drawing.Size(16, 32)
        Me.chkAju.TabIndex = 1
        Me.chkAju.Text = "A"
        Me.ToolTip1.SetToolTip(Me.chkAju, "En unidad de compra Ajustado al entero superior")
        '
        'chkCom
        '
        Me.chkCom.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkCom.Location = New System.Drawing.Point(121, 8)
        Me.chkCom.Name = "chkCom"
        Me.chkCom.Size = New System.Drawing.Size(16, 32)
        Me.chkCom.TabIndex = 2
        Me.chkCom.Text = "C"
        Me.ToolTip1.SetToolTip(Me.chkCom, "En unidad de compra")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(112, 16)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Búsqueda x nombre"
        Me.ToolTip1.SetToolTip(Me.Label9, "Búsqueda x nombre")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Tipo de reporte"
        Me.ToolTip1.SetToolTip(Me.Label2, "Tipo de reporte")
        '
        'lblPdp
        '
        Me.lblPdp.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPdp.Location = New System.Drawing.Point(152, 24)
        Me.lblPdp.Name = "lblPdp"
        Me.lblPdp.Size = New System.Drawing.Size(32, 20)
        Me.lblPdp.TabIndex = 99
        Me.lblPdp.Text = "1"
        Me.lblPdp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPdp, "Número de programas de producción")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(152, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 16)
        Me.Label8.TabIndex = 100
        Me.Label8.Text = "Pdp"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label8, "Número de programas de producción")
        '
        'chkN
        '
        Me.chkN.Location = New System.Drawing.Point(48, 10)
        Me.chkN.Name = "chkN"
        Me.chkN.Size = New System.Drawing.Size(32, 16)
        Me.chkN.TabIndex = 0
        Me.chkN.Text = "N"
        Me.ToolTip1.SetToolTip(Me.chkN, "Insumos ordenados por número")
        '
        'chkD
        '
        Me.chkD.Location = New System.Drawing.Point(88, 10)
        Me.chkD.Name = "chkD"
        Me.chkD.Size = New System.Drawing.Size(32, 16)
        Me.chkD.TabIndex = 1
        Me.chkD.Text = "D"
        Me.ToolTip1.SetToolTip(Me.chkD, "Insumos ordenados por descripción")
        '
        'chkO
        '
        Me.chkO.Location = New System.Drawing.Point(8, 10)
        Me.chkO.Name = "chkO"
        Me.chkO.Size = New System.Drawing.Size(32, 16)
        Me.chkO.TabIndex = 2
        Me.chkO.Text = "O"
        Me.ToolTip1.SetToolTip(Me.chkO, "Insumos ordenados de acuerdo a la captura original")
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkO)
        Me.GroupBox6.Controls.Add(Me.chkD)
        Me.GroupBox6.Controls.Add(Me.chkN)
        Me.GroupBox6.Location = New System.Drawing.Point(176, 616)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(128, 32)
        Me.GroupBox6.TabIndex = 108
        Me.GroupBox6.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox6, "Ordenar insumos cuantificados")
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(712, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(88, 16)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "Fecha"
        Me.ToolTip1.SetToolTip(Me.Label16, "Fecha")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(384, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Cliente"
        Me.ToolTip1.SetToolTip(Me.Label4, "Cliente / Concepto")
        '
        'txtAlm
        '
        Me.txtAlm.ContextMenu = Me.cmnuAlm
        Me.txtAlm.Location = New System.Drawing.Point(64, 24)
        Me.txtAlm.MaxLength = 3
        Me.txtAlm.Name = "txtAlm"
        Me.txtAlm.Size = New System.Drawing.Size(32, 20)
        Me.txtAlm.TabIndex = 201
        Me.ToolTip1.SetToolTip(Me.txtAlm, "Almacén origen.  Clic derecho para consultar almacenes")
        '
        'cmnuAlm
        '
        Me.cmnuAlm.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConAlm})
        '
        'mnuConAlm
        '
        Me.mnuConAlm.Index = 0
        Me.mnuConAlm.Text = "&Consultar almacenes"
        '
        'dtpFecha
        '
        Me.dtpFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecha.Location = New System.Drawing.Point(432, 47)
        Me.dtpFecha.Name = "dtpFecha"
        Me.dtpFecha.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecha.TabIndex = 118
        Me.ToolTip1.SetToolTip(Me.dtpFecha, "Fecha de registro del traspaso")
        Me.dtpFecha.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'lblAld
        '
        Me.lblAld.Location = New System.Drawing.Point(96, 49)
        Me.lblAld.Name = "lblAld"
        Me.lblAld.Size = New System.Drawing.Size(280, 20)
        Me.lblAld.TabIndex = 126
        Me.lblAld.Text = "ALM"
        Me.lblAld.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblAld, "Nombre de almacén destino")
        '
        'txtAld
        '
        Me.txtAld.ContextMenuStrip = Me.cmnuAlm2
        Me.txtAld.Location = New System.Drawing.Point(64, 49)
        Me.txtAld.MaxLength = 3
        Me.txtAld.Name = "txtAld"
        Me.txtAld.Size = New System.Drawing.Size(32, 20)
        Me.txtAld.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.txtAld, "Almacén destino.  Clic derecho para consultar Almacenes")
        '
        'cmnuAlm2
        '
        Me.cmnuAlm2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarAlmacenesToolStripMenuItem})
        Me.cmnuAlm2.Name = "cmnuAlm2"
        Me.cmnuAlm2.Size = New System.Drawing.Size(185, 26)
        '
        'ConsultarAlmacenesToolStripMenuItem
        '
        Me.ConsultarAlmacenesToolStripMenuItem.Name = "ConsultarAlmacenesToolStripMenuItem"
        Me.ConsultarAlmacenesToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.ConsultarAlmacenesToolStripMenuItem.Text = "Consultar almacenes"
        '
        'txtFac
        '
        Me.txtFac.ForeColor = System.Drawing.Color.Blue
        Me.txtFac.Location = New System.Drawing.Point(8, 25)
        Me.txtFac.Name = "txtFac"
        Me.txtFac.Size = New System.Drawing.Size(48, 20)
        Me.txtFac.TabIndex = 125
        Me.txtFac.Text = "1"
        Me.txtFac.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.txtFac, "Programa de producción")
        '
        'lblAlm
        '
        Me.lblAlm.Location = New System.Drawing.Point(96, 25)
        Me.lblAlm.Name = "lblAlm"
        Me.lblAlm.Size = New System.Drawing.Size(280, 20)
        Me.lblAlm.TabIndex = 123
        Me.lblAlm.Text = "ALM"
        Me.lblAlm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblAlm, "Nombre de almacén origen")
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(96, 9)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(280, 16)
        Me.Label15.TabIndex = 122
        Me.Label15.Text = "Nombre de almacén"
        Me.ToolTip1.SetToolTip(Me.Label15, "Nombre de almacén")
        '
        'cmnuIva
        '
        Me.cmnuIva.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIva, Me.mnuAltIva})
        '
        'mnuConIva
        '
        Me.mnuConIva.Index = 0
        Me.mnuConIva.Text = "&Consultar tablas de iva"
        '
        'mnuAltIva
        '
        Me.mnuAltIva.Index = 1
        Me.mnuAltIva.Text = "&Alta de tablas de iva"
        '
        'cmnuCom
        '
        Me.cmnuCom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCom})
        '
        'mnuConCom
        '
        Me.mnuConCom.Index = 0
        Me.mnuConCom.Text = "Consultar facturas"
        '
        'cmnuPrv
        '
        Me.cmnuPrv.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mncPrv, Me.mnuAltPrv})
        '
        'mncPrv
        '
        Me.mncPrv.Index = 0
        Me.mncPrv.Text = "Consultar proveedores"
        '
        'mnuAltPrv
        '
        Me.mnuAltPrv.Index = 1
        Me.mnuAltPrv.Text = "&Alta de proveedores"
        '
        'cmnuIns
        '
        Me.cmnuIns.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIns})
        '
        'mnuConIns
        '
        Me.mnuConIns.Index = 0
        Me.mnuConIns.Text = "&Consultar insumos"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtAlm)
        Me.GroupBox1.Controls.Add(Me.lblAld)
        Me.GroupBox1.Controls.Add(Me.txtAld)
        Me.GroupBox1.Controls.Add(Me.txtFac)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.lblAlm)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.dtpFecha)
        Me.GroupBox1.Controls.Add(Me.cmbAlm)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.grdCdx)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.dtpFec)
        Me.GroupBox1.Controls.Add(Me.txtPrv)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lblPrv)
        Me.GroupBox1.Controls.Add(Me.lblReg)
        Me.GroupBox1.Controls.Add(Me.lblSub)
        Me.GroupBox1.Controls.Add(Me.txtIva)
        Me.GroupBox1.Controls.Add(Me.lblTot)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.lblMon)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 207)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(808, 216)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Blue
        Me.Label22.Location = New System.Drawing.Point(8, 9)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(48, 16)
        Me.Label22.TabIndex = 124
        Me.Label22.Text = "Folio"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(64, 9)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(32, 16)
        Me.Label13.TabIndex = 121
        Me.Label13.Text = "Alm"
        '
        'cmbAlm
        '
        Me.cmbAlm.FormattingEnabled = True
        Me.cmbAlm.Location = New System.Drawing.Point(13, 191)
        Me.cmbAlm.Name = "cmbAlm"
        Me.cmbAlm.Size = New System.Drawing.Size(163, 21)
        Me.cmbAlm.TabIndex = 110
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(259, 196)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 16)
        Me.Label10.TabIndex = 108
        Me.Label10.Text = "Recetas"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(432, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(280, 16)
        Me.Label1.TabIndex = 102
        Me.Label1.Text = "Nombre del cliente"
        '
        'lblSub
        '
        Me.lblSub.Location = New System.Drawing.Point(400, 192)
        Me.lblSub.Name = "lblSub"
        Me.lblSub.Size = New System.Drawing.Size(80, 20)
        Me.lblSub.TabIndex = 36
        Me.lblSub.Text = "1.00"
        Me.lblSub.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTot
        '
        Me.lblTot.Location = New System.Drawing.Point(704, 192)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(80, 20)
        Me.lblTot.TabIndex = 38
        Me.lblTot.Text = "1.00"
        Me.lblTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(352, 196)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 16)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Subtotal"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(496, 196)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(24, 16)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "Iva"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(616, 196)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(32, 16)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "Total"
        '
        'lblMon
        '
        Me.lblMon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMon.Location = New System.Drawing.Point(648, 196)
        Me.lblMon.Name = "lblMon"
        Me.lblMon.Size = New System.Drawing.Size(48, 16)
        Me.lblMon.TabIndex = 36
        Me.lblMon.Text = "Pesos"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.grdInsC)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 423)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(808, 189)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.GroupBox8)
        Me.GroupBox2.Controls.Add(Me.GroupBox7)
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.grdDoc)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(808, 160)
        Me.GroupBox2.TabIndex = 100
        Me.GroupBox2.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.lblPdp)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.chkCom)
        Me.GroupBox3.Controls.Add(Me.chkAju)
        Me.GroupBox3.Controls.Add(Me.cmbRep)
        Me.GroupBox3.Location = New System.Drawing.Point(608, 56)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(192, 48)
        Me.GroupBox3.TabIndex = 75
        Me.GroupBox3.TabStop = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label21)
        Me.GroupBox8.Controls.Add(Me.txtFactura)
        Me.GroupBox8.Location = New System.Drawing.Point(736, 8)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(64, 48)
        Me.GroupBox8.TabIndex = 74
        Me.GroupBox8.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label14)
        Me.GroupBox7.Controls.Add(Me.dtpFechaIni)
        Me.GroupBox7.Controls.Add(Me.dtpFechaFin)
        Me.GroupBox7.Controls.Add(Me.Label17)
        Me.GroupBox7.Location = New System.Drawing.Point(608, 104)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(192, 48)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(88, 16)
        Me.Label14.TabIndex = 69
        Me.Label14.Text = "De fecha"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(96, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(88, 16)
        Me.Label17.TabIndex = 70
        Me.Label17.Text = "A fecha"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.txtNombre)
        Me.GroupBox5.Location = New System.Drawing.Point(608, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(128, 48)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        '
        'grdDoc
        '
        Me.grdDoc.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdDoc.CaptionForeColor = System.Drawing.Color.White
        Me.grdDoc.CaptionText = "Programas de Producción"
        Me.grdDoc.CaptionVisible = False
        Me.grdDoc.DataMember = ""
        Me.grdDoc.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdDoc.Location = New System.Drawing.Point(8, 8)
        Me.grdDoc.Name = "grdDoc"
        Me.grdDoc.ReadOnly = True
        Me.grdDoc.Size = New System.Drawing.Size(600, 144)
        Me.grdDoc.TabIndex = 0
        Me.grdDoc.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.DataGrid = Me.grdDoc
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Fec, Me.Fol, Me.Cve, Me.Nom, Me.Subt, Me.Ivat, Me.Tota, Me.StaR, Me.FolR, Me.FecR})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle2.MappingName = "tabDoc"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'lblCto
        '
        Me.lblCto.Location = New System.Drawing.Point(712, 616)
        Me.lblCto.Name = "lblCto"
        Me.lblCto.Size = New System.Drawing.Size(80, 20)
        Me.lblCto.TabIndex = 104
        Me.lblCto.Text = "1.00"
        Me.lblCto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(672, 620)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 16)
        Me.Label6.TabIndex = 103
        Me.Label6.Text = "Costo"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(560, 620)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 16)
        Me.Label7.TabIndex = 107
        Me.Label7.Text = "Insumos"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.CuantificarToolStripButton, Me.GuardarToolStripButton, Me.ImprimirToolStripButton, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(826, 44)
        Me.ToolStrip1.TabIndex = 110
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'CuantificarToolStripButton
        '
        Me.CuantificarToolStripButton.Image = CType(resources.GetObject("CuantificarToolStripButton.Image"), System.Drawing.Image)
        Me.CuantificarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CuantificarToolStripButton.Name = "CuantificarToolStripButton"
        Me.CuantificarToolStripButton.Size = New System.Drawing.Size(69, 41)
        Me.CuantificarToolStripButton.Text = "&Cuantificar"
        Me.CuantificarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CuantificarToolStripButton.ToolTipText = "Cuantificar programa de producción"
        '
        'GuardarToolStripButton
        '
        Me.GuardarToolStripButton.Image = CType(resources.GetObject("GuardarToolStripButton.Image"), System.Drawing.Image)
        Me.GuardarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GuardarToolStripButton.Name = "GuardarToolStripButton"
        Me.GuardarToolStripButton.Size = New System.Drawing.Size(57, 41)
        Me.GuardarToolStripButton.Text = "&Registrar"
        Me.GuardarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.GuardarToolStripButton.ToolTipText = "Registrar en cardex"
        '
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Image = CType(resources.GetObject("ImprimirToolStripButton.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Size = New System.Drawing.Size(57, 41)
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        Me.ImprimirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ImprimirToolStripButton.ToolTipText = "Imprimir cuantificación de Pdp"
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
        Me.PicLogo.TabIndex = 200
        Me.PicLogo.TabStop = False
        '
        'Fec
        '
        Me.Fec.Format = ""
        Me.Fec.FormatInfo = Nothing
        Me.Fec.HeaderText = "Fecha"
        Me.Fec.MappingName = "aFec"
        Me.Fec.NullText = ""
        Me.Fec.ReadOnly = True
        Me.Fec.Width = 70
        '
        'Fol
        '
        Me.Fol.Format = ""
        Me.Fol.FormatInfo = Nothing
        Me.Fol.HeaderText = "Folio"
        Me.Fol.MappingName = "aFac"
        Me.Fol.NullText = ""
        Me.Fol.ReadOnly = True
        Me.Fol.Width = 70
        '
        'Cve
        '
        Me.Cve.Format = ""
        Me.Cve.FormatInfo = Nothing
        Me.Cve.HeaderText = "Clave"
        Me.Cve.MappingName = "aCli"
        Me.Cve.NullText = ""
        Me.Cve.ReadOnly = True
        Me.Cve.Width = 45
        '
        'Nom
        '
        Me.Nom.Format = ""
        Me.Nom.FormatInfo = Nothing
        Me.Nom.HeaderText = "Nombre del cliente"
        Me.Nom.MappingName = "aNom"
        Me.Nom.NullText = ""
        Me.Nom.ReadOnly = True
        Me.Nom.Width = 293
        '
        'Subt
        '
        Me.Subt.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Subt.Format = "#,##0.00"
        Me.Subt.FormatInfo = Nothing
        Me.Subt.HeaderText = "SubTotal  ."
        Me.Subt.MappingName = "aSub"
        Me.Subt.NullText = ""
        Me.Subt.ReadOnly = True
        Me.Subt.Width = 105
        '
        'Ivat
        '
        Me.Ivat.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ivat.Format = "#,##0.00"
        Me.Ivat.FormatInfo = Nothing
        Me.Ivat.HeaderText = "Iva  ."
        Me.Ivat.MappingName = "aIva"
        Me.Ivat.NullText = ""
        Me.Ivat.ReadOnly = True
        Me.Ivat.Width = 105
        '
        'Tota
        '
        Me.Tota.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Tota.Format = "#,##0.00"
        Me.Tota.FormatInfo = Nothing
        Me.Tota.HeaderText = "Total  ."
        Me.Tota.MappingName = "aTot"
        Me.Tota.NullText = ""
        Me.Tota.ReadOnly = True
        Me.Tota.Width = 105
        '
        'StaR
        '
        Me.StaR.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StaR.Format = ""
        Me.StaR.FormatInfo = Nothing
        Me.StaR.HeaderText = "St"
        Me.StaR.MappingName = "aStr"
        Me.StaR.NullText = ""
        Me.StaR.ReadOnly = True
        Me.StaR.Width = 20
        '
        'FolR
        '
        Me.FolR.Format = ""
        Me.FolR.FormatInfo = Nothing
        Me.FolR.HeaderText = "Traspaso"
        Me.FolR.MappingName = "aFor"
        Me.FolR.NullText = ""
        Me.FolR.ReadOnly = True
        Me.FolR.Width = 60
        '
        'FecR
        '
        Me.FecR.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.FecR.Format = ""
        Me.FecR.FormatInfo = Nothing
        Me.FecR.HeaderText = "Fecha"
        Me.FecR.MappingName = "aFer"
        Me.FecR.NullText = ""
        Me.FecR.ReadOnly = True
        Me.FecR.Width = 70
        '
        'Rec
        '
        Me.Rec.Format = ""
        Me.Rec.FormatInfo = Nothing
        Me.Rec.HeaderText = "Receta"
        Me.Rec.MappingName = "aIns"
        Me.Rec.NullText = ""
        Me.Rec.ReadOnly = True
        Me.Rec.Width = 50
        '
        'DesR
        '
        Me.DesR.Format = ""
        Me.DesR.FormatInfo = Nothing
        Me.DesR.HeaderText = "Descripción de la receta"
        Me.DesR.MappingName = "aDes"
        Me.DesR.NullText = ""
        Me.DesR.ReadOnly = True
        Me.DesR.Width = 347
        '
        'CanR
        '
        Me.CanR.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CanR.Format = "##0.0000"
        Me.CanR.FormatInfo = Nothing
        Me.CanR.HeaderText = "Cantidad  ."
        Me.CanR.MappingName = "aCan"
        Me.CanR.NullText = ""
        Me.CanR.ReadOnly = True
        Me.CanR.Width = 105
        '
        'UniR
        '
        Me.UniR.Format = ""
        Me.UniR.FormatInfo = Nothing
        Me.UniR.HeaderText = "Unidad"
        Me.UniR.MappingName = "aUco"
        Me.UniR.NullText = ""
        Me.UniR.ReadOnly = True
        Me.UniR.Width = 64
        '
        'UnitR
        '
        Me.UnitR.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.UnitR.Format = "#,##0.0000"
        Me.UnitR.FormatInfo = Nothing
        Me.UnitR.HeaderText = "Unitario  ."
        Me.UnitR.MappingName = "aUni"
        Me.UnitR.NullText = ""
        Me.UnitR.ReadOnly = True
        Me.UnitR.Width = 105
        '
        'ExtR
        '
        Me.ExtR.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.ExtR.Format = "#,##0.0000"
        Me.ExtR.FormatInfo = Nothing
        Me.ExtR.HeaderText = "Extensión  ."
        Me.ExtR.MappingName = "aExt"
        Me.ExtR.NullText = ""
        Me.ExtR.ReadOnly = True
        Me.ExtR.Width = 105
        '
        'InsC
        '
        Me.InsC.Format = ""
        Me.InsC.FormatInfo = Nothing
        Me.InsC.HeaderText = "Insumo"
        Me.InsC.MappingName = "aIns"
        Me.InsC.NullText = ""
        Me.InsC.ReadOnly = True
        Me.InsC.Width = 50
        '
        'DesC
        '
        Me.DesC.Format = ""
        Me.DesC.FormatInfo = Nothing
        Me.DesC.HeaderText = "Descripción del insumo"
        Me.DesC.MappingName = "aDes"
        Me.DesC.NullText = ""
        Me.DesC.ReadOnly = True
        Me.DesC.Width = 347
        '
        'CanC
        '
        Me.CanC.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CanC.Format = "##0.0000"
        Me.CanC.FormatInfo = Nothing
        Me.CanC.HeaderText = "Cantidad  ."
        Me.CanC.MappingName = "aCan"
        Me.CanC.NullText = ""
        Me.CanC.ReadOnly = True
        Me.CanC.Width = 105
        '
        'UnidC
        '
        Me.UnidC.Format = ""
        Me.UnidC.FormatInfo = Nothing
        Me.UnidC.HeaderText = "Unidad"
        Me.UnidC.MappingName = "aUan"
        Me.UnidC.NullText = ""
        Me.UnidC.ReadOnly = True
        Me.UnidC.Width = 64
        '
        'UnitC
        '
        Me.UnitC.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.UnitC.Format = "#,##0.0000"
        Me.UnitC.FormatInfo = Nothing
        Me.UnitC.HeaderText = "Unitario  ."
        Me.UnitC.MappingName = "aUnit"
        Me.UnitC.NullText = ""
        Me.UnitC.ReadOnly = True
        Me.UnitC.Width = 105
        '
        'ExtC
        '
        Me.ExtC.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.ExtC.Format = "#,##0.0000"
        Me.ExtC.FormatInfo = Nothing
        Me.ExtC.HeaderText = "Extensión  ."
        Me.ExtC.MappingName = "aExt"
        Me.ExtC.NullText = ""
        Me.ExtC.ReadOnly = True
        Me.ExtC.Width = 105
        '
        'frmPdp_CuantificarProgProd
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(826, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblReg2)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.lblCto)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.lblNomMes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdp_CuantificarProgProd"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Programación de Producción - Cuantificar Programa de Producción en Unid" & _
            "ad de Análisis"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdInsC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.cmnuAlm2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.grdDoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
End Namespace
