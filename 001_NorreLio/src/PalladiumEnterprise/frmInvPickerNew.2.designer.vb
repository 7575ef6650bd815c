Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvPickerNew
    Inherits System.Windows.Forms.Form

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdvSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnStockCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cboFilterCustVend As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnAvailableImages As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsInactiveSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnInactive As System.Windows.Forms.ToolStripButton
    Friend WithEvents tmrCapture As System.Windows.Forms.Timer
    Friend WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents splItems As System.Windows.Forms.Splitter
    Friend WithEvents pnlAddList As System.Windows.Forms.Panel
    Friend WithEvents cmsSelected As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlTab As System.Windows.Forms.Panel
    Friend WithEvents pnlSelectGrid As System.Windows.Forms.Panel
    Friend WithEvents grdSelected As System.Windows.Forms.DataGridView
    Friend WithEvents pnlLabel As System.Windows.Forms.Panel
    Friend WithEvents lblSelectedHeading As System.Windows.Forms.Label
    Friend WithEvents cboMultipleSelect As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tssMultipleSelect As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents pnlInventory As System.Windows.Forms.Panel
    Friend WithEvents cboBarcode As System.Windows.Forms.ComboBox
    Friend WithEvents lblBarcode As System.Windows.Forms.Label
    Friend WithEvents lblSortText As System.Windows.Forms.Label
    Friend WithEvents cboFilterCustVendNum As System.Windows.Forms.ComboBox
    Friend WithEvents cbTypes As System.Windows.Forms.ComboBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents lblPage As System.Windows.Forms.Label
    Friend WithEvents Type As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Number As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Quantity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Available As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnLast As System.Windows.Forms.Button
    Friend WithEvents btnFirst As System.Windows.Forms.Button
    Friend WithEvents numPageNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbDisplayDecimal As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbMultiTypes As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboLocation As System.Windows.Forms.ToolStripComboBox
End Class
End Namespace
