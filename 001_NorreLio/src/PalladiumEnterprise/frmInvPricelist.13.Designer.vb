Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvPricelist
    Inherits System.Windows.Forms.Form

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtItem As System.Windows.Forms.TextBox
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Tabbuyoutmarkup As System.Windows.Forms.TabControl
    Friend WithEvents tpgSetMarkup As System.Windows.Forms.TabPage
    Friend WithEvents tpgCalculateSP As System.Windows.Forms.TabPage
    Friend WithEvents optList As System.Windows.Forms.RadioButton
    Friend WithEvents optMarkup As System.Windows.Forms.RadioButton
    Friend WithEvents pnlCalculateSP As System.Windows.Forms.Panel
    Friend WithEvents gbPricelistType As System.Windows.Forms.GroupBox
    Friend WithEvents chkOnlySellingPriceIncrease As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowZeroSellingPrice As System.Windows.Forms.CheckBox
    Friend WithEvents chkUpdateSellingPrice As System.Windows.Forms.CheckBox
    Friend WithEvents gbRoundPrices As System.Windows.Forms.GroupBox
    Friend WithEvents optZeroOnePL As System.Windows.Forms.RadioButton
    Friend WithEvents optOnePL As System.Windows.Forms.RadioButton
    Friend WithEvents optFivePL As System.Windows.Forms.RadioButton
    Friend WithEvents optWholePL As System.Windows.Forms.RadioButton
    Friend WithEvents optSearchDescription As System.Windows.Forms.RadioButton
    Friend WithEvents optSearchNumber As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents flxPricing As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents flxPricelistCategory As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkCalcOnlySellingPriceIncrease As Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As Windows.Forms.GroupBox
    Friend WithEvents optCalcMarkupCost As Windows.Forms.RadioButton
    Friend WithEvents optCalcSellingPrice As Windows.Forms.RadioButton
    Friend WithEvents optZeroOne As Windows.Forms.RadioButton
    Friend WithEvents nudPercent As Windows.Forms.NumericUpDown
    Friend WithEvents cboDirection As Windows.Forms.ComboBox
    Friend WithEvents cmdCalc As Windows.Forms.Button
    Friend WithEvents optOne As Windows.Forms.RadioButton
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents optFive As Windows.Forms.RadioButton
    Friend WithEvents Label4 As Windows.Forms.Label
    Friend WithEvents optWhole As Windows.Forms.RadioButton
    Friend WithEvents Label5 As Windows.Forms.Label
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents cboCategory As Windows.Forms.ComboBox
    Friend WithEvents Label6 As Windows.Forms.Label
    Friend WithEvents flxPricingCopy As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents optFifty As Windows.Forms.RadioButton
    Friend WithEvents optFiftyPL As Windows.Forms.RadioButton
    Friend WithEvents Panel1 As Windows.Forms.Panel
    Friend WithEvents tsDetails As Windows.Forms.ToolStrip
    Friend WithEvents btnNew As Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDelete As Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As Windows.Forms.ToolStripButton
End Class
End Namespace
