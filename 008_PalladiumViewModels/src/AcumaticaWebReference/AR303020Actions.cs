namespace Palladium.ViewModels.AcumaticaWebReference {
    using System.Xml.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class AR303020Actions {
        
        private Action saveField;
        
        private Action cancelField;
        
        private Action insertField;
        
        private Action deleteField;
        
        private Action firstField;
        
        private Action previousField;
        
        private Action nextField;
        
        private Action lastField;
        
        private Action viewOnMapField;
        
        private Action validateAddressesField;
        
        private Action opportunitiesViewDetailsField;
        
        private Action opportunitiesContactViewDetailsField;
        
        private Action casesViewDetailsField;
        
        private Action casesContactViewDetailsField;
        
        public Action Save {
            get {
                return this.saveField;
            }
            set {
                this.saveField = value;
            }
        }
        
        public Action Cancel {
            get {
                return this.cancelField;
            }
            set {
                this.cancelField = value;
            }
        }
        
        public Action Insert {
            get {
                return this.insertField;
            }
            set {
                this.insertField = value;
            }
        }
        
        public Action Delete {
            get {
                return this.deleteField;
            }
            set {
                this.deleteField = value;
            }
        }
        
        public Action First {
            get {
                return this.firstField;
            }
            set {
                this.firstField = value;
            }
        }
        
        public Action Previous {
            get {
                return this.previousField;
            }
            set {
                this.previousField = value;
            }
        }
        
        public Action Next {
            get {
                return this.nextField;
            }
            set {
                this.nextField = value;
            }
        }
        
        public Action Last {
            get {
                return this.lastField;
            }
            set {
                this.lastField = value;
            }
        }
        
        public Action ViewOnMap {
            get {
                return this.viewOnMapField;
            }
            set {
                this.viewOnMapField = value;
            }
        }
        
        public Action ValidateAddresses {
            get {
                return this.validateAddressesField;
            }
            set {
                this.validateAddressesField = value;
            }
        }
        
        public Action OpportunitiesViewDetails {
            get {
                return this.opportunitiesViewDetailsField;
            }
            set {
                this.opportunitiesViewDetailsField = value;
            }
        }
        
        public Action OpportunitiesContactViewDetails {
            get {
                return this.opportunitiesContactViewDetailsField;
            }
            set {
                this.opportunitiesContactViewDetailsField = value;
            }
        }
        
        public Action CasesViewDetails {
            get {
                return this.casesViewDetailsField;
            }
            set {
                this.casesViewDetailsField = value;
            }
        }
        
        public Action CasesContactViewDetails {
            get {
                return this.casesContactViewDetailsField;
            }
            set {
                this.casesContactViewDetailsField = value;
            }
        }
    }
}
