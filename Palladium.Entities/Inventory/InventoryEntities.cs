/*
 * Declares inventory data carriers that all derive from BaseEntity. They are the base-class parts
 * of the three adjustment types plus the item Number of an adjustment line, a repack document
 * header, a repack helper, a repack item line, and a WmsImportEntity row holding a file. The
 * helper carries the original and repackaged item collections, lookup lists and flags. Each
 * property stores through Set into its own backing field. No class here computes totals or checks
 * its values, so callers set derived figures themselves.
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

namespace Palladium.Entities.Inventory
{
    public partial class InvAdjustmentsDocEntity : BaseEntity
    {
        /// <summary>
        /// Number is declared in this part of the partial class, next to the BaseEntity base, and
        /// gives each adjustment line its item.
        /// </summary>
        private string _number;
        public string Number { get => _number; set => Set(ref _number, value); }
    }

    public partial class InvAdjustmentsEntity : BaseEntity
    {
    }

    public partial class InvAdjustmentsHelperEntity : BaseEntity
    {
    }

    public partial class InvRepackDocEntity : BaseEntity
    {
        /// <summary>
        /// JournalDate is a non-nullable DateTime and reads DateTime.MinValue until set.
        /// </summary>
        private DateTime _journalDate;
        public DateTime JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        /// <summary>
        /// Dept is int?, so null means no department, unlike the non-nullable int Dept of
        /// InvAdjustmentsEntity.
        /// </summary>
        private int? _dept;
        public int? Dept { get => _dept; set => Set(ref _dept, value); }
        /// <summary>
        /// The document ID travels as text in RepackDocIDText, while the journal is a long in
        /// JourID.
        /// </summary>
        private string _repackDocIDText;
        public string RepackDocIDText { get => _repackDocIDText; set => Set(ref _repackDocIDText, value); }
        private string _repackagingReasonCode;
        public string RepackagingReasonCode { get => _repackagingReasonCode; set => Set(ref _repackagingReasonCode, value); }
        private long _jourID;
        public long JourID { get => _jourID; set => Set(ref _jourID, value); }
        private string _comment;
        public string Comment { get => _comment; set => Set(ref _comment, value); }
        /// <summary>
        /// The original and repackaged totals are separate stored decimals. Nothing here compares
        /// them, so weights of 10 and 9.5, or costs of 50 and 48, are accepted as they are.
        /// </summary>
        private decimal _totalWeightOriginal;
        public decimal TotalWeightOriginal { get => _totalWeightOriginal; set => Set(ref _totalWeightOriginal, value); }
        private decimal _totalWeightRepackaged;
        public decimal TotalWeightRepackaged { get => _totalWeightRepackaged; set => Set(ref _totalWeightRepackaged, value); }
        private decimal _totalCostOriginal;
        public decimal TotalCostOriginal { get => _totalCostOriginal; set => Set(ref _totalCostOriginal, value); }
        private decimal _totalCostRepackaged;
        public decimal TotalCostRepackaged { get => _totalCostRepackaged; set => Set(ref _totalCostRepackaged, value); }
    }

    public partial class InvRepackingHelperEntity : BaseEntity
    {
        /// <summary>
        /// JournalID on the helper corresponds to the field named JourID on InvRepackDocEntity; the
        /// names differ, so copies map them by hand.
        /// </summary>
        private long _journalID;
        public long JournalID { get => _journalID; set => Set(ref _journalID, value); }
        /// <summary>
        /// BatchOutItems is a single string, not a list.
        /// </summary>
        private string _batchOutItems;
        public string BatchOutItems { get => _batchOutItems; set => Set(ref _batchOutItems, value); }
        /// <summary>
        /// NextDocNumber is a long and DocNumber a string, as in InvAdjustmentsHelperEntity, so
        /// moving between them needs a conversion.
        /// </summary>
        private long _nextDocNumber;
        public long NextDocNumber { get => _nextDocNumber; set => Set(ref _nextDocNumber, value); }
        private string _comment;
        public string Comment { get => _comment; set => Set(ref _comment, value); }
        private string _docNumber;
        public string DocNumber { get => _docNumber; set => Set(ref _docNumber, value); }
        /// <summary>
        /// TempGuid is a string, so no Guid format is checked here.
        /// </summary>
        private string _tempGuid;
        public string TempGuid { get => _tempGuid; set => Set(ref _tempGuid, value); }
        /// <summary>
        /// OriginalWeight, OriginalCost, RepackagedWeight and RepackagedCost mirror the Total*
        /// fields of InvRepackDocEntity under different names, so copying between the two classes
        /// is done field by field.
        /// </summary>
        private decimal _originalWeight;
        public decimal OriginalWeight { get => _originalWeight; set => Set(ref _originalWeight, value); }
        private decimal _originalCost;
        public decimal OriginalCost { get => _originalCost; set => Set(ref _originalCost, value); }
        private decimal _repackagedWeight;
        public decimal RepackagedWeight { get => _repackagedWeight; set => Set(ref _repackagedWeight, value); }
        private decimal _repackagedCost;
        public decimal RepackagedCost { get => _repackagedCost; set => Set(ref _repackagedCost, value); }
        /// <summary>
        /// SelectedReason is a plain string, not bound to ReasonsList, so a value absent from the
        /// list is accepted. Both list properties are null until assigned.
        /// </summary>
        private List<string> _reasonsList;
        public List<string> ReasonsList { get => _reasonsList; set => Set(ref _reasonsList, value); }
        private string _selectedReason;
        public string SelectedReason { get => _selectedReason; set => Set(ref _selectedReason, value); }
        /// <summary>
        /// DepartmentList holds strings while InvRepackDocEntity.Dept is int?, so moving
        /// SelectedDepartment into Dept needs a conversion, and an empty selection maps to null
        /// there.
        /// </summary>
        private List<string> _departmentList;
        public List<string> DepartmentList { get => _departmentList; set => Set(ref _departmentList, value); }
        private string _selectedDepartment;
        public string SelectedDepartment { get => _selectedDepartment; set => Set(ref _selectedDepartment, value); }
        /// <summary>
        /// OriginalItems and RepackagedItems are ObservableCollections, so adding or removing items
        /// raises CollectionChanged. Each item also carries an IsOriginalItem flag, and nothing
        /// here keeps that flag in line with the collection holding the item.
        /// </summary>
        private ObservableCollection<RepackingItemsEntity> _originalItems;
        public ObservableCollection<RepackingItemsEntity> OriginalItems { get => _originalItems; set => Set(ref _originalItems, value); }
        private ObservableCollection<RepackingItemsEntity> _repackagedItems;
        public ObservableCollection<RepackingItemsEntity> RepackagedItems { get => _repackagedItems; set => Set(ref _repackagedItems, value); }
        /// <summary>
        /// DocumentDate is separate from InvRepackDocEntity.JournalDate, and both are non-nullable,
        /// reading DateTime.MinValue until set.
        /// </summary>
        private DateTime _documentDate;
        public DateTime DocumentDate { get => _documentDate; set => Set(ref _documentDate, value); }
        /// <summary>
        /// ExceptionData carries an Exception object on the entity and is null when none was
        /// stored.
        /// </summary>
        private Exception _exceptionData;
        public Exception ExceptionData { get => _exceptionData; set => Set(ref _exceptionData, value); }
        /// <summary>
        /// The PL_ properties are plain fields on the helper: the bools default to false and the
        /// strings to null, and changing them affects only this object.
        /// </summary>
        private bool _pL_DepartmentEnabled;
        public bool PL_DepartmentEnabled { get => _pL_DepartmentEnabled; set => Set(ref _pL_DepartmentEnabled, value); }
        private bool _pL_NonIntegratedStock;
        public bool PL_NonIntegratedStock { get => _pL_NonIntegratedStock; set => Set(ref _pL_NonIntegratedStock, value); }
        private string _pL_HomeCurrencyCode;
        public string PL_HomeCurrencyCode { get => _pL_HomeCurrencyCode; set => Set(ref _pL_HomeCurrencyCode, value); }
        private string _pL_CurrentUser;
        public string PL_CurrentUser { get => _pL_CurrentUser; set => Set(ref _pL_CurrentUser, value); }
    }

    public partial class RepackingItemsEntity : BaseEntity
    {
        /// <summary>
        /// Quantity, UnitWeight and UnitCost sit beside a stored TotalWeight and Amount, and
        /// nothing here multiplies them. For Quantity 4 and UnitWeight 2.5, a matching TotalWeight
        /// of 10 has to be set by the caller.
        /// </summary>
        private decimal _quantity;
        public decimal Quantity { get => _quantity; set => Set(ref _quantity, value); }
        private string _number;
        public string Number { get => _number; set => Set(ref _number, value); }
        /// <summary>
        /// UserData lists SerialNumberEntity records and is null until assigned.
        /// </summary>
        private List<SerialNumberEntity> _userData;
        public List<SerialNumberEntity> UserData { get => _userData; set => Set(ref _userData, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        /// <summary>
        /// SerialLot is a single string while UserData holds a list; the two are not kept in step
        /// here.
        /// </summary>
        private string _serialLot;
        public string SerialLot { get => _serialLot; set => Set(ref _serialLot, value); }
        private decimal _unitWeight;
        public decimal UnitWeight { get => _unitWeight; set => Set(ref _unitWeight, value); }
        /// <summary>
        /// IsInventorySerialNumberType and SerialDimensionFlag are separate bools, both false by
        /// default.
        /// </summary>
        private bool _isInventorySerialNumberType;
        public bool IsInventorySerialNumberType { get => _isInventorySerialNumberType; set => Set(ref _isInventorySerialNumberType, value); }
        private decimal _unitCost;
        public decimal UnitCost { get => _unitCost; set => Set(ref _unitCost, value); }
        private decimal _totalWeight;
        public decimal TotalWeight { get => _totalWeight; set => Set(ref _totalWeight, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private bool _serialDimensionFlag;
        public bool SerialDimensionFlag { get => _serialDimensionFlag; set => Set(ref _serialDimensionFlag, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        /// <summary>
        /// IsOriginalItem is set per item and does not change when the item moves between
        /// OriginalItems and RepackagedItems.
        /// </summary>
        private bool _isOriginalItem;
        public bool IsOriginalItem { get => _isOriginalItem; set => Set(ref _isOriginalItem, value); }
    }

    public partial class WmsImportEntity : BaseEntity
    {
        /// <summary>
        /// IsRowSelected starts false for each new row.
        /// </summary>
        private bool _isRowSelected;
        public bool IsRowSelected { get => _isRowSelected; set => Set(ref _isRowSelected, value); }
        private string _fileName;
        public string FileName { get => _fileName; set => Set(ref _fileName, value); }
        /// <summary>
        /// File holds the whole file's bytes in memory, with FileName beside it. Inside this class
        /// the simple name File means this property, so System.IO.File must be written out in full.
        /// </summary>
        private byte[] _file;
        public byte[] File { get => _file; set => Set(ref _file, value); }
    }
}
