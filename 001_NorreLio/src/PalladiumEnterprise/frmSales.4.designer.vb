Namespace NorreLio.PalladiumEnterprise
Partial Class frmSales
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripMenuItem13 As ToolStripSeparator
    Friend WithEvents mnuViewPrice As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents mnuUpsellItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents mnuItemEnquiries As ToolStripMenuItem
    Friend WithEvents mnuViewImages As ToolStripMenuItem
    Friend WithEvents mnuItemImport As ToolStripMenuItem
    Friend WithEvents mnuNavigate As Global.System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavPrevious As Global.System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavNext As Global.System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As Global.System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuNavPreviousNumber As Global.System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavNextNumber As Global.System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As Global.System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuNavHome As Global.System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSales As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSalesDiscount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSalesCenters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSalesProjects As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSalesReserve As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSalesUseReserve As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportJournalEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportUserEntered As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlItemWeights As TableLayoutPanel
        Friend WithEvents nudMarginTotal As NumericUpDown
    Friend WithEvents nudVolumetricCL As NumericUpDown
    Friend WithEvents lblVolumetricTotal As Label
        Friend WithEvents nudWeightCL As NumericUpDown
    Friend WithEvents lblMarginTotal As Label
        Friend WithEvents Panel5 As Panel
        Friend WithEvents btnItemsWeight As Button
        Friend WithEvents lblTotalWeight As Label
    Friend WithEvents txtAddInfo As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents pnlWHInfo As Panel
    Friend WithEvents lblWHInfo As Label
    Friend WithEvents btnCheckContainers As ToolStripButton
    Friend WithEvents btnRemove As ToolStripButton
    Friend WithEvents lblDeliveryMethod As Label
        Friend WithEvents nudDeliveryCost As NumericUpDown
        Friend WithEvents Panel6 As Panel
        Friend WithEvents btnDeliveryCost As Button
        Friend WithEvents Label9 As Label
        Friend WithEvents cboDelMethods As ComboBox
        Friend WithEvents cboRevisionNumbers As ComboBox
        Friend WithEvents btnRevisionNumberDetails As Button
        Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
        Friend WithEvents btnApplyToCreditNote As ToolStripButton
        Friend WithEvents mnuFileImport As ToolStripMenuItem
End Class
End Namespace
