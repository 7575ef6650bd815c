Namespace NorreLio.PalladiumEnterprise
    Partial Class frmPurchases
        Inherits System.Windows.Forms.Form

        Friend WithEvents lblField6 As System.Windows.Forms.Label
        Friend WithEvents lblField5 As System.Windows.Forms.Label
        Friend WithEvents lblField4 As System.Windows.Forms.Label
        Friend WithEvents lblField3 As System.Windows.Forms.Label
        Friend WithEvents lblField2 As System.Windows.Forms.Label
        Friend WithEvents lblField1 As System.Windows.Forms.Label
        Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
        Friend WithEvents txtNotes As System.Windows.Forms.TextBox
        Friend WithEvents btnInvEnquiries As System.Windows.Forms.Button
        Friend WithEvents mnuAssetsReallocate As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents btnApprove As System.Windows.Forms.ToolStripButton
        Friend WithEvents btnDecline As System.Windows.Forms.ToolStripButton
        Friend WithEvents CachedcrSalesTrendsCa1 As NorreLio.PalladiumEnterprise.CachedcrSalesTrendsCa
        Friend WithEvents CachedcrSalesTrendsCa2 As NorreLio.PalladiumEnterprise.CachedcrSalesTrendsCa
        Friend WithEvents CachedcrSalesTrendsCa3 As NorreLio.PalladiumEnterprise.CachedcrSalesTrendsCa
        Friend WithEvents CachedcrSalesTrendsCa4 As NorreLio.PalladiumEnterprise.CachedcrSalesTrendsCa
        Friend WithEvents CachedcrSalesTrendsCa5 As NorreLio.PalladiumEnterprise.CachedcrSalesTrendsCa
        Friend WithEvents CachedcrSalesTrendsCa6 As NorreLio.PalladiumEnterprise.CachedcrSalesTrendsCa
        Friend WithEvents CachedcrSalesTrendsCa7 As NorreLio.PalladiumEnterprise.CachedcrSalesTrendsCa
        Friend WithEvents CachedcrSalesTrendsCa8 As NorreLio.PalladiumEnterprise.CachedcrSalesTrendsCa
        Friend WithEvents CachedcrSalesTrendsCa9 As NorreLio.PalladiumEnterprise.CachedcrSalesTrendsCa
        Friend WithEvents CachedcrSalesTrendsCa10 As NorreLio.PalladiumEnterprise.CachedcrSalesTrendsCa
        Friend WithEvents CachedcrSalesTrendsCa11 As NorreLio.PalladiumEnterprise.CachedcrSalesTrendsCa
        Friend WithEvents CachedcrSalesTrendsCa12 As NorreLio.PalladiumEnterprise.CachedcrSalesTrendsCa
        Friend WithEvents CachedcrSalesTrendsCa13 As NorreLio.PalladiumEnterprise.CachedcrSalesTrendsCa
        Friend WithEvents CachedcrSalesTrendsCa14 As NorreLio.PalladiumEnterprise.CachedcrSalesTrendsCa
        Friend WithEvents CachedcrSalesTrendsCa15 As NorreLio.PalladiumEnterprise.CachedcrSalesTrendsCa
        Friend WithEvents CachedcrSalesTrendsCa16 As NorreLio.PalladiumEnterprise.CachedcrSalesTrendsCa
        Friend WithEvents CachedcrSalesTrendsCa17 As NorreLio.PalladiumEnterprise.CachedcrSalesTrendsCa
        Friend WithEvents CachedcrSalesTrendsCa18 As NorreLio.PalladiumEnterprise.CachedcrSalesTrendsCa
        Friend WithEvents CachedcrSalesTrendsCa19 As NorreLio.PalladiumEnterprise.CachedcrSalesTrendsCa
        Friend WithEvents mnuChangeVend As System.Windows.Forms.ToolStripButton
        Friend WithEvents mnuFileEditChangeVend As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tpgDocRef As System.Windows.Forms.TabPage
        Friend WithEvents grpStatus As System.Windows.Forms.GroupBox
        Friend WithEvents lblStatus As System.Windows.Forms.Label
        Friend WithEvents txtARCustNumber As System.Windows.Forms.TextBox
        Friend WithEvents lblARCustNumber As System.Windows.Forms.Label
        Friend WithEvents txtARRef As System.Windows.Forms.TextBox
        Friend WithEvents lblARRef As System.Windows.Forms.Label
        Friend WithEvents tlpCostVariance As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents Label11 As System.Windows.Forms.Label
        Friend WithEvents Label12 As System.Windows.Forms.Label
        Friend WithEvents numLastInvioceCost As System.Windows.Forms.NumericUpDown
        Friend WithEvents numStandardCost As System.Windows.Forms.NumericUpDown
        Friend WithEvents Label13 As System.Windows.Forms.Label
        Friend WithEvents numAverageCost As System.Windows.Forms.NumericUpDown
        Friend WithEvents numLastInvioceCostVar As System.Windows.Forms.NumericUpDown
        Friend WithEvents numAverageCostVar As System.Windows.Forms.NumericUpDown
        Friend WithEvents numStandardCostVar As System.Windows.Forms.NumericUpDown
        Friend WithEvents Label10 As System.Windows.Forms.Label
        Friend WithEvents btnPurchaseHistory As System.Windows.Forms.Button
        Friend WithEvents tlItemWeights As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents nudVolumetricCL As System.Windows.Forms.NumericUpDown
        Friend WithEvents nudWeightCL As System.Windows.Forms.NumericUpDown
        Friend WithEvents Panel5 As System.Windows.Forms.Panel
        Friend WithEvents btnItemsWeight As System.Windows.Forms.Button
        Friend WithEvents lblTotalWeight As System.Windows.Forms.Label
        Friend WithEvents lblVolumetricTotal As System.Windows.Forms.Label
        Friend WithEvents txtAddInfo As System.Windows.Forms.TextBox
        Friend WithEvents Label9 As System.Windows.Forms.Label
        Friend WithEvents cboApprovers As System.Windows.Forms.ComboBox
        Friend WithEvents lblApprovers As System.Windows.Forms.Label
        Friend WithEvents pnlWHInfo As System.Windows.Forms.Panel

    End Class
End Namespace
