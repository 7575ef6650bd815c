/*
 * Defines plain data-holding entities, all deriving from BaseEntity, for purchase-order approvals,
 * point-of-sale display and options, ledger and tax-code conversion picks, payment plans, pick
 * tickets, price lists, contract billing, process documents with their lines and revisions,
 * projects, provinces, purchase and receipt pickers, receipts, and repack and requisition reasons.
 * Every property reads its private backing field directly. It writes that field only through the
 * inherited Set helper, which receives the field by reference. No class holds logic, so properties
 * can be filled and read in any order. Several classes pair a value with a display string or an
 * F-suffixed twin, and nothing in these classes keeps such pairs in step.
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

namespace Palladium.Entities
{
    public partial class POApprovalsDocLimitEntity : BaseEntity
    {
        /// <summary>
        /// Holds one approver's document-limit row. DocLimitIncl is the decimal amount and
        /// DisplayDocLimitIncl is a separate string. Setting one never updates the other here, so
        /// code that edits the limit must refresh the display text itself or the two will disagree.
        /// </summary>
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _preferredNotification;
        public string PreferredNotification { get => _preferredNotification; set => Set(ref _preferredNotification, value); }
        /// <summary>
        /// ApproverType is a bare int with no range check. A new instance starts at 0, so a caller
        /// that never sets it passes 0 to whatever reads it.
        /// </summary>
        private int _approverType;
        public int ApproverType { get => _approverType; set => Set(ref _approverType, value); }
        private decimal _docLimitIncl;
        public decimal DocLimitIncl { get => _docLimitIncl; set => Set(ref _docLimitIncl, value); }
        /// <summary>
        /// IsInsert starts false, as every bool field does. No member of this class sets it, so
        /// code building a new row must turn it on explicitly before anything tests it.
        /// </summary>
        private bool _isInsert;
        public bool IsInsert { get => _isInsert; set => Set(ref _isInsert, value); }
        private string _displayDocLimitIncl;
        public string DisplayDocLimitIncl { get => _displayDocLimitIncl; set => Set(ref _displayDocLimitIncl, value); }
    }

    public partial class PODocsAwaitingApprovalEntity : BaseEntity
    {
        /// <summary>
        /// One document row waiting for approval. DocumentTotal is kept as a string rather than a
        /// number, so sorting on it compares text: "900" sorts after "1000" because '9' is greater
        /// than '1'. Parse it before any arithmetic or numeric ordering.
        /// </summary>
        private string _documentID;
        public string DocumentID { get => _documentID; set => Set(ref _documentID, value); }
        private string _type;
        public string Type { get => _type; set => Set(ref _type, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _number;
        public string Number { get => _number; set => Set(ref _number, value); }
        private string _name;
        public string Name { get => _name; set => Set(ref _name, value); }
        private string _documentTotal;
        public string DocumentTotal { get => _documentTotal; set => Set(ref _documentTotal, value); }
        /// <summary>
        /// Date is a non-nullable DateTime, so a row whose date was never set reads as
        /// DateTime.MinValue rather than null. Test for that value where a missing date matters.
        /// </summary>
        private DateTime _date;
        public DateTime Date { get => _date; set => Set(ref _date, value); }
    }

    public partial class POSDispEntity : BaseEntity
    {
        /// <summary>
        /// Display settings for one machine: two wait-text strings and a COMPort string. All four
        /// are strings that start null. Nothing here validates the port text, so any string,
        /// including an empty one, is stored unchanged.
        /// </summary>
        private string _machine;
        public string Machine { get => _machine; set => Set(ref _machine, value); }
        private string _waitText1;
        public string WaitText1 { get => _waitText1; set => Set(ref _waitText1, value); }
        private string _waitText2;
        public string WaitText2 { get => _waitText2; set => Set(ref _waitText2, value); }
        private string _cOMPort;
        public string COMPort { get => _cOMPort; set => Set(ref _cOMPort, value); }
    }

    public partial class POSOptEntity : BaseEntity
    {
        /// <summary>
        /// Point-of-sale option set made of many independent flags and values. No setter touches
        /// another property, so turning on a flag such as IsDCRounding leaves DCRounding at
        /// whatever it held, 0 on a new instance, until it is set on its own.
        /// </summary>
        private decimal _dCRounding;
        public decimal DCRounding { get => _dCRounding; set => Set(ref _dCRounding, value); }
        private string _eRPPassword;
        public string ERPPassword { get => _eRPPassword; set => Set(ref _eRPPassword, value); }
        private bool _eRPAR;
        public bool ERPAR { get => _eRPAR; set => Set(ref _eRPAR, value); }
        /// <summary>
        /// ActivateERPIntegration, ERPAR and ERPPOS are separate bools with no link between them in
        /// this class. For example, ERPAR can be true while ActivateERPIntegration is false, and
        /// ERPURL, ERPUser and ERPSystem stay null until assigned.
        /// </summary>
        private bool _activateERPIntegration;
        public bool ActivateERPIntegration { get => _activateERPIntegration; set => Set(ref _activateERPIntegration, value); }
        private string _eRPSystem;
        public string ERPSystem { get => _eRPSystem; set => Set(ref _eRPSystem, value); }
        /// <summary>
        /// ProcessingMode and EmbType are bare ints, so any value, including a negative one, is
        /// accepted without complaint.
        /// </summary>
        private int _processingMode;
        public int ProcessingMode { get => _processingMode; set => Set(ref _processingMode, value); }
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        private string _posPricelist;
        public string PosPricelist { get => _posPricelist; set => Set(ref _posPricelist, value); }
        /// <summary>
        /// InverseDisablePOS and DisablePOS are stored as two separate fields, and neither is
        /// derived from the other. A caller that flips DisablePOS must also set InverseDisablePOS
        /// if both are read, or both can end up true at once.
        /// </summary>
        private bool _inverseDisablePOS;
        public bool InverseDisablePOS { get => _inverseDisablePOS; set => Set(ref _inverseDisablePOS, value); }
        private string _eRPURL;
        public string ERPURL { get => _eRPURL; set => Set(ref _eRPURL, value); }
        private string _eRPUser;
        public string ERPUser { get => _eRPUser; set => Set(ref _eRPUser, value); }
        /// <summary>
        /// EmbType is an int and EmbFlag is a string. They start at 0 and null and are not checked
        /// against each other here.
        /// </summary>
        private int _embType;
        public int EmbType { get => _embType; set => Set(ref _embType, value); }
        /// <summary>
        /// UsePosPricelist and PosPricelist are set separately. The flag can be true while the list
        /// name is still null, so code reading the name under that flag must allow for null.
        /// </summary>
        private bool _usePosPricelist;
        public bool UsePosPricelist { get => _usePosPricelist; set => Set(ref _usePosPricelist, value); }
        private string _embFlag;
        public string EmbFlag { get => _embFlag; set => Set(ref _embFlag, value); }
        private bool _isDCRounding;
        public bool IsDCRounding { get => _isDCRounding; set => Set(ref _isDCRounding, value); }
        /// <summary>
        /// AllowAcctSales and CashMode are independent bools. No rule in this class prevents both
        /// from being true, or both false, at the same time.
        /// </summary>
        private bool _allowAcctSales;
        public bool AllowAcctSales { get => _allowAcctSales; set => Set(ref _allowAcctSales, value); }
        private bool _cashMode;
        public bool CashMode { get => _cashMode; set => Set(ref _cashMode, value); }
        private bool _embeddedEnabled;
        public bool EmbeddedEnabled { get => _embeddedEnabled; set => Set(ref _embeddedEnabled, value); }
        private bool _disablePOS;
        public bool DisablePOS { get => _disablePOS; set => Set(ref _disablePOS, value); }
        /// <summary>
        /// LastUpdatedSynchTime and NumberOfHoursFromLastSynch are both stored values, not computed
        /// ones. The hour count is never derived from the time here, so after either is changed
        /// alone the two can describe different moments.
        /// </summary>
        private DateTime _lastUpdatedSynchTime;
        public DateTime LastUpdatedSynchTime { get => _lastUpdatedSynchTime; set => Set(ref _lastUpdatedSynchTime, value); }
        private bool _eRPPOS;
        public bool ERPPOS { get => _eRPPOS; set => Set(ref _eRPPOS, value); }
        private bool _pOSAIBC;
        public bool POSAIBC { get => _pOSAIBC; set => Set(ref _pOSAIBC, value); }
        /// <summary>
        /// IsDropWarn and IsDropReq each pair with a decimal amount, DropWarn and DropReq. Both
        /// amounts start at 0 and no order between them is enforced, so DropWarn may be set above
        /// DropReq, or either flag may be on with its amount still 0.
        /// </summary>
        private bool _isDropWarn;
        public bool IsDropWarn { get => _isDropWarn; set => Set(ref _isDropWarn, value); }
        private bool _isDropReq;
        public bool IsDropReq { get => _isDropReq; set => Set(ref _isDropReq, value); }
        private decimal _dropWarn;
        public decimal DropWarn { get => _dropWarn; set => Set(ref _dropWarn, value); }
        private decimal _dropReq;
        public decimal DropReq { get => _dropReq; set => Set(ref _dropReq, value); }
        /// <summary>
        /// Three int pairs, St and End, for Bar, Qty and Price. Each of the six values is
        /// independent and starts at 0. No check here keeps a St value at or below its End partner.
        /// </summary>
        private int _embBarSt;
        public int EmbBarSt { get => _embBarSt; set => Set(ref _embBarSt, value); }
        private int _embBarEnd;
        public int EmbBarEnd { get => _embBarEnd; set => Set(ref _embBarEnd, value); }
        private int _embQtySt;
        public int EmbQtySt { get => _embQtySt; set => Set(ref _embQtySt, value); }
        private int _embQtyEnd;
        public int EmbQtyEnd { get => _embQtyEnd; set => Set(ref _embQtyEnd, value); }
        private int _embPriceSt;
        public int EmbPriceSt { get => _embPriceSt; set => Set(ref _embPriceSt, value); }
        private int _embPriceEnd;
        public int EmbPriceEnd { get => _embPriceEnd; set => Set(ref _embPriceEnd, value); }
        private int _numberOfHoursFromLastSynch;
        public int NumberOfHoursFromLastSynch { get => _numberOfHoursFromLastSynch; set => Set(ref _numberOfHoursFromLastSynch, value); }
    }

    public partial class PastelConvGLTransactionsEntity : BaseEntity
    {
        /// <summary>
        /// Choices for a GL transaction conversion: a Selection string, last-year bounds, and AP
        /// and AR drop-down picks. LastYearBegan and LastYearEnd are nullable, so an unchosen bound
        /// is null, a state distinct from DateTime.MinValue.
        /// </summary>
        private string _selection;
        public string Selection { get => _selection; set => Set(ref _selection, value); }
        private DateTime? _lastYearBegan;
        public DateTime? LastYearBegan { get => _lastYearBegan; set => Set(ref _lastYearBegan, value); }
        private DateTime? _lastYearEnd;
        public DateTime? LastYearEnd { get => _lastYearEnd; set => Set(ref _lastYearEnd, value); }
        /// <summary>
        /// Each side stores both an item and its text, APDropDownItem with APDropDownText and the
        /// matching AR pair. They are set separately, so changing an item without its text leaves
        /// the text describing the earlier pick.
        /// </summary>
        private string _aPDropDownItem;
        public string APDropDownItem { get => _aPDropDownItem; set => Set(ref _aPDropDownItem, value); }
        private string _aRDropDownItem;
        public string ARDropDownItem { get => _aRDropDownItem; set => Set(ref _aRDropDownItem, value); }
        private string _aRDropDownText;
        public string ARDropDownText { get => _aRDropDownText; set => Set(ref _aRDropDownText, value); }
        private string _aPDropDownText;
        public string APDropDownText { get => _aPDropDownText; set => Set(ref _aPDropDownText, value); }
    }

    public partial class PastelConvMapTaxCodeEntity : BaseEntity
    {
        /// <summary>
        /// One tax-code mapping row: TaxName with an AP account and an AR account, each with its
        /// own description string. No link between an account and its description is kept here, so
        /// changing an account without its description leaves them mismatched.
        /// </summary>
        private string _accountAP;
        public string AccountAP { get => _accountAP; set => Set(ref _accountAP, value); }
        private string _taxName;
        public string TaxName { get => _taxName; set => Set(ref _taxName, value); }
        private string _accountAR;
        public string AccountAR { get => _accountAR; set => Set(ref _accountAR, value); }
        private string _acctDescPurchases;
        public string AcctDescPurchases { get => _acctDescPurchases; set => Set(ref _acctDescPurchases, value); }
        private string _acctDescSales;
        public string AcctDescSales { get => _acctDescSales; set => Set(ref _acctDescSales, value); }
    }

    public partial class PaymentPlanDepositEntity : BaseEntity
    {
        /// <summary>
        /// One deposit line of a payment plan, holding the payment type name, a decimal Total and a
        /// Reference. Total starts at 0, so a line added with no amount contributes nothing when
        /// deposits are summed.
        /// </summary>
        private string _paymentTypeName;
        public string PaymentTypeName { get => _paymentTypeName; set => Set(ref _paymentTypeName, value); }
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
    }

    public partial class PaymentPlanEntity : BaseEntity
    {
        /// <summary>
        /// Terms of one payment plan. Every amount is a decimal, so sums stay exact in cents. For
        /// example, three installments of 33.33 plus a LastInstallment of 33.34 add to exactly
        /// 100.00. No installment is computed from Total, InterestRate or InstallmentPeriod here.
        /// InstallmentPeriod may be 0, and dividing a decimal by 0 throws DivideByZeroException.
        /// </summary>
        private int _installmentPeriod;
        public int InstallmentPeriod { get => _installmentPeriod; set => Set(ref _installmentPeriod, value); }
        private decimal _deposit;
        public decimal Deposit { get => _deposit; set => Set(ref _deposit, value); }
        /// <summary>
        /// FirstInstallmentDate is non-nullable, so a plan not yet scheduled reads
        /// DateTime.MinValue rather than null.
        /// </summary>
        private DateTime _firstInstallmentDate;
        public DateTime FirstInstallmentDate { get => _firstInstallmentDate; set => Set(ref _firstInstallmentDate, value); }
        private decimal _installmentAmount;
        public decimal InstallmentAmount { get => _installmentAmount; set => Set(ref _installmentAmount, value); }
        private decimal _fcPrtn;
        public decimal FcPrtn { get => _fcPrtn; set => Set(ref _fcPrtn, value); }
        private decimal _fcLastPrtn;
        public decimal FcLastPrtn { get => _fcLastPrtn; set => Set(ref _fcLastPrtn, value); }
        private decimal _insuranceRate;
        public decimal InsuranceRate { get => _insuranceRate; set => Set(ref _insuranceRate, value); }
        private decimal _lastInstallment;
        public decimal LastInstallment { get => _lastInstallment; set => Set(ref _lastInstallment, value); }
        private decimal _interestRate;
        public decimal InterestRate { get => _interestRate; set => Set(ref _interestRate, value); }
        private string _invoiceNr;
        public string InvoiceNr { get => _invoiceNr; set => Set(ref _invoiceNr, value); }
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        /// <summary>
        /// Most amounts have an F-suffixed twin (FcPrtnF, DepositF, InstallmentAmountF,
        /// LastInstallmentF, TotalF, InsuranceRateF, FcLastPrtnF) beside IsForeign, Currency and
        /// Exchange. No conversion between twins happens here. For example, a Total of 100 with an
        /// Exchange of 2 leaves TotalF at whatever it held until the caller sets it.
        /// </summary>
        private decimal _fcPrtnF;
        public decimal FcPrtnF { get => _fcPrtnF; set => Set(ref _fcPrtnF, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private decimal _depositF;
        public decimal DepositF { get => _depositF; set => Set(ref _depositF, value); }
        private decimal _installmentAmountF;
        public decimal InstallmentAmountF { get => _installmentAmountF; set => Set(ref _installmentAmountF, value); }
        private decimal _lastInstallmentF;
        public decimal LastInstallmentF { get => _lastInstallmentF; set => Set(ref _lastInstallmentF, value); }
        private decimal _overdueInterest;
        public decimal OverdueInterest { get => _overdueInterest; set => Set(ref _overdueInterest, value); }
        private decimal _totalF;
        public decimal TotalF { get => _totalF; set => Set(ref _totalF, value); }
        private decimal _insuranceRateF;
        public decimal InsuranceRateF { get => _insuranceRateF; set => Set(ref _insuranceRateF, value); }
        private decimal _fcLastPrtnF;
        public decimal FcLastPrtnF { get => _fcLastPrtnF; set => Set(ref _fcLastPrtnF, value); }
        /// <summary>
        /// InstallSaleTaxCode is declared decimal, so it accepts only a numeric value. A text code
        /// cannot be assigned to it without conversion.
        /// </summary>
        private decimal _installSaleTaxCode;
        public decimal InstallSaleTaxCode { get => _installSaleTaxCode; set => Set(ref _installSaleTaxCode, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private decimal _exchange;
        public decimal Exchange { get => _exchange; set => Set(ref _exchange, value); }
        /// <summary>
        /// PenaltyInterestRate, InterestRate and InsuranceRate are separate decimals with no range
        /// check. A negative rate is accepted, and nothing here settles whether 15 or 0.15 is the
        /// stored form.
        /// </summary>
        private decimal _penaltyInterestRate;
        public decimal PenaltyInterestRate { get => _penaltyInterestRate; set => Set(ref _penaltyInterestRate, value); }
        /// <summary>
        /// InvDocID and InvoiceNr are two strings held side by side. Setting one leaves the other
        /// as it was.
        /// </summary>
        private string _invDocID;
        public string InvDocID { get => _invDocID; set => Set(ref _invDocID, value); }
    }

    public partial class PickTicketsDTEntity : BaseEntity
    {
        /// <summary>
        /// One line of a pick ticket. QuantityPicked, Quantity, StockQty, SellFromStock and OldQty
        /// are separate decimals, none derived from another here. For example, picking 3 of a
        /// Quantity of 5 needs QuantityPicked set to 3 by the caller, and the remaining 2 is not
        /// stored in this class.
        /// </summary>
        private decimal _quantityPicked;
        public decimal QuantityPicked { get => _quantityPicked; set => Set(ref _quantityPicked, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        /// <summary>
        /// LineNo and RowId are ints that start at 0 and are never assigned here. Two fresh lines
        /// therefore share 0 in both until the caller numbers them.
        /// </summary>
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        // One bin's id, or the comma list of the bins a line is picked from.
        private dynamic _binId;
        /// <summary>
        /// Because BinId is dynamic, conversions and member access on it are bound at run time. For
        /// example, assigning a held comma list to a long compiles but throws a
        /// RuntimeBinderException when it runs, so check the held type before converting.
        /// </summary>
        public dynamic BinId { get => _binId; set => Set(ref _binId, value); }
        /// <summary>
        /// UserData holds the line's serial entries as a List. Adding to or removing from that list
        /// does not go through this setter; only assigning a different list reaches Set.
        /// </summary>
        private List<SerialNumberEntity> _userData;
        public List<SerialNumberEntity> UserData { get => _userData; set => Set(ref _userData, value); }
        private string _pickStatus;
        public string PickStatus { get => _pickStatus; set => Set(ref _pickStatus, value); }
        /// <summary>
        /// IsInventorySerialType, InvSerialTypeID and SerialLotType describe serial handling in
        /// three separate fields that are never reconciled here. A line can report a serial type
        /// while UserData is still null.
        /// </summary>
        private bool _isInventorySerialType;
        public bool IsInventorySerialType { get => _isInventorySerialType; set => Set(ref _isInventorySerialType, value); }
        /// <summary>
        /// Bin, BinCode, BinId and PickingBin are four separate bin values on one line. PickingBin
        /// is a long while BinId is dynamic, so copying between them needs an explicit conversion.
        /// </summary>
        private string _bin;
        public string Bin { get => _bin; set => Set(ref _bin, value); }
        private decimal _quantity;
        public decimal Quantity { get => _quantity; set => Set(ref _quantity, value); }
        private decimal _stockQty;
        public decimal StockQty { get => _stockQty; set => Set(ref _stockQty, value); }
        private string _pkTkDocID;
        public string PkTkDocID { get => _pkTkDocID; set => Set(ref _pkTkDocID, value); }
        private string _binCode;
        public string BinCode { get => _binCode; set => Set(ref _binCode, value); }
        private int _rowId;
        public int RowId { get => _rowId; set => Set(ref _rowId, value); }
        private decimal _sellFromStock;
        public decimal SellFromStock { get => _sellFromStock; set => Set(ref _sellFromStock, value); }
        private decimal _oldQty;
        public decimal OldQty { get => _oldQty; set => Set(ref _oldQty, value); }
        private int _invSerialTypeID;
        public int InvSerialTypeID { get => _invSerialTypeID; set => Set(ref _invSerialTypeID, value); }
        private long _pickingBin;
        public long PickingBin { get => _pickingBin; set => Set(ref _pickingBin, value); }
        private int _serialLotType;
        public int SerialLotType { get => _serialLotType; set => Set(ref _serialLotType, value); }
        private bool _isDimensionExist;
        public bool IsDimensionExist { get => _isDimensionExist; set => Set(ref _isDimensionExist, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        /// <summary>
        /// IsMethod and Type are a bool and an int with no check between them. Both start at their
        /// defaults, false and 0.
        /// </summary>
        private bool _isMethod;
        public bool IsMethod { get => _isMethod; set => Set(ref _isMethod, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
    }

    public partial class PickTicketsDTSerialEntity : BaseEntity
    {
        /// <summary>
        /// One serial or lot entry under a pick-ticket line. It has no reference to a parent object
        /// and is tied to its line only by matching values such as LineNo, PartNumber and the bin
        /// fields.
        /// </summary>
        private decimal _quantity;
        public decimal Quantity { get => _quantity; set => Set(ref _quantity, value); }
        /// <summary>
        /// IsExpiryDate and ExpiryDate are independent. The flag can be true while ExpiryDate is
        /// still null, so readers must check HasValue before using the date.
        /// </summary>
        private bool _isExpiryDate;
        public bool IsExpiryDate { get => _isExpiryDate; set => Set(ref _isExpiryDate, value); }
        private string _serialNumber;
        public string SerialNumber { get => _serialNumber; set => Set(ref _serialNumber, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        private int _serialLotType;
        public int SerialLotType { get => _serialLotType; set => Set(ref _serialLotType, value); }
        /// <summary>
        /// The flag is spelled IsDimensionExists here and IsDimensionExist on PickTicketsDTEntity.
        /// Code that copies between the two by property name must map this pair by hand.
        /// </summary>
        private bool _isDimensionExists;
        public bool IsDimensionExists { get => _isDimensionExists; set => Set(ref _isDimensionExists, value); }
        /// <summary>
        /// BinId here is a long, unlike the dynamic BinId on the pick-ticket line. It holds a
        /// single number, so one entry carries exactly one bin id.
        /// </summary>
        private long _binId;
        public long BinId { get => _binId; set => Set(ref _binId, value); }
        private string _dimension;
        public string Dimension { get => _dimension; set => Set(ref _dimension, value); }
        private DateTime? _expiryDate;
        public DateTime? ExpiryDate { get => _expiryDate; set => Set(ref _expiryDate, value); }
        private string _binCode;
        public string BinCode { get => _binCode; set => Set(ref _binCode, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        /// <summary>
        /// Quantity and SerialLotQty are separate decimals. Neither is set from the other in this
        /// class.
        /// </summary>
        private decimal _serialLotQty;
        public decimal SerialLotQty { get => _serialLotQty; set => Set(ref _serialLotQty, value); }
        private bool _isMethod;
        public bool IsMethod { get => _isMethod; set => Set(ref _isMethod, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _bin;
        public string Bin { get => _bin; set => Set(ref _bin, value); }
    }

    public partial class PickTicketsEntity : BaseEntity
    {
        /// <summary>
        /// Header of one pick ticket. Picked is a nullable date and IsPicked is a bool, and neither
        /// sets the other. A ticket can be flagged picked while Picked is still null, or the
        /// reverse.
        /// </summary>
        private DateTime? _picked;
        public DateTime? Picked { get => _picked; set => Set(ref _picked, value); }
        private bool _isPicked;
        public bool IsPicked { get => _isPicked; set => Set(ref _isPicked, value); }
        private string _pkTkDocID;
        public string PkTkDocID { get => _pkTkDocID; set => Set(ref _pkTkDocID, value); }
        /// <summary>
        /// JournalDate is nullable while Required and SystemDate are not. An unset Required or
        /// SystemDate reads as DateTime.MinValue, not null.
        /// </summary>
        private DateTime? _journalDate;
        public DateTime? JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private string _ordDocID;
        public string OrdDocID { get => _ordDocID; set => Set(ref _ordDocID, value); }
        private DateTime _required;
        public DateTime Required { get => _required; set => Set(ref _required, value); }
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        private string _soldTo;
        public string SoldTo { get => _soldTo; set => Set(ref _soldTo, value); }
        private string _shipTo;
        public string ShipTo { get => _shipTo; set => Set(ref _shipTo, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        private bool _isCleared;
        public bool IsCleared { get => _isCleared; set => Set(ref _isCleared, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private DateTime _systemDate;
        public DateTime SystemDate { get => _systemDate; set => Set(ref _systemDate, value); }
    }

    public partial class PickTicketsPartialEntity : BaseEntity
    {
        /// <summary>
        /// Trimmed pick-ticket row for selection lists; IsSelected starts false. Its ids are named
        /// PickTicketID and OrderDocID rather than PkTkDocID and OrdDocID as on PickTicketsEntity.
        /// Its JournalDate is non-nullable, so copying from the header needs explicit mapping and a
        /// choice of value for a null JournalDate.
        /// </summary>
        private bool _isSelected;
        public bool IsSelected { get => _isSelected; set => Set(ref _isSelected, value); }
        private string _documentNumber;
        public string DocumentNumber { get => _documentNumber; set => Set(ref _documentNumber, value); }
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        private string _pickTicketID;
        public string PickTicketID { get => _pickTicketID; set => Set(ref _pickTicketID, value); }
        private string _orderDocID;
        public string OrderDocID { get => _orderDocID; set => Set(ref _orderDocID, value); }
        private DateTime _journalDate;
        public DateTime JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private DateTime _required;
        public DateTime Required { get => _required; set => Set(ref _required, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
    }

    public partial class PivotEntity : BaseEntity
    {
        /// <summary>
        /// Item and Information are two strings that both start null. Neither has a format or
        /// length imposed on it.
        /// </summary>
        private string _item;
        public string Item { get => _item; set => Set(ref _item, value); }
        private string _information;
        public string Information { get => _information; set => Set(ref _information, value); }
    }

    public partial class PriceDataEntity : BaseEntity
    {
        /// <summary>
        /// Pairs a price-list name with an Inactive flag. The flag starts false, so a new instance
        /// counts as active until Inactive is set.
        /// </summary>
        private string _pricelist;
        public string Pricelist { get => _pricelist; set => Set(ref _pricelist, value); }
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
    }

    public partial class PriceListByStartEndDateEntity : BaseEntity
    {
        /// <summary>
        /// Price for one part on one list over a date range, plus a promotional price over its own
        /// range. All four dates are non-nullable and start at DateTime.MinValue. No ordering is
        /// checked, so EndDate may precede StartDate.
        /// </summary>
        private DateTime _startDate;
        public DateTime StartDate { get => _startDate; set => Set(ref _startDate, value); }
        private DateTime _endDate;
        public DateTime EndDate { get => _endDate; set => Set(ref _endDate, value); }
        private decimal _price;
        public decimal Price { get => _price; set => Set(ref _price, value); }
        /// <summary>
        /// IsPromotionalPricing does not change which price is stored. Price and PromotionalPrice
        /// are both kept, and no property here chooses between them by flag or by date.
        /// </summary>
        private bool _isPromotionalPricing;
        public bool IsPromotionalPricing { get => _isPromotionalPricing; set => Set(ref _isPromotionalPricing, value); }
        private DateTime _promotionalStartDate;
        public DateTime PromotionalStartDate { get => _promotionalStartDate; set => Set(ref _promotionalStartDate, value); }
        private DateTime _promotionalEndDate;
        public DateTime PromotionalEndDate { get => _promotionalEndDate; set => Set(ref _promotionalEndDate, value); }
        private decimal _promotionalPrice;
        public decimal PromotionalPrice { get => _promotionalPrice; set => Set(ref _promotionalPrice, value); }
        private string _priceList;
        public string PriceList { get => _priceList; set => Set(ref _priceList, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
    }

    public partial class PriceListEntity : BaseEntity
    {
        /// <summary>
        /// One part's row on a price list, with a description, a barcode, selling figures and two
        /// cost estimates. Selling, SellFromStock, EstLocalCost and EstImportCost are independent
        /// decimals. No margin is derived and no choice is made between the selling figures here.
        /// </summary>
        private string _priceList;
        public string PriceList { get => _priceList; set => Set(ref _priceList, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private Guid _priceBasedID;
        public Guid PriceBasedID { get => _priceBasedID; set => Set(ref _priceBasedID, value); }
        private string _desc;
        public string Desc { get => _desc; set => Set(ref _desc, value); }
        private string _barCode;
        public string BarCode { get => _barCode; set => Set(ref _barCode, value); }
        private decimal _selling;
        public decimal Selling { get => _selling; set => Set(ref _selling, value); }
        private decimal _sellFromStock;
        public decimal SellFromStock { get => _sellFromStock; set => Set(ref _sellFromStock, value); }
        private decimal _estLocalCost;
        public decimal EstLocalCost { get => _estLocalCost; set => Set(ref _estLocalCost, value); }
        private decimal _estImportCost;
        public decimal EstImportCost { get => _estImportCost; set => Set(ref _estImportCost, value); }
        /// <summary>
        /// The promotional fields match those on PriceListByStartEndDateEntity, but this class has
        /// no start or end date for the normal price, only the promotional window.
        /// </summary>
        private bool _isPromotionalPricing;
        public bool IsPromotionalPricing { get => _isPromotionalPricing; set => Set(ref _isPromotionalPricing, value); }
        private DateTime _promotionalStartDate;
        public DateTime PromotionalStartDate { get => _promotionalStartDate; set => Set(ref _promotionalStartDate, value); }
        private DateTime _promotionalEndDate;
        public DateTime PromotionalEndDate { get => _promotionalEndDate; set => Set(ref _promotionalEndDate, value); }
        private decimal _promotionalPrice;
        public decimal PromotionalPrice { get => _promotionalPrice; set => Set(ref _promotionalPrice, value); }
    }

    public partial class PriceListInfoEntity : BaseEntity
    {
        /// <summary>
        /// A minimal name-and-price pair. Price starts at 0, so an entry read before it is filled
        /// shows a zero price rather than a missing one.
        /// </summary>
        private string _priceList;
        public string PriceList { get => _priceList; set => Set(ref _priceList, value); }
        private decimal _price;
        public decimal Price { get => _price; set => Set(ref _price, value); }
    }

    public partial class PriceListsByDateEntity : BaseEntity
    {
        /// <summary>
        /// A price list's date window. StartDate and FinishDate are nullable, so either end can be
        /// left unset as null. This differs from PriceListByStartEndDateEntity, whose unset dates
        /// read DateTime.MinValue.
        /// </summary>
        private DateTime? _startDate;
        public DateTime? StartDate { get => _startDate; set => Set(ref _startDate, value); }
        private DateTime? _finishDate;
        public DateTime? FinishDate { get => _finishDate; set => Set(ref _finishDate, value); }
        private string _priceList;
        public string PriceList { get => _priceList; set => Set(ref _priceList, value); }
        private Guid _priceBasedID;
        public Guid PriceBasedID { get => _priceBasedID; set => Set(ref _priceBasedID, value); }
    }

    public partial class ProcessContractBillingEntity : BaseEntity
    {
        /// <summary>
        /// One contract row in a billing run; IsRowSelected starts false. DelMethod is an int and
        /// DisplayDelMethod is its separate string, so changing DelMethod leaves the shown text
        /// unchanged until the caller updates it.
        /// </summary>
        private string _contDocID;
        public string ContDocID { get => _contDocID; set => Set(ref _contDocID, value); }
        private bool _isRowSelected;
        public bool IsRowSelected { get => _isRowSelected; set => Set(ref _isRowSelected, value); }
        private string _displayDelMethod;
        public string DisplayDelMethod { get => _displayDelMethod; set => Set(ref _displayDelMethod, value); }
        private int _delMethod;
        public int DelMethod { get => _delMethod; set => Set(ref _delMethod, value); }
        /// <summary>
        /// NextInvoiceDate is non-nullable, so a contract with no date yet reads DateTime.MinValue,
        /// which sorts before every real date.
        /// </summary>
        private DateTime _nextInvoiceDate;
        public DateTime NextInvoiceDate { get => _nextInvoiceDate; set => Set(ref _nextInvoiceDate, value); }
        private Guid _iD;
        public Guid ID { get => _iD; set => Set(ref _iD, value); }
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
    }

    public partial class ProcessDocDTEntity : BaseEntity
    {
        /// <summary>
        /// One line of a process document, carrying part, quantity, price, discount, tax, cost,
        /// bin, audit and revision values. No property computes another, so totals are stored
        /// values. For example, a PriceEaExc of 10, a Qty of 3 and a LineDiscPerc of 10 do not make
        /// LineTotExc 27 here.
        /// </summary>
        private decimal _autoBuildLRC;
        public decimal AutoBuildLRC { get => _autoBuildLRC; set => Set(ref _autoBuildLRC, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        /// <summary>
        /// JobQty, QuotedQty, Qty, UsedQty, StockQty, StockQtyRemain, QtyRemaining, InvoicedQty,
        /// QtyFromReqvisition and OldQty are all stored independently. A remaining quantity
        /// therefore does not drop when InvoicedQty grows unless the caller lowers it.
        /// </summary>
        private decimal _jobQty;
        public decimal JobQty { get => _jobQty; set => Set(ref _jobQty, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private decimal _quotedQty;
        public decimal QuotedQty { get => _quotedQty; set => Set(ref _quotedQty, value); }
        private decimal _priceEaInc;
        public decimal PriceEaInc { get => _priceEaInc; set => Set(ref _priceEaInc, value); }
        /// <summary>
        /// AutoBuildMALocDef, AutoBuildMALocation, AutoBuildMAMain, AutoBuildSC and AutoBuildLRC
        /// are decimals held beside the IsAutoBuild and IsAutoBuildSameLoc flags. The flags neither
        /// clear nor fill these amounts here.
        /// </summary>
        private decimal _autoBuildMALocDef;
        public decimal AutoBuildMALocDef { get => _autoBuildMALocDef; set => Set(ref _autoBuildMALocDef, value); }
        private decimal _autoBuildMALocation;
        public decimal AutoBuildMALocation { get => _autoBuildMALocation; set => Set(ref _autoBuildMALocation, value); }
        private decimal _autoBuildMAMain;
        public decimal AutoBuildMAMain { get => _autoBuildMAMain; set => Set(ref _autoBuildMAMain, value); }
        private decimal _sellFromStock;
        public decimal SellFromStock { get => _sellFromStock; set => Set(ref _sellFromStock, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        /// <summary>
        /// Each F-suffixed amount (EaIncTaxF, LineTaxAmtF, LineDiscAmtF, TotIncTaxF, PriceEaExcF,
        /// LineTotExcF) sits beside its plain twin and the Currency and IsForeign fields. No
        /// conversion between twins happens in this class.
        /// </summary>
        private decimal _eaIncTaxF;
        public decimal EaIncTaxF { get => _eaIncTaxF; set => Set(ref _eaIncTaxF, value); }
        private decimal _lineTaxAmt;
        public decimal LineTaxAmt { get => _lineTaxAmt; set => Set(ref _lineTaxAmt, value); }
        private string _salesName;
        public string SalesName { get => _salesName; set => Set(ref _salesName, value); }
        private string _partDesc;
        public string PartDesc { get => _partDesc; set => Set(ref _partDesc, value); }
        private decimal _lineTaxAmtF;
        public decimal LineTaxAmtF { get => _lineTaxAmtF; set => Set(ref _lineTaxAmtF, value); }
        /// <summary>
        /// TaxObj holds an array reference, separate from the TaxCode string and not built from it.
        /// Writing into the array's elements changes the stored data without calling the setter;
        /// only assigning a new array goes through Set.
        /// </summary>
        private byte[] _taxObj;
        public byte[] TaxObj { get => _taxObj; set => Set(ref _taxObj, value); }
        private int _billingMethod;
        public int BillingMethod { get => _billingMethod; set => Set(ref _billingMethod, value); }
        private Guid _transactionFieldID;
        public Guid TransactionFieldID { get => _transactionFieldID; set => Set(ref _transactionFieldID, value); }
        private decimal _lineTotInc;
        public decimal LineTotInc { get => _lineTotInc; set => Set(ref _lineTotInc, value); }
        private int _itemType;
        public int ItemType { get => _itemType; set => Set(ref _itemType, value); }
        private decimal _lineDiscPerc;
        public decimal LineDiscPerc { get => _lineDiscPerc; set => Set(ref _lineDiscPerc, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private bool _isDelCost;
        public bool IsDelCost { get => _isDelCost; set => Set(ref _isDelCost, value); }
        private bool _isInvSerialType;
        public bool IsInvSerialType { get => _isInvSerialType; set => Set(ref _isInvSerialType, value); }
        private decimal _lineDiscAmt;
        public decimal LineDiscAmt { get => _lineDiscAmt; set => Set(ref _lineDiscAmt, value); }
        private decimal _standardCost;
        public decimal StandardCost { get => _standardCost; set => Set(ref _standardCost, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        private decimal _lineDiscAmtF;
        public decimal LineDiscAmtF { get => _lineDiscAmtF; set => Set(ref _lineDiscAmtF, value); }
        /// <summary>
        /// BinId is a string here, while the pick-ticket line uses dynamic and the serial entry
        /// uses a long. Moving a bin id between these entities needs a conversion in each
        /// direction.
        /// </summary>
        private string _binId;
        public string BinId { get => _binId; set => Set(ref _binId, value); }
        private string _binCode;
        public string BinCode { get => _binCode; set => Set(ref _binCode, value); }
        private decimal _totIncTaxF;
        public decimal TotIncTaxF { get => _totIncTaxF; set => Set(ref _totIncTaxF, value); }
        private bool _isDiscountTax;
        public bool IsDiscountTax { get => _isDiscountTax; set => Set(ref _isDiscountTax, value); }
        private decimal _stockQtyRemain;
        public decimal StockQtyRemain { get => _stockQtyRemain; set => Set(ref _stockQtyRemain, value); }
        private string _partExtendedDesc;
        public string PartExtendedDesc { get => _partExtendedDesc; set => Set(ref _partExtendedDesc, value); }
        private decimal _buyoutCost;
        public decimal BuyoutCost { get => _buyoutCost; set => Set(ref _buyoutCost, value); }
        /// <summary>
        /// ItemWeight and VolumetricWeight are per-line values. They are not summed into the
        /// header's TotalWeight or TotalVolWeight by anything in this file.
        /// </summary>
        private decimal _itemWeight;
        public decimal ItemWeight { get => _itemWeight; set => Set(ref _itemWeight, value); }
        private decimal _volumetricWeight;
        public decimal VolumetricWeight { get => _volumetricWeight; set => Set(ref _volumetricWeight, value); }
        private decimal _autoBuildSC;
        public decimal AutoBuildSC { get => _autoBuildSC; set => Set(ref _autoBuildSC, value); }
        private bool _isAutoBuildSameLoc;
        public bool IsAutoBuildSameLoc { get => _isAutoBuildSameLoc; set => Set(ref _isAutoBuildSameLoc, value); }
        private decimal _priceEaExc;
        public decimal PriceEaExc { get => _priceEaExc; set => Set(ref _priceEaExc, value); }
        private decimal _qtyRemaining;
        public decimal QtyRemaining { get => _qtyRemaining; set => Set(ref _qtyRemaining, value); }
        private decimal _lineTotExc;
        public decimal LineTotExc { get => _lineTotExc; set => Set(ref _lineTotExc, value); }
        private decimal _priceEaExcF;
        public decimal PriceEaExcF { get => _priceEaExcF; set => Set(ref _priceEaExcF, value); }
        private decimal _lineTotExcF;
        public decimal LineTotExcF { get => _lineTotExcF; set => Set(ref _lineTotExcF, value); }
        private string _unitOfMeasure;
        public string UnitOfMeasure { get => _unitOfMeasure; set => Set(ref _unitOfMeasure, value); }
        /// <summary>
        /// GPCalc is a stored decimal, not computed from StandardCost, BuyoutCost, LastPPUnit or
        /// the selling prices here.
        /// </summary>
        private decimal _gPCalc;
        public decimal GPCalc { get => _gPCalc; set => Set(ref _gPCalc, value); }
        private string _processDocID;
        public string ProcessDocID { get => _processDocID; set => Set(ref _processDocID, value); }
        private decimal _lastPPUnit;
        public decimal LastPPUnit { get => _lastPPUnit; set => Set(ref _lastPPUnit, value); }
        /// <summary>
        /// ProcessDocDTID and RowId are two separate int row numbers, and DocLineNumber is a
        /// string. Compared as text, "10" orders before "9", so parse DocLineNumber before sorting
        /// numerically.
        /// </summary>
        private int _processDocDTID;
        public int ProcessDocDTID { get => _processDocDTID; set => Set(ref _processDocDTID, value); }
        private bool _isAutoBuild;
        public bool IsAutoBuild { get => _isAutoBuild; set => Set(ref _isAutoBuild, value); }
        private decimal _stockQty;
        public decimal StockQty { get => _stockQty; set => Set(ref _stockQty, value); }
        private string _projNumber;
        public string ProjNumber { get => _projNumber; set => Set(ref _projNumber, value); }
        private decimal _usedQty;
        public decimal UsedQty { get => _usedQty; set => Set(ref _usedQty, value); }
        private decimal _qtyFromReqvisition;
        public decimal QtyFromReqvisition { get => _qtyFromReqvisition; set => Set(ref _qtyFromReqvisition, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private string _stockUnit;
        public string StockUnit { get => _stockUnit; set => Set(ref _stockUnit, value); }
        /// <summary>
        /// UserData and UserDataFromRequisition are two separate serial lists, and neither is
        /// merged into the other here. Add or Remove on either list changes it without reaching the
        /// setter.
        /// </summary>
        private List<SerialNumberEntity> _userData;
        public List<SerialNumberEntity> UserData { get => _userData; set => Set(ref _userData, value); }
        private List<SerialNumberEntity> _userDataFromRequisition;
        public List<SerialNumberEntity> UserDataFromRequisition { get => _userDataFromRequisition; set => Set(ref _userDataFromRequisition, value); }
        /// <summary>
        /// CreatedDate and UpdatedDate are non-nullable, and CreatedBy and UpdatedBy are plain
        /// strings. Nothing here stamps them, so a line saved without setting them carries
        /// DateTime.MinValue and null.
        /// </summary>
        private DateTime _createdDate;
        public DateTime CreatedDate { get => _createdDate; set => Set(ref _createdDate, value); }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get => _updatedDate; set => Set(ref _updatedDate, value); }
        private string _createdBy;
        public string CreatedBy { get => _createdBy; set => Set(ref _createdBy, value); }
        private string _updatedBy;
        public string UpdatedBy { get => _updatedBy; set => Set(ref _updatedBy, value); }
        private string _binLocation;
        public string BinLocation { get => _binLocation; set => Set(ref _binLocation, value); }
        /// <summary>
        /// OldLocation and OldQty sit next to Location and Qty but are not filled when those
        /// change. To keep the previous values, copy them across before editing Location or Qty.
        /// </summary>
        private string _oldLocation;
        public string OldLocation { get => _oldLocation; set => Set(ref _oldLocation, value); }
        private decimal _oldQty;
        public decimal OldQty { get => _oldQty; set => Set(ref _oldQty, value); }
        private int _rowId;
        public int RowId { get => _rowId; set => Set(ref _rowId, value); }
        private decimal _invoicedQty;
        public decimal InvoicedQty { get => _invoicedQty; set => Set(ref _invoicedQty, value); }
        private string _docLineNumber;
        public string DocLineNumber { get => _docLineNumber; set => Set(ref _docLineNumber, value); }
        /// <summary>
        /// Setting IsDeletedRow changes only this flag. The object itself is not removed from
        /// anything by this class, so readers that should ignore deleted lines must test the flag.
        /// </summary>
        private bool _isDeletedRow;
        public bool IsDeletedRow { get => _isDeletedRow; set => Set(ref _isDeletedRow, value); }
        private int _entID;
        public int EntID { get => _entID; set => Set(ref _entID, value); }
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        /// <summary>
        /// RevisionNumber is an int and RevisionDate a non-nullable date. The line's RevisionNumber
        /// is not tied to the header's RevisionNumber here, so the two can differ.
        /// </summary>
        private int _revisionNumber;
        public int RevisionNumber { get => _revisionNumber; set => Set(ref _revisionNumber, value); }
        private DateTime _revisionDate;
        public DateTime RevisionDate { get => _revisionDate; set => Set(ref _revisionDate, value); }
    }

    public partial class ProcessDocEntity : BaseEntity
    {
        /// <summary>
        /// Header of a process document: parties, dates, totals in plain and F-suffixed form, asset
        /// and job details, print and email flags, formatted totals and audit fields. All of these
        /// are stored values; no total is summed from lines here.
        /// </summary>
        private string _processDocID;
        public string ProcessDocID { get => _processDocID; set => Set(ref _processDocID, value); }
        /// <summary>
        /// Dept is a nullable int and IsInternalAsset a nullable bool, so each has a third state,
        /// null. A test such as IsInternalAsset == true evaluates to false for null, treating it
        /// the same as false.
        /// </summary>
        private int? _dept;
        public int? Dept { get => _dept; set => Set(ref _dept, value); }
        private string _salesName;
        public string SalesName { get => _salesName; set => Set(ref _salesName, value); }
        private DateTime _requiredDate;
        public DateTime RequiredDate { get => _requiredDate; set => Set(ref _requiredDate, value); }
        private string _delMethodCode;
        public string DelMethodCode { get => _delMethodCode; set => Set(ref _delMethodCode, value); }
        private string _statusTypeCode;
        public string StatusTypeCode { get => _statusTypeCode; set => Set(ref _statusTypeCode, value); }
        private string _ownerCode;
        public string OwnerCode { get => _ownerCode; set => Set(ref _ownerCode, value); }
        private string _customerCode;
        public string CustomerCode { get => _customerCode; set => Set(ref _customerCode, value); }
        private string _technician;
        public string Technician { get => _technician; set => Set(ref _technician, value); }
        private DateTime _documentDate;
        public DateTime DocumentDate { get => _documentDate; set => Set(ref _documentDate, value); }
        /// <summary>
        /// DiscPerc and DiscAmt are both stored. For example, a SubTotal of 200 with a DiscPerc of
        /// 10 does not set DiscAmt to 20 here, so each must be written.
        /// </summary>
        private decimal _discPerc;
        public decimal DiscPerc { get => _discPerc; set => Set(ref _discPerc, value); }
        private string _referenceNumber;
        public string ReferenceNumber { get => _referenceNumber; set => Set(ref _referenceNumber, value); }
        private string _notes;
        public string Notes { get => _notes; set => Set(ref _notes, value); }
        private string _serviceableItemCode;
        public string ServiceableItemCode { get => _serviceableItemCode; set => Set(ref _serviceableItemCode, value); }
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        private string _addInfo;
        public string AddInfo { get => _addInfo; set => Set(ref _addInfo, value); }
        private decimal _subTotal;
        public decimal SubTotal { get => _subTotal; set => Set(ref _subTotal, value); }
        private decimal _discAmt;
        public decimal DiscAmt { get => _discAmt; set => Set(ref _discAmt, value); }
        private decimal _vAT;
        public decimal VAT { get => _vAT; set => Set(ref _vAT, value); }
        private decimal _deliveryCost;
        public decimal DeliveryCost { get => _deliveryCost; set => Set(ref _deliveryCost, value); }
        private decimal _subTotalF;
        public decimal SubTotalF { get => _subTotalF; set => Set(ref _subTotalF, value); }
        private decimal _discAmtF;
        public decimal DiscAmtF { get => _discAmtF; set => Set(ref _discAmtF, value); }
        private decimal _vATF;
        public decimal VATF { get => _vATF; set => Set(ref _vATF, value); }
        private decimal _totalF;
        public decimal TotalF { get => _totalF; set => Set(ref _totalF, value); }
        private decimal _exchange;
        public decimal Exchange { get => _exchange; set => Set(ref _exchange, value); }
        private decimal _deliveryCostF;
        public decimal DeliveryCostF { get => _deliveryCostF; set => Set(ref _deliveryCostF, value); }
        private bool? _isInternalAsset;
        public bool? IsInternalAsset { get => _isInternalAsset; set => Set(ref _isInternalAsset, value); }
        private string _ownerDetails;
        public string OwnerDetails { get => _ownerDetails; set => Set(ref _ownerDetails, value); }
        private string _customerDetails;
        public string CustomerDetails { get => _customerDetails; set => Set(ref _customerDetails, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private decimal _totalWeight;
        public decimal TotalWeight { get => _totalWeight; set => Set(ref _totalWeight, value); }
        private decimal _totalVolWeight;
        public decimal TotalVolWeight { get => _totalVolWeight; set => Set(ref _totalVolWeight, value); }
        private string _serviceableItemName;
        public string ServiceableItemName { get => _serviceableItemName; set => Set(ref _serviceableItemName, value); }
        private string _term;
        public string Term { get => _term; set => Set(ref _term, value); }
        /// <summary>
        /// JobTemplateID is a long held beside the string codes TemplateCode and JobTemplateCode.
        /// None of the three is resolved from another in this class.
        /// </summary>
        private long _jobTemplateID;
        public long JobTemplateID { get => _jobTemplateID; set => Set(ref _jobTemplateID, value); }
        private string _quoteDocID;
        public string QuoteDocID { get => _quoteDocID; set => Set(ref _quoteDocID, value); }
        private bool _cleared;
        public bool Cleared { get => _cleared; set => Set(ref _cleared, value); }
        private string _assetNumber;
        public string AssetNumber { get => _assetNumber; set => Set(ref _assetNumber, value); }
        private string _assetServiceCostAccount;
        public string AssetServiceCostAccount { get => _assetServiceCostAccount; set => Set(ref _assetServiceCostAccount, value); }
        /// <summary>
        /// SystemDate and JournalDate are nullable. DocumentDate, RequiredDate, CreatedDate,
        /// UpdatedDate, StartTime and EndTime are not, and read DateTime.MinValue when unset. No
        /// check keeps EndTime after StartTime.
        /// </summary>
        private DateTime? _systemDate;
        public DateTime? SystemDate { get => _systemDate; set => Set(ref _systemDate, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        /// <summary>
        /// InventoryTotal, LabourTotal, BuyOutsTotal and RecoveryTotal, with their F twins, are
        /// separate stored totals. Nothing here checks that they add up to SubTotal or Total.
        /// </summary>
        private decimal _inventoryTotal;
        public decimal InventoryTotal { get => _inventoryTotal; set => Set(ref _inventoryTotal, value); }
        private decimal _labourTotal;
        public decimal LabourTotal { get => _labourTotal; set => Set(ref _labourTotal, value); }
        private decimal _buyOutsTotal;
        public decimal BuyOutsTotal { get => _buyOutsTotal; set => Set(ref _buyOutsTotal, value); }
        private decimal _recoveryTotal;
        public decimal RecoveryTotal { get => _recoveryTotal; set => Set(ref _recoveryTotal, value); }
        private string _vATNo;
        public string VATNo { get => _vATNo; set => Set(ref _vATNo, value); }
        private string _shipTo;
        public string ShipTo { get => _shipTo; set => Set(ref _shipTo, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private int _docType;
        public int DocType { get => _docType; set => Set(ref _docType, value); }
        private decimal _inventoryTotalF;
        public decimal InventoryTotalF { get => _inventoryTotalF; set => Set(ref _inventoryTotalF, value); }
        private decimal _labourTotalF;
        public decimal LabourTotalF { get => _labourTotalF; set => Set(ref _labourTotalF, value); }
        private decimal _buyOutsTotalF;
        public decimal BuyOutsTotalF { get => _buyOutsTotalF; set => Set(ref _buyOutsTotalF, value); }
        private decimal _recoveryTotalF;
        public decimal RecoveryTotalF { get => _recoveryTotalF; set => Set(ref _recoveryTotalF, value); }
        /// <summary>
        /// Printed and Emailed start false and change only when assigned. No member of this class
        /// sets them when a document is output.
        /// </summary>
        private bool _printed;
        public bool Printed { get => _printed; set => Set(ref _printed, value); }
        private bool _emailed;
        public bool Emailed { get => _emailed; set => Set(ref _emailed, value); }
        private int _revisionNumber;
        public int RevisionNumber { get => _revisionNumber; set => Set(ref _revisionNumber, value); }
        /// <summary>
        /// SubFormated, VATFormatted, TotFormatted and DiscFormatted are display strings kept apart
        /// from the decimals, and none is refreshed when its decimal changes. The first is spelled
        /// SubFormated, so binding or reflection by name must use that exact spelling.
        /// </summary>
        private string _subFormated;
        public string SubFormated { get => _subFormated; set => Set(ref _subFormated, value); }
        private string _vATFormatted;
        public string VATFormatted { get => _vATFormatted; set => Set(ref _vATFormatted, value); }
        private string _totFormatted;
        public string TotFormatted { get => _totFormatted; set => Set(ref _totFormatted, value); }
        private string _discFormatted;
        public string DiscFormatted { get => _discFormatted; set => Set(ref _discFormatted, value); }
        private DateTime _createdDate;
        public DateTime CreatedDate { get => _createdDate; set => Set(ref _createdDate, value); }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get => _updatedDate; set => Set(ref _updatedDate, value); }
        private string _createdBy;
        public string CreatedBy { get => _createdBy; set => Set(ref _createdBy, value); }
        private string _updatedBy;
        public string UpdatedBy { get => _updatedBy; set => Set(ref _updatedBy, value); }
        private DateTime _startTime;
        public DateTime StartTime { get => _startTime; set => Set(ref _startTime, value); }
        private DateTime _endTime;
        public DateTime EndTime { get => _endTime; set => Set(ref _endTime, value); }
        private string _subject;
        public string Subject { get => _subject; set => Set(ref _subject, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private string _templateCode;
        public string TemplateCode { get => _templateCode; set => Set(ref _templateCode, value); }
        /// <summary>
        /// JobStatus and DocType are bare ints with no range check, so any int value is accepted.
        /// </summary>
        private int _jobStatus;
        public int JobStatus { get => _jobStatus; set => Set(ref _jobStatus, value); }
        private string _lPO;
        public string LPO { get => _lPO; set => Set(ref _lPO, value); }
        private string _jobTemplateCode;
        public string JobTemplateCode { get => _jobTemplateCode; set => Set(ref _jobTemplateCode, value); }
        private string _paidByStr;
        public string PaidByStr { get => _paidByStr; set => Set(ref _paidByStr, value); }
    }

    public partial class ProcessDocREVEntity : BaseEntity
    {
        /// <summary>
        /// Summary row for one revision of a process document, keyed by ProcessDocID together with
        /// RevisionNumber, EntID and Module. It holds only identity, customer, dates, creator and
        /// Total, with no lines.
        /// </summary>
        private string _customerDetails;
        public string CustomerDetails { get => _customerDetails; set => Set(ref _customerDetails, value); }
        private string _customerCode;
        public string CustomerCode { get => _customerCode; set => Set(ref _customerCode, value); }
        private int _entID;
        public int EntID { get => _entID; set => Set(ref _entID, value); }
        private string _processDocID;
        public string ProcessDocID { get => _processDocID; set => Set(ref _processDocID, value); }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get => _systemDate; set => Set(ref _systemDate, value); }
        private DateTime _documentDate;
        public DateTime DocumentDate { get => _documentDate; set => Set(ref _documentDate, value); }
        private string _createdBy;
        public string CreatedBy { get => _createdBy; set => Set(ref _createdBy, value); }
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        private int _revisionNumber;
        public int RevisionNumber { get => _revisionNumber; set => Set(ref _revisionNumber, value); }
        /// <summary>
        /// Module is a bare int with no range check. EntID and RevisionNumber also start at 0, so
        /// an unfilled row cannot be told from revision 0 by these fields alone.
        /// </summary>
        private int _module;
        public int Module { get => _module; set => Set(ref _module, value); }
    }

    public partial class ProjectAllocationEntity : BaseEntity
    {
        /// <summary>
        /// Allocates a part to a project, a stage and a department. Department is nullable, so null
        /// is a state distinct from department 0.
        /// </summary>
        private string _projNumber;
        public string ProjNumber { get => _projNumber; set => Set(ref _projNumber, value); }
        private string _stage;
        public string Stage { get => _stage; set => Set(ref _stage, value); }
        private int? _department;
        public int? Department { get => _department; set => Set(ref _department, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
    }

    public partial class ProjectsPickerEntity : BaseEntity
    {
        /// <summary>
        /// Row for choosing a project. Status is a byte, so it holds only 0 to 255. StatusName is a
        /// separate string and is not derived from Status here.
        /// </summary>
        private string _projectNumber;
        public string ProjectNumber { get => _projectNumber; set => Set(ref _projectNumber, value); }
        private string _statusName;
        public string StatusName { get => _statusName; set => Set(ref _statusName, value); }
        private string _projectName;
        public string ProjectName { get => _projectName; set => Set(ref _projectName, value); }
        private string _customerDetail;
        public string CustomerDetail { get => _customerDetail; set => Set(ref _customerDetail, value); }
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        private string _customerDescription;
        public string CustomerDescription { get => _customerDescription; set => Set(ref _customerDescription, value); }
        private byte _status;
        public byte Status { get => _status; set => Set(ref _status, value); }
    }

    public partial class ProvinceEntity : BaseEntity
    {
        /// <summary>
        /// A province name with its ProvinceOld value and an int ProvinceId. ProvinceOld changes
        /// only by assignment, so code that renames a province must copy the current Province into
        /// it before overwriting if the prior name is needed.
        /// </summary>
        private string _province;
        public string Province { get => _province; set => Set(ref _province, value); }
        private string _provinceOld;
        public string ProvinceOld { get => _provinceOld; set => Set(ref _provinceOld, value); }
        private int _provinceId;
        public int ProvinceId { get => _provinceId; set => Set(ref _provinceId, value); }
    }

    public partial class PurchaseDocPickerCustomEntity : BaseEntity
    {
        /// <summary>
        /// Row in a purchase-document picker. Amount is a string and Total a decimal, with TotalF
        /// and IsForeign beside them. Amount is not formatted from Total here, and sorting on
        /// Amount compares text.
        /// </summary>
        private string _vendorName;
        public string VendorName { get => _vendorName; set => Set(ref _vendorName, value); }
        /// <summary>
        /// Several document ids sit side by side: InvPDocID, OrdPGDocID, OrdPDocID, OrdDocID and
        /// InvDocID. Each starts null and none is required here, so any of them may be absent on a
        /// given row.
        /// </summary>
        private string _invPDocID;
        public string InvPDocID { get => _invPDocID; set => Set(ref _invPDocID, value); }
        private string _ordPGDocID;
        public string OrdPGDocID { get => _ordPGDocID; set => Set(ref _ordPGDocID, value); }
        private string _ordPDocID;
        public string OrdPDocID { get => _ordPDocID; set => Set(ref _ordPDocID, value); }
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        private string _amount;
        public string Amount { get => _amount; set => Set(ref _amount, value); }
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private string _vendorDescription;
        public string VendorDescription { get => _vendorDescription; set => Set(ref _vendorDescription, value); }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private string _ordDocID;
        public string OrdDocID { get => _ordDocID; set => Set(ref _ordDocID, value); }
        private string _invDocID;
        public string InvDocID { get => _invDocID; set => Set(ref _invDocID, value); }
        private string _soldTo;
        public string SoldTo { get => _soldTo; set => Set(ref _soldTo, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private decimal _totalF;
        public decimal TotalF { get => _totalF; set => Set(ref _totalF, value); }
        private bool _isBookmark;
        public bool IsBookmark { get => _isBookmark; set => Set(ref _isBookmark, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        private string _vendInvNo;
        public string VendInvNo { get => _vendInvNo; set => Set(ref _vendInvNo, value); }
    }

    public partial class PurchasesCopySOSearchGetEntity : BaseEntity
    {
        /// <summary>
        /// One sales line offered for copying into a purchase document; IsSelected starts false.
        /// PriceEaExc, PriceEaInc, LineTaxAmt and LineTotInc are stored as given and are not
        /// reconciled with one another or with Qty and LineDiscPerc.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private bool _isSelected;
        public bool IsSelected { get => _isSelected; set => Set(ref _isSelected, value); }
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private decimal _priceEaInc;
        public decimal PriceEaInc { get => _priceEaInc; set => Set(ref _priceEaInc, value); }
        private string _shipTo;
        public string ShipTo { get => _shipTo; set => Set(ref _shipTo, value); }
        private string _partDesc;
        public string PartDesc { get => _partDesc; set => Set(ref _partDesc, value); }
        private decimal _lineDiscPerc;
        public decimal LineDiscPerc { get => _lineDiscPerc; set => Set(ref _lineDiscPerc, value); }
        /// <summary>
        /// UserData is a List of serial entries. Its contents can change through Add or Remove
        /// without calling the setter.
        /// </summary>
        private List<SerialNumberEntity> _userData;
        public List<SerialNumberEntity> UserData { get => _userData; set => Set(ref _userData, value); }
        private string _invOrdDocID;
        public string InvOrdDocID { get => _invOrdDocID; set => Set(ref _invOrdDocID, value); }
        private decimal _priceEaExc;
        public decimal PriceEaExc { get => _priceEaExc; set => Set(ref _priceEaExc, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        private string _extendedDescription;
        public string ExtendedDescription { get => _extendedDescription; set => Set(ref _extendedDescription, value); }
        private decimal _lineTaxAmt;
        public decimal LineTaxAmt { get => _lineTaxAmt; set => Set(ref _lineTaxAmt, value); }
        private decimal _lineTotInc;
        public decimal LineTotInc { get => _lineTotInc; set => Set(ref _lineTotInc, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
    }

    public partial class PurchasesCopySOSearchSetEntity : BaseEntity
    {
        /// <summary>
        /// Search and bookmark settings for the copy search. BookmarkType1 to BookmarkType6 are six
        /// independent ints held beside BookmarkIndex, FilterIndex and ViewType, and none of them
        /// is range-checked.
        /// </summary>
        private int _bookmarkType1;
        public int BookmarkType1 { get => _bookmarkType1; set => Set(ref _bookmarkType1, value); }
        private int _bookmarkType2;
        public int BookmarkType2 { get => _bookmarkType2; set => Set(ref _bookmarkType2, value); }
        private int _bookmarkType3;
        public int BookmarkType3 { get => _bookmarkType3; set => Set(ref _bookmarkType3, value); }
        private string _name;
        public string Name { get => _name; set => Set(ref _name, value); }
        private int _bookmarkIndex;
        public int BookmarkIndex { get => _bookmarkIndex; set => Set(ref _bookmarkIndex, value); }
        private bool _isBookmark;
        public bool IsBookmark { get => _isBookmark; set => Set(ref _isBookmark, value); }
        private string _search;
        public string Search { get => _search; set => Set(ref _search, value); }
        private int _viewType;
        public int ViewType { get => _viewType; set => Set(ref _viewType, value); }
        /// <summary>
        /// StartDate is nullable but EndDate is not, so an unset EndDate reads DateTime.MinValue. A
        /// StartDate that is set with EndDate left unset therefore gives an end earlier than the
        /// start.
        /// </summary>
        private DateTime? _startDate;
        public DateTime? StartDate { get => _startDate; set => Set(ref _startDate, value); }
        private DateTime _endDate;
        public DateTime EndDate { get => _endDate; set => Set(ref _endDate, value); }
        private int _bookmarkType4;
        public int BookmarkType4 { get => _bookmarkType4; set => Set(ref _bookmarkType4, value); }
        private int _bookmarkType5;
        public int BookmarkType5 { get => _bookmarkType5; set => Set(ref _bookmarkType5, value); }
        private int _bookmarkType6;
        public int BookmarkType6 { get => _bookmarkType6; set => Set(ref _bookmarkType6, value); }
        /// <summary>
        /// IsARFHQCreatePurchaseOrder, IsWorkOrder and IsInventoryOnly are separate bools, and no
        /// combination of them is excluded here.
        /// </summary>
        private bool _isARFHQCreatePurchaseOrder;
        public bool IsARFHQCreatePurchaseOrder { get => _isARFHQCreatePurchaseOrder; set => Set(ref _isARFHQCreatePurchaseOrder, value); }
        private bool _isWorkOrder;
        public bool IsWorkOrder { get => _isWorkOrder; set => Set(ref _isWorkOrder, value); }
        private bool _isInventoryOnly;
        public bool IsInventoryOnly { get => _isInventoryOnly; set => Set(ref _isInventoryOnly, value); }
        private int _filterIndex;
        public int FilterIndex { get => _filterIndex; set => Set(ref _filterIndex, value); }
        private string _invDocID;
        public string InvDocID { get => _invDocID; set => Set(ref _invDocID, value); }
    }

    public partial class ReceiptPickerCustomEntity : BaseEntity
    {
        /// <summary>
        /// Filter for picking receipts: a customer, a GL number and a date window. PickerStartDate
        /// and PickerEndDate are non-nullable, start at DateTime.MinValue, and have no ordering
        /// check.
        /// </summary>
        private string _pickedCustomer;
        public string PickedCustomer { get => _pickedCustomer; set => Set(ref _pickedCustomer, value); }
        private string _gLNumber;
        public string GLNumber { get => _gLNumber; set => Set(ref _gLNumber, value); }
        private DateTime _pickerStartDate;
        public DateTime PickerStartDate { get => _pickerStartDate; set => Set(ref _pickerStartDate, value); }
        private DateTime _pickerEndDate;
        public DateTime PickerEndDate { get => _pickerEndDate; set => Set(ref _pickerEndDate, value); }
    }

    public partial class ReceiptStatusEntity : BaseEntity
    {
        /// <summary>
        /// Records a request and response pair for one invoice, with a QR code string and a result
        /// code; all five start null. The result property is named resultCd in lower camel case.
        /// Reflection lookup by name is case-sensitive by default, so a search for "ResultCd" will
        /// not find it.
        /// </summary>
        private string _invoiceNum;
        public string InvoiceNum { get => _invoiceNum; set => Set(ref _invoiceNum, value); }
        private string _request;
        public string Request { get => _request; set => Set(ref _request, value); }
        private string _response;
        public string Response { get => _response; set => Set(ref _response, value); }
        private string _qRcode;
        public string QRcode { get => _qRcode; set => Set(ref _qRcode, value); }
        private string _resultCd;
        public string resultCd { get => _resultCd; set => Set(ref _resultCd, value); }
    }

    public partial class ReceiptsCustomerEntity : BaseEntity
    {
        /// <summary>
        /// One customer document line in a receipt allocation, holding due, original, discount, tax
        /// and receipt amounts in plain, F-suffixed and Home forms. Each is stored separately. For
        /// example, a DueAmountIncl of 115 and a ReceiptAmount of 100 do not set Variance to 15
        /// here.
        /// </summary>
        private decimal _dueAmountIncl;
        public decimal DueAmountIncl { get => _dueAmountIncl; set => Set(ref _dueAmountIncl, value); }
        private decimal _receiptAmount;
        public decimal ReceiptAmount { get => _receiptAmount; set => Set(ref _receiptAmount, value); }
        private decimal _discTaken;
        public decimal DiscTaken { get => _discTaken; set => Set(ref _discTaken, value); }
        /// <summary>
        /// TransType is an int and TransactionType a byte, held separately. Copying the int into
        /// the byte needs an explicit cast. In an unchecked context the cast keeps only the low 8
        /// bits, so 300 becomes 44.
        /// </summary>
        private int _transType;
        public int TransType { get => _transType; set => Set(ref _transType, value); }
        private decimal _dueAmountExcl;
        public decimal DueAmountExcl { get => _dueAmountExcl; set => Set(ref _dueAmountExcl, value); }
        private decimal _actHomeAmt;
        public decimal ActHomeAmt { get => _actHomeAmt; set => Set(ref _actHomeAmt, value); }
        private decimal _dueAmtHome;
        public decimal DueAmtHome { get => _dueAmtHome; set => Set(ref _dueAmtHome, value); }
        private string _documentNumber;
        public string DocumentNumber { get => _documentNumber; set => Set(ref _documentNumber, value); }
        private decimal _variance;
        public decimal Variance { get => _variance; set => Set(ref _variance, value); }
        private decimal _actPrepayAmt;
        public decimal ActPrepayAmt { get => _actPrepayAmt; set => Set(ref _actPrepayAmt, value); }
        private decimal _invAmount;
        public decimal InvAmount { get => _invAmount; set => Set(ref _invAmount, value); }
        private decimal _discAvailable;
        public decimal DiscAvailable { get => _discAvailable; set => Set(ref _discAvailable, value); }
        private decimal _invAmountF;
        public decimal InvAmountF { get => _invAmountF; set => Set(ref _invAmountF, value); }
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        private decimal _wHTax;
        public decimal WHTax { get => _wHTax; set => Set(ref _wHTax, value); }
        private decimal _receiptsAmt;
        public decimal ReceiptsAmt { get => _receiptsAmt; set => Set(ref _receiptsAmt, value); }
        /// <summary>
        /// LngID is a long and GUID is a Guid. Both are set independently, and neither is derived
        /// from the other.
        /// </summary>
        private long _lngID;
        public long LngID { get => _lngID; set => Set(ref _lngID, value); }
        private decimal _origAmountIncl;
        public decimal OrigAmountIncl { get => _origAmountIncl; set => Set(ref _origAmountIncl, value); }
        private string _orderNumber;
        public string OrderNumber { get => _orderNumber; set => Set(ref _orderNumber, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private decimal _origAmountExcl;
        public decimal OrigAmountExcl { get => _origAmountExcl; set => Set(ref _origAmountExcl, value); }
        /// <summary>
        /// JournalDate is nullable, so an unposted line can hold null here. DiscExpires, just
        /// below, cannot be null.
        /// </summary>
        private DateTime? _journalDate;
        public DateTime? JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private decimal _amountF;
        public decimal AmountF { get => _amountF; set => Set(ref _amountF, value); }
        private decimal _origHome;
        public decimal OrigHome { get => _origHome; set => Set(ref _origHome, value); }
        private decimal _discAvailF;
        public decimal DiscAvailF { get => _discAvailF; set => Set(ref _discAvailF, value); }
        private decimal _vAT;
        public decimal VAT { get => _vAT; set => Set(ref _vAT, value); }
        private decimal _vATF;
        public decimal VATF { get => _vATF; set => Set(ref _vATF, value); }
        private string _jEDocID;
        public string JEDocID { get => _jEDocID; set => Set(ref _jEDocID, value); }
        /// <summary>
        /// DiscExpires is non-nullable, so a line with no discount date reads DateTime.MinValue,
        /// which is earlier than any real date. A comparison against the current date would treat
        /// such a line as already expired.
        /// </summary>
        private DateTime _discExpires;
        public DateTime DiscExpires { get => _discExpires; set => Set(ref _discExpires, value); }
        private Guid _gUID;
        public Guid GUID { get => _gUID; set => Set(ref _gUID, value); }
        private decimal _discAvailHome;
        public decimal DiscAvailHome { get => _discAvailHome; set => Set(ref _discAvailHome, value); }
        /// <summary>
        /// Amount2 and AmountF2 form a second pair beside Amount and AmountF. Nothing here sums the
        /// pairs or copies values between them.
        /// </summary>
        private decimal _amount2;
        public decimal Amount2 { get => _amount2; set => Set(ref _amount2, value); }
        private byte _transactionType;
        public byte TransactionType { get => _transactionType; set => Set(ref _transactionType, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private decimal _amountF2;
        public decimal AmountF2 { get => _amountF2; set => Set(ref _amountF2, value); }
    }

    public partial class ReceiptsDetailsEntity : BaseEntity
    {
    }

    public partial class ReceiptsPickerEntity : BaseEntity
    {
        /// <summary>
        /// Row for picking a receipt. DisplayAmountCurrency is a string kept apart from Amount,
        /// AmountF and Currency, so changing an amount does not update the shown text. Journal is a
        /// bool and JournalDate a nullable date, each set separately.
        /// </summary>
        private string _displayAmountCurrency;
        public string DisplayAmountCurrency { get => _displayAmountCurrency; set => Set(ref _displayAmountCurrency, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        private string _customerDesc;
        public string CustomerDesc { get => _customerDesc; set => Set(ref _customerDesc, value); }
        private string _source;
        public string Source { get => _source; set => Set(ref _source, value); }
        private bool _journal;
        public bool Journal { get => _journal; set => Set(ref _journal, value); }
        private int _payId;
        public int PayId { get => _payId; set => Set(ref _payId, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private decimal _amountF;
        public decimal AmountF { get => _amountF; set => Set(ref _amountF, value); }
    }

    public partial class RepackReasonEntity : BaseEntity
    {
        /// <summary>
        /// A repackaging reason code with a description, an Inactive flag and a long ID.
        /// RequisitionReasonEntity has the same four-field shape, but its property names begin
        /// RequisitionReason instead of RepackagingReason, so the two cannot be mapped to each
        /// other by name.
        /// </summary>
        private string _repackagingReasonCode;
        public string RepackagingReasonCode { get => _repackagingReasonCode; set => Set(ref _repackagingReasonCode, value); }
        private string _repackagingReasonDesc;
        public string RepackagingReasonDesc { get => _repackagingReasonDesc; set => Set(ref _repackagingReasonDesc, value); }
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
    }

    public partial class RequisitionHelperEntity : BaseEntity
    {
        /// <summary>
        /// Gathers what one inventory requisition needs: component lines, bin rows, document
        /// identity, journal id, user and owner, a currency code, a stock flag, a work-in-progress
        /// account and a GL helper. The two collections are ObservableCollection, which raises its
        /// own CollectionChanged on Add or Remove. Those edits bypass this setter, which runs only
        /// when a collection is replaced.
        /// </summary>
        private ObservableCollection<WorkshopWIPCompDTEntity> _inventoryRequisitionEntities;
        public ObservableCollection<WorkshopWIPCompDTEntity> InventoryRequisitionEntities { get => _inventoryRequisitionEntities; set => Set(ref _inventoryRequisitionEntities, value); }
        private string _selectedProcessJobNumber;
        public string SelectedProcessJobNumber { get => _selectedProcessJobNumber; set => Set(ref _selectedProcessJobNumber, value); }
        private ObservableCollection<InvExtBinEntity> _listInvBinExtRowid;
        public ObservableCollection<InvExtBinEntity> ListInvBinExtRowid { get => _listInvBinExtRowid; set => Set(ref _listInvBinExtRowid, value); }
        private string _docNumber;
        public string DocNumber { get => _docNumber; set => Set(ref _docNumber, value); }
        private DateTime _documentDate;
        public DateTime DocumentDate { get => _documentDate; set => Set(ref _documentDate, value); }
        /// <summary>
        /// JournalID is a long that starts at 0, so an unassigned JournalID and an id of 0 look the
        /// same here.
        /// </summary>
        private long _journalID;
        public long JournalID { get => _journalID; set => Set(ref _journalID, value); }
        private string _technicianName;
        public string TechnicianName { get => _technicianName; set => Set(ref _technicianName, value); }
        private string _ownerCode;
        public string OwnerCode { get => _ownerCode; set => Set(ref _ownerCode, value); }
        /// <summary>
        /// PL_HomeCurrencyCode and PL_NonIntegratedStock keep their prefix and underscore as named.
        /// They are plain stored values, not live lookups, so they change only when assigned.
        /// </summary>
        private string _pL_HomeCurrencyCode;
        public string PL_HomeCurrencyCode { get => _pL_HomeCurrencyCode; set => Set(ref _pL_HomeCurrencyCode, value); }
        private string _currentUser;
        public string CurrentUser { get => _currentUser; set => Set(ref _currentUser, value); }
        private bool _pL_NonIntegratedStock;
        public bool PL_NonIntegratedStock { get => _pL_NonIntegratedStock; set => Set(ref _pL_NonIntegratedStock, value); }
        private string _linkedAccountWorkInProgress;
        public string LinkedAccountWorkInProgress { get => _linkedAccountWorkInProgress; set => Set(ref _linkedAccountWorkInProgress, value); }
        /// <summary>
        /// GLHelper holds a reference to a GLEntryHelperEntity. Edits made through that reference
        /// change the shared object without calling this setter.
        /// </summary>
        private GLEntryHelperEntity _gLHelper;
        public GLEntryHelperEntity GLHelper { get => _gLHelper; set => Set(ref _gLHelper, value); }
    }

    public partial class RequisitionReasonEntity : BaseEntity
    {
        /// <summary>
        /// A requisition reason code and description, with an Inactive flag that starts false and a
        /// long ID that starts at 0. No uniqueness of code or ID is enforced in this class.
        /// </summary>
        private string _requisitionReasonCode;
        public string RequisitionReasonCode { get => _requisitionReasonCode; set => Set(ref _requisitionReasonCode, value); }
        private string _requisitionReasonDesc;
        public string RequisitionReasonDesc { get => _requisitionReasonDesc; set => Set(ref _requisitionReasonDesc, value); }
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
    }
}
