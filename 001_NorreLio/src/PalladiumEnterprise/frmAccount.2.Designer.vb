Namespace NorreLio.PalladiumEnterprise
Partial Class frmAccount
    Inherits System.Windows.Forms.Form

    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents tpgSecurity As System.Windows.Forms.TabPage
    Friend WithEvents chkEnableSecurity As System.Windows.Forms.CheckBox
    Friend WithEvents lblAllowed As System.Windows.Forms.Label
    Friend WithEvents lstAllowed As System.Windows.Forms.ListBox
    Friend WithEvents lblNoAccess As System.Windows.Forms.Label
    Friend WithEvents lstNoAccess As System.Windows.Forms.ListBox
    Friend WithEvents cmdRemoveAll As System.Windows.Forms.Button
    Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents cmdAddAll As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents pnlSecurityDisable As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents nudAcctNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdBuild As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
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
    Friend WithEvents fbdFolders As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lvwFiles As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents nudChequeNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblCheque As System.Windows.Forms.Label
    Friend WithEvents gbxBankCash As System.Windows.Forms.GroupBox
    Friend WithEvents cboCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents tpgDepartments As System.Windows.Forms.TabPage
    Friend WithEvents lblDepartments As System.Windows.Forms.Label
    Friend WithEvents lvwDepartments As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkAllowProfitCenters As System.Windows.Forms.CheckBox
    Friend WithEvents nudOpenBalanceF As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblOpenBalanceF As System.Windows.Forms.Label
    Friend WithEvents cboCurrencyCodes As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents imgFiles As System.Windows.Forms.ImageList
    Friend WithEvents lvwLegend As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
End Class
End Namespace
