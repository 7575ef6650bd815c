Namespace NorreLio.PalladiumEnterprise
Partial Class frmBrowserAP
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdVendLookup As System.Windows.Forms.Button
    Friend WithEvents txtVendNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblVend As System.Windows.Forms.Label
    Friend WithEvents txtVendName As System.Windows.Forms.TextBox
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents lblDoubleClick As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudDays As System.Windows.Forms.NumericUpDown
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tcVendorBrowser As System.Windows.Forms.TabControl
    Friend WithEvents tpVendorInfo As System.Windows.Forms.TabPage
    Friend WithEvents fgVendorInfo As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpAccountAge As System.Windows.Forms.TabPage
    Friend WithEvents fgAgeAnalisis As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpQuotes As System.Windows.Forms.TabPage
    Friend WithEvents tpOrders As System.Windows.Forms.TabPage
    Friend WithEvents tpTransactions As System.Windows.Forms.TabPage
    Friend WithEvents fgTransactions As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpPurchases As System.Windows.Forms.TabPage
    Friend WithEvents tpTrends As System.Windows.Forms.TabPage
    Friend WithEvents C1Chart1 As C1.Win.C1Chart.C1Chart
    Friend WithEvents fgcQuotes As FlexGroupControl
    Friend WithEvents fgcOrders As FlexGroupControl
    Friend WithEvents fgcPurchases As FlexGroupControl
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
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents tpContacts As System.Windows.Forms.TabPage
    Friend WithEvents fgNotes As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtCurrName As System.Windows.Forms.TextBox
    Friend WithEvents txtCurrency As System.Windows.Forms.TextBox
    Friend WithEvents pnlDateCriteria As System.Windows.Forms.Panel
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents pnlFilter As System.Windows.Forms.Panel
    Friend WithEvents cboTimeFrame As System.Windows.Forms.ComboBox
    Friend WithEvents lblFilter As System.Windows.Forms.Label
End Class
End Namespace
