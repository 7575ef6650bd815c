Namespace NorreLio.PalladiumEnterprise
Partial Class frmFormsSetup
    Inherits System.Windows.Forms.Form

    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPO As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindPO As System.Windows.Forms.Button
    Friend WithEvents ofdLocations As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtPI As System.Windows.Forms.TextBox
    Friend WithEvents txtRC As System.Windows.Forms.TextBox
    Friend WithEvents txtDN As System.Windows.Forms.TextBox
    Friend WithEvents txtST As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtRM As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindRM As System.Windows.Forms.Button
    Friend WithEvents cmdFindRC As System.Windows.Forms.Button
    Friend WithEvents cmdFindST As System.Windows.Forms.Button
    Friend WithEvents cmdFindDN As System.Windows.Forms.Button
    Friend WithEvents cmdFindPI As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpgReceivables As System.Windows.Forms.TabPage
    Friend WithEvents tpgRecEmail As System.Windows.Forms.TabPage
    Friend WithEvents tpgPayables As System.Windows.Forms.TabPage
    Friend WithEvents tpgPayEmail As System.Windows.Forms.TabPage
    Friend WithEvents txtRQ As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmdFindRQ As System.Windows.Forms.Button
    Friend WithEvents cmdClearLcl As System.Windows.Forms.Button
    Friend WithEvents cmdClearAllLcl As System.Windows.Forms.Button
    Friend WithEvents cmdClearAll As System.Windows.Forms.Button
    Friend WithEvents tpgPrintersREC As System.Windows.Forms.TabPage
    Friend WithEvents tpgPrintersPay As System.Windows.Forms.TabPage
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents chkST As System.Windows.Forms.CheckBox
    Friend WithEvents cboST As System.Windows.Forms.ComboBox
    Friend WithEvents chkDN As System.Windows.Forms.CheckBox
    Friend WithEvents cboDN As System.Windows.Forms.ComboBox
    Friend WithEvents chkPI As System.Windows.Forms.CheckBox
    Friend WithEvents cboPI As System.Windows.Forms.ComboBox
    Friend WithEvents chkPO As System.Windows.Forms.CheckBox
    Friend WithEvents cboPO As System.Windows.Forms.ComboBox
    Friend WithEvents chkRQ As System.Windows.Forms.CheckBox
    Friend WithEvents cboRQ As System.Windows.Forms.ComboBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents chkRC As System.Windows.Forms.CheckBox
    Friend WithEvents cboRC As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents chkRM As System.Windows.Forms.CheckBox
    Friend WithEvents cboRM As System.Windows.Forms.ComboBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtSTBBF As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindSTBBF As System.Windows.Forms.Button
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents chkSTBBF As System.Windows.Forms.CheckBox
End Class
End Namespace
