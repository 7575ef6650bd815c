Namespace NorreLio.PalladiumEnterprise
Partial Class frmBrowserAR
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdCustLookup As System.Windows.Forms.Button
    Friend WithEvents txtCustNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblCust As System.Windows.Forms.Label
    Friend WithEvents txtCustName As System.Windows.Forms.TextBox
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents lblDoubleClick As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudDays As System.Windows.Forms.NumericUpDown
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tcCustomerBrowser As System.Windows.Forms.TabControl
    Friend WithEvents tpCustomerInfo As System.Windows.Forms.TabPage
    Friend WithEvents fgCustomerInfo As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpDelLocation As System.Windows.Forms.TabPage
    Friend WithEvents fgDelLocation As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpAccountAge As System.Windows.Forms.TabPage
    Friend WithEvents fgAgeAnalisis As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpQuotes As System.Windows.Forms.TabPage
    Friend WithEvents tpCustProfability As System.Windows.Forms.TabPage
    Friend WithEvents tpOrders As System.Windows.Forms.TabPage
    Friend WithEvents tpTransactions As System.Windows.Forms.TabPage
    Friend WithEvents fgTransactions As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpSales As System.Windows.Forms.TabPage
    Friend WithEvents tpTrends As System.Windows.Forms.TabPage
    Friend WithEvents C1Chart1 As C1.Win.C1Chart.C1Chart
    Friend WithEvents tpTargets As System.Windows.Forms.TabPage
    Friend WithEvents fgTargets As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents fgcQuotes As FlexGroupControl
    Friend WithEvents fgcProfitibility As FlexGroupControl
    Friend WithEvents fgcOrders As FlexGroupControl
    Friend WithEvents fgcSales As FlexGroupControl
    Friend WithEvents C1XLBook1 As C1.C1Excel.C1XLBook
    Friend WithEvents tsPrint As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents adobeMail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents excelMail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cboShowQuotes As System.Windows.Forms.ComboBox
    Friend WithEvents lblSelection As System.Windows.Forms.Label
    Friend WithEvents tsExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuColumns As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tpNotes As System.Windows.Forms.TabPage
    Friend WithEvents fgNotes As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents txtCurrName As TextBox
    Friend WithEvents txtCurrency As TextBox
    Friend WithEvents pnlDateCriteria As Panel
    Friend WithEvents dtpFrom As DateTimePicker
    Friend WithEvents lblFrom As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents dtpTo As DateTimePicker
End Class
End Namespace
