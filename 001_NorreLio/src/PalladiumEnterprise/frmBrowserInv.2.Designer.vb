Namespace NorreLio.PalladiumEnterprise
Partial Class frmBrowserInv
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdInvLookup As System.Windows.Forms.Button
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblInv As System.Windows.Forms.Label
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pnlDateCriteria As System.Windows.Forms.Panel
    Friend WithEvents tcBrowser As System.Windows.Forms.TabControl
    Friend WithEvents tpInformation As System.Windows.Forms.TabPage
    Friend WithEvents fgInformation As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpQuotes As System.Windows.Forms.TabPage
    Friend WithEvents fgcQuotes As NorreLio.PalladiumEnterprise.FlexGroupControl
    Friend WithEvents mnuColumns As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tpSalesOrder As System.Windows.Forms.TabPage
    Friend WithEvents fgcSalesOrders As NorreLio.PalladiumEnterprise.FlexGroupControl
    Friend WithEvents tpStockAging As System.Windows.Forms.TabPage
    Friend WithEvents fgcStockAging As NorreLio.PalladiumEnterprise.FlexGroupControl
    Friend WithEvents tpSales As System.Windows.Forms.TabPage
    Friend WithEvents fgcSales As NorreLio.PalladiumEnterprise.FlexGroupControl
    Friend WithEvents tpPurchases As System.Windows.Forms.TabPage
    Friend WithEvents fgcPurchases As NorreLio.PalladiumEnterprise.FlexGroupControl
    Friend WithEvents tpOpenOrders As System.Windows.Forms.TabPage
    Friend WithEvents fgcOrders As NorreLio.PalladiumEnterprise.FlexGroupControl
    Friend WithEvents tpTransactions As System.Windows.Forms.TabPage
    Friend WithEvents fgcTransactions As NorreLio.PalladiumEnterprise.FlexGroupControl
    Friend WithEvents tpProfitability As System.Windows.Forms.TabPage
    Friend WithEvents fgcProfit As NorreLio.PalladiumEnterprise.FlexGroupControl
    Friend WithEvents tpTargets As System.Windows.Forms.TabPage
    Friend WithEvents fgTargets As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboTimeFrame As System.Windows.Forms.ComboBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents lblFilter As System.Windows.Forms.Label
    Friend WithEvents tsExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsPrint As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents adobeMail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents excelMail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tpBOM As System.Windows.Forms.TabPage
    Friend WithEvents fgBOM As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
End Namespace
