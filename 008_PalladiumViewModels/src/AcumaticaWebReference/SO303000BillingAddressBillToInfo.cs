namespace Palladium.ViewModels.AcumaticaWebReference {
    using System.Xml.Serialization;
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO303000BillingAddressBillToInfo {
        
        private string displayNameField;
        
        private Field overrideAddressField;
        
        private Field addressLine1Field;
        
        private Field addressLine2Field;
        
        private Field cityField;
        
        private Field countryField;
        
        private Field stateField;
        
        private Field postalCodeField;
        
        private SO303000BillingAddressBillToInfoServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field OverrideAddress {
            get {
                return this.overrideAddressField;
            }
            set {
                this.overrideAddressField = value;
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
        
        public SO303000BillingAddressBillToInfoServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
}
