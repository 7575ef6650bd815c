Namespace NorreLio.PalladiumEnterprise
Partial Class frmPurchases
    Inherits System.Windows.Forms.Form
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdjust As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblVend As System.Windows.Forms.Label
    Friend WithEvents lblReqDate As System.Windows.Forms.Label
    Friend WithEvents dtpReqDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDocNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtVendInvNo As System.Windows.Forms.TextBox
    Friend WithEvents lblRef As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtShipTo As System.Windows.Forms.TextBox
    Friend WithEvents cboDelLocations As System.Windows.Forms.ComboBox
    Friend WithEvents lblShipTo As System.Windows.Forms.Label
    Friend WithEvents txtVendorInfo As System.Windows.Forms.TextBox
    Friend WithEvents toolPayment As System.Windows.Forms.ToolStrip
    Friend WithEvents lblPayment As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboPayment As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents cmdPaymentAcct As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtAcctNumber As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtAcctDesc As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtSource As System.Windows.Forms.TextBox
    Friend WithEvents lblSource As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileConvert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSubmit As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFilePrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilePreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileEmail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditAdjust As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavigate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavPrevious As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPurchases As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPurchaseDiscount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPurchasesCenters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
End Class
End Namespace
