namespace Palladium.ViewModels.AcumaticaCustomer {
    using System.Xml.Serialization;
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public partial class GeneralInfoCreditVerificationRulesCreditVerificationServiceCommands {
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        private Attachment attachmentField;
        
        /// <remarks/>
        public DeleteRow DeleteRow {
            get {
                return this.deleteRowField;
            }
            set {
                this.deleteRowField = value;
            }
        }
        
        /// <remarks/>
        public Answer DialogAnswer {
            get {
                return this.dialogAnswerField;
            }
            set {
                this.dialogAnswerField = value;
            }
        }
        
        /// <remarks/>
        public Attachment Attachment {
            get {
                return this.attachmentField;
            }
            set {
                this.attachmentField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public partial class GeneralInfoCreditVerificationRulesCreditVerification {
        
        private string displayNameField;
        
        private Field creditVerificationField;
        
        private Field creditLimitField;
        
        private Field creditDaysPastDueField;
        
        private GeneralInfoCreditVerificationRulesCreditVerificationServiceCommands serviceCommandsField;
        
        /// <remarks/>
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        /// <remarks/>
        public Field CreditVerification {
            get {
                return this.creditVerificationField;
            }
            set {
                this.creditVerificationField = value;
            }
        }
        
        /// <remarks/>
        public Field CreditLimit {
            get {
                return this.creditLimitField;
            }
            set {
                this.creditLimitField = value;
            }
        }
        
        /// <remarks/>
        public Field CreditDaysPastDue {
            get {
                return this.creditDaysPastDueField;
            }
            set {
                this.creditDaysPastDueField = value;
            }
        }
        
        /// <remarks/>
        public GeneralInfoCreditVerificationRulesCreditVerificationServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public partial class GeneralInfoFinancialSettingsServiceCommands {
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        private Attachment attachmentField;
        
        /// <remarks/>
        public DeleteRow DeleteRow {
            get {
                return this.deleteRowField;
            }
            set {
                this.deleteRowField = value;
            }
        }
        
        /// <remarks/>
        public Answer DialogAnswer {
            get {
                return this.dialogAnswerField;
            }
            set {
                this.dialogAnswerField = value;
            }
        }
        
        /// <remarks/>
        public Attachment Attachment {
            get {
                return this.attachmentField;
            }
            set {
                this.attachmentField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public partial class GeneralInfoFinancialSettings {
        
        private string displayNameField;
        
        private Field donorField;
        
        private Field customerClassField;
        
        private Field termsField;
        
        private Field statementCycleIDField;
        
        private Field autoApplyPaymentsField;
        
        private Field applyOverdueChargesField;
        
        private Field enableWriteOffsField;
        
        private Field writeOffLimitField;
        
        private Field currencyIDField;
        
        private Field enableCurrencyOverrideField;
        
        private Field currRateTypeField;
        
        private Field enableRateOverrideField;
        
        private GeneralInfoFinancialSettingsServiceCommands serviceCommandsField;
        
        /// <remarks/>
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        /// <remarks/>
        public Field Donor {
            get {
                return this.donorField;
            }
            set {
                this.donorField = value;
            }
        }
        
        /// <remarks/>
        public Field CustomerClass {
            get {
                return this.customerClassField;
            }
            set {
                this.customerClassField = value;
            }
        }
        
        /// <remarks/>
        public Field Terms {
            get {
                return this.termsField;
            }
            set {
                this.termsField = value;
            }
        }
        
        /// <remarks/>
        public Field StatementCycleID {
            get {
                return this.statementCycleIDField;
            }
            set {
                this.statementCycleIDField = value;
            }
        }
        
        /// <remarks/>
        public Field AutoApplyPayments {
            get {
                return this.autoApplyPaymentsField;
            }
            set {
                this.autoApplyPaymentsField = value;
            }
        }
        
        /// <remarks/>
        public Field ApplyOverdueCharges {
            get {
                return this.applyOverdueChargesField;
            }
            set {
                this.applyOverdueChargesField = value;
            }
        }
        
        /// <remarks/>
        public Field EnableWriteOffs {
            get {
                return this.enableWriteOffsField;
            }
            set {
                this.enableWriteOffsField = value;
            }
        }
        
        /// <remarks/>
        public Field WriteOffLimit {
            get {
                return this.writeOffLimitField;
            }
            set {
                this.writeOffLimitField = value;
            }
        }
        
        /// <remarks/>
        public Field CurrencyID {
            get {
                return this.currencyIDField;
            }
            set {
                this.currencyIDField = value;
            }
        }
        
        /// <remarks/>
        public Field EnableCurrencyOverride {
            get {
                return this.enableCurrencyOverrideField;
            }
            set {
                this.enableCurrencyOverrideField = value;
            }
        }
        
        /// <remarks/>
        public Field CurrRateType {
            get {
                return this.currRateTypeField;
            }
            set {
                this.currRateTypeField = value;
            }
        }
        
        /// <remarks/>
        public Field EnableRateOverride {
            get {
                return this.enableRateOverrideField;
            }
            set {
                this.enableRateOverrideField = value;
            }
        }
        
        /// <remarks/>
        public GeneralInfoFinancialSettingsServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public partial class GeneralInfoServiceCommands {
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        private Attachment attachmentField;
        
        /// <remarks/>
        public DeleteRow DeleteRow {
            get {
                return this.deleteRowField;
            }
            set {
                this.deleteRowField = value;
            }
        }
        
        /// <remarks/>
        public Answer DialogAnswer {
            get {
                return this.dialogAnswerField;
            }
            set {
                this.dialogAnswerField = value;
            }
        }
        
        /// <remarks/>
        public Attachment Attachment {
            get {
                return this.attachmentField;
            }
            set {
                this.attachmentField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public partial class GeneralInfo {
        
        private string displayNameField;
        
        private Field accountRefField;
        
        private GeneralInfoServiceCommands serviceCommandsField;
        
        /// <remarks/>
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        /// <remarks/>
        public Field AccountRef {
            get {
                return this.accountRefField;
            }
            set {
                this.accountRefField = value;
            }
        }
        
        /// <remarks/>
        public GeneralInfoServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public partial class CustomerSummaryServiceCommands {
        
        private Key keyCustomerIDField;
        
        private EveryValue everyCustomerIDField;
        
        private Field filterPhone1Field;
        
        private Field filterCityField;
        
        private Field filterCountryField;
        
        private Field filterEmailField;
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        private Attachment attachmentField;
        
        /// <remarks/>
        public Key KeyCustomerID {
            get {
                return this.keyCustomerIDField;
            }
            set {
                this.keyCustomerIDField = value;
            }
        }
        
        /// <remarks/>
        public EveryValue EveryCustomerID {
            get {
                return this.everyCustomerIDField;
            }
            set {
                this.everyCustomerIDField = value;
            }
        }
        
        /// <remarks/>
        public Field FilterPhone1 {
            get {
                return this.filterPhone1Field;
            }
            set {
                this.filterPhone1Field = value;
            }
        }
        
        /// <remarks/>
        public Field FilterCity {
            get {
                return this.filterCityField;
            }
            set {
                this.filterCityField = value;
            }
        }
        
        /// <remarks/>
        public Field FilterCountry {
            get {
                return this.filterCountryField;
            }
            set {
                this.filterCountryField = value;
            }
        }
        
        /// <remarks/>
        public Field FilterEmail {
            get {
                return this.filterEmailField;
            }
            set {
                this.filterEmailField = value;
            }
        }
        
        /// <remarks/>
        public DeleteRow DeleteRow {
            get {
                return this.deleteRowField;
            }
            set {
                this.deleteRowField = value;
            }
        }
        
        /// <remarks/>
        public Answer DialogAnswer {
            get {
                return this.dialogAnswerField;
            }
            set {
                this.dialogAnswerField = value;
            }
        }
        
        /// <remarks/>
        public Attachment Attachment {
            get {
                return this.attachmentField;
            }
            set {
                this.attachmentField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public partial class CustomerSummary {
        
        private string displayNameField;
        
        private Field customerIDField;
        
        private Field customerNameField;
        
        private Field statusField;
        
        private Field noteTextField;
        
        private CustomerSummaryServiceCommands serviceCommandsField;
        
        /// <remarks/>
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        /// <remarks/>
        public Field CustomerID {
            get {
                return this.customerIDField;
            }
            set {
                this.customerIDField = value;
            }
        }
        
        /// <remarks/>
        public Field CustomerName {
            get {
                return this.customerNameField;
            }
            set {
                this.customerNameField = value;
            }
        }
        
        /// <remarks/>
        public Field Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        /// <remarks/>
        public Field NoteText {
            get {
                return this.noteTextField;
            }
            set {
                this.noteTextField = value;
            }
        }
        
        /// <remarks/>
        public CustomerSummaryServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public partial class Actions {
        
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
}
