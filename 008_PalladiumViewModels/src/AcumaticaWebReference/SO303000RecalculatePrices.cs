namespace Palladium.ViewModels.AcumaticaWebReference {
    using System.Xml.Serialization;
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO303000RecalculatePrices {
        
        private string displayNameField;
        
        private Field recalcTargetField;
        
        private Field recalcUnitPricesField;
        
        private Field overrideManualPricesField;
        
        private Field recalcDiscountsField;
        
        private Field overrideManualDiscountsField;
        
        private SO303000RecalculatePricesServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field RecalcTarget {
            get {
                return this.recalcTargetField;
            }
            set {
                this.recalcTargetField = value;
            }
        }
        
        public Field RecalcUnitPrices {
            get {
                return this.recalcUnitPricesField;
            }
            set {
                this.recalcUnitPricesField = value;
            }
        }
        
        public Field OverrideManualPrices {
            get {
                return this.overrideManualPricesField;
            }
            set {
                this.overrideManualPricesField = value;
            }
        }
        
        public Field RecalcDiscounts {
            get {
                return this.recalcDiscountsField;
            }
            set {
                this.recalcDiscountsField = value;
            }
        }
        
        public Field OverrideManualDiscounts {
            get {
                return this.overrideManualDiscountsField;
            }
            set {
                this.overrideManualDiscountsField = value;
            }
        }
        
        public SO303000RecalculatePricesServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
}
