namespace Palladium.ViewModels.AcumaticaWebReference {
    using System.Diagnostics;
    using System.Xml.Serialization;
    using System;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
  
  
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class AR303000Actions {
        
        private Action saveField;
        
        private Action cancelField;
        
        private Action insertField;
        
        private Action copyDocumentEditField;
        
        private Action pasteDocumentEditField;
        
        private Action saveTemplateEditField;
        
        private Action deleteField;
        
        private Action firstField;
        
        private Action prevField;
        
        private Action nextField;
        
        private Action lastField;
        
        private Action viewContactField;
        
        private Action newContactField;
        
        private Action viewLocationField;
        
        private Action newLocationField;
        
        private Action setDefaultField;
        
        private Action viewMainOnMapField;
        
        private Action viewDefLocationOnMapField;
        
        private Action newTaskField;
        
        private Action newEventField;
        
        private Action viewActivityField;
        
        private Action newMailActivityField;
        
        private Action openActivityOwnerField;
        
        private Action viewAllActivitiesField;
        
        private Action nNewActivityField;
        
        private Action cNewActivityField;
        
        private Action eNewActivityField;
        
        private Action mNewActivityField;
        
        private Action pNewActivityField;
        
        private Action wNewActivityField;
        
        private Action viewRestrictionGroupsField;
        
        private Action viewVendorField;
        
        private Action viewBusnessAccountField;
        
        private Action extendToVendorField;
        
        private Action customerDocumentsField;
        
        private Action statementForCustomerField;
        
        private Action viewPaymentMethodField;
        
        private Action addPaymentMethodField;
        
        private Action newInvoiceMemoField;
        
        private Action newSalesOrderField;
        
        private Action newPaymentField;
        
        private Action writeOffBalanceField;
        
        private Action viewBillAddressOnMapField;
        
        private Action regenerateLastStatementField;
        
        private Action viewVendorActionField;
        
        private Action viewBusnessAccountActionField;
        
        private Action newInvoiceMemoActionField;
        
        private Action newSalesOrderActionField;
        
        private Action newPaymentActionField;
        
        private Action writeOffBalanceActionField;
        
        private Action extendToVendorActionField;
        
        private Action viewRestrictionGroupsActionField;
        
        private Action regenerateLastStatementActionField;
        
        private Action validateAddressesActionField;
        
        private Action customerDocumentsInquiryField;
        
        private Action statementForCustomerInquiryField;
        
        private Action salesPriceInquiryField;
        
        private Action aRBalanceByCustomerReportField;
        
        private Action customerHistoryReportField;
        
        private Action aRAgedPastDueReportField;
        
        private Action aRAgedOutstandingReportField;
        
        private Action aRRegisterReportField;
        
        private Action customerDetailsReportField;
        
        private Action customerStatementReportField;
        
        private Action aRBalanceByCustomerField;
        
        private Action customerHistoryField;
        
        private Action aRAgedPastDueField;
        
        private Action aRAgedOutstandingField;
        
        private Action aRRegisterField;
        
        private Action customerDetailsField;
        
        private Action customerStatementField;
        
        private Action salesPriceField;
        
        private Action validateAddressesField;
        
        private Action changeIDField;
        
        private Action setAsDonorField;
        
        private Action addDonorOptsField;
        
        /// <remarks/>
        public Action Save {
            get {
                return this.saveField;
            }
            set {
                this.saveField = value;
            }
        }
        
        /// <remarks/>
        public Action Cancel {
            get {
                return this.cancelField;
            }
            set {
                this.cancelField = value;
            }
        }
        
        /// <remarks/>
        public Action Insert {
            get {
                return this.insertField;
            }
            set {
                this.insertField = value;
            }
        }
        
        /// <remarks/>
        public Action CopyDocumentEdit {
            get {
                return this.copyDocumentEditField;
            }
            set {
                this.copyDocumentEditField = value;
            }
        }
        
        /// <remarks/>
        public Action PasteDocumentEdit {
            get {
                return this.pasteDocumentEditField;
            }
            set {
                this.pasteDocumentEditField = value;
            }
        }
        
        /// <remarks/>
        public Action SaveTemplateEdit {
            get {
                return this.saveTemplateEditField;
            }
            set {
                this.saveTemplateEditField = value;
            }
        }
        
        /// <remarks/>
        public Action Delete {
            get {
                return this.deleteField;
            }
            set {
                this.deleteField = value;
            }
        }
        
        /// <remarks/>
        public Action First {
            get {
                return this.firstField;
            }
            set {
                this.firstField = value;
            }
        }
        
        /// <remarks/>
        public Action Prev {
            get {
                return this.prevField;
            }
            set {
                this.prevField = value;
            }
        }
        
        /// <remarks/>
        public Action Next {
            get {
                return this.nextField;
            }
            set {
                this.nextField = value;
            }
        }
        
        /// <remarks/>
        public Action Last {
            get {
                return this.lastField;
            }
            set {
                this.lastField = value;
            }
        }
        
        /// <remarks/>
        public Action ViewContact {
            get {
                return this.viewContactField;
            }
            set {
                this.viewContactField = value;
            }
        }
        
        /// <remarks/>
        public Action NewContact {
            get {
                return this.newContactField;
            }
            set {
                this.newContactField = value;
            }
        }
        
        /// <remarks/>
        public Action ViewLocation {
            get {
                return this.viewLocationField;
            }
            set {
                this.viewLocationField = value;
            }
        }
        
        /// <remarks/>
        public Action NewLocation {
            get {
                return this.newLocationField;
            }
            set {
                this.newLocationField = value;
            }
        }
        
        /// <remarks/>
        public Action SetDefault {
            get {
                return this.setDefaultField;
            }
            set {
                this.setDefaultField = value;
            }
        }
        
        /// <remarks/>
        public Action ViewMainOnMap {
            get {
                return this.viewMainOnMapField;
            }
            set {
                this.viewMainOnMapField = value;
            }
        }
        
        /// <remarks/>
        public Action ViewDefLocationOnMap {
            get {
                return this.viewDefLocationOnMapField;
            }
            set {
                this.viewDefLocationOnMapField = value;
            }
        }
        
        /// <remarks/>
        public Action NewTask {
            get {
                return this.newTaskField;
            }
            set {
                this.newTaskField = value;
            }
        }
        
        /// <remarks/>
        public Action NewEvent {
            get {
                return this.newEventField;
            }
            set {
                this.newEventField = value;
            }
        }
        
        /// <remarks/>
        public Action ViewActivity {
            get {
                return this.viewActivityField;
            }
            set {
                this.viewActivityField = value;
            }
        }
        
        /// <remarks/>
        public Action NewMailActivity {
            get {
                return this.newMailActivityField;
            }
            set {
                this.newMailActivityField = value;
            }
        }
        
        /// <remarks/>
        public Action OpenActivityOwner {
            get {
                return this.openActivityOwnerField;
            }
            set {
                this.openActivityOwnerField = value;
            }
        }
        
        /// <remarks/>
        public Action ViewAllActivities {
            get {
                return this.viewAllActivitiesField;
            }
            set {
                this.viewAllActivitiesField = value;
            }
        }
        
        /// <remarks/>
        public Action NNewActivity {
            get {
                return this.nNewActivityField;
            }
            set {
                this.nNewActivityField = value;
            }
        }
        
        /// <remarks/>
        public Action CNewActivity {
            get {
                return this.cNewActivityField;
            }
            set {
                this.cNewActivityField = value;
            }
        }
        
        /// <remarks/>
        public Action ENewActivity {
            get {
                return this.eNewActivityField;
            }
            set {
                this.eNewActivityField = value;
            }
        }
        
        /// <remarks/>
        public Action MNewActivity {
            get {
                return this.mNewActivityField;
            }
            set {
                this.mNewActivityField = value;
            }
        }
        
        /// <remarks/>
        public Action PNewActivity {
            get {
                return this.pNewActivityField;
            }
            set {
                this.pNewActivityField = value;
            }
        }
        
        /// <remarks/>
        public Action WNewActivity {
            get {
                return this.wNewActivityField;
            }
            set {
                this.wNewActivityField = value;
            }
        }
        
        /// <remarks/>
        public Action ViewRestrictionGroups {
            get {
                return this.viewRestrictionGroupsField;
            }
            set {
                this.viewRestrictionGroupsField = value;
            }
        }
        
        /// <remarks/>
        public Action ViewVendor {
            get {
                return this.viewVendorField;
            }
            set {
                this.viewVendorField = value;
            }
        }
        
        /// <remarks/>
        public Action ViewBusnessAccount {
            get {
                return this.viewBusnessAccountField;
            }
            set {
                this.viewBusnessAccountField = value;
            }
        }
        
        /// <remarks/>
        public Action ExtendToVendor {
            get {
                return this.extendToVendorField;
            }
            set {
                this.extendToVendorField = value;
            }
        }
        
        /// <remarks/>
        public Action CustomerDocuments {
            get {
                return this.customerDocumentsField;
            }
            set {
                this.customerDocumentsField = value;
            }
        }
        
        /// <remarks/>
        public Action StatementForCustomer {
            get {
                return this.statementForCustomerField;
            }
            set {
                this.statementForCustomerField = value;
            }
        }
        
        /// <remarks/>
        public Action ViewPaymentMethod {
            get {
                return this.viewPaymentMethodField;
            }
            set {
                this.viewPaymentMethodField = value;
            }
        }
        
        /// <remarks/>
        public Action AddPaymentMethod {
            get {
                return this.addPaymentMethodField;
            }
            set {
                this.addPaymentMethodField = value;
            }
        }
        
        /// <remarks/>
        public Action NewInvoiceMemo {
            get {
                return this.newInvoiceMemoField;
            }
            set {
                this.newInvoiceMemoField = value;
            }
        }
        
        /// <remarks/>
        public Action NewSalesOrder {
            get {
                return this.newSalesOrderField;
            }
            set {
                this.newSalesOrderField = value;
            }
        }
        
        /// <remarks/>
        public Action NewPayment {
            get {
                return this.newPaymentField;
            }
            set {
                this.newPaymentField = value;
            }
        }
        
        /// <remarks/>
        public Action WriteOffBalance {
            get {
                return this.writeOffBalanceField;
            }
            set {
                this.writeOffBalanceField = value;
            }
        }
        
        /// <remarks/>
        public Action ViewBillAddressOnMap {
            get {
                return this.viewBillAddressOnMapField;
            }
            set {
                this.viewBillAddressOnMapField = value;
            }
        }
        
        /// <remarks/>
        public Action RegenerateLastStatement {
            get {
                return this.regenerateLastStatementField;
            }
            set {
                this.regenerateLastStatementField = value;
            }
        }
        
        /// <remarks/>
        public Action ViewVendorAction {
            get {
                return this.viewVendorActionField;
            }
            set {
                this.viewVendorActionField = value;
            }
        }
        
        /// <remarks/>
        public Action ViewBusnessAccountAction {
            get {
                return this.viewBusnessAccountActionField;
            }
            set {
                this.viewBusnessAccountActionField = value;
            }
        }
        
        /// <remarks/>
        public Action NewInvoiceMemoAction {
            get {
                return this.newInvoiceMemoActionField;
            }
            set {
                this.newInvoiceMemoActionField = value;
            }
        }
        
        /// <remarks/>
        public Action NewSalesOrderAction {
            get {
                return this.newSalesOrderActionField;
            }
            set {
                this.newSalesOrderActionField = value;
            }
        }
        
        /// <remarks/>
        public Action NewPaymentAction {
            get {
                return this.newPaymentActionField;
            }
            set {
                this.newPaymentActionField = value;
            }
        }
        
        /// <remarks/>
        public Action WriteOffBalanceAction {
            get {
                return this.writeOffBalanceActionField;
            }
            set {
                this.writeOffBalanceActionField = value;
            }
        }
        
        /// <remarks/>
        public Action ExtendToVendorAction {
            get {
                return this.extendToVendorActionField;
            }
            set {
                this.extendToVendorActionField = value;
            }
        }
        
        /// <remarks/>
        public Action ViewRestrictionGroupsAction {
            get {
                return this.viewRestrictionGroupsActionField;
            }
            set {
                this.viewRestrictionGroupsActionField = value;
            }
        }
        
        /// <remarks/>
        public Action RegenerateLastStatementAction {
            get {
                return this.regenerateLastStatementActionField;
            }
            set {
                this.regenerateLastStatementActionField = value;
            }
        }
        
        /// <remarks/>
        public Action ValidateAddressesAction {
            get {
                return this.validateAddressesActionField;
            }
            set {
                this.validateAddressesActionField = value;
            }
        }
        
        /// <remarks/>
        public Action CustomerDocumentsInquiry {
            get {
                return this.customerDocumentsInquiryField;
            }
            set {
                this.customerDocumentsInquiryField = value;
            }
        }
        
        /// <remarks/>
        public Action StatementForCustomerInquiry {
            get {
                return this.statementForCustomerInquiryField;
            }
            set {
                this.statementForCustomerInquiryField = value;
            }
        }
        
        /// <remarks/>
        public Action SalesPriceInquiry {
            get {
                return this.salesPriceInquiryField;
            }
            set {
                this.salesPriceInquiryField = value;
            }
        }
        
        /// <remarks/>
        public Action ARBalanceByCustomerReport {
            get {
                return this.aRBalanceByCustomerReportField;
            }
            set {
                this.aRBalanceByCustomerReportField = value;
            }
        }
        
        /// <remarks/>
        public Action CustomerHistoryReport {
            get {
                return this.customerHistoryReportField;
            }
            set {
                this.customerHistoryReportField = value;
            }
        }
        
        /// <remarks/>
        public Action ARAgedPastDueReport {
            get {
                return this.aRAgedPastDueReportField;
            }
            set {
                this.aRAgedPastDueReportField = value;
            }
        }
        
        /// <remarks/>
        public Action ARAgedOutstandingReport {
            get {
                return this.aRAgedOutstandingReportField;
            }
            set {
                this.aRAgedOutstandingReportField = value;
            }
        }
        
        /// <remarks/>
        public Action ARRegisterReport {
            get {
                return this.aRRegisterReportField;
            }
            set {
                this.aRRegisterReportField = value;
            }
        }
        
        /// <remarks/>
        public Action CustomerDetailsReport {
            get {
                return this.customerDetailsReportField;
            }
            set {
                this.customerDetailsReportField = value;
            }
        }
        
        /// <remarks/>
        public Action CustomerStatementReport {
            get {
                return this.customerStatementReportField;
            }
            set {
                this.customerStatementReportField = value;
            }
        }
        
        /// <remarks/>
        public Action ARBalanceByCustomer {
            get {
                return this.aRBalanceByCustomerField;
            }
            set {
                this.aRBalanceByCustomerField = value;
            }
        }
        
        /// <remarks/>
        public Action CustomerHistory {
            get {
                return this.customerHistoryField;
            }
            set {
                this.customerHistoryField = value;
            }
        }
        
        /// <remarks/>
        public Action ARAgedPastDue {
            get {
                return this.aRAgedPastDueField;
            }
            set {
                this.aRAgedPastDueField = value;
            }
        }
        
        /// <remarks/>
        public Action ARAgedOutstanding {
            get {
                return this.aRAgedOutstandingField;
            }
            set {
                this.aRAgedOutstandingField = value;
            }
        }
        
        /// <remarks/>
        public Action ARRegister {
            get {
                return this.aRRegisterField;
            }
            set {
                this.aRRegisterField = value;
            }
        }
        
        /// <remarks/>
        public Action CustomerDetails {
            get {
                return this.customerDetailsField;
            }
            set {
                this.customerDetailsField = value;
            }
        }
        
        /// <remarks/>
        public Action CustomerStatement {
            get {
                return this.customerStatementField;
            }
            set {
                this.customerStatementField = value;
            }
        }
        
        /// <remarks/>
        public Action SalesPrice {
            get {
                return this.salesPriceField;
            }
            set {
                this.salesPriceField = value;
            }
        }
        
        /// <remarks/>
        public Action ValidateAddresses {
            get {
                return this.validateAddressesField;
            }
            set {
                this.validateAddressesField = value;
            }
        }
        
        /// <remarks/>
        public Action ChangeID {
            get {
                return this.changeIDField;
            }
            set {
                this.changeIDField = value;
            }
        }
        
        /// <remarks/>
        public Action SetAsDonor {
            get {
                return this.setAsDonorField;
            }
            set {
                this.setAsDonorField = value;
            }
        }
        
        /// <remarks/>
        public Action AddDonorOpts {
            get {
                return this.addDonorOptsField;
            }
            set {
                this.addDonorOptsField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class AR303000Content {
        
        private AR303000Actions actionsField;
        
        private AR303000CustomerSummary customerSummaryField;
        
        private AR303000GeneralInfo generalInfoField;
        
        private AR303000GeneralInfoFinancialSettings generalInfoFinancialSettingsField;
        
        private AR303000GeneralInfoCreditVerificationRulesCreditVerification generalInfoCreditVerificationRulesCreditVerificationField;
        
        private AR303000BillingSettingsBillToContactSameAsMain billingSettingsBillToContactSameAsMainField;
        
        private AR303000BillingSettingsBillToAddressSameAsMain billingSettingsBillToAddressSameAsMainField;
        
        private AR303000BillingSettingsParentInfo billingSettingsParentInfoField;
        
        private AR303000BillingSettingsPrintAndEmailSettings billingSettingsPrintAndEmailSettingsField;
        
        private AR303000BillingSettingsDefaultPaymentMethodDefaultPaymentMethod billingSettingsDefaultPaymentMethodDefaultPaymentMethodField;
        
        private AR303000GLAccountsCashDiscountAccount gLAccountsCashDiscountAccountField;
        
        private AR303000GeneralInfoMainAddress generalInfoMainAddressField;
        
        private AR303000BillingSettingsBillToAddress billingSettingsBillToAddressField;
        
        private AR303000GeneralInfoMainContact generalInfoMainContactField;
        
        private AR303000DeliverySettingsShippingContact deliverySettingsShippingContactField;
        
        private AR303000BillingSettingsBillToContact billingSettingsBillToContactField;
        
        private AR303000Locations locationsField;
        
        private AR303000DeliverySettingsShippingContactSameAsMain deliverySettingsShippingContactSameAsMainField;
        
        private AR303000DeliverySettingsShippingAddress deliverySettingsShippingAddressField;
        
        private AR303000DeliverySettingsDefaultLocationSettings deliverySettingsDefaultLocationSettingsField;
        
        private AR303000DeliverySettingsShippingInstructions deliverySettingsShippingInstructionsField;
        
        private AR303000GLAccounts gLAccountsField;
        
        private AR303000Contacts contactsField;
        
        private AR303000Salespersons salespersonsField;
        
        private AR303000CustomerSummaryBalance customerSummaryBalanceField;
        
        private AR303000GeneralInfoCreditVerificationRules generalInfoCreditVerificationRulesField;
        
        private AR303000BillingSettingsDefaultPaymentMethod billingSettingsDefaultPaymentMethodField;
        
        private AR303000PaymentMethods paymentMethodsField;
        
        private AR303000Attributes attributesField;
        
        private AR303000Activities activitiesField;
        
        private AR303000BillingSettingsDefaultPaymentMethodPaymentMethodDetails billingSettingsDefaultPaymentMethodPaymentMethodDetailsField;

        private AR303000MailingSettingsMailings mailingSettingsMailingsField;

        private AR303000MailingSettingsRecipients mailingSettingsRecipientsField;

        private AR303000ChildAccounts childAccountsField;

        private AR303000AddDonor addDonorField;

        private AR303000DonorManagement donorManagementField;

        private AR303000SpecifyNewID specifyNewIDField;

        /// <remarks/>
        public AR303000Actions Actions {
            get {
                return this.actionsField;
            }
            set {
                this.actionsField = value;
            }
        }
        
        /// <remarks/>
        public AR303000CustomerSummary CustomerSummary {
            get {
                return this.customerSummaryField;
            }
            set {
                this.customerSummaryField = value;
            }
        }
        
        /// <remarks/>
        public AR303000GeneralInfo GeneralInfo {
            get {
                return this.generalInfoField;
            }
            set {
                this.generalInfoField = value;
            }
        }
        
        /// <remarks/>
        public AR303000GeneralInfoFinancialSettings GeneralInfoFinancialSettings {
            get {
                return this.generalInfoFinancialSettingsField;
            }
            set {
                this.generalInfoFinancialSettingsField = value;
            }
        }
        
        /// <remarks/>
        public AR303000GeneralInfoCreditVerificationRulesCreditVerification GeneralInfoCreditVerificationRulesCreditVerification {
            get {
                return this.generalInfoCreditVerificationRulesCreditVerificationField;
            }
            set {
                this.generalInfoCreditVerificationRulesCreditVerificationField = value;
            }
        }
        
        /// <remarks/>
        public AR303000BillingSettingsBillToContactSameAsMain BillingSettingsBillToContactSameAsMain {
            get {
                return this.billingSettingsBillToContactSameAsMainField;
            }
            set {
                this.billingSettingsBillToContactSameAsMainField = value;
            }
        }
        
        /// <remarks/>
        public AR303000BillingSettingsBillToAddressSameAsMain BillingSettingsBillToAddressSameAsMain {
            get {
                return this.billingSettingsBillToAddressSameAsMainField;
            }
            set {
                this.billingSettingsBillToAddressSameAsMainField = value;
            }
        }
        
        /// <remarks/>
        public AR303000BillingSettingsParentInfo BillingSettingsParentInfo {
            get {
                return this.billingSettingsParentInfoField;
            }
            set {
                this.billingSettingsParentInfoField = value;
            }
        }
        
        /// <remarks/>
        public AR303000BillingSettingsPrintAndEmailSettings BillingSettingsPrintAndEmailSettings {
            get {
                return this.billingSettingsPrintAndEmailSettingsField;
            }
            set {
                this.billingSettingsPrintAndEmailSettingsField = value;
            }
        }
        
        /// <remarks/>
        public AR303000BillingSettingsDefaultPaymentMethodDefaultPaymentMethod BillingSettingsDefaultPaymentMethodDefaultPaymentMethod {
            get {
                return this.billingSettingsDefaultPaymentMethodDefaultPaymentMethodField;
            }
            set {
                this.billingSettingsDefaultPaymentMethodDefaultPaymentMethodField = value;
            }
        }
        
        /// <remarks/>
        public AR303000GLAccountsCashDiscountAccount GLAccountsCashDiscountAccount {
            get {
                return this.gLAccountsCashDiscountAccountField;
            }
            set {
                this.gLAccountsCashDiscountAccountField = value;
            }
        }
        
        /// <remarks/>
        public AR303000GeneralInfoMainAddress GeneralInfoMainAddress {
            get {
                return this.generalInfoMainAddressField;
            }
            set {
                this.generalInfoMainAddressField = value;
            }
        }
        
        /// <remarks/>
        public AR303000BillingSettingsBillToAddress BillingSettingsBillToAddress {
            get {
                return this.billingSettingsBillToAddressField;
            }
            set {
                this.billingSettingsBillToAddressField = value;
            }
        }
        
        /// <remarks/>
        public AR303000GeneralInfoMainContact GeneralInfoMainContact {
            get {
                return this.generalInfoMainContactField;
            }
            set {
                this.generalInfoMainContactField = value;
            }
        }
        
        /// <remarks/>
        public AR303000DeliverySettingsShippingContact DeliverySettingsShippingContact {
            get {
                return this.deliverySettingsShippingContactField;
            }
            set {
                this.deliverySettingsShippingContactField = value;
            }
        }
        
        /// <remarks/>
        public AR303000BillingSettingsBillToContact BillingSettingsBillToContact {
            get {
                return this.billingSettingsBillToContactField;
            }
            set {
                this.billingSettingsBillToContactField = value;
            }
        }
        
        /// <remarks/>
        public AR303000Locations Locations {
            get {
                return this.locationsField;
            }
            set {
                this.locationsField = value;
            }
        }
        
        /// <remarks/>
        public AR303000DeliverySettingsShippingContactSameAsMain DeliverySettingsShippingContactSameAsMain {
            get {
                return this.deliverySettingsShippingContactSameAsMainField;
            }
            set {
                this.deliverySettingsShippingContactSameAsMainField = value;
            }
        }
        
        /// <remarks/>
        public AR303000DeliverySettingsShippingAddress DeliverySettingsShippingAddress {
            get {
                return this.deliverySettingsShippingAddressField;
            }
            set {
                this.deliverySettingsShippingAddressField = value;
            }
        }
        
        /// <remarks/>
        public AR303000DeliverySettingsDefaultLocationSettings DeliverySettingsDefaultLocationSettings {
            get {
                return this.deliverySettingsDefaultLocationSettingsField;
            }
            set {
                this.deliverySettingsDefaultLocationSettingsField = value;
            }
        }
        
        /// <remarks/>
        public AR303000DeliverySettingsShippingInstructions DeliverySettingsShippingInstructions {
            get {
                return this.deliverySettingsShippingInstructionsField;
            }
            set {
                this.deliverySettingsShippingInstructionsField = value;
            }
        }
        
        /// <remarks/>
        public AR303000GLAccounts GLAccounts {
            get {
                return this.gLAccountsField;
            }
            set {
                this.gLAccountsField = value;
            }
        }
        
        /// <remarks/>
        public AR303000Contacts Contacts {
            get {
                return this.contactsField;
            }
            set {
                this.contactsField = value;
            }
        }
        
        /// <remarks/>
        public AR303000Salespersons Salespersons {
            get {
                return this.salespersonsField;
            }
            set {
                this.salespersonsField = value;
            }
        }
        
        /// <remarks/>
        public AR303000CustomerSummaryBalance CustomerSummaryBalance {
            get {
                return this.customerSummaryBalanceField;
            }
            set {
                this.customerSummaryBalanceField = value;
            }
        }
        
        /// <remarks/>
        public AR303000GeneralInfoCreditVerificationRules GeneralInfoCreditVerificationRules {
            get {
                return this.generalInfoCreditVerificationRulesField;
            }
            set {
                this.generalInfoCreditVerificationRulesField = value;
            }
        }
        
        /// <remarks/>
        public AR303000BillingSettingsDefaultPaymentMethod BillingSettingsDefaultPaymentMethod {
            get {
                return this.billingSettingsDefaultPaymentMethodField;
            }
            set {
                this.billingSettingsDefaultPaymentMethodField = value;
            }
        }
        
        /// <remarks/>
        public AR303000PaymentMethods PaymentMethods {
            get {
                return this.paymentMethodsField;
            }
            set {
                this.paymentMethodsField = value;
            }
        }
        
        /// <remarks/>
        public AR303000Attributes Attributes {
            get {
                return this.attributesField;
            }
            set {
                this.attributesField = value;
            }
        }
        
        /// <remarks/>
        public AR303000Activities Activities {
            get {
                return this.activitiesField;
            }
            set {
                this.activitiesField = value;
            }
        }
        
        /// <remarks/>
        public AR303000BillingSettingsDefaultPaymentMethodPaymentMethodDetails BillingSettingsDefaultPaymentMethodPaymentMethodDetails {
            get {
                return this.billingSettingsDefaultPaymentMethodPaymentMethodDetailsField;
            }
            set {
                this.billingSettingsDefaultPaymentMethodPaymentMethodDetailsField = value;
            }
        }

        /// <remarks/>
        public AR303000MailingSettingsMailings MailingSettingsMailings {
            get {
                return this.mailingSettingsMailingsField;
            }
            set {
                this.mailingSettingsMailingsField = value;
            }
        }

        /// <remarks/>
        public AR303000MailingSettingsRecipients MailingSettingsRecipients {
            get {
                return this.mailingSettingsRecipientsField;
            }
            set {
                this.mailingSettingsRecipientsField = value;
            }
        }

        /// <remarks/>
        public AR303000ChildAccounts ChildAccounts {
            get {
                return this.childAccountsField;
            }
            set {
                this.childAccountsField = value;
            }
        }

        /// <remarks/>
        public AR303000AddDonor AddDonor {
            get {
                return this.addDonorField;
            }
            set {
                this.addDonorField = value;
            }
        }

        /// <remarks/>
        public AR303000DonorManagement DonorManagement {
            get {
                return this.donorManagementField;
            }
            set {
                this.donorManagementField = value;
            }
        }

        /// <remarks/>
        public AR303000SpecifyNewID SpecifyNewID {
            get {
                return this.specifyNewIDField;
            }
            set {
                this.specifyNewIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class ProcessResult {
        
        private ProcessStatus statusField;
        
        private int secondsField;
        
        private string messageField;
        
        /// <remarks/>
        public ProcessStatus Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        /// <remarks/>
        public int Seconds {
            get {
                return this.secondsField;
            }
            set {
                this.secondsField = value;
            }
        }
        
        /// <remarks/>
        public string Message {
            get {
                return this.messageField;
            }
            set {
                this.messageField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class LoginResult {
        
        private ErrorCode codeField;
        
        private string messageField;
        
        private string sessionField;
        
        /// <remarks/>
        public ErrorCode Code {
            get {
                return this.codeField;
            }
            set {
                this.codeField = value;
            }
        }
        
        /// <remarks/>
        public string Message {
            get {
                return this.messageField;
            }
            set {
                this.messageField = value;
            }
        }
        
        /// <remarks/>
        public string Session {
            get {
                return this.sessionField;
            }
            set {
                this.sessionField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class GetScenarioCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal GetScenarioCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        /// <remarks/>
        public Command[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((Command[])(this.results[0]));
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class LoginCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal LoginCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        /// <remarks/>
        public LoginResult Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((LoginResult)(this.results[0]));
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class AR303000GetProcessStatusCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal AR303000GetProcessStatusCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        /// <remarks/>
        public ProcessResult Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((ProcessResult)(this.results[0]));
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class AR303000GetSchemaCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal AR303000GetSchemaCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        /// <remarks/>
        public AR303000Content Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((AR303000Content)(this.results[0]));
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class AR303000ImportCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal AR303000ImportCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        /// <remarks/>
        public AR303000ImportResult[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((AR303000ImportResult[])(this.results[0]));
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class AR303000ExportCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal AR303000ExportCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        /// <remarks/>
        public string[][] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string[][])(this.results[0]));
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class AR303000SubmitCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal AR303000SubmitCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        /// <remarks/>
        public AR303000Content[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((AR303000Content[])(this.results[0]));
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class AR303010GetProcessStatusCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal AR303010GetProcessStatusCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        /// <remarks/>
        public ProcessResult Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((ProcessResult)(this.results[0]));
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class AR303010GetSchemaCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        internal AR303010GetSchemaCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        /// <remarks/>
        public AR303010Content Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((AR303010Content)(this.results[0]));
            }
        }
    }
}
