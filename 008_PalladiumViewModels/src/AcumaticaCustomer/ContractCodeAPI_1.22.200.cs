namespace Palladium.ViewModels.AcumaticaCustomer {
    using System.Diagnostics;
    using System.Xml.Serialization;
    using System;
    using System.Xml.Schema;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class Content {
        private Actions actionsField;

        private CustomerSummary customerSummaryField;

        private GeneralInfo generalInfoField;

        private GeneralInfoFinancialSettings generalInfoFinancialSettingsField;

        private GeneralInfoCreditVerificationRulesCreditVerification generalInfoCreditVerificationRulesCreditVerificationField;

        private BillingSettingsBillToContactSameAsMain billingSettingsBillToContactSameAsMainField;

        private BillingSettingsBillToAddressSameAsMain billingSettingsBillToAddressSameAsMainField;

        private BillingSettingsParentInfo billingSettingsParentInfoField;

        private BillingSettingsPrintAndEmailSettings billingSettingsPrintAndEmailSettingsField;

        private BillingSettingsDefaultPaymentMethodDefaultPaymentMethod billingSettingsDefaultPaymentMethodDefaultPaymentMethodField;

        private GLAccountsCashDiscountAccount gLAccountsCashDiscountAccountField;

        private GeneralInfoMainAddress generalInfoMainAddressField;

        private BillingSettingsBillToAddress billingSettingsBillToAddressField;

        private GeneralInfoMainContact generalInfoMainContactField;

        private DeliverySettingsShippingContact deliverySettingsShippingContactField;

        private BillingSettingsBillToContact billingSettingsBillToContactField;

        private Locations locationsField;

        private DeliverySettingsShippingContactSameAsMain deliverySettingsShippingContactSameAsMainField;

        private DeliverySettingsShippingAddress deliverySettingsShippingAddressField;

        private DeliverySettingsDefaultLocationSettings deliverySettingsDefaultLocationSettingsField;

        private DeliverySettingsShippingInstructions deliverySettingsShippingInstructionsField;

        private GLAccounts gLAccountsField;

        private Contacts contactsField;

        private Salespersons salespersonsField;

        private CustomerSummaryBalance customerSummaryBalanceField;

        private GeneralInfoCreditVerificationRules generalInfoCreditVerificationRulesField;

        private BillingSettingsDefaultPaymentMethod billingSettingsDefaultPaymentMethodField;

        private PaymentMethods paymentMethodsField;

        private Attributes attributesField;

        private Activities activitiesField;

        private BillingSettingsDefaultPaymentMethodPaymentMethodDetails billingSettingsDefaultPaymentMethodPaymentMethodDetailsField;

        private MailingSettingsMailings mailingSettingsMailingsField;

        private MailingSettingsRecipients mailingSettingsRecipientsField;

        private ChildAccounts childAccountsField;

        private AddDonor addDonorField;

        private DonorManagement donorManagementField;

        private SpecifyNewID specifyNewIDField;

        /// <remarks/>
        public Actions Actions {
            get {
                return this.actionsField;
            }
            set {
                this.actionsField = value;
            }
        }

        /// <remarks/>
        public CustomerSummary CustomerSummary {
            get {
                return this.customerSummaryField;
            }
            set {
                this.customerSummaryField = value;
            }
        }

        /// <remarks/>
        public GeneralInfo GeneralInfo {
            get {
                return this.generalInfoField;
            }
            set {
                this.generalInfoField = value;
            }
        }

        /// <remarks/>
        public GeneralInfoFinancialSettings GeneralInfoFinancialSettings {
            get {
                return this.generalInfoFinancialSettingsField;
            }
            set {
                this.generalInfoFinancialSettingsField = value;
            }
        }

        /// <remarks/>
        public GeneralInfoCreditVerificationRulesCreditVerification GeneralInfoCreditVerificationRulesCreditVerification {
            get {
                return this.generalInfoCreditVerificationRulesCreditVerificationField;
            }
            set {
                this.generalInfoCreditVerificationRulesCreditVerificationField = value;
            }
        }

        /// <remarks/>
        public BillingSettingsBillToContactSameAsMain BillingSettingsBillToContactSameAsMain {
            get {
                return this.billingSettingsBillToContactSameAsMainField;
            }
            set {
                this.billingSettingsBillToContactSameAsMainField = value;
            }
        }

        /// <remarks/>
        public BillingSettingsBillToAddressSameAsMain BillingSettingsBillToAddressSameAsMain {
            get {
                return this.billingSettingsBillToAddressSameAsMainField;
            }
            set {
                this.billingSettingsBillToAddressSameAsMainField = value;
            }
        }

        /// <remarks/>
        public BillingSettingsParentInfo BillingSettingsParentInfo {
            get {
                return this.billingSettingsParentInfoField;
            }
            set {
                this.billingSettingsParentInfoField = value;
            }
        }

        /// <remarks/>
        public BillingSettingsPrintAndEmailSettings BillingSettingsPrintAndEmailSettings {
            get {
                return this.billingSettingsPrintAndEmailSettingsField;
            }
            set {
                this.billingSettingsPrintAndEmailSettingsField = value;
            }
        }

        /// <remarks/>
        public BillingSettingsDefaultPaymentMethodDefaultPaymentMethod BillingSettingsDefaultPaymentMethodDefaultPaymentMethod {
            get {
                return this.billingSettingsDefaultPaymentMethodDefaultPaymentMethodField;
            }
            set {
                this.billingSettingsDefaultPaymentMethodDefaultPaymentMethodField = value;
            }
        }

        /// <remarks/>
        public GLAccountsCashDiscountAccount GLAccountsCashDiscountAccount {
            get {
                return this.gLAccountsCashDiscountAccountField;
            }
            set {
                this.gLAccountsCashDiscountAccountField = value;
            }
        }

        /// <remarks/>
        public GeneralInfoMainAddress GeneralInfoMainAddress {
            get {
                return this.generalInfoMainAddressField;
            }
            set {
                this.generalInfoMainAddressField = value;
            }
        }

        /// <remarks/>
        public BillingSettingsBillToAddress BillingSettingsBillToAddress {
            get {
                return this.billingSettingsBillToAddressField;
            }
            set {
                this.billingSettingsBillToAddressField = value;
            }
        }

        /// <remarks/>
        public GeneralInfoMainContact GeneralInfoMainContact {
            get {
                return this.generalInfoMainContactField;
            }
            set {
                this.generalInfoMainContactField = value;
            }
        }

        /// <remarks/>
        public DeliverySettingsShippingContact DeliverySettingsShippingContact {
            get {
                return this.deliverySettingsShippingContactField;
            }
            set {
                this.deliverySettingsShippingContactField = value;
            }
        }

        /// <remarks/>
        public BillingSettingsBillToContact BillingSettingsBillToContact {
            get {
                return this.billingSettingsBillToContactField;
            }
            set {
                this.billingSettingsBillToContactField = value;
            }
        }

        /// <remarks/>
        public Locations Locations {
            get {
                return this.locationsField;
            }
            set {
                this.locationsField = value;
            }
        }

        /// <remarks/>
        public DeliverySettingsShippingContactSameAsMain DeliverySettingsShippingContactSameAsMain {
            get {
                return this.deliverySettingsShippingContactSameAsMainField;
            }
            set {
                this.deliverySettingsShippingContactSameAsMainField = value;
            }
        }

        /// <remarks/>
        public DeliverySettingsShippingAddress DeliverySettingsShippingAddress {
            get {
                return this.deliverySettingsShippingAddressField;
            }
            set {
                this.deliverySettingsShippingAddressField = value;
            }
        }

        /// <remarks/>
        public DeliverySettingsDefaultLocationSettings DeliverySettingsDefaultLocationSettings {
            get {
                return this.deliverySettingsDefaultLocationSettingsField;
            }
            set {
                this.deliverySettingsDefaultLocationSettingsField = value;
            }
        }

        /// <remarks/>
        public DeliverySettingsShippingInstructions DeliverySettingsShippingInstructions {
            get {
                return this.deliverySettingsShippingInstructionsField;
            }
            set {
                this.deliverySettingsShippingInstructionsField = value;
            }
        }

        /// <remarks/>
        public GLAccounts GLAccounts {
            get {
                return this.gLAccountsField;
            }
            set {
                this.gLAccountsField = value;
            }
        }

        /// <remarks/>
        public Contacts Contacts {
            get {
                return this.contactsField;
            }
            set {
                this.contactsField = value;
            }
        }

        /// <remarks/>
        public Salespersons Salespersons {
            get {
                return this.salespersonsField;
            }
            set {
                this.salespersonsField = value;
            }
        }

        /// <remarks/>
        public CustomerSummaryBalance CustomerSummaryBalance {
            get {
                return this.customerSummaryBalanceField;
            }
            set {
                this.customerSummaryBalanceField = value;
            }
        }

        /// <remarks/>
        public GeneralInfoCreditVerificationRules GeneralInfoCreditVerificationRules {
            get {
                return this.generalInfoCreditVerificationRulesField;
            }
            set {
                this.generalInfoCreditVerificationRulesField = value;
            }
        }

        /// <remarks/>
        public BillingSettingsDefaultPaymentMethod BillingSettingsDefaultPaymentMethod {
            get {
                return this.billingSettingsDefaultPaymentMethodField;
            }
            set {
                this.billingSettingsDefaultPaymentMethodField = value;
            }
        }

        /// <remarks/>
        public PaymentMethods PaymentMethods {
            get {
                return this.paymentMethodsField;
            }
            set {
                this.paymentMethodsField = value;
            }
        }

        /// <remarks/>
        public Attributes Attributes {
            get {
                return this.attributesField;
            }
            set {
                this.attributesField = value;
            }
        }

        /// <remarks/>
        public Activities Activities {
            get {
                return this.activitiesField;
            }
            set {
                this.activitiesField = value;
            }
        }

        /// <remarks/>
        public BillingSettingsDefaultPaymentMethodPaymentMethodDetails BillingSettingsDefaultPaymentMethodPaymentMethodDetails {
            get {
                return this.billingSettingsDefaultPaymentMethodPaymentMethodDetailsField;
            }
            set {
                this.billingSettingsDefaultPaymentMethodPaymentMethodDetailsField = value;
            }
        }

        /// <remarks/>
        public MailingSettingsMailings MailingSettingsMailings {
            get {
                return this.mailingSettingsMailingsField;
            }
            set {
                this.mailingSettingsMailingsField = value;
            }
        }

        /// <remarks/>
        public MailingSettingsRecipients MailingSettingsRecipients {
            get {
                return this.mailingSettingsRecipientsField;
            }
            set {
                this.mailingSettingsRecipientsField = value;
            }
        }

        /// <remarks/>
        public ChildAccounts ChildAccounts {
            get {
                return this.childAccountsField;
            }
            set {
                this.childAccountsField = value;
            }
        }

        /// <remarks/>
        public AddDonor AddDonor {
            get {
                return this.addDonorField;
            }
            set {
                this.addDonorField = value;
            }
        }

        /// <remarks/>
        public DonorManagement DonorManagement {
            get {
                return this.donorManagementField;
            }
            set {
                this.donorManagementField = value;
            }
        }

        /// <remarks/>
        public SpecifyNewID SpecifyNewID {
            get {
                return this.specifyNewIDField;
            }
            set {
                this.specifyNewIDField = value;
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
    public class ExportCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;

        internal ExportCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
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
}
