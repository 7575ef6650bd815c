/*
 * Holds plain data for many entity classes, each deriving from BaseEntity, except SOEdconEntity,
 * which derives from SOZenvafenEntity. Every property reads a private backing field, and its
 * setter hands that field by ref, with the new value, to BaseEntity's Set. No type here has a
 * method or a computed property, so no value is derived from another: totals, flags and their text
 * forms stay exactly as last assigned. Reference-typed members start null, except
 * SalesHelperEntity.SelectedStatusType, which starts with a new StatusTypesEntity.
 * VendorMappingEntity alone adds its own parameterless event, raised after each SelectedField
 * assignment.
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
    public partial class SMSControlEntity : BaseEntity
    {
        /// <summary>
        /// SMS settings held as loose values. SMSPwd, SMSUser, Provider and Sender are strings that
        /// stay null until assigned, so a reader that builds a request from them has to handle null
        /// as well as empty text.
        /// </summary>
        private string _sMSPwd;
        public string SMSPwd { get => _sMSPwd; set => Set(ref _sMSPwd, value); }
        private string _provider;
        public string Provider { get => _provider; set => Set(ref _provider, value); }
        private string _sMSUser;
        public string SMSUser { get => _sMSUser; set => Set(ref _sMSUser, value); }
        private string _sender;
        public string Sender { get => _sender; set => Set(ref _sender, value); }
        /// <summary>
        /// These three provider flags are separate bools with separate fields. Setting one does not
        /// clear the others, so two can be true at once, or all three false, unless the writer
        /// clears the rest itself. They are not tied to the Provider string above either.
        /// </summary>
        private bool _isProviderPalNewChecked;
        public bool IsProviderPalNewChecked { get => _isProviderPalNewChecked; set => Set(ref _isProviderPalNewChecked, value); }
        private bool _isProviderNoneChecked;
        public bool IsProviderNoneChecked { get => _isProviderNoneChecked; set => Set(ref _isProviderNoneChecked, value); }
        private bool _isProviderPalOldChecked;
        public bool IsProviderPalOldChecked { get => _isProviderPalOldChecked; set => Set(ref _isProviderPalOldChecked, value); }
        /// <summary>
        /// InverseDisableSMS is stored, not computed as !DisableSMS. Writing DisableSMS = true
        /// leaves InverseDisableSMS at whatever it held, so both can read true until the writer
        /// sets both.
        /// </summary>
        private bool _inverseDisableSMS;
        public bool InverseDisableSMS { get => _inverseDisableSMS; set => Set(ref _inverseDisableSMS, value); }
        private bool _disableSMS;
        public bool DisableSMS { get => _disableSMS; set => Set(ref _disableSMS, value); }
        /// <summary>
        /// Kept as text, so a leading plus sign or zero survives; an int would turn "027" into 27.
        /// </summary>
        private string _countryTelCode;
        public string CountryTelCode { get => _countryTelCode; set => Set(ref _countryTelCode, value); }
        /// <summary>
        /// An int defaults to 0, so an unassigned ReceiveID cannot be told apart from an explicit
        /// 0.
        /// </summary>
        private int _receiveID;
        public int ReceiveID { get => _receiveID; set => Set(ref _receiveID, value); }
    }

    public partial class SMSDebtCollectionDisplayEntity : BaseEntity
    {
        /// <summary>
        /// IsRowSelected sits beside the row's data, so a selection travels with the object itself
        /// rather than in a separate list of selected rows.
        /// </summary>
        private bool _isRowSelected;
        public bool IsRowSelected { get => _isRowSelected; set => Set(ref _isRowSelected, value); }
        private string _cellPhone;
        public string CellPhone { get => _cellPhone; set => Set(ref _cellPhone, value); }
        /// <summary>
        /// Current is a decimal but Period2 to Period5 are strings, and the type has no Period1.
        /// Only Current can go straight into arithmetic; a period value such as "1250.50" must
        /// first go through decimal.Parse with a culture whose decimal separator is a point.
        /// </summary>
        private decimal _current;
        public decimal Current { get => _current; set => Set(ref _current, value); }
        private string _period2;
        public string Period2 { get => _period2; set => Set(ref _period2, value); }
        private string _period3;
        public string Period3 { get => _period3; set => Set(ref _period3, value); }
        private string _period4;
        public string Period4 { get => _period4; set => Set(ref _period4, value); }
        private string _period5;
        public string Period5 { get => _period5; set => Set(ref _period5, value); }
    }

    public partial class SMSMessagesEntity : BaseEntity
    {
        /// <summary>
        /// CellNumber is text, so spacing, a plus sign and leading zeros stay as written; nothing
        /// here normalises or checks the number.
        /// </summary>
        private string _cellNumber;
        public string CellNumber { get => _cellNumber; set => Set(ref _cellNumber, value); }
        private string _message;
        public string Message { get => _message; set => Set(ref _message, value); }
        /// <summary>
        /// IsReply, IsProcessed and IsSent are independent flags; changing one leaves the others as
        /// they were.
        /// </summary>
        private bool _isReply;
        public bool IsReply { get => _isReply; set => Set(ref _isReply, value); }
        private string _serverID;
        public string ServerID { get => _serverID; set => Set(ref _serverID, value); }
        private bool _isProcessed;
        public bool IsProcessed { get => _isProcessed; set => Set(ref _isProcessed, value); }
        /// <summary>
        /// EnteredDate is a non-nullable DateTime, so it always holds a value (DateTime.MinValue if
        /// never assigned). SentDate below is nullable and can hold null.
        /// </summary>
        private DateTime _enteredDate;
        public DateTime EnteredDate { get => _enteredDate; set => Set(ref _enteredDate, value); }
        private bool _isSent;
        public bool IsSent { get => _isSent; set => Set(ref _isSent, value); }
        private string _sentBy;
        public string SentBy { get => _sentBy; set => Set(ref _sentBy, value); }
        /// <summary>
        /// The nullable type lets a message with no send time carry null here. Nothing keeps it in
        /// step with IsSent: IsSent can be true while SentDate is still null.
        /// </summary>
        private DateTime? _sentDate;
        public DateTime? SentDate { get => _sentDate; set => Set(ref _sentDate, value); }
        /// <summary>
        /// Id is a long here, while ServerID is a separate string, so the two identifiers never
        /// compare directly without a conversion.
        /// </summary>
        private long _id;
        public long Id { get => _id; set => Set(ref _id, value); }
        /// <summary>
        /// Holds whatever text was assigned; nothing here parses it or copies any part of it into
        /// IsSent or ServerID.
        /// </summary>
        private string _serverResponse;
        public string ServerResponse { get => _serverResponse; set => Set(ref _serverResponse, value); }
    }

    public partial class SMSNumberLookupEntity : BaseEntity
    {
        /// <summary>
        /// A single cell number as text, with no formatting or checks applied.
        /// </summary>
        private string _cellNumber;
        public string CellNumber { get => _cellNumber; set => Set(ref _cellNumber, value); }
    }

    public partial class SMSOutlookEntity : BaseEntity
    {
        /// <summary>
        /// IsSelected is the per-row pick flag; the other three strings are the row's display
        /// values and start null.
        /// </summary>
        private string _cellNumber;
        public string CellNumber { get => _cellNumber; set => Set(ref _cellNumber, value); }
        private bool _isSelected;
        public bool IsSelected { get => _isSelected; set => Set(ref _isSelected, value); }
        private string _name;
        public string Name { get => _name; set => Set(ref _name, value); }
        private string _company;
        public string Company { get => _company; set => Set(ref _company, value); }
    }

    public partial class SMSRemindersEntity : BaseEntity
    {
        /// <summary>
        /// ID is a long, and NextSend is a non-nullable DateTime that reads DateTime.MinValue until
        /// assigned.
        /// </summary>
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
        private string _custDesc;
        public string CustDesc { get => _custDesc; set => Set(ref _custDesc, value); }
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        private DateTime _nextSend;
        public DateTime NextSend { get => _nextSend; set => Set(ref _nextSend, value); }
        /// <summary>
        /// Freq is a bare int with no unit in this type. Nothing here adds it to NextSend; the next
        /// date changes only when NextSend itself is assigned.
        /// </summary>
        private int _freq;
        public int Freq { get => _freq; set => Set(ref _freq, value); }
        private string _message;
        public string Message { get => _message; set => Set(ref _message, value); }
    }

    public partial class SMSSearchNumberEntity : BaseEntity
    {
        /// <summary>
        /// Type is a string here, unlike the int Type on SalesEntity and elsewhere, so comparisons
        /// against it are text comparisons.
        /// </summary>
        private string _name;
        public string Name { get => _name; set => Set(ref _name, value); }
        private string _type;
        public string Type { get => _type; set => Set(ref _type, value); }
    }

    public partial class SOEdconEntity : SOZenvafenEntity
    {
    }

    public partial class SPCommissionReport : BaseEntity
    {
        /// <summary>
        /// Filter inputs (the salesperson list, the option flags and the date range) share one type
        /// with the result columns below, so one instance can carry a query and a row at once.
        /// </summary>
        private string _salesPersonNameList;
        public string SalesPersonNameList { get => _salesPersonNameList; set => Set(ref _salesPersonNameList, value); }
        /// <summary>
        /// IsOptSummary and IsOptDetailChecked are independent bools; selecting one does not clear
        /// the other.
        /// </summary>
        private bool _isOptSummary;
        public bool IsOptSummary { get => _isOptSummary; set => Set(ref _isOptSummary, value); }
        private bool _isOptDetailChecked;
        public bool IsOptDetailChecked { get => _isOptDetailChecked; set => Set(ref _isOptDetailChecked, value); }
        private bool _isSPLineLevel;
        public bool IsSPLineLevel { get => _isSPLineLevel; set => Set(ref _isSPLineLevel, value); }
        /// <summary>
        /// SQStart and SQEnd are non-nullable and start at DateTime.MinValue. Nothing checks that
        /// SQStart is on or before SQEnd.
        /// </summary>
        private DateTime _sQStart;
        public DateTime SQStart { get => _sQStart; set => Set(ref _sQStart, value); }
        private DateTime _sQEnd;
        public DateTime SQEnd { get => _sQEnd; set => Set(ref _sQEnd, value); }
        private string _salesPersonName;
        public string SalesPersonName { get => _salesPersonName; set => Set(ref _salesPersonName, value); }
        /// <summary>
        /// Revenue, Margin and Commission are decimals, while GrossGP and Commissionable sit
        /// between them as strings. Those two cannot be summed without parsing, and their text is
        /// kept exactly as assigned.
        /// </summary>
        private decimal _revenue;
        public decimal Revenue { get => _revenue; set => Set(ref _revenue, value); }
        private string _grossGP;
        public string GrossGP { get => _grossGP; set => Set(ref _grossGP, value); }
        private decimal _margin;
        public decimal Margin { get => _margin; set => Set(ref _margin, value); }
        private string _commissionable;
        public string Commissionable { get => _commissionable; set => Set(ref _commissionable, value); }
        private decimal _commission;
        public decimal Commission { get => _commission; set => Set(ref _commission, value); }
        /// <summary>
        /// JournalDate is nullable but PaidDate is not, so only JournalDate can hold "no date". An
        /// unpaid row still reads DateTime.MinValue for PaidDate.
        /// </summary>
        private DateTime? _journalDate;
        public DateTime? JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private DateTime _paidDate;
        public DateTime PaidDate { get => _paidDate; set => Set(ref _paidDate, value); }
        private string _invDocID;
        public string InvDocID { get => _invDocID; set => Set(ref _invDocID, value); }
        private string _customer;
        public string Customer { get => _customer; set => Set(ref _customer, value); }
    }

    public partial class SalesCycleRunEntity : BaseEntity
    {
        /// <summary>
        /// DelMethod (int) and DelMethodOutput (string) are stored separately; changing the number
        /// does not update the text.
        /// </summary>
        private string _delMethodOutput;
        public string DelMethodOutput { get => _delMethodOutput; set => Set(ref _delMethodOutput, value); }
        /// <summary>
        /// The amount is held as a string, so it keeps whatever formatting it was given and cannot
        /// take part in sums without parsing.
        /// </summary>
        private string _invoiceAmount;
        public string InvoiceAmount { get => _invoiceAmount; set => Set(ref _invoiceAmount, value); }
        private string _status;
        public string Status { get => _status; set => Set(ref _status, value); }
        /// <summary>
        /// An unassigned ImageIndex reads 0, the same as an explicit 0, so the default and the
        /// first index look alike.
        /// </summary>
        private int _imageIndex;
        public int ImageIndex { get => _imageIndex; set => Set(ref _imageIndex, value); }
        private int _delMethod;
        public int DelMethod { get => _delMethod; set => Set(ref _delMethod, value); }
        private string _cycName;
        public string CycName { get => _cycName; set => Set(ref _cycName, value); }
    }

    public partial class SalesCyclesEntity : BaseEntity
    {
        /// <summary>
        /// CycName and Reference are strings that start null.
        /// </summary>
        private string _cycName;
        public string CycName { get => _cycName; set => Set(ref _cycName, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        /// <summary>
        /// Nullable, so null can stand for no processing date where a plain DateTime would hold
        /// DateTime.MinValue.
        /// </summary>
        private DateTime? _lastProcDate;
        public DateTime? LastProcDate { get => _lastProcDate; set => Set(ref _lastProcDate, value); }
    }

    public partial class SalesDocInfoEntity : BaseEntity
    {
        /// <summary>
        /// Overdue, Total, AmountDue and CurrentDue are separate decimals. None is worked out from
        /// another here: AmountDue keeps its last assigned value even after Total changes.
        /// </summary>
        private decimal _overdue;
        public decimal Overdue { get => _overdue; set => Set(ref _overdue, value); }
        private string _document;
        public string Document { get => _document; set => Set(ref _document, value); }
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        private decimal _amountDue;
        public decimal AmountDue { get => _amountDue; set => Set(ref _amountDue, value); }
        private decimal _currentDue;
        public decimal CurrentDue { get => _currentDue; set => Set(ref _currentDue, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        /// <summary>
        /// The three dates are nullable and start null; no order between DocumentDate, RequiredDate
        /// and DueDate is enforced.
        /// </summary>
        private DateTime? _documentDate;
        public DateTime? DocumentDate { get => _documentDate; set => Set(ref _documentDate, value); }
        private DateTime? _requiredDate;
        public DateTime? RequiredDate { get => _requiredDate; set => Set(ref _requiredDate, value); }
        private DateTime? _dueDate;
        public DateTime? DueDate { get => _dueDate; set => Set(ref _dueDate, value); }
        /// <summary>
        /// IsSummary is a plain flag; nothing in this type changes its other values when it is set.
        /// </summary>
        private bool _isSummary;
        public bool IsSummary { get => _isSummary; set => Set(ref _isSummary, value); }
        private string _term;
        public string Term { get => _term; set => Set(ref _term, value); }
    }

    public partial class SalesDocPartialEntity : BaseEntity
    {
        /// <summary>
        /// One pickable document summary; IsSelected is the per-row pick flag and starts false.
        /// </summary>
        private string _documentNumber;
        public string DocumentNumber { get => _documentNumber; set => Set(ref _documentNumber, value); }
        private bool _isSelected;
        public bool IsSelected { get => _isSelected; set => Set(ref _isSelected, value); }
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        /// <summary>
        /// Nullable, so a row can show no journal date.
        /// </summary>
        private DateTime? _journalDate;
        public DateTime? JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        private string _customerDesc;
        public string CustomerDesc { get => _customerDesc; set => Set(ref _customerDesc, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private string _department;
        public string Department { get => _department; set => Set(ref _department, value); }
        private string _term;
        public string Term { get => _term; set => Set(ref _term, value); }
        /// <summary>
        /// DeliveryCost and DiscPerc are decimals and default to 0. DelMethodCode is text, unlike
        /// the int DelMethod on SalesCycleRunEntity.
        /// </summary>
        private decimal _deliveryCost;
        public decimal DeliveryCost { get => _deliveryCost; set => Set(ref _deliveryCost, value); }
        private string _salesName;
        public string SalesName { get => _salesName; set => Set(ref _salesName, value); }
        private decimal _discPerc;
        public decimal DiscPerc { get => _discPerc; set => Set(ref _discPerc, value); }
        private string _delMethodCode;
        public string DelMethodCode { get => _delMethodCode; set => Set(ref _delMethodCode, value); }
    }

    public partial class SalesEntity : BaseEntity
    {
        /// <summary>
        /// One document line with many settable values. No property derives from another, so
        /// Amount, Tax, TaxAmount, Discount and the rest stay as last written until they are
        /// assigned again; decimals keep cents exactly (0.1m + 0.2m is 0.3m).
        /// </summary>
        private string _number;
        public string Number { get => _number; set => Set(ref _number, value); }
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        /// <summary>
        /// Type is an int code; TypeDesc further down is a separate string, and changing one does
        /// not update the other.
        /// </summary>
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        /// <summary>
        /// StockQty here and StockQuantity further down are two distinct decimal properties with
        /// their own fields, so writing one leaves the other untouched.
        /// </summary>
        private decimal _stockQty;
        public decimal StockQty { get => _stockQty; set => Set(ref _stockQty, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private decimal _price;
        public decimal Price { get => _price; set => Set(ref _price, value); }
        /// <summary>
        /// DiscountPercentage, Discount and DiscountAmount are three separate decimals; none is
        /// computed from the others or from Price.
        /// </summary>
        private decimal _discountPercentage;
        public decimal DiscountPercentage { get => _discountPercentage; set => Set(ref _discountPercentage, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        /// <summary>
        /// TaxObject is typed object, so any value fits and a reader must cast. TaxObjectByte
        /// further down is a separate string.
        /// </summary>
        private object _taxObject;
        public object TaxObject { get => _taxObject; set => Set(ref _taxObject, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        private decimal _tax;
        public decimal Tax { get => _tax; set => Set(ref _tax, value); }
        private decimal _cost;
        public decimal Cost { get => _cost; set => Set(ref _cost, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        /// <summary>
        /// The Orig* values (OrigDiscountPercent, OrigPrice, OrigCostPrice) are ordinary fields
        /// beside the current ones; writing the current value never copies into or restores from
        /// them.
        /// </summary>
        private decimal _origDiscountPercent;
        public decimal OrigDiscountPercent { get => _origDiscountPercent; set => Set(ref _origDiscountPercent, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        private bool _isInventorySerial;
        public bool IsInventorySerial { get => _isInventorySerial; set => Set(ref _isInventorySerial, value); }
        private int _lineNumber;
        public int LineNumber { get => _lineNumber; set => Set(ref _lineNumber, value); }
        private decimal _discount;
        public decimal Discount { get => _discount; set => Set(ref _discount, value); }
        /// <summary>
        /// Null until a list is assigned. Adding or removing items changes the list in place and
        /// does not pass through the setter; only assigning a new list does.
        /// </summary>
        private List<SerialNumberEntity> _userData;
        public List<SerialNumberEntity> UserData { get => _userData; set => Set(ref _userData, value); }
        /// <summary>
        /// Typed dynamic, so member use on it compiles without checks and is bound at run time; an
        /// access the stored value does not support throws RuntimeBinderException there.
        /// </summary>
        private dynamic _binId;
        public dynamic BinId { get => _binId; set => Set(ref _binId, value); }
        private decimal _marginPercentage;
        public decimal MarginPercentage { get => _marginPercentage; set => Set(ref _marginPercentage, value); }
        private string _serialOrLot;
        public string SerialOrLot { get => _serialOrLot; set => Set(ref _serialOrLot, value); }
        private decimal _jobQty;
        public decimal JobQty { get => _jobQty; set => Set(ref _jobQty, value); }
        private decimal _invoicedQty;
        public decimal InvoicedQty { get => _invoicedQty; set => Set(ref _invoicedQty, value); }
        private bool _isDiscountTAX;
        public bool IsDiscountTAX { get => _isDiscountTAX; set => Set(ref _isDiscountTAX, value); }
        private decimal _sellFromStock;
        public decimal SellFromStock { get => _sellFromStock; set => Set(ref _sellFromStock, value); }
        private string _salesPerson;
        public string SalesPerson { get => _salesPerson; set => Set(ref _salesPerson, value); }
        private decimal _origPrice;
        public decimal OrigPrice { get => _origPrice; set => Set(ref _origPrice, value); }
        private decimal _usedQty;
        public decimal UsedQty { get => _usedQty; set => Set(ref _usedQty, value); }
        private string _stockUnit;
        public string StockUnit { get => _stockUnit; set => Set(ref _stockUnit, value); }
        private int _rowId;
        public int RowId { get => _rowId; set => Set(ref _rowId, value); }
        private bool _isSerialDimension;
        public bool IsSerialDimension { get => _isSerialDimension; set => Set(ref _isSerialDimension, value); }
        /// <summary>
        /// A non-nullable Guid, so unassigned reads Guid.Empty, all zeros. ContainerItemGUID
        /// further down is nullable and reads null instead.
        /// </summary>
        private Guid _transactionFieldGUID;
        public Guid TransactionFieldGUID { get => _transactionFieldGUID; set => Set(ref _transactionFieldGUID, value); }
        private string _binLocation;
        public string BinLocation { get => _binLocation; set => Set(ref _binLocation, value); }
        private decimal _itemWeight;
        public decimal ItemWeight { get => _itemWeight; set => Set(ref _itemWeight, value); }
        private decimal _volumetricWeight;
        public decimal VolumetricWeight { get => _volumetricWeight; set => Set(ref _volumetricWeight, value); }
        private string _binCode;
        public string BinCode { get => _binCode; set => Set(ref _binCode, value); }
        /// <summary>
        /// PreviousSalesperson is kept apart from SalesPerson; assigning SalesPerson does not move
        /// the old value here.
        /// </summary>
        private string _previousSalesperson;
        public string PreviousSalesperson { get => _previousSalesperson; set => Set(ref _previousSalesperson, value); }
        private bool _isCostDel;
        public bool IsCostDel { get => _isCostDel; set => Set(ref _isCostDel, value); }
        private string _unitOfMeasureWeight;
        public string UnitOfMeasureWeight { get => _unitOfMeasureWeight; set => Set(ref _unitOfMeasureWeight, value); }
        private bool _isMarginOverride;
        public bool IsMarginOverride { get => _isMarginOverride; set => Set(ref _isMarginOverride, value); }
        /// <summary>
        /// Extended is a string, so it cannot stand in for a numeric line total without parsing.
        /// </summary>
        private string _extended;
        public string Extended { get => _extended; set => Set(ref _extended, value); }
        private decimal _openQty;
        public decimal OpenQty { get => _openQty; set => Set(ref _openQty, value); }
        private Guid? _containerItemGUID;
        public Guid? ContainerItemGUID { get => _containerItemGUID; set => Set(ref _containerItemGUID, value); }
        private string _dimensionProfile;
        public string DimensionProfile { get => _dimensionProfile; set => Set(ref _dimensionProfile, value); }
        /// <summary>
        /// SOQtyRemain, SOQty, OrigSOQtyStock and OldQty are independent decimals; no remaining
        /// quantity is computed from the others.
        /// </summary>
        private decimal _sOQtyRemain;
        public decimal SOQtyRemain { get => _sOQtyRemain; set => Set(ref _sOQtyRemain, value); }
        private decimal _sOQty;
        public decimal SOQty { get => _sOQty; set => Set(ref _sOQty, value); }
        private decimal _origSOQtyStock;
        public decimal OrigSOQtyStock { get => _origSOQtyStock; set => Set(ref _origSOQtyStock, value); }
        private decimal _oldQty;
        public decimal OldQty { get => _oldQty; set => Set(ref _oldQty, value); }
        /// <summary>
        /// Line1 to Line12 are twelve free-text slots with no meaning fixed in this type; each
        /// starts null.
        /// </summary>
        private string _line1;
        public string Line1 { get => _line1; set => Set(ref _line1, value); }
        private string _line2;
        public string Line2 { get => _line2; set => Set(ref _line2, value); }
        private string _line3;
        public string Line3 { get => _line3; set => Set(ref _line3, value); }
        private string _line4;
        public string Line4 { get => _line4; set => Set(ref _line4, value); }
        private string _line5;
        public string Line5 { get => _line5; set => Set(ref _line5, value); }
        private string _line6;
        public string Line6 { get => _line6; set => Set(ref _line6, value); }
        private string _line7;
        public string Line7 { get => _line7; set => Set(ref _line7, value); }
        private string _line8;
        public string Line8 { get => _line8; set => Set(ref _line8, value); }
        private string _line9;
        public string Line9 { get => _line9; set => Set(ref _line9, value); }
        private string _line10;
        public string Line10 { get => _line10; set => Set(ref _line10, value); }
        private string _line11;
        public string Line11 { get => _line11; set => Set(ref _line11, value); }
        private string _line12;
        public string Line12 { get => _line12; set => Set(ref _line12, value); }
        /// <summary>
        /// ImageCount is a decimal even though it counts, so it can hold fractions such as 1.5 that
        /// an int would reject.
        /// </summary>
        private decimal _imageCount;
        public decimal ImageCount { get => _imageCount; set => Set(ref _imageCount, value); }
        private decimal _sellQty;
        public decimal SellQty { get => _sellQty; set => Set(ref _sellQty, value); }
        /// <summary>
        /// Inv1 to Inv6 are six more free-text slots, separate from Line1 to Line12.
        /// </summary>
        private string _inv1;
        public string Inv1 { get => _inv1; set => Set(ref _inv1, value); }
        private string _inv2;
        public string Inv2 { get => _inv2; set => Set(ref _inv2, value); }
        private string _inv3;
        public string Inv3 { get => _inv3; set => Set(ref _inv3, value); }
        private string _inv4;
        public string Inv4 { get => _inv4; set => Set(ref _inv4, value); }
        private string _inv5;
        public string Inv5 { get => _inv5; set => Set(ref _inv5, value); }
        private string _inv6;
        public string Inv6 { get => _inv6; set => Set(ref _inv6, value); }
        private bool _isContainerItem;
        public bool IsContainerItem { get => _isContainerItem; set => Set(ref _isContainerItem, value); }
        private bool _isUpsellItem;
        public bool IsUpsellItem { get => _isUpsellItem; set => Set(ref _isUpsellItem, value); }
        private bool _isCostPriceDefault;
        public bool IsCostPriceDefault { get => _isCostPriceDefault; set => Set(ref _isCostPriceDefault, value); }
        private string _projectName;
        public string ProjectName { get => _projectName; set => Set(ref _projectName, value); }
        private decimal _remainOnSO;
        public decimal RemainOnSO { get => _remainOnSO; set => Set(ref _remainOnSO, value); }
        private bool _isUpsellItemLaunched;
        public bool IsUpsellItemLaunched { get => _isUpsellItemLaunched; set => Set(ref _isUpsellItemLaunched, value); }
        /// <summary>
        /// CostPriceValue, CostPriceTotal, CostPrice and OrigCostPrice are four separate decimals;
        /// a total here is not multiplied out from a unit cost and a quantity.
        /// </summary>
        private decimal _costPriceValue;
        public decimal CostPriceValue { get => _costPriceValue; set => Set(ref _costPriceValue, value); }
        /// <summary>
        /// Non-nullable, so Guid.Empty is the only "unset" marker.
        /// </summary>
        private Guid _dimensionGUID;
        public Guid DimensionGUID { get => _dimensionGUID; set => Set(ref _dimensionGUID, value); }
        private int _billingMethod;
        public int BillingMethod { get => _billingMethod; set => Set(ref _billingMethod, value); }
        private bool _isAllowChngPrice;
        public bool IsAllowChngPrice { get => _isAllowChngPrice; set => Set(ref _isAllowChngPrice, value); }
        private bool _isCostPriceOverride;
        public bool IsCostPriceOverride { get => _isCostPriceOverride; set => Set(ref _isCostPriceOverride, value); }
        /// <summary>
        /// Holds a location beside Location; nothing copies the old value in when Location changes.
        /// </summary>
        private string _oldLocation;
        public string OldLocation { get => _oldLocation; set => Set(ref _oldLocation, value); }
        private string _typeDesc;
        public string TypeDesc { get => _typeDesc; set => Set(ref _typeDesc, value); }
        private bool _isUseMTV;
        public bool IsUseMTV { get => _isUseMTV; set => Set(ref _isUseMTV, value); }
        private decimal _minTaxAmount;
        public decimal MinTaxAmount { get => _minTaxAmount; set => Set(ref _minTaxAmount, value); }
        private decimal _qtyFromReqvisition;
        public decimal QtyFromReqvisition { get => _qtyFromReqvisition; set => Set(ref _qtyFromReqvisition, value); }
        /// <summary>
        /// CashPrice is a nullable decimal, so it can be null as well as 0, while IsCashPrice
        /// further down is a separate flag. The two are not kept in step.
        /// </summary>
        private decimal? _cashPrice;
        public decimal? CashPrice { get => _cashPrice; set => Set(ref _cashPrice, value); }
        private string _sODocNum;
        public string SODocNum { get => _sODocNum; set => Set(ref _sODocNum, value); }
        /// <summary>
        /// IsSOToSI, IsSQToSI and IsDAToSI each pair with a document-number string (SODocNum,
        /// SQDocNum, DADocNum); a flag can be true while its number is null.
        /// </summary>
        private bool _isSOToSI;
        public bool IsSOToSI { get => _isSOToSI; set => Set(ref _isSOToSI, value); }
        private bool _isApplyDiscountRow;
        public bool IsApplyDiscountRow { get => _isApplyDiscountRow; set => Set(ref _isApplyDiscountRow, value); }
        private bool _allowEditing;
        public bool AllowEditing { get => _allowEditing; set => Set(ref _allowEditing, value); }
        private bool _isSQToSI;
        public bool IsSQToSI { get => _isSQToSI; set => Set(ref _isSQToSI, value); }
        private string _sQDocNum;
        public string SQDocNum { get => _sQDocNum; set => Set(ref _sQDocNum, value); }
        private bool _isVisible;
        public bool IsVisible { get => _isVisible; set => Set(ref _isVisible, value); }
        private decimal _origQtyRemain;
        public decimal OrigQtyRemain { get => _origQtyRemain; set => Set(ref _origQtyRemain, value); }
        private decimal _costPriceTotal;
        public decimal CostPriceTotal { get => _costPriceTotal; set => Set(ref _costPriceTotal, value); }
        private bool _isCancelItemOrder;
        public bool IsCancelItemOrder { get => _isCancelItemOrder; set => Set(ref _isCancelItemOrder, value); }
        /// <summary>
        /// TaxAmount, TaxAmount2 and TaxAmount3, the three ManualTaxValue fields and Tax are all
        /// separate decimals; no total of them is kept here.
        /// </summary>
        private decimal _taxAmount;
        public decimal TaxAmount { get => _taxAmount; set => Set(ref _taxAmount, value); }
        private decimal _taxableAmount;
        public decimal TaxableAmount { get => _taxableAmount; set => Set(ref _taxableAmount, value); }
        private bool _isVisibleUsedQtyTooltip;
        public bool IsVisibleUsedQtyTooltip { get => _isVisibleUsedQtyTooltip; set => Set(ref _isVisibleUsedQtyTooltip, value); }
        private string _usedQtyColumnTooltip;
        public string UsedQtyColumnTooltip { get => _usedQtyColumnTooltip; set => Set(ref _usedQtyColumnTooltip, value); }
        private bool _isVoucherEnabled;
        public bool IsVoucherEnabled { get => _isVoucherEnabled; set => Set(ref _isVoucherEnabled, value); }
        private string _voucherCode;
        public string VoucherCode { get => _voucherCode; set => Set(ref _voucherCode, value); }
        private string _origPriceCode;
        public string OrigPriceCode { get => _origPriceCode; set => Set(ref _origPriceCode, value); }
        private decimal _taxAmount2;
        public decimal TaxAmount2 { get => _taxAmount2; set => Set(ref _taxAmount2, value); }
        private bool _isNewInAdjust;
        public bool IsNewInAdjust { get => _isNewInAdjust; set => Set(ref _isNewInAdjust, value); }
        /// <summary>
        /// A second list of the same element type as UserData but with its own field, so the two
        /// lists never share contents unless both are assigned the same list.
        /// </summary>
        private List<SerialNumberEntity> _userDataFromRequisition;
        public List<SerialNumberEntity> UserDataFromRequisition { get => _userDataFromRequisition; set => Set(ref _userDataFromRequisition, value); }
        /// <summary>
        /// DocLineNumber, LineNumber and RowId are three ints with separate fields; none is derived
        /// from another.
        /// </summary>
        private int _docLineNumber;
        public int DocLineNumber { get => _docLineNumber; set => Set(ref _docLineNumber, value); }
        private bool _isNewInConvert;
        public bool IsNewInConvert { get => _isNewInConvert; set => Set(ref _isNewInConvert, value); }
        private decimal _lineAmount;
        public decimal LineAmount { get => _lineAmount; set => Set(ref _lineAmount, value); }
        private decimal _manualTaxValue1;
        public decimal ManualTaxValue1 { get => _manualTaxValue1; set => Set(ref _manualTaxValue1, value); }
        private decimal _manualTaxValue2;
        public decimal ManualTaxValue2 { get => _manualTaxValue2; set => Set(ref _manualTaxValue2, value); }
        private decimal _manualTaxValue3;
        public decimal ManualTaxValue3 { get => _manualTaxValue3; set => Set(ref _manualTaxValue3, value); }
        /// <summary>
        /// Defaults to Guid.Empty; nothing ties it to IsUpsellItem or IsUpsellItemLaunched.
        /// </summary>
        private Guid _upsellItemGuid;
        public Guid UpsellItemGuid { get => _upsellItemGuid; set => Set(ref _upsellItemGuid, value); }
        private int _invItemID;
        public int InvItemID { get => _invItemID; set => Set(ref _invItemID, value); }
        private decimal _quotedQty;
        public decimal QuotedQty { get => _quotedQty; set => Set(ref _quotedQty, value); }
        private decimal _amountForUsedQty;
        public decimal AmountForUsedQty { get => _amountForUsedQty; set => Set(ref _amountForUsedQty, value); }
        private int _processDocDTID;
        public int ProcessDocDTID { get => _processDocDTID; set => Set(ref _processDocDTID, value); }
        private bool _isCashPrice;
        public bool IsCashPrice { get => _isCashPrice; set => Set(ref _isCashPrice, value); }
        private bool _isAutoBuild;
        public bool IsAutoBuild { get => _isAutoBuild; set => Set(ref _isAutoBuild, value); }
        private decimal _frgtValue;
        public decimal FrgtValue { get => _frgtValue; set => Set(ref _frgtValue, value); }
        private decimal _workAmount;
        public decimal WorkAmount { get => _workAmount; set => Set(ref _workAmount, value); }
        private decimal _taxAmount3;
        public decimal TaxAmount3 { get => _taxAmount3; set => Set(ref _taxAmount3, value); }
        private bool _isApplyEmbeddedTypeQuantity;
        public bool IsApplyEmbeddedTypeQuantity { get => _isApplyEmbeddedTypeQuantity; set => Set(ref _isApplyEmbeddedTypeQuantity, value); }
        private bool _isDAToSI;
        public bool IsDAToSI { get => _isDAToSI; set => Set(ref _isDAToSI, value); }
        private string _dADocNum;
        public string DADocNum { get => _dADocNum; set => Set(ref _dADocNum, value); }
        private string _inventoryTaxCode;
        public string InventoryTaxCode { get => _inventoryTaxCode; set => Set(ref _inventoryTaxCode, value); }
        private decimal _sOMarginPercentage;
        public decimal SOMarginPercentage { get => _sOMarginPercentage; set => Set(ref _sOMarginPercentage, value); }
        private bool _serialValid;
        public bool SerialValid { get => _serialValid; set => Set(ref _serialValid, value); }
        private decimal _standardCost;
        public decimal StandardCost { get => _standardCost; set => Set(ref _standardCost, value); }
        private bool _isGPCell;
        public bool IsGPCell { get => _isGPCell; set => Set(ref _isGPCell, value); }
        private decimal _netPercentage;
        public decimal NetPercentage { get => _netPercentage; set => Set(ref _netPercentage, value); }
        private decimal _discountAmount;
        public decimal DiscountAmount { get => _discountAmount; set => Set(ref _discountAmount, value); }
        private string _hSCode;
        public string HSCode { get => _hSCode; set => Set(ref _hSCode, value); }
        private string _hSDesc;
        public string HSDesc { get => _hSDesc; set => Set(ref _hSDesc, value); }
        /// <summary>
        /// SalesDecimalQty is a string, unlike the decimal quantities around it, so it holds text
        /// as given.
        /// </summary>
        private string _salesDecimalQty;
        public string SalesDecimalQty { get => _salesDecimalQty; set => Set(ref _salesDecimalQty, value); }
        private int _invItemUnitID;
        public int InvItemUnitID { get => _invItemUnitID; set => Set(ref _invItemUnitID, value); }
        private int _locID;
        public int LocID { get => _locID; set => Set(ref _locID, value); }
        private string _taxObjectByte;
        public string TaxObjectByte { get => _taxObjectByte; set => Set(ref _taxObjectByte, value); }
        /// <summary>
        /// A GUID held as a string, unlike the Guid-typed fields here, so comparing it with them
        /// needs Guid.Parse or ToString; its letter case also affects plain string equality.
        /// </summary>
        private string _inventoryGUID;
        public string InventoryGUID { get => _inventoryGUID; set => Set(ref _inventoryGUID, value); }
        private bool _isDimensionsRequired;
        public bool IsDimensionsRequired { get => _isDimensionsRequired; set => Set(ref _isDimensionsRequired, value); }
        private string _locationName;
        public string LocationName { get => _locationName; set => Set(ref _locationName, value); }
        /// <summary>
        /// OrgStockQuantity below keeps its own value; writing StockQuantity does not copy into it.
        /// </summary>
        private decimal _stockQuantity;
        public decimal StockQuantity { get => _stockQuantity; set => Set(ref _stockQuantity, value); }
        private decimal _orgStockQuantity;
        public decimal OrgStockQuantity { get => _orgStockQuantity; set => Set(ref _orgStockQuantity, value); }
        private decimal _costPrice;
        public decimal CostPrice { get => _costPrice; set => Set(ref _costPrice, value); }
        private decimal _origCostPrice;
        public decimal OrigCostPrice { get => _origCostPrice; set => Set(ref _origCostPrice, value); }
        private string _inventoryType;
        public string InventoryType { get => _inventoryType; set => Set(ref _inventoryType, value); }
        private bool _isBuyoutItem;
        public bool IsBuyoutItem { get => _isBuyoutItem; set => Set(ref _isBuyoutItem, value); }
        /// <summary>
        /// VatType is an int code and VatType 0 is also the default, so unassigned and an explicit
        /// 0 read the same.
        /// </summary>
        private int _vatType;
        public int VatType { get => _vatType; set => Set(ref _vatType, value); }
        private bool _taxCodeIsValid;
        public bool TaxCodeIsValid { get => _taxCodeIsValid; set => Set(ref _taxCodeIsValid, value); }
        private decimal _marginAmount;
        public decimal MarginAmount { get => _marginAmount; set => Set(ref _marginAmount, value); }
        private bool _isCashAmountApplied;
        public bool IsCashAmountApplied { get => _isCashAmountApplied; set => Set(ref _isCashAmountApplied, value); }
        /// <summary>
        /// AmountIncTax is stored, not computed from Amount and TaxAmount; with Amount 100 and
        /// TaxAmount 15 it reads 115 only if 115 was assigned.
        /// </summary>
        private decimal _amountIncTax;
        public decimal AmountIncTax { get => _amountIncTax; set => Set(ref _amountIncTax, value); }
        private string _allocateInv;
        public string AllocateInv { get => _allocateInv; set => Set(ref _allocateInv, value); }
        private bool _isBuyout;
        public bool IsBuyout { get => _isBuyout; set => Set(ref _isBuyout, value); }
        private bool _isRowReadOnly;
        public bool IsRowReadOnly { get => _isRowReadOnly; set => Set(ref _isRowReadOnly, value); }
        private string _evolveKeyForPricingGP;
        public string EvolveKeyForPricingGP { get => _evolveKeyForPricingGP; set => Set(ref _evolveKeyForPricingGP, value); }
        private decimal _headerDiscLabelAmount;
        public decimal HeaderDiscLabelAmount { get => _headerDiscLabelAmount; set => Set(ref _headerDiscLabelAmount, value); }
        private string _priceCode;
        public string PriceCode { get => _priceCode; set => Set(ref _priceCode, value); }
        private bool _isForeignCurrency;
        public bool IsForeignCurrency { get => _isForeignCurrency; set => Set(ref _isForeignCurrency, value); }
        private string _multiCurrencyProfileCode;
        public string MultiCurrencyProfileCode { get => _multiCurrencyProfileCode; set => Set(ref _multiCurrencyProfileCode, value); }
        private string _priceFractionRounding;
        public string PriceFractionRounding { get => _priceFractionRounding; set => Set(ref _priceFractionRounding, value); }
        private decimal _tradeDiscAmount;
        public decimal TradeDiscAmount { get => _tradeDiscAmount; set => Set(ref _tradeDiscAmount, value); }
        private bool _sVCBased;
        public bool SVCBased { get => _sVCBased; set => Set(ref _sVCBased, value); }
        private bool _invoiceFirm;
        public bool InvoiceFirm { get => _invoiceFirm; set => Set(ref _invoiceFirm, value); }
        private bool _isMajorDimension;
        public bool IsMajorDimension { get => _isMajorDimension; set => Set(ref _isMajorDimension, value); }
        /// <summary>
        /// An int, so an employee number with leading zeros loses them (007 becomes 7).
        /// </summary>
        private int _mEmployeeNumber;
        public int MEmployeeNumber { get => _mEmployeeNumber; set => Set(ref _mEmployeeNumber, value); }
        private bool _invLinked;
        public bool InvLinked { get => _invLinked; set => Set(ref _invLinked, value); }
        private decimal _buyoutDelInvQty;
        public decimal BuyoutDelInvQty { get => _buyoutDelInvQty; set => Set(ref _buyoutDelInvQty, value); }
        private bool _isInventoryLot;
        public bool IsInventoryLot { get => _isInventoryLot; set => Set(ref _isInventoryLot, value); }
        private bool _isMethod;
        public bool IsMethod { get => _isMethod; set => Set(ref _isMethod, value); }
        private string _rEName;
        public string REName { get => _rEName; set => Set(ref _rEName, value); }
        /// <summary>
        /// A deleted row is only flagged; the object stays in whatever collection holds it until
        /// something removes it.
        /// </summary>
        private bool _isDeletedRow;
        public bool IsDeletedRow { get => _isDeletedRow; set => Set(ref _isDeletedRow, value); }
    }

    public partial class SalesHelperEntity : BaseEntity
    {
        /// <summary>
        /// Carries a whole sales document and the state around it in one object: header values, the
        /// line collection, next-number counters, payment splits, per-country helpers and ledger
        /// links. No member here recalculates totals or copies values between members.
        /// </summary>
        private string _documentNumber;
        public string DocumentNumber { get => _documentNumber; set => Set(ref _documentNumber, value); }
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        /// <summary>
        /// An ObservableCollection raises its own CollectionChanged on Add and Remove; that is
        /// separate from this setter, which runs only when a different collection is assigned.
        /// </summary>
        private ObservableCollection<SalesEntity> _salesEntities;
        public ObservableCollection<SalesEntity> SalesEntities { get => _salesEntities; set => Set(ref _salesEntities, value); }
        /// <summary>
        /// A byte holds 0 to 255, so an int code must be cast, and an unchecked cast wraps:
        /// (byte)256 becomes 0.
        /// </summary>
        private byte _transactionType;
        public byte TransactionType { get => _transactionType; set => Set(ref _transactionType, value); }
        private decimal _vAT;
        public decimal VAT { get => _vAT; set => Set(ref _vAT, value); }
        /// <summary>
        /// The Next*Number counters are longs while the matching document numbers (InvNumber,
        /// QuoteNumber, SONumber and others) are strings. Nothing turns one into the other: 1042
        /// becomes "1042" only when a writer converts it, with no prefix or padding unless added.
        /// </summary>
        private long _nextInvoiceNumber;
        public long NextInvoiceNumber { get => _nextInvoiceNumber; set => Set(ref _nextInvoiceNumber, value); }
        private long _nextQuoteNumber;
        public long NextQuoteNumber { get => _nextQuoteNumber; set => Set(ref _nextQuoteNumber, value); }
        private string _documentType;
        public string DocumentType { get => _documentType; set => Set(ref _documentType, value); }
        private long _nextSONumber;
        public long NextSONumber { get => _nextSONumber; set => Set(ref _nextSONumber, value); }
        private long _nextCNNumber;
        public long NextCNNumber { get => _nextCNNumber; set => Set(ref _nextCNNumber, value); }
        /// <summary>
        /// Holds an Exception as plain data. Assigning it throws nothing, so a failure stored here
        /// is only seen by code that reads this property.
        /// </summary>
        private Exception _exceptionData;
        public Exception ExceptionData { get => _exceptionData; set => Set(ref _exceptionData, value); }
        private decimal _discountAmount;
        public decimal DiscountAmount { get => _discountAmount; set => Set(ref _discountAmount, value); }
        private decimal _subTotal;
        public decimal SubTotal { get => _subTotal; set => Set(ref _subTotal, value); }
        private string _notes;
        public string Notes { get => _notes; set => Set(ref _notes, value); }
        /// <summary>
        /// TempGuid is a string, not a Guid, so it accepts any text, including text that is not a
        /// valid GUID.
        /// </summary>
        private string _tempGuid;
        public string TempGuid { get => _tempGuid; set => Set(ref _tempGuid, value); }
        private decimal _discountPercentage;
        public decimal DiscountPercentage { get => _discountPercentage; set => Set(ref _discountPercentage, value); }
        private long _nextCRNumber;
        public long NextCRNumber { get => _nextCRNumber; set => Set(ref _nextCRNumber, value); }
        private decimal _totalLaybyTendered;
        public decimal TotalLaybyTendered { get => _totalLaybyTendered; set => Set(ref _totalLaybyTendered, value); }
        private string _invNumber;
        public string InvNumber { get => _invNumber; set => Set(ref _invNumber, value); }
        private string _sONumber;
        public string SONumber { get => _sONumber; set => Set(ref _sONumber, value); }
        private string _quoteNumber;
        public string QuoteNumber { get => _quoteNumber; set => Set(ref _quoteNumber, value); }
        /// <summary>
        /// JournalDate is nullable while Required and DueDate further down are not, so only
        /// JournalDate can read null.
        /// </summary>
        private DateTime? _journalDate;
        public DateTime? JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        private decimal _deliveryCost;
        public decimal DeliveryCost { get => _deliveryCost; set => Set(ref _deliveryCost, value); }
        private decimal _totalWeight;
        public decimal TotalWeight { get => _totalWeight; set => Set(ref _totalWeight, value); }
        /// <summary>
        /// PL_HomeCurrencyCode and CustomerCurrencyCode are separate strings; nothing compares them
        /// here or sets IsForeign from them.
        /// </summary>
        private string _pL_HomeCurrencyCode;
        public string PL_HomeCurrencyCode { get => _pL_HomeCurrencyCode; set => Set(ref _pL_HomeCurrencyCode, value); }
        private string _cNNumber;
        public string CNNumber { get => _cNNumber; set => Set(ref _cNNumber, value); }
        private string _cRNumber;
        public string CRNumber { get => _cRNumber; set => Set(ref _cRNumber, value); }
        private string _creditNote;
        public string CreditNote { get => _creditNote; set => Set(ref _creditNote, value); }
        private string _creditRequest;
        public string CreditRequest { get => _creditRequest; set => Set(ref _creditRequest, value); }
        private string _selectedCreditNote;
        public string SelectedCreditNote { get => _selectedCreditNote; set => Set(ref _selectedCreditNote, value); }
        private string _title;
        public string Title { get => _title; set => Set(ref _title, value); }
        private bool _isAdjusting;
        public bool IsAdjusting { get => _isAdjusting; set => Set(ref _isAdjusting, value); }
        private DateTime _required;
        public DateTime Required { get => _required; set => Set(ref _required, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _soldTo;
        public string SoldTo { get => _soldTo; set => Set(ref _soldTo, value); }
        private string _shipTo;
        public string ShipTo { get => _shipTo; set => Set(ref _shipTo, value); }
        private decimal _exchangeValue;
        public decimal ExchangeValue { get => _exchangeValue; set => Set(ref _exchangeValue, value); }
        private string _selectedSalesPerson;
        public string SelectedSalesPerson { get => _selectedSalesPerson; set => Set(ref _selectedSalesPerson, value); }
        private string _selectedDepartment;
        public string SelectedDepartment { get => _selectedDepartment; set => Set(ref _selectedDepartment, value); }
        /// <summary>
        /// Field1 to Field12 are free-text slots; Field13 and Field14 further down are nullable
        /// DateTimes, so the numbering runs across two types.
        /// </summary>
        private string _field1;
        public string Field1 { get => _field1; set => Set(ref _field1, value); }
        private string _field2;
        public string Field2 { get => _field2; set => Set(ref _field2, value); }
        private string _field3;
        public string Field3 { get => _field3; set => Set(ref _field3, value); }
        private string _field4;
        public string Field4 { get => _field4; set => Set(ref _field4, value); }
        private string _field5;
        public string Field5 { get => _field5; set => Set(ref _field5, value); }
        private string _field6;
        public string Field6 { get => _field6; set => Set(ref _field6, value); }
        private string _field7;
        public string Field7 { get => _field7; set => Set(ref _field7, value); }
        private string _field8;
        public string Field8 { get => _field8; set => Set(ref _field8, value); }
        private string _field9;
        public string Field9 { get => _field9; set => Set(ref _field9, value); }
        private string _field10;
        public string Field10 { get => _field10; set => Set(ref _field10, value); }
        private string _field11;
        public string Field11 { get => _field11; set => Set(ref _field11, value); }
        private string _field12;
        public string Field12 { get => _field12; set => Set(ref _field12, value); }
        /// <summary>
        /// The *Formatted strings (SubFormatted, DiscountFormatted, VATFormatted, TotalFormatted,
        /// DeliveryCostFormatted) are not produced from SubTotal, DiscountAmount, VAT, Total or
        /// DeliveryCost; each shows what was last written to it.
        /// </summary>
        private string _subFormatted;
        public string SubFormatted { get => _subFormatted; set => Set(ref _subFormatted, value); }
        private string _discountFormatted;
        public string DiscountFormatted { get => _discountFormatted; set => Set(ref _discountFormatted, value); }
        private string _vATFormatted;
        public string VATFormatted { get => _vATFormatted; set => Set(ref _vATFormatted, value); }
        private string _totalFormatted;
        public string TotalFormatted { get => _totalFormatted; set => Set(ref _totalFormatted, value); }
        private string _deliveryCostFormatted;
        public string DeliveryCostFormatted { get => _deliveryCostFormatted; set => Set(ref _deliveryCostFormatted, value); }
        private decimal _totalVolWeight;
        public decimal TotalVolWeight { get => _totalVolWeight; set => Set(ref _totalVolWeight, value); }
        private List<AuthorizeTrackingEntity> _authorizeTrackingList;
        public List<AuthorizeTrackingEntity> AuthorizeTrackingList { get => _authorizeTrackingList; set => Set(ref _authorizeTrackingList, value); }
        private bool _pL_DepartmentsEnabled;
        public bool PL_DepartmentsEnabled { get => _pL_DepartmentsEnabled; set => Set(ref _pL_DepartmentsEnabled, value); }
        private long _nextLBNumber;
        public long NextLBNumber { get => _nextLBNumber; set => Set(ref _nextLBNumber, value); }
        private bool _isFixDocNumber;
        public bool IsFixDocNumber { get => _isFixDocNumber; set => Set(ref _isFixDocNumber, value); }
        private bool _isCreditRequestConvert;
        public bool IsCreditRequestConvert { get => _isCreditRequestConvert; set => Set(ref _isCreditRequestConvert, value); }
        private string _customerCurrencyCode;
        public string CustomerCurrencyCode { get => _customerCurrencyCode; set => Set(ref _customerCurrencyCode, value); }
        private string _term;
        public string Term { get => _term; set => Set(ref _term, value); }
        private DateTime? _field13;
        public DateTime? Field13 { get => _field13; set => Set(ref _field13, value); }
        private DateTime? _field14;
        public DateTime? Field14 { get => _field14; set => Set(ref _field14, value); }
        private bool _isSalesFreehandQuotes;
        public bool IsSalesFreehandQuotes { get => _isSalesFreehandQuotes; set => Set(ref _isSalesFreehandQuotes, value); }
        private bool _taxNotSetup;
        public bool TaxNotSetup { get => _taxNotSetup; set => Set(ref _taxNotSetup, value); }
        /// <summary>
        /// A System.Net.CookieContainer collects cookies per host for HTTP requests that use it.
        /// Holding it here lets one container follow the document; it is null until assigned.
        /// </summary>
        private System.Net.CookieContainer _cookie;
        public System.Net.CookieContainer Cookie { get => _cookie; set => Set(ref _cookie, value); }
        private string _existingDANumber;
        public string ExistingDANumber { get => _existingDANumber; set => Set(ref _existingDANumber, value); }
        /// <summary>
        /// Differs only in letter case from IsBookmarkChkVisible further down; C# treats them as
        /// two properties with two fields, so setting one leaves the other unchanged.
        /// </summary>
        private bool _isBookMarkChkVisible;
        public bool IsBookMarkChkVisible { get => _isBookMarkChkVisible; set => Set(ref _isBookMarkChkVisible, value); }
        private string _pL_POSDrawerSessionID;
        public string PL_POSDrawerSessionID { get => _pL_POSDrawerSessionID; set => Set(ref _pL_POSDrawerSessionID, value); }
        private List<AutoCompleteEntity> _autoCompleteEntity;
        public List<AutoCompleteEntity> AutoCompleteEntity { get => _autoCompleteEntity; set => Set(ref _autoCompleteEntity, value); }
        private string _additionalInfo;
        public string AdditionalInfo { get => _additionalInfo; set => Set(ref _additionalInfo, value); }
        /// <summary>
        /// The only field in this class with an initializer, so SelectedStatusType is non-null on a
        /// new instance while every other reference member starts null.
        /// </summary>
        private StatusTypesEntity _selectedStatusType = new StatusTypesEntity();
        public StatusTypesEntity SelectedStatusType { get => _selectedStatusType; set => Set(ref _selectedStatusType, value); }
        private bool _isDeliveryMethodVisible;
        public bool IsDeliveryMethodVisible { get => _isDeliveryMethodVisible; set => Set(ref _isDeliveryMethodVisible, value); }
        private string _selectedDeliveryMethod;
        public string SelectedDeliveryMethod { get => _selectedDeliveryMethod; set => Set(ref _selectedDeliveryMethod, value); }
        private string _existingQuoteNumber;
        public string ExistingQuoteNumber { get => _existingQuoteNumber; set => Set(ref _existingQuoteNumber, value); }
        private bool _isProjNotAllocAll;
        public bool IsProjNotAllocAll { get => _isProjNotAllocAll; set => Set(ref _isProjNotAllocAll, value); }
        private bool _isOnAccount;
        public bool IsOnAccount { get => _isOnAccount; set => Set(ref _isOnAccount, value); }
        /// <summary>
        /// Split payments use an ObservableCollection while PaymentPlanTenderTypeEntities further
        /// down uses a List, so only this one raises CollectionChanged when items are added or
        /// removed.
        /// </summary>
        private ObservableCollection<TenderTypesEntity> _splitPaymentTenderTypeEntities;
        public ObservableCollection<TenderTypesEntity> SplitPaymentTenderTypeEntities { get => _splitPaymentTenderTypeEntities; set => Set(ref _splitPaymentTenderTypeEntities, value); }
        /// <summary>
        /// SplitPaymentCashAmount, SplitPaymentChangeAmount and the formatted change text are
        /// separate; the change is not computed from cash and total here.
        /// </summary>
        private decimal _splitPaymentCashAmount;
        public decimal SplitPaymentCashAmount { get => _splitPaymentCashAmount; set => Set(ref _splitPaymentCashAmount, value); }
        private decimal _splitPaymentChangeAmount;
        public decimal SplitPaymentChangeAmount { get => _splitPaymentChangeAmount; set => Set(ref _splitPaymentChangeAmount, value); }
        private string _splitPaymentChangeAmountFormatted;
        public string SplitPaymentChangeAmountFormatted { get => _splitPaymentChangeAmountFormatted; set => Set(ref _splitPaymentChangeAmountFormatted, value); }
        private decimal _orderTotalNonAccountPaymentSplitPmt;
        public decimal OrderTotalNonAccountPaymentSplitPmt { get => _orderTotalNonAccountPaymentSplitPmt; set => Set(ref _orderTotalNonAccountPaymentSplitPmt, value); }
        private string _lBNumber;
        public string LBNumber { get => _lBNumber; set => Set(ref _lBNumber, value); }
        private long _nextRCNumber;
        public long NextRCNumber { get => _nextRCNumber; set => Set(ref _nextRCNumber, value); }
        /// <summary>
        /// The Zambia and Kenya helpers are null until assigned, while Uganda is a plain bool; a
        /// reader must null-check the first two.
        /// </summary>
        private ZambiaCountryTransactionHelperEntity _zambiaCountryTransactionHelperEntity;
        public ZambiaCountryTransactionHelperEntity ZambiaCountryTransactionHelperEntity { get => _zambiaCountryTransactionHelperEntity; set => Set(ref _zambiaCountryTransactionHelperEntity, value); }
        private KenyaCountryTransactionHelperEntity _kenyaCountryTransactionHelperEntity;
        public KenyaCountryTransactionHelperEntity KenyaCountryTransactionHelperEntity { get => _kenyaCountryTransactionHelperEntity; set => Set(ref _kenyaCountryTransactionHelperEntity, value); }
        private bool _isUgandaCountryTransaction;
        public bool IsUgandaCountryTransaction { get => _isUgandaCountryTransaction; set => Set(ref _isUgandaCountryTransaction, value); }
        private decimal _totalForeign;
        public decimal TotalForeign { get => _totalForeign; set => Set(ref _totalForeign, value); }
        private string _salesFQDocNumber;
        public string SalesFQDocNumber { get => _salesFQDocNumber; set => Set(ref _salesFQDocNumber, value); }
        private bool _isBookmarkChecked;
        public bool IsBookmarkChecked { get => _isBookmarkChecked; set => Set(ref _isBookmarkChecked, value); }
        private bool _isBookmarkChkVisible;
        public bool IsBookmarkChkVisible { get => _isBookmarkChkVisible; set => Set(ref _isBookmarkChkVisible, value); }
        private bool _isActivateProcessingDoc;
        public bool IsActivateProcessingDoc { get => _isActivateProcessingDoc; set => Set(ref _isActivateProcessingDoc, value); }
        private string _selectedRevisionNumber;
        public string SelectedRevisionNumber { get => _selectedRevisionNumber; set => Set(ref _selectedRevisionNumber, value); }
        private bool _isSPLineLevel;
        public bool IsSPLineLevel { get => _isSPLineLevel; set => Set(ref _isSPLineLevel, value); }
        private List<LineDimensionProfileEntity> _dimensionsList;
        public List<LineDimensionProfileEntity> DimensionsList { get => _dimensionsList; set => Set(ref _dimensionsList, value); }
        private bool _isISTerm;
        public bool IsISTerm { get => _isISTerm; set => Set(ref _isISTerm, value); }
        private bool _pL_NonIntegratedStock;
        public bool PL_NonIntegratedStock { get => _pL_NonIntegratedStock; set => Set(ref _pL_NonIntegratedStock, value); }
        private string _existingSOSQNumber;
        public string ExistingSOSQNumber { get => _existingSOSQNumber; set => Set(ref _existingSOSQNumber, value); }
        /// <summary>
        /// A List, so additions do not raise change events; replacing the list does go through the
        /// setter.
        /// </summary>
        private List<TenderTypesEntity> _paymentPlanTenderTypeEntities;
        public List<TenderTypesEntity> PaymentPlanTenderTypeEntities { get => _paymentPlanTenderTypeEntities; set => Set(ref _paymentPlanTenderTypeEntities, value); }
        private decimal _paymentPlanChangeAmount;
        public decimal PaymentPlanChangeAmount { get => _paymentPlanChangeAmount; set => Set(ref _paymentPlanChangeAmount, value); }
        private bool _isQuoteToInvoice;
        public bool IsQuoteToInvoice { get => _isQuoteToInvoice; set => Set(ref _isQuoteToInvoice, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private string _currentUserRCNumber;
        public string CurrentUserRCNumber { get => _currentUserRCNumber; set => Set(ref _currentUserRCNumber, value); }
        private bool _isAutoApplyCreditNotes;
        public bool IsAutoApplyCreditNotes { get => _isAutoApplyCreditNotes; set => Set(ref _isAutoApplyCreditNotes, value); }
        private List<AutoCompleteEntity> _optionalFieldsValue;
        public List<AutoCompleteEntity> OptionalFieldsValue { get => _optionalFieldsValue; set => Set(ref _optionalFieldsValue, value); }
        /// <summary>
        /// A Guid defaulting to Guid.Empty, which is how an unassigned profit centre reads.
        /// </summary>
        private Guid _profitCenterUID;
        public Guid ProfitCenterUID { get => _profitCenterUID; set => Set(ref _profitCenterUID, value); }
        private decimal _matrixSubTotal;
        public decimal MatrixSubTotal { get => _matrixSubTotal; set => Set(ref _matrixSubTotal, value); }
        private string _matrixSubTotalTag;
        public string MatrixSubTotalTag { get => _matrixSubTotalTag; set => Set(ref _matrixSubTotalTag, value); }
        private decimal _discountVAT;
        public decimal DiscountVAT { get => _discountVAT; set => Set(ref _discountVAT, value); }
        private bool _isCreditNoteEnabled;
        public bool IsCreditNoteEnabled { get => _isCreditNoteEnabled; set => Set(ref _isCreditNoteEnabled, value); }
        private bool _isCreditNoteReasonVisible;
        public bool IsCreditNoteReasonVisible { get => _isCreditNoteReasonVisible; set => Set(ref _isCreditNoteReasonVisible, value); }
        /// <summary>
        /// One ReceiptsHelper here and a List of them in ReceiptsHelpers further down, with
        /// separate fields.
        /// </summary>
        private ReceiptsHelper _receiptsHelper;
        public ReceiptsHelper ReceiptsHelper { get => _receiptsHelper; set => Set(ref _receiptsHelper, value); }
        private bool _pL_VoucherIntegrationDisabled;
        public bool PL_VoucherIntegrationDisabled { get => _pL_VoucherIntegrationDisabled; set => Set(ref _pL_VoucherIntegrationDisabled, value); }
        private GLEntryHelperEntity _gLHelper;
        public GLEntryHelperEntity GLHelper { get => _gLHelper; set => Set(ref _gLHelper, value); }
        private List<SerialNumberAdjustEntity> _serialNumberAdjusts;
        public List<SerialNumberAdjustEntity> SerialNumberAdjusts { get => _serialNumberAdjusts; set => Set(ref _serialNumberAdjusts, value); }
        private bool _isSoToInvoice;
        public bool IsSoToInvoice { get => _isSoToInvoice; set => Set(ref _isSoToInvoice, value); }
        private string _existingSoNumber;
        public string ExistingSoNumber { get => _existingSoNumber; set => Set(ref _existingSoNumber, value); }
        private bool _isMaintainCenters;
        public bool IsMaintainCenters { get => _isMaintainCenters; set => Set(ref _isMaintainCenters, value); }
        private string _customerNumber;
        public string CustomerNumber { get => _customerNumber; set => Set(ref _customerNumber, value); }
        private long _nextProcessJobNumber;
        public long NextProcessJobNumber { get => _nextProcessJobNumber; set => Set(ref _nextProcessJobNumber, value); }
        private string _processJobNumber;
        public string ProcessJobNumber { get => _processJobNumber; set => Set(ref _processJobNumber, value); }
        private string _pJBNumber;
        public string PJBNumber { get => _pJBNumber; set => Set(ref _pJBNumber, value); }
        private bool _isRepairChecked;
        public bool IsRepairChecked { get => _isRepairChecked; set => Set(ref _isRepairChecked, value); }
        private bool _isCustomerChanged;
        public bool IsCustomerChanged { get => _isCustomerChanged; set => Set(ref _isCustomerChanged, value); }
        private string _deliveryLocationSelected;
        public string DeliveryLocationSelected { get => _deliveryLocationSelected; set => Set(ref _deliveryLocationSelected, value); }
        private bool _isCreditBtnSelected;
        public bool IsCreditBtnSelected { get => _isCreditBtnSelected; set => Set(ref _isCreditBtnSelected, value); }
        private string _origDocNumber;
        public string OrigDocNumber { get => _origDocNumber; set => Set(ref _origDocNumber, value); }
        /// <summary>
        /// An int here, while SMSControlEntity.Provider is a string, so the two cannot be compared
        /// directly.
        /// </summary>
        private int _provider;
        public int Provider { get => _provider; set => Set(ref _provider, value); }
        private CoOptEntity _airInfo;
        public CoOptEntity AirInfo { get => _airInfo; set => Set(ref _airInfo, value); }
        private bool _isAdjustingInv;
        public bool IsAdjustingInv { get => _isAdjustingInv; set => Set(ref _isAdjustingInv, value); }
        private InvoiceDocEntity _invoiceData;
        public InvoiceDocEntity InvoiceData { get => _invoiceData; set => Set(ref _invoiceData, value); }
        private bool _isSplitPmtUsed;
        public bool IsSplitPmtUsed { get => _isSplitPmtUsed; set => Set(ref _isSplitPmtUsed, value); }
        private string _accountNumber;
        public string AccountNumber { get => _accountNumber; set => Set(ref _accountNumber, value); }
        private string _glLinkedAccountAR;
        public string GlLinkedAccountAR { get => _glLinkedAccountAR; set => Set(ref _glLinkedAccountAR, value); }
        private decimal _paymentPlanCashAmount;
        public decimal PaymentPlanCashAmount { get => _paymentPlanCashAmount; set => Set(ref _paymentPlanCashAmount, value); }
        private string _linkedAcctDoc_Deposits;
        public string LinkedAcctDoc_Deposits { get => _linkedAcctDoc_Deposits; set => Set(ref _linkedAcctDoc_Deposits, value); }
        private string _linkedAccountSession_AcctNo;
        public string LinkedAccountSession_AcctNo { get => _linkedAccountSession_AcctNo; set => Set(ref _linkedAccountSession_AcctNo, value); }
        private bool _isSoNumberInv;
        public bool IsSoNumberInv { get => _isSoNumberInv; set => Set(ref _isSoNumberInv, value); }
        private bool _isMultipleSOSQ;
        public bool IsMultipleSOSQ { get => _isMultipleSOSQ; set => Set(ref _isMultipleSOSQ, value); }
        private string _soNumberInv;
        public string SoNumberInv { get => _soNumberInv; set => Set(ref _soNumberInv, value); }
        private int _selectedPaymentIndex;
        public int SelectedPaymentIndex { get => _selectedPaymentIndex; set => Set(ref _selectedPaymentIndex, value); }
        private string _selectedPayment;
        public string SelectedPayment { get => _selectedPayment; set => Set(ref _selectedPayment, value); }
        private bool _isConvertingDA;
        public bool IsConvertingDA { get => _isConvertingDA; set => Set(ref _isConvertingDA, value); }
        private bool _isERPAR;
        public bool IsERPAR { get => _isERPAR; set => Set(ref _isERPAR, value); }
        private bool _isActivateERPIntegration;
        public bool IsActivateERPIntegration { get => _isActivateERPIntegration; set => Set(ref _isActivateERPIntegration, value); }
        private string _rEName;
        public string REName { get => _rEName; set => Set(ref _rEName, value); }
        /// <summary>
        /// A List&lt;int&gt; that starts null; adding line numbers mutates it in place without
        /// going through the setter.
        /// </summary>
        private List<int> _deleteSOLinesToBeCancelledList;
        public List<int> DeleteSOLinesToBeCancelledList { get => _deleteSOLinesToBeCancelledList; set => Set(ref _deleteSOLinesToBeCancelledList, value); }
        /// <summary>
        /// Non-nullable, so unassigned reads DateTime.MinValue rather than null.
        /// </summary>
        private DateTime _dueDate;
        public DateTime DueDate { get => _dueDate; set => Set(ref _dueDate, value); }
        private bool _isMultipleDA;
        public bool IsMultipleDA { get => _isMultipleDA; set => Set(ref _isMultipleDA, value); }
        private bool _isProfitCenterAutoAssign;
        public bool IsProfitCenterAutoAssign { get => _isProfitCenterAutoAssign; set => Set(ref _isProfitCenterAutoAssign, value); }
        private decimal _orderTotalNonAccountPaymentPlanDeposit;
        public decimal OrderTotalNonAccountPaymentPlanDeposit { get => _orderTotalNonAccountPaymentPlanDeposit; set => Set(ref _orderTotalNonAccountPaymentPlanDeposit, value); }
        private int _selectedDepartmentIndex;
        public int SelectedDepartmentIndex { get => _selectedDepartmentIndex; set => Set(ref _selectedDepartmentIndex, value); }
        private List<InvExtBinEntity> _listInvBinExtRowid;
        public List<InvExtBinEntity> ListInvBinExtRowid { get => _listInvBinExtRowid; set => Set(ref _listInvBinExtRowid, value); }
        private decimal _matrixTotal;
        public decimal MatrixTotal { get => _matrixTotal; set => Set(ref _matrixTotal, value); }
        private decimal _subTotalTemp;
        public decimal SubTotalTemp { get => _subTotalTemp; set => Set(ref _subTotalTemp, value); }
        /// <summary>
        /// Holds a Func&lt;bool&gt; that starts null. Invoking it while null throws
        /// NullReferenceException, so a caller uses IsApplyDiscount?.Invoke() or checks first; the
        /// value it returns is decided by whatever delegate was assigned.
        /// </summary>
        private Func<bool> _isApplyDiscount;
        public Func<bool> IsApplyDiscount { get => _isApplyDiscount; set => Set(ref _isApplyDiscount, value); }
        private decimal _discountTempPerc;
        public decimal DiscountTempPerc { get => _discountTempPerc; set => Set(ref _discountTempPerc, value); }
        private string _recNum;
        public string RecNum { get => _recNum; set => Set(ref _recNum, value); }
        private bool _isDuplicateReceiptNumber;
        public bool IsDuplicateReceiptNumber { get => _isDuplicateReceiptNumber; set => Set(ref _isDuplicateReceiptNumber, value); }
        private bool _pL_MulticurrencyEnabled;
        public bool PL_MulticurrencyEnabled { get => _pL_MulticurrencyEnabled; set => Set(ref _pL_MulticurrencyEnabled, value); }
        private string _currencyCode;
        public string CurrencyCode { get => _currencyCode; set => Set(ref _currencyCode, value); }
        private string _vATNoText;
        public string VATNoText { get => _vATNoText; set => Set(ref _vATNoText, value); }
        /// <summary>
        /// PaymentAccount is a decimal despite its name, so it holds an amount-like number, not an
        /// account code.
        /// </summary>
        private decimal _paymentAccount;
        public decimal PaymentAccount { get => _paymentAccount; set => Set(ref _paymentAccount, value); }
        private List<FEFTPaymentEntity> _fEFTPaymentList;
        public List<FEFTPaymentEntity> FEFTPaymentList { get => _fEFTPaymentList; set => Set(ref _fEFTPaymentList, value); }
        private bool _isPODRequired;
        public bool IsPODRequired { get => _isPODRequired; set => Set(ref _isPODRequired, value); }
        private string _pODGuid;
        public string PODGuid { get => _pODGuid; set => Set(ref _pODGuid, value); }
        private long _nextWQuoteNumber;
        public long NextWQuoteNumber { get => _nextWQuoteNumber; set => Set(ref _nextWQuoteNumber, value); }
        private string _wQuoteNumber;
        public string WQuoteNumber { get => _wQuoteNumber; set => Set(ref _wQuoteNumber, value); }
        private string _wQNumber;
        public string WQNumber { get => _wQNumber; set => Set(ref _wQNumber, value); }
        private long _nextInvoiceJobNumber;
        public long NextInvoiceJobNumber { get => _nextInvoiceJobNumber; set => Set(ref _nextInvoiceJobNumber, value); }
        private string _invoiceJobNumber;
        public string InvoiceJobNumber { get => _invoiceJobNumber; set => Set(ref _invoiceJobNumber, value); }
        private string _iJBNumber;
        public string IJBNumber { get => _iJBNumber; set => Set(ref _iJBNumber, value); }
        private bool _isAllowReceiptOnSalesOrder;
        public bool IsAllowReceiptOnSalesOrder { get => _isAllowReceiptOnSalesOrder; set => Set(ref _isAllowReceiptOnSalesOrder, value); }
        private bool _isQuoteToSo;
        public bool IsQuoteToSo { get => _isQuoteToSo; set => Set(ref _isQuoteToSo, value); }
        private string _oldCustomerName;
        public string OldCustomerName { get => _oldCustomerName; set => Set(ref _oldCustomerName, value); }
        private bool _isSalesOrder;
        public bool IsSalesOrder { get => _isSalesOrder; set => Set(ref _isSalesOrder, value); }
        private string _eDI;
        public string EDI { get => _eDI; set => Set(ref _eDI, value); }
        private int _module;
        public int Module { get => _module; set => Set(ref _module, value); }
        private string _linkedAcctDoc_CurrencyExchange;
        public string LinkedAcctDoc_CurrencyExchange { get => _linkedAcctDoc_CurrencyExchange; set => Set(ref _linkedAcctDoc_CurrencyExchange, value); }
        private string _linkedAcctDoc_CurrentEarnings;
        public string LinkedAcctDoc_CurrentEarnings { get => _linkedAcctDoc_CurrentEarnings; set => Set(ref _linkedAcctDoc_CurrentEarnings, value); }
        private string _linkedAcctDoc_DeliveryAdvice;
        public string LinkedAcctDoc_DeliveryAdvice { get => _linkedAcctDoc_DeliveryAdvice; set => Set(ref _linkedAcctDoc_DeliveryAdvice, value); }
        private string _backOrderReasonCode;
        public string BackOrderReasonCode { get => _backOrderReasonCode; set => Set(ref _backOrderReasonCode, value); }
        private bool _isPartialBackordersAllowed;
        public bool IsPartialBackordersAllowed { get => _isPartialBackordersAllowed; set => Set(ref _isPartialBackordersAllowed, value); }
        private SOConvert _sOClear;
        public SOConvert SOClear { get => _sOClear; set => Set(ref _sOClear, value); }
        private bool _isDTLinesChanged;
        public bool IsDTLinesChanged { get => _isDTLinesChanged; set => Set(ref _isDTLinesChanged, value); }
        private int _centersRemoved;
        public int CentersRemoved { get => _centersRemoved; set => Set(ref _centersRemoved, value); }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get => _systemDate; set => Set(ref _systemDate, value); }
        private string _pL_POSDrawerName;
        public string PL_POSDrawerName { get => _pL_POSDrawerName; set => Set(ref _pL_POSDrawerName, value); }
        private bool _isReference;
        public bool IsReference { get => _isReference; set => Set(ref _isReference, value); }
        private decimal _payScrnAmount;
        public decimal PayScrnAmount { get => _payScrnAmount; set => Set(ref _payScrnAmount, value); }
        /// <summary>
        /// Dept is an int? and can read null, while PL_POSClearAcctDepartment is a plain int that
        /// reads 0 when unset.
        /// </summary>
        private int? _dept;
        public int? Dept { get => _dept; set => Set(ref _dept, value); }
        private int _pL_POSClearAcctDepartment;
        public int PL_POSClearAcctDepartment { get => _pL_POSClearAcctDepartment; set => Set(ref _pL_POSClearAcctDepartment, value); }
        /// <summary>
        /// An ObservableCollection starting null; adding items raises CollectionChanged but not
        /// this setter.
        /// </summary>
        private ObservableCollection<InvBOMEntity> _listBOM;
        public ObservableCollection<InvBOMEntity> ListBOM { get => _listBOM; set => Set(ref _listBOM, value); }
        private decimal _savingOnCashOnTender;
        public decimal SavingOnCashOnTender { get => _savingOnCashOnTender; set => Set(ref _savingOnCashOnTender, value); }
        private long _nextRequisitionNumber;
        public long NextRequisitionNumber { get => _nextRequisitionNumber; set => Set(ref _nextRequisitionNumber, value); }
        private string _requisitionNumber;
        public string RequisitionNumber { get => _requisitionNumber; set => Set(ref _requisitionNumber, value); }
        private string _iRNumber;
        public string IRNumber { get => _iRNumber; set => Set(ref _iRNumber, value); }
        private int _revisionNumber;
        public int RevisionNumber { get => _revisionNumber; set => Set(ref _revisionNumber, value); }
        private Guid _orderDocGUID;
        public Guid OrderDocGUID { get => _orderDocGUID; set => Set(ref _orderDocGUID, value); }
        private List<ReceiptsHelper> _receiptsHelpers;
        public List<ReceiptsHelper> ReceiptsHelpers { get => _receiptsHelpers; set => Set(ref _receiptsHelpers, value); }
        private string _cNReason;
        public string CNReason { get => _cNReason; set => Set(ref _cNReason, value); }
        private string _autoInv;
        public string AutoInv { get => _autoInv; set => Set(ref _autoInv, value); }
        private bool _isLBToInvoice;
        public bool IsLBToInvoice { get => _isLBToInvoice; set => Set(ref _isLBToInvoice, value); }
        private string _customerDefaultTenderType;
        public string CustomerDefaultTenderType { get => _customerDefaultTenderType; set => Set(ref _customerDefaultTenderType, value); }
        private EFDInvoiceEntity _eFDInvoiceEntity;
        public EFDInvoiceEntity EFDInvoiceEntity { get => _eFDInvoiceEntity; set => Set(ref _eFDInvoiceEntity, value); }
        private string _lPO;
        public string LPO { get => _lPO; set => Set(ref _lPO, value); }
        private long _nextSINumber;
        public long NextSINumber { get => _nextSINumber; set => Set(ref _nextSINumber, value); }
        private string _serviceableItem;
        public string ServiceableItem { get => _serviceableItem; set => Set(ref _serviceableItem, value); }
        private string _sINumber;
        public string SINumber { get => _sINumber; set => Set(ref _sINumber, value); }
        private string _selectedCurrencyCode;
        public string SelectedCurrencyCode { get => _selectedCurrencyCode; set => Set(ref _selectedCurrencyCode, value); }
        private string _selectedTermsCombo;
        public string SelectedTermsCombo { get => _selectedTermsCombo; set => Set(ref _selectedTermsCombo, value); }
        private decimal _totalCost;
        public decimal TotalCost { get => _totalCost; set => Set(ref _totalCost, value); }
        private decimal _totalMarkup;
        public decimal TotalMarkup { get => _totalMarkup; set => Set(ref _totalMarkup, value); }
        private bool _aRFHQCanApprove;
        public bool ARFHQCanApprove { get => _aRFHQCanApprove; set => Set(ref _aRFHQCanApprove, value); }
        private bool _isRequiredApproval;
        public bool IsRequiredApproval { get => _isRequiredApproval; set => Set(ref _isRequiredApproval, value); }
        private bool _isQuoteApproved;
        public bool IsQuoteApproved { get => _isQuoteApproved; set => Set(ref _isQuoteApproved, value); }
        private string _selectedDeliveryLocation;
        public string SelectedDeliveryLocation { get => _selectedDeliveryLocation; set => Set(ref _selectedDeliveryLocation, value); }
        private long _nextQuoteSystemNumber;
        public long NextQuoteSystemNumber { get => _nextQuoteSystemNumber; set => Set(ref _nextQuoteSystemNumber, value); }
        private string _quSysNumber;
        public string QuSysNumber { get => _quSysNumber; set => Set(ref _quSysNumber, value); }
        /// <summary>
        /// Another ObservableCollection starting null, separate from SalesEntities.
        /// </summary>
        private ObservableCollection<FreehandQuotesEntity> _freehandEntites;
        public ObservableCollection<FreehandQuotesEntity> FreehandEntites { get => _freehandEntites; set => Set(ref _freehandEntites, value); }
        private List<string> _departmentList;
        public List<string> DepartmentList { get => _departmentList; set => Set(ref _departmentList, value); }
        private decimal _totalMarginPercentage;
        public decimal TotalMarginPercentage { get => _totalMarginPercentage; set => Set(ref _totalMarginPercentage, value); }
        /// <summary>
        /// This TaxCode is the tax library's clTaxCodes object, not the string TaxCode on
        /// SalesEntity; CustomerExemptions is likewise an object of that library.
        /// </summary>
        private NorreLio.Palladium.Common.Tax.clTaxCodes _taxCode;
        public NorreLio.Palladium.Common.Tax.clTaxCodes TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        private NorreLio.Palladium.Common.Tax.clTaxExemptions _customerExemptions;
        public NorreLio.Palladium.Common.Tax.clTaxExemptions CustomerExemptions { get => _customerExemptions; set => Set(ref _customerExemptions, value); }
        private string _recordTag;
        public string RecordTag { get => _recordTag; set => Set(ref _recordTag, value); }
        private decimal _matrixVAT;
        public decimal MatrixVAT { get => _matrixVAT; set => Set(ref _matrixVAT, value); }
        private decimal _vatTemp;
        public decimal VatTemp { get => _vatTemp; set => Set(ref _vatTemp, value); }
        /// <summary>
        /// NextDocNumberReceipts and NextDocNumberReceipts1 are strings, unlike the long
        /// Next*Number counters above.
        /// </summary>
        private string _nextDocNumberReceipts;
        public string NextDocNumberReceipts { get => _nextDocNumberReceipts; set => Set(ref _nextDocNumberReceipts, value); }
        private string _nextDocNumberReceipts1;
        public string NextDocNumberReceipts1 { get => _nextDocNumberReceipts1; set => Set(ref _nextDocNumberReceipts1, value); }
        private string _returnInvoiceNo;
        public string ReturnInvoiceNo { get => _returnInvoiceNo; set => Set(ref _returnInvoiceNo, value); }
        private bool _isWorkshop;
        public bool IsWorkshop { get => _isWorkshop; set => Set(ref _isWorkshop, value); }
        private string _selectedDocDepartment;
        public string SelectedDocDepartment { get => _selectedDocDepartment; set => Set(ref _selectedDocDepartment, value); }
        /// <summary>
        /// VATForeign is a separate decimal from VAT; no exchange rate is applied between them
        /// here.
        /// </summary>
        private decimal _vATForeign;
        public decimal VATForeign { get => _vATForeign; set => Set(ref _vATForeign, value); }
    }

    public partial class SalesItemImportEntity : BaseEntity
    {
        /// <summary>
        /// IsMatched is stored, not worked out from PartNumber, so it reads false until assigned.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private bool _isMatched;
        public bool IsMatched { get => _isMatched; set => Set(ref _isMatched, value); }
        private decimal _quantity;
        public decimal Quantity { get => _quantity; set => Set(ref _quantity, value); }
        private int _lineNumber;
        public int LineNumber { get => _lineNumber; set => Set(ref _lineNumber, value); }
    }

    public partial class SalesOrderEDICustomerEntity : BaseEntity
    {
        /// <summary>
        /// A location code kept as text, so leading zeros survive that an integer type would drop
        /// (0601 as an int is 601).
        /// </summary>
        private string _gLN;
        public string GLN { get => _gLN; set => Set(ref _gLN, value); }
        private string _code;
        public string Code { get => _code; set => Set(ref _code, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
    }

    public partial class SalesOrderEDIEntity : BaseEntity
    {
        /// <summary>
        /// Connection details stored as plain strings; nothing here validates the address or opens
        /// a connection.
        /// </summary>
        private string _eDI;
        public string EDI { get => _eDI; set => Set(ref _eDI, value); }
        private string _fTPAddress;
        public string FTPAddress { get => _fTPAddress; set => Set(ref _fTPAddress, value); }
        private string _fTPUser;
        public string FTPUser { get => _fTPUser; set => Set(ref _fTPUser, value); }
        private string _fTPPassword;
        public string FTPPassword { get => _fTPPassword; set => Set(ref _fTPPassword, value); }
        private string _eDIDescription;
        public string EDIDescription { get => _eDIDescription; set => Set(ref _eDIDescription, value); }
        private string _gLN;
        public string GLN { get => _gLN; set => Set(ref _gLN, value); }
        /// <summary>
        /// EDISwitch is a string, not a bool, so it holds text as given; IsInactive is the only
        /// bool here.
        /// </summary>
        private string _eDISwitch;
        public string EDISwitch { get => _eDISwitch; set => Set(ref _eDISwitch, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
    }

    public partial class SalesOrderEDIOrdersEntity : BaseEntity
    {
        /// <summary>
        /// ID is a long; CustomerGLN and StoreGLN are text, so leading zeros are kept.
        /// </summary>
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
        private string _customerGLN;
        public string CustomerGLN { get => _customerGLN; set => Set(ref _customerGLN, value); }
        private string _storeGLN;
        public string StoreGLN { get => _storeGLN; set => Set(ref _storeGLN, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
    }

    public partial class SalesOrderReasonEntity : BaseEntity
    {
        /// <summary>
        /// SOReasonCode and SOReasonDesc are separate strings; ID is a long defaulting to 0.
        /// </summary>
        private string _sOReasonCode;
        public string SOReasonCode { get => _sOReasonCode; set => Set(ref _sOReasonCode, value); }
        private string _sOReasonDesc;
        public string SOReasonDesc { get => _sOReasonDesc; set => Set(ref _sOReasonDesc, value); }
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
    }

    public partial class SalesPersonEntity : BaseEntity
    {
        /// <summary>
        /// ID is a Guid defaulting to Guid.Empty, unlike the long IDs on the reason and status
        /// types.
        /// </summary>
        private string _salesName;
        public string SalesName { get => _salesName; set => Set(ref _salesName, value); }
        /// <summary>
        /// YTDSales and YTDSalesFormatToCurrency are separate; the text is not produced from the
        /// number here.
        /// </summary>
        private decimal _yTDSales;
        public decimal YTDSales { get => _yTDSales; set => Set(ref _yTDSales, value); }
        private bool _isWorkshopTechnician;
        public bool IsWorkshopTechnician { get => _isWorkshopTechnician; set => Set(ref _isWorkshopTechnician, value); }
        private Guid _iD;
        public Guid ID { get => _iD; set => Set(ref _iD, value); }
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
        /// <summary>
        /// A byte[] is a reference: changing bytes inside the array does not go through the setter,
        /// only assigning a new array does.
        /// </summary>
        private byte[] _picture;
        public byte[] Picture { get => _picture; set => Set(ref _picture, value); }
        private string _street1;
        public string Street1 { get => _street1; set => Set(ref _street1, value); }
        private string _street2;
        public string Street2 { get => _street2; set => Set(ref _street2, value); }
        private string _city;
        public string City { get => _city; set => Set(ref _city, value); }
        private string _province;
        public string Province { get => _province; set => Set(ref _province, value); }
        private string _postal;
        public string Postal { get => _postal; set => Set(ref _postal, value); }
        private string _phone;
        public string Phone { get => _phone; set => Set(ref _phone, value); }
        private string _cellPhone;
        public string CellPhone { get => _cellPhone; set => Set(ref _cellPhone, value); }
        private string _fax;
        public string Fax { get => _fax; set => Set(ref _fax, value); }
        private string _facebook;
        public string Facebook { get => _facebook; set => Set(ref _facebook, value); }
        private string _email;
        public string Email { get => _email; set => Set(ref _email, value); }
        private string _skype;
        public string Skype { get => _skype; set => Set(ref _skype, value); }
        private string _linkedIn;
        public string LinkedIn { get => _linkedIn; set => Set(ref _linkedIn, value); }
        private string _notes;
        public string Notes { get => _notes; set => Set(ref _notes, value); }
        /// <summary>
        /// Since and Updated are non-nullable and read DateTime.MinValue when unset.
        /// </summary>
        private DateTime _since;
        public DateTime Since { get => _since; set => Set(ref _since, value); }
        /// <summary>
        /// IsGrossProfit and IsPaidInvoices are independent flags; both can be true.
        /// </summary>
        private bool _isGrossProfit;
        public bool IsGrossProfit { get => _isGrossProfit; set => Set(ref _isGrossProfit, value); }
        private bool _isPaidInvoices;
        public bool IsPaidInvoices { get => _isPaidInvoices; set => Set(ref _isPaidInvoices, value); }
        private string _country;
        public string Country { get => _country; set => Set(ref _country, value); }
        private string _yTDSalesFormatToCurrency;
        public string YTDSalesFormatToCurrency { get => _yTDSalesFormatToCurrency; set => Set(ref _yTDSalesFormatToCurrency, value); }
        private DateTime _updated;
        public DateTime Updated { get => _updated; set => Set(ref _updated, value); }
        /// <summary>
        /// OldSalesName is separate from SalesName; writing SalesName does not copy the old value
        /// here.
        /// </summary>
        private string _oldSalesName;
        public string OldSalesName { get => _oldSalesName; set => Set(ref _oldSalesName, value); }
        private string _countryCode;
        public string CountryCode { get => _countryCode; set => Set(ref _countryCode, value); }
    }

    public partial class SalesPersonsCommissionEntity : BaseEntity
    {
        /// <summary>
        /// One band of a commission table. ValueFrom and ValueTo are not checked against each
        /// other, and bands are not checked for overlap: bands 0 to 1000 and 1000 to 5000 both
        /// include 1000, and which band wins is up to whoever reads them.
        /// </summary>
        private Guid _uID;
        public Guid UID { get => _uID; set => Set(ref _uID, value); }
        private int _count;
        public int Count { get => _count; set => Set(ref _count, value); }
        private decimal _valueFrom;
        public decimal ValueFrom { get => _valueFrom; set => Set(ref _valueFrom, value); }
        private decimal _valueTo;
        public decimal ValueTo { get => _valueTo; set => Set(ref _valueTo, value); }
        private decimal _discPerc;
        public decimal DiscPerc { get => _discPerc; set => Set(ref _discPerc, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        /// <summary>
        /// OldValueFrom and OldValueTo are separate fields; changing ValueFrom or ValueTo does not
        /// save the old value here.
        /// </summary>
        private decimal _oldValueFrom;
        public decimal OldValueFrom { get => _oldValueFrom; set => Set(ref _oldValueFrom, value); }
        private decimal _oldValueTo;
        public decimal OldValueTo { get => _oldValueTo; set => Set(ref _oldValueTo, value); }
    }

    public partial class SalesPersonsTEntity : BaseEntity
    {
        /// <summary>
        /// Period1 to Period12 are independent decimals with no total property, so a full-year sum
        /// is Period1 + … + Period12 done by the reader (twelve values of 100 give 1200).
        /// </summary>
        private decimal _period1;
        public decimal Period1 { get => _period1; set => Set(ref _period1, value); }
        private decimal _period2;
        public decimal Period2 { get => _period2; set => Set(ref _period2, value); }
        private decimal _period3;
        public decimal Period3 { get => _period3; set => Set(ref _period3, value); }
        private decimal _period4;
        public decimal Period4 { get => _period4; set => Set(ref _period4, value); }
        private decimal _period5;
        public decimal Period5 { get => _period5; set => Set(ref _period5, value); }
        private decimal _period6;
        public decimal Period6 { get => _period6; set => Set(ref _period6, value); }
        private decimal _period7;
        public decimal Period7 { get => _period7; set => Set(ref _period7, value); }
        private decimal _period8;
        public decimal Period8 { get => _period8; set => Set(ref _period8, value); }
        private decimal _period9;
        public decimal Period9 { get => _period9; set => Set(ref _period9, value); }
        private decimal _period10;
        public decimal Period10 { get => _period10; set => Set(ref _period10, value); }
        private decimal _period11;
        public decimal Period11 { get => _period11; set => Set(ref _period11, value); }
        private decimal _period12;
        public decimal Period12 { get => _period12; set => Set(ref _period12, value); }
        private string _salesName;
        public string SalesName { get => _salesName; set => Set(ref _salesName, value); }
        private string _salesPersonDesc;
        public string SalesPersonDesc { get => _salesPersonDesc; set => Set(ref _salesPersonDesc, value); }
    }

    public partial class SalesREBulkPartialEntity : BaseEntity
    {
        /// <summary>
        /// Seven related lists held side by side, each null until assigned. Nothing here keys them
        /// to each other, so matching rows across lists is left to the reader.
        /// </summary>
        private List<SalesEntity> _salesREDTData;
        public List<SalesEntity> SalesREDTData { get => _salesREDTData; set => Set(ref _salesREDTData, value); }
        private List<SalesREEntity> _salesREData;
        public List<SalesREEntity> SalesREData { get => _salesREData; set => Set(ref _salesREData, value); }
        private List<AccountEntity> _accountData;
        public List<AccountEntity> AccountData { get => _accountData; set => Set(ref _accountData, value); }
        private List<InventoryImagesEntity> _invImageData;
        public List<InventoryImagesEntity> InvImageData { get => _invImageData; set => Set(ref _invImageData, value); }
        private List<DimensionsEntity> _dimensionData;
        public List<DimensionsEntity> DimensionData { get => _dimensionData; set => Set(ref _dimensionData, value); }
        private List<InventoryEntity> _invData;
        public List<InventoryEntity> InvData { get => _invData; set => Set(ref _invData, value); }
        private List<InvExEntity> _invExData;
        public List<InvExEntity> InvExData { get => _invExData; set => Set(ref _invExData, value); }
    }

    public partial class SalesREDTCustomEntity : BaseEntity
    {
        /// <summary>
        /// One line of a recurring document. The tax image is a byte[] under the lower-case name
        /// imgTaxObj, and changing bytes inside it does not go through the setter.
        /// </summary>
        private string _salesName;
        public string SalesName { get => _salesName; set => Set(ref _salesName, value); }
        private byte[] _imgTaxObj;
        public byte[] imgTaxObj { get => _imgTaxObj; set => Set(ref _imgTaxObj, value); }
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        /// <summary>
        /// PriceEaInc, LineTaxAmt and LineTotInc are stored separately; LineTotInc is not worked
        /// out as Qty × PriceEaInc.
        /// </summary>
        private decimal _priceEaInc;
        public decimal PriceEaInc { get => _priceEaInc; set => Set(ref _priceEaInc, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        private decimal _lineTaxAmt;
        public decimal LineTaxAmt { get => _lineTaxAmt; set => Set(ref _lineTaxAmt, value); }
        private decimal _lineTotInc;
        public decimal LineTotInc { get => _lineTotInc; set => Set(ref _lineTotInc, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private decimal _lineDiscPerc;
        public decimal LineDiscPerc { get => _lineDiscPerc; set => Set(ref _lineDiscPerc, value); }
        private string _partDesc;
        public string PartDesc { get => _partDesc; set => Set(ref _partDesc, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        /// <summary>
        /// An int here, while SalesEntity.IsAllowChngPrice is a bool, so moving the value across
        /// needs a conversion such as value != 0.
        /// </summary>
        private int _isAllowPrcChg;
        public int IsAllowPrcChg { get => _isAllowPrcChg; set => Set(ref _isAllowPrcChg, value); }
        /// <summary>
        /// InvField1 to InvField6 and LineField1 to LineField12 are two separate sets of free-text
        /// slots.
        /// </summary>
        private string _invField1;
        public string InvField1 { get => _invField1; set => Set(ref _invField1, value); }
        private string _invField2;
        public string InvField2 { get => _invField2; set => Set(ref _invField2, value); }
        private string _invField3;
        public string InvField3 { get => _invField3; set => Set(ref _invField3, value); }
        private string _invField4;
        public string InvField4 { get => _invField4; set => Set(ref _invField4, value); }
        private string _invField5;
        public string InvField5 { get => _invField5; set => Set(ref _invField5, value); }
        private string _invField6;
        public string InvField6 { get => _invField6; set => Set(ref _invField6, value); }
        private string _lineField1;
        public string LineField1 { get => _lineField1; set => Set(ref _lineField1, value); }
        private string _lineField2;
        public string LineField2 { get => _lineField2; set => Set(ref _lineField2, value); }
        private string _lineField3;
        public string LineField3 { get => _lineField3; set => Set(ref _lineField3, value); }
        private string _lineField4;
        public string LineField4 { get => _lineField4; set => Set(ref _lineField4, value); }
        private string _lineField5;
        public string LineField5 { get => _lineField5; set => Set(ref _lineField5, value); }
        private string _lineField6;
        public string LineField6 { get => _lineField6; set => Set(ref _lineField6, value); }
        private string _lineField7;
        public string LineField7 { get => _lineField7; set => Set(ref _lineField7, value); }
        private string _lineField8;
        public string LineField8 { get => _lineField8; set => Set(ref _lineField8, value); }
        private string _lineField9;
        public string LineField9 { get => _lineField9; set => Set(ref _lineField9, value); }
        private string _lineField10;
        public string LineField10 { get => _lineField10; set => Set(ref _lineField10, value); }
        private string _lineField11;
        public string LineField11 { get => _lineField11; set => Set(ref _lineField11, value); }
        private string _lineField12;
        public string LineField12 { get => _lineField12; set => Set(ref _lineField12, value); }
        /// <summary>
        /// IsDimensionExist and IsInvSerialType are independent flags, not derived from DimProCode
        /// or any other value.
        /// </summary>
        private bool _isDimensionExist;
        public bool IsDimensionExist { get => _isDimensionExist; set => Set(ref _isDimensionExist, value); }
        private bool _isInvSerialType;
        public bool IsInvSerialType { get => _isInvSerialType; set => Set(ref _isInvSerialType, value); }
        private decimal _lineDiscAmt;
        public decimal LineDiscAmt { get => _lineDiscAmt; set => Set(ref _lineDiscAmt, value); }
        private decimal _stockQty;
        public decimal StockQty { get => _stockQty; set => Set(ref _stockQty, value); }
        private string _stockUnit;
        public string StockUnit { get => _stockUnit; set => Set(ref _stockUnit, value); }
        private string _rEName;
        public string REName { get => _rEName; set => Set(ref _rEName, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        private string _dimProCode;
        public string DimProCode { get => _dimProCode; set => Set(ref _dimProCode, value); }
        /// <summary>
        /// Mass and VolumetricWeight are separate decimals; neither is derived from the other or
        /// from UnitOfMeasure.
        /// </summary>
        private decimal _mass;
        public decimal Mass { get => _mass; set => Set(ref _mass, value); }
        private decimal _volumetricWeight;
        public decimal VolumetricWeight { get => _volumetricWeight; set => Set(ref _volumetricWeight, value); }
        private string _unitOfMeasure;
        public string UnitOfMeasure { get => _unitOfMeasure; set => Set(ref _unitOfMeasure, value); }
        private decimal _sellFromStock;
        public decimal SellFromStock { get => _sellFromStock; set => Set(ref _sellFromStock, value); }
    }

    public partial class SalesREEntity : BaseEntity
    {
        /// <summary>
        /// A recurring document header and line in one flat type. Several amounts are nullable
        /// decimals, so arithmetic on them follows lifted-operator rules: SubTotal null plus VAT 15
        /// gives null, not 15.
        /// </summary>
        private string _recurringName;
        public string RecurringName { get => _recurringName; set => Set(ref _recurringName, value); }
        private string _salesName;
        public string SalesName { get => _salesName; set => Set(ref _salesName, value); }
        /// <summary>
        /// LineDiscPerc and LineDiscAmt are non-nullable and default to 0, unlike the nullable
        /// DiscountPerc and DiscountAmount for the whole document.
        /// </summary>
        private decimal _lineDiscPerc;
        public decimal LineDiscPerc { get => _lineDiscPerc; set => Set(ref _lineDiscPerc, value); }
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        /// <summary>
        /// PaidBy is text and PaidByCode further down is an int code; they are stored separately
        /// and not kept in step.
        /// </summary>
        private string _paidBy;
        public string PaidBy { get => _paidBy; set => Set(ref _paidBy, value); }
        private decimal? _vAT;
        public decimal? VAT { get => _vAT; set => Set(ref _vAT, value); }
        private decimal? _total;
        public decimal? Total { get => _total; set => Set(ref _total, value); }
        /// <summary>
        /// LastProcDate is nullable, and DisplayLastProcDate is a separate string that is not
        /// formatted from it here.
        /// </summary>
        private DateTime? _lastProcDate;
        public DateTime? LastProcDate { get => _lastProcDate; set => Set(ref _lastProcDate, value); }
        private string _accountNumber;
        public string AccountNumber { get => _accountNumber; set => Set(ref _accountNumber, value); }
        private decimal _quantity;
        public decimal Quantity { get => _quantity; set => Set(ref _quantity, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        private decimal? _subTotal;
        public decimal? SubTotal { get => _subTotal; set => Set(ref _subTotal, value); }
        private string _additionalInfo;
        public string AdditionalInfo { get => _additionalInfo; set => Set(ref _additionalInfo, value); }
        private string _notes;
        public string Notes { get => _notes; set => Set(ref _notes, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        private decimal _lineDiscAmt;
        public decimal LineDiscAmt { get => _lineDiscAmt; set => Set(ref _lineDiscAmt, value); }
        private string _customerNumber;
        public string CustomerNumber { get => _customerNumber; set => Set(ref _customerNumber, value); }
        private string _shipTo;
        public string ShipTo { get => _shipTo; set => Set(ref _shipTo, value); }
        private decimal? _discountAmount;
        public decimal? DiscountAmount { get => _discountAmount; set => Set(ref _discountAmount, value); }
        private string _inventoryNumber;
        public string InventoryNumber { get => _inventoryNumber; set => Set(ref _inventoryNumber, value); }
        /// <summary>
        /// IsSelected is the per-row pick flag; nothing else in the type changes when it is set.
        /// </summary>
        private bool _isSelected;
        public bool IsSelected { get => _isSelected; set => Set(ref _isSelected, value); }
        private decimal? _discountPerc;
        public decimal? DiscountPerc { get => _discountPerc; set => Set(ref _discountPerc, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private decimal _lineTaxAmt;
        public decimal LineTaxAmt { get => _lineTaxAmt; set => Set(ref _lineTaxAmt, value); }
        private decimal _lineTotInc;
        public decimal LineTotInc { get => _lineTotInc; set => Set(ref _lineTotInc, value); }
        private string _displayLastProcDate;
        public string DisplayLastProcDate { get => _displayLastProcDate; set => Set(ref _displayLastProcDate, value); }
        private string _soldTo;
        public string SoldTo { get => _soldTo; set => Set(ref _soldTo, value); }
        private decimal _priceEaInc;
        public decimal PriceEaInc { get => _priceEaInc; set => Set(ref _priceEaInc, value); }
        /// <summary>
        /// InventoryField1 to InventoryField6 and LineField1 to LineField12 are separate free-text
        /// slots.
        /// </summary>
        private string _inventoryField1;
        public string InventoryField1 { get => _inventoryField1; set => Set(ref _inventoryField1, value); }
        private string _inventoryField2;
        public string InventoryField2 { get => _inventoryField2; set => Set(ref _inventoryField2, value); }
        private string _inventoryField3;
        public string InventoryField3 { get => _inventoryField3; set => Set(ref _inventoryField3, value); }
        private string _inventoryField4;
        public string InventoryField4 { get => _inventoryField4; set => Set(ref _inventoryField4, value); }
        private string _inventoryField5;
        public string InventoryField5 { get => _inventoryField5; set => Set(ref _inventoryField5, value); }
        private string _inventoryField6;
        public string InventoryField6 { get => _inventoryField6; set => Set(ref _inventoryField6, value); }
        private string _lineField1;
        public string LineField1 { get => _lineField1; set => Set(ref _lineField1, value); }
        private string _lineField2;
        public string LineField2 { get => _lineField2; set => Set(ref _lineField2, value); }
        private string _lineField3;
        public string LineField3 { get => _lineField3; set => Set(ref _lineField3, value); }
        private string _lineField4;
        public string LineField4 { get => _lineField4; set => Set(ref _lineField4, value); }
        private string _lineField5;
        public string LineField5 { get => _lineField5; set => Set(ref _lineField5, value); }
        private string _lineField6;
        public string LineField6 { get => _lineField6; set => Set(ref _lineField6, value); }
        private string _lineField7;
        public string LineField7 { get => _lineField7; set => Set(ref _lineField7, value); }
        private string _lineField8;
        public string LineField8 { get => _lineField8; set => Set(ref _lineField8, value); }
        private string _lineField9;
        public string LineField9 { get => _lineField9; set => Set(ref _lineField9, value); }
        private string _lineField10;
        public string LineField10 { get => _lineField10; set => Set(ref _lineField10, value); }
        private string _lineField11;
        public string LineField11 { get => _lineField11; set => Set(ref _lineField11, value); }
        private string _lineField12;
        public string LineField12 { get => _lineField12; set => Set(ref _lineField12, value); }
        private int _lineNumber;
        public int LineNumber { get => _lineNumber; set => Set(ref _lineNumber, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        private int _paidByCode;
        public int PaidByCode { get => _paidByCode; set => Set(ref _paidByCode, value); }
    }

    public partial class SalesRetrieveCatSettingsEntity : BaseEntity
    {
        /// <summary>
        /// InstallSaleFC and InstallSaleTaxCode are text settings; the ISDef* values are decimals
        /// defaulting to 0.
        /// </summary>
        private string _installSaleFC;
        public string InstallSaleFC { get => _installSaleFC; set => Set(ref _installSaleFC, value); }
        private string _installSaleTaxCode;
        public string InstallSaleTaxCode { get => _installSaleTaxCode; set => Set(ref _installSaleTaxCode, value); }
        private decimal _iSDefDep;
        public decimal ISDefDep { get => _iSDefDep; set => Set(ref _iSDefDep, value); }
        private decimal _iSDefIns;
        public decimal ISDefIns { get => _iSDefIns; set => Set(ref _iSDefIns, value); }
        private decimal _iSDefFinChrge;
        public decimal ISDefFinChrge { get => _iSDefFinChrge; set => Set(ref _iSDefFinChrge, value); }
        /// <summary>
        /// The only nullable value in this type, so ArrPenalty alone can read "not set" as null
        /// rather than 0.
        /// </summary>
        private decimal? _arrPenalty;
        public decimal? ArrPenalty { get => _arrPenalty; set => Set(ref _arrPenalty, value); }
    }

    public partial class SalesSaveDocSetEntity : BaseEntity
    {
        /// <summary>
        /// A header, its lines and their dimension rows bundled for saving; the two lists start
        /// null and are not linked to the header by any key here.
        /// </summary>
        private SalesREEntity _salesREEntity;
        public SalesREEntity SalesREEntity { get => _salesREEntity; set => Set(ref _salesREEntity, value); }
        private List<SalesREDTCustomEntity> _salesREDTCustomEntities;
        public List<SalesREDTCustomEntity> SalesREDTCustomEntities { get => _salesREDTCustomEntities; set => Set(ref _salesREDTCustomEntities, value); }
        private List<InvoiceDocDimensionsEntity> _invoiceDocDimensionsEntities;
        public List<InvoiceDocDimensionsEntity> InvoiceDocDimensionsEntities { get => _invoiceDocDimensionsEntities; set => Set(ref _invoiceDocDimensionsEntities, value); }
    }

    public partial class SegmentAccountEntity : BaseEntity
    {
        /// <summary>
        /// IsChecked marks the row; GLNumber is held as text, so account codes keep leading zeros
        /// and separators.
        /// </summary>
        private bool _isChecked;
        public bool IsChecked { get => _isChecked; set => Set(ref _isChecked, value); }
        private string _gLNumber;
        public string GLNumber { get => _gLNumber; set => Set(ref _gLNumber, value); }
    }

    /// <summary>The choice a report filter offers: all items, the selected ones, or a search.</summary>
    public partial class SelectionControlEntity : BaseEntity
    {
        /// <summary>
        /// IsAll, IsSelected and IsSearch are independent bools; setting one does not clear the
        /// others, so all three can read true at once.
        /// </summary>
        private bool _isAll;
        public bool IsAll { get => _isAll; set => Set(ref _isAll, value); }
        private bool _isSelected;
        public bool IsSelected { get => _isSelected; set => Set(ref _isSelected, value); }
        private bool _isSearch;
        public bool IsSearch { get => _isSearch; set => Set(ref _isSearch, value); }
    }

    public partial class SelectionControlItemsEntity : BaseEntity
    {
        /// <summary>
        /// Seven independent flags; nothing here keeps them exclusive, and IsAll does not set or
        /// clear the rest.
        /// </summary>
        private bool _isAssets;
        public bool IsAssets { get => _isAssets; set => Set(ref _isAssets, value); }
        private bool _isAll;
        public bool IsAll { get => _isAll; set => Set(ref _isAll, value); }
        private bool _isCategory;
        public bool IsCategory { get => _isCategory; set => Set(ref _isCategory, value); }
        private bool _isAccountSets;
        public bool IsAccountSets { get => _isAccountSets; set => Set(ref _isAccountSets, value); }
        private bool _isItems;
        public bool IsItems { get => _isItems; set => Set(ref _isItems, value); }
        private bool _isService;
        public bool IsService { get => _isService; set => Set(ref _isService, value); }
        private bool _isBuyout;
        public bool IsBuyout { get => _isBuyout; set => Set(ref _isBuyout, value); }
    }

    public partial class SerialNumberAdjustEntity : BaseEntity
    {
        /// <summary>
        /// LineNumber is an int while BinID is a long; Bin is the bin's text and is not looked up
        /// from BinID here.
        /// </summary>
        private int _lineNumber;
        public int LineNumber { get => _lineNumber; set => Set(ref _lineNumber, value); }
        private string _serialNumber;
        public string SerialNumber { get => _serialNumber; set => Set(ref _serialNumber, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private decimal _quantity;
        public decimal Quantity { get => _quantity; set => Set(ref _quantity, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        /// <summary>
        /// IsExpiryDateExists is stored separately from ExpiryDate, so it can be true while
        /// ExpiryDate is null.
        /// </summary>
        private bool _isExpiryDateExists;
        public bool IsExpiryDateExists { get => _isExpiryDateExists; set => Set(ref _isExpiryDateExists, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        /// <summary>
        /// SerialLotType and LastStatus are int codes whose default 0 cannot be told apart from an
        /// explicit 0.
        /// </summary>
        private int _serialLotType;
        public int SerialLotType { get => _serialLotType; set => Set(ref _serialLotType, value); }
        private bool _isDimensionExists;
        public bool IsDimensionExists { get => _isDimensionExists; set => Set(ref _isDimensionExists, value); }
        private string _dimension;
        public string Dimension { get => _dimension; set => Set(ref _dimension, value); }
        private long _binID;
        public long BinID { get => _binID; set => Set(ref _binID, value); }
        private string _bin;
        public string Bin { get => _bin; set => Set(ref _bin, value); }
        private DateTime? _expiryDate;
        public DateTime? ExpiryDate { get => _expiryDate; set => Set(ref _expiryDate, value); }
        private string _lastDoc;
        public string LastDoc { get => _lastDoc; set => Set(ref _lastDoc, value); }
        private int _lastStatus;
        public int LastStatus { get => _lastStatus; set => Set(ref _lastStatus, value); }
    }

    public partial class SerialNumberEntity : BaseEntity
    {
        /// <summary>
        /// Each current value pairs with an Old* value (OldSerialNumber, OldQuantity, OldExpiryDate
        /// and others). Writing the current value never fills the old one, so both are whatever was
        /// last assigned.
        /// </summary>
        private string _serialNumber;
        public string SerialNumber { get => _serialNumber; set => Set(ref _serialNumber, value); }
        private decimal _quantity;
        public decimal Quantity { get => _quantity; set => Set(ref _quantity, value); }
        private DateTime? _expiryDate;
        public DateTime? ExpiryDate { get => _expiryDate; set => Set(ref _expiryDate, value); }
        private int _serialLotType;
        public int SerialLotType { get => _serialLotType; set => Set(ref _serialLotType, value); }
        private string _oldSerialNumber;
        public string OldSerialNumber { get => _oldSerialNumber; set => Set(ref _oldSerialNumber, value); }
        /// <summary>
        /// Typed dynamic, so member access compiles unchecked; SerailNumberBinId further down is a
        /// separate long? that can differ from it.
        /// </summary>
        private dynamic _binId;
        public dynamic BinId { get => _binId; set => Set(ref _binId, value); }
        private int _lineNumber;
        public int LineNumber { get => _lineNumber; set => Set(ref _lineNumber, value); }
        private decimal _oldQuantity;
        public decimal OldQuantity { get => _oldQuantity; set => Set(ref _oldQuantity, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private string _bin;
        public string Bin { get => _bin; set => Set(ref _bin, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        private DateTime? _oldExpiryDate;
        public DateTime? OldExpiryDate { get => _oldExpiryDate; set => Set(ref _oldExpiryDate, value); }
        private string _lastDoc;
        public string LastDoc { get => _lastDoc; set => Set(ref _lastDoc, value); }
        private string _dimension;
        public string Dimension { get => _dimension; set => Set(ref _dimension, value); }
        private int _lastStatus;
        public int LastStatus { get => _lastStatus; set => Set(ref _lastStatus, value); }
        private bool _isExpiryDateExists;
        public bool IsExpiryDateExists { get => _isExpiryDateExists; set => Set(ref _isExpiryDateExists, value); }
        private bool _isDimensionExists;
        public bool IsDimensionExists { get => _isDimensionExists; set => Set(ref _isDimensionExists, value); }
        private string _oldLocation;
        public string OldLocation { get => _oldLocation; set => Set(ref _oldLocation, value); }
        private int _oldSerialLotType;
        public int OldSerialLotType { get => _oldSerialLotType; set => Set(ref _oldSerialLotType, value); }
        private string _oldLastDoc;
        public string OldLastDoc { get => _oldLastDoc; set => Set(ref _oldLastDoc, value); }
        private int _oldLastStatus;
        public int OldLastStatus { get => _oldLastStatus; set => Set(ref _oldLastStatus, value); }
        private int _oldLineNumber;
        public int OldLineNumber { get => _oldLineNumber; set => Set(ref _oldLineNumber, value); }
        private string _invSerialType;
        public string InvSerialType { get => _invSerialType; set => Set(ref _invSerialType, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private bool _isBinPicking;
        public bool IsBinPicking { get => _isBinPicking; set => Set(ref _isBinPicking, value); }
        /// <summary>
        /// A Guid defaulting to Guid.Empty; Dimension above is the text form and is not derived
        /// from it here.
        /// </summary>
        private Guid _dimensionGuId;
        public Guid DimensionGuId { get => _dimensionGuId; set => Set(ref _dimensionGuId, value); }
        private string _autLoadSN;
        public string AutLoadSN { get => _autLoadSN; set => Set(ref _autLoadSN, value); }
        /// <summary>
        /// A nullable long, so "no bin" can be null, while BinId above can hold any type at all.
        /// </summary>
        private long? _serailNumberBinId;
        public long? SerailNumberBinId { get => _serailNumberBinId; set => Set(ref _serailNumberBinId, value); }
        /// <summary>
        /// AvailQty and NeededQty are separate decimals; nothing here compares them or blocks
        /// NeededQty from exceeding AvailQty.
        /// </summary>
        private decimal _availQty;
        public decimal AvailQty { get => _availQty; set => Set(ref _availQty, value); }
        private decimal _neededQty;
        public decimal NeededQty { get => _neededQty; set => Set(ref _neededQty, value); }
        private bool _isFromWarehouseMap;
        public bool IsFromWarehouseMap { get => _isFromWarehouseMap; set => Set(ref _isFromWarehouseMap, value); }
        private bool _isWHMapItemLoadingProceed;
        public bool IsWHMapItemLoadingProceed { get => _isWHMapItemLoadingProceed; set => Set(ref _isWHMapItemLoadingProceed, value); }
    }

    public partial class SerialNumberTrackingEntity : BaseEntity
    {
        /// <summary>
        /// Type is an int code; SerialNumber and PartNumber are text.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private string _serialNumber;
        public string SerialNumber { get => _serialNumber; set => Set(ref _serialNumber, value); }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get => _updatedDate; set => Set(ref _updatedDate, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        /// <summary>
        /// IsExpired is stored, not computed from ExpiryDate, so it can read false for a date
        /// already past until someone assigns it.
        /// </summary>
        private bool _isExpired;
        public bool IsExpired { get => _isExpired; set => Set(ref _isExpired, value); }
        private DateTime? _expiryDate;
        public DateTime? ExpiryDate { get => _expiryDate; set => Set(ref _expiryDate, value); }
        private decimal _quantity;
        public decimal Quantity { get => _quantity; set => Set(ref _quantity, value); }
        private string _binCode;
        public string BinCode { get => _binCode; set => Set(ref _binCode, value); }
    }

    public partial class SerialNumbersListEntity : BaseEntity
    {
        /// <summary>
        /// BinID is a long while Bin is text; IsExpiryDate is a flag kept apart from the nullable
        /// ExpiryDate.
        /// </summary>
        private decimal _quantity;
        public decimal Quantity { get => _quantity; set => Set(ref _quantity, value); }
        private string _serialLotNumber;
        public string SerialLotNumber { get => _serialLotNumber; set => Set(ref _serialLotNumber, value); }
        private long _binID;
        public long BinID { get => _binID; set => Set(ref _binID, value); }
        private bool _isSelected;
        public bool IsSelected { get => _isSelected; set => Set(ref _isSelected, value); }
        private string _dimensions;
        public string Dimensions { get => _dimensions; set => Set(ref _dimensions, value); }
        private DateTime? _expiryDate;
        public DateTime? ExpiryDate { get => _expiryDate; set => Set(ref _expiryDate, value); }
        private string _bin;
        public string Bin { get => _bin; set => Set(ref _bin, value); }
        private bool _isExpiryDate;
        public bool IsExpiryDate { get => _isExpiryDate; set => Set(ref _isExpiryDate, value); }
    }

    public partial class SerialNumbersSetEntity : BaseEntity
    {
        /// <summary>
        /// A bag of lookup parameters; InventoryType and TransactionType are int codes, and the Is*
        /// flags are independent.
        /// </summary>
        private int _inventoryType;
        public int InventoryType { get => _inventoryType; set => Set(ref _inventoryType, value); }
        private bool _isExpiryDate;
        public bool IsExpiryDate { get => _isExpiryDate; set => Set(ref _isExpiryDate, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private string _searchText;
        public string SearchText { get => _searchText; set => Set(ref _searchText, value); }
        private bool _isManReversal;
        public bool IsManReversal { get => _isManReversal; set => Set(ref _isManReversal, value); }
        private int _transactionType;
        public int TransactionType { get => _transactionType; set => Set(ref _transactionType, value); }
        private bool _isPickTicket;
        public bool IsPickTicket { get => _isPickTicket; set => Set(ref _isPickTicket, value); }
        private bool _isSalesOrder;
        public bool IsSalesOrder { get => _isSalesOrder; set => Set(ref _isSalesOrder, value); }
        private bool _isDimensions;
        public bool IsDimensions { get => _isDimensions; set => Set(ref _isDimensions, value); }
        private string _manRevJobNumber;
        public string ManRevJobNumber { get => _manRevJobNumber; set => Set(ref _manRevJobNumber, value); }
        /// <summary>
        /// WIPReturn is an int and IsWIPReturn a bool, each with its own field; setting one leaves
        /// the other unchanged.
        /// </summary>
        private int _wIPReturn;
        public int WIPReturn { get => _wIPReturn; set => Set(ref _wIPReturn, value); }
        private bool _isWIPReturn;
        public bool IsWIPReturn { get => _isWIPReturn; set => Set(ref _isWIPReturn, value); }
        /// <summary>
        /// BinIds is a single string, so any list of ids it holds is text that a reader has to
        /// split itself.
        /// </summary>
        private string _binIds;
        public string BinIds { get => _binIds; set => Set(ref _binIds, value); }
        private string _pkTkDocID;
        public string PkTkDocID { get => _pkTkDocID; set => Set(ref _pkTkDocID, value); }
        private int _dAAccrualType;
        public int DAAccrualType { get => _dAAccrualType; set => Set(ref _dAAccrualType, value); }
        private string _dADocID;
        public string DADocID { get => _dADocID; set => Set(ref _dADocID, value); }
        private bool _isSalesInvoice;
        public bool IsSalesInvoice { get => _isSalesInvoice; set => Set(ref _isSalesInvoice, value); }
        private bool _isAdjusting;
        public bool IsAdjusting { get => _isAdjusting; set => Set(ref _isAdjusting, value); }
        private bool _isConvertingDA;
        public bool IsConvertingDA { get => _isConvertingDA; set => Set(ref _isConvertingDA, value); }
    }

    public partial class SerialTrackingEntity : BaseEntity
    {
        /// <summary>
        /// Status and StatusNext, and Location and LocationNext, are stored pairs; nothing moves a
        /// next value into the current one.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _serialNumber;
        public string SerialNumber { get => _serialNumber; set => Set(ref _serialNumber, value); }
        private string _status;
        public string Status { get => _status; set => Set(ref _status, value); }
        private string _statusNext;
        public string StatusNext { get => _statusNext; set => Set(ref _statusNext, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private string _locationNext;
        public string LocationNext { get => _locationNext; set => Set(ref _locationNext, value); }
        /// <summary>
        /// The counts are decimals, so they can hold fractions; nothing here compares LocExtCount,
        /// TrackCount and SerialExtCount.
        /// </summary>
        private decimal _locExtCount;
        public decimal LocExtCount { get => _locExtCount; set => Set(ref _locExtCount, value); }
        private decimal _trackCount;
        public decimal TrackCount { get => _trackCount; set => Set(ref _trackCount, value); }
        private decimal _serialExtCount;
        public decimal SerialExtCount { get => _serialExtCount; set => Set(ref _serialExtCount, value); }
    }

    public partial class ServiceTypesEntity : BaseEntity
    {
        /// <summary>
        /// ServiceTypeCode and ServiceTypeDesc are text; ID is a long and IsInactive a flag
        /// defaulting to false.
        /// </summary>
        private string _serviceTypeCode;
        public string ServiceTypeCode { get => _serviceTypeCode; set => Set(ref _serviceTypeCode, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        private string _serviceTypeDesc;
        public string ServiceTypeDesc { get => _serviceTypeDesc; set => Set(ref _serviceTypeDesc, value); }
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
    }

    public partial class ServiceableItemHistoryEntity : BaseEntity
    {
        /// <summary>
        /// A single job number held as text.
        /// </summary>
        private string _jobNumber;
        public string JobNumber { get => _jobNumber; set => Set(ref _jobNumber, value); }
    }

    public partial class ServiceableItemImgEntity : BaseEntity
    {
        /// <summary>
        /// ImageData is a byte[], so changing its contents bypasses the setter; IsDefaultImage is
        /// per image, and nothing keeps only one image marked default.
        /// </summary>
        private int _imageID;
        public int ImageID { get => _imageID; set => Set(ref _imageID, value); }
        private byte[] _imageData;
        public byte[] ImageData { get => _imageData; set => Set(ref _imageData, value); }
        private bool _isDefaultImage;
        public bool IsDefaultImage { get => _isDefaultImage; set => Set(ref _isDefaultImage, value); }
    }

    public partial class ServiceableItemTypeOptFieldsEntity : BaseEntity
    {
        /// <summary>
        /// One optional-field definition with its current value. FieldType and SelectedFieldType
        /// are separate ints, so changing the selection does not change FieldType.
        /// </summary>
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        /// <summary>
        /// ItemList is one string, while ItemListForComboEntities further down is a collection;
        /// neither is built from the other here.
        /// </summary>
        private string _itemList;
        public string ItemList { get => _itemList; set => Set(ref _itemList, value); }
        private int _fieldType;
        public int FieldType { get => _fieldType; set => Set(ref _fieldType, value); }
        private string _value;
        public string Value { get => _value; set => Set(ref _value, value); }
        private int _selectedFieldType;
        public int SelectedFieldType { get => _selectedFieldType; set => Set(ref _selectedFieldType, value); }
        private bool _isEnabledItemList;
        public bool IsEnabledItemList { get => _isEnabledItemList; set => Set(ref _isEnabledItemList, value); }
        private int _fieldId;
        public int FieldId { get => _fieldId; set => Set(ref _fieldId, value); }
        /// <summary>
        /// IsMandatory is only stored; nothing here checks that Value is filled in when it is true.
        /// </summary>
        private bool _isMandatory;
        public bool IsMandatory { get => _isMandatory; set => Set(ref _isMandatory, value); }
        private ObservableCollection<ItemListEntity> _itemListForComboEntities;
        public ObservableCollection<ItemListEntity> ItemListForComboEntities { get => _itemListForComboEntities; set => Set(ref _itemListForComboEntities, value); }
        private string _fieldName;
        public string FieldName { get => _fieldName; set => Set(ref _fieldName, value); }
        private int _displayOrder;
        public int DisplayOrder { get => _displayOrder; set => Set(ref _displayOrder, value); }
        /// <summary>
        /// CreatedDate and UpdatedDate are non-nullable and read DateTime.MinValue when unset.
        /// </summary>
        private DateTime _createdDate;
        public DateTime CreatedDate { get => _createdDate; set => Set(ref _createdDate, value); }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get => _updatedDate; set => Set(ref _updatedDate, value); }
        private bool _isVisibleItemListBtn;
        public bool IsVisibleItemListBtn { get => _isVisibleItemListBtn; set => Set(ref _isVisibleItemListBtn, value); }
    }

    public partial class ServiceableItemTypesEntity : BaseEntity
    {
        /// <summary>
        /// ServiceableItemTypeId is a long and ServiceableItemTypeCode its text code;
        /// FrequencyOfService is a decimal that defaults to 0.
        /// </summary>
        private string _serviceableItemTypeCode;
        public string ServiceableItemTypeCode { get => _serviceableItemTypeCode; set => Set(ref _serviceableItemTypeCode, value); }
        private long _serviceableItemTypeId;
        public long ServiceableItemTypeId { get => _serviceableItemTypeId; set => Set(ref _serviceableItemTypeId, value); }
        private string _serviceableItemTypeDescription;
        public string ServiceableItemTypeDescription { get => _serviceableItemTypeDescription; set => Set(ref _serviceableItemTypeDescription, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        private decimal _frequencyOfService;
        public decimal FrequencyOfService { get => _frequencyOfService; set => Set(ref _frequencyOfService, value); }
    }

    public partial class ServiceableItemsEntity : BaseEntity
    {
        /// <summary>
        /// ServiceableItemTypeId (long) and ServiceableItemTypeCode (string) both appear here and
        /// are not kept in step.
        /// </summary>
        private bool _isInternalAsset;
        public bool IsInternalAsset { get => _isInternalAsset; set => Set(ref _isInternalAsset, value); }
        private string _serviceableItemName;
        public string ServiceableItemName { get => _serviceableItemName; set => Set(ref _serviceableItemName, value); }
        private string _serviceableItemCode;
        public string ServiceableItemCode { get => _serviceableItemCode; set => Set(ref _serviceableItemCode, value); }
        private string _assetNumber;
        public string AssetNumber { get => _assetNumber; set => Set(ref _assetNumber, value); }
        private string _assetServiceCostAccount;
        public string AssetServiceCostAccount { get => _assetServiceCostAccount; set => Set(ref _assetServiceCostAccount, value); }
        private string _customerCode;
        public string CustomerCode { get => _customerCode; set => Set(ref _customerCode, value); }
        private string _ownerCode;
        public string OwnerCode { get => _ownerCode; set => Set(ref _ownerCode, value); }
        private string _customerDetails;
        public string CustomerDetails { get => _customerDetails; set => Set(ref _customerDetails, value); }
        private string _ownerDetails;
        public string OwnerDetails { get => _ownerDetails; set => Set(ref _ownerDetails, value); }
        /// <summary>
        /// CreatedDate is non-nullable, while LastServiceDate and NextServiceDate are nullable;
        /// NextServiceDate is not computed from LastServiceDate.
        /// </summary>
        private DateTime _createdDate;
        public DateTime CreatedDate { get => _createdDate; set => Set(ref _createdDate, value); }
        private long _serviceableItemTypeId;
        public long ServiceableItemTypeId { get => _serviceableItemTypeId; set => Set(ref _serviceableItemTypeId, value); }
        private string _serviceableItemDescription;
        public string ServiceableItemDescription { get => _serviceableItemDescription; set => Set(ref _serviceableItemDescription, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        private DateTime? _lastServiceDate;
        public DateTime? LastServiceDate { get => _lastServiceDate; set => Set(ref _lastServiceDate, value); }
        private DateTime? _nextServiceDate;
        public DateTime? NextServiceDate { get => _nextServiceDate; set => Set(ref _nextServiceDate, value); }
        private string _shipTo;
        public string ShipTo { get => _shipTo; set => Set(ref _shipTo, value); }
        private string _addInfo;
        public string AddInfo { get => _addInfo; set => Set(ref _addInfo, value); }
        private string _createdBy;
        public string CreatedBy { get => _createdBy; set => Set(ref _createdBy, value); }
        /// <summary>
        /// An ObservableCollection that starts null; adding images raises CollectionChanged, not
        /// this setter.
        /// </summary>
        private ObservableCollection<ImageDataEntity> _serviceableItemImageList;
        public ObservableCollection<ImageDataEntity> ServiceableItemImageList { get => _serviceableItemImageList; set => Set(ref _serviceableItemImageList, value); }
        private string _serviceableItemTypeCode;
        public string ServiceableItemTypeCode { get => _serviceableItemTypeCode; set => Set(ref _serviceableItemTypeCode, value); }
        private string _assetDesc;
        public string AssetDesc { get => _assetDesc; set => Set(ref _assetDesc, value); }
        private string _accountDescription;
        public string AccountDescription { get => _accountDescription; set => Set(ref _accountDescription, value); }
        private string _code;
        public string Code { get => _code; set => Set(ref _code, value); }
    }

    public partial class SetLotNumberAllowEntity : BaseEntity
    {
        /// <summary>
        /// Three text keys for a lot-number check; all start null.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _lotNumber;
        public string LotNumber { get => _lotNumber; set => Set(ref _lotNumber, value); }
        private string _pONumber;
        public string PONumber { get => _pONumber; set => Set(ref _pONumber, value); }
    }

    public partial class SetSerialNumbersAlreadyExistsEntity : BaseEntity
    {
        /// <summary>
        /// The Is* flags (IsInvTransferOut, IsInventoryAdjIn, IsInventoryStockIn, IsGRV, IsPosted)
        /// are independent, so more than one can be true.
        /// </summary>
        private string _docNumber;
        public string DocNumber { get => _docNumber; set => Set(ref _docNumber, value); }
        private int _lineNumber;
        public int LineNumber { get => _lineNumber; set => Set(ref _lineNumber, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _serialNumber;
        public string SerialNumber { get => _serialNumber; set => Set(ref _serialNumber, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private bool _isInvTransferOut;
        public bool IsInvTransferOut { get => _isInvTransferOut; set => Set(ref _isInvTransferOut, value); }
        private bool _isInventoryAdjIn;
        public bool IsInventoryAdjIn { get => _isInventoryAdjIn; set => Set(ref _isInventoryAdjIn, value); }
        private bool _isInventoryStockIn;
        public bool IsInventoryStockIn { get => _isInventoryStockIn; set => Set(ref _isInventoryStockIn, value); }
        private bool _isGRV;
        public bool IsGRV { get => _isGRV; set => Set(ref _isGRV, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private bool _isPosted;
        public bool IsPosted { get => _isPosted; set => Set(ref _isPosted, value); }
    }

    public partial class ShipmentDTPartialEntity : BaseEntity
    {
        /// <summary>
        /// ShipQuantity, InvQuantity and InvRemQuantity are separate decimals; InvRemQuantity is
        /// not worked out here as InvQuantity minus ShipQuantity.
        /// </summary>
        private decimal _shipQuantity;
        public decimal ShipQuantity { get => _shipQuantity; set => Set(ref _shipQuantity, value); }
        private string _invDocumentID;
        public string InvDocumentID { get => _invDocumentID; set => Set(ref _invDocumentID, value); }
        private int _lineNumber;
        public int LineNumber { get => _lineNumber; set => Set(ref _lineNumber, value); }
        private string _shipTo;
        public string ShipTo { get => _shipTo; set => Set(ref _shipTo, value); }
        private string _customer;
        public string Customer { get => _customer; set => Set(ref _customer, value); }
        private decimal _invRemQuantity;
        public decimal InvRemQuantity { get => _invRemQuantity; set => Set(ref _invRemQuantity, value); }
        private string _notes;
        public string Notes { get => _notes; set => Set(ref _notes, value); }
        private string _soldTo;
        public string SoldTo { get => _soldTo; set => Set(ref _soldTo, value); }
        private decimal _invQuantity;
        public decimal InvQuantity { get => _invQuantity; set => Set(ref _invQuantity, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _route;
        public string Route { get => _route; set => Set(ref _route, value); }
        private decimal _priceEaInc;
        public decimal PriceEaInc { get => _priceEaInc; set => Set(ref _priceEaInc, value); }
        private decimal _itemWeight;
        public decimal ItemWeight { get => _itemWeight; set => Set(ref _itemWeight, value); }
        /// <summary>
        /// SequenceNumber is an int defaulting to 0, so an unassigned row sorts with any row given
        /// 0.
        /// </summary>
        private int _sequenceNumber;
        public int SequenceNumber { get => _sequenceNumber; set => Set(ref _sequenceNumber, value); }
    }

    public partial class ShipmentEnquiryEntity : BaseEntity
    {
        /// <summary>
        /// A single document id held as text.
        /// </summary>
        private string _documentID;
        public string DocumentID { get => _documentID; set => Set(ref _documentID, value); }
    }

    public partial class ShipmentEntity : BaseEntity
    {
        /// <summary>
        /// IsSelected marks the row; Type is an int code here, unlike the string Type on
        /// ShipmentPartialEntity.
        /// </summary>
        private bool _isSelected;
        public bool IsSelected { get => _isSelected; set => Set(ref _isSelected, value); }
        private string _shipDocID;
        public string ShipDocID { get => _shipDocID; set => Set(ref _shipDocID, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        private DateTime _journalDate;
        public DateTime JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private DateTime _required;
        public DateTime Required { get => _required; set => Set(ref _required, value); }
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        private string _trackingNo;
        public string TrackingNo { get => _trackingNo; set => Set(ref _trackingNo, value); }
        private string _wayBillNo;
        public string WayBillNo { get => _wayBillNo; set => Set(ref _wayBillNo, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private string _delVehicleCode;
        public string DelVehicleCode { get => _delVehicleCode; set => Set(ref _delVehicleCode, value); }
        private string _delDriverCode;
        public string DelDriverCode { get => _delDriverCode; set => Set(ref _delDriverCode, value); }
        private string _delRouteCode;
        public string DelRouteCode { get => _delRouteCode; set => Set(ref _delRouteCode, value); }
        /// <summary>
        /// VolW, VolH and VolD are stored beside CuVol, which is not computed from them: with 2, 3
        /// and 4 the product 24 appears only if it is assigned.
        /// </summary>
        private decimal _volW;
        public decimal VolW { get => _volW; set => Set(ref _volW, value); }
        private decimal _volH;
        public decimal VolH { get => _volH; set => Set(ref _volH, value); }
        private decimal _volD;
        public decimal VolD { get => _volD; set => Set(ref _volD, value); }
        private decimal _cuVol;
        public decimal CuVol { get => _cuVol; set => Set(ref _cuVol, value); }
        private decimal _weight;
        public decimal Weight { get => _weight; set => Set(ref _weight, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _notes;
        public string Notes { get => _notes; set => Set(ref _notes, value); }
        /// <summary>
        /// SystemDate, JournalDate and Required are non-nullable and read DateTime.MinValue until
        /// assigned.
        /// </summary>
        private DateTime _systemDate;
        public DateTime SystemDate { get => _systemDate; set => Set(ref _systemDate, value); }
    }

    public partial class ShipmentPartialEntity : BaseEntity
    {
        /// <summary>
        /// A shipment being built or adjusted. NextDocNumber is a long while DocumentID is text,
        /// and neither is derived from the other.
        /// </summary>
        private long _nextDocNumber;
        public long NextDocNumber { get => _nextDocNumber; set => Set(ref _nextDocNumber, value); }
        private bool _isAdjusting;
        public bool IsAdjusting { get => _isAdjusting; set => Set(ref _isAdjusting, value); }
        private DateTime _journalDate;
        public DateTime JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private DateTime _required;
        public DateTime Required { get => _required; set => Set(ref _required, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        private string _soldTo;
        public string SoldTo { get => _soldTo; set => Set(ref _soldTo, value); }
        private string _shipTo;
        public string ShipTo { get => _shipTo; set => Set(ref _shipTo, value); }
        private string _notes;
        public string Notes { get => _notes; set => Set(ref _notes, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        private string _trackingNo;
        public string TrackingNo { get => _trackingNo; set => Set(ref _trackingNo, value); }
        private string _wayBillNo;
        public string WayBillNo { get => _wayBillNo; set => Set(ref _wayBillNo, value); }
        private decimal _totalValue;
        public decimal TotalValue { get => _totalValue; set => Set(ref _totalValue, value); }
        /// <summary>
        /// Width, Height, Depth, CubeVolume, Weight, Factor and VolumetricWeight are all stored
        /// values; none is computed from the others.
        /// </summary>
        private decimal _width;
        public decimal Width { get => _width; set => Set(ref _width, value); }
        private decimal _height;
        public decimal Height { get => _height; set => Set(ref _height, value); }
        private decimal _depth;
        public decimal Depth { get => _depth; set => Set(ref _depth, value); }
        private decimal _cubeVolume;
        public decimal CubeVolume { get => _cubeVolume; set => Set(ref _cubeVolume, value); }
        private decimal _weight;
        public decimal Weight { get => _weight; set => Set(ref _weight, value); }
        /// <summary>
        /// Type is a string here, unlike the int Type on ShipmentEntity.
        /// </summary>
        private string _type;
        public string Type { get => _type; set => Set(ref _type, value); }
        private bool _isCustomerMultiple;
        public bool IsCustomerMultiple { get => _isCustomerMultiple; set => Set(ref _isCustomerMultiple, value); }
        /// <summary>
        /// Each delivery code (route, vehicle, driver) has a matching description further down; the
        /// description is not looked up from the code here.
        /// </summary>
        private string _deliveryRouteCode;
        public string DeliveryRouteCode { get => _deliveryRouteCode; set => Set(ref _deliveryRouteCode, value); }
        private string _deliveryVehicleCode;
        public string DeliveryVehicleCode { get => _deliveryVehicleCode; set => Set(ref _deliveryVehicleCode, value); }
        private string _deliveryDriverCode;
        public string DeliveryDriverCode { get => _deliveryDriverCode; set => Set(ref _deliveryDriverCode, value); }
        private string _tempGuid;
        public string TempGuid { get => _tempGuid; set => Set(ref _tempGuid, value); }
        private string _documentID;
        public string DocumentID { get => _documentID; set => Set(ref _documentID, value); }
        private decimal _volumetricWeight;
        public decimal VolumetricWeight { get => _volumetricWeight; set => Set(ref _volumetricWeight, value); }
        private decimal _factor;
        public decimal Factor { get => _factor; set => Set(ref _factor, value); }
        private string _unitOfMeasure;
        public string UnitOfMeasure { get => _unitOfMeasure; set => Set(ref _unitOfMeasure, value); }
        /// <summary>
        /// The detail and container lists start null; adding to them mutates in place without the
        /// setter.
        /// </summary>
        private List<ShipmentDTPartialEntity> _shipmentDetailList;
        public List<ShipmentDTPartialEntity> ShipmentDetailList { get => _shipmentDetailList; set => Set(ref _shipmentDetailList, value); }
        private List<ContainerEntity> _containerDetailList;
        public List<ContainerEntity> ContainerDetailList { get => _containerDetailList; set => Set(ref _containerDetailList, value); }
        private string _deliveryRouteDesc;
        public string DeliveryRouteDesc { get => _deliveryRouteDesc; set => Set(ref _deliveryRouteDesc, value); }
        private string _deliveryVehicleDesc;
        public string DeliveryVehicleDesc { get => _deliveryVehicleDesc; set => Set(ref _deliveryVehicleDesc, value); }
        private string _deliveryDriverDesc;
        public string DeliveryDriverDesc { get => _deliveryDriverDesc; set => Set(ref _deliveryDriverDesc, value); }
    }

    public partial class ShipmentPickEntity : BaseEntity
    {
        /// <summary>
        /// IsSelected marks the row; LineNo is an int and InvoiceID text.
        /// </summary>
        private bool _isSelected;
        public bool IsSelected { get => _isSelected; set => Set(ref _isSelected, value); }
        private string _invoiceID;
        public string InvoiceID { get => _invoiceID; set => Set(ref _invoiceID, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        private string _shipTo;
        public string ShipTo { get => _shipTo; set => Set(ref _shipTo, value); }
    }

    public partial class StatusResEntity : BaseEntity
    {
    }

    public partial class StatusTypesEntity : BaseEntity
    {
        /// <summary>
        /// ID is a long and Inactive a flag; SalesHelperEntity starts one of these non-null for its
        /// SelectedStatusType.
        /// </summary>
        private string _statusTypeCode;
        public string StatusTypeCode { get => _statusTypeCode; set => Set(ref _statusTypeCode, value); }
        private string _statusTypeDesc;
        public string StatusTypeDesc { get => _statusTypeDesc; set => Set(ref _statusTypeDesc, value); }
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
    }

    public partial class SubAssetEntity : BaseEntity
    {
        /// <summary>
        /// Two text codes with no link enforced between them.
        /// </summary>
        private string _subAssetCode;
        public string SubAssetCode { get => _subAssetCode; set => Set(ref _subAssetCode, value); }
        private string _assetCode;
        public string AssetCode { get => _assetCode; set => Set(ref _assetCode, value); }
    }

    public partial class SysGeneratedReportsEntity : BaseEntity
    {
    }

    public partial class TaxCodeEntity : BaseEntity
    {
        /// <summary>
        /// MinLength, MaxLength, ValidationCharacterType and AllowedJournalsCode are ints. Nothing
        /// checks that MinLength is at most MaxLength, or that the Is* switches agree with them.
        /// </summary>
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private int _validationCharacterType;
        public int ValidationCharacterType { get => _validationCharacterType; set => Set(ref _validationCharacterType, value); }
        private string _displayName;
        public string DisplayName { get => _displayName; set => Set(ref _displayName, value); }
        private int _maxLength;
        public int MaxLength { get => _maxLength; set => Set(ref _maxLength, value); }
        private int _allowedJournalsCode;
        public int AllowedJournalsCode { get => _allowedJournalsCode; set => Set(ref _allowedJournalsCode, value); }
        private int _minLength;
        public int MinLength { get => _minLength; set => Set(ref _minLength, value); }
        /// <summary>
        /// IsSetLength, IsRequiresOrderNumber and IsValidateCharacters are stored switches only;
        /// this type does not apply them to any text.
        /// </summary>
        private bool _isSetLength;
        public bool IsSetLength { get => _isSetLength; set => Set(ref _isSetLength, value); }
        private string _referenceLabel;
        public string ReferenceLabel { get => _referenceLabel; set => Set(ref _referenceLabel, value); }
        private bool _isRequiresOrderNumber;
        public bool IsRequiresOrderNumber { get => _isRequiresOrderNumber; set => Set(ref _isRequiresOrderNumber, value); }
        private bool _isDefCustomer;
        public bool IsDefCustomer { get => _isDefCustomer; set => Set(ref _isDefCustomer, value); }
        private bool _isValidateCharacters;
        public bool IsValidateCharacters { get => _isValidateCharacters; set => Set(ref _isValidateCharacters, value); }
        private bool _isDefVendor;
        public bool IsDefVendor { get => _isDefVendor; set => Set(ref _isDefVendor, value); }
        private bool _isDefPayment;
        public bool IsDefPayment { get => _isDefPayment; set => Set(ref _isDefPayment, value); }
        private bool _isDefReceipt;
        public bool IsDefReceipt { get => _isDefReceipt; set => Set(ref _isDefReceipt, value); }
    }

    public partial class TaxCodeExtDefEntity : BaseEntity
    {
        /// <summary>
        /// TaxStatus is an int code; SalesAcct and PurchAcct are account codes as text.
        /// </summary>
        private string _taxName;
        public string TaxName { get => _taxName; set => Set(ref _taxName, value); }
        private int _taxStatus;
        public int TaxStatus { get => _taxStatus; set => Set(ref _taxStatus, value); }
        private string _salesAcct;
        public string SalesAcct { get => _salesAcct; set => Set(ref _salesAcct, value); }
        private string _purchAcct;
        public string PurchAcct { get => _purchAcct; set => Set(ref _purchAcct, value); }
    }

    public partial class TaxCodeExtEntity : BaseEntity
    {
        /// <summary>
        /// Rate is a decimal and Status an int here, while TaxCodesEntity and TaxLineEntity hold
        /// Status as a string.
        /// </summary>
        private string _taxName;
        public string TaxName { get => _taxName; set => Set(ref _taxName, value); }
        private decimal _rate;
        public decimal Rate { get => _rate; set => Set(ref _rate, value); }
        private bool _isIncluded;
        public bool IsIncluded { get => _isIncluded; set => Set(ref _isIncluded, value); }
        private int _status;
        public int Status { get => _status; set => Set(ref _status, value); }
        private bool _isRefundable;
        public bool IsRefundable { get => _isRefundable; set => Set(ref _isRefundable, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
    }

    public partial class TaxCodeUpdateProcessSetEntity : BaseEntity
    {
        /// <summary>
        /// Option and Module are int codes; TaxCodeFrom and TaxCodeTo are not checked to differ.
        /// </summary>
        private int _option;
        public int Option { get => _option; set => Set(ref _option, value); }
        private int _module;
        public int Module { get => _module; set => Set(ref _module, value); }
        private string _taxCodeFrom;
        public string TaxCodeFrom { get => _taxCodeFrom; set => Set(ref _taxCodeFrom, value); }
        private string _taxCodeTo;
        public string TaxCodeTo { get => _taxCodeTo; set => Set(ref _taxCodeTo, value); }
    }

    public partial class TaxCodesEntity : BaseEntity
    {
        /// <summary>
        /// Journals and Status are strings; Rate is a decimal, and Included and Refundable are
        /// independent flags.
        /// </summary>
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        private string _journals;
        public string Journals { get => _journals; set => Set(ref _journals, value); }
        private string _taxName;
        public string TaxName { get => _taxName; set => Set(ref _taxName, value); }
        private string _status;
        public string Status { get => _status; set => Set(ref _status, value); }
        private decimal _rate;
        public decimal Rate { get => _rate; set => Set(ref _rate, value); }
        private bool _included;
        public bool Included { get => _included; set => Set(ref _included, value); }
        private bool _refundable;
        public bool Refundable { get => _refundable; set => Set(ref _refundable, value); }
    }

    public partial class TaxDefEntity : BaseEntity
    {
        /// <summary>
        /// Account numbers and their names are stored side by side; a name is not looked up from
        /// its number here.
        /// </summary>
        private string _taxName;
        public string TaxName { get => _taxName; set => Set(ref _taxName, value); }
        private string _purchaseAccountNo;
        public string PurchaseAccountNo { get => _purchaseAccountNo; set => Set(ref _purchaseAccountNo, value); }
        private string _purchaseAccountName;
        public string PurchaseAccountName { get => _purchaseAccountName; set => Set(ref _purchaseAccountName, value); }
        private string _salesAccountNo;
        public string SalesAccountNo { get => _salesAccountNo; set => Set(ref _salesAccountNo, value); }
        private string _salesAccountName;
        public string SalesAccountName { get => _salesAccountName; set => Set(ref _salesAccountName, value); }
    }

    public partial class TaxLineEntity : BaseEntity
    {
        /// <summary>
        /// Status is text; TaxAmount is stored and not computed from Rate.
        /// </summary>
        private string _status;
        public string Status { get => _status; set => Set(ref _status, value); }
        private decimal _taxAmount;
        public decimal TaxAmount { get => _taxAmount; set => Set(ref _taxAmount, value); }
        private bool _isItemExempt;
        public bool IsItemExempt { get => _isItemExempt; set => Set(ref _isItemExempt, value); }
        private bool _isSourceExempt;
        public bool IsSourceExempt { get => _isSourceExempt; set => Set(ref _isSourceExempt, value); }
        private string _taxAuthorities;
        public string TaxAuthorities { get => _taxAuthorities; set => Set(ref _taxAuthorities, value); }
        private decimal _rate;
        public decimal Rate { get => _rate; set => Set(ref _rate, value); }
        private bool _isIncluded;
        public bool IsIncluded { get => _isIncluded; set => Set(ref _isIncluded, value); }
    }

    public partial class TenderTypesEntity : BaseEntity
    {
        /// <summary>
        /// One tender type with its integration settings and the amount tendered. MethodAmount and
        /// MethodAmountF are separate decimals, and MethodAmountFormatted is text not produced from
        /// either.
        /// </summary>
        private string _name;
        public string Name { get => _name; set => Set(ref _name, value); }
        private decimal _methodAmount;
        public decimal MethodAmount { get => _methodAmount; set => Set(ref _methodAmount, value); }
        private string _gLNumber;
        public string GLNumber { get => _gLNumber; set => Set(ref _gLNumber, value); }
        /// <summary>
        /// FEFTTransaction is an int, while the many Is* flags are bools; none is derived from
        /// another.
        /// </summary>
        private int _fEFTTransaction;
        public int FEFTTransaction { get => _fEFTTransaction; set => Set(ref _fEFTTransaction, value); }
        /// <summary>
        /// DisplayOrder and MethodDisplayOrder are two separate ints; sorting by one ignores the
        /// other.
        /// </summary>
        private int _displayOrder;
        public int DisplayOrder { get => _displayOrder; set => Set(ref _displayOrder, value); }
        /// <summary>
        /// IPAddress is free text, so nothing here checks it parses as an address.
        /// </summary>
        private string _iPAddress;
        public string IPAddress { get => _iPAddress; set => Set(ref _iPAddress, value); }
        private bool _isCashGuardIntegration;
        public bool IsCashGuardIntegration { get => _isCashGuardIntegration; set => Set(ref _isCashGuardIntegration, value); }
        private bool _isAccount;
        public bool IsAccount { get => _isAccount; set => Set(ref _isAccount, value); }
        private string _merchantId;
        public string MerchantId { get => _merchantId; set => Set(ref _merchantId, value); }
        private string _methodAccount;
        public string MethodAccount { get => _methodAccount; set => Set(ref _methodAccount, value); }
        private string _tradeRootServer;
        public string TradeRootServer { get => _tradeRootServer; set => Set(ref _tradeRootServer, value); }
        private bool _isEFTIntegration;
        public bool IsEFTIntegration { get => _isEFTIntegration; set => Set(ref _isEFTIntegration, value); }
        private bool _inActive;
        public bool InActive { get => _inActive; set => Set(ref _inActive, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private string _mGAServerUrl;
        public string MGAServerUrl { get => _mGAServerUrl; set => Set(ref _mGAServerUrl, value); }
        private decimal _exchangeValue;
        public decimal ExchangeValue { get => _exchangeValue; set => Set(ref _exchangeValue, value); }
        private string _mGAUsername;
        public string MGAUsername { get => _mGAUsername; set => Set(ref _mGAUsername, value); }
        private string _mGAPassword;
        public string MGAPassword { get => _mGAPassword; set => Set(ref _mGAPassword, value); }
        private bool _isCash;
        public bool IsCash { get => _isCash; set => Set(ref _isCash, value); }
        private bool _isFEFTIntegration;
        public bool IsFEFTIntegration { get => _isFEFTIntegration; set => Set(ref _isFEFTIntegration, value); }
        private bool _isMGAIntegration;
        public bool IsMGAIntegration { get => _isMGAIntegration; set => Set(ref _isMGAIntegration, value); }
        private bool _isForeignTenderType;
        public bool IsForeignTenderType { get => _isForeignTenderType; set => Set(ref _isForeignTenderType, value); }
        /// <summary>
        /// PortNumber and EFTPort are two separate ints. A TCP port must lie in 0 to 65535, but an
        /// int accepts values outside that range, so a bad value only fails when used.
        /// </summary>
        private int _portNumber;
        public int PortNumber { get => _portNumber; set => Set(ref _portNumber, value); }
        private bool _isCashbookIntegration;
        public bool IsCashbookIntegration { get => _isCashbookIntegration; set => Set(ref _isCashbookIntegration, value); }
        private string _serverUrl;
        public string ServerUrl { get => _serverUrl; set => Set(ref _serverUrl, value); }
        private string _pEDIdList;
        public string PEDIdList { get => _pEDIdList; set => Set(ref _pEDIdList, value); }
        private bool _onAccount;
        public bool OnAccount { get => _onAccount; set => Set(ref _onAccount, value); }
        private decimal _methodAmountF;
        public decimal MethodAmountF { get => _methodAmountF; set => Set(ref _methodAmountF, value); }
        private string _currencyCode;
        public string CurrencyCode { get => _currencyCode; set => Set(ref _currencyCode, value); }
        private bool _isFEFTPrintMerchantCopy;
        public bool IsFEFTPrintMerchantCopy { get => _isFEFTPrintMerchantCopy; set => Set(ref _isFEFTPrintMerchantCopy, value); }
        private string _fEFTMerchantId;
        public string FEFTMerchantId { get => _fEFTMerchantId; set => Set(ref _fEFTMerchantId, value); }
        private bool _isPrintMerchantCopy;
        public bool IsPrintMerchantCopy { get => _isPrintMerchantCopy; set => Set(ref _isPrintMerchantCopy, value); }
        private bool _isOpenCashDrawer;
        public bool IsOpenCashDrawer { get => _isOpenCashDrawer; set => Set(ref _isOpenCashDrawer, value); }
        private bool _isFEFTMobileNumberRequired;
        public bool IsFEFTMobileNumberRequired { get => _isFEFTMobileNumberRequired; set => Set(ref _isFEFTMobileNumberRequired, value); }
        private bool _isSalesInvoice;
        public bool IsSalesInvoice { get => _isSalesInvoice; set => Set(ref _isSalesInvoice, value); }
        private bool _isLayBy;
        public bool IsLayBy { get => _isLayBy; set => Set(ref _isLayBy, value); }
        private int _eFTPort;
        public int EFTPort { get => _eFTPort; set => Set(ref _eFTPort, value); }
        /// <summary>
        /// TimeoutPeriod is an int with no unit fixed in this type.
        /// </summary>
        private int _timeoutPeriod;
        public int TimeoutPeriod { get => _timeoutPeriod; set => Set(ref _timeoutPeriod, value); }
        private string _methodAmountFormatted;
        public string MethodAmountFormatted { get => _methodAmountFormatted; set => Set(ref _methodAmountFormatted, value); }
        private bool _isTextEditEnabled;
        public bool IsTextEditEnabled { get => _isTextEditEnabled; set => Set(ref _isTextEditEnabled, value); }
        private bool _isPOS;
        public bool IsPOS { get => _isPOS; set => Set(ref _isPOS, value); }
        private string _accountDesc;
        public string AccountDesc { get => _accountDesc; set => Set(ref _accountDesc, value); }
        private string _methodReference;
        public string MethodReference { get => _methodReference; set => Set(ref _methodReference, value); }
        private int _methodDisplayOrder;
        public int MethodDisplayOrder { get => _methodDisplayOrder; set => Set(ref _methodDisplayOrder, value); }
        private bool _isMannualTransection;
        public bool IsMannualTransection { get => _isMannualTransection; set => Set(ref _isMannualTransection, value); }
        /// <summary>
        /// TenderName is separate from Name and Description; the three strings are not kept in
        /// step.
        /// </summary>
        private string _tenderName;
        public string TenderName { get => _tenderName; set => Set(ref _tenderName, value); }
    }

    public partial class TermEntity : BaseEntity
    {
        /// <summary>
        /// One payment term. StatCalculated, AllowedIn, NetCalcBy and SettleCalcBy are bytes (0 to
        /// 255), while CalCalcBy, TermType and the day counts are ints.
        /// </summary>
        private string _term;
        public string Term { get => _term; set => Set(ref _term, value); }
        private byte _statCalculated;
        public byte StatCalculated { get => _statCalculated; set => Set(ref _statCalculated, value); }
        private byte _allowedIn;
        public byte AllowedIn { get => _allowedIn; set => Set(ref _allowedIn, value); }
        private int _settleDays;
        public int SettleDays { get => _settleDays; set => Set(ref _settleDays, value); }
        private int _termType;
        public int TermType { get => _termType; set => Set(ref _termType, value); }
        private int _netDue;
        public int NetDue { get => _netDue; set => Set(ref _netDue, value); }
        /// <summary>
        /// SettleDisc is a decimal and SettleDays an int; neither is applied to anything in this
        /// type.
        /// </summary>
        private decimal _settleDisc;
        public decimal SettleDisc { get => _settleDisc; set => Set(ref _settleDisc, value); }
        private int _iSMonths;
        public int ISMonths { get => _iSMonths; set => Set(ref _iSMonths, value); }
        private byte _netCalcBy;
        public byte NetCalcBy { get => _netCalcBy; set => Set(ref _netCalcBy, value); }
        private byte _settleCalcBy;
        public byte SettleCalcBy { get => _settleCalcBy; set => Set(ref _settleCalcBy, value); }
        private int _calCalcBy;
        public int CalCalcBy { get => _calCalcBy; set => Set(ref _calCalcBy, value); }
        private bool _defCustomers;
        public bool DefCustomers { get => _defCustomers; set => Set(ref _defCustomers, value); }
        private bool _cOD;
        public bool COD { get => _cOD; set => Set(ref _cOD, value); }
        private bool _defVendors;
        public bool DefVendors { get => _defVendors; set => Set(ref _defVendors, value); }
        private bool _isHP;
        public bool IsHP { get => _isHP; set => Set(ref _isHP, value); }
        private int _dayNo;
        public int DayNo { get => _dayNo; set => Set(ref _dayNo, value); }
        private int _month1;
        public int Month1 { get => _month1; set => Set(ref _month1, value); }
        private string _descript;
        public string Descript { get => _descript; set => Set(ref _descript, value); }
    }

    public partial class TermPickerEntity : BaseEntity
    {
        /// <summary>
        /// AllowedIn is a string here but a byte on TermEntity, so copying between them needs a
        /// conversion.
        /// </summary>
        private string _term;
        public string Term { get => _term; set => Set(ref _term, value); }
        private string _allowedIn;
        public string AllowedIn { get => _allowedIn; set => Set(ref _allowedIn, value); }
    }

    public partial class TerminalSetupEntity : BaseEntity
    {
        /// <summary>
        /// TerminalId is an int; the connection details are plain strings that start null.
        /// </summary>
        private int _terminalId;
        public int TerminalId { get => _terminalId; set => Set(ref _terminalId, value); }
        private string _serverName;
        public string ServerName { get => _serverName; set => Set(ref _serverName, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _password;
        public string Password { get => _password; set => Set(ref _password, value); }
        private string _terminalCode;
        public string TerminalCode { get => _terminalCode; set => Set(ref _terminalCode, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
    }

    public partial class TradeDiscTrackingEntity : BaseEntity
    {
        /// <summary>
        /// DiscValueFrom and DiscValueTo are ints while ValueFrom and ValueTo are decimals, so
        /// moving a decimal into the int pair needs a cast that cuts off the fraction: (int)12.7m
        /// is 12.
        /// </summary>
        private Guid _matrixID;
        public Guid MatrixID { get => _matrixID; set => Set(ref _matrixID, value); }
        private string _matrixType;
        public string MatrixType { get => _matrixType; set => Set(ref _matrixType, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private int _discValueFrom;
        public int DiscValueFrom { get => _discValueFrom; set => Set(ref _discValueFrom, value); }
        private int _discValueTo;
        public int DiscValueTo { get => _discValueTo; set => Set(ref _discValueTo, value); }
        private decimal _valueFrom;
        public decimal ValueFrom { get => _valueFrom; set => Set(ref _valueFrom, value); }
        private decimal _valueTo;
        public decimal ValueTo { get => _valueTo; set => Set(ref _valueTo, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get => _updatedDate; set => Set(ref _updatedDate, value); }
    }

    public partial class TradeDiscountInv : BaseEntity
    {
        /// <summary>
        /// One discount band line with Old* copies of From, To and DiscPerc; writing the current
        /// values does not fill the old ones.
        /// </summary>
        private Guid _matrixID;
        public Guid MatrixID { get => _matrixID; set => Set(ref _matrixID, value); }
        private decimal _valueFrom;
        public decimal ValueFrom { get => _valueFrom; set => Set(ref _valueFrom, value); }
        private decimal _valueTo;
        public decimal ValueTo { get => _valueTo; set => Set(ref _valueTo, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private decimal _discPerc;
        public decimal DiscPerc { get => _discPerc; set => Set(ref _discPerc, value); }
        private decimal _oldValueFrom;
        public decimal OldValueFrom { get => _oldValueFrom; set => Set(ref _oldValueFrom, value); }
        private decimal _oldValueTo;
        public decimal OldValueTo { get => _oldValueTo; set => Set(ref _oldValueTo, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
        private decimal _oldDiscPerc;
        public decimal OldDiscPerc { get => _oldDiscPerc; set => Set(ref _oldDiscPerc, value); }
        /// <summary>
        /// Select is a plain bool; it does not add or remove the row from any collection.
        /// </summary>
        private bool _select;
        public bool Select { get => _select; set => Set(ref _select, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        private string _partNumberInv;
        public string PartNumberInv { get => _partNumberInv; set => Set(ref _partNumberInv, value); }
        private string _typeInv;
        public string TypeInv { get => _typeInv; set => Set(ref _typeInv, value); }
        private decimal _typeValue;
        public decimal TypeValue { get => _typeValue; set => Set(ref _typeValue, value); }
        private string _desc;
        public string Desc { get => _desc; set => Set(ref _desc, value); }
        private string _category;
        public string Category { get => _category; set => Set(ref _category, value); }
        /// <summary>
        /// Count is an int, and LineNo a separate int; neither is computed from the other.
        /// </summary>
        private int _count;
        public int Count { get => _count; set => Set(ref _count, value); }
    }

    public partial class TradeDiscountMatrixEntity : BaseEntity
    {
        /// <summary>
        /// MatrixType is text and TradeDiscountMatrixTypes an object holding its own MatrixType;
        /// the two strings are not kept in step.
        /// </summary>
        private string _matrixType;
        public string MatrixType { get => _matrixType; set => Set(ref _matrixType, value); }
        private TradeDiscountMatrixTypesEntity _tradeDiscountMatrixTypes;
        public TradeDiscountMatrixTypesEntity TradeDiscountMatrixTypes { get => _tradeDiscountMatrixTypes; set => Set(ref _tradeDiscountMatrixTypes, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
        private bool _applyDisc;
        public bool ApplyDisc { get => _applyDisc; set => Set(ref _applyDisc, value); }
        /// <summary>
        /// Tracking and MatrixTypesDT start null; their rows are not tied to ID here.
        /// </summary>
        private List<TradeDiscTrackingEntity> _tracking;
        public List<TradeDiscTrackingEntity> Tracking { get => _tracking; set => Set(ref _tracking, value); }
        private List<TradeDiscountMatrixTypeDTEntity> _matrixTypesDT;
        public List<TradeDiscountMatrixTypeDTEntity> MatrixTypesDT { get => _matrixTypesDT; set => Set(ref _matrixTypesDT, value); }
        /// <summary>
        /// ID is a Guid defaulting to Guid.Empty; a detail row's MatrixID points to it only if it
        /// is set to the same value.
        /// </summary>
        private Guid _iD;
        public Guid ID { get => _iD; set => Set(ref _iD, value); }
        private string _oldMatrixType;
        public string OldMatrixType { get => _oldMatrixType; set => Set(ref _oldMatrixType, value); }
    }

    public partial class TradeDiscountMatrixTypeDTEntity : BaseEntity
    {
        /// <summary>
        /// MatrixID links this row to a matrix only by value; nothing here checks that a matrix
        /// with that ID exists.
        /// </summary>
        private Guid _matrixID;
        public Guid MatrixID { get => _matrixID; set => Set(ref _matrixID, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private decimal _valueFrom;
        public decimal ValueFrom { get => _valueFrom; set => Set(ref _valueFrom, value); }
        private decimal _valueTo;
        public decimal ValueTo { get => _valueTo; set => Set(ref _valueTo, value); }
        private decimal _discPerc;
        public decimal DiscPerc { get => _discPerc; set => Set(ref _discPerc, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
    }

    public partial class TradeDiscountMatrixTypesEntity : BaseEntity
    {
        /// <summary>
        /// StartDate and FinishDate are nullable, so either end can be left open; nothing checks
        /// StartDate is before FinishDate.
        /// </summary>
        private DateTime? _startDate;
        public DateTime? StartDate { get => _startDate; set => Set(ref _startDate, value); }
        private Guid _matrixID;
        public Guid MatrixID { get => _matrixID; set => Set(ref _matrixID, value); }
        private DateTime? _finishDate;
        public DateTime? FinishDate { get => _finishDate; set => Set(ref _finishDate, value); }
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
        private string _matrixType;
        public string MatrixType { get => _matrixType; set => Set(ref _matrixType, value); }
    }

    public partial class TreeViewEntity : BaseEntity
    {
        /// <summary>
        /// A tree node held flat: Id and ParentId are strings, and Level is an int that is not
        /// derived from the parent chain.
        /// </summary>
        private bool _isChecked;
        public bool IsChecked { get => _isChecked; set => Set(ref _isChecked, value); }
        private string _id;
        public string Id { get => _id; set => Set(ref _id, value); }
        private int _level;
        public int Level { get => _level; set => Set(ref _level, value); }
        private string _title;
        public string Title { get => _title; set => Set(ref _title, value); }
        /// <summary>
        /// DisplayOrder is a string, so a plain ordinal sort puts "10" before "9"; numeric order
        /// needs a parse first.
        /// </summary>
        private string _displayOrder;
        public string DisplayOrder { get => _displayOrder; set => Set(ref _displayOrder, value); }
        private string _tabName;
        public string TabName { get => _tabName; set => Set(ref _tabName, value); }
        private bool _customCube;
        public bool CustomCube { get => _customCube; set => Set(ref _customCube, value); }
        private string _parentId;
        public string ParentId { get => _parentId; set => Set(ref _parentId, value); }
        private string _group;
        public string Group { get => _group; set => Set(ref _group, value); }
    }

    public partial class UpdateCustTranDTEntity : BaseEntity
    {
        /// <summary>
        /// CRCustTrID and CNCustTrID are longs; the amounts are separate decimals and Total is not
        /// computed from SubTotal, Discount and Vat here.
        /// </summary>
        private long _cRCustTrID;
        public long CRCustTrID { get => _cRCustTrID; set => Set(ref _cRCustTrID, value); }
        private string _creditRequestDocId;
        public string CreditRequestDocId { get => _creditRequestDocId; set => Set(ref _creditRequestDocId, value); }
        private string _creditRequestRefId;
        public string CreditRequestRefId { get => _creditRequestRefId; set => Set(ref _creditRequestRefId, value); }
        private string _creditNoteDocId;
        public string CreditNoteDocId { get => _creditNoteDocId; set => Set(ref _creditNoteDocId, value); }
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        private decimal _subTotal;
        public decimal SubTotal { get => _subTotal; set => Set(ref _subTotal, value); }
        private decimal _exchange;
        public decimal Exchange { get => _exchange; set => Set(ref _exchange, value); }
        private decimal _discount;
        public decimal Discount { get => _discount; set => Set(ref _discount, value); }
        private decimal _vat;
        public decimal Vat { get => _vat; set => Set(ref _vat, value); }
        private decimal _creditReuestCreditNoteAmount;
        public decimal CreditReuestCreditNoteAmount { get => _creditReuestCreditNoteAmount; set => Set(ref _creditReuestCreditNoteAmount, value); }
        private long _cNCustTrID;
        public long CNCustTrID { get => _cNCustTrID; set => Set(ref _cNCustTrID, value); }
    }

    public partial class UpsellItemEntity : BaseEntity
    {
        /// <summary>
        /// QtyToUse is a decimal; IsUseProportionateQty is a stored switch and does not change
        /// QtyToUse here.
        /// </summary>
        private decimal _qtyToUse;
        public decimal QtyToUse { get => _qtyToUse; set => Set(ref _qtyToUse, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _partDescription;
        public string PartDescription { get => _partDescription; set => Set(ref _partDescription, value); }
        private bool _isUseProportionateQty;
        public bool IsUseProportionateQty { get => _isUseProportionateQty; set => Set(ref _isUseProportionateQty, value); }
    }

    public partial class UserEntity : BaseEntity
    {
        /// <summary>
        /// A user record with a long list of independent permission flags. No flag implies another
        /// here: IsAdmin true leaves every other flag as it was.
        /// </summary>
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        /// <summary>
        /// Password and PasswordAgain are separate strings; this type never compares them.
        /// </summary>
        private string _password;
        public string Password { get => _password; set => Set(ref _password, value); }
        private bool _isAdmin;
        public bool IsAdmin { get => _isAdmin; set => Set(ref _isAdmin, value); }
        /// <summary>
        /// ARDepartment and APDepartment are text, while ARDept and APDept further down are
        /// nullable ints; the two forms are not kept in step.
        /// </summary>
        private string _aRDepartment;
        public string ARDepartment { get => _aRDepartment; set => Set(ref _aRDepartment, value); }
        private string _aPDepartment;
        public string APDepartment { get => _aPDepartment; set => Set(ref _aPDepartment, value); }
        private string _name;
        public string Name { get => _name; set => Set(ref _name, value); }
        private string _salesName;
        public string SalesName { get => _salesName; set => Set(ref _salesName, value); }
        private bool _isLockedOut;
        public bool IsLockedOut { get => _isLockedOut; set => Set(ref _isLockedOut, value); }
        private string _selectedDefaultCompanyLocation;
        public string SelectedDefaultCompanyLocation { get => _selectedDefaultCompanyLocation; set => Set(ref _selectedDefaultCompanyLocation, value); }
        private string _passwordAgain;
        public string PasswordAgain { get => _passwordAgain; set => Set(ref _passwordAgain, value); }
        private bool _aRPriceChangeAllowed;
        public bool ARPriceChangeAllowed { get => _aRPriceChangeAllowed; set => Set(ref _aRPriceChangeAllowed, value); }
        private bool _aRSalesPersonChangeApproval;
        public bool ARSalesPersonChangeApproval { get => _aRSalesPersonChangeApproval; set => Set(ref _aRSalesPersonChangeApproval, value); }
        private bool _aRCreditBlockSI;
        public bool ARCreditBlockSI { get => _aRCreditBlockSI; set => Set(ref _aRCreditBlockSI, value); }
        /// <summary>
        /// SelectedSegmentIndex and SelectedSegmentCodeIndex are ints, and SelectedSegmentCodeText
        /// is text; none is derived from another.
        /// </summary>
        private int _selectedSegmentIndex;
        public int SelectedSegmentIndex { get => _selectedSegmentIndex; set => Set(ref _selectedSegmentIndex, value); }
        private bool _aRCreditBlockSO;
        public bool ARCreditBlockSO { get => _aRCreditBlockSO; set => Set(ref _aRCreditBlockSO, value); }
        private string _cellNumber;
        public string CellNumber { get => _cellNumber; set => Set(ref _cellNumber, value); }
        private string _email;
        public string Email { get => _email; set => Set(ref _email, value); }
        private bool _pOSDrawers;
        public bool POSDrawers { get => _pOSDrawers; set => Set(ref _pOSDrawers, value); }
        private int _selectedSegmentCodeIndex;
        public int SelectedSegmentCodeIndex { get => _selectedSegmentCodeIndex; set => Set(ref _selectedSegmentCodeIndex, value); }
        private string _locName;
        public string LocName { get => _locName; set => Set(ref _locName, value); }
        /// <summary>
        /// SessionID is a Guid defaulting to Guid.Empty.
        /// </summary>
        private Guid _sessionID;
        public Guid SessionID { get => _sessionID; set => Set(ref _sessionID, value); }
        /// <summary>
        /// Nullable ints, so a user with no department can read null rather than 0.
        /// </summary>
        private int? _aRDept;
        public int? ARDept { get => _aRDept; set => Set(ref _aRDept, value); }
        private int? _aPDept;
        public int? APDept { get => _aPDept; set => Set(ref _aPDept, value); }
        private bool _mustChange;
        public bool MustChange { get => _mustChange; set => Set(ref _mustChange, value); }
        private bool _aRSOAdjAllowed;
        public bool ARSOAdjAllowed { get => _aRSOAdjAllowed; set => Set(ref _aRSOAdjAllowed, value); }
        private bool _aRSQAdjAllowed;
        public bool ARSQAdjAllowed { get => _aRSQAdjAllowed; set => Set(ref _aRSQAdjAllowed, value); }
        private bool _wSCreditBlockPJB;
        public bool WSCreditBlockPJB { get => _wSCreditBlockPJB; set => Set(ref _wSCreditBlockPJB, value); }
        private bool _invCatMarginApproval;
        public bool InvCatMarginApproval { get => _invCatMarginApproval; set => Set(ref _invCatMarginApproval, value); }
        private string _vendName;
        public string VendName { get => _vendName; set => Set(ref _vendName, value); }
        private bool _salesInvoice;
        public bool SalesInvoice { get => _salesInvoice; set => Set(ref _salesInvoice, value); }
        private bool _aRInvoiceAdjAllowed;
        public bool ARInvoiceAdjAllowed { get => _aRInvoiceAdjAllowed; set => Set(ref _aRInvoiceAdjAllowed, value); }
        private bool _aRLBAdjAllowed;
        public bool ARLBAdjAllowed { get => _aRLBAdjAllowed; set => Set(ref _aRLBAdjAllowed, value); }
        private bool _aRCRAdjAllowed;
        public bool ARCRAdjAllowed { get => _aRCRAdjAllowed; set => Set(ref _aRCRAdjAllowed, value); }
        private bool _aRCNAdjAllowed;
        public bool ARCNAdjAllowed { get => _aRCNAdjAllowed; set => Set(ref _aRCNAdjAllowed, value); }
        private bool _aRConfirmDeliveryAllowed;
        public bool ARConfirmDeliveryAllowed { get => _aRConfirmDeliveryAllowed; set => Set(ref _aRConfirmDeliveryAllowed, value); }
        private bool _pOSAuthPayByAccount;
        public bool POSAuthPayByAccount { get => _pOSAuthPayByAccount; set => Set(ref _pOSAuthPayByAccount, value); }
        private bool _aRCNChangesAllowed;
        public bool ARCNChangesAllowed { get => _aRCNChangesAllowed; set => Set(ref _aRCNChangesAllowed, value); }
        private string _group;
        public string Group { get => _group; set => Set(ref _group, value); }
        private bool _aPPR;
        public bool APPR { get => _aPPR; set => Set(ref _aPPR, value); }
        private bool _aRRR;
        public bool ARRR { get => _aRRR; set => Set(ref _aRRR, value); }
        private bool _iR;
        public bool IR { get => _iR; set => Set(ref _iR, value); }
        private bool _wR;
        public bool WR { get => _wR; set => Set(ref _wR, value); }
        private bool _pOSR;
        public bool POSR { get => _pOSR; set => Set(ref _pOSR, value); }
        private bool _bR;
        public bool BR { get => _bR; set => Set(ref _bR, value); }
        private bool _wSCreditBlockIJB;
        public bool WSCreditBlockIJB { get => _wSCreditBlockIJB; set => Set(ref _wSCreditBlockIJB, value); }
        private bool _aRFHQAdjAllowed;
        public bool ARFHQAdjAllowed { get => _aRFHQAdjAllowed; set => Set(ref _aRFHQAdjAllowed, value); }
        private bool _wSQuoteAdjAllowed;
        public bool WSQuoteAdjAllowed { get => _wSQuoteAdjAllowed; set => Set(ref _wSQuoteAdjAllowed, value); }
        private bool _wSProcessJobAdjAllowed;
        public bool WSProcessJobAdjAllowed { get => _wSProcessJobAdjAllowed; set => Set(ref _wSProcessJobAdjAllowed, value); }
        private bool _wSInvoiceAdjAllowed;
        public bool WSInvoiceAdjAllowed { get => _wSInvoiceAdjAllowed; set => Set(ref _wSInvoiceAdjAllowed, value); }
        private bool _wSCRAdjAllowed;
        public bool WSCRAdjAllowed { get => _wSCRAdjAllowed; set => Set(ref _wSCRAdjAllowed, value); }
        private bool _wSCNAdjAllowed;
        public bool WSCNAdjAllowed { get => _wSCNAdjAllowed; set => Set(ref _wSCNAdjAllowed, value); }
        private bool _pOSCreateCustomer;
        public bool POSCreateCustomer { get => _pOSCreateCustomer; set => Set(ref _pOSCreateCustomer, value); }
        private bool _pOSReprintInvoiceFromHistory;
        public bool POSReprintInvoiceFromHistory { get => _pOSReprintInvoiceFromHistory; set => Set(ref _pOSReprintInvoiceFromHistory, value); }
        private bool _isSelected;
        public bool IsSelected { get => _isSelected; set => Set(ref _isSelected, value); }
        private bool _pOSReversePreviousReceipts;
        public bool POSReversePreviousReceipts { get => _pOSReversePreviousReceipts; set => Set(ref _pOSReversePreviousReceipts, value); }
        private bool _pOSPayouts;
        public bool POSPayouts { get => _pOSPayouts; set => Set(ref _pOSPayouts, value); }
        private bool _pOSAuthoriseRefunds;
        public bool POSAuthoriseRefunds { get => _pOSAuthoriseRefunds; set => Set(ref _pOSAuthoriseRefunds, value); }
        private bool _pOSOpenCashDrawer;
        public bool POSOpenCashDrawer { get => _pOSOpenCashDrawer; set => Set(ref _pOSOpenCashDrawer, value); }
        private bool _pOSOpenPreviousReceipts;
        public bool POSOpenPreviousReceipts { get => _pOSOpenPreviousReceipts; set => Set(ref _pOSOpenPreviousReceipts, value); }
        private bool _pOSRePrintLastInvoice;
        public bool POSRePrintLastInvoice { get => _pOSRePrintLastInvoice; set => Set(ref _pOSRePrintLastInvoice, value); }
        private bool _isDispensingCashOnCashGuard;
        public bool IsDispensingCashOnCashGuard { get => _isDispensingCashOnCashGuard; set => Set(ref _isDispensingCashOnCashGuard, value); }
        private bool _pOSAuthoriseReturn;
        public bool POSAuthoriseReturn { get => _pOSAuthoriseReturn; set => Set(ref _pOSAuthoriseReturn, value); }
        private string _selectedSegmentCodeText;
        public string SelectedSegmentCodeText { get => _selectedSegmentCodeText; set => Set(ref _selectedSegmentCodeText, value); }
        /// <summary>
        /// LastLogin is non-nullable and reads DateTime.MinValue for a user never assigned a login
        /// time.
        /// </summary>
        private DateTime _lastLogin;
        public DateTime LastLogin { get => _lastLogin; set => Set(ref _lastLogin, value); }
        private bool _wSCNChangesAllowed;
        public bool WSCNChangesAllowed { get => _wSCNChangesAllowed; set => Set(ref _wSCNChangesAllowed, value); }
        private bool _aRDAAdjustmentApproval;
        public bool ARDAAdjustmentApproval { get => _aRDAAdjustmentApproval; set => Set(ref _aRDAAdjustmentApproval, value); }
        private bool _aRChangeDocInfo;
        public bool ARChangeDocInfo { get => _aRChangeDocInfo; set => Set(ref _aRChangeDocInfo, value); }
        private bool _aRShowStatsOnDocs;
        public bool ARShowStatsOnDocs { get => _aRShowStatsOnDocs; set => Set(ref _aRShowStatsOnDocs, value); }
        private bool _fHQCreatePurchaseOrder;
        public bool FHQCreatePurchaseOrder { get => _fHQCreatePurchaseOrder; set => Set(ref _fHQCreatePurchaseOrder, value); }
        private bool _company;
        public bool Company { get => _company; set => Set(ref _company, value); }
        private bool _wHShp;
        public bool WHShp { get => _wHShp; set => Set(ref _wHShp, value); }
        private bool _wHShpRemove;
        public bool WHShpRemove { get => _wHShpRemove; set => Set(ref _wHShpRemove, value); }
        private bool _wHCont;
        public bool WHCont { get => _wHCont; set => Set(ref _wHCont, value); }
        private bool _wHStPick;
        public bool WHStPick { get => _wHStPick; set => Set(ref _wHStPick, value); }
        private bool _wHContRemove;
        public bool WHContRemove { get => _wHContRemove; set => Set(ref _wHContRemove, value); }
        private bool _aRViewMarginPercentage;
        public bool ARViewMarginPercentage { get => _aRViewMarginPercentage; set => Set(ref _aRViewMarginPercentage, value); }
        private bool _aREditDeliveryMethod;
        public bool AREditDeliveryMethod { get => _aREditDeliveryMethod; set => Set(ref _aREditDeliveryMethod, value); }
        private bool _aRCredit;
        public bool ARCredit { get => _aRCredit; set => Set(ref _aRCredit, value); }
        private bool _aRChangeDept;
        public bool ARChangeDept { get => _aRChangeDept; set => Set(ref _aRChangeDept, value); }
        private bool _aRAllowCreditNotesAndRequestItems;
        public bool ARAllowCreditNotesAndRequestItems { get => _aRAllowCreditNotesAndRequestItems; set => Set(ref _aRAllowCreditNotesAndRequestItems, value); }
        private bool _aRPrintPreview;
        public bool ARPrintPreview { get => _aRPrintPreview; set => Set(ref _aRPrintPreview, value); }
        private bool _inventory;
        public bool Inventory { get => _inventory; set => Set(ref _inventory, value); }
        private bool _invBrowser;
        public bool InvBrowser { get => _invBrowser; set => Set(ref _invBrowser, value); }
        /// <summary>
        /// The document-number strings (InvNumber, CNNumber, CRNumber and others) are per-user text
        /// values with no counter logic here.
        /// </summary>
        private string _invNumber;
        public string InvNumber { get => _invNumber; set => Set(ref _invNumber, value); }
        private string _cNNumber;
        public string CNNumber { get => _cNNumber; set => Set(ref _cNNumber, value); }
        private string _cRNumber;
        public string CRNumber { get => _cRNumber; set => Set(ref _cRNumber, value); }
        private string _quoteNumber;
        public string QuoteNumber { get => _quoteNumber; set => Set(ref _quoteNumber, value); }
        private string _pYNumber;
        public string PYNumber { get => _pYNumber; set => Set(ref _pYNumber, value); }
        private bool _payables;
        public bool Payables { get => _payables; set => Set(ref _payables, value); }
        private bool _aPSetupPQApprovers;
        public bool APSetupPQApprovers { get => _aPSetupPQApprovers; set => Set(ref _aPSetupPQApprovers, value); }
        private bool _aPSetupIRApprovers;
        public bool APSetupIRApprovers { get => _aPSetupIRApprovers; set => Set(ref _aPSetupIRApprovers, value); }
        private string _sHNumber;
        public string SHNumber { get => _sHNumber; set => Set(ref _sHNumber, value); }
        private string _tKNumber;
        public string TKNumber { get => _tKNumber; set => Set(ref _tKNumber, value); }
        private string _mSNumber;
        public string MSNumber { get => _mSNumber; set => Set(ref _mSNumber, value); }
        private string _pINumber;
        public string PINumber { get => _pINumber; set => Set(ref _pINumber, value); }
        private string _sONumber;
        public string SONumber { get => _sONumber; set => Set(ref _sONumber, value); }
        private bool _invCanChangeSellingPrice;
        public bool InvCanChangeSellingPrice { get => _invCanChangeSellingPrice; set => Set(ref _invCanChangeSellingPrice, value); }
        private bool _aRBlockDesc;
        public bool ARBlockDesc { get => _aRBlockDesc; set => Set(ref _aRBlockDesc, value); }
        private bool _aRBlockUnit;
        public bool ARBlockUnit { get => _aRBlockUnit; set => Set(ref _aRBlockUnit, value); }
        private bool _aRBlockDiscount;
        public bool ARBlockDiscount { get => _aRBlockDiscount; set => Set(ref _aRBlockDiscount, value); }
        private bool _aRBlockTax;
        public bool ARBlockTax { get => _aRBlockTax; set => Set(ref _aRBlockTax, value); }
        private string _rCNumber;
        public string RCNumber { get => _rCNumber; set => Set(ref _rCNumber, value); }
        private string _cBNumber;
        public string CBNumber { get => _cBNumber; set => Set(ref _cBNumber, value); }
        private string _lBNumber;
        public string LBNumber { get => _lBNumber; set => Set(ref _lBNumber, value); }
        private bool _aRMatrixTypeEdit;
        public bool ARMatrixTypeEdit { get => _aRMatrixTypeEdit; set => Set(ref _aRMatrixTypeEdit, value); }
        private bool _aRMatrixTypeRemove;
        public bool ARMatrixTypeRemove { get => _aRMatrixTypeRemove; set => Set(ref _aRMatrixTypeRemove, value); }
        private bool _invShowItemCost;
        public bool InvShowItemCost { get => _invShowItemCost; set => Set(ref _invShowItemCost, value); }
        private bool _wHDelMethod;
        public bool WHDelMethod { get => _wHDelMethod; set => Set(ref _wHDelMethod, value); }
        private string _dANumber;
        public string DANumber { get => _dANumber; set => Set(ref _dANumber, value); }
        private string _quSysNumber;
        public string QuSysNumber { get => _quSysNumber; set => Set(ref _quSysNumber, value); }
        private bool _transTab;
        public bool TransTab { get => _transTab; set => Set(ref _transTab, value); }
        private bool _aPPurch;
        public bool APPurch { get => _aPPurch; set => Set(ref _aPPurch, value); }
        private bool _aPOrders;
        public bool APOrders { get => _aPOrders; set => Set(ref _aPOrders, value); }
        private bool _aPReq;
        public bool APReq { get => _aPReq; set => Set(ref _aPReq, value); }
        private bool _approvePurchaseQuotes;
        public bool ApprovePurchaseQuotes { get => _approvePurchaseQuotes; set => Set(ref _approvePurchaseQuotes, value); }
        private bool _approveInventoryRequistion;
        public bool ApproveInventoryRequistion { get => _approveInventoryRequistion; set => Set(ref _approveInventoryRequistion, value); }
        private bool _payPayments;
        public bool PayPayments { get => _payPayments; set => Set(ref _payPayments, value); }
        private bool _aROrders;
        public bool AROrders { get => _aROrders; set => Set(ref _aROrders, value); }
        private bool _aRLayby;
        public bool ARLayby { get => _aRLayby; set => Set(ref _aRLayby, value); }
        private bool _aRSales;
        public bool ARSales { get => _aRSales; set => Set(ref _aRSales, value); }
        private bool _aRQuotes;
        public bool ARQuotes { get => _aRQuotes; set => Set(ref _aRQuotes, value); }
        private bool _recReceipts;
        public bool RecReceipts { get => _recReceipts; set => Set(ref _recReceipts, value); }
        private bool _top20;
        public bool Top20 { get => _top20; set => Set(ref _top20, value); }
        private bool _receivables;
        public bool Receivables { get => _receivables; set => Set(ref _receivables, value); }
        private bool _fHQCanApprove;
        public bool FHQCanApprove { get => _fHQCanApprove; set => Set(ref _fHQCanApprove, value); }
        private bool _aRQuSysRemove;
        public bool ARQuSysRemove { get => _aRQuSysRemove; set => Set(ref _aRQuSysRemove, value); }
        private bool _coAdmin;
        public bool CoAdmin { get => _coAdmin; set => Set(ref _coAdmin, value); }
        private bool _coFileHandle;
        public bool CoFileHandle { get => _coFileHandle; set => Set(ref _coFileHandle, value); }
        private bool _trackUser;
        public bool TrackUser { get => _trackUser; set => Set(ref _trackUser, value); }
        private bool _mobPerformanceDashboard;
        public bool MobPerformanceDashboard { get => _mobPerformanceDashboard; set => Set(ref _mobPerformanceDashboard, value); }
        /// <summary>
        /// The HasAny* flags are stored, not worked out from the detailed flags, so HasAnyAR can
        /// read false while ARSales is true.
        /// </summary>
        private bool _hasAnyGL;
        public bool HasAnyGL { get => _hasAnyGL; set => Set(ref _hasAnyGL, value); }
        private bool _hasAnyGLLedgerReports;
        public bool HasAnyGLLedgerReports { get => _hasAnyGLLedgerReports; set => Set(ref _hasAnyGLLedgerReports, value); }
        private bool _hasAnyGLCenterReports;
        public bool HasAnyGLCenterReports { get => _hasAnyGLCenterReports; set => Set(ref _hasAnyGLCenterReports, value); }
        private bool _hasAnyAP;
        public bool HasAnyAP { get => _hasAnyAP; set => Set(ref _hasAnyAP, value); }
        private bool _hasAnyPayablesReports;
        public bool HasAnyPayablesReports { get => _hasAnyPayablesReports; set => Set(ref _hasAnyPayablesReports, value); }
        private bool _dashAP;
        public bool DashAP { get => _dashAP; set => Set(ref _dashAP, value); }
        private bool _hasAnyAR;
        public bool HasAnyAR { get => _hasAnyAR; set => Set(ref _hasAnyAR, value); }
        private bool _hasAnyReceivablesReports;
        public bool HasAnyReceivablesReports { get => _hasAnyReceivablesReports; set => Set(ref _hasAnyReceivablesReports, value); }
        private bool _dashAR;
        public bool DashAR { get => _dashAR; set => Set(ref _dashAR, value); }
        private bool _hasAnyWS;
        public bool HasAnyWS { get => _hasAnyWS; set => Set(ref _hasAnyWS, value); }
        private bool _hasAnyWorkshopReports;
        public bool HasAnyWorkshopReports { get => _hasAnyWorkshopReports; set => Set(ref _hasAnyWorkshopReports, value); }
        private bool _hasAnyInv;
        public bool HasAnyInv { get => _hasAnyInv; set => Set(ref _hasAnyInv, value); }
        private bool _hasAnyInventoryReports;
        public bool HasAnyInventoryReports { get => _hasAnyInventoryReports; set => Set(ref _hasAnyInventoryReports, value); }
        private bool _dashInventory;
        public bool DashInventory { get => _dashInventory; set => Set(ref _dashInventory, value); }
        private bool _hasAnyWarehouse;
        public bool HasAnyWarehouse { get => _hasAnyWarehouse; set => Set(ref _hasAnyWarehouse, value); }
        private bool _hasAnyWarehouseReports;
        public bool HasAnyWarehouseReports { get => _hasAnyWarehouseReports; set => Set(ref _hasAnyWarehouseReports, value); }
        private bool _dashWarehouse;
        public bool DashWarehouse { get => _dashWarehouse; set => Set(ref _dashWarehouse, value); }
        private bool _hasAnyManufacturing;
        public bool HasAnyManufacturing { get => _hasAnyManufacturing; set => Set(ref _hasAnyManufacturing, value); }
        private bool _hasAnyManufacturingReports;
        public bool HasAnyManufacturingReports { get => _hasAnyManufacturingReports; set => Set(ref _hasAnyManufacturingReports, value); }
        private bool _hasAnyPOS;
        public bool HasAnyPOS { get => _hasAnyPOS; set => Set(ref _hasAnyPOS, value); }
        private bool _hasAnyPOSReports;
        public bool HasAnyPOSReports { get => _hasAnyPOSReports; set => Set(ref _hasAnyPOSReports, value); }
        private bool _hasAnyBus;
        public bool HasAnyBus { get => _hasAnyBus; set => Set(ref _hasAnyBus, value); }
        private bool _hasAnyBusinessReports;
        public bool HasAnyBusinessReports { get => _hasAnyBusinessReports; set => Set(ref _hasAnyBusinessReports, value); }
        private bool _dashBusiness;
        public bool DashBusiness { get => _dashBusiness; set => Set(ref _dashBusiness, value); }
        private bool _dashCRM;
        public bool DashCRM { get => _dashCRM; set => Set(ref _dashCRM, value); }
        private bool _cRMMyActivities;
        public bool CRMMyActivities { get => _cRMMyActivities; set => Set(ref _cRMMyActivities, value); }
        private bool _cRMMyActions;
        public bool CRMMyActions { get => _cRMMyActions; set => Set(ref _cRMMyActions, value); }
        private bool _cRMUnassignedActivities;
        public bool CRMUnassignedActivities { get => _cRMUnassignedActivities; set => Set(ref _cRMUnassignedActivities, value); }
        private bool _cRMNotifications;
        public bool CRMNotifications { get => _cRMNotifications; set => Set(ref _cRMNotifications, value); }
        private bool _cRMAllActivities;
        public bool CRMAllActivities { get => _cRMAllActivities; set => Set(ref _cRMAllActivities, value); }
        private bool _cRMAllActions;
        public bool CRMAllActions { get => _cRMAllActions; set => Set(ref _cRMAllActions, value); }
        private bool _cRMReports;
        public bool CRMReports { get => _cRMReports; set => Set(ref _cRMReports, value); }
        private bool _cRMDashboard;
        public bool CRMDashboard { get => _cRMDashboard; set => Set(ref _cRMDashboard, value); }
        private bool _hasAnySMS;
        public bool HasAnySMS { get => _hasAnySMS; set => Set(ref _hasAnySMS, value); }
        private bool _hasAnySMSReports;
        public bool HasAnySMSReports { get => _hasAnySMSReports; set => Set(ref _hasAnySMSReports, value); }
        private bool _hasAnyFixedAssets;
        public bool HasAnyFixedAssets { get => _hasAnyFixedAssets; set => Set(ref _hasAnyFixedAssets, value); }
        private bool _hasAnyFixedAssetsReports;
        public bool HasAnyFixedAssetsReports { get => _hasAnyFixedAssetsReports; set => Set(ref _hasAnyFixedAssetsReports, value); }
        private bool _mainSum;
        public bool MainSum { get => _mainSum; set => Set(ref _mainSum, value); }
        private bool _hasAnyDashboards;
        public bool HasAnyDashboards { get => _hasAnyDashboards; set => Set(ref _hasAnyDashboards, value); }
        private bool _dashMain;
        public bool DashMain { get => _dashMain; set => Set(ref _dashMain, value); }
        private bool _bITab;
        public bool BITab { get => _bITab; set => Set(ref _bITab, value); }
        private bool _bICubeAdd;
        public bool BICubeAdd { get => _bICubeAdd; set => Set(ref _bICubeAdd, value); }
        private bool _bICubeEdit;
        public bool BICubeEdit { get => _bICubeEdit; set => Set(ref _bICubeEdit, value); }
        private bool _bICubeDelete;
        public bool BICubeDelete { get => _bICubeDelete; set => Set(ref _bICubeDelete, value); }
        private bool _pOSCash;
        public bool POSCash { get => _pOSCash; set => Set(ref _pOSCash, value); }
        private bool _dashManage;
        public bool DashManage { get => _dashManage; set => Set(ref _dashManage, value); }
        private bool _bIViewAdd;
        public bool BIViewAdd { get => _bIViewAdd; set => Set(ref _bIViewAdd, value); }
        private bool _bIViewEdit;
        public bool BIViewEdit { get => _bIViewEdit; set => Set(ref _bIViewEdit, value); }
        private bool _bIViewDelete;
        public bool BIViewDelete { get => _bIViewDelete; set => Set(ref _bIViewDelete, value); }
        private bool _aRChangeCustOnSO;
        public bool ARChangeCustOnSO { get => _aRChangeCustOnSO; set => Set(ref _aRChangeCustOnSO, value); }
        private bool _aRChangeCustOnSQ;
        public bool ARChangeCustOnSQ { get => _aRChangeCustOnSQ; set => Set(ref _aRChangeCustOnSQ, value); }
        private bool _aRCreditRequestsRemove;
        public bool ARCreditRequestsRemove { get => _aRCreditRequestsRemove; set => Set(ref _aRCreditRequestsRemove, value); }
        private bool _aROrdersRemove;
        public bool AROrdersRemove { get => _aROrdersRemove; set => Set(ref _aROrdersRemove, value); }
        private bool _wSProcessJobRemove;
        public bool WSProcessJobRemove { get => _wSProcessJobRemove; set => Set(ref _wSProcessJobRemove, value); }
        private bool _aRQuotesRemove;
        public bool ARQuotesRemove { get => _aRQuotesRemove; set => Set(ref _aRQuotesRemove, value); }
        private bool _wSQuoteRemove;
        public bool WSQuoteRemove { get => _wSQuoteRemove; set => Set(ref _wSQuoteRemove, value); }
        private bool _aRChangeCenter;
        public bool ARChangeCenter { get => _aRChangeCenter; set => Set(ref _aRChangeCenter, value); }
        private bool _gLLRTranEntryType;
        public bool GLLRTranEntryType { get => _gLLRTranEntryType; set => Set(ref _gLLRTranEntryType, value); }
        private bool _recReceiptsReversal;
        public bool RecReceiptsReversal { get => _recReceiptsReversal; set => Set(ref _recReceiptsReversal, value); }
        private bool _wSReceiptsReversal;
        public bool WSReceiptsReversal { get => _wSReceiptsReversal; set => Set(ref _wSReceiptsReversal, value); }
        private bool _wSPrintPreview;
        public bool WSPrintPreview { get => _wSPrintPreview; set => Set(ref _wSPrintPreview, value); }
        private bool _wSViewMarginPercentage;
        public bool WSViewMarginPercentage { get => _wSViewMarginPercentage; set => Set(ref _wSViewMarginPercentage, value); }
        private bool _wSCreditNote;
        public bool WSCreditNote { get => _wSCreditNote; set => Set(ref _wSCreditNote, value); }
        private bool _wSCreditRequest;
        public bool WSCreditRequest { get => _wSCreditRequest; set => Set(ref _wSCreditRequest, value); }
        private bool _wSCreditRequestsRemove;
        public bool WSCreditRequestsRemove { get => _wSCreditRequestsRemove; set => Set(ref _wSCreditRequestsRemove, value); }
        private bool _wSAllowCreditNotesAndRequestItems;
        public bool WSAllowCreditNotesAndRequestItems { get => _wSAllowCreditNotesAndRequestItems; set => Set(ref _wSAllowCreditNotesAndRequestItems, value); }
        private bool _wSReceipts;
        public bool WSReceipts { get => _wSReceipts; set => Set(ref _wSReceipts, value); }
        private bool _pOS;
        public bool POS { get => _pOS; set => Set(ref _pOS, value); }
        private bool _pOSDrop;
        public bool POSDrop { get => _pOSDrop; set => Set(ref _pOSDrop, value); }
        private bool _pOSTerminalSetup;
        public bool POSTerminalSetup { get => _pOSTerminalSetup; set => Set(ref _pOSTerminalSetup, value); }
        private bool _pOSTerminalSetupList;
        public bool POSTerminalSetupList { get => _pOSTerminalSetupList; set => Set(ref _pOSTerminalSetupList, value); }
        private bool _pOSProfileMenu;
        public bool POSProfileMenu { get => _pOSProfileMenu; set => Set(ref _pOSProfileMenu, value); }
        private bool _pOSEnableEditDiscount;
        public bool POSEnableEditDiscount { get => _pOSEnableEditDiscount; set => Set(ref _pOSEnableEditDiscount, value); }
        private bool _aRChangeCustOnLB;
        public bool ARChangeCustOnLB { get => _aRChangeCustOnLB; set => Set(ref _aRChangeCustOnLB, value); }
        private bool _aRLaybyRemove;
        public bool ARLaybyRemove { get => _aRLaybyRemove; set => Set(ref _aRLaybyRemove, value); }
        private bool _aRCreditBlockLB;
        public bool ARCreditBlockLB { get => _aRCreditBlockLB; set => Set(ref _aRCreditBlockLB, value); }
        private bool _iBTBranchTransferOrder;
        public bool IBTBranchTransferOrder { get => _iBTBranchTransferOrder; set => Set(ref _iBTBranchTransferOrder, value); }
        private bool _iBTBranchTransfer;
        public bool IBTBranchTransfer { get => _iBTBranchTransfer; set => Set(ref _iBTBranchTransfer, value); }
        private bool _iBTBranchTransferReceipt;
        public bool IBTBranchTransferReceipt { get => _iBTBranchTransferReceipt; set => Set(ref _iBTBranchTransferReceipt, value); }
        private bool _iBTGoodsInTransitReport;
        public bool IBTGoodsInTransitReport { get => _iBTGoodsInTransitReport; set => Set(ref _iBTGoodsInTransitReport, value); }
        private bool _aRSoftBOMConfiguration;
        public bool ARSoftBOMConfiguration { get => _aRSoftBOMConfiguration; set => Set(ref _aRSoftBOMConfiguration, value); }
        private bool _fAAssets;
        public bool FAAssets { get => _fAAssets; set => Set(ref _fAAssets, value); }
        private string _wSQuoteNumber;
        public string WSQuoteNumber { get => _wSQuoteNumber; set => Set(ref _wSQuoteNumber, value); }
        private string _wSPJBNumber;
        public string WSPJBNumber { get => _wSPJBNumber; set => Set(ref _wSPJBNumber, value); }
        private string _wSIJBNumber;
        public string WSIJBNumber { get => _wSIJBNumber; set => Set(ref _wSIJBNumber, value); }
        private string _wSWIPNumber;
        public string WSWIPNumber { get => _wSWIPNumber; set => Set(ref _wSWIPNumber, value); }
        private bool _iRFinInvPurchaseTargets;
        public bool IRFinInvPurchaseTargets { get => _iRFinInvPurchaseTargets; set => Set(ref _iRFinInvPurchaseTargets, value); }
        private bool _aPPRBudOnPRApproval;
        public bool APPRBudOnPRApproval { get => _aPPRBudOnPRApproval; set => Set(ref _aPPRBudOnPRApproval, value); }
        private bool _aPBudgetAnalysis;
        public bool APBudgetAnalysis { get => _aPBudgetAnalysis; set => Set(ref _aPBudgetAnalysis, value); }
        private bool _pOSEFDRegisterSetup;
        public bool POSEFDRegisterSetup { get => _pOSEFDRegisterSetup; set => Set(ref _pOSEFDRegisterSetup, value); }
        private bool _mFBOMBlockDesc;
        public bool MFBOMBlockDesc { get => _mFBOMBlockDesc; set => Set(ref _mFBOMBlockDesc, value); }
        private bool _overBudgetReq;
        public bool OverBudgetReq { get => _overBudgetReq; set => Set(ref _overBudgetReq, value); }
        private bool _nonBudgetReq;
        public bool NonBudgetReq { get => _nonBudgetReq; set => Set(ref _nonBudgetReq, value); }
        private bool _materialProfile;
        public bool MaterialProfile { get => _materialProfile; set => Set(ref _materialProfile, value); }
        private bool _cRMTaskListing;
        public bool CRMTaskListing { get => _cRMTaskListing; set => Set(ref _cRMTaskListing, value); }
        private bool _cRMOverdueTask;
        public bool CRMOverdueTask { get => _cRMOverdueTask; set => Set(ref _cRMOverdueTask, value); }
        private bool _cRMStatusGroups;
        public bool CRMStatusGroups { get => _cRMStatusGroups; set => Set(ref _cRMStatusGroups, value); }
        private bool _cRMProductivity;
        public bool CRMProductivity { get => _cRMProductivity; set => Set(ref _cRMProductivity, value); }
        private bool _hasAnyCRMReport;
        public bool HasAnyCRMReport { get => _hasAnyCRMReport; set => Set(ref _hasAnyCRMReport, value); }
        private bool _cashBook;
        public bool CashBook { get => _cashBook; set => Set(ref _cashBook, value); }
        private bool _recPayJournal;
        public bool RecPayJournal { get => _recPayJournal; set => Set(ref _recPayJournal, value); }
        private bool _journal;
        public bool Journal { get => _journal; set => Set(ref _journal, value); }
        private bool _mobileUserLoginHistory;
        public bool MobileUserLoginHistory { get => _mobileUserLoginHistory; set => Set(ref _mobileUserLoginHistory, value); }
        private bool _eSDSetupRegistration;
        public bool ESDSetupRegistration { get => _eSDSetupRegistration; set => Set(ref _eSDSetupRegistration, value); }
        private bool _userRegDetails;
        public bool UserRegDetails { get => _userRegDetails; set => Set(ref _userRegDetails, value); }
        /// <summary>
        /// IsMobileUser is independent of the IsMobile* permission flags that follow; none of them
        /// checks it.
        /// </summary>
        private bool _isMobileUser;
        public bool IsMobileUser { get => _isMobileUser; set => Set(ref _isMobileUser, value); }
        private bool _isMonitorSalespersonsTracking;
        public bool IsMonitorSalespersonsTracking { get => _isMonitorSalespersonsTracking; set => Set(ref _isMonitorSalespersonsTracking, value); }
        private bool _isMobileSalesOrder;
        public bool IsMobileSalesOrder { get => _isMobileSalesOrder; set => Set(ref _isMobileSalesOrder, value); }
        private bool _isMobileSalesQuote;
        public bool IsMobileSalesQuote { get => _isMobileSalesQuote; set => Set(ref _isMobileSalesQuote, value); }
        private bool _isMobileFreehandQuote;
        public bool IsMobileFreehandQuote { get => _isMobileFreehandQuote; set => Set(ref _isMobileFreehandQuote, value); }
        private bool _isMobileCRMActivities;
        public bool IsMobileCRMActivities { get => _isMobileCRMActivities; set => Set(ref _isMobileCRMActivities, value); }
        private bool _isMobileCapturePOD;
        public bool IsMobileCapturePOD { get => _isMobileCapturePOD; set => Set(ref _isMobileCapturePOD, value); }
        private bool _isMobileCustomers;
        public bool IsMobileCustomers { get => _isMobileCustomers; set => Set(ref _isMobileCustomers, value); }
        private bool _isMobileExpenseClaims;
        public bool IsMobileExpenseClaims { get => _isMobileExpenseClaims; set => Set(ref _isMobileExpenseClaims, value); }
        private bool _isMobileDeliveryAdvice;
        public bool IsMobileDeliveryAdvice { get => _isMobileDeliveryAdvice; set => Set(ref _isMobileDeliveryAdvice, value); }
        private bool _isMobileEnuiriesByItem;
        public bool IsMobileEnuiriesByItem { get => _isMobileEnuiriesByItem; set => Set(ref _isMobileEnuiriesByItem, value); }
        private bool _isMobileEnuiriesByLocation;
        public bool IsMobileEnuiriesByLocation { get => _isMobileEnuiriesByLocation; set => Set(ref _isMobileEnuiriesByLocation, value); }
        private bool _isMobileWarehouseTransfer;
        public bool IsMobileWarehouseTransfer { get => _isMobileWarehouseTransfer; set => Set(ref _isMobileWarehouseTransfer, value); }
        private bool _isMobileBinTransfer;
        public bool IsMobileBinTransfer { get => _isMobileBinTransfer; set => Set(ref _isMobileBinTransfer, value); }
        private bool _isMobileGoodsReceiving;
        public bool IsMobileGoodsReceiving { get => _isMobileGoodsReceiving; set => Set(ref _isMobileGoodsReceiving, value); }
        private bool _isMobileStockCount;
        public bool IsMobileStockCount { get => _isMobileStockCount; set => Set(ref _isMobileStockCount, value); }
        private bool _isMobilePutAway;
        public bool IsMobilePutAway { get => _isMobilePutAway; set => Set(ref _isMobilePutAway, value); }
        private bool _isMobileStockPick;
        public bool IsMobileStockPick { get => _isMobileStockPick; set => Set(ref _isMobileStockPick, value); }
        private bool _isMobileJobWorkCentreTransfer;
        public bool IsMobileJobWorkCentreTransfer { get => _isMobileJobWorkCentreTransfer; set => Set(ref _isMobileJobWorkCentreTransfer, value); }
        private bool _isMobileInventoryIssue;
        public bool IsMobileInventoryIssue { get => _isMobileInventoryIssue; set => Set(ref _isMobileInventoryIssue, value); }
        private bool _isMobileWSCreateQuotation;
        public bool IsMobileWSCreateQuotation { get => _isMobileWSCreateQuotation; set => Set(ref _isMobileWSCreateQuotation, value); }
        private bool _isMobileWSProcessJob;
        public bool IsMobileWSProcessJob { get => _isMobileWSProcessJob; set => Set(ref _isMobileWSProcessJob, value); }
        private bool _isMobileWSSchedule;
        public bool IsMobileWSSchedule { get => _isMobileWSSchedule; set => Set(ref _isMobileWSSchedule, value); }
        private bool _isMobileWSInventoryIssue;
        public bool IsMobileWSInventoryIssue { get => _isMobileWSInventoryIssue; set => Set(ref _isMobileWSInventoryIssue, value); }
        private bool _isMobileProcuPurchaseRequisitions;
        public bool IsMobileProcuPurchaseRequisitions { get => _isMobileProcuPurchaseRequisitions; set => Set(ref _isMobileProcuPurchaseRequisitions, value); }
        private bool _isMobileProcuPurchaseOrder;
        public bool IsMobileProcuPurchaseOrder { get => _isMobileProcuPurchaseOrder; set => Set(ref _isMobileProcuPurchaseOrder, value); }
        private bool _isMobileWSServiceableItem;
        public bool IsMobileWSServiceableItem { get => _isMobileWSServiceableItem; set => Set(ref _isMobileWSServiceableItem, value); }
        private bool _wSServiceHistory;
        public bool WSServiceHistory { get => _wSServiceHistory; set => Set(ref _wSServiceHistory, value); }
        private bool _mFReverseJobs;
        public bool MFReverseJobs { get => _mFReverseJobs; set => Set(ref _mFReverseJobs, value); }
        private bool _mFReverseJobEditQty;
        public bool MFReverseJobEditQty { get => _mFReverseJobEditQty; set => Set(ref _mFReverseJobEditQty, value); }
        private bool _wRShipmentReport;
        public bool WRShipmentReport { get => _wRShipmentReport; set => Set(ref _wRShipmentReport, value); }
        private bool _isMobileSalesInvoice;
        public bool IsMobileSalesInvoice { get => _isMobileSalesInvoice; set => Set(ref _isMobileSalesInvoice, value); }
        private bool _isMobileCreditNoteApproval;
        public bool IsMobileCreditNoteApproval { get => _isMobileCreditNoteApproval; set => Set(ref _isMobileCreditNoteApproval, value); }
        private bool _isEditComponentCost;
        public bool IsEditComponentCost { get => _isEditComponentCost; set => Set(ref _isEditComponentCost, value); }
        private bool _isMobileFinance;
        public bool IsMobileFinance { get => _isMobileFinance; set => Set(ref _isMobileFinance, value); }
        private bool _mFBOMItemCostsOnReport;
        public bool MFBOMItemCostsOnReport { get => _mFBOMItemCostsOnReport; set => Set(ref _mFBOMItemCostsOnReport, value); }
        private bool _isGLApprovalAdjusment;
        public bool IsGLApprovalAdjusment { get => _isGLApprovalAdjusment; set => Set(ref _isGLApprovalAdjusment, value); }
        private bool _pOSDrawerGroups;
        public bool POSDrawerGroups { get => _pOSDrawerGroups; set => Set(ref _pOSDrawerGroups, value); }
    }

    public partial class UserPickerSalesCyclesEntity : BaseEntity
    {
        /// <summary>
        /// CustName is text and IsActive a flag defaulting to false.
        /// </summary>
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        private bool _isActive;
        public bool IsActive { get => _isActive; set => Set(ref _isActive, value); }
    }

    public partial class UserStatasticsEntity : BaseEntity
    {
        /// <summary>
        /// Each count comes as a user/all pair of ints; nothing checks that the user count is at
        /// most the all count.
        /// </summary>
        private int _journalEntUserCount;
        public int JournalEntUserCount { get => _journalEntUserCount; set => Set(ref _journalEntUserCount, value); }
        private int _journalEntAllCount;
        public int JournalEntAllCount { get => _journalEntAllCount; set => Set(ref _journalEntAllCount, value); }
        private int _journalCBUserCount;
        public int JournalCBUserCount { get => _journalCBUserCount; set => Set(ref _journalCBUserCount, value); }
        private int _journalCBAllCount;
        public int JournalCBAllCount { get => _journalCBAllCount; set => Set(ref _journalCBAllCount, value); }
        private int _orderDocQUserCount;
        public int OrderDocQUserCount { get => _orderDocQUserCount; set => Set(ref _orderDocQUserCount, value); }
        private int _orderDocQAllCount;
        public int OrderDocQAllCount { get => _orderDocQAllCount; set => Set(ref _orderDocQAllCount, value); }
        private int _orderUserCount;
        public int OrderUserCount { get => _orderUserCount; set => Set(ref _orderUserCount, value); }
        private int _orderAllCount;
        public int OrderAllCount { get => _orderAllCount; set => Set(ref _orderAllCount, value); }
        /// <summary>
        /// OrderUserCount1 and OrderAllCount1 are a second pair beside OrderUserCount and
        /// OrderAllCount, with separate fields.
        /// </summary>
        private int _orderUserCount1;
        public int OrderUserCount1 { get => _orderUserCount1; set => Set(ref _orderUserCount1, value); }
        private int _orderAllCount1;
        public int OrderAllCount1 { get => _orderAllCount1; set => Set(ref _orderAllCount1, value); }
        private int _delAdvUserCount;
        public int DelAdvUserCount { get => _delAdvUserCount; set => Set(ref _delAdvUserCount, value); }
        private int _delAdvAllCount;
        public int DelAdvAllCount { get => _delAdvAllCount; set => Set(ref _delAdvAllCount, value); }
        private int _invoiceUserCount;
        public int InvoiceUserCount { get => _invoiceUserCount; set => Set(ref _invoiceUserCount, value); }
        private int _invoiceAllCount;
        public int InvoiceAllCount { get => _invoiceAllCount; set => Set(ref _invoiceAllCount, value); }
        private int _custPayUserCount;
        public int CustPayUserCount { get => _custPayUserCount; set => Set(ref _custPayUserCount, value); }
        private int _custPayAllCount;
        public int CustPayAllCount { get => _custPayAllCount; set => Set(ref _custPayAllCount, value); }
        private int _orderDocPUserCount;
        public int OrderDocPUserCount { get => _orderDocPUserCount; set => Set(ref _orderDocPUserCount, value); }
        private int _orderDocPAllCount;
        public int OrderDocPAllCount { get => _orderDocPAllCount; set => Set(ref _orderDocPAllCount, value); }
        private int _orderDocUserCount;
        public int OrderDocUserCount { get => _orderDocUserCount; set => Set(ref _orderDocUserCount, value); }
        private int _orderDocAllCount;
        public int OrderDocAllCount { get => _orderDocAllCount; set => Set(ref _orderDocAllCount, value); }
        private int _orderDocPGUserCount;
        public int OrderDocPGUserCount { get => _orderDocPGUserCount; set => Set(ref _orderDocPGUserCount, value); }
        private int _orderDocPGAllCount;
        public int OrderDocPGAllCount { get => _orderDocPGAllCount; set => Set(ref _orderDocPGAllCount, value); }
        private int _invDocUserCount;
        public int InvDocUserCount { get => _invDocUserCount; set => Set(ref _invDocUserCount, value); }
        private int _invDocAllCount;
        public int InvDocAllCount { get => _invDocAllCount; set => Set(ref _invDocAllCount, value); }
        private int _vendUserCount;
        public int VendUserCount { get => _vendUserCount; set => Set(ref _vendUserCount, value); }
        private int _vendAllCount;
        public int VendAllCount { get => _vendAllCount; set => Set(ref _vendAllCount, value); }
    }

    public partial class UtilityAccountEntity : BaseEntity
    {
        /// <summary>
        /// AccType and AccClass are ints, while PPAccClass is a string; the PP* values are a second
        /// set held alongside, not derived from the first.
        /// </summary>
        private string _gLNumber;
        public string GLNumber { get => _gLNumber; set => Set(ref _gLNumber, value); }
        private int _accType;
        public int AccType { get => _accType; set => Set(ref _accType, value); }
        private string _desc;
        public string Desc { get => _desc; set => Set(ref _desc, value); }
        private int _accClass;
        public int AccClass { get => _accClass; set => Set(ref _accClass, value); }
        private string _pPGLNumber;
        public string PPGLNumber { get => _pPGLNumber; set => Set(ref _pPGLNumber, value); }
        private string _pPDesc;
        public string PPDesc { get => _pPDesc; set => Set(ref _pPDesc, value); }
        private string _pPAccClass;
        public string PPAccClass { get => _pPAccClass; set => Set(ref _pPAccClass, value); }
        private bool _subAccount;
        public bool SubAccount { get => _subAccount; set => Set(ref _subAccount, value); }
        private int _groupCode;
        public int GroupCode { get => _groupCode; set => Set(ref _groupCode, value); }
        /// <summary>
        /// SubAccount and Bank are independent flags; GroupCode is an int defaulting to 0.
        /// </summary>
        private bool _bank;
        public bool Bank { get => _bank; set => Set(ref _bank, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
    }

    public partial class UtilityAccountSetEntity : BaseEntity
    {
        /// <summary>
        /// AcctSet and AcctSetNew are separate strings; assigning AcctSetNew does not change
        /// AcctSet.
        /// </summary>
        private string _gLRevenue;
        public string GLRevenue { get => _gLRevenue; set => Set(ref _gLRevenue, value); }
        private string _gLExpCOGS;
        public string GLExpCOGS { get => _gLExpCOGS; set => Set(ref _gLExpCOGS, value); }
        private string _acctSet;
        public string AcctSet { get => _acctSet; set => Set(ref _acctSet, value); }
        private string _gLAsset;
        public string GLAsset { get => _gLAsset; set => Set(ref _gLAsset, value); }
        private string _gLVariance;
        public string GLVariance { get => _gLVariance; set => Set(ref _gLVariance, value); }
        private string _desc;
        public string Desc { get => _desc; set => Set(ref _desc, value); }
        private string _acctSetNew;
        public string AcctSetNew { get => _acctSetNew; set => Set(ref _acctSetNew, value); }
        /// <summary>
        /// Service is a plain flag; nothing here clears any account field when it is set.
        /// </summary>
        private bool _service;
        public bool Service { get => _service; set => Set(ref _service, value); }
    }

    public partial class UtilityAccountSetsUnassignedEntity : BaseEntity
    {
        /// <summary>
        /// Assign is a string, not a bool, so it holds the assigned value as text.
        /// </summary>
        private string _gLRevenue;
        public string GLRevenue { get => _gLRevenue; set => Set(ref _gLRevenue, value); }
        private string _gLExpCOGS;
        public string GLExpCOGS { get => _gLExpCOGS; set => Set(ref _gLExpCOGS, value); }
        private string _acctSet;
        public string AcctSet { get => _acctSet; set => Set(ref _acctSet, value); }
        private string _gLVariance;
        public string GLVariance { get => _gLVariance; set => Set(ref _gLVariance, value); }
        private string _desc;
        public string Desc { get => _desc; set => Set(ref _desc, value); }
        private string _assign;
        public string Assign { get => _assign; set => Set(ref _assign, value); }
    }

    public partial class UtilityCurrencyEntity : BaseEntity
    {
        /// <summary>
        /// A Currency and PPCurrency pair as text; neither is checked against the other.
        /// </summary>
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private string _pPCurrency;
        public string PPCurrency { get => _pPCurrency; set => Set(ref _pPCurrency, value); }
    }

    public partial class UtilityCustomerCatEntity : BaseEntity
    {
        /// <summary>
        /// CustCategory and Desc are text; Inactive defaults to false.
        /// </summary>
        private string _custCategory;
        public string CustCategory { get => _custCategory; set => Set(ref _custCategory, value); }
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
        private string _desc;
        public string Desc { get => _desc; set => Set(ref _desc, value); }
    }

    public partial class UtilityCustomerEntity : BaseEntity
    {
        /// <summary>
        /// CreditLimit is a decimal defaulting to 0; CreditCtrl and CreditHold are only stored and
        /// nothing checks a balance against the limit here.
        /// </summary>
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private string _term;
        public string Term { get => _term; set => Set(ref _term, value); }
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        private string _custDesc;
        public string CustDesc { get => _custDesc; set => Set(ref _custDesc, value); }
        private decimal _creditLimit;
        public decimal CreditLimit { get => _creditLimit; set => Set(ref _creditLimit, value); }
        private bool _creditCtrl;
        public bool CreditCtrl { get => _creditCtrl; set => Set(ref _creditCtrl, value); }
        private bool _creditHold;
        public bool CreditHold { get => _creditHold; set => Set(ref _creditHold, value); }
        private string _custCategory;
        public string CustCategory { get => _custCategory; set => Set(ref _custCategory, value); }
        /// <summary>
        /// Since and Updated are non-nullable and read DateTime.MinValue when unset.
        /// </summary>
        private DateTime _since;
        public DateTime Since { get => _since; set => Set(ref _since, value); }
        private DateTime _updated;
        public DateTime Updated { get => _updated; set => Set(ref _updated, value); }
        private string _tenderType;
        public string TenderType { get => _tenderType; set => Set(ref _tenderType, value); }
        private string _cellPhone;
        public string CellPhone { get => _cellPhone; set => Set(ref _cellPhone, value); }
        /// <summary>
        /// NAPrintMethod is an int code whose default 0 cannot be told apart from an explicit 0.
        /// </summary>
        private int _nAPrintMethod;
        public int NAPrintMethod { get => _nAPrintMethod; set => Set(ref _nAPrintMethod, value); }
    }

    public partial class UtilityCustomerLocEntity : BaseEntity
    {
        /// <summary>
        /// Three text codes with no link enforced between them.
        /// </summary>
        private string _salesmanCode;
        public string SalesmanCode { get => _salesmanCode; set => Set(ref _salesmanCode, value); }
        private string _locName;
        public string LocName { get => _locName; set => Set(ref _locName, value); }
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
    }

    public partial class UtilityInvCatEntity : BaseEntity
    {
        /// <summary>
        /// Category and Desc as text, both null until assigned.
        /// </summary>
        private string _category;
        public string Category { get => _category; set => Set(ref _category, value); }
        private string _desc;
        public string Desc { get => _desc; set => Set(ref _desc, value); }
    }

    public partial class UtilityInvEntity : BaseEntity
    {
        /// <summary>
        /// Type is an int code; BuyUnit and StockUnit are separate strings and no conversion
        /// between them is held here.
        /// </summary>
        private string _acctSet;
        public string AcctSet { get => _acctSet; set => Set(ref _acctSet, value); }
        private string _buyUnit;
        public string BuyUnit { get => _buyUnit; set => Set(ref _buyUnit, value); }
        private string _category;
        public string Category { get => _category; set => Set(ref _category, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private string _stockUnit;
        public string StockUnit { get => _stockUnit; set => Set(ref _stockUnit, value); }
        /// <summary>
        /// BarCode is text, so leading zeros in a code are kept.
        /// </summary>
        private string _barCode;
        public string BarCode { get => _barCode; set => Set(ref _barCode, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
    }

    public partial class UtilityInvLocEntity : BaseEntity
    {
        /// <summary>
        /// LocName and Desc as text.
        /// </summary>
        private string _locName;
        public string LocName { get => _locName; set => Set(ref _locName, value); }
        private string _desc;
        public string Desc { get => _desc; set => Set(ref _desc, value); }
    }

    public partial class UtilityPervHistoryHeaderEntity : BaseEntity
    {
        /// <summary>
        /// Home and foreign amounts are held side by side: Total, TotalTax, FCurrTotal and
        /// FCurrTotalTax. Total is not computed as FCurrTotal × ExchangeRate here.
        /// </summary>
        private DateTime _documentDate;
        public DateTime DocumentDate { get => _documentDate; set => Set(ref _documentDate, value); }
        private string _orderNumber;
        public string OrderNumber { get => _orderNumber; set => Set(ref _orderNumber, value); }
        private string _customerCode;
        public string CustomerCode { get => _customerCode; set => Set(ref _customerCode, value); }
        /// <summary>
        /// Message01 to Message03 are three free-text slots.
        /// </summary>
        private string _message01;
        public string Message01 { get => _message01; set => Set(ref _message01, value); }
        private string _message02;
        public string Message02 { get => _message02; set => Set(ref _message02, value); }
        private string _message03;
        public string Message03 { get => _message03; set => Set(ref _message03, value); }
        private string _documentNumber;
        public string DocumentNumber { get => _documentNumber; set => Set(ref _documentNumber, value); }
        /// <summary>
        /// DocumentType is an int code; DocumentDate is non-nullable and reads DateTime.MinValue
        /// until set.
        /// </summary>
        private int _documentType;
        public int DocumentType { get => _documentType; set => Set(ref _documentType, value); }
        private string _terms;
        public string Terms { get => _terms; set => Set(ref _terms, value); }
        private decimal _discountPercent;
        public decimal DiscountPercent { get => _discountPercent; set => Set(ref _discountPercent, value); }
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        private decimal _totalTax;
        public decimal TotalTax { get => _totalTax; set => Set(ref _totalTax, value); }
        private decimal _fCurrTotal;
        public decimal FCurrTotal { get => _fCurrTotal; set => Set(ref _fCurrTotal, value); }
        private decimal _fCurrTotalTax;
        public decimal FCurrTotalTax { get => _fCurrTotalTax; set => Set(ref _fCurrTotalTax, value); }
        private string _currencyCode;
        public string CurrencyCode { get => _currencyCode; set => Set(ref _currencyCode, value); }
        private decimal _exchangeRate;
        public decimal ExchangeRate { get => _exchangeRate; set => Set(ref _exchangeRate, value); }
        private string _salesmanCode;
        public string SalesmanCode { get => _salesmanCode; set => Set(ref _salesmanCode, value); }
    }

    public partial class UtilityPervHistoryLinesEntity : BaseEntity
    {
        /// <summary>
        /// Each price comes in a home and a foreign form (UnitPrice and FCurrUnitPrice,
        /// InclusivePrice and FCurrInclPrice, TaxAmt and FCurrTaxAmount); none is converted from
        /// the other here.
        /// </summary>
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private decimal _unitPrice;
        public decimal UnitPrice { get => _unitPrice; set => Set(ref _unitPrice, value); }
        private string _unitUsed;
        public string UnitUsed { get => _unitUsed; set => Set(ref _unitUsed, value); }
        /// <summary>
        /// Physical is an int, not a bool, so a reader compares it to a number.
        /// </summary>
        private int _physical;
        public int Physical { get => _physical; set => Set(ref _physical, value); }
        private string _itemCode;
        public string ItemCode { get => _itemCode; set => Set(ref _itemCode, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private string _multiStore;
        public string MultiStore { get => _multiStore; set => Set(ref _multiStore, value); }
        private decimal _costPrice;
        public decimal CostPrice { get => _costPrice; set => Set(ref _costPrice, value); }
        private decimal _fCurrUnitPrice;
        public decimal FCurrUnitPrice { get => _fCurrUnitPrice; set => Set(ref _fCurrUnitPrice, value); }
        private decimal _fCurrInclPrice;
        public decimal FCurrInclPrice { get => _fCurrInclPrice; set => Set(ref _fCurrInclPrice, value); }
        private decimal _fCDiscountAmount;
        public decimal FCDiscountAmount { get => _fCDiscountAmount; set => Set(ref _fCDiscountAmount, value); }
        private decimal _fCurrTaxAmount;
        public decimal FCurrTaxAmount { get => _fCurrTaxAmount; set => Set(ref _fCurrTaxAmount, value); }
        private string _taxType;
        public string TaxType { get => _taxType; set => Set(ref _taxType, value); }
        private decimal _inclusivePrice;
        public decimal InclusivePrice { get => _inclusivePrice; set => Set(ref _inclusivePrice, value); }
        private decimal _taxAmt;
        public decimal TaxAmt { get => _taxAmt; set => Set(ref _taxAmt, value); }
        /// <summary>
        /// DiscountAmount and DiscountPercentage are stored separately; neither is worked out from
        /// the other.
        /// </summary>
        private decimal _discountAmount;
        public decimal DiscountAmount { get => _discountAmount; set => Set(ref _discountAmount, value); }
        private decimal _discountPercentage;
        public decimal DiscountPercentage { get => _discountPercentage; set => Set(ref _discountPercentage, value); }
        private int _documentType;
        public int DocumentType { get => _documentType; set => Set(ref _documentType, value); }
        private string _costCode;
        public string CostCode { get => _costCode; set => Set(ref _costCode, value); }
    }

    public partial class UtilityPervInventoryEntity : BaseEntity
    {
        /// <summary>
        /// Category is text and Physical an int code.
        /// </summary>
        private string _category;
        public string Category { get => _category; set => Set(ref _category, value); }
        private int _physical;
        public int Physical { get => _physical; set => Set(ref _physical, value); }
    }

    public partial class UtilityPervInventoryGroupEntity : BaseEntity
    {
        /// <summary>
        /// The account codes and the group code are text; nothing here checks them.
        /// </summary>
        private string _salesAcc;
        public string SalesAcc { get => _salesAcc; set => Set(ref _salesAcc, value); }
        private string _purchAcc;
        public string PurchAcc { get => _purchAcc; set => Set(ref _purchAcc, value); }
        private string _variance;
        public string Variance { get => _variance; set => Set(ref _variance, value); }
        private string _invGroup;
        public string InvGroup { get => _invGroup; set => Set(ref _invGroup, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
    }

    public partial class UtilityPervLedgerParameterEntity : BaseEntity
    {
        /// <summary>
        /// Four nullable dates, so a period boundary can be missing; nothing checks that a start
        /// comes before its end.
        /// </summary>
        private DateTime? _perStartThis01;
        public DateTime? PerStartThis01 { get => _perStartThis01; set => Set(ref _perStartThis01, value); }
        private DateTime? _perEndThis12;
        public DateTime? PerEndThis12 { get => _perEndThis12; set => Set(ref _perEndThis12, value); }
        private DateTime? _perStartLast01;
        public DateTime? PerStartLast01 { get => _perStartLast01; set => Set(ref _perStartLast01, value); }
        private DateTime? _perEndLast12;
        public DateTime? PerEndLast12 { get => _perEndLast12; set => Set(ref _perEndLast12, value); }
        private string _salesAcc;
        public string SalesAcc { get => _salesAcc; set => Set(ref _salesAcc, value); }
        private string _purchAcc;
        public string PurchAcc { get => _purchAcc; set => Set(ref _purchAcc, value); }
    }

    public partial class UtilityPervTaxDescriptionEntity : BaseEntity
    {
        /// <summary>
        /// Desc01 to Desc10 line up with TaxPercent01 to TaxPercent10 on the next type only by
        /// number in their names; nothing here links them.
        /// </summary>
        private string _desc01;
        public string Desc01 { get => _desc01; set => Set(ref _desc01, value); }
        private string _desc02;
        public string Desc02 { get => _desc02; set => Set(ref _desc02, value); }
        private string _desc03;
        public string Desc03 { get => _desc03; set => Set(ref _desc03, value); }
        private string _desc04;
        public string Desc04 { get => _desc04; set => Set(ref _desc04, value); }
        private string _desc05;
        public string Desc05 { get => _desc05; set => Set(ref _desc05, value); }
        private string _desc06;
        public string Desc06 { get => _desc06; set => Set(ref _desc06, value); }
        private string _desc07;
        public string Desc07 { get => _desc07; set => Set(ref _desc07, value); }
        private string _desc08;
        public string Desc08 { get => _desc08; set => Set(ref _desc08, value); }
        private string _desc09;
        public string Desc09 { get => _desc09; set => Set(ref _desc09, value); }
        private string _desc10;
        public string Desc10 { get => _desc10; set => Set(ref _desc10, value); }
    }

    public partial class UtilityPervTaxParameterEntity : BaseEntity
    {
        /// <summary>
        /// Ten tax rates as decimals defaulting to 0, so an unset rate reads the same as a real 0
        /// rate.
        /// </summary>
        private decimal _taxPercent01;
        public decimal TaxPercent01 { get => _taxPercent01; set => Set(ref _taxPercent01, value); }
        private decimal _taxPercent02;
        public decimal TaxPercent02 { get => _taxPercent02; set => Set(ref _taxPercent02, value); }
        private decimal _taxPercent03;
        public decimal TaxPercent03 { get => _taxPercent03; set => Set(ref _taxPercent03, value); }
        private decimal _taxPercent04;
        public decimal TaxPercent04 { get => _taxPercent04; set => Set(ref _taxPercent04, value); }
        private decimal _taxPercent05;
        public decimal TaxPercent05 { get => _taxPercent05; set => Set(ref _taxPercent05, value); }
        private decimal _taxPercent06;
        public decimal TaxPercent06 { get => _taxPercent06; set => Set(ref _taxPercent06, value); }
        private decimal _taxPercent07;
        public decimal TaxPercent07 { get => _taxPercent07; set => Set(ref _taxPercent07, value); }
        private decimal _taxPercent08;
        public decimal TaxPercent08 { get => _taxPercent08; set => Set(ref _taxPercent08, value); }
        private decimal _taxPercent09;
        public decimal TaxPercent09 { get => _taxPercent09; set => Set(ref _taxPercent09, value); }
        private decimal _taxPercent10;
        public decimal TaxPercent10 { get => _taxPercent10; set => Set(ref _taxPercent10, value); }
        private string _taxControlAcc;
        public string TaxControlAcc { get => _taxControlAcc; set => Set(ref _taxControlAcc, value); }
        /// <summary>
        /// DefaultExclusive is an int, not a bool.
        /// </summary>
        private int _defaultExclusive;
        public int DefaultExclusive { get => _defaultExclusive; set => Set(ref _defaultExclusive, value); }
    }

    public partial class UtilitySalesPersonEntity : BaseEntity
    {
        /// <summary>
        /// SalesName and Code are text; Inactive defaults to false.
        /// </summary>
        private string _salesName;
        public string SalesName { get => _salesName; set => Set(ref _salesName, value); }
        private string _code;
        public string Code { get => _code; set => Set(ref _code, value); }
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
    }

    public partial class UtilityTermsEntity : BaseEntity
    {
        /// <summary>
        /// A PPTerm and Term pair as text.
        /// </summary>
        private string _pPTerm;
        public string PPTerm { get => _pPTerm; set => Set(ref _pPTerm, value); }
        private string _term;
        public string Term { get => _term; set => Set(ref _term, value); }
    }

    public partial class UtilityVendorCatEntity : BaseEntity
    {
        /// <summary>
        /// VendCategory and Desc as text.
        /// </summary>
        private string _vendCategory;
        public string VendCategory { get => _vendCategory; set => Set(ref _vendCategory, value); }
        private string _desc;
        public string Desc { get => _desc; set => Set(ref _desc, value); }
    }

    public partial class UtilityVendorEntity : BaseEntity
    {
        /// <summary>
        /// Since and Updated are non-nullable and read DateTime.MinValue when unset; the other
        /// values are text.
        /// </summary>
        private string _vendName;
        public string VendName { get => _vendName; set => Set(ref _vendName, value); }
        private string _vendDesc;
        public string VendDesc { get => _vendDesc; set => Set(ref _vendDesc, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private string _term;
        public string Term { get => _term; set => Set(ref _term, value); }
        private string _vendCategory;
        public string VendCategory { get => _vendCategory; set => Set(ref _vendCategory, value); }
        private string _cellPhone;
        public string CellPhone { get => _cellPhone; set => Set(ref _cellPhone, value); }
        private DateTime _since;
        public DateTime Since { get => _since; set => Set(ref _since, value); }
        private DateTime _updated;
        public DateTime Updated { get => _updated; set => Set(ref _updated, value); }
        private string _tenderType;
        public string TenderType { get => _tenderType; set => Set(ref _tenderType, value); }
    }

    public partial class ValueBasedEntity : BaseEntity
    {
        /// <summary>
        /// ValueBased is a string property named after its class; Inactive defaults to false.
        /// </summary>
        private string _valueBased;
        public string ValueBased { get => _valueBased; set => Set(ref _valueBased, value); }
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
    }

    public partial class ValueBasedPricingDTEntity : BaseEntity
    {
        /// <summary>
        /// A single int code defaulting to 0.
        /// </summary>
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
    }

    public partial class VendTransDTEntity : BaseEntity
    {
        /// <summary>
        /// Each amount comes as a home and an F pair (Amount and AmountF, AmtOwingAtTime and
        /// AmtOwingAtTimeF); IsForeign does not switch between them here.
        /// </summary>
        private decimal _amountF;
        public decimal AmountF { get => _amountF; set => Set(ref _amountF, value); }
        private decimal _amtOwingAtTimeF;
        public decimal AmtOwingAtTimeF { get => _amtOwingAtTimeF; set => Set(ref _amtOwingAtTimeF, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private int _vendTrID;
        public int VendTrID { get => _vendTrID; set => Set(ref _vendTrID, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private decimal _amtOwingAtTime;
        public decimal AmtOwingAtTime { get => _amtOwingAtTime; set => Set(ref _amtOwingAtTime, value); }
        private int _transType;
        public int TransType { get => _transType; set => Set(ref _transType, value); }
        /// <summary>
        /// Reversed is a stored flag; it does not change any amount.
        /// </summary>
        private bool _reversed;
        public bool Reversed { get => _reversed; set => Set(ref _reversed, value); }
    }

    public partial class VendTransEntity : BaseEntity
    {
        /// <summary>
        /// InvAmount and InvAmountF are separate decimals; InvAmount is not computed as InvAmountF
        /// × Exchange here.
        /// </summary>
        private decimal _invAmount;
        public decimal InvAmount { get => _invAmount; set => Set(ref _invAmount, value); }
        private decimal _invAmountF;
        public decimal InvAmountF { get => _invAmountF; set => Set(ref _invAmountF, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private decimal _exchange;
        public decimal Exchange { get => _exchange; set => Set(ref _exchange, value); }
        private int _vendTrID;
        public int VendTrID { get => _vendTrID; set => Set(ref _vendTrID, value); }
        private string _vendName;
        public string VendName { get => _vendName; set => Set(ref _vendName, value); }
        /// <summary>
        /// SystemDate and JournalDate are nullable, while DiscExpires and DueDate are not and read
        /// DateTime.MinValue until set.
        /// </summary>
        private DateTime? _systemDate;
        public DateTime? SystemDate { get => _systemDate; set => Set(ref _systemDate, value); }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private DateTime _discExpires;
        public DateTime DiscExpires { get => _discExpires; set => Set(ref _discExpires, value); }
        private DateTime _dueDate;
        public DateTime DueDate { get => _dueDate; set => Set(ref _dueDate, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _invPDocID;
        public string InvPDocID { get => _invPDocID; set => Set(ref _invPDocID, value); }
        private string _invDepNumber;
        public string InvDepNumber { get => _invDepNumber; set => Set(ref _invDepNumber, value); }
        private string _poNumber;
        public string PoNumber { get => _poNumber; set => Set(ref _poNumber, value); }
        private int _transType;
        public int TransType { get => _transType; set => Set(ref _transType, value); }
        /// <summary>
        /// DocReRated, ReRateCumltveValue and Settled are only stored; none of them changes the
        /// amounts.
        /// </summary>
        private bool _docReRated;
        public bool DocReRated { get => _docReRated; set => Set(ref _docReRated, value); }
        private decimal _reRateCumltveValue;
        public decimal ReRateCumltveValue { get => _reRateCumltveValue; set => Set(ref _reRateCumltveValue, value); }
        private bool _settled;
        public bool Settled { get => _settled; set => Set(ref _settled, value); }
        /// <summary>
        /// DiscAvail and DiscAvailF are a home and an F pair, not converted from each other.
        /// </summary>
        private decimal _discAvail;
        public decimal DiscAvail { get => _discAvail; set => Set(ref _discAvail, value); }
        private decimal _discAvailF;
        public decimal DiscAvailF { get => _discAvailF; set => Set(ref _discAvailF, value); }
    }

    public partial class VendorAdvSearchPickerCustomEntity : BaseEntity
    {
        /// <summary>
        /// VendorName plus Field1 to Field12 as free text.
        /// </summary>
        private string _vendorName;
        public string VendorName { get => _vendorName; set => Set(ref _vendorName, value); }
        private string _field1;
        public string Field1 { get => _field1; set => Set(ref _field1, value); }
        private string _field2;
        public string Field2 { get => _field2; set => Set(ref _field2, value); }
        private string _field3;
        public string Field3 { get => _field3; set => Set(ref _field3, value); }
        private string _field4;
        public string Field4 { get => _field4; set => Set(ref _field4, value); }
        private string _field5;
        public string Field5 { get => _field5; set => Set(ref _field5, value); }
        private string _field6;
        public string Field6 { get => _field6; set => Set(ref _field6, value); }
        private string _field7;
        public string Field7 { get => _field7; set => Set(ref _field7, value); }
        private string _field8;
        public string Field8 { get => _field8; set => Set(ref _field8, value); }
        private string _field9;
        public string Field9 { get => _field9; set => Set(ref _field9, value); }
        private string _field10;
        public string Field10 { get => _field10; set => Set(ref _field10, value); }
        private string _field11;
        public string Field11 { get => _field11; set => Set(ref _field11, value); }
        private string _field12;
        public string Field12 { get => _field12; set => Set(ref _field12, value); }
    }

    public partial class VendorContactsEntity : BaseEntity
    {
        /// <summary>
        /// ID is a long and Email free text that is not checked.
        /// </summary>
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
        private string _email;
        public string Email { get => _email; set => Set(ref _email, value); }
    }

    public partial class VendorCustomEntity : BaseEntity
    {
        /// <summary>
        /// IsRowSelected is the per-row pick flag; BalanceDue is a string, so it cannot be summed
        /// without parsing.
        /// </summary>
        private bool _isRowSelected;
        public bool IsRowSelected { get => _isRowSelected; set => Set(ref _isRowSelected, value); }
        private string _vendorName;
        public string VendorName { get => _vendorName; set => Set(ref _vendorName, value); }
        private string _vendorDescription;
        public string VendorDescription { get => _vendorDescription; set => Set(ref _vendorDescription, value); }
        private string _city;
        public string City { get => _city; set => Set(ref _city, value); }
        private string _phone;
        public string Phone { get => _phone; set => Set(ref _phone, value); }
        /// <summary>
        /// Field1 to Field6 are free-text slots.
        /// </summary>
        private string _field1;
        public string Field1 { get => _field1; set => Set(ref _field1, value); }
        private string _field2;
        public string Field2 { get => _field2; set => Set(ref _field2, value); }
        private string _field3;
        public string Field3 { get => _field3; set => Set(ref _field3, value); }
        private string _field4;
        public string Field4 { get => _field4; set => Set(ref _field4, value); }
        private string _field5;
        public string Field5 { get => _field5; set => Set(ref _field5, value); }
        private string _field6;
        public string Field6 { get => _field6; set => Set(ref _field6, value); }
        private string _balanceDue;
        public string BalanceDue { get => _balanceDue; set => Set(ref _balanceDue, value); }
    }

    public partial class VendorEntity : BaseEntity
    {
        /// <summary>
        /// Description, VendDesc and VendorDesc are three separate strings with their own fields.
        /// </summary>
        private string _vendorName;
        public string VendorName { get => _vendorName; set => Set(ref _vendorName, value); }
        private string _aPAccount;
        public string APAccount { get => _aPAccount; set => Set(ref _aPAccount, value); }
        private string _prepayAccount;
        public string PrepayAccount { get => _prepayAccount; set => Set(ref _prepayAccount, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private string _vendDesc;
        public string VendDesc { get => _vendDesc; set => Set(ref _vendDesc, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private string _vendorCategory;
        public string VendorCategory { get => _vendorCategory; set => Set(ref _vendorCategory, value); }
        /// <summary>
        /// APAccountBalance and PrepayAccountBalance are decimals defaulting to 0; they are not
        /// worked out from any transaction here.
        /// </summary>
        private decimal _aPAccountBalance;
        public decimal APAccountBalance { get => _aPAccountBalance; set => Set(ref _aPAccountBalance, value); }
        private decimal _prepayAccountBalance;
        public decimal PrepayAccountBalance { get => _prepayAccountBalance; set => Set(ref _prepayAccountBalance, value); }
        private bool _isPreferred;
        public bool IsPreferred { get => _isPreferred; set => Set(ref _isPreferred, value); }
        private bool _isVendorSelected;
        public bool IsVendorSelected { get => _isVendorSelected; set => Set(ref _isVendorSelected, value); }
        private string _street1;
        public string Street1 { get => _street1; set => Set(ref _street1, value); }
        private string _street2;
        public string Street2 { get => _street2; set => Set(ref _street2, value); }
        private string _city;
        public string City { get => _city; set => Set(ref _city, value); }
        private string _province;
        public string Province { get => _province; set => Set(ref _province, value); }
        private string _postal;
        public string Postal { get => _postal; set => Set(ref _postal, value); }
        private string _country;
        public string Country { get => _country; set => Set(ref _country, value); }
        /// <summary>
        /// ConditionalYTDPurch is text, while YTDPurch and YTDPurchF are decimals; none is derived
        /// from another.
        /// </summary>
        private string _conditionalYTDPurch;
        public string ConditionalYTDPurch { get => _conditionalYTDPurch; set => Set(ref _conditionalYTDPurch, value); }
        private bool _home;
        public bool Home { get => _home; set => Set(ref _home, value); }
        private string _term;
        public string Term { get => _term; set => Set(ref _term, value); }
        private decimal _yTDPurch;
        public decimal YTDPurch { get => _yTDPurch; set => Set(ref _yTDPurch, value); }
        private decimal _yTDPurchF;
        public decimal YTDPurchF { get => _yTDPurchF; set => Set(ref _yTDPurchF, value); }
        /// <summary>
        /// APJournalDate and PrepayJournalDate are non-nullable and read DateTime.MinValue when
        /// unset.
        /// </summary>
        private DateTime _aPJournalDate;
        public DateTime APJournalDate { get => _aPJournalDate; set => Set(ref _aPJournalDate, value); }
        private DateTime _prepayJournalDate;
        public DateTime PrepayJournalDate { get => _prepayJournalDate; set => Set(ref _prepayJournalDate, value); }
        private string _pL_HomeCurrencyCode;
        public string PL_HomeCurrencyCode { get => _pL_HomeCurrencyCode; set => Set(ref _pL_HomeCurrencyCode, value); }
        private string _currentUser;
        public string CurrentUser { get => _currentUser; set => Set(ref _currentUser, value); }
        private string _vendorDesc;
        public string VendorDesc { get => _vendorDesc; set => Set(ref _vendorDesc, value); }
    }

    public partial class VendorMappingEntity : BaseEntity
    {
        /// <summary>
        /// The SelectedField setter runs Set first and then invokes eventPropertyChanged with no
        /// check for a change in value, so handlers run on every assignment, including one that
        /// writes the value already held. With no handlers the ?. makes the call do nothing.
        /// </summary>
        private string _selectedField;
        /// <summary>The field chosen for the label; each choice raises eventPropertyChanged.</summary>
        public string SelectedField { get => _selectedField; set { Set(ref _selectedField, value); eventPropertyChanged?.Invoke(); } }
        /// <summary>
        /// LabelText's setter calls only Set, so changing the label does not raise
        /// eventPropertyChanged.
        /// </summary>
        private string _labelText;
        public string LabelText { get => _labelText; set => Set(ref _labelText, value); }
        /// <summary>
        /// This nested delegate shares its simple name with
        /// System.ComponentModel.PropertyChangedEventHandler. Inside the class the name means this
        /// parameterless one, so handlers get no sender or property name.
        /// </summary>
        public delegate void PropertyChangedEventHandler();
        /// <summary>The vendor field-mapping page re-checks its Save button on it.</summary>
        public event PropertyChangedEventHandler eventPropertyChanged;
    }

    public partial class VendorMasterEntity : BaseEntity
    {
        /// <summary>
        /// Balance and CBalance are separate decimals; SupplCode is text.
        /// </summary>
        private decimal _balance;
        public decimal Balance { get => _balance; set => Set(ref _balance, value); }
        private decimal _cBalance;
        public decimal CBalance { get => _cBalance; set => Set(ref _cBalance, value); }
        private string _supplCode;
        public string SupplCode { get => _supplCode; set => Set(ref _supplCode, value); }
    }

    public partial class VoucherPickerEntity : BaseEntity
    {
        /// <summary>
        /// VoucherCode and VoucherDescription as text.
        /// </summary>
        private string _voucherCode;
        public string VoucherCode { get => _voucherCode; set => Set(ref _voucherCode, value); }
        private string _voucherDescription;
        public string VoucherDescription { get => _voucherDescription; set => Set(ref _voucherDescription, value); }
    }

    public partial class WHOrdersEntity : BaseEntity
    {
        /// <summary>
        /// Difference is stored, not computed from QuantityOnDocument and TatalQuantity, so it
        /// reads 0 until assigned.
        /// </summary>
        private decimal _quantityOnDocument;
        public decimal QuantityOnDocument { get => _quantityOnDocument; set => Set(ref _quantityOnDocument, value); }
        private decimal _tatalQuantity;
        public decimal TatalQuantity { get => _tatalQuantity; set => Set(ref _tatalQuantity, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private decimal _difference;
        public decimal Difference { get => _difference; set => Set(ref _difference, value); }
    }

    public partial class WSInvoiceDocEntity : BaseEntity
    {
        /// <summary>
        /// Technician and OwnerCode as text.
        /// </summary>
        private string _technician;
        public string Technician { get => _technician; set => Set(ref _technician, value); }
        private string _ownerCode;
        public string OwnerCode { get => _ownerCode; set => Set(ref _ownerCode, value); }
    }

    public partial class WSJobTemplateListingReportEntity : BaseEntity
    {
        /// <summary>
        /// ItemType is an int code; Qty is a decimal defaulting to 0.
        /// </summary>
        private string _jobTemplateCode;
        public string JobTemplateCode { get => _jobTemplateCode; set => Set(ref _jobTemplateCode, value); }
        private string _jobTemplateDescription;
        public string JobTemplateDescription { get => _jobTemplateDescription; set => Set(ref _jobTemplateDescription, value); }
        private string _serviceableItemTypeCode;
        public string ServiceableItemTypeCode { get => _serviceableItemTypeCode; set => Set(ref _serviceableItemTypeCode, value); }
        private string _serviceableItemTypeDescription;
        public string ServiceableItemTypeDescription { get => _serviceableItemTypeDescription; set => Set(ref _serviceableItemTypeDescription, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _partDesc;
        public string PartDesc { get => _partDesc; set => Set(ref _partDesc, value); }
        private int _itemType;
        public int ItemType { get => _itemType; set => Set(ref _itemType, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
    }

    public partial class WSResourceUsageDetailReportTrackingEntity : BaseEntity
    {
        /// <summary>
        /// Expr1 and Expr2 are decimals defaulting to 0; JourID is a long and JournalDate is
        /// nullable.
        /// </summary>
        private decimal _expr1;
        public decimal Expr1 { get => _expr1; set => Set(ref _expr1, value); }
        private decimal _expr2;
        public decimal Expr2 { get => _expr2; set => Set(ref _expr2, value); }
        private string _custVend;
        public string CustVend { get => _custVend; set => Set(ref _custVend, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private long _jourID;
        public long JourID { get => _jourID; set => Set(ref _jourID, value); }
        private string _source;
        public string Source { get => _source; set => Set(ref _source, value); }
        private string _custVendDesc;
        public string CustVendDesc { get => _custVendDesc; set => Set(ref _custVendDesc, value); }
    }

    public partial class WSResourceUsageReportEntity : BaseEntity
    {
        /// <summary>
        /// The In, Out, Open and plain quantities and values are all stored separately; Qty is not
        /// computed from QtyIn and QtyOut here.
        /// </summary>
        private decimal _qtyOut;
        public decimal QtyOut { get => _qtyOut; set => Set(ref _qtyOut, value); }
        private decimal _valueOut;
        public decimal ValueOut { get => _valueOut; set => Set(ref _valueOut, value); }
        private string _code;
        public string Code { get => _code; set => Set(ref _code, value); }
        private decimal _openQty;
        public decimal OpenQty { get => _openQty; set => Set(ref _openQty, value); }
        private decimal _openValue;
        public decimal OpenValue { get => _openValue; set => Set(ref _openValue, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private decimal _qtyIn;
        public decimal QtyIn { get => _qtyIn; set => Set(ref _qtyIn, value); }
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private decimal _value;
        public decimal Value { get => _value; set => Set(ref _value, value); }
        private decimal _valueIn;
        public decimal ValueIn { get => _valueIn; set => Set(ref _valueIn, value); }
        /// <summary>
        /// OrderByCol is free text; nothing here checks it against the names of these properties.
        /// </summary>
        private string _orderByCol;
        public string OrderByCol { get => _orderByCol; set => Set(ref _orderByCol, value); }
    }

    public partial class WarehouseDetailCustomEntity : BaseEntity
    {
        /// <summary>
        /// Available and OnHand are decimals while Allocated and OnOrder are strings, so only the
        /// first two can be summed without parsing.
        /// </summary>
        private decimal _available;
        public decimal Available { get => _available; set => Set(ref _available, value); }
        private string _allocated;
        public string Allocated { get => _allocated; set => Set(ref _allocated, value); }
        private decimal _onHand;
        public decimal OnHand { get => _onHand; set => Set(ref _onHand, value); }
        private string _onOrder;
        public string OnOrder { get => _onOrder; set => Set(ref _onOrder, value); }
    }

    public partial class WorkshopHelperEntity : BaseEntity
    {
        /// <summary>
        /// Workshop job state held in one object. Many of its members share names with
        /// SalesHelperEntity's, but the two types share no members, so a value set on one is not
        /// seen on the other.
        /// </summary>
        private ProcessDocEntity _processDocEntity;
        public ProcessDocEntity ProcessDocEntity { get => _processDocEntity; set => Set(ref _processDocEntity, value); }
        private string _existingJobNumber;
        public string ExistingJobNumber { get => _existingJobNumber; set => Set(ref _existingJobNumber, value); }
        private List<TenderTypesEntity> _paymentPlanTenderTypeEntities;
        public List<TenderTypesEntity> PaymentPlanTenderTypeEntities { get => _paymentPlanTenderTypeEntities; set => Set(ref _paymentPlanTenderTypeEntities, value); }
        /// <summary>
        /// An ObservableCollection of job lines that starts null; adding lines raises
        /// CollectionChanged, not this setter.
        /// </summary>
        private ObservableCollection<ProcessDocDTEntity> _processDocDTEntity;
        public ObservableCollection<ProcessDocDTEntity> ProcessDocDTEntity { get => _processDocDTEntity; set => Set(ref _processDocDTEntity, value); }
        private bool _isWQToPJ;
        public bool IsWQToPJ { get => _isWQToPJ; set => Set(ref _isWQToPJ, value); }
        private string _existingQuoteNumber;
        public string ExistingQuoteNumber { get => _existingQuoteNumber; set => Set(ref _existingQuoteNumber, value); }
        private bool _isPJBToIJB;
        public bool IsPJBToIJB { get => _isPJBToIJB; set => Set(ref _isPJBToIJB, value); }
        private RequisitionHelperEntity _requisitionHelperEntityFromIR;
        public RequisitionHelperEntity RequisitionHelperEntityFromIR { get => _requisitionHelperEntityFromIR; set => Set(ref _requisitionHelperEntityFromIR, value); }
        private List<InvExtBinEntity> _listInvBinExtRowid;
        public List<InvExtBinEntity> ListInvBinExtRowid { get => _listInvBinExtRowid; set => Set(ref _listInvBinExtRowid, value); }
        /// <summary>
        /// SelectedStatusType is a string here, unlike the StatusTypesEntity object of the same
        /// name on SalesHelperEntity.
        /// </summary>
        private string _selectedStatusType;
        public string SelectedStatusType { get => _selectedStatusType; set => Set(ref _selectedStatusType, value); }
        private string _tempGuid;
        public string TempGuid { get => _tempGuid; set => Set(ref _tempGuid, value); }
        private bool _isUpdate;
        public bool IsUpdate { get => _isUpdate; set => Set(ref _isUpdate, value); }
        private int _module;
        public int Module { get => _module; set => Set(ref _module, value); }
        private decimal _paymentPlanChangeAmount;
        public decimal PaymentPlanChangeAmount { get => _paymentPlanChangeAmount; set => Set(ref _paymentPlanChangeAmount, value); }
        private bool _isISTerm;
        public bool IsISTerm { get => _isISTerm; set => Set(ref _isISTerm, value); }
        private bool _isSplitPmtUsed;
        public bool IsSplitPmtUsed { get => _isSplitPmtUsed; set => Set(ref _isSplitPmtUsed, value); }
        private string _selectedPayment;
        public string SelectedPayment { get => _selectedPayment; set => Set(ref _selectedPayment, value); }
        private string _accountNumber;
        public string AccountNumber { get => _accountNumber; set => Set(ref _accountNumber, value); }
        private bool _isOnAccount;
        public bool IsOnAccount { get => _isOnAccount; set => Set(ref _isOnAccount, value); }
        private string _customerCurrencyCode;
        public string CustomerCurrencyCode { get => _customerCurrencyCode; set => Set(ref _customerCurrencyCode, value); }
        private bool _pL_NonIntegratedStock;
        public bool PL_NonIntegratedStock { get => _pL_NonIntegratedStock; set => Set(ref _pL_NonIntegratedStock, value); }
        private bool _pL_DepartmentsEnabled;
        public bool PL_DepartmentsEnabled { get => _pL_DepartmentsEnabled; set => Set(ref _pL_DepartmentsEnabled, value); }
        /// <summary>
        /// Split payments use an ObservableCollection and the payment plan a List, so only the
        /// split collection raises events when items change.
        /// </summary>
        private ObservableCollection<TenderTypesEntity> _splitPaymentTenderTypeEntities;
        public ObservableCollection<TenderTypesEntity> SplitPaymentTenderTypeEntities { get => _splitPaymentTenderTypeEntities; set => Set(ref _splitPaymentTenderTypeEntities, value); }
        private decimal _splitPaymentCashAmount;
        public decimal SplitPaymentCashAmount { get => _splitPaymentCashAmount; set => Set(ref _splitPaymentCashAmount, value); }
        private decimal _splitPaymentChangeAmount;
        public decimal SplitPaymentChangeAmount { get => _splitPaymentChangeAmount; set => Set(ref _splitPaymentChangeAmount, value); }
        private string _splitPaymentChangeAmountFormatted;
        public string SplitPaymentChangeAmountFormatted { get => _splitPaymentChangeAmountFormatted; set => Set(ref _splitPaymentChangeAmountFormatted, value); }
        private decimal _orderTotalNonAccountPaymentSplitPmt;
        public decimal OrderTotalNonAccountPaymentSplitPmt { get => _orderTotalNonAccountPaymentSplitPmt; set => Set(ref _orderTotalNonAccountPaymentSplitPmt, value); }
        private string _linkedAccountSession_AcctNo;
        public string LinkedAccountSession_AcctNo { get => _linkedAccountSession_AcctNo; set => Set(ref _linkedAccountSession_AcctNo, value); }
        private string _linkedAcctDoc_Deposits;
        public string LinkedAcctDoc_Deposits { get => _linkedAcctDoc_Deposits; set => Set(ref _linkedAcctDoc_Deposits, value); }
        private string _linkedAcctDoc_CurrencyExchange;
        public string LinkedAcctDoc_CurrencyExchange { get => _linkedAcctDoc_CurrencyExchange; set => Set(ref _linkedAcctDoc_CurrencyExchange, value); }
        private string _linkedAcctDoc_CurrentEarnings;
        public string LinkedAcctDoc_CurrentEarnings { get => _linkedAcctDoc_CurrentEarnings; set => Set(ref _linkedAcctDoc_CurrentEarnings, value); }
        private string _glLinkedAccountAR;
        public string GlLinkedAccountAR { get => _glLinkedAccountAR; set => Set(ref _glLinkedAccountAR, value); }
        private string _glLinkedAccountWorkshop;
        public string GlLinkedAccountWorkshop { get => _glLinkedAccountWorkshop; set => Set(ref _glLinkedAccountWorkshop, value); }
        private string _linkedAccountWorkInProgress;
        public string LinkedAccountWorkInProgress { get => _linkedAccountWorkInProgress; set => Set(ref _linkedAccountWorkInProgress, value); }
        private GLEntryHelperEntity _gLHelper;
        public GLEntryHelperEntity GLHelper { get => _gLHelper; set => Set(ref _gLHelper, value); }
        private string _pL_HomeCurrencyCode;
        public string PL_HomeCurrencyCode { get => _pL_HomeCurrencyCode; set => Set(ref _pL_HomeCurrencyCode, value); }
        private bool _taxNotSetup;
        public bool TaxNotSetup { get => _taxNotSetup; set => Set(ref _taxNotSetup, value); }
        private decimal _orderTotalNonAccountPaymentPlanDeposit;
        public decimal OrderTotalNonAccountPaymentPlanDeposit { get => _orderTotalNonAccountPaymentPlanDeposit; set => Set(ref _orderTotalNonAccountPaymentPlanDeposit, value); }
        /// <summary>
        /// DueDate is non-nullable and reads DateTime.MinValue until assigned.
        /// </summary>
        private DateTime _dueDate;
        public DateTime DueDate { get => _dueDate; set => Set(ref _dueDate, value); }
        private int _selectedPaymentIndex;
        public int SelectedPaymentIndex { get => _selectedPaymentIndex; set => Set(ref _selectedPaymentIndex, value); }
        private string _selectedDepartment;
        public string SelectedDepartment { get => _selectedDepartment; set => Set(ref _selectedDepartment, value); }
        private int _selectedDepartmentIndex;
        public int SelectedDepartmentIndex { get => _selectedDepartmentIndex; set => Set(ref _selectedDepartmentIndex, value); }
        private string _currentUserRCNumber;
        public string CurrentUserRCNumber { get => _currentUserRCNumber; set => Set(ref _currentUserRCNumber, value); }
        private bool _isERPAR;
        public bool IsERPAR { get => _isERPAR; set => Set(ref _isERPAR, value); }
        private bool _isActivateERPIntegration;
        public bool IsActivateERPIntegration { get => _isActivateERPIntegration; set => Set(ref _isActivateERPIntegration, value); }
        private List<SerialNumberAdjustEntity> _serialNumberAdjusts;
        public List<SerialNumberAdjustEntity> SerialNumberAdjusts { get => _serialNumberAdjusts; set => Set(ref _serialNumberAdjusts, value); }
        private InvoiceDocEntity _invoiceData;
        public InvoiceDocEntity InvoiceData { get => _invoiceData; set => Set(ref _invoiceData, value); }
        private bool _isDTLinesChanged;
        public bool IsDTLinesChanged { get => _isDTLinesChanged; set => Set(ref _isDTLinesChanged, value); }
        private string _inventoryRequisitionDocNumber;
        public string InventoryRequisitionDocNumber { get => _inventoryRequisitionDocNumber; set => Set(ref _inventoryRequisitionDocNumber, value); }
        /// <summary>
        /// The Zambia and Kenya helpers start null and need a check before use; Uganda is only a
        /// bool.
        /// </summary>
        private ZambiaCountryTransactionHelperEntity _zambiaCountryTransactionHelperEntity;
        public ZambiaCountryTransactionHelperEntity ZambiaCountryTransactionHelperEntity { get => _zambiaCountryTransactionHelperEntity; set => Set(ref _zambiaCountryTransactionHelperEntity, value); }
        private KenyaCountryTransactionHelperEntity _kenyaCountryTransactionHelperEntity;
        public KenyaCountryTransactionHelperEntity KenyaCountryTransactionHelperEntity { get => _kenyaCountryTransactionHelperEntity; set => Set(ref _kenyaCountryTransactionHelperEntity, value); }
        private bool _isUgandaCountryTransaction;
        public bool IsUgandaCountryTransaction { get => _isUgandaCountryTransaction; set => Set(ref _isUgandaCountryTransaction, value); }
        private bool _isAdjustWithoutChangeInQty;
        public bool IsAdjustWithoutChangeInQty { get => _isAdjustWithoutChangeInQty; set => Set(ref _isAdjustWithoutChangeInQty, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private SOConvert _sOClear;
        public SOConvert SOClear { get => _sOClear; set => Set(ref _sOClear, value); }
        private List<AuthorizeTrackingEntity> _authorizeTrackingList;
        public List<AuthorizeTrackingEntity> AuthorizeTrackingList { get => _authorizeTrackingList; set => Set(ref _authorizeTrackingList, value); }
        private string _vATNoText;
        public string VATNoText { get => _vATNoText; set => Set(ref _vATNoText, value); }
        private EFDInvoiceEntity _eFDInvoiceEntity;
        public EFDInvoiceEntity EFDInvoiceEntity { get => _eFDInvoiceEntity; set => Set(ref _eFDInvoiceEntity, value); }
        private string _lPO;
        public string LPO { get => _lPO; set => Set(ref _lPO, value); }
        private bool _isPJToWQ;
        public bool IsPJToWQ { get => _isPJToWQ; set => Set(ref _isPJToWQ, value); }
        /// <summary>
        /// The three SelectedPayment* values are separate; SelectedPaymentIsForeign is not derived
        /// from SelectedPaymentCurrency.
        /// </summary>
        private string _selectedPaymentCurrency;
        public string SelectedPaymentCurrency { get => _selectedPaymentCurrency; set => Set(ref _selectedPaymentCurrency, value); }
        private decimal _selectedPaymentExchangeValue;
        public decimal SelectedPaymentExchangeValue { get => _selectedPaymentExchangeValue; set => Set(ref _selectedPaymentExchangeValue, value); }
        private bool _selectedPaymentIsForeign;
        public bool SelectedPaymentIsForeign { get => _selectedPaymentIsForeign; set => Set(ref _selectedPaymentIsForeign, value); }
        private List<FEFTPaymentEntity> _fEFTPaymentList;
        public List<FEFTPaymentEntity> FEFTPaymentList { get => _fEFTPaymentList; set => Set(ref _fEFTPaymentList, value); }
        private bool _isMaintainCenters;
        public bool IsMaintainCenters { get => _isMaintainCenters; set => Set(ref _isMaintainCenters, value); }
        private int _centersRemoved;
        public int CentersRemoved { get => _centersRemoved; set => Set(ref _centersRemoved, value); }
        private bool _isProjNotAllocAll;
        public bool IsProjNotAllocAll { get => _isProjNotAllocAll; set => Set(ref _isProjNotAllocAll, value); }
    }

    public partial class WorkshopWIPCompDTEntity : BaseEntity
    {
        /// <summary>
        /// ReturnQty, PostQty, PostedQty and JobQty are separate decimals; nothing checks PostQty
        /// against JobQty here.
        /// </summary>
        private decimal _returnQty;
        public decimal ReturnQty { get => _returnQty; set => Set(ref _returnQty, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        // One bin's id, or the comma list of the bins a line is issued from.
        private dynamic _binId;
        public dynamic BinId { get => _binId; set => Set(ref _binId, value); }
        private decimal _postQty;
        public decimal PostQty { get => _postQty; set => Set(ref _postQty, value); }
        /// <summary>
        /// PostedQty and PostedAmount sit beside PostQty and PostAmount; posting does not move
        /// values between them here.
        /// </summary>
        private decimal _postedQty;
        public decimal PostedQty { get => _postedQty; set => Set(ref _postedQty, value); }
        private bool _isSerailType;
        public bool IsSerailType { get => _isSerailType; set => Set(ref _isSerailType, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private int _rowId;
        public int RowId { get => _rowId; set => Set(ref _rowId, value); }
        /// <summary>
        /// Null until a list is assigned; adding serial rows mutates the list without calling the
        /// setter.
        /// </summary>
        private List<SerialNumberEntity> _userData;
        public List<SerialNumberEntity> UserData { get => _userData; set => Set(ref _userData, value); }
        private int _currentQtyType;
        public int CurrentQtyType { get => _currentQtyType; set => Set(ref _currentQtyType, value); }
        private string _serialOrLot;
        public string SerialOrLot { get => _serialOrLot; set => Set(ref _serialOrLot, value); }
        private int _itemType;
        public int ItemType { get => _itemType; set => Set(ref _itemType, value); }
        private string _binLocation;
        public string BinLocation { get => _binLocation; set => Set(ref _binLocation, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        private string _binCode;
        public string BinCode { get => _binCode; set => Set(ref _binCode, value); }
        private decimal _oldQty;
        public decimal OldQty { get => _oldQty; set => Set(ref _oldQty, value); }
        private decimal _jobQty;
        public decimal JobQty { get => _jobQty; set => Set(ref _jobQty, value); }
        private string _oldLocation;
        public string OldLocation { get => _oldLocation; set => Set(ref _oldLocation, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        private decimal _buyoutCost;
        public decimal BuyoutCost { get => _buyoutCost; set => Set(ref _buyoutCost, value); }
        private string _partDesc;
        public string PartDesc { get => _partDesc; set => Set(ref _partDesc, value); }
        private string _typeDesc;
        public string TypeDesc { get => _typeDesc; set => Set(ref _typeDesc, value); }
        private bool _isDimensionExist;
        public bool IsDimensionExist { get => _isDimensionExist; set => Set(ref _isDimensionExist, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private decimal _postedAmount;
        public decimal PostedAmount { get => _postedAmount; set => Set(ref _postedAmount, value); }
        private decimal _postAmount;
        public decimal PostAmount { get => _postAmount; set => Set(ref _postAmount, value); }
        private bool _isNewAddedRecord;
        public bool IsNewAddedRecord { get => _isNewAddedRecord; set => Set(ref _isNewAddedRecord, value); }
        private decimal _lastReceivedCost;
        public decimal LastReceivedCost { get => _lastReceivedCost; set => Set(ref _lastReceivedCost, value); }
        private decimal _standardCost;
        public decimal StandardCost { get => _standardCost; set => Set(ref _standardCost, value); }
        private int _processDocDTID;
        public int ProcessDocDTID { get => _processDocDTID; set => Set(ref _processDocDTID, value); }
        private string _compCode;
        public string CompCode { get => _compCode; set => Set(ref _compCode, value); }
        private bool _isMethod;
        public bool IsMethod { get => _isMethod; set => Set(ref _isMethod, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        /// <summary>
        /// DocLineNumber is a string here but an int on SalesEntity, so moving it across needs a
        /// conversion.
        /// </summary>
        private string _docLineNumber;
        public string DocLineNumber { get => _docLineNumber; set => Set(ref _docLineNumber, value); }
        /// <summary>
        /// A deleted row is only flagged and stays in its collection until something removes it.
        /// </summary>
        private bool _isDeletedRowFromIJB;
        public bool IsDeletedRowFromIJB { get => _isDeletedRowFromIJB; set => Set(ref _isDeletedRowFromIJB, value); }
    }

    public partial class WorkshopWIPEntity : BaseEntity
    {
        /// <summary>
        /// JourID is a long; JournalDate is non-nullable and reads DateTime.MinValue when unset.
        /// </summary>
        private string _wIPDocID;
        public string WIPDocID { get => _wIPDocID; set => Set(ref _wIPDocID, value); }
        private DateTime _journalDate;
        public DateTime JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private string _jBDocID;
        public string JBDocID { get => _jBDocID; set => Set(ref _jBDocID, value); }
        private string _ownerCode;
        public string OwnerCode { get => _ownerCode; set => Set(ref _ownerCode, value); }
        private long _jourID;
        public long JourID { get => _jourID; set => Set(ref _jourID, value); }
    }

    public partial class WorkshopWIPReportEntity : BaseEntity
    {
        /// <summary>
        /// IssuedQty and IssuedAmount are stored, not computed from JobQty here.
        /// </summary>
        private DateTime _journalDate;
        public DateTime JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private string _jobNumber;
        public string JobNumber { get => _jobNumber; set => Set(ref _jobNumber, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private decimal _jobQty;
        public decimal JobQty { get => _jobQty; set => Set(ref _jobQty, value); }
        private decimal _issuedQty;
        public decimal IssuedQty { get => _issuedQty; set => Set(ref _issuedQty, value); }
        private decimal _issuedAmount;
        public decimal IssuedAmount { get => _issuedAmount; set => Set(ref _issuedAmount, value); }
        private string _wIPNumber;
        public string WIPNumber { get => _wIPNumber; set => Set(ref _wIPNumber, value); }
    }

    public partial class YearEndReturnDataEntity : BaseEntity
    {
        /// <summary>
        /// Three non-nullable dates; nothing checks that ProposedYearStart comes before
        /// ProposedYearEnd, or where Earliest falls.
        /// </summary>
        private DateTime _proposedYearStart;
        public DateTime ProposedYearStart { get => _proposedYearStart; set => Set(ref _proposedYearStart, value); }
        private DateTime _proposedYearEnd;
        public DateTime ProposedYearEnd { get => _proposedYearEnd; set => Set(ref _proposedYearEnd, value); }
        private DateTime _earliest;
        public DateTime Earliest { get => _earliest; set => Set(ref _earliest, value); }
    }

    public partial class vw_PO_Vendor_MonthlyEntity : BaseEntity
    {
        /// <summary>
        /// MonthlyDeptLimitIncl is a decimal and ApproverType an int code; IsInsert is a stored
        /// flag that does not change any other value.
        /// </summary>
        private string _vendorEmpName;
        public string VendorEmpName { get => _vendorEmpName; set => Set(ref _vendorEmpName, value); }
        private string _vendDesc;
        public string VendDesc { get => _vendDesc; set => Set(ref _vendDesc, value); }
        private decimal _monthlyDeptLimitIncl;
        public decimal MonthlyDeptLimitIncl { get => _monthlyDeptLimitIncl; set => Set(ref _monthlyDeptLimitIncl, value); }
        private int _approverType;
        public int ApproverType { get => _approverType; set => Set(ref _approverType, value); }
        private bool _isInsert;
        public bool IsInsert { get => _isInsert; set => Set(ref _isInsert, value); }
    }
}
