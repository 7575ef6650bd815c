Namespace NorreLio.PalladiumEnterprise
Partial Class frmCustomer
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtCustNumber As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox10 As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents lblPost As Label
    Friend WithEvents lblProv As Label
    Friend WithEvents lblCity As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents chkCreditHold As CheckBox
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdOk As Button
    Friend WithEvents chkInactive As CheckBox
    Friend WithEvents gbxCreditControl As GroupBox
    Friend WithEvents nudCreditLimit As NumericUpDown
    Friend WithEvents Label12 As Label
    Friend WithEvents chkUseCredControl As CheckBox
    Friend WithEvents lblCoReg As Label
    Friend WithEvents TextBox11 As TextBox
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents tpgInfo As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents cmdRemove As Button
    Friend WithEvents cmdAdd As Button
    Friend WithEvents Label18 As Label
    Friend WithEvents lstExempt As ListBox
    Friend WithEvents cboTaxCodeHidden As ComboBox
    Friend WithEvents cboTaxCode As ComboBox
    Friend WithEvents Label17 As Label
    Friend WithEvents txtContact As TextBox
    Friend WithEvents lblContact As Label
    Friend WithEvents txtField6 As TextBox
    Friend WithEvents txtField1 As TextBox
    Friend WithEvents lblField6 As Label
    Friend WithEvents lblField1 As Label
    Friend WithEvents txtField5 As TextBox
    Friend WithEvents lblField2 As Label
    Friend WithEvents lblField5 As Label
    Friend WithEvents txtField2 As TextBox
    Friend WithEvents txtField4 As TextBox
    Friend WithEvents lblField3 As Label
    Friend WithEvents lblField4 As Label
    Friend WithEvents txtField3 As TextBox
    Friend WithEvents lblCustSince As Label
    Friend WithEvents dtpSince As DateTimePicker
End Class
End Namespace
