Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvPricelist
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblSearch As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtSearchDate As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlDetails As System.Windows.Forms.Panel
    Friend WithEvents flxValueBased As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chkInactiveType As System.Windows.Forms.CheckBox
    Friend WithEvents LabelStart As System.Windows.Forms.Label
    Friend WithEvents LabelEnd As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents chkInactiveAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents gbxPricelistIncTax As System.Windows.Forms.GroupBox
    Friend WithEvents cboTaxDesc As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cboTaxCode As System.Windows.Forms.ComboBox
    Friend WithEvents optPricelistInclTax As System.Windows.Forms.RadioButton
    Friend WithEvents optPricelistExclTax As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents flxPricelistCatBuyout As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpgPromotionalPricing As System.Windows.Forms.TabPage
    Friend WithEvents pnlSpecialPricing As System.Windows.Forms.Panel
    Friend WithEvents flxSpecialPricing As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents optPromotionalSearchDescription As System.Windows.Forms.RadioButton
    Friend WithEvents optPromotionalSearchNumber As System.Windows.Forms.RadioButton
    Friend WithEvents txtPromotionalSearch As System.Windows.Forms.TextBox
    Friend WithEvents lblPromotionalSearch As System.Windows.Forms.Label
    Friend WithEvents tpgCashOnTender As System.Windows.Forms.TabPage
    Friend WithEvents pnlCashOnTender As System.Windows.Forms.Panel
    Friend WithEvents optCashOnTenderDescriptionSearch As System.Windows.Forms.RadioButton
    Friend WithEvents optCashOnTenderNumberSearch As System.Windows.Forms.RadioButton
    Friend WithEvents txtCashOnTenderSearch As System.Windows.Forms.TextBox
    Friend WithEvents lblCashOnTenderSerch As System.Windows.Forms.Label
    Friend WithEvents flxCashOnTender As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents optByItem As System.Windows.Forms.RadioButton
    Friend WithEvents optByCategory As System.Windows.Forms.RadioButton
    Friend WithEvents flxPriceListByItem As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents gbItemSelection As System.Windows.Forms.GroupBox
    Friend WithEvents optAllItems As System.Windows.Forms.RadioButton
    Friend WithEvents optSpecificItems As System.Windows.Forms.RadioButton
    Friend WithEvents gbItemCost As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboPriceLevelType As System.Windows.Forms.ComboBox
End Class
End Namespace
