/*
 * Data holders shared across modules. They cover delivery cost inputs, contract and trade discount
 * price bands, depreciation percentages per year, document views, request and response records
 * named for EFD, ESD, Kenya, Uganda and Zambia, interest billing runs with their detail lines,
 * item tax settings and to-do items. None of the types compute anything: each property assigns its
 * field through BaseEntity.Set and raises PropertyChanged with its own name on every assignment.
 * Reference-typed members start null and value-typed members start at their defaults, such as 0,
 * false or DateTime.MinValue, until callers fill them. Some entities nest others, for example
 * IntBillTrackingEntity holds a list of IntBillTrackingDTEntity lines.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using Palladium.Entities;
using Palladium.Entities.AccountsPayable;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.AutoComplete;
using Palladium.Entities.Business;
using Palladium.Entities.Commands;
using Palladium.Entities.CommonAccessTools;
using Palladium.Entities.CommonEntity;
using Palladium.Entities.CommonEntity.GAAP;
using Palladium.Entities.ControlPanel;
using Palladium.Entities.DataFields;
using Palladium.Entities.File;
using Palladium.Entities.HelperEntities;
using Palladium.Entities.Inventory;
using Palladium.Entities.LogIn;
using Palladium.Entities.PartialEntities;
using Palladium.Entities.PointOfSale;
using Palladium.Entities.Project;
using Palladium.Entities.Sales;
using Palladium.Entities.VisualAid;
using Palladium.Entities.Workshop;
using Palladium.Entities.Yodlee;
using Palladium.Entities.YodleeEntities;

namespace Palladium.Entities.CommonEntity
{
    public partial class CalcDeliveryCostHelperEntity : BaseEntity
    {
        /// <summary>
        /// Gathers a delivery method name, customer and location names, weight and volumetric
        /// figures, a cost list, sales and quote lines and customer exemptions in one object, so
        /// they can be passed together.
        /// </summary>
        private string _selectedDeliveryMethod;
        public string SelectedDeliveryMethod { get => _selectedDeliveryMethod; set => Set(ref _selectedDeliveryMethod, value); }
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        private string _locationName;
        public string LocationName { get => _locationName; set => Set(ref _locationName, value); }
        /// <summary>
        /// Weight and Volumetric are separate decimals with no unit or sign check, and nothing here
        /// chooses between them.
        /// </summary>
        private decimal _weight;
        public decimal Weight { get => _weight; set => Set(ref _weight, value); }
        private decimal _volumetric;
        public decimal Volumetric { get => _volumetric; set => Set(ref _volumetric, value); }
        /// <summary>
        /// List&lt;T&gt; raises no CollectionChanged, so adding to or removing from
        /// DeliveryCostList, SalesEntities or FreehandEntities is not seen by bound views. Only
        /// assigning a new list raises PropertyChanged. Clone shares these lists with the copy.
        /// </summary>
        private List<DeliveryCostsEntity> _deliveryCostList;
        public List<DeliveryCostsEntity> DeliveryCostList { get => _deliveryCostList; set => Set(ref _deliveryCostList, value); }
        private List<SalesEntity> _salesEntities;
        public List<SalesEntity> SalesEntities { get => _salesEntities; set => Set(ref _salesEntities, value); }
        private List<FreehandQuotesEntity> _freehandEntities;
        public List<FreehandQuotesEntity> FreehandEntities { get => _freehandEntities; set => Set(ref _freehandEntities, value); }
        /// <summary>
        /// Held by reference, so a Clone shares the same exemptions instance with the original.
        /// </summary>
        private NorreLio.Palladium.Common.Tax.clTaxExemptions _customerExemptions;
        public NorreLio.Palladium.Common.Tax.clTaxExemptions CustomerExemptions { get => _customerExemptions; set => Set(ref _customerExemptions, value); }
    }

    public partial class ContractPriceEntity : BaseEntity
    {
        /// <summary>
        /// ValueFrom and ValueTo hold the ends of a range with no check that ValueFrom is not above
        /// ValueTo. SpecialValue and ApplyTax are stored alongside and are not derived from the
        /// range.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private decimal _valueFrom;
        public decimal ValueFrom { get => _valueFrom; set => Set(ref _valueFrom, value); }
        private decimal _valueTo;
        public decimal ValueTo { get => _valueTo; set => Set(ref _valueTo, value); }
        private decimal _specialValue;
        public decimal SpecialValue { get => _specialValue; set => Set(ref _specialValue, value); }
        private bool _applyTax;
        public bool ApplyTax { get => _applyTax; set => Set(ref _applyTax, value); }
    }

    public partial class DeliveryCostHelperEntity : BaseEntity
    {
        /// <summary>
        /// Two independent decimals: DelCostVat is not derived from DelCostValue, so setting one
        /// leaves the other unchanged.
        /// </summary>
        private decimal _delCostValue;
        public decimal DelCostValue { get => _delCostValue; set => Set(ref _delCostValue, value); }
        private decimal _delCostVat;
        public decimal DelCostVat { get => _delCostVat; set => Set(ref _delCostVat, value); }
    }

    public partial class DepreciationMethodYearEntity : BaseEntity
    {
        /// <summary>
        /// One row per year number under a code. Percentage is stored as given with no 0 to 100
        /// check, and nothing here prevents two rows with the same Code and YearNumber.
        /// </summary>
        private decimal _percentage;
        public decimal Percentage { get => _percentage; set => Set(ref _percentage, value); }
        private int _yearNumber;
        public int YearNumber { get => _yearNumber; set => Set(ref _yearNumber, value); }
        private string _code;
        public string Code { get => _code; set => Set(ref _code, value); }
    }

    public partial class DocNumberHelperEntity : BaseEntity
    {
    }

    public partial class DocumentViewEntity : BaseEntity
    {
        /// <summary>
        /// AmountFormatted and Amount are separate properties. Setting Amount does not refresh the
        /// formatted text, so both must be set together to stay in step.
        /// </summary>
        private string _docNumber;
        public string DocNumber { get => _docNumber; set => Set(ref _docNumber, value); }
        private int _payId;
        public int PayId { get => _payId; set => Set(ref _payId, value); }
        private string _amountFormatted;
        public string AmountFormatted { get => _amountFormatted; set => Set(ref _amountFormatted, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        /// <summary>
        /// Currency is a free string with no format check and is not used to build AmountFormatted
        /// here.
        /// </summary>
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
    }

    public partial class EFDInvoiceEntity : BaseEntity
    {
        /// <summary>
        /// TransactionType is an int with no range check. RequestData, ResponseData and InvoiceDoc
        /// are plain strings stored as given.
        /// </summary>
        private bool _isZambiaTransaction;
        public bool IsZambiaTransaction { get => _isZambiaTransaction; set => Set(ref _isZambiaTransaction, value); }
        private int _transactionType;
        public int TransactionType { get => _transactionType; set => Set(ref _transactionType, value); }
        private string _requestData;
        public string RequestData { get => _requestData; set => Set(ref _requestData, value); }
        private string _responseData;
        public string ResponseData { get => _responseData; set => Set(ref _responseData, value); }
        private string _invoiceDoc;
        public string InvoiceDoc { get => _invoiceDoc; set => Set(ref _invoiceDoc, value); }
    }

    public partial class EFDRegisterSettingsEntity : BaseEntity
    {
        /// <summary>
        /// ZambiaCustomerVATLength is an int that starts at 0 and is stored without validation,
        /// independently of IsZambiaCustomerVATRequired.
        /// </summary>
        private bool _isZambiaCustomerVATRequired;
        public bool IsZambiaCustomerVATRequired { get => _isZambiaCustomerVATRequired; set => Set(ref _isZambiaCustomerVATRequired, value); }
        private int _zambiaCustomerVATLength;
        public int ZambiaCustomerVATLength { get => _zambiaCustomerVATLength; set => Set(ref _zambiaCustomerVATLength, value); }
    }

    public partial class EFTTransactionDetailsEntity : BaseEntity
    {
        private string _invoiceDocID;
        public string InvoiceDocID { get => _invoiceDocID; set => Set(ref _invoiceDocID, value); }
        /// <summary>
        /// EFTType and ModuleType are enums, so on a new entity they hold the value 0 until
        /// assigned.
        /// </summary>
        private EFTTransactionType _eFTType;
        public EFTTransactionType EFTType { get => _eFTType; set => Set(ref _eFTType, value); }
        private EFTTransactionModuleType _moduleType;
        public EFTTransactionModuleType ModuleType { get => _moduleType; set => Set(ref _moduleType, value); }
        /// <summary>
        /// Request and response are kept as raw strings; nothing here parses them or links them to
        /// InvoiceDocID.
        /// </summary>
        private string _requestData;
        public string RequestData { get => _requestData; set => Set(ref _requestData, value); }
        private string _responseData;
        public string ResponseData { get => _responseData; set => Set(ref _responseData, value); }
    }

    public partial class ESDUserMappingEntity : BaseEntity
    {
        /// <summary>
        /// Links a user name to a POS serial number. MappingID and SettingID are ints that read 0
        /// until loaded, and nothing here stops two mappings for the same user.
        /// </summary>
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _pOSSerialNumber;
        public string POSSerialNumber { get => _pOSSerialNumber; set => Set(ref _pOSSerialNumber, value); }
        private int _mappingID;
        public int MappingID { get => _mappingID; set => Set(ref _mappingID, value); }
        private int _settingID;
        public int SettingID { get => _settingID; set => Set(ref _settingID, value); }
    }

    public partial class GetStatusRequestEntity : BaseEntity
    {
        /// <summary>
        /// Holds the same four Pos strings that ZambiaEFDRegisterConfigEntity carries alongside
        /// IPAddress, Port and ID.
        /// </summary>
        private string _posModel;
        public string PosModel { get => _posModel; set => Set(ref _posModel, value); }
        private string _posSerialNumber;
        public string PosSerialNumber { get => _posSerialNumber; set => Set(ref _posSerialNumber, value); }
        private string _posSoftVersion;
        public string PosSoftVersion { get => _posSoftVersion; set => Set(ref _posSoftVersion, value); }
        private string _posVendor;
        public string PosVendor { get => _posVendor; set => Set(ref _posVendor, value); }
    }

    public partial class GetStatusResponseEntity : BaseEntity
    {
        /// <summary>
        /// ErrorCode is held as a string, so any code text is kept as it was stored; both
        /// properties are null until set.
        /// </summary>
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private string _errorCode;
        public string ErrorCode { get => _errorCode; set => Set(ref _errorCode, value); }
    }

    public partial class IBRunEntity : BaseEntity
    {
        /// <summary>
        /// Three flags and two dates for a run. AsAt and AsAt2 are non-nullable DateTime, so an
        /// unset date reads as DateTime.MinValue rather than null, and nothing checks their order.
        /// </summary>
        private bool _isHPInterestItem;
        public bool IsHPInterestItem { get => _isHPInterestItem; set => Set(ref _isHPInterestItem, value); }
        private bool _isHPChecked;
        public bool IsHPChecked { get => _isHPChecked; set => Set(ref _isHPChecked, value); }
        private bool _isPLCompoundedInterest;
        public bool IsPLCompoundedInterest { get => _isPLCompoundedInterest; set => Set(ref _isPLCompoundedInterest, value); }
        private DateTime _asAt;
        public DateTime AsAt { get => _asAt; set => Set(ref _asAt, value); }
        private DateTime _asAt2;
        public DateTime AsAt2 { get => _asAt2; set => Set(ref _asAt2, value); }
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        private string _docNum;
        public string DocNum { get => _docNum; set => Set(ref _docNum, value); }
    }

    public partial class IntBillTrackingDTEntity : BaseEntity
    {
        /// <summary>
        /// IntAmtExcl, IntAmtTax and IntAmtIncl are three independent decimals. IntAmtIncl is not
        /// computed as the sum of the other two, so the code that fills a line must keep them
        /// consistent.
        /// </summary>
        private decimal _intAmtExcl;
        public decimal IntAmtExcl { get => _intAmtExcl; set => Set(ref _intAmtExcl, value); }
        private decimal _intAmtTax;
        public decimal IntAmtTax { get => _intAmtTax; set => Set(ref _intAmtTax, value); }
        private decimal _intAmtIncl;
        public decimal IntAmtIncl { get => _intAmtIncl; set => Set(ref _intAmtIncl, value); }
        /// <summary>
        /// A long here, unlike the int IntBillTrackID on IntBillTrackingEntity.
        /// </summary>
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
        private DateTime _intFromDate;
        public DateTime IntFromDate { get => _intFromDate; set => Set(ref _intFromDate, value); }
        private string _docNumber;
        public string DocNumber { get => _docNumber; set => Set(ref _docNumber, value); }
        private decimal _docAmount;
        public decimal DocAmount { get => _docAmount; set => Set(ref _docAmount, value); }
        /// <summary>
        /// IntDays is stored as given, not computed from IntFromDate and RunDate.
        /// </summary>
        private int _intDays;
        public int IntDays { get => _intDays; set => Set(ref _intDays, value); }
        private DateTime _runDate;
        public DateTime RunDate { get => _runDate; set => Set(ref _runDate, value); }
    }

    public partial class IntBillTrackingEntity : BaseEntity
    {
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private bool _custom;
        public bool Custom { get => _custom; set => Set(ref _custom, value); }
        private int _intBillTrackID;
        public int IntBillTrackID { get => _intBillTrackID; set => Set(ref _intBillTrackID, value); }
        /// <summary>
        /// SystemDate is the only nullable date in this entity, so it can be left null. IntFromDate
        /// and IntRunDate read as DateTime.MinValue until assigned.
        /// </summary>
        private DateTime? _systemDate;
        public DateTime? SystemDate { get => _systemDate; set => Set(ref _systemDate, value); }
        private DateTime _intFromDate;
        public DateTime IntFromDate { get => _intFromDate; set => Set(ref _intFromDate, value); }
        private DateTime _intRunDate;
        public DateTime IntRunDate { get => _intRunDate; set => Set(ref _intRunDate, value); }
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        /// <summary>
        /// IntRate is a decimal with no stated unit or range. InvDueDate and CompoundedInt are
        /// flags kept beside it, and nothing here applies them.
        /// </summary>
        private decimal _intRate;
        public decimal IntRate { get => _intRate; set => Set(ref _intRate, value); }
        private bool _invDueDate;
        public bool InvDueDate { get => _invDueDate; set => Set(ref _invDueDate, value); }
        private bool _compoundedInt;
        public bool CompoundedInt { get => _compoundedInt; set => Set(ref _compoundedInt, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _custDesc;
        public string CustDesc { get => _custDesc; set => Set(ref _custDesc, value); }
        /// <summary>
        /// IsPrinted and IsEmailed are independent flags, both false on a new instance.
        /// </summary>
        private bool _isPrinted;
        public bool IsPrinted { get => _isPrinted; set => Set(ref _isPrinted, value); }
        private bool _isEmailed;
        public bool IsEmailed { get => _isEmailed; set => Set(ref _isEmailed, value); }
        private string _docNumber;
        public string DocNumber { get => _docNumber; set => Set(ref _docNumber, value); }
        /// <summary>
        /// IntSubTotal, IntVAT and IntTotal are stored values, not sums of the detail list, so
        /// changing IntBillTrackingDTEntityList does not update them.
        /// </summary>
        private decimal _intSubTotal;
        public decimal IntSubTotal { get => _intSubTotal; set => Set(ref _intSubTotal, value); }
        private decimal _intVAT;
        public decimal IntVAT { get => _intVAT; set => Set(ref _intVAT, value); }
        private decimal _intTotal;
        public decimal IntTotal { get => _intTotal; set => Set(ref _intTotal, value); }
        /// <summary>
        /// A List&lt;T&gt;, so adding lines raises no notification. Clone shares the list, so a
        /// line added through a clone also appears in the original.
        /// </summary>
        private List<IntBillTrackingDTEntity> _intBillTrackingDTEntityList;
        public List<IntBillTrackingDTEntity> IntBillTrackingDTEntityList { get => _intBillTrackingDTEntityList; set => Set(ref _intBillTrackingDTEntityList, value); }
    }

    public partial class InterestItemEntity : BaseEntity
    {
        private DateTime _interestDate;
        public DateTime InterestDate { get => _interestDate; set => Set(ref _interestDate, value); }
        /// <summary>
        /// Amount, InterestAmount, InterestVAT and InterestAmtIncl are independent decimals, and
        /// InterestDays is not derived from InterestDate and DueDate.
        /// </summary>
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private decimal _interestAmount;
        public decimal InterestAmount { get => _interestAmount; set => Set(ref _interestAmount, value); }
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
        private string _docNumber;
        public string DocNumber { get => _docNumber; set => Set(ref _docNumber, value); }
        private decimal _interestAmtIncl;
        public decimal InterestAmtIncl { get => _interestAmtIncl; set => Set(ref _interestAmtIncl, value); }
        /// <summary>
        /// JournalDate is nullable, so it can be left null, while InterestDate and DueDate read as
        /// DateTime.MinValue when unset.
        /// </summary>
        private DateTime? _journalDate;
        public DateTime? JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private DateTime _dueDate;
        public DateTime DueDate { get => _dueDate; set => Set(ref _dueDate, value); }
        private int _interestDays;
        public int InterestDays { get => _interestDays; set => Set(ref _interestDays, value); }
        private decimal _interestVAT;
        public decimal InterestVAT { get => _interestVAT; set => Set(ref _interestVAT, value); }
    }

    public partial class InvAlternateEntity : BaseEntity
    {
    }

    public partial class InvItemTaxEntity : BaseEntity
    {
        /// <summary>
        /// AffectedTaxCodes is one string that nothing here splits or validates. OverridingTaxCode
        /// is stored whether or not IsOverrideTax is true, and MinTaxAmount is kept separate from
        /// IsUseMTV.
        /// </summary>
        private decimal _minTaxAmount;
        public decimal MinTaxAmount { get => _minTaxAmount; set => Set(ref _minTaxAmount, value); }
        private string _affectedTaxCodes;
        public string AffectedTaxCodes { get => _affectedTaxCodes; set => Set(ref _affectedTaxCodes, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private bool _isUseMTV;
        public bool IsUseMTV { get => _isUseMTV; set => Set(ref _isUseMTV, value); }
        private bool _isOverrideTax;
        public bool IsOverrideTax { get => _isOverrideTax; set => Set(ref _isOverrideTax, value); }
        private string _overridingTaxCode;
        public string OverridingTaxCode { get => _overridingTaxCode; set => Set(ref _overridingTaxCode, value); }
    }

    public partial class KenyaSendCustomerResponseEntity : BaseEntity
    {
        /// <summary>
        /// These property names are lower camel case, unlike most entities here. Renaming them
        /// changes the name that Set passes in PropertyChanged and breaks any binding to resultCd
        /// or resultMsg.
        /// </summary>
        private string _resultCd;
        public string resultCd { get => _resultCd; set => Set(ref _resultCd, value); }
        private string _resultMsg;
        public string resultMsg { get => _resultMsg; set => Set(ref _resultMsg, value); }
    }

    public partial class LatitudeLongitudeEntity : BaseEntity
    {
        /// <summary>
        /// Doubles with no range check, so values outside plus or minus 90 and plus or minus 180
        /// are stored as given.
        /// </summary>
        private double _latitude;
        public double Latitude { get => _latitude; set => Set(ref _latitude, value); }
        private double _longitude;
        public double Longitude { get => _longitude; set => Set(ref _longitude, value); }
    }

    public partial class MGARedeemResponseEntity : BaseEntity
    {
        /// <summary>
        /// Value reads 0 until set, so by Value alone an unfilled response looks the same as a zero
        /// value.
        /// </summary>
        private decimal _value;
        public decimal Value { get => _value; set => Set(ref _value, value); }
        private string _detail;
        public string Detail { get => _detail; set => Set(ref _detail, value); }
    }

    public partial class MGATokenResponseEntity : BaseEntity
    {
        /// <summary>
        /// Token is an ordinary string property, so it is raised in PropertyChanged and copied by
        /// Clone like any other field.
        /// </summary>
        private string _token;
        public string Token { get => _token; set => Set(ref _token, value); }
    }

    public partial class MaterialPickerEntity : BaseEntity
    {
    }

    public partial class MenuScreenEntity : BaseEntity
    {
    }

    public partial class SalesInventoryEntity : BaseEntity
    {
        /// <summary>
        /// These are independent: ShowZeroSellingPrice does not alter Selling, and SumAvailable is
        /// stored rather than summed here.
        /// </summary>
        private decimal _selling;
        public decimal Selling { get => _selling; set => Set(ref _selling, value); }
        private bool _showZeroSellingPrice;
        public bool ShowZeroSellingPrice { get => _showZeroSellingPrice; set => Set(ref _showZeroSellingPrice, value); }
        private decimal _sumAvailable;
        public decimal SumAvailable { get => _sumAvailable; set => Set(ref _sumAvailable, value); }
    }

    public partial class ToDoEntity : BaseEntity
    {
        /// <summary>
        /// Module is a bare int, and DueDate is a non-nullable DateTime, so an unset due date reads
        /// as DateTime.MinValue.
        /// </summary>
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
        private DateTime _dueDate;
        public DateTime DueDate { get => _dueDate; set => Set(ref _dueDate, value); }
        /// <summary>
        /// EnteredUser and AssignedUser are separate strings; nothing here requires them to be set
        /// or to differ.
        /// </summary>
        private string _enteredUser;
        public string EnteredUser { get => _enteredUser; set => Set(ref _enteredUser, value); }
        private string _assignedUser;
        public string AssignedUser { get => _assignedUser; set => Set(ref _assignedUser, value); }
        private int _module;
        public int Module { get => _module; set => Set(ref _module, value); }
        private string _title;
        public string Title { get => _title; set => Set(ref _title, value); }
        private string _body;
        public string Body { get => _body; set => Set(ref _body, value); }
    }

    public partial class TradeDiscountsEntity : BaseEntity
    {
        /// <summary>
        /// Type is an int with no enum. ValueFrom, ValueTo and DiscPerc are stored without checks
        /// that ValueFrom is not above ValueTo or that DiscPerc lies in any range.
        /// </summary>
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private bool _applyDisc;
        public bool ApplyDisc { get => _applyDisc; set => Set(ref _applyDisc, value); }
        private decimal _valueFrom;
        public decimal ValueFrom { get => _valueFrom; set => Set(ref _valueFrom, value); }
        private decimal _valueTo;
        public decimal ValueTo { get => _valueTo; set => Set(ref _valueTo, value); }
        private decimal _discPerc;
        public decimal DiscPerc { get => _discPerc; set => Set(ref _discPerc, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
    }

    public partial class UgandaEFRISReturnEntity : BaseEntity
    {
        /// <summary>
        /// IsSuccess starts false, so a return that is never filled reads as a failure with
        /// ErrorMessage null.
        /// </summary>
        private bool _isSuccess;
        public bool IsSuccess { get => _isSuccess; set => Set(ref _isSuccess, value); }
        private string _errorMessage;
        public string ErrorMessage { get => _errorMessage; set => Set(ref _errorMessage, value); }
    }

    public partial class UgandaEFRISTransactionHelperEntity : BaseEntity
    {
        /// <summary>
        /// Every property name here is lower camel case, and renaming one changes the name raised
        /// in PropertyChanged and any binding path. selectedInvoiceKind is a string while
        /// invoiceKind is an int, and the two are not kept in step.
        /// </summary>
        private string _interfaceCode;
        public string interfaceCode { get => _interfaceCode; set => Set(ref _interfaceCode, value); }
        private string _selectedInvoiceKind;
        public string selectedInvoiceKind { get => _selectedInvoiceKind; set => Set(ref _selectedInvoiceKind, value); }
        /// <summary>
        /// A long with no check, reading 0 until set.
        /// </summary>
        private long _invoiceRowAllowed;
        public long invoiceRowAllowed { get => _invoiceRowAllowed; set => Set(ref _invoiceRowAllowed, value); }
        private string _ipAddress;
        public string ipAddress { get => _ipAddress; set => Set(ref _ipAddress, value); }
        private string _tin;
        public string tin { get => _tin; set => Set(ref _tin, value); }
        private string _legalName;
        public string legalName { get => _legalName; set => Set(ref _legalName, value); }
        private string _emailAddress;
        public string emailAddress { get => _emailAddress; set => Set(ref _emailAddress, value); }
        private string _mobilePhone;
        public string mobilePhone { get => _mobilePhone; set => Set(ref _mobilePhone, value); }
        private string _linePhone;
        public string linePhone { get => _linePhone; set => Set(ref _linePhone, value); }
        private string _branchId;
        public string branchId { get => _branchId; set => Set(ref _branchId, value); }
        private string _businessName;
        public string businessName { get => _businessName; set => Set(ref _businessName, value); }
        private string _address;
        public string address { get => _address; set => Set(ref _address, value); }
        private string _deviceNo;
        public string deviceNo { get => _deviceNo; set => Set(ref _deviceNo, value); }
        private string _placeOfBusiness;
        public string placeOfBusiness { get => _placeOfBusiness; set => Set(ref _placeOfBusiness, value); }
        private int _invoiceKind;
        public int invoiceKind { get => _invoiceKind; set => Set(ref _invoiceKind, value); }
    }

    public partial class ZambiaCountryTransactionHelperEntity : BaseEntity
    {
        /// <summary>
        /// EFDInvoiceData, SelectedTenderType and RetrieveCustomerSetting are held by reference, so
        /// Clone shares those objects, and a change made through the copy shows in the original.
        /// </summary>
        private EFDInvoiceEntity _eFDInvoiceData;
        public EFDInvoiceEntity EFDInvoiceData { get => _eFDInvoiceData; set => Set(ref _eFDInvoiceData, value); }
        private TenderTypesEntity _selectedTenderType;
        public TenderTypesEntity SelectedTenderType { get => _selectedTenderType; set => Set(ref _selectedTenderType, value); }
        /// <summary>
        /// An ObservableCollection, so adding or removing sales lines raises CollectionChanged,
        /// unlike the List&lt;T&gt; properties elsewhere in this file; replacing it raises
        /// PropertyChanged.
        /// </summary>
        private ObservableCollection<SalesEntity> _salesEntities;
        public ObservableCollection<SalesEntity> SalesEntities { get => _salesEntities; set => Set(ref _salesEntities, value); }
        private string _customer;
        public string Customer { get => _customer; set => Set(ref _customer, value); }
        private bool _isForeignCustomer;
        public bool IsForeignCustomer { get => _isForeignCustomer; set => Set(ref _isForeignCustomer, value); }
        /// <summary>
        /// DiscountPerc and GrandTotal are stored as set; GrandTotal is not recomputed from
        /// SalesEntities or DiscountPerc.
        /// </summary>
        private decimal _discountPerc;
        public decimal DiscountPerc { get => _discountPerc; set => Set(ref _discountPerc, value); }
        private bool _isInvoiceChecked;
        public bool IsInvoiceChecked { get => _isInvoiceChecked; set => Set(ref _isInvoiceChecked, value); }
        private decimal _grandTotal;
        public decimal GrandTotal { get => _grandTotal; set => Set(ref _grandTotal, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        private bool _isOrderNumberRequired;
        public bool IsOrderNumberRequired { get => _isOrderNumberRequired; set => Set(ref _isOrderNumberRequired, value); }
        private string _lPO;
        public string LPO { get => _lPO; set => Set(ref _lPO, value); }
        private string _vATNo;
        public string VATNo { get => _vATNo; set => Set(ref _vATNo, value); }
        private string _returnsInvoiceNo;
        public string ReturnsInvoiceNo { get => _returnsInvoiceNo; set => Set(ref _returnsInvoiceNo, value); }
        private string _cNReason;
        public string CNReason { get => _cNReason; set => Set(ref _cNReason, value); }
        private CustomerEntity _retrieveCustomerSetting;
        public CustomerEntity RetrieveCustomerSetting { get => _retrieveCustomerSetting; set => Set(ref _retrieveCustomerSetting, value); }
        private string _currencyType;
        public string CurrencyType { get => _currencyType; set => Set(ref _currencyType, value); }
        /// <summary>
        /// ConversionRate reads 0 until set and is stored apart from CurrencyType; nothing here
        /// checks that a rate is present when a currency is.
        /// </summary>
        private decimal _conversionRate;
        public decimal ConversionRate { get => _conversionRate; set => Set(ref _conversionRate, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        /// <summary>
        /// posDrawer is the only lower camel case name in this entity, so binding paths must use it
        /// as spelled.
        /// </summary>
        private string _posDrawer;
        public string posDrawer { get => _posDrawer; set => Set(ref _posDrawer, value); }
        private bool _isWorkShop;
        public bool IsWorkShop { get => _isWorkShop; set => Set(ref _isWorkShop, value); }
        private string _cashier;
        public string Cashier { get => _cashier; set => Set(ref _cashier, value); }
        private string _customerPaymentMode;
        public string CustomerPaymentMode { get => _customerPaymentMode; set => Set(ref _customerPaymentMode, value); }
        /// <summary>
        /// IsCashMode is a separate flag from CustomerPaymentMode, so setting one does not change
        /// the other.
        /// </summary>
        private bool _isCashMode;
        public bool IsCashMode { get => _isCashMode; set => Set(ref _isCashMode, value); }
        private bool _isPOS;
        public bool IsPOS { get => _isPOS; set => Set(ref _isPOS, value); }
    }

    public partial class ZambiaEFDRegisterConfigEntity : BaseEntity
    {
        private string _posSerialNumber;
        public string PosSerialNumber { get => _posSerialNumber; set => Set(ref _posSerialNumber, value); }
        private string _iPAddress;
        /// <summary>
        /// IPAddress is a string and Port an int, both stored without format or range checks; Port
        /// reads 0 until set.
        /// </summary>
        public string IPAddress { get => _iPAddress; set => Set(ref _iPAddress, value); }
        private string _posModel;
        public string PosModel { get => _posModel; set => Set(ref _posModel, value); }
        private string _posSoftVersion;
        public string PosSoftVersion { get => _posSoftVersion; set => Set(ref _posSoftVersion, value); }
        private string _posVendor;
        public string PosVendor { get => _posVendor; set => Set(ref _posVendor, value); }
        private int _port;
        public int Port { get => _port; set => Set(ref _port, value); }
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
    }
}
