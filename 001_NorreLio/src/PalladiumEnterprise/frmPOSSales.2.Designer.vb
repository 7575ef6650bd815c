Namespace NorreLio.PalladiumEnterprise
Partial Class frmPOSSales
    Inherits System.Windows.Forms.Form

    Friend WithEvents flxSales As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdDiscount As System.Windows.Forms.Button
    Friend WithEvents cmdRecord As System.Windows.Forms.Button
    Friend WithEvents cmdVoid As System.Windows.Forms.Button
    Friend WithEvents cmdLock As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveItem As System.Windows.Forms.Button
    Friend WithEvents cmdQty As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCashier As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslDrawer As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslDate As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel7 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslDocNumber As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmdReturns As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblChange As System.Windows.Forms.Label
    Friend WithEvents lblReturn As System.Windows.Forms.Label
    Friend WithEvents cmdCloseDay As System.Windows.Forms.Button
    Friend WithEvents lblCreditInfo As System.Windows.Forms.Label
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cboSalesPerson As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPOSReference As System.Windows.Forms.TextBox
    Friend WithEvents lblPOSRef As System.Windows.Forms.Label
    Friend WithEvents chkQuote As System.Windows.Forms.CheckBox
    Friend WithEvents chkOrder As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvoice As System.Windows.Forms.CheckBox
    Friend WithEvents btnConvertQuote As System.Windows.Forms.Button
    Friend WithEvents btnConvertOrder As System.Windows.Forms.Button
    Friend WithEvents lblShortcuts As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmdPriceCheck As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents TouchKeyboard1 As DevComponents.DotNetBar.Keyboard.TouchKeyboard
    Friend WithEvents kbNumPad As DevComponents.DotNetBar.Keyboard.KeyboardControl
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btnAccountPayment As System.Windows.Forms.Button
    Friend WithEvents lblCNReason As System.Windows.Forms.Label
    Friend WithEvents cboCNReason As System.Windows.Forms.ComboBox
    Friend WithEvents txtVATNo As System.Windows.Forms.TextBox
    Friend WithEvents lblVATNo As System.Windows.Forms.Label
    Friend WithEvents cmdProcessReturn As System.Windows.Forms.Button
    Friend WithEvents lblInputDescription As System.Windows.Forms.Label
End Class
End Namespace
