namespace Palladium.ViewModels.AcumaticaWebReference {
    using System.Xml.Serialization;
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO303000InvoiceSummaryRateSelectionCurrencyUnitEquivalents {
        
        private string displayNameField;
        
        private Field currencyIDField;
        
        private Field baseCurrencyIDField;
        
        private Field currRateField;
        
        private Field reciprocalRateField;
        
        private SO303000InvoiceSummaryRateSelectionCurrencyUnitEquivalentsServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field CurrencyID {
            get {
                return this.currencyIDField;
            }
            set {
                this.currencyIDField = value;
            }
        }
        
        public Field BaseCurrencyID {
            get {
                return this.baseCurrencyIDField;
            }
            set {
                this.baseCurrencyIDField = value;
            }
        }
        
        public Field CurrRate {
            get {
                return this.currRateField;
            }
            set {
                this.currRateField = value;
            }
        }
        
        public Field ReciprocalRate {
            get {
                return this.reciprocalRateField;
            }
            set {
                this.reciprocalRateField = value;
            }
        }
        
        public SO303000InvoiceSummaryRateSelectionCurrencyUnitEquivalentsServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
}
