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
    public partial class DAHelperEntity : BaseEntity
    {
        private bool _isAdjusting;
        public bool IsAdjusting { get { return _isAdjusting; } set { _isAdjusting = value; OnPropertyChanged(nameof(IsAdjusting)); } }
        private bool _isProjNotAllocAll;
        public bool isProjNotAllocAll { get { return _isProjNotAllocAll; } set { _isProjNotAllocAll = value; OnPropertyChanged(nameof(isProjNotAllocAll)); } }
        private string _tempGuid;
        public string TempGuid { get { return _tempGuid; } set { _tempGuid = value; OnPropertyChanged(nameof(TempGuid)); } }
        private string _pODGuid;
        public string PODGuid { get { return _pODGuid; } set { _pODGuid = value; OnPropertyChanged(nameof(PODGuid)); } }
        private string _exceptionData;
        public string ExceptionData { get { return _exceptionData; } set { _exceptionData = value; OnPropertyChanged(nameof(ExceptionData)); } }
        private DateTime _adjJournalDate;
        public DateTime AdjJournalDate { get { return _adjJournalDate; } set { _adjJournalDate = value; OnPropertyChanged(nameof(AdjJournalDate)); } }
        private string _docNumber;
        public string DocNumber { get { return _docNumber; } set { _docNumber = value; OnPropertyChanged(nameof(DocNumber)); } }
        private string _customerCurrencyCode;
        public string CustomerCurrencyCode { get { return _customerCurrencyCode; } set { _customerCurrencyCode = value; OnPropertyChanged(nameof(CustomerCurrencyCode)); } }
        private decimal _exchangeRate;
        public decimal ExchangeRate { get { return _exchangeRate; } set { _exchangeRate = value; OnPropertyChanged(nameof(ExchangeRate)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _custNumber;
        public string CustNumber { get { return _custNumber; } set { _custNumber = value; OnPropertyChanged(nameof(CustNumber)); } }
        private long _jourID;
        public long JourID { get { return _jourID; } set { _jourID = value; OnPropertyChanged(nameof(JourID)); } }
        private bool _pL_NonIntegratedStock;
        public bool PL_NonIntegratedStock { get { return _pL_NonIntegratedStock; } set { _pL_NonIntegratedStock = value; OnPropertyChanged(nameof(PL_NonIntegratedStock)); } }
        private string _serialNumberAdjusts;
        public string SerialNumberAdjusts { get { return _serialNumberAdjusts; } set { _serialNumberAdjusts = value; OnPropertyChanged(nameof(SerialNumberAdjusts)); } }
        private int _adjJournalID;
        public int AdjJournalID { get { return _adjJournalID; } set { _adjJournalID = value; OnPropertyChanged(nameof(AdjJournalID)); } }
        private DateTime _docDate;
        public DateTime DocDate { get { return _docDate; } set { _docDate = value; OnPropertyChanged(nameof(DocDate)); } }
        private ObservableCollection<OrderDocDADTEntity> _orderDocDADTData;
        public ObservableCollection<OrderDocDADTEntity> OrderDocDADTData { get { return _orderDocDADTData; } set { _orderDocDADTData = value; OnPropertyChanged(nameof(OrderDocDADTData)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private DateTime _required;
        public DateTime Required { get { return _required; } set { _required = value; OnPropertyChanged(nameof(Required)); } }
        private string _customerInfo;
        public string CustomerInfo { get { return _customerInfo; } set { _customerInfo = value; OnPropertyChanged(nameof(CustomerInfo)); } }
        private string _shipTo;
        public string ShipTo { get { return _shipTo; } set { _shipTo = value; OnPropertyChanged(nameof(ShipTo)); } }
        private decimal _discountPerc;
        public decimal DiscountPerc { get { return _discountPerc; } set { _discountPerc = value; OnPropertyChanged(nameof(DiscountPerc)); } }
        private decimal _subTotal;
        public decimal SubTotal { get { return _subTotal; } set { _subTotal = value; OnPropertyChanged(nameof(SubTotal)); } }
        private decimal _discAmt;
        public decimal DiscAmt { get { return _discAmt; } set { _discAmt = value; OnPropertyChanged(nameof(DiscAmt)); } }
        private decimal _deliveryCost;
        public decimal DeliveryCost { get { return _deliveryCost; } set { _deliveryCost = value; OnPropertyChanged(nameof(DeliveryCost)); } }
        private decimal _vAT;
        public decimal VAT { get { return _vAT; } set { _vAT = value; OnPropertyChanged(nameof(VAT)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private decimal _discount;
        public decimal Discount { get { return _discount; } set { _discount = value; OnPropertyChanged(nameof(Discount)); } }
        private string _sONumber;
        public string SONumber { get { return _sONumber; } set { _sONumber = value; OnPropertyChanged(nameof(SONumber)); } }
        private string _notes;
        public string Notes { get { return _notes; } set { _notes = value; OnPropertyChanged(nameof(Notes)); } }
        private string _pL_HomeCurrencyCode;
        public string PL_HomeCurrencyCode { get { return _pL_HomeCurrencyCode; } set { _pL_HomeCurrencyCode = value; OnPropertyChanged(nameof(PL_HomeCurrencyCode)); } }
        private string _term;
        public string Term { get { return _term; } set { _term = value; OnPropertyChanged(nameof(Term)); } }
        private bool _pL_DepartmentsEnabled;
        public bool PL_DepartmentsEnabled { get { return _pL_DepartmentsEnabled; } set { _pL_DepartmentsEnabled = value; OnPropertyChanged(nameof(PL_DepartmentsEnabled)); } }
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
        private DateTime? _field13;
        public DateTime? Field13 { get { return _field13; } set { _field13 = value; OnPropertyChanged(nameof(Field13)); } }
        private DateTime? _field14;
        public DateTime? Field14 { get { return _field14; } set { _field14 = value; OnPropertyChanged(nameof(Field14)); } }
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
        private string _ordFQDocID;
        public string OrdFQDocID { get { return _ordFQDocID; } set { _ordFQDocID = value; OnPropertyChanged(nameof(OrdFQDocID)); } }
        private string _statusTypeCode;
        public string StatusTypeCode { get { return _statusTypeCode; } set { _statusTypeCode = value; OnPropertyChanged(nameof(StatusTypeCode)); } }
        private bool _isBookmark;
        public bool IsBookmark { get { return _isBookmark; } set { _isBookmark = value; OnPropertyChanged(nameof(IsBookmark)); } }
        private string _addInfo;
        public string AddInfo { get { return _addInfo; } set { _addInfo = value; OnPropertyChanged(nameof(AddInfo)); } }
        private string _salesName;
        public string SalesName { get { return _salesName; } set { _salesName = value; OnPropertyChanged(nameof(SalesName)); } }
        private bool _isActivateProcessingDoc;
        public bool IsActivateProcessingDoc { get { return _isActivateProcessingDoc; } set { _isActivateProcessingDoc = value; OnPropertyChanged(nameof(IsActivateProcessingDoc)); } }
        private decimal _weightCL;
        public decimal WeightCL { get { return _weightCL; } set { _weightCL = value; OnPropertyChanged(nameof(WeightCL)); } }
        private decimal _volumetricCL;
        public decimal VolumetricCL { get { return _volumetricCL; } set { _volumetricCL = value; OnPropertyChanged(nameof(VolumetricCL)); } }
        private bool _isDeliveryMethodVisible;
        public bool IsDeliveryMethodVisible { get { return _isDeliveryMethodVisible; } set { _isDeliveryMethodVisible = value; OnPropertyChanged(nameof(IsDeliveryMethodVisible)); } }
        private string _selectedDeliveryMethod;
        public string SelectedDeliveryMethod { get { return _selectedDeliveryMethod; } set { _selectedDeliveryMethod = value; OnPropertyChanged(nameof(SelectedDeliveryMethod)); } }
        private string _selectedRevisionNumber;
        public string SelectedRevisionNumber { get { return _selectedRevisionNumber; } set { _selectedRevisionNumber = value; OnPropertyChanged(nameof(SelectedRevisionNumber)); } }
        private string _storeNumber;
        public string StoreNumber { get { return _storeNumber; } set { _storeNumber = value; OnPropertyChanged(nameof(StoreNumber)); } }
        private string _eDI;
        public string EDI { get { return _eDI; } set { _eDI = value; OnPropertyChanged(nameof(EDI)); } }
        private long _nextDANumber;
        public long NextDANumber { get { return _nextDANumber; } set { _nextDANumber = value; OnPropertyChanged(nameof(NextDANumber)); } }
        private string _dANumber;
        public string DANumber { get { return _dANumber; } set { _dANumber = value; OnPropertyChanged(nameof(DANumber)); } }
        private bool _taxNotSetup;
        public bool TaxNotSetup { get { return _taxNotSetup; } set { _taxNotSetup = value; OnPropertyChanged(nameof(TaxNotSetup)); } }
        private List<LineDimensionProfileEntity> _dimensionsList;
        public List<LineDimensionProfileEntity> DimensionsList { get { return _dimensionsList; } set { _dimensionsList = value; OnPropertyChanged(nameof(DimensionsList)); } }
        private bool _cancellBackOrder;
        public bool CancellBackOrder { get { return _cancellBackOrder; } set { _cancellBackOrder = value; OnPropertyChanged(nameof(CancellBackOrder)); } }
        private int _partialBackorders;
        public int PartialBackorders { get { return _partialBackorders; } set { _partialBackorders = value; OnPropertyChanged(nameof(PartialBackorders)); } }
        private int _module;
        public int Module { get { return _module; } set { _module = value; OnPropertyChanged(nameof(Module)); } }
        private decimal _optionalFieldsValue;
        public decimal OptionalFieldsValue { get { return _optionalFieldsValue; } set { _optionalFieldsValue = value; OnPropertyChanged(nameof(OptionalFieldsValue)); } }
        private int _listInvBinExtRowId;
        public int ListInvBinExtRowId { get { return _listInvBinExtRowId; } set { _listInvBinExtRowId = value; OnPropertyChanged(nameof(ListInvBinExtRowId)); } }
        private List<AuthorizeTrackingEntity> _authorizeTrackingList;
        public List<AuthorizeTrackingEntity> AuthorizeTrackingList { get { return _authorizeTrackingList; } set { _authorizeTrackingList = value; OnPropertyChanged(nameof(AuthorizeTrackingList)); } }
        private int _documentDepartment;
        public int DocumentDepartment { get { return _documentDepartment; } set { _documentDepartment = value; OnPropertyChanged(nameof(DocumentDepartment)); } }
        private string _gLHelper;
        public string GLHelper { get { return _gLHelper; } set { _gLHelper = value; OnPropertyChanged(nameof(GLHelper)); } }
    }

    public partial class DBHistEntity : BaseEntity
    {
    }

    public partial class DashbaordXMLEntity : BaseEntity
    {
        private string _queryName;
        public string QueryName { get { return _queryName; } set { _queryName = value; OnPropertyChanged(nameof(QueryName)); } }
        private string _dataSourceName;
        public string DataSourceName { get { return _dataSourceName; } set { _dataSourceName = value; OnPropertyChanged(nameof(DataSourceName)); } }
        private string _displayName;
        public string DisplayName { get { return _displayName; } set { _displayName = value; OnPropertyChanged(nameof(DisplayName)); } }
        private string _dataSourceType;
        public string DataSourceType { get { return _dataSourceType; } set { _dataSourceType = value; OnPropertyChanged(nameof(DataSourceType)); } }
        private string _componentName;
        public string ComponentName { get { return _componentName; } set { _componentName = value; OnPropertyChanged(nameof(ComponentName)); } }
        private string _queryType;
        public string QueryType { get { return _queryType; } set { _queryType = value; OnPropertyChanged(nameof(QueryType)); } }
    }

    public partial class DashboardViewEntity : BaseEntity
    {
        private string _viewName;
        public string ViewName { get { return _viewName; } set { _viewName = value; OnPropertyChanged(nameof(ViewName)); } }
        private string _viewDefinition;
        public string ViewDefinition { get { return _viewDefinition; } set { _viewDefinition = value; OnPropertyChanged(nameof(ViewDefinition)); } }
        private bool _isCustomCube;
        public bool IsCustomCube { get { return _isCustomCube; } set { _isCustomCube = value; OnPropertyChanged(nameof(IsCustomCube)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
    }

    public partial class DefaultLocationEntity : BaseEntity
    {
        private int _invLocCount;
        public int InvLocCount { get { return _invLocCount; } set { _invLocCount = value; OnPropertyChanged(nameof(InvLocCount)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _locName;
        public string LocName { get { return _locName; } set { _locName = value; OnPropertyChanged(nameof(LocName)); } }
    }

    public partial class DefaultNotesOptionsEntity : BaseEntity
    {
        private bool _activateProcessingDoc;
        public bool ActivateProcessingDoc { get { return _activateProcessingDoc; } set { _activateProcessingDoc = value; OnPropertyChanged(nameof(ActivateProcessingDoc)); } }
        private bool _sPLineLevel;
        public bool SPLineLevel { get { return _sPLineLevel; } set { _sPLineLevel = value; OnPropertyChanged(nameof(SPLineLevel)); } }
        private string _autoQu;
        public string AutoQu { get { return _autoQu; } set { _autoQu = value; OnPropertyChanged(nameof(AutoQu)); } }
        private int _reqDays;
        public int ReqDays { get { return _reqDays; } set { _reqDays = value; OnPropertyChanged(nameof(ReqDays)); } }
        private bool _useMarkup;
        public bool UseMarkup { get { return _useMarkup; } set { _useMarkup = value; OnPropertyChanged(nameof(UseMarkup)); } }
        private decimal _markMargPercent;
        public decimal MarkMargPercent { get { return _markMargPercent; } set { _markMargPercent = value; OnPropertyChanged(nameof(MarkMargPercent)); } }
        private int _salesPersonRequired;
        public int SalesPersonRequired { get { return _salesPersonRequired; } set { _salesPersonRequired = value; OnPropertyChanged(nameof(SalesPersonRequired)); } }
        private string _departmentRequired;
        public string DepartmentRequired { get { return _departmentRequired; } set { _departmentRequired = value; OnPropertyChanged(nameof(DepartmentRequired)); } }
        private bool _aRClearDocs;
        public bool ARClearDocs { get { return _aRClearDocs; } set { _aRClearDocs = value; OnPropertyChanged(nameof(ARClearDocs)); } }
        private bool _autoProjects;
        public bool AutoProjects { get { return _autoProjects; } set { _autoProjects = value; OnPropertyChanged(nameof(AutoProjects)); } }
        private bool _requireApproval;
        public bool RequireApproval { get { return _requireApproval; } set { _requireApproval = value; OnPropertyChanged(nameof(RequireApproval)); } }
        private string _defaultPricelist;
        public string DefaultPricelist { get { return _defaultPricelist; } set { _defaultPricelist = value; OnPropertyChanged(nameof(DefaultPricelist)); } }
        private bool _custStockCodes;
        public bool CustStockCodes { get { return _custStockCodes; } set { _custStockCodes = value; OnPropertyChanged(nameof(CustStockCodes)); } }
        private bool _pOApprovalsEnabled;
        public bool POApprovalsEnabled { get { return _pOApprovalsEnabled; } set { _pOApprovalsEnabled = value; OnPropertyChanged(nameof(POApprovalsEnabled)); } }
    }

    public partial class DeliveryDriversEntity : BaseEntity
    {
        private string _delDriverCode;
        public string DelDriverCode { get { return _delDriverCode; } set { _delDriverCode = value; OnPropertyChanged(nameof(DelDriverCode)); } }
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
        private string _delDriverDesc;
        public string DelDriverDesc { get { return _delDriverDesc; } set { _delDriverDesc = value; OnPropertyChanged(nameof(DelDriverDesc)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
    }

    public partial class DeliveryDriversFEntity : BaseEntity
    {
        private string _fileName;
        public string FileName { get { return _fileName; } set { _fileName = value; OnPropertyChanged(nameof(FileName)); } }
        private string _imgFile;
        public string ImgFile { get { return _imgFile; } set { _imgFile = value; OnPropertyChanged(nameof(ImgFile)); } }
        private string _delDriverCode;
        public string DelDriverCode { get { return _delDriverCode; } set { _delDriverCode = value; OnPropertyChanged(nameof(DelDriverCode)); } }
        private DateTime _dateModified;
        public DateTime DateModified { get { return _dateModified; } set { _dateModified = value; OnPropertyChanged(nameof(DateModified)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private long _size;
        public long Size { get { return _size; } set { _size = value; OnPropertyChanged(nameof(Size)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private bool _isEncrypted;
        public bool IsEncrypted { get { return _isEncrypted; } set { _isEncrypted = value; OnPropertyChanged(nameof(IsEncrypted)); } }
    }

    public partial class DeliveryMethodRateBillingEntity : BaseEntity
    {
        private decimal _from;
        public decimal From { get { return _from; } set { _from = value; OnPropertyChanged(nameof(From)); } }
        private string _to;
        public string To { get { return _to; } set { _to = value; OnPropertyChanged(nameof(To)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private string _delMethodRateService;
        public string DelMethodRateService { get { return _delMethodRateService; } set { _delMethodRateService = value; OnPropertyChanged(nameof(DelMethodRateService)); } }
        private string _deliveryMethodRateBilling;
        public string DeliveryMethodRateBilling { get { return _deliveryMethodRateBilling; } set { _deliveryMethodRateBilling = value; OnPropertyChanged(nameof(DeliveryMethodRateBilling)); } }
    }

    public partial class DeliveryMethodRatesServicesEntity : BaseEntity
    {
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private decimal _minCharge;
        public decimal MinCharge { get { return _minCharge; } set { _minCharge = value; OnPropertyChanged(nameof(MinCharge)); } }
        private int _rowID;
        public int RowID { get { return _rowID; } set { _rowID = value; OnPropertyChanged(nameof(RowID)); } }
        private int _billingMethods;
        public int BillingMethods { get { return _billingMethods; } set { _billingMethods = value; OnPropertyChanged(nameof(BillingMethods)); } }
        private int _deliveryRateType;
        public int DeliveryRateType { get { return _deliveryRateType; } set { _deliveryRateType = value; OnPropertyChanged(nameof(DeliveryRateType)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private string _billingMethodsDescription;
        public string BillingMethodsDescription { get { return _billingMethodsDescription; } set { _billingMethodsDescription = value; OnPropertyChanged(nameof(BillingMethodsDescription)); } }
        private string _delMethodCode;
        public string DelMethodCode { get { return _delMethodCode; } set { _delMethodCode = value; OnPropertyChanged(nameof(DelMethodCode)); } }
        private string _delMethodRateService;
        public string DelMethodRateService { get { return _delMethodRateService; } set { _delMethodRateService = value; OnPropertyChanged(nameof(DelMethodRateService)); } }
    }

    public partial class DeliveryMethodsEntity : BaseEntity
    {
        private string _courierPrefix;
        public string CourierPrefix { get { return _courierPrefix; } set { _courierPrefix = value; OnPropertyChanged(nameof(CourierPrefix)); } }
        private string _delMethodCode;
        public string DelMethodCode { get { return _delMethodCode; } set { _delMethodCode = value; OnPropertyChanged(nameof(DelMethodCode)); } }
        private bool _isEnableEnvironment;
        public bool IsEnableEnvironment { get { return _isEnableEnvironment; } set { _isEnableEnvironment = value; OnPropertyChanged(nameof(IsEnableEnvironment)); } }
        private string _courierServiceType;
        public string CourierServiceType { get { return _courierServiceType; } set { _courierServiceType = value; OnPropertyChanged(nameof(CourierServiceType)); } }
        private bool _isSalesOrder;
        public bool IsSalesOrder { get { return _isSalesOrder; } set { _isSalesOrder = value; OnPropertyChanged(nameof(IsSalesOrder)); } }
        private bool _isSalesInvoice;
        public bool IsSalesInvoice { get { return _isSalesInvoice; } set { _isSalesInvoice = value; OnPropertyChanged(nameof(IsSalesInvoice)); } }
        private bool _isMethod;
        public bool IsMethod { get { return _isMethod; } set { _isMethod = value; OnPropertyChanged(nameof(IsMethod)); } }
        private string _courierSenderAccNo;
        public string CourierSenderAccNo { get { return _courierSenderAccNo; } set { _courierSenderAccNo = value; OnPropertyChanged(nameof(CourierSenderAccNo)); } }
        private string _courierSenderWorkTel;
        public string CourierSenderWorkTel { get { return _courierSenderWorkTel; } set { _courierSenderWorkTel = value; OnPropertyChanged(nameof(CourierSenderWorkTel)); } }
        private string _courierSenderWebsite;
        public string CourierSenderWebsite { get { return _courierSenderWebsite; } set { _courierSenderWebsite = value; OnPropertyChanged(nameof(CourierSenderWebsite)); } }
        private string _courierStoreCode;
        public string CourierStoreCode { get { return _courierStoreCode; } set { _courierStoreCode = value; OnPropertyChanged(nameof(CourierStoreCode)); } }
        private string _courierSenderCompany;
        public string CourierSenderCompany { get { return _courierSenderCompany; } set { _courierSenderCompany = value; OnPropertyChanged(nameof(CourierSenderCompany)); } }
        private string _courierSenderAdd1;
        public string CourierSenderAdd1 { get { return _courierSenderAdd1; } set { _courierSenderAdd1 = value; OnPropertyChanged(nameof(CourierSenderAdd1)); } }
        private string _courierSenderAdd4;
        public string CourierSenderAdd4 { get { return _courierSenderAdd4; } set { _courierSenderAdd4 = value; OnPropertyChanged(nameof(CourierSenderAdd4)); } }
        private string _courierSenderAdd5;
        public string CourierSenderAdd5 { get { return _courierSenderAdd5; } set { _courierSenderAdd5 = value; OnPropertyChanged(nameof(CourierSenderAdd5)); } }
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
        private string _delMethodDesc;
        public string DelMethodDesc { get { return _delMethodDesc; } set { _delMethodDesc = value; OnPropertyChanged(nameof(DelMethodDesc)); } }
        private string _courierOption;
        public string CourierOption { get { return _courierOption; } set { _courierOption = value; OnPropertyChanged(nameof(CourierOption)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private string _courierSenderContactPerson;
        public string CourierSenderContactPerson { get { return _courierSenderContactPerson; } set { _courierSenderContactPerson = value; OnPropertyChanged(nameof(CourierSenderContactPerson)); } }
        private bool _isInvoiceAsWaybill;
        public bool IsInvoiceAsWaybill { get { return _isInvoiceAsWaybill; } set { _isInvoiceAsWaybill = value; OnPropertyChanged(nameof(IsInvoiceAsWaybill)); } }
        private bool _isShipmentFromInvoice;
        public bool IsShipmentFromInvoice { get { return _isShipmentFromInvoice; } set { _isShipmentFromInvoice = value; OnPropertyChanged(nameof(IsShipmentFromInvoice)); } }
        private string _addInfo;
        public string AddInfo { get { return _addInfo; } set { _addInfo = value; OnPropertyChanged(nameof(AddInfo)); } }
        private bool _isDisplay;
        public bool IsDisplay { get { return _isDisplay; } set { _isDisplay = value; OnPropertyChanged(nameof(IsDisplay)); } }
    }

    public partial class DeliveryMethodsFEntity : BaseEntity
    {
        private string _fileName;
        public string FileName { get { return _fileName; } set { _fileName = value; OnPropertyChanged(nameof(FileName)); } }
        private string _imgFile;
        public string ImgFile { get { return _imgFile; } set { _imgFile = value; OnPropertyChanged(nameof(ImgFile)); } }
        private string _delMethodCode;
        public string DelMethodCode { get { return _delMethodCode; } set { _delMethodCode = value; OnPropertyChanged(nameof(DelMethodCode)); } }
        private DateTime _dateModified;
        public DateTime DateModified { get { return _dateModified; } set { _dateModified = value; OnPropertyChanged(nameof(DateModified)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private long _size;
        public long Size { get { return _size; } set { _size = value; OnPropertyChanged(nameof(Size)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private bool _isEncrypted;
        public bool IsEncrypted { get { return _isEncrypted; } set { _isEncrypted = value; OnPropertyChanged(nameof(IsEncrypted)); } }
    }

    public partial class DeliveryPickEntity : BaseEntity
    {
        private bool _isSelected;
        public bool IsSelected { get { return _isSelected; } set { _isSelected = value; OnPropertyChanged(nameof(IsSelected)); } }
        private string _deliveryCode;
        public string DeliveryCode { get { return _deliveryCode; } set { _deliveryCode = value; OnPropertyChanged(nameof(DeliveryCode)); } }
        private string _deliveryDesc;
        public string DeliveryDesc { get { return _deliveryDesc; } set { _deliveryDesc = value; OnPropertyChanged(nameof(DeliveryDesc)); } }
        private string _field1;
        public string Field1 { get { return _field1; } set { _field1 = value; OnPropertyChanged(nameof(Field1)); } }
        private string _field2;
        public string Field2 { get { return _field2; } set { _field2 = value; OnPropertyChanged(nameof(Field2)); } }
        private string _field3;
        public string Field3 { get { return _field3; } set { _field3 = value; OnPropertyChanged(nameof(Field3)); } }
    }

    public partial class DeliveryRoutesEntity : BaseEntity
    {
        private string _delRouteCode;
        public string DelRouteCode { get { return _delRouteCode; } set { _delRouteCode = value; OnPropertyChanged(nameof(DelRouteCode)); } }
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
        private string _delRouteDesc;
        public string DelRouteDesc { get { return _delRouteDesc; } set { _delRouteDesc = value; OnPropertyChanged(nameof(DelRouteDesc)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
    }

    public partial class DeliveryRoutesFEntity : BaseEntity
    {
        private string _fileName;
        public string FileName { get { return _fileName; } set { _fileName = value; OnPropertyChanged(nameof(FileName)); } }
        private string _imgFile;
        public string ImgFile { get { return _imgFile; } set { _imgFile = value; OnPropertyChanged(nameof(ImgFile)); } }
        private string _delRouteCode;
        public string DelRouteCode { get { return _delRouteCode; } set { _delRouteCode = value; OnPropertyChanged(nameof(DelRouteCode)); } }
        private DateTime _dateModified;
        public DateTime DateModified { get { return _dateModified; } set { _dateModified = value; OnPropertyChanged(nameof(DateModified)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private long _size;
        public long Size { get { return _size; } set { _size = value; OnPropertyChanged(nameof(Size)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private bool _isEncrypted;
        public bool IsEncrypted { get { return _isEncrypted; } set { _isEncrypted = value; OnPropertyChanged(nameof(IsEncrypted)); } }
    }

    public partial class DeliveryVehiclesEntity : BaseEntity
    {
        private string _delVehicleCode;
        public string DelVehicleCode { get { return _delVehicleCode; } set { _delVehicleCode = value; OnPropertyChanged(nameof(DelVehicleCode)); } }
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
        private string _delVehicleDesc;
        public string DelVehicleDesc { get { return _delVehicleDesc; } set { _delVehicleDesc = value; OnPropertyChanged(nameof(DelVehicleDesc)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
    }

    public partial class DeliveryVehiclesFEntity : BaseEntity
    {
        private string _fileName;
        public string FileName { get { return _fileName; } set { _fileName = value; OnPropertyChanged(nameof(FileName)); } }
        private string _imgFile;
        public string ImgFile { get { return _imgFile; } set { _imgFile = value; OnPropertyChanged(nameof(ImgFile)); } }
        private string _delVehicleCode;
        public string DelVehicleCode { get { return _delVehicleCode; } set { _delVehicleCode = value; OnPropertyChanged(nameof(DelVehicleCode)); } }
        private DateTime _dateModified;
        public DateTime DateModified { get { return _dateModified; } set { _dateModified = value; OnPropertyChanged(nameof(DateModified)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private long _size;
        public long Size { get { return _size; } set { _size = value; OnPropertyChanged(nameof(Size)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private bool _isEncrypted;
        public bool IsEncrypted { get { return _isEncrypted; } set { _isEncrypted = value; OnPropertyChanged(nameof(IsEncrypted)); } }
    }

    public partial class DepartmentDisplayEntity : BaseEntity
    {
        private string _department;
        public string Department { get { return _department; } set { _department = value; OnPropertyChanged(nameof(Department)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
    }

    public partial class DepartmentEntity : BaseEntity
    {
        private int? _dept;
        public int? Dept { get { return _dept; } set { _dept = value; OnPropertyChanged(nameof(Dept)); } }
        private string _displayName;
        public string DisplayName { get { return _displayName; } set { _displayName = value; OnPropertyChanged(nameof(DisplayName)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
    }

    public partial class DepartmentsEntity : BaseEntity
    {
        private int? _dept;
        public int? Dept { get { return _dept; } set { _dept = value; OnPropertyChanged(nameof(Dept)); } }
        private string _desc;
        public string Desc { get { return _desc; } set { _desc = value; OnPropertyChanged(nameof(Desc)); } }
    }

    public partial class DepositSlipsDEntity : BaseEntity
    {
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private int _count;
        public int Count { get { return _count; } set { _count = value; OnPropertyChanged(nameof(Count)); } }
        private decimal _demon;
        public decimal Demon { get { return _demon; } set { _demon = value; OnPropertyChanged(nameof(Demon)); } }
        private string _denomName;
        public string DenomName { get { return _denomName; } set { _denomName = value; OnPropertyChanged(nameof(DenomName)); } }
    }

    public partial class DepreciatableAssetEntity : BaseEntity
    {
        private string _code;
        public string Code { get { return _code; } set { _code = value; OnPropertyChanged(nameof(Code)); } }
        private decimal _depreciableValue;
        public decimal DepreciableValue { get { return _depreciableValue; } set { _depreciableValue = value; OnPropertyChanged(nameof(DepreciableValue)); } }
        private string _assetCode;
        public string AssetCode { get { return _assetCode; } set { _assetCode = value; OnPropertyChanged(nameof(AssetCode)); } }
        private DateTime? _depreciateFrom;
        public DateTime? DepreciateFrom { get { return _depreciateFrom; } set { _depreciateFrom = value; OnPropertyChanged(nameof(DepreciateFrom)); } }
        private bool _updateGLCode1;
        public bool UpdateGLCode1 { get { return _updateGLCode1; } set { _updateGLCode1 = value; OnPropertyChanged(nameof(UpdateGLCode1)); } }
        private bool _updateGLCode2;
        public bool UpdateGLCode2 { get { return _updateGLCode2; } set { _updateGLCode2 = value; OnPropertyChanged(nameof(UpdateGLCode2)); } }
        private bool _updateGLCode3;
        public bool UpdateGLCode3 { get { return _updateGLCode3; } set { _updateGLCode3 = value; OnPropertyChanged(nameof(UpdateGLCode3)); } }
        private bool _updateGLCode4;
        public bool UpdateGLCode4 { get { return _updateGLCode4; } set { _updateGLCode4 = value; OnPropertyChanged(nameof(UpdateGLCode4)); } }
        private bool _updateGLCode5;
        public bool UpdateGLCode5 { get { return _updateGLCode5; } set { _updateGLCode5 = value; OnPropertyChanged(nameof(UpdateGLCode5)); } }
        private string _depAccNo;
        public string DepAccNo { get { return _depAccNo; } set { _depAccNo = value; OnPropertyChanged(nameof(DepAccNo)); } }
        private string _expAccNo;
        public string ExpAccNo { get { return _expAccNo; } set { _expAccNo = value; OnPropertyChanged(nameof(ExpAccNo)); } }
        private string _accumulatedAccDesc;
        public string AccumulatedAccDesc { get { return _accumulatedAccDesc; } set { _accumulatedAccDesc = value; OnPropertyChanged(nameof(AccumulatedAccDesc)); } }
        private string _depreciationDesc;
        public string DepreciationDesc { get { return _depreciationDesc; } set { _depreciationDesc = value; OnPropertyChanged(nameof(DepreciationDesc)); } }
        private string _depreciationCode1;
        public string DepreciationCode1 { get { return _depreciationCode1; } set { _depreciationCode1 = value; OnPropertyChanged(nameof(DepreciationCode1)); } }
        private string _depreciationCode2;
        public string DepreciationCode2 { get { return _depreciationCode2; } set { _depreciationCode2 = value; OnPropertyChanged(nameof(DepreciationCode2)); } }
        private string _depreciationCode3;
        public string DepreciationCode3 { get { return _depreciationCode3; } set { _depreciationCode3 = value; OnPropertyChanged(nameof(DepreciationCode3)); } }
        private string _depreciationCode4;
        public string DepreciationCode4 { get { return _depreciationCode4; } set { _depreciationCode4 = value; OnPropertyChanged(nameof(DepreciationCode4)); } }
        private string _depreciationCode5;
        public string DepreciationCode5 { get { return _depreciationCode5; } set { _depreciationCode5 = value; OnPropertyChanged(nameof(DepreciationCode5)); } }
    }

    public partial class DepreciationEntity : BaseEntity
    {
        private decimal _credit;
        public decimal Credit { get { return _credit; } set { _credit = value; OnPropertyChanged(nameof(Credit)); } }
        private decimal _debit;
        public decimal Debit { get { return _debit; } set { _debit = value; OnPropertyChanged(nameof(Debit)); } }
        private string _assetType;
        public string AssetType { get { return _assetType; } set { _assetType = value; OnPropertyChanged(nameof(AssetType)); } }
        private string _accountNumber;
        public string AccountNumber { get { return _accountNumber; } set { _accountNumber = value; OnPropertyChanged(nameof(AccountNumber)); } }
        private DateTime _transactionDate;
        public DateTime TransactionDate { get { return _transactionDate; } set { _transactionDate = value; OnPropertyChanged(nameof(TransactionDate)); } }
        private string _accountDescription;
        public string AccountDescription { get { return _accountDescription; } set { _accountDescription = value; OnPropertyChanged(nameof(AccountDescription)); } }
        private bool _isCredit;
        public bool IsCredit { get { return _isCredit; } set { _isCredit = value; OnPropertyChanged(nameof(IsCredit)); } }
        private decimal _asset;
        public decimal Asset { get { return _asset; } set { _asset = value; OnPropertyChanged(nameof(Asset)); } }
        private List<DepreciationEntity> _depreciationList;
        public List<DepreciationEntity> DepreciationList { get { return _depreciationList; } set { _depreciationList = value; OnPropertyChanged(nameof(DepreciationList)); } }
        private string _assetDescription;
        public string AssetDescription { get { return _assetDescription; } set { _assetDescription = value; OnPropertyChanged(nameof(AssetDescription)); } }
        private string _assetCode;
        public string AssetCode { get { return _assetCode; } set { _assetCode = value; OnPropertyChanged(nameof(AssetCode)); } }
    }

    public partial class DepreciationHistoryEntity : BaseEntity
    {
        private string _strAssetCode;
        public string strAssetCode { get { return _strAssetCode; } set { _strAssetCode = value; OnPropertyChanged(nameof(strAssetCode)); } }
        private decimal _decOtherValue1;
        public decimal decOtherValue1 { get { return _decOtherValue1; } set { _decOtherValue1 = value; OnPropertyChanged(nameof(decOtherValue1)); } }
        private decimal _decOtherValue2;
        public decimal decOtherValue2 { get { return _decOtherValue2; } set { _decOtherValue2 = value; OnPropertyChanged(nameof(decOtherValue2)); } }
        private decimal _decOtherValue3;
        public decimal decOtherValue3 { get { return _decOtherValue3; } set { _decOtherValue3 = value; OnPropertyChanged(nameof(decOtherValue3)); } }
        private decimal _decOtherValue4;
        public decimal decOtherValue4 { get { return _decOtherValue4; } set { _decOtherValue4 = value; OnPropertyChanged(nameof(decOtherValue4)); } }
        private decimal _decOtherValue5;
        public decimal decOtherValue5 { get { return _decOtherValue5; } set { _decOtherValue5 = value; OnPropertyChanged(nameof(decOtherValue5)); } }
        private DateTime? _dteDepreciationDate;
        public DateTime? dteDepreciationDate { get { return _dteDepreciationDate; } set { _dteDepreciationDate = value; OnPropertyChanged(nameof(dteDepreciationDate)); } }
        private long _lngID;
        public long lngID { get { return _lngID; } set { _lngID = value; OnPropertyChanged(nameof(lngID)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private DateTime _maxDate;
        public DateTime MaxDate { get { return _maxDate; } set { _maxDate = value; OnPropertyChanged(nameof(MaxDate)); } }
    }

    public partial class DepreciationHistoryTrackingEntity : BaseEntity
    {
        private DateTime _editedDateTime;
        public DateTime EditedDateTime { get { return _editedDateTime; } set { _editedDateTime = value; OnPropertyChanged(nameof(EditedDateTime)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _assetCode;
        public string AssetCode { get { return _assetCode; } set { _assetCode = value; OnPropertyChanged(nameof(AssetCode)); } }
        private DateTime? _depreciationDate;
        public DateTime? DepreciationDate { get { return _depreciationDate; } set { _depreciationDate = value; OnPropertyChanged(nameof(DepreciationDate)); } }
        private decimal _otherValue1_OldValue;
        public decimal OtherValue1_OldValue { get { return _otherValue1_OldValue; } set { _otherValue1_OldValue = value; OnPropertyChanged(nameof(OtherValue1_OldValue)); } }
        private decimal _otherValue1_NewValue;
        public decimal OtherValue1_NewValue { get { return _otherValue1_NewValue; } set { _otherValue1_NewValue = value; OnPropertyChanged(nameof(OtherValue1_NewValue)); } }
        private decimal _otherValue2_OldValue;
        public decimal OtherValue2_OldValue { get { return _otherValue2_OldValue; } set { _otherValue2_OldValue = value; OnPropertyChanged(nameof(OtherValue2_OldValue)); } }
        private decimal _otherValue2_NewValue;
        public decimal OtherValue2_NewValue { get { return _otherValue2_NewValue; } set { _otherValue2_NewValue = value; OnPropertyChanged(nameof(OtherValue2_NewValue)); } }
        private decimal _otherValue3_OldValue;
        public decimal OtherValue3_OldValue { get { return _otherValue3_OldValue; } set { _otherValue3_OldValue = value; OnPropertyChanged(nameof(OtherValue3_OldValue)); } }
        private decimal _otherValue3_NewValue;
        public decimal OtherValue3_NewValue { get { return _otherValue3_NewValue; } set { _otherValue3_NewValue = value; OnPropertyChanged(nameof(OtherValue3_NewValue)); } }
        private decimal _otherValue4_OldValue;
        public decimal OtherValue4_OldValue { get { return _otherValue4_OldValue; } set { _otherValue4_OldValue = value; OnPropertyChanged(nameof(OtherValue4_OldValue)); } }
        private decimal _otherValue4_NewValue;
        public decimal OtherValue4_NewValue { get { return _otherValue4_NewValue; } set { _otherValue4_NewValue = value; OnPropertyChanged(nameof(OtherValue4_NewValue)); } }
        private decimal _otherValue5_OldValue;
        public decimal OtherValue5_OldValue { get { return _otherValue5_OldValue; } set { _otherValue5_OldValue = value; OnPropertyChanged(nameof(OtherValue5_OldValue)); } }
        private decimal _otherValue5_NewValue;
        public decimal OtherValue5_NewValue { get { return _otherValue5_NewValue; } set { _otherValue5_NewValue = value; OnPropertyChanged(nameof(OtherValue5_NewValue)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
    }

    public partial class DepreciationMethodEntity : BaseEntity
    {
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private string _code;
        public string Code { get { return _code; } set { _code = value; OnPropertyChanged(nameof(Code)); } }
        private decimal _percentage;
        public decimal Percentage { get { return _percentage; } set { _percentage = value; OnPropertyChanged(nameof(Percentage)); } }
        private int _calculationMethod;
        public int CalculationMethod { get { return _calculationMethod; } set { _calculationMethod = value; OnPropertyChanged(nameof(CalculationMethod)); } }
        private decimal _initialPercentage;
        public decimal InitialPercentage { get { return _initialPercentage; } set { _initialPercentage = value; OnPropertyChanged(nameof(InitialPercentage)); } }
        private bool _isactive;
        public bool Isactive { get { return _isactive; } set { _isactive = value; OnPropertyChanged(nameof(Isactive)); } }
        private decimal _years;
        public decimal Years { get { return _years; } set { _years = value; OnPropertyChanged(nameof(Years)); } }
        private string _calcMethod;
        public string CalcMethod { get { return _calcMethod; } set { _calcMethod = value; OnPropertyChanged(nameof(CalcMethod)); } }
        private string _calculationMethodDescription;
        public string CalculationMethodDescription { get { return _calculationMethodDescription; } set { _calculationMethodDescription = value; OnPropertyChanged(nameof(CalculationMethodDescription)); } }
    }

    public partial class DimProLinesEntity : BaseEntity
    {
        private string _lineDesc;
        public string LineDesc { get { return _lineDesc; } set { _lineDesc = value; OnPropertyChanged(nameof(LineDesc)); } }
        private int _defaultValue;
        public int DefaultValue { get { return _defaultValue; } set { _defaultValue = value; OnPropertyChanged(nameof(DefaultValue)); } }
        private bool _isReadOnly;
        public bool IsReadOnly { get { return _isReadOnly; } set { _isReadOnly = value; OnPropertyChanged(nameof(IsReadOnly)); } }
        private bool _isVisible;
        public bool IsVisible { get { return _isVisible; } set { _isVisible = value; OnPropertyChanged(nameof(IsVisible)); } }
    }

    public partial class DimensionProfilesEntity : BaseEntity
    {
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private int _roundingDecimals;
        public int RoundingDecimals { get { return _roundingDecimals; } set { _roundingDecimals = value; OnPropertyChanged(nameof(RoundingDecimals)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
    }

    public partial class DimensionsEntity : BaseEntity
    {
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private int _colNo;
        public int ColNo { get { return _colNo; } set { _colNo = value; OnPropertyChanged(nameof(ColNo)); } }
        private string _value;
        public string Value { get { return _value; } set { _value = value; OnPropertyChanged(nameof(Value)); } }
        private string _colHeading;
        public string ColHeading { get { return _colHeading; } set { _colHeading = value; OnPropertyChanged(nameof(ColHeading)); } }
        private bool _visible;
        public bool Visible { get { return _visible; } set { _visible = value; OnPropertyChanged(nameof(Visible)); } }
        private bool _allowEditing;
        public bool AllowEditing { get { return _allowEditing; } set { _allowEditing = value; OnPropertyChanged(nameof(AllowEditing)); } }
        private string _documentID;
        public string DocumentID { get { return _documentID; } set { _documentID = value; OnPropertyChanged(nameof(DocumentID)); } }
    }

    public partial class DirectoryItemEntity : BaseEntity
    {
        private string _name;
        public string Name { get { return _name; } set { _name = value; OnPropertyChanged(nameof(Name)); } }
        private string _absolutePath;
        public string AbsolutePath { get { return _absolutePath; } set { _absolutePath = value; OnPropertyChanged(nameof(AbsolutePath)); } }
        private bool _isDirectory;
        public bool IsDirectory { get { return _isDirectory; } set { _isDirectory = value; OnPropertyChanged(nameof(IsDirectory)); } }
        private string _baseUri;
        public string BaseUri { get { return _baseUri; } set { _baseUri = value; OnPropertyChanged(nameof(BaseUri)); } }
        private DateTime _dateCreated;
        public DateTime DateCreated { get { return _dateCreated; } set { _dateCreated = value; OnPropertyChanged(nameof(DateCreated)); } }
        private string _items;
        public string Items { get { return _items; } set { _items = value; OnPropertyChanged(nameof(Items)); } }
    }

    public partial class DisplayClientInfoBrowserAREntity : BaseEntity
    {
        private string _customer;
        public string Customer { get { return _customer; } set { _customer = value; OnPropertyChanged(nameof(Customer)); } }
        private string _information;
        public string Information { get { return _information; } set { _information = value; OnPropertyChanged(nameof(Information)); } }
    }

    public partial class DisplayClientNotesBrowserAREntity : BaseEntity
    {
        private string _notes;
        public string Notes { get { return _notes; } set { _notes = value; OnPropertyChanged(nameof(Notes)); } }
    }

    public partial class DisplayCollectionLettersEntity : BaseEntity
    {
        private bool _isRowSelected;
        public bool IsRowSelected { get { return _isRowSelected; } set { _isRowSelected = value; OnPropertyChanged(nameof(IsRowSelected)); } }
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private string _period2;
        public string Period2 { get { return _period2; } set { _period2 = value; OnPropertyChanged(nameof(Period2)); } }
        private string _period3;
        public string Period3 { get { return _period3; } set { _period3 = value; OnPropertyChanged(nameof(Period3)); } }
        private string _period4;
        public string Period4 { get { return _period4; } set { _period4 = value; OnPropertyChanged(nameof(Period4)); } }
        private string _period5;
        public string Period5 { get { return _period5; } set { _period5 = value; OnPropertyChanged(nameof(Period5)); } }
        private decimal _totalDue;
        public decimal TotalDue { get { return _totalDue; } set { _totalDue = value; OnPropertyChanged(nameof(TotalDue)); } }
        private int _current;
        public int Current { get { return _current; } set { _current = value; OnPropertyChanged(nameof(Current)); } }
        private string _custDesc;
        public string CustDesc { get { return _custDesc; } set { _custDesc = value; OnPropertyChanged(nameof(CustDesc)); } }
    }

    public partial class DisplayCustomerEnquiryEntity : BaseEntity
    {
    }

    public partial class DisplayCustomerProfitabilityEntity : BaseEntity
    {
    }

    public partial class DisplayCustomerTargetEntity : BaseEntity
    {
        private string _targets;
        public string Targets { get { return _targets; } set { _targets = value; OnPropertyChanged(nameof(Targets)); } }
    }

    public partial class DisplayDeliveryMethodRateServicesAndBillingEntity : BaseEntity
    {
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private int _deliveryRateType;
        public int DeliveryRateType { get { return _deliveryRateType; } set { _deliveryRateType = value; OnPropertyChanged(nameof(DeliveryRateType)); } }
        private decimal _from;
        public decimal From { get { return _from; } set { _from = value; OnPropertyChanged(nameof(From)); } }
        private string _to;
        public string To { get { return _to; } set { _to = value; OnPropertyChanged(nameof(To)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private int _billingMethods;
        public int BillingMethods { get { return _billingMethods; } set { _billingMethods = value; OnPropertyChanged(nameof(BillingMethods)); } }
        private decimal _minCharge;
        public decimal MinCharge { get { return _minCharge; } set { _minCharge = value; OnPropertyChanged(nameof(MinCharge)); } }
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private string _delMethodRateService;
        public string DelMethodRateService { get { return _delMethodRateService; } set { _delMethodRateService = value; OnPropertyChanged(nameof(DelMethodRateService)); } }
        private string _deliveryMethodRateBilling;
        public string DeliveryMethodRateBilling { get { return _deliveryMethodRateBilling; } set { _deliveryMethodRateBilling = value; OnPropertyChanged(nameof(DeliveryMethodRateBilling)); } }
    }

    public partial class DisplayDocsTransEntity : BaseEntity
    {
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private decimal _formattedAmount;
        public decimal FormattedAmount { get { return _formattedAmount; } set { _formattedAmount = value; OnPropertyChanged(nameof(FormattedAmount)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private decimal _totalF;
        public decimal TotalF { get { return _totalF; } set { _totalF = value; OnPropertyChanged(nameof(TotalF)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private int _vendCustPayID;
        public int VendCustPayID { get { return _vendCustPayID; } set { _vendCustPayID = value; OnPropertyChanged(nameof(VendCustPayID)); } }
        private string _documentNumber;
        public string DocumentNumber { get { return _documentNumber; } set { _documentNumber = value; OnPropertyChanged(nameof(DocumentNumber)); } }
    }

    public partial class DisplayItemSalesEntity : BaseEntity
    {
        private string _documentNumber;
        public string DocumentNumber { get { return _documentNumber; } set { _documentNumber = value; OnPropertyChanged(nameof(DocumentNumber)); } }
    }

    public partial class DisplayLostSalesDataEntity : BaseEntity
    {
        private int _salesDocCount;
        public int SalesDocCount { get { return _salesDocCount; } set { _salesDocCount = value; OnPropertyChanged(nameof(SalesDocCount)); } }
        private string _salesDoc;
        public string SalesDoc { get { return _salesDoc; } set { _salesDoc = value; OnPropertyChanged(nameof(SalesDoc)); } }
    }

    public partial class DisplayOpenOrdersEntity : BaseEntity
    {
        private string _ordDocID;
        public string OrdDocID { get { return _ordDocID; } set { _ordDocID = value; OnPropertyChanged(nameof(OrdDocID)); } }
    }

    public partial class DisplaySalesPurchaseDocCount : BaseEntity
    {
        private decimal _salesInvoiceAmount;
        public decimal SalesInvoiceAmount { get { return _salesInvoiceAmount; } set { _salesInvoiceAmount = value; OnPropertyChanged(nameof(SalesInvoiceAmount)); } }
        private decimal _salesInvoiceTotalAmount;
        public decimal SalesInvoiceTotalAmount { get { return _salesInvoiceTotalAmount; } set { _salesInvoiceTotalAmount = value; OnPropertyChanged(nameof(SalesInvoiceTotalAmount)); } }
        private decimal _salesOrderAmount;
        public decimal SalesOrderAmount { get { return _salesOrderAmount; } set { _salesOrderAmount = value; OnPropertyChanged(nameof(SalesOrderAmount)); } }
        private decimal _salesOrderTotalAmount;
        public decimal SalesOrderTotalAmount { get { return _salesOrderTotalAmount; } set { _salesOrderTotalAmount = value; OnPropertyChanged(nameof(SalesOrderTotalAmount)); } }
        private decimal _salesQuoteAmount;
        public decimal SalesQuoteAmount { get { return _salesQuoteAmount; } set { _salesQuoteAmount = value; OnPropertyChanged(nameof(SalesQuoteAmount)); } }
        private decimal _salesQuoteTotalAmount;
        public decimal SalesQuoteTotalAmount { get { return _salesQuoteTotalAmount; } set { _salesQuoteTotalAmount = value; OnPropertyChanged(nameof(SalesQuoteTotalAmount)); } }
        private decimal _purchaseInvoiceAmount;
        public decimal PurchaseInvoiceAmount { get { return _purchaseInvoiceAmount; } set { _purchaseInvoiceAmount = value; OnPropertyChanged(nameof(PurchaseInvoiceAmount)); } }
        private decimal _purchaseInvoiceTotalAmount;
        public decimal PurchaseInvoiceTotalAmount { get { return _purchaseInvoiceTotalAmount; } set { _purchaseInvoiceTotalAmount = value; OnPropertyChanged(nameof(PurchaseInvoiceTotalAmount)); } }
        private decimal _purchaseOrderAmount;
        public decimal PurchaseOrderAmount { get { return _purchaseOrderAmount; } set { _purchaseOrderAmount = value; OnPropertyChanged(nameof(PurchaseOrderAmount)); } }
        private decimal _purchaseOrderTotalAmount;
        public decimal PurchaseOrderTotalAmount { get { return _purchaseOrderTotalAmount; } set { _purchaseOrderTotalAmount = value; OnPropertyChanged(nameof(PurchaseOrderTotalAmount)); } }
        private decimal _purchaseQuoteAmount;
        public decimal PurchaseQuoteAmount { get { return _purchaseQuoteAmount; } set { _purchaseQuoteAmount = value; OnPropertyChanged(nameof(PurchaseQuoteAmount)); } }
        private decimal _purchaseQuoteTotalAmount;
        public decimal PurchaseQuoteTotalAmount { get { return _purchaseQuoteTotalAmount; } set { _purchaseQuoteTotalAmount = value; OnPropertyChanged(nameof(PurchaseQuoteTotalAmount)); } }
        private string _salesInvoiceCount;
        public string SalesInvoiceCount { get { return _salesInvoiceCount; } set { _salesInvoiceCount = value; OnPropertyChanged(nameof(SalesInvoiceCount)); } }
        private string _salesInvoiceTotalCount;
        public string SalesInvoiceTotalCount { get { return _salesInvoiceTotalCount; } set { _salesInvoiceTotalCount = value; OnPropertyChanged(nameof(SalesInvoiceTotalCount)); } }
        private string _salesOrderCount;
        public string SalesOrderCount { get { return _salesOrderCount; } set { _salesOrderCount = value; OnPropertyChanged(nameof(SalesOrderCount)); } }
        private string _salesOrderTotalCount;
        public string SalesOrderTotalCount { get { return _salesOrderTotalCount; } set { _salesOrderTotalCount = value; OnPropertyChanged(nameof(SalesOrderTotalCount)); } }
        private string _salesQuoteCount;
        public string SalesQuoteCount { get { return _salesQuoteCount; } set { _salesQuoteCount = value; OnPropertyChanged(nameof(SalesQuoteCount)); } }
        private string _salesQuoteTotalCount;
        public string SalesQuoteTotalCount { get { return _salesQuoteTotalCount; } set { _salesQuoteTotalCount = value; OnPropertyChanged(nameof(SalesQuoteTotalCount)); } }
        private string _purchaseInvoiceCount;
        public string PurchaseInvoiceCount { get { return _purchaseInvoiceCount; } set { _purchaseInvoiceCount = value; OnPropertyChanged(nameof(PurchaseInvoiceCount)); } }
        private string _purchaseInvoiceTotalCount;
        public string PurchaseInvoiceTotalCount { get { return _purchaseInvoiceTotalCount; } set { _purchaseInvoiceTotalCount = value; OnPropertyChanged(nameof(PurchaseInvoiceTotalCount)); } }
        private string _purchaseOrderCount;
        public string PurchaseOrderCount { get { return _purchaseOrderCount; } set { _purchaseOrderCount = value; OnPropertyChanged(nameof(PurchaseOrderCount)); } }
        private string _purchaseOrderTotalCount;
        public string PurchaseOrderTotalCount { get { return _purchaseOrderTotalCount; } set { _purchaseOrderTotalCount = value; OnPropertyChanged(nameof(PurchaseOrderTotalCount)); } }
        private string _purchaseQuoteCount;
        public string PurchaseQuoteCount { get { return _purchaseQuoteCount; } set { _purchaseQuoteCount = value; OnPropertyChanged(nameof(PurchaseQuoteCount)); } }
        private string _purchaseQuoteTotalCount;
        public string PurchaseQuoteTotalCount { get { return _purchaseQuoteTotalCount; } set { _purchaseQuoteTotalCount = value; OnPropertyChanged(nameof(PurchaseQuoteTotalCount)); } }
        private int _openTask;
        public int OpenTask { get { return _openTask; } set { _openTask = value; OnPropertyChanged(nameof(OpenTask)); } }
        private int _overdueToday;
        public int OverdueToday { get { return _overdueToday; } set { _overdueToday = value; OnPropertyChanged(nameof(OverdueToday)); } }
        private int _inProgressTask;
        public int InProgressTask { get { return _inProgressTask; } set { _inProgressTask = value; OnPropertyChanged(nameof(InProgressTask)); } }
        private int _overdueTask;
        public int OverdueTask { get { return _overdueTask; } set { _overdueTask = value; OnPropertyChanged(nameof(OverdueTask)); } }
        private int _outstandingPOApproveCount;
        public int OutstandingPOApproveCount { get { return _outstandingPOApproveCount; } set { _outstandingPOApproveCount = value; OnPropertyChanged(nameof(OutstandingPOApproveCount)); } }
        private int _requisitionApproveCount;
        public int RequisitionApproveCount { get { return _requisitionApproveCount; } set { _requisitionApproveCount = value; OnPropertyChanged(nameof(RequisitionApproveCount)); } }
        private int _creditNoteCount;
        public int CreditNoteCount { get { return _creditNoteCount; } set { _creditNoteCount = value; OnPropertyChanged(nameof(CreditNoteCount)); } }
        private int _creditRequestApproveCount;
        public int CreditRequestApproveCount { get { return _creditRequestApproveCount; } set { _creditRequestApproveCount = value; OnPropertyChanged(nameof(CreditRequestApproveCount)); } }
        private int _journalEntryApproveCount;
        public int JournalEntryApproveCount { get { return _journalEntryApproveCount; } set { _journalEntryApproveCount = value; OnPropertyChanged(nameof(JournalEntryApproveCount)); } }
    }

    public partial class DisplayTradingTimesEntity : BaseEntity
    {
        private string _day;
        public string Day { get { return _day; } set { _day = value; OnPropertyChanged(nameof(Day)); } }
        private string _trading;
        public string Trading { get { return _trading; } set { _trading = value; OnPropertyChanged(nameof(Trading)); } }
        private string _tradingFrom;
        public string TradingFrom { get { return _tradingFrom; } set { _tradingFrom = value; OnPropertyChanged(nameof(TradingFrom)); } }
        private string _tradingTo;
        public string TradingTo { get { return _tradingTo; } set { _tradingTo = value; OnPropertyChanged(nameof(TradingTo)); } }
        private string _delivery;
        public string Delivery { get { return _delivery; } set { _delivery = value; OnPropertyChanged(nameof(Delivery)); } }
        private string _deliveryFrom;
        public string DeliveryFrom { get { return _deliveryFrom; } set { _deliveryFrom = value; OnPropertyChanged(nameof(DeliveryFrom)); } }
        private string _deliveryTo;
        public string DeliveryTo { get { return _deliveryTo; } set { _deliveryTo = value; OnPropertyChanged(nameof(DeliveryTo)); } }
    }

    public partial class DisplayTransactionEntity : BaseEntity
    {
        private string _transaction;
        public string Transaction { get { return _transaction; } set { _transaction = value; OnPropertyChanged(nameof(Transaction)); } }
        private DateTime _date;
        public DateTime Date { get { return _date; } set { _date = value; OnPropertyChanged(nameof(Date)); } }
        private decimal _balance;
        public decimal Balance { get { return _balance; } set { _balance = value; OnPropertyChanged(nameof(Balance)); } }
        private decimal _credit;
        public decimal Credit { get { return _credit; } set { _credit = value; OnPropertyChanged(nameof(Credit)); } }
        private decimal _debit;
        public decimal Debit { get { return _debit; } set { _debit = value; OnPropertyChanged(nameof(Debit)); } }
        private string _document;
        public string Document { get { return _document; } set { _document = value; OnPropertyChanged(nameof(Document)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private long _custPayID;
        public long CustPayID { get { return _custPayID; } set { _custPayID = value; OnPropertyChanged(nameof(CustPayID)); } }
    }

    public partial class DisplayTrendsEntity : BaseEntity
    {
        private int _year;
        public int Year { get { return _year; } set { _year = value; OnPropertyChanged(nameof(Year)); } }
        private int _month;
        public int Month { get { return _month; } set { _month = value; OnPropertyChanged(nameof(Month)); } }
        private string _totalSales;
        public string TotalSales { get { return _totalSales; } set { _totalSales = value; OnPropertyChanged(nameof(TotalSales)); } }
    }

    public partial class DisposalReasonsEntity : BaseEntity
    {
        private string _code;
        public string Code { get { return _code; } set { _code = value; OnPropertyChanged(nameof(Code)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
    }

    public partial class DocumentEntity : BaseEntity
    {
        private string _documentNumber;
        public string DocumentNumber { get { return _documentNumber; } set { _documentNumber = value; OnPropertyChanged(nameof(DocumentNumber)); } }
        private string _fileName;
        public string FileName { get { return _fileName; } set { _fileName = value; OnPropertyChanged(nameof(FileName)); } }
        private string _deliveryAdvice;
        public string DeliveryAdvice { get { return _deliveryAdvice; } set { _deliveryAdvice = value; OnPropertyChanged(nameof(DeliveryAdvice)); } }
        private List<DocumentEntity> _listDocument;
        public List<DocumentEntity> listDocument { get { return _listDocument; } set { _listDocument = value; OnPropertyChanged(nameof(listDocument)); } }
        private byte[] _file;
        public byte[] File { get { return _file; } set { _file = value; OnPropertyChanged(nameof(File)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private string _documentID;
        public string DocumentID { get { return _documentID; } set { _documentID = value; OnPropertyChanged(nameof(DocumentID)); } }
        private DateTime? _modified;
        public DateTime? Modified { get { return _modified; } set { _modified = value; OnPropertyChanged(nameof(Modified)); } }
        private string _extension;
        public string Extension { get { return _extension; } set { _extension = value; OnPropertyChanged(nameof(Extension)); } }
        private long _size;
        public long Size { get { return _size; } set { _size = value; OnPropertyChanged(nameof(Size)); } }
        private bool _isEnc;
        public bool IsEnc { get { return _isEnc; } set { _isEnc = value; OnPropertyChanged(nameof(IsEnc)); } }
        private int _documentCount;
        public int documentCount { get { return _documentCount; } set { _documentCount = value; OnPropertyChanged(nameof(documentCount)); } }
        private int _attachOn;
        public int AttachOn { get { return _attachOn; } set { _attachOn = value; OnPropertyChanged(nameof(AttachOn)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private bool _isEnable;
        public bool IsEnable { get { return _isEnable; } set { _isEnable = value; OnPropertyChanged(nameof(IsEnable)); } }
        private string _custDesc;
        public string CustDesc { get { return _custDesc; } set { _custDesc = value; OnPropertyChanged(nameof(CustDesc)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
    }

    public partial class DocumentsEntity : BaseEntity
    {
        private string _fileName;
        public string FileName { get { return _fileName; } set { _fileName = value; OnPropertyChanged(nameof(FileName)); } }
        private byte[] _file;
        public byte[] File { get { return _file; } set { _file = value; OnPropertyChanged(nameof(File)); } }
    }

    public partial class EFDRegisterConfigKenyaEntity : BaseEntity
    {
        private string _password;
        public string Password { get { return _password; } set { _password = value; OnPropertyChanged(nameof(Password)); } }
        private int _kenyaConfigurationType;
        public int KenyaConfigurationType { get { return _kenyaConfigurationType; } set { _kenyaConfigurationType = value; OnPropertyChanged(nameof(KenyaConfigurationType)); } }
        private string _iPAddress;
        public string IPAddress { get { return _iPAddress; } set { _iPAddress = value; OnPropertyChanged(nameof(IPAddress)); } }
        private int _port;
        public int Port { get { return _port; } set { _port = value; OnPropertyChanged(nameof(Port)); } }
        private string _serialNumber;
        public string SerialNumber { get { return _serialNumber; } set { _serialNumber = value; OnPropertyChanged(nameof(SerialNumber)); } }
        private string _kenyaBranchId;
        public string KenyaBranchId { get { return _kenyaBranchId; } set { _kenyaBranchId = value; OnPropertyChanged(nameof(KenyaBranchId)); } }
        private string _cUPin;
        public string CUPin { get { return _cUPin; } set { _cUPin = value; OnPropertyChanged(nameof(CUPin)); } }
        private string _kenyaBasicAuthKey;
        public string KenyaBasicAuthKey { get { return _kenyaBasicAuthKey; } set { _kenyaBasicAuthKey = value; OnPropertyChanged(nameof(KenyaBasicAuthKey)); } }
        private string _kenyaInvoicePIN;
        public string KenyaInvoicePIN { get { return _kenyaInvoicePIN; } set { _kenyaInvoicePIN = value; OnPropertyChanged(nameof(KenyaInvoicePIN)); } }
        private string _kenyaConnectionURL;
        public string KenyaConnectionURL { get { return _kenyaConnectionURL; } set { _kenyaConnectionURL = value; OnPropertyChanged(nameof(KenyaConnectionURL)); } }
    }

    public partial class Enums : BaseEntity
    {
        private string _aRSalesType;
        public string ARSalesType { get { return _aRSalesType; } set { _aRSalesType = value; OnPropertyChanged(nameof(ARSalesType)); } }
        private string _wSTransactionType;
        public string WSTransactionType { get { return _wSTransactionType; } set { _wSTransactionType = value; OnPropertyChanged(nameof(WSTransactionType)); } }
        private string _enumHelper;
        public string EnumHelper { get { return _enumHelper; } set { _enumHelper = value; OnPropertyChanged(nameof(EnumHelper)); } }
        private string _controlType;
        public string ControlType { get { return _controlType; } set { _controlType = value; OnPropertyChanged(nameof(ControlType)); } }
        private string _acctToFind;
        public string AcctToFind { get { return _acctToFind; } set { _acctToFind = value; OnPropertyChanged(nameof(AcctToFind)); } }
        private string _inventoryTypeFind;
        public string InventoryTypeFind { get { return _inventoryTypeFind; } set { _inventoryTypeFind = value; OnPropertyChanged(nameof(InventoryTypeFind)); } }
        private string _customerFilter;
        public string CustomerFilter { get { return _customerFilter; } set { _customerFilter = value; OnPropertyChanged(nameof(CustomerFilter)); } }
        private string _documentTypeEnum;
        public string DocumentTypeEnum { get { return _documentTypeEnum; } set { _documentTypeEnum = value; OnPropertyChanged(nameof(DocumentTypeEnum)); } }
        private string _clTemplate;
        public string clTemplate { get { return _clTemplate; } set { _clTemplate = value; OnPropertyChanged(nameof(clTemplate)); } }
        private string _countryTeleCodesEnum;
        public string CountryTeleCodesEnum { get { return _countryTeleCodesEnum; } set { _countryTeleCodesEnum = value; OnPropertyChanged(nameof(CountryTeleCodesEnum)); } }
        private int _itemType;
        public int ItemType { get { return _itemType; } set { _itemType = value; OnPropertyChanged(nameof(ItemType)); } }
        private string _assetEnums;
        public string AssetEnums { get { return _assetEnums; } set { _assetEnums = value; OnPropertyChanged(nameof(AssetEnums)); } }
        private string _authorizationType;
        public string AuthorizationType { get { return _authorizationType; } set { _authorizationType = value; OnPropertyChanged(nameof(AuthorizationType)); } }
        private string _projectAllocationType;
        public string ProjectAllocationType { get { return _projectAllocationType; } set { _projectAllocationType = value; OnPropertyChanged(nameof(ProjectAllocationType)); } }
        private string _gPCalculatorSettings;
        public string GPCalculatorSettings { get { return _gPCalculatorSettings; } set { _gPCalculatorSettings = value; OnPropertyChanged(nameof(GPCalculatorSettings)); } }
        private string _warning;
        public string Warning { get { return _warning; } set { _warning = value; OnPropertyChanged(nameof(Warning)); } }
        private string _tranType;
        public string TranType { get { return _tranType; } set { _tranType = value; OnPropertyChanged(nameof(TranType)); } }
        private string _sOUnavailableEnum;
        public string SOUnavailableEnum { get { return _sOUnavailableEnum; } set { _sOUnavailableEnum = value; OnPropertyChanged(nameof(SOUnavailableEnum)); } }
        private string _actionUpdateMode;
        public string ActionUpdateMode { get { return _actionUpdateMode; } set { _actionUpdateMode = value; OnPropertyChanged(nameof(ActionUpdateMode)); } }
        private string _pL_DeliveryType;
        public string PL_DeliveryType { get { return _pL_DeliveryType; } set { _pL_DeliveryType = value; OnPropertyChanged(nameof(PL_DeliveryType)); } }
        private string _processingEnum;
        public string ProcessingEnum { get { return _processingEnum; } set { _processingEnum = value; OnPropertyChanged(nameof(ProcessingEnum)); } }
        private string _workshop;
        public string Workshop { get { return _workshop; } set { _workshop = value; OnPropertyChanged(nameof(Workshop)); } }
        private string _itemTypeEnum;
        public string ItemTypeEnum { get { return _itemTypeEnum; } set { _itemTypeEnum = value; OnPropertyChanged(nameof(ItemTypeEnum)); } }
        private string _enquiryType;
        public string EnquiryType { get { return _enquiryType; } set { _enquiryType = value; OnPropertyChanged(nameof(EnquiryType)); } }
        private string _invLocationBinPickerModuleType;
        public string InvLocationBinPickerModuleType { get { return _invLocationBinPickerModuleType; } set { _invLocationBinPickerModuleType = value; OnPropertyChanged(nameof(InvLocationBinPickerModuleType)); } }
        private string _docTypeToFind;
        public string DocTypeToFind { get { return _docTypeToFind; } set { _docTypeToFind = value; OnPropertyChanged(nameof(DocTypeToFind)); } }
        private string _tranTypeSerialNumbers;
        public string TranTypeSerialNumbers { get { return _tranTypeSerialNumbers; } set { _tranTypeSerialNumbers = value; OnPropertyChanged(nameof(TranTypeSerialNumbers)); } }
        private string _reversalType;
        public string ReversalType { get { return _reversalType; } set { _reversalType = value; OnPropertyChanged(nameof(ReversalType)); } }
        private string _messageType;
        public string MessageType { get { return _messageType; } set { _messageType = value; OnPropertyChanged(nameof(MessageType)); } }
        private string _filterItemsEnum;
        public string FilterItemsEnum { get { return _filterItemsEnum; } set { _filterItemsEnum = value; OnPropertyChanged(nameof(FilterItemsEnum)); } }
        private string _jobStatusEnum;
        public string JobStatusEnum { get { return _jobStatusEnum; } set { _jobStatusEnum = value; OnPropertyChanged(nameof(JobStatusEnum)); } }
        private int _pOSDrawerStatus;
        public int POSDrawerStatus { get { return _pOSDrawerStatus; } set { _pOSDrawerStatus = value; OnPropertyChanged(nameof(POSDrawerStatus)); } }
        private string _posDrawerTransactionType;
        public string PosDrawerTransactionType { get { return _posDrawerTransactionType; } set { _posDrawerTransactionType = value; OnPropertyChanged(nameof(PosDrawerTransactionType)); } }
        private string _invoiceLineType;
        public string InvoiceLineType { get { return _invoiceLineType; } set { _invoiceLineType = value; OnPropertyChanged(nameof(InvoiceLineType)); } }
    }

    public partial class ExpenseTypeEntity : BaseEntity
    {
        private bool _isactive;
        public bool Isactive { get { return _isactive; } set { _isactive = value; OnPropertyChanged(nameof(Isactive)); } }
        private string _code;
        public string Code { get { return _code; } set { _code = value; OnPropertyChanged(nameof(Code)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
        private string _unitOfMeasure;
        public string UnitOfMeasure { get { return _unitOfMeasure; } set { _unitOfMeasure = value; OnPropertyChanged(nameof(UnitOfMeasure)); } }
    }

    public partial class FEFTPaymentEntity : BaseEntity
    {
        private string _tillno;
        public string Tillno { get { return _tillno; } set { _tillno = value; OnPropertyChanged(nameof(Tillno)); } }
        private string _cashierId;
        public string CashierId { get { return _cashierId; } set { _cashierId = value; OnPropertyChanged(nameof(CashierId)); } }
        private string _documentNumber;
        public string documentNumber { get { return _documentNumber; } set { _documentNumber = value; OnPropertyChanged(nameof(documentNumber)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private string _tenderName;
        public string TenderName { get { return _tenderName; } set { _tenderName = value; OnPropertyChanged(nameof(TenderName)); } }
        private bool _isCreditNote;
        public bool IsCreditNote { get { return _isCreditNote; } set { _isCreditNote = value; OnPropertyChanged(nameof(IsCreditNote)); } }
    }

    public partial class FieldTypeMasterEntity : BaseEntity
    {
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
        private int _fieldType;
        public int FieldType { get { return _fieldType; } set { _fieldType = value; OnPropertyChanged(nameof(FieldType)); } }
    }

    public partial class FileEntity : BaseEntity
    {
        private string _fileName;
        public string FileName { get { return _fileName; } set { _fileName = value; OnPropertyChanged(nameof(FileName)); } }
        private byte[] _file;
        public byte[] File { get { return _file; } set { _file = value; OnPropertyChanged(nameof(File)); } }
        private int _fileSize;
        public int FileSize { get { return _fileSize; } set { _fileSize = value; OnPropertyChanged(nameof(FileSize)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private bool _enc;
        public bool Enc { get { return _enc; } set { _enc = value; OnPropertyChanged(nameof(Enc)); } }
        private DateTime? _modified;
        public DateTime? Modified { get { return _modified; } set { _modified = value; OnPropertyChanged(nameof(Modified)); } }
        private string _stringFileSize;
        public string StringFileSize { get { return _stringFileSize; } set { _stringFileSize = value; OnPropertyChanged(nameof(StringFileSize)); } }
        private string _status;
        public string Status { get { return _status; } set { _status = value; OnPropertyChanged(nameof(Status)); } }
        private string _vendName;
        public string VendName { get { return _vendName; } set { _vendName = value; OnPropertyChanged(nameof(VendName)); } }
        private long _size;
        public long Size { get { return _size; } set { _size = value; OnPropertyChanged(nameof(Size)); } }
        private int _fileType;
        public int FileType { get { return _fileType; } set { _fileType = value; OnPropertyChanged(nameof(FileType)); } }
    }

    public partial class FinishHistoryDisplayEntity : BaseEntity
    {
        private string _totalCredits;
        public string TotalCredits { get { return _totalCredits; } set { _totalCredits = value; OnPropertyChanged(nameof(TotalCredits)); } }
        private string _totalDebits;
        public string TotalDebits { get { return _totalDebits; } set { _totalDebits = value; OnPropertyChanged(nameof(TotalDebits)); } }
        private string _aRBal;
        public string ARBal { get { return _aRBal; } set { _aRBal = value; OnPropertyChanged(nameof(ARBal)); } }
        private string _openRecInv;
        public string OpenRecInv { get { return _openRecInv; } set { _openRecInv = value; OnPropertyChanged(nameof(OpenRecInv)); } }
        private string _aPBal;
        public string APBal { get { return _aPBal; } set { _aPBal = value; OnPropertyChanged(nameof(APBal)); } }
        private string _openPayInv;
        public string OpenPayInv { get { return _openPayInv; } set { _openPayInv = value; OnPropertyChanged(nameof(OpenPayInv)); } }
        private long? _invBal;
        public long? InvBal { get { return _invBal; } set { _invBal = value; OnPropertyChanged(nameof(InvBal)); } }
        private string _actInventoryBal;
        public string ActInventoryBal { get { return _actInventoryBal; } set { _actInventoryBal = value; OnPropertyChanged(nameof(ActInventoryBal)); } }
        private string _separateDepositAccount;
        public string SeparateDepositAccount { get { return _separateDepositAccount; } set { _separateDepositAccount = value; OnPropertyChanged(nameof(SeparateDepositAccount)); } }
        private decimal _depositBalance;
        public decimal DepositBalance { get { return _depositBalance; } set { _depositBalance = value; OnPropertyChanged(nameof(DepositBalance)); } }
        private string _salesDeposits;
        public string SalesDeposits { get { return _salesDeposits; } set { _salesDeposits = value; OnPropertyChanged(nameof(SalesDeposits)); } }
        private string _separatePrePayAccount;
        public string SeparatePrePayAccount { get { return _separatePrePayAccount; } set { _separatePrePayAccount = value; OnPropertyChanged(nameof(SeparatePrePayAccount)); } }
        private decimal _prePayBalance;
        public decimal PrePayBalance { get { return _prePayBalance; } set { _prePayBalance = value; OnPropertyChanged(nameof(PrePayBalance)); } }
        private string _purchasePrepayments;
        public string PurchasePrepayments { get { return _purchasePrepayments; } set { _purchasePrepayments = value; OnPropertyChanged(nameof(PurchasePrepayments)); } }
    }

    public partial class FormDocsEntity : BaseEntity
    {
        private string _name;
        public string Name { get { return _name; } set { _name = value; OnPropertyChanged(nameof(Name)); } }
        private bool _docDefault;
        public bool DocDefault { get { return _docDefault; } set { _docDefault = value; OnPropertyChanged(nameof(DocDefault)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private string _printer;
        public string Printer { get { return _printer; } set { _printer = value; OnPropertyChanged(nameof(Printer)); } }
        private string _form;
        public string Form { get { return _form; } set { _form = value; OnPropertyChanged(nameof(Form)); } }
        private string _typeDescription;
        public string TypeDescription { get { return _typeDescription; } set { _typeDescription = value; OnPropertyChanged(nameof(TypeDescription)); } }
        private bool _globalDoc;
        public bool GlobalDoc { get { return _globalDoc; } set { _globalDoc = value; OnPropertyChanged(nameof(GlobalDoc)); } }
    }

    public partial class FormLabelDocsEntity : BaseEntity
    {
        private string _printer;
        public string Printer { get { return _printer; } set { _printer = value; OnPropertyChanged(nameof(Printer)); } }
        private string _name;
        public string Name { get { return _name; } set { _name = value; OnPropertyChanged(nameof(Name)); } }
        private bool _docDefault;
        public bool DocDefault { get { return _docDefault; } set { _docDefault = value; OnPropertyChanged(nameof(DocDefault)); } }
        private string _form;
        public string Form { get { return _form; } set { _form = value; OnPropertyChanged(nameof(Form)); } }
        private bool _globalDoc;
        public bool GlobalDoc { get { return _globalDoc; } set { _globalDoc = value; OnPropertyChanged(nameof(GlobalDoc)); } }
    }

    public partial class FormSetsSaveRequestEntity : BaseEntity
    {
    }

    public partial class FormsEntity : BaseEntity
    {
    }

    public partial class FormsPEntity : BaseEntity
    {
    }

    public partial class FormsPTBLEntity : BaseEntity
    {
        private string _printerName;
        public string PrinterName { get { return _printerName; } set { _printerName = value; OnPropertyChanged(nameof(PrinterName)); } }
        private bool _useDefault;
        public bool UseDefault { get { return _useDefault; } set { _useDefault = value; OnPropertyChanged(nameof(UseDefault)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
    }

    public partial class FreehandQuotesEntity : BaseEntity
    {
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private decimal _price;
        public decimal Price { get { return _price; } set { _price = value; OnPropertyChanged(nameof(Price)); } }
        private decimal _cost;
        public decimal Cost { get { return _cost; } set { _cost = value; OnPropertyChanged(nameof(Cost)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private string _partDesc;
        public string PartDesc { get { return _partDesc; } set { _partDesc = value; OnPropertyChanged(nameof(PartDesc)); } }
        private decimal _discountPercentage;
        public decimal DiscountPercentage { get { return _discountPercentage; } set { _discountPercentage = value; OnPropertyChanged(nameof(DiscountPercentage)); } }
        private decimal _markUp;
        public decimal MarkUp { get { return _markUp; } set { _markUp = value; OnPropertyChanged(nameof(MarkUp)); } }
        private string _vendName;
        public string VendName { get { return _vendName; } set { _vendName = value; OnPropertyChanged(nameof(VendName)); } }
        private int _containerItemID;
        public int ContainerItemID { get { return _containerItemID; } set { _containerItemID = value; OnPropertyChanged(nameof(ContainerItemID)); } }
        private string _taxObj;
        public string TaxObj { get { return _taxObj; } set { _taxObj = value; OnPropertyChanged(nameof(TaxObj)); } }
        private bool _isCurrencyDifferes;
        public bool IsCurrencyDifferes { get { return _isCurrencyDifferes; } set { _isCurrencyDifferes = value; OnPropertyChanged(nameof(IsCurrencyDifferes)); } }
        private bool _isDiscountTax;
        public bool IsDiscountTax { get { return _isDiscountTax; } set { _isDiscountTax = value; OnPropertyChanged(nameof(IsDiscountTax)); } }
        private decimal _tax;
        public decimal Tax { get { return _tax; } set { _tax = value; OnPropertyChanged(nameof(Tax)); } }
        private string _salesName;
        public string SalesName { get { return _salesName; } set { _salesName = value; OnPropertyChanged(nameof(SalesName)); } }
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
        private bool _isUpsellItem;
        public bool IsUpsellItem { get { return _isUpsellItem; } set { _isUpsellItem = value; OnPropertyChanged(nameof(IsUpsellItem)); } }
        private bool _isUpsellItemLaunched;
        public bool IsUpsellItemLaunched { get { return _isUpsellItemLaunched; } set { _isUpsellItemLaunched = value; OnPropertyChanged(nameof(IsUpsellItemLaunched)); } }
        private bool _isVisible;
        public bool IsVisible { get { return _isVisible; } set { _isVisible = value; OnPropertyChanged(nameof(IsVisible)); } }
        private bool _isContainerItem;
        public bool IsContainerItem { get { return _isContainerItem; } set { _isContainerItem = value; OnPropertyChanged(nameof(IsContainerItem)); } }
        private decimal _totalCost;
        public decimal TotalCost { get { return _totalCost; } set { _totalCost = value; OnPropertyChanged(nameof(TotalCost)); } }
        private decimal _discount;
        public decimal Discount { get { return _discount; } set { _discount = value; OnPropertyChanged(nameof(Discount)); } }
        private bool _isDelCost;
        public bool IsDelCost { get { return _isDelCost; } set { _isDelCost = value; OnPropertyChanged(nameof(IsDelCost)); } }
        private int _upsellItemGuid;
        public int UpsellItemGuid { get { return _upsellItemGuid; } set { _upsellItemGuid = value; OnPropertyChanged(nameof(UpsellItemGuid)); } }
        private string _unit;
        public string Unit { get { return _unit; } set { _unit = value; OnPropertyChanged(nameof(Unit)); } }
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
        private string _previousSalesPerson;
        public string PreviousSalesPerson { get { return _previousSalesPerson; } set { _previousSalesPerson = value; OnPropertyChanged(nameof(PreviousSalesPerson)); } }
        private string _partExtendedDesc;
        public string PartExtendedDesc { get { return _partExtendedDesc; } set { _partExtendedDesc = value; OnPropertyChanged(nameof(PartExtendedDesc)); } }
        private decimal _itemWeight;
        public decimal ItemWeight { get { return _itemWeight; } set { _itemWeight = value; OnPropertyChanged(nameof(ItemWeight)); } }
        private decimal _volumetricWeight;
        public decimal VolumetricWeight { get { return _volumetricWeight; } set { _volumetricWeight = value; OnPropertyChanged(nameof(VolumetricWeight)); } }
        private int _imageCount;
        public int ImageCount { get { return _imageCount; } set { _imageCount = value; OnPropertyChanged(nameof(ImageCount)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private int _billingMethod;
        public int BillingMethod { get { return _billingMethod; } set { _billingMethod = value; OnPropertyChanged(nameof(BillingMethod)); } }
        private decimal _costPriceValue;
        public decimal CostPriceValue { get { return _costPriceValue; } set { _costPriceValue = value; OnPropertyChanged(nameof(CostPriceValue)); } }
        private string _unitOfMeasureWeight;
        public string UnitOfMeasureWeight { get { return _unitOfMeasureWeight; } set { _unitOfMeasureWeight = value; OnPropertyChanged(nameof(UnitOfMeasureWeight)); } }
        private bool _isContPriceDefault;
        public bool IsContPriceDefault { get { return _isContPriceDefault; } set { _isContPriceDefault = value; OnPropertyChanged(nameof(IsContPriceDefault)); } }
        private decimal _costPriceTotal;
        public decimal CostPriceTotal { get { return _costPriceTotal; } set { _costPriceTotal = value; OnPropertyChanged(nameof(CostPriceTotal)); } }
        private bool _isContPriceOverride;
        public bool IsContPriceOverride { get { return _isContPriceOverride; } set { _isContPriceOverride = value; OnPropertyChanged(nameof(IsContPriceOverride)); } }
        private string _projectNumber;
        public string ProjectNumber { get { return _projectNumber; } set { _projectNumber = value; OnPropertyChanged(nameof(ProjectNumber)); } }
    }

    public partial class GLEntryHelperEntity : BaseEntity
    {
        private string _linkedAcctTrans_CurrentEarnings;
        public string LinkedAcctTrans_CurrentEarnings { get { return _linkedAcctTrans_CurrentEarnings; } set { _linkedAcctTrans_CurrentEarnings = value; OnPropertyChanged(nameof(LinkedAcctTrans_CurrentEarnings)); } }
        private string _currencyCode;
        public string CurrencyCode { get { return _currencyCode; } set { _currencyCode = value; OnPropertyChanged(nameof(CurrencyCode)); } }
        private string _inventoryFix;
        public string InventoryFix { get { return _inventoryFix; } set { _inventoryFix = value; OnPropertyChanged(nameof(InventoryFix)); } }
        private string _currentUser;
        public string CurrentUser { get { return _currentUser; } set { _currentUser = value; OnPropertyChanged(nameof(CurrentUser)); } }
        private string _linkedAcctCY_CurrentEarnings;
        public string LinkedAcctCY_CurrentEarnings { get { return _linkedAcctCY_CurrentEarnings; } set { _linkedAcctCY_CurrentEarnings = value; OnPropertyChanged(nameof(LinkedAcctCY_CurrentEarnings)); } }
        private string _linkedAcctCY_RetainedEarnings;
        public string LinkedAcctCY_RetainedEarnings { get { return _linkedAcctCY_RetainedEarnings; } set { _linkedAcctCY_RetainedEarnings = value; OnPropertyChanged(nameof(LinkedAcctCY_RetainedEarnings)); } }
        private string _linkedAcctTrans_CurrencyExchange;
        public string LinkedAcctTrans_CurrencyExchange { get { return _linkedAcctTrans_CurrencyExchange; } set { _linkedAcctTrans_CurrencyExchange = value; OnPropertyChanged(nameof(LinkedAcctTrans_CurrencyExchange)); } }
        private string _linkedAcctTrans_DeliveryAdvice;
        public string LinkedAcctTrans_DeliveryAdvice { get { return _linkedAcctTrans_DeliveryAdvice; } set { _linkedAcctTrans_DeliveryAdvice = value; OnPropertyChanged(nameof(LinkedAcctTrans_DeliveryAdvice)); } }
        private string _linkedAcctCY_Workshop;
        public string LinkedAcctCY_Workshop { get { return _linkedAcctCY_Workshop; } set { _linkedAcctCY_Workshop = value; OnPropertyChanged(nameof(LinkedAcctCY_Workshop)); } }
    }

    public partial class GLSegmentEntity : BaseEntity
    {
        private int _intSeg1Length;
        public int intSeg1Length { get { return _intSeg1Length; } set { _intSeg1Length = value; OnPropertyChanged(nameof(intSeg1Length)); } }
        private string _strGLAccountSegment;
        public string strGLAccountSegment { get { return _strGLAccountSegment; } set { _strGLAccountSegment = value; OnPropertyChanged(nameof(strGLAccountSegment)); } }
        private int _intSeg1Format;
        public int intSeg1Format { get { return _intSeg1Format; } set { _intSeg1Format = value; OnPropertyChanged(nameof(intSeg1Format)); } }
    }

    public partial class GLSegmentFormatSetupEntity : BaseEntity
    {
    }

    public partial class GLSegmentSetupEntity : BaseEntity
    {
        private string _code;
        public string Code { get { return _code; } set { _code = value; OnPropertyChanged(nameof(Code)); } }
    }

    public partial class GetAdvanceSearchFormDataSetEntity : BaseEntity
    {
        private string _checkedFilterFieldName;
        public string CheckedFilterFieldName { get { return _checkedFilterFieldName; } set { _checkedFilterFieldName = value; OnPropertyChanged(nameof(CheckedFilterFieldName)); } }
        private int _salesType;
        public int SalesType { get { return _salesType; } set { _salesType = value; OnPropertyChanged(nameof(SalesType)); } }
        private int _purchaseType;
        public int PurchaseType { get { return _purchaseType; } set { _purchaseType = value; OnPropertyChanged(nameof(PurchaseType)); } }
        private int _selectedIndexDocumentShort;
        public int SelectedIndexDocumentShort { get { return _selectedIndexDocumentShort; } set { _selectedIndexDocumentShort = value; OnPropertyChanged(nameof(SelectedIndexDocumentShort)); } }
        private string _searchText;
        public string SearchText { get { return _searchText; } set { _searchText = value; OnPropertyChanged(nameof(SearchText)); } }
        private int _moduleType;
        public int ModuleType { get { return _moduleType; } set { _moduleType = value; OnPropertyChanged(nameof(ModuleType)); } }
        private DateTime? _startDate;
        public DateTime? StartDate { get { return _startDate; } set { _startDate = value; OnPropertyChanged(nameof(StartDate)); } }
        private DateTime _endDate;
        public DateTime EndDate { get { return _endDate; } set { _endDate = value; OnPropertyChanged(nameof(EndDate)); } }
    }

    public partial class GetCustomerAdvSearchPickerSetEntity : BaseEntity
    {
        private string _checkedFilterFieldName;
        public string CheckedFilterFieldName { get { return _checkedFilterFieldName; } set { _checkedFilterFieldName = value; OnPropertyChanged(nameof(CheckedFilterFieldName)); } }
        private string _searchText;
        public string SearchText { get { return _searchText; } set { _searchText = value; OnPropertyChanged(nameof(SearchText)); } }
    }

    public partial class GetCustomerDataSetEntity : BaseEntity
    {
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _custNameInDB;
        public string CustNameInDB { get { return _custNameInDB; } set { _custNameInDB = value; OnPropertyChanged(nameof(CustNameInDB)); } }
        private bool _inActive;
        public bool InActive { get { return _inActive; } set { _inActive = value; OnPropertyChanged(nameof(InActive)); } }
        private bool _bPToolsMode;
        public bool BPToolsMode { get { return _bPToolsMode; } set { _bPToolsMode = value; OnPropertyChanged(nameof(BPToolsMode)); } }
        private string _customerNumber;
        public string CustomerNumber { get { return _customerNumber; } set { _customerNumber = value; OnPropertyChanged(nameof(CustomerNumber)); } }
        private string _childrens;
        public string Childrens { get { return _childrens; } set { _childrens = value; OnPropertyChanged(nameof(Childrens)); } }
    }

    public partial class GetInvForecastingSetEntity : BaseEntity
    {
        private bool _isCompanyChecked;
        public bool IsCompanyChecked { get { return _isCompanyChecked; } set { _isCompanyChecked = value; OnPropertyChanged(nameof(IsCompanyChecked)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private DateTime? _startDate;
        public DateTime? StartDate { get { return _startDate; } set { _startDate = value; OnPropertyChanged(nameof(StartDate)); } }
        private DateTime? _finishDate;
        public DateTime? FinishDate { get { return _finishDate; } set { _finishDate = value; OnPropertyChanged(nameof(FinishDate)); } }
        private string _category;
        public string Category { get { return _category; } set { _category = value; OnPropertyChanged(nameof(Category)); } }
    }

    public partial class GetInvInvExtDataEntity : BaseEntity
    {
    }

    public partial class GetPurchaseDocumentSetEntity : BaseEntity
    {
        private int _quotesSelectedIndex;
        public int QuotesSelectedIndex { get { return _quotesSelectedIndex; } set { _quotesSelectedIndex = value; OnPropertyChanged(nameof(QuotesSelectedIndex)); } }
        private string _sqLocation;
        public string SqLocation { get { return _sqLocation; } set { _sqLocation = value; OnPropertyChanged(nameof(SqLocation)); } }
        private int _createReturn;
        public int CreateReturn { get { return _createReturn; } set { _createReturn = value; OnPropertyChanged(nameof(CreateReturn)); } }
        private int _locationSelectedIndex;
        public int LocationSelectedIndex { get { return _locationSelectedIndex; } set { _locationSelectedIndex = value; OnPropertyChanged(nameof(LocationSelectedIndex)); } }
        private int _departmentSelectedIndex;
        public int DepartmentSelectedIndex { get { return _departmentSelectedIndex; } set { _departmentSelectedIndex = value; OnPropertyChanged(nameof(DepartmentSelectedIndex)); } }
        private int _sqDept;
        public int SqDept { get { return _sqDept; } set { _sqDept = value; OnPropertyChanged(nameof(SqDept)); } }
        private decimal _typePOPIToFindEnumValue;
        public decimal TypePOPIToFindEnumValue { get { return _typePOPIToFindEnumValue; } set { _typePOPIToFindEnumValue = value; OnPropertyChanged(nameof(TypePOPIToFindEnumValue)); } }
        private bool _isCriteriaWorkflow;
        public bool IsCriteriaWorkflow { get { return _isCriteriaWorkflow; } set { _isCriteriaWorkflow = value; OnPropertyChanged(nameof(IsCriteriaWorkflow)); } }
        private DateTime _documentStartDate;
        public DateTime DocumentStartDate { get { return _documentStartDate; } set { _documentStartDate = value; OnPropertyChanged(nameof(DocumentStartDate)); } }
        private DateTime _documentEndDate;
        public DateTime DocumentEndDate { get { return _documentEndDate; } set { _documentEndDate = value; OnPropertyChanged(nameof(DocumentEndDate)); } }
        private bool _isFilter;
        public bool IsFilter { get { return _isFilter; } set { _isFilter = value; OnPropertyChanged(nameof(IsFilter)); } }
        private string _vendorNameLabel;
        public string VendorNameLabel { get { return _vendorNameLabel; } set { _vendorNameLabel = value; OnPropertyChanged(nameof(VendorNameLabel)); } }
    }

    public partial class GetSerialNumbersAlreadyExistsEntity : BaseEntity
    {
        private string _docNumber;
        public string DocNumber { get { return _docNumber; } set { _docNumber = value; OnPropertyChanged(nameof(DocNumber)); } }
        private string _status;
        public string Status { get { return _status; } set { _status = value; OnPropertyChanged(nameof(Status)); } }
        private string _locName;
        public string LocName { get { return _locName; } set { _locName = value; OnPropertyChanged(nameof(LocName)); } }
        private string _binId;
        public string BinId { get { return _binId; } set { _binId = value; OnPropertyChanged(nameof(BinId)); } }
        private string _statusExt;
        public string StatusExt { get { return _statusExt; } set { _statusExt = value; OnPropertyChanged(nameof(StatusExt)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private string _serialNumberCount;
        public string SerialNumberCount { get { return _serialNumberCount; } set { _serialNumberCount = value; OnPropertyChanged(nameof(SerialNumberCount)); } }
        private string _docNumberExt;
        public string DocNumberExt { get { return _docNumberExt; } set { _docNumberExt = value; OnPropertyChanged(nameof(DocNumberExt)); } }
    }

    public partial class GetVendorAdvSearchPickerSetEntity : BaseEntity
    {
        private string _checkedFilterFieldName;
        public string CheckedFilterFieldName { get { return _checkedFilterFieldName; } set { _checkedFilterFieldName = value; OnPropertyChanged(nameof(CheckedFilterFieldName)); } }
        private string _searchText;
        public string SearchText { get { return _searchText; } set { _searchText = value; OnPropertyChanged(nameof(SearchText)); } }
    }

    public partial class GetVendorPickerFormDataSetEntity : BaseEntity
    {
        private string _sQCurrency;
        public string SQCurrency { get { return _sQCurrency; } set { _sQCurrency = value; OnPropertyChanged(nameof(SQCurrency)); } }
        private bool _isActive;
        public bool IsActive { get { return _isActive; } set { _isActive = value; OnPropertyChanged(nameof(IsActive)); } }
        private bool _isInvoice;
        public bool IsInvoice { get { return _isInvoice; } set { _isInvoice = value; OnPropertyChanged(nameof(IsInvoice)); } }
        private string _homeCurrencyCode;
        public string HomeCurrencyCode { get { return _homeCurrencyCode; } set { _homeCurrencyCode = value; OnPropertyChanged(nameof(HomeCurrencyCode)); } }
        private string _sQUserName;
        public string SQUserName { get { return _sQUserName; } set { _sQUserName = value; OnPropertyChanged(nameof(SQUserName)); } }
        private int _option;
        public int Option { get { return _option; } set { _option = value; OnPropertyChanged(nameof(Option)); } }
    }

    public partial class HPContractAmountEntity : BaseEntity
    {
        private string _payments;
        public string Payments { get { return _payments; } set { _payments = value; OnPropertyChanged(nameof(Payments)); } }
        private string _penaltyArrears;
        public string PenaltyArrears { get { return _penaltyArrears; } set { _penaltyArrears = value; OnPropertyChanged(nameof(PenaltyArrears)); } }
    }

    public partial class HPEnquiryEntity : BaseEntity
    {
        private decimal _totalDue;
        public decimal TotalDue { get { return _totalDue; } set { _totalDue = value; OnPropertyChanged(nameof(TotalDue)); } }
        private decimal _availableDiscount;
        public decimal AvailableDiscount { get { return _availableDiscount; } set { _availableDiscount = value; OnPropertyChanged(nameof(AvailableDiscount)); } }
        private decimal _balance;
        public decimal Balance { get { return _balance; } set { _balance = value; OnPropertyChanged(nameof(Balance)); } }
        private int _period;
        public int Period { get { return _period; } set { _period = value; OnPropertyChanged(nameof(Period)); } }
        private decimal _from;
        public decimal From { get { return _from; } set { _from = value; OnPropertyChanged(nameof(From)); } }
        private string _to;
        public string To { get { return _to; } set { _to = value; OnPropertyChanged(nameof(To)); } }
        private decimal _earlySettlement;
        public decimal EarlySettlement { get { return _earlySettlement; } set { _earlySettlement = value; OnPropertyChanged(nameof(EarlySettlement)); } }
    }
}
