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
    public partial class SMSControlEntity : BaseEntity
    {
        private string _sMSPwd;
        public string SMSPwd { get { return _sMSPwd; } set { _sMSPwd = value; OnPropertyChanged(nameof(SMSPwd)); } }
        private string _provider;
        public string Provider { get { return _provider; } set { _provider = value; OnPropertyChanged(nameof(Provider)); } }
        private string _sMSUser;
        public string SMSUser { get { return _sMSUser; } set { _sMSUser = value; OnPropertyChanged(nameof(SMSUser)); } }
        private string _sender;
        public string Sender { get { return _sender; } set { _sender = value; OnPropertyChanged(nameof(Sender)); } }
        private bool _isProviderPalNewChecked;
        public bool IsProviderPalNewChecked { get { return _isProviderPalNewChecked; } set { _isProviderPalNewChecked = value; OnPropertyChanged(nameof(IsProviderPalNewChecked)); } }
        private bool _isProviderNoneChecked;
        public bool IsProviderNoneChecked { get { return _isProviderNoneChecked; } set { _isProviderNoneChecked = value; OnPropertyChanged(nameof(IsProviderNoneChecked)); } }
        private bool _isProviderPalOldChecked;
        public bool IsProviderPalOldChecked { get { return _isProviderPalOldChecked; } set { _isProviderPalOldChecked = value; OnPropertyChanged(nameof(IsProviderPalOldChecked)); } }
        private bool _inverseDisableSMS;
        public bool InverseDisableSMS { get { return _inverseDisableSMS; } set { _inverseDisableSMS = value; OnPropertyChanged(nameof(InverseDisableSMS)); } }
        private bool _disableSMS;
        public bool DisableSMS { get { return _disableSMS; } set { _disableSMS = value; OnPropertyChanged(nameof(DisableSMS)); } }
        private string _countryTelCode;
        public string CountryTelCode { get { return _countryTelCode; } set { _countryTelCode = value; OnPropertyChanged(nameof(CountryTelCode)); } }
        private int _receiveID;
        public int ReceiveID { get { return _receiveID; } set { _receiveID = value; OnPropertyChanged(nameof(ReceiveID)); } }
    }

    public partial class SMSDebtCollectionDisplayEntity : BaseEntity
    {
        private bool _isRowSelected;
        public bool IsRowSelected { get { return _isRowSelected; } set { _isRowSelected = value; OnPropertyChanged(nameof(IsRowSelected)); } }
        private string _cellPhone;
        public string CellPhone { get { return _cellPhone; } set { _cellPhone = value; OnPropertyChanged(nameof(CellPhone)); } }
        private int _current;
        public int Current { get { return _current; } set { _current = value; OnPropertyChanged(nameof(Current)); } }
        private string _period2;
        public string Period2 { get { return _period2; } set { _period2 = value; OnPropertyChanged(nameof(Period2)); } }
        private string _period3;
        public string Period3 { get { return _period3; } set { _period3 = value; OnPropertyChanged(nameof(Period3)); } }
        private string _period4;
        public string Period4 { get { return _period4; } set { _period4 = value; OnPropertyChanged(nameof(Period4)); } }
        private string _period5;
        public string Period5 { get { return _period5; } set { _period5 = value; OnPropertyChanged(nameof(Period5)); } }
    }

    public partial class SMSMessagesEntity : BaseEntity
    {
        private string _cellNumber;
        public string CellNumber { get { return _cellNumber; } set { _cellNumber = value; OnPropertyChanged(nameof(CellNumber)); } }
        private string _message;
        public string Message { get { return _message; } set { _message = value; OnPropertyChanged(nameof(Message)); } }
        private bool _isReply;
        public bool IsReply { get { return _isReply; } set { _isReply = value; OnPropertyChanged(nameof(IsReply)); } }
        private string _serverID;
        public string ServerID { get { return _serverID; } set { _serverID = value; OnPropertyChanged(nameof(ServerID)); } }
        private bool _isProcessed;
        public bool IsProcessed { get { return _isProcessed; } set { _isProcessed = value; OnPropertyChanged(nameof(IsProcessed)); } }
        private DateTime _enteredDate;
        public DateTime EnteredDate { get { return _enteredDate; } set { _enteredDate = value; OnPropertyChanged(nameof(EnteredDate)); } }
        private bool _isSent;
        public bool IsSent { get { return _isSent; } set { _isSent = value; OnPropertyChanged(nameof(IsSent)); } }
        private string _sentBy;
        public string SentBy { get { return _sentBy; } set { _sentBy = value; OnPropertyChanged(nameof(SentBy)); } }
        private DateTime _sentDate;
        public DateTime SentDate { get { return _sentDate; } set { _sentDate = value; OnPropertyChanged(nameof(SentDate)); } }
        private long _id;
        public long Id { get { return _id; } set { _id = value; OnPropertyChanged(nameof(Id)); } }
        private string _serverResponse;
        public string ServerResponse { get { return _serverResponse; } set { _serverResponse = value; OnPropertyChanged(nameof(ServerResponse)); } }
    }

    public partial class SMSNumberLookupEntity : BaseEntity
    {
        private string _cellNumber;
        public string CellNumber { get { return _cellNumber; } set { _cellNumber = value; OnPropertyChanged(nameof(CellNumber)); } }
    }

    public partial class SMSOutlookEntity : BaseEntity
    {
        private string _cellNumber;
        public string CellNumber { get { return _cellNumber; } set { _cellNumber = value; OnPropertyChanged(nameof(CellNumber)); } }
        private bool _isSelected;
        public bool IsSelected { get { return _isSelected; } set { _isSelected = value; OnPropertyChanged(nameof(IsSelected)); } }
        private string _name;
        public string Name { get { return _name; } set { _name = value; OnPropertyChanged(nameof(Name)); } }
        private string _company;
        public string Company { get { return _company; } set { _company = value; OnPropertyChanged(nameof(Company)); } }
    }

    public partial class SMSRemindersEntity : BaseEntity
    {
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
        private string _custDesc;
        public string CustDesc { get { return _custDesc; } set { _custDesc = value; OnPropertyChanged(nameof(CustDesc)); } }
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private DateTime _nextSend;
        public DateTime NextSend { get { return _nextSend; } set { _nextSend = value; OnPropertyChanged(nameof(NextSend)); } }
        private int _freq;
        public int Freq { get { return _freq; } set { _freq = value; OnPropertyChanged(nameof(Freq)); } }
        private string _message;
        public string Message { get { return _message; } set { _message = value; OnPropertyChanged(nameof(Message)); } }
    }

    public partial class SMSSearchNumberEntity : BaseEntity
    {
    }

    public partial class SOEdconEntity : BaseEntity
    {
    }

    public partial class SPCommissionReport : BaseEntity
    {
        private string _salesPersonNameList;
        public string SalesPersonNameList { get { return _salesPersonNameList; } set { _salesPersonNameList = value; OnPropertyChanged(nameof(SalesPersonNameList)); } }
        private bool _isOptSummary;
        public bool IsOptSummary { get { return _isOptSummary; } set { _isOptSummary = value; OnPropertyChanged(nameof(IsOptSummary)); } }
        private bool _isOptDetailChecked;
        public bool IsOptDetailChecked { get { return _isOptDetailChecked; } set { _isOptDetailChecked = value; OnPropertyChanged(nameof(IsOptDetailChecked)); } }
        private bool _isSPLineLevel;
        public bool IsSPLineLevel { get { return _isSPLineLevel; } set { _isSPLineLevel = value; OnPropertyChanged(nameof(IsSPLineLevel)); } }
        private DateTime _sQStart;
        public DateTime SQStart { get { return _sQStart; } set { _sQStart = value; OnPropertyChanged(nameof(SQStart)); } }
        private DateTime _sQEnd;
        public DateTime SQEnd { get { return _sQEnd; } set { _sQEnd = value; OnPropertyChanged(nameof(SQEnd)); } }
        private string _salesPersonName;
        public string SalesPersonName { get { return _salesPersonName; } set { _salesPersonName = value; OnPropertyChanged(nameof(SalesPersonName)); } }
        private decimal _revenue;
        public decimal Revenue { get { return _revenue; } set { _revenue = value; OnPropertyChanged(nameof(Revenue)); } }
        private string _grossGP;
        public string GrossGP { get { return _grossGP; } set { _grossGP = value; OnPropertyChanged(nameof(GrossGP)); } }
        private decimal _margin;
        public decimal Margin { get { return _margin; } set { _margin = value; OnPropertyChanged(nameof(Margin)); } }
        private string _commissionable;
        public string Commissionable { get { return _commissionable; } set { _commissionable = value; OnPropertyChanged(nameof(Commissionable)); } }
        private decimal _commission;
        public decimal Commission { get { return _commission; } set { _commission = value; OnPropertyChanged(nameof(Commission)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private DateTime _paidDate;
        public DateTime PaidDate { get { return _paidDate; } set { _paidDate = value; OnPropertyChanged(nameof(PaidDate)); } }
        private string _invDocID;
        public string InvDocID { get { return _invDocID; } set { _invDocID = value; OnPropertyChanged(nameof(InvDocID)); } }
        private string _customer;
        public string Customer { get { return _customer; } set { _customer = value; OnPropertyChanged(nameof(Customer)); } }
    }

    public partial class SalesCycleRunEntity : BaseEntity
    {
        private string _delMethodOutput;
        public string DelMethodOutput { get { return _delMethodOutput; } set { _delMethodOutput = value; OnPropertyChanged(nameof(DelMethodOutput)); } }
        private string _invoiceAmount;
        public string InvoiceAmount { get { return _invoiceAmount; } set { _invoiceAmount = value; OnPropertyChanged(nameof(InvoiceAmount)); } }
        private string _status;
        public string Status { get { return _status; } set { _status = value; OnPropertyChanged(nameof(Status)); } }
        private int _imageIndex;
        public int ImageIndex { get { return _imageIndex; } set { _imageIndex = value; OnPropertyChanged(nameof(ImageIndex)); } }
        private int _delMethod;
        public int DelMethod { get { return _delMethod; } set { _delMethod = value; OnPropertyChanged(nameof(DelMethod)); } }
        private string _cycName;
        public string CycName { get { return _cycName; } set { _cycName = value; OnPropertyChanged(nameof(CycName)); } }
    }

    public partial class SalesCyclesEntity : BaseEntity
    {
        private string _cycName;
        public string CycName { get { return _cycName; } set { _cycName = value; OnPropertyChanged(nameof(CycName)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private DateTime _lastProcDate;
        public DateTime LastProcDate { get { return _lastProcDate; } set { _lastProcDate = value; OnPropertyChanged(nameof(LastProcDate)); } }
    }

    public partial class SalesDocInfoEntity : BaseEntity
    {
        private long? _overdue;
        public long? Overdue { get { return _overdue; } set { _overdue = value; OnPropertyChanged(nameof(Overdue)); } }
        private string _document;
        public string Document { get { return _document; } set { _document = value; OnPropertyChanged(nameof(Document)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private long? _amountDue;
        public long? AmountDue { get { return _amountDue; } set { _amountDue = value; OnPropertyChanged(nameof(AmountDue)); } }
        private long? _currentDue;
        public long? CurrentDue { get { return _currentDue; } set { _currentDue = value; OnPropertyChanged(nameof(CurrentDue)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private DateTime _documentDate;
        public DateTime DocumentDate { get { return _documentDate; } set { _documentDate = value; OnPropertyChanged(nameof(DocumentDate)); } }
        private DateTime _requiredDate;
        public DateTime RequiredDate { get { return _requiredDate; } set { _requiredDate = value; OnPropertyChanged(nameof(RequiredDate)); } }
        private DateTime _dueDate;
        public DateTime DueDate { get { return _dueDate; } set { _dueDate = value; OnPropertyChanged(nameof(DueDate)); } }
        private bool _isSummary;
        public bool IsSummary { get { return _isSummary; } set { _isSummary = value; OnPropertyChanged(nameof(IsSummary)); } }
        private string _term;
        public string Term { get { return _term; } set { _term = value; OnPropertyChanged(nameof(Term)); } }
    }

    public partial class SalesDocPartialEntity : BaseEntity
    {
        private string _documentNumber;
        public string DocumentNumber { get { return _documentNumber; } set { _documentNumber = value; OnPropertyChanged(nameof(DocumentNumber)); } }
        private bool _isSelected;
        public bool IsSelected { get { return _isSelected; } set { _isSelected = value; OnPropertyChanged(nameof(IsSelected)); } }
        private string _customerName;
        public string CustomerName { get { return _customerName; } set { _customerName = value; OnPropertyChanged(nameof(CustomerName)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private string _customerDesc;
        public string CustomerDesc { get { return _customerDesc; } set { _customerDesc = value; OnPropertyChanged(nameof(CustomerDesc)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private string _department;
        public string Department { get { return _department; } set { _department = value; OnPropertyChanged(nameof(Department)); } }
        private string _term;
        public string Term { get { return _term; } set { _term = value; OnPropertyChanged(nameof(Term)); } }
        private decimal _deliveryCost;
        public decimal DeliveryCost { get { return _deliveryCost; } set { _deliveryCost = value; OnPropertyChanged(nameof(DeliveryCost)); } }
        private string _salesName;
        public string SalesName { get { return _salesName; } set { _salesName = value; OnPropertyChanged(nameof(SalesName)); } }
        private decimal _discPerc;
        public decimal DiscPerc { get { return _discPerc; } set { _discPerc = value; OnPropertyChanged(nameof(DiscPerc)); } }
        private string _delMethodCode;
        public string DelMethodCode { get { return _delMethodCode; } set { _delMethodCode = value; OnPropertyChanged(nameof(DelMethodCode)); } }
    }

    public partial class SalesEntity : BaseEntity
    {
        private string _number;
        public string Number { get { return _number; } set { _number = value; OnPropertyChanged(nameof(Number)); } }
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private decimal _stockQty;
        public decimal StockQty { get { return _stockQty; } set { _stockQty = value; OnPropertyChanged(nameof(StockQty)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private decimal _price;
        public decimal Price { get { return _price; } set { _price = value; OnPropertyChanged(nameof(Price)); } }
        private decimal _discountPercentage;
        public decimal DiscountPercentage { get { return _discountPercentage; } set { _discountPercentage = value; OnPropertyChanged(nameof(DiscountPercentage)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private object _taxObject;
        public object TaxObject { get { return _taxObject; } set { _taxObject = value; OnPropertyChanged(nameof(TaxObject)); } }
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private decimal _tax;
        public decimal Tax { get { return _tax; } set { _tax = value; OnPropertyChanged(nameof(Tax)); } }
        private decimal _cost;
        public decimal Cost { get { return _cost; } set { _cost = value; OnPropertyChanged(nameof(Cost)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private decimal _origDiscountPercent;
        public decimal OrigDiscountPercent { get { return _origDiscountPercent; } set { _origDiscountPercent = value; OnPropertyChanged(nameof(OrigDiscountPercent)); } }
        private string _unit;
        public string Unit { get { return _unit; } set { _unit = value; OnPropertyChanged(nameof(Unit)); } }
        private bool _isInventorySerial;
        public bool IsInventorySerial { get { return _isInventorySerial; } set { _isInventorySerial = value; OnPropertyChanged(nameof(IsInventorySerial)); } }
        private int _lineNumber;
        public int LineNumber { get { return _lineNumber; } set { _lineNumber = value; OnPropertyChanged(nameof(LineNumber)); } }
        private decimal _discount;
        public decimal Discount { get { return _discount; } set { _discount = value; OnPropertyChanged(nameof(Discount)); } }
        private List<SerialNumberEntity> _userData;
        public List<SerialNumberEntity> UserData { get { return _userData; } set { _userData = value; OnPropertyChanged(nameof(UserData)); } }
        private string _binId;
        public string BinId { get { return _binId; } set { _binId = value; OnPropertyChanged(nameof(BinId)); } }
        private decimal _marginPercentage;
        public decimal MarginPercentage { get { return _marginPercentage; } set { _marginPercentage = value; OnPropertyChanged(nameof(MarginPercentage)); } }
        private string _serialOrLot;
        public string SerialOrLot { get { return _serialOrLot; } set { _serialOrLot = value; OnPropertyChanged(nameof(SerialOrLot)); } }
        private decimal _jobQty;
        public decimal JobQty { get { return _jobQty; } set { _jobQty = value; OnPropertyChanged(nameof(JobQty)); } }
        private decimal _invoicedQty;
        public decimal InvoicedQty { get { return _invoicedQty; } set { _invoicedQty = value; OnPropertyChanged(nameof(InvoicedQty)); } }
        private bool _isDiscountTAX;
        public bool IsDiscountTAX { get { return _isDiscountTAX; } set { _isDiscountTAX = value; OnPropertyChanged(nameof(IsDiscountTAX)); } }
        private decimal _sellFromStock;
        public decimal SellFromStock { get { return _sellFromStock; } set { _sellFromStock = value; OnPropertyChanged(nameof(SellFromStock)); } }
        private string _salesPerson;
        public string SalesPerson { get { return _salesPerson; } set { _salesPerson = value; OnPropertyChanged(nameof(SalesPerson)); } }
        private decimal _origPrice;
        public decimal OrigPrice { get { return _origPrice; } set { _origPrice = value; OnPropertyChanged(nameof(OrigPrice)); } }
        private decimal _usedQty;
        public decimal UsedQty { get { return _usedQty; } set { _usedQty = value; OnPropertyChanged(nameof(UsedQty)); } }
        private string _stockUnit;
        public string StockUnit { get { return _stockUnit; } set { _stockUnit = value; OnPropertyChanged(nameof(StockUnit)); } }
        private int _rowId;
        public int RowId { get { return _rowId; } set { _rowId = value; OnPropertyChanged(nameof(RowId)); } }
        private bool _isSerialDimension;
        public bool IsSerialDimension { get { return _isSerialDimension; } set { _isSerialDimension = value; OnPropertyChanged(nameof(IsSerialDimension)); } }
        private Guid _transactionFieldGUID;
        public Guid TransactionFieldGUID { get { return _transactionFieldGUID; } set { _transactionFieldGUID = value; OnPropertyChanged(nameof(TransactionFieldGUID)); } }
        private string _binLocation;
        public string BinLocation { get { return _binLocation; } set { _binLocation = value; OnPropertyChanged(nameof(BinLocation)); } }
        private decimal _itemWeight;
        public decimal ItemWeight { get { return _itemWeight; } set { _itemWeight = value; OnPropertyChanged(nameof(ItemWeight)); } }
        private decimal _volumetricWeight;
        public decimal VolumetricWeight { get { return _volumetricWeight; } set { _volumetricWeight = value; OnPropertyChanged(nameof(VolumetricWeight)); } }
        private string _binCode;
        public string BinCode { get { return _binCode; } set { _binCode = value; OnPropertyChanged(nameof(BinCode)); } }
        private string _previousSalesperson;
        public string PreviousSalesperson { get { return _previousSalesperson; } set { _previousSalesperson = value; OnPropertyChanged(nameof(PreviousSalesperson)); } }
        private bool _isCostDel;
        public bool IsCostDel { get { return _isCostDel; } set { _isCostDel = value; OnPropertyChanged(nameof(IsCostDel)); } }
        private string _unitOfMeasureWeight;
        public string UnitOfMeasureWeight { get { return _unitOfMeasureWeight; } set { _unitOfMeasureWeight = value; OnPropertyChanged(nameof(UnitOfMeasureWeight)); } }
        private bool _isMarginOverride;
        public bool IsMarginOverride { get { return _isMarginOverride; } set { _isMarginOverride = value; OnPropertyChanged(nameof(IsMarginOverride)); } }
        private string _extended;
        public string Extended { get { return _extended; } set { _extended = value; OnPropertyChanged(nameof(Extended)); } }
        private decimal _openQty;
        public decimal OpenQty { get { return _openQty; } set { _openQty = value; OnPropertyChanged(nameof(OpenQty)); } }
        private Guid _containerItemGUID;
        public Guid ContainerItemGUID { get { return _containerItemGUID; } set { _containerItemGUID = value; OnPropertyChanged(nameof(ContainerItemGUID)); } }
        private string _dimensionProfile;
        public string DimensionProfile { get { return _dimensionProfile; } set { _dimensionProfile = value; OnPropertyChanged(nameof(DimensionProfile)); } }
        private decimal _sOQtyRemain;
        public decimal SOQtyRemain { get { return _sOQtyRemain; } set { _sOQtyRemain = value; OnPropertyChanged(nameof(SOQtyRemain)); } }
        private decimal _sOQty;
        public decimal SOQty { get { return _sOQty; } set { _sOQty = value; OnPropertyChanged(nameof(SOQty)); } }
        private decimal _origSOQtyStock;
        public decimal OrigSOQtyStock { get { return _origSOQtyStock; } set { _origSOQtyStock = value; OnPropertyChanged(nameof(OrigSOQtyStock)); } }
        private decimal _oldQty;
        public decimal OldQty { get { return _oldQty; } set { _oldQty = value; OnPropertyChanged(nameof(OldQty)); } }
        private string _line1;
        public string Line1 { get { return _line1; } set { _line1 = value; OnPropertyChanged(nameof(Line1)); } }
        private string _line2;
        public string Line2 { get { return _line2; } set { _line2 = value; OnPropertyChanged(nameof(Line2)); } }
        private string _line3;
        public string Line3 { get { return _line3; } set { _line3 = value; OnPropertyChanged(nameof(Line3)); } }
        private string _line4;
        public string Line4 { get { return _line4; } set { _line4 = value; OnPropertyChanged(nameof(Line4)); } }
        private string _line5;
        public string Line5 { get { return _line5; } set { _line5 = value; OnPropertyChanged(nameof(Line5)); } }
        private string _line6;
        public string Line6 { get { return _line6; } set { _line6 = value; OnPropertyChanged(nameof(Line6)); } }
        private string _line7;
        public string Line7 { get { return _line7; } set { _line7 = value; OnPropertyChanged(nameof(Line7)); } }
        private string _line8;
        public string Line8 { get { return _line8; } set { _line8 = value; OnPropertyChanged(nameof(Line8)); } }
        private string _line9;
        public string Line9 { get { return _line9; } set { _line9 = value; OnPropertyChanged(nameof(Line9)); } }
        private string _line10;
        public string Line10 { get { return _line10; } set { _line10 = value; OnPropertyChanged(nameof(Line10)); } }
        private string _line11;
        public string Line11 { get { return _line11; } set { _line11 = value; OnPropertyChanged(nameof(Line11)); } }
        private string _line12;
        public string Line12 { get { return _line12; } set { _line12 = value; OnPropertyChanged(nameof(Line12)); } }
        private int _imageCount;
        public int ImageCount { get { return _imageCount; } set { _imageCount = value; OnPropertyChanged(nameof(ImageCount)); } }
        private decimal _sellQty;
        public decimal SellQty { get { return _sellQty; } set { _sellQty = value; OnPropertyChanged(nameof(SellQty)); } }
        private string _inv1;
        public string Inv1 { get { return _inv1; } set { _inv1 = value; OnPropertyChanged(nameof(Inv1)); } }
        private string _inv2;
        public string Inv2 { get { return _inv2; } set { _inv2 = value; OnPropertyChanged(nameof(Inv2)); } }
        private string _inv3;
        public string Inv3 { get { return _inv3; } set { _inv3 = value; OnPropertyChanged(nameof(Inv3)); } }
        private string _inv4;
        public string Inv4 { get { return _inv4; } set { _inv4 = value; OnPropertyChanged(nameof(Inv4)); } }
        private string _inv5;
        public string Inv5 { get { return _inv5; } set { _inv5 = value; OnPropertyChanged(nameof(Inv5)); } }
        private string _inv6;
        public string Inv6 { get { return _inv6; } set { _inv6 = value; OnPropertyChanged(nameof(Inv6)); } }
        private bool _isContainerItem;
        public bool IsContainerItem { get { return _isContainerItem; } set { _isContainerItem = value; OnPropertyChanged(nameof(IsContainerItem)); } }
        private bool _isUpsellItem;
        public bool IsUpsellItem { get { return _isUpsellItem; } set { _isUpsellItem = value; OnPropertyChanged(nameof(IsUpsellItem)); } }
        private bool _isCostPriceDefault;
        public bool IsCostPriceDefault { get { return _isCostPriceDefault; } set { _isCostPriceDefault = value; OnPropertyChanged(nameof(IsCostPriceDefault)); } }
        private string _projectName;
        public string ProjectName { get { return _projectName; } set { _projectName = value; OnPropertyChanged(nameof(ProjectName)); } }
        private decimal _remainOnSO;
        public decimal RemainOnSO { get { return _remainOnSO; } set { _remainOnSO = value; OnPropertyChanged(nameof(RemainOnSO)); } }
        private bool _isUpsellItemLaunched;
        public bool IsUpsellItemLaunched { get { return _isUpsellItemLaunched; } set { _isUpsellItemLaunched = value; OnPropertyChanged(nameof(IsUpsellItemLaunched)); } }
        private decimal _costPriceValue;
        public decimal CostPriceValue { get { return _costPriceValue; } set { _costPriceValue = value; OnPropertyChanged(nameof(CostPriceValue)); } }
        private Guid _dimensionGUID;
        public Guid DimensionGUID { get { return _dimensionGUID; } set { _dimensionGUID = value; OnPropertyChanged(nameof(DimensionGUID)); } }
        private int _billingMethod;
        public int BillingMethod { get { return _billingMethod; } set { _billingMethod = value; OnPropertyChanged(nameof(BillingMethod)); } }
        private bool _isAllowChngPrice;
        public bool IsAllowChngPrice { get { return _isAllowChngPrice; } set { _isAllowChngPrice = value; OnPropertyChanged(nameof(IsAllowChngPrice)); } }
        private bool _isCostPriceOverride;
        public bool IsCostPriceOverride { get { return _isCostPriceOverride; } set { _isCostPriceOverride = value; OnPropertyChanged(nameof(IsCostPriceOverride)); } }
        private string _oldLocation;
        public string OldLocation { get { return _oldLocation; } set { _oldLocation = value; OnPropertyChanged(nameof(OldLocation)); } }
        private string _typeDesc;
        public string TypeDesc { get { return _typeDesc; } set { _typeDesc = value; OnPropertyChanged(nameof(TypeDesc)); } }
        private bool _isUseMTV;
        public bool IsUseMTV { get { return _isUseMTV; } set { _isUseMTV = value; OnPropertyChanged(nameof(IsUseMTV)); } }
        private decimal _minTaxAmount;
        public decimal MinTaxAmount { get { return _minTaxAmount; } set { _minTaxAmount = value; OnPropertyChanged(nameof(MinTaxAmount)); } }
        private decimal _qtyFromReqvisition;
        public decimal QtyFromReqvisition { get { return _qtyFromReqvisition; } set { _qtyFromReqvisition = value; OnPropertyChanged(nameof(QtyFromReqvisition)); } }
        private decimal _cashPrice;
        public decimal CashPrice { get { return _cashPrice; } set { _cashPrice = value; OnPropertyChanged(nameof(CashPrice)); } }
        private string _sODocNum;
        public string SODocNum { get { return _sODocNum; } set { _sODocNum = value; OnPropertyChanged(nameof(SODocNum)); } }
        private bool _isSOToSI;
        public bool IsSOToSI { get { return _isSOToSI; } set { _isSOToSI = value; OnPropertyChanged(nameof(IsSOToSI)); } }
        private bool _isApplyDiscountRow;
        public bool IsApplyDiscountRow { get { return _isApplyDiscountRow; } set { _isApplyDiscountRow = value; OnPropertyChanged(nameof(IsApplyDiscountRow)); } }
        private bool _allowEditing;
        public bool AllowEditing { get { return _allowEditing; } set { _allowEditing = value; OnPropertyChanged(nameof(AllowEditing)); } }
        private bool _isSQToSI;
        public bool IsSQToSI { get { return _isSQToSI; } set { _isSQToSI = value; OnPropertyChanged(nameof(IsSQToSI)); } }
        private string _sQDocNum;
        public string SQDocNum { get { return _sQDocNum; } set { _sQDocNum = value; OnPropertyChanged(nameof(SQDocNum)); } }
        private bool _isVisible;
        public bool IsVisible { get { return _isVisible; } set { _isVisible = value; OnPropertyChanged(nameof(IsVisible)); } }
        private decimal _origQtyRemain;
        public decimal OrigQtyRemain { get { return _origQtyRemain; } set { _origQtyRemain = value; OnPropertyChanged(nameof(OrigQtyRemain)); } }
        private decimal _costPriceTotal;
        public decimal CostPriceTotal { get { return _costPriceTotal; } set { _costPriceTotal = value; OnPropertyChanged(nameof(CostPriceTotal)); } }
        private bool _isCancelItemOrder;
        public bool IsCancelItemOrder { get { return _isCancelItemOrder; } set { _isCancelItemOrder = value; OnPropertyChanged(nameof(IsCancelItemOrder)); } }
        private decimal _taxAmount;
        public decimal TaxAmount { get { return _taxAmount; } set { _taxAmount = value; OnPropertyChanged(nameof(TaxAmount)); } }
        private decimal _taxableAmount;
        public decimal TaxableAmount { get { return _taxableAmount; } set { _taxableAmount = value; OnPropertyChanged(nameof(TaxableAmount)); } }
        private bool _isVisibleUsedQtyTooltip;
        public bool IsVisibleUsedQtyTooltip { get { return _isVisibleUsedQtyTooltip; } set { _isVisibleUsedQtyTooltip = value; OnPropertyChanged(nameof(IsVisibleUsedQtyTooltip)); } }
        private bool _isVoucherEnabled;
        public bool IsVoucherEnabled { get { return _isVoucherEnabled; } set { _isVoucherEnabled = value; OnPropertyChanged(nameof(IsVoucherEnabled)); } }
        private string _voucherCode;
        public string VoucherCode { get { return _voucherCode; } set { _voucherCode = value; OnPropertyChanged(nameof(VoucherCode)); } }
        private string _origPriceCode;
        public string OrigPriceCode { get { return _origPriceCode; } set { _origPriceCode = value; OnPropertyChanged(nameof(OrigPriceCode)); } }
        private decimal _taxAmount2;
        public decimal TaxAmount2 { get { return _taxAmount2; } set { _taxAmount2 = value; OnPropertyChanged(nameof(TaxAmount2)); } }
        private bool _isNewInAdjust;
        public bool IsNewInAdjust { get { return _isNewInAdjust; } set { _isNewInAdjust = value; OnPropertyChanged(nameof(IsNewInAdjust)); } }
        private string _userDataFromRequisition;
        public string UserDataFromRequisition { get { return _userDataFromRequisition; } set { _userDataFromRequisition = value; OnPropertyChanged(nameof(UserDataFromRequisition)); } }
        private string _docLineNumber;
        public string DocLineNumber { get { return _docLineNumber; } set { _docLineNumber = value; OnPropertyChanged(nameof(DocLineNumber)); } }
        private bool _isNewInConvert;
        public bool IsNewInConvert { get { return _isNewInConvert; } set { _isNewInConvert = value; OnPropertyChanged(nameof(IsNewInConvert)); } }
        private decimal _lineAmount;
        public decimal LineAmount { get { return _lineAmount; } set { _lineAmount = value; OnPropertyChanged(nameof(LineAmount)); } }
        private decimal _manualTaxValue1;
        public decimal ManualTaxValue1 { get { return _manualTaxValue1; } set { _manualTaxValue1 = value; OnPropertyChanged(nameof(ManualTaxValue1)); } }
        private decimal _manualTaxValue2;
        public decimal ManualTaxValue2 { get { return _manualTaxValue2; } set { _manualTaxValue2 = value; OnPropertyChanged(nameof(ManualTaxValue2)); } }
        private decimal _manualTaxValue3;
        public decimal ManualTaxValue3 { get { return _manualTaxValue3; } set { _manualTaxValue3 = value; OnPropertyChanged(nameof(ManualTaxValue3)); } }
        private int _upsellItemGuid;
        public int UpsellItemGuid { get { return _upsellItemGuid; } set { _upsellItemGuid = value; OnPropertyChanged(nameof(UpsellItemGuid)); } }
        private int _invItemID;
        public int InvItemID { get { return _invItemID; } set { _invItemID = value; OnPropertyChanged(nameof(InvItemID)); } }
        private decimal _quotedQty;
        public decimal QuotedQty { get { return _quotedQty; } set { _quotedQty = value; OnPropertyChanged(nameof(QuotedQty)); } }
        private decimal _amountForUsedQty;
        public decimal AmountForUsedQty { get { return _amountForUsedQty; } set { _amountForUsedQty = value; OnPropertyChanged(nameof(AmountForUsedQty)); } }
        private int _processDocDTID;
        public int ProcessDocDTID { get { return _processDocDTID; } set { _processDocDTID = value; OnPropertyChanged(nameof(ProcessDocDTID)); } }
        private bool _isCashPrice;
        public bool IsCashPrice { get { return _isCashPrice; } set { _isCashPrice = value; OnPropertyChanged(nameof(IsCashPrice)); } }
        private bool _isAutoBuild;
        public bool IsAutoBuild { get { return _isAutoBuild; } set { _isAutoBuild = value; OnPropertyChanged(nameof(IsAutoBuild)); } }
        private decimal _frgtValue;
        public decimal FrgtValue { get { return _frgtValue; } set { _frgtValue = value; OnPropertyChanged(nameof(FrgtValue)); } }
        private decimal _workAmount;
        public decimal WorkAmount { get { return _workAmount; } set { _workAmount = value; OnPropertyChanged(nameof(WorkAmount)); } }
        private decimal _taxAmount3;
        public decimal TaxAmount3 { get { return _taxAmount3; } set { _taxAmount3 = value; OnPropertyChanged(nameof(TaxAmount3)); } }
        private bool _isApplyEmbeddedTypeQuantity;
        public bool IsApplyEmbeddedTypeQuantity { get { return _isApplyEmbeddedTypeQuantity; } set { _isApplyEmbeddedTypeQuantity = value; OnPropertyChanged(nameof(IsApplyEmbeddedTypeQuantity)); } }
        private bool _isDAToSI;
        public bool IsDAToSI { get { return _isDAToSI; } set { _isDAToSI = value; OnPropertyChanged(nameof(IsDAToSI)); } }
        private string _dADocNum;
        public string DADocNum { get { return _dADocNum; } set { _dADocNum = value; OnPropertyChanged(nameof(DADocNum)); } }
        private string _inventoryTaxCode;
        public string InventoryTaxCode { get { return _inventoryTaxCode; } set { _inventoryTaxCode = value; OnPropertyChanged(nameof(InventoryTaxCode)); } }
        private decimal _sOMarginPercentage;
        public decimal SOMarginPercentage { get { return _sOMarginPercentage; } set { _sOMarginPercentage = value; OnPropertyChanged(nameof(SOMarginPercentage)); } }
        private bool _serialValid;
        public bool SerialValid { get { return _serialValid; } set { _serialValid = value; OnPropertyChanged(nameof(SerialValid)); } }
        private decimal _standardCost;
        public decimal StandardCost { get { return _standardCost; } set { _standardCost = value; OnPropertyChanged(nameof(StandardCost)); } }
        private bool _isGPCell;
        public bool IsGPCell { get { return _isGPCell; } set { _isGPCell = value; OnPropertyChanged(nameof(IsGPCell)); } }
        private decimal _netPercentage;
        public decimal NetPercentage { get { return _netPercentage; } set { _netPercentage = value; OnPropertyChanged(nameof(NetPercentage)); } }
        private decimal _discountAmount;
        public decimal DiscountAmount { get { return _discountAmount; } set { _discountAmount = value; OnPropertyChanged(nameof(DiscountAmount)); } }
        private string _hSCode;
        public string HSCode { get { return _hSCode; } set { _hSCode = value; OnPropertyChanged(nameof(HSCode)); } }
        private string _hSDesc;
        public string HSDesc { get { return _hSDesc; } set { _hSDesc = value; OnPropertyChanged(nameof(HSDesc)); } }
        private string _salesDecimalQty;
        public string SalesDecimalQty { get { return _salesDecimalQty; } set { _salesDecimalQty = value; OnPropertyChanged(nameof(SalesDecimalQty)); } }
        private int _invItemUnitID;
        public int InvItemUnitID { get { return _invItemUnitID; } set { _invItemUnitID = value; OnPropertyChanged(nameof(InvItemUnitID)); } }
        private int _locID;
        public int LocID { get { return _locID; } set { _locID = value; OnPropertyChanged(nameof(LocID)); } }
        private string _taxObjectByte;
        public string TaxObjectByte { get { return _taxObjectByte; } set { _taxObjectByte = value; OnPropertyChanged(nameof(TaxObjectByte)); } }
        private Guid _inventoryGUID;
        public Guid InventoryGUID { get { return _inventoryGUID; } set { _inventoryGUID = value; OnPropertyChanged(nameof(InventoryGUID)); } }
        private bool _isDimensionsRequired;
        public bool IsDimensionsRequired { get { return _isDimensionsRequired; } set { _isDimensionsRequired = value; OnPropertyChanged(nameof(IsDimensionsRequired)); } }
        private string _locationName;
        public string LocationName { get { return _locationName; } set { _locationName = value; OnPropertyChanged(nameof(LocationName)); } }
        private decimal _stockQuantity;
        public decimal StockQuantity { get { return _stockQuantity; } set { _stockQuantity = value; OnPropertyChanged(nameof(StockQuantity)); } }
        private decimal _orgStockQuantity;
        public decimal OrgStockQuantity { get { return _orgStockQuantity; } set { _orgStockQuantity = value; OnPropertyChanged(nameof(OrgStockQuantity)); } }
        private decimal _costPrice;
        public decimal CostPrice { get { return _costPrice; } set { _costPrice = value; OnPropertyChanged(nameof(CostPrice)); } }
        private decimal _origCostPrice;
        public decimal OrigCostPrice { get { return _origCostPrice; } set { _origCostPrice = value; OnPropertyChanged(nameof(OrigCostPrice)); } }
        private string _inventoryType;
        public string InventoryType { get { return _inventoryType; } set { _inventoryType = value; OnPropertyChanged(nameof(InventoryType)); } }
        private bool _isBuyoutItem;
        public bool IsBuyoutItem { get { return _isBuyoutItem; } set { _isBuyoutItem = value; OnPropertyChanged(nameof(IsBuyoutItem)); } }
        private int _vatType;
        public int VatType { get { return _vatType; } set { _vatType = value; OnPropertyChanged(nameof(VatType)); } }
        private bool _taxCodeIsValid;
        public bool TaxCodeIsValid { get { return _taxCodeIsValid; } set { _taxCodeIsValid = value; OnPropertyChanged(nameof(TaxCodeIsValid)); } }
        private decimal _marginAmount;
        public decimal MarginAmount { get { return _marginAmount; } set { _marginAmount = value; OnPropertyChanged(nameof(MarginAmount)); } }
        private bool _isCashAmountApplied;
        public bool IsCashAmountApplied { get { return _isCashAmountApplied; } set { _isCashAmountApplied = value; OnPropertyChanged(nameof(IsCashAmountApplied)); } }
        private decimal _amountIncTax;
        public decimal AmountIncTax { get { return _amountIncTax; } set { _amountIncTax = value; OnPropertyChanged(nameof(AmountIncTax)); } }
        private string _allocateInv;
        public string AllocateInv { get { return _allocateInv; } set { _allocateInv = value; OnPropertyChanged(nameof(AllocateInv)); } }
        private bool _isBuyout;
        public bool IsBuyout { get { return _isBuyout; } set { _isBuyout = value; OnPropertyChanged(nameof(IsBuyout)); } }
        private bool _isRowReadOnly;
        public bool IsRowReadOnly { get { return _isRowReadOnly; } set { _isRowReadOnly = value; OnPropertyChanged(nameof(IsRowReadOnly)); } }
        private string _evolveKeyForPricingGP;
        public string EvolveKeyForPricingGP { get { return _evolveKeyForPricingGP; } set { _evolveKeyForPricingGP = value; OnPropertyChanged(nameof(EvolveKeyForPricingGP)); } }
        private decimal _headerDiscLabelAmount;
        public decimal HeaderDiscLabelAmount { get { return _headerDiscLabelAmount; } set { _headerDiscLabelAmount = value; OnPropertyChanged(nameof(HeaderDiscLabelAmount)); } }
        private string _priceCode;
        public string PriceCode { get { return _priceCode; } set { _priceCode = value; OnPropertyChanged(nameof(PriceCode)); } }
        private bool _isForeignCurrency;
        public bool IsForeignCurrency { get { return _isForeignCurrency; } set { _isForeignCurrency = value; OnPropertyChanged(nameof(IsForeignCurrency)); } }
        private string _multiCurrencyProfileCode;
        public string MultiCurrencyProfileCode { get { return _multiCurrencyProfileCode; } set { _multiCurrencyProfileCode = value; OnPropertyChanged(nameof(MultiCurrencyProfileCode)); } }
        private string _priceFractionRounding;
        public string PriceFractionRounding { get { return _priceFractionRounding; } set { _priceFractionRounding = value; OnPropertyChanged(nameof(PriceFractionRounding)); } }
        private decimal _tradeDiscAmount;
        public decimal TradeDiscAmount { get { return _tradeDiscAmount; } set { _tradeDiscAmount = value; OnPropertyChanged(nameof(TradeDiscAmount)); } }
        private bool _sVCBased;
        public bool SVCBased { get { return _sVCBased; } set { _sVCBased = value; OnPropertyChanged(nameof(SVCBased)); } }
        private bool _invoiceFirm;
        public bool InvoiceFirm { get { return _invoiceFirm; } set { _invoiceFirm = value; OnPropertyChanged(nameof(InvoiceFirm)); } }
        private bool _isMajorDimension;
        public bool IsMajorDimension { get { return _isMajorDimension; } set { _isMajorDimension = value; OnPropertyChanged(nameof(IsMajorDimension)); } }
        private int _mEmployeeNumber;
        public int MEmployeeNumber { get { return _mEmployeeNumber; } set { _mEmployeeNumber = value; OnPropertyChanged(nameof(MEmployeeNumber)); } }
        private bool _invLinked;
        public bool InvLinked { get { return _invLinked; } set { _invLinked = value; OnPropertyChanged(nameof(InvLinked)); } }
        private decimal _buyoutDelInvQty;
        public decimal BuyoutDelInvQty { get { return _buyoutDelInvQty; } set { _buyoutDelInvQty = value; OnPropertyChanged(nameof(BuyoutDelInvQty)); } }
        private bool _isInventoryLot;
        public bool IsInventoryLot { get { return _isInventoryLot; } set { _isInventoryLot = value; OnPropertyChanged(nameof(IsInventoryLot)); } }
        private bool _isMethod;
        public bool IsMethod { get { return _isMethod; } set { _isMethod = value; OnPropertyChanged(nameof(IsMethod)); } }
        private string _rEName;
        public string REName { get { return _rEName; } set { _rEName = value; OnPropertyChanged(nameof(REName)); } }
        private bool _isDeletedRow;
        public bool IsDeletedRow { get { return _isDeletedRow; } set { _isDeletedRow = value; OnPropertyChanged(nameof(IsDeletedRow)); } }
    }

    public partial class SalesHelperEntity : BaseEntity
    {
        private string _documentNumber;
        public string DocumentNumber { get { return _documentNumber; } set { _documentNumber = value; OnPropertyChanged(nameof(DocumentNumber)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private string _salesEntities;
        public string SalesEntities { get { return _salesEntities; } set { _salesEntities = value; OnPropertyChanged(nameof(SalesEntities)); } }
        private byte _transactionType;
        public byte TransactionType { get { return _transactionType; } set { _transactionType = value; OnPropertyChanged(nameof(TransactionType)); } }
        private decimal _vAT;
        public decimal VAT { get { return _vAT; } set { _vAT = value; OnPropertyChanged(nameof(VAT)); } }
        private long _nextInvoiceNumber;
        public long NextInvoiceNumber { get { return _nextInvoiceNumber; } set { _nextInvoiceNumber = value; OnPropertyChanged(nameof(NextInvoiceNumber)); } }
        private long _nextQuoteNumber;
        public long NextQuoteNumber { get { return _nextQuoteNumber; } set { _nextQuoteNumber = value; OnPropertyChanged(nameof(NextQuoteNumber)); } }
        private string _documentType;
        public string DocumentType { get { return _documentType; } set { _documentType = value; OnPropertyChanged(nameof(DocumentType)); } }
        private long _nextSONumber;
        public long NextSONumber { get { return _nextSONumber; } set { _nextSONumber = value; OnPropertyChanged(nameof(NextSONumber)); } }
        private long _nextCNNumber;
        public long NextCNNumber { get { return _nextCNNumber; } set { _nextCNNumber = value; OnPropertyChanged(nameof(NextCNNumber)); } }
        private string _exceptionData;
        public string ExceptionData { get { return _exceptionData; } set { _exceptionData = value; OnPropertyChanged(nameof(ExceptionData)); } }
        private decimal _discountAmount;
        public decimal DiscountAmount { get { return _discountAmount; } set { _discountAmount = value; OnPropertyChanged(nameof(DiscountAmount)); } }
        private decimal _subTotal;
        public decimal SubTotal { get { return _subTotal; } set { _subTotal = value; OnPropertyChanged(nameof(SubTotal)); } }
        private string _notes;
        public string Notes { get { return _notes; } set { _notes = value; OnPropertyChanged(nameof(Notes)); } }
        private string _tempGuid;
        public string TempGuid { get { return _tempGuid; } set { _tempGuid = value; OnPropertyChanged(nameof(TempGuid)); } }
        private decimal _discountPercentage;
        public decimal DiscountPercentage { get { return _discountPercentage; } set { _discountPercentage = value; OnPropertyChanged(nameof(DiscountPercentage)); } }
        private long _nextCRNumber;
        public long NextCRNumber { get { return _nextCRNumber; } set { _nextCRNumber = value; OnPropertyChanged(nameof(NextCRNumber)); } }
        private decimal _totalLaybyTendered;
        public decimal TotalLaybyTendered { get { return _totalLaybyTendered; } set { _totalLaybyTendered = value; OnPropertyChanged(nameof(TotalLaybyTendered)); } }
        private string _invNumber;
        public string InvNumber { get { return _invNumber; } set { _invNumber = value; OnPropertyChanged(nameof(InvNumber)); } }
        private string _sONumber;
        public string SONumber { get { return _sONumber; } set { _sONumber = value; OnPropertyChanged(nameof(SONumber)); } }
        private string _quoteNumber;
        public string QuoteNumber { get { return _quoteNumber; } set { _quoteNumber = value; OnPropertyChanged(nameof(QuoteNumber)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private decimal _deliveryCost;
        public decimal DeliveryCost { get { return _deliveryCost; } set { _deliveryCost = value; OnPropertyChanged(nameof(DeliveryCost)); } }
        private decimal _totalWeight;
        public decimal TotalWeight { get { return _totalWeight; } set { _totalWeight = value; OnPropertyChanged(nameof(TotalWeight)); } }
        private string _pL_HomeCurrencyCode;
        public string PL_HomeCurrencyCode { get { return _pL_HomeCurrencyCode; } set { _pL_HomeCurrencyCode = value; OnPropertyChanged(nameof(PL_HomeCurrencyCode)); } }
        private string _cNNumber;
        public string CNNumber { get { return _cNNumber; } set { _cNNumber = value; OnPropertyChanged(nameof(CNNumber)); } }
        private string _cRNumber;
        public string CRNumber { get { return _cRNumber; } set { _cRNumber = value; OnPropertyChanged(nameof(CRNumber)); } }
        private string _creditNote;
        public string CreditNote { get { return _creditNote; } set { _creditNote = value; OnPropertyChanged(nameof(CreditNote)); } }
        private string _creditRequest;
        public string CreditRequest { get { return _creditRequest; } set { _creditRequest = value; OnPropertyChanged(nameof(CreditRequest)); } }
        private string _selectedCreditNote;
        public string SelectedCreditNote { get { return _selectedCreditNote; } set { _selectedCreditNote = value; OnPropertyChanged(nameof(SelectedCreditNote)); } }
        private string _title;
        public string Title { get { return _title; } set { _title = value; OnPropertyChanged(nameof(Title)); } }
        private bool _isAdjusting;
        public bool IsAdjusting { get { return _isAdjusting; } set { _isAdjusting = value; OnPropertyChanged(nameof(IsAdjusting)); } }
        private DateTime _required;
        public DateTime Required { get { return _required; } set { _required = value; OnPropertyChanged(nameof(Required)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _soldTo;
        public string SoldTo { get { return _soldTo; } set { _soldTo = value; OnPropertyChanged(nameof(SoldTo)); } }
        private string _shipTo;
        public string ShipTo { get { return _shipTo; } set { _shipTo = value; OnPropertyChanged(nameof(ShipTo)); } }
        private decimal _exchangeValue;
        public decimal ExchangeValue { get { return _exchangeValue; } set { _exchangeValue = value; OnPropertyChanged(nameof(ExchangeValue)); } }
        private string _selectedSalesPerson;
        public string SelectedSalesPerson { get { return _selectedSalesPerson; } set { _selectedSalesPerson = value; OnPropertyChanged(nameof(SelectedSalesPerson)); } }
        private string _selectedDepartment;
        public string SelectedDepartment { get { return _selectedDepartment; } set { _selectedDepartment = value; OnPropertyChanged(nameof(SelectedDepartment)); } }
        private string _field1;
        public string Field1 { get { return _field1; } set { _field1 = value; OnPropertyChanged(nameof(Field1)); } }
        private string _field2;
        public string Field2 { get { return _field2; } set { _field2 = value; OnPropertyChanged(nameof(Field2)); } }
        private string _field3;
        public string Field3 { get { return _field3; } set { _field3 = value; OnPropertyChanged(nameof(Field3)); } }
        private string _field4;
        public string Field4 { get { return _field4; } set { _field4 = value; OnPropertyChanged(nameof(Field4)); } }
        private string _field5;
        public string Field5 { get { return _field5; } set { _field5 = value; OnPropertyChanged(nameof(Field5)); } }
        private string _field6;
        public string Field6 { get { return _field6; } set { _field6 = value; OnPropertyChanged(nameof(Field6)); } }
        private string _field7;
        public string Field7 { get { return _field7; } set { _field7 = value; OnPropertyChanged(nameof(Field7)); } }
        private string _field8;
        public string Field8 { get { return _field8; } set { _field8 = value; OnPropertyChanged(nameof(Field8)); } }
        private string _field9;
        public string Field9 { get { return _field9; } set { _field9 = value; OnPropertyChanged(nameof(Field9)); } }
        private string _field10;
        public string Field10 { get { return _field10; } set { _field10 = value; OnPropertyChanged(nameof(Field10)); } }
        private string _field11;
        public string Field11 { get { return _field11; } set { _field11 = value; OnPropertyChanged(nameof(Field11)); } }
        private string _field12;
        public string Field12 { get { return _field12; } set { _field12 = value; OnPropertyChanged(nameof(Field12)); } }
        private string _subFormatted;
        public string SubFormatted { get { return _subFormatted; } set { _subFormatted = value; OnPropertyChanged(nameof(SubFormatted)); } }
        private string _discountFormatted;
        public string DiscountFormatted { get { return _discountFormatted; } set { _discountFormatted = value; OnPropertyChanged(nameof(DiscountFormatted)); } }
        private string _vATFormatted;
        public string VATFormatted { get { return _vATFormatted; } set { _vATFormatted = value; OnPropertyChanged(nameof(VATFormatted)); } }
        private string _totalFormatted;
        public string TotalFormatted { get { return _totalFormatted; } set { _totalFormatted = value; OnPropertyChanged(nameof(TotalFormatted)); } }
        private string _deliveryCostFormatted;
        public string DeliveryCostFormatted { get { return _deliveryCostFormatted; } set { _deliveryCostFormatted = value; OnPropertyChanged(nameof(DeliveryCostFormatted)); } }
        private decimal _totalVolWeight;
        public decimal TotalVolWeight { get { return _totalVolWeight; } set { _totalVolWeight = value; OnPropertyChanged(nameof(TotalVolWeight)); } }
        private List<AuthorizeTrackingEntity> _authorizeTrackingList;
        public List<AuthorizeTrackingEntity> AuthorizeTrackingList { get { return _authorizeTrackingList; } set { _authorizeTrackingList = value; OnPropertyChanged(nameof(AuthorizeTrackingList)); } }
        private bool _pL_DepartmentsEnabled;
        public bool PL_DepartmentsEnabled { get { return _pL_DepartmentsEnabled; } set { _pL_DepartmentsEnabled = value; OnPropertyChanged(nameof(PL_DepartmentsEnabled)); } }
        private long _nextLBNumber;
        public long NextLBNumber { get { return _nextLBNumber; } set { _nextLBNumber = value; OnPropertyChanged(nameof(NextLBNumber)); } }
        private bool _isFixDocNumber;
        public bool IsFixDocNumber { get { return _isFixDocNumber; } set { _isFixDocNumber = value; OnPropertyChanged(nameof(IsFixDocNumber)); } }
        private bool _isCreditRequestConvert;
        public bool IsCreditRequestConvert { get { return _isCreditRequestConvert; } set { _isCreditRequestConvert = value; OnPropertyChanged(nameof(IsCreditRequestConvert)); } }
        private string _customerCurrencyCode;
        public string CustomerCurrencyCode { get { return _customerCurrencyCode; } set { _customerCurrencyCode = value; OnPropertyChanged(nameof(CustomerCurrencyCode)); } }
        private string _term;
        public string Term { get { return _term; } set { _term = value; OnPropertyChanged(nameof(Term)); } }
        private DateTime? _field13;
        public DateTime? Field13 { get { return _field13; } set { _field13 = value; OnPropertyChanged(nameof(Field13)); } }
        private DateTime? _field14;
        public DateTime? Field14 { get { return _field14; } set { _field14 = value; OnPropertyChanged(nameof(Field14)); } }
        private bool _isSalesFreehandQuotes;
        public bool IsSalesFreehandQuotes { get { return _isSalesFreehandQuotes; } set { _isSalesFreehandQuotes = value; OnPropertyChanged(nameof(IsSalesFreehandQuotes)); } }
        private bool _taxNotSetup;
        public bool TaxNotSetup { get { return _taxNotSetup; } set { _taxNotSetup = value; OnPropertyChanged(nameof(TaxNotSetup)); } }
        private string _cookie;
        public string Cookie { get { return _cookie; } set { _cookie = value; OnPropertyChanged(nameof(Cookie)); } }
        private string _existingDANumber;
        public string ExistingDANumber { get { return _existingDANumber; } set { _existingDANumber = value; OnPropertyChanged(nameof(ExistingDANumber)); } }
        private bool _isBookMarkChkVisible;
        public bool IsBookMarkChkVisible { get { return _isBookMarkChkVisible; } set { _isBookMarkChkVisible = value; OnPropertyChanged(nameof(IsBookMarkChkVisible)); } }
        private string _pL_POSDrawerSessionID;
        public string PL_POSDrawerSessionID { get { return _pL_POSDrawerSessionID; } set { _pL_POSDrawerSessionID = value; OnPropertyChanged(nameof(PL_POSDrawerSessionID)); } }
        private AutoCompleteEntity _autoCompleteEntity;
        public AutoCompleteEntity AutoCompleteEntity { get { return _autoCompleteEntity; } set { _autoCompleteEntity = value; OnPropertyChanged(nameof(AutoCompleteEntity)); } }
        private string _additionalInfo;
        public string AdditionalInfo { get { return _additionalInfo; } set { _additionalInfo = value; OnPropertyChanged(nameof(AdditionalInfo)); } }
        private string _selectedStatusType;
        public string SelectedStatusType { get { return _selectedStatusType; } set { _selectedStatusType = value; OnPropertyChanged(nameof(SelectedStatusType)); } }
        private bool _isDeliveryMethodVisible;
        public bool IsDeliveryMethodVisible { get { return _isDeliveryMethodVisible; } set { _isDeliveryMethodVisible = value; OnPropertyChanged(nameof(IsDeliveryMethodVisible)); } }
        private string _selectedDeliveryMethod;
        public string SelectedDeliveryMethod { get { return _selectedDeliveryMethod; } set { _selectedDeliveryMethod = value; OnPropertyChanged(nameof(SelectedDeliveryMethod)); } }
        private string _existingQuoteNumber;
        public string ExistingQuoteNumber { get { return _existingQuoteNumber; } set { _existingQuoteNumber = value; OnPropertyChanged(nameof(ExistingQuoteNumber)); } }
        private bool _isProjNotAllocAll;
        public bool IsProjNotAllocAll { get { return _isProjNotAllocAll; } set { _isProjNotAllocAll = value; OnPropertyChanged(nameof(IsProjNotAllocAll)); } }
        private bool _isOnAccount;
        public bool IsOnAccount { get { return _isOnAccount; } set { _isOnAccount = value; OnPropertyChanged(nameof(IsOnAccount)); } }
        private string _splitPaymentTenderTypeEntities;
        public string SplitPaymentTenderTypeEntities { get { return _splitPaymentTenderTypeEntities; } set { _splitPaymentTenderTypeEntities = value; OnPropertyChanged(nameof(SplitPaymentTenderTypeEntities)); } }
        private decimal _splitPaymentCashAmount;
        public decimal SplitPaymentCashAmount { get { return _splitPaymentCashAmount; } set { _splitPaymentCashAmount = value; OnPropertyChanged(nameof(SplitPaymentCashAmount)); } }
        private decimal _splitPaymentChangeAmount;
        public decimal SplitPaymentChangeAmount { get { return _splitPaymentChangeAmount; } set { _splitPaymentChangeAmount = value; OnPropertyChanged(nameof(SplitPaymentChangeAmount)); } }
        private string _splitPaymentChangeAmountFormatted;
        public string SplitPaymentChangeAmountFormatted { get { return _splitPaymentChangeAmountFormatted; } set { _splitPaymentChangeAmountFormatted = value; OnPropertyChanged(nameof(SplitPaymentChangeAmountFormatted)); } }
        private decimal _orderTotalNonAccountPaymentSplitPmt;
        public decimal OrderTotalNonAccountPaymentSplitPmt { get { return _orderTotalNonAccountPaymentSplitPmt; } set { _orderTotalNonAccountPaymentSplitPmt = value; OnPropertyChanged(nameof(OrderTotalNonAccountPaymentSplitPmt)); } }
        private string _lBNumber;
        public string LBNumber { get { return _lBNumber; } set { _lBNumber = value; OnPropertyChanged(nameof(LBNumber)); } }
        private long _nextRCNumber;
        public long NextRCNumber { get { return _nextRCNumber; } set { _nextRCNumber = value; OnPropertyChanged(nameof(NextRCNumber)); } }
        private ZambiaCountryTransactionHelperEntity _zambiaCountryTransactionHelperEntity;
        public ZambiaCountryTransactionHelperEntity ZambiaCountryTransactionHelperEntity { get { return _zambiaCountryTransactionHelperEntity; } set { _zambiaCountryTransactionHelperEntity = value; OnPropertyChanged(nameof(ZambiaCountryTransactionHelperEntity)); } }
        private KenyaCountryTransactionHelperEntity _kenyaCountryTransactionHelperEntity;
        public KenyaCountryTransactionHelperEntity KenyaCountryTransactionHelperEntity { get { return _kenyaCountryTransactionHelperEntity; } set { _kenyaCountryTransactionHelperEntity = value; OnPropertyChanged(nameof(KenyaCountryTransactionHelperEntity)); } }
        private bool _isUgandaCountryTransaction;
        public bool IsUgandaCountryTransaction { get { return _isUgandaCountryTransaction; } set { _isUgandaCountryTransaction = value; OnPropertyChanged(nameof(IsUgandaCountryTransaction)); } }
        private decimal _totalForeign;
        public decimal TotalForeign { get { return _totalForeign; } set { _totalForeign = value; OnPropertyChanged(nameof(TotalForeign)); } }
        private string _salesFQDocNumber;
        public string SalesFQDocNumber { get { return _salesFQDocNumber; } set { _salesFQDocNumber = value; OnPropertyChanged(nameof(SalesFQDocNumber)); } }
        private bool _isBookmarkChecked;
        public bool IsBookmarkChecked { get { return _isBookmarkChecked; } set { _isBookmarkChecked = value; OnPropertyChanged(nameof(IsBookmarkChecked)); } }
        private bool _isBookmarkChkVisible;
        public bool IsBookmarkChkVisible { get { return _isBookmarkChkVisible; } set { _isBookmarkChkVisible = value; OnPropertyChanged(nameof(IsBookmarkChkVisible)); } }
        private bool _isActivateProcessingDoc;
        public bool IsActivateProcessingDoc { get { return _isActivateProcessingDoc; } set { _isActivateProcessingDoc = value; OnPropertyChanged(nameof(IsActivateProcessingDoc)); } }
        private string _selectedRevisionNumber;
        public string SelectedRevisionNumber { get { return _selectedRevisionNumber; } set { _selectedRevisionNumber = value; OnPropertyChanged(nameof(SelectedRevisionNumber)); } }
        private bool _isSPLineLevel;
        public bool IsSPLineLevel { get { return _isSPLineLevel; } set { _isSPLineLevel = value; OnPropertyChanged(nameof(IsSPLineLevel)); } }
        private List<LineDimensionProfileEntity> _dimensionsList;
        public List<LineDimensionProfileEntity> DimensionsList { get { return _dimensionsList; } set { _dimensionsList = value; OnPropertyChanged(nameof(DimensionsList)); } }
        private bool _isISTerm;
        public bool IsISTerm { get { return _isISTerm; } set { _isISTerm = value; OnPropertyChanged(nameof(IsISTerm)); } }
        private bool _pL_NonIntegratedStock;
        public bool PL_NonIntegratedStock { get { return _pL_NonIntegratedStock; } set { _pL_NonIntegratedStock = value; OnPropertyChanged(nameof(PL_NonIntegratedStock)); } }
        private string _existingSOSQNumber;
        public string ExistingSOSQNumber { get { return _existingSOSQNumber; } set { _existingSOSQNumber = value; OnPropertyChanged(nameof(ExistingSOSQNumber)); } }
        private string _paymentPlanTenderTypeEntities;
        public string PaymentPlanTenderTypeEntities { get { return _paymentPlanTenderTypeEntities; } set { _paymentPlanTenderTypeEntities = value; OnPropertyChanged(nameof(PaymentPlanTenderTypeEntities)); } }
        private decimal _paymentPlanChangeAmount;
        public decimal PaymentPlanChangeAmount { get { return _paymentPlanChangeAmount; } set { _paymentPlanChangeAmount = value; OnPropertyChanged(nameof(PaymentPlanChangeAmount)); } }
        private bool _isQuoteToInvoice;
        public bool IsQuoteToInvoice { get { return _isQuoteToInvoice; } set { _isQuoteToInvoice = value; OnPropertyChanged(nameof(IsQuoteToInvoice)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private string _currentUserRCNumber;
        public string CurrentUserRCNumber { get { return _currentUserRCNumber; } set { _currentUserRCNumber = value; OnPropertyChanged(nameof(CurrentUserRCNumber)); } }
        private bool _isAutoApplyCreditNotes;
        public bool IsAutoApplyCreditNotes { get { return _isAutoApplyCreditNotes; } set { _isAutoApplyCreditNotes = value; OnPropertyChanged(nameof(IsAutoApplyCreditNotes)); } }
        private decimal _optionalFieldsValue;
        public decimal OptionalFieldsValue { get { return _optionalFieldsValue; } set { _optionalFieldsValue = value; OnPropertyChanged(nameof(OptionalFieldsValue)); } }
        private Guid _profitCenterUID;
        public Guid ProfitCenterUID { get { return _profitCenterUID; } set { _profitCenterUID = value; OnPropertyChanged(nameof(ProfitCenterUID)); } }
        private decimal _matrixSubTotal;
        public decimal MatrixSubTotal { get { return _matrixSubTotal; } set { _matrixSubTotal = value; OnPropertyChanged(nameof(MatrixSubTotal)); } }
        private string _matrixSubTotalTag;
        public string MatrixSubTotalTag { get { return _matrixSubTotalTag; } set { _matrixSubTotalTag = value; OnPropertyChanged(nameof(MatrixSubTotalTag)); } }
        private decimal _discountVAT;
        public decimal DiscountVAT { get { return _discountVAT; } set { _discountVAT = value; OnPropertyChanged(nameof(DiscountVAT)); } }
        private bool _isCreditNoteEnabled;
        public bool IsCreditNoteEnabled { get { return _isCreditNoteEnabled; } set { _isCreditNoteEnabled = value; OnPropertyChanged(nameof(IsCreditNoteEnabled)); } }
        private bool _isCreditNoteReasonVisible;
        public bool IsCreditNoteReasonVisible { get { return _isCreditNoteReasonVisible; } set { _isCreditNoteReasonVisible = value; OnPropertyChanged(nameof(IsCreditNoteReasonVisible)); } }
        private string _receiptsHelper;
        public string ReceiptsHelper { get { return _receiptsHelper; } set { _receiptsHelper = value; OnPropertyChanged(nameof(ReceiptsHelper)); } }
        private bool _pL_VoucherIntegrationDisabled;
        public bool PL_VoucherIntegrationDisabled { get { return _pL_VoucherIntegrationDisabled; } set { _pL_VoucherIntegrationDisabled = value; OnPropertyChanged(nameof(PL_VoucherIntegrationDisabled)); } }
        private string _gLHelper;
        public string GLHelper { get { return _gLHelper; } set { _gLHelper = value; OnPropertyChanged(nameof(GLHelper)); } }
        private string _serialNumberAdjusts;
        public string SerialNumberAdjusts { get { return _serialNumberAdjusts; } set { _serialNumberAdjusts = value; OnPropertyChanged(nameof(SerialNumberAdjusts)); } }
        private bool _isSoToInvoice;
        public bool IsSoToInvoice { get { return _isSoToInvoice; } set { _isSoToInvoice = value; OnPropertyChanged(nameof(IsSoToInvoice)); } }
        private string _existingSoNumber;
        public string ExistingSoNumber { get { return _existingSoNumber; } set { _existingSoNumber = value; OnPropertyChanged(nameof(ExistingSoNumber)); } }
        private bool _isMaintainCenters;
        public bool IsMaintainCenters { get { return _isMaintainCenters; } set { _isMaintainCenters = value; OnPropertyChanged(nameof(IsMaintainCenters)); } }
        private string _customerNumber;
        public string CustomerNumber { get { return _customerNumber; } set { _customerNumber = value; OnPropertyChanged(nameof(CustomerNumber)); } }
        private long _nextProcessJobNumber;
        public long NextProcessJobNumber { get { return _nextProcessJobNumber; } set { _nextProcessJobNumber = value; OnPropertyChanged(nameof(NextProcessJobNumber)); } }
        private string _processJobNumber;
        public string ProcessJobNumber { get { return _processJobNumber; } set { _processJobNumber = value; OnPropertyChanged(nameof(ProcessJobNumber)); } }
        private string _pJBNumber;
        public string PJBNumber { get { return _pJBNumber; } set { _pJBNumber = value; OnPropertyChanged(nameof(PJBNumber)); } }
        private bool _isRepairChecked;
        public bool IsRepairChecked { get { return _isRepairChecked; } set { _isRepairChecked = value; OnPropertyChanged(nameof(IsRepairChecked)); } }
        private bool _isCustomerChanged;
        public bool IsCustomerChanged { get { return _isCustomerChanged; } set { _isCustomerChanged = value; OnPropertyChanged(nameof(IsCustomerChanged)); } }
        private string _deliveryLocationSelected;
        public string DeliveryLocationSelected { get { return _deliveryLocationSelected; } set { _deliveryLocationSelected = value; OnPropertyChanged(nameof(DeliveryLocationSelected)); } }
        private bool _isCreditBtnSelected;
        public bool IsCreditBtnSelected { get { return _isCreditBtnSelected; } set { _isCreditBtnSelected = value; OnPropertyChanged(nameof(IsCreditBtnSelected)); } }
        private string _origDocNumber;
        public string OrigDocNumber { get { return _origDocNumber; } set { _origDocNumber = value; OnPropertyChanged(nameof(OrigDocNumber)); } }
        private string _provider;
        public string Provider { get { return _provider; } set { _provider = value; OnPropertyChanged(nameof(Provider)); } }
        private string _airInfo;
        public string AirInfo { get { return _airInfo; } set { _airInfo = value; OnPropertyChanged(nameof(AirInfo)); } }
        private bool _isAdjustingInv;
        public bool IsAdjustingInv { get { return _isAdjustingInv; } set { _isAdjustingInv = value; OnPropertyChanged(nameof(IsAdjustingInv)); } }
        private string _invoiceData;
        public string InvoiceData { get { return _invoiceData; } set { _invoiceData = value; OnPropertyChanged(nameof(InvoiceData)); } }
        private bool _isSplitPmtUsed;
        public bool IsSplitPmtUsed { get { return _isSplitPmtUsed; } set { _isSplitPmtUsed = value; OnPropertyChanged(nameof(IsSplitPmtUsed)); } }
        private string _accountNumber;
        public string AccountNumber { get { return _accountNumber; } set { _accountNumber = value; OnPropertyChanged(nameof(AccountNumber)); } }
        private string _glLinkedAccountAR;
        public string GlLinkedAccountAR { get { return _glLinkedAccountAR; } set { _glLinkedAccountAR = value; OnPropertyChanged(nameof(GlLinkedAccountAR)); } }
        private decimal _paymentPlanCashAmount;
        public decimal PaymentPlanCashAmount { get { return _paymentPlanCashAmount; } set { _paymentPlanCashAmount = value; OnPropertyChanged(nameof(PaymentPlanCashAmount)); } }
        private string _linkedAcctDoc_Deposits;
        public string LinkedAcctDoc_Deposits { get { return _linkedAcctDoc_Deposits; } set { _linkedAcctDoc_Deposits = value; OnPropertyChanged(nameof(LinkedAcctDoc_Deposits)); } }
        private string _linkedAccountSession_AcctNo;
        public string LinkedAccountSession_AcctNo { get { return _linkedAccountSession_AcctNo; } set { _linkedAccountSession_AcctNo = value; OnPropertyChanged(nameof(LinkedAccountSession_AcctNo)); } }
        private bool _isSoNumberInv;
        public bool IsSoNumberInv { get { return _isSoNumberInv; } set { _isSoNumberInv = value; OnPropertyChanged(nameof(IsSoNumberInv)); } }
        private bool _isMultipleSOSQ;
        public bool IsMultipleSOSQ { get { return _isMultipleSOSQ; } set { _isMultipleSOSQ = value; OnPropertyChanged(nameof(IsMultipleSOSQ)); } }
        private string _soNumberInv;
        public string SoNumberInv { get { return _soNumberInv; } set { _soNumberInv = value; OnPropertyChanged(nameof(SoNumberInv)); } }
        private string _selectedPaymentIndex;
        public string SelectedPaymentIndex { get { return _selectedPaymentIndex; } set { _selectedPaymentIndex = value; OnPropertyChanged(nameof(SelectedPaymentIndex)); } }
        private ObservableCollection<TenderTypesEntity> _selectedPayment;
        public ObservableCollection<TenderTypesEntity> SelectedPayment { get { return _selectedPayment; } set { _selectedPayment = value; OnPropertyChanged(nameof(SelectedPayment)); } }
        private bool _isConvertingDA;
        public bool IsConvertingDA { get { return _isConvertingDA; } set { _isConvertingDA = value; OnPropertyChanged(nameof(IsConvertingDA)); } }
        private bool _isERPAR;
        public bool IsERPAR { get { return _isERPAR; } set { _isERPAR = value; OnPropertyChanged(nameof(IsERPAR)); } }
        private bool _isActivateERPIntegration;
        public bool IsActivateERPIntegration { get { return _isActivateERPIntegration; } set { _isActivateERPIntegration = value; OnPropertyChanged(nameof(IsActivateERPIntegration)); } }
        private string _rEName;
        public string REName { get { return _rEName; } set { _rEName = value; OnPropertyChanged(nameof(REName)); } }
        private string _deleteSOLinesToBeCancelledList;
        public string DeleteSOLinesToBeCancelledList { get { return _deleteSOLinesToBeCancelledList; } set { _deleteSOLinesToBeCancelledList = value; OnPropertyChanged(nameof(DeleteSOLinesToBeCancelledList)); } }
        private DateTime _dueDate;
        public DateTime DueDate { get { return _dueDate; } set { _dueDate = value; OnPropertyChanged(nameof(DueDate)); } }
        private bool _isMultipleDA;
        public bool IsMultipleDA { get { return _isMultipleDA; } set { _isMultipleDA = value; OnPropertyChanged(nameof(IsMultipleDA)); } }
        private bool _isProfitCenterAutoAssign;
        public bool IsProfitCenterAutoAssign { get { return _isProfitCenterAutoAssign; } set { _isProfitCenterAutoAssign = value; OnPropertyChanged(nameof(IsProfitCenterAutoAssign)); } }
        private decimal _orderTotalNonAccountPaymentPlanDeposit;
        public decimal OrderTotalNonAccountPaymentPlanDeposit { get { return _orderTotalNonAccountPaymentPlanDeposit; } set { _orderTotalNonAccountPaymentPlanDeposit = value; OnPropertyChanged(nameof(OrderTotalNonAccountPaymentPlanDeposit)); } }
        private string _selectedDepartmentIndex;
        public string SelectedDepartmentIndex { get { return _selectedDepartmentIndex; } set { _selectedDepartmentIndex = value; OnPropertyChanged(nameof(SelectedDepartmentIndex)); } }
        private ObservableCollection<InvExtBinEntity> _listInvBinExtRowid;
        public ObservableCollection<InvExtBinEntity> ListInvBinExtRowid { get { return _listInvBinExtRowid; } set { _listInvBinExtRowid = value; OnPropertyChanged(nameof(ListInvBinExtRowid)); } }
        private string _jSONSerilaize;
        public string JSONSerilaize { get { return _jSONSerilaize; } set { _jSONSerilaize = value; OnPropertyChanged(nameof(JSONSerilaize)); } }
        private decimal _matrixTotal;
        public decimal MatrixTotal { get { return _matrixTotal; } set { _matrixTotal = value; OnPropertyChanged(nameof(MatrixTotal)); } }
        private decimal _subTotalTemp;
        public decimal SubTotalTemp { get { return _subTotalTemp; } set { _subTotalTemp = value; OnPropertyChanged(nameof(SubTotalTemp)); } }
        private bool _isApplyDiscount;
        public bool IsApplyDiscount { get { return _isApplyDiscount; } set { _isApplyDiscount = value; OnPropertyChanged(nameof(IsApplyDiscount)); } }
        private decimal _discountTempPerc;
        public decimal DiscountTempPerc { get { return _discountTempPerc; } set { _discountTempPerc = value; OnPropertyChanged(nameof(DiscountTempPerc)); } }
        private string _recNum;
        public string RecNum { get { return _recNum; } set { _recNum = value; OnPropertyChanged(nameof(RecNum)); } }
        private bool _isDuplicateReceiptNumber;
        public bool IsDuplicateReceiptNumber { get { return _isDuplicateReceiptNumber; } set { _isDuplicateReceiptNumber = value; OnPropertyChanged(nameof(IsDuplicateReceiptNumber)); } }
        private bool _pL_MulticurrencyEnabled;
        public bool PL_MulticurrencyEnabled { get { return _pL_MulticurrencyEnabled; } set { _pL_MulticurrencyEnabled = value; OnPropertyChanged(nameof(PL_MulticurrencyEnabled)); } }
        private string _currencyCode;
        public string CurrencyCode { get { return _currencyCode; } set { _currencyCode = value; OnPropertyChanged(nameof(CurrencyCode)); } }
        private string _vATNoText;
        public string VATNoText { get { return _vATNoText; } set { _vATNoText = value; OnPropertyChanged(nameof(VATNoText)); } }
        private decimal _paymentAccount;
        public decimal PaymentAccount { get { return _paymentAccount; } set { _paymentAccount = value; OnPropertyChanged(nameof(PaymentAccount)); } }
        private string _fEFTPaymentList;
        public string FEFTPaymentList { get { return _fEFTPaymentList; } set { _fEFTPaymentList = value; OnPropertyChanged(nameof(FEFTPaymentList)); } }
        private bool _isPODRequired;
        public bool IsPODRequired { get { return _isPODRequired; } set { _isPODRequired = value; OnPropertyChanged(nameof(IsPODRequired)); } }
        private string _pODGuid;
        public string PODGuid { get { return _pODGuid; } set { _pODGuid = value; OnPropertyChanged(nameof(PODGuid)); } }
        private long _nextWQuoteNumber;
        public long NextWQuoteNumber { get { return _nextWQuoteNumber; } set { _nextWQuoteNumber = value; OnPropertyChanged(nameof(NextWQuoteNumber)); } }
        private string _wQuoteNumber;
        public string WQuoteNumber { get { return _wQuoteNumber; } set { _wQuoteNumber = value; OnPropertyChanged(nameof(WQuoteNumber)); } }
        private string _wQNumber;
        public string WQNumber { get { return _wQNumber; } set { _wQNumber = value; OnPropertyChanged(nameof(WQNumber)); } }
        private long _nextInvoiceJobNumber;
        public long NextInvoiceJobNumber { get { return _nextInvoiceJobNumber; } set { _nextInvoiceJobNumber = value; OnPropertyChanged(nameof(NextInvoiceJobNumber)); } }
        private string _invoiceJobNumber;
        public string InvoiceJobNumber { get { return _invoiceJobNumber; } set { _invoiceJobNumber = value; OnPropertyChanged(nameof(InvoiceJobNumber)); } }
        private string _iJBNumber;
        public string IJBNumber { get { return _iJBNumber; } set { _iJBNumber = value; OnPropertyChanged(nameof(IJBNumber)); } }
        private bool _isAllowReceiptOnSalesOrder;
        public bool IsAllowReceiptOnSalesOrder { get { return _isAllowReceiptOnSalesOrder; } set { _isAllowReceiptOnSalesOrder = value; OnPropertyChanged(nameof(IsAllowReceiptOnSalesOrder)); } }
        private bool _isQuoteToSo;
        public bool IsQuoteToSo { get { return _isQuoteToSo; } set { _isQuoteToSo = value; OnPropertyChanged(nameof(IsQuoteToSo)); } }
        private string _oldCustomerName;
        public string OldCustomerName { get { return _oldCustomerName; } set { _oldCustomerName = value; OnPropertyChanged(nameof(OldCustomerName)); } }
        private bool _isSalesOrder;
        public bool IsSalesOrder { get { return _isSalesOrder; } set { _isSalesOrder = value; OnPropertyChanged(nameof(IsSalesOrder)); } }
        private string _eDI;
        public string EDI { get { return _eDI; } set { _eDI = value; OnPropertyChanged(nameof(EDI)); } }
        private int _module;
        public int Module { get { return _module; } set { _module = value; OnPropertyChanged(nameof(Module)); } }
        private string _linkedAcctDoc_CurrencyExchange;
        public string LinkedAcctDoc_CurrencyExchange { get { return _linkedAcctDoc_CurrencyExchange; } set { _linkedAcctDoc_CurrencyExchange = value; OnPropertyChanged(nameof(LinkedAcctDoc_CurrencyExchange)); } }
        private string _linkedAcctDoc_CurrentEarnings;
        public string LinkedAcctDoc_CurrentEarnings { get { return _linkedAcctDoc_CurrentEarnings; } set { _linkedAcctDoc_CurrentEarnings = value; OnPropertyChanged(nameof(LinkedAcctDoc_CurrentEarnings)); } }
        private string _linkedAcctDoc_DeliveryAdvice;
        public string LinkedAcctDoc_DeliveryAdvice { get { return _linkedAcctDoc_DeliveryAdvice; } set { _linkedAcctDoc_DeliveryAdvice = value; OnPropertyChanged(nameof(LinkedAcctDoc_DeliveryAdvice)); } }
        private string _backOrderReasonCode;
        public string BackOrderReasonCode { get { return _backOrderReasonCode; } set { _backOrderReasonCode = value; OnPropertyChanged(nameof(BackOrderReasonCode)); } }
        private bool _isPartialBackordersAllowed;
        public bool IsPartialBackordersAllowed { get { return _isPartialBackordersAllowed; } set { _isPartialBackordersAllowed = value; OnPropertyChanged(nameof(IsPartialBackordersAllowed)); } }
        private string _sOClear;
        public string SOClear { get { return _sOClear; } set { _sOClear = value; OnPropertyChanged(nameof(SOClear)); } }
        private bool _isDTLinesChanged;
        public bool IsDTLinesChanged { get { return _isDTLinesChanged; } set { _isDTLinesChanged = value; OnPropertyChanged(nameof(IsDTLinesChanged)); } }
        private int _centersRemoved;
        public int CentersRemoved { get { return _centersRemoved; } set { _centersRemoved = value; OnPropertyChanged(nameof(CentersRemoved)); } }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get { return _systemDate; } set { _systemDate = value; OnPropertyChanged(nameof(SystemDate)); } }
        private string _pL_POSDrawerName;
        public string PL_POSDrawerName { get { return _pL_POSDrawerName; } set { _pL_POSDrawerName = value; OnPropertyChanged(nameof(PL_POSDrawerName)); } }
        private bool _isReference;
        public bool IsReference { get { return _isReference; } set { _isReference = value; OnPropertyChanged(nameof(IsReference)); } }
        private decimal _payScrnAmount;
        public decimal PayScrnAmount { get { return _payScrnAmount; } set { _payScrnAmount = value; OnPropertyChanged(nameof(PayScrnAmount)); } }
        private int? _dept;
        public int? Dept { get { return _dept; } set { _dept = value; OnPropertyChanged(nameof(Dept)); } }
        private int _pL_POSClearAcctDepartment;
        public int PL_POSClearAcctDepartment { get { return _pL_POSClearAcctDepartment; } set { _pL_POSClearAcctDepartment = value; OnPropertyChanged(nameof(PL_POSClearAcctDepartment)); } }
        private ObservableCollection<InvBOMEntity> _listBOM;
        public ObservableCollection<InvBOMEntity> ListBOM { get { return _listBOM; } set { _listBOM = value; OnPropertyChanged(nameof(ListBOM)); } }
        private decimal _savingOnCashOnTender;
        public decimal SavingOnCashOnTender { get { return _savingOnCashOnTender; } set { _savingOnCashOnTender = value; OnPropertyChanged(nameof(SavingOnCashOnTender)); } }
        private long _nextRequisitionNumber;
        public long NextRequisitionNumber { get { return _nextRequisitionNumber; } set { _nextRequisitionNumber = value; OnPropertyChanged(nameof(NextRequisitionNumber)); } }
        private string _requisitionNumber;
        public string RequisitionNumber { get { return _requisitionNumber; } set { _requisitionNumber = value; OnPropertyChanged(nameof(RequisitionNumber)); } }
        private long _iRNumber;
        public long IRNumber { get { return _iRNumber; } set { _iRNumber = value; OnPropertyChanged(nameof(IRNumber)); } }
        private int _revisionNumber;
        public int RevisionNumber { get { return _revisionNumber; } set { _revisionNumber = value; OnPropertyChanged(nameof(RevisionNumber)); } }
        private Guid _orderDocGUID;
        public Guid OrderDocGUID { get { return _orderDocGUID; } set { _orderDocGUID = value; OnPropertyChanged(nameof(OrderDocGUID)); } }
        private string _receiptsHelpers;
        public string ReceiptsHelpers { get { return _receiptsHelpers; } set { _receiptsHelpers = value; OnPropertyChanged(nameof(ReceiptsHelpers)); } }
        private string _cNReason;
        public string CNReason { get { return _cNReason; } set { _cNReason = value; OnPropertyChanged(nameof(CNReason)); } }
        private string _autoInv;
        public string AutoInv { get { return _autoInv; } set { _autoInv = value; OnPropertyChanged(nameof(AutoInv)); } }
        private bool _isLBToInvoice;
        public bool IsLBToInvoice { get { return _isLBToInvoice; } set { _isLBToInvoice = value; OnPropertyChanged(nameof(IsLBToInvoice)); } }
        private string _customerDefaultTenderType;
        public string CustomerDefaultTenderType { get { return _customerDefaultTenderType; } set { _customerDefaultTenderType = value; OnPropertyChanged(nameof(CustomerDefaultTenderType)); } }
        private EFDInvoiceEntity _eFDInvoiceEntity;
        public EFDInvoiceEntity EFDInvoiceEntity { get { return _eFDInvoiceEntity; } set { _eFDInvoiceEntity = value; OnPropertyChanged(nameof(EFDInvoiceEntity)); } }
        private string _lPO;
        public string LPO { get { return _lPO; } set { _lPO = value; OnPropertyChanged(nameof(LPO)); } }
        private long _nextSINumber;
        public long NextSINumber { get { return _nextSINumber; } set { _nextSINumber = value; OnPropertyChanged(nameof(NextSINumber)); } }
        private string _serviceableItem;
        public string ServiceableItem { get { return _serviceableItem; } set { _serviceableItem = value; OnPropertyChanged(nameof(ServiceableItem)); } }
        private string _sINumber;
        public string SINumber { get { return _sINumber; } set { _sINumber = value; OnPropertyChanged(nameof(SINumber)); } }
        private string _selectedCurrencyCode;
        public string SelectedCurrencyCode { get { return _selectedCurrencyCode; } set { _selectedCurrencyCode = value; OnPropertyChanged(nameof(SelectedCurrencyCode)); } }
        private string _selectedTermsCombo;
        public string SelectedTermsCombo { get { return _selectedTermsCombo; } set { _selectedTermsCombo = value; OnPropertyChanged(nameof(SelectedTermsCombo)); } }
        private decimal _totalCost;
        public decimal TotalCost { get { return _totalCost; } set { _totalCost = value; OnPropertyChanged(nameof(TotalCost)); } }
        private decimal _totalMarkup;
        public decimal TotalMarkup { get { return _totalMarkup; } set { _totalMarkup = value; OnPropertyChanged(nameof(TotalMarkup)); } }
        private bool _aRFHQCanApprove;
        public bool ARFHQCanApprove { get { return _aRFHQCanApprove; } set { _aRFHQCanApprove = value; OnPropertyChanged(nameof(ARFHQCanApprove)); } }
        private bool _isRequiredApproval;
        public bool IsRequiredApproval { get { return _isRequiredApproval; } set { _isRequiredApproval = value; OnPropertyChanged(nameof(IsRequiredApproval)); } }
        private bool _isQuoteApproved;
        public bool IsQuoteApproved { get { return _isQuoteApproved; } set { _isQuoteApproved = value; OnPropertyChanged(nameof(IsQuoteApproved)); } }
        private string _selectedDeliveryLocation;
        public string SelectedDeliveryLocation { get { return _selectedDeliveryLocation; } set { _selectedDeliveryLocation = value; OnPropertyChanged(nameof(SelectedDeliveryLocation)); } }
        private long _nextQuoteSystemNumber;
        public long NextQuoteSystemNumber { get { return _nextQuoteSystemNumber; } set { _nextQuoteSystemNumber = value; OnPropertyChanged(nameof(NextQuoteSystemNumber)); } }
        private string _quSysNumber;
        public string QuSysNumber { get { return _quSysNumber; } set { _quSysNumber = value; OnPropertyChanged(nameof(QuSysNumber)); } }
        private ObservableCollection<FreehandQuotesEntity> _freehandEntites;
        public ObservableCollection<FreehandQuotesEntity> FreehandEntites { get { return _freehandEntites; } set { _freehandEntites = value; OnPropertyChanged(nameof(FreehandEntites)); } }
        private List<string> _departmentList;
        public List<string> DepartmentList { get { return _departmentList; } set { _departmentList = value; OnPropertyChanged(nameof(DepartmentList)); } }
        private decimal _totalMarginPercentage;
        public decimal TotalMarginPercentage { get { return _totalMarginPercentage; } set { _totalMarginPercentage = value; OnPropertyChanged(nameof(TotalMarginPercentage)); } }
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private string _customerExemptions;
        public string CustomerExemptions { get { return _customerExemptions; } set { _customerExemptions = value; OnPropertyChanged(nameof(CustomerExemptions)); } }
        private string _recordTag;
        public string RecordTag { get { return _recordTag; } set { _recordTag = value; OnPropertyChanged(nameof(RecordTag)); } }
        private decimal _matrixVAT;
        public decimal MatrixVAT { get { return _matrixVAT; } set { _matrixVAT = value; OnPropertyChanged(nameof(MatrixVAT)); } }
        private decimal _vatTemp;
        public decimal VatTemp { get { return _vatTemp; } set { _vatTemp = value; OnPropertyChanged(nameof(VatTemp)); } }
        private string _nextDocNumberReceipts;
        public string NextDocNumberReceipts { get { return _nextDocNumberReceipts; } set { _nextDocNumberReceipts = value; OnPropertyChanged(nameof(NextDocNumberReceipts)); } }
        private string _nextDocNumberReceipts1;
        public string NextDocNumberReceipts1 { get { return _nextDocNumberReceipts1; } set { _nextDocNumberReceipts1 = value; OnPropertyChanged(nameof(NextDocNumberReceipts1)); } }
        private string _returnInvoiceNo;
        public string ReturnInvoiceNo { get { return _returnInvoiceNo; } set { _returnInvoiceNo = value; OnPropertyChanged(nameof(ReturnInvoiceNo)); } }
        private bool _isWorkshop;
        public bool IsWorkshop { get { return _isWorkshop; } set { _isWorkshop = value; OnPropertyChanged(nameof(IsWorkshop)); } }
        private string _selectedDocDepartment;
        public string SelectedDocDepartment { get { return _selectedDocDepartment; } set { _selectedDocDepartment = value; OnPropertyChanged(nameof(SelectedDocDepartment)); } }
        private decimal _vATForeign;
        public decimal VATForeign { get { return _vATForeign; } set { _vATForeign = value; OnPropertyChanged(nameof(VATForeign)); } }
    }

    public partial class SalesItemImportEntity : BaseEntity
    {
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private bool _isMatched;
        public bool IsMatched { get { return _isMatched; } set { _isMatched = value; OnPropertyChanged(nameof(IsMatched)); } }
        private decimal _quantity;
        public decimal Quantity { get { return _quantity; } set { _quantity = value; OnPropertyChanged(nameof(Quantity)); } }
        private int _lineNumber;
        public int LineNumber { get { return _lineNumber; } set { _lineNumber = value; OnPropertyChanged(nameof(LineNumber)); } }
    }

    public partial class SalesOrderEDICustomerEntity : BaseEntity
    {
        private string _gLN;
        public string GLN { get { return _gLN; } set { _gLN = value; OnPropertyChanged(nameof(GLN)); } }
        private string _code;
        public string Code { get { return _code; } set { _code = value; OnPropertyChanged(nameof(Code)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
    }

    public partial class SalesOrderEDIEntity : BaseEntity
    {
        private string _eDI;
        public string EDI { get { return _eDI; } set { _eDI = value; OnPropertyChanged(nameof(EDI)); } }
        private string _fTPAddress;
        public string FTPAddress { get { return _fTPAddress; } set { _fTPAddress = value; OnPropertyChanged(nameof(FTPAddress)); } }
        private string _fTPUser;
        public string FTPUser { get { return _fTPUser; } set { _fTPUser = value; OnPropertyChanged(nameof(FTPUser)); } }
        private string _fTPPassword;
        public string FTPPassword { get { return _fTPPassword; } set { _fTPPassword = value; OnPropertyChanged(nameof(FTPPassword)); } }
        private string _eDIDescription;
        public string EDIDescription { get { return _eDIDescription; } set { _eDIDescription = value; OnPropertyChanged(nameof(EDIDescription)); } }
        private string _gLN;
        public string GLN { get { return _gLN; } set { _gLN = value; OnPropertyChanged(nameof(GLN)); } }
        private ObservableCollection<string> _eDISwitch;
        public ObservableCollection<string> EDISwitch { get { return _eDISwitch; } set { _eDISwitch = value; OnPropertyChanged(nameof(EDISwitch)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
    }

    public partial class SalesOrderEDIOrdersEntity : BaseEntity
    {
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
        private string _customerGLN;
        public string CustomerGLN { get { return _customerGLN; } set { _customerGLN = value; OnPropertyChanged(nameof(CustomerGLN)); } }
        private string _storeGLN;
        public string StoreGLN { get { return _storeGLN; } set { _storeGLN = value; OnPropertyChanged(nameof(StoreGLN)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
    }

    public partial class SalesOrderReasonEntity : BaseEntity
    {
        private string _sOReasonCode;
        public string SOReasonCode { get { return _sOReasonCode; } set { _sOReasonCode = value; OnPropertyChanged(nameof(SOReasonCode)); } }
        private string _sOReasonDesc;
        public string SOReasonDesc { get { return _sOReasonDesc; } set { _sOReasonDesc = value; OnPropertyChanged(nameof(SOReasonDesc)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
    }

    public partial class SalesPersonEntity : BaseEntity
    {
        private string _salesName;
        public string SalesName { get { return _salesName; } set { _salesName = value; OnPropertyChanged(nameof(SalesName)); } }
        private decimal _yTDSales;
        public decimal YTDSales { get { return _yTDSales; } set { _yTDSales = value; OnPropertyChanged(nameof(YTDSales)); } }
        private bool _isWorkshopTechnician;
        public bool IsWorkshopTechnician { get { return _isWorkshopTechnician; } set { _isWorkshopTechnician = value; OnPropertyChanged(nameof(IsWorkshopTechnician)); } }
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
        private byte[] _picture;
        public byte[] Picture { get { return _picture; } set { _picture = value; OnPropertyChanged(nameof(Picture)); } }
        private string _street1;
        public string Street1 { get { return _street1; } set { _street1 = value; OnPropertyChanged(nameof(Street1)); } }
        private string _street2;
        public string Street2 { get { return _street2; } set { _street2 = value; OnPropertyChanged(nameof(Street2)); } }
        private string _city;
        public string City { get { return _city; } set { _city = value; OnPropertyChanged(nameof(City)); } }
        private string _province;
        public string Province { get { return _province; } set { _province = value; OnPropertyChanged(nameof(Province)); } }
        private string _postal;
        public string Postal { get { return _postal; } set { _postal = value; OnPropertyChanged(nameof(Postal)); } }
        private string _phone;
        public string Phone { get { return _phone; } set { _phone = value; OnPropertyChanged(nameof(Phone)); } }
        private string _cellPhone;
        public string CellPhone { get { return _cellPhone; } set { _cellPhone = value; OnPropertyChanged(nameof(CellPhone)); } }
        private string _fax;
        public string Fax { get { return _fax; } set { _fax = value; OnPropertyChanged(nameof(Fax)); } }
        private string _facebook;
        public string Facebook { get { return _facebook; } set { _facebook = value; OnPropertyChanged(nameof(Facebook)); } }
        private string _email;
        public string Email { get { return _email; } set { _email = value; OnPropertyChanged(nameof(Email)); } }
        private string _skype;
        public string Skype { get { return _skype; } set { _skype = value; OnPropertyChanged(nameof(Skype)); } }
        private string _linkedIn;
        public string LinkedIn { get { return _linkedIn; } set { _linkedIn = value; OnPropertyChanged(nameof(LinkedIn)); } }
        private string _notes;
        public string Notes { get { return _notes; } set { _notes = value; OnPropertyChanged(nameof(Notes)); } }
        private DateTime _since;
        public DateTime Since { get { return _since; } set { _since = value; OnPropertyChanged(nameof(Since)); } }
        private bool _isGrossProfit;
        public bool IsGrossProfit { get { return _isGrossProfit; } set { _isGrossProfit = value; OnPropertyChanged(nameof(IsGrossProfit)); } }
        private bool _isPaidInvoices;
        public bool IsPaidInvoices { get { return _isPaidInvoices; } set { _isPaidInvoices = value; OnPropertyChanged(nameof(IsPaidInvoices)); } }
        private string _country;
        public string Country { get { return _country; } set { _country = value; OnPropertyChanged(nameof(Country)); } }
        private string _yTDSalesFormatToCurrency;
        public string YTDSalesFormatToCurrency { get { return _yTDSalesFormatToCurrency; } set { _yTDSalesFormatToCurrency = value; OnPropertyChanged(nameof(YTDSalesFormatToCurrency)); } }
        private DateTime _updated;
        public DateTime Updated { get { return _updated; } set { _updated = value; OnPropertyChanged(nameof(Updated)); } }
        private string _oldSalesName;
        public string OldSalesName { get { return _oldSalesName; } set { _oldSalesName = value; OnPropertyChanged(nameof(OldSalesName)); } }
        private string _countryCode;
        public string CountryCode { get { return _countryCode; } set { _countryCode = value; OnPropertyChanged(nameof(CountryCode)); } }
    }

    public partial class SalesPersonsCommissionEntity : BaseEntity
    {
        private Guid _uID;
        public Guid UID { get { return _uID; } set { _uID = value; OnPropertyChanged(nameof(UID)); } }
        private int _count;
        public int Count { get { return _count; } set { _count = value; OnPropertyChanged(nameof(Count)); } }
        private string _valueFrom;
        public string ValueFrom { get { return _valueFrom; } set { _valueFrom = value; OnPropertyChanged(nameof(ValueFrom)); } }
        private string _valueTo;
        public string ValueTo { get { return _valueTo; } set { _valueTo = value; OnPropertyChanged(nameof(ValueTo)); } }
        private decimal _discPerc;
        public decimal DiscPerc { get { return _discPerc; } set { _discPerc = value; OnPropertyChanged(nameof(DiscPerc)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private string _oldValueFrom;
        public string OldValueFrom { get { return _oldValueFrom; } set { _oldValueFrom = value; OnPropertyChanged(nameof(OldValueFrom)); } }
        private string _oldValueTo;
        public string OldValueTo { get { return _oldValueTo; } set { _oldValueTo = value; OnPropertyChanged(nameof(OldValueTo)); } }
    }

    public partial class SalesPersonsTEntity : BaseEntity
    {
        private decimal _period1;
        public decimal Period1 { get { return _period1; } set { _period1 = value; OnPropertyChanged(nameof(Period1)); } }
        private string _period2;
        public string Period2 { get { return _period2; } set { _period2 = value; OnPropertyChanged(nameof(Period2)); } }
        private string _period3;
        public string Period3 { get { return _period3; } set { _period3 = value; OnPropertyChanged(nameof(Period3)); } }
        private string _period4;
        public string Period4 { get { return _period4; } set { _period4 = value; OnPropertyChanged(nameof(Period4)); } }
        private string _period5;
        public string Period5 { get { return _period5; } set { _period5 = value; OnPropertyChanged(nameof(Period5)); } }
        private decimal _period6;
        public decimal Period6 { get { return _period6; } set { _period6 = value; OnPropertyChanged(nameof(Period6)); } }
        private decimal _period7;
        public decimal Period7 { get { return _period7; } set { _period7 = value; OnPropertyChanged(nameof(Period7)); } }
        private decimal _period8;
        public decimal Period8 { get { return _period8; } set { _period8 = value; OnPropertyChanged(nameof(Period8)); } }
        private decimal _period9;
        public decimal Period9 { get { return _period9; } set { _period9 = value; OnPropertyChanged(nameof(Period9)); } }
        private decimal _period10;
        public decimal Period10 { get { return _period10; } set { _period10 = value; OnPropertyChanged(nameof(Period10)); } }
        private decimal _period11;
        public decimal Period11 { get { return _period11; } set { _period11 = value; OnPropertyChanged(nameof(Period11)); } }
        private decimal _period12;
        public decimal Period12 { get { return _period12; } set { _period12 = value; OnPropertyChanged(nameof(Period12)); } }
        private string _salesName;
        public string SalesName { get { return _salesName; } set { _salesName = value; OnPropertyChanged(nameof(SalesName)); } }
        private string _salesPersonDesc;
        public string SalesPersonDesc { get { return _salesPersonDesc; } set { _salesPersonDesc = value; OnPropertyChanged(nameof(SalesPersonDesc)); } }
    }

    public partial class SalesREBulkPartialEntity : BaseEntity
    {
        private string _salesREDTData;
        public string SalesREDTData { get { return _salesREDTData; } set { _salesREDTData = value; OnPropertyChanged(nameof(SalesREDTData)); } }
        private string _salesREData;
        public string SalesREData { get { return _salesREData; } set { _salesREData = value; OnPropertyChanged(nameof(SalesREData)); } }
        private string _accountData;
        public string AccountData { get { return _accountData; } set { _accountData = value; OnPropertyChanged(nameof(AccountData)); } }
        private string _invImageData;
        public string InvImageData { get { return _invImageData; } set { _invImageData = value; OnPropertyChanged(nameof(InvImageData)); } }
        private string _dimensionData;
        public string DimensionData { get { return _dimensionData; } set { _dimensionData = value; OnPropertyChanged(nameof(DimensionData)); } }
        private string _invData;
        public string InvData { get { return _invData; } set { _invData = value; OnPropertyChanged(nameof(InvData)); } }
        private string _invExData;
        public string InvExData { get { return _invExData; } set { _invExData = value; OnPropertyChanged(nameof(InvExData)); } }
    }

    public partial class SalesREDTCustomEntity : BaseEntity
    {
        private string _salesName;
        public string SalesName { get { return _salesName; } set { _salesName = value; OnPropertyChanged(nameof(SalesName)); } }
        private byte _imgTaxObj;
        public byte imgTaxObj { get { return _imgTaxObj; } set { _imgTaxObj = value; OnPropertyChanged(nameof(imgTaxObj)); } }
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private decimal _priceEaInc;
        public decimal PriceEaInc { get { return _priceEaInc; } set { _priceEaInc = value; OnPropertyChanged(nameof(PriceEaInc)); } }
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private decimal _lineTaxAmt;
        public decimal LineTaxAmt { get { return _lineTaxAmt; } set { _lineTaxAmt = value; OnPropertyChanged(nameof(LineTaxAmt)); } }
        private decimal _lineTotInc;
        public decimal LineTotInc { get { return _lineTotInc; } set { _lineTotInc = value; OnPropertyChanged(nameof(LineTotInc)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private decimal _lineDiscPerc;
        public decimal LineDiscPerc { get { return _lineDiscPerc; } set { _lineDiscPerc = value; OnPropertyChanged(nameof(LineDiscPerc)); } }
        private string _partDesc;
        public string PartDesc { get { return _partDesc; } set { _partDesc = value; OnPropertyChanged(nameof(PartDesc)); } }
        private string _unit;
        public string Unit { get { return _unit; } set { _unit = value; OnPropertyChanged(nameof(Unit)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private int _isAllowPrcChg;
        public int IsAllowPrcChg { get { return _isAllowPrcChg; } set { _isAllowPrcChg = value; OnPropertyChanged(nameof(IsAllowPrcChg)); } }
        private string _invField1;
        public string InvField1 { get { return _invField1; } set { _invField1 = value; OnPropertyChanged(nameof(InvField1)); } }
        private string _invField2;
        public string InvField2 { get { return _invField2; } set { _invField2 = value; OnPropertyChanged(nameof(InvField2)); } }
        private string _invField3;
        public string InvField3 { get { return _invField3; } set { _invField3 = value; OnPropertyChanged(nameof(InvField3)); } }
        private string _invField4;
        public string InvField4 { get { return _invField4; } set { _invField4 = value; OnPropertyChanged(nameof(InvField4)); } }
        private string _invField5;
        public string InvField5 { get { return _invField5; } set { _invField5 = value; OnPropertyChanged(nameof(InvField5)); } }
        private string _invField6;
        public string InvField6 { get { return _invField6; } set { _invField6 = value; OnPropertyChanged(nameof(InvField6)); } }
        private string _lineField1;
        public string LineField1 { get { return _lineField1; } set { _lineField1 = value; OnPropertyChanged(nameof(LineField1)); } }
        private string _lineField2;
        public string LineField2 { get { return _lineField2; } set { _lineField2 = value; OnPropertyChanged(nameof(LineField2)); } }
        private string _lineField3;
        public string LineField3 { get { return _lineField3; } set { _lineField3 = value; OnPropertyChanged(nameof(LineField3)); } }
        private string _lineField4;
        public string LineField4 { get { return _lineField4; } set { _lineField4 = value; OnPropertyChanged(nameof(LineField4)); } }
        private string _lineField5;
        public string LineField5 { get { return _lineField5; } set { _lineField5 = value; OnPropertyChanged(nameof(LineField5)); } }
        private string _lineField6;
        public string LineField6 { get { return _lineField6; } set { _lineField6 = value; OnPropertyChanged(nameof(LineField6)); } }
        private string _lineField7;
        public string LineField7 { get { return _lineField7; } set { _lineField7 = value; OnPropertyChanged(nameof(LineField7)); } }
        private string _lineField8;
        public string LineField8 { get { return _lineField8; } set { _lineField8 = value; OnPropertyChanged(nameof(LineField8)); } }
        private string _lineField9;
        public string LineField9 { get { return _lineField9; } set { _lineField9 = value; OnPropertyChanged(nameof(LineField9)); } }
        private string _lineField10;
        public string LineField10 { get { return _lineField10; } set { _lineField10 = value; OnPropertyChanged(nameof(LineField10)); } }
        private string _lineField11;
        public string LineField11 { get { return _lineField11; } set { _lineField11 = value; OnPropertyChanged(nameof(LineField11)); } }
        private string _lineField12;
        public string LineField12 { get { return _lineField12; } set { _lineField12 = value; OnPropertyChanged(nameof(LineField12)); } }
        private bool _isDimensionExist;
        public bool IsDimensionExist { get { return _isDimensionExist; } set { _isDimensionExist = value; OnPropertyChanged(nameof(IsDimensionExist)); } }
        private bool _isInvSerialType;
        public bool IsInvSerialType { get { return _isInvSerialType; } set { _isInvSerialType = value; OnPropertyChanged(nameof(IsInvSerialType)); } }
        private decimal _lineDiscAmt;
        public decimal LineDiscAmt { get { return _lineDiscAmt; } set { _lineDiscAmt = value; OnPropertyChanged(nameof(LineDiscAmt)); } }
        private decimal _stockQty;
        public decimal StockQty { get { return _stockQty; } set { _stockQty = value; OnPropertyChanged(nameof(StockQty)); } }
        private string _stockUnit;
        public string StockUnit { get { return _stockUnit; } set { _stockUnit = value; OnPropertyChanged(nameof(StockUnit)); } }
        private string _rEName;
        public string REName { get { return _rEName; } set { _rEName = value; OnPropertyChanged(nameof(REName)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private string _dimProCode;
        public string DimProCode { get { return _dimProCode; } set { _dimProCode = value; OnPropertyChanged(nameof(DimProCode)); } }
        private decimal _mass;
        public decimal Mass { get { return _mass; } set { _mass = value; OnPropertyChanged(nameof(Mass)); } }
        private decimal _volumetricWeight;
        public decimal VolumetricWeight { get { return _volumetricWeight; } set { _volumetricWeight = value; OnPropertyChanged(nameof(VolumetricWeight)); } }
        private string _unitOfMeasure;
        public string UnitOfMeasure { get { return _unitOfMeasure; } set { _unitOfMeasure = value; OnPropertyChanged(nameof(UnitOfMeasure)); } }
        private decimal _sellFromStock;
        public decimal SellFromStock { get { return _sellFromStock; } set { _sellFromStock = value; OnPropertyChanged(nameof(SellFromStock)); } }
    }

    public partial class SalesREEntity : BaseEntity
    {
        private string _recurringName;
        public string RecurringName { get { return _recurringName; } set { _recurringName = value; OnPropertyChanged(nameof(RecurringName)); } }
        private string _salesName;
        public string SalesName { get { return _salesName; } set { _salesName = value; OnPropertyChanged(nameof(SalesName)); } }
        private decimal _lineDiscPerc;
        public decimal LineDiscPerc { get { return _lineDiscPerc; } set { _lineDiscPerc = value; OnPropertyChanged(nameof(LineDiscPerc)); } }
        private string _customerName;
        public string CustomerName { get { return _customerName; } set { _customerName = value; OnPropertyChanged(nameof(CustomerName)); } }
        private string _paidBy;
        public string PaidBy { get { return _paidBy; } set { _paidBy = value; OnPropertyChanged(nameof(PaidBy)); } }
        private decimal _vAT;
        public decimal VAT { get { return _vAT; } set { _vAT = value; OnPropertyChanged(nameof(VAT)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private DateTime _lastProcDate;
        public DateTime LastProcDate { get { return _lastProcDate; } set { _lastProcDate = value; OnPropertyChanged(nameof(LastProcDate)); } }
        private string _accountNumber;
        public string AccountNumber { get { return _accountNumber; } set { _accountNumber = value; OnPropertyChanged(nameof(AccountNumber)); } }
        private decimal _quantity;
        public decimal Quantity { get { return _quantity; } set { _quantity = value; OnPropertyChanged(nameof(Quantity)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private decimal _subTotal;
        public decimal SubTotal { get { return _subTotal; } set { _subTotal = value; OnPropertyChanged(nameof(SubTotal)); } }
        private string _additionalInfo;
        public string AdditionalInfo { get { return _additionalInfo; } set { _additionalInfo = value; OnPropertyChanged(nameof(AdditionalInfo)); } }
        private string _notes;
        public string Notes { get { return _notes; } set { _notes = value; OnPropertyChanged(nameof(Notes)); } }
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private decimal _lineDiscAmt;
        public decimal LineDiscAmt { get { return _lineDiscAmt; } set { _lineDiscAmt = value; OnPropertyChanged(nameof(LineDiscAmt)); } }
        private string _customerNumber;
        public string CustomerNumber { get { return _customerNumber; } set { _customerNumber = value; OnPropertyChanged(nameof(CustomerNumber)); } }
        private string _shipTo;
        public string ShipTo { get { return _shipTo; } set { _shipTo = value; OnPropertyChanged(nameof(ShipTo)); } }
        private decimal _discountAmount;
        public decimal DiscountAmount { get { return _discountAmount; } set { _discountAmount = value; OnPropertyChanged(nameof(DiscountAmount)); } }
        private string _inventoryNumber;
        public string InventoryNumber { get { return _inventoryNumber; } set { _inventoryNumber = value; OnPropertyChanged(nameof(InventoryNumber)); } }
        private bool _isSelected;
        public bool IsSelected { get { return _isSelected; } set { _isSelected = value; OnPropertyChanged(nameof(IsSelected)); } }
        private decimal _discountPerc;
        public decimal DiscountPerc { get { return _discountPerc; } set { _discountPerc = value; OnPropertyChanged(nameof(DiscountPerc)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private decimal _lineTaxAmt;
        public decimal LineTaxAmt { get { return _lineTaxAmt; } set { _lineTaxAmt = value; OnPropertyChanged(nameof(LineTaxAmt)); } }
        private decimal _lineTotInc;
        public decimal LineTotInc { get { return _lineTotInc; } set { _lineTotInc = value; OnPropertyChanged(nameof(LineTotInc)); } }
        private string _displayLastProcDate;
        public string DisplayLastProcDate { get { return _displayLastProcDate; } set { _displayLastProcDate = value; OnPropertyChanged(nameof(DisplayLastProcDate)); } }
        private string _soldTo;
        public string SoldTo { get { return _soldTo; } set { _soldTo = value; OnPropertyChanged(nameof(SoldTo)); } }
        private decimal _priceEaInc;
        public decimal PriceEaInc { get { return _priceEaInc; } set { _priceEaInc = value; OnPropertyChanged(nameof(PriceEaInc)); } }
        private string _inventoryField1;
        public string InventoryField1 { get { return _inventoryField1; } set { _inventoryField1 = value; OnPropertyChanged(nameof(InventoryField1)); } }
        private string _inventoryField2;
        public string InventoryField2 { get { return _inventoryField2; } set { _inventoryField2 = value; OnPropertyChanged(nameof(InventoryField2)); } }
        private string _inventoryField3;
        public string InventoryField3 { get { return _inventoryField3; } set { _inventoryField3 = value; OnPropertyChanged(nameof(InventoryField3)); } }
        private string _inventoryField4;
        public string InventoryField4 { get { return _inventoryField4; } set { _inventoryField4 = value; OnPropertyChanged(nameof(InventoryField4)); } }
        private string _inventoryField5;
        public string InventoryField5 { get { return _inventoryField5; } set { _inventoryField5 = value; OnPropertyChanged(nameof(InventoryField5)); } }
        private string _inventoryField6;
        public string InventoryField6 { get { return _inventoryField6; } set { _inventoryField6 = value; OnPropertyChanged(nameof(InventoryField6)); } }
        private string _lineField1;
        public string LineField1 { get { return _lineField1; } set { _lineField1 = value; OnPropertyChanged(nameof(LineField1)); } }
        private string _lineField2;
        public string LineField2 { get { return _lineField2; } set { _lineField2 = value; OnPropertyChanged(nameof(LineField2)); } }
        private string _lineField3;
        public string LineField3 { get { return _lineField3; } set { _lineField3 = value; OnPropertyChanged(nameof(LineField3)); } }
        private string _lineField4;
        public string LineField4 { get { return _lineField4; } set { _lineField4 = value; OnPropertyChanged(nameof(LineField4)); } }
        private string _lineField5;
        public string LineField5 { get { return _lineField5; } set { _lineField5 = value; OnPropertyChanged(nameof(LineField5)); } }
        private string _lineField6;
        public string LineField6 { get { return _lineField6; } set { _lineField6 = value; OnPropertyChanged(nameof(LineField6)); } }
        private string _lineField7;
        public string LineField7 { get { return _lineField7; } set { _lineField7 = value; OnPropertyChanged(nameof(LineField7)); } }
        private string _lineField8;
        public string LineField8 { get { return _lineField8; } set { _lineField8 = value; OnPropertyChanged(nameof(LineField8)); } }
        private string _lineField9;
        public string LineField9 { get { return _lineField9; } set { _lineField9 = value; OnPropertyChanged(nameof(LineField9)); } }
        private string _lineField10;
        public string LineField10 { get { return _lineField10; } set { _lineField10 = value; OnPropertyChanged(nameof(LineField10)); } }
        private string _lineField11;
        public string LineField11 { get { return _lineField11; } set { _lineField11 = value; OnPropertyChanged(nameof(LineField11)); } }
        private string _lineField12;
        public string LineField12 { get { return _lineField12; } set { _lineField12 = value; OnPropertyChanged(nameof(LineField12)); } }
        private int _lineNumber;
        public int LineNumber { get { return _lineNumber; } set { _lineNumber = value; OnPropertyChanged(nameof(LineNumber)); } }
        private string _unit;
        public string Unit { get { return _unit; } set { _unit = value; OnPropertyChanged(nameof(Unit)); } }
        private string _paidByCode;
        public string PaidByCode { get { return _paidByCode; } set { _paidByCode = value; OnPropertyChanged(nameof(PaidByCode)); } }
    }

    public partial class SalesRetrieveCatSettingsEntity : BaseEntity
    {
        private string _installSaleFC;
        public string InstallSaleFC { get { return _installSaleFC; } set { _installSaleFC = value; OnPropertyChanged(nameof(InstallSaleFC)); } }
        private decimal _installSaleTaxCode;
        public decimal InstallSaleTaxCode { get { return _installSaleTaxCode; } set { _installSaleTaxCode = value; OnPropertyChanged(nameof(InstallSaleTaxCode)); } }
        private decimal _iSDefDep;
        public decimal ISDefDep { get { return _iSDefDep; } set { _iSDefDep = value; OnPropertyChanged(nameof(ISDefDep)); } }
        private decimal _iSDefIns;
        public decimal ISDefIns { get { return _iSDefIns; } set { _iSDefIns = value; OnPropertyChanged(nameof(ISDefIns)); } }
        private decimal _iSDefFinChrge;
        public decimal ISDefFinChrge { get { return _iSDefFinChrge; } set { _iSDefFinChrge = value; OnPropertyChanged(nameof(ISDefFinChrge)); } }
        private decimal? _arrPenalty;
        public decimal? ArrPenalty { get { return _arrPenalty; } set { _arrPenalty = value; OnPropertyChanged(nameof(ArrPenalty)); } }
    }

    public partial class SalesSaveDocSetEntity : BaseEntity
    {
        private SalesREEntity _salesREEntity;
        public SalesREEntity SalesREEntity { get { return _salesREEntity; } set { _salesREEntity = value; OnPropertyChanged(nameof(SalesREEntity)); } }
        private List<SalesREDTCustomEntity> _salesREDTCustomEntities;
        public List<SalesREDTCustomEntity> SalesREDTCustomEntities { get { return _salesREDTCustomEntities; } set { _salesREDTCustomEntities = value; OnPropertyChanged(nameof(SalesREDTCustomEntities)); } }
        private List<InvoiceDocDimensionsEntity> _invoiceDocDimensionsEntities;
        public List<InvoiceDocDimensionsEntity> InvoiceDocDimensionsEntities { get { return _invoiceDocDimensionsEntities; } set { _invoiceDocDimensionsEntities = value; OnPropertyChanged(nameof(InvoiceDocDimensionsEntities)); } }
    }

    public partial class SegmentAccountEntity : BaseEntity
    {
        private bool _isChecked;
        public bool IsChecked { get { return _isChecked; } set { _isChecked = value; OnPropertyChanged(nameof(IsChecked)); } }
        private string _gLNumber;
        public string GLNumber { get { return _gLNumber; } set { _gLNumber = value; OnPropertyChanged(nameof(GLNumber)); } }
    }

    public partial class SelectionControlItemsEntity : BaseEntity
    {
        private bool _isAssets;
        public bool IsAssets { get { return _isAssets; } set { _isAssets = value; OnPropertyChanged(nameof(IsAssets)); } }
        private bool _isAll;
        public bool IsAll { get { return _isAll; } set { _isAll = value; OnPropertyChanged(nameof(IsAll)); } }
        private bool _isCategory;
        public bool IsCategory { get { return _isCategory; } set { _isCategory = value; OnPropertyChanged(nameof(IsCategory)); } }
        private bool _isAccountSets;
        public bool IsAccountSets { get { return _isAccountSets; } set { _isAccountSets = value; OnPropertyChanged(nameof(IsAccountSets)); } }
        private bool _isItems;
        public bool IsItems { get { return _isItems; } set { _isItems = value; OnPropertyChanged(nameof(IsItems)); } }
        private bool _isService;
        public bool IsService { get { return _isService; } set { _isService = value; OnPropertyChanged(nameof(IsService)); } }
        private bool _isBuyout;
        public bool IsBuyout { get { return _isBuyout; } set { _isBuyout = value; OnPropertyChanged(nameof(IsBuyout)); } }
    }

    public partial class SerialNumberAdjustEntity : BaseEntity
    {
        private int _lineNumber;
        public int LineNumber { get { return _lineNumber; } set { _lineNumber = value; OnPropertyChanged(nameof(LineNumber)); } }
        private string _serialNumber;
        public string SerialNumber { get { return _serialNumber; } set { _serialNumber = value; OnPropertyChanged(nameof(SerialNumber)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private decimal _quantity;
        public decimal Quantity { get { return _quantity; } set { _quantity = value; OnPropertyChanged(nameof(Quantity)); } }
        private string _unit;
        public string Unit { get { return _unit; } set { _unit = value; OnPropertyChanged(nameof(Unit)); } }
        private bool _isExpiryDateExists;
        public bool IsExpiryDateExists { get { return _isExpiryDateExists; } set { _isExpiryDateExists = value; OnPropertyChanged(nameof(IsExpiryDateExists)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private int _serialLotType;
        public int SerialLotType { get { return _serialLotType; } set { _serialLotType = value; OnPropertyChanged(nameof(SerialLotType)); } }
        private bool _isDimensionExists;
        public bool IsDimensionExists { get { return _isDimensionExists; } set { _isDimensionExists = value; OnPropertyChanged(nameof(IsDimensionExists)); } }
        private string _dimension;
        public string Dimension { get { return _dimension; } set { _dimension = value; OnPropertyChanged(nameof(Dimension)); } }
        private string _binID;
        public string BinID { get { return _binID; } set { _binID = value; OnPropertyChanged(nameof(BinID)); } }
        private string _bin;
        public string Bin { get { return _bin; } set { _bin = value; OnPropertyChanged(nameof(Bin)); } }
        private DateTime? _expiryDate;
        public DateTime? ExpiryDate { get { return _expiryDate; } set { _expiryDate = value; OnPropertyChanged(nameof(ExpiryDate)); } }
        private string _lastDoc;
        public string LastDoc { get { return _lastDoc; } set { _lastDoc = value; OnPropertyChanged(nameof(LastDoc)); } }
        private int _lastStatus;
        public int LastStatus { get { return _lastStatus; } set { _lastStatus = value; OnPropertyChanged(nameof(LastStatus)); } }
    }

    public partial class SerialNumberEntity : BaseEntity
    {
        private string _serialNumber;
        public string SerialNumber { get { return _serialNumber; } set { _serialNumber = value; OnPropertyChanged(nameof(SerialNumber)); } }
        private decimal _quantity;
        public decimal Quantity { get { return _quantity; } set { _quantity = value; OnPropertyChanged(nameof(Quantity)); } }
        private DateTime? _expiryDate;
        public DateTime? ExpiryDate { get { return _expiryDate; } set { _expiryDate = value; OnPropertyChanged(nameof(ExpiryDate)); } }
        private int _serialLotType;
        public int SerialLotType { get { return _serialLotType; } set { _serialLotType = value; OnPropertyChanged(nameof(SerialLotType)); } }
        private string _oldSerialNumber;
        public string OldSerialNumber { get { return _oldSerialNumber; } set { _oldSerialNumber = value; OnPropertyChanged(nameof(OldSerialNumber)); } }
        private string _binId;
        public string BinId { get { return _binId; } set { _binId = value; OnPropertyChanged(nameof(BinId)); } }
        private int _lineNumber;
        public int LineNumber { get { return _lineNumber; } set { _lineNumber = value; OnPropertyChanged(nameof(LineNumber)); } }
        private decimal _oldQuantity;
        public decimal OldQuantity { get { return _oldQuantity; } set { _oldQuantity = value; OnPropertyChanged(nameof(OldQuantity)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private string _bin;
        public string Bin { get { return _bin; } set { _bin = value; OnPropertyChanged(nameof(Bin)); } }
        private string _unit;
        public string Unit { get { return _unit; } set { _unit = value; OnPropertyChanged(nameof(Unit)); } }
        private DateTime _oldExpiryDate;
        public DateTime OldExpiryDate { get { return _oldExpiryDate; } set { _oldExpiryDate = value; OnPropertyChanged(nameof(OldExpiryDate)); } }
        private string _lastDoc;
        public string LastDoc { get { return _lastDoc; } set { _lastDoc = value; OnPropertyChanged(nameof(LastDoc)); } }
        private string _dimension;
        public string Dimension { get { return _dimension; } set { _dimension = value; OnPropertyChanged(nameof(Dimension)); } }
        private int _lastStatus;
        public int LastStatus { get { return _lastStatus; } set { _lastStatus = value; OnPropertyChanged(nameof(LastStatus)); } }
        private bool _isExpiryDateExists;
        public bool IsExpiryDateExists { get { return _isExpiryDateExists; } set { _isExpiryDateExists = value; OnPropertyChanged(nameof(IsExpiryDateExists)); } }
        private bool _isDimensionExists;
        public bool IsDimensionExists { get { return _isDimensionExists; } set { _isDimensionExists = value; OnPropertyChanged(nameof(IsDimensionExists)); } }
        private string _oldLocation;
        public string OldLocation { get { return _oldLocation; } set { _oldLocation = value; OnPropertyChanged(nameof(OldLocation)); } }
        private int _oldSerialLotType;
        public int OldSerialLotType { get { return _oldSerialLotType; } set { _oldSerialLotType = value; OnPropertyChanged(nameof(OldSerialLotType)); } }
        private string _oldLastDoc;
        public string OldLastDoc { get { return _oldLastDoc; } set { _oldLastDoc = value; OnPropertyChanged(nameof(OldLastDoc)); } }
        private int _oldLastStatus;
        public int OldLastStatus { get { return _oldLastStatus; } set { _oldLastStatus = value; OnPropertyChanged(nameof(OldLastStatus)); } }
        private int _oldLineNumber;
        public int OldLineNumber { get { return _oldLineNumber; } set { _oldLineNumber = value; OnPropertyChanged(nameof(OldLineNumber)); } }
        private string _invSerialType;
        public string InvSerialType { get { return _invSerialType; } set { _invSerialType = value; OnPropertyChanged(nameof(InvSerialType)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private bool _isBinPicking;
        public bool IsBinPicking { get { return _isBinPicking; } set { _isBinPicking = value; OnPropertyChanged(nameof(IsBinPicking)); } }
        private Guid _dimensionGuId;
        public Guid DimensionGuId { get { return _dimensionGuId; } set { _dimensionGuId = value; OnPropertyChanged(nameof(DimensionGuId)); } }
        private string _autLoadSN;
        public string AutLoadSN { get { return _autLoadSN; } set { _autLoadSN = value; OnPropertyChanged(nameof(AutLoadSN)); } }
        private long _serailNumberBinId;
        public long SerailNumberBinId { get { return _serailNumberBinId; } set { _serailNumberBinId = value; OnPropertyChanged(nameof(SerailNumberBinId)); } }
        private decimal _availQty;
        public decimal AvailQty { get { return _availQty; } set { _availQty = value; OnPropertyChanged(nameof(AvailQty)); } }
        private decimal _neededQty;
        public decimal NeededQty { get { return _neededQty; } set { _neededQty = value; OnPropertyChanged(nameof(NeededQty)); } }
        private bool _isFromWarehouseMap;
        public bool IsFromWarehouseMap { get { return _isFromWarehouseMap; } set { _isFromWarehouseMap = value; OnPropertyChanged(nameof(IsFromWarehouseMap)); } }
        private bool _isWHMapItemLoadingProceed;
        public bool IsWHMapItemLoadingProceed { get { return _isWHMapItemLoadingProceed; } set { _isWHMapItemLoadingProceed = value; OnPropertyChanged(nameof(IsWHMapItemLoadingProceed)); } }
    }

    public partial class SerialNumberTrackingEntity : BaseEntity
    {
    }

    public partial class SerialNumbersListEntity : BaseEntity
    {
        private decimal _quantity;
        public decimal Quantity { get { return _quantity; } set { _quantity = value; OnPropertyChanged(nameof(Quantity)); } }
        private string _serialLotNumber;
        public string SerialLotNumber { get { return _serialLotNumber; } set { _serialLotNumber = value; OnPropertyChanged(nameof(SerialLotNumber)); } }
        private string _binID;
        public string BinID { get { return _binID; } set { _binID = value; OnPropertyChanged(nameof(BinID)); } }
        private bool _isSelected;
        public bool IsSelected { get { return _isSelected; } set { _isSelected = value; OnPropertyChanged(nameof(IsSelected)); } }
        private string _dimensions;
        public string Dimensions { get { return _dimensions; } set { _dimensions = value; OnPropertyChanged(nameof(Dimensions)); } }
        private DateTime? _expiryDate;
        public DateTime? ExpiryDate { get { return _expiryDate; } set { _expiryDate = value; OnPropertyChanged(nameof(ExpiryDate)); } }
        private string _bin;
        public string Bin { get { return _bin; } set { _bin = value; OnPropertyChanged(nameof(Bin)); } }
        private bool _isExpiryDate;
        public bool IsExpiryDate { get { return _isExpiryDate; } set { _isExpiryDate = value; OnPropertyChanged(nameof(IsExpiryDate)); } }
    }

    public partial class SerialNumbersSetEntity : BaseEntity
    {
        private string _inventoryType;
        public string InventoryType { get { return _inventoryType; } set { _inventoryType = value; OnPropertyChanged(nameof(InventoryType)); } }
        private bool _isExpiryDate;
        public bool IsExpiryDate { get { return _isExpiryDate; } set { _isExpiryDate = value; OnPropertyChanged(nameof(IsExpiryDate)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private string _searchText;
        public string SearchText { get { return _searchText; } set { _searchText = value; OnPropertyChanged(nameof(SearchText)); } }
        private bool _isManReversal;
        public bool IsManReversal { get { return _isManReversal; } set { _isManReversal = value; OnPropertyChanged(nameof(IsManReversal)); } }
        private byte _transactionType;
        public byte TransactionType { get { return _transactionType; } set { _transactionType = value; OnPropertyChanged(nameof(TransactionType)); } }
        private bool _isPickTicket;
        public bool IsPickTicket { get { return _isPickTicket; } set { _isPickTicket = value; OnPropertyChanged(nameof(IsPickTicket)); } }
        private bool _isSalesOrder;
        public bool IsSalesOrder { get { return _isSalesOrder; } set { _isSalesOrder = value; OnPropertyChanged(nameof(IsSalesOrder)); } }
        private bool _isDimensions;
        public bool IsDimensions { get { return _isDimensions; } set { _isDimensions = value; OnPropertyChanged(nameof(IsDimensions)); } }
        private string _manRevJobNumber;
        public string ManRevJobNumber { get { return _manRevJobNumber; } set { _manRevJobNumber = value; OnPropertyChanged(nameof(ManRevJobNumber)); } }
        private int _wIPReturn;
        public int WIPReturn { get { return _wIPReturn; } set { _wIPReturn = value; OnPropertyChanged(nameof(WIPReturn)); } }
        private bool _isWIPReturn;
        public bool IsWIPReturn { get { return _isWIPReturn; } set { _isWIPReturn = value; OnPropertyChanged(nameof(IsWIPReturn)); } }
        private string _binIds;
        public string BinIds { get { return _binIds; } set { _binIds = value; OnPropertyChanged(nameof(BinIds)); } }
        private string _pkTkDocID;
        public string PkTkDocID { get { return _pkTkDocID; } set { _pkTkDocID = value; OnPropertyChanged(nameof(PkTkDocID)); } }
        private int _dAAccrualType;
        public int DAAccrualType { get { return _dAAccrualType; } set { _dAAccrualType = value; OnPropertyChanged(nameof(DAAccrualType)); } }
        private string _dADocID;
        public string DADocID { get { return _dADocID; } set { _dADocID = value; OnPropertyChanged(nameof(DADocID)); } }
        private bool _isSalesInvoice;
        public bool IsSalesInvoice { get { return _isSalesInvoice; } set { _isSalesInvoice = value; OnPropertyChanged(nameof(IsSalesInvoice)); } }
        private bool _isAdjusting;
        public bool IsAdjusting { get { return _isAdjusting; } set { _isAdjusting = value; OnPropertyChanged(nameof(IsAdjusting)); } }
        private bool _isConvertingDA;
        public bool IsConvertingDA { get { return _isConvertingDA; } set { _isConvertingDA = value; OnPropertyChanged(nameof(IsConvertingDA)); } }
    }

    public partial class SerialTrackingEntity : BaseEntity
    {
    }

    public partial class ServiceTypesEntity : BaseEntity
    {
        private string _serviceTypeCode;
        public string ServiceTypeCode { get { return _serviceTypeCode; } set { _serviceTypeCode = value; OnPropertyChanged(nameof(ServiceTypeCode)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private string _serviceTypeDesc;
        public string ServiceTypeDesc { get { return _serviceTypeDesc; } set { _serviceTypeDesc = value; OnPropertyChanged(nameof(ServiceTypeDesc)); } }
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
    }

    public partial class ServiceableItemHistoryEntity : BaseEntity
    {
        private string _jobNumber;
        public string JobNumber { get { return _jobNumber; } set { _jobNumber = value; OnPropertyChanged(nameof(JobNumber)); } }
    }

    public partial class ServiceableItemImgEntity : BaseEntity
    {
        private int _imageID;
        public int ImageID { get { return _imageID; } set { _imageID = value; OnPropertyChanged(nameof(ImageID)); } }
        private byte _imageData;
        public byte ImageData { get { return _imageData; } set { _imageData = value; OnPropertyChanged(nameof(ImageData)); } }
        private bool _isDefaultImage;
        public bool IsDefaultImage { get { return _isDefaultImage; } set { _isDefaultImage = value; OnPropertyChanged(nameof(IsDefaultImage)); } }
    }

    public partial class ServiceableItemTypeOptFieldsEntity : BaseEntity
    {
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private string _itemList;
        public string ItemList { get { return _itemList; } set { _itemList = value; OnPropertyChanged(nameof(ItemList)); } }
        private int _fieldType;
        public int FieldType { get { return _fieldType; } set { _fieldType = value; OnPropertyChanged(nameof(FieldType)); } }
        private string _value;
        public string Value { get { return _value; } set { _value = value; OnPropertyChanged(nameof(Value)); } }
        private int _selectedFieldType;
        public int SelectedFieldType { get { return _selectedFieldType; } set { _selectedFieldType = value; OnPropertyChanged(nameof(SelectedFieldType)); } }
        private bool _isEnabledItemList;
        public bool IsEnabledItemList { get { return _isEnabledItemList; } set { _isEnabledItemList = value; OnPropertyChanged(nameof(IsEnabledItemList)); } }
        private int _fieldId;
        public int FieldId { get { return _fieldId; } set { _fieldId = value; OnPropertyChanged(nameof(FieldId)); } }
        private bool _isMandatory;
        public bool IsMandatory { get { return _isMandatory; } set { _isMandatory = value; OnPropertyChanged(nameof(IsMandatory)); } }
        private ObservableCollection<ItemListEntity> _itemListForComboEntities;
        public ObservableCollection<ItemListEntity> ItemListForComboEntities { get { return _itemListForComboEntities; } set { _itemListForComboEntities = value; OnPropertyChanged(nameof(ItemListForComboEntities)); } }
        private string _fieldName;
        public string FieldName { get { return _fieldName; } set { _fieldName = value; OnPropertyChanged(nameof(FieldName)); } }
        private string _displayOrder;
        public string DisplayOrder { get { return _displayOrder; } set { _displayOrder = value; OnPropertyChanged(nameof(DisplayOrder)); } }
        private DateTime _createdDate;
        public DateTime CreatedDate { get { return _createdDate; } set { _createdDate = value; OnPropertyChanged(nameof(CreatedDate)); } }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get { return _updatedDate; } set { _updatedDate = value; OnPropertyChanged(nameof(UpdatedDate)); } }
        private bool _isVisibleItemListBtn;
        public bool IsVisibleItemListBtn { get { return _isVisibleItemListBtn; } set { _isVisibleItemListBtn = value; OnPropertyChanged(nameof(IsVisibleItemListBtn)); } }
    }

    public partial class ServiceableItemTypesEntity : BaseEntity
    {
        private string _serviceableItemTypeCode;
        public string ServiceableItemTypeCode { get { return _serviceableItemTypeCode; } set { _serviceableItemTypeCode = value; OnPropertyChanged(nameof(ServiceableItemTypeCode)); } }
        private long _serviceableItemTypeId;
        public long ServiceableItemTypeId { get { return _serviceableItemTypeId; } set { _serviceableItemTypeId = value; OnPropertyChanged(nameof(ServiceableItemTypeId)); } }
        private string _serviceableItemTypeDescription;
        public string ServiceableItemTypeDescription { get { return _serviceableItemTypeDescription; } set { _serviceableItemTypeDescription = value; OnPropertyChanged(nameof(ServiceableItemTypeDescription)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private decimal _frequencyOfService;
        public decimal FrequencyOfService { get { return _frequencyOfService; } set { _frequencyOfService = value; OnPropertyChanged(nameof(FrequencyOfService)); } }
    }

    public partial class ServiceableItemsEntity : BaseEntity
    {
        private bool _isInternalAsset;
        public bool IsInternalAsset { get { return _isInternalAsset; } set { _isInternalAsset = value; OnPropertyChanged(nameof(IsInternalAsset)); } }
        private string _serviceableItemName;
        public string ServiceableItemName { get { return _serviceableItemName; } set { _serviceableItemName = value; OnPropertyChanged(nameof(ServiceableItemName)); } }
        private string _serviceableItemCode;
        public string ServiceableItemCode { get { return _serviceableItemCode; } set { _serviceableItemCode = value; OnPropertyChanged(nameof(ServiceableItemCode)); } }
        private string _assetNumber;
        public string AssetNumber { get { return _assetNumber; } set { _assetNumber = value; OnPropertyChanged(nameof(AssetNumber)); } }
        private string _assetServiceCostAccount;
        public string AssetServiceCostAccount { get { return _assetServiceCostAccount; } set { _assetServiceCostAccount = value; OnPropertyChanged(nameof(AssetServiceCostAccount)); } }
        private string _customerCode;
        public string CustomerCode { get { return _customerCode; } set { _customerCode = value; OnPropertyChanged(nameof(CustomerCode)); } }
        private string _ownerCode;
        public string OwnerCode { get { return _ownerCode; } set { _ownerCode = value; OnPropertyChanged(nameof(OwnerCode)); } }
        private string _customerDetails;
        public string CustomerDetails { get { return _customerDetails; } set { _customerDetails = value; OnPropertyChanged(nameof(CustomerDetails)); } }
        private string _ownerDetails;
        public string OwnerDetails { get { return _ownerDetails; } set { _ownerDetails = value; OnPropertyChanged(nameof(OwnerDetails)); } }
        private DateTime _createdDate;
        public DateTime CreatedDate { get { return _createdDate; } set { _createdDate = value; OnPropertyChanged(nameof(CreatedDate)); } }
        private long _serviceableItemTypeId;
        public long ServiceableItemTypeId { get { return _serviceableItemTypeId; } set { _serviceableItemTypeId = value; OnPropertyChanged(nameof(ServiceableItemTypeId)); } }
        private string _serviceableItemDescription;
        public string ServiceableItemDescription { get { return _serviceableItemDescription; } set { _serviceableItemDescription = value; OnPropertyChanged(nameof(ServiceableItemDescription)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private DateTime _lastServiceDate;
        public DateTime LastServiceDate { get { return _lastServiceDate; } set { _lastServiceDate = value; OnPropertyChanged(nameof(LastServiceDate)); } }
        private DateTime _nextServiceDate;
        public DateTime NextServiceDate { get { return _nextServiceDate; } set { _nextServiceDate = value; OnPropertyChanged(nameof(NextServiceDate)); } }
        private string _shipTo;
        public string ShipTo { get { return _shipTo; } set { _shipTo = value; OnPropertyChanged(nameof(ShipTo)); } }
        private string _addInfo;
        public string AddInfo { get { return _addInfo; } set { _addInfo = value; OnPropertyChanged(nameof(AddInfo)); } }
        private string _createdBy;
        public string CreatedBy { get { return _createdBy; } set { _createdBy = value; OnPropertyChanged(nameof(CreatedBy)); } }
        private string _serviceableItemImageList;
        public string ServiceableItemImageList { get { return _serviceableItemImageList; } set { _serviceableItemImageList = value; OnPropertyChanged(nameof(ServiceableItemImageList)); } }
        private string _serviceableItemTypeCode;
        public string ServiceableItemTypeCode { get { return _serviceableItemTypeCode; } set { _serviceableItemTypeCode = value; OnPropertyChanged(nameof(ServiceableItemTypeCode)); } }
        private string _assetDesc;
        public string AssetDesc { get { return _assetDesc; } set { _assetDesc = value; OnPropertyChanged(nameof(AssetDesc)); } }
        private string _accountDescription;
        public string AccountDescription { get { return _accountDescription; } set { _accountDescription = value; OnPropertyChanged(nameof(AccountDescription)); } }
        private string _code;
        public string Code { get { return _code; } set { _code = value; OnPropertyChanged(nameof(Code)); } }
    }

    public partial class SetLotNumberAllowEntity : BaseEntity
    {
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _lotNumber;
        public string LotNumber { get { return _lotNumber; } set { _lotNumber = value; OnPropertyChanged(nameof(LotNumber)); } }
        private string _pONumber;
        public string PONumber { get { return _pONumber; } set { _pONumber = value; OnPropertyChanged(nameof(PONumber)); } }
    }

    public partial class SetSerialNumbersAlreadyExistsEntity : BaseEntity
    {
        private string _docNumber;
        public string DocNumber { get { return _docNumber; } set { _docNumber = value; OnPropertyChanged(nameof(DocNumber)); } }
        private int _lineNumber;
        public int LineNumber { get { return _lineNumber; } set { _lineNumber = value; OnPropertyChanged(nameof(LineNumber)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _serialNumber;
        public string SerialNumber { get { return _serialNumber; } set { _serialNumber = value; OnPropertyChanged(nameof(SerialNumber)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private bool _isInvTransferOut;
        public bool IsInvTransferOut { get { return _isInvTransferOut; } set { _isInvTransferOut = value; OnPropertyChanged(nameof(IsInvTransferOut)); } }
        private bool _isInventoryAdjIn;
        public bool IsInventoryAdjIn { get { return _isInventoryAdjIn; } set { _isInventoryAdjIn = value; OnPropertyChanged(nameof(IsInventoryAdjIn)); } }
        private bool _isInventoryStockIn;
        public bool IsInventoryStockIn { get { return _isInventoryStockIn; } set { _isInventoryStockIn = value; OnPropertyChanged(nameof(IsInventoryStockIn)); } }
        private bool _isGRV;
        public bool IsGRV { get { return _isGRV; } set { _isGRV = value; OnPropertyChanged(nameof(IsGRV)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private bool _isPosted;
        public bool IsPosted { get { return _isPosted; } set { _isPosted = value; OnPropertyChanged(nameof(IsPosted)); } }
    }

    public partial class ShipmentDTPartialEntity : BaseEntity
    {
        private decimal _shipQuantity;
        public decimal ShipQuantity { get { return _shipQuantity; } set { _shipQuantity = value; OnPropertyChanged(nameof(ShipQuantity)); } }
        private string _invDocumentID;
        public string InvDocumentID { get { return _invDocumentID; } set { _invDocumentID = value; OnPropertyChanged(nameof(InvDocumentID)); } }
        private int _lineNumber;
        public int LineNumber { get { return _lineNumber; } set { _lineNumber = value; OnPropertyChanged(nameof(LineNumber)); } }
        private string _shipTo;
        public string ShipTo { get { return _shipTo; } set { _shipTo = value; OnPropertyChanged(nameof(ShipTo)); } }
        private string _customer;
        public string Customer { get { return _customer; } set { _customer = value; OnPropertyChanged(nameof(Customer)); } }
        private decimal _invRemQuantity;
        public decimal InvRemQuantity { get { return _invRemQuantity; } set { _invRemQuantity = value; OnPropertyChanged(nameof(InvRemQuantity)); } }
        private string _notes;
        public string Notes { get { return _notes; } set { _notes = value; OnPropertyChanged(nameof(Notes)); } }
        private string _soldTo;
        public string SoldTo { get { return _soldTo; } set { _soldTo = value; OnPropertyChanged(nameof(SoldTo)); } }
        private decimal _invQuantity;
        public decimal InvQuantity { get { return _invQuantity; } set { _invQuantity = value; OnPropertyChanged(nameof(InvQuantity)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _route;
        public string Route { get { return _route; } set { _route = value; OnPropertyChanged(nameof(Route)); } }
        private decimal _priceEaInc;
        public decimal PriceEaInc { get { return _priceEaInc; } set { _priceEaInc = value; OnPropertyChanged(nameof(PriceEaInc)); } }
        private decimal _itemWeight;
        public decimal ItemWeight { get { return _itemWeight; } set { _itemWeight = value; OnPropertyChanged(nameof(ItemWeight)); } }
        private int _sequenceNumber;
        public int SequenceNumber { get { return _sequenceNumber; } set { _sequenceNumber = value; OnPropertyChanged(nameof(SequenceNumber)); } }
    }

    public partial class ShipmentEnquiryEntity : BaseEntity
    {
        private string _documentID;
        public string DocumentID { get { return _documentID; } set { _documentID = value; OnPropertyChanged(nameof(DocumentID)); } }
    }

    public partial class ShipmentEntity : BaseEntity
    {
        private bool _isSelected;
        public bool IsSelected { get { return _isSelected; } set { _isSelected = value; OnPropertyChanged(nameof(IsSelected)); } }
        private string _shipDocID;
        public string ShipDocID { get { return _shipDocID; } set { _shipDocID = value; OnPropertyChanged(nameof(ShipDocID)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private DateTime _required;
        public DateTime Required { get { return _required; } set { _required = value; OnPropertyChanged(nameof(Required)); } }
        private string _customerName;
        public string CustomerName { get { return _customerName; } set { _customerName = value; OnPropertyChanged(nameof(CustomerName)); } }
        private string _trackingNo;
        public string TrackingNo { get { return _trackingNo; } set { _trackingNo = value; OnPropertyChanged(nameof(TrackingNo)); } }
        private string _wayBillNo;
        public string WayBillNo { get { return _wayBillNo; } set { _wayBillNo = value; OnPropertyChanged(nameof(WayBillNo)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private string _delVehicleCode;
        public string DelVehicleCode { get { return _delVehicleCode; } set { _delVehicleCode = value; OnPropertyChanged(nameof(DelVehicleCode)); } }
        private string _delDriverCode;
        public string DelDriverCode { get { return _delDriverCode; } set { _delDriverCode = value; OnPropertyChanged(nameof(DelDriverCode)); } }
        private string _delRouteCode;
        public string DelRouteCode { get { return _delRouteCode; } set { _delRouteCode = value; OnPropertyChanged(nameof(DelRouteCode)); } }
        private decimal _volW;
        public decimal VolW { get { return _volW; } set { _volW = value; OnPropertyChanged(nameof(VolW)); } }
        private decimal _volH;
        public decimal VolH { get { return _volH; } set { _volH = value; OnPropertyChanged(nameof(VolH)); } }
        private decimal _volD;
        public decimal VolD { get { return _volD; } set { _volD = value; OnPropertyChanged(nameof(VolD)); } }
        private decimal _cuVol;
        public decimal CuVol { get { return _cuVol; } set { _cuVol = value; OnPropertyChanged(nameof(CuVol)); } }
        private decimal _weight;
        public decimal Weight { get { return _weight; } set { _weight = value; OnPropertyChanged(nameof(Weight)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _notes;
        public string Notes { get { return _notes; } set { _notes = value; OnPropertyChanged(nameof(Notes)); } }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get { return _systemDate; } set { _systemDate = value; OnPropertyChanged(nameof(SystemDate)); } }
    }

    public partial class ShipmentPartialEntity : BaseEntity
    {
        private long _nextDocNumber;
        public long NextDocNumber { get { return _nextDocNumber; } set { _nextDocNumber = value; OnPropertyChanged(nameof(NextDocNumber)); } }
        private bool _isAdjusting;
        public bool IsAdjusting { get { return _isAdjusting; } set { _isAdjusting = value; OnPropertyChanged(nameof(IsAdjusting)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private DateTime _required;
        public DateTime Required { get { return _required; } set { _required = value; OnPropertyChanged(nameof(Required)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _customerName;
        public string CustomerName { get { return _customerName; } set { _customerName = value; OnPropertyChanged(nameof(CustomerName)); } }
        private string _soldTo;
        public string SoldTo { get { return _soldTo; } set { _soldTo = value; OnPropertyChanged(nameof(SoldTo)); } }
        private string _shipTo;
        public string ShipTo { get { return _shipTo; } set { _shipTo = value; OnPropertyChanged(nameof(ShipTo)); } }
        private string _notes;
        public string Notes { get { return _notes; } set { _notes = value; OnPropertyChanged(nameof(Notes)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private string _trackingNo;
        public string TrackingNo { get { return _trackingNo; } set { _trackingNo = value; OnPropertyChanged(nameof(TrackingNo)); } }
        private string _wayBillNo;
        public string WayBillNo { get { return _wayBillNo; } set { _wayBillNo = value; OnPropertyChanged(nameof(WayBillNo)); } }
        private decimal _totalValue;
        public decimal TotalValue { get { return _totalValue; } set { _totalValue = value; OnPropertyChanged(nameof(TotalValue)); } }
        private int _width;
        public int Width { get { return _width; } set { _width = value; OnPropertyChanged(nameof(Width)); } }
        private int _height;
        public int Height { get { return _height; } set { _height = value; OnPropertyChanged(nameof(Height)); } }
        private string _depth;
        public string Depth { get { return _depth; } set { _depth = value; OnPropertyChanged(nameof(Depth)); } }
        private decimal _cubeVolume;
        public decimal CubeVolume { get { return _cubeVolume; } set { _cubeVolume = value; OnPropertyChanged(nameof(CubeVolume)); } }
        private decimal _weight;
        public decimal Weight { get { return _weight; } set { _weight = value; OnPropertyChanged(nameof(Weight)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private bool _isCustomerMultiple;
        public bool IsCustomerMultiple { get { return _isCustomerMultiple; } set { _isCustomerMultiple = value; OnPropertyChanged(nameof(IsCustomerMultiple)); } }
        private string _deliveryRouteCode;
        public string DeliveryRouteCode { get { return _deliveryRouteCode; } set { _deliveryRouteCode = value; OnPropertyChanged(nameof(DeliveryRouteCode)); } }
        private string _deliveryVehicleCode;
        public string DeliveryVehicleCode { get { return _deliveryVehicleCode; } set { _deliveryVehicleCode = value; OnPropertyChanged(nameof(DeliveryVehicleCode)); } }
        private string _deliveryDriverCode;
        public string DeliveryDriverCode { get { return _deliveryDriverCode; } set { _deliveryDriverCode = value; OnPropertyChanged(nameof(DeliveryDriverCode)); } }
        private string _tempGuid;
        public string TempGuid { get { return _tempGuid; } set { _tempGuid = value; OnPropertyChanged(nameof(TempGuid)); } }
        private string _documentID;
        public string DocumentID { get { return _documentID; } set { _documentID = value; OnPropertyChanged(nameof(DocumentID)); } }
        private decimal _volumetricWeight;
        public decimal VolumetricWeight { get { return _volumetricWeight; } set { _volumetricWeight = value; OnPropertyChanged(nameof(VolumetricWeight)); } }
        private decimal _factor;
        public decimal Factor { get { return _factor; } set { _factor = value; OnPropertyChanged(nameof(Factor)); } }
        private string _unitOfMeasure;
        public string UnitOfMeasure { get { return _unitOfMeasure; } set { _unitOfMeasure = value; OnPropertyChanged(nameof(UnitOfMeasure)); } }
        private string _shipmentDetailList;
        public string ShipmentDetailList { get { return _shipmentDetailList; } set { _shipmentDetailList = value; OnPropertyChanged(nameof(ShipmentDetailList)); } }
        private string _containerDetailList;
        public string ContainerDetailList { get { return _containerDetailList; } set { _containerDetailList = value; OnPropertyChanged(nameof(ContainerDetailList)); } }
        private string _deliveryRouteDesc;
        public string DeliveryRouteDesc { get { return _deliveryRouteDesc; } set { _deliveryRouteDesc = value; OnPropertyChanged(nameof(DeliveryRouteDesc)); } }
        private string _deliveryVehicleDesc;
        public string DeliveryVehicleDesc { get { return _deliveryVehicleDesc; } set { _deliveryVehicleDesc = value; OnPropertyChanged(nameof(DeliveryVehicleDesc)); } }
        private string _deliveryDriverDesc;
        public string DeliveryDriverDesc { get { return _deliveryDriverDesc; } set { _deliveryDriverDesc = value; OnPropertyChanged(nameof(DeliveryDriverDesc)); } }
    }

    public partial class ShipmentPickEntity : BaseEntity
    {
        private bool _isSelected;
        public bool IsSelected { get { return _isSelected; } set { _isSelected = value; OnPropertyChanged(nameof(IsSelected)); } }
        private int _invoiceID;
        public int InvoiceID { get { return _invoiceID; } set { _invoiceID = value; OnPropertyChanged(nameof(InvoiceID)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private string _customerName;
        public string CustomerName { get { return _customerName; } set { _customerName = value; OnPropertyChanged(nameof(CustomerName)); } }
        private string _shipTo;
        public string ShipTo { get { return _shipTo; } set { _shipTo = value; OnPropertyChanged(nameof(ShipTo)); } }
    }

    public partial class StatusResEntity : BaseEntity
    {
    }

    public partial class StatusTypesEntity : BaseEntity
    {
        private string _statusTypeCode;
        public string StatusTypeCode { get { return _statusTypeCode; } set { _statusTypeCode = value; OnPropertyChanged(nameof(StatusTypeCode)); } }
        private string _statusTypeDesc;
        public string StatusTypeDesc { get { return _statusTypeDesc; } set { _statusTypeDesc = value; OnPropertyChanged(nameof(StatusTypeDesc)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
    }

    public partial class SubAssetEntity : BaseEntity
    {
        private string _subAssetCode;
        public string SubAssetCode { get { return _subAssetCode; } set { _subAssetCode = value; OnPropertyChanged(nameof(SubAssetCode)); } }
        private string _assetCode;
        public string AssetCode { get { return _assetCode; } set { _assetCode = value; OnPropertyChanged(nameof(AssetCode)); } }
    }

    public partial class SysGeneratedReportsEntity : BaseEntity
    {
    }

    public partial class TaxCodeEntity : BaseEntity
    {
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private int _validationCharacterType;
        public int ValidationCharacterType { get { return _validationCharacterType; } set { _validationCharacterType = value; OnPropertyChanged(nameof(ValidationCharacterType)); } }
        private string _displayName;
        public string DisplayName { get { return _displayName; } set { _displayName = value; OnPropertyChanged(nameof(DisplayName)); } }
        private int _maxLength;
        public int MaxLength { get { return _maxLength; } set { _maxLength = value; OnPropertyChanged(nameof(MaxLength)); } }
        private int _allowedJournalsCode;
        public int AllowedJournalsCode { get { return _allowedJournalsCode; } set { _allowedJournalsCode = value; OnPropertyChanged(nameof(AllowedJournalsCode)); } }
        private int _minLength;
        public int MinLength { get { return _minLength; } set { _minLength = value; OnPropertyChanged(nameof(MinLength)); } }
        private bool _isSetLength;
        public bool IsSetLength { get { return _isSetLength; } set { _isSetLength = value; OnPropertyChanged(nameof(IsSetLength)); } }
        private string _referenceLabel;
        public string ReferenceLabel { get { return _referenceLabel; } set { _referenceLabel = value; OnPropertyChanged(nameof(ReferenceLabel)); } }
        private bool _isRequiresOrderNumber;
        public bool IsRequiresOrderNumber { get { return _isRequiresOrderNumber; } set { _isRequiresOrderNumber = value; OnPropertyChanged(nameof(IsRequiresOrderNumber)); } }
        private bool _isDefCustomer;
        public bool IsDefCustomer { get { return _isDefCustomer; } set { _isDefCustomer = value; OnPropertyChanged(nameof(IsDefCustomer)); } }
        private bool _isValidateCharacters;
        public bool IsValidateCharacters { get { return _isValidateCharacters; } set { _isValidateCharacters = value; OnPropertyChanged(nameof(IsValidateCharacters)); } }
        private bool _isDefVendor;
        public bool IsDefVendor { get { return _isDefVendor; } set { _isDefVendor = value; OnPropertyChanged(nameof(IsDefVendor)); } }
        private bool _isDefPayment;
        public bool IsDefPayment { get { return _isDefPayment; } set { _isDefPayment = value; OnPropertyChanged(nameof(IsDefPayment)); } }
        private bool _isDefReceipt;
        public bool IsDefReceipt { get { return _isDefReceipt; } set { _isDefReceipt = value; OnPropertyChanged(nameof(IsDefReceipt)); } }
    }

    public partial class TaxCodeExtDefEntity : BaseEntity
    {
    }

    public partial class TaxCodeExtEntity : BaseEntity
    {
        private string _taxName;
        public string TaxName { get { return _taxName; } set { _taxName = value; OnPropertyChanged(nameof(TaxName)); } }
        private decimal _rate;
        public decimal Rate { get { return _rate; } set { _rate = value; OnPropertyChanged(nameof(Rate)); } }
        private bool _isIncluded;
        public bool IsIncluded { get { return _isIncluded; } set { _isIncluded = value; OnPropertyChanged(nameof(IsIncluded)); } }
        private string _status;
        public string Status { get { return _status; } set { _status = value; OnPropertyChanged(nameof(Status)); } }
        private bool _isRefundable;
        public bool IsRefundable { get { return _isRefundable; } set { _isRefundable = value; OnPropertyChanged(nameof(IsRefundable)); } }
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
    }

    public partial class TaxCodeUpdateProcessSetEntity : BaseEntity
    {
        private int _option;
        public int Option { get { return _option; } set { _option = value; OnPropertyChanged(nameof(Option)); } }
        private int _module;
        public int Module { get { return _module; } set { _module = value; OnPropertyChanged(nameof(Module)); } }
        private string _taxCodeFrom;
        public string TaxCodeFrom { get { return _taxCodeFrom; } set { _taxCodeFrom = value; OnPropertyChanged(nameof(TaxCodeFrom)); } }
        private string _taxCodeTo;
        public string TaxCodeTo { get { return _taxCodeTo; } set { _taxCodeTo = value; OnPropertyChanged(nameof(TaxCodeTo)); } }
    }

    public partial class TaxCodesEntity : BaseEntity
    {
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private string _journals;
        public string Journals { get { return _journals; } set { _journals = value; OnPropertyChanged(nameof(Journals)); } }
        private string _taxName;
        public string TaxName { get { return _taxName; } set { _taxName = value; OnPropertyChanged(nameof(TaxName)); } }
        private string _status;
        public string Status { get { return _status; } set { _status = value; OnPropertyChanged(nameof(Status)); } }
        private decimal _rate;
        public decimal Rate { get { return _rate; } set { _rate = value; OnPropertyChanged(nameof(Rate)); } }
        private bool _included;
        public bool Included { get { return _included; } set { _included = value; OnPropertyChanged(nameof(Included)); } }
        private bool _refundable;
        public bool Refundable { get { return _refundable; } set { _refundable = value; OnPropertyChanged(nameof(Refundable)); } }
    }

    public partial class TaxDefEntity : BaseEntity
    {
        private string _taxName;
        public string TaxName { get { return _taxName; } set { _taxName = value; OnPropertyChanged(nameof(TaxName)); } }
        private string _purchaseAccountNo;
        public string PurchaseAccountNo { get { return _purchaseAccountNo; } set { _purchaseAccountNo = value; OnPropertyChanged(nameof(PurchaseAccountNo)); } }
        private string _purchaseAccountName;
        public string PurchaseAccountName { get { return _purchaseAccountName; } set { _purchaseAccountName = value; OnPropertyChanged(nameof(PurchaseAccountName)); } }
        private string _salesAccountNo;
        public string SalesAccountNo { get { return _salesAccountNo; } set { _salesAccountNo = value; OnPropertyChanged(nameof(SalesAccountNo)); } }
        private string _salesAccountName;
        public string SalesAccountName { get { return _salesAccountName; } set { _salesAccountName = value; OnPropertyChanged(nameof(SalesAccountName)); } }
    }

    public partial class TaxLineEntity : BaseEntity
    {
        private string _status;
        public string Status { get { return _status; } set { _status = value; OnPropertyChanged(nameof(Status)); } }
        private decimal _taxAmount;
        public decimal TaxAmount { get { return _taxAmount; } set { _taxAmount = value; OnPropertyChanged(nameof(TaxAmount)); } }
        private bool _isItemExempt;
        public bool IsItemExempt { get { return _isItemExempt; } set { _isItemExempt = value; OnPropertyChanged(nameof(IsItemExempt)); } }
        private bool _isSourceExempt;
        public bool IsSourceExempt { get { return _isSourceExempt; } set { _isSourceExempt = value; OnPropertyChanged(nameof(IsSourceExempt)); } }
        private string _taxAuthorities;
        public string TaxAuthorities { get { return _taxAuthorities; } set { _taxAuthorities = value; OnPropertyChanged(nameof(TaxAuthorities)); } }
        private decimal _rate;
        public decimal Rate { get { return _rate; } set { _rate = value; OnPropertyChanged(nameof(Rate)); } }
        private bool _isIncluded;
        public bool IsIncluded { get { return _isIncluded; } set { _isIncluded = value; OnPropertyChanged(nameof(IsIncluded)); } }
    }

    public partial class TenderTypeGridData : BaseEntity
    {
        private string _focusedColumn;
        public string FocusedColumn { get { return _focusedColumn; } set { _focusedColumn = value; OnPropertyChanged(nameof(FocusedColumn)); } }
    }

    public partial class TenderTypesEntity : BaseEntity
    {
        private string _name;
        public string Name { get { return _name; } set { _name = value; OnPropertyChanged(nameof(Name)); } }
        private decimal _methodAmount;
        public decimal MethodAmount { get { return _methodAmount; } set { _methodAmount = value; OnPropertyChanged(nameof(MethodAmount)); } }
        private string _gLNumber;
        public string GLNumber { get { return _gLNumber; } set { _gLNumber = value; OnPropertyChanged(nameof(GLNumber)); } }
        private int _fEFTTransaction;
        public int FEFTTransaction { get { return _fEFTTransaction; } set { _fEFTTransaction = value; OnPropertyChanged(nameof(FEFTTransaction)); } }
        private string _displayOrder;
        public string DisplayOrder { get { return _displayOrder; } set { _displayOrder = value; OnPropertyChanged(nameof(DisplayOrder)); } }
        private string _iPAddress;
        public string IPAddress { get { return _iPAddress; } set { _iPAddress = value; OnPropertyChanged(nameof(IPAddress)); } }
        private bool _isCashGuardIntegration;
        public bool IsCashGuardIntegration { get { return _isCashGuardIntegration; } set { _isCashGuardIntegration = value; OnPropertyChanged(nameof(IsCashGuardIntegration)); } }
        private bool _isAccount;
        public bool IsAccount { get { return _isAccount; } set { _isAccount = value; OnPropertyChanged(nameof(IsAccount)); } }
        private string _merchantId;
        public string MerchantId { get { return _merchantId; } set { _merchantId = value; OnPropertyChanged(nameof(MerchantId)); } }
        private string _methodAccount;
        public string MethodAccount { get { return _methodAccount; } set { _methodAccount = value; OnPropertyChanged(nameof(MethodAccount)); } }
        private string _tradeRootServer;
        public string TradeRootServer { get { return _tradeRootServer; } set { _tradeRootServer = value; OnPropertyChanged(nameof(TradeRootServer)); } }
        private bool _isEFTIntegration;
        public bool IsEFTIntegration { get { return _isEFTIntegration; } set { _isEFTIntegration = value; OnPropertyChanged(nameof(IsEFTIntegration)); } }
        private bool _inActive;
        public bool InActive { get { return _inActive; } set { _inActive = value; OnPropertyChanged(nameof(InActive)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private string _mGAServerUrl;
        public string MGAServerUrl { get { return _mGAServerUrl; } set { _mGAServerUrl = value; OnPropertyChanged(nameof(MGAServerUrl)); } }
        private decimal _exchangeValue;
        public decimal ExchangeValue { get { return _exchangeValue; } set { _exchangeValue = value; OnPropertyChanged(nameof(ExchangeValue)); } }
        private string _mGAUsername;
        public string MGAUsername { get { return _mGAUsername; } set { _mGAUsername = value; OnPropertyChanged(nameof(MGAUsername)); } }
        private string _mGAPassword;
        public string MGAPassword { get { return _mGAPassword; } set { _mGAPassword = value; OnPropertyChanged(nameof(MGAPassword)); } }
        private bool _isCash;
        public bool IsCash { get { return _isCash; } set { _isCash = value; OnPropertyChanged(nameof(IsCash)); } }
        private bool _isFEFTIntegration;
        public bool IsFEFTIntegration { get { return _isFEFTIntegration; } set { _isFEFTIntegration = value; OnPropertyChanged(nameof(IsFEFTIntegration)); } }
        private bool _isMGAIntegration;
        public bool IsMGAIntegration { get { return _isMGAIntegration; } set { _isMGAIntegration = value; OnPropertyChanged(nameof(IsMGAIntegration)); } }
        private bool _isForeignTenderType;
        public bool IsForeignTenderType { get { return _isForeignTenderType; } set { _isForeignTenderType = value; OnPropertyChanged(nameof(IsForeignTenderType)); } }
        private int _portNumber;
        public int PortNumber { get { return _portNumber; } set { _portNumber = value; OnPropertyChanged(nameof(PortNumber)); } }
        private bool _isCashbookIntegration;
        public bool IsCashbookIntegration { get { return _isCashbookIntegration; } set { _isCashbookIntegration = value; OnPropertyChanged(nameof(IsCashbookIntegration)); } }
        private string _serverUrl;
        public string ServerUrl { get { return _serverUrl; } set { _serverUrl = value; OnPropertyChanged(nameof(ServerUrl)); } }
        private string _pEDIdList;
        public string PEDIdList { get { return _pEDIdList; } set { _pEDIdList = value; OnPropertyChanged(nameof(PEDIdList)); } }
        private bool _onAccount;
        public bool OnAccount { get { return _onAccount; } set { _onAccount = value; OnPropertyChanged(nameof(OnAccount)); } }
        private decimal _methodAmountF;
        public decimal MethodAmountF { get { return _methodAmountF; } set { _methodAmountF = value; OnPropertyChanged(nameof(MethodAmountF)); } }
        private string _currencyCode;
        public string CurrencyCode { get { return _currencyCode; } set { _currencyCode = value; OnPropertyChanged(nameof(CurrencyCode)); } }
        private bool _isFEFTPrintMerchantCopy;
        public bool IsFEFTPrintMerchantCopy { get { return _isFEFTPrintMerchantCopy; } set { _isFEFTPrintMerchantCopy = value; OnPropertyChanged(nameof(IsFEFTPrintMerchantCopy)); } }
        private string _fEFTMerchantId;
        public string FEFTMerchantId { get { return _fEFTMerchantId; } set { _fEFTMerchantId = value; OnPropertyChanged(nameof(FEFTMerchantId)); } }
        private bool _isPrintMerchantCopy;
        public bool IsPrintMerchantCopy { get { return _isPrintMerchantCopy; } set { _isPrintMerchantCopy = value; OnPropertyChanged(nameof(IsPrintMerchantCopy)); } }
        private bool _isOpenCashDrawer;
        public bool IsOpenCashDrawer { get { return _isOpenCashDrawer; } set { _isOpenCashDrawer = value; OnPropertyChanged(nameof(IsOpenCashDrawer)); } }
        private bool _isFEFTMobileNumberRequired;
        public bool IsFEFTMobileNumberRequired { get { return _isFEFTMobileNumberRequired; } set { _isFEFTMobileNumberRequired = value; OnPropertyChanged(nameof(IsFEFTMobileNumberRequired)); } }
        private bool _isSalesInvoice;
        public bool IsSalesInvoice { get { return _isSalesInvoice; } set { _isSalesInvoice = value; OnPropertyChanged(nameof(IsSalesInvoice)); } }
        private bool _isLayBy;
        public bool IsLayBy { get { return _isLayBy; } set { _isLayBy = value; OnPropertyChanged(nameof(IsLayBy)); } }
        private int _eFTPort;
        public int EFTPort { get { return _eFTPort; } set { _eFTPort = value; OnPropertyChanged(nameof(EFTPort)); } }
        private int _timeoutPeriod;
        public int TimeoutPeriod { get { return _timeoutPeriod; } set { _timeoutPeriod = value; OnPropertyChanged(nameof(TimeoutPeriod)); } }
        private string _methodAmountFormatted;
        public string MethodAmountFormatted { get { return _methodAmountFormatted; } set { _methodAmountFormatted = value; OnPropertyChanged(nameof(MethodAmountFormatted)); } }
        private bool _isTextEditEnabled;
        public bool IsTextEditEnabled { get { return _isTextEditEnabled; } set { _isTextEditEnabled = value; OnPropertyChanged(nameof(IsTextEditEnabled)); } }
        private bool _isPOS;
        public bool IsPOS { get { return _isPOS; } set { _isPOS = value; OnPropertyChanged(nameof(IsPOS)); } }
        private string _accountDesc;
        public string AccountDesc { get { return _accountDesc; } set { _accountDesc = value; OnPropertyChanged(nameof(AccountDesc)); } }
        private string _methodReference;
        public string MethodReference { get { return _methodReference; } set { _methodReference = value; OnPropertyChanged(nameof(MethodReference)); } }
        private int _methodDisplayOrder;
        public int MethodDisplayOrder { get { return _methodDisplayOrder; } set { _methodDisplayOrder = value; OnPropertyChanged(nameof(MethodDisplayOrder)); } }
        private bool _isMannualTransection;
        public bool IsMannualTransection { get { return _isMannualTransection; } set { _isMannualTransection = value; OnPropertyChanged(nameof(IsMannualTransection)); } }
        private string _tenderName;
        public string TenderName { get { return _tenderName; } set { _tenderName = value; OnPropertyChanged(nameof(TenderName)); } }
    }

    public partial class TermEntity : BaseEntity
    {
        private string _term;
        public string Term { get { return _term; } set { _term = value; OnPropertyChanged(nameof(Term)); } }
        private byte _statCalculated;
        public byte StatCalculated { get { return _statCalculated; } set { _statCalculated = value; OnPropertyChanged(nameof(StatCalculated)); } }
        private byte _allowedIn;
        public byte AllowedIn { get { return _allowedIn; } set { _allowedIn = value; OnPropertyChanged(nameof(AllowedIn)); } }
        private int _settleDays;
        public int SettleDays { get { return _settleDays; } set { _settleDays = value; OnPropertyChanged(nameof(SettleDays)); } }
        private int _termType;
        public int TermType { get { return _termType; } set { _termType = value; OnPropertyChanged(nameof(TermType)); } }
        private int _netDue;
        public int NetDue { get { return _netDue; } set { _netDue = value; OnPropertyChanged(nameof(NetDue)); } }
        private decimal _settleDisc;
        public decimal SettleDisc { get { return _settleDisc; } set { _settleDisc = value; OnPropertyChanged(nameof(SettleDisc)); } }
        private int _iSMonths;
        public int ISMonths { get { return _iSMonths; } set { _iSMonths = value; OnPropertyChanged(nameof(ISMonths)); } }
        private byte _netCalcBy;
        public byte NetCalcBy { get { return _netCalcBy; } set { _netCalcBy = value; OnPropertyChanged(nameof(NetCalcBy)); } }
        private byte _settleCalcBy;
        public byte SettleCalcBy { get { return _settleCalcBy; } set { _settleCalcBy = value; OnPropertyChanged(nameof(SettleCalcBy)); } }
        private int _calCalcBy;
        public int CalCalcBy { get { return _calCalcBy; } set { _calCalcBy = value; OnPropertyChanged(nameof(CalCalcBy)); } }
        private bool _defCustomers;
        public bool DefCustomers { get { return _defCustomers; } set { _defCustomers = value; OnPropertyChanged(nameof(DefCustomers)); } }
        private bool _cOD;
        public bool COD { get { return _cOD; } set { _cOD = value; OnPropertyChanged(nameof(COD)); } }
        private bool _defVendors;
        public bool DefVendors { get { return _defVendors; } set { _defVendors = value; OnPropertyChanged(nameof(DefVendors)); } }
        private bool _isHP;
        public bool IsHP { get { return _isHP; } set { _isHP = value; OnPropertyChanged(nameof(IsHP)); } }
        private string _dayNo;
        public string DayNo { get { return _dayNo; } set { _dayNo = value; OnPropertyChanged(nameof(DayNo)); } }
        private string _month1;
        public string Month1 { get { return _month1; } set { _month1 = value; OnPropertyChanged(nameof(Month1)); } }
        private string _descript;
        public string Descript { get { return _descript; } set { _descript = value; OnPropertyChanged(nameof(Descript)); } }
    }

    public partial class TermPickerEntity : BaseEntity
    {
        private string _term;
        public string Term { get { return _term; } set { _term = value; OnPropertyChanged(nameof(Term)); } }
        private byte _allowedIn;
        public byte AllowedIn { get { return _allowedIn; } set { _allowedIn = value; OnPropertyChanged(nameof(AllowedIn)); } }
    }

    public partial class TerminalSetupEntity : BaseEntity
    {
        private int _terminalId;
        public int TerminalId { get { return _terminalId; } set { _terminalId = value; OnPropertyChanged(nameof(TerminalId)); } }
        private string _serverName;
        public string ServerName { get { return _serverName; } set { _serverName = value; OnPropertyChanged(nameof(ServerName)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _password;
        public string Password { get { return _password; } set { _password = value; OnPropertyChanged(nameof(Password)); } }
        private string _terminalCode;
        public string TerminalCode { get { return _terminalCode; } set { _terminalCode = value; OnPropertyChanged(nameof(TerminalCode)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
    }

    public partial class TradeDiscTrackingEntity : BaseEntity
    {
        private Guid _matrixID;
        public Guid MatrixID { get { return _matrixID; } set { _matrixID = value; OnPropertyChanged(nameof(MatrixID)); } }
        private string _matrixType;
        public string MatrixType { get { return _matrixType; } set { _matrixType = value; OnPropertyChanged(nameof(MatrixType)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private int _discValueFrom;
        public int DiscValueFrom { get { return _discValueFrom; } set { _discValueFrom = value; OnPropertyChanged(nameof(DiscValueFrom)); } }
        private int _discValueTo;
        public int DiscValueTo { get { return _discValueTo; } set { _discValueTo = value; OnPropertyChanged(nameof(DiscValueTo)); } }
        private string _valueFrom;
        public string ValueFrom { get { return _valueFrom; } set { _valueFrom = value; OnPropertyChanged(nameof(ValueFrom)); } }
        private string _valueTo;
        public string ValueTo { get { return _valueTo; } set { _valueTo = value; OnPropertyChanged(nameof(ValueTo)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get { return _updatedDate; } set { _updatedDate = value; OnPropertyChanged(nameof(UpdatedDate)); } }
    }

    public partial class TradeDiscountInv : BaseEntity
    {
        private Guid _matrixID;
        public Guid MatrixID { get { return _matrixID; } set { _matrixID = value; OnPropertyChanged(nameof(MatrixID)); } }
        private string _valueFrom;
        public string ValueFrom { get { return _valueFrom; } set { _valueFrom = value; OnPropertyChanged(nameof(ValueFrom)); } }
        private string _valueTo;
        public string ValueTo { get { return _valueTo; } set { _valueTo = value; OnPropertyChanged(nameof(ValueTo)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private decimal _discPerc;
        public decimal DiscPerc { get { return _discPerc; } set { _discPerc = value; OnPropertyChanged(nameof(DiscPerc)); } }
        private string _oldValueFrom;
        public string OldValueFrom { get { return _oldValueFrom; } set { _oldValueFrom = value; OnPropertyChanged(nameof(OldValueFrom)); } }
        private string _oldValueTo;
        public string OldValueTo { get { return _oldValueTo; } set { _oldValueTo = value; OnPropertyChanged(nameof(OldValueTo)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
        private string _oldDiscPerc;
        public string OldDiscPerc { get { return _oldDiscPerc; } set { _oldDiscPerc = value; OnPropertyChanged(nameof(OldDiscPerc)); } }
        private bool _select;
        public bool Select { get { return _select; } set { _select = value; OnPropertyChanged(nameof(Select)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private string _partNumberInv;
        public string PartNumberInv { get { return _partNumberInv; } set { _partNumberInv = value; OnPropertyChanged(nameof(PartNumberInv)); } }
        private string _typeInv;
        public string TypeInv { get { return _typeInv; } set { _typeInv = value; OnPropertyChanged(nameof(TypeInv)); } }
        private decimal _typeValue;
        public decimal TypeValue { get { return _typeValue; } set { _typeValue = value; OnPropertyChanged(nameof(TypeValue)); } }
        private string _desc;
        public string Desc { get { return _desc; } set { _desc = value; OnPropertyChanged(nameof(Desc)); } }
        private string _category;
        public string Category { get { return _category; } set { _category = value; OnPropertyChanged(nameof(Category)); } }
        private int _count;
        public int Count { get { return _count; } set { _count = value; OnPropertyChanged(nameof(Count)); } }
    }

    public partial class TradeDiscountMatrixEntity : BaseEntity
    {
        private string _matrixType;
        public string MatrixType { get { return _matrixType; } set { _matrixType = value; OnPropertyChanged(nameof(MatrixType)); } }
        private TradeDiscountMatrixTypesEntity _tradeDiscountMatrixTypes;
        public TradeDiscountMatrixTypesEntity TradeDiscountMatrixTypes { get { return _tradeDiscountMatrixTypes; } set { _tradeDiscountMatrixTypes = value; OnPropertyChanged(nameof(TradeDiscountMatrixTypes)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
        private bool _applyDisc;
        public bool ApplyDisc { get { return _applyDisc; } set { _applyDisc = value; OnPropertyChanged(nameof(ApplyDisc)); } }
        private List<TradeDiscTrackingEntity> _tracking;
        public List<TradeDiscTrackingEntity> Tracking { get { return _tracking; } set { _tracking = value; OnPropertyChanged(nameof(Tracking)); } }
        private List<TradeDiscountMatrixTypeDTEntity> _matrixTypesDT;
        public List<TradeDiscountMatrixTypeDTEntity> MatrixTypesDT { get { return _matrixTypesDT; } set { _matrixTypesDT = value; OnPropertyChanged(nameof(MatrixTypesDT)); } }
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
        private string _oldMatrixType;
        public string OldMatrixType { get { return _oldMatrixType; } set { _oldMatrixType = value; OnPropertyChanged(nameof(OldMatrixType)); } }
    }

    public partial class TradeDiscountMatrixTypeDTEntity : BaseEntity
    {
        private Guid _matrixID;
        public Guid MatrixID { get { return _matrixID; } set { _matrixID = value; OnPropertyChanged(nameof(MatrixID)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _valueFrom;
        public string ValueFrom { get { return _valueFrom; } set { _valueFrom = value; OnPropertyChanged(nameof(ValueFrom)); } }
        private string _valueTo;
        public string ValueTo { get { return _valueTo; } set { _valueTo = value; OnPropertyChanged(nameof(ValueTo)); } }
        private decimal _discPerc;
        public decimal DiscPerc { get { return _discPerc; } set { _discPerc = value; OnPropertyChanged(nameof(DiscPerc)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
    }

    public partial class TradeDiscountMatrixTypesEntity : BaseEntity
    {
        private DateTime? _startDate;
        public DateTime? StartDate { get { return _startDate; } set { _startDate = value; OnPropertyChanged(nameof(StartDate)); } }
        private Guid _matrixID;
        public Guid MatrixID { get { return _matrixID; } set { _matrixID = value; OnPropertyChanged(nameof(MatrixID)); } }
        private DateTime? _finishDate;
        public DateTime? FinishDate { get { return _finishDate; } set { _finishDate = value; OnPropertyChanged(nameof(FinishDate)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
        private string _matrixType;
        public string MatrixType { get { return _matrixType; } set { _matrixType = value; OnPropertyChanged(nameof(MatrixType)); } }
    }

    public partial class TreeViewEntity : BaseEntity
    {
        private bool _isChecked;
        public bool IsChecked { get { return _isChecked; } set { _isChecked = value; OnPropertyChanged(nameof(IsChecked)); } }
        private long _id;
        public long Id { get { return _id; } set { _id = value; OnPropertyChanged(nameof(Id)); } }
        private int _level;
        public int Level { get { return _level; } set { _level = value; OnPropertyChanged(nameof(Level)); } }
        private string _title;
        public string Title { get { return _title; } set { _title = value; OnPropertyChanged(nameof(Title)); } }
        private string _displayOrder;
        public string DisplayOrder { get { return _displayOrder; } set { _displayOrder = value; OnPropertyChanged(nameof(DisplayOrder)); } }
        private string _tabName;
        public string TabName { get { return _tabName; } set { _tabName = value; OnPropertyChanged(nameof(TabName)); } }
        private bool _customCube;
        public bool CustomCube { get { return _customCube; } set { _customCube = value; OnPropertyChanged(nameof(CustomCube)); } }
        private int _parentId;
        public int ParentId { get { return _parentId; } set { _parentId = value; OnPropertyChanged(nameof(ParentId)); } }
        private string _group;
        public string Group { get { return _group; } set { _group = value; OnPropertyChanged(nameof(Group)); } }
    }

    public partial class UpdateCustTranDTEntity : BaseEntity
    {
        private long _cRCustTrID;
        public long CRCustTrID { get { return _cRCustTrID; } set { _cRCustTrID = value; OnPropertyChanged(nameof(CRCustTrID)); } }
        private string _creditRequestDocId;
        public string CreditRequestDocId { get { return _creditRequestDocId; } set { _creditRequestDocId = value; OnPropertyChanged(nameof(CreditRequestDocId)); } }
        private string _creditRequestRefId;
        public string CreditRequestRefId { get { return _creditRequestRefId; } set { _creditRequestRefId = value; OnPropertyChanged(nameof(CreditRequestRefId)); } }
        private int _creditNoteDocId;
        public int CreditNoteDocId { get { return _creditNoteDocId; } set { _creditNoteDocId = value; OnPropertyChanged(nameof(CreditNoteDocId)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private decimal _subTotal;
        public decimal SubTotal { get { return _subTotal; } set { _subTotal = value; OnPropertyChanged(nameof(SubTotal)); } }
        private decimal _exchange;
        public decimal Exchange { get { return _exchange; } set { _exchange = value; OnPropertyChanged(nameof(Exchange)); } }
        private decimal _discount;
        public decimal Discount { get { return _discount; } set { _discount = value; OnPropertyChanged(nameof(Discount)); } }
        private decimal _vat;
        public decimal Vat { get { return _vat; } set { _vat = value; OnPropertyChanged(nameof(Vat)); } }
        private decimal _creditReuestCreditNoteAmount;
        public decimal CreditReuestCreditNoteAmount { get { return _creditReuestCreditNoteAmount; } set { _creditReuestCreditNoteAmount = value; OnPropertyChanged(nameof(CreditReuestCreditNoteAmount)); } }
        private long _cNCustTrID;
        public long CNCustTrID { get { return _cNCustTrID; } set { _cNCustTrID = value; OnPropertyChanged(nameof(CNCustTrID)); } }
    }

    public partial class UpsellItemEntity : BaseEntity
    {
        private decimal _qtyToUse;
        public decimal QtyToUse { get { return _qtyToUse; } set { _qtyToUse = value; OnPropertyChanged(nameof(QtyToUse)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _partDescription;
        public string PartDescription { get { return _partDescription; } set { _partDescription = value; OnPropertyChanged(nameof(PartDescription)); } }
        private bool _isUseProportionateQty;
        public bool IsUseProportionateQty { get { return _isUseProportionateQty; } set { _isUseProportionateQty = value; OnPropertyChanged(nameof(IsUseProportionateQty)); } }
    }

    public partial class UserEntity : BaseEntity
    {
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _password;
        public string Password { get { return _password; } set { _password = value; OnPropertyChanged(nameof(Password)); } }
        private bool _isAdmin;
        public bool IsAdmin { get { return _isAdmin; } set { _isAdmin = value; OnPropertyChanged(nameof(IsAdmin)); } }
        private string _aRDepartment;
        public string ARDepartment { get { return _aRDepartment; } set { _aRDepartment = value; OnPropertyChanged(nameof(ARDepartment)); } }
        private string _aPDepartment;
        public string APDepartment { get { return _aPDepartment; } set { _aPDepartment = value; OnPropertyChanged(nameof(APDepartment)); } }
        private string _name;
        public string Name { get { return _name; } set { _name = value; OnPropertyChanged(nameof(Name)); } }
        private string _salesName;
        public string SalesName { get { return _salesName; } set { _salesName = value; OnPropertyChanged(nameof(SalesName)); } }
        private bool _isLockedOut;
        public bool IsLockedOut { get { return _isLockedOut; } set { _isLockedOut = value; OnPropertyChanged(nameof(IsLockedOut)); } }
        private string _selectedDefaultCompanyLocation;
        public string SelectedDefaultCompanyLocation { get { return _selectedDefaultCompanyLocation; } set { _selectedDefaultCompanyLocation = value; OnPropertyChanged(nameof(SelectedDefaultCompanyLocation)); } }
        private string _passwordAgain;
        public string PasswordAgain { get { return _passwordAgain; } set { _passwordAgain = value; OnPropertyChanged(nameof(PasswordAgain)); } }
        private bool _aRPriceChangeAllowed;
        public bool ARPriceChangeAllowed { get { return _aRPriceChangeAllowed; } set { _aRPriceChangeAllowed = value; OnPropertyChanged(nameof(ARPriceChangeAllowed)); } }
        private bool _aRSalesPersonChangeApproval;
        public bool ARSalesPersonChangeApproval { get { return _aRSalesPersonChangeApproval; } set { _aRSalesPersonChangeApproval = value; OnPropertyChanged(nameof(ARSalesPersonChangeApproval)); } }
        private bool _aRCreditBlockSI;
        public bool ARCreditBlockSI { get { return _aRCreditBlockSI; } set { _aRCreditBlockSI = value; OnPropertyChanged(nameof(ARCreditBlockSI)); } }
        private int _selectedSegmentIndex;
        public int SelectedSegmentIndex { get { return _selectedSegmentIndex; } set { _selectedSegmentIndex = value; OnPropertyChanged(nameof(SelectedSegmentIndex)); } }
        private bool _aRCreditBlockSO;
        public bool ARCreditBlockSO { get { return _aRCreditBlockSO; } set { _aRCreditBlockSO = value; OnPropertyChanged(nameof(ARCreditBlockSO)); } }
        private string _cellNumber;
        public string CellNumber { get { return _cellNumber; } set { _cellNumber = value; OnPropertyChanged(nameof(CellNumber)); } }
        private string _email;
        public string Email { get { return _email; } set { _email = value; OnPropertyChanged(nameof(Email)); } }
        private bool _pOSDrawers;
        public bool POSDrawers { get { return _pOSDrawers; } set { _pOSDrawers = value; OnPropertyChanged(nameof(POSDrawers)); } }
        private int _selectedSegmentCodeIndex;
        public int SelectedSegmentCodeIndex { get { return _selectedSegmentCodeIndex; } set { _selectedSegmentCodeIndex = value; OnPropertyChanged(nameof(SelectedSegmentCodeIndex)); } }
        private string _locName;
        public string LocName { get { return _locName; } set { _locName = value; OnPropertyChanged(nameof(LocName)); } }
        private Guid _sessionID;
        public Guid SessionID { get { return _sessionID; } set { _sessionID = value; OnPropertyChanged(nameof(SessionID)); } }
        private int _aRDept;
        public int ARDept { get { return _aRDept; } set { _aRDept = value; OnPropertyChanged(nameof(ARDept)); } }
        private int _aPDept;
        public int APDept { get { return _aPDept; } set { _aPDept = value; OnPropertyChanged(nameof(APDept)); } }
        private bool _mustChange;
        public bool MustChange { get { return _mustChange; } set { _mustChange = value; OnPropertyChanged(nameof(MustChange)); } }
        private bool _aRSOAdjAllowed;
        public bool ARSOAdjAllowed { get { return _aRSOAdjAllowed; } set { _aRSOAdjAllowed = value; OnPropertyChanged(nameof(ARSOAdjAllowed)); } }
        private bool _aRSQAdjAllowed;
        public bool ARSQAdjAllowed { get { return _aRSQAdjAllowed; } set { _aRSQAdjAllowed = value; OnPropertyChanged(nameof(ARSQAdjAllowed)); } }
        private bool _wSCreditBlockPJB;
        public bool WSCreditBlockPJB { get { return _wSCreditBlockPJB; } set { _wSCreditBlockPJB = value; OnPropertyChanged(nameof(WSCreditBlockPJB)); } }
        private bool _invCatMarginApproval;
        public bool InvCatMarginApproval { get { return _invCatMarginApproval; } set { _invCatMarginApproval = value; OnPropertyChanged(nameof(InvCatMarginApproval)); } }
        private string _vendName;
        public string VendName { get { return _vendName; } set { _vendName = value; OnPropertyChanged(nameof(VendName)); } }
        private bool _salesInvoice;
        public bool SalesInvoice { get { return _salesInvoice; } set { _salesInvoice = value; OnPropertyChanged(nameof(SalesInvoice)); } }
        private bool _aRInvoiceAdjAllowed;
        public bool ARInvoiceAdjAllowed { get { return _aRInvoiceAdjAllowed; } set { _aRInvoiceAdjAllowed = value; OnPropertyChanged(nameof(ARInvoiceAdjAllowed)); } }
        private bool _aRLBAdjAllowed;
        public bool ARLBAdjAllowed { get { return _aRLBAdjAllowed; } set { _aRLBAdjAllowed = value; OnPropertyChanged(nameof(ARLBAdjAllowed)); } }
        private bool _aRCRAdjAllowed;
        public bool ARCRAdjAllowed { get { return _aRCRAdjAllowed; } set { _aRCRAdjAllowed = value; OnPropertyChanged(nameof(ARCRAdjAllowed)); } }
        private bool _aRCNAdjAllowed;
        public bool ARCNAdjAllowed { get { return _aRCNAdjAllowed; } set { _aRCNAdjAllowed = value; OnPropertyChanged(nameof(ARCNAdjAllowed)); } }
        private bool _aRConfirmDeliveryAllowed;
        public bool ARConfirmDeliveryAllowed { get { return _aRConfirmDeliveryAllowed; } set { _aRConfirmDeliveryAllowed = value; OnPropertyChanged(nameof(ARConfirmDeliveryAllowed)); } }
        private bool _pOSAuthPayByAccount;
        public bool POSAuthPayByAccount { get { return _pOSAuthPayByAccount; } set { _pOSAuthPayByAccount = value; OnPropertyChanged(nameof(POSAuthPayByAccount)); } }
        private bool _aRCNChangesAllowed;
        public bool ARCNChangesAllowed { get { return _aRCNChangesAllowed; } set { _aRCNChangesAllowed = value; OnPropertyChanged(nameof(ARCNChangesAllowed)); } }
        private string _group;
        public string Group { get { return _group; } set { _group = value; OnPropertyChanged(nameof(Group)); } }
        private bool _aPPR;
        public bool APPR { get { return _aPPR; } set { _aPPR = value; OnPropertyChanged(nameof(APPR)); } }
        private bool _aRRR;
        public bool ARRR { get { return _aRRR; } set { _aRRR = value; OnPropertyChanged(nameof(ARRR)); } }
        private bool _iR;
        public bool IR { get { return _iR; } set { _iR = value; OnPropertyChanged(nameof(IR)); } }
        private bool _wR;
        public bool WR { get { return _wR; } set { _wR = value; OnPropertyChanged(nameof(WR)); } }
        private bool _pOSR;
        public bool POSR { get { return _pOSR; } set { _pOSR = value; OnPropertyChanged(nameof(POSR)); } }
        private bool _bR;
        public bool BR { get { return _bR; } set { _bR = value; OnPropertyChanged(nameof(BR)); } }
        private bool _wSCreditBlockIJB;
        public bool WSCreditBlockIJB { get { return _wSCreditBlockIJB; } set { _wSCreditBlockIJB = value; OnPropertyChanged(nameof(WSCreditBlockIJB)); } }
        private bool _aRFHQAdjAllowed;
        public bool ARFHQAdjAllowed { get { return _aRFHQAdjAllowed; } set { _aRFHQAdjAllowed = value; OnPropertyChanged(nameof(ARFHQAdjAllowed)); } }
        private bool _wSQuoteAdjAllowed;
        public bool WSQuoteAdjAllowed { get { return _wSQuoteAdjAllowed; } set { _wSQuoteAdjAllowed = value; OnPropertyChanged(nameof(WSQuoteAdjAllowed)); } }
        private bool _wSProcessJobAdjAllowed;
        public bool WSProcessJobAdjAllowed { get { return _wSProcessJobAdjAllowed; } set { _wSProcessJobAdjAllowed = value; OnPropertyChanged(nameof(WSProcessJobAdjAllowed)); } }
        private bool _wSInvoiceAdjAllowed;
        public bool WSInvoiceAdjAllowed { get { return _wSInvoiceAdjAllowed; } set { _wSInvoiceAdjAllowed = value; OnPropertyChanged(nameof(WSInvoiceAdjAllowed)); } }
        private bool _wSCRAdjAllowed;
        public bool WSCRAdjAllowed { get { return _wSCRAdjAllowed; } set { _wSCRAdjAllowed = value; OnPropertyChanged(nameof(WSCRAdjAllowed)); } }
        private bool _wSCNAdjAllowed;
        public bool WSCNAdjAllowed { get { return _wSCNAdjAllowed; } set { _wSCNAdjAllowed = value; OnPropertyChanged(nameof(WSCNAdjAllowed)); } }
        private bool _pOSCreateCustomer;
        public bool POSCreateCustomer { get { return _pOSCreateCustomer; } set { _pOSCreateCustomer = value; OnPropertyChanged(nameof(POSCreateCustomer)); } }
        private bool _pOSReprintInvoiceFromHistory;
        public bool POSReprintInvoiceFromHistory { get { return _pOSReprintInvoiceFromHistory; } set { _pOSReprintInvoiceFromHistory = value; OnPropertyChanged(nameof(POSReprintInvoiceFromHistory)); } }
        private bool _isSelected;
        public bool IsSelected { get { return _isSelected; } set { _isSelected = value; OnPropertyChanged(nameof(IsSelected)); } }
        private bool _pOSReversePreviousReceipts;
        public bool POSReversePreviousReceipts { get { return _pOSReversePreviousReceipts; } set { _pOSReversePreviousReceipts = value; OnPropertyChanged(nameof(POSReversePreviousReceipts)); } }
        private bool _pOSPayouts;
        public bool POSPayouts { get { return _pOSPayouts; } set { _pOSPayouts = value; OnPropertyChanged(nameof(POSPayouts)); } }
        private bool _pOSAuthoriseRefunds;
        public bool POSAuthoriseRefunds { get { return _pOSAuthoriseRefunds; } set { _pOSAuthoriseRefunds = value; OnPropertyChanged(nameof(POSAuthoriseRefunds)); } }
        private bool _pOSOpenCashDrawer;
        public bool POSOpenCashDrawer { get { return _pOSOpenCashDrawer; } set { _pOSOpenCashDrawer = value; OnPropertyChanged(nameof(POSOpenCashDrawer)); } }
        private bool _pOSOpenPreviousReceipts;
        public bool POSOpenPreviousReceipts { get { return _pOSOpenPreviousReceipts; } set { _pOSOpenPreviousReceipts = value; OnPropertyChanged(nameof(POSOpenPreviousReceipts)); } }
        private bool _pOSRePrintLastInvoice;
        public bool POSRePrintLastInvoice { get { return _pOSRePrintLastInvoice; } set { _pOSRePrintLastInvoice = value; OnPropertyChanged(nameof(POSRePrintLastInvoice)); } }
        private bool _isDispensingCashOnCashGuard;
        public bool IsDispensingCashOnCashGuard { get { return _isDispensingCashOnCashGuard; } set { _isDispensingCashOnCashGuard = value; OnPropertyChanged(nameof(IsDispensingCashOnCashGuard)); } }
        private bool _pOSAuthoriseReturn;
        public bool POSAuthoriseReturn { get { return _pOSAuthoriseReturn; } set { _pOSAuthoriseReturn = value; OnPropertyChanged(nameof(POSAuthoriseReturn)); } }
        private string _selectedSegmentCodeText;
        public string SelectedSegmentCodeText { get { return _selectedSegmentCodeText; } set { _selectedSegmentCodeText = value; OnPropertyChanged(nameof(SelectedSegmentCodeText)); } }
        private DateTime _lastLogin;
        public DateTime LastLogin { get { return _lastLogin; } set { _lastLogin = value; OnPropertyChanged(nameof(LastLogin)); } }
        private bool _wSCNChangesAllowed;
        public bool WSCNChangesAllowed { get { return _wSCNChangesAllowed; } set { _wSCNChangesAllowed = value; OnPropertyChanged(nameof(WSCNChangesAllowed)); } }
        private bool _aRDAAdjustmentApproval;
        public bool ARDAAdjustmentApproval { get { return _aRDAAdjustmentApproval; } set { _aRDAAdjustmentApproval = value; OnPropertyChanged(nameof(ARDAAdjustmentApproval)); } }
        private bool _aRChangeDocInfo;
        public bool ARChangeDocInfo { get { return _aRChangeDocInfo; } set { _aRChangeDocInfo = value; OnPropertyChanged(nameof(ARChangeDocInfo)); } }
        private bool _aRShowStatsOnDocs;
        public bool ARShowStatsOnDocs { get { return _aRShowStatsOnDocs; } set { _aRShowStatsOnDocs = value; OnPropertyChanged(nameof(ARShowStatsOnDocs)); } }
        private string _fHQCreatePurchaseOrder;
        public string FHQCreatePurchaseOrder { get { return _fHQCreatePurchaseOrder; } set { _fHQCreatePurchaseOrder = value; OnPropertyChanged(nameof(FHQCreatePurchaseOrder)); } }
        private string _company;
        public string Company { get { return _company; } set { _company = value; OnPropertyChanged(nameof(Company)); } }
        private string _wHShp;
        public string WHShp { get { return _wHShp; } set { _wHShp = value; OnPropertyChanged(nameof(WHShp)); } }
        private string _wHShpRemove;
        public string WHShpRemove { get { return _wHShpRemove; } set { _wHShpRemove = value; OnPropertyChanged(nameof(WHShpRemove)); } }
        private string _wHCont;
        public string WHCont { get { return _wHCont; } set { _wHCont = value; OnPropertyChanged(nameof(WHCont)); } }
        private string _wHStPick;
        public string WHStPick { get { return _wHStPick; } set { _wHStPick = value; OnPropertyChanged(nameof(WHStPick)); } }
        private string _wHContRemove;
        public string WHContRemove { get { return _wHContRemove; } set { _wHContRemove = value; OnPropertyChanged(nameof(WHContRemove)); } }
        private bool _aRViewMarginPercentage;
        public bool ARViewMarginPercentage { get { return _aRViewMarginPercentage; } set { _aRViewMarginPercentage = value; OnPropertyChanged(nameof(ARViewMarginPercentage)); } }
        private bool _aREditDeliveryMethod;
        public bool AREditDeliveryMethod { get { return _aREditDeliveryMethod; } set { _aREditDeliveryMethod = value; OnPropertyChanged(nameof(AREditDeliveryMethod)); } }
        private decimal _aRCredit;
        public decimal ARCredit { get { return _aRCredit; } set { _aRCredit = value; OnPropertyChanged(nameof(ARCredit)); } }
        private bool _aRChangeDept;
        public bool ARChangeDept { get { return _aRChangeDept; } set { _aRChangeDept = value; OnPropertyChanged(nameof(ARChangeDept)); } }
        private bool _aRAllowCreditNotesAndRequestItems;
        public bool ARAllowCreditNotesAndRequestItems { get { return _aRAllowCreditNotesAndRequestItems; } set { _aRAllowCreditNotesAndRequestItems = value; OnPropertyChanged(nameof(ARAllowCreditNotesAndRequestItems)); } }
        private bool _aRPrintPreview;
        public bool ARPrintPreview { get { return _aRPrintPreview; } set { _aRPrintPreview = value; OnPropertyChanged(nameof(ARPrintPreview)); } }
        private bool _inventory;
        public bool Inventory { get { return _inventory; } set { _inventory = value; OnPropertyChanged(nameof(Inventory)); } }
        private bool _invBrowser;
        public bool InvBrowser { get { return _invBrowser; } set { _invBrowser = value; OnPropertyChanged(nameof(InvBrowser)); } }
        private string _invNumber;
        public string InvNumber { get { return _invNumber; } set { _invNumber = value; OnPropertyChanged(nameof(InvNumber)); } }
        private string _cNNumber;
        public string CNNumber { get { return _cNNumber; } set { _cNNumber = value; OnPropertyChanged(nameof(CNNumber)); } }
        private string _cRNumber;
        public string CRNumber { get { return _cRNumber; } set { _cRNumber = value; OnPropertyChanged(nameof(CRNumber)); } }
        private string _quoteNumber;
        public string QuoteNumber { get { return _quoteNumber; } set { _quoteNumber = value; OnPropertyChanged(nameof(QuoteNumber)); } }
        private string _pYNumber;
        public string PYNumber { get { return _pYNumber; } set { _pYNumber = value; OnPropertyChanged(nameof(PYNumber)); } }
        private string _payables;
        public string Payables { get { return _payables; } set { _payables = value; OnPropertyChanged(nameof(Payables)); } }
        private string _aPSetupPQApprovers;
        public string APSetupPQApprovers { get { return _aPSetupPQApprovers; } set { _aPSetupPQApprovers = value; OnPropertyChanged(nameof(APSetupPQApprovers)); } }
        private string _aPSetupIRApprovers;
        public string APSetupIRApprovers { get { return _aPSetupIRApprovers; } set { _aPSetupIRApprovers = value; OnPropertyChanged(nameof(APSetupIRApprovers)); } }
        private long _sHNumber;
        public long SHNumber { get { return _sHNumber; } set { _sHNumber = value; OnPropertyChanged(nameof(SHNumber)); } }
        private long _tKNumber;
        public long TKNumber { get { return _tKNumber; } set { _tKNumber = value; OnPropertyChanged(nameof(TKNumber)); } }
        private long _mSNumber;
        public long MSNumber { get { return _mSNumber; } set { _mSNumber = value; OnPropertyChanged(nameof(MSNumber)); } }
        private long _pINumber;
        public long PINumber { get { return _pINumber; } set { _pINumber = value; OnPropertyChanged(nameof(PINumber)); } }
        private string _sONumber;
        public string SONumber { get { return _sONumber; } set { _sONumber = value; OnPropertyChanged(nameof(SONumber)); } }
        private decimal _invCanChangeSellingPrice;
        public decimal InvCanChangeSellingPrice { get { return _invCanChangeSellingPrice; } set { _invCanChangeSellingPrice = value; OnPropertyChanged(nameof(InvCanChangeSellingPrice)); } }
        private string _aRBlockDesc;
        public string ARBlockDesc { get { return _aRBlockDesc; } set { _aRBlockDesc = value; OnPropertyChanged(nameof(ARBlockDesc)); } }
        private string _aRBlockUnit;
        public string ARBlockUnit { get { return _aRBlockUnit; } set { _aRBlockUnit = value; OnPropertyChanged(nameof(ARBlockUnit)); } }
        private decimal _aRBlockDiscount;
        public decimal ARBlockDiscount { get { return _aRBlockDiscount; } set { _aRBlockDiscount = value; OnPropertyChanged(nameof(ARBlockDiscount)); } }
        private decimal _aRBlockTax;
        public decimal ARBlockTax { get { return _aRBlockTax; } set { _aRBlockTax = value; OnPropertyChanged(nameof(ARBlockTax)); } }
        private string _rCNumber;
        public string RCNumber { get { return _rCNumber; } set { _rCNumber = value; OnPropertyChanged(nameof(RCNumber)); } }
        private long _cBNumber;
        public long CBNumber { get { return _cBNumber; } set { _cBNumber = value; OnPropertyChanged(nameof(CBNumber)); } }
        private string _lBNumber;
        public string LBNumber { get { return _lBNumber; } set { _lBNumber = value; OnPropertyChanged(nameof(LBNumber)); } }
        private bool _aRMatrixTypeEdit;
        public bool ARMatrixTypeEdit { get { return _aRMatrixTypeEdit; } set { _aRMatrixTypeEdit = value; OnPropertyChanged(nameof(ARMatrixTypeEdit)); } }
        private bool _aRMatrixTypeRemove;
        public bool ARMatrixTypeRemove { get { return _aRMatrixTypeRemove; } set { _aRMatrixTypeRemove = value; OnPropertyChanged(nameof(ARMatrixTypeRemove)); } }
        private decimal _invShowItemCost;
        public decimal InvShowItemCost { get { return _invShowItemCost; } set { _invShowItemCost = value; OnPropertyChanged(nameof(InvShowItemCost)); } }
        private bool _wHDelMethod;
        public bool WHDelMethod { get { return _wHDelMethod; } set { _wHDelMethod = value; OnPropertyChanged(nameof(WHDelMethod)); } }
        private string _dANumber;
        public string DANumber { get { return _dANumber; } set { _dANumber = value; OnPropertyChanged(nameof(DANumber)); } }
        private string _quSysNumber;
        public string QuSysNumber { get { return _quSysNumber; } set { _quSysNumber = value; OnPropertyChanged(nameof(QuSysNumber)); } }
        private string _transTab;
        public string TransTab { get { return _transTab; } set { _transTab = value; OnPropertyChanged(nameof(TransTab)); } }
        private string _aPPurch;
        public string APPurch { get { return _aPPurch; } set { _aPPurch = value; OnPropertyChanged(nameof(APPurch)); } }
        private string _aPOrders;
        public string APOrders { get { return _aPOrders; } set { _aPOrders = value; OnPropertyChanged(nameof(APOrders)); } }
        private string _aPReq;
        public string APReq { get { return _aPReq; } set { _aPReq = value; OnPropertyChanged(nameof(APReq)); } }
        private string _approvePurchaseQuotes;
        public string ApprovePurchaseQuotes { get { return _approvePurchaseQuotes; } set { _approvePurchaseQuotes = value; OnPropertyChanged(nameof(ApprovePurchaseQuotes)); } }
        private string _approveInventoryRequistion;
        public string ApproveInventoryRequistion { get { return _approveInventoryRequistion; } set { _approveInventoryRequistion = value; OnPropertyChanged(nameof(ApproveInventoryRequistion)); } }
        private string _payPayments;
        public string PayPayments { get { return _payPayments; } set { _payPayments = value; OnPropertyChanged(nameof(PayPayments)); } }
        private string _aROrders;
        public string AROrders { get { return _aROrders; } set { _aROrders = value; OnPropertyChanged(nameof(AROrders)); } }
        private string _aRLayby;
        public string ARLayby { get { return _aRLayby; } set { _aRLayby = value; OnPropertyChanged(nameof(ARLayby)); } }
        private string _aRSales;
        public string ARSales { get { return _aRSales; } set { _aRSales = value; OnPropertyChanged(nameof(ARSales)); } }
        private string _aRQuotes;
        public string ARQuotes { get { return _aRQuotes; } set { _aRQuotes = value; OnPropertyChanged(nameof(ARQuotes)); } }
        private string _recReceipts;
        public string RecReceipts { get { return _recReceipts; } set { _recReceipts = value; OnPropertyChanged(nameof(RecReceipts)); } }
        private string _top20;
        public string Top20 { get { return _top20; } set { _top20 = value; OnPropertyChanged(nameof(Top20)); } }
        private string _receivables;
        public string Receivables { get { return _receivables; } set { _receivables = value; OnPropertyChanged(nameof(Receivables)); } }
        private string _fHQCanApprove;
        public string FHQCanApprove { get { return _fHQCanApprove; } set { _fHQCanApprove = value; OnPropertyChanged(nameof(FHQCanApprove)); } }
        private string _aRQuSysRemove;
        public string ARQuSysRemove { get { return _aRQuSysRemove; } set { _aRQuSysRemove = value; OnPropertyChanged(nameof(ARQuSysRemove)); } }
        private string _coAdmin;
        public string CoAdmin { get { return _coAdmin; } set { _coAdmin = value; OnPropertyChanged(nameof(CoAdmin)); } }
        private string _coFileHandle;
        public string CoFileHandle { get { return _coFileHandle; } set { _coFileHandle = value; OnPropertyChanged(nameof(CoFileHandle)); } }
        private bool _trackUser;
        public bool TrackUser { get { return _trackUser; } set { _trackUser = value; OnPropertyChanged(nameof(TrackUser)); } }
        private bool _mobPerformanceDashboard;
        public bool MobPerformanceDashboard { get { return _mobPerformanceDashboard; } set { _mobPerformanceDashboard = value; OnPropertyChanged(nameof(MobPerformanceDashboard)); } }
        private bool _hasAnyGL;
        public bool HasAnyGL { get { return _hasAnyGL; } set { _hasAnyGL = value; OnPropertyChanged(nameof(HasAnyGL)); } }
        private bool _hasAnyGLLedgerReports;
        public bool HasAnyGLLedgerReports { get { return _hasAnyGLLedgerReports; } set { _hasAnyGLLedgerReports = value; OnPropertyChanged(nameof(HasAnyGLLedgerReports)); } }
        private bool _hasAnyGLCenterReports;
        public bool HasAnyGLCenterReports { get { return _hasAnyGLCenterReports; } set { _hasAnyGLCenterReports = value; OnPropertyChanged(nameof(HasAnyGLCenterReports)); } }
        private bool _hasAnyAP;
        public bool HasAnyAP { get { return _hasAnyAP; } set { _hasAnyAP = value; OnPropertyChanged(nameof(HasAnyAP)); } }
        private bool _hasAnyPayablesReports;
        public bool HasAnyPayablesReports { get { return _hasAnyPayablesReports; } set { _hasAnyPayablesReports = value; OnPropertyChanged(nameof(HasAnyPayablesReports)); } }
        private string _dashAP;
        public string DashAP { get { return _dashAP; } set { _dashAP = value; OnPropertyChanged(nameof(DashAP)); } }
        private bool _hasAnyAR;
        public bool HasAnyAR { get { return _hasAnyAR; } set { _hasAnyAR = value; OnPropertyChanged(nameof(HasAnyAR)); } }
        private bool _hasAnyReceivablesReports;
        public bool HasAnyReceivablesReports { get { return _hasAnyReceivablesReports; } set { _hasAnyReceivablesReports = value; OnPropertyChanged(nameof(HasAnyReceivablesReports)); } }
        private bool _dashAR;
        public bool DashAR { get { return _dashAR; } set { _dashAR = value; OnPropertyChanged(nameof(DashAR)); } }
        private bool _hasAnyWS;
        public bool HasAnyWS { get { return _hasAnyWS; } set { _hasAnyWS = value; OnPropertyChanged(nameof(HasAnyWS)); } }
        private bool _hasAnyWorkshopReports;
        public bool HasAnyWorkshopReports { get { return _hasAnyWorkshopReports; } set { _hasAnyWorkshopReports = value; OnPropertyChanged(nameof(HasAnyWorkshopReports)); } }
        private bool _hasAnyInv;
        public bool HasAnyInv { get { return _hasAnyInv; } set { _hasAnyInv = value; OnPropertyChanged(nameof(HasAnyInv)); } }
        private bool _hasAnyInventoryReports;
        public bool HasAnyInventoryReports { get { return _hasAnyInventoryReports; } set { _hasAnyInventoryReports = value; OnPropertyChanged(nameof(HasAnyInventoryReports)); } }
        private bool _dashInventory;
        public bool DashInventory { get { return _dashInventory; } set { _dashInventory = value; OnPropertyChanged(nameof(DashInventory)); } }
        private bool _hasAnyWarehouse;
        public bool HasAnyWarehouse { get { return _hasAnyWarehouse; } set { _hasAnyWarehouse = value; OnPropertyChanged(nameof(HasAnyWarehouse)); } }
        private bool _hasAnyWarehouseReports;
        public bool HasAnyWarehouseReports { get { return _hasAnyWarehouseReports; } set { _hasAnyWarehouseReports = value; OnPropertyChanged(nameof(HasAnyWarehouseReports)); } }
        private bool _dashWarehouse;
        public bool DashWarehouse { get { return _dashWarehouse; } set { _dashWarehouse = value; OnPropertyChanged(nameof(DashWarehouse)); } }
        private bool _hasAnyManufacturing;
        public bool HasAnyManufacturing { get { return _hasAnyManufacturing; } set { _hasAnyManufacturing = value; OnPropertyChanged(nameof(HasAnyManufacturing)); } }
        private bool _hasAnyManufacturingReports;
        public bool HasAnyManufacturingReports { get { return _hasAnyManufacturingReports; } set { _hasAnyManufacturingReports = value; OnPropertyChanged(nameof(HasAnyManufacturingReports)); } }
        private bool _hasAnyPOS;
        public bool HasAnyPOS { get { return _hasAnyPOS; } set { _hasAnyPOS = value; OnPropertyChanged(nameof(HasAnyPOS)); } }
        private bool _hasAnyPOSReports;
        public bool HasAnyPOSReports { get { return _hasAnyPOSReports; } set { _hasAnyPOSReports = value; OnPropertyChanged(nameof(HasAnyPOSReports)); } }
        private bool _hasAnyBus;
        public bool HasAnyBus { get { return _hasAnyBus; } set { _hasAnyBus = value; OnPropertyChanged(nameof(HasAnyBus)); } }
        private bool _hasAnyBusinessReports;
        public bool HasAnyBusinessReports { get { return _hasAnyBusinessReports; } set { _hasAnyBusinessReports = value; OnPropertyChanged(nameof(HasAnyBusinessReports)); } }
        private bool _dashBusiness;
        public bool DashBusiness { get { return _dashBusiness; } set { _dashBusiness = value; OnPropertyChanged(nameof(DashBusiness)); } }
        private bool _dashCRM;
        public bool DashCRM { get { return _dashCRM; } set { _dashCRM = value; OnPropertyChanged(nameof(DashCRM)); } }
        private bool _cRMMyActivities;
        public bool CRMMyActivities { get { return _cRMMyActivities; } set { _cRMMyActivities = value; OnPropertyChanged(nameof(CRMMyActivities)); } }
        private bool _cRMMyActions;
        public bool CRMMyActions { get { return _cRMMyActions; } set { _cRMMyActions = value; OnPropertyChanged(nameof(CRMMyActions)); } }
        private bool _cRMUnassignedActivities;
        public bool CRMUnassignedActivities { get { return _cRMUnassignedActivities; } set { _cRMUnassignedActivities = value; OnPropertyChanged(nameof(CRMUnassignedActivities)); } }
        private bool _cRMNotifications;
        public bool CRMNotifications { get { return _cRMNotifications; } set { _cRMNotifications = value; OnPropertyChanged(nameof(CRMNotifications)); } }
        private bool _cRMAllActivities;
        public bool CRMAllActivities { get { return _cRMAllActivities; } set { _cRMAllActivities = value; OnPropertyChanged(nameof(CRMAllActivities)); } }
        private bool _cRMAllActions;
        public bool CRMAllActions { get { return _cRMAllActions; } set { _cRMAllActions = value; OnPropertyChanged(nameof(CRMAllActions)); } }
        private bool _cRMReports;
        public bool CRMReports { get { return _cRMReports; } set { _cRMReports = value; OnPropertyChanged(nameof(CRMReports)); } }
        private bool _cRMDashboard;
        public bool CRMDashboard { get { return _cRMDashboard; } set { _cRMDashboard = value; OnPropertyChanged(nameof(CRMDashboard)); } }
        private bool _hasAnySMS;
        public bool HasAnySMS { get { return _hasAnySMS; } set { _hasAnySMS = value; OnPropertyChanged(nameof(HasAnySMS)); } }
        private bool _hasAnySMSReports;
        public bool HasAnySMSReports { get { return _hasAnySMSReports; } set { _hasAnySMSReports = value; OnPropertyChanged(nameof(HasAnySMSReports)); } }
        private bool _hasAnyFixedAssets;
        public bool HasAnyFixedAssets { get { return _hasAnyFixedAssets; } set { _hasAnyFixedAssets = value; OnPropertyChanged(nameof(HasAnyFixedAssets)); } }
        private bool _hasAnyFixedAssetsReports;
        public bool HasAnyFixedAssetsReports { get { return _hasAnyFixedAssetsReports; } set { _hasAnyFixedAssetsReports = value; OnPropertyChanged(nameof(HasAnyFixedAssetsReports)); } }
        private string _mainSum;
        public string MainSum { get { return _mainSum; } set { _mainSum = value; OnPropertyChanged(nameof(MainSum)); } }
        private bool _hasAnyDashboards;
        public bool HasAnyDashboards { get { return _hasAnyDashboards; } set { _hasAnyDashboards = value; OnPropertyChanged(nameof(HasAnyDashboards)); } }
        private bool _dashMain;
        public bool DashMain { get { return _dashMain; } set { _dashMain = value; OnPropertyChanged(nameof(DashMain)); } }
        private bool _bITab;
        public bool BITab { get { return _bITab; } set { _bITab = value; OnPropertyChanged(nameof(BITab)); } }
        private bool _bICubeAdd;
        public bool BICubeAdd { get { return _bICubeAdd; } set { _bICubeAdd = value; OnPropertyChanged(nameof(BICubeAdd)); } }
        private bool _bICubeEdit;
        public bool BICubeEdit { get { return _bICubeEdit; } set { _bICubeEdit = value; OnPropertyChanged(nameof(BICubeEdit)); } }
        private bool _bICubeDelete;
        public bool BICubeDelete { get { return _bICubeDelete; } set { _bICubeDelete = value; OnPropertyChanged(nameof(BICubeDelete)); } }
        private string _pOSCash;
        public string POSCash { get { return _pOSCash; } set { _pOSCash = value; OnPropertyChanged(nameof(POSCash)); } }
        private bool _dashManage;
        public bool DashManage { get { return _dashManage; } set { _dashManage = value; OnPropertyChanged(nameof(DashManage)); } }
        private bool _bIViewAdd;
        public bool BIViewAdd { get { return _bIViewAdd; } set { _bIViewAdd = value; OnPropertyChanged(nameof(BIViewAdd)); } }
        private bool _bIViewEdit;
        public bool BIViewEdit { get { return _bIViewEdit; } set { _bIViewEdit = value; OnPropertyChanged(nameof(BIViewEdit)); } }
        private bool _bIViewDelete;
        public bool BIViewDelete { get { return _bIViewDelete; } set { _bIViewDelete = value; OnPropertyChanged(nameof(BIViewDelete)); } }
        private bool _aRChangeCustOnSO;
        public bool ARChangeCustOnSO { get { return _aRChangeCustOnSO; } set { _aRChangeCustOnSO = value; OnPropertyChanged(nameof(ARChangeCustOnSO)); } }
        private bool _aRChangeCustOnSQ;
        public bool ARChangeCustOnSQ { get { return _aRChangeCustOnSQ; } set { _aRChangeCustOnSQ = value; OnPropertyChanged(nameof(ARChangeCustOnSQ)); } }
        private string _aRCreditRequestsRemove;
        public string ARCreditRequestsRemove { get { return _aRCreditRequestsRemove; } set { _aRCreditRequestsRemove = value; OnPropertyChanged(nameof(ARCreditRequestsRemove)); } }
        private string _aROrdersRemove;
        public string AROrdersRemove { get { return _aROrdersRemove; } set { _aROrdersRemove = value; OnPropertyChanged(nameof(AROrdersRemove)); } }
        private bool _wSProcessJobRemove;
        public bool WSProcessJobRemove { get { return _wSProcessJobRemove; } set { _wSProcessJobRemove = value; OnPropertyChanged(nameof(WSProcessJobRemove)); } }
        private string _aRQuotesRemove;
        public string ARQuotesRemove { get { return _aRQuotesRemove; } set { _aRQuotesRemove = value; OnPropertyChanged(nameof(ARQuotesRemove)); } }
        private bool _wSQuoteRemove;
        public bool WSQuoteRemove { get { return _wSQuoteRemove; } set { _wSQuoteRemove = value; OnPropertyChanged(nameof(WSQuoteRemove)); } }
        private bool _aRChangeCenter;
        public bool ARChangeCenter { get { return _aRChangeCenter; } set { _aRChangeCenter = value; OnPropertyChanged(nameof(ARChangeCenter)); } }
        private bool _gLLRTranEntryType;
        public bool GLLRTranEntryType { get { return _gLLRTranEntryType; } set { _gLLRTranEntryType = value; OnPropertyChanged(nameof(GLLRTranEntryType)); } }
        private string _recReceiptsReversal;
        public string RecReceiptsReversal { get { return _recReceiptsReversal; } set { _recReceiptsReversal = value; OnPropertyChanged(nameof(RecReceiptsReversal)); } }
        private bool _wSReceiptsReversal;
        public bool WSReceiptsReversal { get { return _wSReceiptsReversal; } set { _wSReceiptsReversal = value; OnPropertyChanged(nameof(WSReceiptsReversal)); } }
        private bool _wSPrintPreview;
        public bool WSPrintPreview { get { return _wSPrintPreview; } set { _wSPrintPreview = value; OnPropertyChanged(nameof(WSPrintPreview)); } }
        private bool _wSViewMarginPercentage;
        public bool WSViewMarginPercentage { get { return _wSViewMarginPercentage; } set { _wSViewMarginPercentage = value; OnPropertyChanged(nameof(WSViewMarginPercentage)); } }
        private bool _wSCreditNote;
        public bool WSCreditNote { get { return _wSCreditNote; } set { _wSCreditNote = value; OnPropertyChanged(nameof(WSCreditNote)); } }
        private bool _wSCreditRequest;
        public bool WSCreditRequest { get { return _wSCreditRequest; } set { _wSCreditRequest = value; OnPropertyChanged(nameof(WSCreditRequest)); } }
        private bool _wSCreditRequestsRemove;
        public bool WSCreditRequestsRemove { get { return _wSCreditRequestsRemove; } set { _wSCreditRequestsRemove = value; OnPropertyChanged(nameof(WSCreditRequestsRemove)); } }
        private bool _wSAllowCreditNotesAndRequestItems;
        public bool WSAllowCreditNotesAndRequestItems { get { return _wSAllowCreditNotesAndRequestItems; } set { _wSAllowCreditNotesAndRequestItems = value; OnPropertyChanged(nameof(WSAllowCreditNotesAndRequestItems)); } }
        private bool _wSReceipts;
        public bool WSReceipts { get { return _wSReceipts; } set { _wSReceipts = value; OnPropertyChanged(nameof(WSReceipts)); } }
        private string _pOS;
        public string POS { get { return _pOS; } set { _pOS = value; OnPropertyChanged(nameof(POS)); } }
        private bool _pOSDrop;
        public bool POSDrop { get { return _pOSDrop; } set { _pOSDrop = value; OnPropertyChanged(nameof(POSDrop)); } }
        private bool _pOSTerminalSetup;
        public bool POSTerminalSetup { get { return _pOSTerminalSetup; } set { _pOSTerminalSetup = value; OnPropertyChanged(nameof(POSTerminalSetup)); } }
        private bool _pOSTerminalSetupList;
        public bool POSTerminalSetupList { get { return _pOSTerminalSetupList; } set { _pOSTerminalSetupList = value; OnPropertyChanged(nameof(POSTerminalSetupList)); } }
        private string _pOSProfileMenu;
        public string POSProfileMenu { get { return _pOSProfileMenu; } set { _pOSProfileMenu = value; OnPropertyChanged(nameof(POSProfileMenu)); } }
        private decimal _pOSEnableEditDiscount;
        public decimal POSEnableEditDiscount { get { return _pOSEnableEditDiscount; } set { _pOSEnableEditDiscount = value; OnPropertyChanged(nameof(POSEnableEditDiscount)); } }
        private bool _aRChangeCustOnLB;
        public bool ARChangeCustOnLB { get { return _aRChangeCustOnLB; } set { _aRChangeCustOnLB = value; OnPropertyChanged(nameof(ARChangeCustOnLB)); } }
        private bool _aRLaybyRemove;
        public bool ARLaybyRemove { get { return _aRLaybyRemove; } set { _aRLaybyRemove = value; OnPropertyChanged(nameof(ARLaybyRemove)); } }
        private bool _aRCreditBlockLB;
        public bool ARCreditBlockLB { get { return _aRCreditBlockLB; } set { _aRCreditBlockLB = value; OnPropertyChanged(nameof(ARCreditBlockLB)); } }
        private bool _iBTBranchTransferOrder;
        public bool IBTBranchTransferOrder { get { return _iBTBranchTransferOrder; } set { _iBTBranchTransferOrder = value; OnPropertyChanged(nameof(IBTBranchTransferOrder)); } }
        private bool _iBTBranchTransfer;
        public bool IBTBranchTransfer { get { return _iBTBranchTransfer; } set { _iBTBranchTransfer = value; OnPropertyChanged(nameof(IBTBranchTransfer)); } }
        private bool _iBTBranchTransferReceipt;
        public bool IBTBranchTransferReceipt { get { return _iBTBranchTransferReceipt; } set { _iBTBranchTransferReceipt = value; OnPropertyChanged(nameof(IBTBranchTransferReceipt)); } }
        private bool _iBTGoodsInTransitReport;
        public bool IBTGoodsInTransitReport { get { return _iBTGoodsInTransitReport; } set { _iBTGoodsInTransitReport = value; OnPropertyChanged(nameof(IBTGoodsInTransitReport)); } }
        private bool _aRSoftBOMConfiguration;
        public bool ARSoftBOMConfiguration { get { return _aRSoftBOMConfiguration; } set { _aRSoftBOMConfiguration = value; OnPropertyChanged(nameof(ARSoftBOMConfiguration)); } }
        private bool _fAAssets;
        public bool FAAssets { get { return _fAAssets; } set { _fAAssets = value; OnPropertyChanged(nameof(FAAssets)); } }
        private string _wSQuoteNumber;
        public string WSQuoteNumber { get { return _wSQuoteNumber; } set { _wSQuoteNumber = value; OnPropertyChanged(nameof(WSQuoteNumber)); } }
        private string _wSPJBNumber;
        public string WSPJBNumber { get { return _wSPJBNumber; } set { _wSPJBNumber = value; OnPropertyChanged(nameof(WSPJBNumber)); } }
        private string _wSIJBNumber;
        public string WSIJBNumber { get { return _wSIJBNumber; } set { _wSIJBNumber = value; OnPropertyChanged(nameof(WSIJBNumber)); } }
        private string _wSWIPNumber;
        public string WSWIPNumber { get { return _wSWIPNumber; } set { _wSWIPNumber = value; OnPropertyChanged(nameof(WSWIPNumber)); } }
        private bool _iRFinInvPurchaseTargets;
        public bool IRFinInvPurchaseTargets { get { return _iRFinInvPurchaseTargets; } set { _iRFinInvPurchaseTargets = value; OnPropertyChanged(nameof(IRFinInvPurchaseTargets)); } }
        private bool _aPPRBudOnPRApproval;
        public bool APPRBudOnPRApproval { get { return _aPPRBudOnPRApproval; } set { _aPPRBudOnPRApproval = value; OnPropertyChanged(nameof(APPRBudOnPRApproval)); } }
        private bool _aPBudgetAnalysis;
        public bool APBudgetAnalysis { get { return _aPBudgetAnalysis; } set { _aPBudgetAnalysis = value; OnPropertyChanged(nameof(APBudgetAnalysis)); } }
        private bool _pOSEFDRegisterSetup;
        public bool POSEFDRegisterSetup { get { return _pOSEFDRegisterSetup; } set { _pOSEFDRegisterSetup = value; OnPropertyChanged(nameof(POSEFDRegisterSetup)); } }
        private bool _mFBOMBlockDesc;
        public bool MFBOMBlockDesc { get { return _mFBOMBlockDesc; } set { _mFBOMBlockDesc = value; OnPropertyChanged(nameof(MFBOMBlockDesc)); } }
        private bool _overBudgetReq;
        public bool OverBudgetReq { get { return _overBudgetReq; } set { _overBudgetReq = value; OnPropertyChanged(nameof(OverBudgetReq)); } }
        private bool _nonBudgetReq;
        public bool NonBudgetReq { get { return _nonBudgetReq; } set { _nonBudgetReq = value; OnPropertyChanged(nameof(NonBudgetReq)); } }
        private bool _materialProfile;
        public bool MaterialProfile { get { return _materialProfile; } set { _materialProfile = value; OnPropertyChanged(nameof(MaterialProfile)); } }
        private bool _cRMTaskListing;
        public bool CRMTaskListing { get { return _cRMTaskListing; } set { _cRMTaskListing = value; OnPropertyChanged(nameof(CRMTaskListing)); } }
        private bool _cRMOverdueTask;
        public bool CRMOverdueTask { get { return _cRMOverdueTask; } set { _cRMOverdueTask = value; OnPropertyChanged(nameof(CRMOverdueTask)); } }
        private bool _cRMStatusGroups;
        public bool CRMStatusGroups { get { return _cRMStatusGroups; } set { _cRMStatusGroups = value; OnPropertyChanged(nameof(CRMStatusGroups)); } }
        private bool _cRMProductivity;
        public bool CRMProductivity { get { return _cRMProductivity; } set { _cRMProductivity = value; OnPropertyChanged(nameof(CRMProductivity)); } }
        private bool _hasAnyCRMReport;
        public bool HasAnyCRMReport { get { return _hasAnyCRMReport; } set { _hasAnyCRMReport = value; OnPropertyChanged(nameof(HasAnyCRMReport)); } }
        private bool _cashBook;
        public bool CashBook { get { return _cashBook; } set { _cashBook = value; OnPropertyChanged(nameof(CashBook)); } }
        private bool _recPayJournal;
        public bool RecPayJournal { get { return _recPayJournal; } set { _recPayJournal = value; OnPropertyChanged(nameof(RecPayJournal)); } }
        private bool _journal;
        public bool Journal { get { return _journal; } set { _journal = value; OnPropertyChanged(nameof(Journal)); } }
        private bool _mobileUserLoginHistory;
        public bool MobileUserLoginHistory { get { return _mobileUserLoginHistory; } set { _mobileUserLoginHistory = value; OnPropertyChanged(nameof(MobileUserLoginHistory)); } }
        private bool _eSDSetupRegistration;
        public bool ESDSetupRegistration { get { return _eSDSetupRegistration; } set { _eSDSetupRegistration = value; OnPropertyChanged(nameof(ESDSetupRegistration)); } }
        private bool _userRegDetails;
        public bool UserRegDetails { get { return _userRegDetails; } set { _userRegDetails = value; OnPropertyChanged(nameof(UserRegDetails)); } }
        private bool _isMobileUser;
        public bool IsMobileUser { get { return _isMobileUser; } set { _isMobileUser = value; OnPropertyChanged(nameof(IsMobileUser)); } }
        private bool _isMonitorSalespersonsTracking;
        public bool IsMonitorSalespersonsTracking { get { return _isMonitorSalespersonsTracking; } set { _isMonitorSalespersonsTracking = value; OnPropertyChanged(nameof(IsMonitorSalespersonsTracking)); } }
        private bool _isMobileSalesOrder;
        public bool IsMobileSalesOrder { get { return _isMobileSalesOrder; } set { _isMobileSalesOrder = value; OnPropertyChanged(nameof(IsMobileSalesOrder)); } }
        private bool _isMobileSalesQuote;
        public bool IsMobileSalesQuote { get { return _isMobileSalesQuote; } set { _isMobileSalesQuote = value; OnPropertyChanged(nameof(IsMobileSalesQuote)); } }
        private bool _isMobileFreehandQuote;
        public bool IsMobileFreehandQuote { get { return _isMobileFreehandQuote; } set { _isMobileFreehandQuote = value; OnPropertyChanged(nameof(IsMobileFreehandQuote)); } }
        private bool _isMobileCRMActivities;
        public bool IsMobileCRMActivities { get { return _isMobileCRMActivities; } set { _isMobileCRMActivities = value; OnPropertyChanged(nameof(IsMobileCRMActivities)); } }
        private bool _isMobileCapturePOD;
        public bool IsMobileCapturePOD { get { return _isMobileCapturePOD; } set { _isMobileCapturePOD = value; OnPropertyChanged(nameof(IsMobileCapturePOD)); } }
        private bool _isMobileCustomers;
        public bool IsMobileCustomers { get { return _isMobileCustomers; } set { _isMobileCustomers = value; OnPropertyChanged(nameof(IsMobileCustomers)); } }
        private bool _isMobileExpenseClaims;
        public bool IsMobileExpenseClaims { get { return _isMobileExpenseClaims; } set { _isMobileExpenseClaims = value; OnPropertyChanged(nameof(IsMobileExpenseClaims)); } }
        private bool _isMobileDeliveryAdvice;
        public bool IsMobileDeliveryAdvice { get { return _isMobileDeliveryAdvice; } set { _isMobileDeliveryAdvice = value; OnPropertyChanged(nameof(IsMobileDeliveryAdvice)); } }
        private bool _isMobileEnuiriesByItem;
        public bool IsMobileEnuiriesByItem { get { return _isMobileEnuiriesByItem; } set { _isMobileEnuiriesByItem = value; OnPropertyChanged(nameof(IsMobileEnuiriesByItem)); } }
        private bool _isMobileEnuiriesByLocation;
        public bool IsMobileEnuiriesByLocation { get { return _isMobileEnuiriesByLocation; } set { _isMobileEnuiriesByLocation = value; OnPropertyChanged(nameof(IsMobileEnuiriesByLocation)); } }
        private bool _isMobileWarehouseTransfer;
        public bool IsMobileWarehouseTransfer { get { return _isMobileWarehouseTransfer; } set { _isMobileWarehouseTransfer = value; OnPropertyChanged(nameof(IsMobileWarehouseTransfer)); } }
        private bool _isMobileBinTransfer;
        public bool IsMobileBinTransfer { get { return _isMobileBinTransfer; } set { _isMobileBinTransfer = value; OnPropertyChanged(nameof(IsMobileBinTransfer)); } }
        private bool _isMobileGoodsReceiving;
        public bool IsMobileGoodsReceiving { get { return _isMobileGoodsReceiving; } set { _isMobileGoodsReceiving = value; OnPropertyChanged(nameof(IsMobileGoodsReceiving)); } }
        private bool _isMobileStockCount;
        public bool IsMobileStockCount { get { return _isMobileStockCount; } set { _isMobileStockCount = value; OnPropertyChanged(nameof(IsMobileStockCount)); } }
        private bool _isMobilePutAway;
        public bool IsMobilePutAway { get { return _isMobilePutAway; } set { _isMobilePutAway = value; OnPropertyChanged(nameof(IsMobilePutAway)); } }
        private bool _isMobileStockPick;
        public bool IsMobileStockPick { get { return _isMobileStockPick; } set { _isMobileStockPick = value; OnPropertyChanged(nameof(IsMobileStockPick)); } }
        private bool _isMobileJobWorkCentreTransfer;
        public bool IsMobileJobWorkCentreTransfer { get { return _isMobileJobWorkCentreTransfer; } set { _isMobileJobWorkCentreTransfer = value; OnPropertyChanged(nameof(IsMobileJobWorkCentreTransfer)); } }
        private bool _isMobileInventoryIssue;
        public bool IsMobileInventoryIssue { get { return _isMobileInventoryIssue; } set { _isMobileInventoryIssue = value; OnPropertyChanged(nameof(IsMobileInventoryIssue)); } }
        private bool _isMobileWSCreateQuotation;
        public bool IsMobileWSCreateQuotation { get { return _isMobileWSCreateQuotation; } set { _isMobileWSCreateQuotation = value; OnPropertyChanged(nameof(IsMobileWSCreateQuotation)); } }
        private bool _isMobileWSProcessJob;
        public bool IsMobileWSProcessJob { get { return _isMobileWSProcessJob; } set { _isMobileWSProcessJob = value; OnPropertyChanged(nameof(IsMobileWSProcessJob)); } }
        private bool _isMobileWSSchedule;
        public bool IsMobileWSSchedule { get { return _isMobileWSSchedule; } set { _isMobileWSSchedule = value; OnPropertyChanged(nameof(IsMobileWSSchedule)); } }
        private bool _isMobileWSInventoryIssue;
        public bool IsMobileWSInventoryIssue { get { return _isMobileWSInventoryIssue; } set { _isMobileWSInventoryIssue = value; OnPropertyChanged(nameof(IsMobileWSInventoryIssue)); } }
        private bool _isMobileProcuPurchaseRequisitions;
        public bool IsMobileProcuPurchaseRequisitions { get { return _isMobileProcuPurchaseRequisitions; } set { _isMobileProcuPurchaseRequisitions = value; OnPropertyChanged(nameof(IsMobileProcuPurchaseRequisitions)); } }
        private bool _isMobileProcuPurchaseOrder;
        public bool IsMobileProcuPurchaseOrder { get { return _isMobileProcuPurchaseOrder; } set { _isMobileProcuPurchaseOrder = value; OnPropertyChanged(nameof(IsMobileProcuPurchaseOrder)); } }
        private bool _isMobileWSServiceableItem;
        public bool IsMobileWSServiceableItem { get { return _isMobileWSServiceableItem; } set { _isMobileWSServiceableItem = value; OnPropertyChanged(nameof(IsMobileWSServiceableItem)); } }
        private bool _wSServiceHistory;
        public bool WSServiceHistory { get { return _wSServiceHistory; } set { _wSServiceHistory = value; OnPropertyChanged(nameof(WSServiceHistory)); } }
        private bool _mFReverseJobs;
        public bool MFReverseJobs { get { return _mFReverseJobs; } set { _mFReverseJobs = value; OnPropertyChanged(nameof(MFReverseJobs)); } }
        private decimal _mFReverseJobEditQty;
        public decimal MFReverseJobEditQty { get { return _mFReverseJobEditQty; } set { _mFReverseJobEditQty = value; OnPropertyChanged(nameof(MFReverseJobEditQty)); } }
        private bool _wRShipmentReport;
        public bool WRShipmentReport { get { return _wRShipmentReport; } set { _wRShipmentReport = value; OnPropertyChanged(nameof(WRShipmentReport)); } }
        private bool _isMobileSalesInvoice;
        public bool IsMobileSalesInvoice { get { return _isMobileSalesInvoice; } set { _isMobileSalesInvoice = value; OnPropertyChanged(nameof(IsMobileSalesInvoice)); } }
        private bool _isMobileCreditNoteApproval;
        public bool IsMobileCreditNoteApproval { get { return _isMobileCreditNoteApproval; } set { _isMobileCreditNoteApproval = value; OnPropertyChanged(nameof(IsMobileCreditNoteApproval)); } }
        private bool _isEditComponentCost;
        public bool IsEditComponentCost { get { return _isEditComponentCost; } set { _isEditComponentCost = value; OnPropertyChanged(nameof(IsEditComponentCost)); } }
        private bool _isMobileFinance;
        public bool IsMobileFinance { get { return _isMobileFinance; } set { _isMobileFinance = value; OnPropertyChanged(nameof(IsMobileFinance)); } }
        private bool _mFBOMItemCostsOnReport;
        public bool MFBOMItemCostsOnReport { get { return _mFBOMItemCostsOnReport; } set { _mFBOMItemCostsOnReport = value; OnPropertyChanged(nameof(MFBOMItemCostsOnReport)); } }
        private bool _isGLApprovalAdjusment;
        public bool IsGLApprovalAdjusment { get { return _isGLApprovalAdjusment; } set { _isGLApprovalAdjusment = value; OnPropertyChanged(nameof(IsGLApprovalAdjusment)); } }
        private bool _pOSDrawerGroups;
        public bool POSDrawerGroups { get { return _pOSDrawerGroups; } set { _pOSDrawerGroups = value; OnPropertyChanged(nameof(POSDrawerGroups)); } }
    }

    public partial class UserPickerSalesCyclesEntity : BaseEntity
    {
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private bool _isActive;
        public bool IsActive { get { return _isActive; } set { _isActive = value; OnPropertyChanged(nameof(IsActive)); } }
    }

    public partial class UserStatasticsEntity : BaseEntity
    {
        private string _journalEntUserCount;
        public string JournalEntUserCount { get { return _journalEntUserCount; } set { _journalEntUserCount = value; OnPropertyChanged(nameof(JournalEntUserCount)); } }
        private string _journalEntAllCount;
        public string JournalEntAllCount { get { return _journalEntAllCount; } set { _journalEntAllCount = value; OnPropertyChanged(nameof(JournalEntAllCount)); } }
        private string _journalCBUserCount;
        public string JournalCBUserCount { get { return _journalCBUserCount; } set { _journalCBUserCount = value; OnPropertyChanged(nameof(JournalCBUserCount)); } }
        private string _journalCBAllCount;
        public string JournalCBAllCount { get { return _journalCBAllCount; } set { _journalCBAllCount = value; OnPropertyChanged(nameof(JournalCBAllCount)); } }
        private string _orderDocQUserCount;
        public string OrderDocQUserCount { get { return _orderDocQUserCount; } set { _orderDocQUserCount = value; OnPropertyChanged(nameof(OrderDocQUserCount)); } }
        private string _orderDocQAllCount;
        public string OrderDocQAllCount { get { return _orderDocQAllCount; } set { _orderDocQAllCount = value; OnPropertyChanged(nameof(OrderDocQAllCount)); } }
        private string _orderUserCount;
        public string OrderUserCount { get { return _orderUserCount; } set { _orderUserCount = value; OnPropertyChanged(nameof(OrderUserCount)); } }
        private string _orderAllCount;
        public string OrderAllCount { get { return _orderAllCount; } set { _orderAllCount = value; OnPropertyChanged(nameof(OrderAllCount)); } }
        private string _orderUserCount1;
        public string OrderUserCount1 { get { return _orderUserCount1; } set { _orderUserCount1 = value; OnPropertyChanged(nameof(OrderUserCount1)); } }
        private string _orderAllCount1;
        public string OrderAllCount1 { get { return _orderAllCount1; } set { _orderAllCount1 = value; OnPropertyChanged(nameof(OrderAllCount1)); } }
        private string _delAdvUserCount;
        public string DelAdvUserCount { get { return _delAdvUserCount; } set { _delAdvUserCount = value; OnPropertyChanged(nameof(DelAdvUserCount)); } }
        private string _delAdvAllCount;
        public string DelAdvAllCount { get { return _delAdvAllCount; } set { _delAdvAllCount = value; OnPropertyChanged(nameof(DelAdvAllCount)); } }
        private string _invoiceUserCount;
        public string InvoiceUserCount { get { return _invoiceUserCount; } set { _invoiceUserCount = value; OnPropertyChanged(nameof(InvoiceUserCount)); } }
        private string _invoiceAllCount;
        public string InvoiceAllCount { get { return _invoiceAllCount; } set { _invoiceAllCount = value; OnPropertyChanged(nameof(InvoiceAllCount)); } }
        private string _custPayUserCount;
        public string CustPayUserCount { get { return _custPayUserCount; } set { _custPayUserCount = value; OnPropertyChanged(nameof(CustPayUserCount)); } }
        private string _custPayAllCount;
        public string CustPayAllCount { get { return _custPayAllCount; } set { _custPayAllCount = value; OnPropertyChanged(nameof(CustPayAllCount)); } }
        private string _orderDocPUserCount;
        public string OrderDocPUserCount { get { return _orderDocPUserCount; } set { _orderDocPUserCount = value; OnPropertyChanged(nameof(OrderDocPUserCount)); } }
        private string _orderDocPAllCount;
        public string OrderDocPAllCount { get { return _orderDocPAllCount; } set { _orderDocPAllCount = value; OnPropertyChanged(nameof(OrderDocPAllCount)); } }
        private string _orderDocUserCount;
        public string OrderDocUserCount { get { return _orderDocUserCount; } set { _orderDocUserCount = value; OnPropertyChanged(nameof(OrderDocUserCount)); } }
        private string _orderDocAllCount;
        public string OrderDocAllCount { get { return _orderDocAllCount; } set { _orderDocAllCount = value; OnPropertyChanged(nameof(OrderDocAllCount)); } }
        private string _orderDocPGUserCount;
        public string OrderDocPGUserCount { get { return _orderDocPGUserCount; } set { _orderDocPGUserCount = value; OnPropertyChanged(nameof(OrderDocPGUserCount)); } }
        private string _orderDocPGAllCount;
        public string OrderDocPGAllCount { get { return _orderDocPGAllCount; } set { _orderDocPGAllCount = value; OnPropertyChanged(nameof(OrderDocPGAllCount)); } }
        private string _invDocUserCount;
        public string InvDocUserCount { get { return _invDocUserCount; } set { _invDocUserCount = value; OnPropertyChanged(nameof(InvDocUserCount)); } }
        private string _invDocAllCount;
        public string InvDocAllCount { get { return _invDocAllCount; } set { _invDocAllCount = value; OnPropertyChanged(nameof(InvDocAllCount)); } }
        private string _vendUserCount;
        public string VendUserCount { get { return _vendUserCount; } set { _vendUserCount = value; OnPropertyChanged(nameof(VendUserCount)); } }
        private string _vendAllCount;
        public string VendAllCount { get { return _vendAllCount; } set { _vendAllCount = value; OnPropertyChanged(nameof(VendAllCount)); } }
    }

    public partial class UtilityAccountEntity : BaseEntity
    {
        private string _gLNumber;
        public string GLNumber { get { return _gLNumber; } set { _gLNumber = value; OnPropertyChanged(nameof(GLNumber)); } }
        private int _accType;
        public int AccType { get { return _accType; } set { _accType = value; OnPropertyChanged(nameof(AccType)); } }
        private string _desc;
        public string Desc { get { return _desc; } set { _desc = value; OnPropertyChanged(nameof(Desc)); } }
        private int _accClass;
        public int AccClass { get { return _accClass; } set { _accClass = value; OnPropertyChanged(nameof(AccClass)); } }
        private string _pPGLNumber;
        public string PPGLNumber { get { return _pPGLNumber; } set { _pPGLNumber = value; OnPropertyChanged(nameof(PPGLNumber)); } }
        private string _pPDesc;
        public string PPDesc { get { return _pPDesc; } set { _pPDesc = value; OnPropertyChanged(nameof(PPDesc)); } }
        private string _pPAccClass;
        public string PPAccClass { get { return _pPAccClass; } set { _pPAccClass = value; OnPropertyChanged(nameof(PPAccClass)); } }
        private bool _subAccount;
        public bool SubAccount { get { return _subAccount; } set { _subAccount = value; OnPropertyChanged(nameof(SubAccount)); } }
        private int _groupCode;
        public int GroupCode { get { return _groupCode; } set { _groupCode = value; OnPropertyChanged(nameof(GroupCode)); } }
        private bool _bank;
        public bool Bank { get { return _bank; } set { _bank = value; OnPropertyChanged(nameof(Bank)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
    }

    public partial class UtilityAccountSetEntity : BaseEntity
    {
        private string _gLRevenue;
        public string GLRevenue { get { return _gLRevenue; } set { _gLRevenue = value; OnPropertyChanged(nameof(GLRevenue)); } }
        private string _gLExpCOGS;
        public string GLExpCOGS { get { return _gLExpCOGS; } set { _gLExpCOGS = value; OnPropertyChanged(nameof(GLExpCOGS)); } }
        private string _acctSet;
        public string AcctSet { get { return _acctSet; } set { _acctSet = value; OnPropertyChanged(nameof(AcctSet)); } }
        private string _gLAsset;
        public string GLAsset { get { return _gLAsset; } set { _gLAsset = value; OnPropertyChanged(nameof(GLAsset)); } }
        private string _gLVariance;
        public string GLVariance { get { return _gLVariance; } set { _gLVariance = value; OnPropertyChanged(nameof(GLVariance)); } }
        private string _desc;
        public string Desc { get { return _desc; } set { _desc = value; OnPropertyChanged(nameof(Desc)); } }
        private string _acctSetNew;
        public string AcctSetNew { get { return _acctSetNew; } set { _acctSetNew = value; OnPropertyChanged(nameof(AcctSetNew)); } }
        private bool _service;
        public bool Service { get { return _service; } set { _service = value; OnPropertyChanged(nameof(Service)); } }
    }

    public partial class UtilityAccountSetsUnassignedEntity : BaseEntity
    {
        private string _gLRevenue;
        public string GLRevenue { get { return _gLRevenue; } set { _gLRevenue = value; OnPropertyChanged(nameof(GLRevenue)); } }
        private string _gLExpCOGS;
        public string GLExpCOGS { get { return _gLExpCOGS; } set { _gLExpCOGS = value; OnPropertyChanged(nameof(GLExpCOGS)); } }
        private string _acctSet;
        public string AcctSet { get { return _acctSet; } set { _acctSet = value; OnPropertyChanged(nameof(AcctSet)); } }
        private string _gLVariance;
        public string GLVariance { get { return _gLVariance; } set { _gLVariance = value; OnPropertyChanged(nameof(GLVariance)); } }
        private string _desc;
        public string Desc { get { return _desc; } set { _desc = value; OnPropertyChanged(nameof(Desc)); } }
        private string _assign;
        public string Assign { get { return _assign; } set { _assign = value; OnPropertyChanged(nameof(Assign)); } }
    }

    public partial class UtilityCurrencyEntity : BaseEntity
    {
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private string _pPCurrency;
        public string PPCurrency { get { return _pPCurrency; } set { _pPCurrency = value; OnPropertyChanged(nameof(PPCurrency)); } }
    }

    public partial class UtilityCustomerCatEntity : BaseEntity
    {
        private string _custCategory;
        public string CustCategory { get { return _custCategory; } set { _custCategory = value; OnPropertyChanged(nameof(CustCategory)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
        private string _desc;
        public string Desc { get { return _desc; } set { _desc = value; OnPropertyChanged(nameof(Desc)); } }
    }

    public partial class UtilityCustomerEntity : BaseEntity
    {
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private string _term;
        public string Term { get { return _term; } set { _term = value; OnPropertyChanged(nameof(Term)); } }
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private string _custDesc;
        public string CustDesc { get { return _custDesc; } set { _custDesc = value; OnPropertyChanged(nameof(CustDesc)); } }
        private decimal _creditLimit;
        public decimal CreditLimit { get { return _creditLimit; } set { _creditLimit = value; OnPropertyChanged(nameof(CreditLimit)); } }
        private bool _creditCtrl;
        public bool CreditCtrl { get { return _creditCtrl; } set { _creditCtrl = value; OnPropertyChanged(nameof(CreditCtrl)); } }
        private bool _creditHold;
        public bool CreditHold { get { return _creditHold; } set { _creditHold = value; OnPropertyChanged(nameof(CreditHold)); } }
        private string _custCategory;
        public string CustCategory { get { return _custCategory; } set { _custCategory = value; OnPropertyChanged(nameof(CustCategory)); } }
        private DateTime _since;
        public DateTime Since { get { return _since; } set { _since = value; OnPropertyChanged(nameof(Since)); } }
        private DateTime _updated;
        public DateTime Updated { get { return _updated; } set { _updated = value; OnPropertyChanged(nameof(Updated)); } }
        private string _tenderType;
        public string TenderType { get { return _tenderType; } set { _tenderType = value; OnPropertyChanged(nameof(TenderType)); } }
        private string _cellPhone;
        public string CellPhone { get { return _cellPhone; } set { _cellPhone = value; OnPropertyChanged(nameof(CellPhone)); } }
        private int _nAPrintMethod;
        public int NAPrintMethod { get { return _nAPrintMethod; } set { _nAPrintMethod = value; OnPropertyChanged(nameof(NAPrintMethod)); } }
    }

    public partial class UtilityCustomerLocEntity : BaseEntity
    {
        private string _salesmanCode;
        public string SalesmanCode { get { return _salesmanCode; } set { _salesmanCode = value; OnPropertyChanged(nameof(SalesmanCode)); } }
        private string _locName;
        public string LocName { get { return _locName; } set { _locName = value; OnPropertyChanged(nameof(LocName)); } }
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
    }

    public partial class UtilityInvCatEntity : BaseEntity
    {
        private string _category;
        public string Category { get { return _category; } set { _category = value; OnPropertyChanged(nameof(Category)); } }
        private string _desc;
        public string Desc { get { return _desc; } set { _desc = value; OnPropertyChanged(nameof(Desc)); } }
    }

    public partial class UtilityInvEntity : BaseEntity
    {
        private string _acctSet;
        public string AcctSet { get { return _acctSet; } set { _acctSet = value; OnPropertyChanged(nameof(AcctSet)); } }
        private string _buyUnit;
        public string BuyUnit { get { return _buyUnit; } set { _buyUnit = value; OnPropertyChanged(nameof(BuyUnit)); } }
        private string _category;
        public string Category { get { return _category; } set { _category = value; OnPropertyChanged(nameof(Category)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private string _stockUnit;
        public string StockUnit { get { return _stockUnit; } set { _stockUnit = value; OnPropertyChanged(nameof(StockUnit)); } }
        private string _barCode;
        public string BarCode { get { return _barCode; } set { _barCode = value; OnPropertyChanged(nameof(BarCode)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
    }

    public partial class UtilityInvLocEntity : BaseEntity
    {
        private string _locName;
        public string LocName { get { return _locName; } set { _locName = value; OnPropertyChanged(nameof(LocName)); } }
        private string _desc;
        public string Desc { get { return _desc; } set { _desc = value; OnPropertyChanged(nameof(Desc)); } }
    }

    public partial class UtilityPervHistoryHeaderEntity : BaseEntity
    {
        private DateTime _documentDate;
        public DateTime DocumentDate { get { return _documentDate; } set { _documentDate = value; OnPropertyChanged(nameof(DocumentDate)); } }
        private string _orderNumber;
        public string OrderNumber { get { return _orderNumber; } set { _orderNumber = value; OnPropertyChanged(nameof(OrderNumber)); } }
        private string _customerCode;
        public string CustomerCode { get { return _customerCode; } set { _customerCode = value; OnPropertyChanged(nameof(CustomerCode)); } }
        private string _message01;
        public string Message01 { get { return _message01; } set { _message01 = value; OnPropertyChanged(nameof(Message01)); } }
        private string _message02;
        public string Message02 { get { return _message02; } set { _message02 = value; OnPropertyChanged(nameof(Message02)); } }
        private string _message03;
        public string Message03 { get { return _message03; } set { _message03 = value; OnPropertyChanged(nameof(Message03)); } }
        private string _documentNumber;
        public string DocumentNumber { get { return _documentNumber; } set { _documentNumber = value; OnPropertyChanged(nameof(DocumentNumber)); } }
        private string _documentType;
        public string DocumentType { get { return _documentType; } set { _documentType = value; OnPropertyChanged(nameof(DocumentType)); } }
        private string _terms;
        public string Terms { get { return _terms; } set { _terms = value; OnPropertyChanged(nameof(Terms)); } }
        private decimal _discountPercent;
        public decimal DiscountPercent { get { return _discountPercent; } set { _discountPercent = value; OnPropertyChanged(nameof(DiscountPercent)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private decimal _totalTax;
        public decimal TotalTax { get { return _totalTax; } set { _totalTax = value; OnPropertyChanged(nameof(TotalTax)); } }
        private decimal _fCurrTotal;
        public decimal FCurrTotal { get { return _fCurrTotal; } set { _fCurrTotal = value; OnPropertyChanged(nameof(FCurrTotal)); } }
        private decimal _fCurrTotalTax;
        public decimal FCurrTotalTax { get { return _fCurrTotalTax; } set { _fCurrTotalTax = value; OnPropertyChanged(nameof(FCurrTotalTax)); } }
        private string _currencyCode;
        public string CurrencyCode { get { return _currencyCode; } set { _currencyCode = value; OnPropertyChanged(nameof(CurrencyCode)); } }
        private decimal _exchangeRate;
        public decimal ExchangeRate { get { return _exchangeRate; } set { _exchangeRate = value; OnPropertyChanged(nameof(ExchangeRate)); } }
        private string _salesmanCode;
        public string SalesmanCode { get { return _salesmanCode; } set { _salesmanCode = value; OnPropertyChanged(nameof(SalesmanCode)); } }
    }

    public partial class UtilityPervHistoryLinesEntity : BaseEntity
    {
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private decimal _unitPrice;
        public decimal UnitPrice { get { return _unitPrice; } set { _unitPrice = value; OnPropertyChanged(nameof(UnitPrice)); } }
        private string _unitUsed;
        public string UnitUsed { get { return _unitUsed; } set { _unitUsed = value; OnPropertyChanged(nameof(UnitUsed)); } }
        private string _physical;
        public string Physical { get { return _physical; } set { _physical = value; OnPropertyChanged(nameof(Physical)); } }
        private string _itemCode;
        public string ItemCode { get { return _itemCode; } set { _itemCode = value; OnPropertyChanged(nameof(ItemCode)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private string _multiStore;
        public string MultiStore { get { return _multiStore; } set { _multiStore = value; OnPropertyChanged(nameof(MultiStore)); } }
        private decimal _costPrice;
        public decimal CostPrice { get { return _costPrice; } set { _costPrice = value; OnPropertyChanged(nameof(CostPrice)); } }
        private decimal _fCurrUnitPrice;
        public decimal FCurrUnitPrice { get { return _fCurrUnitPrice; } set { _fCurrUnitPrice = value; OnPropertyChanged(nameof(FCurrUnitPrice)); } }
        private decimal _fCurrInclPrice;
        public decimal FCurrInclPrice { get { return _fCurrInclPrice; } set { _fCurrInclPrice = value; OnPropertyChanged(nameof(FCurrInclPrice)); } }
        private decimal _fCDiscountAmount;
        public decimal FCDiscountAmount { get { return _fCDiscountAmount; } set { _fCDiscountAmount = value; OnPropertyChanged(nameof(FCDiscountAmount)); } }
        private decimal _fCurrTaxAmount;
        public decimal FCurrTaxAmount { get { return _fCurrTaxAmount; } set { _fCurrTaxAmount = value; OnPropertyChanged(nameof(FCurrTaxAmount)); } }
        private string _taxType;
        public string TaxType { get { return _taxType; } set { _taxType = value; OnPropertyChanged(nameof(TaxType)); } }
        private decimal _inclusivePrice;
        public decimal InclusivePrice { get { return _inclusivePrice; } set { _inclusivePrice = value; OnPropertyChanged(nameof(InclusivePrice)); } }
        private decimal _taxAmt;
        public decimal TaxAmt { get { return _taxAmt; } set { _taxAmt = value; OnPropertyChanged(nameof(TaxAmt)); } }
        private decimal _discountAmount;
        public decimal DiscountAmount { get { return _discountAmount; } set { _discountAmount = value; OnPropertyChanged(nameof(DiscountAmount)); } }
        private decimal _discountPercentage;
        public decimal DiscountPercentage { get { return _discountPercentage; } set { _discountPercentage = value; OnPropertyChanged(nameof(DiscountPercentage)); } }
        private string _documentType;
        public string DocumentType { get { return _documentType; } set { _documentType = value; OnPropertyChanged(nameof(DocumentType)); } }
        private string _costCode;
        public string CostCode { get { return _costCode; } set { _costCode = value; OnPropertyChanged(nameof(CostCode)); } }
    }

    public partial class UtilityPervInventoryEntity : BaseEntity
    {
        private string _category;
        public string Category { get { return _category; } set { _category = value; OnPropertyChanged(nameof(Category)); } }
        private string _physical;
        public string Physical { get { return _physical; } set { _physical = value; OnPropertyChanged(nameof(Physical)); } }
    }

    public partial class UtilityPervInventoryGroupEntity : BaseEntity
    {
        private string _salesAcc;
        public string SalesAcc { get { return _salesAcc; } set { _salesAcc = value; OnPropertyChanged(nameof(SalesAcc)); } }
        private string _purchAcc;
        public string PurchAcc { get { return _purchAcc; } set { _purchAcc = value; OnPropertyChanged(nameof(PurchAcc)); } }
        private decimal _variance;
        public decimal Variance { get { return _variance; } set { _variance = value; OnPropertyChanged(nameof(Variance)); } }
        private string _invGroup;
        public string InvGroup { get { return _invGroup; } set { _invGroup = value; OnPropertyChanged(nameof(InvGroup)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
    }

    public partial class UtilityPervLedgerParameterEntity : BaseEntity
    {
        private DateTime? _perStartThis01;
        public DateTime? PerStartThis01 { get { return _perStartThis01; } set { _perStartThis01 = value; OnPropertyChanged(nameof(PerStartThis01)); } }
        private DateTime? _perEndThis12;
        public DateTime? PerEndThis12 { get { return _perEndThis12; } set { _perEndThis12 = value; OnPropertyChanged(nameof(PerEndThis12)); } }
        private DateTime? _perStartLast01;
        public DateTime? PerStartLast01 { get { return _perStartLast01; } set { _perStartLast01 = value; OnPropertyChanged(nameof(PerStartLast01)); } }
        private DateTime? _perEndLast12;
        public DateTime? PerEndLast12 { get { return _perEndLast12; } set { _perEndLast12 = value; OnPropertyChanged(nameof(PerEndLast12)); } }
        private string _salesAcc;
        public string SalesAcc { get { return _salesAcc; } set { _salesAcc = value; OnPropertyChanged(nameof(SalesAcc)); } }
        private string _purchAcc;
        public string PurchAcc { get { return _purchAcc; } set { _purchAcc = value; OnPropertyChanged(nameof(PurchAcc)); } }
    }

    public partial class UtilityPervTaxDescriptionEntity : BaseEntity
    {
        private string _desc01;
        public string Desc01 { get { return _desc01; } set { _desc01 = value; OnPropertyChanged(nameof(Desc01)); } }
        private string _desc02;
        public string Desc02 { get { return _desc02; } set { _desc02 = value; OnPropertyChanged(nameof(Desc02)); } }
        private string _desc03;
        public string Desc03 { get { return _desc03; } set { _desc03 = value; OnPropertyChanged(nameof(Desc03)); } }
        private string _desc04;
        public string Desc04 { get { return _desc04; } set { _desc04 = value; OnPropertyChanged(nameof(Desc04)); } }
        private string _desc05;
        public string Desc05 { get { return _desc05; } set { _desc05 = value; OnPropertyChanged(nameof(Desc05)); } }
        private string _desc06;
        public string Desc06 { get { return _desc06; } set { _desc06 = value; OnPropertyChanged(nameof(Desc06)); } }
        private string _desc07;
        public string Desc07 { get { return _desc07; } set { _desc07 = value; OnPropertyChanged(nameof(Desc07)); } }
        private string _desc08;
        public string Desc08 { get { return _desc08; } set { _desc08 = value; OnPropertyChanged(nameof(Desc08)); } }
        private string _desc09;
        public string Desc09 { get { return _desc09; } set { _desc09 = value; OnPropertyChanged(nameof(Desc09)); } }
        private string _desc10;
        public string Desc10 { get { return _desc10; } set { _desc10 = value; OnPropertyChanged(nameof(Desc10)); } }
    }

    public partial class UtilityPervTaxParameterEntity : BaseEntity
    {
        private decimal _taxPercent01;
        public decimal TaxPercent01 { get { return _taxPercent01; } set { _taxPercent01 = value; OnPropertyChanged(nameof(TaxPercent01)); } }
        private decimal _taxPercent02;
        public decimal TaxPercent02 { get { return _taxPercent02; } set { _taxPercent02 = value; OnPropertyChanged(nameof(TaxPercent02)); } }
        private decimal _taxPercent03;
        public decimal TaxPercent03 { get { return _taxPercent03; } set { _taxPercent03 = value; OnPropertyChanged(nameof(TaxPercent03)); } }
        private decimal _taxPercent04;
        public decimal TaxPercent04 { get { return _taxPercent04; } set { _taxPercent04 = value; OnPropertyChanged(nameof(TaxPercent04)); } }
        private decimal _taxPercent05;
        public decimal TaxPercent05 { get { return _taxPercent05; } set { _taxPercent05 = value; OnPropertyChanged(nameof(TaxPercent05)); } }
        private decimal _taxPercent06;
        public decimal TaxPercent06 { get { return _taxPercent06; } set { _taxPercent06 = value; OnPropertyChanged(nameof(TaxPercent06)); } }
        private decimal _taxPercent07;
        public decimal TaxPercent07 { get { return _taxPercent07; } set { _taxPercent07 = value; OnPropertyChanged(nameof(TaxPercent07)); } }
        private decimal _taxPercent08;
        public decimal TaxPercent08 { get { return _taxPercent08; } set { _taxPercent08 = value; OnPropertyChanged(nameof(TaxPercent08)); } }
        private decimal _taxPercent09;
        public decimal TaxPercent09 { get { return _taxPercent09; } set { _taxPercent09 = value; OnPropertyChanged(nameof(TaxPercent09)); } }
        private decimal _taxPercent10;
        public decimal TaxPercent10 { get { return _taxPercent10; } set { _taxPercent10 = value; OnPropertyChanged(nameof(TaxPercent10)); } }
        private string _taxControlAcc;
        public string TaxControlAcc { get { return _taxControlAcc; } set { _taxControlAcc = value; OnPropertyChanged(nameof(TaxControlAcc)); } }
        private string _defaultExclusive;
        public string DefaultExclusive { get { return _defaultExclusive; } set { _defaultExclusive = value; OnPropertyChanged(nameof(DefaultExclusive)); } }
    }

    public partial class UtilitySalesPersonEntity : BaseEntity
    {
        private string _salesName;
        public string SalesName { get { return _salesName; } set { _salesName = value; OnPropertyChanged(nameof(SalesName)); } }
        private string _code;
        public string Code { get { return _code; } set { _code = value; OnPropertyChanged(nameof(Code)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
    }

    public partial class UtilityTermsEntity : BaseEntity
    {
        private string _pPTerm;
        public string PPTerm { get { return _pPTerm; } set { _pPTerm = value; OnPropertyChanged(nameof(PPTerm)); } }
        private string _term;
        public string Term { get { return _term; } set { _term = value; OnPropertyChanged(nameof(Term)); } }
    }

    public partial class UtilityVendorCatEntity : BaseEntity
    {
        private string _vendCategory;
        public string VendCategory { get { return _vendCategory; } set { _vendCategory = value; OnPropertyChanged(nameof(VendCategory)); } }
        private string _desc;
        public string Desc { get { return _desc; } set { _desc = value; OnPropertyChanged(nameof(Desc)); } }
    }

    public partial class UtilityVendorEntity : BaseEntity
    {
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private string _term;
        public string Term { get { return _term; } set { _term = value; OnPropertyChanged(nameof(Term)); } }
        private string _vendCategory;
        public string VendCategory { get { return _vendCategory; } set { _vendCategory = value; OnPropertyChanged(nameof(VendCategory)); } }
        private string _cellPhone;
        public string CellPhone { get { return _cellPhone; } set { _cellPhone = value; OnPropertyChanged(nameof(CellPhone)); } }
        private DateTime _since;
        public DateTime Since { get { return _since; } set { _since = value; OnPropertyChanged(nameof(Since)); } }
        private DateTime _updated;
        public DateTime Updated { get { return _updated; } set { _updated = value; OnPropertyChanged(nameof(Updated)); } }
        private string _tenderType;
        public string TenderType { get { return _tenderType; } set { _tenderType = value; OnPropertyChanged(nameof(TenderType)); } }
    }

    public partial class ValueBasedEntity : BaseEntity
    {
        private string _valueBased;
        public string ValueBased { get { return _valueBased; } set { _valueBased = value; OnPropertyChanged(nameof(ValueBased)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
    }

    public partial class ValueBasedPricingDTEntity : BaseEntity
    {
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
    }

    public partial class VendTransDTEntity : BaseEntity
    {
        private decimal _amountF;
        public decimal AmountF { get { return _amountF; } set { _amountF = value; OnPropertyChanged(nameof(AmountF)); } }
        private decimal _amtOwingAtTimeF;
        public decimal AmtOwingAtTimeF { get { return _amtOwingAtTimeF; } set { _amtOwingAtTimeF = value; OnPropertyChanged(nameof(AmtOwingAtTimeF)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private int _vendTrID;
        public int VendTrID { get { return _vendTrID; } set { _vendTrID = value; OnPropertyChanged(nameof(VendTrID)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private decimal _amtOwingAtTime;
        public decimal AmtOwingAtTime { get { return _amtOwingAtTime; } set { _amtOwingAtTime = value; OnPropertyChanged(nameof(AmtOwingAtTime)); } }
        private int _transType;
        public int TransType { get { return _transType; } set { _transType = value; OnPropertyChanged(nameof(TransType)); } }
        private bool _reversed;
        public bool Reversed { get { return _reversed; } set { _reversed = value; OnPropertyChanged(nameof(Reversed)); } }
    }

    public partial class VendTransEntity : BaseEntity
    {
        private decimal _invAmount;
        public decimal InvAmount { get { return _invAmount; } set { _invAmount = value; OnPropertyChanged(nameof(InvAmount)); } }
        private decimal _invAmountF;
        public decimal InvAmountF { get { return _invAmountF; } set { _invAmountF = value; OnPropertyChanged(nameof(InvAmountF)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private decimal _exchange;
        public decimal Exchange { get { return _exchange; } set { _exchange = value; OnPropertyChanged(nameof(Exchange)); } }
        private int _vendTrID;
        public int VendTrID { get { return _vendTrID; } set { _vendTrID = value; OnPropertyChanged(nameof(VendTrID)); } }
        private string _vendName;
        public string VendName { get { return _vendName; } set { _vendName = value; OnPropertyChanged(nameof(VendName)); } }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get { return _systemDate; } set { _systemDate = value; OnPropertyChanged(nameof(SystemDate)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private DateTime _discExpires;
        public DateTime DiscExpires { get { return _discExpires; } set { _discExpires = value; OnPropertyChanged(nameof(DiscExpires)); } }
        private DateTime _dueDate;
        public DateTime DueDate { get { return _dueDate; } set { _dueDate = value; OnPropertyChanged(nameof(DueDate)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _invPDocID;
        public string InvPDocID { get { return _invPDocID; } set { _invPDocID = value; OnPropertyChanged(nameof(InvPDocID)); } }
        private string _invDepNumber;
        public string InvDepNumber { get { return _invDepNumber; } set { _invDepNumber = value; OnPropertyChanged(nameof(InvDepNumber)); } }
        private string _poNumber;
        public string PoNumber { get { return _poNumber; } set { _poNumber = value; OnPropertyChanged(nameof(PoNumber)); } }
        private int _transType;
        public int TransType { get { return _transType; } set { _transType = value; OnPropertyChanged(nameof(TransType)); } }
        private bool _docReRated;
        public bool DocReRated { get { return _docReRated; } set { _docReRated = value; OnPropertyChanged(nameof(DocReRated)); } }
        private decimal _reRateCumltveValue;
        public decimal ReRateCumltveValue { get { return _reRateCumltveValue; } set { _reRateCumltveValue = value; OnPropertyChanged(nameof(ReRateCumltveValue)); } }
        private bool _settled;
        public bool Settled { get { return _settled; } set { _settled = value; OnPropertyChanged(nameof(Settled)); } }
        private decimal _discAvail;
        public decimal DiscAvail { get { return _discAvail; } set { _discAvail = value; OnPropertyChanged(nameof(DiscAvail)); } }
        private decimal _discAvailF;
        public decimal DiscAvailF { get { return _discAvailF; } set { _discAvailF = value; OnPropertyChanged(nameof(DiscAvailF)); } }
    }

    public partial class VendorAdvSearchPickerCustomEntity : BaseEntity
    {
        private string _vendorName;
        public string VendorName { get { return _vendorName; } set { _vendorName = value; OnPropertyChanged(nameof(VendorName)); } }
        private string _field1;
        public string Field1 { get { return _field1; } set { _field1 = value; OnPropertyChanged(nameof(Field1)); } }
        private string _field2;
        public string Field2 { get { return _field2; } set { _field2 = value; OnPropertyChanged(nameof(Field2)); } }
        private string _field3;
        public string Field3 { get { return _field3; } set { _field3 = value; OnPropertyChanged(nameof(Field3)); } }
        private string _field4;
        public string Field4 { get { return _field4; } set { _field4 = value; OnPropertyChanged(nameof(Field4)); } }
        private string _field5;
        public string Field5 { get { return _field5; } set { _field5 = value; OnPropertyChanged(nameof(Field5)); } }
        private string _field6;
        public string Field6 { get { return _field6; } set { _field6 = value; OnPropertyChanged(nameof(Field6)); } }
        private string _field7;
        public string Field7 { get { return _field7; } set { _field7 = value; OnPropertyChanged(nameof(Field7)); } }
        private string _field8;
        public string Field8 { get { return _field8; } set { _field8 = value; OnPropertyChanged(nameof(Field8)); } }
        private string _field9;
        public string Field9 { get { return _field9; } set { _field9 = value; OnPropertyChanged(nameof(Field9)); } }
        private string _field10;
        public string Field10 { get { return _field10; } set { _field10 = value; OnPropertyChanged(nameof(Field10)); } }
        private string _field11;
        public string Field11 { get { return _field11; } set { _field11 = value; OnPropertyChanged(nameof(Field11)); } }
        private string _field12;
        public string Field12 { get { return _field12; } set { _field12 = value; OnPropertyChanged(nameof(Field12)); } }
    }

    public partial class VendorContactsEntity : BaseEntity
    {
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
        private string _email;
        public string Email { get { return _email; } set { _email = value; OnPropertyChanged(nameof(Email)); } }
    }

    public partial class VendorCustomEntity : BaseEntity
    {
        private bool _isRowSelected;
        public bool IsRowSelected { get { return _isRowSelected; } set { _isRowSelected = value; OnPropertyChanged(nameof(IsRowSelected)); } }
        private string _vendorName;
        public string VendorName { get { return _vendorName; } set { _vendorName = value; OnPropertyChanged(nameof(VendorName)); } }
        private string _vendorDescription;
        public string VendorDescription { get { return _vendorDescription; } set { _vendorDescription = value; OnPropertyChanged(nameof(VendorDescription)); } }
        private string _city;
        public string City { get { return _city; } set { _city = value; OnPropertyChanged(nameof(City)); } }
        private string _phone;
        public string Phone { get { return _phone; } set { _phone = value; OnPropertyChanged(nameof(Phone)); } }
        private string _field1;
        public string Field1 { get { return _field1; } set { _field1 = value; OnPropertyChanged(nameof(Field1)); } }
        private string _field2;
        public string Field2 { get { return _field2; } set { _field2 = value; OnPropertyChanged(nameof(Field2)); } }
        private string _field3;
        public string Field3 { get { return _field3; } set { _field3 = value; OnPropertyChanged(nameof(Field3)); } }
        private string _field4;
        public string Field4 { get { return _field4; } set { _field4 = value; OnPropertyChanged(nameof(Field4)); } }
        private string _field5;
        public string Field5 { get { return _field5; } set { _field5 = value; OnPropertyChanged(nameof(Field5)); } }
        private string _field6;
        public string Field6 { get { return _field6; } set { _field6 = value; OnPropertyChanged(nameof(Field6)); } }
        private string _balanceDue;
        public string BalanceDue { get { return _balanceDue; } set { _balanceDue = value; OnPropertyChanged(nameof(BalanceDue)); } }
    }

    public partial class VendorEntity : BaseEntity
    {
        private string _vendorName;
        public string VendorName { get { return _vendorName; } set { _vendorName = value; OnPropertyChanged(nameof(VendorName)); } }
        private string _aPAccount;
        public string APAccount { get { return _aPAccount; } set { _aPAccount = value; OnPropertyChanged(nameof(APAccount)); } }
        private string _prepayAccount;
        public string PrepayAccount { get { return _prepayAccount; } set { _prepayAccount = value; OnPropertyChanged(nameof(PrepayAccount)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private string _vendDesc;
        public string VendDesc { get { return _vendDesc; } set { _vendDesc = value; OnPropertyChanged(nameof(VendDesc)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private string _vendorCategory;
        public string VendorCategory { get { return _vendorCategory; } set { _vendorCategory = value; OnPropertyChanged(nameof(VendorCategory)); } }
        private decimal _aPAccountBalance;
        public decimal APAccountBalance { get { return _aPAccountBalance; } set { _aPAccountBalance = value; OnPropertyChanged(nameof(APAccountBalance)); } }
        private decimal _prepayAccountBalance;
        public decimal PrepayAccountBalance { get { return _prepayAccountBalance; } set { _prepayAccountBalance = value; OnPropertyChanged(nameof(PrepayAccountBalance)); } }
        private bool _isPreferred;
        public bool IsPreferred { get { return _isPreferred; } set { _isPreferred = value; OnPropertyChanged(nameof(IsPreferred)); } }
        private bool _isVendorSelected;
        public bool IsVendorSelected { get { return _isVendorSelected; } set { _isVendorSelected = value; OnPropertyChanged(nameof(IsVendorSelected)); } }
        private string _street1;
        public string Street1 { get { return _street1; } set { _street1 = value; OnPropertyChanged(nameof(Street1)); } }
        private string _street2;
        public string Street2 { get { return _street2; } set { _street2 = value; OnPropertyChanged(nameof(Street2)); } }
        private string _city;
        public string City { get { return _city; } set { _city = value; OnPropertyChanged(nameof(City)); } }
        private string _province;
        public string Province { get { return _province; } set { _province = value; OnPropertyChanged(nameof(Province)); } }
        private string _postal;
        public string Postal { get { return _postal; } set { _postal = value; OnPropertyChanged(nameof(Postal)); } }
        private string _country;
        public string Country { get { return _country; } set { _country = value; OnPropertyChanged(nameof(Country)); } }
        private string _conditionalYTDPurch;
        public string ConditionalYTDPurch { get { return _conditionalYTDPurch; } set { _conditionalYTDPurch = value; OnPropertyChanged(nameof(ConditionalYTDPurch)); } }
        private bool _home;
        public bool Home { get { return _home; } set { _home = value; OnPropertyChanged(nameof(Home)); } }
        private string _term;
        public string Term { get { return _term; } set { _term = value; OnPropertyChanged(nameof(Term)); } }
        private decimal _yTDPurch;
        public decimal YTDPurch { get { return _yTDPurch; } set { _yTDPurch = value; OnPropertyChanged(nameof(YTDPurch)); } }
        private decimal _yTDPurchF;
        public decimal YTDPurchF { get { return _yTDPurchF; } set { _yTDPurchF = value; OnPropertyChanged(nameof(YTDPurchF)); } }
        private DateTime _aPJournalDate;
        public DateTime APJournalDate { get { return _aPJournalDate; } set { _aPJournalDate = value; OnPropertyChanged(nameof(APJournalDate)); } }
        private DateTime _prepayJournalDate;
        public DateTime PrepayJournalDate { get { return _prepayJournalDate; } set { _prepayJournalDate = value; OnPropertyChanged(nameof(PrepayJournalDate)); } }
        private string _pL_HomeCurrencyCode;
        public string PL_HomeCurrencyCode { get { return _pL_HomeCurrencyCode; } set { _pL_HomeCurrencyCode = value; OnPropertyChanged(nameof(PL_HomeCurrencyCode)); } }
        private string _currentUser;
        public string CurrentUser { get { return _currentUser; } set { _currentUser = value; OnPropertyChanged(nameof(CurrentUser)); } }
        private string _vendorDesc;
        public string VendorDesc { get { return _vendorDesc; } set { _vendorDesc = value; OnPropertyChanged(nameof(VendorDesc)); } }
    }

    public partial class VendorMappingEntity : BaseEntity
    {
        private string _selectedField;
        public string SelectedField { get { return _selectedField; } set { _selectedField = value; OnPropertyChanged(nameof(SelectedField)); } }
        private string _labelText;
        public string LabelText { get { return _labelText; } set { _labelText = value; OnPropertyChanged(nameof(LabelText)); } }
        private string _propertyChangedEventHandler;
        public string PropertyChangedEventHandler { get { return _propertyChangedEventHandler; } set { _propertyChangedEventHandler = value; OnPropertyChanged(nameof(PropertyChangedEventHandler)); } }
        private string _eventPropertyChanged;
        public string eventPropertyChanged { get { return _eventPropertyChanged; } set { _eventPropertyChanged = value; OnPropertyChanged(nameof(eventPropertyChanged)); } }
    }

    public partial class VendorMasterEntity : BaseEntity
    {
        private decimal _balance;
        public decimal Balance { get { return _balance; } set { _balance = value; OnPropertyChanged(nameof(Balance)); } }
        private decimal _cBalance;
        public decimal CBalance { get { return _cBalance; } set { _cBalance = value; OnPropertyChanged(nameof(CBalance)); } }
        private string _supplCode;
        public string SupplCode { get { return _supplCode; } set { _supplCode = value; OnPropertyChanged(nameof(SupplCode)); } }
    }

    public partial class ViewModelBase : BaseEntity
    {
        private string _raisePropertyChanged;
        public string RaisePropertyChanged { get { return _raisePropertyChanged; } set { _raisePropertyChanged = value; OnPropertyChanged(nameof(RaisePropertyChanged)); } }
        private string _shippingLocationViewModelObj;
        public string ShippingLocationViewModelObj { get { return _shippingLocationViewModelObj; } set { _shippingLocationViewModelObj = value; OnPropertyChanged(nameof(ShippingLocationViewModelObj)); } }
        private ObservableCollection<CustomersTEntity> _custTargetsEntities;
        public ObservableCollection<CustomersTEntity> CustTargetsEntities { get { return _custTargetsEntities; } set { _custTargetsEntities = value; OnPropertyChanged(nameof(CustTargetsEntities)); } }
        private string _taxDefPickerViewModelObj;
        public string TaxDefPickerViewModelObj { get { return _taxDefPickerViewModelObj; } set { _taxDefPickerViewModelObj = value; OnPropertyChanged(nameof(TaxDefPickerViewModelObj)); } }
        private string _pickInventoryItem;
        public string PickInventoryItem { get { return _pickInventoryItem; } set { _pickInventoryItem = value; OnPropertyChanged(nameof(PickInventoryItem)); } }
        private List<string> _customerChildrens;
        public List<string> CustomerChildrens { get { return _customerChildrens; } set { _customerChildrens = value; OnPropertyChanged(nameof(CustomerChildrens)); } }
        private string _centerPickerViewModelObj;
        public string CenterPickerViewModelObj { get { return _centerPickerViewModelObj; } set { _centerPickerViewModelObj = value; OnPropertyChanged(nameof(CenterPickerViewModelObj)); } }
        private string _gridAfterEdit;
        public string GridAfterEdit { get { return _gridAfterEdit; } set { _gridAfterEdit = value; OnPropertyChanged(nameof(GridAfterEdit)); } }
        private ObservableCollection<TaxCodeEntity> _allTaxCodes;
        public ObservableCollection<TaxCodeEntity> AllTaxCodes { get { return _allTaxCodes; } set { _allTaxCodes = value; OnPropertyChanged(nameof(AllTaxCodes)); } }
        private ObservableCollection<DepartmentEntity> _allDepartments;
        public ObservableCollection<DepartmentEntity> AllDepartments { get { return _allDepartments; } set { _allDepartments = value; OnPropertyChanged(nameof(AllDepartments)); } }
        private ObservableCollection<ValueBasedEntity> _allValueBasedData;
        public ObservableCollection<ValueBasedEntity> AllValueBasedData { get { return _allValueBasedData; } set { _allValueBasedData = value; OnPropertyChanged(nameof(AllValueBasedData)); } }
        private ObservableCollection<TenderTypesEntity> _tenderTypes;
        public ObservableCollection<TenderTypesEntity> TenderTypes { get { return _tenderTypes; } set { _tenderTypes = value; OnPropertyChanged(nameof(TenderTypes)); } }
        private ObservableCollection<CountryEntity> _allCountries;
        public ObservableCollection<CountryEntity> AllCountries { get { return _allCountries; } set { _allCountries = value; OnPropertyChanged(nameof(AllCountries)); } }
        private ObservableCollection<FormDocsEntity> _invDocFormCombo;
        public ObservableCollection<FormDocsEntity> InvDocFormCombo { get { return _invDocFormCombo; } set { _invDocFormCombo = value; OnPropertyChanged(nameof(InvDocFormCombo)); } }
        private ObservableCollection<FormDocsEntity> _ordDocFormCombo;
        public ObservableCollection<FormDocsEntity> OrdDocFormCombo { get { return _ordDocFormCombo; } set { _ordDocFormCombo = value; OnPropertyChanged(nameof(OrdDocFormCombo)); } }
        private string _linkedCustomerViewModelObj;
        public string LinkedCustomerViewModelObj { get { return _linkedCustomerViewModelObj; } set { _linkedCustomerViewModelObj = value; OnPropertyChanged(nameof(LinkedCustomerViewModelObj)); } }
        private ObservableCollection<UtilitySalesPersonEntity> _allSalesPersons;
        public ObservableCollection<UtilitySalesPersonEntity> AllSalesPersons { get { return _allSalesPersons; } set { _allSalesPersons = value; OnPropertyChanged(nameof(AllSalesPersons)); } }
        private bool _loadingForm;
        public bool LoadingForm { get { return _loadingForm; } set { _loadingForm = value; OnPropertyChanged(nameof(LoadingForm)); } }
        private string _selectedCountryCombo;
        public string SelectedCountryCombo { get { return _selectedCountryCombo; } set { _selectedCountryCombo = value; OnPropertyChanged(nameof(SelectedCountryCombo)); } }
        private ObservableCollection<TermEntity> _allTerms;
        public ObservableCollection<TermEntity> AllTerms { get { return _allTerms; } set { _allTerms = value; OnPropertyChanged(nameof(AllTerms)); } }
        private string _deliveryMethodsCombo;
        public string DeliveryMethodsCombo { get { return _deliveryMethodsCombo; } set { _deliveryMethodsCombo = value; OnPropertyChanged(nameof(DeliveryMethodsCombo)); } }
        private Guid _centerID;
        public Guid CenterID { get { return _centerID; } set { _centerID = value; OnPropertyChanged(nameof(CenterID)); } }
        private string __customerDB;
        public string _customerDB { get { return __customerDB; } set { __customerDB = value; OnPropertyChanged(nameof(_customerDB)); } }
        private string __commonAccessDB;
        public string _commonAccessDB { get { return __commonAccessDB; } set { __commonAccessDB = value; OnPropertyChanged(nameof(_commonAccessDB)); } }
        private ObservableCollection<TradeDiscountMatrixEntity> _allTradeDiscountMatrix;
        public ObservableCollection<TradeDiscountMatrixEntity> AllTradeDiscountMatrix { get { return _allTradeDiscountMatrix; } set { _allTradeDiscountMatrix = value; OnPropertyChanged(nameof(AllTradeDiscountMatrix)); } }
        private bool _isEditShippingLocation;
        public bool IsEditShippingLocation { get { return _isEditShippingLocation; } set { _isEditShippingLocation = value; OnPropertyChanged(nameof(IsEditShippingLocation)); } }
        private string _eventContractServiceApprovalWindow;
        public string EventContractServiceApprovalWindow { get { return _eventContractServiceApprovalWindow; } set { _eventContractServiceApprovalWindow = value; OnPropertyChanged(nameof(EventContractServiceApprovalWindow)); } }
        private string _customerAdvanceSearchPickerViewModelObj;
        public string CustomerAdvanceSearchPickerViewModelObj { get { return _customerAdvanceSearchPickerViewModelObj; } set { _customerAdvanceSearchPickerViewModelObj = value; OnPropertyChanged(nameof(CustomerAdvanceSearchPickerViewModelObj)); } }
        private bool __isGridEntered;
        public bool _isGridEntered { get { return __isGridEntered; } set { __isGridEntered = value; OnPropertyChanged(nameof(_isGridEntered)); } }
        private string __adjustadjacent;
        public string _adjustadjacent { get { return __adjustadjacent; } set { __adjustadjacent = value; OnPropertyChanged(nameof(_adjustadjacent)); } }
        private ObservableCollection<UtilityCustomerCatEntity> _custCategories;
        public ObservableCollection<UtilityCustomerCatEntity> CustCategories { get { return _custCategories; } set { _custCategories = value; OnPropertyChanged(nameof(CustCategories)); } }
        private ObservableCollection<CurrencyEntity> _allCurrency;
        public ObservableCollection<CurrencyEntity> AllCurrency { get { return _allCurrency; } set { _allCurrency = value; OnPropertyChanged(nameof(AllCurrency)); } }
        private string _formDocSetsObj;
        public string FormDocSetsObj { get { return _formDocSetsObj; } set { _formDocSetsObj = value; OnPropertyChanged(nameof(FormDocSetsObj)); } }
        private string __browserARDB;
        public string _browserARDB { get { return __browserARDB; } set { __browserARDB = value; OnPropertyChanged(nameof(_browserARDB)); } }
        private string _loadDocument;
        public string LoadDocument { get { return _loadDocument; } set { _loadDocument = value; OnPropertyChanged(nameof(LoadDocument)); } }
        private string _setVATNumber;
        public string SetVATNumber { get { return _setVATNumber; } set { _setVATNumber = value; OnPropertyChanged(nameof(SetVATNumber)); } }
        private bool __isManualReduxEdit;
        public bool _isManualReduxEdit { get { return __isManualReduxEdit; } set { __isManualReduxEdit = value; OnPropertyChanged(nameof(_isManualReduxEdit)); } }
        private bool _used;
        public bool Used { get { return _used; } set { _used = value; OnPropertyChanged(nameof(Used)); } }
        private ObservableCollection<CustomerEntity> _customerGridData;
        public ObservableCollection<CustomerEntity> CustomerGridData { get { return _customerGridData; } set { _customerGridData = value; OnPropertyChanged(nameof(CustomerGridData)); } }
        private bool _isDeleteRowEnabled;
        public bool IsDeleteRowEnabled { get { return _isDeleteRowEnabled; } set { _isDeleteRowEnabled = value; OnPropertyChanged(nameof(IsDeleteRowEnabled)); } }
        private string _clearForm;
        public string ClearForm { get { return _clearForm; } set { _clearForm = value; OnPropertyChanged(nameof(ClearForm)); } }
        private string _customerContactViewModelObj;
        public string CustomerContactViewModelObj { get { return _customerContactViewModelObj; } set { _customerContactViewModelObj = value; OnPropertyChanged(nameof(CustomerContactViewModelObj)); } }
        private string _customerOpenFileDialog;
        public string CustomerOpenFileDialog { get { return _customerOpenFileDialog; } set { _customerOpenFileDialog = value; OnPropertyChanged(nameof(CustomerOpenFileDialog)); } }
        private string _openImageViewer;
        public string openImageViewer { get { return _openImageViewer; } set { _openImageViewer = value; OnPropertyChanged(nameof(openImageViewer)); } }
        private string _eventOpenWorkshopInventoryItemPicker;
        public string EventOpenWorkshopInventoryItemPicker { get { return _eventOpenWorkshopInventoryItemPicker; } set { _eventOpenWorkshopInventoryItemPicker = value; OnPropertyChanged(nameof(EventOpenWorkshopInventoryItemPicker)); } }
        private bool _isExactMatch;
        public bool IsExactMatch { get { return _isExactMatch; } set { _isExactMatch = value; OnPropertyChanged(nameof(IsExactMatch)); } }
        private string _changeGridData;
        public string ChangeGridData { get { return _changeGridData; } set { _changeGridData = value; OnPropertyChanged(nameof(ChangeGridData)); } }
        private string _removeGridRow;
        public string RemoveGridRow { get { return _removeGridRow; } set { _removeGridRow = value; OnPropertyChanged(nameof(RemoveGridRow)); } }
        private decimal _buyoutCost;
        public decimal BuyoutCost { get { return _buyoutCost; } set { _buyoutCost = value; OnPropertyChanged(nameof(BuyoutCost)); } }
        private bool _hasCalledBuyoutForm;
        public bool hasCalledBuyoutForm { get { return _hasCalledBuyoutForm; } set { _hasCalledBuyoutForm = value; OnPropertyChanged(nameof(hasCalledBuyoutForm)); } }
        private bool _isSalesTotals;
        public bool IsSalesTotals { get { return _isSalesTotals; } set { _isSalesTotals = value; OnPropertyChanged(nameof(IsSalesTotals)); } }
        private bool _isAuditCount;
        public bool IsAuditCount { get { return _isAuditCount; } set { _isAuditCount = value; OnPropertyChanged(nameof(IsAuditCount)); } }
        private string __companyOptionsDB;
        public string _companyOptionsDB { get { return __companyOptionsDB; } set { __companyOptionsDB = value; OnPropertyChanged(nameof(_companyOptionsDB)); } }
        private string __importPastelConvWizardDB;
        public string _importPastelConvWizardDB { get { return __importPastelConvWizardDB; } set { __importPastelConvWizardDB = value; OnPropertyChanged(nameof(_importPastelConvWizardDB)); } }
        private ObservableCollection<string> _cODTermNames;
        public ObservableCollection<string> CODTermNames { get { return _cODTermNames; } set { _cODTermNames = value; OnPropertyChanged(nameof(CODTermNames)); } }
        private ObservableCollection<string> _accountTendorTypes;
        public ObservableCollection<string> AccountTendorTypes { get { return _accountTendorTypes; } set { _accountTendorTypes = value; OnPropertyChanged(nameof(AccountTendorTypes)); } }
        private string __errorMessage;
        public string _errorMessage { get { return __errorMessage; } set { __errorMessage = value; OnPropertyChanged(nameof(_errorMessage)); } }
        private decimal _getInvUnitPrice;
        public decimal GetInvUnitPrice { get { return _getInvUnitPrice; } set { _getInvUnitPrice = value; OnPropertyChanged(nameof(GetInvUnitPrice)); } }
        private string _refreshDataAfterInvItemIDChangedOp;
        public string RefreshDataAfterInvItemIDChangedOp { get { return _refreshDataAfterInvItemIDChangedOp; } set { _refreshDataAfterInvItemIDChangedOp = value; OnPropertyChanged(nameof(RefreshDataAfterInvItemIDChangedOp)); } }
        private string _setGCAddSerialDemoListWithRowAsync;
        public string SetGCAddSerialDemoListWithRowAsync { get { return _setGCAddSerialDemoListWithRowAsync; } set { _setGCAddSerialDemoListWithRowAsync = value; OnPropertyChanged(nameof(SetGCAddSerialDemoListWithRowAsync)); } }
        private string _saveProgressBarVisibility;
        public string SaveProgressBarVisibility { get { return _saveProgressBarVisibility; } set { _saveProgressBarVisibility = value; OnPropertyChanged(nameof(SaveProgressBarVisibility)); } }
        private bool _isFormLoading;
        public bool isFormLoading { get { return _isFormLoading; } set { _isFormLoading = value; OnPropertyChanged(nameof(isFormLoading)); } }
        private bool _isAddRowEnabled;
        public bool IsAddRowEnabled { get { return _isAddRowEnabled; } set { _isAddRowEnabled = value; OnPropertyChanged(nameof(IsAddRowEnabled)); } }
        private bool _isCopySearchRowEnabled;
        public bool IsCopySearchRowEnabled { get { return _isCopySearchRowEnabled; } set { _isCopySearchRowEnabled = value; OnPropertyChanged(nameof(IsCopySearchRowEnabled)); } }
        private string _blankRowForFieldTypeDetails;
        public string BlankRowForFieldTypeDetails { get { return _blankRowForFieldTypeDetails; } set { _blankRowForFieldTypeDetails = value; OnPropertyChanged(nameof(BlankRowForFieldTypeDetails)); } }
        private string _getService;
        public string GetService { get { return _getService; } set { _getService = value; OnPropertyChanged(nameof(GetService)); } }
        private string _getAllBinItems;
        public string GetAllBinItems { get { return _getAllBinItems; } set { _getAllBinItems = value; OnPropertyChanged(nameof(GetAllBinItems)); } }
        private string _saveCustomerEnquiryDayAndTimeInformation;
        public string SaveCustomerEnquiryDayAndTimeInformation { get { return _saveCustomerEnquiryDayAndTimeInformation; } set { _saveCustomerEnquiryDayAndTimeInformation = value; OnPropertyChanged(nameof(SaveCustomerEnquiryDayAndTimeInformation)); } }
        private string _downloadAndStoreInventoryImage;
        public string DownloadAndStoreInventoryImage { get { return _downloadAndStoreInventoryImage; } set { _downloadAndStoreInventoryImage = value; OnPropertyChanged(nameof(DownloadAndStoreInventoryImage)); } }
        private string _populateResultsToGrid;
        public string PopulateResultsToGrid { get { return _populateResultsToGrid; } set { _populateResultsToGrid = value; OnPropertyChanged(nameof(PopulateResultsToGrid)); } }
        private string _cellValueChanged;
        public string CellValueChanged { get { return _cellValueChanged; } set { _cellValueChanged = value; OnPropertyChanged(nameof(CellValueChanged)); } }
        private bool _allowSerialLotRowChange;
        public bool AllowSerialLotRowChange { get { return _allowSerialLotRowChange; } set { _allowSerialLotRowChange = value; OnPropertyChanged(nameof(AllowSerialLotRowChange)); } }
        private string _fileRecord;
        public string FileRecord { get { return _fileRecord; } set { _fileRecord = value; OnPropertyChanged(nameof(FileRecord)); } }
        private string _loadDAForConversion;
        public string LoadDAForConversion { get { return _loadDAForConversion; } set { _loadDAForConversion = value; OnPropertyChanged(nameof(LoadDAForConversion)); } }
        private string _loadMultipleDAsForConversion;
        public string LoadMultipleDAsForConversion { get { return _loadMultipleDAsForConversion; } set { _loadMultipleDAsForConversion = value; OnPropertyChanged(nameof(LoadMultipleDAsForConversion)); } }
        private bool __isMatrixAuthenticationRequired;
        public bool _isMatrixAuthenticationRequired { get { return __isMatrixAuthenticationRequired; } set { __isMatrixAuthenticationRequired = value; OnPropertyChanged(nameof(_isMatrixAuthenticationRequired)); } }
        private bool _isAllocateSOitems;
        public bool IsAllocateSOitems { get { return _isAllocateSOitems; } set { _isAllocateSOitems = value; OnPropertyChanged(nameof(IsAllocateSOitems)); } }
        private bool __isRecordFromDB;
        public bool _isRecordFromDB { get { return __isRecordFromDB; } set { __isRecordFromDB = value; OnPropertyChanged(nameof(_isRecordFromDB)); } }
        private decimal __isCanEditPrice;
        public decimal _isCanEditPrice { get { return __isCanEditPrice; } set { __isCanEditPrice = value; OnPropertyChanged(nameof(_isCanEditPrice)); } }
        private bool __isContractLoaded;
        public bool _isContractLoaded { get { return __isContractLoaded; } set { __isContractLoaded = value; OnPropertyChanged(nameof(_isContractLoaded)); } }
        private bool _isTaxManualChanged;
        public bool IsTaxManualChanged { get { return _isTaxManualChanged; } set { _isTaxManualChanged = value; OnPropertyChanged(nameof(IsTaxManualChanged)); } }
        private string __lineDiscountPass;
        public string _lineDiscountPass { get { return __lineDiscountPass; } set { __lineDiscountPass = value; OnPropertyChanged(nameof(_lineDiscountPass)); } }
        private string _fXRateType;
        public string FXRateType { get { return _fXRateType; } set { _fXRateType = value; OnPropertyChanged(nameof(FXRateType)); } }
        private bool __lineDiscOveride;
        public bool _lineDiscOveride { get { return __lineDiscOveride; } set { __lineDiscOveride = value; OnPropertyChanged(nameof(_lineDiscOveride)); } }
        private decimal __manualTax;
        public decimal _manualTax { get { return __manualTax; } set { __manualTax = value; OnPropertyChanged(nameof(_manualTax)); } }
        private string _retrieveCustomerLocation;
        public string RetrieveCustomerLocation { get { return _retrieveCustomerLocation; } set { _retrieveCustomerLocation = value; OnPropertyChanged(nameof(RetrieveCustomerLocation)); } }
        private string _loadSOEdcon;
        public string LoadSOEdcon { get { return _loadSOEdcon; } set { _loadSOEdcon = value; OnPropertyChanged(nameof(LoadSOEdcon)); } }
        private string _importSOEdcon;
        public string ImportSOEdcon { get { return _importSOEdcon; } set { _importSOEdcon = value; OnPropertyChanged(nameof(ImportSOEdcon)); } }
        private bool _isISTermSelected;
        public bool IsISTermSelected { get { return _isISTermSelected; } set { _isISTermSelected = value; OnPropertyChanged(nameof(IsISTermSelected)); } }
        private string _loadHiddenColumns;
        public string LoadHiddenColumns { get { return _loadHiddenColumns; } set { _loadHiddenColumns = value; OnPropertyChanged(nameof(LoadHiddenColumns)); } }
        private string _reCalcuateTaxObject;
        public string ReCalcuateTaxObject { get { return _reCalcuateTaxObject; } set { _reCalcuateTaxObject = value; OnPropertyChanged(nameof(ReCalcuateTaxObject)); } }
        private string __isChkWithhold;
        public string _isChkWithhold { get { return __isChkWithhold; } set { __isChkWithhold = value; OnPropertyChanged(nameof(_isChkWithhold)); } }
        private string __countryDB;
        public string _countryDB { get { return __countryDB; } set { __countryDB = value; OnPropertyChanged(nameof(_countryDB)); } }
        private string __taxesDB;
        public string _taxesDB { get { return __taxesDB; } set { __taxesDB = value; OnPropertyChanged(nameof(_taxesDB)); } }
        private string __termDB;
        public string _termDB { get { return __termDB; } set { __termDB = value; OnPropertyChanged(nameof(_termDB)); } }
        private string __currencyDB;
        public string _currencyDB { get { return __currencyDB; } set { __currencyDB = value; OnPropertyChanged(nameof(_currencyDB)); } }
        private string __tradeDiscountMatrixDB;
        public string _tradeDiscountMatrixDB { get { return __tradeDiscountMatrixDB; } set { __tradeDiscountMatrixDB = value; OnPropertyChanged(nameof(_tradeDiscountMatrixDB)); } }
        private string __tenderTypesDB;
        public string _tenderTypesDB { get { return __tenderTypesDB; } set { __tenderTypesDB = value; OnPropertyChanged(nameof(_tenderTypesDB)); } }
        private string __customersDelLocImportExportDB;
        public string _customersDelLocImportExportDB { get { return __customersDelLocImportExportDB; } set { __customersDelLocImportExportDB = value; OnPropertyChanged(nameof(_customersDelLocImportExportDB)); } }
        private string __budgetsTargetsDB;
        public string _budgetsTargetsDB { get { return __budgetsTargetsDB; } set { __budgetsTargetsDB = value; OnPropertyChanged(nameof(_budgetsTargetsDB)); } }
        private ObservableCollection<CustomerContactsEntity> _allCustomerContacts;
        public ObservableCollection<CustomerContactsEntity> AllCustomerContacts { get { return _allCustomerContacts; } set { _allCustomerContacts = value; OnPropertyChanged(nameof(AllCustomerContacts)); } }
        private string _loadCustomerEnquiryDayAndTimeInformation;
        public string LoadCustomerEnquiryDayAndTimeInformation { get { return _loadCustomerEnquiryDayAndTimeInformation; } set { _loadCustomerEnquiryDayAndTimeInformation = value; OnPropertyChanged(nameof(LoadCustomerEnquiryDayAndTimeInformation)); } }
    }

    public partial class VoucherPickerEntity : BaseEntity
    {
        private string _voucherCode;
        public string VoucherCode { get { return _voucherCode; } set { _voucherCode = value; OnPropertyChanged(nameof(VoucherCode)); } }
        private string _voucherDescription;
        public string VoucherDescription { get { return _voucherDescription; } set { _voucherDescription = value; OnPropertyChanged(nameof(VoucherDescription)); } }
    }

    public partial class WHOrdersEntity : BaseEntity
    {
        private int _quantityOnDocument;
        public int QuantityOnDocument { get { return _quantityOnDocument; } set { _quantityOnDocument = value; OnPropertyChanged(nameof(QuantityOnDocument)); } }
        private decimal _tatalQuantity;
        public decimal TatalQuantity { get { return _tatalQuantity; } set { _tatalQuantity = value; OnPropertyChanged(nameof(TatalQuantity)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _difference;
        public string Difference { get { return _difference; } set { _difference = value; OnPropertyChanged(nameof(Difference)); } }
    }

    public partial class WSInvoiceDocEntity : BaseEntity
    {
        private string _technician;
        public string Technician { get { return _technician; } set { _technician = value; OnPropertyChanged(nameof(Technician)); } }
        private string _ownerCode;
        public string OwnerCode { get { return _ownerCode; } set { _ownerCode = value; OnPropertyChanged(nameof(OwnerCode)); } }
    }

    public partial class WSJobTemplateListingReportEntity : BaseEntity
    {
        private string _jobTemplateCode;
        public string JobTemplateCode { get { return _jobTemplateCode; } set { _jobTemplateCode = value; OnPropertyChanged(nameof(JobTemplateCode)); } }
        private string _jobTemplateDescription;
        public string JobTemplateDescription { get { return _jobTemplateDescription; } set { _jobTemplateDescription = value; OnPropertyChanged(nameof(JobTemplateDescription)); } }
        private string _serviceableItemTypeCode;
        public string ServiceableItemTypeCode { get { return _serviceableItemTypeCode; } set { _serviceableItemTypeCode = value; OnPropertyChanged(nameof(ServiceableItemTypeCode)); } }
        private string _serviceableItemTypeDescription;
        public string ServiceableItemTypeDescription { get { return _serviceableItemTypeDescription; } set { _serviceableItemTypeDescription = value; OnPropertyChanged(nameof(ServiceableItemTypeDescription)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _partDesc;
        public string PartDesc { get { return _partDesc; } set { _partDesc = value; OnPropertyChanged(nameof(PartDesc)); } }
        private int _itemType;
        public int ItemType { get { return _itemType; } set { _itemType = value; OnPropertyChanged(nameof(ItemType)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
    }

    public partial class WSResourceUsageDetailReportTrackingEntity : BaseEntity
    {
        private decimal _expr1;
        public decimal Expr1 { get { return _expr1; } set { _expr1 = value; OnPropertyChanged(nameof(Expr1)); } }
        private decimal _expr2;
        public decimal Expr2 { get { return _expr2; } set { _expr2 = value; OnPropertyChanged(nameof(Expr2)); } }
        private string _custVend;
        public string CustVend { get { return _custVend; } set { _custVend = value; OnPropertyChanged(nameof(CustVend)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private long _jourID;
        public long JourID { get { return _jourID; } set { _jourID = value; OnPropertyChanged(nameof(JourID)); } }
        private string _source;
        public string Source { get { return _source; } set { _source = value; OnPropertyChanged(nameof(Source)); } }
        private string _custVendDesc;
        public string CustVendDesc { get { return _custVendDesc; } set { _custVendDesc = value; OnPropertyChanged(nameof(CustVendDesc)); } }
    }

    public partial class WSResourceUsageReportEntity : BaseEntity
    {
        private int _qtyOut;
        public int QtyOut { get { return _qtyOut; } set { _qtyOut = value; OnPropertyChanged(nameof(QtyOut)); } }
        private int _valueOut;
        public int ValueOut { get { return _valueOut; } set { _valueOut = value; OnPropertyChanged(nameof(ValueOut)); } }
        private string _code;
        public string Code { get { return _code; } set { _code = value; OnPropertyChanged(nameof(Code)); } }
        private decimal _openQty;
        public decimal OpenQty { get { return _openQty; } set { _openQty = value; OnPropertyChanged(nameof(OpenQty)); } }
        private decimal _openValue;
        public decimal OpenValue { get { return _openValue; } set { _openValue = value; OnPropertyChanged(nameof(OpenValue)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private string _qtyIn;
        public string QtyIn { get { return _qtyIn; } set { _qtyIn = value; OnPropertyChanged(nameof(QtyIn)); } }
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private string _value;
        public string Value { get { return _value; } set { _value = value; OnPropertyChanged(nameof(Value)); } }
        private string _valueIn;
        public string ValueIn { get { return _valueIn; } set { _valueIn = value; OnPropertyChanged(nameof(ValueIn)); } }
        private string _orderByCol;
        public string OrderByCol { get { return _orderByCol; } set { _orderByCol = value; OnPropertyChanged(nameof(OrderByCol)); } }
    }

    public partial class WarehouseDetailCustomEntity : BaseEntity
    {
        private decimal _available;
        public decimal Available { get { return _available; } set { _available = value; OnPropertyChanged(nameof(Available)); } }
        private string _allocated;
        public string Allocated { get { return _allocated; } set { _allocated = value; OnPropertyChanged(nameof(Allocated)); } }
        private decimal _onHand;
        public decimal OnHand { get { return _onHand; } set { _onHand = value; OnPropertyChanged(nameof(OnHand)); } }
        private string _onOrder;
        public string OnOrder { get { return _onOrder; } set { _onOrder = value; OnPropertyChanged(nameof(OnOrder)); } }
    }

    public partial class WorkshopHelperEntity : BaseEntity
    {
        private ProcessDocEntity _processDocEntity;
        public ProcessDocEntity ProcessDocEntity { get { return _processDocEntity; } set { _processDocEntity = value; OnPropertyChanged(nameof(ProcessDocEntity)); } }
        private string _existingJobNumber;
        public string ExistingJobNumber { get { return _existingJobNumber; } set { _existingJobNumber = value; OnPropertyChanged(nameof(ExistingJobNumber)); } }
        private string _paymentPlanTenderTypeEntities;
        public string PaymentPlanTenderTypeEntities { get { return _paymentPlanTenderTypeEntities; } set { _paymentPlanTenderTypeEntities = value; OnPropertyChanged(nameof(PaymentPlanTenderTypeEntities)); } }
        private ProcessDocDTEntity _processDocDTEntity;
        public ProcessDocDTEntity ProcessDocDTEntity { get { return _processDocDTEntity; } set { _processDocDTEntity = value; OnPropertyChanged(nameof(ProcessDocDTEntity)); } }
        private bool _isWQToPJ;
        public bool IsWQToPJ { get { return _isWQToPJ; } set { _isWQToPJ = value; OnPropertyChanged(nameof(IsWQToPJ)); } }
        private string _existingQuoteNumber;
        public string ExistingQuoteNumber { get { return _existingQuoteNumber; } set { _existingQuoteNumber = value; OnPropertyChanged(nameof(ExistingQuoteNumber)); } }
        private bool _isPJBToIJB;
        public bool IsPJBToIJB { get { return _isPJBToIJB; } set { _isPJBToIJB = value; OnPropertyChanged(nameof(IsPJBToIJB)); } }
        private string _requisitionHelperEntityFromIR;
        public string RequisitionHelperEntityFromIR { get { return _requisitionHelperEntityFromIR; } set { _requisitionHelperEntityFromIR = value; OnPropertyChanged(nameof(RequisitionHelperEntityFromIR)); } }
        private ObservableCollection<InvExtBinEntity> _listInvBinExtRowid;
        public ObservableCollection<InvExtBinEntity> ListInvBinExtRowid { get { return _listInvBinExtRowid; } set { _listInvBinExtRowid = value; OnPropertyChanged(nameof(ListInvBinExtRowid)); } }
        private string _selectedStatusType;
        public string SelectedStatusType { get { return _selectedStatusType; } set { _selectedStatusType = value; OnPropertyChanged(nameof(SelectedStatusType)); } }
        private string _tempGuid;
        public string TempGuid { get { return _tempGuid; } set { _tempGuid = value; OnPropertyChanged(nameof(TempGuid)); } }
        private bool _isUpdate;
        public bool IsUpdate { get { return _isUpdate; } set { _isUpdate = value; OnPropertyChanged(nameof(IsUpdate)); } }
        private int _module;
        public int Module { get { return _module; } set { _module = value; OnPropertyChanged(nameof(Module)); } }
        private decimal _paymentPlanChangeAmount;
        public decimal PaymentPlanChangeAmount { get { return _paymentPlanChangeAmount; } set { _paymentPlanChangeAmount = value; OnPropertyChanged(nameof(PaymentPlanChangeAmount)); } }
        private bool _isISTerm;
        public bool IsISTerm { get { return _isISTerm; } set { _isISTerm = value; OnPropertyChanged(nameof(IsISTerm)); } }
        private bool _isSplitPmtUsed;
        public bool IsSplitPmtUsed { get { return _isSplitPmtUsed; } set { _isSplitPmtUsed = value; OnPropertyChanged(nameof(IsSplitPmtUsed)); } }
        private ObservableCollection<TenderTypesEntity> _selectedPayment;
        public ObservableCollection<TenderTypesEntity> SelectedPayment { get { return _selectedPayment; } set { _selectedPayment = value; OnPropertyChanged(nameof(SelectedPayment)); } }
        private string _accountNumber;
        public string AccountNumber { get { return _accountNumber; } set { _accountNumber = value; OnPropertyChanged(nameof(AccountNumber)); } }
        private bool _isOnAccount;
        public bool IsOnAccount { get { return _isOnAccount; } set { _isOnAccount = value; OnPropertyChanged(nameof(IsOnAccount)); } }
        private string _customerCurrencyCode;
        public string CustomerCurrencyCode { get { return _customerCurrencyCode; } set { _customerCurrencyCode = value; OnPropertyChanged(nameof(CustomerCurrencyCode)); } }
        private bool _pL_NonIntegratedStock;
        public bool PL_NonIntegratedStock { get { return _pL_NonIntegratedStock; } set { _pL_NonIntegratedStock = value; OnPropertyChanged(nameof(PL_NonIntegratedStock)); } }
        private bool _pL_DepartmentsEnabled;
        public bool PL_DepartmentsEnabled { get { return _pL_DepartmentsEnabled; } set { _pL_DepartmentsEnabled = value; OnPropertyChanged(nameof(PL_DepartmentsEnabled)); } }
        private string _splitPaymentTenderTypeEntities;
        public string SplitPaymentTenderTypeEntities { get { return _splitPaymentTenderTypeEntities; } set { _splitPaymentTenderTypeEntities = value; OnPropertyChanged(nameof(SplitPaymentTenderTypeEntities)); } }
        private decimal _splitPaymentCashAmount;
        public decimal SplitPaymentCashAmount { get { return _splitPaymentCashAmount; } set { _splitPaymentCashAmount = value; OnPropertyChanged(nameof(SplitPaymentCashAmount)); } }
        private decimal _splitPaymentChangeAmount;
        public decimal SplitPaymentChangeAmount { get { return _splitPaymentChangeAmount; } set { _splitPaymentChangeAmount = value; OnPropertyChanged(nameof(SplitPaymentChangeAmount)); } }
        private string _splitPaymentChangeAmountFormatted;
        public string SplitPaymentChangeAmountFormatted { get { return _splitPaymentChangeAmountFormatted; } set { _splitPaymentChangeAmountFormatted = value; OnPropertyChanged(nameof(SplitPaymentChangeAmountFormatted)); } }
        private decimal _orderTotalNonAccountPaymentSplitPmt;
        public decimal OrderTotalNonAccountPaymentSplitPmt { get { return _orderTotalNonAccountPaymentSplitPmt; } set { _orderTotalNonAccountPaymentSplitPmt = value; OnPropertyChanged(nameof(OrderTotalNonAccountPaymentSplitPmt)); } }
        private string _linkedAccountSession_AcctNo;
        public string LinkedAccountSession_AcctNo { get { return _linkedAccountSession_AcctNo; } set { _linkedAccountSession_AcctNo = value; OnPropertyChanged(nameof(LinkedAccountSession_AcctNo)); } }
        private string _linkedAcctDoc_Deposits;
        public string LinkedAcctDoc_Deposits { get { return _linkedAcctDoc_Deposits; } set { _linkedAcctDoc_Deposits = value; OnPropertyChanged(nameof(LinkedAcctDoc_Deposits)); } }
        private string _linkedAcctDoc_CurrencyExchange;
        public string LinkedAcctDoc_CurrencyExchange { get { return _linkedAcctDoc_CurrencyExchange; } set { _linkedAcctDoc_CurrencyExchange = value; OnPropertyChanged(nameof(LinkedAcctDoc_CurrencyExchange)); } }
        private string _linkedAcctDoc_CurrentEarnings;
        public string LinkedAcctDoc_CurrentEarnings { get { return _linkedAcctDoc_CurrentEarnings; } set { _linkedAcctDoc_CurrentEarnings = value; OnPropertyChanged(nameof(LinkedAcctDoc_CurrentEarnings)); } }
        private string _glLinkedAccountAR;
        public string GlLinkedAccountAR { get { return _glLinkedAccountAR; } set { _glLinkedAccountAR = value; OnPropertyChanged(nameof(GlLinkedAccountAR)); } }
        private string _glLinkedAccountWorkshop;
        public string GlLinkedAccountWorkshop { get { return _glLinkedAccountWorkshop; } set { _glLinkedAccountWorkshop = value; OnPropertyChanged(nameof(GlLinkedAccountWorkshop)); } }
        private string _linkedAccountWorkInProgress;
        public string LinkedAccountWorkInProgress { get { return _linkedAccountWorkInProgress; } set { _linkedAccountWorkInProgress = value; OnPropertyChanged(nameof(LinkedAccountWorkInProgress)); } }
        private string _gLHelper;
        public string GLHelper { get { return _gLHelper; } set { _gLHelper = value; OnPropertyChanged(nameof(GLHelper)); } }
        private string _pL_HomeCurrencyCode;
        public string PL_HomeCurrencyCode { get { return _pL_HomeCurrencyCode; } set { _pL_HomeCurrencyCode = value; OnPropertyChanged(nameof(PL_HomeCurrencyCode)); } }
        private bool _taxNotSetup;
        public bool TaxNotSetup { get { return _taxNotSetup; } set { _taxNotSetup = value; OnPropertyChanged(nameof(TaxNotSetup)); } }
        private decimal _orderTotalNonAccountPaymentPlanDeposit;
        public decimal OrderTotalNonAccountPaymentPlanDeposit { get { return _orderTotalNonAccountPaymentPlanDeposit; } set { _orderTotalNonAccountPaymentPlanDeposit = value; OnPropertyChanged(nameof(OrderTotalNonAccountPaymentPlanDeposit)); } }
        private DateTime _dueDate;
        public DateTime DueDate { get { return _dueDate; } set { _dueDate = value; OnPropertyChanged(nameof(DueDate)); } }
        private string _selectedPaymentIndex;
        public string SelectedPaymentIndex { get { return _selectedPaymentIndex; } set { _selectedPaymentIndex = value; OnPropertyChanged(nameof(SelectedPaymentIndex)); } }
        private string _selectedDepartment;
        public string SelectedDepartment { get { return _selectedDepartment; } set { _selectedDepartment = value; OnPropertyChanged(nameof(SelectedDepartment)); } }
        private string _selectedDepartmentIndex;
        public string SelectedDepartmentIndex { get { return _selectedDepartmentIndex; } set { _selectedDepartmentIndex = value; OnPropertyChanged(nameof(SelectedDepartmentIndex)); } }
        private string _currentUserRCNumber;
        public string CurrentUserRCNumber { get { return _currentUserRCNumber; } set { _currentUserRCNumber = value; OnPropertyChanged(nameof(CurrentUserRCNumber)); } }
        private bool _isERPAR;
        public bool IsERPAR { get { return _isERPAR; } set { _isERPAR = value; OnPropertyChanged(nameof(IsERPAR)); } }
        private bool _isActivateERPIntegration;
        public bool IsActivateERPIntegration { get { return _isActivateERPIntegration; } set { _isActivateERPIntegration = value; OnPropertyChanged(nameof(IsActivateERPIntegration)); } }
        private string _serialNumberAdjusts;
        public string SerialNumberAdjusts { get { return _serialNumberAdjusts; } set { _serialNumberAdjusts = value; OnPropertyChanged(nameof(SerialNumberAdjusts)); } }
        private string _invoiceData;
        public string InvoiceData { get { return _invoiceData; } set { _invoiceData = value; OnPropertyChanged(nameof(InvoiceData)); } }
        private bool _isDTLinesChanged;
        public bool IsDTLinesChanged { get { return _isDTLinesChanged; } set { _isDTLinesChanged = value; OnPropertyChanged(nameof(IsDTLinesChanged)); } }
        private string _inventoryRequisitionDocNumber;
        public string InventoryRequisitionDocNumber { get { return _inventoryRequisitionDocNumber; } set { _inventoryRequisitionDocNumber = value; OnPropertyChanged(nameof(InventoryRequisitionDocNumber)); } }
        private ZambiaCountryTransactionHelperEntity _zambiaCountryTransactionHelperEntity;
        public ZambiaCountryTransactionHelperEntity ZambiaCountryTransactionHelperEntity { get { return _zambiaCountryTransactionHelperEntity; } set { _zambiaCountryTransactionHelperEntity = value; OnPropertyChanged(nameof(ZambiaCountryTransactionHelperEntity)); } }
        private KenyaCountryTransactionHelperEntity _kenyaCountryTransactionHelperEntity;
        public KenyaCountryTransactionHelperEntity KenyaCountryTransactionHelperEntity { get { return _kenyaCountryTransactionHelperEntity; } set { _kenyaCountryTransactionHelperEntity = value; OnPropertyChanged(nameof(KenyaCountryTransactionHelperEntity)); } }
        private bool _isUgandaCountryTransaction;
        public bool IsUgandaCountryTransaction { get { return _isUgandaCountryTransaction; } set { _isUgandaCountryTransaction = value; OnPropertyChanged(nameof(IsUgandaCountryTransaction)); } }
        private bool _isAdjustWithoutChangeInQty;
        public bool IsAdjustWithoutChangeInQty { get { return _isAdjustWithoutChangeInQty; } set { _isAdjustWithoutChangeInQty = value; OnPropertyChanged(nameof(IsAdjustWithoutChangeInQty)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _sOClear;
        public string SOClear { get { return _sOClear; } set { _sOClear = value; OnPropertyChanged(nameof(SOClear)); } }
        private List<AuthorizeTrackingEntity> _authorizeTrackingList;
        public List<AuthorizeTrackingEntity> AuthorizeTrackingList { get { return _authorizeTrackingList; } set { _authorizeTrackingList = value; OnPropertyChanged(nameof(AuthorizeTrackingList)); } }
        private string _vATNoText;
        public string VATNoText { get { return _vATNoText; } set { _vATNoText = value; OnPropertyChanged(nameof(VATNoText)); } }
        private EFDInvoiceEntity _eFDInvoiceEntity;
        public EFDInvoiceEntity EFDInvoiceEntity { get { return _eFDInvoiceEntity; } set { _eFDInvoiceEntity = value; OnPropertyChanged(nameof(EFDInvoiceEntity)); } }
        private string _lPO;
        public string LPO { get { return _lPO; } set { _lPO = value; OnPropertyChanged(nameof(LPO)); } }
        private bool _isPJToWQ;
        public bool IsPJToWQ { get { return _isPJToWQ; } set { _isPJToWQ = value; OnPropertyChanged(nameof(IsPJToWQ)); } }
        private string _selectedPaymentCurrency;
        public string SelectedPaymentCurrency { get { return _selectedPaymentCurrency; } set { _selectedPaymentCurrency = value; OnPropertyChanged(nameof(SelectedPaymentCurrency)); } }
        private decimal _selectedPaymentExchangeValue;
        public decimal SelectedPaymentExchangeValue { get { return _selectedPaymentExchangeValue; } set { _selectedPaymentExchangeValue = value; OnPropertyChanged(nameof(SelectedPaymentExchangeValue)); } }
        private bool _selectedPaymentIsForeign;
        public bool SelectedPaymentIsForeign { get { return _selectedPaymentIsForeign; } set { _selectedPaymentIsForeign = value; OnPropertyChanged(nameof(SelectedPaymentIsForeign)); } }
        private string _fEFTPaymentList;
        public string FEFTPaymentList { get { return _fEFTPaymentList; } set { _fEFTPaymentList = value; OnPropertyChanged(nameof(FEFTPaymentList)); } }
        private bool _isMaintainCenters;
        public bool IsMaintainCenters { get { return _isMaintainCenters; } set { _isMaintainCenters = value; OnPropertyChanged(nameof(IsMaintainCenters)); } }
        private int _centersRemoved;
        public int CentersRemoved { get { return _centersRemoved; } set { _centersRemoved = value; OnPropertyChanged(nameof(CentersRemoved)); } }
        private bool _isProjNotAllocAll;
        public bool IsProjNotAllocAll { get { return _isProjNotAllocAll; } set { _isProjNotAllocAll = value; OnPropertyChanged(nameof(IsProjNotAllocAll)); } }
    }

    public partial class WorkshopWIPCompDTEntity : BaseEntity
    {
        private decimal _returnQty;
        public decimal ReturnQty { get { return _returnQty; } set { _returnQty = value; OnPropertyChanged(nameof(ReturnQty)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _binId;
        public string BinId { get { return _binId; } set { _binId = value; OnPropertyChanged(nameof(BinId)); } }
        private decimal _postQty;
        public decimal PostQty { get { return _postQty; } set { _postQty = value; OnPropertyChanged(nameof(PostQty)); } }
        private decimal? _postedQty;
        public decimal? PostedQty { get { return _postedQty; } set { _postedQty = value; OnPropertyChanged(nameof(PostedQty)); } }
        private bool _isSerailType;
        public bool IsSerailType { get { return _isSerailType; } set { _isSerailType = value; OnPropertyChanged(nameof(IsSerailType)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private int _rowId;
        public int RowId { get { return _rowId; } set { _rowId = value; OnPropertyChanged(nameof(RowId)); } }
        private List<SerialNumberEntity> _userData;
        public List<SerialNumberEntity> UserData { get { return _userData; } set { _userData = value; OnPropertyChanged(nameof(UserData)); } }
        private int _currentQtyType;
        public int CurrentQtyType { get { return _currentQtyType; } set { _currentQtyType = value; OnPropertyChanged(nameof(CurrentQtyType)); } }
        private string _serialOrLot;
        public string SerialOrLot { get { return _serialOrLot; } set { _serialOrLot = value; OnPropertyChanged(nameof(SerialOrLot)); } }
        private int _itemType;
        public int ItemType { get { return _itemType; } set { _itemType = value; OnPropertyChanged(nameof(ItemType)); } }
        private string _binLocation;
        public string BinLocation { get { return _binLocation; } set { _binLocation = value; OnPropertyChanged(nameof(BinLocation)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private string _binCode;
        public string BinCode { get { return _binCode; } set { _binCode = value; OnPropertyChanged(nameof(BinCode)); } }
        private decimal _oldQty;
        public decimal OldQty { get { return _oldQty; } set { _oldQty = value; OnPropertyChanged(nameof(OldQty)); } }
        private decimal _jobQty;
        public decimal JobQty { get { return _jobQty; } set { _jobQty = value; OnPropertyChanged(nameof(JobQty)); } }
        private string _oldLocation;
        public string OldLocation { get { return _oldLocation; } set { _oldLocation = value; OnPropertyChanged(nameof(OldLocation)); } }
        private string _unit;
        public string Unit { get { return _unit; } set { _unit = value; OnPropertyChanged(nameof(Unit)); } }
        private decimal _buyoutCost;
        public decimal BuyoutCost { get { return _buyoutCost; } set { _buyoutCost = value; OnPropertyChanged(nameof(BuyoutCost)); } }
        private string _partDesc;
        public string PartDesc { get { return _partDesc; } set { _partDesc = value; OnPropertyChanged(nameof(PartDesc)); } }
        private string _typeDesc;
        public string TypeDesc { get { return _typeDesc; } set { _typeDesc = value; OnPropertyChanged(nameof(TypeDesc)); } }
        private bool _isDimensionExist;
        public bool IsDimensionExist { get { return _isDimensionExist; } set { _isDimensionExist = value; OnPropertyChanged(nameof(IsDimensionExist)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private decimal _postedAmount;
        public decimal PostedAmount { get { return _postedAmount; } set { _postedAmount = value; OnPropertyChanged(nameof(PostedAmount)); } }
        private decimal _postAmount;
        public decimal PostAmount { get { return _postAmount; } set { _postAmount = value; OnPropertyChanged(nameof(PostAmount)); } }
        private bool _isNewAddedRecord;
        public bool IsNewAddedRecord { get { return _isNewAddedRecord; } set { _isNewAddedRecord = value; OnPropertyChanged(nameof(IsNewAddedRecord)); } }
        private decimal _lastReceivedCost;
        public decimal LastReceivedCost { get { return _lastReceivedCost; } set { _lastReceivedCost = value; OnPropertyChanged(nameof(LastReceivedCost)); } }
        private decimal _standardCost;
        public decimal StandardCost { get { return _standardCost; } set { _standardCost = value; OnPropertyChanged(nameof(StandardCost)); } }
        private int _processDocDTID;
        public int ProcessDocDTID { get { return _processDocDTID; } set { _processDocDTID = value; OnPropertyChanged(nameof(ProcessDocDTID)); } }
        private string _compCode;
        public string CompCode { get { return _compCode; } set { _compCode = value; OnPropertyChanged(nameof(CompCode)); } }
        private bool _isMethod;
        public bool IsMethod { get { return _isMethod; } set { _isMethod = value; OnPropertyChanged(nameof(IsMethod)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private string _docLineNumber;
        public string DocLineNumber { get { return _docLineNumber; } set { _docLineNumber = value; OnPropertyChanged(nameof(DocLineNumber)); } }
        private bool _isDeletedRowFromIJB;
        public bool IsDeletedRowFromIJB { get { return _isDeletedRowFromIJB; } set { _isDeletedRowFromIJB = value; OnPropertyChanged(nameof(IsDeletedRowFromIJB)); } }
    }

    public partial class WorkshopWIPEntity : BaseEntity
    {
        private string _wIPDocID;
        public string WIPDocID { get { return _wIPDocID; } set { _wIPDocID = value; OnPropertyChanged(nameof(WIPDocID)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private string _jBDocID;
        public string JBDocID { get { return _jBDocID; } set { _jBDocID = value; OnPropertyChanged(nameof(JBDocID)); } }
        private string _ownerCode;
        public string OwnerCode { get { return _ownerCode; } set { _ownerCode = value; OnPropertyChanged(nameof(OwnerCode)); } }
        private long _jourID;
        public long JourID { get { return _jourID; } set { _jourID = value; OnPropertyChanged(nameof(JourID)); } }
    }

    public partial class WorkshopWIPReportEntity : BaseEntity
    {
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private string _jobNumber;
        public string JobNumber { get { return _jobNumber; } set { _jobNumber = value; OnPropertyChanged(nameof(JobNumber)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private decimal _jobQty;
        public decimal JobQty { get { return _jobQty; } set { _jobQty = value; OnPropertyChanged(nameof(JobQty)); } }
        private decimal _issuedQty;
        public decimal IssuedQty { get { return _issuedQty; } set { _issuedQty = value; OnPropertyChanged(nameof(IssuedQty)); } }
        private decimal _issuedAmount;
        public decimal IssuedAmount { get { return _issuedAmount; } set { _issuedAmount = value; OnPropertyChanged(nameof(IssuedAmount)); } }
        private string _wIPNumber;
        public string WIPNumber { get { return _wIPNumber; } set { _wIPNumber = value; OnPropertyChanged(nameof(WIPNumber)); } }
    }

    public partial class YearEndReturnDataEntity : BaseEntity
    {
        private string _proposedYearStart;
        public string ProposedYearStart { get { return _proposedYearStart; } set { _proposedYearStart = value; OnPropertyChanged(nameof(ProposedYearStart)); } }
        private string _proposedYearEnd;
        public string ProposedYearEnd { get { return _proposedYearEnd; } set { _proposedYearEnd = value; OnPropertyChanged(nameof(ProposedYearEnd)); } }
        private string _earliest;
        public string Earliest { get { return _earliest; } set { _earliest = value; OnPropertyChanged(nameof(Earliest)); } }
    }

    public partial class vw_PO_Vendor_MonthlyEntity : BaseEntity
    {
        private string _vendorEmpName;
        public string VendorEmpName { get { return _vendorEmpName; } set { _vendorEmpName = value; OnPropertyChanged(nameof(VendorEmpName)); } }
        private string _vendDesc;
        public string VendDesc { get { return _vendDesc; } set { _vendDesc = value; OnPropertyChanged(nameof(VendDesc)); } }
        private decimal _monthlyDeptLimitIncl;
        public decimal MonthlyDeptLimitIncl { get { return _monthlyDeptLimitIncl; } set { _monthlyDeptLimitIncl = value; OnPropertyChanged(nameof(MonthlyDeptLimitIncl)); } }
        private string _approverType;
        public string ApproverType { get { return _approverType; } set { _approverType = value; OnPropertyChanged(nameof(ApproverType)); } }
        private bool _isInsert;
        public bool IsInsert { get { return _isInsert; } set { _isInsert = value; OnPropertyChanged(nameof(IsInsert)); } }
    }
}
