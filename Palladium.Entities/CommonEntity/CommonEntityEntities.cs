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
        private string _selectedDeliveryMethod;
        public string SelectedDeliveryMethod { get { return _selectedDeliveryMethod; } set { _selectedDeliveryMethod = value; OnPropertyChanged(nameof(SelectedDeliveryMethod)); } }
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private string _locationName;
        public string LocationName { get { return _locationName; } set { _locationName = value; OnPropertyChanged(nameof(LocationName)); } }
        private decimal _weight;
        public decimal Weight { get { return _weight; } set { _weight = value; OnPropertyChanged(nameof(Weight)); } }
        private decimal _volumetric;
        public decimal Volumetric { get { return _volumetric; } set { _volumetric = value; OnPropertyChanged(nameof(Volumetric)); } }
        private ObservableCollection<DeliveryCostsEntity> _deliveryCostList;
        public ObservableCollection<DeliveryCostsEntity> DeliveryCostList { get { return _deliveryCostList; } set { _deliveryCostList = value; OnPropertyChanged(nameof(DeliveryCostList)); } }
        private string _salesEntities;
        public string SalesEntities { get { return _salesEntities; } set { _salesEntities = value; OnPropertyChanged(nameof(SalesEntities)); } }
        private string _freehandEntities;
        public string FreehandEntities { get { return _freehandEntities; } set { _freehandEntities = value; OnPropertyChanged(nameof(FreehandEntities)); } }
        private string _customerExemptions;
        public string CustomerExemptions { get { return _customerExemptions; } set { _customerExemptions = value; OnPropertyChanged(nameof(CustomerExemptions)); } }
    }

    public partial class ContractPriceEntity : BaseEntity
    {
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _valueFrom;
        public string ValueFrom { get { return _valueFrom; } set { _valueFrom = value; OnPropertyChanged(nameof(ValueFrom)); } }
        private string _valueTo;
        public string ValueTo { get { return _valueTo; } set { _valueTo = value; OnPropertyChanged(nameof(ValueTo)); } }
        private decimal _specialValue;
        public decimal SpecialValue { get { return _specialValue; } set { _specialValue = value; OnPropertyChanged(nameof(SpecialValue)); } }
        private decimal _applyTax;
        public decimal ApplyTax { get { return _applyTax; } set { _applyTax = value; OnPropertyChanged(nameof(ApplyTax)); } }
    }

    public partial class DeliveryCostHelperEntity : BaseEntity
    {
        private decimal _delCostValue;
        public decimal DelCostValue { get { return _delCostValue; } set { _delCostValue = value; OnPropertyChanged(nameof(DelCostValue)); } }
        private decimal _delCostVat;
        public decimal DelCostVat { get { return _delCostVat; } set { _delCostVat = value; OnPropertyChanged(nameof(DelCostVat)); } }
    }

    public partial class DepreciationMethodYearEntity : BaseEntity
    {
        private decimal _percentage;
        public decimal Percentage { get { return _percentage; } set { _percentage = value; OnPropertyChanged(nameof(Percentage)); } }
        private int _yearNumber;
        public int YearNumber { get { return _yearNumber; } set { _yearNumber = value; OnPropertyChanged(nameof(YearNumber)); } }
        private string _code;
        public string Code { get { return _code; } set { _code = value; OnPropertyChanged(nameof(Code)); } }
    }

    public partial class DocNumberHelperEntity : BaseEntity
    {
    }

    public partial class DocumentViewEntity : BaseEntity
    {
        private string _docNumber;
        public string DocNumber { get { return _docNumber; } set { _docNumber = value; OnPropertyChanged(nameof(DocNumber)); } }
        private int _payId;
        public int PayId { get { return _payId; } set { _payId = value; OnPropertyChanged(nameof(PayId)); } }
        private string _amountFormatted;
        public string AmountFormatted { get { return _amountFormatted; } set { _amountFormatted = value; OnPropertyChanged(nameof(AmountFormatted)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
    }

    public partial class EFDInvoiceEntity : BaseEntity
    {
    }

    public partial class EFDRegisterSettingsEntity : BaseEntity
    {
        private bool _isZambiaCustomerVATRequired;
        public bool IsZambiaCustomerVATRequired { get { return _isZambiaCustomerVATRequired; } set { _isZambiaCustomerVATRequired = value; OnPropertyChanged(nameof(IsZambiaCustomerVATRequired)); } }
        private decimal _zambiaCustomerVATLength;
        public decimal ZambiaCustomerVATLength { get { return _zambiaCustomerVATLength; } set { _zambiaCustomerVATLength = value; OnPropertyChanged(nameof(ZambiaCustomerVATLength)); } }
    }

    public partial class EFTTransactionDetailsEntity : BaseEntity
    {
        private string _invoiceDocID;
        public string InvoiceDocID { get { return _invoiceDocID; } set { _invoiceDocID = value; OnPropertyChanged(nameof(InvoiceDocID)); } }
        private string _eFTType;
        public string EFTType { get { return _eFTType; } set { _eFTType = value; OnPropertyChanged(nameof(EFTType)); } }
        private int _moduleType;
        public int ModuleType { get { return _moduleType; } set { _moduleType = value; OnPropertyChanged(nameof(ModuleType)); } }
        private string _requestData;
        public string RequestData { get { return _requestData; } set { _requestData = value; OnPropertyChanged(nameof(RequestData)); } }
        private string _responseData;
        public string ResponseData { get { return _responseData; } set { _responseData = value; OnPropertyChanged(nameof(ResponseData)); } }
    }

    public partial class ESDUserMappingEntity : BaseEntity
    {
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _pOSSerialNumber;
        public string POSSerialNumber { get { return _pOSSerialNumber; } set { _pOSSerialNumber = value; OnPropertyChanged(nameof(POSSerialNumber)); } }
        private int _mappingID;
        public int MappingID { get { return _mappingID; } set { _mappingID = value; OnPropertyChanged(nameof(MappingID)); } }
        private int _settingID;
        public int SettingID { get { return _settingID; } set { _settingID = value; OnPropertyChanged(nameof(SettingID)); } }
    }

    public partial class GetStatusRequestEntity : BaseEntity
    {
        private string _posModel;
        public string PosModel { get { return _posModel; } set { _posModel = value; OnPropertyChanged(nameof(PosModel)); } }
        private string _posSerialNumber;
        public string PosSerialNumber { get { return _posSerialNumber; } set { _posSerialNumber = value; OnPropertyChanged(nameof(PosSerialNumber)); } }
        private string _posSoftVersion;
        public string PosSoftVersion { get { return _posSoftVersion; } set { _posSoftVersion = value; OnPropertyChanged(nameof(PosSoftVersion)); } }
        private string _posVendor;
        public string PosVendor { get { return _posVendor; } set { _posVendor = value; OnPropertyChanged(nameof(PosVendor)); } }
    }

    public partial class GetStatusResponseEntity : BaseEntity
    {
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private string _errorCode;
        public string ErrorCode { get { return _errorCode; } set { _errorCode = value; OnPropertyChanged(nameof(ErrorCode)); } }
    }

    public partial class IBRunEntity : BaseEntity
    {
        private bool _isHPInterestItem;
        public bool IsHPInterestItem { get { return _isHPInterestItem; } set { _isHPInterestItem = value; OnPropertyChanged(nameof(IsHPInterestItem)); } }
        private bool _isHPChecked;
        public bool IsHPChecked { get { return _isHPChecked; } set { _isHPChecked = value; OnPropertyChanged(nameof(IsHPChecked)); } }
        private bool _isPLCompoundedInterest;
        public bool IsPLCompoundedInterest { get { return _isPLCompoundedInterest; } set { _isPLCompoundedInterest = value; OnPropertyChanged(nameof(IsPLCompoundedInterest)); } }
        private DateTime _asAt;
        public DateTime AsAt { get { return _asAt; } set { _asAt = value; OnPropertyChanged(nameof(AsAt)); } }
        private DateTime _asAt2;
        public DateTime AsAt2 { get { return _asAt2; } set { _asAt2 = value; OnPropertyChanged(nameof(AsAt2)); } }
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private string _docNum;
        public string DocNum { get { return _docNum; } set { _docNum = value; OnPropertyChanged(nameof(DocNum)); } }
    }

    public partial class IntBillTrackingDTEntity : BaseEntity
    {
        private decimal _intAmtExcl;
        public decimal IntAmtExcl { get { return _intAmtExcl; } set { _intAmtExcl = value; OnPropertyChanged(nameof(IntAmtExcl)); } }
        private decimal _intAmtTax;
        public decimal IntAmtTax { get { return _intAmtTax; } set { _intAmtTax = value; OnPropertyChanged(nameof(IntAmtTax)); } }
        private decimal _intAmtIncl;
        public decimal IntAmtIncl { get { return _intAmtIncl; } set { _intAmtIncl = value; OnPropertyChanged(nameof(IntAmtIncl)); } }
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
        private DateTime _intFromDate;
        public DateTime IntFromDate { get { return _intFromDate; } set { _intFromDate = value; OnPropertyChanged(nameof(IntFromDate)); } }
        private string _docNumber;
        public string DocNumber { get { return _docNumber; } set { _docNumber = value; OnPropertyChanged(nameof(DocNumber)); } }
        private decimal _docAmount;
        public decimal DocAmount { get { return _docAmount; } set { _docAmount = value; OnPropertyChanged(nameof(DocAmount)); } }
        private string _intDays;
        public string IntDays { get { return _intDays; } set { _intDays = value; OnPropertyChanged(nameof(IntDays)); } }
        private DateTime _runDate;
        public DateTime RunDate { get { return _runDate; } set { _runDate = value; OnPropertyChanged(nameof(RunDate)); } }
    }

    public partial class IntBillTrackingEntity : BaseEntity
    {
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private bool _custom;
        public bool Custom { get { return _custom; } set { _custom = value; OnPropertyChanged(nameof(Custom)); } }
        private int _intBillTrackID;
        public int IntBillTrackID { get { return _intBillTrackID; } set { _intBillTrackID = value; OnPropertyChanged(nameof(IntBillTrackID)); } }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get { return _systemDate; } set { _systemDate = value; OnPropertyChanged(nameof(SystemDate)); } }
        private DateTime _intFromDate;
        public DateTime IntFromDate { get { return _intFromDate; } set { _intFromDate = value; OnPropertyChanged(nameof(IntFromDate)); } }
        private DateTime _intRunDate;
        public DateTime IntRunDate { get { return _intRunDate; } set { _intRunDate = value; OnPropertyChanged(nameof(IntRunDate)); } }
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private decimal _intRate;
        public decimal IntRate { get { return _intRate; } set { _intRate = value; OnPropertyChanged(nameof(IntRate)); } }
        private bool _invDueDate;
        public bool InvDueDate { get { return _invDueDate; } set { _invDueDate = value; OnPropertyChanged(nameof(InvDueDate)); } }
        private bool _compoundedInt;
        public bool CompoundedInt { get { return _compoundedInt; } set { _compoundedInt = value; OnPropertyChanged(nameof(CompoundedInt)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _custDesc;
        public string CustDesc { get { return _custDesc; } set { _custDesc = value; OnPropertyChanged(nameof(CustDesc)); } }
        private bool _isPrinted;
        public bool IsPrinted { get { return _isPrinted; } set { _isPrinted = value; OnPropertyChanged(nameof(IsPrinted)); } }
        private bool _isEmailed;
        public bool IsEmailed { get { return _isEmailed; } set { _isEmailed = value; OnPropertyChanged(nameof(IsEmailed)); } }
        private string _docNumber;
        public string DocNumber { get { return _docNumber; } set { _docNumber = value; OnPropertyChanged(nameof(DocNumber)); } }
        private decimal _intSubTotal;
        public decimal IntSubTotal { get { return _intSubTotal; } set { _intSubTotal = value; OnPropertyChanged(nameof(IntSubTotal)); } }
        private decimal _intVAT;
        public decimal IntVAT { get { return _intVAT; } set { _intVAT = value; OnPropertyChanged(nameof(IntVAT)); } }
        private decimal _intTotal;
        public decimal IntTotal { get { return _intTotal; } set { _intTotal = value; OnPropertyChanged(nameof(IntTotal)); } }
        private string _intBillTrackingDTEntityList;
        public string IntBillTrackingDTEntityList { get { return _intBillTrackingDTEntityList; } set { _intBillTrackingDTEntityList = value; OnPropertyChanged(nameof(IntBillTrackingDTEntityList)); } }
    }

    public partial class InterestItemEntity : BaseEntity
    {
        private DateTime _interestDate;
        public DateTime InterestDate { get { return _interestDate; } set { _interestDate = value; OnPropertyChanged(nameof(InterestDate)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private decimal _interestAmount;
        public decimal InterestAmount { get { return _interestAmount; } set { _interestAmount = value; OnPropertyChanged(nameof(InterestAmount)); } }
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
        private string _docNumber;
        public string DocNumber { get { return _docNumber; } set { _docNumber = value; OnPropertyChanged(nameof(DocNumber)); } }
        private decimal _interestAmtIncl;
        public decimal InterestAmtIncl { get { return _interestAmtIncl; } set { _interestAmtIncl = value; OnPropertyChanged(nameof(InterestAmtIncl)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private DateTime _dueDate;
        public DateTime DueDate { get { return _dueDate; } set { _dueDate = value; OnPropertyChanged(nameof(DueDate)); } }
        private int _interestDays;
        public int InterestDays { get { return _interestDays; } set { _interestDays = value; OnPropertyChanged(nameof(InterestDays)); } }
        private decimal _interestVAT;
        public decimal InterestVAT { get { return _interestVAT; } set { _interestVAT = value; OnPropertyChanged(nameof(InterestVAT)); } }
    }

    public partial class InvAlternateEntity : BaseEntity
    {
    }

    public partial class InvItemTaxEntity : BaseEntity
    {
        private decimal _minTaxAmount;
        public decimal MinTaxAmount { get { return _minTaxAmount; } set { _minTaxAmount = value; OnPropertyChanged(nameof(MinTaxAmount)); } }
        private string _affectedTaxCodes;
        public string AffectedTaxCodes { get { return _affectedTaxCodes; } set { _affectedTaxCodes = value; OnPropertyChanged(nameof(AffectedTaxCodes)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private bool _isUseMTV;
        public bool IsUseMTV { get { return _isUseMTV; } set { _isUseMTV = value; OnPropertyChanged(nameof(IsUseMTV)); } }
        private bool _isOverrideTax;
        public bool IsOverrideTax { get { return _isOverrideTax; } set { _isOverrideTax = value; OnPropertyChanged(nameof(IsOverrideTax)); } }
        private string _overridingTaxCode;
        public string OverridingTaxCode { get { return _overridingTaxCode; } set { _overridingTaxCode = value; OnPropertyChanged(nameof(OverridingTaxCode)); } }
    }

    public partial class KenyaSendCustomerResponseEntity : BaseEntity
    {
        private string _resultCd;
        public string resultCd { get { return _resultCd; } set { _resultCd = value; OnPropertyChanged(nameof(resultCd)); } }
        private string _resultMsg;
        public string resultMsg { get { return _resultMsg; } set { _resultMsg = value; OnPropertyChanged(nameof(resultMsg)); } }
    }

    public partial class LatitudeLongitudeEntity : BaseEntity
    {
        private double _latitude;
        public double Latitude { get { return _latitude; } set { _latitude = value; OnPropertyChanged(nameof(Latitude)); } }
        private double _longitude;
        public double Longitude { get { return _longitude; } set { _longitude = value; OnPropertyChanged(nameof(Longitude)); } }
    }

    public partial class MGARedeemResponseEntity : BaseEntity
    {
    }

    public partial class MGATokenResponseEntity : BaseEntity
    {
    }

    public partial class MaterialPickerEntity : BaseEntity
    {
    }

    public partial class MenuScreenEntity : BaseEntity
    {
    }

    public partial class SalesInventoryEntity : BaseEntity
    {
        private decimal _selling;
        public decimal Selling { get { return _selling; } set { _selling = value; OnPropertyChanged(nameof(Selling)); } }
        private bool _showZeroSellingPrice;
        public bool ShowZeroSellingPrice { get { return _showZeroSellingPrice; } set { _showZeroSellingPrice = value; OnPropertyChanged(nameof(ShowZeroSellingPrice)); } }
        private decimal _sumAvailable;
        public decimal SumAvailable { get { return _sumAvailable; } set { _sumAvailable = value; OnPropertyChanged(nameof(SumAvailable)); } }
    }

    public partial class ToDoEntity : BaseEntity
    {
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
        private DateTime _dueDate;
        public DateTime DueDate { get { return _dueDate; } set { _dueDate = value; OnPropertyChanged(nameof(DueDate)); } }
        private string _enteredUser;
        public string EnteredUser { get { return _enteredUser; } set { _enteredUser = value; OnPropertyChanged(nameof(EnteredUser)); } }
        private string _assignedUser;
        public string AssignedUser { get { return _assignedUser; } set { _assignedUser = value; OnPropertyChanged(nameof(AssignedUser)); } }
        private int _module;
        public int Module { get { return _module; } set { _module = value; OnPropertyChanged(nameof(Module)); } }
        private string _title;
        public string Title { get { return _title; } set { _title = value; OnPropertyChanged(nameof(Title)); } }
        private string _body;
        public string Body { get { return _body; } set { _body = value; OnPropertyChanged(nameof(Body)); } }
    }

    public partial class TradeDiscountsEntity : BaseEntity
    {
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private bool _applyDisc;
        public bool ApplyDisc { get { return _applyDisc; } set { _applyDisc = value; OnPropertyChanged(nameof(ApplyDisc)); } }
        private string _valueFrom;
        public string ValueFrom { get { return _valueFrom; } set { _valueFrom = value; OnPropertyChanged(nameof(ValueFrom)); } }
        private string _valueTo;
        public string ValueTo { get { return _valueTo; } set { _valueTo = value; OnPropertyChanged(nameof(ValueTo)); } }
        private decimal _discPerc;
        public decimal DiscPerc { get { return _discPerc; } set { _discPerc = value; OnPropertyChanged(nameof(DiscPerc)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
    }

    public partial class UgandaEFRISReturnEntity : BaseEntity
    {
        private bool _isSuccess;
        public bool IsSuccess { get { return _isSuccess; } set { _isSuccess = value; OnPropertyChanged(nameof(IsSuccess)); } }
        private string _errorMessage;
        public string ErrorMessage { get { return _errorMessage; } set { _errorMessage = value; OnPropertyChanged(nameof(ErrorMessage)); } }
    }

    public partial class UgandaEFRISTransactionHelperEntity : BaseEntity
    {
        private string _interfaceCode;
        public string interfaceCode { get { return _interfaceCode; } set { _interfaceCode = value; OnPropertyChanged(nameof(interfaceCode)); } }
        private string _selectedInvoiceKind;
        public string selectedInvoiceKind { get { return _selectedInvoiceKind; } set { _selectedInvoiceKind = value; OnPropertyChanged(nameof(selectedInvoiceKind)); } }
        private long _invoiceRowAllowed;
        public long invoiceRowAllowed { get { return _invoiceRowAllowed; } set { _invoiceRowAllowed = value; OnPropertyChanged(nameof(invoiceRowAllowed)); } }
        private string _ipAddress;
        public string ipAddress { get { return _ipAddress; } set { _ipAddress = value; OnPropertyChanged(nameof(ipAddress)); } }
        private string _tin;
        public string tin { get { return _tin; } set { _tin = value; OnPropertyChanged(nameof(tin)); } }
        private string _legalName;
        public string legalName { get { return _legalName; } set { _legalName = value; OnPropertyChanged(nameof(legalName)); } }
        private string _emailAddress;
        public string emailAddress { get { return _emailAddress; } set { _emailAddress = value; OnPropertyChanged(nameof(emailAddress)); } }
        private string _mobilePhone;
        public string mobilePhone { get { return _mobilePhone; } set { _mobilePhone = value; OnPropertyChanged(nameof(mobilePhone)); } }
        private string _linePhone;
        public string linePhone { get { return _linePhone; } set { _linePhone = value; OnPropertyChanged(nameof(linePhone)); } }
        private string _branchId;
        public string branchId { get { return _branchId; } set { _branchId = value; OnPropertyChanged(nameof(branchId)); } }
        private string _businessName;
        public string businessName { get { return _businessName; } set { _businessName = value; OnPropertyChanged(nameof(businessName)); } }
        private string _address;
        public string address { get { return _address; } set { _address = value; OnPropertyChanged(nameof(address)); } }
        private string _deviceNo;
        public string deviceNo { get { return _deviceNo; } set { _deviceNo = value; OnPropertyChanged(nameof(deviceNo)); } }
        private string _placeOfBusiness;
        public string placeOfBusiness { get { return _placeOfBusiness; } set { _placeOfBusiness = value; OnPropertyChanged(nameof(placeOfBusiness)); } }
        private string _invoiceKind;
        public string invoiceKind { get { return _invoiceKind; } set { _invoiceKind = value; OnPropertyChanged(nameof(invoiceKind)); } }
    }

    public partial class ZambiaCountryTransactionHelperEntity : BaseEntity
    {
        private EFDInvoiceEntity _eFDInvoiceData;
        public EFDInvoiceEntity EFDInvoiceData { get { return _eFDInvoiceData; } set { _eFDInvoiceData = value; OnPropertyChanged(nameof(EFDInvoiceData)); } }
        private TenderTypesEntity _selectedTenderType;
        public TenderTypesEntity SelectedTenderType { get { return _selectedTenderType; } set { _selectedTenderType = value; OnPropertyChanged(nameof(SelectedTenderType)); } }
        private string _salesEntities;
        public string SalesEntities { get { return _salesEntities; } set { _salesEntities = value; OnPropertyChanged(nameof(SalesEntities)); } }
        private string _customer;
        public string Customer { get { return _customer; } set { _customer = value; OnPropertyChanged(nameof(Customer)); } }
        private bool _isForeignCustomer;
        public bool IsForeignCustomer { get { return _isForeignCustomer; } set { _isForeignCustomer = value; OnPropertyChanged(nameof(IsForeignCustomer)); } }
        private decimal _discountPerc;
        public decimal DiscountPerc { get { return _discountPerc; } set { _discountPerc = value; OnPropertyChanged(nameof(DiscountPerc)); } }
        private bool _isInvoiceChecked;
        public bool IsInvoiceChecked { get { return _isInvoiceChecked; } set { _isInvoiceChecked = value; OnPropertyChanged(nameof(IsInvoiceChecked)); } }
        private decimal _grandTotal;
        public decimal GrandTotal { get { return _grandTotal; } set { _grandTotal = value; OnPropertyChanged(nameof(GrandTotal)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private bool _isOrderNumberRequired;
        public bool IsOrderNumberRequired { get { return _isOrderNumberRequired; } set { _isOrderNumberRequired = value; OnPropertyChanged(nameof(IsOrderNumberRequired)); } }
        private string _lPO;
        public string LPO { get { return _lPO; } set { _lPO = value; OnPropertyChanged(nameof(LPO)); } }
        private string _vATNo;
        public string VATNo { get { return _vATNo; } set { _vATNo = value; OnPropertyChanged(nameof(VATNo)); } }
        private string _returnsInvoiceNo;
        public string ReturnsInvoiceNo { get { return _returnsInvoiceNo; } set { _returnsInvoiceNo = value; OnPropertyChanged(nameof(ReturnsInvoiceNo)); } }
        private string _cNReason;
        public string CNReason { get { return _cNReason; } set { _cNReason = value; OnPropertyChanged(nameof(CNReason)); } }
        private string _retrieveCustomerSetting;
        public string RetrieveCustomerSetting { get { return _retrieveCustomerSetting; } set { _retrieveCustomerSetting = value; OnPropertyChanged(nameof(RetrieveCustomerSetting)); } }
        private string _currencyType;
        public string CurrencyType { get { return _currencyType; } set { _currencyType = value; OnPropertyChanged(nameof(CurrencyType)); } }
        private decimal _conversionRate;
        public decimal ConversionRate { get { return _conversionRate; } set { _conversionRate = value; OnPropertyChanged(nameof(ConversionRate)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _posDrawer;
        public string posDrawer { get { return _posDrawer; } set { _posDrawer = value; OnPropertyChanged(nameof(posDrawer)); } }
        private bool _isWorkShop;
        public bool IsWorkShop { get { return _isWorkShop; } set { _isWorkShop = value; OnPropertyChanged(nameof(IsWorkShop)); } }
        private string _cashier;
        public string Cashier { get { return _cashier; } set { _cashier = value; OnPropertyChanged(nameof(Cashier)); } }
        private string _customerPaymentMode;
        public string CustomerPaymentMode { get { return _customerPaymentMode; } set { _customerPaymentMode = value; OnPropertyChanged(nameof(CustomerPaymentMode)); } }
        private bool _isCashMode;
        public bool IsCashMode { get { return _isCashMode; } set { _isCashMode = value; OnPropertyChanged(nameof(IsCashMode)); } }
        private bool _isPOS;
        public bool IsPOS { get { return _isPOS; } set { _isPOS = value; OnPropertyChanged(nameof(IsPOS)); } }
    }

    public partial class ZambiaEFDRegisterConfigEntity : BaseEntity
    {
        private string _posSerialNumber;
        public string PosSerialNumber { get { return _posSerialNumber; } set { _posSerialNumber = value; OnPropertyChanged(nameof(PosSerialNumber)); } }
        private string _iPAddress;
        public string IPAddress { get { return _iPAddress; } set { _iPAddress = value; OnPropertyChanged(nameof(IPAddress)); } }
        private string _posModel;
        public string PosModel { get { return _posModel; } set { _posModel = value; OnPropertyChanged(nameof(PosModel)); } }
        private string _posSoftVersion;
        public string PosSoftVersion { get { return _posSoftVersion; } set { _posSoftVersion = value; OnPropertyChanged(nameof(PosSoftVersion)); } }
        private string _posVendor;
        public string PosVendor { get { return _posVendor; } set { _posVendor = value; OnPropertyChanged(nameof(PosVendor)); } }
        private int _port;
        public int Port { get { return _port; } set { _port = value; OnPropertyChanged(nameof(Port)); } }
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
    }
}
