Namespace NorreLio.PalladiumEnterprise
Partial Class frmSalesQuote
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuSalesQuote As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSalesOrder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSalesInvoice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileTransferSQ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileTransferSO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileTransferSI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileConvert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConvertAP As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnuPurchaseQuote As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPurchaseOrder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPurchaseInvoice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileConvertPQ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileConvertPO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileConvertPI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents nudDiscountVAT As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboStatusType As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnProject As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuSales As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSalesProjects As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuUpsellItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnLocation As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents tsbHistory As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsbSalesHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbSalesOrderHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents infoProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents errorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnApprove As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDecline As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuApproval As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuApprove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDecline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents nudMatrixSubTotal As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnFiles As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btnViewImages As System.Windows.Forms.Button
    Friend WithEvents lblVendorShowMsg As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpgItems As System.Windows.Forms.TabPage
End Class
End Namespace
