Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvSerialNumberType
    Inherits System.Windows.Forms.Form

    Friend WithEvents optAuthPIBlock As System.Windows.Forms.RadioButton
    Friend WithEvents optAuthPIWarn As System.Windows.Forms.RadioButton
    Friend WithEvents optAuthPIAllow As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents optAuthGRVBlock As System.Windows.Forms.RadioButton
    Friend WithEvents optAuthGRVWarn As System.Windows.Forms.RadioButton
    Friend WithEvents optAuthGRVAllow As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents gbBCMatched As System.Windows.Forms.GroupBox
    Friend WithEvents pnlBCBreakdown As System.Windows.Forms.Panel
    Friend WithEvents lblBCFlagChars As System.Windows.Forms.Label
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents txtBCFlag As System.Windows.Forms.TextBox
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents pnlBCEnable As System.Windows.Forms.Panel
    Friend WithEvents chkBCEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents chkBCEnable5 As System.Windows.Forms.CheckBox
    Friend WithEvents gbBCEnabled5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents nudBCEndPos5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents nudBCStartPos5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cboBCSelection5 As System.Windows.Forms.ComboBox
    Friend WithEvents chkBCEnable4 As System.Windows.Forms.CheckBox
    Friend WithEvents gbBCEnabled4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents nudBCEndPos4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents nudBCStartPos4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents cboBCSelection4 As System.Windows.Forms.ComboBox
    Friend WithEvents chkBCEnable3 As System.Windows.Forms.CheckBox
    Friend WithEvents gbBCEnabled3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents nudBCEndPos3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents nudBCStartPos3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cboBCSelection3 As System.Windows.Forms.ComboBox
    Friend WithEvents chkBCEnable2 As System.Windows.Forms.CheckBox
    Friend WithEvents gbBCEnabled2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents nudBCEndPos2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents nudBCStartPos2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboBCSelection2 As System.Windows.Forms.ComboBox
    Friend WithEvents chkBCEnable1 As System.Windows.Forms.CheckBox
    Friend WithEvents gbBCEnabled1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents nudBCEndPos1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents nudBCStartPos1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label20 As System.Windows.Forms.Label
End Class
End Namespace
