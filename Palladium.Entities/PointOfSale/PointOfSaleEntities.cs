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
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _uidSessionID;
        public string UidSessionID { get { return _uidSessionID; } set { _uidSessionID = value; OnPropertyChanged(nameof(UidSessionID)); } }
        private string _jSONSerilaize;
        public string JSONSerilaize { get { return _jSONSerilaize; } set { _jSONSerilaize = value; OnPropertyChanged(nameof(JSONSerilaize)); } }
    }

    public partial class CustomShapes : BaseEntity
    {
        private string _shape;
        public string Shape { get { return _shape; } set { _shape = value; OnPropertyChanged(nameof(Shape)); } }
        private string _name;
        public string Name { get { return _name; } set { _name = value; OnPropertyChanged(nameof(Name)); } }
    }

    public partial class CustomerPickEntity : BaseEntity
    {
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private string _custDesc;
        public string CustDesc { get { return _custDesc; } set { _custDesc = value; OnPropertyChanged(nameof(CustDesc)); } }
        private bool _isRowSelected;
        public bool IsRowSelected { get { return _isRowSelected; } set { _isRowSelected = value; OnPropertyChanged(nameof(IsRowSelected)); } }
        private bool _isInActive;
        public bool IsInActive { get { return _isInActive; } set { _isInActive = value; OnPropertyChanged(nameof(IsInActive)); } }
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
    }

    public partial class DefaultNoteOptionPosEntity : BaseEntity
    {
        private string _autoSMSInv;
        public string AutoSMSInv { get { return _autoSMSInv; } set { _autoSMSInv = value; OnPropertyChanged(nameof(AutoSMSInv)); } }
        private bool _isAutoSMSInv;
        public bool IsAutoSMSInv { get { return _isAutoSMSInv; } set { _isAutoSMSInv = value; OnPropertyChanged(nameof(IsAutoSMSInv)); } }
        private string _autoInv;
        public string AutoInv { get { return _autoInv; } set { _autoInv = value; OnPropertyChanged(nameof(AutoInv)); } }
        private string _autoSO;
        public string AutoSO { get { return _autoSO; } set { _autoSO = value; OnPropertyChanged(nameof(AutoSO)); } }
        private string _autoQU;
        public string AutoQU { get { return _autoQU; } set { _autoQU = value; OnPropertyChanged(nameof(AutoQU)); } }
        private string _autoLB;
        public string AutoLB { get { return _autoLB; } set { _autoLB = value; OnPropertyChanged(nameof(AutoLB)); } }
    }

    public partial class DefaultSalesPersonDepartmentEntity : BaseEntity
    {
        private bool _aRDefSP;
        public bool ARDefSP { get { return _aRDefSP; } set { _aRDefSP = value; OnPropertyChanged(nameof(ARDefSP)); } }
        private bool _pOSEnableUDF;
        public bool POSEnableUDF { get { return _pOSEnableUDF; } set { _pOSEnableUDF = value; OnPropertyChanged(nameof(POSEnableUDF)); } }
        private bool _pOSEnableUpsell;
        public bool POSEnableUpsell { get { return _pOSEnableUpsell; } set { _pOSEnableUpsell = value; OnPropertyChanged(nameof(POSEnableUpsell)); } }
        private bool _aRRequestVAT;
        public bool ARRequestVAT { get { return _aRRequestVAT; } set { _aRRequestVAT = value; OnPropertyChanged(nameof(ARRequestVAT)); } }
        private decimal _aRMinValueForVAT;
        public decimal ARMinValueForVAT { get { return _aRMinValueForVAT; } set { _aRMinValueForVAT = value; OnPropertyChanged(nameof(ARMinValueForVAT)); } }
        private bool _aRReceiptsOnSalesOrder;
        public bool ARReceiptsOnSalesOrder { get { return _aRReceiptsOnSalesOrder; } set { _aRReceiptsOnSalesOrder = value; OnPropertyChanged(nameof(ARReceiptsOnSalesOrder)); } }
    }

    public partial class DiscountEntity : BaseEntity
    {
        private string _strPartNumber;
        public string strPartNumber { get { return _strPartNumber; } set { _strPartNumber = value; OnPropertyChanged(nameof(strPartNumber)); } }
    }

    public partial class DocumentsEmailDetails : BaseEntity
    {
        private string _customer;
        public string Customer { get { return _customer; } set { _customer = value; OnPropertyChanged(nameof(Customer)); } }
        private string _emailId;
        public string EmailId { get { return _emailId; } set { _emailId = value; OnPropertyChanged(nameof(EmailId)); } }
        private bool _isNewsSubscribed;
        public bool IsNewsSubscribed { get { return _isNewsSubscribed; } set { _isNewsSubscribed = value; OnPropertyChanged(nameof(IsNewsSubscribed)); } }
        private decimal _grandTotal;
        public decimal GrandTotal { get { return _grandTotal; } set { _grandTotal = value; OnPropertyChanged(nameof(GrandTotal)); } }
    }

    public partial class GLEntryEntity : BaseEntity
    {
    }

    public partial class GLEntryReturnEntity : BaseEntity
    {
    }

    public partial class GetCustomerCountEntity : BaseEntity
    {
        private string _customerCount;
        public string CustomerCount { get { return _customerCount; } set { _customerCount = value; OnPropertyChanged(nameof(CustomerCount)); } }
    }

    public partial class GetCustomerPickerFormDataSetEntity : BaseEntity
    {
        private string _sQCurrency;
        public string SQCurrency { get { return _sQCurrency; } set { _sQCurrency = value; OnPropertyChanged(nameof(SQCurrency)); } }
        private bool _isActive;
        public bool IsActive { get { return _isActive; } set { _isActive = value; OnPropertyChanged(nameof(IsActive)); } }
        private bool _isInvoice;
        public bool IsInvoice { get { return _isInvoice; } set { _isInvoice = value; OnPropertyChanged(nameof(IsInvoice)); } }
        private string _homeCurrencyCode;
        public string HomeCurrencyCode { get { return _homeCurrencyCode; } set { _homeCurrencyCode = value; OnPropertyChanged(nameof(HomeCurrencyCode)); } }
        private int _consolidated;
        public int Consolidated { get { return _consolidated; } set { _consolidated = value; OnPropertyChanged(nameof(Consolidated)); } }
        private string _sQUserName;
        public string SQUserName { get { return _sQUserName; } set { _sQUserName = value; OnPropertyChanged(nameof(SQUserName)); } }
        private string _searchText;
        public string SearchText { get { return _searchText; } set { _searchText = value; OnPropertyChanged(nameof(SearchText)); } }
        private int _pageSize;
        public int PageSize { get { return _pageSize; } set { _pageSize = value; OnPropertyChanged(nameof(PageSize)); } }
        private int _pageIndex;
        public int PageIndex { get { return _pageIndex; } set { _pageIndex = value; OnPropertyChanged(nameof(PageIndex)); } }
        private int _option;
        public int Option { get { return _option; } set { _option = value; OnPropertyChanged(nameof(Option)); } }
        private bool _isExactMatch;
        public bool IsExactMatch { get { return _isExactMatch; } set { _isExactMatch = value; OnPropertyChanged(nameof(IsExactMatch)); } }
    }

    public partial class GetDrawerDeptReciptByDrawerNameEntity : BaseEntity
    {
        private string _customerName;
        public string CustomerName { get { return _customerName; } set { _customerName = value; OnPropertyChanged(nameof(CustomerName)); } }
        private string _locName;
        public string LocName { get { return _locName; } set { _locName = value; OnPropertyChanged(nameof(LocName)); } }
        private int? _dept;
        public int? Dept { get { return _dept; } set { _dept = value; OnPropertyChanged(nameof(Dept)); } }
        private string _accReceipt;
        public string AccReceipt { get { return _accReceipt; } set { _accReceipt = value; OnPropertyChanged(nameof(AccReceipt)); } }
    }

    public partial class GetDrawerInfoByDrawerNameEntity : BaseEntity
    {
        private Guid _centerID;
        public Guid CenterID { get { return _centerID; } set { _centerID = value; OnPropertyChanged(nameof(CenterID)); } }
    }

    public partial class GetPOSDrsLocationsEntity : BaseEntity
    {
        private string _locName;
        public string LocName { get { return _locName; } set { _locName = value; OnPropertyChanged(nameof(LocName)); } }
        private int _locCount;
        public int LocCount { get { return _locCount; } set { _locCount = value; OnPropertyChanged(nameof(LocCount)); } }
        private bool _isDefault;
        public bool IsDefault { get { return _isDefault; } set { _isDefault = value; OnPropertyChanged(nameof(IsDefault)); } }
    }

    public partial class GetPoleDisplayEntity : BaseEntity
    {
        private string _waitText1;
        public string WaitText1 { get { return _waitText1; } set { _waitText1 = value; OnPropertyChanged(nameof(WaitText1)); } }
        private string _waitText2;
        public string WaitText2 { get { return _waitText2; } set { _waitText2 = value; OnPropertyChanged(nameof(WaitText2)); } }
        private string _cOMPort;
        public string COMPort { get { return _cOMPort; } set { _cOMPort = value; OnPropertyChanged(nameof(COMPort)); } }
    }

    public partial class GetUserDetailFromuserEntity : BaseEntity
    {
        private bool _isPOSOrders;
        public bool IsPOSOrders { get { return _isPOSOrders; } set { _isPOSOrders = value; OnPropertyChanged(nameof(IsPOSOrders)); } }
        private bool _isPOSQuotes;
        public bool IsPOSQuotes { get { return _isPOSQuotes; } set { _isPOSQuotes = value; OnPropertyChanged(nameof(IsPOSQuotes)); } }
        private bool _isPOSLayby;
        public bool IsPOSLayby { get { return _isPOSLayby; } set { _isPOSLayby = value; OnPropertyChanged(nameof(IsPOSLayby)); } }
        private bool _isPOSConvertOrders;
        public bool IsPOSConvertOrders { get { return _isPOSConvertOrders; } set { _isPOSConvertOrders = value; OnPropertyChanged(nameof(IsPOSConvertOrders)); } }
        private bool _isPOSConvertQuotes;
        public bool IsPOSConvertQuotes { get { return _isPOSConvertQuotes; } set { _isPOSConvertQuotes = value; OnPropertyChanged(nameof(IsPOSConvertQuotes)); } }
        private bool _isPOSConvertLayby;
        public bool IsPOSConvertLayby { get { return _isPOSConvertLayby; } set { _isPOSConvertLayby = value; OnPropertyChanged(nameof(IsPOSConvertLayby)); } }
        private bool _isInvCanChangeSellingPrice;
        public bool IsInvCanChangeSellingPrice { get { return _isInvCanChangeSellingPrice; } set { _isInvCanChangeSellingPrice = value; OnPropertyChanged(nameof(IsInvCanChangeSellingPrice)); } }
    }

    public partial class JournalEntity : BaseEntity
    {
    }

    public partial class ListItem : BaseEntity
    {
        private string _item;
        public string Item { get { return _item; } set { _item = value; OnPropertyChanged(nameof(Item)); } }
    }

    public partial class LoadOptionalFieldNamesEntity : BaseEntity
    {
        private string _recDoc9;
        public string RecDoc9 { get { return _recDoc9; } set { _recDoc9 = value; OnPropertyChanged(nameof(RecDoc9)); } }
        private string _recDoc1;
        public string RecDoc1 { get { return _recDoc1; } set { _recDoc1 = value; OnPropertyChanged(nameof(RecDoc1)); } }
        private string _recDoc2;
        public string RecDoc2 { get { return _recDoc2; } set { _recDoc2 = value; OnPropertyChanged(nameof(RecDoc2)); } }
        private string _recDoc3;
        public string RecDoc3 { get { return _recDoc3; } set { _recDoc3 = value; OnPropertyChanged(nameof(RecDoc3)); } }
        private string _recDoc4;
        public string RecDoc4 { get { return _recDoc4; } set { _recDoc4 = value; OnPropertyChanged(nameof(RecDoc4)); } }
        private string _recDoc5;
        public string RecDoc5 { get { return _recDoc5; } set { _recDoc5 = value; OnPropertyChanged(nameof(RecDoc5)); } }
        private string _recDoc6;
        public string RecDoc6 { get { return _recDoc6; } set { _recDoc6 = value; OnPropertyChanged(nameof(RecDoc6)); } }
        private string _recDoc7;
        public string RecDoc7 { get { return _recDoc7; } set { _recDoc7 = value; OnPropertyChanged(nameof(RecDoc7)); } }
        private string _recDoc8;
        public string RecDoc8 { get { return _recDoc8; } set { _recDoc8 = value; OnPropertyChanged(nameof(RecDoc8)); } }
        private string _recDoc10;
        public string RecDoc10 { get { return _recDoc10; } set { _recDoc10 = value; OnPropertyChanged(nameof(RecDoc10)); } }
        private string _recDoc11;
        public string RecDoc11 { get { return _recDoc11; } set { _recDoc11 = value; OnPropertyChanged(nameof(RecDoc11)); } }
        private string _recDoc12;
        public string RecDoc12 { get { return _recDoc12; } set { _recDoc12 = value; OnPropertyChanged(nameof(RecDoc12)); } }
        private string _recDoc13;
        public string RecDoc13 { get { return _recDoc13; } set { _recDoc13 = value; OnPropertyChanged(nameof(RecDoc13)); } }
        private string _recDoc14;
        public string RecDoc14 { get { return _recDoc14; } set { _recDoc14 = value; OnPropertyChanged(nameof(RecDoc14)); } }
        private bool _isRecDoc1;
        public bool IsRecDoc1 { get { return _isRecDoc1; } set { _isRecDoc1 = value; OnPropertyChanged(nameof(IsRecDoc1)); } }
        private bool _isRecDoc2;
        public bool IsRecDoc2 { get { return _isRecDoc2; } set { _isRecDoc2 = value; OnPropertyChanged(nameof(IsRecDoc2)); } }
        private bool _isRecDoc3;
        public bool IsRecDoc3 { get { return _isRecDoc3; } set { _isRecDoc3 = value; OnPropertyChanged(nameof(IsRecDoc3)); } }
        private bool _isRecDoc4;
        public bool IsRecDoc4 { get { return _isRecDoc4; } set { _isRecDoc4 = value; OnPropertyChanged(nameof(IsRecDoc4)); } }
        private bool _isRecDoc5;
        public bool IsRecDoc5 { get { return _isRecDoc5; } set { _isRecDoc5 = value; OnPropertyChanged(nameof(IsRecDoc5)); } }
        private bool _isRecDoc6;
        public bool IsRecDoc6 { get { return _isRecDoc6; } set { _isRecDoc6 = value; OnPropertyChanged(nameof(IsRecDoc6)); } }
        private bool _isRecDoc7;
        public bool IsRecDoc7 { get { return _isRecDoc7; } set { _isRecDoc7 = value; OnPropertyChanged(nameof(IsRecDoc7)); } }
        private bool _isRecDoc8;
        public bool IsRecDoc8 { get { return _isRecDoc8; } set { _isRecDoc8 = value; OnPropertyChanged(nameof(IsRecDoc8)); } }
        private bool _isRecDoc9;
        public bool IsRecDoc9 { get { return _isRecDoc9; } set { _isRecDoc9 = value; OnPropertyChanged(nameof(IsRecDoc9)); } }
        private bool _isRecDoc10;
        public bool IsRecDoc10 { get { return _isRecDoc10; } set { _isRecDoc10 = value; OnPropertyChanged(nameof(IsRecDoc10)); } }
        private bool _isRecDoc11;
        public bool IsRecDoc11 { get { return _isRecDoc11; } set { _isRecDoc11 = value; OnPropertyChanged(nameof(IsRecDoc11)); } }
        private bool _isRecDoc12;
        public bool IsRecDoc12 { get { return _isRecDoc12; } set { _isRecDoc12 = value; OnPropertyChanged(nameof(IsRecDoc12)); } }
        private bool _isRecDoc13;
        public bool IsRecDoc13 { get { return _isRecDoc13; } set { _isRecDoc13 = value; OnPropertyChanged(nameof(IsRecDoc13)); } }
        private bool _isRecDoc14;
        public bool IsRecDoc14 { get { return _isRecDoc14; } set { _isRecDoc14 = value; OnPropertyChanged(nameof(IsRecDoc14)); } }
    }

    public partial class NextDocNumbersPosSalesEntity : BaseEntity
    {
        private long _nextOrderNumber;
        public long NextOrderNumber { get { return _nextOrderNumber; } set { _nextOrderNumber = value; OnPropertyChanged(nameof(NextOrderNumber)); } }
        private long _nextQuoteNumber;
        public long NextQuoteNumber { get { return _nextQuoteNumber; } set { _nextQuoteNumber = value; OnPropertyChanged(nameof(NextQuoteNumber)); } }
        private long _nextLBNumber;
        public long NextLBNumber { get { return _nextLBNumber; } set { _nextLBNumber = value; OnPropertyChanged(nameof(NextLBNumber)); } }
        private long _nextInvoiceNumber;
        public long NextInvoiceNumber { get { return _nextInvoiceNumber; } set { _nextInvoiceNumber = value; OnPropertyChanged(nameof(NextInvoiceNumber)); } }
        private long _nextCNNumber;
        public long NextCNNumber { get { return _nextCNNumber; } set { _nextCNNumber = value; OnPropertyChanged(nameof(NextCNNumber)); } }
        private long _nextRCNumber;
        public long NextRCNumber { get { return _nextRCNumber; } set { _nextRCNumber = value; OnPropertyChanged(nameof(NextRCNumber)); } }
    }

    public partial class OfflineCustomerDTEntity : BaseEntity
    {
        private ObservableCollection<CustomerEntity> _customerData;
        public ObservableCollection<CustomerEntity> CustomerData { get { return _customerData; } set { _customerData = value; OnPropertyChanged(nameof(CustomerData)); } }
        private long _id;
        public long Id { get { return _id; } set { _id = value; OnPropertyChanged(nameof(Id)); } }
    }

    public partial class OfflineDrawersDTEntity : BaseEntity
    {
        private long _id;
        public long Id { get { return _id; } set { _id = value; OnPropertyChanged(nameof(Id)); } }
        private string _drawerData;
        public string DrawerData { get { return _drawerData; } set { _drawerData = value; OnPropertyChanged(nameof(DrawerData)); } }
        private string _drawerActionType;
        public string DrawerActionType { get { return _drawerActionType; } set { _drawerActionType = value; OnPropertyChanged(nameof(DrawerActionType)); } }
    }

    public partial class OfflineReceiptsDTEntity : BaseEntity
    {
        private long _id;
        public long Id { get { return _id; } set { _id = value; OnPropertyChanged(nameof(Id)); } }
        private string _receiptsData;
        public string ReceiptsData { get { return _receiptsData; } set { _receiptsData = value; OnPropertyChanged(nameof(ReceiptsData)); } }
        private string _receiptActionType;
        public string ReceiptActionType { get { return _receiptActionType; } set { _receiptActionType = value; OnPropertyChanged(nameof(ReceiptActionType)); } }
    }

    public partial class POSCloseDrawerHelperEntity : BaseEntity
    {
        private string _drawerName;
        public string DrawerName { get { return _drawerName; } set { _drawerName = value; OnPropertyChanged(nameof(DrawerName)); } }
        private ObservableCollection<DepositSlipsDEntity> _cashTabData;
        public ObservableCollection<DepositSlipsDEntity> CashTabData { get { return _cashTabData; } set { _cashTabData = value; OnPropertyChanged(nameof(CashTabData)); } }
        private ObservableCollection<TenderTypesEntity> _tenderTypesEntities;
        public ObservableCollection<TenderTypesEntity> TenderTypesEntities { get { return _tenderTypesEntities; } set { _tenderTypesEntities = value; OnPropertyChanged(nameof(TenderTypesEntities)); } }
        private string _reasonNotesText;
        public string ReasonNotesText { get { return _reasonNotesText; } set { _reasonNotesText = value; OnPropertyChanged(nameof(ReasonNotesText)); } }
        private decimal _openBal;
        public decimal OpenBal { get { return _openBal; } set { _openBal = value; OnPropertyChanged(nameof(OpenBal)); } }
        private string _selectedCashTenderType;
        public string SelectedCashTenderType { get { return _selectedCashTenderType; } set { _selectedCashTenderType = value; OnPropertyChanged(nameof(SelectedCashTenderType)); } }
        private decimal _pettyCash;
        public decimal PettyCash { get { return _pettyCash; } set { _pettyCash = value; OnPropertyChanged(nameof(PettyCash)); } }
        private string _closedUser;
        public string ClosedUser { get { return _closedUser; } set { _closedUser = value; OnPropertyChanged(nameof(ClosedUser)); } }
    }

    public partial class POSDrTenderTypesEntity : BaseEntity
    {
        private string _tenderTypeName;
        public string TenderTypeName { get { return _tenderTypeName; } set { _tenderTypeName = value; OnPropertyChanged(nameof(TenderTypeName)); } }
        private string _drawerName;
        public string DrawerName { get { return _drawerName; } set { _drawerName = value; OnPropertyChanged(nameof(DrawerName)); } }
        private bool _isUsed;
        public bool IsUsed { get { return _isUsed; } set { _isUsed = value; OnPropertyChanged(nameof(IsUsed)); } }
    }

    public partial class POSDrawerEntity : BaseEntity
    {
        private int? _offlineTerminalId;
        public int? OfflineTerminalId { get { return _offlineTerminalId; } set { _offlineTerminalId = value; OnPropertyChanged(nameof(OfflineTerminalId)); } }
        private string _drawerGroup;
        public string DrawerGroup { get { return _drawerGroup; } set { _drawerGroup = value; OnPropertyChanged(nameof(DrawerGroup)); } }
        private Guid _centerID;
        public Guid CenterID { get { return _centerID; } set { _centerID = value; OnPropertyChanged(nameof(CenterID)); } }
        private string _pEDID;
        public string PEDID { get { return _pEDID; } set { _pEDID = value; OnPropertyChanged(nameof(PEDID)); } }
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private string _locName;
        public string LocName { get { return _locName; } set { _locName = value; OnPropertyChanged(nameof(LocName)); } }
        private string _drawerName;
        public string DrawerName { get { return _drawerName; } set { _drawerName = value; OnPropertyChanged(nameof(DrawerName)); } }
        private decimal _pettyCash;
        public decimal PettyCash { get { return _pettyCash; } set { _pettyCash = value; OnPropertyChanged(nameof(PettyCash)); } }
        private string _overShort;
        public string OverShort { get { return _overShort; } set { _overShort = value; OnPropertyChanged(nameof(OverShort)); } }
        private string _accReceipt;
        public string AccReceipt { get { return _accReceipt; } set { _accReceipt = value; OnPropertyChanged(nameof(AccReceipt)); } }
        private int? _dept;
        public int? Dept { get { return _dept; } set { _dept = value; OnPropertyChanged(nameof(Dept)); } }
        private string _department;
        public string Department { get { return _department; } set { _department = value; OnPropertyChanged(nameof(Department)); } }
        private bool _pL_DepartmentsEnabled;
        public bool PL_DepartmentsEnabled { get { return _pL_DepartmentsEnabled; } set { _pL_DepartmentsEnabled = value; OnPropertyChanged(nameof(PL_DepartmentsEnabled)); } }
        private string _pOSDrTenderTypesEntityList;
        public string pOSDrTenderTypesEntityList { get { return _pOSDrTenderTypesEntityList; } set { _pOSDrTenderTypesEntityList = value; OnPropertyChanged(nameof(pOSDrTenderTypesEntityList)); } }
    }

    public partial class POSDrawerGroupEntity : BaseEntity
    {
        private string _drawerGroup;
        public string DrawerGroup { get { return _drawerGroup; } set { _drawerGroup = value; OnPropertyChanged(nameof(DrawerGroup)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private string _oldName;
        public string OldName { get { return _oldName; } set { _oldName = value; OnPropertyChanged(nameof(OldName)); } }
    }

    public partial class POSDrawerGroupSecEntity : BaseEntity
    {
        private string _drawerGroup;
        public string DrawerGroup { get { return _drawerGroup; } set { _drawerGroup = value; OnPropertyChanged(nameof(DrawerGroup)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
    }

    public partial class POSDrawersEntity : BaseEntity
    {
        private string _drawerName;
        public string DrawerName { get { return _drawerName; } set { _drawerName = value; OnPropertyChanged(nameof(DrawerName)); } }
        private string _status;
        public string Status { get { return _status; } set { _status = value; OnPropertyChanged(nameof(Status)); } }
        private string _statusText;
        public string StatusText { get { return _statusText; } set { _statusText = value; OnPropertyChanged(nameof(StatusText)); } }
        private int? _offlineTerminalId;
        public int? OfflineTerminalId { get { return _offlineTerminalId; } set { _offlineTerminalId = value; OnPropertyChanged(nameof(OfflineTerminalId)); } }
        private DateTime _sessionDate;
        public DateTime SessionDate { get { return _sessionDate; } set { _sessionDate = value; OnPropertyChanged(nameof(SessionDate)); } }
        private Guid _sessionID;
        public Guid SessionID { get { return _sessionID; } set { _sessionID = value; OnPropertyChanged(nameof(SessionID)); } }
        private decimal _cashBal;
        public decimal CashBal { get { return _cashBal; } set { _cashBal = value; OnPropertyChanged(nameof(CashBal)); } }
        private decimal _openVal;
        public decimal OpenVal { get { return _openVal; } set { _openVal = value; OnPropertyChanged(nameof(OpenVal)); } }
        private string _assignedUser;
        public string AssignedUser { get { return _assignedUser; } set { _assignedUser = value; OnPropertyChanged(nameof(AssignedUser)); } }
        private string _terminal;
        public string Terminal { get { return _terminal; } set { _terminal = value; OnPropertyChanged(nameof(Terminal)); } }
        private string _totalSales;
        public string TotalSales { get { return _totalSales; } set { _totalSales = value; OnPropertyChanged(nameof(TotalSales)); } }
        private decimal _totalDrops;
        public decimal TotalDrops { get { return _totalDrops; } set { _totalDrops = value; OnPropertyChanged(nameof(TotalDrops)); } }
        private bool _isDrawerAssigned;
        public bool IsDrawerAssigned { get { return _isDrawerAssigned; } set { _isDrawerAssigned = value; OnPropertyChanged(nameof(IsDrawerAssigned)); } }
        private int _profileMenuId;
        public int ProfileMenuId { get { return _profileMenuId; } set { _profileMenuId = value; OnPropertyChanged(nameof(ProfileMenuId)); } }
        private int _shortcutbarId;
        public int ShortcutbarId { get { return _shortcutbarId; } set { _shortcutbarId = value; OnPropertyChanged(nameof(ShortcutbarId)); } }
        private string _cashTender;
        public string CashTender { get { return _cashTender; } set { _cashTender = value; OnPropertyChanged(nameof(CashTender)); } }
        private string _ckBal;
        public string CkBal { get { return _ckBal; } set { _ckBal = value; OnPropertyChanged(nameof(CkBal)); } }
        private string _cCBal;
        public string CCBal { get { return _cCBal; } set { _cCBal = value; OnPropertyChanged(nameof(CCBal)); } }
        private string _giftCouBal;
        public string GiftCouBal { get { return _giftCouBal; } set { _giftCouBal = value; OnPropertyChanged(nameof(GiftCouBal)); } }
        private string _currentVal;
        public string CurrentVal { get { return _currentVal; } set { _currentVal = value; OnPropertyChanged(nameof(CurrentVal)); } }
        private string _sessionDateString;
        public string SessionDateString { get { return _sessionDateString; } set { _sessionDateString = value; OnPropertyChanged(nameof(SessionDateString)); } }
        private string _totalSalesWithCurrency;
        public string TotalSalesWithCurrency { get { return _totalSalesWithCurrency; } set { _totalSalesWithCurrency = value; OnPropertyChanged(nameof(TotalSalesWithCurrency)); } }
        private string _cashBalWithCurrency;
        public string CashBalWithCurrency { get { return _cashBalWithCurrency; } set { _cashBalWithCurrency = value; OnPropertyChanged(nameof(CashBalWithCurrency)); } }
        private string _drawerGroup;
        public string DrawerGroup { get { return _drawerGroup; } set { _drawerGroup = value; OnPropertyChanged(nameof(DrawerGroup)); } }
        private bool _isAllowChangeUsers;
        public bool IsAllowChangeUsers { get { return _isAllowChangeUsers; } set { _isAllowChangeUsers = value; OnPropertyChanged(nameof(IsAllowChangeUsers)); } }
    }

    public partial class POSDrsSplitPmtEntity : BaseEntity
    {
        private string _strPaymentTypeName;
        public string strPaymentTypeName { get { return _strPaymentTypeName; } set { _strPaymentTypeName = value; OnPropertyChanged(nameof(strPaymentTypeName)); } }
        private decimal _actual;
        public decimal Actual { get { return _actual; } set { _actual = value; OnPropertyChanged(nameof(Actual)); } }
        private decimal _drawerAmount;
        public decimal DrawerAmount { get { return _drawerAmount; } set { _drawerAmount = value; OnPropertyChanged(nameof(DrawerAmount)); } }
        private decimal _variance;
        public decimal Variance { get { return _variance; } set { _variance = value; OnPropertyChanged(nameof(Variance)); } }
        private bool _isCash;
        public bool IsCash { get { return _isCash; } set { _isCash = value; OnPropertyChanged(nameof(IsCash)); } }
        private decimal _decExchange;
        public decimal decExchange { get { return _decExchange; } set { _decExchange = value; OnPropertyChanged(nameof(decExchange)); } }
        private decimal _decTotal;
        public decimal decTotal { get { return _decTotal; } set { _decTotal = value; OnPropertyChanged(nameof(decTotal)); } }
    }

    public partial class POSDrsStatusHelperEnity : BaseEntity
    {
        private string _drawerName;
        public string DrawerName { get { return _drawerName; } set { _drawerName = value; OnPropertyChanged(nameof(DrawerName)); } }
        private int _pOSDrawerStatus;
        public int POSDrawerStatus { get { return _pOSDrawerStatus; } set { _pOSDrawerStatus = value; OnPropertyChanged(nameof(POSDrawerStatus)); } }
        private string _pOSDrawerSessionID;
        public string POSDrawerSessionID { get { return _pOSDrawerSessionID; } set { _pOSDrawerSessionID = value; OnPropertyChanged(nameof(POSDrawerSessionID)); } }
        private string _terminal;
        public string Terminal { get { return _terminal; } set { _terminal = value; OnPropertyChanged(nameof(Terminal)); } }
        private string _jSONSerilaize;
        public string JSONSerilaize { get { return _jSONSerilaize; } set { _jSONSerilaize = value; OnPropertyChanged(nameof(JSONSerilaize)); } }
    }

    public partial class POSOptionsEntity : BaseEntity
    {
        private bool _isAutoPrint;
        public bool IsAutoPrint { get { return _isAutoPrint; } set { _isAutoPrint = value; OnPropertyChanged(nameof(IsAutoPrint)); } }
        private bool _isAllowDisc;
        public bool IsAllowDisc { get { return _isAllowDisc; } set { _isAllowDisc = value; OnPropertyChanged(nameof(IsAllowDisc)); } }
        private bool _isAllowAcctSales;
        public bool IsAllowAcctSales { get { return _isAllowAcctSales; } set { _isAllowAcctSales = value; OnPropertyChanged(nameof(IsAllowAcctSales)); } }
        private bool _isAllowReturns;
        public bool IsAllowReturns { get { return _isAllowReturns; } set { _isAllowReturns = value; OnPropertyChanged(nameof(IsAllowReturns)); } }
        private bool _isAllowVoids;
        public bool IsAllowVoids { get { return _isAllowVoids; } set { _isAllowVoids = value; OnPropertyChanged(nameof(IsAllowVoids)); } }
        private bool _isAllowPayouts;
        public bool IsAllowPayouts { get { return _isAllowPayouts; } set { _isAllowPayouts = value; OnPropertyChanged(nameof(IsAllowPayouts)); } }
        private string _pOSPrcOpts;
        public string POSPrcOpts { get { return _pOSPrcOpts; } set { _pOSPrcOpts = value; OnPropertyChanged(nameof(POSPrcOpts)); } }
        private bool _isCashMode;
        public bool IsCashMode { get { return _isCashMode; } set { _isCashMode = value; OnPropertyChanged(nameof(IsCashMode)); } }
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private bool _isDropWarn;
        public bool IsDropWarn { get { return _isDropWarn; } set { _isDropWarn = value; OnPropertyChanged(nameof(IsDropWarn)); } }
        private decimal _dropWarn;
        public decimal DropWarn { get { return _dropWarn; } set { _dropWarn = value; OnPropertyChanged(nameof(DropWarn)); } }
        private bool _isDropReq;
        public bool IsDropReq { get { return _isDropReq; } set { _isDropReq = value; OnPropertyChanged(nameof(IsDropReq)); } }
        private decimal _dropReq;
        public decimal DropReq { get { return _dropReq; } set { _dropReq = value; OnPropertyChanged(nameof(DropReq)); } }
        private bool _isAllowCheque;
        public bool IsAllowCheque { get { return _isAllowCheque; } set { _isAllowCheque = value; OnPropertyChanged(nameof(IsAllowCheque)); } }
        private bool _isAllowCC;
        public bool IsAllowCC { get { return _isAllowCC; } set { _isAllowCC = value; OnPropertyChanged(nameof(IsAllowCC)); } }
        private bool _isAllowGC;
        public bool IsAllowGC { get { return _isAllowGC; } set { _isAllowGC = value; OnPropertyChanged(nameof(IsAllowGC)); } }
        private bool _isEmbeddedEnabled;
        public bool IsEmbeddedEnabled { get { return _isEmbeddedEnabled; } set { _isEmbeddedEnabled = value; OnPropertyChanged(nameof(IsEmbeddedEnabled)); } }
        private string _embFlag;
        public string EmbFlag { get { return _embFlag; } set { _embFlag = value; OnPropertyChanged(nameof(EmbFlag)); } }
        private string _embBarSt;
        public string EmbBarSt { get { return _embBarSt; } set { _embBarSt = value; OnPropertyChanged(nameof(EmbBarSt)); } }
        private int _embBarEnd;
        public int EmbBarEnd { get { return _embBarEnd; } set { _embBarEnd = value; OnPropertyChanged(nameof(EmbBarEnd)); } }
        private string _embType;
        public string EmbType { get { return _embType; } set { _embType = value; OnPropertyChanged(nameof(EmbType)); } }
        private string _embQtySt;
        public string EmbQtySt { get { return _embQtySt; } set { _embQtySt = value; OnPropertyChanged(nameof(EmbQtySt)); } }
        private int _embQtyEnd;
        public int EmbQtyEnd { get { return _embQtyEnd; } set { _embQtyEnd = value; OnPropertyChanged(nameof(EmbQtyEnd)); } }
        private int _embQtyDec;
        public int EmbQtyDec { get { return _embQtyDec; } set { _embQtyDec = value; OnPropertyChanged(nameof(EmbQtyDec)); } }
        private string _embPriceSt;
        public string EmbPriceSt { get { return _embPriceSt; } set { _embPriceSt = value; OnPropertyChanged(nameof(EmbPriceSt)); } }
        private int _embPriceEnd;
        public int EmbPriceEnd { get { return _embPriceEnd; } set { _embPriceEnd = value; OnPropertyChanged(nameof(EmbPriceEnd)); } }
        private int _embPriceDec;
        public int EmbPriceDec { get { return _embPriceDec; } set { _embPriceDec = value; OnPropertyChanged(nameof(EmbPriceDec)); } }
        private bool _isDcRounding;
        public bool IsDcRounding { get { return _isDcRounding; } set { _isDcRounding = value; OnPropertyChanged(nameof(IsDcRounding)); } }
        private decimal _dcRounding;
        public decimal DcRounding { get { return _dcRounding; } set { _dcRounding = value; OnPropertyChanged(nameof(DcRounding)); } }
        private int _refReq;
        public int RefReq { get { return _refReq; } set { _refReq = value; OnPropertyChanged(nameof(RefReq)); } }
        private int _processingMode;
        public int ProcessingMode { get { return _processingMode; } set { _processingMode = value; OnPropertyChanged(nameof(ProcessingMode)); } }
        private int _cNReasonReq;
        public int CNReasonReq { get { return _cNReasonReq; } set { _cNReasonReq = value; OnPropertyChanged(nameof(CNReasonReq)); } }
        private bool _isReturnsRequireInvoice;
        public bool IsReturnsRequireInvoice { get { return _isReturnsRequireInvoice; } set { _isReturnsRequireInvoice = value; OnPropertyChanged(nameof(IsReturnsRequireInvoice)); } }
        private bool _isTouchScreenPOS;
        public bool IsTouchScreenPOS { get { return _isTouchScreenPOS; } set { _isTouchScreenPOS = value; OnPropertyChanged(nameof(IsTouchScreenPOS)); } }
    }

    public partial class POSPayoutEntity : BaseEntity
    {
        private string _vendCode;
        public string VendCode { get { return _vendCode; } set { _vendCode = value; OnPropertyChanged(nameof(VendCode)); } }
        private string _vendDesc;
        public string VendDesc { get { return _vendDesc; } set { _vendDesc = value; OnPropertyChanged(nameof(VendDesc)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private DateTime _docDate;
        public DateTime DocDate { get { return _docDate; } set { _docDate = value; OnPropertyChanged(nameof(DocDate)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _paymentTypeName;
        public string PaymentTypeName { get { return _paymentTypeName; } set { _paymentTypeName = value; OnPropertyChanged(nameof(PaymentTypeName)); } }
        private string _comment;
        public string Comment { get { return _comment; } set { _comment = value; OnPropertyChanged(nameof(Comment)); } }
        private long _nextPYNumber;
        public long NextPYNumber { get { return _nextPYNumber; } set { _nextPYNumber = value; OnPropertyChanged(nameof(NextPYNumber)); } }
        private string _docNumber;
        public string DocNumber { get { return _docNumber; } set { _docNumber = value; OnPropertyChanged(nameof(DocNumber)); } }
        private string _currencyCode;
        public string CurrencyCode { get { return _currencyCode; } set { _currencyCode = value; OnPropertyChanged(nameof(CurrencyCode)); } }
        private string _account;
        public string Account { get { return _account; } set { _account = value; OnPropertyChanged(nameof(Account)); } }
        private decimal _bankAmount;
        public decimal BankAmount { get { return _bankAmount; } set { _bankAmount = value; OnPropertyChanged(nameof(BankAmount)); } }
        private string _bankCurrency;
        public string BankCurrency { get { return _bankCurrency; } set { _bankCurrency = value; OnPropertyChanged(nameof(BankCurrency)); } }
        private string _gLHelper;
        public string GLHelper { get { return _gLHelper; } set { _gLHelper = value; OnPropertyChanged(nameof(GLHelper)); } }
        private string _pOSDrawerSessionID;
        public string POSDrawerSessionID { get { return _pOSDrawerSessionID; } set { _pOSDrawerSessionID = value; OnPropertyChanged(nameof(POSDrawerSessionID)); } }
        private bool _isForeign;
        public bool isForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(isForeign)); } }
        private decimal _exchangeValue;
        public decimal ExchangeValue { get { return _exchangeValue; } set { _exchangeValue = value; OnPropertyChanged(nameof(ExchangeValue)); } }
        private string _keepOfflineConnectionString;
        public string KeepOfflineConnectionString { get { return _keepOfflineConnectionString; } set { _keepOfflineConnectionString = value; OnPropertyChanged(nameof(KeepOfflineConnectionString)); } }
        private string _pYNumber;
        public string PYNumber { get { return _pYNumber; } set { _pYNumber = value; OnPropertyChanged(nameof(PYNumber)); } }
    }

    public partial class POSUnAssignedDrawerHelperEntity : BaseEntity
    {
        private string _drawerName;
        public string DrawerName { get { return _drawerName; } set { _drawerName = value; OnPropertyChanged(nameof(DrawerName)); } }
        private string _unassignedUser;
        public string UnassignedUser { get { return _unassignedUser; } set { _unassignedUser = value; OnPropertyChanged(nameof(UnassignedUser)); } }
        private string _jSONSerilaize;
        public string JSONSerilaize { get { return _jSONSerilaize; } set { _jSONSerilaize = value; OnPropertyChanged(nameof(JSONSerilaize)); } }
    }

    public partial class POSUnsyncDocumentsEntity : BaseEntity
    {
        private string _syncErrorCode;
        public string SyncErrorCode { get { return _syncErrorCode; } set { _syncErrorCode = value; OnPropertyChanged(nameof(SyncErrorCode)); } }
        private string _requiredAdminAction;
        public string RequiredAdminAction { get { return _requiredAdminAction; } set { _requiredAdminAction = value; OnPropertyChanged(nameof(RequiredAdminAction)); } }
        private string _documentData;
        public string DocumentData { get { return _documentData; } set { _documentData = value; OnPropertyChanged(nameof(DocumentData)); } }
        private string _syncDocID;
        public string SyncDocID { get { return _syncDocID; } set { _syncDocID = value; OnPropertyChanged(nameof(SyncDocID)); } }
    }

    public partial class ProfileEntity : BaseEntity
    {
        private int _profileId;
        public int ProfileId { get { return _profileId; } set { _profileId = value; OnPropertyChanged(nameof(ProfileId)); } }
        private int _screenGridCol;
        public int ScreenGridCol { get { return _screenGridCol; } set { _screenGridCol = value; OnPropertyChanged(nameof(ScreenGridCol)); } }
        private int _screenGridRow;
        public int ScreenGridRow { get { return _screenGridRow; } set { _screenGridRow = value; OnPropertyChanged(nameof(ScreenGridRow)); } }
        private string _screenName;
        public string ScreenName { get { return _screenName; } set { _screenName = value; OnPropertyChanged(nameof(ScreenName)); } }
        private bool _isShortcutsbar;
        public bool IsShortcutsbar { get { return _isShortcutsbar; } set { _isShortcutsbar = value; OnPropertyChanged(nameof(IsShortcutsbar)); } }
        private int _fontSize;
        public int FontSize { get { return _fontSize; } set { _fontSize = value; OnPropertyChanged(nameof(FontSize)); } }
        private string _fontFamily;
        public string FontFamily { get { return _fontFamily; } set { _fontFamily = value; OnPropertyChanged(nameof(FontFamily)); } }
        private string _fontColor;
        public string FontColor { get { return _fontColor; } set { _fontColor = value; OnPropertyChanged(nameof(FontColor)); } }
        private string _screenDescription;
        public string ScreenDescription { get { return _screenDescription; } set { _screenDescription = value; OnPropertyChanged(nameof(ScreenDescription)); } }
        private bool _isDefault;
        public bool IsDefault { get { return _isDefault; } set { _isDefault = value; OnPropertyChanged(nameof(IsDefault)); } }
        private string _profileImgEntities;
        public string ProfileImgEntities { get { return _profileImgEntities; } set { _profileImgEntities = value; OnPropertyChanged(nameof(ProfileImgEntities)); } }
    }

    public partial class ProfileImgEntity : BaseEntity
    {
        private string _imgData;
        public string imgData { get { return _imgData; } set { _imgData = value; OnPropertyChanged(nameof(imgData)); } }
        private long _defaultImage;
        public long DefaultImage { get { return _defaultImage; } set { _defaultImage = value; OnPropertyChanged(nameof(DefaultImage)); } }
        private int _image_ID;
        public int Image_ID { get { return _image_ID; } set { _image_ID = value; OnPropertyChanged(nameof(Image_ID)); } }
    }

    public partial class ProfileItemEntity : BaseEntity
    {
        private string _itemID;
        public string ItemID { get { return _itemID; } set { _itemID = value; OnPropertyChanged(nameof(ItemID)); } }
        private bool _isButtonType;
        public bool IsButtonType { get { return _isButtonType; } set { _isButtonType = value; OnPropertyChanged(nameof(IsButtonType)); } }
        private int _linkProfileID;
        public int LinkProfileID { get { return _linkProfileID; } set { _linkProfileID = value; OnPropertyChanged(nameof(LinkProfileID)); } }
        private string _itemBackground;
        public string ItemBackground { get { return _itemBackground; } set { _itemBackground = value; OnPropertyChanged(nameof(ItemBackground)); } }
        private bool _isImageVisible;
        public bool IsImageVisible { get { return _isImageVisible; } set { _isImageVisible = value; OnPropertyChanged(nameof(IsImageVisible)); } }
        private string _itemShape;
        public string ItemShape { get { return _itemShape; } set { _itemShape = value; OnPropertyChanged(nameof(ItemShape)); } }
        private string _profileName;
        public string ProfileName { get { return _profileName; } set { _profileName = value; OnPropertyChanged(nameof(ProfileName)); } }
        private int _itemCol;
        public int ItemCol { get { return _itemCol; } set { _itemCol = value; OnPropertyChanged(nameof(ItemCol)); } }
        private int _itemRow;
        public int ItemRow { get { return _itemRow; } set { _itemRow = value; OnPropertyChanged(nameof(ItemRow)); } }
        private int _itemColSpan;
        public int ItemColSpan { get { return _itemColSpan; } set { _itemColSpan = value; OnPropertyChanged(nameof(ItemColSpan)); } }
        private int _itemRowSpan;
        public int ItemRowSpan { get { return _itemRowSpan; } set { _itemRowSpan = value; OnPropertyChanged(nameof(ItemRowSpan)); } }
        private string _sortByTilesNames;
        public string SortByTilesNames { get { return _sortByTilesNames; } set { _sortByTilesNames = value; OnPropertyChanged(nameof(SortByTilesNames)); } }
        private string _itemDescription;
        public string ItemDescription { get { return _itemDescription; } set { _itemDescription = value; OnPropertyChanged(nameof(ItemDescription)); } }
        private int _profileItemID;
        public int ProfileItemID { get { return _profileItemID; } set { _profileItemID = value; OnPropertyChanged(nameof(ProfileItemID)); } }
        private string _buttonType;
        public string ButtonType { get { return _buttonType; } set { _buttonType = value; OnPropertyChanged(nameof(ButtonType)); } }
        private int _profileID;
        public int ProfileID { get { return _profileID; } set { _profileID = value; OnPropertyChanged(nameof(ProfileID)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private bool _visible;
        public bool Visible { get { return _visible; } set { _visible = value; OnPropertyChanged(nameof(Visible)); } }
        private string _colHeading;
        public string ColHeading { get { return _colHeading; } set { _colHeading = value; OnPropertyChanged(nameof(ColHeading)); } }
        private int _colNo;
        public int ColNo { get { return _colNo; } set { _colNo = value; OnPropertyChanged(nameof(ColNo)); } }
        private string _value;
        public string Value { get { return _value; } set { _value = value; OnPropertyChanged(nameof(Value)); } }
    }

    public partial class RePrintLastInvoiceEntity : BaseEntity
    {
        private string _docNumber;
        public string DocNumber { get { return _docNumber; } set { _docNumber = value; OnPropertyChanged(nameof(DocNumber)); } }
        private string _customerName;
        public string CustomerName { get { return _customerName; } set { _customerName = value; OnPropertyChanged(nameof(CustomerName)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private decimal _savingOnCashOnTender;
        public decimal SavingOnCashOnTender { get { return _savingOnCashOnTender; } set { _savingOnCashOnTender = value; OnPropertyChanged(nameof(SavingOnCashOnTender)); } }
    }

    public partial class SyncDefaultDataTable : BaseEntity
    {
        private string _tableName;
        public string TableName { get { return _tableName; } set { _tableName = value; OnPropertyChanged(nameof(TableName)); } }
        private string _tableType;
        public string TableType { get { return _tableType; } set { _tableType = value; OnPropertyChanged(nameof(TableType)); } }
    }

    public partial class TerminalErrorLogFilesEntity : BaseEntity
    {
        private string _logFile;
        public string LogFile { get { return _logFile; } set { _logFile = value; OnPropertyChanged(nameof(LogFile)); } }
        private DateTime _logDate;
        public DateTime LogDate { get { return _logDate; } set { _logDate = value; OnPropertyChanged(nameof(LogDate)); } }
    }

    public partial class TerminalServerConfiguration : BaseEntity
    {
        private string _serverName;
        public string ServerName { get { return _serverName; } set { _serverName = value; OnPropertyChanged(nameof(ServerName)); } }
        private string _database;
        public string Database { get { return _database; } set { _database = value; OnPropertyChanged(nameof(Database)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _password;
        public string Password { get { return _password; } set { _password = value; OnPropertyChanged(nameof(Password)); } }
    }

    public partial class TerminalServerListEntity : BaseEntity
    {
        private string _serverName;
        public string ServerName { get { return _serverName; } set { _serverName = value; OnPropertyChanged(nameof(ServerName)); } }
    }

    public partial class VendorCurrencyEntity : BaseEntity
    {
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
    }
}
