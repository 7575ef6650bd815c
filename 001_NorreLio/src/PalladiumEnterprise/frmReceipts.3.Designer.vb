Namespace NorreLio.PalladiumEnterprise
Partial Class frmReceipts
    Inherits System.Windows.Forms.Form

    Friend WithEvents flxReceipts As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdAutoAll As System.Windows.Forms.Button
    Friend WithEvents cmdAuto As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents nudTotal As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDeposit As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblTotalAmt As System.Windows.Forms.Label
    Friend WithEvents nudReceipt As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents nudReceiptUnmatched As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblUnmatched As System.Windows.Forms.Label
    Friend WithEvents nudReceiptAmt As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDiscMatched As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblRecAmount As System.Windows.Forms.Label
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCustName As System.Windows.Forms.TextBox
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblLocalAmount As System.Windows.Forms.Label
    Friend WithEvents nudBankAmount As System.Windows.Forms.NumericUpDown
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdBankExchange As System.Windows.Forms.Button
    Friend WithEvents lblBankExchange As System.Windows.Forms.Label
    Friend WithEvents nudBankExchange As System.Windows.Forms.NumericUpDown
    Friend WithEvents gbCustomerDetails As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents nudWithholdTaxAmt As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudWithholdTax As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboWTTaxCodeHidden As System.Windows.Forms.ComboBox
    Friend WithEvents cboWTTaxCode As System.Windows.Forms.ComboBox
    Friend WithEvents cmdCustExchange As System.Windows.Forms.Button
    Friend WithEvents nudCustExchange As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblCustExchange As System.Windows.Forms.Label
    Friend WithEvents btnFiles As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cmdChangeWT As System.Windows.Forms.Button
    Friend WithEvents cmdEnquiries As System.Windows.Forms.Button
    Friend WithEvents lblDueExclVal As System.Windows.Forms.Label
    Friend WithEvents lblAmtDueExclmation As System.Windows.Forms.Label
    Friend WithEvents C1SuperTooltip1 As C1.Win.C1SuperTooltip.C1SuperTooltip
    Friend WithEvents txtDocumentSearch As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnDocumentSearch As System.Windows.Forms.Button
    Friend WithEvents btnProcessCreditRequest As System.Windows.Forms.Button
End Class
End Namespace
