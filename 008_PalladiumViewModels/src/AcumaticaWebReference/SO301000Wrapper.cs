using System.Xml.Serialization;

namespace Palladium.ViewModels.AcumaticaWebReference {
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000OrderSummaryRateSelectionCurrencyUnitEquivalents {
        
        private string displayNameField;
        
        private Field currencyIDField;
        
        private Field baseCurrencyIDField;
        
        private Field currRateField;
        
        private Field reciprocalRateField;
        
        private SO301000OrderSummaryRateSelectionCurrencyUnitEquivalentsServiceCommands serviceCommandsField;
        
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
        
        public SO301000OrderSummaryRateSelectionCurrencyUnitEquivalentsServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000OrderSummaryRateSelectionServiceCommands {
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        private Attachment attachmentField;
        
        public DeleteRow DeleteRow {
            get {
                return this.deleteRowField;
            }
            set {
                this.deleteRowField = value;
            }
        }
        
        public Answer DialogAnswer {
            get {
                return this.dialogAnswerField;
            }
            set {
                this.dialogAnswerField = value;
            }
        }
        
        public Attachment Attachment {
            get {
                return this.attachmentField;
            }
            set {
                this.attachmentField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000OrderSummaryRateSelection {
        
        private string displayNameField;
        
        private Field currRateTypeIDField;
        
        private Field effectiveDateField;
        
        private SO301000OrderSummaryRateSelectionServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field CurrRateTypeID {
            get {
                return this.currRateTypeIDField;
            }
            set {
                this.currRateTypeIDField = value;
            }
        }
        
        public Field EffectiveDate {
            get {
                return this.effectiveDateField;
            }
            set {
                this.effectiveDateField = value;
            }
        }
        
        public SO301000OrderSummaryRateSelectionServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000ApprovalDetailsServiceCommands {
        
        private NewRow newRowField;
        
        private RowNumber rowNumberField;
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        private Attachment attachmentField;
        
        public NewRow NewRow {
            get {
                return this.newRowField;
            }
            set {
                this.newRowField = value;
            }
        }
        
        public RowNumber RowNumber {
            get {
                return this.rowNumberField;
            }
            set {
                this.rowNumberField = value;
            }
        }
        
        public DeleteRow DeleteRow {
            get {
                return this.deleteRowField;
            }
            set {
                this.deleteRowField = value;
            }
        }
        
        public Answer DialogAnswer {
            get {
                return this.dialogAnswerField;
            }
            set {
                this.dialogAnswerField = value;
            }
        }
        
        public Attachment Attachment {
            get {
                return this.attachmentField;
            }
            set {
                this.attachmentField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000ApprovalDetails {
        
        private string displayNameField;
        
        private Field approverField;
        
        private Field approverNameField;
        
        private Field approvedByField;
        
        private Field approvedByNameField;
        
        private Field dateField;
        
        private Field statusField;
        
        private Field workgroupField;
        
        private Field noteTextField;
        
        private SO301000ApprovalDetailsServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field Approver {
            get {
                return this.approverField;
            }
            set {
                this.approverField = value;
            }
        }
        
        public Field ApproverName {
            get {
                return this.approverNameField;
            }
            set {
                this.approverNameField = value;
            }
        }
        
        public Field ApprovedBy {
            get {
                return this.approvedByField;
            }
            set {
                this.approvedByField = value;
            }
        }
        
        public Field ApprovedByName {
            get {
                return this.approvedByNameField;
            }
            set {
                this.approvedByNameField = value;
            }
        }
        
        public Field Date {
            get {
                return this.dateField;
            }
            set {
                this.dateField = value;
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
        
        public Field Workgroup {
            get {
                return this.workgroupField;
            }
            set {
                this.workgroupField = value;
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
        
        public SO301000ApprovalDetailsServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000ShippingSettingsShipToInfoOverrideContactServiceCommands {
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        private Attachment attachmentField;
        
        public DeleteRow DeleteRow {
            get {
                return this.deleteRowField;
            }
            set {
                this.deleteRowField = value;
            }
        }
        
        public Answer DialogAnswer {
            get {
                return this.dialogAnswerField;
            }
            set {
                this.dialogAnswerField = value;
            }
        }
        
        public Attachment Attachment {
            get {
                return this.attachmentField;
            }
            set {
                this.attachmentField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000ShippingSettingsShipToInfoOverrideContact {
        
        private string displayNameField;
        
        private Field overrideContactField;
        
        private Field businessNameField;
        
        private Field attentionField;
        
        private Field phone1Field;
        
        private Field emailField;
        
        private SO301000ShippingSettingsShipToInfoOverrideContactServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field OverrideContact {
            get {
                return this.overrideContactField;
            }
            set {
                this.overrideContactField = value;
            }
        }
        
        public Field BusinessName {
            get {
                return this.businessNameField;
            }
            set {
                this.businessNameField = value;
            }
        }
        
        public Field Attention {
            get {
                return this.attentionField;
            }
            set {
                this.attentionField = value;
            }
        }
        
        public Field Phone1 {
            get {
                return this.phone1Field;
            }
            set {
                this.phone1Field = value;
            }
        }
        
        public Field Email {
            get {
                return this.emailField;
            }
            set {
                this.emailField = value;
            }
        }
        
        public SO301000ShippingSettingsShipToInfoOverrideContactServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000FinancialSettingsBillToInfoOverrideContactServiceCommands {
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        private Attachment attachmentField;
        
        public DeleteRow DeleteRow {
            get {
                return this.deleteRowField;
            }
            set {
                this.deleteRowField = value;
            }
        }
        
        public Answer DialogAnswer {
            get {
                return this.dialogAnswerField;
            }
            set {
                this.dialogAnswerField = value;
            }
        }
        
        public Attachment Attachment {
            get {
                return this.attachmentField;
            }
            set {
                this.attachmentField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000FinancialSettingsBillToInfoOverrideContact {
        
        private string displayNameField;
        
        private Field overrideContactField;
        
        private Field businessNameField;
        
        private Field attentionField;
        
        private Field phone1Field;
        
        private Field emailField;
        
        private SO301000FinancialSettingsBillToInfoOverrideContactServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field OverrideContact {
            get {
                return this.overrideContactField;
            }
            set {
                this.overrideContactField = value;
            }
        }
        
        public Field BusinessName {
            get {
                return this.businessNameField;
            }
            set {
                this.businessNameField = value;
            }
        }
        
        public Field Attention {
            get {
                return this.attentionField;
            }
            set {
                this.attentionField = value;
            }
        }
        
        public Field Phone1 {
            get {
                return this.phone1Field;
            }
            set {
                this.phone1Field = value;
            }
        }
        
        public Field Email {
            get {
                return this.emailField;
            }
            set {
                this.emailField = value;
            }
        }
        
        public SO301000FinancialSettingsBillToInfoOverrideContactServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000ShippingSettingsShipToInfoServiceCommands {
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        private Attachment attachmentField;
        
        public DeleteRow DeleteRow {
            get {
                return this.deleteRowField;
            }
            set {
                this.deleteRowField = value;
            }
        }
        
        public Answer DialogAnswer {
            get {
                return this.dialogAnswerField;
            }
            set {
                this.dialogAnswerField = value;
            }
        }
        
        public Attachment Attachment {
            get {
                return this.attachmentField;
            }
            set {
                this.attachmentField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000ShippingSettingsShipToInfo {
        
        private string displayNameField;
        
        private Field overrideAddressField;
        
        private Field validatedField;
        
        private Field addressLine1Field;
        
        private Field addressLine2Field;
        
        private Field cityField;
        
        private Field countryField;
        
        private Field stateField;
        
        private Field postalCodeField;
        
        private SO301000ShippingSettingsShipToInfoServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field OverrideAddress {
            get {
                return this.overrideAddressField;
            }
            set {
                this.overrideAddressField = value;
            }
        }
        
        public Field Validated {
            get {
                return this.validatedField;
            }
            set {
                this.validatedField = value;
            }
        }
        
        public Field AddressLine1 {
            get {
                return this.addressLine1Field;
            }
            set {
                this.addressLine1Field = value;
            }
        }
        
        public Field AddressLine2 {
            get {
                return this.addressLine2Field;
            }
            set {
                this.addressLine2Field = value;
            }
        }
        
        public Field City {
            get {
                return this.cityField;
            }
            set {
                this.cityField = value;
            }
        }
        
        public Field Country {
            get {
                return this.countryField;
            }
            set {
                this.countryField = value;
            }
        }
        
        public Field State {
            get {
                return this.stateField;
            }
            set {
                this.stateField = value;
            }
        }
        
        public Field PostalCode {
            get {
                return this.postalCodeField;
            }
            set {
                this.postalCodeField = value;
            }
        }
        
        public SO301000ShippingSettingsShipToInfoServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000FinancialSettingsBillToInfoServiceCommands {
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        private Attachment attachmentField;
        
        public DeleteRow DeleteRow {
            get {
                return this.deleteRowField;
            }
            set {
                this.deleteRowField = value;
            }
        }
        
        public Answer DialogAnswer {
            get {
                return this.dialogAnswerField;
            }
            set {
                this.dialogAnswerField = value;
            }
        }
        
        public Attachment Attachment {
            get {
                return this.attachmentField;
            }
            set {
                this.attachmentField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000FinancialSettingsBillToInfo {
        
        private string displayNameField;
        
        private Field overrideAddressField;
        
        private Field validatedField;
        
        private Field addressLine1Field;
        
        private Field addressLine2Field;
        
        private Field cityField;
        
        private Field countryField;
        
        private Field stateField;
        
        private Field postalCodeField;
        
        private SO301000FinancialSettingsBillToInfoServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field OverrideAddress {
            get {
                return this.overrideAddressField;
            }
            set {
                this.overrideAddressField = value;
            }
        }
        
        public Field Validated {
            get {
                return this.validatedField;
            }
            set {
                this.validatedField = value;
            }
        }
        
        public Field AddressLine1 {
            get {
                return this.addressLine1Field;
            }
            set {
                this.addressLine1Field = value;
            }
        }
        
        public Field AddressLine2 {
            get {
                return this.addressLine2Field;
            }
            set {
                this.addressLine2Field = value;
            }
        }
        
        public Field City {
            get {
                return this.cityField;
            }
            set {
                this.cityField = value;
            }
        }
        
        public Field Country {
            get {
                return this.countryField;
            }
            set {
                this.countryField = value;
            }
        }
        
        public Field State {
            get {
                return this.stateField;
            }
            set {
                this.stateField = value;
            }
        }
        
        public Field PostalCode {
            get {
                return this.postalCodeField;
            }
            set {
                this.postalCodeField = value;
            }
        }
        
        public SO301000FinancialSettingsBillToInfoServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000ShipmentsServiceCommands {
        
        private Key keyShipmentNbrField;
        
        private Key keyShipmentTypeField;
        
        private NewRow newRowField;
        
        private RowNumber rowNumberField;
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        private Attachment attachmentField;
        
        public Key KeyShipmentNbr {
            get {
                return this.keyShipmentNbrField;
            }
            set {
                this.keyShipmentNbrField = value;
            }
        }
        
        public Key KeyShipmentType {
            get {
                return this.keyShipmentTypeField;
            }
            set {
                this.keyShipmentTypeField = value;
            }
        }
        
        public NewRow NewRow {
            get {
                return this.newRowField;
            }
            set {
                this.newRowField = value;
            }
        }
        
        public RowNumber RowNumber {
            get {
                return this.rowNumberField;
            }
            set {
                this.rowNumberField = value;
            }
        }
        
        public DeleteRow DeleteRow {
            get {
                return this.deleteRowField;
            }
            set {
                this.deleteRowField = value;
            }
        }
        
        public Answer DialogAnswer {
            get {
                return this.dialogAnswerField;
            }
            set {
                this.dialogAnswerField = value;
            }
        }
        
        public Attachment Attachment {
            get {
                return this.attachmentField;
            }
            set {
                this.attachmentField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000Shipments {
        
        private string displayNameField;
        
        private Field shipmentNbrField;
        
        private Field shipmentTypeField;
        
        private Field statusField;
        
        private Field operationField;
        
        private Field orderTypeField;
        
        private Field orderNbrField;
        
        private Field shipmentDateField;
        
        private Field shippedQtyField;
        
        private Field shippedWeightField;
        
        private Field shippedVolumeField;
        
        private Field invoiceTypeField;
        
        private Field invoiceNbrField;
        
        private Field inventoryDocTypeField;
        
        private Field inventoryRefNbrField;
        
        private Field noteTextField;
        
        private SO301000ShipmentsServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field ShipmentNbr {
            get {
                return this.shipmentNbrField;
            }
            set {
                this.shipmentNbrField = value;
            }
        }
        
        public Field ShipmentType {
            get {
                return this.shipmentTypeField;
            }
            set {
                this.shipmentTypeField = value;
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
        
        public Field Operation {
            get {
                return this.operationField;
            }
            set {
                this.operationField = value;
            }
        }
        
        public Field OrderType {
            get {
                return this.orderTypeField;
            }
            set {
                this.orderTypeField = value;
            }
        }
        
        public Field OrderNbr {
            get {
                return this.orderNbrField;
            }
            set {
                this.orderNbrField = value;
            }
        }
        
        public Field ShipmentDate {
            get {
                return this.shipmentDateField;
            }
            set {
                this.shipmentDateField = value;
            }
        }
        
        public Field ShippedQty {
            get {
                return this.shippedQtyField;
            }
            set {
                this.shippedQtyField = value;
            }
        }
        
        public Field ShippedWeight {
            get {
                return this.shippedWeightField;
            }
            set {
                this.shippedWeightField = value;
            }
        }
        
        public Field ShippedVolume {
            get {
                return this.shippedVolumeField;
            }
            set {
                this.shippedVolumeField = value;
            }
        }
        
        public Field InvoiceType {
            get {
                return this.invoiceTypeField;
            }
            set {
                this.invoiceTypeField = value;
            }
        }
        
        public Field InvoiceNbr {
            get {
                return this.invoiceNbrField;
            }
            set {
                this.invoiceNbrField = value;
            }
        }
        
        public Field InventoryDocType {
            get {
                return this.inventoryDocTypeField;
            }
            set {
                this.inventoryDocTypeField = value;
            }
        }
        
        public Field InventoryRefNbr {
            get {
                return this.inventoryRefNbrField;
            }
            set {
                this.inventoryRefNbrField = value;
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
        
        public SO301000ShipmentsServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000TaxDetailsServiceCommands {
        
        private Key keyTaxIDField;
        
        private NewRow newRowField;
        
        private RowNumber rowNumberField;
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        public Key KeyTaxID {
            get {
                return this.keyTaxIDField;
            }
            set {
                this.keyTaxIDField = value;
            }
        }
        
        public NewRow NewRow {
            get {
                return this.newRowField;
            }
            set {
                this.newRowField = value;
            }
        }
        
        public RowNumber RowNumber {
            get {
                return this.rowNumberField;
            }
            set {
                this.rowNumberField = value;
            }
        }
        
        public DeleteRow DeleteRow {
            get {
                return this.deleteRowField;
            }
            set {
                this.deleteRowField = value;
            }
        }
        
        public Answer DialogAnswer {
            get {
                return this.dialogAnswerField;
            }
            set {
                this.dialogAnswerField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000TaxDetails {
        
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
        
        private SO301000TaxDetailsServiceCommands serviceCommandsField;
        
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
        
        public SO301000TaxDetailsServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000PurchasingDetailsPurchasingSettingsServiceCommands {
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        private Attachment attachmentField;
        
        public DeleteRow DeleteRow {
            get {
                return this.deleteRowField;
            }
            set {
                this.deleteRowField = value;
            }
        }
        
        public Answer DialogAnswer {
            get {
                return this.dialogAnswerField;
            }
            set {
                this.dialogAnswerField = value;
            }
        }
        
        public Attachment Attachment {
            get {
                return this.attachmentField;
            }
            set {
                this.attachmentField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000PurchasingDetailsPurchasingSettings {
        
        private string displayNameField;
        
        private Field pOSourceField;
        
        private Field vendorIDField;
        
        private Field pOSiteIDField;
        
        private SO301000PurchasingDetailsPurchasingSettingsServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field POSource {
            get {
                return this.pOSourceField;
            }
            set {
                this.pOSourceField = value;
            }
        }
        
        public Field VendorID {
            get {
                return this.vendorIDField;
            }
            set {
                this.vendorIDField = value;
            }
        }
        
        public Field POSiteID {
            get {
                return this.pOSiteIDField;
            }
            set {
                this.pOSiteIDField = value;
            }
        }
        
        public SO301000PurchasingDetailsPurchasingSettingsServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000DocumentDetailsServiceCommands {
        
        private NewRow newRowField;
        
        private RowNumber rowNumberField;
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        private Attachment attachmentField;
        
        public NewRow NewRow {
            get {
                return this.newRowField;
            }
            set {
                this.newRowField = value;
            }
        }
        
        public RowNumber RowNumber {
            get {
                return this.rowNumberField;
            }
            set {
                this.rowNumberField = value;
            }
        }
        
        public DeleteRow DeleteRow {
            get {
                return this.deleteRowField;
            }
            set {
                this.deleteRowField = value;
            }
        }
        
        public Answer DialogAnswer {
            get {
                return this.dialogAnswerField;
            }
            set {
                this.dialogAnswerField = value;
            }
        }
        
        public Attachment Attachment {
            get {
                return this.attachmentField;
            }
            set {
                this.attachmentField = value;
            }
        }
    }
}
