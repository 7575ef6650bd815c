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

namespace Palladium.Entities
{
    public partial class POApprovalsDocLimitEntity : BaseEntity
    {
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _preferredNotification;
        public string PreferredNotification { get { return _preferredNotification; } set { _preferredNotification = value; OnPropertyChanged(nameof(PreferredNotification)); } }
        private string _approverType;
        public string ApproverType { get { return _approverType; } set { _approverType = value; OnPropertyChanged(nameof(ApproverType)); } }
        private decimal _docLimitIncl;
        public decimal DocLimitIncl { get { return _docLimitIncl; } set { _docLimitIncl = value; OnPropertyChanged(nameof(DocLimitIncl)); } }
        private bool _isInsert;
        public bool IsInsert { get { return _isInsert; } set { _isInsert = value; OnPropertyChanged(nameof(IsInsert)); } }
        private string _displayDocLimitIncl;
        public string DisplayDocLimitIncl { get { return _displayDocLimitIncl; } set { _displayDocLimitIncl = value; OnPropertyChanged(nameof(DisplayDocLimitIncl)); } }
    }

    public partial class PODocsAwaitingApprovalEntity : BaseEntity
    {
        private string _documentID;
        public string DocumentID { get { return _documentID; } set { _documentID = value; OnPropertyChanged(nameof(DocumentID)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _number;
        public string Number { get { return _number; } set { _number = value; OnPropertyChanged(nameof(Number)); } }
        private string _name;
        public string Name { get { return _name; } set { _name = value; OnPropertyChanged(nameof(Name)); } }
        private decimal _documentTotal;
        public decimal DocumentTotal { get { return _documentTotal; } set { _documentTotal = value; OnPropertyChanged(nameof(DocumentTotal)); } }
        private DateTime _date;
        public DateTime Date { get { return _date; } set { _date = value; OnPropertyChanged(nameof(Date)); } }
    }

    public partial class POSDispEntity : BaseEntity
    {
        private string _machine;
        public string Machine { get { return _machine; } set { _machine = value; OnPropertyChanged(nameof(Machine)); } }
        private string _waitText1;
        public string WaitText1 { get { return _waitText1; } set { _waitText1 = value; OnPropertyChanged(nameof(WaitText1)); } }
        private string _waitText2;
        public string WaitText2 { get { return _waitText2; } set { _waitText2 = value; OnPropertyChanged(nameof(WaitText2)); } }
        private string _cOMPort;
        public string COMPort { get { return _cOMPort; } set { _cOMPort = value; OnPropertyChanged(nameof(COMPort)); } }
    }

    public partial class POSOptEntity : BaseEntity
    {
        private decimal _dCRounding;
        public decimal DCRounding { get { return _dCRounding; } set { _dCRounding = value; OnPropertyChanged(nameof(DCRounding)); } }
        private string _eRPPassword;
        public string ERPPassword { get { return _eRPPassword; } set { _eRPPassword = value; OnPropertyChanged(nameof(ERPPassword)); } }
        private bool _eRPAR;
        public bool ERPAR { get { return _eRPAR; } set { _eRPAR = value; OnPropertyChanged(nameof(ERPAR)); } }
        private bool _activateERPIntegration;
        public bool ActivateERPIntegration { get { return _activateERPIntegration; } set { _activateERPIntegration = value; OnPropertyChanged(nameof(ActivateERPIntegration)); } }
        private string _eRPSystem;
        public string ERPSystem { get { return _eRPSystem; } set { _eRPSystem = value; OnPropertyChanged(nameof(ERPSystem)); } }
        private int _processingMode;
        public int ProcessingMode { get { return _processingMode; } set { _processingMode = value; OnPropertyChanged(nameof(ProcessingMode)); } }
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private string _posPricelist;
        public string PosPricelist { get { return _posPricelist; } set { _posPricelist = value; OnPropertyChanged(nameof(PosPricelist)); } }
        private bool _inverseDisablePOS;
        public bool InverseDisablePOS { get { return _inverseDisablePOS; } set { _inverseDisablePOS = value; OnPropertyChanged(nameof(InverseDisablePOS)); } }
        private string _eRPURL;
        public string ERPURL { get { return _eRPURL; } set { _eRPURL = value; OnPropertyChanged(nameof(ERPURL)); } }
        private string _eRPUser;
        public string ERPUser { get { return _eRPUser; } set { _eRPUser = value; OnPropertyChanged(nameof(ERPUser)); } }
        private string _embType;
        public string EmbType { get { return _embType; } set { _embType = value; OnPropertyChanged(nameof(EmbType)); } }
        private bool _usePosPricelist;
        public bool UsePosPricelist { get { return _usePosPricelist; } set { _usePosPricelist = value; OnPropertyChanged(nameof(UsePosPricelist)); } }
        private string _embFlag;
        public string EmbFlag { get { return _embFlag; } set { _embFlag = value; OnPropertyChanged(nameof(EmbFlag)); } }
        private bool _isDCRounding;
        public bool IsDCRounding { get { return _isDCRounding; } set { _isDCRounding = value; OnPropertyChanged(nameof(IsDCRounding)); } }
        private bool _allowAcctSales;
        public bool AllowAcctSales { get { return _allowAcctSales; } set { _allowAcctSales = value; OnPropertyChanged(nameof(AllowAcctSales)); } }
        private bool _cashMode;
        public bool CashMode { get { return _cashMode; } set { _cashMode = value; OnPropertyChanged(nameof(CashMode)); } }
        private bool _embeddedEnabled;
        public bool EmbeddedEnabled { get { return _embeddedEnabled; } set { _embeddedEnabled = value; OnPropertyChanged(nameof(EmbeddedEnabled)); } }
        private bool _disablePOS;
        public bool DisablePOS { get { return _disablePOS; } set { _disablePOS = value; OnPropertyChanged(nameof(DisablePOS)); } }
        private DateTime _lastUpdatedSynchTime;
        public DateTime LastUpdatedSynchTime { get { return _lastUpdatedSynchTime; } set { _lastUpdatedSynchTime = value; OnPropertyChanged(nameof(LastUpdatedSynchTime)); } }
        private bool _eRPPOS;
        public bool ERPPOS { get { return _eRPPOS; } set { _eRPPOS = value; OnPropertyChanged(nameof(ERPPOS)); } }
        private bool _pOSAIBC;
        public bool POSAIBC { get { return _pOSAIBC; } set { _pOSAIBC = value; OnPropertyChanged(nameof(POSAIBC)); } }
        private bool _isDropWarn;
        public bool IsDropWarn { get { return _isDropWarn; } set { _isDropWarn = value; OnPropertyChanged(nameof(IsDropWarn)); } }
        private bool _isDropReq;
        public bool IsDropReq { get { return _isDropReq; } set { _isDropReq = value; OnPropertyChanged(nameof(IsDropReq)); } }
        private decimal _dropWarn;
        public decimal DropWarn { get { return _dropWarn; } set { _dropWarn = value; OnPropertyChanged(nameof(DropWarn)); } }
        private decimal _dropReq;
        public decimal DropReq { get { return _dropReq; } set { _dropReq = value; OnPropertyChanged(nameof(DropReq)); } }
        private string _embBarSt;
        public string EmbBarSt { get { return _embBarSt; } set { _embBarSt = value; OnPropertyChanged(nameof(EmbBarSt)); } }
        private int _embBarEnd;
        public int EmbBarEnd { get { return _embBarEnd; } set { _embBarEnd = value; OnPropertyChanged(nameof(EmbBarEnd)); } }
        private string _embQtySt;
        public string EmbQtySt { get { return _embQtySt; } set { _embQtySt = value; OnPropertyChanged(nameof(EmbQtySt)); } }
        private int _embQtyEnd;
        public int EmbQtyEnd { get { return _embQtyEnd; } set { _embQtyEnd = value; OnPropertyChanged(nameof(EmbQtyEnd)); } }
        private string _embPriceSt;
        public string EmbPriceSt { get { return _embPriceSt; } set { _embPriceSt = value; OnPropertyChanged(nameof(EmbPriceSt)); } }
        private int _embPriceEnd;
        public int EmbPriceEnd { get { return _embPriceEnd; } set { _embPriceEnd = value; OnPropertyChanged(nameof(EmbPriceEnd)); } }
        private int _numberOfHoursFromLastSynch;
        public int NumberOfHoursFromLastSynch { get { return _numberOfHoursFromLastSynch; } set { _numberOfHoursFromLastSynch = value; OnPropertyChanged(nameof(NumberOfHoursFromLastSynch)); } }
    }

    public partial class PastelConvGLTransactionsEntity : BaseEntity
    {
        private string _selection;
        public string Selection { get { return _selection; } set { _selection = value; OnPropertyChanged(nameof(Selection)); } }
        private DateTime? _lastYearBegan;
        public DateTime? LastYearBegan { get { return _lastYearBegan; } set { _lastYearBegan = value; OnPropertyChanged(nameof(LastYearBegan)); } }
        private DateTime? _lastYearEnd;
        public DateTime? LastYearEnd { get { return _lastYearEnd; } set { _lastYearEnd = value; OnPropertyChanged(nameof(LastYearEnd)); } }
        private string _aPDropDownItem;
        public string APDropDownItem { get { return _aPDropDownItem; } set { _aPDropDownItem = value; OnPropertyChanged(nameof(APDropDownItem)); } }
        private string _aRDropDownItem;
        public string ARDropDownItem { get { return _aRDropDownItem; } set { _aRDropDownItem = value; OnPropertyChanged(nameof(ARDropDownItem)); } }
        private string _aRDropDownText;
        public string ARDropDownText { get { return _aRDropDownText; } set { _aRDropDownText = value; OnPropertyChanged(nameof(ARDropDownText)); } }
        private string _aPDropDownText;
        public string APDropDownText { get { return _aPDropDownText; } set { _aPDropDownText = value; OnPropertyChanged(nameof(APDropDownText)); } }
    }

    public partial class PastelConvMapTaxCodeEntity : BaseEntity
    {
        private string _accountAP;
        public string AccountAP { get { return _accountAP; } set { _accountAP = value; OnPropertyChanged(nameof(AccountAP)); } }
        private string _taxName;
        public string TaxName { get { return _taxName; } set { _taxName = value; OnPropertyChanged(nameof(TaxName)); } }
        private string _accountAR;
        public string AccountAR { get { return _accountAR; } set { _accountAR = value; OnPropertyChanged(nameof(AccountAR)); } }
        private string _acctDescPurchases;
        public string AcctDescPurchases { get { return _acctDescPurchases; } set { _acctDescPurchases = value; OnPropertyChanged(nameof(AcctDescPurchases)); } }
        private string _acctDescSales;
        public string AcctDescSales { get { return _acctDescSales; } set { _acctDescSales = value; OnPropertyChanged(nameof(AcctDescSales)); } }
    }

    public partial class PaymentPlanDepositEntity : BaseEntity
    {
        private string _paymentTypeName;
        public string PaymentTypeName { get { return _paymentTypeName; } set { _paymentTypeName = value; OnPropertyChanged(nameof(PaymentTypeName)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
    }

    public partial class PaymentPlanEntity : BaseEntity
    {
        private int _installmentPeriod;
        public int InstallmentPeriod { get { return _installmentPeriod; } set { _installmentPeriod = value; OnPropertyChanged(nameof(InstallmentPeriod)); } }
        private decimal _deposit;
        public decimal Deposit { get { return _deposit; } set { _deposit = value; OnPropertyChanged(nameof(Deposit)); } }
        private DateTime _firstInstallmentDate;
        public DateTime FirstInstallmentDate { get { return _firstInstallmentDate; } set { _firstInstallmentDate = value; OnPropertyChanged(nameof(FirstInstallmentDate)); } }
        private decimal _installmentAmount;
        public decimal InstallmentAmount { get { return _installmentAmount; } set { _installmentAmount = value; OnPropertyChanged(nameof(InstallmentAmount)); } }
        private decimal _fcPrtn;
        public decimal FcPrtn { get { return _fcPrtn; } set { _fcPrtn = value; OnPropertyChanged(nameof(FcPrtn)); } }
        private decimal _fcLastPrtn;
        public decimal FcLastPrtn { get { return _fcLastPrtn; } set { _fcLastPrtn = value; OnPropertyChanged(nameof(FcLastPrtn)); } }
        private decimal _insuranceRate;
        public decimal InsuranceRate { get { return _insuranceRate; } set { _insuranceRate = value; OnPropertyChanged(nameof(InsuranceRate)); } }
        private decimal _lastInstallment;
        public decimal LastInstallment { get { return _lastInstallment; } set { _lastInstallment = value; OnPropertyChanged(nameof(LastInstallment)); } }
        private decimal _interestRate;
        public decimal InterestRate { get { return _interestRate; } set { _interestRate = value; OnPropertyChanged(nameof(InterestRate)); } }
        private string _invoiceNr;
        public string InvoiceNr { get { return _invoiceNr; } set { _invoiceNr = value; OnPropertyChanged(nameof(InvoiceNr)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private string _fcPrtnF;
        public string FcPrtnF { get { return _fcPrtnF; } set { _fcPrtnF = value; OnPropertyChanged(nameof(FcPrtnF)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private decimal _depositF;
        public decimal DepositF { get { return _depositF; } set { _depositF = value; OnPropertyChanged(nameof(DepositF)); } }
        private decimal _installmentAmountF;
        public decimal InstallmentAmountF { get { return _installmentAmountF; } set { _installmentAmountF = value; OnPropertyChanged(nameof(InstallmentAmountF)); } }
        private decimal _lastInstallmentF;
        public decimal LastInstallmentF { get { return _lastInstallmentF; } set { _lastInstallmentF = value; OnPropertyChanged(nameof(LastInstallmentF)); } }
        private decimal _overdueInterest;
        public decimal OverdueInterest { get { return _overdueInterest; } set { _overdueInterest = value; OnPropertyChanged(nameof(OverdueInterest)); } }
        private decimal _totalF;
        public decimal TotalF { get { return _totalF; } set { _totalF = value; OnPropertyChanged(nameof(TotalF)); } }
        private decimal _insuranceRateF;
        public decimal InsuranceRateF { get { return _insuranceRateF; } set { _insuranceRateF = value; OnPropertyChanged(nameof(InsuranceRateF)); } }
        private string _fcLastPrtnF;
        public string FcLastPrtnF { get { return _fcLastPrtnF; } set { _fcLastPrtnF = value; OnPropertyChanged(nameof(FcLastPrtnF)); } }
        private decimal _installSaleTaxCode;
        public decimal InstallSaleTaxCode { get { return _installSaleTaxCode; } set { _installSaleTaxCode = value; OnPropertyChanged(nameof(InstallSaleTaxCode)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private decimal _exchange;
        public decimal Exchange { get { return _exchange; } set { _exchange = value; OnPropertyChanged(nameof(Exchange)); } }
        private decimal _penaltyInterestRate;
        public decimal PenaltyInterestRate { get { return _penaltyInterestRate; } set { _penaltyInterestRate = value; OnPropertyChanged(nameof(PenaltyInterestRate)); } }
        private string _invDocID;
        public string InvDocID { get { return _invDocID; } set { _invDocID = value; OnPropertyChanged(nameof(InvDocID)); } }
    }

    public partial class PickTicketsDTEntity : BaseEntity
    {
        private decimal _quantityPicked;
        public decimal QuantityPicked { get { return _quantityPicked; } set { _quantityPicked = value; OnPropertyChanged(nameof(QuantityPicked)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private string _binId;
        public string BinId { get { return _binId; } set { _binId = value; OnPropertyChanged(nameof(BinId)); } }
        private List<SerialNumberEntity> _userData;
        public List<SerialNumberEntity> UserData { get { return _userData; } set { _userData = value; OnPropertyChanged(nameof(UserData)); } }
        private string _pickStatus;
        public string PickStatus { get { return _pickStatus; } set { _pickStatus = value; OnPropertyChanged(nameof(PickStatus)); } }
        private bool _isInventorySerialType;
        public bool IsInventorySerialType { get { return _isInventorySerialType; } set { _isInventorySerialType = value; OnPropertyChanged(nameof(IsInventorySerialType)); } }
        private string _bin;
        public string Bin { get { return _bin; } set { _bin = value; OnPropertyChanged(nameof(Bin)); } }
        private decimal _quantity;
        public decimal Quantity { get { return _quantity; } set { _quantity = value; OnPropertyChanged(nameof(Quantity)); } }
        private decimal _stockQty;
        public decimal StockQty { get { return _stockQty; } set { _stockQty = value; OnPropertyChanged(nameof(StockQty)); } }
        private string _pkTkDocID;
        public string PkTkDocID { get { return _pkTkDocID; } set { _pkTkDocID = value; OnPropertyChanged(nameof(PkTkDocID)); } }
        private string _binCode;
        public string BinCode { get { return _binCode; } set { _binCode = value; OnPropertyChanged(nameof(BinCode)); } }
        private int _rowId;
        public int RowId { get { return _rowId; } set { _rowId = value; OnPropertyChanged(nameof(RowId)); } }
        private decimal _sellFromStock;
        public decimal SellFromStock { get { return _sellFromStock; } set { _sellFromStock = value; OnPropertyChanged(nameof(SellFromStock)); } }
        private decimal _oldQty;
        public decimal OldQty { get { return _oldQty; } set { _oldQty = value; OnPropertyChanged(nameof(OldQty)); } }
        private int _invSerialTypeID;
        public int InvSerialTypeID { get { return _invSerialTypeID; } set { _invSerialTypeID = value; OnPropertyChanged(nameof(InvSerialTypeID)); } }
        private bool _pickingBin;
        public bool PickingBin { get { return _pickingBin; } set { _pickingBin = value; OnPropertyChanged(nameof(PickingBin)); } }
        private int _serialLotType;
        public int SerialLotType { get { return _serialLotType; } set { _serialLotType = value; OnPropertyChanged(nameof(SerialLotType)); } }
        private bool _isDimensionExist;
        public bool IsDimensionExist { get { return _isDimensionExist; } set { _isDimensionExist = value; OnPropertyChanged(nameof(IsDimensionExist)); } }
        private string _unit;
        public string Unit { get { return _unit; } set { _unit = value; OnPropertyChanged(nameof(Unit)); } }
        private bool _isMethod;
        public bool IsMethod { get { return _isMethod; } set { _isMethod = value; OnPropertyChanged(nameof(IsMethod)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
    }

    public partial class PickTicketsDTSerialEntity : BaseEntity
    {
        private decimal _quantity;
        public decimal Quantity { get { return _quantity; } set { _quantity = value; OnPropertyChanged(nameof(Quantity)); } }
        private bool _isExpiryDate;
        public bool IsExpiryDate { get { return _isExpiryDate; } set { _isExpiryDate = value; OnPropertyChanged(nameof(IsExpiryDate)); } }
        private string _serialNumber;
        public string SerialNumber { get { return _serialNumber; } set { _serialNumber = value; OnPropertyChanged(nameof(SerialNumber)); } }
        private string _unit;
        public string Unit { get { return _unit; } set { _unit = value; OnPropertyChanged(nameof(Unit)); } }
        private int _serialLotType;
        public int SerialLotType { get { return _serialLotType; } set { _serialLotType = value; OnPropertyChanged(nameof(SerialLotType)); } }
        private bool _isDimensionExists;
        public bool IsDimensionExists { get { return _isDimensionExists; } set { _isDimensionExists = value; OnPropertyChanged(nameof(IsDimensionExists)); } }
        private string _binId;
        public string BinId { get { return _binId; } set { _binId = value; OnPropertyChanged(nameof(BinId)); } }
        private string _dimension;
        public string Dimension { get { return _dimension; } set { _dimension = value; OnPropertyChanged(nameof(Dimension)); } }
        private DateTime? _expiryDate;
        public DateTime? ExpiryDate { get { return _expiryDate; } set { _expiryDate = value; OnPropertyChanged(nameof(ExpiryDate)); } }
        private string _binCode;
        public string BinCode { get { return _binCode; } set { _binCode = value; OnPropertyChanged(nameof(BinCode)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private decimal _serialLotQty;
        public decimal SerialLotQty { get { return _serialLotQty; } set { _serialLotQty = value; OnPropertyChanged(nameof(SerialLotQty)); } }
        private bool _isMethod;
        public bool IsMethod { get { return _isMethod; } set { _isMethod = value; OnPropertyChanged(nameof(IsMethod)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _bin;
        public string Bin { get { return _bin; } set { _bin = value; OnPropertyChanged(nameof(Bin)); } }
    }

    public partial class PickTicketsEntity : BaseEntity
    {
        private string _picked;
        public string Picked { get { return _picked; } set { _picked = value; OnPropertyChanged(nameof(Picked)); } }
        private bool _isPicked;
        public bool IsPicked { get { return _isPicked; } set { _isPicked = value; OnPropertyChanged(nameof(IsPicked)); } }
        private string _pkTkDocID;
        public string PkTkDocID { get { return _pkTkDocID; } set { _pkTkDocID = value; OnPropertyChanged(nameof(PkTkDocID)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private string _ordDocID;
        public string OrdDocID { get { return _ordDocID; } set { _ordDocID = value; OnPropertyChanged(nameof(OrdDocID)); } }
        private DateTime _required;
        public DateTime Required { get { return _required; } set { _required = value; OnPropertyChanged(nameof(Required)); } }
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private string _soldTo;
        public string SoldTo { get { return _soldTo; } set { _soldTo = value; OnPropertyChanged(nameof(SoldTo)); } }
        private string _shipTo;
        public string ShipTo { get { return _shipTo; } set { _shipTo = value; OnPropertyChanged(nameof(ShipTo)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private bool _isCleared;
        public bool IsCleared { get { return _isCleared; } set { _isCleared = value; OnPropertyChanged(nameof(IsCleared)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get { return _systemDate; } set { _systemDate = value; OnPropertyChanged(nameof(SystemDate)); } }
    }

    public partial class PickTicketsPartialEntity : BaseEntity
    {
        private bool _isSelected;
        public bool IsSelected { get { return _isSelected; } set { _isSelected = value; OnPropertyChanged(nameof(IsSelected)); } }
        private string _documentNumber;
        public string DocumentNumber { get { return _documentNumber; } set { _documentNumber = value; OnPropertyChanged(nameof(DocumentNumber)); } }
        private string _customerName;
        public string CustomerName { get { return _customerName; } set { _customerName = value; OnPropertyChanged(nameof(CustomerName)); } }
        private int _pickTicketID;
        public int PickTicketID { get { return _pickTicketID; } set { _pickTicketID = value; OnPropertyChanged(nameof(PickTicketID)); } }
        private int _orderDocID;
        public int OrderDocID { get { return _orderDocID; } set { _orderDocID = value; OnPropertyChanged(nameof(OrderDocID)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private DateTime _required;
        public DateTime Required { get { return _required; } set { _required = value; OnPropertyChanged(nameof(Required)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
    }

    public partial class PivotEntity : BaseEntity
    {
        private string _item;
        public string Item { get { return _item; } set { _item = value; OnPropertyChanged(nameof(Item)); } }
        private string _information;
        public string Information { get { return _information; } set { _information = value; OnPropertyChanged(nameof(Information)); } }
    }

    public partial class PriceDataEntity : BaseEntity
    {
        private string _pricelist;
        public string Pricelist { get { return _pricelist; } set { _pricelist = value; OnPropertyChanged(nameof(Pricelist)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
    }

    public partial class PriceListByStartEndDateEntity : BaseEntity
    {
        private DateTime? _startDate;
        public DateTime? StartDate { get { return _startDate; } set { _startDate = value; OnPropertyChanged(nameof(StartDate)); } }
        private DateTime _endDate;
        public DateTime EndDate { get { return _endDate; } set { _endDate = value; OnPropertyChanged(nameof(EndDate)); } }
        private decimal _price;
        public decimal Price { get { return _price; } set { _price = value; OnPropertyChanged(nameof(Price)); } }
        private bool _isPromotionalPricing;
        public bool IsPromotionalPricing { get { return _isPromotionalPricing; } set { _isPromotionalPricing = value; OnPropertyChanged(nameof(IsPromotionalPricing)); } }
        private DateTime _promotionalStartDate;
        public DateTime PromotionalStartDate { get { return _promotionalStartDate; } set { _promotionalStartDate = value; OnPropertyChanged(nameof(PromotionalStartDate)); } }
        private DateTime _promotionalEndDate;
        public DateTime PromotionalEndDate { get { return _promotionalEndDate; } set { _promotionalEndDate = value; OnPropertyChanged(nameof(PromotionalEndDate)); } }
        private decimal _promotionalPrice;
        public decimal PromotionalPrice { get { return _promotionalPrice; } set { _promotionalPrice = value; OnPropertyChanged(nameof(PromotionalPrice)); } }
        private string _priceList;
        public string PriceList { get { return _priceList; } set { _priceList = value; OnPropertyChanged(nameof(PriceList)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
    }

    public partial class PriceListEntity : BaseEntity
    {
        private string _priceList;
        public string PriceList { get { return _priceList; } set { _priceList = value; OnPropertyChanged(nameof(PriceList)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private Guid _priceBasedID;
        public Guid PriceBasedID { get { return _priceBasedID; } set { _priceBasedID = value; OnPropertyChanged(nameof(PriceBasedID)); } }
        private string _desc;
        public string Desc { get { return _desc; } set { _desc = value; OnPropertyChanged(nameof(Desc)); } }
        private string _barCode;
        public string BarCode { get { return _barCode; } set { _barCode = value; OnPropertyChanged(nameof(BarCode)); } }
        private decimal _selling;
        public decimal Selling { get { return _selling; } set { _selling = value; OnPropertyChanged(nameof(Selling)); } }
        private decimal _sellFromStock;
        public decimal SellFromStock { get { return _sellFromStock; } set { _sellFromStock = value; OnPropertyChanged(nameof(SellFromStock)); } }
        private decimal _estLocalCost;
        public decimal EstLocalCost { get { return _estLocalCost; } set { _estLocalCost = value; OnPropertyChanged(nameof(EstLocalCost)); } }
        private decimal _estImportCost;
        public decimal EstImportCost { get { return _estImportCost; } set { _estImportCost = value; OnPropertyChanged(nameof(EstImportCost)); } }
        private bool _isPromotionalPricing;
        public bool IsPromotionalPricing { get { return _isPromotionalPricing; } set { _isPromotionalPricing = value; OnPropertyChanged(nameof(IsPromotionalPricing)); } }
        private DateTime _promotionalStartDate;
        public DateTime PromotionalStartDate { get { return _promotionalStartDate; } set { _promotionalStartDate = value; OnPropertyChanged(nameof(PromotionalStartDate)); } }
        private DateTime _promotionalEndDate;
        public DateTime PromotionalEndDate { get { return _promotionalEndDate; } set { _promotionalEndDate = value; OnPropertyChanged(nameof(PromotionalEndDate)); } }
        private decimal _promotionalPrice;
        public decimal PromotionalPrice { get { return _promotionalPrice; } set { _promotionalPrice = value; OnPropertyChanged(nameof(PromotionalPrice)); } }
    }

    public partial class PriceListInfoEntity : BaseEntity
    {
    }

    public partial class PriceListsByDateEntity : BaseEntity
    {
        private DateTime? _startDate;
        public DateTime? StartDate { get { return _startDate; } set { _startDate = value; OnPropertyChanged(nameof(StartDate)); } }
        private DateTime? _finishDate;
        public DateTime? FinishDate { get { return _finishDate; } set { _finishDate = value; OnPropertyChanged(nameof(FinishDate)); } }
        private string _priceList;
        public string PriceList { get { return _priceList; } set { _priceList = value; OnPropertyChanged(nameof(PriceList)); } }
        private Guid _priceBasedID;
        public Guid PriceBasedID { get { return _priceBasedID; } set { _priceBasedID = value; OnPropertyChanged(nameof(PriceBasedID)); } }
    }

    public partial class ProcessContractBillingEntity : BaseEntity
    {
        private string _contDocID;
        public string ContDocID { get { return _contDocID; } set { _contDocID = value; OnPropertyChanged(nameof(ContDocID)); } }
        private bool _isRowSelected;
        public bool IsRowSelected { get { return _isRowSelected; } set { _isRowSelected = value; OnPropertyChanged(nameof(IsRowSelected)); } }
        private string _displayDelMethod;
        public string DisplayDelMethod { get { return _displayDelMethod; } set { _displayDelMethod = value; OnPropertyChanged(nameof(DisplayDelMethod)); } }
        private int _delMethod;
        public int DelMethod { get { return _delMethod; } set { _delMethod = value; OnPropertyChanged(nameof(DelMethod)); } }
        private DateTime _nextInvoiceDate;
        public DateTime NextInvoiceDate { get { return _nextInvoiceDate; } set { _nextInvoiceDate = value; OnPropertyChanged(nameof(NextInvoiceDate)); } }
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
    }

    public partial class ProcessDocDTEntity : BaseEntity
    {
        private decimal _autoBuildLRC;
        public decimal AutoBuildLRC { get { return _autoBuildLRC; } set { _autoBuildLRC = value; OnPropertyChanged(nameof(AutoBuildLRC)); } }
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private decimal _jobQty;
        public decimal JobQty { get { return _jobQty; } set { _jobQty = value; OnPropertyChanged(nameof(JobQty)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private decimal _quotedQty;
        public decimal QuotedQty { get { return _quotedQty; } set { _quotedQty = value; OnPropertyChanged(nameof(QuotedQty)); } }
        private decimal _priceEaInc;
        public decimal PriceEaInc { get { return _priceEaInc; } set { _priceEaInc = value; OnPropertyChanged(nameof(PriceEaInc)); } }
        private decimal _autoBuildMALocDef;
        public decimal AutoBuildMALocDef { get { return _autoBuildMALocDef; } set { _autoBuildMALocDef = value; OnPropertyChanged(nameof(AutoBuildMALocDef)); } }
        private decimal _autoBuildMALocation;
        public decimal AutoBuildMALocation { get { return _autoBuildMALocation; } set { _autoBuildMALocation = value; OnPropertyChanged(nameof(AutoBuildMALocation)); } }
        private decimal _autoBuildMAMain;
        public decimal AutoBuildMAMain { get { return _autoBuildMAMain; } set { _autoBuildMAMain = value; OnPropertyChanged(nameof(AutoBuildMAMain)); } }
        private decimal _sellFromStock;
        public decimal SellFromStock { get { return _sellFromStock; } set { _sellFromStock = value; OnPropertyChanged(nameof(SellFromStock)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private decimal _eaIncTaxF;
        public decimal EaIncTaxF { get { return _eaIncTaxF; } set { _eaIncTaxF = value; OnPropertyChanged(nameof(EaIncTaxF)); } }
        private decimal _lineTaxAmt;
        public decimal LineTaxAmt { get { return _lineTaxAmt; } set { _lineTaxAmt = value; OnPropertyChanged(nameof(LineTaxAmt)); } }
        private string _salesName;
        public string SalesName { get { return _salesName; } set { _salesName = value; OnPropertyChanged(nameof(SalesName)); } }
        private string _partDesc;
        public string PartDesc { get { return _partDesc; } set { _partDesc = value; OnPropertyChanged(nameof(PartDesc)); } }
        private decimal _lineTaxAmtF;
        public decimal LineTaxAmtF { get { return _lineTaxAmtF; } set { _lineTaxAmtF = value; OnPropertyChanged(nameof(LineTaxAmtF)); } }
        private string _taxObj;
        public string TaxObj { get { return _taxObj; } set { _taxObj = value; OnPropertyChanged(nameof(TaxObj)); } }
        private int _billingMethod;
        public int BillingMethod { get { return _billingMethod; } set { _billingMethod = value; OnPropertyChanged(nameof(BillingMethod)); } }
        private int _transactionFieldID;
        public int TransactionFieldID { get { return _transactionFieldID; } set { _transactionFieldID = value; OnPropertyChanged(nameof(TransactionFieldID)); } }
        private decimal _lineTotInc;
        public decimal LineTotInc { get { return _lineTotInc; } set { _lineTotInc = value; OnPropertyChanged(nameof(LineTotInc)); } }
        private int _itemType;
        public int ItemType { get { return _itemType; } set { _itemType = value; OnPropertyChanged(nameof(ItemType)); } }
        private decimal _lineDiscPerc;
        public decimal LineDiscPerc { get { return _lineDiscPerc; } set { _lineDiscPerc = value; OnPropertyChanged(nameof(LineDiscPerc)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private bool _isDelCost;
        public bool IsDelCost { get { return _isDelCost; } set { _isDelCost = value; OnPropertyChanged(nameof(IsDelCost)); } }
        private bool _isInvSerialType;
        public bool IsInvSerialType { get { return _isInvSerialType; } set { _isInvSerialType = value; OnPropertyChanged(nameof(IsInvSerialType)); } }
        private decimal _lineDiscAmt;
        public decimal LineDiscAmt { get { return _lineDiscAmt; } set { _lineDiscAmt = value; OnPropertyChanged(nameof(LineDiscAmt)); } }
        private decimal _standardCost;
        public decimal StandardCost { get { return _standardCost; } set { _standardCost = value; OnPropertyChanged(nameof(StandardCost)); } }
        private string _unit;
        public string Unit { get { return _unit; } set { _unit = value; OnPropertyChanged(nameof(Unit)); } }
        private decimal _lineDiscAmtF;
        public decimal LineDiscAmtF { get { return _lineDiscAmtF; } set { _lineDiscAmtF = value; OnPropertyChanged(nameof(LineDiscAmtF)); } }
        private string _binId;
        public string BinId { get { return _binId; } set { _binId = value; OnPropertyChanged(nameof(BinId)); } }
        private string _binCode;
        public string BinCode { get { return _binCode; } set { _binCode = value; OnPropertyChanged(nameof(BinCode)); } }
        private decimal _totIncTaxF;
        public decimal TotIncTaxF { get { return _totIncTaxF; } set { _totIncTaxF = value; OnPropertyChanged(nameof(TotIncTaxF)); } }
        private bool _isDiscountTax;
        public bool IsDiscountTax { get { return _isDiscountTax; } set { _isDiscountTax = value; OnPropertyChanged(nameof(IsDiscountTax)); } }
        private decimal _stockQtyRemain;
        public decimal StockQtyRemain { get { return _stockQtyRemain; } set { _stockQtyRemain = value; OnPropertyChanged(nameof(StockQtyRemain)); } }
        private string _partExtendedDesc;
        public string PartExtendedDesc { get { return _partExtendedDesc; } set { _partExtendedDesc = value; OnPropertyChanged(nameof(PartExtendedDesc)); } }
        private decimal _buyoutCost;
        public decimal BuyoutCost { get { return _buyoutCost; } set { _buyoutCost = value; OnPropertyChanged(nameof(BuyoutCost)); } }
        private decimal _itemWeight;
        public decimal ItemWeight { get { return _itemWeight; } set { _itemWeight = value; OnPropertyChanged(nameof(ItemWeight)); } }
        private decimal _volumetricWeight;
        public decimal VolumetricWeight { get { return _volumetricWeight; } set { _volumetricWeight = value; OnPropertyChanged(nameof(VolumetricWeight)); } }
        private decimal _autoBuildSC;
        public decimal AutoBuildSC { get { return _autoBuildSC; } set { _autoBuildSC = value; OnPropertyChanged(nameof(AutoBuildSC)); } }
        private bool _isAutoBuildSameLoc;
        public bool IsAutoBuildSameLoc { get { return _isAutoBuildSameLoc; } set { _isAutoBuildSameLoc = value; OnPropertyChanged(nameof(IsAutoBuildSameLoc)); } }
        private decimal _priceEaExc;
        public decimal PriceEaExc { get { return _priceEaExc; } set { _priceEaExc = value; OnPropertyChanged(nameof(PriceEaExc)); } }
        private decimal _qtyRemaining;
        public decimal QtyRemaining { get { return _qtyRemaining; } set { _qtyRemaining = value; OnPropertyChanged(nameof(QtyRemaining)); } }
        private decimal _lineTotExc;
        public decimal LineTotExc { get { return _lineTotExc; } set { _lineTotExc = value; OnPropertyChanged(nameof(LineTotExc)); } }
        private decimal _priceEaExcF;
        public decimal PriceEaExcF { get { return _priceEaExcF; } set { _priceEaExcF = value; OnPropertyChanged(nameof(PriceEaExcF)); } }
        private decimal _lineTotExcF;
        public decimal LineTotExcF { get { return _lineTotExcF; } set { _lineTotExcF = value; OnPropertyChanged(nameof(LineTotExcF)); } }
        private string _unitOfMeasure;
        public string UnitOfMeasure { get { return _unitOfMeasure; } set { _unitOfMeasure = value; OnPropertyChanged(nameof(UnitOfMeasure)); } }
        private decimal _gPCalc;
        public decimal GPCalc { get { return _gPCalc; } set { _gPCalc = value; OnPropertyChanged(nameof(GPCalc)); } }
        private string _processDocID;
        public string ProcessDocID { get { return _processDocID; } set { _processDocID = value; OnPropertyChanged(nameof(ProcessDocID)); } }
        private decimal _lastPPUnit;
        public decimal LastPPUnit { get { return _lastPPUnit; } set { _lastPPUnit = value; OnPropertyChanged(nameof(LastPPUnit)); } }
        private int _processDocDTID;
        public int ProcessDocDTID { get { return _processDocDTID; } set { _processDocDTID = value; OnPropertyChanged(nameof(ProcessDocDTID)); } }
        private bool _isAutoBuild;
        public bool IsAutoBuild { get { return _isAutoBuild; } set { _isAutoBuild = value; OnPropertyChanged(nameof(IsAutoBuild)); } }
        private decimal _stockQty;
        public decimal StockQty { get { return _stockQty; } set { _stockQty = value; OnPropertyChanged(nameof(StockQty)); } }
        private string _projNumber;
        public string ProjNumber { get { return _projNumber; } set { _projNumber = value; OnPropertyChanged(nameof(ProjNumber)); } }
        private decimal _usedQty;
        public decimal UsedQty { get { return _usedQty; } set { _usedQty = value; OnPropertyChanged(nameof(UsedQty)); } }
        private decimal _qtyFromReqvisition;
        public decimal QtyFromReqvisition { get { return _qtyFromReqvisition; } set { _qtyFromReqvisition = value; OnPropertyChanged(nameof(QtyFromReqvisition)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private string _stockUnit;
        public string StockUnit { get { return _stockUnit; } set { _stockUnit = value; OnPropertyChanged(nameof(StockUnit)); } }
        private List<SerialNumberEntity> _userData;
        public List<SerialNumberEntity> UserData { get { return _userData; } set { _userData = value; OnPropertyChanged(nameof(UserData)); } }
        private string _userDataFromRequisition;
        public string UserDataFromRequisition { get { return _userDataFromRequisition; } set { _userDataFromRequisition = value; OnPropertyChanged(nameof(UserDataFromRequisition)); } }
        private DateTime _createdDate;
        public DateTime CreatedDate { get { return _createdDate; } set { _createdDate = value; OnPropertyChanged(nameof(CreatedDate)); } }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get { return _updatedDate; } set { _updatedDate = value; OnPropertyChanged(nameof(UpdatedDate)); } }
        private string _createdBy;
        public string CreatedBy { get { return _createdBy; } set { _createdBy = value; OnPropertyChanged(nameof(CreatedBy)); } }
        private string _updatedBy;
        public string UpdatedBy { get { return _updatedBy; } set { _updatedBy = value; OnPropertyChanged(nameof(UpdatedBy)); } }
        private string _binLocation;
        public string BinLocation { get { return _binLocation; } set { _binLocation = value; OnPropertyChanged(nameof(BinLocation)); } }
        private string _oldLocation;
        public string OldLocation { get { return _oldLocation; } set { _oldLocation = value; OnPropertyChanged(nameof(OldLocation)); } }
        private decimal _oldQty;
        public decimal OldQty { get { return _oldQty; } set { _oldQty = value; OnPropertyChanged(nameof(OldQty)); } }
        private int _rowId;
        public int RowId { get { return _rowId; } set { _rowId = value; OnPropertyChanged(nameof(RowId)); } }
        private decimal _invoicedQty;
        public decimal InvoicedQty { get { return _invoicedQty; } set { _invoicedQty = value; OnPropertyChanged(nameof(InvoicedQty)); } }
        private string _docLineNumber;
        public string DocLineNumber { get { return _docLineNumber; } set { _docLineNumber = value; OnPropertyChanged(nameof(DocLineNumber)); } }
        private bool _isDeletedRow;
        public bool IsDeletedRow { get { return _isDeletedRow; } set { _isDeletedRow = value; OnPropertyChanged(nameof(IsDeletedRow)); } }
        private int _entID;
        public int EntID { get { return _entID; } set { _entID = value; OnPropertyChanged(nameof(EntID)); } }
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private int _revisionNumber;
        public int RevisionNumber { get { return _revisionNumber; } set { _revisionNumber = value; OnPropertyChanged(nameof(RevisionNumber)); } }
        private List<DateTime> _revisionDate;
        public List<DateTime> RevisionDate { get { return _revisionDate; } set { _revisionDate = value; OnPropertyChanged(nameof(RevisionDate)); } }
    }

    public partial class ProcessDocEntity : BaseEntity
    {
        private string _processDocID;
        public string ProcessDocID { get { return _processDocID; } set { _processDocID = value; OnPropertyChanged(nameof(ProcessDocID)); } }
        private int? _dept;
        public int? Dept { get { return _dept; } set { _dept = value; OnPropertyChanged(nameof(Dept)); } }
        private string _salesName;
        public string SalesName { get { return _salesName; } set { _salesName = value; OnPropertyChanged(nameof(SalesName)); } }
        private DateTime _requiredDate;
        public DateTime RequiredDate { get { return _requiredDate; } set { _requiredDate = value; OnPropertyChanged(nameof(RequiredDate)); } }
        private string _delMethodCode;
        public string DelMethodCode { get { return _delMethodCode; } set { _delMethodCode = value; OnPropertyChanged(nameof(DelMethodCode)); } }
        private string _statusTypeCode;
        public string StatusTypeCode { get { return _statusTypeCode; } set { _statusTypeCode = value; OnPropertyChanged(nameof(StatusTypeCode)); } }
        private string _ownerCode;
        public string OwnerCode { get { return _ownerCode; } set { _ownerCode = value; OnPropertyChanged(nameof(OwnerCode)); } }
        private string _customerCode;
        public string CustomerCode { get { return _customerCode; } set { _customerCode = value; OnPropertyChanged(nameof(CustomerCode)); } }
        private string _technician;
        public string Technician { get { return _technician; } set { _technician = value; OnPropertyChanged(nameof(Technician)); } }
        private DateTime _documentDate;
        public DateTime DocumentDate { get { return _documentDate; } set { _documentDate = value; OnPropertyChanged(nameof(DocumentDate)); } }
        private decimal _discPerc;
        public decimal DiscPerc { get { return _discPerc; } set { _discPerc = value; OnPropertyChanged(nameof(DiscPerc)); } }
        private string _referenceNumber;
        public string ReferenceNumber { get { return _referenceNumber; } set { _referenceNumber = value; OnPropertyChanged(nameof(ReferenceNumber)); } }
        private string _notes;
        public string Notes { get { return _notes; } set { _notes = value; OnPropertyChanged(nameof(Notes)); } }
        private string _serviceableItemCode;
        public string ServiceableItemCode { get { return _serviceableItemCode; } set { _serviceableItemCode = value; OnPropertyChanged(nameof(ServiceableItemCode)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private string _addInfo;
        public string AddInfo { get { return _addInfo; } set { _addInfo = value; OnPropertyChanged(nameof(AddInfo)); } }
        private decimal _subTotal;
        public decimal SubTotal { get { return _subTotal; } set { _subTotal = value; OnPropertyChanged(nameof(SubTotal)); } }
        private decimal _discAmt;
        public decimal DiscAmt { get { return _discAmt; } set { _discAmt = value; OnPropertyChanged(nameof(DiscAmt)); } }
        private decimal _vAT;
        public decimal VAT { get { return _vAT; } set { _vAT = value; OnPropertyChanged(nameof(VAT)); } }
        private decimal _deliveryCost;
        public decimal DeliveryCost { get { return _deliveryCost; } set { _deliveryCost = value; OnPropertyChanged(nameof(DeliveryCost)); } }
        private decimal _subTotalF;
        public decimal SubTotalF { get { return _subTotalF; } set { _subTotalF = value; OnPropertyChanged(nameof(SubTotalF)); } }
        private decimal _discAmtF;
        public decimal DiscAmtF { get { return _discAmtF; } set { _discAmtF = value; OnPropertyChanged(nameof(DiscAmtF)); } }
        private decimal _vATF;
        public decimal VATF { get { return _vATF; } set { _vATF = value; OnPropertyChanged(nameof(VATF)); } }
        private decimal _totalF;
        public decimal TotalF { get { return _totalF; } set { _totalF = value; OnPropertyChanged(nameof(TotalF)); } }
        private decimal _exchange;
        public decimal Exchange { get { return _exchange; } set { _exchange = value; OnPropertyChanged(nameof(Exchange)); } }
        private decimal _deliveryCostF;
        public decimal DeliveryCostF { get { return _deliveryCostF; } set { _deliveryCostF = value; OnPropertyChanged(nameof(DeliveryCostF)); } }
        private bool _isInternalAsset;
        public bool IsInternalAsset { get { return _isInternalAsset; } set { _isInternalAsset = value; OnPropertyChanged(nameof(IsInternalAsset)); } }
        private string _ownerDetails;
        public string OwnerDetails { get { return _ownerDetails; } set { _ownerDetails = value; OnPropertyChanged(nameof(OwnerDetails)); } }
        private string _customerDetails;
        public string CustomerDetails { get { return _customerDetails; } set { _customerDetails = value; OnPropertyChanged(nameof(CustomerDetails)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private decimal _totalWeight;
        public decimal TotalWeight { get { return _totalWeight; } set { _totalWeight = value; OnPropertyChanged(nameof(TotalWeight)); } }
        private decimal _totalVolWeight;
        public decimal TotalVolWeight { get { return _totalVolWeight; } set { _totalVolWeight = value; OnPropertyChanged(nameof(TotalVolWeight)); } }
        private string _serviceableItemName;
        public string ServiceableItemName { get { return _serviceableItemName; } set { _serviceableItemName = value; OnPropertyChanged(nameof(ServiceableItemName)); } }
        private string _term;
        public string Term { get { return _term; } set { _term = value; OnPropertyChanged(nameof(Term)); } }
        private long _jobTemplateID;
        public long JobTemplateID { get { return _jobTemplateID; } set { _jobTemplateID = value; OnPropertyChanged(nameof(JobTemplateID)); } }
        private string _quoteDocID;
        public string QuoteDocID { get { return _quoteDocID; } set { _quoteDocID = value; OnPropertyChanged(nameof(QuoteDocID)); } }
        private bool _cleared;
        public bool Cleared { get { return _cleared; } set { _cleared = value; OnPropertyChanged(nameof(Cleared)); } }
        private string _assetNumber;
        public string AssetNumber { get { return _assetNumber; } set { _assetNumber = value; OnPropertyChanged(nameof(AssetNumber)); } }
        private string _assetServiceCostAccount;
        public string AssetServiceCostAccount { get { return _assetServiceCostAccount; } set { _assetServiceCostAccount = value; OnPropertyChanged(nameof(AssetServiceCostAccount)); } }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get { return _systemDate; } set { _systemDate = value; OnPropertyChanged(nameof(SystemDate)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private decimal _inventoryTotal;
        public decimal InventoryTotal { get { return _inventoryTotal; } set { _inventoryTotal = value; OnPropertyChanged(nameof(InventoryTotal)); } }
        private decimal _labourTotal;
        public decimal LabourTotal { get { return _labourTotal; } set { _labourTotal = value; OnPropertyChanged(nameof(LabourTotal)); } }
        private decimal _buyOutsTotal;
        public decimal BuyOutsTotal { get { return _buyOutsTotal; } set { _buyOutsTotal = value; OnPropertyChanged(nameof(BuyOutsTotal)); } }
        private decimal _recoveryTotal;
        public decimal RecoveryTotal { get { return _recoveryTotal; } set { _recoveryTotal = value; OnPropertyChanged(nameof(RecoveryTotal)); } }
        private string _vATNo;
        public string VATNo { get { return _vATNo; } set { _vATNo = value; OnPropertyChanged(nameof(VATNo)); } }
        private string _shipTo;
        public string ShipTo { get { return _shipTo; } set { _shipTo = value; OnPropertyChanged(nameof(ShipTo)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private int _docType;
        public int DocType { get { return _docType; } set { _docType = value; OnPropertyChanged(nameof(DocType)); } }
        private decimal _inventoryTotalF;
        public decimal InventoryTotalF { get { return _inventoryTotalF; } set { _inventoryTotalF = value; OnPropertyChanged(nameof(InventoryTotalF)); } }
        private decimal _labourTotalF;
        public decimal LabourTotalF { get { return _labourTotalF; } set { _labourTotalF = value; OnPropertyChanged(nameof(LabourTotalF)); } }
        private decimal _buyOutsTotalF;
        public decimal BuyOutsTotalF { get { return _buyOutsTotalF; } set { _buyOutsTotalF = value; OnPropertyChanged(nameof(BuyOutsTotalF)); } }
        private decimal _recoveryTotalF;
        public decimal RecoveryTotalF { get { return _recoveryTotalF; } set { _recoveryTotalF = value; OnPropertyChanged(nameof(RecoveryTotalF)); } }
        private bool _printed;
        public bool Printed { get { return _printed; } set { _printed = value; OnPropertyChanged(nameof(Printed)); } }
        private bool _emailed;
        public bool Emailed { get { return _emailed; } set { _emailed = value; OnPropertyChanged(nameof(Emailed)); } }
        private int _revisionNumber;
        public int RevisionNumber { get { return _revisionNumber; } set { _revisionNumber = value; OnPropertyChanged(nameof(RevisionNumber)); } }
        private string _subFormated;
        public string SubFormated { get { return _subFormated; } set { _subFormated = value; OnPropertyChanged(nameof(SubFormated)); } }
        private string _vATFormatted;
        public string VATFormatted { get { return _vATFormatted; } set { _vATFormatted = value; OnPropertyChanged(nameof(VATFormatted)); } }
        private string _totFormatted;
        public string TotFormatted { get { return _totFormatted; } set { _totFormatted = value; OnPropertyChanged(nameof(TotFormatted)); } }
        private string _discFormatted;
        public string DiscFormatted { get { return _discFormatted; } set { _discFormatted = value; OnPropertyChanged(nameof(DiscFormatted)); } }
        private DateTime _createdDate;
        public DateTime CreatedDate { get { return _createdDate; } set { _createdDate = value; OnPropertyChanged(nameof(CreatedDate)); } }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get { return _updatedDate; } set { _updatedDate = value; OnPropertyChanged(nameof(UpdatedDate)); } }
        private string _createdBy;
        public string CreatedBy { get { return _createdBy; } set { _createdBy = value; OnPropertyChanged(nameof(CreatedBy)); } }
        private string _updatedBy;
        public string UpdatedBy { get { return _updatedBy; } set { _updatedBy = value; OnPropertyChanged(nameof(UpdatedBy)); } }
        private DateTime _startTime;
        public DateTime StartTime { get { return _startTime; } set { _startTime = value; OnPropertyChanged(nameof(StartTime)); } }
        private DateTime _endTime;
        public DateTime EndTime { get { return _endTime; } set { _endTime = value; OnPropertyChanged(nameof(EndTime)); } }
        private string _subject;
        public string Subject { get { return _subject; } set { _subject = value; OnPropertyChanged(nameof(Subject)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private string _templateCode;
        public string TemplateCode { get { return _templateCode; } set { _templateCode = value; OnPropertyChanged(nameof(TemplateCode)); } }
        private int _jobStatus;
        public int JobStatus { get { return _jobStatus; } set { _jobStatus = value; OnPropertyChanged(nameof(JobStatus)); } }
        private string _lPO;
        public string LPO { get { return _lPO; } set { _lPO = value; OnPropertyChanged(nameof(LPO)); } }
        private string _jobTemplateCode;
        public string JobTemplateCode { get { return _jobTemplateCode; } set { _jobTemplateCode = value; OnPropertyChanged(nameof(JobTemplateCode)); } }
        private string _paidByStr;
        public string PaidByStr { get { return _paidByStr; } set { _paidByStr = value; OnPropertyChanged(nameof(PaidByStr)); } }
    }

    public partial class ProcessDocREVEntity : BaseEntity
    {
        private string _customerDetails;
        public string CustomerDetails { get { return _customerDetails; } set { _customerDetails = value; OnPropertyChanged(nameof(CustomerDetails)); } }
        private string _customerCode;
        public string CustomerCode { get { return _customerCode; } set { _customerCode = value; OnPropertyChanged(nameof(CustomerCode)); } }
        private int _entID;
        public int EntID { get { return _entID; } set { _entID = value; OnPropertyChanged(nameof(EntID)); } }
        private string _processDocID;
        public string ProcessDocID { get { return _processDocID; } set { _processDocID = value; OnPropertyChanged(nameof(ProcessDocID)); } }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get { return _systemDate; } set { _systemDate = value; OnPropertyChanged(nameof(SystemDate)); } }
        private DateTime _documentDate;
        public DateTime DocumentDate { get { return _documentDate; } set { _documentDate = value; OnPropertyChanged(nameof(DocumentDate)); } }
        private string _createdBy;
        public string CreatedBy { get { return _createdBy; } set { _createdBy = value; OnPropertyChanged(nameof(CreatedBy)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private int _revisionNumber;
        public int RevisionNumber { get { return _revisionNumber; } set { _revisionNumber = value; OnPropertyChanged(nameof(RevisionNumber)); } }
        private int _module;
        public int Module { get { return _module; } set { _module = value; OnPropertyChanged(nameof(Module)); } }
    }

    public partial class ProjectAllocationEntity : BaseEntity
    {
        private string _projNumber;
        public string ProjNumber { get { return _projNumber; } set { _projNumber = value; OnPropertyChanged(nameof(ProjNumber)); } }
        private string _stage;
        public string Stage { get { return _stage; } set { _stage = value; OnPropertyChanged(nameof(Stage)); } }
        private string _department;
        public string Department { get { return _department; } set { _department = value; OnPropertyChanged(nameof(Department)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
    }

    public partial class ProjectsPickerEntity : BaseEntity
    {
        private string _projectNumber;
        public string ProjectNumber { get { return _projectNumber; } set { _projectNumber = value; OnPropertyChanged(nameof(ProjectNumber)); } }
        private string _statusName;
        public string StatusName { get { return _statusName; } set { _statusName = value; OnPropertyChanged(nameof(StatusName)); } }
        private string _projectName;
        public string ProjectName { get { return _projectName; } set { _projectName = value; OnPropertyChanged(nameof(ProjectName)); } }
        private string _customerDetail;
        public string CustomerDetail { get { return _customerDetail; } set { _customerDetail = value; OnPropertyChanged(nameof(CustomerDetail)); } }
        private string _customerName;
        public string CustomerName { get { return _customerName; } set { _customerName = value; OnPropertyChanged(nameof(CustomerName)); } }
        private string _customerDescription;
        public string CustomerDescription { get { return _customerDescription; } set { _customerDescription = value; OnPropertyChanged(nameof(CustomerDescription)); } }
        private string _status;
        public string Status { get { return _status; } set { _status = value; OnPropertyChanged(nameof(Status)); } }
    }

    public partial class ProvinceEntity : BaseEntity
    {
        private string _province;
        public string Province { get { return _province; } set { _province = value; OnPropertyChanged(nameof(Province)); } }
        private string _provinceOld;
        public string ProvinceOld { get { return _provinceOld; } set { _provinceOld = value; OnPropertyChanged(nameof(ProvinceOld)); } }
        private int _provinceId;
        public int ProvinceId { get { return _provinceId; } set { _provinceId = value; OnPropertyChanged(nameof(ProvinceId)); } }
    }

    public partial class PurchaseDocPickerCustomEntity : BaseEntity
    {
        private string _vendorName;
        public string VendorName { get { return _vendorName; } set { _vendorName = value; OnPropertyChanged(nameof(VendorName)); } }
        private string _invPDocID;
        public string InvPDocID { get { return _invPDocID; } set { _invPDocID = value; OnPropertyChanged(nameof(InvPDocID)); } }
        private string _ordPGDocID;
        public string OrdPGDocID { get { return _ordPGDocID; } set { _ordPGDocID = value; OnPropertyChanged(nameof(OrdPGDocID)); } }
        private string _ordPDocID;
        public string OrdPDocID { get { return _ordPDocID; } set { _ordPDocID = value; OnPropertyChanged(nameof(OrdPDocID)); } }
        private string _customerName;
        public string CustomerName { get { return _customerName; } set { _customerName = value; OnPropertyChanged(nameof(CustomerName)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private string _vendorDescription;
        public string VendorDescription { get { return _vendorDescription; } set { _vendorDescription = value; OnPropertyChanged(nameof(VendorDescription)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private string _ordDocID;
        public string OrdDocID { get { return _ordDocID; } set { _ordDocID = value; OnPropertyChanged(nameof(OrdDocID)); } }
        private string _invDocID;
        public string InvDocID { get { return _invDocID; } set { _invDocID = value; OnPropertyChanged(nameof(InvDocID)); } }
        private string _soldTo;
        public string SoldTo { get { return _soldTo; } set { _soldTo = value; OnPropertyChanged(nameof(SoldTo)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private decimal _totalF;
        public decimal TotalF { get { return _totalF; } set { _totalF = value; OnPropertyChanged(nameof(TotalF)); } }
        private bool _isBookmark;
        public bool IsBookmark { get { return _isBookmark; } set { _isBookmark = value; OnPropertyChanged(nameof(IsBookmark)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private string _vendInvNo;
        public string VendInvNo { get { return _vendInvNo; } set { _vendInvNo = value; OnPropertyChanged(nameof(VendInvNo)); } }
    }

    public partial class PurchasesCopySOSearchGetEntity : BaseEntity
    {
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private bool _isSelected;
        public bool IsSelected { get { return _isSelected; } set { _isSelected = value; OnPropertyChanged(nameof(IsSelected)); } }
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private decimal _priceEaInc;
        public decimal PriceEaInc { get { return _priceEaInc; } set { _priceEaInc = value; OnPropertyChanged(nameof(PriceEaInc)); } }
        private string _shipTo;
        public string ShipTo { get { return _shipTo; } set { _shipTo = value; OnPropertyChanged(nameof(ShipTo)); } }
        private string _partDesc;
        public string PartDesc { get { return _partDesc; } set { _partDesc = value; OnPropertyChanged(nameof(PartDesc)); } }
        private decimal _lineDiscPerc;
        public decimal LineDiscPerc { get { return _lineDiscPerc; } set { _lineDiscPerc = value; OnPropertyChanged(nameof(LineDiscPerc)); } }
        private List<SerialNumberEntity> _userData;
        public List<SerialNumberEntity> UserData { get { return _userData; } set { _userData = value; OnPropertyChanged(nameof(UserData)); } }
        private int _invOrdDocID;
        public int InvOrdDocID { get { return _invOrdDocID; } set { _invOrdDocID = value; OnPropertyChanged(nameof(InvOrdDocID)); } }
        private decimal _priceEaExc;
        public decimal PriceEaExc { get { return _priceEaExc; } set { _priceEaExc = value; OnPropertyChanged(nameof(PriceEaExc)); } }
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private string _extendedDescription;
        public string ExtendedDescription { get { return _extendedDescription; } set { _extendedDescription = value; OnPropertyChanged(nameof(ExtendedDescription)); } }
        private decimal _lineTaxAmt;
        public decimal LineTaxAmt { get { return _lineTaxAmt; } set { _lineTaxAmt = value; OnPropertyChanged(nameof(LineTaxAmt)); } }
        private decimal _lineTotInc;
        public decimal LineTotInc { get { return _lineTotInc; } set { _lineTotInc = value; OnPropertyChanged(nameof(LineTotInc)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
    }

    public partial class PurchasesCopySOSearchSetEntity : BaseEntity
    {
        private int _bookmarkType1;
        public int BookmarkType1 { get { return _bookmarkType1; } set { _bookmarkType1 = value; OnPropertyChanged(nameof(BookmarkType1)); } }
        private int _bookmarkType2;
        public int BookmarkType2 { get { return _bookmarkType2; } set { _bookmarkType2 = value; OnPropertyChanged(nameof(BookmarkType2)); } }
        private int _bookmarkType3;
        public int BookmarkType3 { get { return _bookmarkType3; } set { _bookmarkType3 = value; OnPropertyChanged(nameof(BookmarkType3)); } }
        private string _name;
        public string Name { get { return _name; } set { _name = value; OnPropertyChanged(nameof(Name)); } }
        private int _bookmarkIndex;
        public int BookmarkIndex { get { return _bookmarkIndex; } set { _bookmarkIndex = value; OnPropertyChanged(nameof(BookmarkIndex)); } }
        private bool _isBookmark;
        public bool IsBookmark { get { return _isBookmark; } set { _isBookmark = value; OnPropertyChanged(nameof(IsBookmark)); } }
        private string _search;
        public string Search { get { return _search; } set { _search = value; OnPropertyChanged(nameof(Search)); } }
        private int _viewType;
        public int ViewType { get { return _viewType; } set { _viewType = value; OnPropertyChanged(nameof(ViewType)); } }
        private DateTime? _startDate;
        public DateTime? StartDate { get { return _startDate; } set { _startDate = value; OnPropertyChanged(nameof(StartDate)); } }
        private DateTime _endDate;
        public DateTime EndDate { get { return _endDate; } set { _endDate = value; OnPropertyChanged(nameof(EndDate)); } }
        private int _bookmarkType4;
        public int BookmarkType4 { get { return _bookmarkType4; } set { _bookmarkType4 = value; OnPropertyChanged(nameof(BookmarkType4)); } }
        private int _bookmarkType5;
        public int BookmarkType5 { get { return _bookmarkType5; } set { _bookmarkType5 = value; OnPropertyChanged(nameof(BookmarkType5)); } }
        private int _bookmarkType6;
        public int BookmarkType6 { get { return _bookmarkType6; } set { _bookmarkType6 = value; OnPropertyChanged(nameof(BookmarkType6)); } }
        private bool _isARFHQCreatePurchaseOrder;
        public bool IsARFHQCreatePurchaseOrder { get { return _isARFHQCreatePurchaseOrder; } set { _isARFHQCreatePurchaseOrder = value; OnPropertyChanged(nameof(IsARFHQCreatePurchaseOrder)); } }
        private bool _isWorkOrder;
        public bool IsWorkOrder { get { return _isWorkOrder; } set { _isWorkOrder = value; OnPropertyChanged(nameof(IsWorkOrder)); } }
        private bool _isInventoryOnly;
        public bool IsInventoryOnly { get { return _isInventoryOnly; } set { _isInventoryOnly = value; OnPropertyChanged(nameof(IsInventoryOnly)); } }
        private int _filterIndex;
        public int FilterIndex { get { return _filterIndex; } set { _filterIndex = value; OnPropertyChanged(nameof(FilterIndex)); } }
        private string _invDocID;
        public string InvDocID { get { return _invDocID; } set { _invDocID = value; OnPropertyChanged(nameof(InvDocID)); } }
    }

    public partial class ReceiptPickerCustomEntity : BaseEntity
    {
        private string _pickedCustomer;
        public string PickedCustomer { get { return _pickedCustomer; } set { _pickedCustomer = value; OnPropertyChanged(nameof(PickedCustomer)); } }
        private string _gLNumber;
        public string GLNumber { get { return _gLNumber; } set { _gLNumber = value; OnPropertyChanged(nameof(GLNumber)); } }
        private DateTime _pickerStartDate;
        public DateTime PickerStartDate { get { return _pickerStartDate; } set { _pickerStartDate = value; OnPropertyChanged(nameof(PickerStartDate)); } }
        private DateTime _pickerEndDate;
        public DateTime PickerEndDate { get { return _pickerEndDate; } set { _pickerEndDate = value; OnPropertyChanged(nameof(PickerEndDate)); } }
    }

    public partial class ReceiptStatusEntity : BaseEntity
    {
        private string _invoiceNum;
        public string InvoiceNum { get { return _invoiceNum; } set { _invoiceNum = value; OnPropertyChanged(nameof(InvoiceNum)); } }
        private string _request;
        public string Request { get { return _request; } set { _request = value; OnPropertyChanged(nameof(Request)); } }
        private string _response;
        public string Response { get { return _response; } set { _response = value; OnPropertyChanged(nameof(Response)); } }
        private string _qRcode;
        public string QRcode { get { return _qRcode; } set { _qRcode = value; OnPropertyChanged(nameof(QRcode)); } }
        private string _resultCd;
        public string resultCd { get { return _resultCd; } set { _resultCd = value; OnPropertyChanged(nameof(resultCd)); } }
    }

    public partial class ReceiptsCustomerEntity : BaseEntity
    {
        private decimal _dueAmountIncl;
        public decimal DueAmountIncl { get { return _dueAmountIncl; } set { _dueAmountIncl = value; OnPropertyChanged(nameof(DueAmountIncl)); } }
        private decimal _receiptAmount;
        public decimal ReceiptAmount { get { return _receiptAmount; } set { _receiptAmount = value; OnPropertyChanged(nameof(ReceiptAmount)); } }
        private decimal _discTaken;
        public decimal DiscTaken { get { return _discTaken; } set { _discTaken = value; OnPropertyChanged(nameof(DiscTaken)); } }
        private int _transType;
        public int TransType { get { return _transType; } set { _transType = value; OnPropertyChanged(nameof(TransType)); } }
        private decimal _dueAmountExcl;
        public decimal DueAmountExcl { get { return _dueAmountExcl; } set { _dueAmountExcl = value; OnPropertyChanged(nameof(DueAmountExcl)); } }
        private decimal _actHomeAmt;
        public decimal ActHomeAmt { get { return _actHomeAmt; } set { _actHomeAmt = value; OnPropertyChanged(nameof(ActHomeAmt)); } }
        private decimal _dueAmtHome;
        public decimal DueAmtHome { get { return _dueAmtHome; } set { _dueAmtHome = value; OnPropertyChanged(nameof(DueAmtHome)); } }
        private string _documentNumber;
        public string DocumentNumber { get { return _documentNumber; } set { _documentNumber = value; OnPropertyChanged(nameof(DocumentNumber)); } }
        private decimal _variance;
        public decimal Variance { get { return _variance; } set { _variance = value; OnPropertyChanged(nameof(Variance)); } }
        private decimal _actPrepayAmt;
        public decimal ActPrepayAmt { get { return _actPrepayAmt; } set { _actPrepayAmt = value; OnPropertyChanged(nameof(ActPrepayAmt)); } }
        private decimal _invAmount;
        public decimal InvAmount { get { return _invAmount; } set { _invAmount = value; OnPropertyChanged(nameof(InvAmount)); } }
        private decimal _discAvailable;
        public decimal DiscAvailable { get { return _discAvailable; } set { _discAvailable = value; OnPropertyChanged(nameof(DiscAvailable)); } }
        private decimal _invAmountF;
        public decimal InvAmountF { get { return _invAmountF; } set { _invAmountF = value; OnPropertyChanged(nameof(InvAmountF)); } }
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private decimal _wHTax;
        public decimal WHTax { get { return _wHTax; } set { _wHTax = value; OnPropertyChanged(nameof(WHTax)); } }
        private decimal _receiptsAmt;
        public decimal ReceiptsAmt { get { return _receiptsAmt; } set { _receiptsAmt = value; OnPropertyChanged(nameof(ReceiptsAmt)); } }
        private int _lngID;
        public int LngID { get { return _lngID; } set { _lngID = value; OnPropertyChanged(nameof(LngID)); } }
        private decimal _origAmountIncl;
        public decimal OrigAmountIncl { get { return _origAmountIncl; } set { _origAmountIncl = value; OnPropertyChanged(nameof(OrigAmountIncl)); } }
        private string _orderNumber;
        public string OrderNumber { get { return _orderNumber; } set { _orderNumber = value; OnPropertyChanged(nameof(OrderNumber)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private decimal _origAmountExcl;
        public decimal OrigAmountExcl { get { return _origAmountExcl; } set { _origAmountExcl = value; OnPropertyChanged(nameof(OrigAmountExcl)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private decimal _amountF;
        public decimal AmountF { get { return _amountF; } set { _amountF = value; OnPropertyChanged(nameof(AmountF)); } }
        private decimal _origHome;
        public decimal OrigHome { get { return _origHome; } set { _origHome = value; OnPropertyChanged(nameof(OrigHome)); } }
        private decimal _discAvailF;
        public decimal DiscAvailF { get { return _discAvailF; } set { _discAvailF = value; OnPropertyChanged(nameof(DiscAvailF)); } }
        private decimal _vAT;
        public decimal VAT { get { return _vAT; } set { _vAT = value; OnPropertyChanged(nameof(VAT)); } }
        private decimal _vATF;
        public decimal VATF { get { return _vATF; } set { _vATF = value; OnPropertyChanged(nameof(VATF)); } }
        private string _jEDocID;
        public string JEDocID { get { return _jEDocID; } set { _jEDocID = value; OnPropertyChanged(nameof(JEDocID)); } }
        private DateTime _discExpires;
        public DateTime DiscExpires { get { return _discExpires; } set { _discExpires = value; OnPropertyChanged(nameof(DiscExpires)); } }
        private Guid _gUID;
        public Guid GUID { get { return _gUID; } set { _gUID = value; OnPropertyChanged(nameof(GUID)); } }
        private decimal _discAvailHome;
        public decimal DiscAvailHome { get { return _discAvailHome; } set { _discAvailHome = value; OnPropertyChanged(nameof(DiscAvailHome)); } }
        private decimal _amount2;
        public decimal Amount2 { get { return _amount2; } set { _amount2 = value; OnPropertyChanged(nameof(Amount2)); } }
        private byte _transactionType;
        public byte TransactionType { get { return _transactionType; } set { _transactionType = value; OnPropertyChanged(nameof(TransactionType)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private decimal _amountF2;
        public decimal AmountF2 { get { return _amountF2; } set { _amountF2 = value; OnPropertyChanged(nameof(AmountF2)); } }
    }

    public partial class ReceiptsDetailsEntity : BaseEntity
    {
    }

    public partial class ReceiptsPickerEntity : BaseEntity
    {
        private string _displayAmountCurrency;
        public string DisplayAmountCurrency { get { return _displayAmountCurrency; } set { _displayAmountCurrency = value; OnPropertyChanged(nameof(DisplayAmountCurrency)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private string _customerName;
        public string CustomerName { get { return _customerName; } set { _customerName = value; OnPropertyChanged(nameof(CustomerName)); } }
        private string _customerDesc;
        public string CustomerDesc { get { return _customerDesc; } set { _customerDesc = value; OnPropertyChanged(nameof(CustomerDesc)); } }
        private string _source;
        public string Source { get { return _source; } set { _source = value; OnPropertyChanged(nameof(Source)); } }
        private bool _journal;
        public bool Journal { get { return _journal; } set { _journal = value; OnPropertyChanged(nameof(Journal)); } }
        private int _payId;
        public int PayId { get { return _payId; } set { _payId = value; OnPropertyChanged(nameof(PayId)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private decimal _amountF;
        public decimal AmountF { get { return _amountF; } set { _amountF = value; OnPropertyChanged(nameof(AmountF)); } }
    }

    public partial class RepackReasonEntity : BaseEntity
    {
        private string _repackagingReasonCode;
        public string RepackagingReasonCode { get { return _repackagingReasonCode; } set { _repackagingReasonCode = value; OnPropertyChanged(nameof(RepackagingReasonCode)); } }
        private string _repackagingReasonDesc;
        public string RepackagingReasonDesc { get { return _repackagingReasonDesc; } set { _repackagingReasonDesc = value; OnPropertyChanged(nameof(RepackagingReasonDesc)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
    }

    public partial class RequisitionHelperEntity : BaseEntity
    {
        private ObservableCollection<WorkshopWIPCompDTEntity> _inventoryRequisitionEntities;
        public ObservableCollection<WorkshopWIPCompDTEntity> InventoryRequisitionEntities { get { return _inventoryRequisitionEntities; } set { _inventoryRequisitionEntities = value; OnPropertyChanged(nameof(InventoryRequisitionEntities)); } }
        private string _selectedProcessJobNumber;
        public string SelectedProcessJobNumber { get { return _selectedProcessJobNumber; } set { _selectedProcessJobNumber = value; OnPropertyChanged(nameof(SelectedProcessJobNumber)); } }
        private ObservableCollection<InvExtBinEntity> _listInvBinExtRowid;
        public ObservableCollection<InvExtBinEntity> ListInvBinExtRowid { get { return _listInvBinExtRowid; } set { _listInvBinExtRowid = value; OnPropertyChanged(nameof(ListInvBinExtRowid)); } }
        private string _docNumber;
        public string DocNumber { get { return _docNumber; } set { _docNumber = value; OnPropertyChanged(nameof(DocNumber)); } }
        private DateTime _documentDate;
        public DateTime DocumentDate { get { return _documentDate; } set { _documentDate = value; OnPropertyChanged(nameof(DocumentDate)); } }
        private long _journalID;
        public long JournalID { get { return _journalID; } set { _journalID = value; OnPropertyChanged(nameof(JournalID)); } }
        private string _technicianName;
        public string TechnicianName { get { return _technicianName; } set { _technicianName = value; OnPropertyChanged(nameof(TechnicianName)); } }
        private string _ownerCode;
        public string OwnerCode { get { return _ownerCode; } set { _ownerCode = value; OnPropertyChanged(nameof(OwnerCode)); } }
        private string _pL_HomeCurrencyCode;
        public string PL_HomeCurrencyCode { get { return _pL_HomeCurrencyCode; } set { _pL_HomeCurrencyCode = value; OnPropertyChanged(nameof(PL_HomeCurrencyCode)); } }
        private string _currentUser;
        public string CurrentUser { get { return _currentUser; } set { _currentUser = value; OnPropertyChanged(nameof(CurrentUser)); } }
        private bool _pL_NonIntegratedStock;
        public bool PL_NonIntegratedStock { get { return _pL_NonIntegratedStock; } set { _pL_NonIntegratedStock = value; OnPropertyChanged(nameof(PL_NonIntegratedStock)); } }
        private string _linkedAccountWorkInProgress;
        public string LinkedAccountWorkInProgress { get { return _linkedAccountWorkInProgress; } set { _linkedAccountWorkInProgress = value; OnPropertyChanged(nameof(LinkedAccountWorkInProgress)); } }
        private string _gLHelper;
        public string GLHelper { get { return _gLHelper; } set { _gLHelper = value; OnPropertyChanged(nameof(GLHelper)); } }
    }

    public partial class RequisitionReasonEntity : BaseEntity
    {
        private string _requisitionReasonCode;
        public string RequisitionReasonCode { get { return _requisitionReasonCode; } set { _requisitionReasonCode = value; OnPropertyChanged(nameof(RequisitionReasonCode)); } }
        private string _requisitionReasonDesc;
        public string RequisitionReasonDesc { get { return _requisitionReasonDesc; } set { _requisitionReasonDesc = value; OnPropertyChanged(nameof(RequisitionReasonDesc)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
    }

    public partial class RowAllowEventArgs : BaseEntity
    {
        private int _rowHandle;
        public int RowHandle { get { return _rowHandle; } set { _rowHandle = value; OnPropertyChanged(nameof(RowHandle)); } }
    }
}
