Namespace NorreLio.PalladiumEnterprise
Partial Class frmImportPastelConvWizard
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents lblWizCurrencyCodesData As System.Windows.Forms.Label
    Friend WithEvents chkWizCurrencyImported As System.Windows.Forms.CheckBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents lblWizAccountSetsData As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label

    Friend WithEvents flxImportVendors As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents gbVendCategories As System.Windows.Forms.GroupBox
    Friend WithEvents lvwVendCategories As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents lblWizImportVendData As System.Windows.Forms.Label
    Friend WithEvents lblImportVendors As System.Windows.Forms.Label
    Friend WithEvents lblMsgImportMasterfiles As System.Windows.Forms.Label
    Friend WithEvents Panel24 As System.Windows.Forms.Panel
    Friend WithEvents btnImportMasterfiles As System.Windows.Forms.Button
    Friend WithEvents Panel25 As System.Windows.Forms.Panel
    Friend WithEvents chkWizMasterfiles As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblMsgImportVendInvHist As System.Windows.Forms.Label
    Friend WithEvents Panel20 As System.Windows.Forms.Panel
    Friend WithEvents btnImportVendInvHist As System.Windows.Forms.Button
    Friend WithEvents Panel21 As System.Windows.Forms.Panel
    Friend WithEvents chkWizVendInvHist As System.Windows.Forms.CheckBox
    Friend WithEvents lblWizVendInvHist As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents flxImportInvItem As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents flxImportInvService As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents lvwInvLocations As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents lvwInvCategories As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader22 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents lblWizImportInvData As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel31 As System.Windows.Forms.Panel
    Friend WithEvents lblWizImportSalesPersonData As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
End Namespace
