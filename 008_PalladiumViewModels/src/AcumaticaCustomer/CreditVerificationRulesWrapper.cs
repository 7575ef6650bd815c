using Palladium.Entities;
using System.Xml.Serialization;

namespace Palladium.ViewModels.AcumaticaCustomer
{
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/typed/")]
    public class Attributes
    {
        private string displayNameField;

        private Field attributeField;

        private Field requiredField;

        private Field valueField;

        private AttributesServiceCommands serviceCommandsField;

        public string DisplayName
        {
            get
            {
                return this.displayNameField;
            }
            set
            {
                this.displayNameField = value;
            }
        }

        public Field Attribute
        {
            get
            {
                return this.attributeField;
            }
            set
            {
                this.attributeField = value;
            }
        }

        public Field Required
        {
            get
            {
                return this.requiredField;
            }
            set
            {
                this.requiredField = value;
            }
        }

        public Field Value
        {
            get
            {
                return this.valueField;
            }
            set
            {
                this.valueField = value;
            }
        }

        public AttributesServiceCommands ServiceCommands
        {
            get
            {
                return this.serviceCommandsField;
            }
            set
            {
                this.serviceCommandsField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/typed/")]
    public class PaymentMethodsServiceCommands
    {

        private NewRow newRowField;

        private RowNumber rowNumberField;

        private DeleteRow deleteRowField;

        private Answer dialogAnswerField;

        public NewRow NewRow
        {
            get
            {
                return this.newRowField;
            }
            set
            {
                this.newRowField = value;
            }
        }

        public RowNumber RowNumber
        {
            get
            {
                return this.rowNumberField;
            }
            set
            {
                this.rowNumberField = value;
            }
        }

        public DeleteRow DeleteRow
        {
            get
            {
                return this.deleteRowField;
            }
            set
            {
                this.deleteRowField = value;
            }
        }

        public Answer DialogAnswer
        {
            get
            {
                return this.dialogAnswerField;
            }
            set
            {
                this.dialogAnswerField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/typed/")]
    public class PaymentMethods
    {

        private string displayNameField;

        private Field isDefaultField;

        private Field paymentMethodField;

        private Field descriptionField;

        private Field cashAccountField;

        private Field activeField;

        private Field overrideField;

        private PaymentMethodsServiceCommands serviceCommandsField;

        public string DisplayName
        {
            get
            {
                return this.displayNameField;
            }
            set
            {
                this.displayNameField = value;
            }
        }

        public Field IsDefault
        {
            get
            {
                return this.isDefaultField;
            }
            set
            {
                this.isDefaultField = value;
            }
        }

        public Field PaymentMethod
        {
            get
            {
                return this.paymentMethodField;
            }
            set
            {
                this.paymentMethodField = value;
            }
        }

        public Field Description
        {
            get
            {
                return this.descriptionField;
            }
            set
            {
                this.descriptionField = value;
            }
        }

        public Field CashAccount
        {
            get
            {
                return this.cashAccountField;
            }
            set
            {
                this.cashAccountField = value;
            }
        }

        public Field Active
        {
            get
            {
                return this.activeField;
            }
            set
            {
                this.activeField = value;
            }
        }

        public Field Override
        {
            get
            {
                return this.overrideField;
            }
            set
            {
                this.overrideField = value;
            }
        }

        public PaymentMethodsServiceCommands ServiceCommands
        {
            get
            {
                return this.serviceCommandsField;
            }
            set
            {
                this.serviceCommandsField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/typed/")]
    public class BillingSettingsDefaultPaymentMethodServiceCommands
    {

        private DeleteRow deleteRowField;

        private Answer dialogAnswerField;

        private Attachment attachmentField;

        public DeleteRow DeleteRow
        {
            get
            {
                return this.deleteRowField;
            }
            set
            {
                this.deleteRowField = value;
            }
        }

        public Answer DialogAnswer
        {
            get
            {
                return this.dialogAnswerField;
            }
            set
            {
                this.dialogAnswerField = value;
            }
        }

        public Attachment Attachment
        {
            get
            {
                return this.attachmentField;
            }
            set
            {
                this.attachmentField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/typed/")]
    public class BillingSettingsDefaultPaymentMethod
    {

        private string displayNameField;

        private Field cCProcessingCenterIDField;

        private Field customerCCPIDField;

        private Field cashAccountIDField;

        private Field descrField;

        private BillingSettingsDefaultPaymentMethodServiceCommands serviceCommandsField;

        public string DisplayName
        {
            get
            {
                return this.displayNameField;
            }
            set
            {
                this.displayNameField = value;
            }
        }

        public Field CCProcessingCenterID
        {
            get
            {
                return this.cCProcessingCenterIDField;
            }
            set
            {
                this.cCProcessingCenterIDField = value;
            }
        }

        public Field CustomerCCPID
        {
            get
            {
                return this.customerCCPIDField;
            }
            set
            {
                this.customerCCPIDField = value;
            }
        }

        public Field CashAccountID
        {
            get
            {
                return this.cashAccountIDField;
            }
            set
            {
                this.cashAccountIDField = value;
            }
        }

        public Field Descr
        {
            get
            {
                return this.descrField;
            }
            set
            {
                this.descrField = value;
            }
        }

        public BillingSettingsDefaultPaymentMethodServiceCommands ServiceCommands
        {
            get
            {
                return this.serviceCommandsField;
            }
            set
            {
                this.serviceCommandsField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/typed/")]
    public class GeneralInfoCreditVerificationRulesServiceCommands
    {

        private DeleteRow deleteRowField;

        private Answer dialogAnswerField;

        private Attachment attachmentField;

        public DeleteRow DeleteRow
        {
            get
            {
                return this.deleteRowField;
            }
            set
            {
                this.deleteRowField = value;
            }
        }

        public Answer DialogAnswer
        {
            get
            {
                return this.dialogAnswerField;
            }
            set
            {
                this.dialogAnswerField = value;
            }
        }

        public Attachment Attachment
        {
            get
            {
                return this.attachmentField;
            }
            set
            {
                this.attachmentField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/typed/")]
    public class GeneralInfoCreditVerificationRules
    {

        private string displayNameField;

        private Field unreleasedBalanceField;

        private Field openOrdersBalanceField;

        private Field remainingCreditLimitField;

        private Field firstDueDateField;

        private GeneralInfoCreditVerificationRulesServiceCommands serviceCommandsField;

        public string DisplayName
        {
            get
            {
                return this.displayNameField;
            }
            set
            {
                this.displayNameField = value;
            }
        }

        public Field UnreleasedBalance
        {
            get
            {
                return this.unreleasedBalanceField;
            }
            set
            {
                this.unreleasedBalanceField = value;
            }
        }

        public Field OpenOrdersBalance
        {
            get
            {
                return this.openOrdersBalanceField;
            }
            set
            {
                this.openOrdersBalanceField = value;
            }
        }

        public Field RemainingCreditLimit
        {
            get
            {
                return this.remainingCreditLimitField;
            }
            set
            {
                this.remainingCreditLimitField = value;
            }
        }

        public Field FirstDueDate
        {
            get
            {
                return this.firstDueDateField;
            }
            set
            {
                this.firstDueDateField = value;
            }
        }

        public GeneralInfoCreditVerificationRulesServiceCommands ServiceCommands
        {
            get
            {
                return this.serviceCommandsField;
            }
            set
            {
                this.serviceCommandsField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/typed/")]
    public class CustomerSummaryBalanceServiceCommands
    {

        private DeleteRow deleteRowField;

        private Answer dialogAnswerField;

        private Attachment attachmentField;

        public DeleteRow DeleteRow
        {
            get
            {
                return this.deleteRowField;
            }
            set
            {
                this.deleteRowField = value;
            }
        }

        public Answer DialogAnswer
        {
            get
            {
                return this.dialogAnswerField;
            }
            set
            {
                this.dialogAnswerField = value;
            }
        }

        public Attachment Attachment
        {
            get
            {
                return this.attachmentField;
            }
            set
            {
                this.attachmentField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/typed/")]
    public class CustomerSummaryBalance
    {

        private string displayNameField;

        private Field balanceField;

        private Field consolidatedBalanceField;

        private Field prepaymentsBalanceField;

        private CustomerSummaryBalanceServiceCommands serviceCommandsField;

        public string DisplayName
        {
            get
            {
                return this.displayNameField;
            }
            set
            {
                this.displayNameField = value;
            }
        }

        public Field Balance
        {
            get
            {
                return this.balanceField;
            }
            set
            {
                this.balanceField = value;
            }
        }

        public Field ConsolidatedBalance
        {
            get
            {
                return this.consolidatedBalanceField;
            }
            set
            {
                this.consolidatedBalanceField = value;
            }
        }

        public Field PrepaymentsBalance
        {
            get
            {
                return this.prepaymentsBalanceField;
            }
            set
            {
                this.prepaymentsBalanceField = value;
            }
        }

        public CustomerSummaryBalanceServiceCommands ServiceCommands
        {
            get
            {
                return this.serviceCommandsField;
            }
            set
            {
                this.serviceCommandsField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/typed/")]
    public class SalespersonsServiceCommands
    {

        private Key keySalespersonIDField;

        private Key keyLocationIDField;

        private NewRow newRowField;

        private RowNumber rowNumberField;

        private DeleteRow deleteRowField;

        private Answer dialogAnswerField;

        public Key KeySalespersonID
        {
            get
            {
                return this.keySalespersonIDField;
            }
            set
            {
                this.keySalespersonIDField = value;
            }
        }

        public Key KeyLocationID
        {
            get
            {
                return this.keyLocationIDField;
            }
            set
            {
                this.keyLocationIDField = value;
            }
        }

        public NewRow NewRow
        {
            get
            {
                return this.newRowField;
            }
            set
            {
                this.newRowField = value;
            }
        }

        public RowNumber RowNumber
        {
            get
            {
                return this.rowNumberField;
            }
            set
            {
                this.rowNumberField = value;
            }
        }

        public DeleteRow DeleteRow
        {
            get
            {
                return this.deleteRowField;
            }
            set
            {
                this.deleteRowField = value;
            }
        }

        public Answer DialogAnswer
        {
            get
            {
                return this.dialogAnswerField;
            }
            set
            {
                this.dialogAnswerField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/typed/")]
    public class Salespersons
    {

        private string displayNameField;

        private Field salespersonIDField;

        private Field nameField;

        private Field locationIDField;

        private Field locationNameField;

        private Field defaultField;

        private SalespersonsServiceCommands serviceCommandsField;

        public string DisplayName
        {
            get
            {
                return this.displayNameField;
            }
            set
            {
                this.displayNameField = value;
            }
        }

        public Field SalespersonID
        {
            get
            {
                return this.salespersonIDField;
            }
            set
            {
                this.salespersonIDField = value;
            }
        }

        public Field Name
        {
            get
            {
                return this.nameField;
            }
            set
            {
                this.nameField = value;
            }
        }

        public Field LocationID
        {
            get
            {
                return this.locationIDField;
            }
            set
            {
                this.locationIDField = value;
            }
        }

        public Field LocationName
        {
            get
            {
                return this.locationNameField;
            }
            set
            {
                this.locationNameField = value;
            }
        }

        public Field Default
        {
            get
            {
                return this.defaultField;
            }
            set
            {
                this.defaultField = value;
            }
        }

        public SalespersonsServiceCommands ServiceCommands
        {
            get
            {
                return this.serviceCommandsField;
            }
            set
            {
                this.serviceCommandsField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/typed/")]
    public class ContactsServiceCommands
    {

        private NewRow newRowField;

        private RowNumber rowNumberField;

        private DeleteRow deleteRowField;

        private Answer dialogAnswerField;

        private Attachment attachmentField;

        public NewRow NewRow
        {
            get
            {
                return this.newRowField;
            }
            set
            {
                this.newRowField = value;
            }
        }

        public RowNumber RowNumber
        {
            get
            {
                return this.rowNumberField;
            }
            set
            {
                this.rowNumberField = value;
            }
        }

        public DeleteRow DeleteRow
        {
            get
            {
                return this.deleteRowField;
            }
            set
            {
                this.deleteRowField = value;
            }
        }

        public Answer DialogAnswer
        {
            get
            {
                return this.dialogAnswerField;
            }
            set
            {
                this.dialogAnswerField = value;
            }
        }

        public Attachment Attachment
        {
            get
            {
                return this.attachmentField;
            }
            set
            {
                this.attachmentField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/typed/")]
    public class Contacts
    {

        private string displayNameField;

        private Field activeField;

        private Field positionField;

        private Field nameField;

        private Field cityField;

        private Field emailField;

        private Field phone1Field;

        private Field noteTextField;

        private ContactsServiceCommands serviceCommandsField;

        public string DisplayName
        {
            get
            {
                return this.displayNameField;
            }
            set
            {
                this.displayNameField = value;
            }
        }

        public Field Active
        {
            get
            {
                return this.activeField;
            }
            set
            {
                this.activeField = value;
            }
        }

        public Field Position
        {
            get
            {
                return this.positionField;
            }
            set
            {
                this.positionField = value;
            }
        }

        public Field Name
        {
            get
            {
                return this.nameField;
            }
            set
            {
                this.nameField = value;
            }
        }

        public Field City
        {
            get
            {
                return this.cityField;
            }
            set
            {
                this.cityField = value;
            }
        }

        public Field Email
        {
            get
            {
                return this.emailField;
            }
            set
            {
                this.emailField = value;
            }
        }

        public Field Phone1
        {
            get
            {
                return this.phone1Field;
            }
            set
            {
                this.phone1Field = value;
            }
        }

        public Field NoteText
        {
            get
            {
                return this.noteTextField;
            }
            set
            {
                this.noteTextField = value;
            }
        }

        public ContactsServiceCommands ServiceCommands
        {
            get
            {
                return this.serviceCommandsField;
            }
            set
            {
                this.serviceCommandsField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/typed/")]
    public class GLAccountsServiceCommands
    {

        private DeleteRow deleteRowField;

        private Answer dialogAnswerField;

        private Attachment attachmentField;

        public DeleteRow DeleteRow
        {
            get
            {
                return this.deleteRowField;
            }
            set
            {
                this.deleteRowField = value;
            }
        }

        public Answer DialogAnswer
        {
            get
            {
                return this.dialogAnswerField;
            }
            set
            {
                this.dialogAnswerField = value;
            }
        }

        public Attachment Attachment
        {
            get
            {
                return this.attachmentField;
            }
            set
            {
                this.attachmentField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/typed/")]
    public class GLAccounts
    {

        private string displayNameField;

        private Field aRAccountField;

        private Field aRSubField;

        private Field salesAccountField;

        private Field salesSubField;

        private Field discountAccountField;

        private Field discountSubField;

        private Field freightAccountField;

        private Field freightSubField;

        private GLAccountsServiceCommands serviceCommandsField;

        public string DisplayName
        {
            get
            {
                return this.displayNameField;
            }
            set
            {
                this.displayNameField = value;
            }
        }

        public Field ARAccount
        {
            get
            {
                return this.aRAccountField;
            }
            set
            {
                this.aRAccountField = value;
            }
        }

        public Field ARSub
        {
            get
            {
                return this.aRSubField;
            }
            set
            {
                this.aRSubField = value;
            }
        }

        public Field SalesAccount
        {
            get
            {
                return this.salesAccountField;
            }
            set
            {
                this.salesAccountField = value;
            }
        }

        public Field SalesSub
        {
            get
            {
                return this.salesSubField;
            }
            set
            {
                this.salesSubField = value;
            }
        }

        public Field DiscountAccount
        {
            get
            {
                return this.discountAccountField;
            }
            set
            {
                this.discountAccountField = value;
            }
        }

        public Field DiscountSub
        {
            get
            {
                return this.discountSubField;
            }
            set
            {
                this.discountSubField = value;
            }
        }

        public Field FreightAccount
        {
            get
            {
                return this.freightAccountField;
            }
            set
            {
                this.freightAccountField = value;
            }
        }

        public Field FreightSub
        {
            get
            {
                return this.freightSubField;
            }
            set
            {
                this.freightSubField = value;
            }
        }

        public GLAccountsServiceCommands ServiceCommands
        {
            get
            {
                return this.serviceCommandsField;
            }
            set
            {
                this.serviceCommandsField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/typed/")]
    public class DeliverySettingsShippingInstructionsServiceCommands
    {

        private DeleteRow deleteRowField;

        private Answer dialogAnswerField;

        private Attachment attachmentField;

        public DeleteRow DeleteRow
        {
            get
            {
                return this.deleteRowField;
            }
            set
            {
                this.deleteRowField = value;
            }
        }

        public Answer DialogAnswer
        {
            get
            {
                return this.dialogAnswerField;
            }
            set
            {
                this.dialogAnswerField = value;
            }
        }

        public Attachment Attachment
        {
            get
            {
                return this.attachmentField;
            }
            set
            {
                this.attachmentField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/typed/")]
    public class DeliverySettingsShippingInstructions
    {

        private string displayNameField;

        private Field warehouseField;

        private Field shipViaField;

        private Field shippingTermsField;

        private Field shippingZoneIDField;

        private Field fOBPointField;

        private Field residentialDeliveryField;

        private Field saturdayDeliveryField;

        private Field insuranceField;

        private Field shippingRuleField;

        private Field orderPriorityField;

        private Field leadTimeDaysField;

        private DeliverySettingsShippingInstructionsServiceCommands serviceCommandsField;

        public string DisplayName
        {
            get
            {
                return this.displayNameField;
            }
            set
            {
                this.displayNameField = value;
            }
        }

        public Field Warehouse
        {
            get
            {
                return this.warehouseField;
            }
            set
            {
                this.warehouseField = value;
            }
        }

        public Field ShipVia
        {
            get
            {
                return this.shipViaField;
            }
            set
            {
                this.shipViaField = value;
            }
        }

        public Field ShippingTerms
        {
            get
            {
                return this.shippingTermsField;
            }
            set
            {
                this.shippingTermsField = value;
            }
        }

        public Field ShippingZoneID
        {
            get
            {
                return this.shippingZoneIDField;
            }
            set
            {
                this.shippingZoneIDField = value;
            }
        }

        public Field FOBPoint
        {
            get
            {
                return this.fOBPointField;
            }
            set
            {
                this.fOBPointField = value;
            }
        }

        public Field ResidentialDelivery
        {
            get
            {
                return this.residentialDeliveryField;
            }
            set
            {
                this.residentialDeliveryField = value;
            }
        }

        public Field SaturdayDelivery
        {
            get
            {
                return this.saturdayDeliveryField;
            }
            set
            {
                this.saturdayDeliveryField = value;
            }
        }

        public Field Insurance
        {
            get
            {
                return this.insuranceField;
            }
            set
            {
                this.insuranceField = value;
            }
        }

        public Field ShippingRule
        {
            get
            {
                return this.shippingRuleField;
            }
            set
            {
                this.shippingRuleField = value;
            }
        }

        public Field OrderPriority
        {
            get
            {
                return this.orderPriorityField;
            }
            set
            {
                this.orderPriorityField = value;
            }
        }

        public Field LeadTimeDays
        {
            get
            {
                return this.leadTimeDaysField;
            }
            set
            {
                this.leadTimeDaysField = value;
            }
        }

        public DeliverySettingsShippingInstructionsServiceCommands ServiceCommands
        {
            get
            {
                return this.serviceCommandsField;
            }
            set
            {
                this.serviceCommandsField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/typed/")]
    public class DeliverySettingsDefaultLocationSettingsServiceCommands
    {

        private DeleteRow deleteRowField;

        private Answer dialogAnswerField;

        private Attachment attachmentField;

        public DeleteRow DeleteRow
        {
            get
            {
                return this.deleteRowField;
            }
            set
            {
                this.deleteRowField = value;
            }
        }

        public Answer DialogAnswer
        {
            get
            {
                return this.dialogAnswerField;
            }
            set
            {
                this.dialogAnswerField = value;
            }
        }

        public Attachment Attachment
        {
            get
            {
                return this.attachmentField;
            }
            set
            {
                this.attachmentField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/typed/")]
    public class DeliverySettingsDefaultLocationSettings
    {

        private string displayNameField;

        private Field locationNameField;

        private Field taxRegistrationIDField;

        private Field taxZoneField;

        private Field entityUsageTypeField;

        private Field shippingBranchField;

        private Field priceClassIDField;

        private DeliverySettingsDefaultLocationSettingsServiceCommands serviceCommandsField;

        public string DisplayName
        {
            get
            {
                return this.displayNameField;
            }
            set
            {
                this.displayNameField = value;
            }
        }

        public Field LocationName
        {
            get
            {
                return this.locationNameField;
            }
            set
            {
                this.locationNameField = value;
            }
        }

        public Field TaxRegistrationID
        {
            get
            {
                return this.taxRegistrationIDField;
            }
            set
            {
                this.taxRegistrationIDField = value;
            }
        }

        public Field TaxZone
        {
            get
            {
                return this.taxZoneField;
            }
            set
            {
                this.taxZoneField = value;
            }
        }

        public Field EntityUsageType
        {
            get
            {
                return this.entityUsageTypeField;
            }
            set
            {
                this.entityUsageTypeField = value;
            }
        }

        public Field ShippingBranch
        {
            get
            {
                return this.shippingBranchField;
            }
            set
            {
                this.shippingBranchField = value;
            }
        }

        public Field PriceClassID
        {
            get
            {
                return this.priceClassIDField;
            }
            set
            {
                this.priceClassIDField = value;
            }
        }

        public DeliverySettingsDefaultLocationSettingsServiceCommands ServiceCommands
        {
            get
            {
                return this.serviceCommandsField;
            }
            set
            {
                this.serviceCommandsField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/typed/")]
    public class DeliverySettingsShippingAddressServiceCommands
    {

        private DeleteRow deleteRowField;

        private Answer dialogAnswerField;

        private Attachment attachmentField;

        public DeleteRow DeleteRow
        {
            get
            {
                return this.deleteRowField;
            }
            set
            {
                this.deleteRowField = value;
            }
        }

        public Answer DialogAnswer
        {
            get
            {
                return this.dialogAnswerField;
            }
            set
            {
                this.dialogAnswerField = value;
            }
        }

        public Attachment Attachment
        {
            get
            {
                return this.attachmentField;
            }
            set
            {
                this.attachmentField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/typed/")]
    public class DeliverySettingsShippingAddress
    {

        private string displayNameField;

        private Field sameAsMainField;

        private Field validatedField;

        private Field addressLine1Field;

        private Field addressLine2Field;

        private Field cityField;

        private Field countryField;

        private Field stateField;

        private Field postalCodeField;

        private DeliverySettingsShippingAddressServiceCommands serviceCommandsField;

        public string DisplayName
        {
            get
            {
                return this.displayNameField;
            }
            set
            {
                this.displayNameField = value;
            }
        }

        public Field SameAsMain
        {
            get
            {
                return this.sameAsMainField;
            }
            set
            {
                this.sameAsMainField = value;
            }
        }

        public Field Validated
        {
            get
            {
                return this.validatedField;
            }
            set
            {
                this.validatedField = value;
            }
        }

        public Field AddressLine1
        {
            get
            {
                return this.addressLine1Field;
            }
            set
            {
                this.addressLine1Field = value;
            }
        }

        public Field AddressLine2
        {
            get
            {
                return this.addressLine2Field;
            }
            set
            {
                this.addressLine2Field = value;
            }
        }

        public Field City
        {
            get
            {
                return this.cityField;
            }
            set
            {
                this.cityField = value;
            }
        }

        public Field Country
        {
            get
            {
                return this.countryField;
            }
            set
            {
                this.countryField = value;
            }
        }

        public Field State
        {
            get
            {
                return this.stateField;
            }
            set
            {
                this.stateField = value;
            }
        }

        public Field PostalCode
        {
            get
            {
                return this.postalCodeField;
            }
            set
            {
                this.postalCodeField = value;
            }
        }

        public DeliverySettingsShippingAddressServiceCommands ServiceCommands
        {
            get
            {
                return this.serviceCommandsField;
            }
            set
            {
                this.serviceCommandsField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/typed/")]
    public class DeliverySettingsShippingContactSameAsMainServiceCommands
    {

        private DeleteRow deleteRowField;

        private Answer dialogAnswerField;

        private Attachment attachmentField;

        public DeleteRow DeleteRow
        {
            get
            {
                return this.deleteRowField;
            }
            set
            {
                this.deleteRowField = value;
            }
        }

        public Answer DialogAnswer
        {
            get
            {
                return this.dialogAnswerField;
            }
            set
            {
                this.dialogAnswerField = value;
            }
        }

        public Attachment Attachment
        {
            get
            {
                return this.attachmentField;
            }
            set
            {
                this.attachmentField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.acumatica.com/typed/")]
    public class DeliverySettingsShippingContactSameAsMain
    {

        private string displayNameField;

        private Field sameAsMainField;

        private DeliverySettingsShippingContactSameAsMainServiceCommands serviceCommandsField;

        public string DisplayName
        {
            get
            {
                return this.displayNameField;
            }
            set
            {
                this.displayNameField = value;
            }
        }

        public Field SameAsMain
        {
            get
            {
                return this.sameAsMainField;
            }
            set
            {
                this.sameAsMainField = value;
            }
        }

        public DeliverySettingsShippingContactSameAsMainServiceCommands ServiceCommands
        {
            get
            {
                return this.serviceCommandsField;
            }
            set
            {
                this.serviceCommandsField = value;
            }
        }
    }
}
