Namespace NorreLio.PalladiumEnterprise
Partial Class frmCustomer
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox39 As System.Windows.Forms.GroupBox
    Friend WithEvents optBackordersCancel As System.Windows.Forms.RadioButton
    Friend WithEvents optBackordersWarning As System.Windows.Forms.RadioButton
    Friend WithEvents optBackordersAllow As System.Windows.Forms.RadioButton
    Friend WithEvents btnRenumber As System.Windows.Forms.Button
    Friend WithEvents mtbCustNumber As System.Windows.Forms.MaskedTextBox
    Friend WithEvents chkWithHoldTax As System.Windows.Forms.CheckBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents gbxWithholdTax As System.Windows.Forms.GroupBox
    Friend WithEvents pnlWithholdTaxSetup As System.Windows.Forms.Panel
    Friend WithEvents cmdWTRemove As System.Windows.Forms.Button
    Friend WithEvents cmdWTAdd As System.Windows.Forms.Button
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents lstWTExempt As System.Windows.Forms.ListBox
    Friend WithEvents cboWTTaxCodeHidden As System.Windows.Forms.ComboBox
    Friend WithEvents cboWTTaxCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents pnlWithholdTax As System.Windows.Forms.Panel
    Friend WithEvents lblWTTaxReq As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents lblInvDocFormReq As System.Windows.Forms.Label
    Friend WithEvents cboInvDocForm As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents lblOrdDocFormReq As System.Windows.Forms.Label
    Friend WithEvents cboOrdDocForm As System.Windows.Forms.ComboBox
    Friend WithEvents cboMatrixType As System.Windows.Forms.ComboBox
    Friend WithEvents optMatrixType As System.Windows.Forms.RadioButton
    Friend WithEvents optFixed As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents tpgLinked As System.Windows.Forms.TabPage
    Friend WithEvents lvwChildren As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tsChildren As System.Windows.Forms.ToolStrip
    Friend WithEvents btnAddChild As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRemoveChild As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblNationalAccount As System.Windows.Forms.Label
    Friend WithEvents lblCoRegReq As System.Windows.Forms.Label
    Friend WithEvents lblPostReq As System.Windows.Forms.Label
    Friend WithEvents lblProvReq As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboContractPricing As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdProfitCenter As System.Windows.Forms.Button
    Friend WithEvents txtProfitCenter As System.Windows.Forms.TextBox
    Friend WithEvents gbxInvWorkflow As System.Windows.Forms.GroupBox
    Friend WithEvents chkInvWorkflowSO As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvWorkflowDA As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvWorkflowNew As System.Windows.Forms.CheckBox
    Friend WithEvents btnWebsite As System.Windows.Forms.Button
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtWebsite As System.Windows.Forms.TextBox
    Friend WithEvents cmdProvince As System.Windows.Forms.Button
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents txtRSTSync As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
End Class
End Namespace
