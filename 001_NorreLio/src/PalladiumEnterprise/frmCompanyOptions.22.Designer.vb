Namespace NorreLio.PalladiumEnterprise
Partial Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkFA7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFA6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFA5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFA4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFA3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFA2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFA1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtFA12 As System.Windows.Forms.TextBox
    Friend WithEvents txtFA7 As System.Windows.Forms.TextBox
    Friend WithEvents Label134 As System.Windows.Forms.Label
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents txtFA11 As System.Windows.Forms.TextBox
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents Label138 As System.Windows.Forms.Label
    Friend WithEvents txtFA8 As System.Windows.Forms.TextBox
    Friend WithEvents txtFA10 As System.Windows.Forms.TextBox
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents Label140 As System.Windows.Forms.Label
    Friend WithEvents txtFA9 As System.Windows.Forms.TextBox
    Friend WithEvents txtFA6 As System.Windows.Forms.TextBox
    Friend WithEvents txtFA1 As System.Windows.Forms.TextBox
    Friend WithEvents Label141 As System.Windows.Forms.Label
    Friend WithEvents Label142 As System.Windows.Forms.Label
    Friend WithEvents txtFA5 As System.Windows.Forms.TextBox
    Friend WithEvents Label143 As System.Windows.Forms.Label
    Friend WithEvents Label145 As System.Windows.Forms.Label
    Friend WithEvents txtFA2 As System.Windows.Forms.TextBox
    Friend WithEvents txtFA4 As System.Windows.Forms.TextBox
    Friend WithEvents Label147 As System.Windows.Forms.Label
    Friend WithEvents Label148 As System.Windows.Forms.Label
    Friend WithEvents txtFA3 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox65 As System.Windows.Forms.GroupBox
    Friend WithEvents optARCompoundedInt As System.Windows.Forms.RadioButton
    Friend WithEvents optARStandardInt As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox66 As System.Windows.Forms.GroupBox
    Friend WithEvents gbxGPLocation As System.Windows.Forms.GroupBox
    Friend WithEvents optGPMoveAvgCost As System.Windows.Forms.RadioButton
    Friend WithEvents optGPStanCost As System.Windows.Forms.RadioButton
    Friend WithEvents optGPHighest As System.Windows.Forms.RadioButton
    Friend WithEvents optGPLPP As System.Windows.Forms.RadioButton
    Friend WithEvents optGPLocation As System.Windows.Forms.RadioButton
    Friend WithEvents optGPCompany As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox69 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAROverueOrdersConvertSQ As System.Windows.Forms.CheckBox
    Friend WithEvents optAROverdueOrdersBlock As System.Windows.Forms.RadioButton
    Friend WithEvents optAROverdueOrdersWarn As System.Windows.Forms.RadioButton
    Friend WithEvents optAROverdueOrdersAllow As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox67 As System.Windows.Forms.GroupBox
    Friend WithEvents optAROverdueInvoicesBlock As System.Windows.Forms.RadioButton
    Friend WithEvents optAROverdueInvoicesWarn As System.Windows.Forms.RadioButton
    Friend WithEvents optAROverdueInvoicesAllow As System.Windows.Forms.RadioButton
    Friend WithEvents nudCreditBlockSO As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label155 As System.Windows.Forms.Label
    Friend WithEvents nudCreditBlockSI As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label154 As System.Windows.Forms.Label
    Friend WithEvents chkWHAutoAssignPT As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
End Namespace
