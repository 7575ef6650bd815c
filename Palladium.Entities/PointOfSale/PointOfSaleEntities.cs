/*
 * Bindable records for point-of-sale work: drawers, drawer groups and their sessions, tender
 * counts at close, payouts, POS options, screen profiles with their tiles and images, queued
 * offline string data, customer search paging and next document numbers. Every property writes
 * through the inherited Set with its backing field by reference, and no type computes anything, so
 * totals, variances and display strings hold only what their filler writes. Types link by shared
 * values such as DrawerName and DrawerGroup, not by references. A drawer session id is a Guid on
 * POSDrawersEntity but a string elsewhere.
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

namespace Palladium.Entities.PointOfSale
{
    public partial class AccountsDeptEntity : BaseEntity
    {
    }

    public partial class AccountsSecEntity : BaseEntity
    {
    }

    public partial class ChangeUserEntity : BaseEntity
    {
        /// <summary>
        /// UidSessionID carries a session id as text, while POSDrawersEntity.SessionID is a Guid;
        /// matching the two means parsing the string or formatting the Guid, and both sides must
        /// use the same format.
        /// </summary>
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _uidSessionID;
        public string UidSessionID { get => _uidSessionID; set => Set(ref _uidSessionID, value); }
    }

    public partial class CustomShapes : BaseEntity
    {
        /// <summary>
        /// Shape is typed object, so any value is accepted and readers must cast it back; a wrong
        /// cast fails only at run time.
        /// </summary>
        private object _shape;
        public object Shape { get => _shape; set => Set(ref _shape, value); }
        private string _name;
        public string Name { get => _name; set => Set(ref _name, value); }
    }

    public partial class CustomerPickEntity : BaseEntity
    {
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        private string _custDesc;
        public string CustDesc { get => _custDesc; set => Set(ref _custDesc, value); }
        /// <summary>
        /// IsRowSelected keeps selection state on the record itself, so a list of these that is
        /// reused keeps earlier selections until something resets them.
        /// </summary>
        private bool _isRowSelected;
        public bool IsRowSelected { get => _isRowSelected; set => Set(ref _isRowSelected, value); }
        /// <summary>
        /// IsInActive has a capital A, unlike IsInactive on PasswordPolicyEntity and Inactive on
        /// POSDrawerGroupEntity; bindings and name lookups must match each spelling exactly.
        /// </summary>
        private bool _isInActive;
        public bool IsInActive { get => _isInActive; set => Set(ref _isInActive, value); }
        private string _city;
        public string City { get => _city; set => Set(ref _city, value); }
        private string _phone;
        public string Phone { get => _phone; set => Set(ref _phone, value); }
        /// <summary>
        /// Field1 to Field6 are plain strings with no caption of their own in this record.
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
    }

    public partial class DefaultNoteOptionPosEntity : BaseEntity
    {
        /// <summary>
        /// Only the SMS text has a paired flag, IsAutoSMSInv; AutoInv, AutoSO, AutoQU and AutoLB
        /// carry no flag of their own in this record.
        /// </summary>
        private string _autoSMSInv;
        public string AutoSMSInv { get => _autoSMSInv; set => Set(ref _autoSMSInv, value); }
        private bool _isAutoSMSInv;
        public bool IsAutoSMSInv { get => _isAutoSMSInv; set => Set(ref _isAutoSMSInv, value); }
        private string _autoInv;
        public string AutoInv { get => _autoInv; set => Set(ref _autoInv, value); }
        private string _autoSO;
        public string AutoSO { get => _autoSO; set => Set(ref _autoSO, value); }
        private string _autoQU;
        public string AutoQU { get => _autoQU; set => Set(ref _autoQU, value); }
        private string _autoLB;
        public string AutoLB { get => _autoLB; set => Set(ref _autoLB, value); }
    }

    public partial class DefaultSalesPersonDepartmentEntity : BaseEntity
    {
        private bool _aRDefSP;
        public bool ARDefSP { get => _aRDefSP; set => Set(ref _aRDefSP, value); }
        private bool _pOSEnableUDF;
        public bool POSEnableUDF { get => _pOSEnableUDF; set => Set(ref _pOSEnableUDF, value); }
        private bool _pOSEnableUpsell;
        public bool POSEnableUpsell { get => _pOSEnableUpsell; set => Set(ref _pOSEnableUpsell, value); }
        private bool _aRRequestVAT;
        public bool ARRequestVAT { get => _aRRequestVAT; set => Set(ref _aRRequestVAT, value); }
        /// <summary>
        /// ARMinValueForVAT is stored apart from the ARRequestVAT flag, so the threshold is kept
        /// even while the flag is false, and it reads 0 when unset.
        /// </summary>
        private decimal _aRMinValueForVAT;
        public decimal ARMinValueForVAT { get => _aRMinValueForVAT; set => Set(ref _aRMinValueForVAT, value); }
        private bool _aRReceiptsOnSalesOrder;
        public bool ARReceiptsOnSalesOrder { get => _aRReceiptsOnSalesOrder; set => Set(ref _aRReceiptsOnSalesOrder, value); }
    }

    public partial class DiscountEntity : BaseEntity
    {
        /// <summary>
        /// strPartNumber and strDesc keep a lower-case str prefix, so bindings must use these exact
        /// names.
        /// </summary>
        private string _strPartNumber;
        public string strPartNumber { get => _strPartNumber; set => Set(ref _strPartNumber, value); }
        private string _strDesc;
        public string strDesc { get => _strDesc; set => Set(ref _strDesc, value); }
    }

    public partial class DocumentsEmailDetails : BaseEntity
    {
        private string _customer;
        public string Customer { get => _customer; set => Set(ref _customer, value); }
        private string _emailId;
        public string EmailId { get => _emailId; set => Set(ref _emailId, value); }
        /// <summary>
        /// IsNewsSubscribed is separate from EmailId, so a record can have an address with the flag
        /// false, or the flag true with a null address.
        /// </summary>
        private bool _isNewsSubscribed;
        public bool IsNewsSubscribed { get => _isNewsSubscribed; set => Set(ref _isNewsSubscribed, value); }
        /// <summary>
        /// GrandTotal is a stored decimal; nothing here sums it from document lines.
        /// </summary>
        private decimal _grandTotal;
        public decimal GrandTotal { get => _grandTotal; set => Set(ref _grandTotal, value); }
    }

    public partial class GLEntryEntity : BaseEntity
    {
    }

    public partial class GLEntryReturnEntity : BaseEntity
    {
    }

    public partial class GetCustomerCountEntity : BaseEntity
    {
        /// <summary>
        /// CustomerCount is text, not a number, so a caller that needs arithmetic or comparison
        /// parses it first and must handle a null or non-numeric value.
        /// </summary>
        private string _customerCount;
        public string CustomerCount { get => _customerCount; set => Set(ref _customerCount, value); }
    }

    public partial class GetCustomerPickerFormDataSetEntity : BaseEntity
    {
        private string _sQCurrency;
        public string SQCurrency { get => _sQCurrency; set => Set(ref _sQCurrency, value); }
        private bool _isActive;
        public bool IsActive { get => _isActive; set => Set(ref _isActive, value); }
        private bool _isInvoice;
        public bool IsInvoice { get => _isInvoice; set => Set(ref _isInvoice, value); }
        private string _homeCurrencyCode;
        public string HomeCurrencyCode { get => _homeCurrencyCode; set => Set(ref _homeCurrencyCode, value); }
        /// <summary>
        /// Consolidated is an int rather than a bool, so it can hold more than two values;
        /// IsActive, IsInvoice and IsExactMatch are this record's only flags.
        /// </summary>
        private int _consolidated;
        public int Consolidated { get => _consolidated; set => Set(ref _consolidated, value); }
        private string _sQUserName;
        public string SQUserName { get => _sQUserName; set => Set(ref _sQUserName, value); }
        private string _searchText;
        public string SearchText { get => _searchText; set => Set(ref _searchText, value); }
        /// <summary>
        /// PageSize and PageIndex both default to 0, so an object sent without them carries a page
        /// size of 0 unless the reader substitutes its own default.
        /// </summary>
        private int _pageSize;
        public int PageSize { get => _pageSize; set => Set(ref _pageSize, value); }
        private int _pageIndex;
        public int PageIndex { get => _pageIndex; set => Set(ref _pageIndex, value); }
        private int _option;
        public int Option { get => _option; set => Set(ref _option, value); }
        private bool _isExactMatch;
        public bool IsExactMatch { get => _isExactMatch; set => Set(ref _isExactMatch, value); }
    }

    public partial class GetDrawerDeptReciptByDrawerNameEntity : BaseEntity
    {
        /// <summary>
        /// CustomerName, LocName and AccReceipt hold the same kind of text that POSDrawerEntity
        /// keeps as CustName, LocName and AccReceipt; copying between the two types maps
        /// CustomerName to CustName by hand.
        /// </summary>
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        private string _locName;
        public string LocName { get => _locName; set => Set(ref _locName, value); }
        /// <summary>
        /// Dept is int?, so null stays distinct from department 0, as on POSDrawerEntity and unlike
        /// the plain int Dept on ManufactureBOMEntity.
        /// </summary>
        private int? _dept;
        public int? Dept { get => _dept; set => Set(ref _dept, value); }
        private string _accReceipt;
        public string AccReceipt { get => _accReceipt; set => Set(ref _accReceipt, value); }
    }

    public partial class GetDrawerInfoByDrawerNameEntity : BaseEntity
    {
        /// <summary>
        /// CenterID is Guid?, the same type as POSDrawerEntity.CenterID, so a drawer without one
        /// carries null rather than Guid.Empty.
        /// </summary>
        private Guid? _centerID;
        public Guid? CenterID { get => _centerID; set => Set(ref _centerID, value); }
    }

    public partial class GetPOSDrsLocationsEntity : BaseEntity
    {
        private string _locName;
        public string LocName { get => _locName; set => Set(ref _locName, value); }
        private int _locCount;
        public int LocCount { get => _locCount; set => Set(ref _locCount, value); }
        /// <summary>
        /// Nothing here stops several location rows from having IsDefault true, so a reader that
        /// picks the default must choose among them.
        /// </summary>
        private bool _isDefault;
        public bool IsDefault { get => _isDefault; set => Set(ref _isDefault, value); }
    }

    public partial class GetPoleDisplayEntity : BaseEntity
    {
        /// <summary>
        /// WaitText1 and WaitText2 are two separate lines of text with no length limit applied
        /// here, and COMPort is free text naming a serial port.
        /// </summary>
        private string _waitText1;
        public string WaitText1 { get => _waitText1; set => Set(ref _waitText1, value); }
        private string _waitText2;
        public string WaitText2 { get => _waitText2; set => Set(ref _waitText2, value); }
        private string _cOMPort;
        public string COMPort { get => _cOMPort; set => Set(ref _cOMPort, value); }
    }

    public partial class GetUserDetailFromuserEntity : BaseEntity
    {
        /// <summary>
        /// Each POS document kind has one flag and a separate Convert flag, so either can be set
        /// without the other, for example IsPOSQuotes false with IsPOSConvertQuotes true.
        /// </summary>
        private bool _isPOSOrders;
        public bool IsPOSOrders { get => _isPOSOrders; set => Set(ref _isPOSOrders, value); }
        private bool _isPOSQuotes;
        public bool IsPOSQuotes { get => _isPOSQuotes; set => Set(ref _isPOSQuotes, value); }
        private bool _isPOSLayby;
        public bool IsPOSLayby { get => _isPOSLayby; set => Set(ref _isPOSLayby, value); }
        private bool _isPOSConvertOrders;
        public bool IsPOSConvertOrders { get => _isPOSConvertOrders; set => Set(ref _isPOSConvertOrders, value); }
        private bool _isPOSConvertQuotes;
        public bool IsPOSConvertQuotes { get => _isPOSConvertQuotes; set => Set(ref _isPOSConvertQuotes, value); }
        private bool _isPOSConvertLayby;
        public bool IsPOSConvertLayby { get => _isPOSConvertLayby; set => Set(ref _isPOSConvertLayby, value); }
        private bool _isInvCanChangeSellingPrice;
        public bool IsInvCanChangeSellingPrice { get => _isInvCanChangeSellingPrice; set => Set(ref _isInvCanChangeSellingPrice, value); }
    }

    public partial class JournalEntity : BaseEntity
    {
    }

    public partial class ListItem : BaseEntity
    {
        /// <summary>
        /// Item is the record's only value, so a list of these binds each row to one string.
        /// </summary>
        private string _item;
        public string Item { get => _item; set => Set(ref _item, value); }
    }

    public partial class LoadOptionalFieldNamesEntity : BaseEntity
    {
        /// <summary>
        /// Fourteen caption strings, RecDoc1 to RecDoc14, are declared with RecDoc9 first, and each
        /// one has an IsRecDoc flag with the same number.
        /// </summary>
        private string _recDoc9;
        public string RecDoc9 { get => _recDoc9; set => Set(ref _recDoc9, value); }
        private string _recDoc1;
        public string RecDoc1 { get => _recDoc1; set => Set(ref _recDoc1, value); }
        private string _recDoc2;
        public string RecDoc2 { get => _recDoc2; set => Set(ref _recDoc2, value); }
        private string _recDoc3;
        public string RecDoc3 { get => _recDoc3; set => Set(ref _recDoc3, value); }
        private string _recDoc4;
        public string RecDoc4 { get => _recDoc4; set => Set(ref _recDoc4, value); }
        private string _recDoc5;
        public string RecDoc5 { get => _recDoc5; set => Set(ref _recDoc5, value); }
        private string _recDoc6;
        public string RecDoc6 { get => _recDoc6; set => Set(ref _recDoc6, value); }
        private string _recDoc7;
        public string RecDoc7 { get => _recDoc7; set => Set(ref _recDoc7, value); }
        private string _recDoc8;
        public string RecDoc8 { get => _recDoc8; set => Set(ref _recDoc8, value); }
        private string _recDoc10;
        public string RecDoc10 { get => _recDoc10; set => Set(ref _recDoc10, value); }
        private string _recDoc11;
        public string RecDoc11 { get => _recDoc11; set => Set(ref _recDoc11, value); }
        private string _recDoc12;
        public string RecDoc12 { get => _recDoc12; set => Set(ref _recDoc12, value); }
        private string _recDoc13;
        public string RecDoc13 { get => _recDoc13; set => Set(ref _recDoc13, value); }
        private string _recDoc14;
        public string RecDoc14 { get => _recDoc14; set => Set(ref _recDoc14, value); }
        /// <summary>
        /// The IsRecDoc flags are declared in order 1 to 14 while the strings start with RecDoc9,
        /// so code that pairs captions with flags must match them by number, not by position.
        /// </summary>
        private bool _isRecDoc1;
        public bool IsRecDoc1 { get => _isRecDoc1; set => Set(ref _isRecDoc1, value); }
        private bool _isRecDoc2;
        public bool IsRecDoc2 { get => _isRecDoc2; set => Set(ref _isRecDoc2, value); }
        private bool _isRecDoc3;
        public bool IsRecDoc3 { get => _isRecDoc3; set => Set(ref _isRecDoc3, value); }
        private bool _isRecDoc4;
        public bool IsRecDoc4 { get => _isRecDoc4; set => Set(ref _isRecDoc4, value); }
        private bool _isRecDoc5;
        public bool IsRecDoc5 { get => _isRecDoc5; set => Set(ref _isRecDoc5, value); }
        private bool _isRecDoc6;
        public bool IsRecDoc6 { get => _isRecDoc6; set => Set(ref _isRecDoc6, value); }
        private bool _isRecDoc7;
        public bool IsRecDoc7 { get => _isRecDoc7; set => Set(ref _isRecDoc7, value); }
        private bool _isRecDoc8;
        public bool IsRecDoc8 { get => _isRecDoc8; set => Set(ref _isRecDoc8, value); }
        private bool _isRecDoc9;
        public bool IsRecDoc9 { get => _isRecDoc9; set => Set(ref _isRecDoc9, value); }
        private bool _isRecDoc10;
        public bool IsRecDoc10 { get => _isRecDoc10; set => Set(ref _isRecDoc10, value); }
        private bool _isRecDoc11;
        public bool IsRecDoc11 { get => _isRecDoc11; set => Set(ref _isRecDoc11, value); }
        private bool _isRecDoc12;
        public bool IsRecDoc12 { get => _isRecDoc12; set => Set(ref _isRecDoc12, value); }
        private bool _isRecDoc13;
        public bool IsRecDoc13 { get => _isRecDoc13; set => Set(ref _isRecDoc13, value); }
        private bool _isRecDoc14;
        public bool IsRecDoc14 { get => _isRecDoc14; set => Set(ref _isRecDoc14, value); }
    }

    public partial class NextDocNumbersPosSalesEntity : BaseEntity
    {
        /// <summary>
        /// Six long counters, one per document kind. Each is a stored value, so reading it reserves
        /// nothing, and two readers of copies made from the same source see the same number.
        /// </summary>
        private long _nextOrderNumber;
        public long NextOrderNumber { get => _nextOrderNumber; set => Set(ref _nextOrderNumber, value); }
        private long _nextQuoteNumber;
        public long NextQuoteNumber { get => _nextQuoteNumber; set => Set(ref _nextQuoteNumber, value); }
        private long _nextLBNumber;
        public long NextLBNumber { get => _nextLBNumber; set => Set(ref _nextLBNumber, value); }
        private long _nextInvoiceNumber;
        public long NextInvoiceNumber { get => _nextInvoiceNumber; set => Set(ref _nextInvoiceNumber, value); }
        private long _nextCNNumber;
        public long NextCNNumber { get => _nextCNNumber; set => Set(ref _nextCNNumber, value); }
        private long _nextRCNumber;
        public long NextRCNumber { get => _nextRCNumber; set => Set(ref _nextRCNumber, value); }
    }

    public partial class OfflineCustomerDTEntity : BaseEntity
    {
        private string _customerData;
        public string CustomerData { get => _customerData; set => Set(ref _customerData, value); }
        /// <summary>
        /// Id is the int key of the queued row, and CustomerData holds the whole customer as one
        /// string whose format is set by the code that writes it.
        /// </summary>
        private int _id;
        public int Id { get => _id; set => Set(ref _id, value); }
    }

    public partial class OfflineDrawersDTEntity : BaseEntity
    {
        private int _id;
        public int Id { get => _id; set => Set(ref _id, value); }
        private string _drawerData;
        public string DrawerData { get => _drawerData; set => Set(ref _drawerData, value); }
        /// <summary>
        /// DrawerActionType is a bare int, so the action a row records is known only to the code
        /// that writes and reads it.
        /// </summary>
        private int _drawerActionType;
        public int DrawerActionType { get => _drawerActionType; set => Set(ref _drawerActionType, value); }
    }

    public partial class OfflineReceiptsDTEntity : BaseEntity
    {
        private int _id;
        public int Id { get => _id; set => Set(ref _id, value); }
        private string _receiptsData;
        public string ReceiptsData { get => _receiptsData; set => Set(ref _receiptsData, value); }
        /// <summary>
        /// ReceiptActionType is a bare int like DrawerActionType, and ReceiptsData is one string
        /// holding the whole receipt.
        /// </summary>
        private int _receiptActionType;
        public int ReceiptActionType { get => _receiptActionType; set => Set(ref _receiptActionType, value); }
    }

    public partial class POSCloseDrawerHelperEntity : BaseEntity
    {
        private string _drawerName;
        public string DrawerName { get => _drawerName; set => Set(ref _drawerName, value); }
        /// <summary>
        /// CashTabData and TenderTypesEntities are null until they are assigned, so code that adds
        /// rows must create the collections first; because they are ObservableCollections, adds and
        /// removes raise collection-change notifications.
        /// </summary>
        private ObservableCollection<DepositSlipsDEntity> _cashTabData;
        public ObservableCollection<DepositSlipsDEntity> CashTabData { get => _cashTabData; set => Set(ref _cashTabData, value); }
        private ObservableCollection<POSDrsSplitPmtEntity> _tenderTypesEntities;
        public ObservableCollection<POSDrsSplitPmtEntity> TenderTypesEntities { get => _tenderTypesEntities; set => Set(ref _tenderTypesEntities, value); }
        private string _reasonNotesText;
        public string ReasonNotesText { get => _reasonNotesText; set => Set(ref _reasonNotesText, value); }
        /// <summary>
        /// OpenBal and PettyCash are decimals here, whereas POSDrawerEntity.PettyCash is a string,
        /// so moving a value between the two types needs parsing or formatting.
        /// </summary>
        private decimal _openBal;
        public decimal OpenBal { get => _openBal; set => Set(ref _openBal, value); }
        /// <summary>
        /// SelectedCashTenderType is a reference to a POSDrsSplitPmtEntity and is not required to
        /// be one of the TenderTypesEntities items; when it is one of them, an edit through either
        /// path changes the same object.
        /// </summary>
        private POSDrsSplitPmtEntity _selectedCashTenderType;
        public POSDrsSplitPmtEntity SelectedCashTenderType { get => _selectedCashTenderType; set => Set(ref _selectedCashTenderType, value); }
        private decimal _pettyCash;
        public decimal PettyCash { get => _pettyCash; set => Set(ref _pettyCash, value); }
        private string _closedUser;
        public string ClosedUser { get => _closedUser; set => Set(ref _closedUser, value); }
    }

    public partial class POSDrTenderTypesEntity : BaseEntity
    {
        /// <summary>
        /// Links a tender type to a drawer by their names alone; IsUsed is a flag for that one
        /// drawer/tender pair, and POSDrawerEntity keeps a list of these records.
        /// </summary>
        private string _tenderTypeName;
        public string TenderTypeName { get => _tenderTypeName; set => Set(ref _tenderTypeName, value); }
        private string _drawerName;
        public string DrawerName { get => _drawerName; set => Set(ref _drawerName, value); }
        private bool _isUsed;
        public bool IsUsed { get => _isUsed; set => Set(ref _isUsed, value); }
    }

    public partial class POSDrawerEntity : BaseEntity
    {
        /// <summary>
        /// OfflineTerminalId and Dept are nullable ints and CenterID is a nullable Guid, so null
        /// means no value and stays distinct from 0 or Guid.Empty.
        /// </summary>
        private int? _offlineTerminalId;
        public int? OfflineTerminalId { get => _offlineTerminalId; set => Set(ref _offlineTerminalId, value); }
        private string _drawerGroup;
        public string DrawerGroup { get => _drawerGroup; set => Set(ref _drawerGroup, value); }
        private Guid? _centerID;
        public Guid? CenterID { get => _centerID; set => Set(ref _centerID, value); }
        private string _pEDID;
        public string PEDID { get => _pEDID; set => Set(ref _pEDID, value); }
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        private string _locName;
        public string LocName { get => _locName; set => Set(ref _locName, value); }
        private string _drawerName;
        public string DrawerName { get => _drawerName; set => Set(ref _drawerName, value); }
        /// <summary>
        /// PettyCash and OverShort are strings, not amounts, and no number is parsed from them
        /// here.
        /// </summary>
        private string _pettyCash;
        public string PettyCash { get => _pettyCash; set => Set(ref _pettyCash, value); }
        private string _overShort;
        public string OverShort { get => _overShort; set => Set(ref _overShort, value); }
        private string _accReceipt;
        public string AccReceipt { get => _accReceipt; set => Set(ref _accReceipt, value); }
        private int? _dept;
        public int? Dept { get => _dept; set => Set(ref _dept, value); }
        /// <summary>
        /// Dept (int?) and Department (string) sit side by side with no link between them, and
        /// setting PL_DepartmentsEnabled changes neither of them.
        /// </summary>
        private string _department;
        public string Department { get => _department; set => Set(ref _department, value); }
        private bool _pL_DepartmentsEnabled;
        public bool PL_DepartmentsEnabled { get => _pL_DepartmentsEnabled; set => Set(ref _pL_DepartmentsEnabled, value); }
        /// <summary>
        /// The tender list is a List, not an ObservableCollection, so adding or removing items
        /// raises no collection change, and only replacing the whole list goes through Set; it is
        /// null until assigned.
        /// </summary>
        private List<POSDrTenderTypesEntity> _pOSDrTenderTypesEntityList;
        public List<POSDrTenderTypesEntity> pOSDrTenderTypesEntityList { get => _pOSDrTenderTypesEntityList; set => Set(ref _pOSDrTenderTypesEntityList, value); }
    }

    public partial class POSDrawerGroupEntity : BaseEntity
    {
        private string _drawerGroup;
        public string DrawerGroup { get => _drawerGroup; set => Set(ref _drawerGroup, value); }
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        /// <summary>
        /// OldName is a second name field beside DrawerGroup; nothing here copies one into the
        /// other.
        /// </summary>
        private string _oldName;
        public string OldName { get => _oldName; set => Set(ref _oldName, value); }
    }

    public partial class POSDrawerGroupSecEntity : BaseEntity
    {
        /// <summary>
        /// Each record pairs one DrawerGroup with one UserName, so a group with three users needs
        /// three records; duplicates are not rejected here.
        /// </summary>
        private string _drawerGroup;
        public string DrawerGroup { get => _drawerGroup; set => Set(ref _drawerGroup, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
    }

    public partial class POSDrawersEntity : BaseEntity
    {
        private string _drawerName;
        public string DrawerName { get => _drawerName; set => Set(ref _drawerName, value); }
        /// <summary>
        /// Status and StatusText are stored apart, so changing one does not change the other. The
        /// same holds for SessionDate and SessionDateString, TotalSales and TotalSalesWithCurrency,
        /// and CashBal and CashBalWithCurrency.
        /// </summary>
        private int _status;
        public int Status { get => _status; set => Set(ref _status, value); }
        private string _statusText;
        public string StatusText { get => _statusText; set => Set(ref _statusText, value); }
        private int? _offlineTerminalId;
        public int? OfflineTerminalId { get => _offlineTerminalId; set => Set(ref _offlineTerminalId, value); }
        private DateTime _sessionDate;
        public DateTime SessionDate { get => _sessionDate; set => Set(ref _sessionDate, value); }
        /// <summary>
        /// SessionID is a Guid that reads Guid.Empty when unset, whereas POSDrsStatusHelperEnity,
        /// POSPayoutEntity and ChangeUserEntity carry session ids as strings; converting needs
        /// Guid.ToString or Guid.Parse, and Guid.Parse throws on text that is not a Guid.
        /// </summary>
        private Guid _sessionID;
        public Guid SessionID { get => _sessionID; set => Set(ref _sessionID, value); }
        private decimal _cashBal;
        public decimal CashBal { get => _cashBal; set => Set(ref _cashBal, value); }
        private decimal _openVal;
        public decimal OpenVal { get => _openVal; set => Set(ref _openVal, value); }
        private string _assignedUser;
        public string AssignedUser { get => _assignedUser; set => Set(ref _assignedUser, value); }
        private string _terminal;
        public string Terminal { get => _terminal; set => Set(ref _terminal, value); }
        private decimal _totalSales;
        public decimal TotalSales { get => _totalSales; set => Set(ref _totalSales, value); }
        private decimal _totalDrops;
        public decimal TotalDrops { get => _totalDrops; set => Set(ref _totalDrops, value); }
        private bool _isDrawerAssigned;
        public bool IsDrawerAssigned { get => _isDrawerAssigned; set => Set(ref _isDrawerAssigned, value); }
        /// <summary>
        /// ProfileMenuId and ShortcutbarId are int? here but plain int on POSDrawerAssignHelper, so
        /// copying them into the helper needs a value for null, such as GetValueOrDefault, which
        /// gives 0; OfflineTerminalId is int? on both types.
        /// </summary>
        private int? _profileMenuId;
        public int? ProfileMenuId { get => _profileMenuId; set => Set(ref _profileMenuId, value); }
        private int? _shortcutbarId;
        public int? ShortcutbarId { get => _shortcutbarId; set => Set(ref _shortcutbarId, value); }
        private string _cashTender;
        public string CashTender { get => _cashTender; set => Set(ref _cashTender, value); }
        /// <summary>
        /// CkBal, CCBal, GiftCouBal and CurrentVal are strings while CashBal and OpenVal are
        /// decimals, so only those two can be summed without parsing.
        /// </summary>
        private string _ckBal;
        public string CkBal { get => _ckBal; set => Set(ref _ckBal, value); }
        private string _cCBal;
        public string CCBal { get => _cCBal; set => Set(ref _cCBal, value); }
        private string _giftCouBal;
        public string GiftCouBal { get => _giftCouBal; set => Set(ref _giftCouBal, value); }
        private string _currentVal;
        public string CurrentVal { get => _currentVal; set => Set(ref _currentVal, value); }
        private string _sessionDateString;
        public string SessionDateString { get => _sessionDateString; set => Set(ref _sessionDateString, value); }
        private string _totalSalesWithCurrency;
        public string TotalSalesWithCurrency { get => _totalSalesWithCurrency; set => Set(ref _totalSalesWithCurrency, value); }
        private string _cashBalWithCurrency;
        public string CashBalWithCurrency { get => _cashBalWithCurrency; set => Set(ref _cashBalWithCurrency, value); }
        private string _drawerGroup;
        public string DrawerGroup { get => _drawerGroup; set => Set(ref _drawerGroup, value); }
        private bool _isAllowChangeUsers;
        public bool IsAllowChangeUsers { get => _isAllowChangeUsers; set => Set(ref _isAllowChangeUsers, value); }
    }

    public partial class POSDrsSplitPmtEntity : BaseEntity
    {
        private string _strPaymentTypeName;
        public string strPaymentTypeName { get => _strPaymentTypeName; set => Set(ref _strPaymentTypeName, value); }
        /// <summary>
        /// Actual, DrawerAmount and Variance are three stored decimals, and Variance is not
        /// computed from the other two here: a row with Actual 95 and DrawerAmount 100 keeps
        /// whatever Variance was written, which is 0 by default.
        /// </summary>
        private decimal _actual;
        public decimal Actual { get => _actual; set => Set(ref _actual, value); }
        private decimal _drawerAmount;
        public decimal DrawerAmount { get => _drawerAmount; set => Set(ref _drawerAmount, value); }
        private decimal _variance;
        public decimal Variance { get => _variance; set => Set(ref _variance, value); }
        private bool _isCash;
        public bool IsCash { get => _isCash; set => Set(ref _isCash, value); }
        /// <summary>
        /// decExchange and decTotal keep a lower-case dec prefix, and strPaymentTypeName a str
        /// prefix, unlike the other properties, so bindings must use these exact names.
        /// </summary>
        private decimal _decExchange;
        public decimal decExchange { get => _decExchange; set => Set(ref _decExchange, value); }
        private decimal _decTotal;
        public decimal decTotal { get => _decTotal; set => Set(ref _decTotal, value); }
    }

    public partial class POSDrsStatusHelperEnity : BaseEntity
    {
        private string _drawerName;
        public string DrawerName { get => _drawerName; set => Set(ref _drawerName, value); }
        /// <summary>
        /// The drawer status is named POSDrawerStatus here but Status on POSDrawersEntity, and the
        /// session id here is a string, so moving values between the two types means mapping both
        /// fields by hand.
        /// </summary>
        private int _pOSDrawerStatus;
        public int POSDrawerStatus { get => _pOSDrawerStatus; set => Set(ref _pOSDrawerStatus, value); }
        private string _pOSDrawerSessionID;
        public string POSDrawerSessionID { get => _pOSDrawerSessionID; set => Set(ref _pOSDrawerSessionID, value); }
        private string _terminal;
        public string Terminal { get => _terminal; set => Set(ref _terminal, value); }
    }

    public partial class POSOptionsEntity : BaseEntity
    {
        private bool _isAutoPrint;
        public bool IsAutoPrint { get => _isAutoPrint; set => Set(ref _isAutoPrint, value); }
        private bool _isAllowDisc;
        public bool IsAllowDisc { get => _isAllowDisc; set => Set(ref _isAllowDisc, value); }
        private bool _isAllowAcctSales;
        public bool IsAllowAcctSales { get => _isAllowAcctSales; set => Set(ref _isAllowAcctSales, value); }
        private bool _isAllowReturns;
        public bool IsAllowReturns { get => _isAllowReturns; set => Set(ref _isAllowReturns, value); }
        private bool _isAllowVoids;
        public bool IsAllowVoids { get => _isAllowVoids; set => Set(ref _isAllowVoids, value); }
        private bool _isAllowPayouts;
        public bool IsAllowPayouts { get => _isAllowPayouts; set => Set(ref _isAllowPayouts, value); }
        /// <summary>
        /// POSPrcOpts is a single string with no structure given here.
        /// </summary>
        private string _pOSPrcOpts;
        public string POSPrcOpts { get => _pOSPrcOpts; set => Set(ref _pOSPrcOpts, value); }
        private bool _isCashMode;
        public bool IsCashMode { get => _isCashMode; set => Set(ref _isCashMode, value); }
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        /// <summary>
        /// DropWarn and DropReq are amounts, each with its own flag, IsDropWarn and IsDropReq. The
        /// amounts are kept even when their flag is false, and nothing orders them, so DropWarn 500
        /// with DropReq 300 is stored as is.
        /// </summary>
        private bool _isDropWarn;
        public bool IsDropWarn { get => _isDropWarn; set => Set(ref _isDropWarn, value); }
        private decimal _dropWarn;
        public decimal DropWarn { get => _dropWarn; set => Set(ref _dropWarn, value); }
        private bool _isDropReq;
        public bool IsDropReq { get => _isDropReq; set => Set(ref _isDropReq, value); }
        private decimal _dropReq;
        public decimal DropReq { get => _dropReq; set => Set(ref _dropReq, value); }
        private bool _isAllowCheque;
        public bool IsAllowCheque { get => _isAllowCheque; set => Set(ref _isAllowCheque, value); }
        private bool _isAllowCC;
        public bool IsAllowCC { get => _isAllowCC; set => Set(ref _isAllowCC, value); }
        private bool _isAllowGC;
        public bool IsAllowGC { get => _isAllowGC; set => Set(ref _isAllowGC, value); }
        /// <summary>
        /// In the Emb group each start (EmbBarSt, EmbQtySt, EmbPriceSt) is a string, while the ends
        /// and decimal counts (EmbBarEnd, EmbQtyEnd, EmbQtyDec, EmbPriceEnd, EmbPriceDec) are ints,
        /// so a start must be parsed before it can be compared with its end; IsEmbeddedEnabled and
        /// EmbFlag are stored apart.
        /// </summary>
        private bool _isEmbeddedEnabled;
        public bool IsEmbeddedEnabled { get => _isEmbeddedEnabled; set => Set(ref _isEmbeddedEnabled, value); }
        private string _embFlag;
        public string EmbFlag { get => _embFlag; set => Set(ref _embFlag, value); }
        private string _embBarSt;
        public string EmbBarSt { get => _embBarSt; set => Set(ref _embBarSt, value); }
        private int _embBarEnd;
        public int EmbBarEnd { get => _embBarEnd; set => Set(ref _embBarEnd, value); }
        private string _embType;
        public string EmbType { get => _embType; set => Set(ref _embType, value); }
        private string _embQtySt;
        public string EmbQtySt { get => _embQtySt; set => Set(ref _embQtySt, value); }
        private int _embQtyEnd;
        public int EmbQtyEnd { get => _embQtyEnd; set => Set(ref _embQtyEnd, value); }
        private int _embQtyDec;
        public int EmbQtyDec { get => _embQtyDec; set => Set(ref _embQtyDec, value); }
        private string _embPriceSt;
        public string EmbPriceSt { get => _embPriceSt; set => Set(ref _embPriceSt, value); }
        private int _embPriceEnd;
        public int EmbPriceEnd { get => _embPriceEnd; set => Set(ref _embPriceEnd, value); }
        private int _embPriceDec;
        public int EmbPriceDec { get => _embPriceDec; set => Set(ref _embPriceDec, value); }
        private bool _isDcRounding;
        public bool IsDcRounding { get => _isDcRounding; set => Set(ref _isDcRounding, value); }
        /// <summary>
        /// DcRounding is a decimal amount that has its own flag, IsDcRounding, and the amount is
        /// kept while the flag is off.
        /// </summary>
        private decimal _dcRounding;
        public decimal DcRounding { get => _dcRounding; set => Set(ref _dcRounding, value); }
        /// <summary>
        /// RefReq, ProcessingMode and CNReasonReq are ints rather than flags, so each can hold more
        /// than two states; their values are not listed here.
        /// </summary>
        private int _refReq;
        public int RefReq { get => _refReq; set => Set(ref _refReq, value); }
        private int _processingMode;
        public int ProcessingMode { get => _processingMode; set => Set(ref _processingMode, value); }
        private int _cNReasonReq;
        public int CNReasonReq { get => _cNReasonReq; set => Set(ref _cNReasonReq, value); }
        private bool _isReturnsRequireInvoice;
        public bool IsReturnsRequireInvoice { get => _isReturnsRequireInvoice; set => Set(ref _isReturnsRequireInvoice, value); }
        private bool _isTouchScreenPOS;
        public bool IsTouchScreenPOS { get => _isTouchScreenPOS; set => Set(ref _isTouchScreenPOS, value); }
    }

    public partial class POSPayoutEntity : BaseEntity
    {
        private string _vendCode;
        public string VendCode { get => _vendCode; set => Set(ref _vendCode, value); }
        private string _vendDesc;
        public string VendDesc { get => _vendDesc; set => Set(ref _vendDesc, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        /// <summary>
        /// Amount and BankAmount are separate decimals, with CurrencyCode, BankCurrency, isForeign
        /// and ExchangeValue beside them. Nothing here converts one amount into the other, so for
        /// Amount 100 and ExchangeValue 1.25, BankAmount stays 0 until something writes it.
        /// </summary>
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private DateTime _docDate;
        public DateTime DocDate { get => _docDate; set => Set(ref _docDate, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _paymentTypeName;
        public string PaymentTypeName { get => _paymentTypeName; set => Set(ref _paymentTypeName, value); }
        private string _comment;
        public string Comment { get => _comment; set => Set(ref _comment, value); }
        /// <summary>
        /// NextPYNumber is a long counter while DocNumber and PYNumber are strings, and nothing
        /// here formats the counter into either string.
        /// </summary>
        private long _nextPYNumber;
        public long NextPYNumber { get => _nextPYNumber; set => Set(ref _nextPYNumber, value); }
        private string _docNumber;
        public string DocNumber { get => _docNumber; set => Set(ref _docNumber, value); }
        private string _currencyCode;
        public string CurrencyCode { get => _currencyCode; set => Set(ref _currencyCode, value); }
        private string _account;
        public string Account { get => _account; set => Set(ref _account, value); }
        private decimal _bankAmount;
        public decimal BankAmount { get => _bankAmount; set => Set(ref _bankAmount, value); }
        private string _bankCurrency;
        public string BankCurrency { get => _bankCurrency; set => Set(ref _bankCurrency, value); }
        /// <summary>
        /// GLHelper is a reference to a GLEntryHelperEntity and is null until assigned, so code
        /// that reads through it must set it first.
        /// </summary>
        private GLEntryHelperEntity _gLHelper;
        public GLEntryHelperEntity GLHelper { get => _gLHelper; set => Set(ref _gLHelper, value); }
        private string _pOSDrawerSessionID;
        public string POSDrawerSessionID { get => _pOSDrawerSessionID; set => Set(ref _pOSDrawerSessionID, value); }
        /// <summary>
        /// isForeign starts with a lower-case letter, unlike the other flags here, so bindings need
        /// that exact spelling.
        /// </summary>
        private bool _isForeign;
        public bool isForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private decimal _exchangeValue;
        public decimal ExchangeValue { get => _exchangeValue; set => Set(ref _exchangeValue, value); }
        private string _keepOfflineConnectionString;
        public string KeepOfflineConnectionString { get => _keepOfflineConnectionString; set => Set(ref _keepOfflineConnectionString, value); }
        private string _pYNumber;
        public string PYNumber { get => _pYNumber; set => Set(ref _pYNumber, value); }
    }

    public partial class POSUnAssignedDrawerHelperEntity : BaseEntity
    {
        /// <summary>
        /// Holds only two names, the drawer and UnassignedUser, with no session id, so the drawer
        /// is identified by its name alone.
        /// </summary>
        private string _drawerName;
        public string DrawerName { get => _drawerName; set => Set(ref _drawerName, value); }
        private string _unassignedUser;
        public string UnassignedUser { get => _unassignedUser; set => Set(ref _unassignedUser, value); }
    }

    public partial class POSUnsyncDocumentsEntity : BaseEntity
    {
        private int _syncErrorCode;
        public int SyncErrorCode { get => _syncErrorCode; set => Set(ref _syncErrorCode, value); }
        /// <summary>
        /// RequiredAdminAction is bool?, so null is a third state distinct from false;
        /// SyncErrorCode reads 0 when unset, and DocumentData holds the document as one string.
        /// </summary>
        private bool? _requiredAdminAction;
        public bool? RequiredAdminAction { get => _requiredAdminAction; set => Set(ref _requiredAdminAction, value); }
        private string _documentData;
        public string DocumentData { get => _documentData; set => Set(ref _documentData, value); }
        private string _syncDocID;
        public string SyncDocID { get => _syncDocID; set => Set(ref _syncDocID, value); }
    }

    public partial class ProfileEntity : BaseEntity
    {
        private int _profileId;
        public int ProfileId { get => _profileId; set => Set(ref _profileId, value); }
        /// <summary>
        /// ScreenGridCol and ScreenGridRow are two ints with no range check, and
        /// ProfileItemEntity's ItemCol, ItemRow and spans are not checked against them here, so an
        /// item at column 5 on a 4-column screen is stored as given.
        /// </summary>
        private int _screenGridCol;
        public int ScreenGridCol { get => _screenGridCol; set => Set(ref _screenGridCol, value); }
        private int _screenGridRow;
        public int ScreenGridRow { get => _screenGridRow; set => Set(ref _screenGridRow, value); }
        private string _screenName;
        public string ScreenName { get => _screenName; set => Set(ref _screenName, value); }
        /// <summary>
        /// IsShortcutsbar and FontSize are nullable, so null stays apart from false or 0, while
        /// FontFamily and FontColor are free text.
        /// </summary>
        private bool? _isShortcutsbar;
        public bool? IsShortcutsbar { get => _isShortcutsbar; set => Set(ref _isShortcutsbar, value); }
        private int? _fontSize;
        public int? FontSize { get => _fontSize; set => Set(ref _fontSize, value); }
        private string _fontFamily;
        public string FontFamily { get => _fontFamily; set => Set(ref _fontFamily, value); }
        private string _fontColor;
        public string FontColor { get => _fontColor; set => Set(ref _fontColor, value); }
        private string _screenDescription;
        public string ScreenDescription { get => _screenDescription; set => Set(ref _screenDescription, value); }
        private bool _isDefault;
        public bool IsDefault { get => _isDefault; set => Set(ref _isDefault, value); }
        /// <summary>
        /// ProfileImgEntities is an ObservableCollection, so adds and removes raise change
        /// notifications, unlike the List on POSDrawerEntity; it is null until assigned.
        /// </summary>
        private ObservableCollection<ProfileImgEntity> _profileImgEntities;
        public ObservableCollection<ProfileImgEntity> ProfileImgEntities { get => _profileImgEntities; set => Set(ref _profileImgEntities, value); }
    }

    public partial class ProfileImgEntity : BaseEntity
    {
        private byte[] _imgData;
        public byte[] imgData { get => _imgData; set => Set(ref _imgData, value); }
        /// <summary>
        /// DefaultImage is a flag on each image, and nothing here keeps it true on only one image
        /// of a profile.
        /// </summary>
        private bool _defaultImage;
        public bool DefaultImage { get => _defaultImage; set => Set(ref _defaultImage, value); }
        private int _image_ID;
        public int Image_ID { get => _image_ID; set => Set(ref _image_ID, value); }
    }

    public partial class ProfileItemEntity : BaseEntity
    {
        private string _itemID;
        public string ItemID { get => _itemID; set => Set(ref _itemID, value); }
        /// <summary>
        /// IsButtonType is a bool while ButtonType is a string, and they are stored apart with no
        /// link between them.
        /// </summary>
        private bool _isButtonType;
        public bool IsButtonType { get => _isButtonType; set => Set(ref _isButtonType, value); }
        /// <summary>
        /// LinkProfileID and ProfileID are int profile ids that default to 0, so an unset link and
        /// a link to profile 0 read the same.
        /// </summary>
        private int _linkProfileID;
        public int LinkProfileID { get => _linkProfileID; set => Set(ref _linkProfileID, value); }
        private string _itemBackground;
        public string ItemBackground { get => _itemBackground; set => Set(ref _itemBackground, value); }
        private bool _isImageVisible;
        public bool IsImageVisible { get => _isImageVisible; set => Set(ref _isImageVisible, value); }
        private string _itemShape;
        public string ItemShape { get => _itemShape; set => Set(ref _itemShape, value); }
        private string _profileName;
        public string ProfileName { get => _profileName; set => Set(ref _profileName, value); }
        private int _itemCol;
        public int ItemCol { get => _itemCol; set => Set(ref _itemCol, value); }
        private int _itemRow;
        public int ItemRow { get => _itemRow; set => Set(ref _itemRow, value); }
        /// <summary>
        /// ItemColSpan and ItemRowSpan read 0 when unset, not 1, so a layout that uses them as
        /// spans gets 0 for an item nobody sized.
        /// </summary>
        private int _itemColSpan;
        public int ItemColSpan { get => _itemColSpan; set => Set(ref _itemColSpan, value); }
        private int _itemRowSpan;
        public int ItemRowSpan { get => _itemRowSpan; set => Set(ref _itemRowSpan, value); }
        private string _sortByTilesNames;
        public string SortByTilesNames { get => _sortByTilesNames; set => Set(ref _sortByTilesNames, value); }
        private string _itemDescription;
        public string ItemDescription { get => _itemDescription; set => Set(ref _itemDescription, value); }
        private int _profileItemID;
        public int ProfileItemID { get => _profileItemID; set => Set(ref _profileItemID, value); }
        private string _buttonType;
        public string ButtonType { get => _buttonType; set => Set(ref _buttonType, value); }
        private int _profileID;
        public int ProfileID { get => _profileID; set => Set(ref _profileID, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        /// <summary>
        /// Visible, ColHeading, ColNo, Value and LineNo sit on the same record as the tile layout
        /// fields, and nothing here ties the two groups together.
        /// </summary>
        private bool _visible;
        public bool Visible { get => _visible; set => Set(ref _visible, value); }
        private string _colHeading;
        public string ColHeading { get => _colHeading; set => Set(ref _colHeading, value); }
        private int _colNo;
        public int ColNo { get => _colNo; set => Set(ref _colNo, value); }
        private string _value;
        public string Value { get => _value; set => Set(ref _value, value); }
    }

    public partial class RePrintLastInvoiceEntity : BaseEntity
    {
        private string _docNumber;
        public string DocNumber { get => _docNumber; set => Set(ref _docNumber, value); }
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        /// <summary>
        /// Total and SavingOnCashOnTender are separate decimals; nothing here subtracts one from
        /// the other.
        /// </summary>
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        private decimal _savingOnCashOnTender;
        public decimal SavingOnCashOnTender { get => _savingOnCashOnTender; set => Set(ref _savingOnCashOnTender, value); }
    }

    public partial class SyncDefaultDataTable : BaseEntity
    {
        private string _tableName;
        public string TableName { get => _tableName; set => Set(ref _tableName, value); }
        private string _tableType;
        public string TableType { get => _tableType; set => Set(ref _tableType, value); }
    }

    public partial class TerminalErrorLogFilesEntity : BaseEntity
    {
        private string _logFile;
        public string LogFile { get => _logFile; set => Set(ref _logFile, value); }
        /// <summary>
        /// LogDate is a non-nullable DateTime, so an entry without a date reads DateTime.MinValue.
        /// </summary>
        private DateTime _logDate;
        public DateTime LogDate { get => _logDate; set => Set(ref _logDate, value); }
    }

    public partial class TerminalServerConfiguration : BaseEntity
    {
        /// <summary>
        /// Four strings that together name a server and database with a user and password; none of
        /// them is checked or combined here.
        /// </summary>
        private string _serverName;
        public string ServerName { get => _serverName; set => Set(ref _serverName, value); }
        private string _database;
        public string Database { get => _database; set => Set(ref _database, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _password;
        public string Password { get => _password; set => Set(ref _password, value); }
    }

    public partial class TerminalServerListEntity : BaseEntity
    {
        private string _serverName;
        public string ServerName { get => _serverName; set => Set(ref _serverName, value); }
    }

    public partial class VendorCurrencyEntity : BaseEntity
    {
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
    }
}
