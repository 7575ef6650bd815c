Namespace NorreLio.PalladiumEnterprise
Partial Class frmJournalEntry
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmsInsertDelete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents InsertRowAboveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bmnuPrintMain As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents bmnuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bmnuPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnProject As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuProjects As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents flxImport As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlCurrency As System.Windows.Forms.Panel
    Friend WithEvents cboCurrencyCodes As System.Windows.Forms.ComboBox
    Friend WithEvents C1SuperTooltip1 As C1.Win.C1SuperTooltip.C1SuperTooltip
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents nudDebits As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDebits As System.Windows.Forms.Label
    Friend WithEvents nudCredits As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblCredits As System.Windows.Forms.Label
    Friend WithEvents pnlTotals As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdExchange As System.Windows.Forms.Button
    Friend WithEvents lblCurrency As System.Windows.Forms.Label
    Friend WithEvents lblExchange As System.Windows.Forms.Label
    Friend WithEvents cboCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents nudExchange As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboPaidBy As System.Windows.Forms.ComboBox
    Friend WithEvents btnFiles As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCurrencyRevaluation As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnVerifyAll As System.Windows.Forms.Button
    Friend WithEvents pnlGLContraInfo As System.Windows.Forms.Panel
    Friend WithEvents lblGLContraInfo As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnProcessReverse As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlReversing As System.Windows.Forms.GroupBox
    Friend WithEvents chkReversing As System.Windows.Forms.CheckBox
    Friend WithEvents lblReversingDate As System.Windows.Forms.Label
    Friend WithEvents dtpReversingDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnDocInfoEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFPReports As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents BalanceSheetToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IncomeStatementToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrialBalanceToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
