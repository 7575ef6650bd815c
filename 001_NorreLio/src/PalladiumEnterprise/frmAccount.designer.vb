Namespace NorreLio.PalladiumEnterprise
Partial Class frmAccount
    Inherits System.Windows.Forms.Form

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblOpenBalance As System.Windows.Forms.Label
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optSubTotal As System.Windows.Forms.RadioButton
    Friend WithEvents optSubAcct As System.Windows.Forms.RadioButton
    Friend WithEvents optFull As System.Windows.Forms.RadioButton
    Friend WithEvents optGroupHead As System.Windows.Forms.RadioButton
    Friend WithEvents optGroupTotal As System.Windows.Forms.RadioButton
    Friend WithEvents lblAccountClass As System.Windows.Forms.Label
    Friend WithEvents cboClassAsset As System.Windows.Forms.ComboBox
    Friend WithEvents cboClassLiab As System.Windows.Forms.ComboBox
    Friend WithEvents cboClassEquit As System.Windows.Forms.ComboBox
    Friend WithEvents cboClassRev As System.Windows.Forms.ComboBox
    Friend WithEvents cboClassExp As System.Windows.Forms.ComboBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpgAccount As System.Windows.Forms.TabPage
    Friend WithEvents tpgReconciliation As System.Windows.Forms.TabPage
    Friend WithEvents pnlRecon As System.Windows.Forms.Panel
    Friend WithEvents chkRecon As System.Windows.Forms.CheckBox
    Friend WithEvents nudOpenBalanceHome As System.Windows.Forms.NumericUpDown
    Friend WithEvents pnlReconDisable As System.Windows.Forms.Panel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents pnlReconInner As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmdFind2 As System.Windows.Forms.Button
    Friend WithEvents txtDesc2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAcct2 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmdFind1 As System.Windows.Forms.Button
    Friend WithEvents txtDesc1 As System.Windows.Forms.TextBox
    Friend WithEvents txtAcct1 As System.Windows.Forms.TextBox
    Friend WithEvents tpgOptionalFields As System.Windows.Forms.TabPage
    Friend WithEvents txtField6 As System.Windows.Forms.TextBox
    Friend WithEvents txtField1 As System.Windows.Forms.TextBox
    Friend WithEvents lblField6 As System.Windows.Forms.Label
    Friend WithEvents lblField1 As System.Windows.Forms.Label
    Friend WithEvents txtField5 As System.Windows.Forms.TextBox
    Friend WithEvents lblField2 As System.Windows.Forms.Label
    Friend WithEvents lblField5 As System.Windows.Forms.Label
    Friend WithEvents txtField2 As System.Windows.Forms.TextBox
    Friend WithEvents txtField4 As System.Windows.Forms.TextBox
    Friend WithEvents lblField3 As System.Windows.Forms.Label
    Friend WithEvents lblField4 As System.Windows.Forms.Label
    Friend WithEvents txtField3 As System.Windows.Forms.TextBox
    Friend WithEvents pnlOptFieldsDisable As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdAddAnother As System.Windows.Forms.Button
    Friend WithEvents tpgHistorical As System.Windows.Forms.TabPage
    Friend WithEvents lvwHistory As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader

End Class
End Namespace
