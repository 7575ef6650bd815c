Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvNumConvention
    Inherits System.Windows.Forms.Form

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents gbSegments As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox37 As System.Windows.Forms.GroupBox
    Friend WithEvents optTypeService As System.Windows.Forms.RadioButton
    Friend WithEvents optTypeItem As System.Windows.Forms.RadioButton
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents chkDefault As System.Windows.Forms.CheckBox
    Friend WithEvents optTypeBoth As System.Windows.Forms.RadioButton
    Friend WithEvents pnlSegments As System.Windows.Forms.Panel
    Friend WithEvents txtSeg4Name As System.Windows.Forms.TextBox
    Friend WithEvents txtSeg3Name As System.Windows.Forms.TextBox
    Friend WithEvents txtSeg2Name As System.Windows.Forms.TextBox
    Friend WithEvents Label226 As System.Windows.Forms.Label
    Friend WithEvents Label225 As System.Windows.Forms.Label
    Friend WithEvents Label224 As System.Windows.Forms.Label
    Friend WithEvents txtInvNumConv As System.Windows.Forms.TextBox
    Friend WithEvents lblItemNumBuildCnt As System.Windows.Forms.Label
    Friend WithEvents chkAllowHyphens As System.Windows.Forms.CheckBox
    Friend WithEvents Label214 As System.Windows.Forms.Label
    Friend WithEvents chkSeg4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSeg3 As System.Windows.Forms.CheckBox
    Friend WithEvents cboSeg4Attribute As System.Windows.Forms.ComboBox
    Friend WithEvents Label221 As System.Windows.Forms.Label
    Friend WithEvents nudSeg4Places As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label222 As System.Windows.Forms.Label
    Friend WithEvents cboSeg3Attribute As System.Windows.Forms.ComboBox
    Friend WithEvents Label219 As System.Windows.Forms.Label
    Friend WithEvents nudSeg3Places As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label220 As System.Windows.Forms.Label
    Friend WithEvents chkSeg2 As System.Windows.Forms.CheckBox
    Friend WithEvents cboSeg2Attribute As System.Windows.Forms.ComboBox
    Friend WithEvents Label217 As System.Windows.Forms.Label
    Friend WithEvents nudSeg2Places As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label218 As System.Windows.Forms.Label
    Friend WithEvents optTypeBuyout As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optTypeLookup As System.Windows.Forms.RadioButton
    Friend WithEvents optTypeFree As System.Windows.Forms.RadioButton
    Friend WithEvents btnSegment4 As System.Windows.Forms.Button
    Friend WithEvents pnlGrp As System.Windows.Forms.Panel
    Friend WithEvents gbSegment4 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlSegments4 As System.Windows.Forms.Panel
    Friend WithEvents optTypeSystemSeg4 As System.Windows.Forms.RadioButton
    Friend WithEvents optTypeManualSeg4 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudSeg4StartAt As System.Windows.Forms.NumericUpDown
    Friend WithEvents gbSegment3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSegment3 As System.Windows.Forms.Button
    Friend WithEvents pnlSegments3 As System.Windows.Forms.Panel
End Class
End Namespace
