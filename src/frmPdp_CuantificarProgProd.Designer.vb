Namespace NormeZa
Partial Class frmPdp_CuantificarProgProd
    Inherits System.Windows.Forms.Form

    Friend WithEvents grdInsC As System.Windows.Forms.DataGrid
    Friend WithEvents Fec As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Fol As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nom As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Subt As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ivat As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tota As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Rec As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DesR As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CanR As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UniR As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnitR As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ExtR As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTableStyle3 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents InsC As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DesC As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CanC As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidC As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnitC As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ExtC As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblCto As System.Windows.Forms.Label
    Friend WithEvents lblReg2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbRep As System.Windows.Forms.ComboBox
    Friend WithEvents chkAju As System.Windows.Forms.CheckBox
    Friend WithEvents chkCom As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblPdp As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkN As System.Windows.Forms.CheckBox
    Friend WithEvents chkD As System.Windows.Forms.CheckBox
    Friend WithEvents chkO As System.Windows.Forms.CheckBox
    Friend WithEvents StaR As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FolR As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CuantificarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents txtAlm As System.Windows.Forms.TextBox
    Friend WithEvents cmbAlm As System.Windows.Forms.ComboBox
    Friend WithEvents dtpFecha As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblAld As System.Windows.Forms.Label
    Friend WithEvents txtAld As System.Windows.Forms.TextBox
    Friend WithEvents txtFac As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblAlm As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmnuAlm2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarAlmacenesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FecR As NormeZa.DataGridTextBoxColumnNoActiveCell
End Class
End Namespace
