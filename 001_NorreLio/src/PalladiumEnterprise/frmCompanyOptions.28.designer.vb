Namespace NorreLio.PalladiumEnterprise
Partial Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtPalladiumFTPUserID As System.Windows.Forms.TextBox
    Friend WithEvents lblPalladiumFTPUserId As System.Windows.Forms.Label
    Friend WithEvents lblPalladiumFTPPassword As System.Windows.Forms.Label
    Friend WithEvents txtPalladiumFTPPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPromtekFTPPassword As System.Windows.Forms.Label
    Friend WithEvents txtPromtekFTPPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPromtekFTPUserId As System.Windows.Forms.Label
    Friend WithEvents txtPromtekFTPUserId As System.Windows.Forms.TextBox
    Friend WithEvents lblPromtekFTPPath As System.Windows.Forms.Label
    Friend WithEvents txtPromtekFTPPath As System.Windows.Forms.TextBox
    Friend WithEvents Label289 As System.Windows.Forms.Label
    Friend WithEvents txtCompCode As System.Windows.Forms.TextBox
    Friend WithEvents txtPrompLocation As System.Windows.Forms.TextBox
    Friend WithEvents btnPromptekLocation As System.Windows.Forms.Button
    Friend WithEvents lbllocationWarehouse As System.Windows.Forms.Label
    Friend WithEvents btnSendPromtek As System.Windows.Forms.Button
    Friend WithEvents chkActivatePromptek As System.Windows.Forms.CheckBox
    Friend WithEvents gbPromtekFTP As System.Windows.Forms.GroupBox
    Friend WithEvents gbXMLNumbers As System.Windows.Forms.GroupBox
    Friend WithEvents nudProcessJobs As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblProcessJobs As System.Windows.Forms.Label
    Friend WithEvents nudInventoryTransfers As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblInventoryTransfers As System.Windows.Forms.Label
    Friend WithEvents nudInventoryServices As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblInventoryServices As System.Windows.Forms.Label
    Friend WithEvents GroupBox108 As System.Windows.Forms.GroupBox
    Friend WithEvents optCBItemExclusion As System.Windows.Forms.RadioButton
    Friend WithEvents optCBItemInclusion As System.Windows.Forms.RadioButton
    Friend WithEvents grpBagSizes As System.Windows.Forms.GroupBox
    Friend WithEvents flxBagSizes As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmsBagSizes As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cboCountry As ComboBox
    Friend WithEvents Label288 As Label
    Friend WithEvents Label290 As Label
    Friend WithEvents GroupBox109 As GroupBox
    Friend WithEvents chkARDeliveryAdvice As CheckBox
    Friend WithEvents GroupBox110 As GroupBox
    Friend WithEvents optARConfDelDtOnSaleIgnore As RadioButton
    Friend WithEvents optARConfDelDtOnSaleWarning As RadioButton
    Friend WithEvents optARConfDelDtOnSaleAllow As RadioButton
    Friend WithEvents chkRec18 As CheckBox
    Friend WithEvents chkRec17 As CheckBox
    Friend WithEvents txtRec18 As TextBox
    Friend WithEvents Label291 As Label
    Friend WithEvents txtRec17 As TextBox
    Friend WithEvents Label292 As Label
    Friend WithEvents chkRec16 As CheckBox
    Friend WithEvents chkRec15 As CheckBox
    Friend WithEvents chkRec14 As CheckBox
    Friend WithEvents chkRec13 As CheckBox
    Friend WithEvents txtRec16 As TextBox
    Friend WithEvents Label293 As Label
    Friend WithEvents txtRec15 As TextBox
    Friend WithEvents Label294 As Label
    Friend WithEvents txtRec14 As TextBox
    Friend WithEvents Label295 As Label
    Friend WithEvents Label296 As Label
    Friend WithEvents txtRec13 As TextBox
    Friend WithEvents chkCityProvMandatory As CheckBox
    Friend WithEvents Label297 As Label
    Friend WithEvents txtNameCity As TextBox
End Class
End Namespace
