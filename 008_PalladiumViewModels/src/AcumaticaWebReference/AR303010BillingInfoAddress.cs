namespace Palladium.ViewModels.AcumaticaWebReference {
    using System.Xml.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR303010BillingInfoAddress {
        
        private string displayNameField;
        
        private Field validatedField;
        
        private Field addressLine1Field;
        
        private Field addressLine2Field;
        
        private Field cityField;
        
        private Field countryField;
        
        private Field stateField;
        
        private Field postalCodeField;
        
        private AR303010BillingInfoAddressServiceCommands serviceCommandsField;
        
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
        
        public AR303010BillingInfoAddressServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
}
