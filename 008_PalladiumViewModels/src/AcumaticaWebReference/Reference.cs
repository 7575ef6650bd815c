namespace Palladium.ViewModels.AcumaticaWebReference {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class SO303000Content {
        
        private SO303000Actions actionsField;
        
        private SO303000InvoiceSummary invoiceSummaryField;
        
        private SO303000CommissionsDefaultSalesperson commissionsDefaultSalespersonField;
        
        private SO303000FinancialDetails financialDetailsField;
        
        private SO303000TotalsCashDiscountInfo totalsCashDiscountInfoField;
        
        private SO303000DocumentDetails documentDetailsField;
        
        private SO303000TaxDetails taxDetailsField;
        
        private SO303000Applications applicationsField;
        
        private SO303000InvoiceSummaryRateSelection invoiceSummaryRateSelectionField;
        
        private SO303000InvoiceSummaryRateSelectionCurrencyUnitEquivalents invoiceSummaryRateSelectionCurrencyUnitEquivalentsField;
        
        private SO303000BillingAddressBillToInfo billingAddressBillToInfoField;
        
        private SO303000BillingAddressBillToInfoOverrideContact billingAddressBillToInfoOverrideContactField;
        
        private SO303000RecalculatePrices recalculatePricesField;
        
        private SO303000ROTRUTDetailsRUTAndROTSettings rOTRUTDetailsRUTAndROTSettingsField;
        
        private SO303000ROTRUTDetailsRUTAndROTTotals rOTRUTDetailsRUTAndROTTotalsField;
        
        private SO303000PaymentInformation paymentInformationField;
        
        private SO303000Totals totalsField;
        
        private SO303000AddOrder addOrderField;
        
        private SO303000DiscountDetails discountDetailsField;
        
        private SO303000FreightDetails freightDetailsField;
        
        private SO303000PaymentInformationCreditCardProcessingInfo paymentInformationCreditCardProcessingInfoField;
        
        public SO303000Actions Actions {
            get {
                return this.actionsField;
            }
            set {
                this.actionsField = value;
            }
        }
        
        public SO303000InvoiceSummary InvoiceSummary {
            get {
                return this.invoiceSummaryField;
            }
            set {
                this.invoiceSummaryField = value;
            }
        }
        
        public SO303000CommissionsDefaultSalesperson CommissionsDefaultSalesperson {
            get {
                return this.commissionsDefaultSalespersonField;
            }
            set {
                this.commissionsDefaultSalespersonField = value;
            }
        }
        
        public SO303000FinancialDetails FinancialDetails {
            get {
                return this.financialDetailsField;
            }
            set {
                this.financialDetailsField = value;
            }
        }
        
        public SO303000TotalsCashDiscountInfo TotalsCashDiscountInfo {
            get {
                return this.totalsCashDiscountInfoField;
            }
            set {
                this.totalsCashDiscountInfoField = value;
            }
        }
        
        public SO303000DocumentDetails DocumentDetails {
            get {
                return this.documentDetailsField;
            }
            set {
                this.documentDetailsField = value;
            }
        }
        
        public SO303000TaxDetails TaxDetails {
            get {
                return this.taxDetailsField;
            }
            set {
                this.taxDetailsField = value;
            }
        }
        
        public SO303000Applications Applications {
            get {
                return this.applicationsField;
            }
            set {
                this.applicationsField = value;
            }
        }
        
        public SO303000InvoiceSummaryRateSelection InvoiceSummaryRateSelection {
            get {
                return this.invoiceSummaryRateSelectionField;
            }
            set {
                this.invoiceSummaryRateSelectionField = value;
            }
        }
        
        public SO303000InvoiceSummaryRateSelectionCurrencyUnitEquivalents InvoiceSummaryRateSelectionCurrencyUnitEquivalents {
            get {
                return this.invoiceSummaryRateSelectionCurrencyUnitEquivalentsField;
            }
            set {
                this.invoiceSummaryRateSelectionCurrencyUnitEquivalentsField = value;
            }
        }
        
        public SO303000BillingAddressBillToInfo BillingAddressBillToInfo {
            get {
                return this.billingAddressBillToInfoField;
            }
            set {
                this.billingAddressBillToInfoField = value;
            }
        }
        
        public SO303000BillingAddressBillToInfoOverrideContact BillingAddressBillToInfoOverrideContact {
            get {
                return this.billingAddressBillToInfoOverrideContactField;
            }
            set {
                this.billingAddressBillToInfoOverrideContactField = value;
            }
        }
        
        public SO303000RecalculatePrices RecalculatePrices {
            get {
                return this.recalculatePricesField;
            }
            set {
                this.recalculatePricesField = value;
            }
        }
        
        public SO303000ROTRUTDetailsRUTAndROTSettings ROTRUTDetailsRUTAndROTSettings {
            get {
                return this.rOTRUTDetailsRUTAndROTSettingsField;
            }
            set {
                this.rOTRUTDetailsRUTAndROTSettingsField = value;
            }
        }
        
        public SO303000ROTRUTDetailsRUTAndROTTotals ROTRUTDetailsRUTAndROTTotals {
            get {
                return this.rOTRUTDetailsRUTAndROTTotalsField;
            }
            set {
                this.rOTRUTDetailsRUTAndROTTotalsField = value;
            }
        }
        
        public SO303000PaymentInformation PaymentInformation {
            get {
                return this.paymentInformationField;
            }
            set {
                this.paymentInformationField = value;
            }
        }
        
        public SO303000Totals Totals {
            get {
                return this.totalsField;
            }
            set {
                this.totalsField = value;
            }
        }
        
        public SO303000AddOrder AddOrder {
            get {
                return this.addOrderField;
            }
            set {
                this.addOrderField = value;
            }
        }
        
        public SO303000DiscountDetails DiscountDetails {
            get {
                return this.discountDetailsField;
            }
            set {
                this.discountDetailsField = value;
            }
        }
        
        public SO303000FreightDetails FreightDetails {
            get {
                return this.freightDetailsField;
            }
            set {
                this.freightDetailsField = value;
            }
        }
        
        public SO303000PaymentInformationCreditCardProcessingInfo PaymentInformationCreditCardProcessingInfo {
            get {
                return this.paymentInformationCreditCardProcessingInfoField;
            }
            set {
                this.paymentInformationCreditCardProcessingInfoField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class SO301000ImportResult {
        
        private bool processedField;
        
        private string errorField;
        
        private SO301000PrimaryKey keysField;
        
        public bool Processed {
            get {
                return this.processedField;
            }
            set {
                this.processedField = value;
            }
        }
        
        public string Error {
            get {
                return this.errorField;
            }
            set {
                this.errorField = value;
            }
        }
        
        public SO301000PrimaryKey Keys {
            get {
                return this.keysField;
            }
            set {
                this.keysField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class SO301000PrimaryKey {
        
        private Value orderTypeField;
        
        private Value orderNbrField;
        
        public Value OrderType {
            get {
                return this.orderTypeField;
            }
            set {
                this.orderTypeField = value;
            }
        }
        
        public Value OrderNbr {
            get {
                return this.orderNbrField;
            }
            set {
                this.orderNbrField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public partial class SO301000AllocationsUnassignedQtyServiceCommands {
        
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
    public partial class SO301000AllocationsUnassignedQty {
        
        private string displayNameField;
        
        private Field unassignedQtyField;
        
        private Field quantityToGenerateField;
        
        private Field startLotSerialNumberField;
        
        private SO301000AllocationsUnassignedQtyServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field UnassignedQty {
            get {
                return this.unassignedQtyField;
            }
            set {
                this.unassignedQtyField = value;
            }
        }
        
        public Field QuantityToGenerate {
            get {
                return this.quantityToGenerateField;
            }
            set {
                this.quantityToGenerateField = value;
            }
        }
        
        public Field StartLotSerialNumber {
            get {
                return this.startLotSerialNumberField;
            }
            set {
                this.startLotSerialNumberField = value;
            }
        }
        
        public SO301000AllocationsUnassignedQtyServiceCommands ServiceCommands {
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
    public partial class SO301000InventoryLookupServiceCommands {
        
        private Key keyWarehouseField;
        
        private NewRow newRowField;
        
        private RowNumber rowNumberField;
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        public Key KeyWarehouse {
            get {
                return this.keyWarehouseField;
            }
            set {
                this.keyWarehouseField = value;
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
    public partial class SO301000InventoryLookup {
        
        private string displayNameField;
        
        private Field selectedField;
        
        private Field qtySelectedField;
        
        private Field warehouseField;
        
        private Field itemClassIDField;
        
        private Field itemClassDescriptionField;
        
        private Field priceClassIDField;
        
        private Field priceClassDescriptionField;
        
        private Field preferredVendorIDField;
        
        private Field preferredVendorNameField;
        
        private Field inventoryIDInventoryCDField;
        
        private Field descriptionField;
        
        private Field salesUnitField;
        
        private Field qtyAvailableField;
        
        private Field qtyOnHandField;
        
        private Field qtyLastSalesField;
        
        private Field currencyField;
        
        private Field lastUnitPriceField;
        
        private Field lastSalesDateField;
        
        private Field alternateIDField;
        
        private Field alternateTypeField;
        
        private Field alternateDescriptionField;
        
        private SO301000InventoryLookupServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field Selected {
            get {
                return this.selectedField;
            }
            set {
                this.selectedField = value;
            }
        }
        
        public Field QtySelected {
            get {
                return this.qtySelectedField;
            }
            set {
                this.qtySelectedField = value;
            }
        }
        
        public Field Warehouse {
            get {
                return this.warehouseField;
            }
            set {
                this.warehouseField = value;
            }
        }
        
        public Field ItemClassID {
            get {
                return this.itemClassIDField;
            }
            set {
                this.itemClassIDField = value;
            }
        }
        
        public Field ItemClassDescription {
            get {
                return this.itemClassDescriptionField;
            }
            set {
                this.itemClassDescriptionField = value;
            }
        }
        
        public Field PriceClassID {
            get {
                return this.priceClassIDField;
            }
            set {
                this.priceClassIDField = value;
            }
        }
        
        public Field PriceClassDescription {
            get {
                return this.priceClassDescriptionField;
            }
            set {
                this.priceClassDescriptionField = value;
            }
        }
        
        public Field PreferredVendorID {
            get {
                return this.preferredVendorIDField;
            }
            set {
                this.preferredVendorIDField = value;
            }
        }
        
        public Field PreferredVendorName {
            get {
                return this.preferredVendorNameField;
            }
            set {
                this.preferredVendorNameField = value;
            }
        }
        
        public Field InventoryIDInventoryCD {
            get {
                return this.inventoryIDInventoryCDField;
            }
            set {
                this.inventoryIDInventoryCDField = value;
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
        
        public Field SalesUnit {
            get {
                return this.salesUnitField;
            }
            set {
                this.salesUnitField = value;
            }
        }
        
        public Field QtyAvailable {
            get {
                return this.qtyAvailableField;
            }
            set {
                this.qtyAvailableField = value;
            }
        }
        
        public Field QtyOnHand {
            get {
                return this.qtyOnHandField;
            }
            set {
                this.qtyOnHandField = value;
            }
        }
        
        public Field QtyLastSales {
            get {
                return this.qtyLastSalesField;
            }
            set {
                this.qtyLastSalesField = value;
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
        
        public Field LastUnitPrice {
            get {
                return this.lastUnitPriceField;
            }
            set {
                this.lastUnitPriceField = value;
            }
        }
        
        public Field LastSalesDate {
            get {
                return this.lastSalesDateField;
            }
            set {
                this.lastSalesDateField = value;
            }
        }
        
        public Field AlternateID {
            get {
                return this.alternateIDField;
            }
            set {
                this.alternateIDField = value;
            }
        }
        
        public Field AlternateType {
            get {
                return this.alternateTypeField;
            }
            set {
                this.alternateTypeField = value;
            }
        }
        
        public Field AlternateDescription {
            get {
                return this.alternateDescriptionField;
            }
            set {
                this.alternateDescriptionField = value;
            }
        }
        
        public SO301000InventoryLookupServiceCommands ServiceCommands {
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
    public partial class SO301000InventoryLookupInventoryServiceCommands {
        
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
    public partial class SO301000InventoryLookupInventory {
        
        private string displayNameField;
        
        private Field inventoryField;
        
        private Field barCodeField;
        
        private Field siteIDField;
        
        private Field itemClassIDField;
        
        private Field subItemField;
        
        private Field historyDateField;
        
        private Field modeField;
        
        private Field onlyAvailableField;
        
        private SO301000InventoryLookupInventoryServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field Inventory {
            get {
                return this.inventoryField;
            }
            set {
                this.inventoryField = value;
            }
        }
        
        public Field BarCode {
            get {
                return this.barCodeField;
            }
            set {
                this.barCodeField = value;
            }
        }
        
        public Field SiteID {
            get {
                return this.siteIDField;
            }
            set {
                this.siteIDField = value;
            }
        }
        
        public Field ItemClassID {
            get {
                return this.itemClassIDField;
            }
            set {
                this.itemClassIDField = value;
            }
        }
        
        public Field SubItem {
            get {
                return this.subItemField;
            }
            set {
                this.subItemField = value;
            }
        }
        
        public Field HistoryDate {
            get {
                return this.historyDateField;
            }
            set {
                this.historyDateField = value;
            }
        }
        
        public Field Mode {
            get {
                return this.modeField;
            }
            set {
                this.modeField = value;
            }
        }
        
        public Field OnlyAvailable {
            get {
                return this.onlyAvailableField;
            }
            set {
                this.onlyAvailableField = value;
            }
        }
        
        public SO301000InventoryLookupInventoryServiceCommands ServiceCommands {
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
    public partial class SO301000PaymentSettingsDescriptionServiceCommands {
        
        private Key keyDescriptionField;
        
        private NewRow newRowField;
        
        private RowNumber rowNumberField;
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        public Key KeyDescription {
            get {
                return this.keyDescriptionField;
            }
            set {
                this.keyDescriptionField = value;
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
    public partial class SO301000PaymentSettingsDescription {
        
        private string displayNameField;
        
        private Field descriptionField;
        
        private Field valueField;
        
        private SO301000PaymentSettingsDescriptionServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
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
        
        public Field Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }
        
        public SO301000PaymentSettingsDescriptionServiceCommands ServiceCommands {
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
    public partial class SO301000PaymentSettingsCardInfoServiceCommands {
        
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
    public partial class SO301000PaymentSettingsCardInfo {
        
        private string displayNameField;
        
        private Field procCenterIDField;
        
        private Field identifierField;
        
        private SO301000PaymentSettingsCardInfoServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field ProcCenterID {
            get {
                return this.procCenterIDField;
            }
            set {
                this.procCenterIDField = value;
            }
        }
        
        public Field Identifier {
            get {
                return this.identifierField;
            }
            set {
                this.identifierField = value;
            }
        }
        
        public SO301000PaymentSettingsCardInfoServiceCommands ServiceCommands {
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
    public partial class SO301000PaymentSettingsInputModeServiceCommands {
        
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
    public partial class SO301000PaymentSettingsInputMode {
        
        private string displayNameField;
        
        private Field inputModeField;
        
        private SO301000PaymentSettingsInputModeServiceCommands serviceCommandsField;
        
        public string DisplayName {
            get {
                return this.displayNameField;
            }
            set {
                this.displayNameField = value;
            }
        }
        
        public Field InputMode {
            get {
                return this.inputModeField;
            }
            set {
                this.inputModeField = value;
            }
        }
        
        public SO301000PaymentSettingsInputModeServiceCommands ServiceCommands {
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
    public partial class SO301000ROTRUTDetailsRUTAndROTTotalsServiceCommands {
        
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
    public partial class SO301000ROTRUTDetailsRUTAndROTTotals {
        
        private string displayNameField;
        
        private Field deductionField;
        
        private Field totalDeductibleAmountField;
        
        private Field otherCostField;
        
        private Field materialCostField;
        
        private Field workPriceField;
        
        private Field distributedAmountField;
        
        private Field undistributedAmountField;
        
        private SO301000ROTRUTDetailsRUTAndROTTotalsServiceCommands serviceCommandsField;
        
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
        
        public SO301000ROTRUTDetailsRUTAndROTTotalsServiceCommands ServiceCommands {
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
    public partial class SO301000ROTRUTDetailsRUTAndROTSettingsServiceCommands {
        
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
    public partial class SO301000ROTRUTDetailsRUTAndROTSettings {
        
        private string displayNameField;
        
        private Field distributeAutomaticallyField;
        
        private Field deductionTypeField;
        
        private Field apartmentField;
        
        private Field realEstateField;
        
        private Field organizationNbrField;
        
        private SO301000ROTRUTDetailsRUTAndROTSettingsServiceCommands serviceCommandsField;
        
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
        
        public SO301000ROTRUTDetailsRUTAndROTSettingsServiceCommands ServiceCommands {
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
    public partial class SO301000PaymentsServiceCommands {
        
        private Key keyDocTypeField;
        
        private Key keyReferenceNbrField;
        
        private NewRow newRowField;
        
        private RowNumber rowNumberField;
        
        private DeleteRow deleteRowField;
        
        private Answer dialogAnswerField;
        
        private Attachment attachmentField;
        
        public Key KeyDocType {
            get {
                return this.keyDocTypeField;
            }
            set {
                this.keyDocTypeField = value;
            }
        }
        
        public Key KeyReferenceNbr {
            get {
                return this.keyReferenceNbrField;
            }
            set {
                this.keyReferenceNbrField = value;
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
}
