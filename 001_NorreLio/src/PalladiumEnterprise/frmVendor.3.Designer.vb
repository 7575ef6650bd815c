Namespace NorreLio.PalladiumEnterprise
Partial Class frmVendor
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtField12 As System.Windows.Forms.TextBox
    Friend WithEvents txtField7 As System.Windows.Forms.TextBox
    Friend WithEvents lblField12 As System.Windows.Forms.Label
    Friend WithEvents lblField7 As System.Windows.Forms.Label
    Friend WithEvents txtField11 As System.Windows.Forms.TextBox
    Friend WithEvents lblField8 As System.Windows.Forms.Label
    Friend WithEvents lblField11 As System.Windows.Forms.Label
    Friend WithEvents txtField8 As System.Windows.Forms.TextBox
    Friend WithEvents txtField10 As System.Windows.Forms.TextBox
    Friend WithEvents lblField9 As System.Windows.Forms.Label
    Friend WithEvents lblField10 As System.Windows.Forms.Label
    Friend WithEvents txtField9 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents imgFiles As System.Windows.Forms.ImageList
    Friend WithEvents C1SpellChecker1 As C1.Win.C1SpellChecker.C1SpellChecker
    Friend WithEvents tpgECommerce As System.Windows.Forms.TabPage
    Friend WithEvents btnLocation As System.Windows.Forms.Button
    Friend WithEvents toolTip As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents cmdCategory As System.Windows.Forms.Button
    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents txtCell As System.Windows.Forms.TextBox
    Friend WithEvents gbxTenderTypes As System.Windows.Forms.GroupBox
    Friend WithEvents cboTenderTypes As System.Windows.Forms.ComboBox
    Friend WithEvents gbxCustDetails As System.Windows.Forms.GroupBox
    Friend WithEvents cmdTestConnection As System.Windows.Forms.Button
    Friend WithEvents lblTestResult As System.Windows.Forms.Label
    Friend WithEvents cmdSendEmail As System.Windows.Forms.Button
    Friend WithEvents txtCustomerPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblCustomerPassword As System.Windows.Forms.Label
    Friend WithEvents txtCustomerName As System.Windows.Forms.TextBox
    Friend WithEvents lblCustomerName As System.Windows.Forms.Label
    Friend WithEvents cmdEComSync As System.Windows.Forms.Button
    Friend WithEvents chkItemMasterFile As System.Windows.Forms.CheckBox
    Friend WithEvents cboPricelist As System.Windows.Forms.ComboBox
    Friend WithEvents lblItemMasterFileCompleted As System.Windows.Forms.Label
    Friend WithEvents chkUpdateSP As System.Windows.Forms.CheckBox
    Friend WithEvents chkItemImages As System.Windows.Forms.CheckBox
    Friend WithEvents lblItemPricingCompleted As System.Windows.Forms.Label
    Friend WithEvents lblLnkCustCompleted As System.Windows.Forms.Label
    Friend WithEvents chkItemPricing As System.Windows.Forms.CheckBox
    Friend WithEvents lblItemImagesCompleted As System.Windows.Forms.Label
    Friend WithEvents chkLinkedCustomers As System.Windows.Forms.CheckBox
    Friend WithEvents lblPOCompleted As System.Windows.Forms.Label
    Friend WithEvents chkPurchaseOrders As System.Windows.Forms.CheckBox
    Friend WithEvents infoProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents errorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblNumReq As System.Windows.Forms.Label
    Friend WithEvents lblRequired As System.Windows.Forms.Label
    Friend WithEvents lblNameReq As System.Windows.Forms.Label
    Friend WithEvents lblTaxReq As System.Windows.Forms.Label
    Friend WithEvents lblTypeReq As System.Windows.Forms.Label
    Friend WithEvents lblTermReq As System.Windows.Forms.Label
    Friend WithEvents lblDepartmentReq As System.Windows.Forms.Label
    Friend WithEvents lblCurrencyReq As System.Windows.Forms.Label
    Friend WithEvents lblCategoryReq As System.Windows.Forms.Label
    Friend WithEvents lblEComPwdReq As System.Windows.Forms.Label
    Friend WithEvents lblEComNameReq As System.Windows.Forms.Label
    Friend WithEvents lblItemBOMCompleted As System.Windows.Forms.Label

End Class
End Namespace
