Namespace NorreLio.PalladiumEnterprise
Partial Class frmCustomer
	Inherits System.Windows.Forms.Form

	Friend WithEvents chkDelFri As System.Windows.Forms.CheckBox
	Friend WithEvents chkDelThu As System.Windows.Forms.CheckBox
	Friend WithEvents chkDelWed As System.Windows.Forms.CheckBox
	Friend WithEvents chkDelTue As System.Windows.Forms.CheckBox
	Friend WithEvents chkDelMon As System.Windows.Forms.CheckBox
	Friend WithEvents chkDelSun As System.Windows.Forms.CheckBox
	Friend WithEvents dtpDelFromSun As System.Windows.Forms.DateTimePicker
	Friend WithEvents Label49 As System.Windows.Forms.Label
	Friend WithEvents Label46 As System.Windows.Forms.Label
	Friend WithEvents dtpTradToSat As System.Windows.Forms.DateTimePicker
	Friend WithEvents dtpTradToFri As System.Windows.Forms.DateTimePicker
	Friend WithEvents dtpTradToThu As System.Windows.Forms.DateTimePicker
	Friend WithEvents dtpTradToWed As System.Windows.Forms.DateTimePicker
	Friend WithEvents dtpTradToTue As System.Windows.Forms.DateTimePicker
	Friend WithEvents dtpTradToMon As System.Windows.Forms.DateTimePicker
	Friend WithEvents dtpTradToSun As System.Windows.Forms.DateTimePicker
	Friend WithEvents Label45 As System.Windows.Forms.Label
	Friend WithEvents dtpTradFromSat As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpTradFromFri As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpTradFromThu As System.Windows.Forms.DateTimePicker
	Friend WithEvents dtpTradFromWed As System.Windows.Forms.DateTimePicker
	Friend WithEvents dtpTradFromTue As System.Windows.Forms.DateTimePicker
	Friend WithEvents dtpTradFromMon As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkTradSat As System.Windows.Forms.CheckBox
    Friend WithEvents chkTradFri As System.Windows.Forms.CheckBox
    Friend WithEvents chkTradThu As System.Windows.Forms.CheckBox
	Friend WithEvents chkTradWed As System.Windows.Forms.CheckBox
	Friend WithEvents chkTradTue As System.Windows.Forms.CheckBox
	Friend WithEvents chkTradMon As System.Windows.Forms.CheckBox
	Friend WithEvents chkTradSun As System.Windows.Forms.CheckBox
	Friend WithEvents dtpTradFromSun As System.Windows.Forms.DateTimePicker
	Friend WithEvents Label44 As System.Windows.Forms.Label
	Friend WithEvents Label43 As System.Windows.Forms.Label
	Friend WithEvents Label42 As System.Windows.Forms.Label
	Friend WithEvents Label41 As System.Windows.Forms.Label
	Friend WithEvents Label40 As System.Windows.Forms.Label
	Friend WithEvents Label39 As System.Windows.Forms.Label
	Friend WithEvents Label38 As System.Windows.Forms.Label
	Friend WithEvents Label52 As System.Windows.Forms.Label
	Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
	Friend WithEvents gbxCustDetails As System.Windows.Forms.GroupBox
	Friend WithEvents cmdGeneratePassword As System.Windows.Forms.Button
	Friend WithEvents txtCustomerPassword As System.Windows.Forms.TextBox
	Friend WithEvents lblCustomerPassword As System.Windows.Forms.Label
    Friend WithEvents grpPDepositAcc As System.Windows.Forms.GroupBox
    Friend WithEvents grpAccReceivables As System.Windows.Forms.GroupBox
    Friend WithEvents txtAcctARc As System.Windows.Forms.TextBox
    Friend WithEvents txtDescARc As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindARc As System.Windows.Forms.Button
    Friend WithEvents cmdFindDepositc As System.Windows.Forms.Button
    Friend WithEvents txtDescDepositc As System.Windows.Forms.TextBox
    Friend WithEvents txtAcctDepositc As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader30 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader31 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblVATReq As System.Windows.Forms.Label
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnCRM As System.Windows.Forms.ToolStripButton
End Class
End Namespace
