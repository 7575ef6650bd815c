namespace Palladium.ViewModels.AcumaticaWebReference {
    using System.Diagnostics;
    using System.Xml.Serialization;
    using System;
    using System.Xml.Schema;
    using Newtonsoft.Json;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class GI009999PrimaryKey {
        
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
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class GI009999ValuesForUpdateServiceCommands {
        
        private NewRow newRowField;
        
        private RowNumber rowNumberField;
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        /// <remarks/>
        public NewRow NewRow {
            get {
                return this.newRowField;
            }
            set {
                this.newRowField = value;
            }
        }
        
        /// <remarks/>
        public RowNumber RowNumber {
            get {
                return this.rowNumberField;
            }
            set {
                this.rowNumberField = value;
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
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class GI009999ValuesForUpdate {

        private string displayNameField;

        private Field selectedField;

        private Field fieldNameField;

        private Field nameField;

        private Field valueField;

        private GI009999ValuesForUpdateServiceCommands serviceCommandsField;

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
        public Field Selected {
            get {
                return this.selectedField;
            }
            set {
                this.selectedField = value;
            }
        }

        /// <remarks/>
        public Field FieldName {
            get {
                return this.fieldNameField;
            }
            set {
                this.fieldNameField = value;
            }
        }

        /// <remarks/>
        public Field Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }

        /// <remarks/>
        public Field Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }

        /// <remarks/>
        public GI009999ValuesForUpdateServiceCommands ServiceCommands {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class GI009999EnterKeysServiceCommands {
        
        private NewRow newRowField;
        
        private RowNumber rowNumberField;
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        /// <remarks/>
        public NewRow NewRow {
            get {
                return this.newRowField;
            }
            set {
                this.newRowField = value;
            }
        }
        
        /// <remarks/>
        public RowNumber RowNumber {
            get {
                return this.rowNumberField;
            }
            set {
                this.rowNumberField = value;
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
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class GI009999EnterKeys {

        private string displayNameField;

        private Field fieldNameField;

        private Field keyField;

        private Field valueField;

        private GI009999EnterKeysServiceCommands serviceCommandsField;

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
        public Field FieldName {
            get {
                return this.fieldNameField;
            }
            set {
                this.fieldNameField = value;
            }
        }

        /// <remarks/>
        public Field Key {
            get {
                return this.keyField;
            }
            set {
                this.keyField = value;
            }
        }

        /// <remarks/>
        public Field Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }

        /// <remarks/>
        public GI009999EnterKeysServiceCommands ServiceCommands {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class GI009999ResultServiceCommands {
        
        private Key keyCustomerIDField;
        
        private NewRow newRowField;
        
        private RowNumber rowNumberField;
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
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
        public NewRow NewRow {
            get {
                return this.newRowField;
            }
            set {
                this.newRowField = value;
            }
        }
        
        /// <remarks/>
        public RowNumber RowNumber {
            get {
                return this.rowNumberField;
            }
            set {
                this.rowNumberField = value;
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
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class GI009999Result {

        private string displayNameField;

        private Field selectedField;

        private Field rowNumberField;

        private Field customerIDField;

        private Field customerNameField;

        private Field creditLimitField;

        private Field statusField;

        private Field accountRefField;

        private Field customerClassField;

        private Field aRBalancesCurrentBalField;

        private GI009999ResultServiceCommands serviceCommandsField;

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
        public Field Selected {
            get {
                return this.selectedField;
            }
            set {
                this.selectedField = value;
            }
        }

        /// <remarks/>
        public Field RowNumber {
            get {
                return this.rowNumberField;
            }
            set {
                this.rowNumberField = value;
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
        public Field CreditLimit {
            get {
                return this.creditLimitField;
            }
            set {
                this.creditLimitField = value;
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
        public Field AccountRef {
            get {
                return this.accountRefField;
            }
            set {
                this.accountRefField = value;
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
        public Field ARBalancesCurrentBal {
            get {
                return this.aRBalancesCurrentBalField;
            }
            set {
                this.aRBalancesCurrentBalField = value;
            }
        }

        /// <remarks/>
        public GI009999ResultServiceCommands ServiceCommands {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class GI009999Actions {
        
        private Action cancelField;
        
        private Action insertField;
        
        private Action editDetailField;
        
        private Action actionsMenuField;
        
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
        public Action EditDetail {
            get {
                return this.editDetailField;
            }
            set {
                this.editDetailField = value;
            }
        }
        
        /// <remarks/>
        public Action ActionsMenu {
            get {
                return this.actionsMenuField;
            }
            set {
                this.actionsMenuField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class GI009999Content {

        private GI009999Actions actionsField;

        private GI009999Result resultField;

        private GI009999EnterKeys enterKeysField;

        private GI009999ValuesForUpdate valuesForUpdateField;

        /// <remarks/>
        public GI009999Actions Actions {
            get {
                return this.actionsField;
            }
            set {
                this.actionsField = value;
            }
        }

        /// <remarks/>
        public GI009999Result Result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }

        /// <remarks/>
        public GI009999EnterKeys EnterKeys {
            get {
                return this.enterKeysField;
            }
            set {
                this.enterKeysField = value;
            }
        }

        /// <remarks/>
        public GI009999ValuesForUpdate ValuesForUpdate {
            get {
                return this.valuesForUpdateField;
            }
            set {
                this.valuesForUpdateField = value;
            }
        }
    }
}
namespace Palladium.ViewModels.AcumaticaWebReference {
    using System.Diagnostics;
    using System.Xml.Serialization;
    using System;
    using System.Xml.Schema;
    using Newtonsoft.Json;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR402000ImportResult {
        
        private bool processedField;
        
        private string errorField;
        
        /// <remarks/>
        public bool Processed {
            get {
                return this.processedField;
            }
            set {
                this.processedField = value;
            }
        }
        
        /// <remarks/>
        public string Error {
            get {
                return this.errorField;
            }
            set {
                this.errorField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR402000DocumentsServiceCommands {
        
        private Key keyReferenceNbrField;
        
        private NewRow newRowField;
        
        private RowNumber rowNumberField;
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        private Attachment attachmentField;
        
        /// <remarks/>
        public Key KeyReferenceNbr {
            get {
                return this.keyReferenceNbrField;
            }
            set {
                this.keyReferenceNbrField = value;
            }
        }
        
        /// <remarks/>
        public NewRow NewRow {
            get {
                return this.newRowField;
            }
            set {
                this.newRowField = value;
            }
        }
        
        /// <remarks/>
        public RowNumber RowNumber {
            get {
                return this.rowNumberField;
            }
            set {
                this.rowNumberField = value;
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR402000Documents {

        private string displayNameField;

        private Field customerField;

        private Field typeDisplayDocTypeField;

        private Field referenceNbrField;

        private Field postPeriodField;

        private Field dateField;

        private Field dueDateField;

        private Field statusField;

        private Field currencyField;

        private Field currencyOriginAmountField;

        private Field currencyPeriodBegBalanceField;

        private Field currencyBalanceField;

        private Field currencyCashDiscountTakenField;

        private Field originAmountField;

        private Field periodBegBalanceField;

        private Field balanceField;

        private Field cashDiscountTakenField;

        private Field rGOLAmountField;

        private Field paymentMethodField;

        private Field customerInvoiceNbrPaymentNbrField;

        private Field descriptionField;

        private Field noteTextField;

        private AR402000DocumentsServiceCommands serviceCommandsField;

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
        public Field Customer {
            get {
                return this.customerField;
            }
            set {
                this.customerField = value;
            }
        }

        /// <remarks/>
        public Field TypeDisplayDocType {
            get {
                return this.typeDisplayDocTypeField;
            }
            set {
                this.typeDisplayDocTypeField = value;
            }
        }

        /// <remarks/>
        public Field ReferenceNbr {
            get {
                return this.referenceNbrField;
            }
            set {
                this.referenceNbrField = value;
            }
        }

        /// <remarks/>
        public Field PostPeriod {
            get {
                return this.postPeriodField;
            }
            set {
                this.postPeriodField = value;
            }
        }

        /// <remarks/>
        public Field Date {
            get {
                return this.dateField;
            }
            set {
                this.dateField = value;
            }
        }

        /// <remarks/>
        public Field DueDate {
            get {
                return this.dueDateField;
            }
            set {
                this.dueDateField = value;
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
        public Field Currency {
            get {
                return this.currencyField;
            }
            set {
                this.currencyField = value;
            }
        }

        /// <remarks/>
        public Field CurrencyOriginAmount {
            get {
                return this.currencyOriginAmountField;
            }
            set {
                this.currencyOriginAmountField = value;
            }
        }

        /// <remarks/>
        public Field CurrencyPeriodBegBalance {
            get {
                return this.currencyPeriodBegBalanceField;
            }
            set {
                this.currencyPeriodBegBalanceField = value;
            }
        }

        /// <remarks/>
        public Field CurrencyBalance {
            get {
                return this.currencyBalanceField;
            }
            set {
                this.currencyBalanceField = value;
            }
        }

        /// <remarks/>
        public Field CurrencyCashDiscountTaken {
            get {
                return this.currencyCashDiscountTakenField;
            }
            set {
                this.currencyCashDiscountTakenField = value;
            }
        }

        /// <remarks/>
        public Field OriginAmount {
            get {
                return this.originAmountField;
            }
            set {
                this.originAmountField = value;
            }
        }

        /// <remarks/>
        public Field PeriodBegBalance {
            get {
                return this.periodBegBalanceField;
            }
            set {
                this.periodBegBalanceField = value;
            }
        }

        /// <remarks/>
        public Field Balance {
            get {
                return this.balanceField;
            }
            set {
                this.balanceField = value;
            }
        }

        /// <remarks/>
        public Field CashDiscountTaken {
            get {
                return this.cashDiscountTakenField;
            }
            set {
                this.cashDiscountTakenField = value;
            }
        }

        /// <remarks/>
        public Field RGOLAmount {
            get {
                return this.rGOLAmountField;
            }
            set {
                this.rGOLAmountField = value;
            }
        }

        /// <remarks/>
        public Field PaymentMethod {
            get {
                return this.paymentMethodField;
            }
            set {
                this.paymentMethodField = value;
            }
        }

        /// <remarks/>
        public Field CustomerInvoiceNbrPaymentNbr {
            get {
                return this.customerInvoiceNbrPaymentNbrField;
            }
            set {
                this.customerInvoiceNbrPaymentNbrField = value;
            }
        }

        /// <remarks/>
        public Field Description {
            get {
                return this.descriptionField;
            }
            set {
                this.descriptionField = value;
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
        public AR402000DocumentsServiceCommands ServiceCommands {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR402000SelectionServiceCommands {
        
        private EveryValue everyBranchField;
        
        private EveryValue everyCustomerField;
        
        private EveryValue everyPeriodField;
        
        private EveryValue everyCurrencyField;
        
        private EveryValue everyARAccountField;
        
        private EveryValue everyARSubaccountField;
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        private Attachment attachmentField;
        
        /// <remarks/>
        public EveryValue EveryBranch {
            get {
                return this.everyBranchField;
            }
            set {
                this.everyBranchField = value;
            }
        }
        
        /// <remarks/>
        public EveryValue EveryCustomer {
            get {
                return this.everyCustomerField;
            }
            set {
                this.everyCustomerField = value;
            }
        }
        
        /// <remarks/>
        public EveryValue EveryPeriod {
            get {
                return this.everyPeriodField;
            }
            set {
                this.everyPeriodField = value;
            }
        }
        
        /// <remarks/>
        public EveryValue EveryCurrency {
            get {
                return this.everyCurrencyField;
            }
            set {
                this.everyCurrencyField = value;
            }
        }
        
        /// <remarks/>
        public EveryValue EveryARAccount {
            get {
                return this.everyARAccountField;
            }
            set {
                this.everyARAccountField = value;
            }
        }
        
        /// <remarks/>
        public EveryValue EveryARSubaccount {
            get {
                return this.everyARSubaccountField;
            }
            set {
                this.everyARSubaccountField = value;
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR402000Selection {

        private string displayNameField;

        private Field branchField;

        private Field customerField;

        private Field periodField;

        private Field currencyField;

        private Field aRAccountField;

        private Field aRSubaccountField;

        private Field showAllDocumentsField;

        private Field includeUnreleasedDocumentsField;

        private Field byFinancialPeriodField;

        private Field balanceByDocumentsField;

        private Field currentBalanceField;

        private Field prepaymentsBalanceField;

        private Field balanceDiscrepancyField;

        private Field balanceByDocumentsCurrencyField;

        private Field currentBalanceCurrencyField;

        private Field prepaymentsBalanceCurrencyField;

        private Field balanceDiscrepancyCurrencyField;

        private Field includeChildAccountsField;

        private AR402000SelectionServiceCommands serviceCommandsField;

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
        public Field Branch {
            get {
                return this.branchField;
            }
            set {
                this.branchField = value;
            }
        }

        /// <remarks/>
        public Field Customer {
            get {
                return this.customerField;
            }
            set {
                this.customerField = value;
            }
        }

        /// <remarks/>
        public Field Period {
            get {
                return this.periodField;
            }
            set {
                this.periodField = value;
            }
        }

        /// <remarks/>
        public Field Currency {
            get {
                return this.currencyField;
            }
            set {
                this.currencyField = value;
            }
        }

        /// <remarks/>
        public Field ARAccount {
            get {
                return this.aRAccountField;
            }
            set {
                this.aRAccountField = value;
            }
        }

        /// <remarks/>
        public Field ARSubaccount {
            get {
                return this.aRSubaccountField;
            }
            set {
                this.aRSubaccountField = value;
            }
        }

        /// <remarks/>
        public Field ShowAllDocuments {
            get {
                return this.showAllDocumentsField;
            }
            set {
                this.showAllDocumentsField = value;
            }
        }

        /// <remarks/>
        public Field IncludeUnreleasedDocuments {
            get {
                return this.includeUnreleasedDocumentsField;
            }
            set {
                this.includeUnreleasedDocumentsField = value;
            }
        }

        /// <remarks/>
        public Field ByFinancialPeriod {
            get {
                return this.byFinancialPeriodField;
            }
            set {
                this.byFinancialPeriodField = value;
            }
        }

        /// <remarks/>
        public Field BalanceByDocuments {
            get {
                return this.balanceByDocumentsField;
            }
            set {
                this.balanceByDocumentsField = value;
            }
        }

        /// <remarks/>
        public Field CurrentBalance {
            get {
                return this.currentBalanceField;
            }
            set {
                this.currentBalanceField = value;
            }
        }

        /// <remarks/>
        public Field PrepaymentsBalance {
            get {
                return this.prepaymentsBalanceField;
            }
            set {
                this.prepaymentsBalanceField = value;
            }
        }

        /// <remarks/>
        public Field BalanceDiscrepancy {
            get {
                return this.balanceDiscrepancyField;
            }
            set {
                this.balanceDiscrepancyField = value;
            }
        }

        /// <remarks/>
        public Field BalanceByDocumentsCurrency {
            get {
                return this.balanceByDocumentsCurrencyField;
            }
            set {
                this.balanceByDocumentsCurrencyField = value;
            }
        }

        /// <remarks/>
        public Field CurrentBalanceCurrency {
            get {
                return this.currentBalanceCurrencyField;
            }
            set {
                this.currentBalanceCurrencyField = value;
            }
        }

        /// <remarks/>
        public Field PrepaymentsBalanceCurrency {
            get {
                return this.prepaymentsBalanceCurrencyField;
            }
            set {
                this.prepaymentsBalanceCurrencyField = value;
            }
        }

        /// <remarks/>
        public Field BalanceDiscrepancyCurrency {
            get {
                return this.balanceDiscrepancyCurrencyField;
            }
            set {
                this.balanceDiscrepancyCurrencyField = value;
            }
        }

        /// <remarks/>
        public Field IncludeChildAccounts {
            get {
                return this.includeChildAccountsField;
            }
            set {
                this.includeChildAccountsField = value;
            }
        }

        /// <remarks/>
        public AR402000SelectionServiceCommands ServiceCommands {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR402000Actions {

        private Action cancelField;

        private Action viewDocumentField;

        private Action previousPeriodField;

        private Action nextPeriodField;

        private Action createInvoiceActionsfolderField;

        private Action createPaymentActionsfolderField;

        private Action payDocumentActionsfolderField;

        private Action createInvoiceField;

        private Action createPaymentField;

        private Action payDocumentField;

        private Action aRBalanceByCustomerReportReportsfolderField;

        private Action customerHistoryReportReportsfolderField;

        private Action aRAgedPastDueReportReportsfolderField;

        private Action aRAgedOutstandingReportReportsfolderField;

        private Action aRRegisterReportReportsfolderField;

        private Action aRBalanceByCustomerReportField;

        private Action customerHistoryReportField;

        private Action aRAgedPastDueReportField;

        private Action aRAgedOutstandingReportField;

        private Action aRRegisterReportField;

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
        public Action ViewDocument {
            get {
                return this.viewDocumentField;
            }
            set {
                this.viewDocumentField = value;
            }
        }

        /// <remarks/>
        public Action PreviousPeriod {
            get {
                return this.previousPeriodField;
            }
            set {
                this.previousPeriodField = value;
            }
        }

        /// <remarks/>
        public Action NextPeriod {
            get {
                return this.nextPeriodField;
            }
            set {
                this.nextPeriodField = value;
            }
        }

        /// <remarks/>
        public Action CreateInvoiceActionsfolder {
            get {
                return this.createInvoiceActionsfolderField;
            }
            set {
                this.createInvoiceActionsfolderField = value;
            }
        }

        /// <remarks/>
        public Action CreatePaymentActionsfolder {
            get {
                return this.createPaymentActionsfolderField;
            }
            set {
                this.createPaymentActionsfolderField = value;
            }
        }

        /// <remarks/>
        public Action PayDocumentActionsfolder {
            get {
                return this.payDocumentActionsfolderField;
            }
            set {
                this.payDocumentActionsfolderField = value;
            }
        }

        /// <remarks/>
        public Action CreateInvoice {
            get {
                return this.createInvoiceField;
            }
            set {
                this.createInvoiceField = value;
            }
        }

        /// <remarks/>
        public Action CreatePayment {
            get {
                return this.createPaymentField;
            }
            set {
                this.createPaymentField = value;
            }
        }

        /// <remarks/>
        public Action PayDocument {
            get {
                return this.payDocumentField;
            }
            set {
                this.payDocumentField = value;
            }
        }

        /// <remarks/>
        public Action ARBalanceByCustomerReportReportsfolder {
            get {
                return this.aRBalanceByCustomerReportReportsfolderField;
            }
            set {
                this.aRBalanceByCustomerReportReportsfolderField = value;
            }
        }

        /// <remarks/>
        public Action CustomerHistoryReportReportsfolder {
            get {
                return this.customerHistoryReportReportsfolderField;
            }
            set {
                this.customerHistoryReportReportsfolderField = value;
            }
        }

        /// <remarks/>
        public Action ARAgedPastDueReportReportsfolder {
            get {
                return this.aRAgedPastDueReportReportsfolderField;
            }
            set {
                this.aRAgedPastDueReportReportsfolderField = value;
            }
        }

        /// <remarks/>
        public Action ARAgedOutstandingReportReportsfolder {
            get {
                return this.aRAgedOutstandingReportReportsfolderField;
            }
            set {
                this.aRAgedOutstandingReportReportsfolderField = value;
            }
        }

        /// <remarks/>
        public Action ARRegisterReportReportsfolder {
            get {
                return this.aRRegisterReportReportsfolderField;
            }
            set {
                this.aRRegisterReportReportsfolderField = value;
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
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR402000Content {
        
        private AR402000Actions actionsField;
        
        private AR402000Selection selectionField;
        
        private AR402000Documents documentsField;
        
        /// <remarks/>
        public AR402000Actions Actions {
            get {
                return this.actionsField;
            }
            set {
                this.actionsField = value;
            }
        }
        
        /// <remarks/>
        public AR402000Selection Selection {
            get {
                return this.selectionField;
            }
            set {
                this.selectionField = value;
            }
        }
        
        /// <remarks/>
        public AR402000Documents Documents {
            get {
                return this.documentsField;
            }
            set {
                this.documentsField = value;
            }
        }
    }
}
namespace Palladium.ViewModels.AcumaticaWebReference {
    using System.Diagnostics;
    using System.Xml.Serialization;
    using System;
    using System.Xml.Schema;
    using Newtonsoft.Json;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR401000ImportResult {
        
        private bool processedField;
        
        private string errorField;
        
        /// <remarks/>
        public bool Processed {
            get {
                return this.processedField;
            }
            set {
                this.processedField = value;
            }
        }
        
        /// <remarks/>
        public string Error {
            get {
                return this.errorField;
            }
            set {
                this.errorField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR401000CustomersServiceCommands {
        
        private Key keyCustomerIDField;
        
        private NewRow newRowField;
        
        private RowNumber rowNumberField;
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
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
        public NewRow NewRow {
            get {
                return this.newRowField;
            }
            set {
                this.newRowField = value;
            }
        }
        
        /// <remarks/>
        public RowNumber RowNumber {
            get {
                return this.rowNumberField;
            }
            set {
                this.rowNumberField = value;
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
    }
}
