Namespace NorreLio.PalladiumEnterprise
Partial Class frmManufactureJobs
    Inherits System.Windows.Forms.Form

    Friend WithEvents flxOverheads As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents lblComponents As System.Windows.Forms.Label
    Friend WithEvents tsComponent As System.Windows.Forms.ToolStrip
    Friend WithEvents btnCompAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCompDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssViewImages As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCompViewImages As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnBOMAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents cboWorkCentreSelected As System.Windows.Forms.ComboBox
    Friend WithEvents mnuFileRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnRemove As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnReverse As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuReverse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnJournal As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuReportJournalEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbxDocInfo As System.Windows.Forms.GroupBox
    Friend WithEvents tlpDocInfo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblDocInfoDate As System.Windows.Forms.Label
    Friend WithEvents lblDocInfoNumber As System.Windows.Forms.Label
    Friend WithEvents lblStatusPartClosed As System.Windows.Forms.Label
    Friend WithEvents pnlClosed As System.Windows.Forms.Panel
    Friend WithEvents fgClosed As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents tlp2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnUp As System.Windows.Forms.ToolStripButton

End Class
End Namespace
