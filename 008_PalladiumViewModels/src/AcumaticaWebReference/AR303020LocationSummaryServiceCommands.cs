namespace Palladium.ViewModels.AcumaticaWebReference {
    using System.Xml.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR303020LocationSummaryServiceCommands {
        
        private Parameter parameterLocationBAccountIDField;
        
        private Key keyCustomerField;
        
        private EveryValue everyCustomerField;
        
        private Key keyLocationIDField;
        
        private EveryValue everyLocationIDField;
        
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
        
        public Parameter ParameterLocationBAccountID {
            get {
                return this.parameterLocationBAccountIDField;
            }
            set {
                this.parameterLocationBAccountIDField = value;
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
        
        public Key KeyLocationID {
            get {
                return this.keyLocationIDField;
            }
            set {
                this.keyLocationIDField = value;
            }
        }
        
        public EveryValue EveryLocationID {
            get {
                return this.everyLocationIDField;
            }
            set {
                this.everyLocationIDField = value;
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
}
