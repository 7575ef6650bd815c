namespace Palladium.ViewModels.AcumaticaWebReference {
    using System.Xml.Serialization;
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO303000Applications {
        
        private string displayNameField;
        
        private Field docTypeField;
        
        private Field referenceNbrAdjgRefNbrField;
        
        private Field amountPaidField;
        
        private Field cashDiscountTakenField;
        
        private Field paymentDateField;
        
        private Field balanceField;

        private Field descriptionField;

        private Field currencyField;
        
        private Field paymentPeriodField;
        
        private Field paymentRefField;
        
        private Field customerField;
        
        private Field adjustmentNbrField;
        
        private Field statusField;
        
        private Field noteTextField;
        
        private SO303000ApplicationsServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field DocType {
            get {
                return this.docTypeField;
            }
            set {
                this.docTypeField = value;
            }
        }
        
        public Field ReferenceNbrAdjgRefNbr {
            get {
                return this.referenceNbrAdjgRefNbrField;
            }
            set {
                this.referenceNbrAdjgRefNbrField = value;
            }
        }
        
        public Field AmountPaid {
            get {
                return this.amountPaidField;
            }
            set {
                this.amountPaidField = value;
            }
        }
        
        public Field CashDiscountTaken {
            get {
                return this.cashDiscountTakenField;
            }
            set {
                this.cashDiscountTakenField = value;
            }
        }
        
        public Field PaymentDate {
            get {
                return this.paymentDateField;
            }
            set {
                this.paymentDateField = value;
            }
        }
        
        public Field Balance {
            get {
                return this.balanceField;
            }
            set {
                this.balanceField = value;
            }
        }

        public Field Description {
            get {
                return this.descriptionField;
            }
            set {
                this.descriptionField = value;
            }
        }

        public Field Currency {
            get {
                return this.currencyField;
            }
            set {
                this.currencyField = value;
            }
        }
        
        public Field PaymentPeriod {
            get {
                return this.paymentPeriodField;
            }
            set {
                this.paymentPeriodField = value;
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
        
        public Field Customer {
            get {
                return this.customerField;
            }
            set {
                this.customerField = value;
            }
        }
        
        public Field AdjustmentNbr {
            get {
                return this.adjustmentNbrField;
            }
            set {
                this.adjustmentNbrField = value;
            }
        }
        
        public Field Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        public Field NoteText {
            get {
                return this.noteTextField;
            }
            set {
                this.noteTextField = value;
            }
        }
        
        public SO303000ApplicationsServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
}
