Namespace NorreLio.PalladiumEnterprise
Partial Class frmCustomer
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtCustomerName As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents gbxPayTerms As System.Windows.Forms.GroupBox
    Friend WithEvents cboTerms As System.Windows.Forms.ComboBox
    Friend WithEvents gbxDepartments As System.Windows.Forms.GroupBox
    Friend WithEvents cboDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents gbxCurrency As System.Windows.Forms.GroupBox
    Friend WithEvents cboCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents cboCurrencyCodes As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents nudAPR As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblTotalF As Label
    Friend WithEvents lblForeign As Label
    Friend WithEvents nudHistoryAmountF As NumericUpDown
    Friend WithEvents ColumnHeader15 As ColumnHeader
    Friend WithEvents tpgTargets As TabPage
    Friend WithEvents pnlBudgetInner As Panel
    Friend WithEvents nudBudget5 As NumericUpDown
    Friend WithEvents lblBudget12 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents lblBudget11 As Label
    Friend WithEvents nudTotalBudget As NumericUpDown
    Friend WithEvents lblBudget10 As Label
    Friend WithEvents lblBudget1 As Label
    Friend WithEvents lblBudget9 As Label
    Friend WithEvents cmdAllocate As Button
    Friend WithEvents lblBudget8 As Label
    Friend WithEvents nudBudget1 As NumericUpDown
    Friend WithEvents lblBudget7 As Label
    Friend WithEvents nudBudget2 As NumericUpDown
    Friend WithEvents lblBudget6 As Label
    Friend WithEvents nudBudget3 As NumericUpDown
    Friend WithEvents lblBudget5 As Label
    Friend WithEvents nudBudget4 As NumericUpDown
    Friend WithEvents lblBudget4 As Label
    Friend WithEvents nudBudget9 As NumericUpDown
    Friend WithEvents lblBudget3 As Label
    Friend WithEvents nudBudget10 As NumericUpDown
    Friend WithEvents lblBudget2 As Label
    Friend WithEvents nudBudget11 As NumericUpDown
    Friend WithEvents nudBudget6 As NumericUpDown
    Friend WithEvents nudBudget12 As NumericUpDown
    Friend WithEvents nudBudget7 As NumericUpDown
    Friend WithEvents nudBudget8 As NumericUpDown
    Friend WithEvents chkTargets As CheckBox
    Friend WithEvents txtField12 As TextBox
    Friend WithEvents txtField7 As TextBox
    Friend WithEvents lblField12 As Label
    Friend WithEvents lblField7 As Label
End Class
End Namespace
