Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvItem
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label245 As System.Windows.Forms.Label
    Friend WithEvents cboDecimalQuantity As System.Windows.Forms.ComboBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents flxItemVendors As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents optBuyout As System.Windows.Forms.RadioButton
    Friend WithEvents tpBOMNotes As System.Windows.Forms.TabPage
    Friend WithEvents txtBOMNotes As System.Windows.Forms.TextBox
    Friend WithEvents tpgLocation As System.Windows.Forms.TabPage
    Friend WithEvents fgAcctSetLoc As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents gbxWeightDimension As System.Windows.Forms.GroupBox
    Friend WithEvents btnCalculateCL As System.Windows.Forms.Button
    Friend WithEvents nudFactorCL As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudCubeCL As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblFactor As System.Windows.Forms.Label
    Friend WithEvents lblCube As System.Windows.Forms.Label
    Friend WithEvents nudDimensionCL As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudHeightCL As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudWeightCL As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblD As System.Windows.Forms.Label
    Friend WithEvents lblH As System.Windows.Forms.Label
    Friend WithEvents lblW As System.Windows.Forms.Label
    Friend WithEvents txtUnitofMeasureCL As System.Windows.Forms.TextBox
    Friend WithEvents nudVolWeightCL As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMassCL As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblUnitofMeasure As System.Windows.Forms.Label
    Friend WithEvents lblVolumentricWeight As System.Windows.Forms.Label
    Friend WithEvents lblMass As System.Windows.Forms.Label
    Friend WithEvents lblUOMReq As System.Windows.Forms.Label
    Friend WithEvents tpContainerItems As System.Windows.Forms.TabPage
    Friend WithEvents pnlContainerItems As System.Windows.Forms.Panel
    Friend WithEvents flxItemContainers As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnDeleteItemContainer As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents flxReorder As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlReorder As System.Windows.Forms.Panel
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents nudReorderPoint As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtMinLevel As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdReorderAllocate As System.Windows.Forms.Button
    Friend WithEvents lblReorder As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents txtMinOrderQty As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtEconomicOrderFactor As System.Windows.Forms.NumericUpDown
End Class
End Namespace
