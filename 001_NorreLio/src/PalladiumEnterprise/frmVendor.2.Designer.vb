Namespace NorreLio.PalladiumEnterprise
Partial Class frmVendor
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboTaxCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents dtpSince As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lblLastUpdated As System.Windows.Forms.Label
    Friend WithEvents tpgHistory As System.Windows.Forms.TabPage
    Friend WithEvents cmdDeleteHistory As System.Windows.Forms.Button
    Friend WithEvents cmdAddHistory As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents nudHistoryAmount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents dtpHistoryDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtHistoryInvNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lvwHistory As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cmdOutlook As System.Windows.Forms.Button
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdAddAnother As System.Windows.Forms.Button
    Friend WithEvents tpgTrends As System.Windows.Forms.TabPage
    Friend WithEvents C1Chart1 As C1.Win.C1Chart.C1Chart
    Friend WithEvents tpgFiles As System.Windows.Forms.TabPage
    Friend WithEvents tbarFiles As System.Windows.Forms.ToolStrip
    Friend WithEvents btnFAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFExtract As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFEject As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFEncryption As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblFPassword As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtFPassword As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents lvwFiles As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents fbdFolders As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cboTerms As System.Windows.Forms.ComboBox
    Friend WithEvents gbxDepartments As System.Windows.Forms.GroupBox
    Friend WithEvents cboDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents gbxCurrency As System.Windows.Forms.GroupBox
    Friend WithEvents cboCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents cboCurrencyCodes As System.Windows.Forms.ComboBox
    Friend WithEvents txtVendorNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblTotalF As System.Windows.Forms.Label
    Friend WithEvents lblForeign As System.Windows.Forms.Label
    Friend WithEvents nudHistoryAmountF As System.Windows.Forms.NumericUpDown

End Class
End Namespace
