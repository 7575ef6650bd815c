/*
 * Declares plain data-holder classes that carry values between other parts of the program, each
 * one deriving from BaseEntity. Every stored value sits in a private field, and its property
 * getter reads that field directly. Its setter passes the field by reference to the inherited Set,
 * so every write to such a property goes through that one base method. Only two members contain
 * logic: the DepreciationEntity constructor, which routes an amount to Credit or Debit, and
 * DepreciationMethodEntity.CalcMethod, which casts an int to an enum. No other member computes one
 * stored value from another, so callers must keep related values consistent themselves. No field
 * has an initializer, so references and collections start null, numbers start at zero, bools start
 * false and DateTime values start at DateTime.MinValue.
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
    public partial class DAHelperEntity : BaseEntity
    {
        /// <summary>
        /// DAHelperEntity gathers document-level values in one object: header data, amounts, their
        /// formatted strings, per-line collections, settings flags and a nested GLHelper. Its lists
        /// and nested objects are null until a caller assigns them, so any code that reads them
        /// first has to check for null or assign them.
        /// </summary>
        private bool _isAdjusting;
        public bool IsAdjusting { get => _isAdjusting; set => Set(ref _isAdjusting, value); }
        /// <summary>
        /// The lower-case first letter of isProjNotAllocAll is part of the member's name. A binding
        /// path or reflection lookup that spells it IsProjNotAllocAll will not find it, because
        /// property names in C# are case-sensitive.
        /// </summary>
        private bool _isProjNotAllocAll;
        public bool isProjNotAllocAll { get => _isProjNotAllocAll; set => Set(ref _isProjNotAllocAll, value); }
        /// <summary>
        /// TempGuid and PODGuid are declared as string, not Guid, so no format is enforced and any
        /// text, empty text or null is accepted. Comparing them with == is an ordinal,
        /// case-sensitive string comparison, so the same Guid written in upper and lower case
        /// counts as two different values.
        /// </summary>
        private string _tempGuid;
        public string TempGuid { get => _tempGuid; set => Set(ref _tempGuid, value); }
        private string _pODGuid;
        public string PODGuid { get => _pODGuid; set => Set(ref _pODGuid, value); }
        /// <summary>
        /// ExceptionData keeps an Exception object alongside the rest of the state, so a failure
        /// can be recorded on the shared object and inspected by whoever holds it next. A null
        /// value only means that nothing has been assigned here; it does not show that the work
        /// succeeded.
        /// </summary>
        private Exception _exceptionData;
        public Exception ExceptionData { get => _exceptionData; set => Set(ref _exceptionData, value); }
        /// <summary>
        /// AdjJournalDate is a non-nullable DateTime. An instance that never had it set reads
        /// DateTime.MinValue, and only a comparison against that value can tell "not set" apart
        /// from a real date. The same holds for DocDate and Required further down.
        /// </summary>
        private DateTime _adjJournalDate;
        public DateTime AdjJournalDate { get => _adjJournalDate; set => Set(ref _adjJournalDate, value); }
        private string _docNumber;
        public string DocNumber { get => _docNumber; set => Set(ref _docNumber, value); }
        /// <summary>
        /// CustomerCurrencyCode, ExchangeRate and IsForeign are set independently of each other.
        /// ExchangeRate defaults to zero, so dividing an amount by an unset rate throws
        /// DivideByZeroException for decimal. Code that converts with it needs to check for zero
        /// first.
        /// </summary>
        private string _customerCurrencyCode;
        public string CustomerCurrencyCode { get => _customerCurrencyCode; set => Set(ref _customerCurrencyCode, value); }
        private decimal _exchangeRate;
        public decimal ExchangeRate { get => _exchangeRate; set => Set(ref _exchangeRate, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _custNumber;
        public string CustNumber { get => _custNumber; set => Set(ref _custNumber, value); }
        /// <summary>
        /// JourID and AdjJournalID are long values that default to 0. An unassigned id therefore
        /// reads as 0, and code that treats 0 as "no journal" relies on that default.
        /// </summary>
        private long _jourID;
        public long JourID { get => _jourID; set => Set(ref _jourID, value); }
        private bool _pL_NonIntegratedStock;
        public bool PL_NonIntegratedStock { get => _pL_NonIntegratedStock; set => Set(ref _pL_NonIntegratedStock, value); }
        /// <summary>
        /// SerialNumberAdjusts has no initializer and stays null until assigned. A foreach over it,
        /// or a call to Add, throws NullReferenceException on an instance that nobody filled.
        /// </summary>
        private List<SerialNumberAdjustEntity> _serialNumberAdjusts;
        public List<SerialNumberAdjustEntity> SerialNumberAdjusts { get => _serialNumberAdjusts; set => Set(ref _serialNumberAdjusts, value); }
        private long _adjJournalID;
        public long AdjJournalID { get => _adjJournalID; set => Set(ref _adjJournalID, value); }
        private DateTime _docDate;
        public DateTime DocDate { get => _docDate; set => Set(ref _docDate, value); }
        /// <summary>
        /// OrderDocDADTData is an ObservableCollection, unlike the List members. Adding or removing
        /// items raises its CollectionChanged event. Replacing the whole collection instead goes
        /// through the property setter and Set, so listeners of the old instance see nothing
        /// further.
        /// </summary>
        private ObservableCollection<OrderDocDADTEntity> _orderDocDADTData;
        public ObservableCollection<OrderDocDADTEntity> OrderDocDADTData { get => _orderDocDADTData; set => Set(ref _orderDocDADTData, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        private DateTime _required;
        public DateTime Required { get => _required; set => Set(ref _required, value); }
        private string _customerInfo;
        public string CustomerInfo { get => _customerInfo; set => Set(ref _customerInfo, value); }
        private string _shipTo;
        public string ShipTo { get => _shipTo; set => Set(ref _shipTo, value); }
        /// <summary>
        /// DiscountPerc, SubTotal, DiscAmt, DeliveryCost, VAT and Total are stored separately, and
        /// nothing here derives one from the others. For example, setting SubTotal from 100 to 120
        /// leaves Total, VAT and DiscAmt exactly as they were, so the caller that changes one
        /// amount must recalculate and assign the rest.
        /// </summary>
        private decimal _discountPerc;
        public decimal DiscountPerc { get => _discountPerc; set => Set(ref _discountPerc, value); }
        private decimal _subTotal;
        public decimal SubTotal { get => _subTotal; set => Set(ref _subTotal, value); }
        private decimal _discAmt;
        public decimal DiscAmt { get => _discAmt; set => Set(ref _discAmt, value); }
        private decimal _deliveryCost;
        public decimal DeliveryCost { get => _deliveryCost; set => Set(ref _deliveryCost, value); }
        private decimal _vAT;
        public decimal VAT { get => _vAT; set => Set(ref _vAT, value); }
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        /// <summary>
        /// Discount sits beside DiscAmt and DiscountPerc, giving three discount-related decimals
        /// that do not depend on each other in this class. A reader must know which one its writer
        /// filled, because the other two keep their last value or zero.
        /// </summary>
        private decimal _discount;
        public decimal Discount { get => _discount; set => Set(ref _discount, value); }
        private string _sONumber;
        public string SONumber { get => _sONumber; set => Set(ref _sONumber, value); }
        private string _notes;
        public string Notes { get => _notes; set => Set(ref _notes, value); }
        private string _pL_HomeCurrencyCode;
        public string PL_HomeCurrencyCode { get => _pL_HomeCurrencyCode; set => Set(ref _pL_HomeCurrencyCode, value); }
        private string _term;
        public string Term { get => _term; set => Set(ref _term, value); }
        private bool _pL_DepartmentsEnabled;
        public bool PL_DepartmentsEnabled { get => _pL_DepartmentsEnabled; set => Set(ref _pL_DepartmentsEnabled, value); }
        /// <summary>
        /// Field1 to Field12 are free strings. Field13 and Field14 are nullable DateTime, so for
        /// those two null means "no date", unlike DocDate or AdjJournalDate, which can only show an
        /// unset state through DateTime.MinValue.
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
        private DateTime? _field13;
        public DateTime? Field13 { get => _field13; set => Set(ref _field13, value); }
        private DateTime? _field14;
        public DateTime? Field14 { get => _field14; set => Set(ref _field14, value); }
        /// <summary>
        /// These strings hold display text for the decimal amounts above, and they are assigned
        /// separately from them. After Total changes from 250 to 300, TotalFormatted still shows
        /// whatever text was last written until a caller formats and sets it again.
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
        private string _ordFQDocID;
        public string OrdFQDocID { get => _ordFQDocID; set => Set(ref _ordFQDocID, value); }
        private string _statusTypeCode;
        public string StatusTypeCode { get => _statusTypeCode; set => Set(ref _statusTypeCode, value); }
        private bool _isBookmark;
        public bool IsBookmark { get => _isBookmark; set => Set(ref _isBookmark, value); }
        private string _addInfo;
        public string AddInfo { get => _addInfo; set => Set(ref _addInfo, value); }
        private string _salesName;
        public string SalesName { get => _salesName; set => Set(ref _salesName, value); }
        private bool _isActivateProcessingDoc;
        public bool IsActivateProcessingDoc { get => _isActivateProcessingDoc; set => Set(ref _isActivateProcessingDoc, value); }
        /// <summary>
        /// WeightCL and VolumetricCL are plain decimals that default to zero. No unit is attached
        /// to them here, so the writer and the reader must agree on units outside this class.
        /// </summary>
        private decimal _weightCL;
        public decimal WeightCL { get => _weightCL; set => Set(ref _weightCL, value); }
        private decimal _volumetricCL;
        public decimal VolumetricCL { get => _volumetricCL; set => Set(ref _volumetricCL, value); }
        /// <summary>
        /// IsDeliveryMethodVisible and SelectedDeliveryMethod are independent. A selected method
        /// can remain set while the flag is false, so code that acts on the selection has to check
        /// the flag itself if that matters.
        /// </summary>
        private bool _isDeliveryMethodVisible;
        public bool IsDeliveryMethodVisible { get => _isDeliveryMethodVisible; set => Set(ref _isDeliveryMethodVisible, value); }
        private string _selectedDeliveryMethod;
        public string SelectedDeliveryMethod { get => _selectedDeliveryMethod; set => Set(ref _selectedDeliveryMethod, value); }
        private string _selectedRevisionNumber;
        public string SelectedRevisionNumber { get => _selectedRevisionNumber; set => Set(ref _selectedRevisionNumber, value); }
        private string _storeNumber;
        public string StoreNumber { get => _storeNumber; set => Set(ref _storeNumber, value); }
        private string _eDI;
        public string EDI { get => _eDI; set => Set(ref _eDI, value); }
        /// <summary>
        /// NextDANumber is a long while DANumber is a string, and no conversion links the two here.
        /// Assigning one leaves the other unchanged, so the caller produces DANumber from
        /// NextDANumber, for example with ToString, if they must match.
        /// </summary>
        private long _nextDANumber;
        public long NextDANumber { get => _nextDANumber; set => Set(ref _nextDANumber, value); }
        private string _dANumber;
        public string DANumber { get => _dANumber; set => Set(ref _dANumber, value); }
        private bool _taxNotSetup;
        public bool TaxNotSetup { get => _taxNotSetup; set => Set(ref _taxNotSetup, value); }
        private List<LineDimensionProfileEntity> _dimensionsList;
        public List<LineDimensionProfileEntity> DimensionsList { get => _dimensionsList; set => Set(ref _dimensionsList, value); }
        /// <summary>
        /// CancellBackOrder is spelled as it stands. Bindings and reflection must use that exact
        /// spelling, and a corrected spelling would not resolve to this property.
        /// </summary>
        private bool _cancellBackOrder;
        public bool CancellBackOrder { get => _cancellBackOrder; set => Set(ref _cancellBackOrder, value); }
        /// <summary>
        /// PartialBackorders is an enum-typed value from the settings enums. With no initializer it
        /// starts as that enum's zero value, which is whatever member, if any, is defined as zero.
        /// </summary>
        private NorreLio.Palladium.Common.Settings.mEnums.PL_ARPartialBackorders _partialBackorders;
        public NorreLio.Palladium.Common.Settings.mEnums.PL_ARPartialBackorders PartialBackorders { get => _partialBackorders; set => Set(ref _partialBackorders, value); }
        /// <summary>
        /// Module is an int with no range check, so any value, including negatives, is stored as
        /// given.
        /// </summary>
        private int _module;
        public int Module { get => _module; set => Set(ref _module, value); }
        /// <summary>
        /// OptionalFieldsValue, ListInvBinExtRowId and AuthorizeTrackingList are Lists with no
        /// initializer, so each one is null until assigned, just like SerialNumberAdjusts.
        /// </summary>
        private List<AutoCompleteEntity> _optionalFieldsValue;
        public List<AutoCompleteEntity> OptionalFieldsValue { get => _optionalFieldsValue; set => Set(ref _optionalFieldsValue, value); }
        private List<InvExtBinEntity> _listInvBinExtRowId;
        public List<InvExtBinEntity> ListInvBinExtRowId { get => _listInvBinExtRowId; set => Set(ref _listInvBinExtRowId, value); }
        private List<AuthorizeTrackingEntity> _authorizeTrackingList;
        public List<AuthorizeTrackingEntity> AuthorizeTrackingList { get => _authorizeTrackingList; set => Set(ref _authorizeTrackingList, value); }
        /// <summary>
        /// DocumentDepartment defaults to 0, and it is stored whether or not PL_DepartmentsEnabled
        /// is true. Nothing here clears it when departments are turned off.
        /// </summary>
        private int _documentDepartment;
        public int DocumentDepartment { get => _documentDepartment; set => Set(ref _documentDepartment, value); }
        /// <summary>
        /// GLEntryHelperEntity is a class, so GLHelper holds a reference. Assigning it shares the
        /// same instance with the caller, and a change made through either reference is seen
        /// through both.
        /// </summary>
        private GLEntryHelperEntity _gLHelper;
        public GLEntryHelperEntity GLHelper { get => _gLHelper; set => Set(ref _gLHelper, value); }
    }

    public partial class DBHistEntity : BaseEntity
    {
        /// <summary>
        /// DBHistEntity holds three DateTime values and a machine name. DateTime comparisons ignore
        /// the Kind property, so comparing Local with Server only makes sense if both were filled
        /// in the same time basis.
        /// </summary>
        private DateTime _local;
        public DateTime Local { get => _local; set => Set(ref _local, value); }
        private DateTime _server;
        public DateTime Server { get => _server; set => Set(ref _server, value); }
        private DateTime _session;
        public DateTime Session { get => _session; set => Set(ref _session, value); }
        private string _machineName;
        public string MachineName { get => _machineName; set => Set(ref _machineName, value); }
    }

    public partial class DashbaordXMLEntity : BaseEntity
    {
        /// <summary>
        /// DashbaordXMLEntity is spelled as it stands. All six of its members are strings with no
        /// validation, so any combination of query, data source and component names, including
        /// null, can be stored.
        /// </summary>
        private string _queryName;
        public string QueryName { get => _queryName; set => Set(ref _queryName, value); }
        private string _dataSourceName;
        public string DataSourceName { get => _dataSourceName; set => Set(ref _dataSourceName, value); }
        private string _displayName;
        public string DisplayName { get => _displayName; set => Set(ref _displayName, value); }
        private string _dataSourceType;
        public string DataSourceType { get => _dataSourceType; set => Set(ref _dataSourceType, value); }
        private string _componentName;
        public string ComponentName { get => _componentName; set => Set(ref _componentName, value); }
        private string _queryType;
        public string QueryType { get => _queryType; set => Set(ref _queryType, value); }
    }

    public partial class DashboardViewEntity : BaseEntity
    {
        /// <summary>
        /// ViewDefinition is stored as opaque text next to ViewName. IsCustomCube is an independent
        /// flag that nothing here checks against the definition.
        /// </summary>
        private string _viewName;
        public string ViewName { get => _viewName; set => Set(ref _viewName, value); }
        private string _viewDefinition;
        public string ViewDefinition { get => _viewDefinition; set => Set(ref _viewDefinition, value); }
        private bool _isCustomCube;
        public bool IsCustomCube { get => _isCustomCube; set => Set(ref _isCustomCube, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
    }

    public partial class DefaultLocationEntity : BaseEntity
    {
        /// <summary>
        /// InvLocCount is an int that defaults to 0. It is stored beside UserName and LocName, and
        /// no count is calculated from them here.
        /// </summary>
        private int _invLocCount;
        public int InvLocCount { get => _invLocCount; set => Set(ref _invLocCount, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _locName;
        public string LocName { get => _locName; set => Set(ref _locName, value); }
    }

    public partial class DefaultNotesOptionsEntity : BaseEntity
    {
        /// <summary>
        /// DefaultNotesOptionsEntity mixes flags and numbers. ReqDays is an int with no range
        /// check, so negative or very large day counts are stored exactly as given.
        /// </summary>
        private bool _activateProcessingDoc;
        public bool ActivateProcessingDoc { get => _activateProcessingDoc; set => Set(ref _activateProcessingDoc, value); }
        private bool _sPLineLevel;
        public bool SPLineLevel { get => _sPLineLevel; set => Set(ref _sPLineLevel, value); }
        private string _autoQu;
        public string AutoQu { get => _autoQu; set => Set(ref _autoQu, value); }
        private int _reqDays;
        public int ReqDays { get => _reqDays; set => Set(ref _reqDays, value); }
        private bool _useMarkup;
        public bool UseMarkup { get => _useMarkup; set => Set(ref _useMarkup, value); }
        /// <summary>
        /// MarkMargPercent and UseMarkup are separate members. The percentage keeps its value
        /// whichever way the flag is set, so a reader must check UseMarkup itself to decide how to
        /// apply the percentage.
        /// </summary>
        private decimal _markMargPercent;
        public decimal MarkMargPercent { get => _markMargPercent; set => Set(ref _markMargPercent, value); }
        /// <summary>
        /// SalesPersonRequired and DepartmentRequired are declared as int, not bool, so they can
        /// hold more than two states. What each value means is not fixed by this class.
        /// </summary>
        private int _salesPersonRequired;
        public int SalesPersonRequired { get => _salesPersonRequired; set => Set(ref _salesPersonRequired, value); }
        private int _departmentRequired;
        public int DepartmentRequired { get => _departmentRequired; set => Set(ref _departmentRequired, value); }
        private bool _aRClearDocs;
        public bool ARClearDocs { get => _aRClearDocs; set => Set(ref _aRClearDocs, value); }
        private bool _autoProjects;
        public bool AutoProjects { get => _autoProjects; set => Set(ref _autoProjects, value); }
        private bool _requireApproval;
        public bool RequireApproval { get => _requireApproval; set => Set(ref _requireApproval, value); }
        private string _defaultPricelist;
        public string DefaultPricelist { get => _defaultPricelist; set => Set(ref _defaultPricelist, value); }
        private bool _custStockCodes;
        public bool CustStockCodes { get => _custStockCodes; set => Set(ref _custStockCodes, value); }
        private bool _pOApprovalsEnabled;
        public bool POApprovalsEnabled { get => _pOApprovalsEnabled; set => Set(ref _pOApprovalsEnabled, value); }
    }

    public partial class DeliveryDriversEntity : BaseEntity
    {
        /// <summary>
        /// DeliveryDriversEntity shares only DelDriverCode with DeliveryDriversFEntity. That string
        /// is the one member a caller can use to match a driver with its file rows, and the match
        /// is an exact, case-sensitive string comparison unless the caller chooses otherwise.
        /// </summary>
        private string _delDriverCode;
        public string DelDriverCode { get => _delDriverCode; set => Set(ref _delDriverCode, value); }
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
        private string _delDriverDesc;
        public string DelDriverDesc { get => _delDriverDesc; set => Set(ref _delDriverDesc, value); }
        /// <summary>
        /// IsInactive defaults to false, so a freshly created driver counts as active until
        /// something sets the flag.
        /// </summary>
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
    }

    public partial class DeliveryDriversFEntity : BaseEntity
    {
        /// <summary>
        /// DeliveryDriversFEntity holds one file: its name, its bytes in ImgFile and some metadata.
        /// A byte array is a reference type, so assigning ImgFile shares the caller's array, and
        /// later writes into that array show through this object.
        /// </summary>
        private string _fileName;
        public string FileName { get => _fileName; set => Set(ref _fileName, value); }
        private byte[] _imgFile;
        public byte[] ImgFile { get => _imgFile; set => Set(ref _imgFile, value); }
        private string _delDriverCode;
        public string DelDriverCode { get => _delDriverCode; set => Set(ref _delDriverCode, value); }
        private DateTime _dateModified;
        public DateTime DateModified { get => _dateModified; set => Set(ref _dateModified, value); }
        private string _type;
        public string Type { get => _type; set => Set(ref _type, value); }
        /// <summary>
        /// Size is a separate long and is not derived from ImgFile.Length. With a 2048-byte ImgFile
        /// and no explicit assignment, Size still reads 0.
        /// </summary>
        private long _size;
        public long Size { get => _size; set => Set(ref _size, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        /// <summary>
        /// IsEncrypted is only a flag. This class neither encrypts nor decrypts ImgFile, so the
        /// flag and the bytes agree only if the writer keeps them that way.
        /// </summary>
        private bool _isEncrypted;
        public bool IsEncrypted { get => _isEncrypted; set => Set(ref _isEncrypted, value); }
    }

    public partial class DeliveryMethodRateBillingEntity : BaseEntity
    {
        /// <summary>
        /// DeliveryMethodRateBillingEntity stores From, To and Amount as nullable decimals, so null
        /// is distinct from 0. Copying them into DisplayDeliveryMethodRateServicesAndBillingEntity,
        /// whose matching members are non-nullable, forces a choice for null. For example,
        /// GetValueOrDefault turns a null From into 0.
        /// </summary>
        private decimal? _from;
        public decimal? From { get => _from; set => Set(ref _from, value); }
        private decimal? _to;
        public decimal? To { get => _to; set => Set(ref _to, value); }
        private decimal? _amount;
        public decimal? Amount { get => _amount; set => Set(ref _amount, value); }
        /// <summary>
        /// The same int member DelMethodRateService appears in this class, in
        /// DeliveryMethodRatesServicesEntity and in the display entity below. It is the common
        /// field among the three, and nothing here keeps their values in step.
        /// </summary>
        private int _delMethodRateService;
        public int DelMethodRateService { get => _delMethodRateService; set => Set(ref _delMethodRateService, value); }
        private string _deliveryMethodRateBilling;
        public string DeliveryMethodRateBilling { get => _deliveryMethodRateBilling; set => Set(ref _deliveryMethodRateBilling, value); }
    }

    public partial class DeliveryMethodRatesServicesEntity : BaseEntity
    {
        /// <summary>
        /// PartNumber, TaxCode and MinCharge describe a rate service. MinCharge is a non-nullable
        /// decimal, so an unset value reads 0 and cannot be told apart from a real minimum charge
        /// of zero.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        private decimal _minCharge;
        public decimal MinCharge { get => _minCharge; set => Set(ref _minCharge, value); }
        /// <summary>
        /// RowID and DelMethodRateService are both int and are set independently. Neither is
        /// generated or checked for uniqueness here.
        /// </summary>
        private int _rowID;
        public int RowID { get => _rowID; set => Set(ref _rowID, value); }
        /// <summary>
        /// BillingMethods is an int, and BillingMethodsDescription is text stored beside it.
        /// Changing BillingMethods does not update the description, so the two can disagree until a
        /// caller resets both.
        /// </summary>
        private int _billingMethods;
        public int BillingMethods { get => _billingMethods; set => Set(ref _billingMethods, value); }
        private int _deliveryRateType;
        public int DeliveryRateType { get => _deliveryRateType; set => Set(ref _deliveryRateType, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private string _billingMethodsDescription;
        public string BillingMethodsDescription { get => _billingMethodsDescription; set => Set(ref _billingMethodsDescription, value); }
        private string _delMethodCode;
        public string DelMethodCode { get => _delMethodCode; set => Set(ref _delMethodCode, value); }
        private int _delMethodRateService;
        public int DelMethodRateService { get => _delMethodRateService; set => Set(ref _delMethodRateService, value); }
    }

    public partial class DeliveryMethodsEntity : BaseEntity
    {
        /// <summary>
        /// DeliveryMethodsEntity keeps courier settings, sender details, six free fields and
        /// behaviour flags together, keyed by DelMethodCode. Only CourierSenderAdd1, Add4 and Add5
        /// exist as sender address members, so code that maps addresses must use exactly those
        /// three names.
        /// </summary>
        private string _courierPrefix;
        public string CourierPrefix { get => _courierPrefix; set => Set(ref _courierPrefix, value); }
        private string _delMethodCode;
        public string DelMethodCode { get => _delMethodCode; set => Set(ref _delMethodCode, value); }
        private bool _isEnableEnvironment;
        public bool IsEnableEnvironment { get => _isEnableEnvironment; set => Set(ref _isEnableEnvironment, value); }
        private string _courierServiceType;
        public string CourierServiceType { get => _courierServiceType; set => Set(ref _courierServiceType, value); }
        /// <summary>
        /// IsSalesOrder, IsSalesInvoice and IsMethod are independent bools, so any combination,
        /// including all true or all false, can be stored. Nothing here makes them mutually
        /// exclusive.
        /// </summary>
        private bool _isSalesOrder;
        public bool IsSalesOrder { get => _isSalesOrder; set => Set(ref _isSalesOrder, value); }
        private bool _isSalesInvoice;
        public bool IsSalesInvoice { get => _isSalesInvoice; set => Set(ref _isSalesInvoice, value); }
        private bool _isMethod;
        public bool IsMethod { get => _isMethod; set => Set(ref _isMethod, value); }
        private string _courierSenderAccNo;
        public string CourierSenderAccNo { get => _courierSenderAccNo; set => Set(ref _courierSenderAccNo, value); }
        private string _courierSenderWorkTel;
        public string CourierSenderWorkTel { get => _courierSenderWorkTel; set => Set(ref _courierSenderWorkTel, value); }
        private string _courierSenderWebsite;
        public string CourierSenderWebsite { get => _courierSenderWebsite; set => Set(ref _courierSenderWebsite, value); }
        private string _courierStoreCode;
        public string CourierStoreCode { get => _courierStoreCode; set => Set(ref _courierStoreCode, value); }
        private string _courierSenderCompany;
        public string CourierSenderCompany { get => _courierSenderCompany; set => Set(ref _courierSenderCompany, value); }
        private string _courierSenderAdd1;
        public string CourierSenderAdd1 { get => _courierSenderAdd1; set => Set(ref _courierSenderAdd1, value); }
        private string _courierSenderAdd4;
        public string CourierSenderAdd4 { get => _courierSenderAdd4; set => Set(ref _courierSenderAdd4, value); }
        private string _courierSenderAdd5;
        public string CourierSenderAdd5 { get => _courierSenderAdd5; set => Set(ref _courierSenderAdd5, value); }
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
        private string _delMethodDesc;
        public string DelMethodDesc { get => _delMethodDesc; set => Set(ref _delMethodDesc, value); }
        private string _courierOption;
        public string CourierOption { get => _courierOption; set => Set(ref _courierOption, value); }
        /// <summary>
        /// IsInactive defaults to false, so a new method counts as active. CourierOption and
        /// DelMethodDesc next to it are free strings.
        /// </summary>
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        private string _courierSenderContactPerson;
        public string CourierSenderContactPerson { get => _courierSenderContactPerson; set => Set(ref _courierSenderContactPerson, value); }
        /// <summary>
        /// IsInvoiceAsWaybill and IsShipmentFromInvoice are separate flags. This class allows both
        /// to be true at once, and callers that need only one must check for that themselves.
        /// </summary>
        private bool _isInvoiceAsWaybill;
        public bool IsInvoiceAsWaybill { get => _isInvoiceAsWaybill; set => Set(ref _isInvoiceAsWaybill, value); }
        private bool _isShipmentFromInvoice;
        public bool IsShipmentFromInvoice { get => _isShipmentFromInvoice; set => Set(ref _isShipmentFromInvoice, value); }
        private string _addInfo;
        public string AddInfo { get => _addInfo; set => Set(ref _addInfo, value); }
        private bool _isDisplay;
        public bool IsDisplay { get => _isDisplay; set => Set(ref _isDisplay, value); }
    }

    public partial class DeliveryMethodsFEntity : BaseEntity
    {
        /// <summary>
        /// DeliveryMethodsFEntity has the same shape as DeliveryDriversFEntity, but it is keyed by
        /// DelMethodCode. ImgFile is shared by reference when assigned, and Size is not derived
        /// from the array length.
        /// </summary>
        private string _fileName;
        public string FileName { get => _fileName; set => Set(ref _fileName, value); }
        private byte[] _imgFile;
        public byte[] ImgFile { get => _imgFile; set => Set(ref _imgFile, value); }
        private string _delMethodCode;
        public string DelMethodCode { get => _delMethodCode; set => Set(ref _delMethodCode, value); }
        private DateTime _dateModified;
        public DateTime DateModified { get => _dateModified; set => Set(ref _dateModified, value); }
        private string _type;
        public string Type { get => _type; set => Set(ref _type, value); }
        private long _size;
        public long Size { get => _size; set => Set(ref _size, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private bool _isEncrypted;
        public bool IsEncrypted { get => _isEncrypted; set => Set(ref _isEncrypted, value); }
    }

    public partial class DeliveryPickEntity : BaseEntity
    {
        /// <summary>
        /// DeliveryPickEntity pairs a selection flag with a code, a description and three free
        /// fields. IsSelected starts false, so nothing is picked until a caller sets it.
        /// </summary>
        private bool _isSelected;
        public bool IsSelected { get => _isSelected; set => Set(ref _isSelected, value); }
        private string _deliveryCode;
        public string DeliveryCode { get => _deliveryCode; set => Set(ref _deliveryCode, value); }
        private string _deliveryDesc;
        public string DeliveryDesc { get => _deliveryDesc; set => Set(ref _deliveryDesc, value); }
        private string _field1;
        public string Field1 { get => _field1; set => Set(ref _field1, value); }
        private string _field2;
        public string Field2 { get => _field2; set => Set(ref _field2, value); }
        private string _field3;
        public string Field3 { get => _field3; set => Set(ref _field3, value); }
    }

    public partial class DeliveryRoutesEntity : BaseEntity
    {
        /// <summary>
        /// DeliveryRoutesEntity mirrors the driver and vehicle classes: a code, six free fields, a
        /// description and an IsInactive flag that defaults to false. DelRouteCode links it to
        /// DeliveryRoutesFEntity.
        /// </summary>
        private string _delRouteCode;
        public string DelRouteCode { get => _delRouteCode; set => Set(ref _delRouteCode, value); }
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
        private string _delRouteDesc;
        public string DelRouteDesc { get => _delRouteDesc; set => Set(ref _delRouteDesc, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
    }

    public partial class DeliveryRoutesFEntity : BaseEntity
    {
        /// <summary>
        /// DeliveryRoutesFEntity stores a file for a route, keyed by DelRouteCode. Its Size, Type
        /// and IsEncrypted are all assigned separately from the ImgFile bytes.
        /// </summary>
        private string _fileName;
        public string FileName { get => _fileName; set => Set(ref _fileName, value); }
        private byte[] _imgFile;
        public byte[] ImgFile { get => _imgFile; set => Set(ref _imgFile, value); }
        private string _delRouteCode;
        public string DelRouteCode { get => _delRouteCode; set => Set(ref _delRouteCode, value); }
        private DateTime _dateModified;
        public DateTime DateModified { get => _dateModified; set => Set(ref _dateModified, value); }
        private string _type;
        public string Type { get => _type; set => Set(ref _type, value); }
        private long _size;
        public long Size { get => _size; set => Set(ref _size, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private bool _isEncrypted;
        public bool IsEncrypted { get => _isEncrypted; set => Set(ref _isEncrypted, value); }
    }

    public partial class DeliveryVehiclesEntity : BaseEntity
    {
        /// <summary>
        /// DeliveryVehiclesEntity has the same layout as the driver and route classes, with
        /// DelVehicleCode as the string that matches DeliveryVehiclesFEntity rows.
        /// </summary>
        private string _delVehicleCode;
        public string DelVehicleCode { get => _delVehicleCode; set => Set(ref _delVehicleCode, value); }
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
        private string _delVehicleDesc;
        public string DelVehicleDesc { get => _delVehicleDesc; set => Set(ref _delVehicleDesc, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
    }

    public partial class DeliveryVehiclesFEntity : BaseEntity
    {
        /// <summary>
        /// DeliveryVehiclesFEntity keeps file bytes and metadata for a vehicle. DateModified is
        /// non-nullable, so an unset value reads DateTime.MinValue.
        /// </summary>
        private string _fileName;
        public string FileName { get => _fileName; set => Set(ref _fileName, value); }
        private byte[] _imgFile;
        public byte[] ImgFile { get => _imgFile; set => Set(ref _imgFile, value); }
        private string _delVehicleCode;
        public string DelVehicleCode { get => _delVehicleCode; set => Set(ref _delVehicleCode, value); }
        private DateTime _dateModified;
        public DateTime DateModified { get => _dateModified; set => Set(ref _dateModified, value); }
        private string _type;
        public string Type { get => _type; set => Set(ref _type, value); }
        private long _size;
        public long Size { get => _size; set => Set(ref _size, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private bool _isEncrypted;
        public bool IsEncrypted { get => _isEncrypted; set => Set(ref _isEncrypted, value); }
    }

    public partial class DepartmentDisplayEntity : BaseEntity
    {
        /// <summary>
        /// DepartmentDisplayEntity stores Department as a string, while DepartmentEntity and
        /// DepartmentsEntity use a nullable int Dept. Moving between them needs a parse; int.Parse
        /// throws FormatException on text that is not a number and ArgumentNullException on null.
        /// </summary>
        private string _department;
        public string Department { get => _department; set => Set(ref _department, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
    }

    public partial class DepartmentEntity : BaseEntity
    {
        /// <summary>
        /// Dept is an int?, so null marks "no department" separately from 0. Code that calls
        /// Dept.Value on a null Dept throws InvalidOperationException.
        /// </summary>
        private int? _dept;
        public int? Dept { get => _dept; set => Set(ref _dept, value); }
        private string _displayName;
        public string DisplayName { get => _displayName; set => Set(ref _displayName, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
    }

    public partial class DepartmentsEntity : BaseEntity
    {
        /// <summary>
        /// DepartmentsEntity uses Desc where DepartmentEntity uses Description, so mapping code
        /// must name each property explicitly.
        /// </summary>
        private int? _dept;
        public int? Dept { get => _dept; set => Set(ref _dept, value); }
        private string _desc;
        public string Desc { get => _desc; set => Set(ref _desc, value); }
    }

    public partial class DepositSlipsDEntity : BaseEntity
    {
        /// <summary>
        /// DepositSlipsDEntity stores Amount, Count, Demon and DenomName separately, and none is
        /// computed from another. For example, setting Count to 3 and Demon to 50 leaves Amount at
        /// whatever it was last assigned.
        /// </summary>
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private decimal _count;
        public decimal Count { get => _count; set => Set(ref _count, value); }
        private decimal _demon;
        public decimal Demon { get => _demon; set => Set(ref _demon, value); }
        private string _denomName;
        public string DenomName { get => _denomName; set => Set(ref _denomName, value); }
    }

    public partial class DepreciatableAssetEntity : BaseEntity
    {
        /// <summary>
        /// DepreciatableAssetEntity holds both Code and AssetCode as separate strings.
        /// DepreciableValue is a plain decimal, and DepreciateFrom is a non-nullable date that
        /// reads DateTime.MinValue when unset.
        /// </summary>
        private string _code;
        public string Code { get => _code; set => Set(ref _code, value); }
        private decimal _depreciableValue;
        public decimal DepreciableValue { get => _depreciableValue; set => Set(ref _depreciableValue, value); }
        private string _assetCode;
        public string AssetCode { get => _assetCode; set => Set(ref _assetCode, value); }
        private DateTime _depreciateFrom;
        public DateTime DepreciateFrom { get => _depreciateFrom; set => Set(ref _depreciateFrom, value); }
        /// <summary>
        /// UpdateGLCode1 to UpdateGLCode5 line up by number with DepreciationCode1 to
        /// DepreciationCode5. Nothing enforces that pairing, so code that walks the five slots must
        /// read the matching names together.
        /// </summary>
        private bool _updateGLCode1;
        public bool UpdateGLCode1 { get => _updateGLCode1; set => Set(ref _updateGLCode1, value); }
        private bool _updateGLCode2;
        public bool UpdateGLCode2 { get => _updateGLCode2; set => Set(ref _updateGLCode2, value); }
        private bool _updateGLCode3;
        public bool UpdateGLCode3 { get => _updateGLCode3; set => Set(ref _updateGLCode3, value); }
        private bool _updateGLCode4;
        public bool UpdateGLCode4 { get => _updateGLCode4; set => Set(ref _updateGLCode4, value); }
        private bool _updateGLCode5;
        public bool UpdateGLCode5 { get => _updateGLCode5; set => Set(ref _updateGLCode5, value); }
        /// <summary>
        /// DepAccNo and ExpAccNo are two account strings with their own description members. The
        /// DepreciationEntity constructor takes a single account number plus an isCredit flag, so
        /// the caller decides which of these two accounts each line uses.
        /// </summary>
        private string _depAccNo;
        public string DepAccNo { get => _depAccNo; set => Set(ref _depAccNo, value); }
        private string _expAccNo;
        public string ExpAccNo { get => _expAccNo; set => Set(ref _expAccNo, value); }
        private string _accumulatedAccDesc;
        public string AccumulatedAccDesc { get => _accumulatedAccDesc; set => Set(ref _accumulatedAccDesc, value); }
        private string _depreciationDesc;
        public string DepreciationDesc { get => _depreciationDesc; set => Set(ref _depreciationDesc, value); }
        private string _depreciationCode1;
        public string DepreciationCode1 { get => _depreciationCode1; set => Set(ref _depreciationCode1, value); }
        private string _depreciationCode2;
        public string DepreciationCode2 { get => _depreciationCode2; set => Set(ref _depreciationCode2, value); }
        private string _depreciationCode3;
        public string DepreciationCode3 { get => _depreciationCode3; set => Set(ref _depreciationCode3, value); }
        private string _depreciationCode4;
        public string DepreciationCode4 { get => _depreciationCode4; set => Set(ref _depreciationCode4, value); }
        private string _depreciationCode5;
        public string DepreciationCode5 { get => _depreciationCode5; set => Set(ref _depreciationCode5, value); }
    }

    public partial class DepreciationEntity : BaseEntity
    {
        /// <summary>
        /// The parameterless constructor sets nothing. Credit and Debit read 0, IsCredit reads
        /// false, TransactionDate reads DateTime.MinValue, and Asset and DepreciationList are null.
        /// </summary>
        public DepreciationEntity() { }

        /// <summary>One line of a depreciation run: the amount goes to Credit on the credit (accumulated) account, else to Debit.</summary>
        public DepreciationEntity(DateTime transactionDate, string assetDescription, string assetType, string accountNumber, string accountDescription, bool isCredit, decimal amount, DepreciatableAssetEntity asset)
        {
            // The constructor copies its arguments through the public properties, so each
            // assignment goes through Set. AssetCode and DepreciationList are not touched and stay
            // null; the linked Asset still carries its own AssetCode.
            TransactionDate = transactionDate;
            AssetDescription = assetDescription;
            AssetType = assetType;
            AccountNumber = accountNumber;
            AccountDescription = accountDescription;
            IsCredit = isCredit;
            // Tracing this line: isCredit true with amount 1200 gives Credit 1200 and Debit 0,
            // while isCredit false gives Debit 1200 and Credit 0. A negative amount is stored as
            // given on the chosen side and is not moved to the other side.
            if (isCredit) Credit = amount; else Debit = amount;
            // Asset keeps a reference to the caller's DepreciatableAssetEntity, not a copy. Later
            // edits to that asset are visible through every depreciation line built from it.
            Asset = asset;
        }

        /// <summary>
        /// After construction, Credit, Debit and IsCredit are independent. Flipping IsCredit from
        /// true to false leaves a Credit of 1200 in place and Debit at 0, so the amount does not
        /// follow the flag.
        /// </summary>
        private decimal _credit;
        public decimal Credit { get => _credit; set => Set(ref _credit, value); }
        private decimal _debit;
        public decimal Debit { get => _debit; set => Set(ref _debit, value); }
        private string _assetType;
        public string AssetType { get => _assetType; set => Set(ref _assetType, value); }
        private string _accountNumber;
        public string AccountNumber { get => _accountNumber; set => Set(ref _accountNumber, value); }
        private DateTime _transactionDate;
        public DateTime TransactionDate { get => _transactionDate; set => Set(ref _transactionDate, value); }
        private string _accountDescription;
        public string AccountDescription { get => _accountDescription; set => Set(ref _accountDescription, value); }
        private bool _isCredit;
        public bool IsCredit { get => _isCredit; set => Set(ref _isCredit, value); }
        private DepreciatableAssetEntity _asset;
        public DepreciatableAssetEntity Asset { get => _asset; set => Set(ref _asset, value); }
        /// <summary>
        /// DepreciationList holds items of this same type, so one instance can carry a list of
        /// depreciation lines. It is null unless assigned, and the constructor does not create it.
        /// </summary>
        private List<DepreciationEntity> _depreciationList;
        public List<DepreciationEntity> DepreciationList { get => _depreciationList; set => Set(ref _depreciationList, value); }
        private string _assetDescription;
        public string AssetDescription { get => _assetDescription; set => Set(ref _assetDescription, value); }
        private string _assetCode;
        public string AssetCode { get => _assetCode; set => Set(ref _assetCode, value); }
    }

    public partial class DepreciationHistoryEntity : BaseEntity
    {
        /// <summary>
        /// DepreciationHistoryEntity uses type-prefixed names such as strAssetCode, decOtherValue1
        /// and lngID exactly as they stand. dteDepreciationDate is nullable, while MaxDate is not
        /// and reads DateTime.MinValue when unset.
        /// </summary>
        private string _strAssetCode;
        public string strAssetCode { get => _strAssetCode; set => Set(ref _strAssetCode, value); }
        /// <summary>
        /// decOtherValue1 to decOtherValue5 line up by number with OtherValue1 to OtherValue5 in
        /// DepreciationHistoryTrackingEntity. Code that copies between the two classes has to map
        /// each number explicitly.
        /// </summary>
        private decimal _decOtherValue1;
        public decimal decOtherValue1 { get => _decOtherValue1; set => Set(ref _decOtherValue1, value); }
        private decimal _decOtherValue2;
        public decimal decOtherValue2 { get => _decOtherValue2; set => Set(ref _decOtherValue2, value); }
        private decimal _decOtherValue3;
        public decimal decOtherValue3 { get => _decOtherValue3; set => Set(ref _decOtherValue3, value); }
        private decimal _decOtherValue4;
        public decimal decOtherValue4 { get => _decOtherValue4; set => Set(ref _decOtherValue4, value); }
        private decimal _decOtherValue5;
        public decimal decOtherValue5 { get => _decOtherValue5; set => Set(ref _decOtherValue5, value); }
        private DateTime? _dteDepreciationDate;
        public DateTime? dteDepreciationDate { get => _dteDepreciationDate; set => Set(ref _dteDepreciationDate, value); }
        private long _lngID;
        public long lngID { get => _lngID; set => Set(ref _lngID, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private DateTime _maxDate;
        public DateTime MaxDate { get => _maxDate; set => Set(ref _maxDate, value); }
    }

    public partial class DepreciationHistoryTrackingEntity : BaseEntity
    {
        /// <summary>
        /// DepreciationHistoryTrackingEntity records five values as old and new pairs, plus who
        /// edited them and when. Nothing here compares the pairs. For example, an edit of value 2
        /// from 100 to 80 must set OtherValue2_OldValue to 100 and OtherValue2_NewValue to 80, and
        /// the other pairs stay 0 unless filled.
        /// </summary>
        private DateTime _editedDateTime;
        public DateTime EditedDateTime { get => _editedDateTime; set => Set(ref _editedDateTime, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _assetCode;
        public string AssetCode { get => _assetCode; set => Set(ref _assetCode, value); }
        private DateTime? _depreciationDate;
        public DateTime? DepreciationDate { get => _depreciationDate; set => Set(ref _depreciationDate, value); }
        private decimal _otherValue1_OldValue;
        public decimal OtherValue1_OldValue { get => _otherValue1_OldValue; set => Set(ref _otherValue1_OldValue, value); }
        private decimal _otherValue1_NewValue;
        public decimal OtherValue1_NewValue { get => _otherValue1_NewValue; set => Set(ref _otherValue1_NewValue, value); }
        private decimal _otherValue2_OldValue;
        public decimal OtherValue2_OldValue { get => _otherValue2_OldValue; set => Set(ref _otherValue2_OldValue, value); }
        private decimal _otherValue2_NewValue;
        public decimal OtherValue2_NewValue { get => _otherValue2_NewValue; set => Set(ref _otherValue2_NewValue, value); }
        private decimal _otherValue3_OldValue;
        public decimal OtherValue3_OldValue { get => _otherValue3_OldValue; set => Set(ref _otherValue3_OldValue, value); }
        private decimal _otherValue3_NewValue;
        public decimal OtherValue3_NewValue { get => _otherValue3_NewValue; set => Set(ref _otherValue3_NewValue, value); }
        private decimal _otherValue4_OldValue;
        public decimal OtherValue4_OldValue { get => _otherValue4_OldValue; set => Set(ref _otherValue4_OldValue, value); }
        private decimal _otherValue4_NewValue;
        public decimal OtherValue4_NewValue { get => _otherValue4_NewValue; set => Set(ref _otherValue4_NewValue, value); }
        private decimal _otherValue5_OldValue;
        public decimal OtherValue5_OldValue { get => _otherValue5_OldValue; set => Set(ref _otherValue5_OldValue, value); }
        private decimal _otherValue5_NewValue;
        public decimal OtherValue5_NewValue { get => _otherValue5_NewValue; set => Set(ref _otherValue5_NewValue, value); }
        /// <summary>
        /// Type is an int with no range check, and its meaning is not fixed by this class.
        /// </summary>
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
    }

    public partial class DepreciationMethodEntity : BaseEntity
    {
        /// <summary>
        /// DepreciationMethodEntity stores Percentage, InitialPercentage and Years as decimals, so
        /// Years can be fractional, such as 2.5. No method here applies them; the depreciation run
        /// reads them.
        /// </summary>
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private string _code;
        public string Code { get => _code; set => Set(ref _code, value); }
        private decimal _percentage;
        public decimal Percentage { get => _percentage; set => Set(ref _percentage, value); }
        /// <summary>
        /// CalculationMethod is the raw int behind CalcMethod. The cast in CalcMethod is unchecked,
        /// so an int with no named enum member passes through as that number, and a switch on it
        /// falls to its default branch.
        /// </summary>
        private int _calculationMethod;
        public int CalculationMethod { get => _calculationMethod; set => Set(ref _calculationMethod, value); }
        private decimal _initialPercentage;
        public decimal InitialPercentage { get => _initialPercentage; set => Set(ref _initialPercentage, value); }
        /// <summary>
        /// Isactive keeps this exact casing, unlike the IsInactive members of other classes. A new
        /// instance reads false until set.
        /// </summary>
        private bool _isactive;
        public bool Isactive { get => _isactive; set => Set(ref _isactive, value); }
        private decimal _years;
        public decimal Years { get => _years; set => Set(ref _years, value); }
        /// <summary>CalculationMethod as the run of depreciation switches on it.</summary>
        public NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod CalcMethod => (NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod)CalculationMethod;
        /// <summary>
        /// CalculationMethodDescription is separate text and is not derived from CalculationMethod,
        /// so the description can fall out of step when only the number changes.
        /// </summary>
        private string _calculationMethodDescription;
        public string CalculationMethodDescription { get => _calculationMethodDescription; set => Set(ref _calculationMethodDescription, value); }
    }

    public partial class DimProLinesEntity : BaseEntity
    {
        /// <summary>
        /// DimProLinesEntity holds a description, an int DefaultValue and two display flags. Both
        /// flags default to false, so a new line is neither read-only nor visible until set.
        /// </summary>
        private string _lineDesc;
        public string LineDesc { get => _lineDesc; set => Set(ref _lineDesc, value); }
        private int _defaultValue;
        public int DefaultValue { get => _defaultValue; set => Set(ref _defaultValue, value); }
        private bool _isReadOnly;
        public bool IsReadOnly { get => _isReadOnly; set => Set(ref _isReadOnly, value); }
        private bool _isVisible;
        public bool IsVisible { get => _isVisible; set => Set(ref _isVisible, value); }
    }

    public partial class DimensionProfilesEntity : BaseEntity
    {
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        /// <summary>
        /// RoundingDecimals is an int with no range check. Math.Round for decimal accepts only 0 to
        /// 28 digits and throws ArgumentOutOfRangeException outside that, so a caller passing this
        /// value there must keep it in range.
        /// </summary>
        private int _roundingDecimals;
        public int RoundingDecimals { get => _roundingDecimals; set => Set(ref _roundingDecimals, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
    }

    public partial class DimensionsEntity : BaseEntity
    {
        /// <summary>
        /// DimensionsEntity places a decimal Value at a LineNo and ColNo. Nothing enforces that the
        /// pair is unique, so two instances can claim the same position, and a lookup keyed on the
        /// pair has to decide which one wins.
        /// </summary>
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        private int _colNo;
        public int ColNo { get => _colNo; set => Set(ref _colNo, value); }
        private decimal _value;
        public decimal Value { get => _value; set => Set(ref _value, value); }
        private string _colHeading;
        public string ColHeading { get => _colHeading; set => Set(ref _colHeading, value); }
        /// <summary>
        /// Visible and AllowEditing default to false, so a new dimension is hidden and read-only
        /// until a caller turns them on.
        /// </summary>
        private bool _visible;
        public bool Visible { get => _visible; set => Set(ref _visible, value); }
        private bool _allowEditing;
        public bool AllowEditing { get => _allowEditing; set => Set(ref _allowEditing, value); }
        private string _documentID;
        public string DocumentID { get => _documentID; set => Set(ref _documentID, value); }
    }

    public partial class DirectoryItemEntity : BaseEntity
    {
        /// <summary>
        /// DirectoryItemEntity forms a tree through Items, which holds child instances of the same
        /// type. Items is null when unassigned, so a recursive walk must check for null before each
        /// child loop. IsDirectory is not tied to whether Items holds anything.
        /// </summary>
        private string _name;
        public string Name { get => _name; set => Set(ref _name, value); }
        /// <summary>
        /// AbsolutePath is a separate string and is not derived from BaseUri, so the two can
        /// disagree if only one is updated.
        /// </summary>
        private string _absolutePath;
        public string AbsolutePath { get => _absolutePath; set => Set(ref _absolutePath, value); }
        private bool _isDirectory;
        public bool IsDirectory { get => _isDirectory; set => Set(ref _isDirectory, value); }
        private Uri _baseUri;
        public Uri BaseUri { get => _baseUri; set => Set(ref _baseUri, value); }
        private DateTime _dateCreated;
        public DateTime DateCreated { get => _dateCreated; set => Set(ref _dateCreated, value); }
        private ObservableCollection<DirectoryItemEntity> _items;
        public ObservableCollection<DirectoryItemEntity> Items { get => _items; set => Set(ref _items, value); }
    }

    public partial class DisplayClientInfoBrowserAREntity : BaseEntity
    {
        /// <summary>
        /// DisplayClientInfoBrowserAREntity holds two strings for display, Customer and
        /// Information, with no link between them enforced here.
        /// </summary>
        private string _customer;
        public string Customer { get => _customer; set => Set(ref _customer, value); }
        private string _information;
        public string Information { get => _information; set => Set(ref _information, value); }
    }

    public partial class DisplayClientNotesBrowserAREntity : BaseEntity
    {
        private string _notes;
        public string Notes { get => _notes; set => Set(ref _notes, value); }
    }

    public partial class DisplayCollectionLettersEntity : BaseEntity
    {
        /// <summary>
        /// IsRowSelected starts false, so no row is selected until a caller sets it. CustName and
        /// CustDesc are stored separately.
        /// </summary>
        private bool _isRowSelected;
        public bool IsRowSelected { get => _isRowSelected; set => Set(ref _isRowSelected, value); }
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        /// <summary>
        /// Current and Period2 to Period5 are stored without a Period1 member. TotalDue is not
        /// summed from them: Current 100 and Period2 50 leave TotalDue at 0 unless a caller assigns
        /// it.
        /// </summary>
        private decimal _period2;
        public decimal Period2 { get => _period2; set => Set(ref _period2, value); }
        private decimal _period3;
        public decimal Period3 { get => _period3; set => Set(ref _period3, value); }
        private decimal _period4;
        public decimal Period4 { get => _period4; set => Set(ref _period4, value); }
        private decimal _period5;
        public decimal Period5 { get => _period5; set => Set(ref _period5, value); }
        private decimal _totalDue;
        public decimal TotalDue { get => _totalDue; set => Set(ref _totalDue, value); }
        private decimal _current;
        public decimal Current { get => _current; set => Set(ref _current, value); }
        private string _custDesc;
        public string CustDesc { get => _custDesc; set => Set(ref _custDesc, value); }
    }

    public partial class DisplayCustomerEnquiryEntity : BaseEntity
    {
    }

    public partial class DisplayCustomerProfitabilityEntity : BaseEntity
    {
    }

    public partial class DisplayCustomerTargetEntity : BaseEntity
    {
        /// <summary>
        /// Targets is a single string, so any structure inside it is up to whoever writes and reads
        /// it.
        /// </summary>
        private string _targets;
        public string Targets { get => _targets; set => Set(ref _targets, value); }
    }

    public partial class DisplayDeliveryMethodRateServicesAndBillingEntity : BaseEntity
    {
        /// <summary>
        /// DisplayDeliveryMethodRateServicesAndBillingEntity flattens fields from the rate-service
        /// and rate-billing classes into one row. Its From, To and Amount are non-nullable, so a
        /// null band edge from DeliveryMethodRateBillingEntity has to be replaced with a number,
        /// often 0, before it is stored.
        /// </summary>
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private int _deliveryRateType;
        public int DeliveryRateType { get => _deliveryRateType; set => Set(ref _deliveryRateType, value); }
        private decimal _from;
        public decimal From { get => _from; set => Set(ref _from, value); }
        private decimal _to;
        public decimal To { get => _to; set => Set(ref _to, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private int _billingMethods;
        public int BillingMethods { get => _billingMethods; set => Set(ref _billingMethods, value); }
        private decimal _minCharge;
        public decimal MinCharge { get => _minCharge; set => Set(ref _minCharge, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private int _delMethodRateService;
        public int DelMethodRateService { get => _delMethodRateService; set => Set(ref _delMethodRateService, value); }
        private string _deliveryMethodRateBilling;
        public string DeliveryMethodRateBilling { get => _deliveryMethodRateBilling; set => Set(ref _deliveryMethodRateBilling, value); }
    }

    public partial class DisplayDocsTransEntity : BaseEntity
    {
        /// <summary>
        /// DisplayDocsTransEntity stores Amount, Total, TotalF and FormattedAmount independently.
        /// Changing Amount does not touch FormattedAmount, and IsForeign does not pick between
        /// Total and TotalF here.
        /// </summary>
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        private string _formattedAmount;
        public string FormattedAmount { get => _formattedAmount; set => Set(ref _formattedAmount, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private decimal _totalF;
        public decimal TotalF { get => _totalF; set => Set(ref _totalF, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        /// <summary>
        /// VendCustPayID is an int, while DisplayTransactionEntity.CustPayID is a string. Moving an
        /// id between the two classes needs a conversion in one direction and a parse in the other.
        /// </summary>
        private int _vendCustPayID;
        public int VendCustPayID { get => _vendCustPayID; set => Set(ref _vendCustPayID, value); }
        private string _documentNumber;
        public string DocumentNumber { get => _documentNumber; set => Set(ref _documentNumber, value); }
    }

    public partial class DisplayItemSalesEntity : BaseEntity
    {
        private string _documentNumber;
        public string DocumentNumber { get => _documentNumber; set => Set(ref _documentNumber, value); }
    }

    public partial class DisplayLostSalesDataEntity : BaseEntity
    {
        /// <summary>
        /// SalesDocCount is an int stored beside the SalesDoc text. Neither is computed from the
        /// other.
        /// </summary>
        private int _salesDocCount;
        public int SalesDocCount { get => _salesDocCount; set => Set(ref _salesDocCount, value); }
        private string _salesDoc;
        public string SalesDoc { get => _salesDoc; set => Set(ref _salesDoc, value); }
    }

    public partial class DisplayOpenOrdersEntity : BaseEntity
    {
        private string _ordDocID;
        public string OrdDocID { get => _ordDocID; set => Set(ref _ordDocID, value); }
    }

    public partial class DisplaySalesPurchaseDocCount : BaseEntity
    {
        /// <summary>
        /// DisplaySalesPurchaseDocCount pairs an Amount and a TotalAmount decimal for each sales
        /// and purchase document kind. Nothing checks that an amount stays within its total.
        /// </summary>
        private decimal _salesInvoiceAmount;
        public decimal SalesInvoiceAmount { get => _salesInvoiceAmount; set => Set(ref _salesInvoiceAmount, value); }
        private decimal _salesInvoiceTotalAmount;
        public decimal SalesInvoiceTotalAmount { get => _salesInvoiceTotalAmount; set => Set(ref _salesInvoiceTotalAmount, value); }
        private decimal _salesOrderAmount;
        public decimal SalesOrderAmount { get => _salesOrderAmount; set => Set(ref _salesOrderAmount, value); }
        private decimal _salesOrderTotalAmount;
        public decimal SalesOrderTotalAmount { get => _salesOrderTotalAmount; set => Set(ref _salesOrderTotalAmount, value); }
        private decimal _salesQuoteAmount;
        public decimal SalesQuoteAmount { get => _salesQuoteAmount; set => Set(ref _salesQuoteAmount, value); }
        private decimal _salesQuoteTotalAmount;
        public decimal SalesQuoteTotalAmount { get => _salesQuoteTotalAmount; set => Set(ref _salesQuoteTotalAmount, value); }
        private decimal _purchaseInvoiceAmount;
        public decimal PurchaseInvoiceAmount { get => _purchaseInvoiceAmount; set => Set(ref _purchaseInvoiceAmount, value); }
        private decimal _purchaseInvoiceTotalAmount;
        public decimal PurchaseInvoiceTotalAmount { get => _purchaseInvoiceTotalAmount; set => Set(ref _purchaseInvoiceTotalAmount, value); }
        private decimal _purchaseOrderAmount;
        public decimal PurchaseOrderAmount { get => _purchaseOrderAmount; set => Set(ref _purchaseOrderAmount, value); }
        private decimal _purchaseOrderTotalAmount;
        public decimal PurchaseOrderTotalAmount { get => _purchaseOrderTotalAmount; set => Set(ref _purchaseOrderTotalAmount, value); }
        private decimal _purchaseQuoteAmount;
        public decimal PurchaseQuoteAmount { get => _purchaseQuoteAmount; set => Set(ref _purchaseQuoteAmount, value); }
        private decimal _purchaseQuoteTotalAmount;
        public decimal PurchaseQuoteTotalAmount { get => _purchaseQuoteTotalAmount; set => Set(ref _purchaseQuoteTotalAmount, value); }
        /// <summary>
        /// The document counts are strings, while the task and approval counts below are ints.
        /// Summing the string counts needs a parse first, and int.Parse throws FormatException on
        /// text such as an empty string.
        /// </summary>
        private string _salesInvoiceCount;
        public string SalesInvoiceCount { get => _salesInvoiceCount; set => Set(ref _salesInvoiceCount, value); }
        private string _salesInvoiceTotalCount;
        public string SalesInvoiceTotalCount { get => _salesInvoiceTotalCount; set => Set(ref _salesInvoiceTotalCount, value); }
        private string _salesOrderCount;
        public string SalesOrderCount { get => _salesOrderCount; set => Set(ref _salesOrderCount, value); }
        private string _salesOrderTotalCount;
        public string SalesOrderTotalCount { get => _salesOrderTotalCount; set => Set(ref _salesOrderTotalCount, value); }
        private string _salesQuoteCount;
        public string SalesQuoteCount { get => _salesQuoteCount; set => Set(ref _salesQuoteCount, value); }
        private string _salesQuoteTotalCount;
        public string SalesQuoteTotalCount { get => _salesQuoteTotalCount; set => Set(ref _salesQuoteTotalCount, value); }
        private string _purchaseInvoiceCount;
        public string PurchaseInvoiceCount { get => _purchaseInvoiceCount; set => Set(ref _purchaseInvoiceCount, value); }
        private string _purchaseInvoiceTotalCount;
        public string PurchaseInvoiceTotalCount { get => _purchaseInvoiceTotalCount; set => Set(ref _purchaseInvoiceTotalCount, value); }
        private string _purchaseOrderCount;
        public string PurchaseOrderCount { get => _purchaseOrderCount; set => Set(ref _purchaseOrderCount, value); }
        private string _purchaseOrderTotalCount;
        public string PurchaseOrderTotalCount { get => _purchaseOrderTotalCount; set => Set(ref _purchaseOrderTotalCount, value); }
        private string _purchaseQuoteCount;
        public string PurchaseQuoteCount { get => _purchaseQuoteCount; set => Set(ref _purchaseQuoteCount, value); }
        private string _purchaseQuoteTotalCount;
        public string PurchaseQuoteTotalCount { get => _purchaseQuoteTotalCount; set => Set(ref _purchaseQuoteTotalCount, value); }
        /// <summary>
        /// OpenTask, OverdueToday, InProgressTask and OverdueTask are independent ints, so their
        /// totals are not forced to agree with one another.
        /// </summary>
        private int _openTask;
        public int OpenTask { get => _openTask; set => Set(ref _openTask, value); }
        private int _overdueToday;
        public int OverdueToday { get => _overdueToday; set => Set(ref _overdueToday, value); }
        private int _inProgressTask;
        public int InProgressTask { get => _inProgressTask; set => Set(ref _inProgressTask, value); }
        private int _overdueTask;
        public int OverdueTask { get => _overdueTask; set => Set(ref _overdueTask, value); }
        /// <summary>
        /// The approval counts default to 0, so an unfilled instance reads as "nothing
        /// outstanding".
        /// </summary>
        private int _outstandingPOApproveCount;
        public int OutstandingPOApproveCount { get => _outstandingPOApproveCount; set => Set(ref _outstandingPOApproveCount, value); }
        private int _requisitionApproveCount;
        public int RequisitionApproveCount { get => _requisitionApproveCount; set => Set(ref _requisitionApproveCount, value); }
        private int _creditNoteCount;
        public int CreditNoteCount { get => _creditNoteCount; set => Set(ref _creditNoteCount, value); }
        private int _creditRequestApproveCount;
        public int CreditRequestApproveCount { get => _creditRequestApproveCount; set => Set(ref _creditRequestApproveCount, value); }
        private int _journalEntryApproveCount;
        public int JournalEntryApproveCount { get => _journalEntryApproveCount; set => Set(ref _journalEntryApproveCount, value); }
    }

    public partial class DisplayTradingTimesEntity : BaseEntity
    {
        /// <summary>
        /// DisplayTradingTimesEntity stores every time as text, so comparing two of them is a
        /// string comparison. Ordinally, "9:00" sorts after "10:00" because '9' is greater than
        /// '1', so any ordering by time must parse the strings first.
        /// </summary>
        private string _day;
        public string Day { get => _day; set => Set(ref _day, value); }
        private string _trading;
        public string Trading { get => _trading; set => Set(ref _trading, value); }
        private string _tradingFrom;
        public string TradingFrom { get => _tradingFrom; set => Set(ref _tradingFrom, value); }
        private string _tradingTo;
        public string TradingTo { get => _tradingTo; set => Set(ref _tradingTo, value); }
        private string _delivery;
        public string Delivery { get => _delivery; set => Set(ref _delivery, value); }
        private string _deliveryFrom;
        public string DeliveryFrom { get => _deliveryFrom; set => Set(ref _deliveryFrom, value); }
        private string _deliveryTo;
        public string DeliveryTo { get => _deliveryTo; set => Set(ref _deliveryTo, value); }
    }

    public partial class DisplayTransactionEntity : BaseEntity
    {
        /// <summary>
        /// Date is nullable, so a transaction row can have no date. Balance is not computed from
        /// Credit and Debit: a Credit of 40 and a Debit of 100 leave Balance at whatever was last
        /// assigned.
        /// </summary>
        private string _transaction;
        public string Transaction { get => _transaction; set => Set(ref _transaction, value); }
        private DateTime? _date;
        public DateTime? Date { get => _date; set => Set(ref _date, value); }
        private decimal _balance;
        public decimal Balance { get => _balance; set => Set(ref _balance, value); }
        private decimal _credit;
        public decimal Credit { get => _credit; set => Set(ref _credit, value); }
        private decimal _debit;
        public decimal Debit { get => _debit; set => Set(ref _debit, value); }
        private string _document;
        public string Document { get => _document; set => Set(ref _document, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        private string _custPayID;
        public string CustPayID { get => _custPayID; set => Set(ref _custPayID, value); }
    }

    public partial class DisplayTrendsEntity : BaseEntity
    {
        /// <summary>
        /// Year and Month are ints with no range check. new DateTime(Year, Month, 1) throws
        /// ArgumentOutOfRangeException when Month is 0 or 13, so a caller building dates from them
        /// must check first.
        /// </summary>
        private int _year;
        public int Year { get => _year; set => Set(ref _year, value); }
        private int _month;
        public int Month { get => _month; set => Set(ref _month, value); }
        private decimal _totalSales;
        public decimal TotalSales { get => _totalSales; set => Set(ref _totalSales, value); }
    }

    public partial class DisposalReasonsEntity : BaseEntity
    {
        /// <summary>
        /// DisposalReasonsEntity pairs a string Code with a long ID. Both are stored independently,
        /// and Inactive defaults to false.
        /// </summary>
        private string _code;
        public string Code { get => _code; set => Set(ref _code, value); }
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
    }

    public partial class DocumentEntity : BaseEntity
    {
        /// <summary>
        /// DocumentEntity can nest further documents through listDocument, which is null until
        /// assigned. File is a byte array shared by reference, and Size is a separate long that is
        /// not derived from File.Length.
        /// </summary>
        private string _documentNumber;
        public string DocumentNumber { get => _documentNumber; set => Set(ref _documentNumber, value); }
        private string _fileName;
        public string FileName { get => _fileName; set => Set(ref _fileName, value); }
        private string _deliveryAdvice;
        public string DeliveryAdvice { get => _deliveryAdvice; set => Set(ref _deliveryAdvice, value); }
        private List<DocumentEntity> _listDocument;
        public List<DocumentEntity> listDocument { get => _listDocument; set => Set(ref _listDocument, value); }
        private byte[] _file;
        public byte[] File { get => _file; set => Set(ref _file, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private string _type;
        public string Type { get => _type; set => Set(ref _type, value); }
        /// <summary>
        /// DocumentID is an int?, so null marks an unsaved or unnumbered document as distinct from
        /// id 0. Modified and JournalDate are nullable as well.
        /// </summary>
        private int? _documentID;
        public int? DocumentID { get => _documentID; set => Set(ref _documentID, value); }
        private DateTime? _modified;
        public DateTime? Modified { get => _modified; set => Set(ref _modified, value); }
        private string _extension;
        public string Extension { get => _extension; set => Set(ref _extension, value); }
        private long _size;
        public long Size { get => _size; set => Set(ref _size, value); }
        private bool _isEnc;
        public bool IsEnc { get => _isEnc; set => Set(ref _isEnc, value); }
        /// <summary>
        /// documentCount keeps its lower-case name and is not linked to listDocument.Count. A list
        /// of three items leaves documentCount at 0 until a caller sets it.
        /// </summary>
        private int _documentCount;
        public int documentCount { get => _documentCount; set => Set(ref _documentCount, value); }
        /// <summary>
        /// AttachOn is an int, and its meaning is not fixed by this class. IsEnable and IsEnc
        /// default to false.
        /// </summary>
        private int _attachOn;
        public int AttachOn { get => _attachOn; set => Set(ref _attachOn, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private bool _isEnable;
        public bool IsEnable { get => _isEnable; set => Set(ref _isEnable, value); }
        private string _custDesc;
        public string CustDesc { get => _custDesc; set => Set(ref _custDesc, value); }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
    }

    public partial class DocumentsEntity : BaseEntity
    {
        /// <summary>
        /// DocumentsEntity holds only a file name and the file bytes. Assigning File shares the
        /// caller's array.
        /// </summary>
        private string _fileName;
        public string FileName { get => _fileName; set => Set(ref _fileName, value); }
        private byte[] _file;
        public byte[] File { get => _file; set => Set(ref _file, value); }
    }

    public partial class EFDRegisterConfigKenyaEntity : BaseEntity
    {
        /// <summary>
        /// EFDRegisterConfigKenyaEntity holds connection and registration settings as ordinary
        /// properties. Password, CUPin, KenyaBasicAuthKey and KenyaInvoicePIN are strings stored as
        /// given, with no transformation in this class.
        /// </summary>
        private string _password;
        public string Password { get => _password; set => Set(ref _password, value); }
        private int _kenyaConfigurationType;
        public int KenyaConfigurationType { get => _kenyaConfigurationType; set => Set(ref _kenyaConfigurationType, value); }
        /// <summary>
        /// IPAddress is text that is not parsed here; IPAddress.Parse throws FormatException on
        /// malformed input. Port is an int with no range check, so a value outside 0 to 65535 is
        /// accepted here, but IPEndPoint throws ArgumentOutOfRangeException for it.
        /// </summary>
        private string _iPAddress;
        public string IPAddress { get => _iPAddress; set => Set(ref _iPAddress, value); }
        private int _port;
        public int Port { get => _port; set => Set(ref _port, value); }
        private string _serialNumber;
        public string SerialNumber { get => _serialNumber; set => Set(ref _serialNumber, value); }
        private string _kenyaBranchId;
        public string KenyaBranchId { get => _kenyaBranchId; set => Set(ref _kenyaBranchId, value); }
        private string _cUPin;
        public string CUPin { get => _cUPin; set => Set(ref _cUPin, value); }
        private string _kenyaBasicAuthKey;
        public string KenyaBasicAuthKey { get => _kenyaBasicAuthKey; set => Set(ref _kenyaBasicAuthKey, value); }
        private string _kenyaInvoicePIN;
        public string KenyaInvoicePIN { get => _kenyaInvoicePIN; set => Set(ref _kenyaInvoicePIN, value); }
        /// <summary>
        /// KenyaConnectionURL stays a string. Building a Uri from it throws UriFormatException when
        /// the text is not a valid absolute URI.
        /// </summary>
        private string _kenyaConnectionURL;
        public string KenyaConnectionURL { get => _kenyaConnectionURL; set => Set(ref _kenyaConnectionURL, value); }
    }

    public partial class ExpenseTypeEntity : BaseEntity
    {
        /// <summary>
        /// ExpenseTypeEntity pairs a string Code with a long ID and a free UnitOfMeasure. Isactive
        /// keeps this casing and starts false.
        /// </summary>
        private bool _isactive;
        public bool Isactive { get => _isactive; set => Set(ref _isactive, value); }
        private string _code;
        public string Code { get => _code; set => Set(ref _code, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
        private string _unitOfMeasure;
        public string UnitOfMeasure { get => _unitOfMeasure; set => Set(ref _unitOfMeasure, value); }
    }

    public partial class FEFTPaymentEntity : BaseEntity
    {
        /// <summary>
        /// FEFTPaymentEntity keeps documentNumber with a lower-case first letter, so bindings must
        /// match that name. Amount is stored as given, and IsCreditNote does not change its sign in
        /// this class.
        /// </summary>
        private string _tillno;
        public string Tillno { get => _tillno; set => Set(ref _tillno, value); }
        private string _cashierId;
        public string CashierId { get => _cashierId; set => Set(ref _cashierId, value); }
        private string _documentNumber;
        public string documentNumber { get => _documentNumber; set => Set(ref _documentNumber, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private string _tenderName;
        public string TenderName { get => _tenderName; set => Set(ref _tenderName, value); }
        private bool _isCreditNote;
        public bool IsCreditNote { get => _isCreditNote; set => Set(ref _isCreditNote, value); }
    }

    public partial class FieldTypeMasterEntity : BaseEntity
    {
        /// <summary>
        /// FieldTypeMasterEntity pairs a long ID with a FieldType string, and nothing enforces that
        /// either is unique.
        /// </summary>
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
        private string _fieldType;
        public string FieldType { get => _fieldType; set => Set(ref _fieldType, value); }
    }

    public partial class FileEntity : BaseEntity
    {
        /// <summary>
        /// FileEntity has three size members: FileSize as int, Size as long and StringFileSize as
        /// text. None is derived from File or from the others. A 3,221,225,472-byte size fits in
        /// Size but exceeds int.MaxValue (2,147,483,647) and cannot be held in FileSize.
        /// </summary>
        private string _fileName;
        public string FileName { get => _fileName; set => Set(ref _fileName, value); }
        private byte[] _file;
        public byte[] File { get => _file; set => Set(ref _file, value); }
        private int _fileSize;
        public int FileSize { get => _fileSize; set => Set(ref _fileSize, value); }
        private string _type;
        public string Type { get => _type; set => Set(ref _type, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        /// <summary>
        /// Enc is only a flag and does not transform File. Status and FileType are ints whose
        /// values are not constrained here.
        /// </summary>
        private bool _enc;
        public bool Enc { get => _enc; set => Set(ref _enc, value); }
        private DateTime? _modified;
        public DateTime? Modified { get => _modified; set => Set(ref _modified, value); }
        private string _stringFileSize;
        public string StringFileSize { get => _stringFileSize; set => Set(ref _stringFileSize, value); }
        private int _status;
        public int Status { get => _status; set => Set(ref _status, value); }
        private string _vendName;
        public string VendName { get => _vendName; set => Set(ref _vendName, value); }
        private long _size;
        public long Size { get => _size; set => Set(ref _size, value); }
        private int _fileType;
        public int FileType { get => _fileType; set => Set(ref _fileType, value); }
    }

    public partial class FinishHistoryDisplayEntity : BaseEntity
    {
        /// <summary>
        /// FinishHistoryDisplayEntity holds balances side by side with no arithmetic between them.
        /// TotalCredits and TotalDebits can differ, and the class does not report whether they
        /// agree.
        /// </summary>
        private decimal _totalCredits;
        public decimal TotalCredits { get => _totalCredits; set => Set(ref _totalCredits, value); }
        private decimal _totalDebits;
        public decimal TotalDebits { get => _totalDebits; set => Set(ref _totalDebits, value); }
        private decimal _aRBal;
        public decimal ARBal { get => _aRBal; set => Set(ref _aRBal, value); }
        private decimal _openRecInv;
        public decimal OpenRecInv { get => _openRecInv; set => Set(ref _openRecInv, value); }
        private decimal _aPBal;
        public decimal APBal { get => _aPBal; set => Set(ref _aPBal, value); }
        private decimal _openPayInv;
        public decimal OpenPayInv { get => _openPayInv; set => Set(ref _openPayInv, value); }
        private decimal _invBal;
        public decimal InvBal { get => _invBal; set => Set(ref _invBal, value); }
        private decimal _actInventoryBal;
        public decimal ActInventoryBal { get => _actInventoryBal; set => Set(ref _actInventoryBal, value); }
        /// <summary>
        /// SeparateDepositAccount and SeparatePrePayAccount are strings among decimals. Each sits
        /// next to the balance it relates to, DepositBalance and PrePayBalance, but nothing links
        /// them.
        /// </summary>
        private string _separateDepositAccount;
        public string SeparateDepositAccount { get => _separateDepositAccount; set => Set(ref _separateDepositAccount, value); }
        private decimal _depositBalance;
        public decimal DepositBalance { get => _depositBalance; set => Set(ref _depositBalance, value); }
        private decimal _salesDeposits;
        public decimal SalesDeposits { get => _salesDeposits; set => Set(ref _salesDeposits, value); }
        private string _separatePrePayAccount;
        public string SeparatePrePayAccount { get => _separatePrePayAccount; set => Set(ref _separatePrePayAccount, value); }
        private decimal _prePayBalance;
        public decimal PrePayBalance { get => _prePayBalance; set => Set(ref _prePayBalance, value); }
        private decimal _purchasePrepayments;
        public decimal PurchasePrepayments { get => _purchasePrepayments; set => Set(ref _purchasePrepayments, value); }
    }

    public partial class FormDocsEntity : BaseEntity
    {
        /// <summary>
        /// FormDocsEntity types Type as the PL_INV_SO_DocType enum, so a new instance starts at
        /// that enum's zero value. TypeDescription is separate text that does not follow Type.
        /// </summary>
        private string _name;
        public string Name { get => _name; set => Set(ref _name, value); }
        /// <summary>
        /// DocDefault and GlobalDoc are independent bools. Nothing here stops several entries from
        /// being marked default, so code that picks one default must resolve duplicates.
        /// </summary>
        private bool _docDefault;
        public bool DocDefault { get => _docDefault; set => Set(ref _docDefault, value); }
        private PL_INV_SO_DocType _type;
        public PL_INV_SO_DocType Type { get => _type; set => Set(ref _type, value); }
        private string _printer;
        public string Printer { get => _printer; set => Set(ref _printer, value); }
        private string _form;
        public string Form { get => _form; set => Set(ref _form, value); }
        private string _typeDescription;
        public string TypeDescription { get => _typeDescription; set => Set(ref _typeDescription, value); }
        private bool _globalDoc;
        public bool GlobalDoc { get => _globalDoc; set => Set(ref _globalDoc, value); }
    }

    public partial class FormLabelDocsEntity : BaseEntity
    {
        /// <summary>
        /// FormLabelDocsEntity has the same printer, name, form and flag members as FormDocsEntity,
        /// but no Type or TypeDescription.
        /// </summary>
        private string _printer;
        public string Printer { get => _printer; set => Set(ref _printer, value); }
        private string _name;
        public string Name { get => _name; set => Set(ref _name, value); }
        private bool _docDefault;
        public bool DocDefault { get => _docDefault; set => Set(ref _docDefault, value); }
        private string _form;
        public string Form { get => _form; set => Set(ref _form, value); }
        private bool _globalDoc;
        public bool GlobalDoc { get => _globalDoc; set => Set(ref _globalDoc, value); }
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
        /// <summary>
        /// FormsPTBLEntity pairs a PrinterName with a UseDefault flag. The flag starts false, and
        /// PrinterName is kept whatever the flag's value.
        /// </summary>
        private string _printerName;
        public string PrinterName { get => _printerName; set => Set(ref _printerName, value); }
        private bool _useDefault;
        public bool UseDefault { get => _useDefault; set => Set(ref _useDefault, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
    }

    public partial class FreehandQuotesEntity : BaseEntity
    {
        /// <summary>
        /// FreehandQuotesEntity stores the quantities, prices, costs and totals of a quote line
        /// separately, and none is calculated here. Qty 2 and Price 10 leave Amount at 0 until a
        /// caller assigns 20 or any other value.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private decimal _price;
        public decimal Price { get => _price; set => Set(ref _price, value); }
        private decimal _cost;
        public decimal Cost { get => _cost; set => Set(ref _cost, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private string _partDesc;
        public string PartDesc { get => _partDesc; set => Set(ref _partDesc, value); }
        /// <summary>
        /// DiscountPercentage, Discount and MarkUp are independent decimals. Changing the
        /// percentage does not recompute Discount or Amount.
        /// </summary>
        private decimal _discountPercentage;
        public decimal DiscountPercentage { get => _discountPercentage; set => Set(ref _discountPercentage, value); }
        private decimal _markUp;
        public decimal MarkUp { get => _markUp; set => Set(ref _markUp, value); }
        private string _vendName;
        public string VendName { get => _vendName; set => Set(ref _vendName, value); }
        /// <summary>
        /// ContainerItemID and UpsellItemGuid are Guid? values, separate from the IsContainerItem
        /// and IsUpsellItem flags. A flag can be true while its id is null, so code using the id
        /// must check HasValue.
        /// </summary>
        private Guid? _containerItemID;
        public Guid? ContainerItemID { get => _containerItemID; set => Set(ref _containerItemID, value); }
        /// <summary>
        /// TaxObj is typed as object, so readers must cast it. A direct cast to the wrong type
        /// throws InvalidCastException, while the as operator returns null instead.
        /// </summary>
        private object _taxObj;
        public object TaxObj { get => _taxObj; set => Set(ref _taxObj, value); }
        /// <summary>
        /// IsCurrencyDifferes keeps this spelling. IsDiscountTax and Tax next to it are independent
        /// of each other and of TaxCode.
        /// </summary>
        private bool _isCurrencyDifferes;
        public bool IsCurrencyDifferes { get => _isCurrencyDifferes; set => Set(ref _isCurrencyDifferes, value); }
        private bool _isDiscountTax;
        public bool IsDiscountTax { get => _isDiscountTax; set => Set(ref _isDiscountTax, value); }
        private decimal _tax;
        public decimal Tax { get => _tax; set => Set(ref _tax, value); }
        private string _salesName;
        public string SalesName { get => _salesName; set => Set(ref _salesName, value); }
        /// <summary>
        /// LineField1 to LineField12 and InvField1 to InvField6 are two separate groups of free
        /// strings, with no mapping between them.
        /// </summary>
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
        private bool _isUpsellItem;
        public bool IsUpsellItem { get => _isUpsellItem; set => Set(ref _isUpsellItem, value); }
        private bool _isUpsellItemLaunched;
        public bool IsUpsellItemLaunched { get => _isUpsellItemLaunched; set => Set(ref _isUpsellItemLaunched, value); }
        private bool _isVisible;
        public bool IsVisible { get => _isVisible; set => Set(ref _isVisible, value); }
        private bool _isContainerItem;
        public bool IsContainerItem { get => _isContainerItem; set => Set(ref _isContainerItem, value); }
        private decimal _totalCost;
        public decimal TotalCost { get => _totalCost; set => Set(ref _totalCost, value); }
        private decimal _discount;
        public decimal Discount { get => _discount; set => Set(ref _discount, value); }
        private bool _isDelCost;
        public bool IsDelCost { get => _isDelCost; set => Set(ref _isDelCost, value); }
        private Guid? _upsellItemGuid;
        public Guid? UpsellItemGuid { get => _upsellItemGuid; set => Set(ref _upsellItemGuid, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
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
        /// <summary>
        /// PreviousSalesPerson is kept beside SalesName, and changing one does not update the
        /// other.
        /// </summary>
        private string _previousSalesPerson;
        public string PreviousSalesPerson { get => _previousSalesPerson; set => Set(ref _previousSalesPerson, value); }
        private string _partExtendedDesc;
        public string PartExtendedDesc { get => _partExtendedDesc; set => Set(ref _partExtendedDesc, value); }
        /// <summary>
        /// ItemWeight and VolumetricWeight are decimals, and UnitOfMeasureWeight stores their unit
        /// as text. No conversion happens here.
        /// </summary>
        private decimal _itemWeight;
        public decimal ItemWeight { get => _itemWeight; set => Set(ref _itemWeight, value); }
        private decimal _volumetricWeight;
        public decimal VolumetricWeight { get => _volumetricWeight; set => Set(ref _volumetricWeight, value); }
        private int _imageCount;
        public int ImageCount { get => _imageCount; set => Set(ref _imageCount, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        /// <summary>
        /// BillingMethod is a single int here, compared with the BillingMethods int in
        /// DeliveryMethodRatesServicesEntity. Matching them is left to callers.
        /// </summary>
        private int _billingMethod;
        public int BillingMethod { get => _billingMethod; set => Set(ref _billingMethod, value); }
        private decimal _costPriceValue;
        public decimal CostPriceValue { get => _costPriceValue; set => Set(ref _costPriceValue, value); }
        private string _unitOfMeasureWeight;
        public string UnitOfMeasureWeight { get => _unitOfMeasureWeight; set => Set(ref _unitOfMeasureWeight, value); }
        /// <summary>
        /// IsContPriceDefault and IsContPriceOverride are separate flags, so both can be true at
        /// once. CostPriceValue and CostPriceTotal next to them are not derived from each other.
        /// </summary>
        private bool _isContPriceDefault;
        public bool IsContPriceDefault { get => _isContPriceDefault; set => Set(ref _isContPriceDefault, value); }
        private decimal _costPriceTotal;
        public decimal CostPriceTotal { get => _costPriceTotal; set => Set(ref _costPriceTotal, value); }
        private bool _isContPriceOverride;
        public bool IsContPriceOverride { get => _isContPriceOverride; set => Set(ref _isContPriceOverride, value); }
        private string _projectNumber;
        public string ProjectNumber { get => _projectNumber; set => Set(ref _projectNumber, value); }
    }

    public partial class GLEntryHelperEntity : BaseEntity
    {
        /// <summary>
        /// GLEntryHelperEntity groups account and setting strings that DAHelperEntity reaches
        /// through its GLHelper reference. All members are strings that start null.
        /// </summary>
        private string _linkedAcctTrans_CurrentEarnings;
        public string LinkedAcctTrans_CurrentEarnings { get => _linkedAcctTrans_CurrentEarnings; set => Set(ref _linkedAcctTrans_CurrentEarnings, value); }
        private string _currencyCode;
        public string CurrencyCode { get => _currencyCode; set => Set(ref _currencyCode, value); }
        private string _inventoryFix;
        public string InventoryFix { get => _inventoryFix; set => Set(ref _inventoryFix, value); }
        /// <summary>
        /// CurrentUser is stored here independently of the UserName members of other classes, so
        /// each must be filled by its own caller.
        /// </summary>
        private string _currentUser;
        public string CurrentUser { get => _currentUser; set => Set(ref _currentUser, value); }
        private string _linkedAcctCY_CurrentEarnings;
        public string LinkedAcctCY_CurrentEarnings { get => _linkedAcctCY_CurrentEarnings; set => Set(ref _linkedAcctCY_CurrentEarnings, value); }
        private string _linkedAcctCY_RetainedEarnings;
        public string LinkedAcctCY_RetainedEarnings { get => _linkedAcctCY_RetainedEarnings; set => Set(ref _linkedAcctCY_RetainedEarnings, value); }
        private string _linkedAcctTrans_CurrencyExchange;
        public string LinkedAcctTrans_CurrencyExchange { get => _linkedAcctTrans_CurrencyExchange; set => Set(ref _linkedAcctTrans_CurrencyExchange, value); }
        private string _linkedAcctTrans_DeliveryAdvice;
        public string LinkedAcctTrans_DeliveryAdvice { get => _linkedAcctTrans_DeliveryAdvice; set => Set(ref _linkedAcctTrans_DeliveryAdvice, value); }
        private string _linkedAcctCY_Workshop;
        public string LinkedAcctCY_Workshop { get => _linkedAcctCY_Workshop; set => Set(ref _linkedAcctCY_Workshop, value); }
    }

    public partial class GLSegmentEntity : BaseEntity
    {
        /// <summary>
        /// GLSegmentEntity keeps its prefixed names, intSeg1Length and intSeg1Format, as they
        /// stand. Its lengths and formats are ints with no range check.
        /// </summary>
        private int _intSeg1Length;
        public int intSeg1Length { get => _intSeg1Length; set => Set(ref _intSeg1Length, value); }
        private string _strGLAccountSegment;
        public string strGLAccountSegment { get => _strGLAccountSegment; set => Set(ref _strGLAccountSegment, value); }
        private int _intSeg1Format;
        public int intSeg1Format { get => _intSeg1Format; set => Set(ref _intSeg1Format, value); }
    }

    public partial class GLSegmentFormatSetupEntity : BaseEntity
    {
        /// <summary>
        /// GLSegmentFormatSetupEntity lays out ten fixed name, format and length triples instead of
        /// a collection. Code that handles segment n must pick the members by name, and unused
        /// segments keep null names with zero Format and Length.
        /// </summary>
        private string _seg1Name;
        public string Seg1Name { get => _seg1Name; set => Set(ref _seg1Name, value); }
        private int _seg1Format;
        public int Seg1Format { get => _seg1Format; set => Set(ref _seg1Format, value); }
        private int _seg1Length;
        public int Seg1Length { get => _seg1Length; set => Set(ref _seg1Length, value); }
        private string _seg2Name;
        public string Seg2Name { get => _seg2Name; set => Set(ref _seg2Name, value); }
        private int _seg2Format;
        public int Seg2Format { get => _seg2Format; set => Set(ref _seg2Format, value); }
        private int _seg2Length;
        public int Seg2Length { get => _seg2Length; set => Set(ref _seg2Length, value); }
        private string _seg3Name;
        public string Seg3Name { get => _seg3Name; set => Set(ref _seg3Name, value); }
        private int _seg3Format;
        public int Seg3Format { get => _seg3Format; set => Set(ref _seg3Format, value); }
        private int _seg3Length;
        public int Seg3Length { get => _seg3Length; set => Set(ref _seg3Length, value); }
        private string _seg4Name;
        public string Seg4Name { get => _seg4Name; set => Set(ref _seg4Name, value); }
        private int _seg4Format;
        public int Seg4Format { get => _seg4Format; set => Set(ref _seg4Format, value); }
        private int _seg4Length;
        public int Seg4Length { get => _seg4Length; set => Set(ref _seg4Length, value); }
        private string _seg5Name;
        public string Seg5Name { get => _seg5Name; set => Set(ref _seg5Name, value); }
        private int _seg5Format;
        public int Seg5Format { get => _seg5Format; set => Set(ref _seg5Format, value); }
        private int _seg5Length;
        public int Seg5Length { get => _seg5Length; set => Set(ref _seg5Length, value); }
        private string _seg6Name;
        public string Seg6Name { get => _seg6Name; set => Set(ref _seg6Name, value); }
        private int _seg6Format;
        public int Seg6Format { get => _seg6Format; set => Set(ref _seg6Format, value); }
        private int _seg6Length;
        public int Seg6Length { get => _seg6Length; set => Set(ref _seg6Length, value); }
        private string _seg7Name;
        public string Seg7Name { get => _seg7Name; set => Set(ref _seg7Name, value); }
        private int _seg7Format;
        public int Seg7Format { get => _seg7Format; set => Set(ref _seg7Format, value); }
        private int _seg7Length;
        public int Seg7Length { get => _seg7Length; set => Set(ref _seg7Length, value); }
        private string _seg8Name;
        public string Seg8Name { get => _seg8Name; set => Set(ref _seg8Name, value); }
        private int _seg8Format;
        public int Seg8Format { get => _seg8Format; set => Set(ref _seg8Format, value); }
        private int _seg8Length;
        public int Seg8Length { get => _seg8Length; set => Set(ref _seg8Length, value); }
        private string _seg9Name;
        public string Seg9Name { get => _seg9Name; set => Set(ref _seg9Name, value); }
        private int _seg9Format;
        public int Seg9Format { get => _seg9Format; set => Set(ref _seg9Format, value); }
        private int _seg9Length;
        public int Seg9Length { get => _seg9Length; set => Set(ref _seg9Length, value); }
        private string _seg10Name;
        public string Seg10Name { get => _seg10Name; set => Set(ref _seg10Name, value); }
        private int _seg10Format;
        public int Seg10Format { get => _seg10Format; set => Set(ref _seg10Format, value); }
        private int _seg10Length;
        public int Seg10Length { get => _seg10Length; set => Set(ref _seg10Length, value); }
    }

    public partial class GLSegmentSetupEntity : BaseEntity
    {
        /// <summary>
        /// GLSegmentSetupEntity holds a single Code string.
        /// </summary>
        private string _code;
        public string Code { get => _code; set => Set(ref _code, value); }
    }

    public partial class GetAdvanceSearchFormDataSetEntity : BaseEntity
    {
        /// <summary>
        /// GetAdvanceSearchFormDataSetEntity makes StartDate nullable but not EndDate. An unset
        /// EndDate reads DateTime.MinValue, so a range filter built from an unfilled instance ends
        /// before any real date.
        /// </summary>
        private string _checkedFilterFieldName;
        public string CheckedFilterFieldName { get => _checkedFilterFieldName; set => Set(ref _checkedFilterFieldName, value); }
        /// <summary>
        /// SalesType, PurchaseType, ModuleType and SelectedIndexDocumentShort are ints that default
        /// to 0, so 0 is what an unset choice reads as.
        /// </summary>
        private int _salesType;
        public int SalesType { get => _salesType; set => Set(ref _salesType, value); }
        private int _purchaseType;
        public int PurchaseType { get => _purchaseType; set => Set(ref _purchaseType, value); }
        private int _selectedIndexDocumentShort;
        public int SelectedIndexDocumentShort { get => _selectedIndexDocumentShort; set => Set(ref _selectedIndexDocumentShort, value); }
        private string _searchText;
        public string SearchText { get => _searchText; set => Set(ref _searchText, value); }
        private int _moduleType;
        public int ModuleType { get => _moduleType; set => Set(ref _moduleType, value); }
        private DateTime? _startDate;
        public DateTime? StartDate { get => _startDate; set => Set(ref _startDate, value); }
        private DateTime _endDate;
        public DateTime EndDate { get => _endDate; set => Set(ref _endDate, value); }
    }

    public partial class GetCustomerAdvSearchPickerSetEntity : BaseEntity
    {
        /// <summary>
        /// GetCustomerAdvSearchPickerSetEntity has the same two string members as
        /// GetVendorAdvSearchPickerSetEntity: the name of the filter field and the search text.
        /// </summary>
        private string _checkedFilterFieldName;
        public string CheckedFilterFieldName { get => _checkedFilterFieldName; set => Set(ref _checkedFilterFieldName, value); }
        private string _searchText;
        public string SearchText { get => _searchText; set => Set(ref _searchText, value); }
    }

    public partial class GetCustomerDataSetEntity : BaseEntity
    {
        /// <summary>
        /// Childrens is a single string, spelled as it stands. InActive and BPToolsMode start
        /// false.
        /// </summary>
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _custNameInDB;
        public string CustNameInDB { get => _custNameInDB; set => Set(ref _custNameInDB, value); }
        private bool _inActive;
        public bool InActive { get => _inActive; set => Set(ref _inActive, value); }
        private bool _bPToolsMode;
        public bool BPToolsMode { get => _bPToolsMode; set => Set(ref _bPToolsMode, value); }
        private string _customerNumber;
        public string CustomerNumber { get => _customerNumber; set => Set(ref _customerNumber, value); }
        private string _childrens;
        public string Childrens { get => _childrens; set => Set(ref _childrens, value); }
    }

    public partial class GetInvForecastingSetEntity : BaseEntity
    {
        /// <summary>
        /// GetInvForecastingSetEntity makes both StartDate and FinishDate nullable. An open-ended
        /// range can therefore be expressed, but callers must handle null on either side.
        /// </summary>
        private bool _isCompanyChecked;
        public bool IsCompanyChecked { get => _isCompanyChecked; set => Set(ref _isCompanyChecked, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private DateTime? _startDate;
        public DateTime? StartDate { get => _startDate; set => Set(ref _startDate, value); }
        private DateTime? _finishDate;
        public DateTime? FinishDate { get => _finishDate; set => Set(ref _finishDate, value); }
        private string _category;
        public string Category { get => _category; set => Set(ref _category, value); }
    }

    public partial class GetInvInvExtDataEntity : BaseEntity
    {
    }

    public partial class GetPurchaseDocumentSetEntity : BaseEntity
    {
        /// <summary>
        /// The selected-index members default to 0, which is also a valid first-item index. An
        /// unset index therefore cannot be told apart from choosing the first entry.
        /// </summary>
        private int _quotesSelectedIndex;
        public int QuotesSelectedIndex { get => _quotesSelectedIndex; set => Set(ref _quotesSelectedIndex, value); }
        private string _sqLocation;
        public string SqLocation { get => _sqLocation; set => Set(ref _sqLocation, value); }
        private int _createReturn;
        public int CreateReturn { get => _createReturn; set => Set(ref _createReturn, value); }
        private int _locationSelectedIndex;
        public int LocationSelectedIndex { get => _locationSelectedIndex; set => Set(ref _locationSelectedIndex, value); }
        private int _departmentSelectedIndex;
        public int DepartmentSelectedIndex { get => _departmentSelectedIndex; set => Set(ref _departmentSelectedIndex, value); }
        private int _sqDept;
        public int SqDept { get => _sqDept; set => Set(ref _sqDept, value); }
        /// <summary>
        /// TypePOPIToFindEnumValue is a decimal. Turning it into an enum needs an explicit int
        /// conversion, which truncates toward zero, so 2.7 becomes 2.
        /// </summary>
        private decimal _typePOPIToFindEnumValue;
        public decimal TypePOPIToFindEnumValue { get => _typePOPIToFindEnumValue; set => Set(ref _typePOPIToFindEnumValue, value); }
        private bool _isCriteriaWorkflow;
        public bool IsCriteriaWorkflow { get => _isCriteriaWorkflow; set => Set(ref _isCriteriaWorkflow, value); }
        /// <summary>
        /// DocumentStartDate and DocumentEndDate are both non-nullable and read DateTime.MinValue
        /// until set. IsFilter is a separate flag that does not clear them.
        /// </summary>
        private DateTime _documentStartDate;
        public DateTime DocumentStartDate { get => _documentStartDate; set => Set(ref _documentStartDate, value); }
        private DateTime _documentEndDate;
        public DateTime DocumentEndDate { get => _documentEndDate; set => Set(ref _documentEndDate, value); }
        private bool _isFilter;
        public bool IsFilter { get => _isFilter; set => Set(ref _isFilter, value); }
        private string _vendorNameLabel;
        public string VendorNameLabel { get => _vendorNameLabel; set => Set(ref _vendorNameLabel, value); }
    }

    public partial class GetSerialNumbersAlreadyExistsEntity : BaseEntity
    {
        /// <summary>
        /// GetSerialNumbersAlreadyExistsEntity holds Status, StatusExt and Type as ints, and
        /// DocNumber and DocNumberExt as strings. SerialNumberCount is not tied to any collection.
        /// </summary>
        private string _docNumber;
        public string DocNumber { get => _docNumber; set => Set(ref _docNumber, value); }
        private int _status;
        public int Status { get => _status; set => Set(ref _status, value); }
        private string _locName;
        public string LocName { get => _locName; set => Set(ref _locName, value); }
        private string _binId;
        public string BinId { get => _binId; set => Set(ref _binId, value); }
        private int _statusExt;
        public int StatusExt { get => _statusExt; set => Set(ref _statusExt, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private int _serialNumberCount;
        public int SerialNumberCount { get => _serialNumberCount; set => Set(ref _serialNumberCount, value); }
        private string _docNumberExt;
        public string DocNumberExt { get => _docNumberExt; set => Set(ref _docNumberExt, value); }
    }

    public partial class GetVendorAdvSearchPickerSetEntity : BaseEntity
    {
        /// <summary>
        /// GetVendorAdvSearchPickerSetEntity matches the customer picker class member for member.
        /// </summary>
        private string _checkedFilterFieldName;
        public string CheckedFilterFieldName { get => _checkedFilterFieldName; set => Set(ref _checkedFilterFieldName, value); }
        private string _searchText;
        public string SearchText { get => _searchText; set => Set(ref _searchText, value); }
    }

    public partial class GetVendorPickerFormDataSetEntity : BaseEntity
    {
        /// <summary>
        /// GetVendorPickerFormDataSetEntity keeps SQCurrency and HomeCurrencyCode as separate
        /// strings. Option is an int with no range check.
        /// </summary>
        private string _sQCurrency;
        public string SQCurrency { get => _sQCurrency; set => Set(ref _sQCurrency, value); }
        private bool _isActive;
        public bool IsActive { get => _isActive; set => Set(ref _isActive, value); }
        private bool _isInvoice;
        public bool IsInvoice { get => _isInvoice; set => Set(ref _isInvoice, value); }
        private string _homeCurrencyCode;
        public string HomeCurrencyCode { get => _homeCurrencyCode; set => Set(ref _homeCurrencyCode, value); }
        private string _sQUserName;
        public string SQUserName { get => _sQUserName; set => Set(ref _sQUserName, value); }
        private int _option;
        public int Option { get => _option; set => Set(ref _option, value); }
    }

    public partial class HPContractAmountEntity : BaseEntity
    {
        /// <summary>
        /// Payments is nullable but PenaltyArrears is not. Adding them uses the lifted operator, so
        /// a null Payments plus 25 gives null rather than 25.
        /// </summary>
        private decimal? _payments;
        public decimal? Payments { get => _payments; set => Set(ref _payments, value); }
        private decimal _penaltyArrears;
        public decimal PenaltyArrears { get => _penaltyArrears; set => Set(ref _penaltyArrears, value); }
    }

    public partial class HPEnquiryEntity : BaseEntity
    {
        /// <summary>
        /// HPEnquiryEntity stores TotalDue, AvailableDiscount, Balance and EarlySettlement
        /// independently, and none is computed from the others. From and To are non-nullable and
        /// read DateTime.MinValue until set.
        /// </summary>
        private decimal _totalDue;
        public decimal TotalDue { get => _totalDue; set => Set(ref _totalDue, value); }
        private decimal _availableDiscount;
        public decimal AvailableDiscount { get => _availableDiscount; set => Set(ref _availableDiscount, value); }
        private decimal _balance;
        public decimal Balance { get => _balance; set => Set(ref _balance, value); }
        /// <summary>
        /// Period is an int with no range check, and it is not derived from the From and To dates.
        /// </summary>
        private int _period;
        public int Period { get => _period; set => Set(ref _period, value); }
        private DateTime _from;
        public DateTime From { get => _from; set => Set(ref _from, value); }
        private DateTime _to;
        public DateTime To { get => _to; set => Set(ref _to, value); }
        private decimal _earlySettlement;
        public decimal EarlySettlement { get => _earlySettlement; set => Set(ref _earlySettlement, value); }
    }
}
