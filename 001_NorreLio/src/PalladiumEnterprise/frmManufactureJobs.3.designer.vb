Namespace NorreLio.PalladiumEnterprise
Partial Class frmManufactureJobs
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdCustClear As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents bmnuPickList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cboWorkCentre As System.Windows.Forms.ComboBox
    Friend WithEvents txtCustNameMain As System.Windows.Forms.TextBox
    Friend WithEvents btnUserEntered As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportUserEntered As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbxJobClosed As System.Windows.Forms.GroupBox
    Friend WithEvents tlp1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lblDateLastClosed As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents lblTotalAmount As System.Windows.Forms.Label
    Friend WithEvents lblTotalQuantitiy As System.Windows.Forms.Label
    Friend WithEvents scMain As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlByProducts As System.Windows.Forms.Panel
    Friend WithEvents flxByProducts As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tsByProducts As System.Windows.Forms.ToolStrip
    Friend WithEvents btnByProductAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnByProductDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCopySO As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnGenerate As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnByProductViewImages As System.Windows.Forms.ToolStripButton
    Friend WithEvents scBottom As System.Windows.Forms.SplitContainer
    Friend WithEvents flxWorkCentres As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tsOperation As System.Windows.Forms.ToolStrip
    Friend WithEvents btnWorkCentreAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnWorkCentreDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents tcComponent As System.Windows.Forms.TabControl
    Friend WithEvents tpgInventory As System.Windows.Forms.TabPage
    Friend WithEvents flxInventory As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpgLabour As System.Windows.Forms.TabPage
    Friend WithEvents flxLabour As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpgMachinery As System.Windows.Forms.TabPage
    Friend WithEvents flxMachinery As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpgOverheads As System.Windows.Forms.TabPage
End Class
End Namespace
