Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Management
Imports System.Drawing.Printing


Namespace NormeZa
Partial Public Class frmPdp_AltaBas
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar utilizando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdp_AltaBas))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.txtFr = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.btnGrabar = New System.Windows.Forms.Button
        Me.btnBorrar = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblPan = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtVol = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtIns = New System.Windows.Forms.TextBox
        Me.cmnuIns = New System.Windows.Forms.ContextMenu
        Me.mnuConIns = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuAltInsMp = New System.Windows.Forms.MenuItem
        Me.mnuAltInsMo = New System.Windows.Forms.MenuItem
        Me.mnuAltInsEq = New System.Windows.Forms.MenuItem
        Me.txtTipIns = New System.Windows.Forms.TextBox
        Me.lblIns = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblUni = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtPrep = New System.Windows.Forms.TextBox
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.Insumo = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.Descripcion = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.Volumen = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.Unidad = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.PrecioAnalisis = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.Extension = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.grdSel = New System.Windows.Forms.DataGrid
        Me.cmnuSel = New System.Windows.Forms.ContextMenu
        Me.mnuAltSel = New System.Windows.Forms.MenuItem
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Cve = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.Desc = New NormeZa.DataGridTextBoxColumnNoActiveCell
        Me.fraSel = New System.Windows.Forms.GroupBox
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.lblGpo = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.cmnuConGpo = New System.Windows.Forms.ContextMenu
        Me.cmnuGpo = New System.Windows.Forms.MenuItem
        Me.mnuAltGpo = New System.Windows.Forms.MenuItem
        Me.Label17 = New System.Windows.Forms.Label
        Me.cmbBas = New System.Windows.Forms.ComboBox
        Me.picBas = New System.Windows.Forms.PictureBox
        Me.txtDes = New ControlTextBoxString.clase_TextBoxString
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtBas = New System.Windows.Forms.TextBox
        Me.cmnuBas = New System.Windows.Forms.ContextMenu
        Me.mnuConBas = New System.Windows.Forms.MenuItem
        Me.mnuAsigBas = New System.Windows.Forms.MenuItem
        Me.txtTipBas = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtUni = New ControlTextBoxString.clase_TextBoxString
        Me.btnLimpiar = New System.Windows.Forms.Button
        Me.cmnuIva = New System.Windows.Forms.ContextMenu
        Me.mnuConIva = New System.Windows.Forms.MenuItem
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblTot = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblReg = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblFr = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblTotTot = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CortarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ConsulotarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.SelecciónSkusToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImagenToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.FotoStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraSel.SuspendLayout()
        CType(Me.picBas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.txtFr)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.btnGrabar)
        Me.GroupBox1.Controls.Add(Me.btnBorrar)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.txtPrep)
        Me.GroupBox1.Controls.Add(Me.grdCdx)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.grdSel)
        Me.GroupBox1.Controls.Add(Me.fraSel)
        Me.GroupBox1.Controls.Add(Me.lblGpo)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.txtGpo)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.cmbBas)
        Me.GroupBox1.Controls.Add(Me.picBas)
        Me.GroupBox1.Controls.Add(Me.txtDes)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtBas)
        Me.GroupBox1.Controls.Add(Me.txtTipBas)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtUni)
        Me.GroupBox1.Controls.Add(Me.btnLimpiar)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(824, 579)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(24, 120)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(48, 64)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 104
        Me.PictureBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox2, "Corregir todas las observaciones, es importante para controlar su costo.")
        '
        'txtFr
        '
        Me.txtFr.Location = New System.Drawing.Point(616, 40)
        Me.txtFr.MaxLength = 3
        Me.txtFr.Name = "txtFr"
        Me.txtFr.Size = New System.Drawing.Size(24, 20)
        Me.txtFr.TabIndex = 4
        Me.txtFr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtFr, "Factor de rendimiento")
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(616, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(24, 16)
        Me.Label11.TabIndex = 100
        Me.Label11.Text = "FR"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label11, "Factor de rendimiento")
        '
        'btnGrabar
        '
        Me.btnGrabar.Image = CType(resources.GetObject("btnGrabar.Image"), System.Drawing.Image)
        Me.btnGrabar.Location = New System.Drawing.Point(784, 224)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(24, 24)
        Me.btnGrabar.TabIndex = 90
        Me.ToolTip1.SetToolTip(Me.btnGrabar, "Actualizar insumo")
        '
        'btnBorrar
        '
        Me.btnBorrar.Image = CType(resources.GetObject("btnBorrar.Image"), System.Drawing.Image)
        Me.btnBorrar.Location = New System.Drawing.Point(16, 222)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(24, 24)
        Me.btnBorrar.TabIndex = 89
        Me.ToolTip1.SetToolTip(Me.btnBorrar, "Borrar insumo")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblPan)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtVol)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtIns)
        Me.GroupBox2.Controls.Add(Me.txtTipIns)
        Me.GroupBox2.Controls.Add(Me.lblIns)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.lblUni)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Location = New System.Drawing.Point(48, 200)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(728, 48)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        '
        'lblPan
        '
        Me.lblPan.Location = New System.Drawing.Point(616, 24)
        Me.lblPan.Name = "lblPan"
        Me.lblPan.Size = New System.Drawing.Size(104, 20)
        Me.lblPan.TabIndex = 100
        Me.lblPan.Text = "1.00"
        Me.lblPan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPan, "Volúmen requerido en la receta")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(616, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 16)
        Me.Label6.TabIndex = 99
        Me.Label6.Text = "Precio de análisis"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label6, "Volúmen requerido en la receta")
        '
        'txtVol
        '
        Me.txtVol.Location = New System.Drawing.Point(440, 24)
        Me.txtVol.Name = "txtVol"
        Me.txtVol.Size = New System.Drawing.Size(104, 20)
        Me.txtVol.TabIndex = 2
        Me.txtVol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtVol, "Volumen requerido en la receta")
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 93
        Me.Label1.Text = "Insumo"
        Me.ToolTip1.SetToolTip(Me.Label1, "Clave del insumo")
        '
        'txtIns
        '
        Me.txtIns.ContextMenu = Me.cmnuIns
        Me.txtIns.Location = New System.Drawing.Point(24, 24)
        Me.txtIns.MaxLength = 5
        Me.txtIns.Name = "txtIns"
        Me.txtIns.Size = New System.Drawing.Size(40, 20)
        Me.txtIns.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtIns, "Clic derecho para consultar insumos")
        '
        'cmnuIns
        '
        Me.cmnuIns.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIns, Me.MenuItem1})
        '
        'mnuConIns
        '
        Me.mnuConIns.Index = 0
        Me.mnuConIns.Text = "&Consultar insumos"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAltInsMp, Me.mnuAltInsMo, Me.mnuAltInsEq})
        Me.MenuItem1.Text = "&Alta de insumos"
        '
        'mnuAltInsMp
        '
        Me.mnuAltInsMp.Index = 0
        Me.mnuAltInsMp.Text = "Materia &prima"
        '
        'mnuAltInsMo
        '
        Me.mnuAltInsMo.Index = 1
        Me.mnuAltInsMo.Text = "Mano de &obra"
        '
        'mnuAltInsEq
        '
        Me.mnuAltInsEq.Index = 2
        Me.mnuAltInsEq.Text = "&Equipo"
        '
        'txtTipIns
        '
        Me.txtTipIns.ContextMenu = Me.cmnuIns
        Me.txtTipIns.Location = New System.Drawing.Point(8, 24)
        Me.txtTipIns.MaxLength = 1
        Me.txtTipIns.Name = "txtTipIns"
        Me.txtTipIns.Size = New System.Drawing.Size(16, 20)
        Me.txtTipIns.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtTipIns, "Tipo de insumo. Clic derecho para consultar insumos")
        '
        'lblIns
        '
        Me.lblIns.ForeColor = System.Drawing.Color.DimGray
        Me.lblIns.Location = New System.Drawing.Point(64, 24)
        Me.lblIns.Name = "lblIns"
        Me.lblIns.Size = New System.Drawing.Size(376, 20)
        Me.lblIns.TabIndex = 2
        Me.lblIns.Text = "INSUMO"
        Me.lblIns.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblIns, "Descripción del insumo")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(64, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(376, 16)
        Me.Label3.TabIndex = 94
        Me.Label3.Text = "Descripción del insumo"
        Me.ToolTip1.SetToolTip(Me.Label3, "Descripción del insumo")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(440, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(104, 16)
        Me.Label9.TabIndex = 98
        Me.Label9.Text = "Volumen"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label9, "Volumen requerido en la receta")
        '
        'lblUni
        '
        Me.lblUni.ForeColor = System.Drawing.Color.DimGray
        Me.lblUni.Location = New System.Drawing.Point(544, 24)
        Me.lblUni.Name = "lblUni"
        Me.lblUni.Size = New System.Drawing.Size(72, 20)
        Me.lblUni.TabIndex = 3
        Me.lblUni.Text = "UNIDAD"
        Me.lblUni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblUni, "Unidad de análisis")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(544, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 96
        Me.Label7.Text = "Unidad"
        Me.ToolTip1.SetToolTip(Me.Label7, "Unidad de análisis")
        '
        'txtPrep
        '
        Me.txtPrep.Location = New System.Drawing.Point(16, 501)
        Me.txtPrep.Multiline = True
        Me.txtPrep.Name = "txtPrep"
        Me.txtPrep.Size = New System.Drawing.Size(792, 72)
        Me.txtPrep.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtPrep, "Descripción de la preparación")
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(16, 256)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(792, 239)
        Me.grdCdx.TabIndex = 88
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Clic o doble clic en registro para modificar")
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.DataGrid = Me.grdCdx
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Insumo, Me.Descripcion, Me.Volumen, Me.Unidad, Me.PrecioAnalisis, Me.Extension})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.Green
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle2.MappingName = "tblCdx"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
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
        Me.Descripcion.Width = 347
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
        'GroupBox5
        '
        Me.GroupBox5.Location = New System.Drawing.Point(16, 184)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(792, 8)
        Me.GroupBox5.TabIndex = 87
        Me.GroupBox5.TabStop = False
        '
        'grdSel
        '
        Me.grdSel.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdSel.CaptionForeColor = System.Drawing.Color.White
        Me.grdSel.CaptionVisible = False
        Me.grdSel.ContextMenu = Me.cmnuSel
        Me.grdSel.DataMember = ""
        Me.grdSel.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdSel.Location = New System.Drawing.Point(392, 80)
        Me.grdSel.Name = "grdSel"
        Me.grdSel.ReadOnly = True
        Me.grdSel.SelectionBackColor = System.Drawing.SystemColors.ActiveBorder
        Me.grdSel.Size = New System.Drawing.Size(248, 96)
        Me.grdSel.TabIndex = 86
        Me.grdSel.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'cmnuSel
        '
        Me.cmnuSel.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAltSel})
        '
        'mnuAltSel
        '
        Me.mnuAltSel.Index = 0
        Me.mnuAltSel.Text = "&Alta de selección"
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdSel
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cve, Me.Desc})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.Orange
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.WindowText
        Me.DataGridTableStyle1.MappingName = "grdSel"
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
        Me.Cve.Width = 40
        '
        'Desc
        '
        Me.Desc.Format = ""
        Me.Desc.FormatInfo = Nothing
        Me.Desc.HeaderText = "Selección"
        Me.Desc.MappingName = "aDes"
        Me.Desc.NullText = ""
        Me.Desc.ReadOnly = True
        Me.Desc.Width = 190
        '
        'fraSel
        '
        Me.fraSel.Controls.Add(Me.CheckBox10)
        Me.fraSel.Controls.Add(Me.CheckBox9)
        Me.fraSel.Controls.Add(Me.CheckBox8)
        Me.fraSel.Controls.Add(Me.CheckBox7)
        Me.fraSel.Controls.Add(Me.CheckBox6)
        Me.fraSel.Controls.Add(Me.CheckBox5)
        Me.fraSel.Controls.Add(Me.CheckBox4)
        Me.fraSel.Controls.Add(Me.CheckBox3)
        Me.fraSel.Controls.Add(Me.CheckBox2)
        Me.fraSel.Controls.Add(Me.CheckBox1)
        Me.fraSel.Location = New System.Drawing.Point(195, 120)
        Me.fraSel.Name = "fraSel"
        Me.fraSel.Size = New System.Drawing.Size(181, 56)
        Me.fraSel.TabIndex = 11
        Me.fraSel.TabStop = False
        '
        'CheckBox10
        '
        Me.CheckBox10.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox10.Location = New System.Drawing.Point(152, 10)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(23, 38)
        Me.CheckBox10.TabIndex = 9
        Me.CheckBox10.Text = "10"
        Me.ToolTip1.SetToolTip(Me.CheckBox10, "Centro de costo")
        '
        'CheckBox9
        '
        Me.CheckBox9.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox9.Location = New System.Drawing.Point(136, 10)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(16, 38)
        Me.CheckBox9.TabIndex = 8
        Me.CheckBox9.Text = "9"
        Me.ToolTip1.SetToolTip(Me.CheckBox9, "Centro de costo")
        '
        'CheckBox8
        '
        Me.CheckBox8.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox8.Location = New System.Drawing.Point(120, 10)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(16, 38)
        Me.CheckBox8.TabIndex = 7
        Me.CheckBox8.Text = "8"
        Me.ToolTip1.SetToolTip(Me.CheckBox8, "Centro de costo")
        '
        'CheckBox7
        '
        Me.CheckBox7.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox7.Location = New System.Drawing.Point(104, 10)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(16, 38)
        Me.CheckBox7.TabIndex = 6
        Me.CheckBox7.Text = "7"
        Me.ToolTip1.SetToolTip(Me.CheckBox7, "Centro de costo")
        '
        'CheckBox6
        '
        Me.CheckBox6.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox6.Location = New System.Drawing.Point(88, 10)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(16, 38)
        Me.CheckBox6.TabIndex = 5
        Me.CheckBox6.Text = "6"
        Me.ToolTip1.SetToolTip(Me.CheckBox6, "Centro de costo")
        '
        'CheckBox5
        '
        Me.CheckBox5.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox5.Location = New System.Drawing.Point(72, 10)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(16, 38)
        Me.CheckBox5.TabIndex = 4
        Me.CheckBox5.Text = "5"
        Me.ToolTip1.SetToolTip(Me.CheckBox5, "Centro de costo")
        '
        'CheckBox4
        '
        Me.CheckBox4.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox4.Location = New System.Drawing.Point(56, 10)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(16, 38)
        Me.CheckBox4.TabIndex = 3
        Me.CheckBox4.Text = "4"
        Me.ToolTip1.SetToolTip(Me.CheckBox4, "Centro de costo")
        '
        'CheckBox3
        '
        Me.CheckBox3.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox3.Location = New System.Drawing.Point(40, 10)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(16, 38)
        Me.CheckBox3.TabIndex = 2
        Me.CheckBox3.Text = "3"
        Me.ToolTip1.SetToolTip(Me.CheckBox3, "Centro de costo")
        '
        'CheckBox2
        '
        Me.CheckBox2.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox2.Location = New System.Drawing.Point(24, 10)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(16, 38)
        Me.CheckBox2.TabIndex = 1
        Me.CheckBox2.Text = "2"
        Me.ToolTip1.SetToolTip(Me.CheckBox2, "Centro de costo")
        '
        'CheckBox1
        '
        Me.CheckBox1.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox1.Location = New System.Drawing.Point(8, 10)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(16, 38)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "1"
        Me.ToolTip1.SetToolTip(Me.CheckBox1, "Centro de costo")
        '
        'lblGpo
        '
        Me.lblGpo.ForeColor = System.Drawing.Color.DimGray
        Me.lblGpo.Location = New System.Drawing.Point(112, 96)
        Me.lblGpo.Name = "lblGpo"
        Me.lblGpo.Size = New System.Drawing.Size(264, 19)
        Me.lblGpo.TabIndex = 80
        Me.lblGpo.Text = "GRUPO"
        Me.lblGpo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblGpo, "Descripción del grupo")
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(112, 80)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(264, 16)
        Me.Label19.TabIndex = 79
        Me.Label19.Text = "Descripción del grupo"
        Me.ToolTip1.SetToolTip(Me.Label19, "Descripción del grupo")
        '
        'txtGpo
        '
        Me.txtGpo.ContextMenu = Me.cmnuConGpo
        Me.txtGpo.Location = New System.Drawing.Point(80, 96)
        Me.txtGpo.MaxLength = 3
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(32, 20)
        Me.txtGpo.TabIndex = 5
        Me.txtGpo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Clic derecho para consultar grupos")
        '
        'cmnuConGpo
        '
        Me.cmnuConGpo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuGpo, Me.mnuAltGpo})
        '
        'cmnuGpo
        '
        Me.cmnuGpo.Index = 0
        Me.cmnuGpo.Text = "&Consultar grupos"
        '
        'mnuAltGpo
        '
        Me.mnuAltGpo.Index = 1
        Me.mnuAltGpo.Text = "&Alta de grupos"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(80, 80)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(32, 16)
        Me.Label17.TabIndex = 76
        Me.Label17.Text = "Gpo"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label17, "Grupo")
        '
        'cmbBas
        '
        Me.cmbBas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBas.Location = New System.Drawing.Point(656, 152)
        Me.cmbBas.Name = "cmbBas"
        Me.cmbBas.Size = New System.Drawing.Size(152, 21)
        Me.cmbBas.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cmbBas, "Imagen del insumo")
        '
        'picBas
        '
        Me.picBas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picBas.Location = New System.Drawing.Point(656, 24)
        Me.picBas.Name = "picBas"
        Me.picBas.Size = New System.Drawing.Size(152, 128)
        Me.picBas.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBas.TabIndex = 61
        Me.picBas.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picBas, "Clic para maximizar imágen")
        '
        'txtDes
        '
        Me.txtDes.Location = New System.Drawing.Point(80, 40)
        Me.txtDes.MaxLength = 80
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(464, 20)
        Me.txtDes.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtDes, "Descripción del básico o guarnición")
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Green
        Me.Label5.Location = New System.Drawing.Point(16, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "Básico"
        Me.ToolTip1.SetToolTip(Me.Label5, "Clave del básico o guanición")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(80, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(464, 16)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Descripción del básico o guarnición"
        Me.ToolTip1.SetToolTip(Me.Label2, "Descripción del insumo")
        '
        'txtBas
        '
        Me.txtBas.ContextMenu = Me.cmnuBas
        Me.txtBas.Location = New System.Drawing.Point(32, 40)
        Me.txtBas.MaxLength = 5
        Me.txtBas.Name = "txtBas"
        Me.txtBas.Size = New System.Drawing.Size(40, 20)
        Me.txtBas.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtBas, "Clic derecho para consultar básicos")
        '
        'cmnuBas
        '
        Me.cmnuBas.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConBas, Me.mnuAsigBas})
        '
        'mnuConBas
        '
        Me.mnuConBas.Index = 0
        Me.mnuConBas.Text = "&Consultar básicos"
        '
        'mnuAsigBas
        '
        Me.mnuAsigBas.Index = 1
        Me.mnuAsigBas.Text = "&Asignar número de básico"
        '
        'txtTipBas
        '
        Me.txtTipBas.ContextMenu = Me.cmnuBas
        Me.txtTipBas.Location = New System.Drawing.Point(16, 40)
        Me.txtTipBas.MaxLength = 1
        Me.txtTipBas.Name = "txtTipBas"
        Me.txtTipBas.Size = New System.Drawing.Size(16, 20)
        Me.txtTipBas.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtTipBas, "Tipo de insumo")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(552, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 52
        Me.Label4.Text = "Unidad"
        Me.ToolTip1.SetToolTip(Me.Label4, "Unidad de análisis")
        '
        'txtUni
        '
        Me.txtUni.Location = New System.Drawing.Point(552, 40)
        Me.txtUni.MaxLength = 8
        Me.txtUni.Name = "txtUni"
        Me.txtUni.Size = New System.Drawing.Size(56, 20)
        Me.txtUni.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtUni, "Unidad ")
        '
        'btnLimpiar
        '
        Me.btnLimpiar.Image = CType(resources.GetObject("btnLimpiar.Image"), System.Drawing.Image)
        Me.btnLimpiar.Location = New System.Drawing.Point(784, 224)
        Me.btnLimpiar.Name = "btnLimpiar"
        Me.btnLimpiar.Size = New System.Drawing.Size(24, 24)
        Me.btnLimpiar.TabIndex = 94
        Me.ToolTip1.SetToolTip(Me.btnLimpiar, "Limpiar registro ")
        '
        'cmnuIva
        '
        Me.cmnuIva.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIva})
        '
        'mnuConIva
        '
        Me.mnuConIva.Index = 0
        Me.mnuConIva.Text = "&Consultar tablas de iva"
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
        Me.imlToolBar.Images.SetKeyName(17, "")
        Me.imlToolBar.Images.SetKeyName(18, "")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'lblTot
        '
        Me.lblTot.ForeColor = System.Drawing.Color.Blue
        Me.lblTot.Location = New System.Drawing.Point(552, 657)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(112, 20)
        Me.lblTot.TabIndex = 48
        Me.lblTot.Text = "1.00"
        Me.lblTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTot, "Costo por porción")
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(552, 641)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(112, 16)
        Me.Label8.TabIndex = 99
        Me.Label8.Text = "Costo / porción"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label8, "Costo por porción")
        '
        'lblReg
        '
        Me.lblReg.Location = New System.Drawing.Point(520, 657)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(32, 20)
        Me.lblReg.TabIndex = 100
        Me.lblReg.Text = "1"
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de insumos")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(520, 641)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(32, 16)
        Me.Label10.TabIndex = 101
        Me.Label10.Text = "Ins"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label10, "Número de insumos")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(664, 641)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(32, 16)
        Me.Label12.TabIndex = 103
        Me.Label12.Text = "FR"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label12, "Factor de rendimiento")
        '
        'lblFr
        '
        Me.lblFr.Location = New System.Drawing.Point(664, 657)
        Me.lblFr.Name = "lblFr"
        Me.lblFr.Size = New System.Drawing.Size(32, 20)
        Me.lblFr.TabIndex = 102
        Me.lblFr.Text = "1"
        Me.lblFr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblFr, "Factor de renimiento")
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(704, 641)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(112, 16)
        Me.Label13.TabIndex = 104
        Me.Label13.Text = "Costo directo"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label13, "Costo directo")
        '
        'lblTotTot
        '
        Me.lblTotTot.ForeColor = System.Drawing.Color.Blue
        Me.lblTotTot.Location = New System.Drawing.Point(704, 657)
        Me.lblTotTot.Name = "lblTotTot"
        Me.lblTotTot.Size = New System.Drawing.Size(112, 20)
        Me.lblTotTot.TabIndex = 105
        Me.lblTotTot.Text = "1.00"
        Me.lblTotTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTotTot, "Costo directo")
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 652)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 147
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.CortarToolStripButton, Me.ToolStripSeparator3, Me.ConsulotarToolStripButton, Me.SelecciónSkusToolStripButton, Me.ImagenToolStripButton1, Me.ToolStripSeparator1, Me.FotoStripButton3})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(838, 44)
        Me.ToolStrip1.TabIndex = 153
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
        'GuardarToolStripButton
        '
        Me.GuardarToolStripButton.Image = CType(resources.GetObject("GuardarToolStripButton.Image"), System.Drawing.Image)
        Me.GuardarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GuardarToolStripButton.Name = "GuardarToolStripButton"
        Me.GuardarToolStripButton.Size = New System.Drawing.Size(53, 41)
        Me.GuardarToolStripButton.Text = "&Guardar"
        Me.GuardarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 44)
        '
        'ConsulotarToolStripButton
        '
        Me.ConsulotarToolStripButton.Image = CType(resources.GetObject("ConsulotarToolStripButton.Image"), System.Drawing.Image)
        Me.ConsulotarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ConsulotarToolStripButton.Name = "ConsulotarToolStripButton"
        Me.ConsulotarToolStripButton.Size = New System.Drawing.Size(62, 41)
        Me.ConsulotarToolStripButton.Text = "Consultar"
        Me.ConsulotarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ConsulotarToolStripButton.ToolTipText = "Consultar básicos"
        '
        'SelecciónSkusToolStripButton
        '
        Me.SelecciónSkusToolStripButton.Image = CType(resources.GetObject("SelecciónSkusToolStripButton.Image"), System.Drawing.Image)
        Me.SelecciónSkusToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SelecciónSkusToolStripButton.Name = "SelecciónSkusToolStripButton"
        Me.SelecciónSkusToolStripButton.Size = New System.Drawing.Size(61, 41)
        Me.SelecciónSkusToolStripButton.Text = "Selección"
        Me.SelecciónSkusToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SelecciónSkusToolStripButton.ToolTipText = "Asignar selección"
        '
        'ImagenToolStripButton1
        '
        Me.ImagenToolStripButton1.Image = CType(resources.GetObject("ImagenToolStripButton1.Image"), System.Drawing.Image)
        Me.ImagenToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImagenToolStripButton1.Name = "ImagenToolStripButton1"
        Me.ImagenToolStripButton1.Size = New System.Drawing.Size(51, 41)
        Me.ImagenToolStripButton1.Text = "Imagen"
        Me.ImagenToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ImagenToolStripButton1.ToolTipText = "Limpiar imagen"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'FotoStripButton3
        '
        Me.FotoStripButton3.Image = CType(resources.GetObject("FotoStripButton3.Image"), System.Drawing.Image)
        Me.FotoStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FotoStripButton3.Name = "FotoStripButton3"
        Me.FotoStripButton3.Size = New System.Drawing.Size(35, 41)
        Me.FotoStripButton3.Text = "Foto"
        Me.FotoStripButton3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.FotoStripButton3.ToolTipText = "Tomar foto"
        Me.FotoStripButton3.Visible = False
        '
        'frmPdp_AltaBas
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(838, 686)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblTotTot)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.lblFr)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblTot)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdp_AltaBas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Programación de Producción - Alta de Básicos"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraSel.ResumeLayout(False)
        CType(Me.picBas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region


End Class
End Namespace
