Namespace NorreLio.PalladiumEnterprise
Partial Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ta As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optPreviewFirst As System.Windows.Forms.RadioButton
    Friend WithEvents optNoPreview As System.Windows.Forms.RadioButton
    Friend WithEvents chkEmailHighPriority As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmailReadReceipt As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents chkDisableSMS As System.Windows.Forms.CheckBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents nudPurchaseInvoices As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPurchaseOrders As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudInvoices As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudSalesOrders As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudQuotes As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents nudReceipts As System.Windows.Forms.NumericUpDown
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtAutoInvoices As System.Windows.Forms.TextBox
    Friend WithEvents txtAutoQuotes As System.Windows.Forms.TextBox
    Friend WithEvents txtAutoSO As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtAutoPO As System.Windows.Forms.TextBox
    Friend WithEvents txtAutoPI As System.Windows.Forms.TextBox
    Friend WithEvents txtAutoSMSInv As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoSMSInv As System.Windows.Forms.CheckBox
    Friend WithEvents txtAutoSMSSO As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoSMSSO As System.Windows.Forms.CheckBox
    Friend WithEvents txtAutoSMSQuote As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoSMSQuote As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoSMSSendReceive As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowTransInFuture As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAllowSessionInFuture As System.Windows.Forms.CheckBox
    Friend WithEvents tpgOptional As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents txtInv6 As System.Windows.Forms.TextBox
    Friend WithEvents txtInv1 As System.Windows.Forms.TextBox
End Class
End Namespace
