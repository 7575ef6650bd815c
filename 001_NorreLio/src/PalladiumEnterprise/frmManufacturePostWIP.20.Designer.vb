Namespace NorreLio.PalladiumEnterprise
Partial Class frmManufacturePostWIP
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnViewImages As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFiles As System.Windows.Forms.ToolStripButton
    Friend WithEvents dtpDocDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsLabour As System.Windows.Forms.ToolStrip
    Friend WithEvents btnAutoFillLab As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip5 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnAutoFillInv As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsOverhead As System.Windows.Forms.ToolStrip
    Friend WithEvents btnAutoFillOver As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDocNumber As System.Windows.Forms.TextBox
    Friend WithEvents tssImportScale As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnImportScale As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuFileImportScale As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents flxMachinery As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnInvAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnInvDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnLabAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnLabDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsMachinery As System.Windows.Forms.ToolStrip
    Friend WithEvents btnMachAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnMachDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnAutoFillMach As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOverAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnOverDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnJournal As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnUserEntered As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportJournalEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportUserEntered As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents flxPartNum As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flxOverheads As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnAutoFillAllInv As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAutoFillAllLab As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAutoFillAllMach As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAutoFillAllOver As System.Windows.Forms.ToolStripButton
End Class
End Namespace
