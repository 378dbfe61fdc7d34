/*
 * Creates, configures and positions the form's toolbar, input fields, checkboxes, grid and context
 * menus.
 */
using System;
using System.Diagnostics;
using System.Drawing;
using System.Management;
using System.Windows.Forms;
using CrystalDecisions.Shared;
using CrystalDecisions.CrystalReports.Engine;
using System.Drawing.Imaging;

namespace NormeZa
{
	public partial class frmpdp_AltaInsEq : System.Windows.Forms.Form
	{
		/// <summary>
		/// Layout stays suspended while properties are set, then resumes once at the end.
		/// </summary>
		[System.Diagnostics.DebuggerStepThrough]
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmpdp_AltaInsEq));
			this.ToolBarButton11 = new System.Windows.Forms.ToolBarButton();
			this.Grabar = new System.Windows.Forms.ToolBarButton();
			this.GroupBox1 = new System.Windows.Forms.GroupBox();
			this.txtIesp = new System.Windows.Forms.TextBox();
			this.cmsTablaIesp = new System.Windows.Forms.ContextMenuStrip(this.components);
			this.ConsultarTablaDeIespToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.AltaDeTablaDeIespToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.lblIesp = new System.Windows.Forms.Label();
			this.Label39 = new System.Windows.Forms.Label();
			this.Label40 = new System.Windows.Forms.Label();
			this.txtUpc = new System.Windows.Forms.TextBox();
			this.chkTabla = new System.Windows.Forms.CheckBox();
			this.Label18 = new System.Windows.Forms.Label();
			this.lblIva = new System.Windows.Forms.Label();
			this.Label15 = new System.Windows.Forms.Label();
			this.txtIva = new System.Windows.Forms.TextBox();
			this.cmnuIva = new System.Windows.Forms.ContextMenu();
			this.mnuConIva = new System.Windows.Forms.MenuItem();
			this.Label16 = new System.Windows.Forms.Label();
			this.GroupBox5 = new System.Windows.Forms.GroupBox();
			this.grdSel = new System.Windows.Forms.DataGrid();
			this.cmnuSel = new System.Windows.Forms.ContextMenu();
			this.mnuAltSel = new System.Windows.Forms.MenuItem();
			this.DataGridTableStyle1 = new System.Windows.Forms.DataGridTableStyle();
			this.Cve = new NormeZa.DataGridTextBoxColumnNoActiveCell();
			this.Desc = new NormeZa.DataGridTextBoxColumnNoActiveCell();
			this.Label21 = new System.Windows.Forms.Label();
			this.fraSel = new System.Windows.Forms.GroupBox();
			this.CheckBox10 = new System.Windows.Forms.CheckBox();
			this.CheckBox9 = new System.Windows.Forms.CheckBox();
			this.CheckBox8 = new System.Windows.Forms.CheckBox();
			this.CheckBox7 = new System.Windows.Forms.CheckBox();
			this.CheckBox6 = new System.Windows.Forms.CheckBox();
			this.CheckBox5 = new System.Windows.Forms.CheckBox();
			this.CheckBox4 = new System.Windows.Forms.CheckBox();
			this.CheckBox3 = new System.Windows.Forms.CheckBox();
			this.CheckBox2 = new System.Windows.Forms.CheckBox();
			this.CheckBox1 = new System.Windows.Forms.CheckBox();
			this.lblGpo = new System.Windows.Forms.Label();
			this.Label19 = new System.Windows.Forms.Label();
			this.txtGpo = new System.Windows.Forms.TextBox();
			this.cmnuConGpo = new System.Windows.Forms.ContextMenu();
			this.cmnuGpo = new System.Windows.Forms.MenuItem();
			this.mnuAltGpo = new System.Windows.Forms.MenuItem();
			this.Label17 = new System.Windows.Forms.Label();
			this.GroupBox3 = new System.Windows.Forms.GroupBox();
			this.Label14 = new System.Windows.Forms.Label();
			this.Label13 = new System.Windows.Forms.Label();
			this.Label12 = new System.Windows.Forms.Label();
			this.txtPrv = new ControlTextBoxString.clase_TextBoxString();
			this.cmbIns = new System.Windows.Forms.ComboBox();
			this.picIns = new System.Windows.Forms.PictureBox();
			this.cmbTip = new System.Windows.Forms.ComboBox();
			this.Label11 = new System.Windows.Forms.Label();
			this.GroupBox2 = new System.Windows.Forms.GroupBox();
			this.Label3 = new System.Windows.Forms.Label();
			this.txtFco = new ControlTextBoxDecimal.clase_TextBoxDecimal();
			this.Label8 = new System.Windows.Forms.Label();
			this.Label9 = new System.Windows.Forms.Label();
			this.Label10 = new System.Windows.Forms.Label();
			this.Label7 = new System.Windows.Forms.Label();
			this.txtPco = new ControlTextBoxDecimal.clase_TextBoxDecimal();
			this.Label4 = new System.Windows.Forms.Label();
			this.txtUco = new ControlTextBoxString.clase_TextBoxString();
			this.txtUan = new ControlTextBoxString.clase_TextBoxString();
			this.lblPan = new System.Windows.Forms.Label();
			this.Label1 = new System.Windows.Forms.Label();
			this.txtDes = new ControlTextBoxString.clase_TextBoxString();
			this.Label5 = new System.Windows.Forms.Label();
			this.Label2 = new System.Windows.Forms.Label();
			this.dtpFec = new System.Windows.Forms.DateTimePicker();
			this.txtIns = new System.Windows.Forms.TextBox();
			this.cmnuIns = new System.Windows.Forms.ContextMenu();
			this.mnuConIns = new System.Windows.Forms.MenuItem();
			this.mnuAsigIns = new System.Windows.Forms.MenuItem();
			this.txtTip = new System.Windows.Forms.TextBox();
			this.imlToolBar = new System.Windows.Forms.ImageList(this.components);
			this.tbaPrincipal = new System.Windows.Forms.ToolBar();
			this.ttbaSep1 = new System.Windows.Forms.ToolBarButton();
			this.ToolBarButton10 = new System.Windows.Forms.ToolBarButton();
			this.ConsultarTipos = new System.Windows.Forms.ToolBarButton();
			this.ToolBarButton6 = new System.Windows.Forms.ToolBarButton();
			this.ToolBarButton7 = new System.Windows.Forms.ToolBarButton();
			this.ToolBarButton8 = new System.Windows.Forms.ToolBarButton();
			this.ToolBarButton9 = new System.Windows.Forms.ToolBarButton();
			this.ToolBarButton1 = new System.Windows.Forms.ToolBarButton();
			this.Cancelar = new System.Windows.Forms.ToolBarButton();
			this.ToolBarButton13 = new System.Windows.Forms.ToolBarButton();
			this.Borrar = new System.Windows.Forms.ToolBarButton();
			this.ToolBarButton2 = new System.Windows.Forms.ToolBarButton();
			this.ToolBarButton3 = new System.Windows.Forms.ToolBarButton();
			this.ToolBarButton4 = new System.Windows.Forms.ToolBarButton();
			this.ToolBarButton5 = new System.Windows.Forms.ToolBarButton();
			this.ToolBarButton12 = new System.Windows.Forms.ToolBarButton();
			this.Seleccion = new System.Windows.Forms.ToolBarButton();
			this.ToolBarButton14 = new System.Windows.Forms.ToolBarButton();
			this.LimpiarImagen = new System.Windows.Forms.ToolBarButton();
			this.ToolBarButton15 = new System.Windows.Forms.ToolBarButton();
			this.Fotos = new System.Windows.Forms.ToolBarButton();
			this.ErrorProv = new System.Windows.Forms.ErrorProvider(this.components);
			this.ToolTip1 = new System.Windows.Forms.ToolTip(this.components);
			this.PBar1 = new System.Windows.Forms.ProgressBar();
			this.PicLogo = new System.Windows.Forms.PictureBox();
			this.fraInsBas = new System.Windows.Forms.GroupBox();
			this.lblInsBas = new System.Windows.Forms.Label();
			this.txtInsBas = new System.Windows.Forms.TextBox();
			this.Label41 = new System.Windows.Forms.Label();
			this.GroupBox1.SuspendLayout();
			this.cmsTablaIesp.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.grdSel)).BeginInit();
			this.fraSel.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.picIns)).BeginInit();
			this.GroupBox2.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.ErrorProv)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.PicLogo)).BeginInit();
			this.fraInsBas.SuspendLayout();
			this.SuspendLayout();
			// 
			// ToolBarButton11
			// 
			this.ToolBarButton11.Name = "ToolBarButton11";
			this.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
			// 
			// Grabar
			// 
			this.Grabar.ImageIndex = 5;
			this.Grabar.Name = "Grabar";
			this.Grabar.ToolTipText = "Grabar";
			// 
			// GroupBox1
			// 
			this.GroupBox1.Controls.Add(this.txtIesp);
			this.GroupBox1.Controls.Add(this.lblIesp);
			this.GroupBox1.Controls.Add(this.Label39);
			this.GroupBox1.Controls.Add(this.Label40);
			this.GroupBox1.Controls.Add(this.txtUpc);
			this.GroupBox1.Controls.Add(this.chkTabla);
			this.GroupBox1.Controls.Add(this.Label18);
			this.GroupBox1.Controls.Add(this.lblIva);
			this.GroupBox1.Controls.Add(this.Label15);
			this.GroupBox1.Controls.Add(this.txtIva);
			this.GroupBox1.Controls.Add(this.Label16);
			this.GroupBox1.Controls.Add(this.GroupBox5);
			this.GroupBox1.Controls.Add(this.grdSel);
			this.GroupBox1.Controls.Add(this.Label21);
			this.GroupBox1.Controls.Add(this.fraSel);
			this.GroupBox1.Controls.Add(this.lblGpo);
			this.GroupBox1.Controls.Add(this.Label19);
			this.GroupBox1.Controls.Add(this.txtGpo);
			this.GroupBox1.Controls.Add(this.Label17);
			this.GroupBox1.Controls.Add(this.GroupBox3);
			this.GroupBox1.Controls.Add(this.Label14);
			this.GroupBox1.Controls.Add(this.Label13);
			this.GroupBox1.Controls.Add(this.Label12);
			this.GroupBox1.Controls.Add(this.txtPrv);
			this.GroupBox1.Controls.Add(this.cmbIns);
			this.GroupBox1.Controls.Add(this.picIns);
			this.GroupBox1.Controls.Add(this.cmbTip);
			this.GroupBox1.Controls.Add(this.Label11);
			this.GroupBox1.Controls.Add(this.GroupBox2);
			this.GroupBox1.Controls.Add(this.txtDes);
			this.GroupBox1.Controls.Add(this.Label5);
			this.GroupBox1.Controls.Add(this.Label2);
			this.GroupBox1.Controls.Add(this.dtpFec);
			this.GroupBox1.Controls.Add(this.txtIns);
			this.GroupBox1.Controls.Add(this.txtTip);
			this.GroupBox1.Location = new System.Drawing.Point(8, 32);
			this.GroupBox1.Name = "GroupBox1";
			this.GroupBox1.Size = new System.Drawing.Size(723, 360);
			this.GroupBox1.TabIndex = 0;
			this.GroupBox1.TabStop = false;
			// 
			// txtIesp
			// 
			this.txtIesp.ContextMenuStrip = this.cmsTablaIesp;
			this.txtIesp.Location = new System.Drawing.Point(473, 192);
			this.txtIesp.Name = "txtIesp";
			this.txtIesp.Size = new System.Drawing.Size(18, 20);
			this.txtIesp.TabIndex = 101;
			this.ToolTip1.SetToolTip(this.txtIesp, "Clic derecho para consultar tablas de Iesp");
			// 
			// cmsTablaIesp
			// 
			this.cmsTablaIesp.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ConsultarTablaDeIespToolStripMenuItem,
            this.AltaDeTablaDeIespToolStripMenuItem});
			this.cmsTablaIesp.Name = "ContextMenuStrip1";
			this.cmsTablaIesp.Size = new System.Drawing.Size(195, 48);
			// 
			// ConsultarTablaDeIespToolStripMenuItem
			// 
			this.ConsultarTablaDeIespToolStripMenuItem.Name = "ConsultarTablaDeIespToolStripMenuItem";
			this.ConsultarTablaDeIespToolStripMenuItem.Size = new System.Drawing.Size(194, 22);
			this.ConsultarTablaDeIespToolStripMenuItem.Text = "&Consultar tabla de Iesp";
			// 
			// AltaDeTablaDeIespToolStripMenuItem
			// 
			this.AltaDeTablaDeIespToolStripMenuItem.Name = "AltaDeTablaDeIespToolStripMenuItem";
			this.AltaDeTablaDeIespToolStripMenuItem.Size = new System.Drawing.Size(194, 22);
			this.AltaDeTablaDeIespToolStripMenuItem.Text = "&Alta tabla de Iesp";
			// 
			// lblIesp
			// 
			this.lblIesp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.lblIesp.Location = new System.Drawing.Point(491, 192);
			this.lblIesp.Name = "lblIesp";
			this.lblIesp.Size = new System.Drawing.Size(40, 19);
			this.lblIesp.TabIndex = 100;
			this.lblIesp.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.ToolTip1.SetToolTip(this.lblIesp, "Porcentaje de Iesp");
			// 
			// Label39
			// 
			this.Label39.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.Label39.Location = new System.Drawing.Point(473, 176);
			this.Label39.Name = "Label39";
			this.Label39.Size = new System.Drawing.Size(18, 16);
			this.Label39.TabIndex = 98;
			this.Label39.Text = "T";
			this.Label39.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			this.ToolTip1.SetToolTip(this.Label39, "Tabla de Iesp");
			// 
			// Label40
			// 
			this.Label40.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.Label40.Location = new System.Drawing.Point(491, 176);
			this.Label40.Name = "Label40";
			this.Label40.Size = new System.Drawing.Size(40, 16);
			this.Label40.TabIndex = 99;
			this.Label40.Text = "Iesp";
			this.Label40.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			this.ToolTip1.SetToolTip(this.Label40, "Porcentaje de Iesp");
			// 
			// txtUpc
			// 
			this.txtUpc.Location = new System.Drawing.Point(265, 192);
			this.txtUpc.MaxLength = 20;
			this.txtUpc.Name = "txtUpc";
			this.txtUpc.Size = new System.Drawing.Size(152, 20);
			this.txtUpc.TabIndex = 7;
			this.ToolTip1.SetToolTip(this.txtUpc, "Código de barra UPC o SKU");
			// 
			// chkTabla
			// 
			this.chkTabla.Location = new System.Drawing.Point(535, 176);
			this.chkTabla.Name = "chkTabla";
			this.chkTabla.Size = new System.Drawing.Size(16, 16);
			this.chkTabla.TabIndex = 93;
			this.ToolTip1.SetToolTip(this.chkTabla, "Asignar última tabla");
			// 
			// Label18
			// 
			this.Label18.Location = new System.Drawing.Point(536, 192);
			this.Label18.Name = "Label18";
			this.Label18.Size = new System.Drawing.Size(16, 19);
			this.Label18.TabIndex = 92;
			this.Label18.Text = "%";
			this.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.ToolTip1.SetToolTip(this.Label18, "Descripción del grupo");
			// 
			// lblIva
			// 
			this.lblIva.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.lblIva.Location = new System.Drawing.Point(433, 192);
			this.lblIva.Name = "lblIva";
			this.lblIva.Size = new System.Drawing.Size(40, 19);
			this.lblIva.TabIndex = 91;
			this.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.ToolTip1.SetToolTip(this.lblIva, "Porcentaje de iva");
			// 
			// Label15
			// 
			this.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.Label15.Location = new System.Drawing.Point(433, 176);
			this.Label15.Name = "Label15";
			this.Label15.Size = new System.Drawing.Size(40, 16);
			this.Label15.TabIndex = 90;
			this.Label15.Text = "Iva";
			this.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			this.ToolTip1.SetToolTip(this.Label15, "Descripción del grupo");
			// 
			// txtIva
			// 
			this.txtIva.ContextMenu = this.cmnuIva;
			this.txtIva.Location = new System.Drawing.Point(417, 192);
			this.txtIva.MaxLength = 1;
			this.txtIva.Name = "txtIva";
			this.txtIva.Size = new System.Drawing.Size(16, 20);
			this.txtIva.TabIndex = 10;
			this.txtIva.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			this.ToolTip1.SetToolTip(this.txtIva, "Clic derecho para consultar tablas de iva");
			// 
			// cmnuIva
			// 
			this.cmnuIva.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuConIva});
			// 
			// mnuConIva
			// 
			this.mnuConIva.Index = 0;
			this.mnuConIva.Text = "&Consultar tablas de iva";
			// 
			// Label16
			// 
			this.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.Label16.Location = new System.Drawing.Point(417, 176);
			this.Label16.Name = "Label16";
			this.Label16.Size = new System.Drawing.Size(16, 16);
			this.Label16.TabIndex = 89;
			this.Label16.Text = "T";
			this.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			this.ToolTip1.SetToolTip(this.Label16, "Tabla de iva");
			// 
			// GroupBox5
			// 
			this.GroupBox5.Location = new System.Drawing.Point(80, 224);
			this.GroupBox5.Name = "GroupBox5";
			this.GroupBox5.Size = new System.Drawing.Size(471, 8);
			this.GroupBox5.TabIndex = 87;
			this.GroupBox5.TabStop = false;
			// 
			// grdSel
			// 
			this.grdSel.CaptionForeColor = System.Drawing.Color.White;
			this.grdSel.CaptionVisible = false;
			this.grdSel.ContextMenu = this.cmnuSel;
			this.grdSel.DataMember = "";
			this.grdSel.HeaderForeColor = System.Drawing.SystemColors.ControlText;
			this.grdSel.Location = new System.Drawing.Point(272, 248);
			this.grdSel.Name = "grdSel";
			this.grdSel.ReadOnly = true;
			this.grdSel.SelectionBackColor = System.Drawing.SystemColors.ActiveBorder;
			this.grdSel.Size = new System.Drawing.Size(248, 96);
			this.grdSel.TabIndex = 86;
			this.grdSel.TableStyles.AddRange(new System.Windows.Forms.DataGridTableStyle[] {
            this.DataGridTableStyle1});
			// 
			// cmnuSel
			// 
			this.cmnuSel.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuAltSel});
			// 
			// mnuAltSel
			// 
			this.mnuAltSel.Index = 0;
			this.mnuAltSel.Text = "&Alta de selección";
			// 
			// DataGridTableStyle1
			// 
			this.DataGridTableStyle1.DataGrid = this.grdSel;
			this.DataGridTableStyle1.GridColumnStyles.AddRange(new System.Windows.Forms.DataGridColumnStyle[] {
            this.Cve,
            this.Desc});
			this.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText;
			this.DataGridTableStyle1.MappingName = "grdSel";
			this.DataGridTableStyle1.ReadOnly = true;
			// 
			// Cve
			// 
			this.Cve.Alignment = System.Windows.Forms.HorizontalAlignment.Center;
			this.Cve.Format = "";
			this.Cve.FormatInfo = null;
			this.Cve.HeaderText = "Clave";
			this.Cve.MappingName = "aCve";
			this.Cve.NullText = "";
			this.Cve.ReadOnly = true;
			this.Cve.Width = 40;
			// 
			// Desc
			// 
			this.Desc.Format = "";
			this.Desc.FormatInfo = null;
			this.Desc.HeaderText = "          Selección";
			this.Desc.MappingName = "aDes";
			this.Desc.NullText = "";
			this.Desc.ReadOnly = true;
			this.Desc.Width = 150;
			// 
			// Label21
			// 
			this.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.Label21.Location = new System.Drawing.Point(80, 296);
			this.Label21.Name = "Label21";
			this.Label21.Size = new System.Drawing.Size(176, 16);
			this.Label21.TabIndex = 85;
			this.Label21.Text = "   1   2    3   4   5    6   7   8    9  10";
			this.ToolTip1.SetToolTip(this.Label21, "Selección");
			// 
			// fraSel
			// 
			this.fraSel.Controls.Add(this.CheckBox10);
			this.fraSel.Controls.Add(this.CheckBox9);
			this.fraSel.Controls.Add(this.CheckBox8);
			this.fraSel.Controls.Add(this.CheckBox7);
			this.fraSel.Controls.Add(this.CheckBox6);
			this.fraSel.Controls.Add(this.CheckBox5);
			this.fraSel.Controls.Add(this.CheckBox4);
			this.fraSel.Controls.Add(this.CheckBox3);
			this.fraSel.Controls.Add(this.CheckBox2);
			this.fraSel.Controls.Add(this.CheckBox1);
			this.fraSel.Location = new System.Drawing.Point(80, 312);
			this.fraSel.Name = "fraSel";
			this.fraSel.Size = new System.Drawing.Size(176, 32);
			this.fraSel.TabIndex = 11;
			this.fraSel.TabStop = false;
			this.ToolTip1.SetToolTip(this.fraSel, "Selección");
			// 
			// CheckBox10
			// 
			this.CheckBox10.Location = new System.Drawing.Point(152, 8);
			this.CheckBox10.Name = "CheckBox10";
			this.CheckBox10.Size = new System.Drawing.Size(16, 16);
			this.CheckBox10.TabIndex = 9;
			this.ToolTip1.SetToolTip(this.CheckBox10, "Selección");
			// 
			// CheckBox9
			// 
			this.CheckBox9.Location = new System.Drawing.Point(136, 8);
			this.CheckBox9.Name = "CheckBox9";
			this.CheckBox9.Size = new System.Drawing.Size(16, 16);
			this.CheckBox9.TabIndex = 8;
			this.ToolTip1.SetToolTip(this.CheckBox9, "Selección");
			// 
			// CheckBox8
			// 
			this.CheckBox8.Location = new System.Drawing.Point(120, 8);
			this.CheckBox8.Name = "CheckBox8";
			this.CheckBox8.Size = new System.Drawing.Size(16, 16);
			this.CheckBox8.TabIndex = 7;
			this.ToolTip1.SetToolTip(this.CheckBox8, "Selección");
			// 
			// CheckBox7
			// 
			this.CheckBox7.Location = new System.Drawing.Point(104, 8);
			this.CheckBox7.Name = "CheckBox7";
			this.CheckBox7.Size = new System.Drawing.Size(16, 16);
			this.CheckBox7.TabIndex = 6;
			this.ToolTip1.SetToolTip(this.CheckBox7, "Selección");
			// 
			// CheckBox6
			// 
			this.CheckBox6.Location = new System.Drawing.Point(88, 8);
			this.CheckBox6.Name = "CheckBox6";
			this.CheckBox6.Size = new System.Drawing.Size(16, 16);
			this.CheckBox6.TabIndex = 5;
			this.ToolTip1.SetToolTip(this.CheckBox6, "Selección");
			// 
			// CheckBox5
			// 
			this.CheckBox5.Location = new System.Drawing.Point(72, 8);
			this.CheckBox5.Name = "CheckBox5";
			this.CheckBox5.Size = new System.Drawing.Size(16, 16);
			this.CheckBox5.TabIndex = 4;
			this.ToolTip1.SetToolTip(this.CheckBox5, "Selección");
			// 
			// CheckBox4
			// 
			this.CheckBox4.Location = new System.Drawing.Point(56, 8);
			this.CheckBox4.Name = "CheckBox4";
			this.CheckBox4.Size = new System.Drawing.Size(16, 16);
			this.CheckBox4.TabIndex = 3;
			this.ToolTip1.SetToolTip(this.CheckBox4, "Selección");
			// 
			// CheckBox3
			// 
			this.CheckBox3.Location = new System.Drawing.Point(40, 8);
			this.CheckBox3.Name = "CheckBox3";
			this.CheckBox3.Size = new System.Drawing.Size(16, 16);
			this.CheckBox3.TabIndex = 2;
			this.ToolTip1.SetToolTip(this.CheckBox3, "Selección");
			// 
			// CheckBox2
			// 
			this.CheckBox2.Location = new System.Drawing.Point(24, 8);
			this.CheckBox2.Name = "CheckBox2";
			this.CheckBox2.Size = new System.Drawing.Size(16, 16);
			this.CheckBox2.TabIndex = 1;
			this.ToolTip1.SetToolTip(this.CheckBox2, "Selección");
			// 
			// CheckBox1
			// 
			this.CheckBox1.Location = new System.Drawing.Point(8, 8);
			this.CheckBox1.Name = "CheckBox1";
			this.CheckBox1.Size = new System.Drawing.Size(16, 16);
			this.CheckBox1.TabIndex = 0;
			this.ToolTip1.SetToolTip(this.CheckBox1, "Selección");
			// 
			// lblGpo
			// 
			this.lblGpo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.lblGpo.Location = new System.Drawing.Point(112, 264);
			this.lblGpo.Name = "lblGpo";
			this.lblGpo.Size = new System.Drawing.Size(144, 19);
			this.lblGpo.TabIndex = 80;
			this.lblGpo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.ToolTip1.SetToolTip(this.lblGpo, "Descripción del grupo");
			// 
			// Label19
			// 
			this.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.Label19.Location = new System.Drawing.Point(112, 248);
			this.Label19.Name = "Label19";
			this.Label19.Size = new System.Drawing.Size(144, 16);
			this.Label19.TabIndex = 79;
			this.Label19.Text = "Descripción del grupo";
			this.Label19.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			this.ToolTip1.SetToolTip(this.Label19, "Descripción del grupo");
			// 
			// txtGpo
			// 
			this.txtGpo.ContextMenu = this.cmnuConGpo;
			this.txtGpo.Location = new System.Drawing.Point(80, 264);
			this.txtGpo.MaxLength = 3;
			this.txtGpo.Name = "txtGpo";
			this.txtGpo.Size = new System.Drawing.Size(32, 20);
			this.txtGpo.TabIndex = 9;
			this.txtGpo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			this.ToolTip1.SetToolTip(this.txtGpo, "Clic derecho para consultar grupos");
			// 
			// cmnuConGpo
			// 
			this.cmnuConGpo.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.cmnuGpo,
            this.mnuAltGpo});
			// 
			// cmnuGpo
			// 
			this.cmnuGpo.Index = 0;
			this.cmnuGpo.Text = "&Consultar grupos";
			// 
			// mnuAltGpo
			// 
			this.mnuAltGpo.Index = 1;
			this.mnuAltGpo.Text = "&Alta de grupos";
			// 
			// Label17
			// 
			this.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.Label17.Location = new System.Drawing.Point(80, 248);
			this.Label17.Name = "Label17";
			this.Label17.Size = new System.Drawing.Size(32, 16);
			this.Label17.TabIndex = 76;
			this.Label17.Text = "Gpo";
			this.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			this.ToolTip1.SetToolTip(this.Label17, "Grupo");
			// 
			// GroupBox3
			// 
			this.GroupBox3.Location = new System.Drawing.Point(80, 152);
			this.GroupBox3.Name = "GroupBox3";
			this.GroupBox3.Size = new System.Drawing.Size(471, 8);
			this.GroupBox3.TabIndex = 74;
			this.GroupBox3.TabStop = false;
			// 
			// Label14
			// 
			this.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.Label14.Location = new System.Drawing.Point(561, 24);
			this.Label14.Name = "Label14";
			this.Label14.Size = new System.Drawing.Size(72, 16);
			this.Label14.TabIndex = 71;
			this.Label14.Text = "Clasificación";
			this.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			this.ToolTip1.SetToolTip(this.Label14, "Tipo de materia prima");
			// 
			// Label13
			// 
			this.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.Label13.Location = new System.Drawing.Point(265, 176);
			this.Label13.Name = "Label13";
			this.Label13.Size = new System.Drawing.Size(152, 16);
			this.Label13.TabIndex = 70;
			this.Label13.Text = "UPC / SKU";
			this.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			this.ToolTip1.SetToolTip(this.Label13, "Código de barras UPC");
			// 
			// Label12
			// 
			this.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.Label12.Location = new System.Drawing.Point(168, 176);
			this.Label12.Name = "Label12";
			this.Label12.Size = new System.Drawing.Size(97, 16);
			this.Label12.TabIndex = 68;
			this.Label12.Text = "Clave Proveedor";
			this.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			this.ToolTip1.SetToolTip(this.Label12, "Clave referencia del proveedor");
			// 
			// txtPrv
			// 
			this.txtPrv.Location = new System.Drawing.Point(168, 192);
			this.txtPrv.MaxLength = 14;
			this.txtPrv.Name = "txtPrv";
			this.txtPrv.Size = new System.Drawing.Size(97, 20);
			this.txtPrv.TabIndex = 6;
			this.txtPrv.Text = "55555555555555";
			this.ToolTip1.SetToolTip(this.txtPrv, "Clave referencia del proveedor");
			// 
			// cmbIns
			// 
			this.cmbIns.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cmbIns.Location = new System.Drawing.Point(561, 192);
			this.cmbIns.Name = "cmbIns";
			this.cmbIns.Size = new System.Drawing.Size(152, 21);
			this.cmbIns.TabIndex = 8;
			this.ToolTip1.SetToolTip(this.cmbIns, "Imagen del insumo");
			// 
			// picIns
			// 
			this.picIns.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.picIns.Location = new System.Drawing.Point(561, 64);
			this.picIns.Name = "picIns";
			this.picIns.Size = new System.Drawing.Size(152, 128);
			this.picIns.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
			this.picIns.TabIndex = 61;
			this.picIns.TabStop = false;
			this.ToolTip1.SetToolTip(this.picIns, "Clic para maximizar imágen");
			// 
			// cmbTip
			// 
			this.cmbTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cmbTip.Location = new System.Drawing.Point(561, 40);
			this.cmbTip.Name = "cmbTip";
			this.cmbTip.Size = new System.Drawing.Size(72, 21);
			this.cmbTip.TabIndex = 3;
			this.ToolTip1.SetToolTip(this.cmbTip, "Tipo de materia prima");
			// 
			// Label11
			// 
			this.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.Label11.Location = new System.Drawing.Point(80, 176);
			this.Label11.Name = "Label11";
			this.Label11.Size = new System.Drawing.Size(88, 16);
			this.Label11.TabIndex = 60;
			this.Label11.Text = "Ultima compra";
			this.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			this.ToolTip1.SetToolTip(this.Label11, "Fecha de vigencia.  Fecha de última compra.");
			// 
			// GroupBox2
			// 
			this.GroupBox2.Controls.Add(this.Label3);
			this.GroupBox2.Controls.Add(this.txtFco);
			this.GroupBox2.Controls.Add(this.Label8);
			this.GroupBox2.Controls.Add(this.Label9);
			this.GroupBox2.Controls.Add(this.Label10);
			this.GroupBox2.Controls.Add(this.Label7);
			this.GroupBox2.Controls.Add(this.txtPco);
			this.GroupBox2.Controls.Add(this.Label4);
			this.GroupBox2.Controls.Add(this.txtUco);
			this.GroupBox2.Controls.Add(this.txtUan);
			this.GroupBox2.Controls.Add(this.lblPan);
			this.GroupBox2.Controls.Add(this.Label1);
			this.GroupBox2.Location = new System.Drawing.Point(80, 64);
			this.GroupBox2.Name = "GroupBox2";
			this.GroupBox2.Size = new System.Drawing.Size(471, 80);
			this.GroupBox2.TabIndex = 4;
			this.GroupBox2.TabStop = false;
			// 
			// Label3
			// 
			this.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.Label3.Location = new System.Drawing.Point(369, 32);
			this.Label3.Name = "Label3";
			this.Label3.Size = new System.Drawing.Size(96, 16);
			this.Label3.TabIndex = 59;
			this.Label3.Text = "Factor conversión";
			this.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			this.ToolTip1.SetToolTip(this.Label3, "Factor de conversión");
			// 
			// txtFco
			// 
			this.txtFco.Location = new System.Drawing.Point(369, 48);
			this.txtFco.MaxLength = 12;
			this.txtFco.Name = "txtFco";
			this.txtFco.Size = new System.Drawing.Size(96, 20);
			this.txtFco.TabIndex = 3;
			this.txtFco.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.ToolTip1.SetToolTip(this.txtFco, "Factor de conversión");
			// 
			// Label8
			// 
			this.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.Label8.Location = new System.Drawing.Point(189, 16);
			this.Label8.Name = "Label8";
			this.Label8.Size = new System.Drawing.Size(144, 16);
			this.Label8.TabIndex = 55;
			this.Label8.Text = "ANALISIS";
			this.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			// 
			// Label9
			// 
			this.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.Label9.Location = new System.Drawing.Point(189, 32);
			this.Label9.Name = "Label9";
			this.Label9.Size = new System.Drawing.Size(88, 16);
			this.Label9.TabIndex = 56;
			this.Label9.Text = "Precio";
			this.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			this.ToolTip1.SetToolTip(this.Label9, "Precio de análisis");
			// 
			// Label10
			// 
			this.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.Label10.Location = new System.Drawing.Point(277, 32);
			this.Label10.Name = "Label10";
			this.Label10.Size = new System.Drawing.Size(56, 16);
			this.Label10.TabIndex = 57;
			this.Label10.Text = "Unidad";
			this.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			this.ToolTip1.SetToolTip(this.Label10, "Unidad de análisis");
			// 
			// Label7
			// 
			this.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.Label7.Location = new System.Drawing.Point(8, 16);
			this.Label7.Name = "Label7";
			this.Label7.Size = new System.Drawing.Size(144, 16);
			this.Label7.TabIndex = 0;
			this.Label7.Text = "COMPRA";
			this.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			// 
			// txtPco
			// 
			this.txtPco.Location = new System.Drawing.Point(8, 48);
			this.txtPco.MaxLength = 12;
			this.txtPco.Name = "txtPco";
			this.txtPco.Size = new System.Drawing.Size(88, 20);
			this.txtPco.TabIndex = 0;
			this.txtPco.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.ToolTip1.SetToolTip(this.txtPco, "Precio de compra");
			// 
			// Label4
			// 
			this.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.Label4.Location = new System.Drawing.Point(96, 32);
			this.Label4.Name = "Label4";
			this.Label4.Size = new System.Drawing.Size(56, 16);
			this.Label4.TabIndex = 52;
			this.Label4.Text = "Unidad";
			this.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			this.ToolTip1.SetToolTip(this.Label4, "Unidad de compra");
			// 
			// txtUco
			// 
			this.txtUco.Location = new System.Drawing.Point(96, 48);
			this.txtUco.MaxLength = 8;
			this.txtUco.Name = "txtUco";
			this.txtUco.Size = new System.Drawing.Size(56, 20);
			this.txtUco.TabIndex = 1;
			this.ToolTip1.SetToolTip(this.txtUco, "Unidad de compra");
			// 
			// txtUan
			// 
			this.txtUan.Location = new System.Drawing.Point(277, 48);
			this.txtUan.MaxLength = 8;
			this.txtUan.Name = "txtUan";
			this.txtUan.Size = new System.Drawing.Size(56, 20);
			this.txtUan.TabIndex = 2;
			this.ToolTip1.SetToolTip(this.txtUan, "Unidad de análisis");
			// 
			// lblPan
			// 
			this.lblPan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.lblPan.Location = new System.Drawing.Point(189, 48);
			this.lblPan.Name = "lblPan";
			this.lblPan.Size = new System.Drawing.Size(88, 20);
			this.lblPan.TabIndex = 60;
			this.lblPan.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.ToolTip1.SetToolTip(this.lblPan, "Precio de análisis");
			// 
			// Label1
			// 
			this.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.Label1.Location = new System.Drawing.Point(8, 32);
			this.Label1.Name = "Label1";
			this.Label1.Size = new System.Drawing.Size(88, 16);
			this.Label1.TabIndex = 50;
			this.Label1.Text = "Precio";
			this.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			this.ToolTip1.SetToolTip(this.Label1, "Precio de compra");
			// 
			// txtDes
			// 
			this.txtDes.Location = new System.Drawing.Point(80, 40);
			this.txtDes.MaxLength = 80;
			this.txtDes.Name = "txtDes";
			this.txtDes.Size = new System.Drawing.Size(471, 20);
			this.txtDes.TabIndex = 2;
			this.ToolTip1.SetToolTip(this.txtDes, "Descripción del insumo de materia prima");
			// 
			// Label5
			// 
			this.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.Label5.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.Label5.ForeColor = System.Drawing.Color.Blue;
			this.Label5.Location = new System.Drawing.Point(16, 24);
			this.Label5.Name = "Label5";
			this.Label5.Size = new System.Drawing.Size(56, 16);
			this.Label5.TabIndex = 46;
			this.Label5.Text = "Insumo";
			this.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			this.ToolTip1.SetToolTip(this.Label5, "Clave del insumo");
			// 
			// Label2
			// 
			this.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.Label2.Location = new System.Drawing.Point(80, 24);
			this.Label2.Name = "Label2";
			this.Label2.Size = new System.Drawing.Size(471, 16);
			this.Label2.TabIndex = 40;
			this.Label2.Text = "Descripción del insumo";
			this.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			this.ToolTip1.SetToolTip(this.Label2, "Descripción del insumo");
			// 
			// dtpFec
			// 
			this.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.Short;
			this.dtpFec.Location = new System.Drawing.Point(80, 192);
			this.dtpFec.Name = "dtpFec";
			this.dtpFec.Size = new System.Drawing.Size(88, 20);
			this.dtpFec.TabIndex = 5;
			this.ToolTip1.SetToolTip(this.dtpFec, "Fecha de vigencia.  Fecha de última compra.");
			// 
			// txtIns
			// 
			this.txtIns.ContextMenu = this.cmnuIns;
			this.txtIns.Location = new System.Drawing.Point(32, 40);
			this.txtIns.MaxLength = 5;
			this.txtIns.Name = "txtIns";
			this.txtIns.Size = new System.Drawing.Size(40, 20);
			this.txtIns.TabIndex = 1;
			this.ToolTip1.SetToolTip(this.txtIns, "Clic derecho para consultar insumos");
			// 
			// cmnuIns
			// 
			this.cmnuIns.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuConIns,
            this.mnuAsigIns});
			// 
			// mnuConIns
			// 
			this.mnuConIns.Index = 0;
			this.mnuConIns.Text = "&Consultar insumos";
			// 
			// mnuAsigIns
			// 
			this.mnuAsigIns.Index = 1;
			this.mnuAsigIns.Text = "&Asignar número de insumo";
			// 
			// txtTip
			// 
			this.txtTip.ContextMenu = this.cmnuConGpo;
			this.txtTip.Location = new System.Drawing.Point(16, 40);
			this.txtTip.MaxLength = 1;
			this.txtTip.Name = "txtTip";
			this.txtTip.Size = new System.Drawing.Size(16, 20);
			this.txtTip.TabIndex = 0;
			this.ToolTip1.SetToolTip(this.txtTip, "Tipo de insumo");
			// 
			// imlToolBar
			// 
			this.imlToolBar.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imlToolBar.ImageStream")));
			this.imlToolBar.TransparentColor = System.Drawing.Color.Transparent;
			this.imlToolBar.Images.SetKeyName(0, "");
			this.imlToolBar.Images.SetKeyName(1, "");
			this.imlToolBar.Images.SetKeyName(2, "");
			this.imlToolBar.Images.SetKeyName(3, "");
			this.imlToolBar.Images.SetKeyName(4, "");
			this.imlToolBar.Images.SetKeyName(5, "");
			this.imlToolBar.Images.SetKeyName(6, "");
			this.imlToolBar.Images.SetKeyName(7, "");
			this.imlToolBar.Images.SetKeyName(8, "");
			this.imlToolBar.Images.SetKeyName(9, "");
			this.imlToolBar.Images.SetKeyName(10, "");
			this.imlToolBar.Images.SetKeyName(11, "");
			this.imlToolBar.Images.SetKeyName(12, "");
			this.imlToolBar.Images.SetKeyName(13, "");
			this.imlToolBar.Images.SetKeyName(14, "");
			this.imlToolBar.Images.SetKeyName(15, "");
			this.imlToolBar.Images.SetKeyName(16, "");
			this.imlToolBar.Images.SetKeyName(17, "");
			this.imlToolBar.Images.SetKeyName(18, "");
			// 
			// tbaPrincipal
			// 
			this.tbaPrincipal.Buttons.AddRange(new System.Windows.Forms.ToolBarButton[] {
            this.ttbaSep1,
            this.ToolBarButton10,
            this.ConsultarTipos,
            this.ToolBarButton6,
            this.ToolBarButton7,
            this.ToolBarButton8,
            this.ToolBarButton9,
            this.ToolBarButton1,
            this.Grabar,
            this.ToolBarButton11,
            this.Cancelar,
            this.ToolBarButton13,
            this.Borrar,
            this.ToolBarButton2,
            this.ToolBarButton3,
            this.ToolBarButton4,
            this.ToolBarButton5,
            this.ToolBarButton12,
            this.Seleccion,
            this.ToolBarButton14,
            this.LimpiarImagen,
            this.ToolBarButton15,
            this.Fotos});
			this.tbaPrincipal.DropDownArrows = true;
			this.tbaPrincipal.ImageList = this.imlToolBar;
			this.tbaPrincipal.Location = new System.Drawing.Point(0, 0);
			this.tbaPrincipal.Name = "tbaPrincipal";
			this.tbaPrincipal.ShowToolTips = true;
			this.tbaPrincipal.Size = new System.Drawing.Size(737, 28);
			this.tbaPrincipal.TabIndex = 46;
			// 
			// ttbaSep1
			// 
			this.ttbaSep1.Name = "ttbaSep1";
			this.ttbaSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
			// 
			// ToolBarButton10
			// 
			this.ToolBarButton10.Name = "ToolBarButton10";
			this.ToolBarButton10.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
			// 
			// ConsultarTipos
			// 
			this.ConsultarTipos.ImageIndex = 15;
			this.ConsultarTipos.Name = "ConsultarTipos";
			this.ConsultarTipos.ToolTipText = "Consultar insumos de materia prima";
			// 
			// ToolBarButton6
			// 
			this.ToolBarButton6.Name = "ToolBarButton6";
			this.ToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
			// 
			// ToolBarButton7
			// 
			this.ToolBarButton7.Name = "ToolBarButton7";
			this.ToolBarButton7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
			// 
			// ToolBarButton8
			// 
			this.ToolBarButton8.Name = "ToolBarButton8";
			this.ToolBarButton8.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
			// 
			// ToolBarButton9
			// 
			this.ToolBarButton9.Name = "ToolBarButton9";
			this.ToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
			// 
			// ToolBarButton1
			// 
			this.ToolBarButton1.Name = "ToolBarButton1";
			this.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
			// 
			// Cancelar
			// 
			this.Cancelar.ImageIndex = 6;
			this.Cancelar.Name = "Cancelar";
			this.Cancelar.ToolTipText = "Cancelar";
			// 
			// ToolBarButton13
			// 
			this.ToolBarButton13.Name = "ToolBarButton13";
			this.ToolBarButton13.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
			// 
			// Borrar
			// 
			this.Borrar.ImageIndex = 7;
			this.Borrar.Name = "Borrar";
			this.Borrar.ToolTipText = "Borrar";
			// 
			// ToolBarButton2
			// 
			this.ToolBarButton2.Name = "ToolBarButton2";
			this.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
			// 
			// ToolBarButton3
			// 
			this.ToolBarButton3.Name = "ToolBarButton3";
			this.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
			// 
			// ToolBarButton4
			// 
			this.ToolBarButton4.Name = "ToolBarButton4";
			this.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
			// 
			// ToolBarButton5
			// 
			this.ToolBarButton5.Name = "ToolBarButton5";
			this.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
			// 
			// ToolBarButton12
			// 
			this.ToolBarButton12.Name = "ToolBarButton12";
			this.ToolBarButton12.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
			// 
			// Seleccion
			// 
			this.Seleccion.ImageIndex = 16;
			this.Seleccion.Name = "Seleccion";
			this.Seleccion.ToolTipText = "Asignar selección (mas de 10)";
			// 
			// ToolBarButton14
			// 
			this.ToolBarButton14.Name = "ToolBarButton14";
			this.ToolBarButton14.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
			// 
			// LimpiarImagen
			// 
			this.LimpiarImagen.ImageIndex = 17;
			this.LimpiarImagen.Name = "LimpiarImagen";
			this.LimpiarImagen.ToolTipText = "Limpiar imágen";
			// 
			// ToolBarButton15
			// 
			this.ToolBarButton15.Name = "ToolBarButton15";
			this.ToolBarButton15.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
			// 
			// Fotos
			// 
			this.Fotos.ImageIndex = 18;
			this.Fotos.Name = "Fotos";
			this.Fotos.ToolTipText = "Tomar fotos";
			// 
			// ErrorProv
			// 
			this.ErrorProv.ContainerControl = this;
			// 
			// PBar1
			// 
			this.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.PBar1.Location = new System.Drawing.Point(0, 434);
			this.PBar1.Name = "PBar1";
			this.PBar1.Size = new System.Drawing.Size(737, 16);
			this.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous;
			this.PBar1.TabIndex = 110;
			this.ToolTip1.SetToolTip(this.PBar1, "Avance");
			this.PBar1.Visible = false;
			// 
			// PicLogo
			// 
			this.PicLogo.Location = new System.Drawing.Point(8, 400);
			this.PicLogo.Name = "PicLogo";
			this.PicLogo.Size = new System.Drawing.Size(96, 32);
			this.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
			this.PicLogo.TabIndex = 47;
			this.PicLogo.TabStop = false;
			// 
			// fraInsBas
			// 
			this.fraInsBas.Controls.Add(this.lblInsBas);
			this.fraInsBas.Controls.Add(this.txtInsBas);
			this.fraInsBas.Controls.Add(this.Label41);
			this.fraInsBas.Location = new System.Drawing.Point(120, 398);
			this.fraInsBas.Name = "fraInsBas";
			this.fraInsBas.Size = new System.Drawing.Size(454, 32);
			this.fraInsBas.TabIndex = 131;
			this.fraInsBas.TabStop = false;
			this.fraInsBas.Visible = false;
			// 
			// lblInsBas
			// 
			this.lblInsBas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.lblInsBas.Location = new System.Drawing.Point(135, 9);
			this.lblInsBas.Name = "lblInsBas";
			this.lblInsBas.Size = new System.Drawing.Size(310, 20);
			this.lblInsBas.TabIndex = 104;
			this.lblInsBas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.ToolTip1.SetToolTip(this.lblInsBas, "Descripción del insumo base en receta");
			// 
			// txtInsBas
			// 
			this.txtInsBas.Location = new System.Drawing.Point(92, 9);
			this.txtInsBas.MaxLength = 6;
			this.txtInsBas.Name = "txtInsBas";
			this.txtInsBas.Size = new System.Drawing.Size(43, 20);
			this.txtInsBas.TabIndex = 0;
			this.ToolTip1.SetToolTip(this.txtInsBas, "Insumo Base.  Clic derecho para consultar");
			// 
			// Label41
			// 
			this.Label41.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.Label41.Location = new System.Drawing.Point(4, 9);
			this.Label41.Name = "Label41";
			this.Label41.Size = new System.Drawing.Size(88, 20);
			this.Label41.TabIndex = 102;
			this.Label41.Text = "Insumo Base";
			this.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.ToolTip1.SetToolTip(this.Label41, "Insumo en receta");
			// 
			// frmpdp_AltaInsEq
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(737, 450);
			this.Controls.Add(this.fraInsBas);
			this.Controls.Add(this.PBar1);
			this.Controls.Add(this.GroupBox1);
			this.Controls.Add(this.tbaPrincipal);
			this.Controls.Add(this.PicLogo);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "frmpdp_AltaInsEq";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Sistema Programación de  Producción - Alta de Insumos de Equipo";
			this.GroupBox1.ResumeLayout(false);
			this.GroupBox1.PerformLayout();
			this.cmsTablaIesp.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.grdSel)).EndInit();
			this.fraSel.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.picIns)).EndInit();
			this.GroupBox2.ResumeLayout(false);
			this.GroupBox2.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.ErrorProv)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.PicLogo)).EndInit();
			this.fraInsBas.ResumeLayout(false);
			this.fraInsBas.PerformLayout();
			this.ResumeLayout(false);
			this.PerformLayout();

		}
	}
}
