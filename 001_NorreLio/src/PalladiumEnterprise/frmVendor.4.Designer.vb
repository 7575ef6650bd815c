Namespace NorreLio.PalladiumEnterprise
Partial Class frmVendor
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkItemBOM As CheckBox
    Friend WithEvents tpgContacts As TabPage
    Friend WithEvents lvwContacts As ListView
    Friend WithEvents ColumnHeader5 As ColumnHeader
    Friend WithEvents ColumnHeader6 As ColumnHeader
    Friend WithEvents ColumnHeader7 As ColumnHeader
    Friend WithEvents ColumnHeader8 As ColumnHeader
    Friend WithEvents ColumnHeader9 As ColumnHeader
    Friend WithEvents ColumnHeader14 As ColumnHeader
    Friend WithEvents ColumnHeader15 As ColumnHeader
    Friend WithEvents tbarContacts As ToolStrip
    Friend WithEvents btnContactAdd As ToolStripButton
    Friend WithEvents btnContactEdit As ToolStripButton
    Friend WithEvents btnContactDelete As ToolStripButton
    Friend WithEvents tcECom As TabControl
    Friend WithEvents tpSettings As TabPage
    Friend WithEvents tpSynchronize As TabPage
    Friend WithEvents chkDisableECommerce As CheckBox
    Friend WithEvents gbxECOMSync As GroupBox
    Friend WithEvents chkSyncItemBOM As CheckBox
    Friend WithEvents chkEnableDSeSubmit As CheckBox
    Friend WithEvents chkEnablePOeSubmit As CheckBox
    Friend WithEvents chkSyncItemPrices As CheckBox
    Friend WithEvents chkSyncAR As CheckBox
    Friend WithEvents chkSyncPO As CheckBox
    Friend WithEvents chkSyncCust As CheckBox
    Friend WithEvents chkSyncItems As CheckBox
    Friend WithEvents gbxECOMSettings As GroupBox
    Friend WithEvents txtERPPassword As TextBox
    Friend WithEvents txtERPAccountNo As TextBox
    Friend WithEvents Label215 As Label
    Friend WithEvents Label216 As Label
    Friend WithEvents cboERPSystem As ComboBox
    Friend WithEvents lblERPSystem As Label
    Friend WithEvents txtURLPrefix As TextBox
    Friend WithEvents txtURLAddress As TextBox
    Friend WithEvents lblURL As Label
    Friend WithEvents lblEComERPSystemReq As Label
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents nudTradeDiscPerc As NumericUpDown
    Friend WithEvents Label5 As Label
    Friend WithEvents mtbVendorNumber As MaskedTextBox
    Friend WithEvents btnRenumber As Button
    Friend WithEvents chkEnablePReSubmit As CheckBox
    Friend WithEvents chkEnableGRVeSubmit As CheckBox
    Friend WithEvents pbPrices As TabPage
    Friend WithEvents tbarPrices As ToolStrip
    Friend WithEvents btnPriceNew As ToolStripButton
    Friend WithEvents btnPriceDelete As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents btnVendorPrices As Button
    Friend WithEvents gbxWithholdTax As GroupBox
    Friend WithEvents pnlWithholdTax As Panel
    Friend WithEvents Label27 As Label
    Friend WithEvents pnlWithholdTaxSetup As Panel
    Friend WithEvents cmdWTRemove As Button
    Friend WithEvents cmdWTAdd As Button
    Friend WithEvents Label30 As Label
End Class
End Namespace
