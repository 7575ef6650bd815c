Namespace NorreLio.PalladiumEnterprise
Partial Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtDocRec8 As System.Windows.Forms.TextBox
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents txtDocRec7 As System.Windows.Forms.TextBox
    Friend WithEvents txtDocRec10 As System.Windows.Forms.TextBox
    Friend WithEvents txtDocRec1 As System.Windows.Forms.TextBox
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents txtDocRec9 As System.Windows.Forms.TextBox
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents txtDocRec2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDocRec6 As System.Windows.Forms.TextBox
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents txtDocRec5 As System.Windows.Forms.TextBox
    Friend WithEvents txtDocPay12 As System.Windows.Forms.TextBox
    Friend WithEvents txtDocPay3 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDocPay11 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtDocPay4 As System.Windows.Forms.TextBox
    Friend WithEvents txtDocPay8 As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents txtDocPay7 As System.Windows.Forms.TextBox
    Friend WithEvents cmdClearReceivables As System.Windows.Forms.Button
    Friend WithEvents cmdClearPayables As System.Windows.Forms.Button
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents nudQuoteSys As System.Windows.Forms.NumericUpDown
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents lvwDenominations As System.Windows.Forms.ListView
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents txtDenom As System.Windows.Forms.TextBox
    Friend WithEvents nudDenom As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdDenomDelete As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdDenomAdd As System.Windows.Forms.Button
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents tpgOptionalA As System.Windows.Forms.TabPage
    Friend WithEvents tpgOptional2A As System.Windows.Forms.TabPage
    Friend WithEvents txtPay12 As System.Windows.Forms.TextBox
    Friend WithEvents txtPay7 As System.Windows.Forms.TextBox
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents txtPay11 As System.Windows.Forms.TextBox
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents txtPay8 As System.Windows.Forms.TextBox
    Friend WithEvents txtPay10 As System.Windows.Forms.TextBox
    Friend WithEvents Label124 As System.Windows.Forms.Label
    Friend WithEvents Label125 As System.Windows.Forms.Label

End Class
End Namespace
