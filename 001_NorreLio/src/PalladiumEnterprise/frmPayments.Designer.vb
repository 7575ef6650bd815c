Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Class frmPayments
  Inherits System.Windows.Forms.Form

  Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
  Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnOpen As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents lblVend As System.Windows.Forms.Label
  Friend WithEvents cmdFind1 As System.Windows.Forms.Button
  Friend WithEvents txtDesc1 As System.Windows.Forms.TextBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Panel2 As System.Windows.Forms.Panel
  Friend WithEvents txtComment As System.Windows.Forms.TextBox
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents cboPaidBy As System.Windows.Forms.ComboBox
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents txtReference As System.Windows.Forms.TextBox
  Friend WithEvents Label7 As System.Windows.Forms.Label
  Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
  Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuFileNew As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents mnuFilePrint As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuFilePreview As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuFileEmail As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents mnuFileFormsSetup As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuNavigate As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuNavHome As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents bmnuPrintMain As System.Windows.Forms.ToolStripSplitButton
  Friend WithEvents bmnuPrint As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents bmnuPreview As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents bmnuEmail As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents Label9 As System.Windows.Forms.Label
  Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
End Namespace
