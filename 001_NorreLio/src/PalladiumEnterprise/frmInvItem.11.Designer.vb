Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvItem
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtField6 As System.Windows.Forms.TextBox
    Friend WithEvents txtField1 As System.Windows.Forms.TextBox
    Friend WithEvents lblField6 As System.Windows.Forms.Label
    Friend WithEvents lblField1 As System.Windows.Forms.Label
    Friend WithEvents txtField5 As System.Windows.Forms.TextBox
    Friend WithEvents lblField2 As System.Windows.Forms.Label
    Friend WithEvents lblField5 As System.Windows.Forms.Label
    Friend WithEvents txtField2 As System.Windows.Forms.TextBox
    Friend WithEvents txtField4 As System.Windows.Forms.TextBox
    Friend WithEvents lblField3 As System.Windows.Forms.Label
    Friend WithEvents lblField4 As System.Windows.Forms.Label
    Friend WithEvents txtField3 As System.Windows.Forms.TextBox
    Friend WithEvents cmdAddAnother As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtBarCode As System.Windows.Forms.TextBox
    Friend WithEvents tpgPricing As System.Windows.Forms.TabPage
    Friend WithEvents flxPricing As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpgReorder As System.Windows.Forms.TabPage
    Friend WithEvents lblReorderNotAvail As System.Windows.Forms.Label
    Friend WithEvents tpgHistory As System.Windows.Forms.TabPage
    Friend WithEvents lblHistoryNotAvail As System.Windows.Forms.Label
    Friend WithEvents flxInvHist As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdCategory As System.Windows.Forms.Button
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents tpgTrends As System.Windows.Forms.TabPage
    Friend WithEvents C1Chart1 As C1.Win.C1Chart.C1Chart
    Friend WithEvents tpgVendors As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblVend As System.Windows.Forms.Label
    Friend WithEvents tpgTargets As System.Windows.Forms.TabPage
    Friend WithEvents pnlBudgetInner As System.Windows.Forms.Panel
    Friend WithEvents nudBudget5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudget12 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lblBudget11 As System.Windows.Forms.Label
    Friend WithEvents nudTotalBudget As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudget10 As System.Windows.Forms.Label
    Friend WithEvents lblBudget1 As System.Windows.Forms.Label
    Friend WithEvents lblBudget9 As System.Windows.Forms.Label
    Friend WithEvents cmdAllocate As System.Windows.Forms.Button
    Friend WithEvents lblBudget8 As System.Windows.Forms.Label
    Friend WithEvents nudBudget1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudget7 As System.Windows.Forms.Label
    Friend WithEvents nudBudget2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudget6 As System.Windows.Forms.Label
    Friend WithEvents nudBudget3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudget5 As System.Windows.Forms.Label
    Friend WithEvents nudBudget4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudget4 As System.Windows.Forms.Label
    Friend WithEvents nudBudget9 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudget3 As System.Windows.Forms.Label
    Friend WithEvents nudBudget10 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudget2 As System.Windows.Forms.Label
    Friend WithEvents nudBudget11 As System.Windows.Forms.NumericUpDown
End Class
End Namespace
