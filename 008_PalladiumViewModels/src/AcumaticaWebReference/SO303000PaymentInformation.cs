namespace Palladium.ViewModels.AcumaticaWebReference {
    using System.Xml.Serialization;
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO303000PaymentInformation {
        
        private string displayNameField;
        
        private Field paymentMethodField;
        
        private Field cardAccountNoField;
        
        private Field cardAccountNoCardAccountNoField;
        
        private Field cashAccountField;
        
        private Field paymentRefField;
        
        private Field clearDateField;
        
        private Field clearedField;
        
        private Field processingStatusField;
        
        private Field paymentTotalField;
        
        private Field amountToCaptureField;
        
        private Field capturedAmountField;
        
        private Field origPCRefNbrField;
        
        private SO303000PaymentInformationServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field PaymentMethod {
            get {
                return this.paymentMethodField;
            }
            set {
                this.paymentMethodField = value;
            }
        }
        
        public Field CardAccountNo {
            get {
                return this.cardAccountNoField;
            }
            set {
                this.cardAccountNoField = value;
            }
        }
        
        public Field CardAccountNoCardAccountNo {
            get {
                return this.cardAccountNoCardAccountNoField;
            }
            set {
                this.cardAccountNoCardAccountNoField = value;
            }
        }
        
        public Field CashAccount {
            get {
                return this.cashAccountField;
            }
            set {
                this.cashAccountField = value;
            }
        }
        
        public Field PaymentRef {
            get {
                return this.paymentRefField;
            }
            set {
                this.paymentRefField = value;
            }
        }
        
        public Field ClearDate {
            get {
                return this.clearDateField;
            }
            set {
                this.clearDateField = value;
            }
        }
        
        public Field Cleared {
            get {
                return this.clearedField;
            }
            set {
                this.clearedField = value;
            }
        }
        
        public Field ProcessingStatus {
            get {
                return this.processingStatusField;
            }
            set {
                this.processingStatusField = value;
            }
        }
        
        public Field PaymentTotal {
            get {
                return this.paymentTotalField;
            }
            set {
                this.paymentTotalField = value;
            }
        }
        
        public Field AmountToCapture {
            get {
                return this.amountToCaptureField;
            }
            set {
                this.amountToCaptureField = value;
            }
        }
        
        public Field CapturedAmount {
            get {
                return this.capturedAmountField;
            }
            set {
                this.capturedAmountField = value;
            }
        }
        
        public Field OrigPCRefNbr {
            get {
                return this.origPCRefNbrField;
            }
            set {
                this.origPCRefNbrField = value;
            }
        }
        
        public SO303000PaymentInformationServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
}
