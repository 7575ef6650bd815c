// The base commands of the Acumatica screen-based SOAP contracts (the web reference's generated
// classes here name them as property types); members are the ones the view models use:
// a Value command carries the value for the field it is linked to, Commit submits it.
namespace Palladium.ViewModels.AcumaticaWebReference {

    /// <summary>
    /// Every command type derives from this class. The XmlInclude list lets XmlSerializer accept
    /// any listed subclass where a Command is declared, such as LinkedCommand or a Command array,
    /// and write its real type as xsi:type; an unlisted subclass there makes serialization throw
    /// InvalidOperationException. The generic namespace on each type must match the service schema,
    /// since the serializer names the XML types by it.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(Field))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(Value))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(Action))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(Answer))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(Key))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(EveryValue))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(NewRow))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(DeleteRow))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RowNumber))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(Attachment))]
    public class Command {
        /// <summary>
        /// Null by default; XmlSerializer leaves out a null string member, so a command without a
        /// value sends no Value element at all rather than an empty one.
        /// </summary>
        private string valueField;

        /// <summary>
        /// Returns whatever was last set, including null or an empty string; the two differ on the
        /// wire, because an empty string is still written as an empty element.
        /// </summary>
        public string Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }

        /// <summary>
        /// Holds the whole linked command, serialized nested inside this one rather than by
        /// reference. A command A linked to B is written with B inside A, and a cycle such as B
        /// linked back to A makes XmlSerializer throw on the circular reference.
        /// </summary>
        private Command linkedCommandField;

        public Command LinkedCommand {
            get {
                return this.linkedCommandField;
            }
            set {
                this.linkedCommandField = value;
            }
        }

        /// <summary>
        /// A plain bool is always written, so every command sends Commit explicitly, false unless a
        /// caller sets it to true.
        /// </summary>
        private bool commitField;

        public bool Commit {
            get {
                return this.commitField;
            }
            set {
                this.commitField = value;
            }
        }
    }

    /// <summary>
    /// Field and the other subclasses below add no members. Each carries only the inherited Value,
    /// LinkedCommand and Commit, and differs only in the xsi:type name written for it, which is the
    /// one thing in the XML that sets one kind apart from another.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class Field : Command {
    }

    /// <summary>
    /// For example, a Value whose Value is "C001" and whose LinkedCommand is the
    /// OrderSummary.Customer field carries "C001" for that field.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class Value : Command {
    }

    /// <summary>
    /// Action here is this namespace's command type, not System.Action. A file that imports both
    /// this namespace and System has to qualify the name.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class Action : Command {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class Answer : Command {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class Key : Command {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class EveryValue : Command {
    }

    /// <summary>
    /// NewRow, DeleteRow and RowNumber, like the types around them, are type markers only; nothing
    /// here constrains where in a command list they appear.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class NewRow : Command {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class DeleteRow : Command {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class RowNumber : Command {
    }

    /// <summary>
    /// Attachment also inherits just a string Value, so any content sent through it must already be
    /// text.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class Attachment : Command {
    }

    /// <summary>
    /// Only Equals is declared, so it is value 0, the default for any uninitialized
    /// FilterCondition. XmlSerializer writes it by name and throws when it meets a name or value
    /// not declared here.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public enum FilterCondition {

        /// <remarks/>
        Equals,
    }

    /// <summary>
    /// And is the single member and value 0; the same rule applies, so a response carrying any
    /// other operator fails to deserialize instead of mapping to a default.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public enum FilterOperator {

        /// <remarks/>
        And,
    }

    /// <summary>
    /// With NotExists as value 0, a ProcessStatus field that was never set reads as NotExists.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public enum ProcessStatus {

        /// <remarks/>
        NotExists,
    }

    /// <summary>
    /// Unknown is value 0 and the only code, so every ErrorCode that is not otherwise set holds
    /// Unknown.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public enum ErrorCode {

        /// <remarks/>
        Unknown,
    }

    /// <summary>
    /// Parameter and the empty classes after it have no members, so they serialize as empty
    /// elements. When they are read, XmlSerializer skips any child elements the server sends and
    /// raises its UnknownElement event for them rather than failing.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class Parameter {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class AR303000BillingSettingsBillToAddressSameAsMain {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class AR303000BillingSettingsBillToContactSameAsMain {
    }

    /// <summary>
    /// Like the other marker types, it gives a property of AR303000Content its XML type name
    /// without adding any data.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class AR303000BillingSettingsDefaultPaymentMethodDefaultPaymentMethod {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class AR303000BillingSettingsParentInfo {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class AR303000BillingSettingsPrintAndEmailSettings {
    }

    /// <summary>
    /// This is the type of the CustomerSummary section of AR303000Content, so reading a customer
    /// summary through it yields no field values.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class AR303000CustomerSummary {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class AR303000GeneralInfo {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class AR303000GeneralInfoCreditVerificationRulesCreditVerification {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class AR303000GeneralInfoFinancialSettings {
    }

    /// <summary>
    /// The name is kept exactly as it stands because XmlSerializer uses the class name as the XML
    /// type name under the generic namespace.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000OrderSummaryRateSelectionCurrencyUnitEquivalentsServiceCommands {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO303000Actions {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO303000AddOrder {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO303000CommissionsDefaultSalesperson {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO303000DiscountDetails {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO303000DocumentDetails {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO303000FinancialDetails {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO303000FreightDetails {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO303000InvoiceSummary {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO303000PaymentInformationCreditCardProcessingInfo {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO303000PaymentInformationServiceCommands {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO303000Totals {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO303000TotalsCashDiscountInfo {
    }

    /// <summary>
    /// Holds the content of the SO301000 screen in three sections whose properties start null. Only
    /// the sections a caller fills are written, in declaration order: OrderSummary,
    /// DocumentDetails, Actions.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000Content {
        private SO301000OrderSummary orderSummaryField;

        public SO301000OrderSummary OrderSummary {
            get {
                return this.orderSummaryField;
            }
            set {
                this.orderSummaryField = value;
            }
        }

        private SO301000DocumentDetails documentDetailsField;

        public SO301000DocumentDetails DocumentDetails {
            get {
                return this.documentDetailsField;
            }
            set {
                this.documentDetailsField = value;
            }
        }

        private SO301000Actions actionsField;

        public SO301000Actions Actions {
            get {
                return this.actionsField;
            }
            set {
                this.actionsField = value;
            }
        }
    }

    /// <summary>
    /// All eight members are typed Field, so each property can be placed in a Command array
    /// unchanged or used as the LinkedCommand of a Value.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000OrderSummary {
        /// <summary>
        /// OrderType and OrderNbr are declared first, so they are the first elements written for
        /// the summary.
        /// </summary>
        private Field orderTypeField;

        public Field OrderType {
            get {
                return this.orderTypeField;
            }
            set {
                this.orderTypeField = value;
            }
        }

        private Field orderNbrField;

        public Field OrderNbr {
            get {
                return this.orderNbrField;
            }
            set {
                this.orderNbrField = value;
            }
        }

        private Field customerField;

        public Field Customer {
            get {
                return this.customerField;
            }
            set {
                this.customerField = value;
            }
        }

        private Field descriptionField;

        public Field Description {
            get {
                return this.descriptionField;
            }
            set {
                this.descriptionField = value;
            }
        }

        private Field customerOrderField;

        public Field CustomerOrder {
            get {
                return this.customerOrderField;
            }
            set {
                this.customerOrderField = value;
            }
        }

        /// <summary>
        /// Date is a Field like the rest, so its value travels as text in the inherited Value
        /// string; any date format is set by the sender, not by this type.
        /// </summary>
        private Field dateField;

        public Field Date {
            get {
                return this.dateField;
            }
            set {
                this.dateField = value;
            }
        }

        /// <summary>
        /// OrderTotal and OrderedQty likewise carry numbers only as strings; a reader must parse
        /// them, and a null Value means the element was absent.
        /// </summary>
        private Field orderTotalField;

        public Field OrderTotal {
            get {
                return this.orderTotalField;
            }
            set {
                this.orderTotalField = value;
            }
        }

        private Field orderedQtyField;

        public Field OrderedQty {
            get {
                return this.orderedQtyField;
            }
            set {
                this.orderedQtyField = value;
            }
        }
    }

    /// <summary>
    /// Six of the seven members are typed Field; the writing order follows declaration order,
    /// InventoryID first.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000DocumentDetails {
        private Field inventoryIDField;

        public Field InventoryID {
            get {
                return this.inventoryIDField;
            }
            set {
                this.inventoryIDField = value;
            }
        }

        private Field quantityField;

        public Field Quantity {
            get {
                return this.quantityField;
            }
            set {
                this.quantityField = value;
            }
        }

        private Field uOMField;

        public Field UOM {
            get {
                return this.uOMField;
            }
            set {
                this.uOMField = value;
            }
        }

        private Field unitPriceField;

        public Field UnitPrice {
            get {
                return this.unitPriceField;
            }
            set {
                this.unitPriceField = value;
            }
        }

        private Field discountPercentField;

        public Field DiscountPercent {
            get {
                return this.discountPercentField;
            }
            set {
                this.discountPercentField = value;
            }
        }

        private Field taxCategoryField;

        public Field TaxCategory {
            get {
                return this.taxCategoryField;
            }
            set {
                this.taxCategoryField = value;
            }
        }

        private SO301000DocumentDetailsServiceCommands serviceCommandsField;

        public SO301000DocumentDetailsServiceCommands ServiceCommands {
            get {
                return this.serviceCommandsField;
            }
            set {
                this.serviceCommandsField = value;
            }
        }
    }

    /// <summary>
    /// Only Save is declared; any other action would need its own property here before
    /// XmlSerializer would read or write it.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/generic/")]
    public class SO301000Actions {
        private Action saveField;

        public Action Save {
            get {
                return this.saveField;
            }
            set {
                this.saveField = value;
            }
        }
    }
}
