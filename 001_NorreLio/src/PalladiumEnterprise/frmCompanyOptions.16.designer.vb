Namespace NorreLio.PalladiumEnterprise
Partial Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtDelRoute6 As TextBox
    Friend WithEvents txtDelRoute1 As TextBox
    Friend WithEvents Label202 As Label
    Friend WithEvents Label203 As Label
    Friend WithEvents txtDelRoute5 As TextBox
    Friend WithEvents Label204 As Label
    Friend WithEvents Label205 As Label
    Friend WithEvents txtDelRoute2 As TextBox
    Friend WithEvents txtDelRoute4 As TextBox
    Friend WithEvents Label206 As Label
    Friend WithEvents Label207 As Label
    Friend WithEvents txtDelRoute3 As TextBox
    Friend WithEvents GroupBox35 As GroupBox
    Friend WithEvents txtDelDriver6 As TextBox
    Friend WithEvents txtDelDriver1 As TextBox
    Friend WithEvents Label208 As Label
    Friend WithEvents Label209 As Label
    Friend WithEvents txtDelDriver5 As TextBox
    Friend WithEvents Label210 As Label
    Friend WithEvents Label211 As Label
    Friend WithEvents txtDelDriver2 As TextBox
    Friend WithEvents txtDelDriver4 As TextBox
    Friend WithEvents Label212 As Label
    Friend WithEvents Label213 As Label
    Friend WithEvents txtDelDriver3 As TextBox
    Friend WithEvents GroupBox34 As GroupBox
    Friend WithEvents txtDelVehicle6 As TextBox
    Friend WithEvents txtDelVehicle1 As TextBox
    Friend WithEvents Label196 As Label
    Friend WithEvents Label197 As Label
    Friend WithEvents txtDelVehicle5 As TextBox
    Friend WithEvents Label198 As Label
    Friend WithEvents Label199 As Label
    Friend WithEvents txtDelVehicle2 As TextBox
    Friend WithEvents txtDelVehicle4 As TextBox
    Friend WithEvents Label200 As Label
    Friend WithEvents Label201 As Label
    Friend WithEvents txtDelVehicle3 As TextBox
    Friend WithEvents gbxPOS6 As GroupBox
    Friend WithEvents optPOSRefEnable As RadioButton
    Friend WithEvents optPOSRefDisable As RadioButton
    Friend WithEvents optPOSRefMandatory As RadioButton
    Friend WithEvents chkGL3 As CheckBox
    Friend WithEvents chkGL2 As CheckBox
    Friend WithEvents chkGL1 As CheckBox
    Friend WithEvents chkInv6 As CheckBox
    Friend WithEvents chkInv5 As CheckBox
    Friend WithEvents chkInv4 As CheckBox
    Friend WithEvents chkInv3 As CheckBox
    Friend WithEvents chkInv2 As CheckBox
    Friend WithEvents chkInv1 As CheckBox
    Friend WithEvents chkGL6 As CheckBox
    Friend WithEvents chkGL5 As CheckBox
    Friend WithEvents chkGL4 As CheckBox
    Friend WithEvents chkProj12 As CheckBox
    Friend WithEvents chkProj11 As CheckBox
    Friend WithEvents chkProj10 As CheckBox
    Friend WithEvents chkProj9 As CheckBox
    Friend WithEvents chkProj8 As CheckBox
    Friend WithEvents chkProj7 As CheckBox
    Friend WithEvents chkProj6 As CheckBox
    Friend WithEvents chkProj5 As CheckBox
End Class
End Namespace
