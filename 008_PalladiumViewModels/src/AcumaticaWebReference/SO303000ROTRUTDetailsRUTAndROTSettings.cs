namespace Palladium.ViewModels.AcumaticaWebReference {
    using System.Xml.Serialization;
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO303000ROTRUTDetailsRUTAndROTSettings {
        
        private string displayNameField;
        
        private Field distributeAutomaticallyField;
        
        private Field deductionTypeField;
        
        private Field apartmentField;
        
        private Field realEstateField;
        
        private Field organizationNbrField;
        
        private SO303000ROTRUTDetailsRUTAndROTSettingsServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field DistributeAutomatically {
            get {
                return this.distributeAutomaticallyField;
            }
            set {
                this.distributeAutomaticallyField = value;
            }
        }
        
        public Field DeductionType {
            get {
                return this.deductionTypeField;
            }
            set {
                this.deductionTypeField = value;
            }
        }
        
        public Field Apartment {
            get {
                return this.apartmentField;
            }
            set {
                this.apartmentField = value;
            }
        }
        
        public Field RealEstate {
            get {
                return this.realEstateField;
            }
            set {
                this.realEstateField = value;
            }
        }
        
        public Field OrganizationNbr {
            get {
                return this.organizationNbrField;
            }
            set {
                this.organizationNbrField = value;
            }
        }
        
        public SO303000ROTRUTDetailsRUTAndROTSettingsServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
}
