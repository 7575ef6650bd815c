Namespace NorreLio.PalladiumEnterprise
Partial Class frmManufactureJobClose
    Inherits System.Windows.Forms.Form

    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtJobNumber As System.Windows.Forms.TextBox
    Friend WithEvents gbxClose As GroupBox
    Friend WithEvents optPartClose As RadioButton
    Friend WithEvents optClose As RadioButton
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents btnNew As ToolStripButton
    Friend WithEvents btnOpen As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents btnPrev As ToolStripButton
    Friend WithEvents btnNext As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents btnHome As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents btnUserEntered As ToolStripButton
    Friend WithEvents btnJournal As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents btnRecord As ToolStripButton
    Friend WithEvents btnFiles As ToolStripButton
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents mnuFile As ToolStripMenuItem
    Friend WithEvents mnuFileNew As ToolStripMenuItem
    Friend WithEvents mnuFileOpen As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents mnuFileRecord As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripSeparator
    Friend WithEvents mnuFilePrint As ToolStripMenuItem
    Friend WithEvents mnuFilePreview As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripSeparator
    Friend WithEvents mnuFileClose As ToolStripMenuItem
    Friend WithEvents mnuNavigate As ToolStripMenuItem
    Friend WithEvents mnuNavPreviousNumber As ToolStripMenuItem
    Friend WithEvents mnuNavNextNumber As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents mnuNavHome As ToolStripMenuItem
    Friend WithEvents mnuReport As ToolStripMenuItem
    Friend WithEvents mnuReportJournalEntry As ToolStripMenuItem
    Friend WithEvents mnuReportUserEntered As ToolStripMenuItem
    Friend WithEvents dtpDocDate As DateTimePicker
    Friend WithEvents Label3 As Label
    Friend WithEvents pnlCosts As Panel
    Friend WithEvents tlpCosts As TableLayoutPanel
    Friend WithEvents lblSCCheck As Label
    Friend WithEvents lblACCheck As Label
    Friend WithEvents lblSC As Label
    Friend WithEvents nudAC As NumericUpDown
    Friend WithEvents lblAC As Label
    Friend WithEvents nudLRC As NumericUpDown
    Friend WithEvents nudSC As NumericUpDown
    Friend WithEvents lblLRC As Label
    Friend WithEvents scJobClose As SplitContainer
End Class
End Namespace
