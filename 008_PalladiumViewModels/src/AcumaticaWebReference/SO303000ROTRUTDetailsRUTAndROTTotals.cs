namespace Palladium.ViewModels.AcumaticaWebReference {
    using System.Xml.Serialization;
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO303000ROTRUTDetailsRUTAndROTTotals {
        
        private string displayNameField;
        
        private Field deductionField;
        
        private Field totalDeductibleAmountField;
        
        private Field otherCostField;
        
        private Field materialCostField;
        
        private Field workPriceField;
        
        private Field distributedAmountField;
        
        private Field undistributedAmountField;
        
        private SO303000ROTRUTDetailsRUTAndROTTotalsServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field Deduction {
            get {
                return this.deductionField;
            }
            set {
                this.deductionField = value;
            }
        }
        
        public Field TotalDeductibleAmount {
            get {
                return this.totalDeductibleAmountField;
            }
            set {
                this.totalDeductibleAmountField = value;
            }
        }
        
        public Field OtherCost {
            get {
                return this.otherCostField;
            }
            set {
                this.otherCostField = value;
            }
        }
        
        public Field MaterialCost {
            get {
                return this.materialCostField;
            }
            set {
                this.materialCostField = value;
            }
        }
        
        public Field WorkPrice {
            get {
                return this.workPriceField;
            }
            set {
                this.workPriceField = value;
            }
        }
        
        public Field DistributedAmount {
            get {
                return this.distributedAmountField;
            }
            set {
                this.distributedAmountField = value;
            }
        }
        
        public Field UndistributedAmount {
            get {
                return this.undistributedAmountField;
            }
            set {
                this.undistributedAmountField = value;
            }
        }
        
        public SO303000ROTRUTDetailsRUTAndROTTotalsServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
}
