Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvItem
    Inherits System.Windows.Forms.Form

    Friend WithEvents nudBudget6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudBudget12 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudBudget7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudBudget8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkTargets As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents tpgUpsell As System.Windows.Forms.TabPage
    Friend WithEvents flxItemUpsell As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNewUpsell As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDeleteUpsell As System.Windows.Forms.ToolStripButton
    Friend WithEvents tpgFiles As System.Windows.Forms.TabPage
    Friend WithEvents lvwFiles As System.Windows.Forms.ListView
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colModified As System.Windows.Forms.ColumnHeader
    Friend WithEvents colType As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents colUsername As System.Windows.Forms.ColumnHeader
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents fbdFolders As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents tbarFiles As System.Windows.Forms.ToolStrip
    Friend WithEvents btnFAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFExtract As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFEject As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFEncryption As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblFPassword As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtFPassword As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblLastManufacturedPrice As System.Windows.Forms.Label
    Friend WithEvents nudStandardCost As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblStandardCost As System.Windows.Forms.Label
    Friend WithEvents tcBOM As System.Windows.Forms.TabControl
    Friend WithEvents tpBOMItems As System.Windows.Forms.TabPage
    Friend WithEvents mskPartNumber As System.Windows.Forms.MaskedTextBox
    Friend WithEvents btnBarcode As System.Windows.Forms.Button
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents nudSellFromStock As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtSellUnits As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cboInvNumConv As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents chkItemNumConv As System.Windows.Forms.CheckBox
    Friend WithEvents gbxSerialType As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSerialType As System.Windows.Forms.Button
    Friend WithEvents cboSerialType As System.Windows.Forms.ComboBox

End Class
End Namespace
