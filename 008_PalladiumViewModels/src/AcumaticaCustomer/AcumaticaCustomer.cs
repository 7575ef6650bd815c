namespace Palladium.ViewModels.AcumaticaCustomer {
    using System.Xml.Serialization;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class Container {
        
        private Field[] fieldsField;
        
        private string nameField;
        
        private Command[] serviceCommandsField;

        private Container[] childrenField;
        
        private string displayNameField;

        public Field[] Fields {
            get {
                return this.fieldsField;
            }
            set {
                this.fieldsField = value;
            }
        }
        
        public string Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        public Command[] ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }

        public Container[] Children {
            get {
                return this.childrenField;
            }
            set {
                this.childrenField = value;
            }
        }
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class ImportResult {
        
        private bool processedField;
        
        private string errorField;
        
        private PrimaryKey keysField;
        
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
        
        public PrimaryKey Keys {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class Filter {
        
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class SpecifyNewIDServiceCommands {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class SpecifyNewID {
        private string displayNameField;
        
        private Field customerIDField;
        
        private SpecifyNewIDServiceCommands serviceCommandsField;
        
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
        
        public SpecifyNewIDServiceCommands ServiceCommands {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class DonorManagementServiceCommands {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class DonorManagement {
        private string displayNameField;
        
        private Field donorIDField;
        
        private Field nameField;
        
        private Field donorField;
        
        private Field defaultField;
        
        private DonorManagementServiceCommands serviceCommandsField;
        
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
        
        public DonorManagementServiceCommands ServiceCommands {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class AddDonorServiceCommands {
        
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class AddDonor {
        
        private string displayNameField;
        
        private Field donorIDField;
        
        private Field donorPctField;
        
        private Field isDefaultField;
        
        private AddDonorServiceCommands serviceCommandsField;
        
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
        
        public AddDonorServiceCommands ServiceCommands {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class ChildAccountsServiceCommands {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class ChildAccounts {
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
        
        private ChildAccountsServiceCommands serviceCommandsField;
        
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
        
        public ChildAccountsServiceCommands ServiceCommands {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class MailingSettingsRecipientsServiceCommands {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class MailingSettingsRecipients {
        private string displayNameField;
        
        private Field contactTypeField;
        
        private Field contactIDField;
        
        private Field emailField;
        
        private Field formatField;
        
        private Field activeField;
        
        private Field bccField;
        
        private MailingSettingsRecipientsServiceCommands serviceCommandsField;
        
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
        
        public MailingSettingsRecipientsServiceCommands ServiceCommands {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class MailingSettingsMailingsServiceCommands {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class MailingSettingsMailings {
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
        
        private MailingSettingsMailingsServiceCommands serviceCommandsField;
        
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
        
        public MailingSettingsMailingsServiceCommands ServiceCommands {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class BillingSettingsDefaultPaymentMethodPaymentMethodDetailsServiceCommands {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class BillingSettingsDefaultPaymentMethodPaymentMethodDetails {
        private string displayNameField;
        
        private Field descriptionDetailIDPaymentMethodDetailDescrField;
        
        private Field valueField;
        
        private BillingSettingsDefaultPaymentMethodPaymentMethodDetailsServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field DescriptionDetailIDPaymentMethodDetailDescr {
            get {
                return this.descriptionDetailIDPaymentMethodDetailDescrField;
            }
            set {
                this.descriptionDetailIDPaymentMethodDetailDescrField = value;
            }
        }
        
        public Field Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }
        
        public BillingSettingsDefaultPaymentMethodPaymentMethodDetailsServiceCommands ServiceCommands {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class ActivitiesServiceCommands {
        private NewRow newRowField;
        
        private RowNumber rowNumberField;
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        private Attachment attachmentField;
        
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class Activities {
        private string displayNameField;
        
        private Field isCompleteIconField;
        
        private Field priorityIconField;
        
        private Field reminderIconField;
        
        private Field classIconField;
        
        private Field typeField;
        
        private Field summaryField;
        
        private Field statusField;
        
        private Field mailStatusField;
        
        private Field releasedField;
        
        private Field startDateField;
        
        private Field createdAtField;
        
        private Field timeSpentField;
        
        private Field createdByCreatedByIDCreatorUsernameField;
        
        private Field workgroupField;
        
        private Field ownerField;
        
        private Field projectField;
        
        private Field projectTaskField;
        
        private Field relatedEntityDescriptionField;
        
        private Field noteTextField;
        
        private ActivitiesServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field IsCompleteIcon {
            get {
                return this.isCompleteIconField;
            }
            set {
                this.isCompleteIconField = value;
            }
        }
        
        public Field PriorityIcon {
            get {
                return this.priorityIconField;
            }
            set {
                this.priorityIconField = value;
            }
        }
        
        public Field ReminderIcon {
            get {
                return this.reminderIconField;
            }
            set {
                this.reminderIconField = value;
            }
        }
        
        public Field ClassIcon {
            get {
                return this.classIconField;
            }
            set {
                this.classIconField = value;
            }
        }
        
        public Field Type {
            get {
                return this.typeField;
            }
            set {
                this.typeField = value;
            }
        }
        
        public Field Summary {
            get {
                return this.summaryField;
            }
            set {
                this.summaryField = value;
            }
        }
        
        public Field Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        public Field MailStatus {
            get {
                return this.mailStatusField;
            }
            set {
                this.mailStatusField = value;
            }
        }
        
        public Field Released {
            get {
                return this.releasedField;
            }
            set {
                this.releasedField = value;
            }
        }
        
        public Field StartDate {
            get {
                return this.startDateField;
            }
            set {
                this.startDateField = value;
            }
        }
        
        public Field CreatedAt {
            get {
                return this.createdAtField;
            }
            set {
                this.createdAtField = value;
            }
        }
        
        public Field TimeSpent {
            get {
                return this.timeSpentField;
            }
            set {
                this.timeSpentField = value;
            }
        }
        
        public Field CreatedByCreatedByIDCreatorUsername {
            get {
                return this.createdByCreatedByIDCreatorUsernameField;
            }
            set {
                this.createdByCreatedByIDCreatorUsernameField = value;
            }
        }
        
        public Field Workgroup {
            get {
                return this.workgroupField;
            }
            set {
                this.workgroupField = value;
            }
        }
        
        public Field Owner {
            get {
                return this.ownerField;
            }
            set {
                this.ownerField = value;
            }
        }
        
        public Field Project {
            get {
                return this.projectField;
            }
            set {
                this.projectField = value;
            }
        }
        
        public Field ProjectTask {
            get {
                return this.projectTaskField;
            }
            set {
                this.projectTaskField = value;
            }
        }
        
        public Field RelatedEntityDescription {
            get {
                return this.relatedEntityDescriptionField;
            }
            set {
                this.relatedEntityDescriptionField = value;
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
        
        public ActivitiesServiceCommands ServiceCommands {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class AttributesServiceCommands {
        private Key keyAttributeField;
        
        private NewRow newRowField;
        
        private RowNumber rowNumberField;
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        public Key KeyAttribute {
            get {
                return this.keyAttributeField;
            }
            set {
                this.keyAttributeField = value;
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
}
