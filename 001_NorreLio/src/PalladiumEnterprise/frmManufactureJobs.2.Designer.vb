Namespace NorreLio.PalladiumEnterprise
Partial Class frmManufactureJobs
  Inherits System.Windows.Forms.Form

  Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
  Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnOpen As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents btnPrev As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnNext As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents btnAdjust As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnFiles As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents bmnuPrintMain As System.Windows.Forms.ToolStripSplitButton
  Friend WithEvents bmnuPrint As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents bmnuPreview As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
  Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuFileNew As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents mnuFileRecord As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents mnuFilePrint As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuFilePreview As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuNavigate As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuNavPreviousNumber As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuNavNextNumber As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents mnuNavHome As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents tcJobs As System.Windows.Forms.TabControl
  Friend WithEvents Panel3 As System.Windows.Forms.Panel
  Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
  Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents txtCustName As System.Windows.Forms.TextBox
  Friend WithEvents cmdCustLookup As System.Windows.Forms.Button
  Friend WithEvents lblCust As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents dtpReqDate As System.Windows.Forms.DateTimePicker
  Friend WithEvents dtpDocDate As System.Windows.Forms.DateTimePicker
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents txtReference As System.Windows.Forms.TextBox
  Friend WithEvents lblRef As System.Windows.Forms.Label
  Friend WithEvents tpgBOM As System.Windows.Forms.TabPage
  Friend WithEvents tpgSummary As System.Windows.Forms.TabPage
  Friend WithEvents pnlSeperator As System.Windows.Forms.Panel
  Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuAdjust As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator

End Class
End Namespace
