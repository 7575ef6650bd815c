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

namespace Palladium.Entities.Inventory
{
    public partial class InvAdjustmentsDocEntity : BaseEntity
    {
        private string _number;
        public string Number { get { return _number; } set { _number = value; OnPropertyChanged(nameof(Number)); } }
    }

    public partial class InvAdjustmentsEntity : BaseEntity
    {
    }

    public partial class InvAdjustmentsHelperEntity : BaseEntity
    {
    }

    public partial class InvRepackDocEntity : BaseEntity
    {
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private int? _dept;
        public int? Dept { get { return _dept; } set { _dept = value; OnPropertyChanged(nameof(Dept)); } }
        private string _repackDocIDText;
        public string RepackDocIDText { get { return _repackDocIDText; } set { _repackDocIDText = value; OnPropertyChanged(nameof(RepackDocIDText)); } }
        private string _repackagingReasonCode;
        public string RepackagingReasonCode { get { return _repackagingReasonCode; } set { _repackagingReasonCode = value; OnPropertyChanged(nameof(RepackagingReasonCode)); } }
        private long _jourID;
        public long JourID { get { return _jourID; } set { _jourID = value; OnPropertyChanged(nameof(JourID)); } }
        private string _comment;
        public string Comment { get { return _comment; } set { _comment = value; OnPropertyChanged(nameof(Comment)); } }
        private decimal _totalWeightOriginal;
        public decimal TotalWeightOriginal { get { return _totalWeightOriginal; } set { _totalWeightOriginal = value; OnPropertyChanged(nameof(TotalWeightOriginal)); } }
        private decimal _totalWeightRepackaged;
        public decimal TotalWeightRepackaged { get { return _totalWeightRepackaged; } set { _totalWeightRepackaged = value; OnPropertyChanged(nameof(TotalWeightRepackaged)); } }
        private decimal _totalCostOriginal;
        public decimal TotalCostOriginal { get { return _totalCostOriginal; } set { _totalCostOriginal = value; OnPropertyChanged(nameof(TotalCostOriginal)); } }
        private decimal _totalCostRepackaged;
        public decimal TotalCostRepackaged { get { return _totalCostRepackaged; } set { _totalCostRepackaged = value; OnPropertyChanged(nameof(TotalCostRepackaged)); } }
    }

    public partial class InvRepackingHelperEntity : BaseEntity
    {
        private long _journalID;
        public long JournalID { get { return _journalID; } set { _journalID = value; OnPropertyChanged(nameof(JournalID)); } }
        private string _batchOutItems;
        public string BatchOutItems { get { return _batchOutItems; } set { _batchOutItems = value; OnPropertyChanged(nameof(BatchOutItems)); } }
        private long _nextDocNumber;
        public long NextDocNumber { get { return _nextDocNumber; } set { _nextDocNumber = value; OnPropertyChanged(nameof(NextDocNumber)); } }
        private string _comment;
        public string Comment { get { return _comment; } set { _comment = value; OnPropertyChanged(nameof(Comment)); } }
        private string _docNumber;
        public string DocNumber { get { return _docNumber; } set { _docNumber = value; OnPropertyChanged(nameof(DocNumber)); } }
        private string _tempGuid;
        public string TempGuid { get { return _tempGuid; } set { _tempGuid = value; OnPropertyChanged(nameof(TempGuid)); } }
        private decimal _originalWeight;
        public decimal OriginalWeight { get { return _originalWeight; } set { _originalWeight = value; OnPropertyChanged(nameof(OriginalWeight)); } }
        private decimal _originalCost;
        public decimal OriginalCost { get { return _originalCost; } set { _originalCost = value; OnPropertyChanged(nameof(OriginalCost)); } }
        private decimal _repackagedWeight;
        public decimal RepackagedWeight { get { return _repackagedWeight; } set { _repackagedWeight = value; OnPropertyChanged(nameof(RepackagedWeight)); } }
        private decimal _repackagedCost;
        public decimal RepackagedCost { get { return _repackagedCost; } set { _repackagedCost = value; OnPropertyChanged(nameof(RepackagedCost)); } }
        private List<string> _reasonsList;
        public List<string> ReasonsList { get { return _reasonsList; } set { _reasonsList = value; OnPropertyChanged(nameof(ReasonsList)); } }
        private string _selectedReason;
        public string SelectedReason { get { return _selectedReason; } set { _selectedReason = value; OnPropertyChanged(nameof(SelectedReason)); } }
        private List<string> _departmentList;
        public List<string> DepartmentList { get { return _departmentList; } set { _departmentList = value; OnPropertyChanged(nameof(DepartmentList)); } }
        private string _selectedDepartment;
        public string SelectedDepartment { get { return _selectedDepartment; } set { _selectedDepartment = value; OnPropertyChanged(nameof(SelectedDepartment)); } }
        private ObservableCollection<RepackingItemsEntity> _originalItems;
        public ObservableCollection<RepackingItemsEntity> OriginalItems { get { return _originalItems; } set { _originalItems = value; OnPropertyChanged(nameof(OriginalItems)); } }
        private ObservableCollection<RepackingItemsEntity> _repackagedItems;
        public ObservableCollection<RepackingItemsEntity> RepackagedItems { get { return _repackagedItems; } set { _repackagedItems = value; OnPropertyChanged(nameof(RepackagedItems)); } }
        private DateTime _documentDate;
        public DateTime DocumentDate { get { return _documentDate; } set { _documentDate = value; OnPropertyChanged(nameof(DocumentDate)); } }
        private string _exceptionData;
        public string ExceptionData { get { return _exceptionData; } set { _exceptionData = value; OnPropertyChanged(nameof(ExceptionData)); } }
        private string _pL_DepartmentEnabled;
        public string PL_DepartmentEnabled { get { return _pL_DepartmentEnabled; } set { _pL_DepartmentEnabled = value; OnPropertyChanged(nameof(PL_DepartmentEnabled)); } }
        private bool _pL_NonIntegratedStock;
        public bool PL_NonIntegratedStock { get { return _pL_NonIntegratedStock; } set { _pL_NonIntegratedStock = value; OnPropertyChanged(nameof(PL_NonIntegratedStock)); } }
        private string _pL_HomeCurrencyCode;
        public string PL_HomeCurrencyCode { get { return _pL_HomeCurrencyCode; } set { _pL_HomeCurrencyCode = value; OnPropertyChanged(nameof(PL_HomeCurrencyCode)); } }
        private string _pL_CurrentUser;
        public string PL_CurrentUser { get { return _pL_CurrentUser; } set { _pL_CurrentUser = value; OnPropertyChanged(nameof(PL_CurrentUser)); } }
    }

    public partial class RepackingItemsEntity : BaseEntity
    {
        private decimal _quantity;
        public decimal Quantity { get { return _quantity; } set { _quantity = value; OnPropertyChanged(nameof(Quantity)); } }
        private string _number;
        public string Number { get { return _number; } set { _number = value; OnPropertyChanged(nameof(Number)); } }
        private List<SerialNumberEntity> _userData;
        public List<SerialNumberEntity> UserData { get { return _userData; } set { _userData = value; OnPropertyChanged(nameof(UserData)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private string _serialLot;
        public string SerialLot { get { return _serialLot; } set { _serialLot = value; OnPropertyChanged(nameof(SerialLot)); } }
        private decimal _unitWeight;
        public decimal UnitWeight { get { return _unitWeight; } set { _unitWeight = value; OnPropertyChanged(nameof(UnitWeight)); } }
        private bool _isInventorySerialNumberType;
        public bool IsInventorySerialNumberType { get { return _isInventorySerialNumberType; } set { _isInventorySerialNumberType = value; OnPropertyChanged(nameof(IsInventorySerialNumberType)); } }
        private decimal _unitCost;
        public decimal UnitCost { get { return _unitCost; } set { _unitCost = value; OnPropertyChanged(nameof(UnitCost)); } }
        private decimal _totalWeight;
        public decimal TotalWeight { get { return _totalWeight; } set { _totalWeight = value; OnPropertyChanged(nameof(TotalWeight)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private bool _serialDimensionFlag;
        public bool SerialDimensionFlag { get { return _serialDimensionFlag; } set { _serialDimensionFlag = value; OnPropertyChanged(nameof(SerialDimensionFlag)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private bool _isOriginalItem;
        public bool IsOriginalItem { get { return _isOriginalItem; } set { _isOriginalItem = value; OnPropertyChanged(nameof(IsOriginalItem)); } }
    }

    public partial class WmsImportEntity : BaseEntity
    {
        private bool _isRowSelected;
        public bool IsRowSelected { get { return _isRowSelected; } set { _isRowSelected = value; OnPropertyChanged(nameof(IsRowSelected)); } }
        private string _fileName;
        public string FileName { get { return _fileName; } set { _fileName = value; OnPropertyChanged(nameof(FileName)); } }
        private byte[] _file;
        public byte[] File { get { return _file; } set { _file = value; OnPropertyChanged(nameof(File)); } }
    }
}
