namespace Palladium.ViewModels.AcumaticaWebReference {
    using System.Xml.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR303010BillingInfoAddressSameAsMain {
        
        private string displayNameField;
        
        private Field sameAsMainField;
        
        private AR303010BillingInfoAddressSameAsMainServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field SameAsMain {
            get {
                return this.sameAsMainField;
            }
            set {
                this.sameAsMainField = value;
            }
        }
        
        public AR303010BillingInfoAddressSameAsMainServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
}
