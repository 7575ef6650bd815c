namespace Palladium.ViewModels.AcumaticaWebReference {
    using System.Xml.Serialization;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR303010BillingInfoContactInformationSameAsMain {
        
        private string displayNameField;
        
        private Field sameAsMainField;
        
        private AR303010BillingInfoContactInformationSameAsMainServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field SameAsMain {
            get {
                return this.sameAsMainField;
            }
            set {
                this.sameAsMainField = value;
            }
        }
        
        public AR303010BillingInfoContactInformationSameAsMainServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR303010PaymentMethodSelectionServiceCommands {
        
        private Parameter parameterBAccountIDField;
        
        private Key keyCustomerField;
        
        private EveryValue everyCustomerField;
        
        private Key keyCardNumberField;
        
        private Field filterAddressLine1Field;
        
        private Field filterAddressLine2Field;
        
        private Field filterPostalCodeField;
        
        private Field filterPhone1Field;
        
        private Field filterCityField;
        
        private Field filterCountryField;
        
        private Field filterTaxRegistrationIDField;
        
        private Field filterCurrencyIDField;
        
        private Field filterAttentionField;
        
        private Field filterCustomerClassField;
        
        private Field filterStatusField;
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        private Attachment attachmentField;
        
        public Parameter ParameterBAccountID {
            get {
                return this.parameterBAccountIDField;
            }
            set {
                this.parameterBAccountIDField = value;
            }
        }
        
        public Key KeyCustomer {
            get {
                return this.keyCustomerField;
            }
            set {
                this.keyCustomerField = value;
            }
        }
        
        public EveryValue EveryCustomer {
            get {
                return this.everyCustomerField;
            }
            set {
                this.everyCustomerField = value;
            }
        }
        
        public Key KeyCardNumber {
            get {
                return this.keyCardNumberField;
            }
            set {
                this.keyCardNumberField = value;
            }
        }
        
        public Field FilterAddressLine1 {
            get {
                return this.filterAddressLine1Field;
            }
            set {
                this.filterAddressLine1Field = value;
            }
        }
        
        public Field FilterAddressLine2 {
            get {
                return this.filterAddressLine2Field;
            }
            set {
                this.filterAddressLine2Field = value;
            }
        }
        
        public Field FilterPostalCode {
            get {
                return this.filterPostalCodeField;
            }
            set {
                this.filterPostalCodeField = value;
            }
        }
        
        public Field FilterPhone1 {
            get {
                return this.filterPhone1Field;
            }
            set {
                this.filterPhone1Field = value;
            }
        }
        
        public Field FilterCity {
            get {
                return this.filterCityField;
            }
            set {
                this.filterCityField = value;
            }
        }
        
        public Field FilterCountry {
            get {
                return this.filterCountryField;
            }
            set {
                this.filterCountryField = value;
            }
        }
        
        public Field FilterTaxRegistrationID {
            get {
                return this.filterTaxRegistrationIDField;
            }
            set {
                this.filterTaxRegistrationIDField = value;
            }
        }
        
        public Field FilterCurrencyID {
            get {
                return this.filterCurrencyIDField;
            }
            set {
                this.filterCurrencyIDField = value;
            }
        }
        
        public Field FilterAttention {
            get {
                return this.filterAttentionField;
            }
            set {
                this.filterAttentionField = value;
            }
        }
        
        public Field FilterCustomerClass {
            get {
                return this.filterCustomerClassField;
            }
            set {
                this.filterCustomerClassField = value;
            }
        }
        
        public Field FilterStatus {
            get {
                return this.filterStatusField;
            }
            set {
                this.filterStatusField = value;
            }
        }
        
        public DeleteRow DeleteRow {
            get {
                return this.deleteRowField;
            }
            set {
                this.deleteRowField = value;
            }
        }
        
        public Answer DialogAnswer {
            get {
                return this.dialogAnswerField;
            }
            set {
                this.dialogAnswerField = value;
            }
        }
        
        public Attachment Attachment {
            get {
                return this.attachmentField;
            }
            set {
                this.attachmentField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR303010PaymentMethodSelection {
        
        private string displayNameField;
        
        private Field customerField;
        
        private Field paymentMethodField;
        
        private Field hasBillingInfoField;
        
        private Field activeField;
        
        private Field procCenterIDField;
        
        private Field customerProfileIDField;
        
        private Field cashAccountField;
        
        private Field cardAccountNoField;
        
        private Field expirationDateField;
        
        private Field cardNumberField;

        private Field noteTextField;

        private AR303010PaymentMethodSelectionServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field Customer {
            get {
                return this.customerField;
            }
            set {
                this.customerField = value;
            }
        }
        
        public Field PaymentMethod {
            get {
                return this.paymentMethodField;
            }
            set {
                this.paymentMethodField = value;
            }
        }
        
        public Field HasBillingInfo {
            get {
                return this.hasBillingInfoField;
            }
            set {
                this.hasBillingInfoField = value;
            }
        }
        
        public Field Active {
            get {
                return this.activeField;
            }
            set {
                this.activeField = value;
            }
        }
        
        public Field ProcCenterID {
            get {
                return this.procCenterIDField;
            }
            set {
                this.procCenterIDField = value;
            }
        }
        
        public Field CustomerProfileID {
            get {
                return this.customerProfileIDField;
            }
            set {
                this.customerProfileIDField = value;
            }
        }
        
        public Field CashAccount {
            get {
                return this.cashAccountField;
            }
            set {
                this.cashAccountField = value;
            }
        }
        
        public Field CardAccountNo {
            get {
                return this.cardAccountNoField;
            }
            set {
                this.cardAccountNoField = value;
            }
        }
        
        public Field ExpirationDate {
            get {
                return this.expirationDateField;
            }
            set {
                this.expirationDateField = value;
            }
        }
        
        public Field CardNumber {
            get {
                return this.cardNumberField;
            }
            set {
                this.cardNumberField = value;
            }
        }

        public Field NoteText {
            get {
                return this.noteTextField;
            }
            set {
                this.noteTextField = value;
            }
        }

        public AR303010PaymentMethodSelectionServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR303010Actions {
        
        private Action saveField;
        
        private Action cancelField;
        
        private Action insertField;
        
        private Action deleteField;
        
        private Action copyDocumentCopyPasteField;
        
        private Action pasteDocumentCopyPasteField;
        
        private Action saveTemplateCopyPasteField;
        
        private Action firstField;
        
        private Action previousField;
        
        private Action nextField;
        
        private Action lastField;
        
        private Action viewBillAddressOnMapField;
        
        private Action validateAddressesField;
        
        private Action createCCPaymentMethodHFField;
        
        private Action syncCCPaymentMethodsField;

        private Action manageCCPaymentMethodHFField;

        public Action Save {
            get {
                return this.saveField;
            }
            set {
                this.saveField = value;
            }
        }
        
        public Action Cancel {
            get {
                return this.cancelField;
            }
            set {
                this.cancelField = value;
            }
        }
        
        public Action Insert {
            get {
                return this.insertField;
            }
            set {
                this.insertField = value;
            }
        }
        
        public Action Delete {
            get {
                return this.deleteField;
            }
            set {
                this.deleteField = value;
            }
        }
        
        public Action CopyDocumentCopyPaste {
            get {
                return this.copyDocumentCopyPasteField;
            }
            set {
                this.copyDocumentCopyPasteField = value;
            }
        }
        
        public Action PasteDocumentCopyPaste {
            get {
                return this.pasteDocumentCopyPasteField;
            }
            set {
                this.pasteDocumentCopyPasteField = value;
            }
        }
        
        public Action SaveTemplateCopyPaste {
            get {
                return this.saveTemplateCopyPasteField;
            }
            set {
                this.saveTemplateCopyPasteField = value;
            }
        }
        
        public Action First {
            get {
                return this.firstField;
            }
            set {
                this.firstField = value;
            }
        }
        
        public Action Previous {
            get {
                return this.previousField;
            }
            set {
                this.previousField = value;
            }
        }
        
        public Action Next {
            get {
                return this.nextField;
            }
            set {
                this.nextField = value;
            }
        }
        
        public Action Last {
            get {
                return this.lastField;
            }
            set {
                this.lastField = value;
            }
        }
        
        public Action ViewBillAddressOnMap {
            get {
                return this.viewBillAddressOnMapField;
            }
            set {
                this.viewBillAddressOnMapField = value;
            }
        }
        
        public Action ValidateAddresses {
            get {
                return this.validateAddressesField;
            }
            set {
                this.validateAddressesField = value;
            }
        }
        
        public Action CreateCCPaymentMethodHF {
            get {
                return this.createCCPaymentMethodHFField;
            }
            set {
                this.createCCPaymentMethodHFField = value;
            }
        }
        
        public Action SyncCCPaymentMethods {
            get {
                return this.syncCCPaymentMethodsField;
            }
            set {
                this.syncCCPaymentMethodsField = value;
            }
        }
        
        public Action ManageCCPaymentMethodHF {
            get {
                return this.manageCCPaymentMethodHFField;
            }
            set {
                this.manageCCPaymentMethodHFField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR303010Content {
        
        private AR303010Actions actionsField;
        
        private AR303010PaymentMethodSelection paymentMethodSelectionField;
        
        private AR303010BillingInfoContactInformationSameAsMain billingInfoContactInformationSameAsMainField;
        
        private AR303010BillingInfoAddressSameAsMain billingInfoAddressSameAsMainField;
        
        private AR303010PaymentMethodSelectionInputMode paymentMethodSelectionInputModeField;
        
        private AR303010PaymentMethodDetails paymentMethodDetailsField;
        
        private AR303010BillingInfoAddress billingInfoAddressField;

        private AR303010BillingInfoContactInformation billingInfoContactInformationField;
        
        public AR303010Actions Actions {
            get {
                return this.actionsField;
            }
            set {
                this.actionsField = value;
            }
        }
        
        public AR303010PaymentMethodSelection PaymentMethodSelection {
            get {
                return this.paymentMethodSelectionField;
            }
            set {
                this.paymentMethodSelectionField = value;
            }
        }
        
        public AR303010BillingInfoContactInformationSameAsMain BillingInfoContactInformationSameAsMain {
            get {
                return this.billingInfoContactInformationSameAsMainField;
            }
            set {
                this.billingInfoContactInformationSameAsMainField = value;
            }
        }
        
        public AR303010BillingInfoAddressSameAsMain BillingInfoAddressSameAsMain {
            get {
                return this.billingInfoAddressSameAsMainField;
            }
            set {
                this.billingInfoAddressSameAsMainField = value;
            }
        }
        
        public AR303010PaymentMethodSelectionInputMode PaymentMethodSelectionInputMode {
            get {
                return this.paymentMethodSelectionInputModeField;
            }
            set {
                this.paymentMethodSelectionInputModeField = value;
            }
        }
        
        public AR303010PaymentMethodDetails PaymentMethodDetails {
            get {
                return this.paymentMethodDetailsField;
            }
            set {
                this.paymentMethodDetailsField = value;
            }
        }
        
        public AR303010BillingInfoAddress BillingInfoAddress {
            get {
                return this.billingInfoAddressField;
            }
            set {
                this.billingInfoAddressField = value;
            }
        }
        
        public AR303010BillingInfoContactInformation BillingInfoContactInformation {
            get {
                return this.billingInfoContactInformationField;
            }
            set {
                this.billingInfoContactInformationField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/generic/")]
    public partial class AR303000ImportResult {
        
        private bool processedField;
        
        private string errorField;

        private AR303000PrimaryKey keysField;
        
        public bool Processed {
            get {
                return this.processedField;
            }
            set {
                this.processedField = value;
            }
        }
        
        public string Error {
            get {
                return this.errorField;
            }
            set {
                this.errorField = value;
            }
        }
        
        public AR303000PrimaryKey Keys {
            get {
                return this.keysField;
            }
            set {
                this.keysField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/generic/")]
    public partial class AR303000PrimaryKey {
        
        private Value customerIDField;
        
        public Value CustomerID {
            get {
                return this.customerIDField;
            }
            set {
                this.customerIDField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class Filter {
        
        private Field fieldField;
        
        private FilterCondition conditionField;
        
        private object valueField;
        
        private object value2Field;
        
        private int openBracketsField;
        
        private int closeBracketsField;
        
        private FilterOperator operatorField;
        
        public Field Field {
            get {
                return this.fieldField;
            }
            set {
                this.fieldField = value;
            }
        }
        
        public FilterCondition Condition {
            get {
                return this.conditionField;
            }
            set {
                this.conditionField = value;
            }
        }
        
        public object Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }
        
        public object Value2 {
            get {
                return this.value2Field;
            }
            set {
                this.value2Field = value;
            }
        }
        
        public int OpenBrackets {
            get {
                return this.openBracketsField;
            }
            set {
                this.openBracketsField = value;
            }
        }
        
        public int CloseBrackets {
            get {
                return this.closeBracketsField;
            }
            set {
                this.closeBracketsField = value;
            }
        }
        
        public FilterOperator Operator {
            get {
                return this.operatorField;
            }
            set {
                this.operatorField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/generic/")]
    public partial class AR303000SpecifyNewIDServiceCommands {
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        private Attachment attachmentField;
        
        public DeleteRow DeleteRow {
            get {
                return this.deleteRowField;
            }
            set {
                this.deleteRowField = value;
            }
        }
        
        public Answer DialogAnswer {
            get {
                return this.dialogAnswerField;
            }
            set {
                this.dialogAnswerField = value;
            }
        }
        
        public Attachment Attachment {
            get {
                return this.attachmentField;
            }
            set {
                this.attachmentField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/generic/")]
    public partial class AR303000SpecifyNewID {
        
        private string displayNameField;
        
        private Field customerIDField;

        private AR303000SpecifyNewIDServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field CustomerID {
            get {
                return this.customerIDField;
            }
            set {
                this.customerIDField = value;
            }
        }

        public AR303000SpecifyNewIDServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/generic/")]
    public partial class AR303000DonorManagementServiceCommands {
        
        private Key keyDonorIDField;
        
        private NewRow newRowField;
        
        private RowNumber rowNumberField;
        
        private DeleteRow deleteRowField;

        private Answer dialogAnswerField;
        
        public Key KeyDonorID {
            get {
                return this.keyDonorIDField;
            }
            set {
                this.keyDonorIDField = value;
            }
        }
        
        public NewRow NewRow {
            get {
                return this.newRowField;
            }
            set {
                this.newRowField = value;
            }
        }
        
        public RowNumber RowNumber {
            get {
                return this.rowNumberField;
            }
            set {
                this.rowNumberField = value;
            }
        }
        
        public DeleteRow DeleteRow {
            get {
                return this.deleteRowField;
            }
            set {
                this.deleteRowField = value;
            }
        }
        
        public Answer DialogAnswer {
            get {
                return this.dialogAnswerField;
            }
            set {
                this.dialogAnswerField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/generic/")]
    public partial class AR303000DonorManagement {
        
        private string displayNameField;
        
        private Field donorIDField;
        
        private Field nameField;
        
        private Field donorField;

        private Field defaultField;

        private AR303000DonorManagementServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field DonorID {
            get {
                return this.donorIDField;
            }
            set {
                this.donorIDField = value;
            }
        }
        
        public Field Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        public Field Donor {
            get {
                return this.donorField;
            }
            set {
                this.donorField = value;
            }
        }
        
        public Field Default {
            get {
                return this.defaultField;
            }
            set {
                this.defaultField = value;
            }
        }

        public AR303000DonorManagementServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR303000AddDonorServiceCommands {
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        private Attachment attachmentField;
        
        public DeleteRow DeleteRow {
            get {
                return this.deleteRowField;
            }
            set {
                this.deleteRowField = value;
            }
        }
        
        public Answer DialogAnswer {
            get {
                return this.dialogAnswerField;
            }
            set {
                this.dialogAnswerField = value;
            }
        }
        
        public Attachment Attachment {
            get {
                return this.attachmentField;
            }
            set {
                this.attachmentField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR303000AddDonor {
        
        private string displayNameField;
        
        private Field donorIDField;
        
        private Field donorPctField;
        
        private Field isDefaultField;

        private AR303000AddDonorServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field DonorID {
            get {
                return this.donorIDField;
            }
            set {
                this.donorIDField = value;
            }
        }
        
        public Field DonorPct {
            get {
                return this.donorPctField;
            }
            set {
                this.donorPctField = value;
            }
        }
        
        public Field IsDefault {
            get {
                return this.isDefaultField;
            }
            set {
                this.isDefaultField = value;
            }
        }

        public AR303000AddDonorServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/generic/")]
    public partial class AR303000ChildAccountsServiceCommands {
        
        private Key keyCustomerField;
        
        private NewRow newRowField;
        
        private RowNumber rowNumberField;
        
        private DeleteRow deleteRowField;

        private Answer dialogAnswerField;
        
        public Key KeyCustomer {
            get {
                return this.keyCustomerField;
            }
            set {
                this.keyCustomerField = value;
            }
        }
        
        public NewRow NewRow {
            get {
                return this.newRowField;
            }
            set {
                this.newRowField = value;
            }
        }
        
        public RowNumber RowNumber {
            get {
                return this.rowNumberField;
            }
            set {
                this.rowNumberField = value;
            }
        }
        
        public DeleteRow DeleteRow {
            get {
                return this.deleteRowField;
            }
            set {
                this.deleteRowField = value;
            }
        }
        
        public Answer DialogAnswer {
            get {
                return this.dialogAnswerField;
            }
            set {
                this.dialogAnswerField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR303000ChildAccounts {
        
        private string displayNameField;
        
        private Field customerField;
        
        private Field customerNameField;
        
        private Field balanceField;
        
        private Field prepaymentsBalanceField;
        
        private Field unreleasedBalanceField;
        
        private Field openOrdersBalanceField;
        
        private Field consolidateBalanceField;
        
        private Field consolidateStatementsField;

        private Field statementCycleField;

        private AR303000ChildAccountsServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field Customer {
            get {
                return this.customerField;
            }
            set {
                this.customerField = value;
            }
        }
        
        public Field CustomerName {
            get {
                return this.customerNameField;
            }
            set {
                this.customerNameField = value;
            }
        }
        
        public Field Balance {
            get {
                return this.balanceField;
            }
            set {
                this.balanceField = value;
            }
        }
        
        public Field PrepaymentsBalance {
            get {
                return this.prepaymentsBalanceField;
            }
            set {
                this.prepaymentsBalanceField = value;
            }
        }
        
        public Field UnreleasedBalance {
            get {
                return this.unreleasedBalanceField;
            }
            set {
                this.unreleasedBalanceField = value;
            }
        }
        
        public Field OpenOrdersBalance {
            get {
                return this.openOrdersBalanceField;
            }
            set {
                this.openOrdersBalanceField = value;
            }
        }
        
        public Field ConsolidateBalance {
            get {
                return this.consolidateBalanceField;
            }
            set {
                this.consolidateBalanceField = value;
            }
        }
        
        public Field ConsolidateStatements {
            get {
                return this.consolidateStatementsField;
            }
            set {
                this.consolidateStatementsField = value;
            }
        }
        
        public Field StatementCycle {
            get {
                return this.statementCycleField;
            }
            set {
                this.statementCycleField = value;
            }
        }

        public AR303000ChildAccountsServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/generic/")]
    public partial class AR303000MailingSettingsRecipientsServiceCommands {
        
        private NewRow newRowField;
        
        private RowNumber rowNumberField;
        
        private DeleteRow deleteRowField;

        private Answer dialogAnswerField;
        
        public NewRow NewRow {
            get {
                return this.newRowField;
            }
            set {
                this.newRowField = value;
            }
        }
        
        public RowNumber RowNumber {
            get {
                return this.rowNumberField;
            }
            set {
                this.rowNumberField = value;
            }
        }
        
        public DeleteRow DeleteRow {
            get {
                return this.deleteRowField;
            }
            set {
                this.deleteRowField = value;
            }
        }
        
        public Answer DialogAnswer {
            get {
                return this.dialogAnswerField;
            }
            set {
                this.dialogAnswerField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR303000MailingSettingsRecipients {
        
        private string displayNameField;

        private Field contactTypeField;

        private Field contactIDField;

        private Field emailField;

        private Field formatField;

        private Field activeField;

        private Field bccField;

        private AR303000MailingSettingsRecipientsServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field ContactType {
            get {
                return this.contactTypeField;
            }
            set {
                this.contactTypeField = value;
            }
        }
        
        public Field ContactID {
            get {
                return this.contactIDField;
            }
            set {
                this.contactIDField = value;
            }
        }
        
        public Field Email {
            get {
                return this.emailField;
            }
            set {
                this.emailField = value;
            }
        }
        
        public Field Format {
            get {
                return this.formatField;
            }
            set {
                this.formatField = value;
            }
        }
        
        public Field Active {
            get {
                return this.activeField;
            }
            set {
                this.activeField = value;
            }
        }
        
        public Field Bcc {
            get {
                return this.bccField;
            }
            set {
                this.bccField = value;
            }
        }

        public AR303000MailingSettingsRecipientsServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR303000MailingSettingsMailingsServiceCommands {
        
        private Key keyMailingIDField;
        
        private NewRow newRowField;
        
        private RowNumber rowNumberField;
        
        private DeleteRow deleteRowField;

        private Answer dialogAnswerField;
        
        public Key KeyMailingID {
            get {
                return this.keyMailingIDField;
            }
            set {
                this.keyMailingIDField = value;
            }
        }
        
        public NewRow NewRow {
            get {
                return this.newRowField;
            }
            set {
                this.newRowField = value;
            }
        }
        
        public RowNumber RowNumber {
            get {
                return this.rowNumberField;
            }
            set {
                this.rowNumberField = value;
            }
        }
        
        public DeleteRow DeleteRow {
            get {
                return this.deleteRowField;
            }
            set {
                this.deleteRowField = value;
            }
        }
        
        public Answer DialogAnswer {
            get {
                return this.dialogAnswerField;
            }
            set {
                this.dialogAnswerField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR303000MailingSettingsMailings {
        
        private string displayNameField;
        
        private Field mailingIDField;
        
        private Field branchField;
        
        private Field emailAccountField;
        
        private Field emailAccountEmailAddressField;
        
        private Field reportField;
        
        private Field notificationTemplateField;
        
        private Field formatField;
        
        private Field activeField;

        private Field overriddenField;

        private AR303000MailingSettingsMailingsServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field MailingID {
            get {
                return this.mailingIDField;
            }
            set {
                this.mailingIDField = value;
            }
        }
        
        public Field Branch {
            get {
                return this.branchField;
            }
            set {
                this.branchField = value;
            }
        }
        
        public Field EmailAccount {
            get {
                return this.emailAccountField;
            }
            set {
                this.emailAccountField = value;
            }
        }
        
        public Field EmailAccountEmailAddress {
            get {
                return this.emailAccountEmailAddressField;
            }
            set {
                this.emailAccountEmailAddressField = value;
            }
        }
        
        public Field Report {
            get {
                return this.reportField;
            }
            set {
                this.reportField = value;
            }
        }
        
        public Field NotificationTemplate {
            get {
                return this.notificationTemplateField;
            }
            set {
                this.notificationTemplateField = value;
            }
        }
        
        public Field Format {
            get {
                return this.formatField;
            }
            set {
                this.formatField = value;
            }
        }
        
        public Field Active {
            get {
                return this.activeField;
            }
            set {
                this.activeField = value;
            }
        }
        
        public Field Overridden {
            get {
                return this.overriddenField;
            }
            set {
                this.overriddenField = value;
            }
        }

        public AR303000MailingSettingsMailingsServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
}
