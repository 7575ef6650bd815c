Namespace NorreLio.PalladiumEnterprise
Partial Class frmFormsSetup
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtInvTRF As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindInvTRF As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtInvADJ As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindInvADJ As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents chkInvTRF As System.Windows.Forms.CheckBox
    Friend WithEvents cboInvTRF As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents chkInvADJ As System.Windows.Forms.CheckBox
    Friend WithEvents cboInvADJ As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents pnlRecDocs As System.Windows.Forms.Panel
    Friend WithEvents flxInvDoc As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlInvDoc As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkInvDocPrinterDefault As System.Windows.Forms.CheckBox
    Friend WithEvents cboInvDocName As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblInvDocPrinter As System.Windows.Forms.Label
    Friend WithEvents cboInvDocPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents txtInvDocForm As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindInvDoc As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cboInvDocType As System.Windows.Forms.ComboBox
    Friend WithEvents txtInvDocName As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents tsInvDoc As System.Windows.Forms.ToolStrip
    Friend WithEvents btnInvDocNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnInvDocEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnInvDocDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnInvDocSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnInvDocCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlSalesOrderDocs As System.Windows.Forms.Panel
    Friend WithEvents flxSODoc As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlSODoc As System.Windows.Forms.Panel
    Friend WithEvents gbxSODoc As System.Windows.Forms.GroupBox
    Friend WithEvents cboSODocName As System.Windows.Forms.ComboBox
    Friend WithEvents chkSODocPrinterDefault As System.Windows.Forms.CheckBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents lblSODocPrinter As System.Windows.Forms.Label
    Friend WithEvents cboSODocPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents txtSODocForm As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindSODoc As System.Windows.Forms.Button
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents cboSODocType As System.Windows.Forms.ComboBox
    Friend WithEvents txtSODocName As System.Windows.Forms.TextBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents tsSODoc As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSODocNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSODocEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnSODocDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSODocSave As System.Windows.Forms.ToolStripButton
End Class
End Namespace
