namespace Palladium.ViewModels.AcumaticaWebReference {
    using System.Xml.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR303020Content {
        
        private AR303020Actions actionsField;
        
        private AR303020LocationSummary locationSummaryField;
        
        private AR303020GeneralInfoLocationContactSameAsMain generalInfoLocationContactSameAsMainField;
        
        private AR303020GeneralInfoLocationAddressSameAsMain generalInfoLocationAddressSameAsMainField;
        
        private AR303020GeneralInfoLocationSettings generalInfoLocationSettingsField;
        
        private AR303020GeneralInfoShippingInstructions generalInfoShippingInstructionsField;
        
        private AR303020GLAccounts gLAccountsField;
        
        private AR303020GeneralInfoLocationAddress generalInfoLocationAddressField;
        
        private AR303020GeneralInfoLocationContact generalInfoLocationContactField;
        
        private AR303020GLAccountsARAccount gLAccountsARAccountField;
        
        public AR303020Actions Actions {
            get {
                return this.actionsField;
            }
            set {
                this.actionsField = value;
            }
        }
        
        public AR303020LocationSummary LocationSummary {
            get {
                return this.locationSummaryField;
            }
            set {
                this.locationSummaryField = value;
            }
        }
        
        public AR303020GeneralInfoLocationContactSameAsMain GeneralInfoLocationContactSameAsMain {
            get {
                return this.generalInfoLocationContactSameAsMainField;
            }
            set {
                this.generalInfoLocationContactSameAsMainField = value;
            }
        }
        
        public AR303020GeneralInfoLocationAddressSameAsMain GeneralInfoLocationAddressSameAsMain {
            get {
                return this.generalInfoLocationAddressSameAsMainField;
            }
            set {
                this.generalInfoLocationAddressSameAsMainField = value;
            }
        }
        
        public AR303020GeneralInfoLocationSettings GeneralInfoLocationSettings {
            get {
                return this.generalInfoLocationSettingsField;
            }
            set {
                this.generalInfoLocationSettingsField = value;
            }
        }
        
        public AR303020GeneralInfoShippingInstructions GeneralInfoShippingInstructions {
            get {
                return this.generalInfoShippingInstructionsField;
            }
            set {
                this.generalInfoShippingInstructionsField = value;
            }
        }
        
        public AR303020GLAccounts GLAccounts {
            get {
                return this.gLAccountsField;
            }
            set {
                this.gLAccountsField = value;
            }
        }
        
        public AR303020GeneralInfoLocationAddress GeneralInfoLocationAddress {
            get {
                return this.generalInfoLocationAddressField;
            }
            set {
                this.generalInfoLocationAddressField = value;
            }
        }
        
        public AR303020GeneralInfoLocationContact GeneralInfoLocationContact {
            get {
                return this.generalInfoLocationContactField;
            }
            set {
                this.generalInfoLocationContactField = value;
            }
        }
        
        public AR303020GLAccountsARAccount GLAccountsARAccount {
            get {
                return this.gLAccountsARAccountField;
            }
            set {
                this.gLAccountsARAccountField = value;
            }
        }
    }
}
