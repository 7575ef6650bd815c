Namespace NorreLio.PalladiumEnterprise
Partial Class frmFormsSetup
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkTK As System.Windows.Forms.CheckBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents cboSH As System.Windows.Forms.ComboBox
    Friend WithEvents chkSHLBL As System.Windows.Forms.CheckBox
    Friend WithEvents cboTK As System.Windows.Forms.ComboBox
    Friend WithEvents cboSHLBL As System.Windows.Forms.ComboBox
    Friend WithEvents chkSH As System.Windows.Forms.CheckBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents chkMS As System.Windows.Forms.CheckBox
    Friend WithEvents cboMS As System.Windows.Forms.ComboBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents TabPagePTbL As System.Windows.Forms.TabPage
    Friend WithEvents fgPTbL As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtInvWO As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindInvWO As System.Windows.Forms.Button
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents chkInvWO As System.Windows.Forms.CheckBox
    Friend WithEvents cboInvWO As System.Windows.Forms.ComboBox
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents txtInvIntReq As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindInvIntReq As System.Windows.Forms.Button
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents txtHP As System.Windows.Forms.TextBox
    Friend WithEvents lblHP As System.Windows.Forms.Label
    Friend WithEvents cmdFindHP As System.Windows.Forms.Button
    Friend WithEvents chkHP As System.Windows.Forms.CheckBox
    Friend WithEvents cboHP As System.Windows.Forms.ComboBox
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents txtInvIssReq As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindInvIssReq As System.Windows.Forms.Button
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents chkInvIssReq As System.Windows.Forms.CheckBox
    Friend WithEvents cboInvIssReq As System.Windows.Forms.ComboBox
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents chkInvIntReq As System.Windows.Forms.CheckBox
    Friend WithEvents cboInvIntReq As System.Windows.Forms.ComboBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents txtOSOS As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindOSOS As System.Windows.Forms.Button
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents tpgOSOS As System.Windows.Forms.TabPage
    Friend WithEvents txtRecMessageOSOS As System.Windows.Forms.TextBox
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents chkSTORD As System.Windows.Forms.CheckBox
    Friend WithEvents cboSTORD As System.Windows.Forms.ComboBox
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents txtHPCS As System.Windows.Forms.TextBox
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents cmdFindHPCS As System.Windows.Forms.Button
    Friend WithEvents chkHPCS As System.Windows.Forms.CheckBox
    Friend WithEvents cboHPCS As System.Windows.Forms.ComboBox
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents TabPage24 As System.Windows.Forms.TabPage
    Friend WithEvents pnlLabelDocsMsg As System.Windows.Forms.Panel
    Friend WithEvents lblLabelDocs As System.Windows.Forms.Label
    Friend WithEvents pnlLabelDocs As System.Windows.Forms.Panel
    Friend WithEvents pnlLabelDoc As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkLabelDocPrinterDefault As System.Windows.Forms.CheckBox
    Friend WithEvents cboLabelDocName As System.Windows.Forms.ComboBox
    Friend WithEvents Label102 As System.Windows.Forms.Label
End Class
End Namespace
