namespace Palladium.ViewModels.AcumaticaWebReference {
    using System.Xml.Serialization;
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO303000TaxDetails {
        
        private string displayNameField;
        
        private Field taxIDField;
        
        private Field taxRateField;
        
        private Field taxableAmountField;
        
        private Field taxAmountField;
        
        private Field taxTypeField;
        
        private Field pendingVATField;
        
        private Field reverseVATField;
        
        private Field includeInVATExemptTotalField;
        
        private Field statisticalVATField;
        
        private SO303000TaxDetailsServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field TaxID {
            get {
                return this.taxIDField;
            }
            set {
                this.taxIDField = value;
            }
        }
        
        public Field TaxRate {
            get {
                return this.taxRateField;
            }
            set {
                this.taxRateField = value;
            }
        }
        
        public Field TaxableAmount {
            get {
                return this.taxableAmountField;
            }
            set {
                this.taxableAmountField = value;
            }
        }
        
        public Field TaxAmount {
            get {
                return this.taxAmountField;
            }
            set {
                this.taxAmountField = value;
            }
        }
        
        public Field TaxType {
            get {
                return this.taxTypeField;
            }
            set {
                this.taxTypeField = value;
            }
        }
        
        public Field PendingVAT {
            get {
                return this.pendingVATField;
            }
            set {
                this.pendingVATField = value;
            }
        }
        
        public Field ReverseVAT {
            get {
                return this.reverseVATField;
            }
            set {
                this.reverseVATField = value;
            }
        }
        
        public Field IncludeInVATExemptTotal {
            get {
                return this.includeInVATExemptTotalField;
            }
            set {
                this.includeInVATExemptTotalField = value;
            }
        }
        
        public Field StatisticalVAT {
            get {
                return this.statisticalVATField;
            }
            set {
                this.statisticalVATField = value;
            }
        }
        
        public SO303000TaxDetailsServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
}
