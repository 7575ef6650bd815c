Namespace NorreLio.PalladiumEnterprise
Partial Class frmSalesInvoiceView
    Inherits System.Windows.Window
    
    '''<summary>
    '''lblField4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblField4 As System.Windows.Controls.Label
    
    '''<summary>
    '''lblField5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblField5 As System.Windows.Controls.Label
    
    '''<summary>
    '''lblField6 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblField6 As System.Windows.Controls.Label
    
    '''<summary>
    '''lblField7 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblField7 As System.Windows.Controls.Label
    
    '''<summary>
    '''lblField8 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblField8 As System.Windows.Controls.Label
    
    '''<summary>
    '''lblField9 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblField9 As System.Windows.Controls.Label
    
    '''<summary>
    '''lblField10 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblField10 As System.Windows.Controls.Label
    
    '''<summary>
    '''lblField11 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblField11 As System.Windows.Controls.Label
    
    '''<summary>
    '''lblField12 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblField12 As System.Windows.Controls.Label
    
    '''<summary>
    '''lblField13 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblField13 As System.Windows.Controls.Label
    
    '''<summary>
    '''lblField14 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblField14 As System.Windows.Controls.Label
    
    '''<summary>
    '''txtField1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtField1 As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtField2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtField2 As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtField3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtField3 As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtField4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtField4 As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtField5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtField5 As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtField6 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtField6 As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtField7 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtField7 As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtField8 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtField8 As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtField9 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtField9 As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtField10 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtField10 As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtField11 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtField11 As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtField12 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtField12 As System.Windows.Controls.TextBox
    
    '''<summary>
    '''dtpField13 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents dtpField13 As System.Windows.Controls.DatePicker
    
    '''<summary>
    '''dtpField14 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents dtpField14 As System.Windows.Controls.DatePicker
    
    '''<summary>
    '''txtNotes control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtNotes As System.Windows.Controls.TextBlock
    
    '''<summary>
    '''tbContDetails control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents tbContDetails As System.Windows.Controls.TabItem
    
    '''<summary>
    '''GroupBox3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents GroupBox3 As System.Windows.Controls.GroupBox
    
    '''<summary>
    '''lblContractTemplate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblContractTemplate As System.Windows.Controls.Label
    
    '''<summary>
    '''cboContratType control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents cboContratType As System.Windows.Controls.ComboBox
    
    '''<summary>
    '''lblSetUpDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblSetUpDate As System.Windows.Controls.Label
    
    '''<summary>
    '''dtpSetUpDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents dtpSetUpDate As DevExpress.Xpf.Editors.DateEdit
    
    '''<summary>
    '''GroupBox4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents GroupBox4 As System.Windows.Controls.GroupBox
    
    '''<summary>
    '''lblBillingSchedule control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblBillingSchedule As System.Windows.Controls.Label
    
    '''<summary>
    '''lblBillingEndDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblBillingEndDate As System.Windows.Controls.Label
    
    '''<summary>
    '''lblBillingPeriod control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblBillingPeriod As System.Windows.Controls.Label
    
    '''<summary>
    '''cboFrequency control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents cboFrequency As System.Windows.Controls.ComboBox
    
    '''<summary>
    '''lblNextBillingDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblNextBillingDate As System.Windows.Controls.Label
    
    '''<summary>
    '''dtpBillingSheduleDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents dtpBillingSheduleDate As DevExpress.Xpf.Editors.DateEdit
    
    '''<summary>
    '''dtpBillingEndDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents dtpBillingEndDate As DevExpress.Xpf.Editors.DateEdit
    
    '''<summary>
    '''dtpNextBillingDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents dtpNextBillingDate As DevExpress.Xpf.Editors.DateEdit
    
    '''<summary>
    '''GroupBox5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents GroupBox5 As System.Windows.Controls.GroupBox
    
    '''<summary>
    '''chkIncrease control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents chkIncrease As System.Windows.Controls.CheckBox
    
    '''<summary>
    '''lblBillTo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblBillTo As System.Windows.Controls.Label
    
    '''<summary>
    '''txtContractPrice control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtContractPrice As System.Windows.Controls.TextBox
    
    '''<summary>
    '''lblIncreaseStartDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblIncreaseStartDate As System.Windows.Controls.Label
    
    '''<summary>
    '''dtpIncreaseStartDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents dtpIncreaseStartDate As DevExpress.Xpf.Editors.DateEdit
    
    '''<summary>
    '''lblVATNo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblVATNo As System.Windows.Controls.Label
    
    '''<summary>
    '''lblDepartment control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblDepartment As System.Windows.Controls.Label
    
    '''<summary>
    '''lblExchange control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblExchange As System.Windows.Controls.Label
    
    '''<summary>
    '''lblSalesPerson2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblSalesPerson2 As System.Windows.Controls.Label
    
    '''<summary>
    '''txtVATNo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtVATNo As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtDepartment control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtDepartment As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtTerms control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtTerms As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtExchange control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtExchange As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtSalesPerson2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtSalesPerson2 As System.Windows.Controls.TextBox
    
    '''<summary>
    '''lblCNReason control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblCNReason As System.Windows.Controls.Label
    
    '''<summary>
    '''lblStatus control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblStatus As System.Windows.Controls.Label
    
    '''<summary>
    '''lblSalesPerson control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblSalesPerson As System.Windows.Controls.Label
    
    '''<summary>
    '''txtCNReason control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtCNReason As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtStatusType control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtStatusType As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtSalesPerson control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtSalesPerson As System.Windows.Controls.TextBox
    
    '''<summary>
    '''lblDeliveryMethod control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lblDeliveryMethod As System.Windows.Controls.Label
    
    '''<summary>
    '''txtMarginTotal control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtMarginTotal As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtWeightCL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtWeightCL As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtDelMethods control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtDelMethods As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtVolumetricCL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtVolumetricCL As System.Windows.Controls.TextBox
    
    '''<summary>
    '''lowerAlternate2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents lowerAlternate2 As System.Windows.Controls.Grid
    
    '''<summary>
    '''txtDiscountPerc control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtDiscountPerc As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtDiscountVAT control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtDiscountVAT As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtSubTotal control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtSubTotal As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtDiscount control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtDiscount As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtDeliveryCost control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtDeliveryCost As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtVAT control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtVAT As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtTotal control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtTotal As System.Windows.Controls.TextBox
    
End Class
End Namespace
