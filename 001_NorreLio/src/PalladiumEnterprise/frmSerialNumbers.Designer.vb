Namespace NorreLio.PalladiumEnterprise
Partial Class frmSerialNumbers
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtBuild As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnBuild As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmsDelete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ofdExcel As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mskSerialNumber As MaskedTextBox
    Friend WithEvents ToolStrip2 As ToolStrip
    Friend WithEvents ToolStripLabel4 As ToolStripLabel
    Friend WithEvents txtMinChar As ToolStripTextBox
    Friend WithEvents ToolStripLabel5 As ToolStripLabel
    Friend WithEvents txtMaxChar As ToolStripTextBox
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripLabel6 As ToolStripLabel
    Friend WithEvents txtFormat As ToolStripTextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents flxSerialNumbers As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flxImport As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lvwSerialNumbers As ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents ColumnHeader3 As ColumnHeader
    Friend WithEvents tlpTotals As TableLayoutPanel
    Friend WithEvents nudGenerate As NumericUpDown
    Friend WithEvents nudUnassigned As NumericUpDown
    Friend WithEvents lblUnassignedQty As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents ToolStripLabel2 As ToolStripLabel
    Friend WithEvents txtSearch As ToolStripTextBox
    Friend WithEvents btnSearch As ToolStripButton
    Friend WithEvents lblRowCount As ToolStripLabel
    Friend WithEvents txtRowCount As ToolStripTextBox
    Friend WithEvents lblAutoIncrement As ToolStripLabel
    Friend WithEvents cboAutoIncrement As ToolStripComboBox
    Friend WithEvents lblAlphaStart As ToolStripLabel
    Friend WithEvents txtAlphaStart As ToolStripTextBox
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents btnImport As ToolStripButton
    Friend WithEvents InsertRowAboveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents btnAutoAssign As ToolStripButton
    Friend WithEvents ColumnHeader4 As ColumnHeader
    Friend WithEvents ColumnHeader5 As ColumnHeader
    Friend WithEvents ColumnHeader6 As ColumnHeader
End Class
End Namespace
