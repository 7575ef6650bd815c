Namespace NorreLio.PalladiumEnterprise
Partial Class frmAccountsLinked
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdFindAddCostl As System.Windows.Forms.Button
    Friend WithEvents txtDescAddCostl As System.Windows.Forms.TextBox
    Friend WithEvents txtAcctAddCostl As System.Windows.Forms.TextBox
    Friend WithEvents lblDAc As System.Windows.Forms.Label
    Friend WithEvents cmdFindDAc As System.Windows.Forms.Button
    Friend WithEvents txtDescDAc As System.Windows.Forms.TextBox
    Friend WithEvents txtAcctDAc As System.Windows.Forms.TextBox
    Friend WithEvents lblDAl As System.Windows.Forms.Label
    Friend WithEvents cmdFindDAl As System.Windows.Forms.Button
    Friend WithEvents txtDescDAl As System.Windows.Forms.TextBox
    Friend WithEvents txtAcctDAl As System.Windows.Forms.TextBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtAcctMFWIPc As System.Windows.Forms.TextBox
    Friend WithEvents txtDescMFWIPc As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindMFWIPc As System.Windows.Forms.Button
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtAcctMFWIPl As System.Windows.Forms.TextBox
    Friend WithEvents txtDescMFWIPl As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindMFWIPl As System.Windows.Forms.Button
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtAcctMFSCVc As System.Windows.Forms.TextBox
    Friend WithEvents txtDescMFSCVc As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindMFSCVc As System.Windows.Forms.Button
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtAcctMFSCVl As System.Windows.Forms.TextBox
    Friend WithEvents txtDescMFSCVl As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindMFSCVl As System.Windows.Forms.Button
    Friend WithEvents lblMFSCVc As System.Windows.Forms.Label
    Friend WithEvents lblMFSCVl As System.Windows.Forms.Label
    Friend WithEvents lblNoteRec As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents cmdFindGoodsInTransitc As System.Windows.Forms.Button
    Friend WithEvents txtDescGoodsInTransitc As System.Windows.Forms.TextBox
    Friend WithEvents txtAcctGoodsInTransitc As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents cmdFindGoodsInTransitl As System.Windows.Forms.Button
    Friend WithEvents txtDescGoodsInTransitl As System.Windows.Forms.TextBox
    Friend WithEvents txtAcctGoodsInTransitl As System.Windows.Forms.TextBox
End Class
End Namespace
