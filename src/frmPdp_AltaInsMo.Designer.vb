Namespace NormeZa
Partial Class frmPdp_AltaInsMo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtUco As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPco As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtIns As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    Friend WithEvents txtFco As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtUan As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents lblPan As System.Windows.Forms.Label
    Friend WithEvents txtDes As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtTip As System.Windows.Forms.TextBox
    Friend WithEvents picIns As System.Windows.Forms.PictureBox
    Friend WithEvents cmbIns As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents txtUpc As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtPrv As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents fraSel As System.Windows.Forms.GroupBox
    Friend WithEvents lblGpo As System.Windows.Forms.Label
    Friend WithEvents grdSel As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuConGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuGpo As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIns As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltGpo As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSel As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuAltSel As System.Windows.Forms.MenuItem
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtIva As System.Windows.Forms.TextBox
    Friend WithEvents cmnuIva As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIva As System.Windows.Forms.MenuItem
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents mnuAsigIns As System.Windows.Forms.MenuItem
    Friend WithEvents fraInsBas As System.Windows.Forms.GroupBox
    Friend WithEvents lblInsBas As System.Windows.Forms.Label
    Friend WithEvents txtInsBas As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CortarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConsulotarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SelecciónSkusToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImagenToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FotoStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdp_AltaInsMo))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblIva = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtIva = New System.Windows.Forms.TextBox
        Me.cmnuIva = New System.Windows.Forms.ContextMenu
        Me.mnuConIva = New System.Windows.Forms.MenuItem
        Me.Label16 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.grdSel = New System.Windows.Forms.DataGrid
        Me.cmnuSel = New System.Windows.Forms.ContextMenu
        Me.mnuAltSel = New System.Windows.Forms.MenuItem
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Cve = New DataGridTextBoxColumnNoActiveCell
        Me.Desc = New DataGridTextBoxColumnNoActiveCell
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
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtUpc = New ControlTextBoxString.clase_TextBoxString
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtPrv = New ControlTextBoxString.clase_TextBoxString
        Me.cmbIns = New System.Windows.Forms.ComboBox
        Me.picIns = New System.Windows.Forms.PictureBox
        Me.cmbTip = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtFco = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtPco = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtUco = New ControlTextBoxString.clase_TextBoxString
        Me.txtUan = New ControlTextBoxString.clase_TextBoxString
        Me.lblPan = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDes = New ControlTextBoxString.clase_TextBoxString
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpFec = New System.Windows.Forms.DateTimePicker
        Me.txtIns = New System.Windows.Forms.TextBox
        Me.cmnuIns = New System.Windows.Forms.ContextMenu
        Me.mnuConIns = New System.Windows.Forms.MenuItem
        Me.mnuAsigIns = New System.Windows.Forms.MenuItem
        Me.txtTip = New System.Windows.Forms.TextBox
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblInsBas = New System.Windows.Forms.Label
        Me.txtInsBas = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.fraInsBas = New System.Windows.Forms.GroupBox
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
        CType(Me.grdSel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraSel.SuspendLayout()
        CType(Me.picIns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraInsBas.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.lblIva)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtIva)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.grdSel)
        Me.GroupBox1.Controls.Add(Me.fraSel)
        Me.GroupBox1.Controls.Add(Me.lblGpo)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.txtGpo)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtUpc)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtPrv)
        Me.GroupBox1.Controls.Add(Me.cmbIns)
        Me.GroupBox1.Controls.Add(Me.picIns)
        Me.GroupBox1.Controls.Add(Me.cmbTip)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.txtDes)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.dtpFec)
        Me.GroupBox1.Controls.Add(Me.txtIns)
        Me.GroupBox1.Controls.Add(Me.txtTip)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(696, 360)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(504, 192)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(16, 19)
        Me.Label18.TabIndex = 92
        Me.Label18.Text = "%"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label18, "Descripción del grupo")
        '
        'lblIva
        '
        Me.lblIva.ForeColor = System.Drawing.Color.DimGray
        Me.lblIva.Location = New System.Drawing.Point(464, 192)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(40, 19)
        Me.lblIva.TabIndex = 91
        Me.lblIva.Text = "16.00"
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIva, "Porcentaje de iva")
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(464, 176)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(40, 16)
        Me.Label15.TabIndex = 90
        Me.Label15.Text = "Iva"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label15, "Descripción del grupo")
        '
        'txtIva
        '
        Me.txtIva.ContextMenu = Me.cmnuIva
        Me.txtIva.Location = New System.Drawing.Point(448, 192)
        Me.txtIva.MaxLength = 1
        Me.txtIva.Name = "txtIva"
        Me.txtIva.Size = New System.Drawing.Size(16, 20)
        Me.txtIva.TabIndex = 10
        Me.txtIva.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtIva, "Clic derecho para consultar tablas de iva")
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
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(448, 176)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(16, 16)
        Me.Label16.TabIndex = 89
        Me.Label16.Text = "T"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label16, "Tabla de iva")
        '
        'GroupBox5
        '
        Me.GroupBox5.Location = New System.Drawing.Point(80, 224)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(440, 8)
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
        Me.grdSel.Location = New System.Drawing.Point(272, 248)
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
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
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
        Me.fraSel.Location = New System.Drawing.Point(80, 290)
        Me.fraSel.Name = "fraSel"
        Me.fraSel.Size = New System.Drawing.Size(176, 54)
        Me.fraSel.TabIndex = 11
        Me.fraSel.TabStop = False
        Me.ToolTip1.SetToolTip(Me.fraSel, "Selección")
        '
        'CheckBox10
        '
        Me.CheckBox10.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox10.Location = New System.Drawing.Point(150, 13)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(25, 31)
        Me.CheckBox10.TabIndex = 9
        Me.CheckBox10.Text = "10"
        Me.ToolTip1.SetToolTip(Me.CheckBox10, "Centro de costo")
        '
        'CheckBox9
        '
        Me.CheckBox9.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox9.Location = New System.Drawing.Point(134, 13)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(16, 31)
        Me.CheckBox9.TabIndex = 8
        Me.CheckBox9.Text = "9"
        Me.ToolTip1.SetToolTip(Me.CheckBox9, "Centro de costo")
        '
        'CheckBox8
        '
        Me.CheckBox8.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox8.Location = New System.Drawing.Point(118, 13)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(16, 31)
        Me.CheckBox8.TabIndex = 7
        Me.CheckBox8.Text = "8"
        Me.ToolTip1.SetToolTip(Me.CheckBox8, "Centro de costo")
        '
        'CheckBox7
        '
        Me.CheckBox7.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox7.Location = New System.Drawing.Point(102, 13)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(16, 31)
        Me.CheckBox7.TabIndex = 6
        Me.CheckBox7.Text = "7"
        Me.ToolTip1.SetToolTip(Me.CheckBox7, "Centro de costo")
        '
        'CheckBox6
        '
        Me.CheckBox6.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox6.Location = New System.Drawing.Point(86, 13)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(16, 31)
        Me.CheckBox6.TabIndex = 5
        Me.CheckBox6.Text = "6"
        Me.ToolTip1.SetToolTip(Me.CheckBox6, "Centro de costo")
        '
        'CheckBox5
        '
        Me.CheckBox5.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox5.Location = New System.Drawing.Point(70, 13)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(16, 31)
        Me.CheckBox5.TabIndex = 4
        Me.CheckBox5.Text = "5"
        Me.ToolTip1.SetToolTip(Me.CheckBox5, "Centro de costo")
        '
        'CheckBox4
        '
        Me.CheckBox4.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox4.Location = New System.Drawing.Point(54, 13)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(16, 31)
        Me.CheckBox4.TabIndex = 3
        Me.CheckBox4.Text = "4"
        Me.ToolTip1.SetToolTip(Me.CheckBox4, "Centro de costo")
        '
        'CheckBox3
        '
        Me.CheckBox3.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox3.Location = New System.Drawing.Point(38, 13)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(16, 31)
        Me.CheckBox3.TabIndex = 2
        Me.CheckBox3.Text = "3"
        Me.ToolTip1.SetToolTip(Me.CheckBox3, "Centro de costo")
        '
        'CheckBox2
        '
        Me.CheckBox2.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox2.Location = New System.Drawing.Point(22, 13)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(16, 31)
        Me.CheckBox2.TabIndex = 1
        Me.CheckBox2.Text = "2"
        Me.ToolTip1.SetToolTip(Me.CheckBox2, "Centro de costo")
        '
        'CheckBox1
        '
        Me.CheckBox1.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox1.Location = New System.Drawing.Point(6, 13)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(16, 31)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "1"
        Me.ToolTip1.SetToolTip(Me.CheckBox1, "Centro de costo")
        '
        'lblGpo
        '
        Me.lblGpo.ForeColor = System.Drawing.Color.DimGray
        Me.lblGpo.Location = New System.Drawing.Point(112, 264)
        Me.lblGpo.Name = "lblGpo"
        Me.lblGpo.Size = New System.Drawing.Size(144, 19)
        Me.lblGpo.TabIndex = 80
        Me.lblGpo.Text = "GRUPO"
        Me.lblGpo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblGpo, "Descripción del grupo")
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(112, 248)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(144, 16)
        Me.Label19.TabIndex = 79
        Me.Label19.Text = "Descripción del grupo"
        Me.ToolTip1.SetToolTip(Me.Label19, "Descripción del grupo")
        '
        'txtGpo
        '
        Me.txtGpo.ContextMenu = Me.cmnuConGpo
        Me.txtGpo.Location = New System.Drawing.Point(80, 264)
        Me.txtGpo.MaxLength = 3
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(32, 20)
        Me.txtGpo.TabIndex = 9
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
        Me.Label17.Location = New System.Drawing.Point(80, 248)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(32, 16)
        Me.Label17.TabIndex = 76
        Me.Label17.Text = "Gpo"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label17, "Grupo")
        '
        'GroupBox3
        '
        Me.GroupBox3.Location = New System.Drawing.Point(80, 152)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(440, 8)
        Me.GroupBox3.TabIndex = 74
        Me.GroupBox3.TabStop = False
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(536, 24)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 16)
        Me.Label14.TabIndex = 71
        Me.Label14.Text = "Clasificación"
        Me.ToolTip1.SetToolTip(Me.Label14, "Tipo de materia prima")
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(262, 176)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(152, 16)
        Me.Label13.TabIndex = 70
        Me.Label13.Text = "UPC / SKU"
        Me.ToolTip1.SetToolTip(Me.Label13, "Código de barras UPC")
        '
        'txtUpc
        '
        Me.txtUpc.Location = New System.Drawing.Point(262, 192)
        Me.txtUpc.MaxLength = 80
        Me.txtUpc.Name = "txtUpc"
        Me.txtUpc.Size = New System.Drawing.Size(152, 20)
        Me.txtUpc.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtUpc, "Número de UPC o SKU")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(168, 176)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(94, 16)
        Me.Label12.TabIndex = 68
        Me.Label12.Text = "Clave Proveedor"
        Me.ToolTip1.SetToolTip(Me.Label12, "Clave referencia del proveedor")
        '
        'txtPrv
        '
        Me.txtPrv.Location = New System.Drawing.Point(168, 192)
        Me.txtPrv.MaxLength = 14
        Me.txtPrv.Name = "txtPrv"
        Me.txtPrv.Size = New System.Drawing.Size(94, 20)
        Me.txtPrv.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtPrv, "Clave referencia del proveedor")
        '
        'cmbIns
        '
        Me.cmbIns.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIns.Location = New System.Drawing.Point(536, 192)
        Me.cmbIns.Name = "cmbIns"
        Me.cmbIns.Size = New System.Drawing.Size(152, 21)
        Me.cmbIns.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.cmbIns, "Imagen del insumo")
        '
        'picIns
        '
        Me.picIns.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picIns.Location = New System.Drawing.Point(536, 64)
        Me.picIns.Name = "picIns"
        Me.picIns.Size = New System.Drawing.Size(152, 128)
        Me.picIns.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picIns.TabIndex = 61
        Me.picIns.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picIns, "Clic para maximizar imágen")
        '
        'cmbTip
        '
        Me.cmbTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip.Location = New System.Drawing.Point(536, 40)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(72, 21)
        Me.cmbTip.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Tipo de materia prima")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(80, 176)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 16)
        Me.Label11.TabIndex = 60
        Me.Label11.Text = "Fecha"
        Me.ToolTip1.SetToolTip(Me.Label11, "Fecha de vigencia")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtFco)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtPco)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtUco)
        Me.GroupBox2.Controls.Add(Me.txtUan)
        Me.GroupBox2.Controls.Add(Me.lblPan)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(80, 64)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(440, 80)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(328, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 59
        Me.Label3.Text = "Factor conversión"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label3, "Factor de conversión")
        '
        'txtFco
        '
        Me.txtFco.Location = New System.Drawing.Point(328, 48)
        Me.txtFco.MaxLength = 12
        Me.txtFco.Name = "txtFco"
        Me.txtFco.Size = New System.Drawing.Size(96, 20)
        Me.txtFco.TabIndex = 3
        Me.txtFco.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFco, "Factor de conversión")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(185, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(127, 16)
        Me.Label8.TabIndex = 55
        Me.Label8.Text = "ANALISIS"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(168, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 16)
        Me.Label9.TabIndex = 56
        Me.Label9.Text = "Precio"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label9, "Precio de análisis")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(256, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 16)
        Me.Label10.TabIndex = 57
        Me.Label10.Text = "Unidad"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(24, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(128, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "COMPRA"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtPco
        '
        Me.txtPco.Location = New System.Drawing.Point(8, 48)
        Me.txtPco.MaxLength = 12
        Me.txtPco.Name = "txtPco"
        Me.txtPco.Size = New System.Drawing.Size(88, 20)
        Me.txtPco.TabIndex = 0
        Me.txtPco.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPco, "Precio de compra")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(96, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 52
        Me.Label4.Text = "Unidad"
        '
        'txtUco
        '
        Me.txtUco.Location = New System.Drawing.Point(96, 48)
        Me.txtUco.MaxLength = 8
        Me.txtUco.Name = "txtUco"
        Me.txtUco.Size = New System.Drawing.Size(56, 20)
        Me.txtUco.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtUco, "Unidad de compra")
        '
        'txtUan
        '
        Me.txtUan.Location = New System.Drawing.Point(256, 48)
        Me.txtUan.MaxLength = 8
        Me.txtUan.Name = "txtUan"
        Me.txtUan.Size = New System.Drawing.Size(56, 20)
        Me.txtUan.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtUan, "Unidad de análisis")
        '
        'lblPan
        '
        Me.lblPan.ForeColor = System.Drawing.Color.DimGray
        Me.lblPan.Location = New System.Drawing.Point(168, 48)
        Me.lblPan.Name = "lblPan"
        Me.lblPan.Size = New System.Drawing.Size(88, 20)
        Me.lblPan.TabIndex = 60
        Me.lblPan.Text = "1.00"
        Me.lblPan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPan, "Precio de análisis")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "Precio"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label1, "Precio de compra")
        '
        'txtDes
        '
        Me.txtDes.Location = New System.Drawing.Point(80, 40)
        Me.txtDes.MaxLength = 80
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(440, 20)
        Me.txtDes.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtDes, "Descripción del insumo de mano de obra")
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(16, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "Insumo"
        Me.ToolTip1.SetToolTip(Me.Label5, "Clave del insumo")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(80, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(440, 16)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Descripción del insumo"
        Me.ToolTip1.SetToolTip(Me.Label2, "Descripción del insumo")
        '
        'dtpFec
        '
        Me.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFec.Location = New System.Drawing.Point(80, 192)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(88, 20)
        Me.dtpFec.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.dtpFec, "Fecha de vigencia. ")
        '
        'txtIns
        '
        Me.txtIns.ContextMenu = Me.cmnuIns
        Me.txtIns.Location = New System.Drawing.Point(32, 40)
        Me.txtIns.MaxLength = 5
        Me.txtIns.Name = "txtIns"
        Me.txtIns.Size = New System.Drawing.Size(40, 20)
        Me.txtIns.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtIns, "Clic derecho para consultar insumos")
        '
        'cmnuIns
        '
        Me.cmnuIns.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIns, Me.mnuAsigIns})
        '
        'mnuConIns
        '
        Me.mnuConIns.Index = 0
        Me.mnuConIns.Text = "&Consultar insumos"
        '
        'mnuAsigIns
        '
        Me.mnuAsigIns.Index = 1
        Me.mnuAsigIns.Text = "&Asignar número de insumo"
        '
        'txtTip
        '
        Me.txtTip.ContextMenu = Me.cmnuConGpo
        Me.txtTip.Location = New System.Drawing.Point(16, 40)
        Me.txtTip.MaxLength = 1
        Me.txtTip.Name = "txtTip"
        Me.txtTip.Size = New System.Drawing.Size(16, 20)
        Me.txtTip.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtTip, "Tipo de insumo")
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
        'lblInsBas
        '
        Me.lblInsBas.ForeColor = System.Drawing.Color.DimGray
        Me.lblInsBas.Location = New System.Drawing.Point(135, 9)
        Me.lblInsBas.Name = "lblInsBas"
        Me.lblInsBas.Size = New System.Drawing.Size(310, 20)
        Me.lblInsBas.TabIndex = 104
        Me.lblInsBas.Text = "INSUMO"
        Me.lblInsBas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblInsBas, "Descripción del insumo base en receta")
        '
        'txtInsBas
        '
        Me.txtInsBas.Location = New System.Drawing.Point(92, 9)
        Me.txtInsBas.MaxLength = 6
        Me.txtInsBas.Name = "txtInsBas"
        Me.txtInsBas.Size = New System.Drawing.Size(43, 20)
        Me.txtInsBas.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtInsBas, "Insumo Base.  Clic derecho para consultar")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(4, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 20)
        Me.Label6.TabIndex = 102
        Me.Label6.Text = "Insumo Base"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label6, "Insumo en receta")
        '
        'fraInsBas
        '
        Me.fraInsBas.Controls.Add(Me.lblInsBas)
        Me.fraInsBas.Controls.Add(Me.txtInsBas)
        Me.fraInsBas.Controls.Add(Me.Label6)
        Me.fraInsBas.Location = New System.Drawing.Point(128, 422)
        Me.fraInsBas.Name = "fraInsBas"
        Me.fraInsBas.Size = New System.Drawing.Size(450, 32)
        Me.fraInsBas.TabIndex = 48
        Me.fraInsBas.TabStop = False
        Me.fraInsBas.Visible = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 476)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 150
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.CortarToolStripButton, Me.ToolStripSeparator3, Me.ConsulotarToolStripButton, Me.SelecciónSkusToolStripButton, Me.ImagenToolStripButton1, Me.ToolStripSeparator1, Me.FotoStripButton3})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(714, 44)
        Me.ToolStrip1.TabIndex = 155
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
        Me.ConsulotarToolStripButton.ToolTipText = "Consultar insumos"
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
        'frmPdp_AltaInsMo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(714, 510)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.fraInsBas)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdp_AltaInsMo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Programación de Producción - Alta de Insumos de Mano de Obra"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdSel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraSel.ResumeLayout(False)
        CType(Me.picIns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraInsBas.ResumeLayout(False)
        Me.fraInsBas.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
