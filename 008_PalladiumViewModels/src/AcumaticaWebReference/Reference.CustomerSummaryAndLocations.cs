namespace Palladium.ViewModels.AcumaticaWebReference {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR401000Customers {
        
        private string displayNameField;
        
        private Field customerIDField;
        
        private Field customerNameField;
        
        private Field lastActivityPeriodField;
        
        private Field currencyIDField;
        
        private Field currencyBeginningBalanceField;
        
        private Field currencyEndingBalanceField;
        
        private Field currencyBalanceField;
        
        private Field currencyPrepaymentsBalanceField;
        
        private Field currencyPTDSalesField;
        
        private Field currencyPTDPaymentsField;
        
        private Field currencyPTDCashDiscountTakenField;
        
        private Field currencyPTDCreditMemosField;
        
        private Field currencyPTDDebitMemosField;
        
        private Field currencyPTDPrepaymentsField;
        
        private Field beginningBalanceField;
        
        private Field endingBalanceField;
        
        private Field balanceField;
        
        private Field prepaymentsBalanceField;
        
        private Field pTDSalesField;
        
        private Field pTDPaymentsField;
        
        private Field pTDCashDiscountTakenField;
        
        private Field pTDRealizedGainLossField;
        
        private Field pTDCreditMemosField;
        
        private Field pTDDebitMemosField;
        
        private Field unrealizedGainLossField;
        
        private Field pTDPrepaymentsField;
        
        private AR401000CustomersServiceCommands serviceCommandsField;
        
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
        
        public Field CustomerName {
            get {
                return this.customerNameField;
            }
            set {
                this.customerNameField = value;
            }
        }
        
        public Field LastActivityPeriod {
            get {
                return this.lastActivityPeriodField;
            }
            set {
                this.lastActivityPeriodField = value;
            }
        }
        
        public Field CurrencyID {
            get {
                return this.currencyIDField;
            }
            set {
                this.currencyIDField = value;
            }
        }
        
        public Field CurrencyBeginningBalance {
            get {
                return this.currencyBeginningBalanceField;
            }
            set {
                this.currencyBeginningBalanceField = value;
            }
        }
        
        public Field CurrencyEndingBalance {
            get {
                return this.currencyEndingBalanceField;
            }
            set {
                this.currencyEndingBalanceField = value;
            }
        }
        
        public Field CurrencyBalance {
            get {
                return this.currencyBalanceField;
            }
            set {
                this.currencyBalanceField = value;
            }
        }
        
        public Field CurrencyPrepaymentsBalance {
            get {
                return this.currencyPrepaymentsBalanceField;
            }
            set {
                this.currencyPrepaymentsBalanceField = value;
            }
        }
        
        public Field CurrencyPTDSales {
            get {
                return this.currencyPTDSalesField;
            }
            set {
                this.currencyPTDSalesField = value;
            }
        }
        
        public Field CurrencyPTDPayments {
            get {
                return this.currencyPTDPaymentsField;
            }
            set {
                this.currencyPTDPaymentsField = value;
            }
        }
        
        public Field CurrencyPTDCashDiscountTaken {
            get {
                return this.currencyPTDCashDiscountTakenField;
            }
            set {
                this.currencyPTDCashDiscountTakenField = value;
            }
        }
        
        public Field CurrencyPTDCreditMemos {
            get {
                return this.currencyPTDCreditMemosField;
            }
            set {
                this.currencyPTDCreditMemosField = value;
            }
        }
        
        public Field CurrencyPTDDebitMemos {
            get {
                return this.currencyPTDDebitMemosField;
            }
            set {
                this.currencyPTDDebitMemosField = value;
            }
        }
        
        public Field CurrencyPTDPrepayments {
            get {
                return this.currencyPTDPrepaymentsField;
            }
            set {
                this.currencyPTDPrepaymentsField = value;
            }
        }
        
        public Field BeginningBalance {
            get {
                return this.beginningBalanceField;
            }
            set {
                this.beginningBalanceField = value;
            }
        }
        
        public Field EndingBalance {
            get {
                return this.endingBalanceField;
            }
            set {
                this.endingBalanceField = value;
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
        
        public Field PTDSales {
            get {
                return this.pTDSalesField;
            }
            set {
                this.pTDSalesField = value;
            }
        }
        
        public Field PTDPayments {
            get {
                return this.pTDPaymentsField;
            }
            set {
                this.pTDPaymentsField = value;
            }
        }
        
        public Field PTDCashDiscountTaken {
            get {
                return this.pTDCashDiscountTakenField;
            }
            set {
                this.pTDCashDiscountTakenField = value;
            }
        }
        
        public Field PTDRealizedGainLoss {
            get {
                return this.pTDRealizedGainLossField;
            }
            set {
                this.pTDRealizedGainLossField = value;
            }
        }
        
        public Field PTDCreditMemos {
            get {
                return this.pTDCreditMemosField;
            }
            set {
                this.pTDCreditMemosField = value;
            }
        }
        
        public Field PTDDebitMemos {
            get {
                return this.pTDDebitMemosField;
            }
            set {
                this.pTDDebitMemosField = value;
            }
        }
        
        public Field UnrealizedGainLoss {
            get {
                return this.unrealizedGainLossField;
            }
            set {
                this.unrealizedGainLossField = value;
            }
        }
        
        public Field PTDPrepayments {
            get {
                return this.pTDPrepaymentsField;
            }
            set {
                this.pTDPrepaymentsField = value;
            }
        }
        
        public AR401000CustomersServiceCommands ServiceCommands {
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
    public partial class AR401000SelectionServiceCommands {
        
        private EveryValue everyBranchField;
        
        private EveryValue everyPeriodField;
        
        private EveryValue everyCustomerClassField;
        
        private EveryValue everyARAccountField;
        
        private EveryValue everyARSubaccountField;
        
        private EveryValue everyARSubField;
        
        private EveryValue everyCurrencyIDField;
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        private Attachment attachmentField;
        
        public EveryValue EveryBranch {
            get {
                return this.everyBranchField;
            }
            set {
                this.everyBranchField = value;
            }
        }
        
        public EveryValue EveryPeriod {
            get {
                return this.everyPeriodField;
            }
            set {
                this.everyPeriodField = value;
            }
        }
        
        public EveryValue EveryCustomerClass {
            get {
                return this.everyCustomerClassField;
            }
            set {
                this.everyCustomerClassField = value;
            }
        }
        
        public EveryValue EveryARAccount {
            get {
                return this.everyARAccountField;
            }
            set {
                this.everyARAccountField = value;
            }
        }
        
        public EveryValue EveryARSubaccount {
            get {
                return this.everyARSubaccountField;
            }
            set {
                this.everyARSubaccountField = value;
            }
        }
        
        public EveryValue EveryARSub {
            get {
                return this.everyARSubField;
            }
            set {
                this.everyARSubField = value;
            }
        }
        
        public EveryValue EveryCurrencyID {
            get {
                return this.everyCurrencyIDField;
            }
            set {
                this.everyCurrencyIDField = value;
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
    public partial class AR401000Selection {
        
        private string displayNameField;
        
        private Field branchField;
        
        private Field periodField;
        
        private Field customerClassField;
        
        private Field aRAccountField;
        
        private Field aRSubaccountField;
        
        private Field aRSubField;
        
        private Field currencyIDField;
        
        private Field splitByCurrencyField;
        
        private Field customersWithBalanceOnlyField;
        
        private Field byFinancialPeriodField;
        
        private Field consolidateByParentField;
        
        private Field totalBalanceField;
        
        private Field totalPrepaymentsField;
        
        private Field totalUnrealizedGainLossField;
        
        private Field totalBalanceCurrencyField;
        
        private Field totalPrepaymentsCurrencyField;
        
        private AR401000SelectionServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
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
        
        public Field Period {
            get {
                return this.periodField;
            }
            set {
                this.periodField = value;
            }
        }
        
        public Field CustomerClass {
            get {
                return this.customerClassField;
            }
            set {
                this.customerClassField = value;
            }
        }
        
        public Field ARAccount {
            get {
                return this.aRAccountField;
            }
            set {
                this.aRAccountField = value;
            }
        }
        
        public Field ARSubaccount {
            get {
                return this.aRSubaccountField;
            }
            set {
                this.aRSubaccountField = value;
            }
        }
        
        public Field ARSub {
            get {
                return this.aRSubField;
            }
            set {
                this.aRSubField = value;
            }
        }
        
        public Field CurrencyID {
            get {
                return this.currencyIDField;
            }
            set {
                this.currencyIDField = value;
            }
        }
        
        public Field SplitByCurrency {
            get {
                return this.splitByCurrencyField;
            }
            set {
                this.splitByCurrencyField = value;
            }
        }
        
        public Field CustomersWithBalanceOnly {
            get {
                return this.customersWithBalanceOnlyField;
            }
            set {
                this.customersWithBalanceOnlyField = value;
            }
        }
        
        public Field ByFinancialPeriod {
            get {
                return this.byFinancialPeriodField;
            }
            set {
                this.byFinancialPeriodField = value;
            }
        }
        
        public Field ConsolidateByParent {
            get {
                return this.consolidateByParentField;
            }
            set {
                this.consolidateByParentField = value;
            }
        }
        
        public Field TotalBalance {
            get {
                return this.totalBalanceField;
            }
            set {
                this.totalBalanceField = value;
            }
        }
        
        public Field TotalPrepayments {
            get {
                return this.totalPrepaymentsField;
            }
            set {
                this.totalPrepaymentsField = value;
            }
        }
        
        public Field TotalUnrealizedGainLoss {
            get {
                return this.totalUnrealizedGainLossField;
            }
            set {
                this.totalUnrealizedGainLossField = value;
            }
        }
        
        public Field TotalBalanceCurrency {
            get {
                return this.totalBalanceCurrencyField;
            }
            set {
                this.totalBalanceCurrencyField = value;
            }
        }
        
        public Field TotalPrepaymentsCurrency {
            get {
                return this.totalPrepaymentsCurrencyField;
            }
            set {
                this.totalPrepaymentsCurrencyField = value;
            }
        }
        
        public AR401000SelectionServiceCommands ServiceCommands {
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
    public partial class AR401000Actions {
        
        private Action cancelField;
        
        private Action viewDetailsField;
        
        private Action previousPeriodField;
        
        private Action nextPeriodField;
        
        private Action aRBalanceByCustomerReportField;
        
        private Action customerHistoryReportField;
        
        private Action aRAgedPastDueReportField;
        
        private Action aRAgedOutstandingReportField;
        
        private Action aRBalanceByCustomerReportReportsField;
        
        private Action customerHistoryReportReportsField;
        
        private Action aRAgedPastDueReportReportsField;
        
        private Action aRAgedOutstandingReportReportsField;

        public Action Cancel {
            get {
                return this.cancelField;
            }
            set {
                this.cancelField = value;
            }
        }
        
        public Action ViewDetails {
            get {
                return this.viewDetailsField;
            }
            set {
                this.viewDetailsField = value;
            }
        }
        
        public Action PreviousPeriod {
            get {
                return this.previousPeriodField;
            }
            set {
                this.previousPeriodField = value;
            }
        }
        
        public Action NextPeriod {
            get {
                return this.nextPeriodField;
            }
            set {
                this.nextPeriodField = value;
            }
        }
        
        public Action ARBalanceByCustomerReport {
            get {
                return this.aRBalanceByCustomerReportField;
            }
            set {
                this.aRBalanceByCustomerReportField = value;
            }
        }
        
        public Action CustomerHistoryReport {
            get {
                return this.customerHistoryReportField;
            }
            set {
                this.customerHistoryReportField = value;
            }
        }
        
        public Action ARAgedPastDueReport {
            get {
                return this.aRAgedPastDueReportField;
            }
            set {
                this.aRAgedPastDueReportField = value;
            }
        }
        
        public Action ARAgedOutstandingReport {
            get {
                return this.aRAgedOutstandingReportField;
            }
            set {
                this.aRAgedOutstandingReportField = value;
            }
        }
        
        public Action ARBalanceByCustomerReportReports {
            get {
                return this.aRBalanceByCustomerReportReportsField;
            }
            set {
                this.aRBalanceByCustomerReportReportsField = value;
            }
        }
        
        public Action CustomerHistoryReportReports {
            get {
                return this.customerHistoryReportReportsField;
            }
            set {
                this.customerHistoryReportReportsField = value;
            }
        }
        
        public Action ARAgedPastDueReportReports {
            get {
                return this.aRAgedPastDueReportReportsField;
            }
            set {
                this.aRAgedPastDueReportReportsField = value;
            }
        }
        
        public Action ARAgedOutstandingReportReports {
            get {
                return this.aRAgedOutstandingReportReportsField;
            }
            set {
                this.aRAgedOutstandingReportReportsField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR401000Content {
        
        private AR401000Actions actionsField;
        
        private AR401000Selection selectionField;
        
        private AR401000Customers customersField;
        
        public AR401000Actions Actions {
            get {
                return this.actionsField;
            }
            set {
                this.actionsField = value;
            }
        }
        
        public AR401000Selection Selection {
            get {
                return this.selectionField;
            }
            set {
                this.selectionField = value;
            }
        }
        
        public AR401000Customers Customers {
            get {
                return this.customersField;
            }
            set {
                this.customersField = value;
            }
        }
    }
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR303020ImportResult {
        
        private bool processedField;
        
        private string errorField;
        
        private AR303020PrimaryKey keysField;
        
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
        
        public AR303020PrimaryKey Keys {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR303020PrimaryKey {
        
        private Value customerField;
        
        private Value locationIDField;
        
        public Value Customer {
            get {
                return this.customerField;
            }
            set {
                this.customerField = value;
            }
        }
        
        public Value LocationID {
            get {
                return this.locationIDField;
            }
            set {
                this.locationIDField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR303020GLAccountsARAccountServiceCommands {
        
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
    public partial class AR303020GLAccountsARAccount {
        
        private string displayNameField;
        
        private Field aRAccountField;
        
        private Field aRSubField;
        
        private AR303020GLAccountsARAccountServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field ARAccount {
            get {
                return this.aRAccountField;
            }
            set {
                this.aRAccountField = value;
            }
        }
        
        public Field ARSub {
            get {
                return this.aRSubField;
            }
            set {
                this.aRSubField = value;
            }
        }
        
        public AR303020GLAccountsARAccountServiceCommands ServiceCommands {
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
    public partial class AR303020GeneralInfoLocationContactServiceCommands {
        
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
    public partial class AR303020GeneralInfoLocationContact {
        
        private string displayNameField;
        
        private Field companyNameField;
        
        private Field attentionField;
        
        private Field emailField;
        
        private Field webField;
        
        private Field phone1Field;
        
        private Field phone2Field;
        
        private Field faxField;
        
        private AR303020GeneralInfoLocationContactServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field CompanyName {
            get {
                return this.companyNameField;
            }
            set {
                this.companyNameField = value;
            }
        }
        
        public Field Attention {
            get {
                return this.attentionField;
            }
            set {
                this.attentionField = value;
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
        
        public Field Web {
            get {
                return this.webField;
            }
            set {
                this.webField = value;
            }
        }
        
        public Field Phone1 {
            get {
                return this.phone1Field;
            }
            set {
                this.phone1Field = value;
            }
        }
        
        public Field Phone2 {
            get {
                return this.phone2Field;
            }
            set {
                this.phone2Field = value;
            }
        }
        
        public Field Fax {
            get {
                return this.faxField;
            }
            set {
                this.faxField = value;
            }
        }
        
        public AR303020GeneralInfoLocationContactServiceCommands ServiceCommands {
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
    public partial class AR303020GeneralInfoLocationAddressServiceCommands {
        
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
    public partial class AR303020GeneralInfoLocationAddress {
        
        private string displayNameField;
        
        private Field validatedField;
        
        private Field addressLine1Field;
        
        private Field addressLine2Field;
        
        private Field cityField;
        
        private Field countryField;
        
        private Field stateField;
        
        private Field postalCodeField;
        
        private AR303020GeneralInfoLocationAddressServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field Validated {
            get {
                return this.validatedField;
            }
            set {
                this.validatedField = value;
            }
        }
        
        public Field AddressLine1 {
            get {
                return this.addressLine1Field;
            }
            set {
                this.addressLine1Field = value;
            }
        }
        
        public Field AddressLine2 {
            get {
                return this.addressLine2Field;
            }
            set {
                this.addressLine2Field = value;
            }
        }
        
        public Field City {
            get {
                return this.cityField;
            }
            set {
                this.cityField = value;
            }
        }
        
        public Field Country {
            get {
                return this.countryField;
            }
            set {
                this.countryField = value;
            }
        }
        
        public Field State {
            get {
                return this.stateField;
            }
            set {
                this.stateField = value;
            }
        }
        
        public Field PostalCode {
            get {
                return this.postalCodeField;
            }
            set {
                this.postalCodeField = value;
            }
        }
        
        public AR303020GeneralInfoLocationAddressServiceCommands ServiceCommands {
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
    public partial class AR303020GLAccountsServiceCommands {
        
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
    public partial class AR303020GLAccounts {
        
        private string displayNameField;
        
        private Field sameAsDefaultLocationSField;
        
        private Field salesAccountField;
        
        private Field salesSubField;
        
        private Field discountAccountField;
        
        private Field discountSubField;
        
        private Field freightAccountField;
        
        private Field freightSubField;
        
        private AR303020GLAccountsServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field SameAsDefaultLocationS {
            get {
                return this.sameAsDefaultLocationSField;
            }
            set {
                this.sameAsDefaultLocationSField = value;
            }
        }
        
        public Field SalesAccount {
            get {
                return this.salesAccountField;
            }
            set {
                this.salesAccountField = value;
            }
        }
        
        public Field SalesSub {
            get {
                return this.salesSubField;
            }
            set {
                this.salesSubField = value;
            }
        }
        
        public Field DiscountAccount {
            get {
                return this.discountAccountField;
            }
            set {
                this.discountAccountField = value;
            }
        }
        
        public Field DiscountSub {
            get {
                return this.discountSubField;
            }
            set {
                this.discountSubField = value;
            }
        }
        
        public Field FreightAccount {
            get {
                return this.freightAccountField;
            }
            set {
                this.freightAccountField = value;
            }
        }
        
        public Field FreightSub {
            get {
                return this.freightSubField;
            }
            set {
                this.freightSubField = value;
            }
        }
        
        public AR303020GLAccountsServiceCommands ServiceCommands {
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
    public partial class AR303020GeneralInfoShippingInstructionsServiceCommands {
        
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
    public partial class AR303020GeneralInfoShippingInstructions {
        
        private string displayNameField;
        
        private Field warehouseField;
        
        private Field shipViaField;
        
        private Field shippingTermsField;
        
        private Field shippingZoneField;
        
        private Field fOBPointField;
        
        private Field residentialDeliveryField;
        
        private Field saturdayDeliveryField;
        
        private Field insuranceField;
        
        private Field fedExGroundCollectField;
        
        private Field shippingRuleField;
        
        private Field orderPriorityField;
        
        private Field leadTimeDaysField;
        
        private Field calendarField;

        private AR303020GeneralInfoShippingInstructionsServiceCommands serviceCommandsField;

        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field Warehouse {
            get {
                return this.warehouseField;
            }
            set {
                this.warehouseField = value;
            }
        }
        
        public Field ShipVia {
            get {
                return this.shipViaField;
            }
            set {
                this.shipViaField = value;
            }
        }
        
        public Field ShippingTerms {
            get {
                return this.shippingTermsField;
            }
            set {
                this.shippingTermsField = value;
            }
        }
        
        public Field ShippingZone {
            get {
                return this.shippingZoneField;
            }
            set {
                this.shippingZoneField = value;
            }
        }
        
        public Field FOBPoint {
            get {
                return this.fOBPointField;
            }
            set {
                this.fOBPointField = value;
            }
        }
        
        public Field ResidentialDelivery {
            get {
                return this.residentialDeliveryField;
            }
            set {
                this.residentialDeliveryField = value;
            }
        }
        
        public Field SaturdayDelivery {
            get {
                return this.saturdayDeliveryField;
            }
            set {
                this.saturdayDeliveryField = value;
            }
        }
        
        public Field Insurance {
            get {
                return this.insuranceField;
            }
            set {
                this.insuranceField = value;
            }
        }
        
        public Field FedExGroundCollect {
            get {
                return this.fedExGroundCollectField;
            }
            set {
                this.fedExGroundCollectField = value;
            }
        }
        
        public Field ShippingRule {
            get {
                return this.shippingRuleField;
            }
            set {
                this.shippingRuleField = value;
            }
        }
        
        public Field OrderPriority {
            get {
                return this.orderPriorityField;
            }
            set {
                this.orderPriorityField = value;
            }
        }
        
        public Field LeadTimeDays {
            get {
                return this.leadTimeDaysField;
            }
            set {
                this.leadTimeDaysField = value;
            }
        }
        
        public Field Calendar {
            get {
                return this.calendarField;
            }
            set {
                this.calendarField = value;
            }
        }
        
        public AR303020GeneralInfoShippingInstructionsServiceCommands ServiceCommands {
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
    public partial class AR303020GeneralInfoLocationSettingsServiceCommands {
        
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
}
