Namespace NorreLio.PalladiumEnterprise
Partial Class frmCustomer
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtField11 As System.Windows.Forms.TextBox
    Friend WithEvents lblField8 As System.Windows.Forms.Label
    Friend WithEvents lblField11 As System.Windows.Forms.Label
    Friend WithEvents txtField8 As System.Windows.Forms.TextBox
    Friend WithEvents txtField10 As System.Windows.Forms.TextBox
    Friend WithEvents lblField9 As System.Windows.Forms.Label
    Friend WithEvents lblField10 As System.Windows.Forms.Label
    Friend WithEvents txtField9 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents imgFiles As System.Windows.Forms.ImageList
    Friend WithEvents C1SpellChecker1 As C1.Win.C1SpellChecker.C1SpellChecker
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtEmailStatements As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtEmailInvoice As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnLocation As System.Windows.Forms.Button
    Friend WithEvents toolTip As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents cmdCategory As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents gbxTenderType As System.Windows.Forms.GroupBox
    Friend WithEvents cboTenderTypes As System.Windows.Forms.ComboBox
    Friend WithEvents infoProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents errorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblRequired As System.Windows.Forms.Label
    Friend WithEvents lblNameReq As System.Windows.Forms.Label
    Friend WithEvents lblNumberReq As System.Windows.Forms.Label
    Friend WithEvents lblCategoryReq As System.Windows.Forms.Label
    Friend WithEvents lblTaxReq As System.Windows.Forms.Label
    Friend WithEvents lblPricelistReq As System.Windows.Forms.Label
    Friend WithEvents lblCurrencyReq As System.Windows.Forms.Label
    Friend WithEvents lblDepartmentReq As System.Windows.Forms.Label
    Friend WithEvents lblTermReq As System.Windows.Forms.Label
    Friend WithEvents tpgContacts As System.Windows.Forms.TabPage
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader22 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnContactAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents nudTradeDiscPerc As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents dtpLimitOverrideExpiryDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents nudCreditLimitOverride As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label20 As System.Windows.Forms.Label
End Class
End Namespace
