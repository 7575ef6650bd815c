Namespace NorreLio.PalladiumEnterprise
Partial Class frmImportPastelConvWizard
    Inherits System.Windows.Forms.Form

    Friend WithEvents DeleteRowToolStripMenuItemTC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsInsertDeleteTC As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents InsertRowBelowToolStripMenuItemTC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlWelcome As System.Windows.Forms.Panel
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmsInsertDeleteASInv As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents InsertRowBelowToolStripMenuItemASInv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteRowToolStripMenuItemASInv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsInsertDeleteASServ As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents InsertRowBelowToolStripMenuItemASServ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteRowToolStripMenuItemASServ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlDetails As System.Windows.Forms.Panel
    Friend WithEvents pnlWizMapTerms As System.Windows.Forms.Panel
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents flxMapTerms As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents lblWizTermsData As System.Windows.Forms.Label
    Friend WithEvents chkWizTerms As System.Windows.Forms.CheckBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents pnlWizMapTaxCodes As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel29 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents flxTaxCodes As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel30 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents flxMapTaxCodes As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel28 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboAccountAR As C1.Win.C1List.C1Combo
    Friend WithEvents cboAccountAP As C1.Win.C1List.C1Combo
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtTaxName As System.Windows.Forms.TextBox
    Friend WithEvents txtAcctDescSales As System.Windows.Forms.TextBox
    Friend WithEvents txtAcctDescPurchases As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents lblWizTaxCodeData As System.Windows.Forms.Label
    Friend WithEvents chkWizTaxCodeImported As System.Windows.Forms.CheckBox
    Friend WithEvents chkWizTaxCodes As System.Windows.Forms.CheckBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents pnlWizMapGLAcc As System.Windows.Forms.Panel
    Friend WithEvents flxImportGLAccounts As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lvwLegend As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
End Class
End Namespace
