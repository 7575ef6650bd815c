Namespace NorreLio.PalladiumEnterprise
Partial Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmsContractTypes As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteContractType As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label298 As System.Windows.Forms.Label
    Friend WithEvents txtNameBuyer As System.Windows.Forms.TextBox
    Friend WithEvents TabControl4 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage26 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage27 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox82 As System.Windows.Forms.GroupBox
    Friend WithEvents chkProjAllowPosts As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox50 As System.Windows.Forms.GroupBox
    Friend WithEvents chkProjectBM As System.Windows.Forms.CheckBox
    Friend WithEvents chkProjectInvRepack As System.Windows.Forms.CheckBox
    Friend WithEvents chkProjectInvIntReq As System.Windows.Forms.CheckBox
    Friend WithEvents chkProjectInvAdj As System.Windows.Forms.CheckBox
    Friend WithEvents chkProjectInvIssReq As System.Windows.Forms.CheckBox
    Friend WithEvents chkProjectDelAdvice As System.Windows.Forms.CheckBox
    Friend WithEvents chkProjectJournal As System.Windows.Forms.CheckBox
    Friend WithEvents chkProjectRecPayJnl As System.Windows.Forms.CheckBox
    Friend WithEvents chkProjectFHQuotes As System.Windows.Forms.CheckBox
    Friend WithEvents Label215 As System.Windows.Forms.Label
    Friend WithEvents chkProjectPurchases As System.Windows.Forms.CheckBox
    Friend WithEvents chkProjectSales As System.Windows.Forms.CheckBox
    Friend WithEvents chkProjectGRV As System.Windows.Forms.CheckBox
    Friend WithEvents pnlPrjChkFieldsMain As System.Windows.Forms.Panel
    Friend WithEvents pnlPrjChkOptField As System.Windows.Forms.Panel
    Friend WithEvents flxPrjChkFields As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlPrjChkOptFieldList As System.Windows.Forms.Panel
    Friend WithEvents flxPrjChkListMain As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlPrjChkFieldsHeader As System.Windows.Forms.Panel
    Friend WithEvents gpxPrjChkFieldEdit As System.Windows.Forms.GroupBox
    Friend WithEvents pnlPrjChkLines As System.Windows.Forms.Panel
    Friend WithEvents flxPrjChkList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents gpxPrjChkListEdit As System.Windows.Forms.GroupBox
    Friend WithEvents lblPrjChkListIndex As System.Windows.Forms.Label
    Friend WithEvents txtPrjChkListDesc As System.Windows.Forms.TextBox
    Friend WithEvents lblPrjChkListDescription As System.Windows.Forms.Label
    Friend WithEvents tsPrjChkList As System.Windows.Forms.ToolStrip
    Friend WithEvents btnPrjChkListNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrjChkListEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPrjChkListDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrjChkListSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrjChkListCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblPrjChkIndex As System.Windows.Forms.Label
    Friend WithEvents gpxPrjChkFieldType As System.Windows.Forms.GroupBox
    Friend WithEvents optPrjChkDate As System.Windows.Forms.RadioButton
    Friend WithEvents optPrjChkList As System.Windows.Forms.RadioButton
    Friend WithEvents optPrjChkFreeText As System.Windows.Forms.RadioButton
    Friend WithEvents chkPrjChkMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents lblPrjChkMandatory As System.Windows.Forms.Label
    Friend WithEvents cboPrjChkField As System.Windows.Forms.ComboBox
    Friend WithEvents txtPrjChkHeading As System.Windows.Forms.TextBox
    Friend WithEvents lblPrjChkFieldNumber As System.Windows.Forms.Label
    Friend WithEvents lblPrjChkHeading As System.Windows.Forms.Label
    Friend WithEvents tsPrjChk As System.Windows.Forms.ToolStrip
    Friend WithEvents btnPrjChkNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrjChkEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
End Class
End Namespace
