Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvItem
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboDefaultLoc As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents lblDefLocReq As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboSubCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents hostImage As System.Windows.Forms.Integration.ElementHost
    Friend WithEvents txtPOSDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents cboSubCategoryGroup As System.Windows.Forms.ComboBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents cmdAddSegmentCodes As System.Windows.Forms.Button
    Friend WithEvents cmdSegmentItmNoBuild As System.Windows.Forms.Button
    Friend WithEvents chkPrintComp As System.Windows.Forms.CheckBox
    Friend WithEvents cmdDescriptionBuilder As System.Windows.Forms.Button
    Friend WithEvents pnlPurchaseBudget As System.Windows.Forms.Panel
    Friend WithEvents nudPurchaseBudget5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPurchaseBudget12 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents lblPurchaseBudget11 As System.Windows.Forms.Label
    Friend WithEvents nudTotalPurchaseBudget As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPurchaseBudget10 As System.Windows.Forms.Label
    Friend WithEvents lblPurchaseBudget1 As System.Windows.Forms.Label
    Friend WithEvents lblPurchaseBudget9 As System.Windows.Forms.Label
    Friend WithEvents cmdAllocatePurchase As System.Windows.Forms.Button
    Friend WithEvents lblPurchaseBudget8 As System.Windows.Forms.Label
    Friend WithEvents nudPurchaseBudget1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPurchaseBudget7 As System.Windows.Forms.Label
    Friend WithEvents nudPurchaseBudget2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPurchaseBudget6 As System.Windows.Forms.Label
    Friend WithEvents nudPurchaseBudget3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPurchaseBudget5 As System.Windows.Forms.Label
    Friend WithEvents nudPurchaseBudget4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPurchaseBudget4 As System.Windows.Forms.Label
    Friend WithEvents nudPurchaseBudget9 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPurchaseBudget3 As System.Windows.Forms.Label
    Friend WithEvents nudPurchaseBudget10 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPurchaseBudget2 As System.Windows.Forms.Label
    Friend WithEvents nudPurchaseBudget11 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPurchaseBudget6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPurchaseBudget12 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPurchaseBudget7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPurchaseBudget8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkPurchaseBudget As System.Windows.Forms.CheckBox
    Friend WithEvents chkSumComp As System.Windows.Forms.CheckBox
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkOverridingTax As System.Windows.Forms.CheckBox
    Friend WithEvents txtMinTaxAmount As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblRRP As System.Windows.Forms.Label
End Class
End Namespace
