Namespace NorreLio.PalladiumEnterprise
Partial Class frmCashBookBatch
  Inherits System.Windows.Forms.Form

  Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
  Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuFileNew As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents mnuFileSave As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuFileRecall As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents mnuFileRecord As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuEditAdjust As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuNavigate As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuNavPreviousNumber As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuNavNextNumber As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents mnuNavHome As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
  Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnOpen As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents btnPrev As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnNext As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents btnAdjust As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnRecall As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents btnRecord As System.Windows.Forms.ToolStripButton
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents txtComment As System.Windows.Forms.TextBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
  Friend WithEvents txtDocNumber As System.Windows.Forms.TextBox
  Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
  Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents Panel2 As System.Windows.Forms.Panel
  Friend WithEvents tlpReceipts As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents nudDebits As System.Windows.Forms.NumericUpDown
  Friend WithEvents lblDebits As System.Windows.Forms.Label
  Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
  Friend WithEvents tpReceipts As System.Windows.Forms.TabPage
  Friend WithEvents tpPayments As System.Windows.Forms.TabPage
  Friend WithEvents cmsInsertDelete As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents InsertRowAboveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents DeleteRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ofdExcel As System.Windows.Forms.OpenFileDialog
  Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
End Namespace
