namespace Palladium.ViewModels.AcumaticaWebReference {
    using System.Xml.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR303020GeneralInfoLocationSettings {
        
        private string displayNameField;
        
        private Field taxRegistrationIDField;
        
        private Field taxZoneField;
        
        private Field taxExemptionNumberField;
        
        private Field entityUsageTypeField;
        
        private Field shippingBranchField;
        
        private Field priceClassField;
        
        private Field defaultProjectField;
        
        private AR303020GeneralInfoLocationSettingsServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field TaxRegistrationID {
            get {
                return this.taxRegistrationIDField;
            }
            set {
                this.taxRegistrationIDField = value;
            }
        }
        
        public Field TaxZone {
            get {
                return this.taxZoneField;
            }
            set {
                this.taxZoneField = value;
            }
        }
        
        public Field TaxExemptionNumber {
            get {
                return this.taxExemptionNumberField;
            }
            set {
                this.taxExemptionNumberField = value;
            }
        }
        
        public Field EntityUsageType {
            get {
                return this.entityUsageTypeField;
            }
            set {
                this.entityUsageTypeField = value;
            }
        }
        
        public Field ShippingBranch {
            get {
                return this.shippingBranchField;
            }
            set {
                this.shippingBranchField = value;
            }
        }
        
        public Field PriceClass {
            get {
                return this.priceClassField;
            }
            set {
                this.priceClassField = value;
            }
        }
        
        public Field DefaultProject {
            get {
                return this.defaultProjectField;
            }
            set {
                this.defaultProjectField = value;
            }
        }
        
        public AR303020GeneralInfoLocationSettingsServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
}
