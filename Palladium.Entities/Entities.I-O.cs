/*
 * Holds flat data records, one partial class per record kind, each deriving from BaseEntity and
 * adding nothing but stored values, plus one enum. Every property reads its private field directly
 * and writes by passing that field by ref to BaseEntity's Set, so whatever Set does happens on
 * each property assignment. The ImageDataEntity constructors and LastIDEntity.SetIsEditedFlag
 * write fields directly and skip Set, and the static MSysVariablesEntity.PL_POSTouchscreen is an
 * auto-property shared by all instances that never goes through Set. No field has an initializer,
 * so strings, lists, collections and the DataTable start null, numbers start at 0, bools start
 * false, non-nullable dates start at 0001-01-01 and nullable ones start null. No property is
 * computed from another: totals, counts, formatted strings, display copies and the amounts with an
 * F suffix are all stored separately, and the caller must set each one.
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
    public partial class ImageDataEntity : BaseEntity
    {
        /// <summary>
        /// Leaves every field at its default: ImageID 0, ImageByte null and IsDefaultImage false.
        /// The values can be filled later through the properties, which run Set.
        /// </summary>
        public ImageDataEntity()
        {
        }

        /// <summary>
        /// Writes _imageByte straight to the field, so Set does not run for it. The caller's array
        /// is kept by reference, not copied, so later changes to its bytes show through ImageByte,
        /// and a null argument is stored as null.
        /// </summary>
        public ImageDataEntity(byte[] imageByte)
        {
            _imageByte = imageByte;
        }

        /// <summary>
        /// Fills all three fields directly, again bypassing Set. As in the one-argument overload,
        /// the byte array is shared with the caller rather than copied, and imageID is stored as
        /// given with no check for 0 or negative values.
        /// </summary>
        public ImageDataEntity(byte[] imageByte, bool isDefaultImage, int imageID)
        {
            _imageByte = imageByte;
            _isDefaultImage = isDefaultImage;
            _imageID = imageID;
        }

        /// <summary>
        /// A plain int that defaults to 0, so an image built with the parameterless or one-argument
        /// constructor reads ImageID 0 until the setter or the three-argument constructor supplies
        /// one.
        /// </summary>
        private int _imageID;
        public int ImageID { get => _imageID; set => Set(ref _imageID, value); }
        /// <summary>
        /// Nothing checks the array's length or content: an empty array and null are both accepted,
        /// and the class never reads the bytes itself.
        /// </summary>
        private byte[] _imageByte;
        public byte[] ImageByte { get => _imageByte; set => Set(ref _imageByte, value); }
        private bool _isDefaultImage;
        public bool IsDefaultImage { get => _isDefaultImage; set => Set(ref _isDefaultImage, value); }
    }

    public partial class ImportCombinedPriceListEntity : BaseEntity
    {
        /// <summary>
        /// Holds a single System.Data.DataTable reference. Whoever assigns it owns its rows and
        /// columns; this entity neither creates nor checks them, and the property reads null until
        /// set.
        /// </summary>
        private System.Data.DataTable _combinedPriceListEntityExcel;
        public System.Data.DataTable CombinedPriceListEntityExcel { get => _combinedPriceListEntityExcel; set => Set(ref _combinedPriceListEntityExcel, value); }
        /// <summary>
        /// A reference to another entity type, null until assigned. Replacing it swaps the whole
        /// object rather than copying its values.
        /// </summary>
        private PriceListsByDateEntity _priceListsByDate;
        public PriceListsByDateEntity PriceListsByDate { get => _priceListsByDate; set => Set(ref _priceListsByDate, value); }
        private string _priceUnit;
        public string PriceUnit { get => _priceUnit; set => Set(ref _priceUnit, value); }
    }

    public partial class ImportExportFieldMappingEntity : BaseEntity
    {
        /// <summary>
        /// Pairs a SourceFieldName with a target FieldName and a FieldIndex. The index is a plain
        /// int with no range check, and an unset mapping reads as index 0, which looks the same as
        /// a real first position.
        /// </summary>
        private string _sourceFieldName;
        public string SourceFieldName { get => _sourceFieldName; set => Set(ref _sourceFieldName, value); }
        private string _fieldName;
        public string FieldName { get => _fieldName; set => Set(ref _fieldName, value); }
        private int _fieldIndex;
        public int FieldIndex { get => _fieldIndex; set => Set(ref _fieldIndex, value); }
    }

    public partial class ImportExportSystemFieldEntity : BaseEntity
    {
        /// <summary>
        /// FieldIndex defaults to 0 and IsOptional to false, so an entry built without setting them
        /// reads as position 0 and not optional. FieldValue is the one member with a helper method
        /// below.
        /// </summary>
        private string _fieldName;
        public string FieldName { get => _fieldName; set => Set(ref _fieldName, value); }
        private int _fieldIndex;
        public int FieldIndex { get => _fieldIndex; set => Set(ref _fieldIndex, value); }
        private bool _isOptional;
        public bool IsOptional { get => _isOptional; set => Set(ref _isOptional, value); }
        private string _fieldValue;
        public string FieldValue { get => _fieldValue; set => Set(ref _fieldValue, value); }
        /// <summary>
        /// Assigns through the FieldValue property rather than the field, so the write passes
        /// through Set exactly as a direct property assignment would. Null and empty strings go
        /// through unchanged.
        /// </summary>
        public void SetFieldValue(string fieldValue) => FieldValue = fieldValue;
    }

    public partial class ImportGLTransHistoryEntity : BaseEntity
    {
        /// <summary>
        /// GLType is a bare int, and this file defines no enum for it, so its allowed values are
        /// fixed only by the code that reads it; an unset entity reads 0.
        /// </summary>
        private int _gLType;
        public int GLType { get => _gLType; set => Set(ref _gLType, value); }
        /// <summary>
        /// StartDate and LastDate are nullable, so an unset range reads as null rather than
        /// 0001-01-01. Nothing here checks that StartDate falls before LastDate.
        /// </summary>
        private DateTime? _startDate;
        public DateTime? StartDate { get => _startDate; set => Set(ref _startDate, value); }
        private DateTime? _lastDate;
        public DateTime? LastDate { get => _lastDate; set => Set(ref _lastDate, value); }
        /// <summary>
        /// APControlAcc and ARControlAcc are two independent strings; setting one leaves the other
        /// as it was, and neither is checked against any account list here.
        /// </summary>
        private string _aPControlAcc;
        public string APControlAcc { get => _aPControlAcc; set => Set(ref _aPControlAcc, value); }
        private string _aRControlAcc;
        public string ARControlAcc { get => _aRControlAcc; set => Set(ref _aRControlAcc, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        /// <summary>
        /// Starts null. A caller that adds accounts must first assign a collection, and code that
        /// iterates it needs a null check on an entity that was never filled.
        /// </summary>
        private ObservableCollection<UtilityAccountEntity> _utilityAccountEntitiesParam;
        public ObservableCollection<UtilityAccountEntity> UtilityAccountEntitiesParam { get => _utilityAccountEntitiesParam; set => Set(ref _utilityAccountEntitiesParam, value); }
        /// <summary>
        /// Named PLHomeCurrencyCode, while LinkedAccountSaveRequestEntity spells its similar member
        /// PL_HomeCurrencyCode, so copying values between them by property name will not pair these
        /// two.
        /// </summary>
        private string _pLHomeCurrencyCode;
        public string PLHomeCurrencyCode { get => _pLHomeCurrencyCode; set => Set(ref _pLHomeCurrencyCode, value); }
    }

    public partial class ImportInvLocEntity : BaseEntity
    {
        /// <summary>
        /// One text row per part and location. Inactive and DefaultLoc are independent bools that
        /// read false when unset, so nothing here stops a row from having both set, or from being
        /// the default for a part on more than one row.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private string _locationName;
        public string LocationName { get => _locationName; set => Set(ref _locationName, value); }
        private string _accountSet;
        public string AccountSet { get => _accountSet; set => Set(ref _accountSet, value); }
        private string _binLocation;
        public string BinLocation { get => _binLocation; set => Set(ref _binLocation, value); }
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
        private bool _defaultLoc;
        public bool DefaultLoc { get => _defaultLoc; set => Set(ref _defaultLoc, value); }
    }

    public partial class InvBOMEntity : BaseEntity
    {
        /// <summary>
        /// Holds Qty as a decimal beside BOMQty as an int, and two line numbers, MainLineNo and
        /// LineNo, which default to 0 and are not related to each other here.
        /// </summary>
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private string _partItemNumber;
        public string PartItemNumber { get => _partItemNumber; set => Set(ref _partItemNumber, value); }
        private int _mainLineNo;
        public int MainLineNo { get => _mainLineNo; set => Set(ref _mainLineNo, value); }
        /// <summary>
        /// BinIdLong (long), BinId (string) and BinCode (string) are three separate fields; setting
        /// one leaves the others unchanged, so code that reads a bin must know which one the loader
        /// filled.
        /// </summary>
        private long _binIdLong;
        public long BinIdLong { get => _binIdLong; set => Set(ref _binIdLong, value); }
        private decimal _selling;
        public decimal Selling { get => _selling; set => Set(ref _selling, value); }
        private string _binCode;
        public string BinCode { get => _binCode; set => Set(ref _binCode, value); }
        /// <summary>
        /// BOMQty is an int while Qty, UsedQty and OldQty are decimals. Copying a fractional
        /// quantity into it needs an explicit cast, which drops the fraction: (int)2.75m gives 2.
        /// </summary>
        private int _bOMQty;
        public int BOMQty { get => _bOMQty; set => Set(ref _bOMQty, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        private string _locName;
        public string LocName { get => _locName; set => Set(ref _locName, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        /// <summary>
        /// GLCalc and Amount are stored values; neither is computed from Qty and Selling here, so
        /// with Qty 3 and Selling 10 Amount stays 0 until a caller sets it.
        /// </summary>
        private decimal _gLCalc;
        public decimal GLCalc { get => _gLCalc; set => Set(ref _gLCalc, value); }
        private decimal _usedQty;
        public decimal UsedQty { get => _usedQty; set => Set(ref _usedQty, value); }
        /// <summary>
        /// OldQty is its own field beside Qty; nothing here copies Qty into it when Qty changes, so
        /// code that compares the two must set OldQty itself.
        /// </summary>
        private decimal _oldQty;
        public decimal OldQty { get => _oldQty; set => Set(ref _oldQty, value); }
        private string _itemPartNumberDesc;
        public string ItemPartNumberDesc { get => _itemPartNumberDesc; set => Set(ref _itemPartNumberDesc, value); }
        private string _docId;
        public string DocId { get => _docId; set => Set(ref _docId, value); }
        private string _uOM;
        public string UOM { get => _uOM; set => Set(ref _uOM, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _desc;
        public string Desc { get => _desc; set => Set(ref _desc, value); }
        /// <summary>
        /// IsAutoBuildSameLoc and IsInventorySerial are independent flags, both false when unset;
        /// the same IsAutoBuildSameLoc name also appears on InvEntity, InvoiceDocDTEntity and
        /// OrderDocDTEntity, where it is a separate value.
        /// </summary>
        private bool _isAutoBuildSameLoc;
        public bool IsAutoBuildSameLoc { get => _isAutoBuildSameLoc; set => Set(ref _isAutoBuildSameLoc, value); }
        private string _binId;
        public string BinId { get => _binId; set => Set(ref _binId, value); }
        private bool _isInventorySerial;
        public bool IsInventorySerial { get => _isInventorySerial; set => Set(ref _isInventorySerial, value); }
    }

    public partial class InvBinLocEntity : BaseEntity
    {
        /// <summary>
        /// The four bin-role flags (picking, receiving, production, stocking) and IsAllowed are
        /// independent bools, all false by default, so one bin row can carry several roles or none
        /// at all.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _desc;
        public string Desc { get => _desc; set => Set(ref _desc, value); }
        private string _binCode;
        public string BinCode { get => _binCode; set => Set(ref _binCode, value); }
        private string _binDesc;
        public string BinDesc { get => _binDesc; set => Set(ref _binDesc, value); }
        private bool _isAllowed;
        public bool IsAllowed { get => _isAllowed; set => Set(ref _isAllowed, value); }
        private bool _isPickingBin;
        public bool IsPickingBin { get => _isPickingBin; set => Set(ref _isPickingBin, value); }
        private bool _isReceivingBin;
        public bool IsReceivingBin { get => _isReceivingBin; set => Set(ref _isReceivingBin, value); }
        private bool _isProductionBin;
        public bool IsProductionBin { get => _isProductionBin; set => Set(ref _isProductionBin, value); }
        private bool _isStockingBin;
        public bool IsStockingBin { get => _isStockingBin; set => Set(ref _isStockingBin, value); }
        /// <summary>
        /// MaximumQty defaults to 0, and the entity gives zero no special meaning, so readers must
        /// decide whether 0 means no limit or an empty bin.
        /// </summary>
        private decimal _maximumQty;
        public decimal MaximumQty { get => _maximumQty; set => Set(ref _maximumQty, value); }
    }

    public partial class InvCatEntity : BaseEntity
    {
        /// <summary>
        /// MinMarginPerc is a decimal with no range check, so values above 100 or below 0 are
        /// stored as given; IsUseMinMarginPerc is a separate flag that does not clear or guard the
        /// number.
        /// </summary>
        private string _category;
        public string Category { get => _category; set => Set(ref _category, value); }
        private decimal _minMarginPerc;
        public decimal MinMarginPerc { get => _minMarginPerc; set => Set(ref _minMarginPerc, value); }
        private bool _isUseMinMarginPerc;
        public bool IsUseMinMarginPerc { get => _isUseMinMarginPerc; set => Set(ref _isUseMinMarginPerc, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        /// <summary>
        /// AlertOnMinMarginPerc is an int, and InvAlertOnMinMarginPerc below holds a settings enum.
        /// They are separate fields, so setting one leaves the other at its old value, and
        /// converting between them needs an explicit cast.
        /// </summary>
        private int _alertOnMinMarginPerc;
        public int AlertOnMinMarginPerc { get => _alertOnMinMarginPerc; set => Set(ref _alertOnMinMarginPerc, value); }
        /// <summary>
        /// InActive, spelled with a capital A, is a separate name from the IsInactive and Inactive
        /// members of the other entities, so copying between them by name will not pair these.
        /// </summary>
        private bool _inActive;
        public bool InActive { get => _inActive; set => Set(ref _inActive, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private NorreLio.Palladium.Common.Settings.mEnums.PL_InvAlertOnMinMarginPerc _invAlertOnMinMarginPerc;
        public NorreLio.Palladium.Common.Settings.mEnums.PL_InvAlertOnMinMarginPerc InvAlertOnMinMarginPerc { get => _invAlertOnMinMarginPerc; set => Set(ref _invAlertOnMinMarginPerc, value); }
        /// <summary>
        /// A string kept apart from MinMarginPerc and not formatted from it here, so after
        /// MinMarginPerc changes from 10 to 12 this still shows the old text until the caller
        /// refreshes it.
        /// </summary>
        private string _displayMinMarginPerc;
        public string DisplayMinMarginPerc { get => _displayMinMarginPerc; set => Set(ref _displayMinMarginPerc, value); }
    }

    public partial class InvCategorySaveEntity : BaseEntity
    {
        /// <summary>
        /// Starts null. A save request with no per-user entries must either assign an empty list or
        /// be read with a null check before it is enumerated.
        /// </summary>
        private List<InvCatSecCustomEntity> _invCatSecCustomList;
        public List<InvCatSecCustomEntity> InvCatSecCustomList { get => _invCatSecCustomList; set => Set(ref _invCatSecCustomList, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private bool _inActive;
        public bool InActive { get => _inActive; set => Set(ref _inActive, value); }
        /// <summary>
        /// The flag here is called IsUseMargin, while InvCatEntity calls its flag
        /// IsUseMinMarginPerc, so copying between the two by name will not pair them.
        /// </summary>
        private decimal _minMarginPerc;
        public decimal MinMarginPerc { get => _minMarginPerc; set => Set(ref _minMarginPerc, value); }
        private bool _isUseMargin;
        public bool IsUseMargin { get => _isUseMargin; set => Set(ref _isUseMargin, value); }
        private int _alertOnMinMarginPerc;
        public int AlertOnMinMarginPerc { get => _alertOnMinMarginPerc; set => Set(ref _alertOnMinMarginPerc, value); }
        /// <summary>
        /// IsEdit and OldName are separate; nothing here requires OldName to be filled when IsEdit
        /// is true, or to be empty when it is false.
        /// </summary>
        private bool _isEdit;
        public bool IsEdit { get => _isEdit; set => Set(ref _isEdit, value); }
        private string _oldName;
        public string OldName { get => _oldName; set => Set(ref _oldName, value); }
    }

    public partial class InvClearHistoryEntity : BaseEntity
    {
    }

    public partial class InvContainerEntity : BaseEntity
    {
        /// <summary>
        /// Quantity is a decimal, so fractional quantities are stored as given. PartNumber and
        /// PartItemNumber are two separate part references on one row, neither checked against the
        /// other.
        /// </summary>
        private decimal _quantity;
        public decimal Quantity { get => _quantity; set => Set(ref _quantity, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _partItemNumber;
        public string PartItemNumber { get => _partItemNumber; set => Set(ref _partItemNumber, value); }
    }

    public partial class InvCostUpdaterCustomEntity : BaseEntity
    {
        /// <summary>
        /// NewBuy defaults to 0, which looks the same as an explicit zero cost; a caller that must
        /// tell the two apart needs another signal, because the entity has no flag for it.
        /// </summary>
        private decimal _newBuy;
        public decimal NewBuy { get => _newBuy; set => Set(ref _newBuy, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _partDescription;
        public string PartDescription { get => _partDescription; set => Set(ref _partDescription, value); }
    }

    public partial class InvCustVendPartialEntity : BaseEntity
    {
        private string _custVendName;
        public string CustVendName { get => _custVendName; set => Set(ref _custVendName, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
    }

    public partial class InvCustomerEntity : BaseEntity
    {
        /// <summary>
        /// ID is a long, so it holds values above int's limit of 2,147,483,647, and it defaults to
        /// 0 until set. Desc and ItemDesc are separate descriptions, as are PartNumber and
        /// ItemCode.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _desc;
        public string Desc { get => _desc; set => Set(ref _desc, value); }
        private string _itemCode;
        public string ItemCode { get => _itemCode; set => Set(ref _itemCode, value); }
        private string _itemDesc;
        public string ItemDesc { get => _itemDesc; set => Set(ref _itemDesc, value); }
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
    }

    public partial class InvDimensionEntity : BaseEntity
    {
        /// <summary>
        /// RoundingDecimals is an int with no range check. decimal.Round accepts only 0 to 28
        /// places, so a stored 30 would throw ArgumentOutOfRangeException if passed there.
        /// </summary>
        private string _dimProCode;
        public string DimProCode { get => _dimProCode; set => Set(ref _dimProCode, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private bool _isAutoInvoke;
        public bool IsAutoInvoke { get => _isAutoInvoke; set => Set(ref _isAutoInvoke, value); }
        private int _roundingDecimals;
        public int RoundingDecimals { get => _roundingDecimals; set => Set(ref _roundingDecimals, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        /// <summary>
        /// A separate field from DimProCode. Setting DimProCode does not move its previous value
        /// here, so the caller fills both when it needs the old code and the new one together.
        /// </summary>
        private string _oldDimProCode;
        public string OldDimProCode { get => _oldDimProCode; set => Set(ref _oldDimProCode, value); }
    }

    public partial class InvDimensionLineEntity : BaseEntity
    {
        /// <summary>
        /// DefaultValue is an int, while InvoiceDocDimensionsEntity.Value is a decimal. Copying a
        /// fractional value into it needs an explicit cast that truncates: (int)1.9m gives 1.
        /// </summary>
        private int _defaultValue;
        public int DefaultValue { get => _defaultValue; set => Set(ref _defaultValue, value); }
        private bool _isVisible;
        public bool IsVisible { get => _isVisible; set => Set(ref _isVisible, value); }
        private string _lineDesc;
        public string LineDesc { get => _lineDesc; set => Set(ref _lineDesc, value); }
        /// <summary>
        /// IsVisible and IsReadOnly are independent, so a line can be hidden and read-only at once;
        /// both read false when unset.
        /// </summary>
        private bool _isReadOnly;
        public bool IsReadOnly { get => _isReadOnly; set => Set(ref _isReadOnly, value); }
    }

    public partial class InvDocDTBinEntity : BaseEntity
    {
        /// <summary>
        /// BinId (below) and BinID are two distinct long properties, because C# names are
        /// case-sensitive, and ActualBinID is a third, typed int. Each has its own field, so code
        /// must pick the one it wants by exact casing.
        /// </summary>
        private long _binId;
        public long BinId { get => _binId; set => Set(ref _binId, value); }
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private string _binCode;
        public string BinCode { get => _binCode; set => Set(ref _binCode, value); }
        /// <summary>
        /// JBDocID and DocId are separate document references on one row, both null until set;
        /// nothing here requires either one.
        /// </summary>
        private string _jBDocID;
        public string JBDocID { get => _jBDocID; set => Set(ref _jBDocID, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        private string _docId;
        public string DocId { get => _docId; set => Set(ref _docId, value); }
        private bool _pickingBin;
        public bool PickingBin { get => _pickingBin; set => Set(ref _pickingBin, value); }
        private int _actualBinID;
        public int ActualBinID { get => _actualBinID; set => Set(ref _actualBinID, value); }
        private long _binID;
        public long BinID { get => _binID; set => Set(ref _binID, value); }
        private long _id;
        public long Id { get => _id; set => Set(ref _id, value); }
        /// <summary>
        /// BinQty and QtyAssigned are independent decimals. Nothing here keeps QtyAssigned at or
        /// below BinQty, so a row with BinQty 5 and QtyAssigned 8 is stored as given.
        /// </summary>
        private decimal _binQty;
        public decimal BinQty { get => _binQty; set => Set(ref _binQty, value); }
        private decimal _qtyAssigned;
        public decimal QtyAssigned { get => _qtyAssigned; set => Set(ref _qtyAssigned, value); }
        /// <summary>
        /// RowId is an int with no link to LineNo or Id, and all three default to 0.
        /// </summary>
        private int _rowId;
        public int RowId { get => _rowId; set => Set(ref _rowId, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
    }

    public partial class InvDocPickerEntity : BaseEntity
    {
        /// <summary>
        /// InvDate is a non-nullable DateTime, so an unset date reads as 0001-01-01 rather than
        /// null; JournalID is a long with 0 as its default.
        /// </summary>
        private string _documentNumber;
        public string DocumentNumber { get => _documentNumber; set => Set(ref _documentNumber, value); }
        private DateTime _invDate;
        public DateTime InvDate { get => _invDate; set => Set(ref _invDate, value); }
        private long _journalID;
        public long JournalID { get => _journalID; set => Set(ref _journalID, value); }
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
    }

    public partial class InvEntity : BaseEntity
    {
        /// <summary>
        /// A wide item record whose properties are all independent. None is computed from another,
        /// so GPCalc, SumAvail, SumValue and SumAmtSoldYTD hold whatever the loader or caller last
        /// set.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private decimal _autoBuildLRC;
        public decimal AutoBuildLRC { get => _autoBuildLRC; set => Set(ref _autoBuildLRC, value); }
        /// <summary>
        /// Type is a bare int, and no enum for it is defined in this file; IsPallet, IsMethod and
        /// the other flags beside it are not derived from it.
        /// </summary>
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        /// <summary>
        /// SellFromStock and BuyToStock are stored decimals; no quantity on this entity is
        /// multiplied by them here, and both default to 0, which would zero any product computed
        /// from them.
        /// </summary>
        private decimal _sellFromStock;
        public decimal SellFromStock { get => _sellFromStock; set => Set(ref _sellFromStock, value); }
        private decimal _autoBuildMALocDef;
        public decimal AutoBuildMALocDef { get => _autoBuildMALocDef; set => Set(ref _autoBuildMALocDef, value); }
        private decimal _autoBuildMALocation;
        public decimal AutoBuildMALocation { get => _autoBuildMALocation; set => Set(ref _autoBuildMALocation, value); }
        private decimal _autoBuildMAMain;
        public decimal AutoBuildMAMain { get => _autoBuildMAMain; set => Set(ref _autoBuildMAMain, value); }
        private decimal _selling;
        public decimal Selling { get => _selling; set => Set(ref _selling, value); }
        private decimal _defaultSaleQty;
        public decimal DefaultSaleQty { get => _defaultSaleQty; set => Set(ref _defaultSaleQty, value); }
        /// <summary>
        /// IsSerialType is a bool, while SerialType below is a string; the two are set separately,
        /// so the flag can be true while the text is null.
        /// </summary>
        private bool _isSerialType;
        public bool IsSerialType { get => _isSerialType; set => Set(ref _isSerialType, value); }
        private bool _isPallet;
        public bool IsPallet { get => _isPallet; set => Set(ref _isPallet, value); }
        private string _vialSize;
        public string VialSize { get => _vialSize; set => Set(ref _vialSize, value); }
        /// <summary>
        /// Desc, ExtendedDesc, Description and ItemDescription are four separate strings, and
        /// setting one leaves the others untouched.
        /// </summary>
        private string _desc;
        public string Desc { get => _desc; set => Set(ref _desc, value); }
        /// <summary>
        /// Mass and VolumetricWeight are two stored decimals; neither is derived from Width,
        /// Height, Depth or Cube.
        /// </summary>
        private decimal _mass;
        public decimal Mass { get => _mass; set => Set(ref _mass, value); }
        private decimal _volumetricWeight;
        public decimal VolumetricWeight { get => _volumetricWeight; set => Set(ref _volumetricWeight, value); }
        private bool _allowPriceChg;
        public bool AllowPriceChg { get => _allowPriceChg; set => Set(ref _allowPriceChg, value); }
        private bool _isSerialDimension;
        public bool IsSerialDimension { get => _isSerialDimension; set => Set(ref _isSerialDimension, value); }
        private string _sellUnit;
        public string SellUnit { get => _sellUnit; set => Set(ref _sellUnit, value); }
        private string _extendedDesc;
        public string ExtendedDesc { get => _extendedDesc; set => Set(ref _extendedDesc, value); }
        private string _unitOfMeasure;
        public string UnitOfMeasure { get => _unitOfMeasure; set => Set(ref _unitOfMeasure, value); }
        private decimal _autoBuildSC;
        public decimal AutoBuildSC { get => _autoBuildSC; set => Set(ref _autoBuildSC, value); }
        private bool _isAutoBuildSameLoc;
        public bool IsAutoBuildSameLoc { get => _isAutoBuildSameLoc; set => Set(ref _isAutoBuildSameLoc, value); }
        private string _hSCode;
        public string HSCode { get => _hSCode; set => Set(ref _hSCode, value); }
        /// <summary>
        /// Field1 to Field6 are six plain string slots with no caption or type of their own here.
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
        private string _dimProCode;
        public string DimProCode { get => _dimProCode; set => Set(ref _dimProCode, value); }
        private string _hSDesc;
        public string HSDesc { get => _hSDesc; set => Set(ref _hSDesc, value); }
        private string _sellStockUnit;
        public string SellStockUnit { get => _sellStockUnit; set => Set(ref _sellStockUnit, value); }
        private decimal _gPCalc;
        public decimal GPCalc { get => _gPCalc; set => Set(ref _gPCalc, value); }
        private string _category;
        public string Category { get => _category; set => Set(ref _category, value); }
        private decimal _standardCost;
        public decimal StandardCost { get => _standardCost; set => Set(ref _standardCost, value); }
        private bool _isUpsellItem;
        public bool IsUpsellItem { get => _isUpsellItem; set => Set(ref _isUpsellItem, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        private bool _showZeroSellingPrice;
        public bool ShowZeroSellingPrice { get => _showZeroSellingPrice; set => Set(ref _showZeroSellingPrice, value); }
        private decimal _sumAvail;
        public decimal SumAvail { get => _sumAvail; set => Set(ref _sumAvail, value); }
        private bool _isVoucherEnabled;
        public bool IsVoucherEnabled { get => _isVoucherEnabled; set => Set(ref _isVoucherEnabled, value); }
        /// <summary>
        /// VoucherCode is held apart from IsVoucherEnabled; nothing clears the code when the flag
        /// is false or requires it when the flag is true.
        /// </summary>
        private string _voucherCode;
        public string VoucherCode { get => _voucherCode; set => Set(ref _voucherCode, value); }
        private bool _autoBuild;
        public bool AutoBuild { get => _autoBuild; set => Set(ref _autoBuild, value); }
        private bool _isAllowAdjustKitCompOnDoc;
        public bool IsAllowAdjustKitCompOnDoc { get => _isAllowAdjustKitCompOnDoc; set => Set(ref _isAllowAdjustKitCompOnDoc, value); }
        private string _itemNumber;
        public string ItemNumber { get => _itemNumber; set => Set(ref _itemNumber, value); }
        /// <summary>
        /// KenyaItemClassificationCode and KenyaItemCode, with URACode and HSCode, are four
        /// independent codes, all null until set.
        /// </summary>
        private string _kenyaItemClassificationCode;
        public string KenyaItemClassificationCode { get => _kenyaItemClassificationCode; set => Set(ref _kenyaItemClassificationCode, value); }
        private string _uRACode;
        public string URACode { get => _uRACode; set => Set(ref _uRACode, value); }
        private string _stockUnit;
        public string StockUnit { get => _stockUnit; set => Set(ref _stockUnit, value); }
        private string _addInfo;
        public string AddInfo { get => _addInfo; set => Set(ref _addInfo, value); }
        private decimal _lastPPUnit;
        public decimal LastPPUnit { get => _lastPPUnit; set => Set(ref _lastPPUnit, value); }
        /// <summary>
        /// Price, Selling, CashPrice, VendorPrice and LastPPUnit are five separate decimals, and
        /// Discount is not applied to any of them here.
        /// </summary>
        private decimal _price;
        public decimal Price { get => _price; set => Set(ref _price, value); }
        private decimal _discount;
        public decimal Discount { get => _discount; set => Set(ref _discount, value); }
        private bool _isExclCommission;
        public bool IsExclCommission { get => _isExclCommission; set => Set(ref _isExclCommission, value); }
        /// <summary>
        /// BarCode and BarCode2 are independent; nothing here prevents both holding the same value
        /// or checks either one for uniqueness.
        /// </summary>
        private string _barCode;
        public string BarCode { get => _barCode; set => Set(ref _barCode, value); }
        private string _barCode2;
        public string BarCode2 { get => _barCode2; set => Set(ref _barCode2, value); }
        private decimal _buyToStock;
        public decimal BuyToStock { get => _buyToStock; set => Set(ref _buyToStock, value); }
        private decimal _repairCharge;
        public decimal RepairCharge { get => _repairCharge; set => Set(ref _repairCharge, value); }
        private string _vendorName;
        public string VendorName { get => _vendorName; set => Set(ref _vendorName, value); }
        private string _binCode;
        public string BinCode { get => _binCode; set => Set(ref _binCode, value); }
        private string _subCategory;
        public string SubCategory { get => _subCategory; set => Set(ref _subCategory, value); }
        private string _subCategoryGroup;
        public string SubCategoryGroup { get => _subCategoryGroup; set => Set(ref _subCategoryGroup, value); }
        private string _buyUnit;
        public string BuyUnit { get => _buyUnit; set => Set(ref _buyUnit, value); }
        private string _serialType;
        public string SerialType { get => _serialType; set => Set(ref _serialType, value); }
        private bool _isWebstoreItem;
        public bool IsWebstoreItem { get => _isWebstoreItem; set => Set(ref _isWebstoreItem, value); }
        private string _rSTTerminalSync;
        public string RSTTerminalSync { get => _rSTTerminalSync; set => Set(ref _rSTTerminalSync, value); }
        private bool _useLPPOnPO;
        public bool UseLPPOnPO { get => _useLPPOnPO; set => Set(ref _useLPPOnPO, value); }
        private decimal _costOnPO;
        public decimal CostOnPO { get => _costOnPO; set => Set(ref _costOnPO, value); }
        private string _bOMNotes;
        public string BOMNotes { get => _bOMNotes; set => Set(ref _bOMNotes, value); }
        /// <summary>
        /// Width and Height are ints, Depth is a string and Cube is a decimal. Cube is not computed
        /// from the other three, so Width 2, Height 3 and Depth "4" leave Cube at 0 until it is
        /// set.
        /// </summary>
        private int _width;
        public int Width { get => _width; set => Set(ref _width, value); }
        private int _height;
        public int Height { get => _height; set => Set(ref _height, value); }
        private string _depth;
        public string Depth { get => _depth; set => Set(ref _depth, value); }
        private decimal _cube;
        public decimal Cube { get => _cube; set => Set(ref _cube, value); }
        private decimal _factor;
        public decimal Factor { get => _factor; set => Set(ref _factor, value); }
        private bool _isInclInvForecast;
        public bool IsInclInvForecast { get => _isInclInvForecast; set => Set(ref _isInclInvForecast, value); }
        private bool _isDimProSales;
        public bool IsDimProSales { get => _isDimProSales; set => Set(ref _isDimProSales, value); }
        private bool _isDimProPurchases;
        public bool IsDimProPurchases { get => _isDimProPurchases; set => Set(ref _isDimProPurchases, value); }
        private string _invWCCode;
        public string InvWCCode { get => _invWCCode; set => Set(ref _invWCCode, value); }
        /// <summary>
        /// SafetyFactorPer is a string here but a decimal in LoadInvForeCastingCustomEntity, so
        /// moving the value between the two needs parsing.
        /// </summary>
        private string _safetyFactorPer;
        public string SafetyFactorPer { get => _safetyFactorPer; set => Set(ref _safetyFactorPer, value); }
        /// <summary>
        /// OrderLeadTime is a DateTime here, while LoadInvForeCastingCustomEntity holds a decimal
        /// of the same name, so a name-based copy between them fails on type.
        /// </summary>
        private DateTime _orderLeadTime;
        public DateTime OrderLeadTime { get => _orderLeadTime; set => Set(ref _orderLeadTime, value); }
        private decimal _daysSalesinStock;
        public decimal DaysSalesinStock { get => _daysSalesinStock; set => Set(ref _daysSalesinStock, value); }
        private decimal _economicOrderQty;
        public decimal EconomicOrderQty { get => _economicOrderQty; set => Set(ref _economicOrderQty, value); }
        private decimal _minimumOrderQuantity;
        public decimal MinimumOrderQuantity { get => _minimumOrderQuantity; set => Set(ref _minimumOrderQuantity, value); }
        private string _kenyaItemCode;
        public string KenyaItemCode { get => _kenyaItemCode; set => Set(ref _kenyaItemCode, value); }
        private decimal _vendorPrice;
        public decimal VendorPrice { get => _vendorPrice; set => Set(ref _vendorPrice, value); }
        /// <summary>
        /// BinId is a nullable long, so an unset bin reads as null rather than 0; BinCode is a
        /// separate string, not looked up from it.
        /// </summary>
        private long? _binId;
        public long? BinId { get => _binId; set => Set(ref _binId, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private bool _isMethod;
        public bool IsMethod { get => _isMethod; set => Set(ref _isMethod, value); }
        private string _expAcct;
        public string ExpAcct { get => _expAcct; set => Set(ref _expAcct, value); }
        private decimal _sumValue;
        public decimal SumValue { get => _sumValue; set => Set(ref _sumValue, value); }
        /// <summary>
        /// ItemSegment1 to ItemSegment4 are free strings; nothing here checks their lengths against
        /// the SegNPlaces settings of InvNumConvEntity.
        /// </summary>
        private string _itemSegment1;
        public string ItemSegment1 { get => _itemSegment1; set => Set(ref _itemSegment1, value); }
        private string _itemSegment2;
        public string ItemSegment2 { get => _itemSegment2; set => Set(ref _itemSegment2, value); }
        private string _itemSegment3;
        public string ItemSegment3 { get => _itemSegment3; set => Set(ref _itemSegment3, value); }
        private string _itemSegment4;
        public string ItemSegment4 { get => _itemSegment4; set => Set(ref _itemSegment4, value); }
        /// <summary>
        /// Select is a plain per-row flag; toggling it on one item has no effect on any other.
        /// </summary>
        private bool _select;
        public bool Select { get => _select; set => Set(ref _select, value); }
        private string _itemDescription;
        public string ItemDescription { get => _itemDescription; set => Set(ref _itemDescription, value); }
        private string _vendCurrency;
        public string VendCurrency { get => _vendCurrency; set => Set(ref _vendCurrency, value); }
        /// <summary>
        /// SumAmtSoldYTDFormatted is a string kept apart from the decimal SumAmtSoldYTD, so it is
        /// not reformatted when the number changes.
        /// </summary>
        private string _sumAmtSoldYTDFormatted;
        public string SumAmtSoldYTDFormatted { get => _sumAmtSoldYTDFormatted; set => Set(ref _sumAmtSoldYTDFormatted, value); }
        private decimal _sumAmtSoldYTD;
        public decimal SumAmtSoldYTD { get => _sumAmtSoldYTD; set => Set(ref _sumAmtSoldYTD, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private decimal _cashPrice;
        public decimal CashPrice { get => _cashPrice; set => Set(ref _cashPrice, value); }
        /// <summary>
        /// InvNumConv (text) and IsItemNumConvUsed (flag) are set independently; the flag does not
        /// make the text required.
        /// </summary>
        private string _invNumConv;
        public string InvNumConv { get => _invNumConv; set => Set(ref _invNumConv, value); }
        private bool _isItemNumConvUsed;
        public bool IsItemNumConvUsed { get => _isItemNumConvUsed; set => Set(ref _isItemNumConvUsed, value); }
        private string _priceStockUnit;
        public string PriceStockUnit { get => _priceStockUnit; set => Set(ref _priceStockUnit, value); }
    }

    public partial class InvExEntity : BaseEntity
    {
        /// <summary>
        /// Pairs one part with one tax name; both are null until set, and nothing here checks that
        /// the name exists.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _taxName;
        public string TaxName { get => _taxName; set => Set(ref _taxName, value); }
    }

    public partial class InvExtBinEntity : BaseEntity
    {
        /// <summary>
        /// One bin row for a part at a location, with two self-typed child lists below, so bin
        /// entries can nest; several quantity fields sit side by side without any rule linking
        /// them.
        /// </summary>
        private string _binCode;
        public string BinCode { get => _binCode; set => Set(ref _binCode, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _locName;
        public string LocName { get => _locName; set => Set(ref _locName, value); }
        private int _rowId;
        public int RowId { get => _rowId; set => Set(ref _rowId, value); }
        /// <summary>
        /// IssueQty, Avail, OnHand and Alloc are independent decimals; nothing here checks IssueQty
        /// against Avail, so issuing 10 from a bin showing Avail 4 is stored as given.
        /// </summary>
        private decimal _issueQty;
        public decimal IssueQty { get => _issueQty; set => Set(ref _issueQty, value); }
        private decimal _avail;
        public decimal Avail { get => _avail; set => Set(ref _avail, value); }
        private long _binId;
        public long BinId { get => _binId; set => Set(ref _binId, value); }
        /// <summary>
        /// IsDefault and IsAllowed are the two fields named by InvLocBinEnum; as plain bools they
        /// default to false, and nothing here enforces a single default bin.
        /// </summary>
        private bool _isDefault;
        public bool IsDefault { get => _isDefault; set => Set(ref _isDefault, value); }
        private bool _isAllowed;
        public bool IsAllowed { get => _isAllowed; set => Set(ref _isAllowed, value); }
        private decimal _maximumQty;
        public decimal MaximumQty { get => _maximumQty; set => Set(ref _maximumQty, value); }
        private string _docId;
        public string DocId { get => _docId; set => Set(ref _docId, value); }
        private bool _stockingBin;
        public bool StockingBin { get => _stockingBin; set => Set(ref _stockingBin, value); }
        /// <summary>
        /// MainRowId and ParentId are ints defaulting to 0, so a top-level row and a row whose
        /// parent really is 0 look the same.
        /// </summary>
        private int _mainRowId;
        public int MainRowId { get => _mainRowId; set => Set(ref _mainRowId, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        /// <summary>
        /// OldQty is kept beside the current quantities but not copied from them when they change,
        /// so code comparing old and new values sets it itself.
        /// </summary>
        private decimal _oldQty;
        public decimal OldQty { get => _oldQty; set => Set(ref _oldQty, value); }
        private bool _isInvSerialType;
        public bool IsInvSerialType { get => _isInvSerialType; set => Set(ref _isInvSerialType, value); }
        private decimal _binQtyFromRequision;
        public decimal BinQtyFromRequision { get => _binQtyFromRequision; set => Set(ref _binQtyFromRequision, value); }
        private decimal _onHand;
        public decimal OnHand { get => _onHand; set => Set(ref _onHand, value); }
        /// <summary>
        /// A list of the same type, so each bin entry can hold child entries that hold their own.
        /// It starts null, and code that adds children must create it first.
        /// </summary>
        private List<InvExtBinEntity> _invExtBinEntityList;
        public List<InvExtBinEntity> InvExtBinEntityList { get => _invExtBinEntityList; set => Set(ref _invExtBinEntityList, value); }
        /// <summary>
        /// NoOfBinCode is a stored int, not a count taken from the lists, so it can differ from
        /// InvExtBinEntityList.Count until the caller updates it.
        /// </summary>
        private int _noOfBinCode;
        public int NoOfBinCode { get => _noOfBinCode; set => Set(ref _noOfBinCode, value); }
        private decimal _alloc;
        public decimal Alloc { get => _alloc; set => Set(ref _alloc, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private bool _isAllowEditing;
        public bool IsAllowEditing { get => _isAllowEditing; set => Set(ref _isAllowEditing, value); }
        private int _parentId;
        public int ParentId { get => _parentId; set => Set(ref _parentId, value); }
        /// <summary>
        /// A second child list of the same type, with its own field; items added to one list do not
        /// appear in the other, and it also starts null.
        /// </summary>
        private List<InvExtBinEntity> _invExtBinEntityList1;
        public List<InvExtBinEntity> InvExtBinEntityList1 { get => _invExtBinEntityList1; set => Set(ref _invExtBinEntityList1, value); }
        private bool _pickingBin;
        public bool PickingBin { get => _pickingBin; set => Set(ref _pickingBin, value); }
    }

    public partial class InvExtEntity : BaseEntity
    {
        /// <summary>
        /// Per-location stock figures. Avail is stored, not computed from OnHand and Alloc, so
        /// OnHand 10 and Alloc 3 do not by themselves make Avail 7 here.
        /// </summary>
        private string _locName;
        public string LocName { get => _locName; set => Set(ref _locName, value); }
        private decimal _onHand;
        public decimal OnHand { get => _onHand; set => Set(ref _onHand, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private decimal _transferOrder;
        public decimal TransferOrder { get => _transferOrder; set => Set(ref _transferOrder, value); }
        /// <summary>
        /// Value and OpenValue are separate decimals, as are OpenQty and OnHand; none is derived
        /// from the others here.
        /// </summary>
        private decimal _value;
        public decimal Value { get => _value; set => Set(ref _value, value); }
        private decimal _alloc;
        public decimal Alloc { get => _alloc; set => Set(ref _alloc, value); }
        private decimal _goodsInTransit;
        public decimal GoodsInTransit { get => _goodsInTransit; set => Set(ref _goodsInTransit, value); }
        private decimal _openValue;
        public decimal OpenValue { get => _openValue; set => Set(ref _openValue, value); }
        private decimal _onOrder;
        public decimal OnOrder { get => _onOrder; set => Set(ref _onOrder, value); }
        private decimal _avail;
        public decimal Avail { get => _avail; set => Set(ref _avail, value); }
        private decimal _openQty;
        public decimal OpenQty { get => _openQty; set => Set(ref _openQty, value); }
    }

    public partial class InvImgEntity : BaseEntity
    {
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        /// <summary>
        /// The property is named imgData in lower case and keeps the array reference it is given,
        /// so two entities assigned the same array share its bytes.
        /// </summary>
        private byte[] _imgData;
        public byte[] imgData { get => _imgData; set => Set(ref _imgData, value); }
    }

    public partial class InvInfoCustomEntity : BaseEntity
    {
        /// <summary>
        /// A summary record whose dates are non-nullable, so any date left unset reads as
        /// 0001-01-01, which sorts before every real date.
        /// </summary>
        private decimal _sumOnHand;
        public decimal SumOnHand { get => _sumOnHand; set => Set(ref _sumOnHand, value); }
        /// <summary>
        /// Type is an int, while StockType below is a string; they are set separately and nothing
        /// keeps them in agreement.
        /// </summary>
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private DateTime _dateLastSale;
        public DateTime DateLastSale { get => _dateLastSale; set => Set(ref _dateLastSale, value); }
        private DateTime _lastPurchase;
        public DateTime LastPurchase { get => _lastPurchase; set => Set(ref _lastPurchase, value); }
        private DateTime _lastUpdated;
        public DateTime LastUpdated { get => _lastUpdated; set => Set(ref _lastUpdated, value); }
        /// <summary>
        /// SumValue, SumOnOrder, SumAlloc and SumAllocValue are stored totals, not summed from any
        /// per-location rows here.
        /// </summary>
        private decimal _sumValue;
        public decimal SumValue { get => _sumValue; set => Set(ref _sumValue, value); }
        private string _unitOfMeasure;
        public string UnitOfMeasure { get => _unitOfMeasure; set => Set(ref _unitOfMeasure, value); }
        private string _extendedDesc;
        public string ExtendedDesc { get => _extendedDesc; set => Set(ref _extendedDesc, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _desc;
        public string Desc { get => _desc; set => Set(ref _desc, value); }
        private string _category;
        public string Category { get => _category; set => Set(ref _category, value); }
        private string _subCategory;
        public string SubCategory { get => _subCategory; set => Set(ref _subCategory, value); }
        private string _acctSet;
        public string AcctSet { get => _acctSet; set => Set(ref _acctSet, value); }
        private string _serialLotDesc;
        public string SerialLotDesc { get => _serialLotDesc; set => Set(ref _serialLotDesc, value); }
        private string _voucherDesc;
        public string VoucherDesc { get => _voucherDesc; set => Set(ref _voucherDesc, value); }
        private string _dimensionProfileDesc;
        public string DimensionProfileDesc { get => _dimensionProfileDesc; set => Set(ref _dimensionProfileDesc, value); }
        private decimal _sumOnOrder;
        public decimal SumOnOrder { get => _sumOnOrder; set => Set(ref _sumOnOrder, value); }
        private decimal _sumAlloc;
        public decimal SumAlloc { get => _sumAlloc; set => Set(ref _sumAlloc, value); }
        private decimal _sumAllocValue;
        public decimal SumAllocValue { get => _sumAllocValue; set => Set(ref _sumAllocValue, value); }
        private string _stockType;
        public string StockType { get => _stockType; set => Set(ref _stockType, value); }
        private bool _useLPPOnPO;
        public bool UseLPPOnPO { get => _useLPPOnPO; set => Set(ref _useLPPOnPO, value); }
        private decimal _costOnPO;
        public decimal CostOnPO { get => _costOnPO; set => Set(ref _costOnPO, value); }
        private decimal _standardCost;
        public decimal StandardCost { get => _standardCost; set => Set(ref _standardCost, value); }
        private decimal _repairCharge;
        public decimal RepairCharge { get => _repairCharge; set => Set(ref _repairCharge, value); }
        private decimal _defSaleQty;
        public decimal DefSaleQty { get => _defSaleQty; set => Set(ref _defSaleQty, value); }
        /// <summary>
        /// ReorderQty and BOMQty are ints among mostly decimal quantities, so assigning a
        /// fractional value needs an explicit cast that truncates: (int)4.6m gives 4.
        /// </summary>
        private int _reorderQty;
        public int ReorderQty { get => _reorderQty; set => Set(ref _reorderQty, value); }
        private decimal _mass;
        public decimal Mass { get => _mass; set => Set(ref _mass, value); }
        private decimal _volumetricWeight;
        public decimal VolumetricWeight { get => _volumetricWeight; set => Set(ref _volumetricWeight, value); }
        private decimal _lastPPUnit;
        public decimal LastPPUnit { get => _lastPPUnit; set => Set(ref _lastPPUnit, value); }
        private decimal _manufacturedCost;
        public decimal ManufacturedCost { get => _manufacturedCost; set => Set(ref _manufacturedCost, value); }
        private string _stockUnit;
        public string StockUnit { get => _stockUnit; set => Set(ref _stockUnit, value); }
        private string _buyUnit;
        public string BuyUnit { get => _buyUnit; set => Set(ref _buyUnit, value); }
        private decimal _buyToStock;
        public decimal BuyToStock { get => _buyToStock; set => Set(ref _buyToStock, value); }
        private string _sellUnit;
        public string SellUnit { get => _sellUnit; set => Set(ref _sellUnit, value); }
        private decimal _sellFromStock;
        public decimal SellFromStock { get => _sellFromStock; set => Set(ref _sellFromStock, value); }
        private string _barCode;
        public string BarCode { get => _barCode; set => Set(ref _barCode, value); }
        private string _barCode2;
        public string BarCode2 { get => _barCode2; set => Set(ref _barCode2, value); }
        private string _status;
        public string Status { get => _status; set => Set(ref _status, value); }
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
        private int _bOMQty;
        public int BOMQty { get => _bOMQty; set => Set(ref _bOMQty, value); }
        private string _addInfo;
        public string AddInfo { get => _addInfo; set => Set(ref _addInfo, value); }
    }

    public partial class InvItemDescriptionEntity : BaseEntity
    {
        /// <summary>
        /// DescriptionOLD holds a second copy, separate from Description; nothing here fills it
        /// when Description changes, so the caller sets it before editing.
        /// </summary>
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private string _labelValue;
        public string LabelValue { get => _labelValue; set => Set(ref _labelValue, value); }
        private string _descriptionOLD;
        public string DescriptionOLD { get => _descriptionOLD; set => Set(ref _descriptionOLD, value); }
        /// <summary>
        /// DescriptionOrder is an int with no uniqueness check, so two entries can share an order
        /// value, and unset entries all read 0.
        /// </summary>
        private int _descriptionOrder;
        public int DescriptionOrder { get => _descriptionOrder; set => Set(ref _descriptionOrder, value); }
        /// <summary>
        /// A collection of the same type, so each entry can carry its own dropdown list, which can
        /// nest again. It starts null until a collection is assigned.
        /// </summary>
        private ObservableCollection<InvItemDescriptionEntity> _itemDescriptionDropdownEntities;
        public ObservableCollection<InvItemDescriptionEntity> ItemDescriptionDropdownEntities { get => _itemDescriptionDropdownEntities; set => Set(ref _itemDescriptionDropdownEntities, value); }
        /// <summary>
        /// IsNew and IsInSearch are independent flags, both false when unset.
        /// </summary>
        private bool _isNew;
        public bool IsNew { get => _isNew; set => Set(ref _isNew, value); }
        private bool _isInSearch;
        public bool IsInSearch { get => _isInSearch; set => Set(ref _isInSearch, value); }
    }

    public partial class InvJournalCodesEntity : BaseEntity
    {
        /// <summary>
        /// IsExclCommission and IsInactive are independent bools; the same names on InvEntity are
        /// separate values, not shared with this record.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private bool _isExclCommission;
        public bool IsExclCommission { get => _isExclCommission; set => Set(ref _isExclCommission, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
    }

    /// <summary>The bin grid's editable flag columns; each name is the InvExtBinEntity field the column shows.</summary>
    public enum InvLocBinEnum
    {
        /// <summary>
        /// Declared first, so it has the underlying value 0 and is the enum's default; a variable
        /// of this type left unset reads as IsAllowed.
        /// </summary>
        IsAllowed,
        /// <summary>
        /// Gets the underlying value 1. Casting any other int, such as 2, to this enum still
        /// compiles and yields an unnamed value.
        /// </summary>
        IsDefault
    }

    public partial class InvLocEntity : BaseEntity
    {
        /// <summary>
        /// LocationCount is a stored int beside a single LocName; nothing here counts locations, so
        /// it reflects whatever the loader set.
        /// </summary>
        private string _locName;
        public string LocName { get => _locName; set => Set(ref _locName, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        /// <summary>
        /// CustSale and CustReturn are named without the Is prefix, while InventoryLocationEntity
        /// uses IsCustSale and IsCustReturn, so copying by name will not pair them.
        /// </summary>
        private bool _custSale;
        public bool CustSale { get => _custSale; set => Set(ref _custSale, value); }
        private int _locationCount;
        public int LocationCount { get => _locationCount; set => Set(ref _locationCount, value); }
        private bool _custReturn;
        public bool CustReturn { get => _custReturn; set => Set(ref _custReturn, value); }
        private string _desc;
        public string Desc { get => _desc; set => Set(ref _desc, value); }
    }

    public partial class InvLocSecEntity : BaseEntity
    {
        /// <summary>
        /// LocationName, UserName and BinCode are strings, and LocationCount is a stored int that
        /// is not derived from them.
        /// </summary>
        private string _locationName;
        public string LocationName { get => _locationName; set => Set(ref _locationName, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _binCode;
        public string BinCode { get => _binCode; set => Set(ref _binCode, value); }
        private int _locationCount;
        public int LocationCount { get => _locationCount; set => Set(ref _locationCount, value); }
    }

    public partial class InvLocationPickerEntity : BaseEntity
    {
        /// <summary>
        /// OnOrder and GoodsInTransit are strings, while Available, Alloc, OnHand, TransferOrder
        /// and Manuf are decimals; any sum across these columns must parse those two first.
        /// </summary>
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private decimal _available;
        public decimal Available { get => _available; set => Set(ref _available, value); }
        private decimal _alloc;
        public decimal Alloc { get => _alloc; set => Set(ref _alloc, value); }
        private decimal _onHand;
        public decimal OnHand { get => _onHand; set => Set(ref _onHand, value); }
        private string _onOrder;
        public string OnOrder { get => _onOrder; set => Set(ref _onOrder, value); }
        private decimal _transferOrder;
        public decimal TransferOrder { get => _transferOrder; set => Set(ref _transferOrder, value); }
        private decimal _manuf;
        public decimal Manuf { get => _manuf; set => Set(ref _manuf, value); }
        private string _goodsInTransit;
        public string GoodsInTransit { get => _goodsInTransit; set => Set(ref _goodsInTransit, value); }
    }

    public partial class InvLocationTabCustomEntity : BaseEntity
    {
        /// <summary>
        /// Access and LocationType are ints, and DisplayLocationType and DisplayValue are separate
        /// strings that are not produced from the numbers here.
        /// </summary>
        private int _access;
        public int Access { get => _access; set => Set(ref _access, value); }
        private int _locationType;
        public int LocationType { get => _locationType; set => Set(ref _locationType, value); }
        private string _displayLocationType;
        public string DisplayLocationType { get => _displayLocationType; set => Set(ref _displayLocationType, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _displayValue;
        public string DisplayValue { get => _displayValue; set => Set(ref _displayValue, value); }
        private decimal _value;
        public decimal Value { get => _value; set => Set(ref _value, value); }
    }

    public partial class InvLotExtEntity : BaseEntity
    {
        /// <summary>
        /// ExpiryDate is nullable and IsExpiryDate is a separate bool. Nothing here keeps them
        /// consistent, so a lot can carry a date with the flag false, or the flag true with a null
        /// date.
        /// </summary>
        private string _lotNumber;
        public string LotNumber { get => _lotNumber; set => Set(ref _lotNumber, value); }
        private decimal _quantity;
        public decimal Quantity { get => _quantity; set => Set(ref _quantity, value); }
        private bool _isExpiryDate;
        public bool IsExpiryDate { get => _isExpiryDate; set => Set(ref _isExpiryDate, value); }
        private DateTime? _expiryDate;
        public DateTime? ExpiryDate { get => _expiryDate; set => Set(ref _expiryDate, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
    }

    public partial class InvNumConvEntity : BaseEntity
    {
        /// <summary>
        /// Four parallel segment settings, each an IsSegNChecked flag with a SegNPlaces int that
        /// has no range check; a checked segment with 0 places, or a negative count, is stored as
        /// given.
        /// </summary>
        private bool _isSeg1Checked;
        public bool IsSeg1Checked { get => _isSeg1Checked; set => Set(ref _isSeg1Checked, value); }
        private int _seg1Places;
        public int Seg1Places { get => _seg1Places; set => Set(ref _seg1Places, value); }
        /// <summary>
        /// AllowHyphens is one flag for the whole number, not one per segment.
        /// </summary>
        private bool _allowHyphens;
        public bool AllowHyphens { get => _allowHyphens; set => Set(ref _allowHyphens, value); }
        private bool _isSeg2Checked;
        public bool IsSeg2Checked { get => _isSeg2Checked; set => Set(ref _isSeg2Checked, value); }
        private int _seg2Places;
        public int Seg2Places { get => _seg2Places; set => Set(ref _seg2Places, value); }
        private bool _isSeg3Checked;
        public bool IsSeg3Checked { get => _isSeg3Checked; set => Set(ref _isSeg3Checked, value); }
        private int _seg3Places;
        public int Seg3Places { get => _seg3Places; set => Set(ref _seg3Places, value); }
        private bool _isSeg4Checked;
        public bool IsSeg4Checked { get => _isSeg4Checked; set => Set(ref _isSeg4Checked, value); }
        private int _seg4Places;
        public int Seg4Places { get => _seg4Places; set => Set(ref _seg4Places, value); }
    }

    public partial class InvPriceEntity : BaseEntity
    {
        /// <summary>
        /// StartDate is nullable but EndDate is not, so an open start reads as null while an unset
        /// end reads as 0001-01-01, which sorts before any real start.
        /// </summary>
        private decimal _selling;
        public decimal Selling { get => _selling; set => Set(ref _selling, value); }
        private DateTime? _startDate;
        public DateTime? StartDate { get => _startDate; set => Set(ref _startDate, value); }
        private DateTime _endDate;
        public DateTime EndDate { get => _endDate; set => Set(ref _endDate, value); }
        /// <summary>
        /// PriceListType is a bare int, and Pricelist is a separate string name; neither is checked
        /// against the other.
        /// </summary>
        private int _priceListType;
        public int PriceListType { get => _priceListType; set => Set(ref _priceListType, value); }
        private string _pricelist;
        public string Pricelist { get => _pricelist; set => Set(ref _pricelist, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        /// <summary>
        /// PriceBasedID is a non-nullable Guid, so it cannot say none with null.
        /// </summary>
        private Guid _priceBasedID;
        public Guid PriceBasedID { get => _priceBasedID; set => Set(ref _priceBasedID, value); }
        private string _partDescription;
        public string PartDescription { get => _partDescription; set => Set(ref _partDescription, value); }
    }

    public partial class InvPricelistTabCustomEntity : BaseEntity
    {
        /// <summary>
        /// DisplayDate and DisplayDateList are strings kept beside StartDate and FinishDate; they
        /// are not formatted from the dates here, and the list starts null.
        /// </summary>
        private DateTime _startDate;
        public DateTime StartDate { get => _startDate; set => Set(ref _startDate, value); }
        private DateTime _finishDate;
        public DateTime FinishDate { get => _finishDate; set => Set(ref _finishDate, value); }
        private string _displayDate;
        public string DisplayDate { get => _displayDate; set => Set(ref _displayDate, value); }
        private List<string> _displayDateList;
        public List<string> DisplayDateList { get => _displayDateList; set => Set(ref _displayDateList, value); }
    }

    public partial class InvProfitInfoTabCustomEntity : BaseEntity
    {
        /// <summary>
        /// A single decimal with no fixed scale: a stored 25 and a stored 0.25 look alike to this
        /// type, so whoever fills it decides which form it holds.
        /// </summary>
        private decimal _grossProfitPercentage;
        public decimal GrossProfitPercentage { get => _grossProfitPercentage; set => Set(ref _grossProfitPercentage, value); }
    }

    public partial class InvSalesQuoteTabCustomEntity : BaseEntity
    {
        /// <summary>
        /// Each date comes twice, as a DateTime and as a Display string, and the pairs are filled
        /// independently; JournalDate is the only nullable date in this record.
        /// </summary>
        private DateTime _date;
        public DateTime Date { get => _date; set => Set(ref _date, value); }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private string _displayDate;
        public string DisplayDate { get => _displayDate; set => Set(ref _displayDate, value); }
        private string _displayRequiredDate;
        public string DisplayRequiredDate { get => _displayRequiredDate; set => Set(ref _displayRequiredDate, value); }
        private DateTime _requiredDate;
        public DateTime RequiredDate { get => _requiredDate; set => Set(ref _requiredDate, value); }
        private bool _cleared;
        public bool Cleared { get => _cleared; set => Set(ref _cleared, value); }
        /// <summary>
        /// TotalInclVat and Margin are strings, while MarginPer is a decimal; none is computed from
        /// another here.
        /// </summary>
        private string _totalInclVat;
        public string TotalInclVat { get => _totalInclVat; set => Set(ref _totalInclVat, value); }
        private string _displayOrderDate;
        public string DisplayOrderDate { get => _displayOrderDate; set => Set(ref _displayOrderDate, value); }
        private DateTime _orderDate;
        public DateTime OrderDate { get => _orderDate; set => Set(ref _orderDate, value); }
        private string _margin;
        public string Margin { get => _margin; set => Set(ref _margin, value); }
        private decimal _marginPer;
        public decimal MarginPer { get => _marginPer; set => Set(ref _marginPer, value); }
    }

    public partial class InvSerialExtEntity : BaseEntity
    {
        /// <summary>
        /// UpdatedDate is non-nullable, so an unset value reads as 0001-01-01; IsExpiryDate is a
        /// flag with no expiry date field of its own in this record.
        /// </summary>
        private decimal _quantity;
        public decimal Quantity { get => _quantity; set => Set(ref _quantity, value); }
        private string _serialNumber;
        public string SerialNumber { get => _serialNumber; set => Set(ref _serialNumber, value); }
        private bool _isExpiryDate;
        public bool IsExpiryDate { get => _isExpiryDate; set => Set(ref _isExpiryDate, value); }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get => _updatedDate; set => Set(ref _updatedDate, value); }
    }

    public partial class InvSerialNumberTypeEntity : BaseEntity
    {
        /// <summary>
        /// Holds nine ExpiryDateAuth ints, one for each of the suffixes GRV, PI, DN, SI, CN, AD,
        /// AS, TR and DA, plus barcode-part settings for five positions. All are independent
        /// fields.
        /// </summary>
        private string _displayType;
        public string DisplayType { get => _displayType; set => Set(ref _displayType, value); }
        private string _invSerialType;
        public string InvSerialType { get => _invSerialType; set => Set(ref _invSerialType, value); }
        private bool _inactive;
        public bool Inactive { get => _inactive; set => Set(ref _inactive, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        /// <summary>
        /// Each ExpiryDateAuth value is a bare int with no enum in this file, so any int is
        /// accepted and an unset one reads 0.
        /// </summary>
        private int _expiryDateAuthGRV;
        public int ExpiryDateAuthGRV { get => _expiryDateAuthGRV; set => Set(ref _expiryDateAuthGRV, value); }
        private int _expiryDateAuthPI;
        public int ExpiryDateAuthPI { get => _expiryDateAuthPI; set => Set(ref _expiryDateAuthPI, value); }
        private int _expiryDateAuthDN;
        public int ExpiryDateAuthDN { get => _expiryDateAuthDN; set => Set(ref _expiryDateAuthDN, value); }
        private int _expiryDateAuthSI;
        public int ExpiryDateAuthSI { get => _expiryDateAuthSI; set => Set(ref _expiryDateAuthSI, value); }
        private int _expiryDateAuthCN;
        public int ExpiryDateAuthCN { get => _expiryDateAuthCN; set => Set(ref _expiryDateAuthCN, value); }
        private int _expiryDateAuthAD;
        public int ExpiryDateAuthAD { get => _expiryDateAuthAD; set => Set(ref _expiryDateAuthAD, value); }
        private int _expiryDateAuthAS;
        public int ExpiryDateAuthAS { get => _expiryDateAuthAS; set => Set(ref _expiryDateAuthAS, value); }
        private int _expiryDateAuthTR;
        public int ExpiryDateAuthTR { get => _expiryDateAuthTR; set => Set(ref _expiryDateAuthTR, value); }
        private int _expiryDateAuthDA;
        public int ExpiryDateAuthDA { get => _expiryDateAuthDA; set => Set(ref _expiryDateAuthDA, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private bool _isMethod;
        public bool IsMethod { get => _isMethod; set => Set(ref _isMethod, value); }
        private bool _isPrintInv;
        public bool IsPrintInv { get => _isPrintInv; set => Set(ref _isPrintInv, value); }
        private bool _isTrackExpiryDate;
        public bool IsTrackExpiryDate { get => _isTrackExpiryDate; set => Set(ref _isTrackExpiryDate, value); }
        /// <summary>
        /// BC1StartPos to BC5StartPos are bytes, so they hold 0 to 255. An int cast to byte in
        /// unchecked code wraps: (byte)300 gives 44. This record has start positions only, while
        /// InvSerialTypeEntity has end positions as well.
        /// </summary>
        private byte _bC1StartPos;
        public byte BC1StartPos { get => _bC1StartPos; set => Set(ref _bC1StartPos, value); }
        private byte _bC2StartPos;
        public byte BC2StartPos { get => _bC2StartPos; set => Set(ref _bC2StartPos, value); }
        private byte _bC3StartPos;
        public byte BC3StartPos { get => _bC3StartPos; set => Set(ref _bC3StartPos, value); }
        private byte _bC4StartPos;
        public byte BC4StartPos { get => _bC4StartPos; set => Set(ref _bC4StartPos, value); }
        private byte _bC5StartPos;
        public byte BC5StartPos { get => _bC5StartPos; set => Set(ref _bC5StartPos, value); }
        /// <summary>
        /// Min and Max are independent ints; nothing here checks that Min is at most Max, so Min 10
        /// with Max 5 is stored as given.
        /// </summary>
        private int _min;
        public int Min { get => _min; set => Set(ref _min, value); }
        private int _max;
        public int Max { get => _max; set => Set(ref _max, value); }
        private int _format;
        public int Format { get => _format; set => Set(ref _format, value); }
        private bool _isBCBreakdown;
        public bool IsBCBreakdown { get => _isBCBreakdown; set => Set(ref _isBCBreakdown, value); }
        /// <summary>
        /// BCFlag is a string beside the per-part IsBCnEnabled bools and IsBCBreakdown; none of
        /// these is derived from the others.
        /// </summary>
        private string _bCFlag;
        public string BCFlag { get => _bCFlag; set => Set(ref _bCFlag, value); }
        private bool _isBC1Enabled;
        public bool IsBC1Enabled { get => _isBC1Enabled; set => Set(ref _isBC1Enabled, value); }
        /// <summary>
        /// Each BCnType is a free string paired with its IsBCnEnabled flag; a disabled part can
        /// still hold a type.
        /// </summary>
        private string _bC1Type;
        public string BC1Type { get => _bC1Type; set => Set(ref _bC1Type, value); }
        private bool _isBC2Enabled;
        public bool IsBC2Enabled { get => _isBC2Enabled; set => Set(ref _isBC2Enabled, value); }
        private string _bC2Type;
        public string BC2Type { get => _bC2Type; set => Set(ref _bC2Type, value); }
        private bool _isBC3Enabled;
        public bool IsBC3Enabled { get => _isBC3Enabled; set => Set(ref _isBC3Enabled, value); }
        private string _bC3Type;
        public string BC3Type { get => _bC3Type; set => Set(ref _bC3Type, value); }
        private bool _isBC4Enabled;
        public bool IsBC4Enabled { get => _isBC4Enabled; set => Set(ref _isBC4Enabled, value); }
        private string _bC4Type;
        public string BC4Type { get => _bC4Type; set => Set(ref _bC4Type, value); }
        private bool _isBC5Enabled;
        public bool IsBC5Enabled { get => _isBC5Enabled; set => Set(ref _isBC5Enabled, value); }
        private string _bC5Type;
        public string BC5Type { get => _bC5Type; set => Set(ref _bC5Type, value); }
        private bool _isDimensionExist;
        public bool IsDimensionExist { get => _isDimensionExist; set => Set(ref _isDimensionExist, value); }
        private string _dimProCode;
        public string DimProCode { get => _dimProCode; set => Set(ref _dimProCode, value); }
        private bool _dPSingleSN;
        public bool DPSingleSN { get => _dPSingleSN; set => Set(ref _dPSingleSN, value); }
        /// <summary>
        /// PartNumberCount is a stored int, not a count computed here, so it stays at whatever the
        /// loader set.
        /// </summary>
        private int _partNumberCount;
        public int PartNumberCount { get => _partNumberCount; set => Set(ref _partNumberCount, value); }
    }

    public partial class InvSerialTypeEntity : BaseEntity
    {
        /// <summary>
        /// A single ExpiryDateAuth int here stands beside nine per-suffix ints in
        /// InvSerialNumberTypeEntity, so copying between the two means choosing one of the nine.
        /// </summary>
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private bool _isExpiryDate;
        public bool IsExpiryDate { get => _isExpiryDate; set => Set(ref _isExpiryDate, value); }
        private int _format;
        public int Format { get => _format; set => Set(ref _format, value); }
        private int _min;
        public int Min { get => _min; set => Set(ref _min, value); }
        private int _max;
        public int Max { get => _max; set => Set(ref _max, value); }
        private bool _isMethod;
        public bool IsMethod { get => _isMethod; set => Set(ref _isMethod, value); }
        private int _expiryDateAuth;
        public int ExpiryDateAuth { get => _expiryDateAuth; set => Set(ref _expiryDateAuth, value); }
        private string _dimProCode;
        public string DimProCode { get => _dimProCode; set => Set(ref _dimProCode, value); }
        /// <summary>
        /// InvSerialType and InventorySerialType are two separate strings, and IsInvSerialType is a
        /// third, boolean member; setting one leaves the others unchanged.
        /// </summary>
        private string _invSerialType;
        public string InvSerialType { get => _invSerialType; set => Set(ref _invSerialType, value); }
        private bool _isAutoCreateLotNumber;
        public bool IsAutoCreateLotNumber { get => _isAutoCreateLotNumber; set => Set(ref _isAutoCreateLotNumber, value); }
        private bool _isInvSerialType;
        public bool IsInvSerialType { get => _isInvSerialType; set => Set(ref _isInvSerialType, value); }
        /// <summary>
        /// LotNumberStartsFrom and NextLotNumber are ints that nothing here advances. Adding 1 to
        /// 2,147,483,647 in unchecked code gives -2,147,483,648.
        /// </summary>
        private int _lotNumberStartsFrom;
        public int LotNumberStartsFrom { get => _lotNumberStartsFrom; set => Set(ref _lotNumberStartsFrom, value); }
        private bool _isBCFormat;
        public bool IsBCFormat { get => _isBCFormat; set => Set(ref _isBCFormat, value); }
        /// <summary>
        /// IsDPSingleSN and DPSingleSN (below) are two separate bool properties in this one class,
        /// each with its own field.
        /// </summary>
        private bool _isDPSingleSN;
        public bool IsDPSingleSN { get => _isDPSingleSN; set => Set(ref _isDPSingleSN, value); }
        private int _nextLotNumber;
        public int NextLotNumber { get => _nextLotNumber; set => Set(ref _nextLotNumber, value); }
        private string _serialNumber;
        public string SerialNumber { get => _serialNumber; set => Set(ref _serialNumber, value); }
        private string _bCFlag;
        public string BCFlag { get => _bCFlag; set => Set(ref _bCFlag, value); }
        private string _inventorySerialType;
        public string InventorySerialType { get => _inventorySerialType; set => Set(ref _inventorySerialType, value); }
        /// <summary>
        /// DaysExpire is an int with no sign check, so a negative count is stored as given.
        /// </summary>
        private int _daysExpire;
        public int DaysExpire { get => _daysExpire; set => Set(ref _daysExpire, value); }
        private bool _isBC1Enabled;
        public bool IsBC1Enabled { get => _isBC1Enabled; set => Set(ref _isBC1Enabled, value); }
        private string _bC1Type;
        public string BC1Type { get => _bC1Type; set => Set(ref _bC1Type, value); }
        private byte _bC1StartPos;
        public byte BC1StartPos { get => _bC1StartPos; set => Set(ref _bC1StartPos, value); }
        /// <summary>
        /// Each BCnEndPos is a byte, like its start; nothing here checks that a start is at most
        /// its end, so start 8 with end 3 is kept as given.
        /// </summary>
        private byte _bC1EndPos;
        public byte BC1EndPos { get => _bC1EndPos; set => Set(ref _bC1EndPos, value); }
        private bool _isBC2Enabled;
        public bool IsBC2Enabled { get => _isBC2Enabled; set => Set(ref _isBC2Enabled, value); }
        private string _bC2Type;
        public string BC2Type { get => _bC2Type; set => Set(ref _bC2Type, value); }
        private byte _bC2StartPos;
        public byte BC2StartPos { get => _bC2StartPos; set => Set(ref _bC2StartPos, value); }
        private byte _bC2EndPos;
        public byte BC2EndPos { get => _bC2EndPos; set => Set(ref _bC2EndPos, value); }
        private bool _isBC3Enabled;
        public bool IsBC3Enabled { get => _isBC3Enabled; set => Set(ref _isBC3Enabled, value); }
        private string _bC3Type;
        public string BC3Type { get => _bC3Type; set => Set(ref _bC3Type, value); }
        private byte _bC3StartPos;
        public byte BC3StartPos { get => _bC3StartPos; set => Set(ref _bC3StartPos, value); }
        private byte _bC3EndPos;
        public byte BC3EndPos { get => _bC3EndPos; set => Set(ref _bC3EndPos, value); }
        private bool _isBC4Enabled;
        public bool IsBC4Enabled { get => _isBC4Enabled; set => Set(ref _isBC4Enabled, value); }
        private string _bC4Type;
        public string BC4Type { get => _bC4Type; set => Set(ref _bC4Type, value); }
        private byte _bC4StartPos;
        public byte BC4StartPos { get => _bC4StartPos; set => Set(ref _bC4StartPos, value); }
        private byte _bC4EndPos;
        public byte BC4EndPos { get => _bC4EndPos; set => Set(ref _bC4EndPos, value); }
        private bool _isBC5Enabled;
        public bool IsBC5Enabled { get => _isBC5Enabled; set => Set(ref _isBC5Enabled, value); }
        private string _bC5Type;
        public string BC5Type { get => _bC5Type; set => Set(ref _bC5Type, value); }
        private byte _bC5StartPos;
        public byte BC5StartPos { get => _bC5StartPos; set => Set(ref _bC5StartPos, value); }
        private byte _bC5EndPos;
        public byte BC5EndPos { get => _bC5EndPos; set => Set(ref _bC5EndPos, value); }
        private bool _isTrackExpiryDate;
        public bool IsTrackExpiryDate { get => _isTrackExpiryDate; set => Set(ref _isTrackExpiryDate, value); }
        private string _buyUnit;
        public string BuyUnit { get => _buyUnit; set => Set(ref _buyUnit, value); }
        private bool _dPSingleSN;
        public bool DPSingleSN { get => _dPSingleSN; set => Set(ref _dPSingleSN, value); }
        private bool _isDimensionExist;
        public bool IsDimensionExist { get => _isDimensionExist; set => Set(ref _isDimensionExist, value); }
    }

    public partial class InvSettingsEntity : BaseEntity
    {
        /// <summary>
        /// InvAlertOnMinMarginPerc is a decimal here, while InvCatEntity holds a property of that
        /// name as an enum, beside an int AlertOnMinMarginPerc, so copying between them needs an
        /// explicit conversion.
        /// </summary>
        private bool _isUseMarginPerc;
        public bool IsUseMarginPerc { get => _isUseMarginPerc; set => Set(ref _isUseMarginPerc, value); }
        private decimal _minMarginPerc;
        public decimal MinMarginPerc { get => _minMarginPerc; set => Set(ref _minMarginPerc, value); }
        private decimal _invAlertOnMinMarginPerc;
        public decimal InvAlertOnMinMarginPerc { get => _invAlertOnMinMarginPerc; set => Set(ref _invAlertOnMinMarginPerc, value); }
    }

    public partial class InvStockAgeTabCustomEntity : BaseEntity
    {
        /// <summary>
        /// The Total fields are stored, not summed: TotalValue is not recomputed from CurrentValue,
        /// ThirtyOnetoSixtyValue, SixtyOnetoNinetyValue and NinetyPlusValue, so buckets of 10, 5, 0
        /// and 2 show a total of 17 only if the loader sets it.
        /// </summary>
        private decimal _totalValue;
        public decimal TotalValue { get => _totalValue; set => Set(ref _totalValue, value); }
        private decimal _currentValue;
        public decimal CurrentValue { get => _currentValue; set => Set(ref _currentValue, value); }
        private decimal _thirtyOnetoSixtyValue;
        public decimal ThirtyOnetoSixtyValue { get => _thirtyOnetoSixtyValue; set => Set(ref _thirtyOnetoSixtyValue, value); }
        private decimal _sixtyOnetoNinetyValue;
        public decimal SixtyOnetoNinetyValue { get => _sixtyOnetoNinetyValue; set => Set(ref _sixtyOnetoNinetyValue, value); }
        private decimal _ninetyPlusValue;
        public decimal NinetyPlusValue { get => _ninetyPlusValue; set => Set(ref _ninetyPlusValue, value); }
        /// <summary>
        /// SumQty and SumValue are separate from TotalQty and TotalValue; the two pairs are filled
        /// independently and can differ.
        /// </summary>
        private decimal _sumQty;
        public decimal SumQty { get => _sumQty; set => Set(ref _sumQty, value); }
        private decimal _sumValue;
        public decimal SumValue { get => _sumValue; set => Set(ref _sumValue, value); }
        /// <summary>
        /// JournalDate is non-nullable, so an unset date reads as 0001-01-01.
        /// </summary>
        private DateTime _journalDate;
        public DateTime JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private decimal _totalQty;
        public decimal TotalQty { get => _totalQty; set => Set(ref _totalQty, value); }
        private decimal _currentQty;
        public decimal CurrentQty { get => _currentQty; set => Set(ref _currentQty, value); }
        private decimal _thirtyOnetoSixtyQty;
        public decimal ThirtyOnetoSixtyQty { get => _thirtyOnetoSixtyQty; set => Set(ref _thirtyOnetoSixtyQty, value); }
        private decimal _sixtyOnetoNinetyQty;
        public decimal SixtyOnetoNinetyQty { get => _sixtyOnetoNinetyQty; set => Set(ref _sixtyOnetoNinetyQty, value); }
        private decimal _ninetyPlusQty;
        public decimal NinetyPlusQty { get => _ninetyPlusQty; set => Set(ref _ninetyPlusQty, value); }
    }

    public partial class InvSummaryEntity : BaseEntity
    {
        /// <summary>
        /// AccBal and InvBal are nullable, but Variance is not. Variance is stored, not computed,
        /// so AccBal 100 with InvBal 95 leaves Variance at 0 until it is set.
        /// </summary>
        private string _gLNumber;
        public string GLNumber { get => _gLNumber; set => Set(ref _gLNumber, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private decimal? _accBal;
        public decimal? AccBal { get => _accBal; set => Set(ref _accBal, value); }
        private decimal? _invBal;
        public decimal? InvBal { get => _invBal; set => Set(ref _invBal, value); }
        private decimal _variance;
        public decimal Variance { get => _variance; set => Set(ref _variance, value); }
    }

    public partial class InvTEntity : BaseEntity
    {
        /// <summary>
        /// Twelve separate decimals rather than an array, so code over all periods must name each
        /// property, and a total must add Period1 to Period12 itself.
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
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _desc;
        public string Desc { get => _desc; set => Set(ref _desc, value); }
    }

    public partial class InvTargetsTabCustomEntity : BaseEntity
    {
        /// <summary>
        /// The same twelve period decimals as InvTEntity, without the part and description; each
        /// defaults to 0, which cannot be told from an explicit zero.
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
    }

    public partial class InvTransactionTabCustomEntity : BaseEntity
    {
        /// <summary>
        /// Module is a bare int and TransType is a string; DisplayDate is filled separately from
        /// Date, which reads as 0001-01-01 when unset.
        /// </summary>
        private string _transType;
        public string TransType { get => _transType; set => Set(ref _transType, value); }
        private DateTime _date;
        public DateTime Date { get => _date; set => Set(ref _date, value); }
        private string _document;
        public string Document { get => _document; set => Set(ref _document, value); }
        private string _displayDate;
        public string DisplayDate { get => _displayDate; set => Set(ref _displayDate, value); }
        private int _module;
        public int Module { get => _module; set => Set(ref _module, value); }
    }

    public partial class InvTransferDocDTEntity : BaseEntity
    {
        /// <summary>
        /// Amount is stored, not computed from Qty and UnitCost, so Qty 4 with UnitCost 2.50 leaves
        /// Amount at 0 until the caller sets 10.
        /// </summary>
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private decimal _unitCost;
        public decimal UnitCost { get => _unitCost; set => Set(ref _unitCost, value); }
        /// <summary>
        /// IsSerialType, IsSerialDimension and IsMethod are independent flags; SerialLotType below
        /// is a string here, while the serial line entities hold an int of that name.
        /// </summary>
        private bool _isSerialType;
        public bool IsSerialType { get => _isSerialType; set => Set(ref _isSerialType, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        /// <summary>
        /// Starts null. The serial list is not sized to Qty, so a line for 4 units can carry any
        /// number of entries.
        /// </summary>
        private List<SerialNumberEntity> _userSerialData;
        public List<SerialNumberEntity> UserSerialData { get => _userSerialData; set => Set(ref _userSerialData, value); }
        private string _serialLotType;
        public string SerialLotType { get => _serialLotType; set => Set(ref _serialLotType, value); }
        private bool _isSerialDimension;
        public bool IsSerialDimension { get => _isSerialDimension; set => Set(ref _isSerialDimension, value); }
        private int _lineNumber;
        public int LineNumber { get => _lineNumber; set => Set(ref _lineNumber, value); }
        private bool _isMethod;
        public bool IsMethod { get => _isMethod; set => Set(ref _isMethod, value); }
    }

    public partial class InvTransferDocEntity : BaseEntity
    {
        /// <summary>
        /// FromLocation and ToLocation are independent strings; nothing here rejects a transfer
        /// whose two ends are the same.
        /// </summary>
        private DateTime _journalDate;
        public DateTime JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private string _fromLocation;
        public string FromLocation { get => _fromLocation; set => Set(ref _fromLocation, value); }
        private string _transferDocID;
        public string TransferDocID { get => _transferDocID; set => Set(ref _transferDocID, value); }
        private string _toLocation;
        public string ToLocation { get => _toLocation; set => Set(ref _toLocation, value); }
        private string _department;
        public string Department { get => _department; set => Set(ref _department, value); }
        private long _journalID;
        public long JournalID { get => _journalID; set => Set(ref _journalID, value); }
        private string _comment;
        public string Comment { get => _comment; set => Set(ref _comment, value); }
        /// <summary>
        /// Total is stored, not summed from the lines, so it stays 0 until a caller sets it.
        /// </summary>
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
    }

    public partial class InvUpsellEntity : BaseEntity
    {
        /// <summary>
        /// QtyToUse is a decimal, and IsUseProportionateQty is a separate flag that changes no
        /// quantity here.
        /// </summary>
        private decimal _qtyToUse;
        public decimal QtyToUse { get => _qtyToUse; set => Set(ref _qtyToUse, value); }
        private string _partItemNumber;
        public string PartItemNumber { get => _partItemNumber; set => Set(ref _partItemNumber, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _upsellDescription;
        public string UpsellDescription { get => _upsellDescription; set => Set(ref _upsellDescription, value); }
        private string _locationName;
        public string LocationName { get => _locationName; set => Set(ref _locationName, value); }
        private bool _isSelected;
        public bool IsSelected { get => _isSelected; set => Set(ref _isSelected, value); }
        /// <summary>
        /// The property is named Guid, like the System.Guid type it holds, and is nullable, so an
        /// entry that has no id yet reads as null.
        /// </summary>
        private Guid? _guid;
        public Guid? Guid { get => _guid; set => Set(ref _guid, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        /// <summary>
        /// IsSelected (above) and IsUseProportionateQty are independent per-row flags, both false
        /// when unset.
        /// </summary>
        private bool _isUseProportionateQty;
        public bool IsUseProportionateQty { get => _isUseProportionateQty; set => Set(ref _isUseProportionateQty, value); }
    }

    public partial class InvUpsellItemsEntity : BaseEntity
    {
        /// <summary>
        /// Each of its five members also appears on InvUpsellEntity, which adds UpsellDescription,
        /// LocationName, IsSelected and Guid, so copying this record into that one leaves those
        /// four at their defaults.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _partItemNumber;
        public string PartItemNumber { get => _partItemNumber; set => Set(ref _partItemNumber, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private decimal _qtyToUse;
        public decimal QtyToUse { get => _qtyToUse; set => Set(ref _qtyToUse, value); }
        private bool _isUseProportionateQty;
        public bool IsUseProportionateQty { get => _isUseProportionateQty; set => Set(ref _isUseProportionateQty, value); }
    }

    public partial class InvVendorEntity : BaseEntity
    {
        /// <summary>
        /// LocalPrice is stored apart from Price; it is not computed from Price, DiscountPercentage
        /// or LandedCostFactor here.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _vendorName;
        public string VendorName { get => _vendorName; set => Set(ref _vendorName, value); }
        private string _itemCode;
        public string ItemCode { get => _itemCode; set => Set(ref _itemCode, value); }
        private string _itemDescription;
        public string ItemDescription { get => _itemDescription; set => Set(ref _itemDescription, value); }
        /// <summary>
        /// WarrantyDays is an int with no sign check; a negative value is stored as given.
        /// </summary>
        private int _warrantyDays;
        public int WarrantyDays { get => _warrantyDays; set => Set(ref _warrantyDays, value); }
        private decimal _price;
        public decimal Price { get => _price; set => Set(ref _price, value); }
        private decimal _localPrice;
        public decimal LocalPrice { get => _localPrice; set => Set(ref _localPrice, value); }
        private decimal _discountPercentage;
        public decimal DiscountPercentage { get => _discountPercentage; set => Set(ref _discountPercentage, value); }
        private decimal _landedCostFactor;
        public decimal LandedCostFactor { get => _landedCostFactor; set => Set(ref _landedCostFactor, value); }
        /// <summary>
        /// Preferred is a plain per-row flag; nothing here stops several vendors for one part from
        /// being preferred at once.
        /// </summary>
        private bool _preferred;
        public bool Preferred { get => _preferred; set => Set(ref _preferred, value); }
        private string _locName;
        public string LocName { get => _locName; set => Set(ref _locName, value); }
        private decimal _avail;
        public decimal Avail { get => _avail; set => Set(ref _avail, value); }
    }

    public partial class InvVendorMappingEntity : BaseEntity
    {
        /// <summary>
        /// Every value is a string, including WarrantyDays, Price, LocalPrice, DiscPerc,
        /// LandedCostFactor and Preferred, which InvVendorEntity holds as int, decimal and bool.
        /// Converting needs parsing, and the result depends on culture: decimal.Parse of "12,5"
        /// under the invariant culture reads 125.
        /// </summary>
        private string _vendorName;
        public string VendorName { get => _vendorName; set => Set(ref _vendorName, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        /// <summary>
        /// VendName and VendorName (above) are two separate properties with their own fields;
        /// setting one leaves the other null.
        /// </summary>
        private string _vendName;
        public string VendName { get => _vendName; set => Set(ref _vendName, value); }
        private string _itemCode;
        public string ItemCode { get => _itemCode; set => Set(ref _itemCode, value); }
        private string _itemDesc;
        public string ItemDesc { get => _itemDesc; set => Set(ref _itemDesc, value); }
        private string _warrantyDays;
        public string WarrantyDays { get => _warrantyDays; set => Set(ref _warrantyDays, value); }
        private string _price;
        public string Price { get => _price; set => Set(ref _price, value); }
        private string _localPrice;
        public string LocalPrice { get => _localPrice; set => Set(ref _localPrice, value); }
        private string _discPerc;
        public string DiscPerc { get => _discPerc; set => Set(ref _discPerc, value); }
        private string _landedCostFactor;
        public string LandedCostFactor { get => _landedCostFactor; set => Set(ref _landedCostFactor, value); }
        private string _preferred;
        public string Preferred { get => _preferred; set => Set(ref _preferred, value); }
    }

    public partial class InvVendorPickerEntity : BaseEntity
    {
        /// <summary>
        /// Most names keep type prefixes (strVendName, decPrice, lngID, intWarrantyDays), and
        /// LandedCostFactor and Preferred do not; bindings must use these exact spellings.
        /// </summary>
        private bool _preferred;
        public bool Preferred { get => _preferred; set => Set(ref _preferred, value); }
        private string _strVendName;
        public string strVendName { get => _strVendName; set => Set(ref _strVendName, value); }
        private decimal _decPrice;
        public decimal decPrice { get => _decPrice; set => Set(ref _decPrice, value); }
        private decimal _decDiscPerc;
        public decimal decDiscPerc { get => _decDiscPerc; set => Set(ref _decDiscPerc, value); }
        private long _lngID;
        public long lngID { get => _lngID; set => Set(ref _lngID, value); }
        private string _strVendDesc;
        public string strVendDesc { get => _strVendDesc; set => Set(ref _strVendDesc, value); }
        private string _strItemCode;
        public string strItemCode { get => _strItemCode; set => Set(ref _strItemCode, value); }
        private string _strItemDesc;
        public string strItemDesc { get => _strItemDesc; set => Set(ref _strItemDesc, value); }
        private int _intWarrantyDays;
        public int intWarrantyDays { get => _intWarrantyDays; set => Set(ref _intWarrantyDays, value); }
        private decimal _decLocalPrice;
        public decimal decLocalPrice { get => _decLocalPrice; set => Set(ref _decLocalPrice, value); }
        private decimal _landedCostFactor;
        public decimal LandedCostFactor { get => _landedCostFactor; set => Set(ref _landedCostFactor, value); }
        /// <summary>
        /// decEditionalLandedCost is a separate decimal, not derived from LandedCostFactor or
        /// decPrice here.
        /// </summary>
        private decimal _decEditionalLandedCost;
        public decimal decEditionalLandedCost { get => _decEditionalLandedCost; set => Set(ref _decEditionalLandedCost, value); }
    }

    public partial class InvWorkCentreEntity : BaseEntity
    {
        private string _invWCCode;
        public string InvWCCode { get => _invWCCode; set => Set(ref _invWCCode, value); }
        private string _desc;
        public string Desc { get => _desc; set => Set(ref _desc, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
    }

    public partial class InventoryDataEntity : BaseEntity
    {
        /// <summary>
        /// CalcInvLevel and CalcLPP are ints, not bools, so they can carry more than two states;
        /// this file gives no meaning to their values.
        /// </summary>
        private string _part;
        public string Part { get => _part; set => Set(ref _part, value); }
        private int _calcInvLevel;
        public int CalcInvLevel { get => _calcInvLevel; set => Set(ref _calcInvLevel, value); }
        private int _calcLPP;
        public int CalcLPP { get => _calcLPP; set => Set(ref _calcLPP, value); }
        private string _invLocation;
        public string InvLocation { get => _invLocation; set => Set(ref _invLocation, value); }
        private string _priceList;
        public string PriceList { get => _priceList; set => Set(ref _priceList, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        /// <summary>
        /// IsBPToolsMode is one flag per request; LocNameFrom and LocNameTo are independent strings
        /// with no check that they differ.
        /// </summary>
        private bool _isBPToolsMode;
        public bool IsBPToolsMode { get => _isBPToolsMode; set => Set(ref _isBPToolsMode, value); }
        private string _locNameFrom;
        public string LocNameFrom { get => _locNameFrom; set => Set(ref _locNameFrom, value); }
        private string _locNameTo;
        public string LocNameTo { get => _locNameTo; set => Set(ref _locNameTo, value); }
    }

    public partial class InventoryEntity : BaseEntity
    {
        /// <summary>
        /// An item row whose TotalRows is stored on each entity rather than computed from a list
        /// here, so every row can carry whatever count the loader put there.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private decimal _defSaleQty;
        public decimal DefSaleQty { get => _defSaleQty; set => Set(ref _defSaleQty, value); }
        private bool _inclInvForecast;
        public bool InclInvForecast { get => _inclInvForecast; set => Set(ref _inclInvForecast, value); }
        private bool _isInvSerialType;
        public bool IsInvSerialType { get => _isInvSerialType; set => Set(ref _isInvSerialType, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        private decimal _lastPPUnit;
        public decimal LastPPUnit { get => _lastPPUnit; set => Set(ref _lastPPUnit, value); }
        private string _selectedInventoryItem;
        public string SelectedInventoryItem { get => _selectedInventoryItem; set => Set(ref _selectedInventoryItem, value); }
        private string _category;
        public string Category { get => _category; set => Set(ref _category, value); }
        private decimal _selling;
        public decimal Selling { get => _selling; set => Set(ref _selling, value); }
        private decimal _sumAvail;
        public decimal SumAvail { get => _sumAvail; set => Set(ref _sumAvail, value); }
        /// <summary>
        /// DecimalQuantity is an int with no range check, so it can hold values that decimal.Round
        /// would reject, which accepts only 0 to 28 places.
        /// </summary>
        private int _decimalQuantity;
        public int DecimalQuantity { get => _decimalQuantity; set => Set(ref _decimalQuantity, value); }
        private string _stockUnit;
        public string StockUnit { get => _stockUnit; set => Set(ref _stockUnit, value); }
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
        private string _barCode;
        public string BarCode { get => _barCode; set => Set(ref _barCode, value); }
        private string _barCode2;
        public string BarCode2 { get => _barCode2; set => Set(ref _barCode2, value); }
        private decimal _sellFromStock;
        public decimal SellFromStock { get => _sellFromStock; set => Set(ref _sellFromStock, value); }
        private decimal _mass;
        public decimal Mass { get => _mass; set => Set(ref _mass, value); }
        /// <summary>
        /// IsSerialDimensionExist, IsInvSerialType and IsUseBOM are independent flags, all false
        /// when unset.
        /// </summary>
        private bool _isSerialDimensionExist;
        public bool IsSerialDimensionExist { get => _isSerialDimensionExist; set => Set(ref _isSerialDimensionExist, value); }
        private decimal _buyToStock;
        public decimal BuyToStock { get => _buyToStock; set => Set(ref _buyToStock, value); }
        private decimal _minCharge;
        public decimal MinCharge { get => _minCharge; set => Set(ref _minCharge, value); }
        private bool _isUseBOM;
        public bool IsUseBOM { get => _isUseBOM; set => Set(ref _isUseBOM, value); }
        private string _custVendID;
        public string CustVendID { get => _custVendID; set => Set(ref _custVendID, value); }
        private string _subCategory;
        public string SubCategory { get => _subCategory; set => Set(ref _subCategory, value); }
        private string _subCategoryGroup;
        public string SubCategoryGroup { get => _subCategoryGroup; set => Set(ref _subCategoryGroup, value); }
        private int _totalRows;
        public int TotalRows { get => _totalRows; set => Set(ref _totalRows, value); }
        private bool _isAllowPriceChg;
        public bool IsAllowPriceChg { get => _isAllowPriceChg; set => Set(ref _isAllowPriceChg, value); }
    }

    public partial class InventoryFilterReportEntity : BaseEntity
    {
        private string _code;
        public string Code { get => _code; set => Set(ref _code, value); }
    }

    public partial class InventoryImagesEntity : BaseEntity
    {
        /// <summary>
        /// Holds a list of ImageDataEntity and also single-image fields (ImageID, ImageData,
        /// IsDefaultImage) that mirror ImageDataEntity's. Nothing keeps them in step, and
        /// ImageCount is stored, not taken from ImageGroup.Count.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        /// <summary>
        /// Starts null. Code that appends images must assign a list first, and the list holds
        /// references, so an ImageDataEntity edited elsewhere changes here too.
        /// </summary>
        private List<ImageDataEntity> _imageGroup;
        public List<ImageDataEntity> ImageGroup { get => _imageGroup; set => Set(ref _imageGroup, value); }
        private int _imageID;
        public int ImageID { get => _imageID; set => Set(ref _imageID, value); }
        private byte[] _imageData;
        public byte[] ImageData { get => _imageData; set => Set(ref _imageData, value); }
        private bool _isDefaultImage;
        public bool IsDefaultImage { get => _isDefaultImage; set => Set(ref _isDefaultImage, value); }
        /// <summary>
        /// IsImageLoaded and IsImageLoadedFromDB are separate flags; setting one does not set the
        /// other.
        /// </summary>
        private bool _isImageLoaded;
        public bool IsImageLoaded { get => _isImageLoaded; set => Set(ref _isImageLoaded, value); }
        private int _imageCount;
        public int ImageCount { get => _imageCount; set => Set(ref _imageCount, value); }
        private bool _isEdit;
        public bool IsEdit { get => _isEdit; set => Set(ref _isEdit, value); }
        private bool _isImageLoadedFromDB;
        public bool IsImageLoadedFromDB { get => _isImageLoadedFromDB; set => Set(ref _isImageLoadedFromDB, value); }
    }

    public partial class InventoryLocationCustomEntity : BaseEntity
    {
        /// <summary>
        /// LocCount is a stored int kept beside one LocName; it is not counted here.
        /// </summary>
        private int _locCount;
        public int LocCount { get => _locCount; set => Set(ref _locCount, value); }
        private string _locName;
        public string LocName { get => _locName; set => Set(ref _locName, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
    }

    public partial class InventoryLocationEntity : BaseEntity
    {
        /// <summary>
        /// Four independent flags for customer sale and return and for vendor receive and return.
        /// IsDefault is per row, so nothing here stops two rows from both being the default.
        /// </summary>
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private string _locationName;
        public string LocationName { get => _locationName; set => Set(ref _locationName, value); }
        private bool _isCustSale;
        public bool IsCustSale { get => _isCustSale; set => Set(ref _isCustSale, value); }
        private bool _isCustReturn;
        public bool IsCustReturn { get => _isCustReturn; set => Set(ref _isCustReturn, value); }
        private bool _isVendReceive;
        public bool IsVendReceive { get => _isVendReceive; set => Set(ref _isVendReceive, value); }
        private bool _isVendReturn;
        public bool IsVendReturn { get => _isVendReturn; set => Set(ref _isVendReturn, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private bool _isDefault;
        public bool IsDefault { get => _isDefault; set => Set(ref _isDefault, value); }
        /// <summary>
        /// DisplayType and DisplayValue are strings filled apart from Type and Value, so they show
        /// stale text until the caller refreshes them.
        /// </summary>
        private string _displayType;
        public string DisplayType { get => _displayType; set => Set(ref _displayType, value); }
        private string _acctSet;
        public string AcctSet { get => _acctSet; set => Set(ref _acctSet, value); }
        private string _displayValue;
        public string DisplayValue { get => _displayValue; set => Set(ref _displayValue, value); }
        private decimal _value;
        public decimal Value { get => _value; set => Set(ref _value, value); }
    }

    public partial class InventoryPickerSalesCyclesEntity : BaseEntity
    {
        /// <summary>
        /// Number is a string, so numeric ordering must parse it: as strings, "10" sorts before
        /// "9".
        /// </summary>
        private string _number;
        public string Number { get => _number; set => Set(ref _number, value); }
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private bool _isVisible;
        public bool IsVisible { get => _isVisible; set => Set(ref _isVisible, value); }
        private decimal _price;
        public decimal Price { get => _price; set => Set(ref _price, value); }
    }

    public partial class InventorySerialTypesEntity : BaseEntity
    {
        /// <summary>
        /// Holds only the AD one of the nine ExpiryDateAuth ints found in
        /// InvSerialNumberTypeEntity, and names its limits Minimum and Maximum rather than Min and
        /// Max, so copying by name will not pair them.
        /// </summary>
        private bool _isInventorySerialType;
        public bool IsInventorySerialType { get => _isInventorySerialType; set => Set(ref _isInventorySerialType, value); }
        private bool _isMethod;
        public bool IsMethod { get => _isMethod; set => Set(ref _isMethod, value); }
        private int _minimum;
        public int Minimum { get => _minimum; set => Set(ref _minimum, value); }
        private int _maximum;
        public int Maximum { get => _maximum; set => Set(ref _maximum, value); }
        private int _format;
        public int Format { get => _format; set => Set(ref _format, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private bool _isTrackExpiryDate;
        public bool IsTrackExpiryDate { get => _isTrackExpiryDate; set => Set(ref _isTrackExpiryDate, value); }
        private string _buyUnit;
        public string BuyUnit { get => _buyUnit; set => Set(ref _buyUnit, value); }
        private int _expiryDateAuthAD;
        public int ExpiryDateAuthAD { get => _expiryDateAuthAD; set => Set(ref _expiryDateAuthAD, value); }
        private string _inventorySerialType;
        public string InventorySerialType { get => _inventorySerialType; set => Set(ref _inventorySerialType, value); }
        private string _dimProCode;
        public string DimProCode { get => _dimProCode; set => Set(ref _dimProCode, value); }
    }

    public partial class InvoiceDocDTEntity : BaseEntity
    {
        /// <summary>
        /// A document line whose amounts come in pairs with and without an F suffix (LineTaxAmt,
        /// LineDiscAmt, PriceEaExc, LineTotExc), plus EaIncTaxF and TotIncTaxF. None is derived
        /// from another or from a rate, so both halves of each pair must be set.
        /// </summary>
        private decimal _autoBuildLRC;
        public decimal AutoBuildLRC { get => _autoBuildLRC; set => Set(ref _autoBuildLRC, value); }
        private decimal _autoBuildMALocDef;
        public decimal AutoBuildMALocDef { get => _autoBuildMALocDef; set => Set(ref _autoBuildMALocDef, value); }
        private decimal _autoBuildMALocation;
        public decimal AutoBuildMALocation { get => _autoBuildMALocation; set => Set(ref _autoBuildMALocation, value); }
        private decimal _autoBuildMAMain;
        public decimal AutoBuildMAMain { get => _autoBuildMAMain; set => Set(ref _autoBuildMAMain, value); }
        private string _salesName;
        public string SalesName { get => _salesName; set => Set(ref _salesName, value); }
        /// <summary>
        /// Qty and StockQty are independent decimals; no unit factor converts one into the other
        /// here.
        /// </summary>
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private decimal _priceEaInc;
        public decimal PriceEaInc { get => _priceEaInc; set => Set(ref _priceEaInc, value); }
        private decimal _eaIncTaxF;
        public decimal EaIncTaxF { get => _eaIncTaxF; set => Set(ref _eaIncTaxF, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private decimal _lineTaxAmt;
        public decimal LineTaxAmt { get => _lineTaxAmt; set => Set(ref _lineTaxAmt, value); }
        private decimal _lineTaxAmtF;
        public decimal LineTaxAmtF { get => _lineTaxAmtF; set => Set(ref _lineTaxAmtF, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        private decimal _lineDiscPerc;
        public decimal LineDiscPerc { get => _lineDiscPerc; set => Set(ref _lineDiscPerc, value); }
        private decimal _stockQty;
        public decimal StockQty { get => _stockQty; set => Set(ref _stockQty, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private string _binCode;
        public string BinCode { get => _binCode; set => Set(ref _binCode, value); }
        /// <summary>
        /// TaxObj is a string, while the revision and delivery-advice lines hold an object-typed
        /// TaxObject; the two kinds of field are not interchangeable.
        /// </summary>
        private string _taxObj;
        public string TaxObj { get => _taxObj; set => Set(ref _taxObj, value); }
        private string _partDesc;
        public string PartDesc { get => _partDesc; set => Set(ref _partDesc, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private decimal _lineTotInc;
        public decimal LineTotInc { get => _lineTotInc; set => Set(ref _lineTotInc, value); }
        private decimal _totIncTaxF;
        public decimal TotIncTaxF { get => _totIncTaxF; set => Set(ref _totIncTaxF, value); }
        /// <summary>
        /// TransactionFieldGUID is a non-nullable Guid, so it cannot be null.
        /// </summary>
        private Guid _transactionFieldGUID;
        public Guid TransactionFieldGUID { get => _transactionFieldGUID; set => Set(ref _transactionFieldGUID, value); }
        private decimal _usedQty;
        public decimal UsedQty { get => _usedQty; set => Set(ref _usedQty, value); }
        private decimal _autoBuildSC;
        public decimal AutoBuildSC { get => _autoBuildSC; set => Set(ref _autoBuildSC, value); }
        private bool _isAutoBuildSameLoc;
        public bool IsAutoBuildSameLoc { get => _isAutoBuildSameLoc; set => Set(ref _isAutoBuildSameLoc, value); }
        private decimal _standardCost;
        public decimal StandardCost { get => _standardCost; set => Set(ref _standardCost, value); }
        private bool _delCost;
        public bool DelCost { get => _delCost; set => Set(ref _delCost, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        private decimal _lineDiscAmt;
        public decimal LineDiscAmt { get => _lineDiscAmt; set => Set(ref _lineDiscAmt, value); }
        private decimal _lineDiscAmtF;
        public decimal LineDiscAmtF { get => _lineDiscAmtF; set => Set(ref _lineDiscAmtF, value); }
        private string _stockUnit;
        public string StockUnit { get => _stockUnit; set => Set(ref _stockUnit, value); }
        private string _partExtendedDesc;
        public string PartExtendedDesc { get => _partExtendedDesc; set => Set(ref _partExtendedDesc, value); }
        private decimal _gPCalc;
        public decimal GPCalc { get => _gPCalc; set => Set(ref _gPCalc, value); }
        /// <summary>
        /// BinID is a string on this line, while other entities keep bin ids as long or long?, so
        /// passing it on needs parsing.
        /// </summary>
        private string _binID;
        public string BinID { get => _binID; set => Set(ref _binID, value); }
        private bool _discountTax;
        public bool DiscountTax { get => _discountTax; set => Set(ref _discountTax, value); }
        private bool _isInvSerialType;
        public bool IsInvSerialType { get => _isInvSerialType; set => Set(ref _isInvSerialType, value); }
        private decimal _itemWeight;
        public decimal ItemWeight { get => _itemWeight; set => Set(ref _itemWeight, value); }
        private decimal _volumetricWeight;
        public decimal VolumetricWeight { get => _volumetricWeight; set => Set(ref _volumetricWeight, value); }
        private string _unitOfMeasure;
        public string UnitOfMeasure { get => _unitOfMeasure; set => Set(ref _unitOfMeasure, value); }
        /// <summary>
        /// BillingMethod is a bare int, and this file gives it no enum.
        /// </summary>
        private int _billingMethod;
        public int BillingMethod { get => _billingMethod; set => Set(ref _billingMethod, value); }
        private bool _isDimensionExist;
        public bool IsDimensionExist { get => _isDimensionExist; set => Set(ref _isDimensionExist, value); }
        /// <summary>
        /// SOQty and SOQtyRemain are stored separately; nothing here keeps SOQtyRemain between 0
        /// and SOQty.
        /// </summary>
        private decimal _sOQty;
        public decimal SOQty { get => _sOQty; set => Set(ref _sOQty, value); }
        private decimal _sOQtyRemain;
        public decimal SOQtyRemain { get => _sOQtyRemain; set => Set(ref _sOQtyRemain, value); }
        /// <summary>
        /// InvField1 to InvField6 and LineField1 to LineField12 are eighteen plain string slots,
        /// all null until set.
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
        private string _projNumber;
        public string ProjNumber { get => _projNumber; set => Set(ref _projNumber, value); }
        private bool _isAutoBuild;
        public bool IsAutoBuild { get => _isAutoBuild; set => Set(ref _isAutoBuild, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private decimal _priceEaExcF;
        public decimal PriceEaExcF { get => _priceEaExcF; set => Set(ref _priceEaExcF, value); }
        private decimal _lineTotExcF;
        public decimal LineTotExcF { get => _lineTotExcF; set => Set(ref _lineTotExcF, value); }
        /// <summary>
        /// ContainerItemGUID is nullable, and ContainerItem below is a separate bool; nothing here
        /// requires the id when the flag is true.
        /// </summary>
        private Guid? _containerItemGUID;
        public Guid? ContainerItemGUID { get => _containerItemGUID; set => Set(ref _containerItemGUID, value); }
        private string _dimProCode;
        public string DimProCode { get => _dimProCode; set => Set(ref _dimProCode, value); }
        private bool _containerItem;
        public bool ContainerItem { get => _containerItem; set => Set(ref _containerItem, value); }
        /// <summary>
        /// COGS is stored, not computed from StandardCost, LastPPUnit or Qty.
        /// </summary>
        private decimal _cOGS;
        public decimal COGS { get => _cOGS; set => Set(ref _cOGS, value); }
        private decimal _lineTotExc;
        public decimal LineTotExc { get => _lineTotExc; set => Set(ref _lineTotExc, value); }
        private string _invDocID;
        public string InvDocID { get => _invDocID; set => Set(ref _invDocID, value); }
        private decimal _priceEaExc;
        public decimal PriceEaExc { get => _priceEaExc; set => Set(ref _priceEaExc, value); }
        private decimal _lastPPUnit;
        public decimal LastPPUnit { get => _lastPPUnit; set => Set(ref _lastPPUnit, value); }
    }

    public partial class InvoiceDocDimensionsEntity : BaseEntity
    {
        /// <summary>
        /// Carries three line numbers, DocLineNo, DimLineNo and DocLnNumber, plus DimColNo. All are
        /// ints that default to 0, so an unset one looks like line or column 0.
        /// </summary>
        private int _docLineNo;
        public int DocLineNo { get => _docLineNo; set => Set(ref _docLineNo, value); }
        private int _dimLineNo;
        public int DimLineNo { get => _dimLineNo; set => Set(ref _dimLineNo, value); }
        private int _dimColNo;
        public int DimColNo { get => _dimColNo; set => Set(ref _dimColNo, value); }
        /// <summary>
        /// Value is a decimal and DimensionValue below is a string; they are set separately, so one
        /// can change without the other.
        /// </summary>
        private decimal _value;
        public decimal Value { get => _value; set => Set(ref _value, value); }
        private string _dimColHeading;
        public string DimColHeading { get => _dimColHeading; set => Set(ref _dimColHeading, value); }
        private bool _isVisible;
        public bool IsVisible { get => _isVisible; set => Set(ref _isVisible, value); }
        private bool _isAllowEditing;
        public bool IsAllowEditing { get => _isAllowEditing; set => Set(ref _isAllowEditing, value); }
        private string _invDocID;
        public string InvDocID { get => _invDocID; set => Set(ref _invDocID, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private int _docLnNumber;
        public int DocLnNumber { get => _docLnNumber; set => Set(ref _docLnNumber, value); }
        /// <summary>
        /// TransactionGUID is a non-nullable Guid, and DimensionID is an int that defaults to 0.
        /// </summary>
        private Guid _transactionGUID;
        public Guid TransactionGUID { get => _transactionGUID; set => Set(ref _transactionGUID, value); }
        private int _dimensionID;
        public int DimensionID { get => _dimensionID; set => Set(ref _dimensionID, value); }
        private string _dimensionValue;
        public string DimensionValue { get => _dimensionValue; set => Set(ref _dimensionValue, value); }
    }

    public partial class InvoiceDocEntity : BaseEntity
    {
        /// <summary>
        /// A document header in which JourID and InvTrackID are nullable longs and Dept is a
        /// nullable int, so none reads as null. Every date except SystemDate is non-nullable and
        /// reads as 0001-01-01 when unset.
        /// </summary>
        private DateTime _journalDate;
        public DateTime JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private string _invDocID;
        public string InvDocID { get => _invDocID; set => Set(ref _invDocID, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private long? _jourID;
        public long? JourID { get => _jourID; set => Set(ref _jourID, value); }
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        private decimal _subTotalF;
        public decimal SubTotalF { get => _subTotalF; set => Set(ref _subTotalF, value); }
        private decimal _totalF;
        public decimal TotalF { get => _totalF; set => Set(ref _totalF, value); }
        /// <summary>
        /// SubFormated here and SubFFormated below, together with TotFormatted, TotFFormatted and
        /// VATFormatted, are strings filled apart from the numbers they show; they are not
        /// reformatted when SubTotal or Total changes.
        /// </summary>
        private string _subFormated;
        public string SubFormated { get => _subFormated; set => Set(ref _subFormated, value); }
        private string _totFormatted;
        public string TotFormatted { get => _totFormatted; set => Set(ref _totFormatted, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private decimal _vATF;
        public decimal VATF { get => _vATF; set => Set(ref _vATF, value); }
        private decimal _exchange;
        public decimal Exchange { get => _exchange; set => Set(ref _exchange, value); }
        private string _vATFormatted;
        public string VATFormatted { get => _vATFormatted; set => Set(ref _vATFormatted, value); }
        private string _deliveryAdvice;
        public string DeliveryAdvice { get => _deliveryAdvice; set => Set(ref _deliveryAdvice, value); }
        private string _notes;
        public string Notes { get => _notes; set => Set(ref _notes, value); }
        /// <summary>
        /// PaidBy is an int and PaidByText a separate string; neither is derived from the other.
        /// </summary>
        private int _paidBy;
        public int PaidBy { get => _paidBy; set => Set(ref _paidBy, value); }
        /// <summary>
        /// Field13 and Field14 are non-nullable DateTime, unlike the nullable pair of the same
        /// names in InvoiceDocREVEntity; copying from there needs .Value, which throws
        /// InvalidOperationException on null.
        /// </summary>
        private DateTime _field13;
        public DateTime Field13 { get => _field13; set => Set(ref _field13, value); }
        private DateTime _field14;
        public DateTime Field14 { get => _field14; set => Set(ref _field14, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        private decimal _subTotal;
        public decimal SubTotal { get => _subTotal; set => Set(ref _subTotal, value); }
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        private bool _historyTrans;
        public bool HistoryTrans { get => _historyTrans; set => Set(ref _historyTrans, value); }
        private string _addInfo;
        public string AddInfo { get => _addInfo; set => Set(ref _addInfo, value); }
        private string _term;
        public string Term { get => _term; set => Set(ref _term, value); }
        /// <summary>
        /// Field1 to Field12 are twelve string slots, while Field13 and Field14 above are dates.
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
        /// SystemDate is nullable, while SystemDateTime below is a separate non-nullable DateTime;
        /// the two are filled independently.
        /// </summary>
        private DateTime? _systemDate;
        public DateTime? SystemDate { get => _systemDate; set => Set(ref _systemDate, value); }
        private DateTime _required;
        public DateTime Required { get => _required; set => Set(ref _required, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private decimal _vAT;
        public decimal VAT { get => _vAT; set => Set(ref _vAT, value); }
        private string _salesName;
        public string SalesName { get => _salesName; set => Set(ref _salesName, value); }
        private string _paidByText;
        public string PaidByText { get => _paidByText; set => Set(ref _paidByText, value); }
        private string _soldTo;
        public string SoldTo { get => _soldTo; set => Set(ref _soldTo, value); }
        private string _shipTo;
        public string ShipTo { get => _shipTo; set => Set(ref _shipTo, value); }
        private bool _fromSO;
        public bool FromSO { get => _fromSO; set => Set(ref _fromSO, value); }
        private bool _printed;
        public bool Printed { get => _printed; set => Set(ref _printed, value); }
        private bool _emailed;
        public bool Emailed { get => _emailed; set => Set(ref _emailed, value); }
        private string _deliveryCostFormatted;
        public string DeliveryCostFormatted { get => _deliveryCostFormatted; set => Set(ref _deliveryCostFormatted, value); }
        private string _delMethodCode;
        public string DelMethodCode { get => _delMethodCode; set => Set(ref _delMethodCode, value); }
        private bool _shipmentsAuditTrail;
        public bool ShipmentsAuditTrail { get => _shipmentsAuditTrail; set => Set(ref _shipmentsAuditTrail, value); }
        private long? _invTrackID;
        public long? InvTrackID { get => _invTrackID; set => Set(ref _invTrackID, value); }
        private string _ordDocID;
        public string OrdDocID { get => _ordDocID; set => Set(ref _ordDocID, value); }
        private string _account;
        public string Account { get => _account; set => Set(ref _account, value); }
        private int? _dept;
        public int? Dept { get => _dept; set => Set(ref _dept, value); }
        private string _discFormatted;
        public string DiscFormatted { get => _discFormatted; set => Set(ref _discFormatted, value); }
        private string _vATText;
        public string VATText { get => _vATText; set => Set(ref _vATText, value); }
        private bool _bookmark;
        public bool Bookmark { get => _bookmark; set => Set(ref _bookmark, value); }
        /// <summary>
        /// Starts null. Entries added here are shared references, so editing one SalesEntity
        /// elsewhere changes it in this collection too.
        /// </summary>
        private ObservableCollection<SalesEntity> _salesEntities;
        public ObservableCollection<SalesEntity> SalesEntities { get => _salesEntities; set => Set(ref _salesEntities, value); }
        private string _statusTypeCode;
        public string StatusTypeCode { get => _statusTypeCode; set => Set(ref _statusTypeCode, value); }
        private string _cNReasonCode;
        public string CNReasonCode { get => _cNReasonCode; set => Set(ref _cNReasonCode, value); }
        private bool _isNoPODRequired;
        public bool IsNoPODRequired { get => _isNoPODRequired; set => Set(ref _isNoPODRequired, value); }
        private decimal _discAmtF;
        public decimal DiscAmtF { get => _discAmtF; set => Set(ref _discAmtF, value); }
        private string _storeNumber;
        public string StoreNumber { get => _storeNumber; set => Set(ref _storeNumber, value); }
        private string _eDI;
        public string EDI { get => _eDI; set => Set(ref _eDI, value); }
        private string _totFFormatted;
        public string TotFFormatted { get => _totFFormatted; set => Set(ref _totFFormatted, value); }
        private string _subFFormated;
        public string SubFFormated { get => _subFFormated; set => Set(ref _subFFormated, value); }
        /// <summary>
        /// Starts null until a list is assigned.
        /// </summary>
        private List<AuthorizeTrackingEntity> _authorizeTrackingList;
        public List<AuthorizeTrackingEntity> AuthorizeTrackingList { get => _authorizeTrackingList; set => Set(ref _authorizeTrackingList, value); }
        /// <summary>
        /// DiscPerc, DiscAmt and DiscAmtF are stored separately; DiscAmt is not computed from
        /// DiscPerc and SubTotal here.
        /// </summary>
        private decimal _discPerc;
        public decimal DiscPerc { get => _discPerc; set => Set(ref _discPerc, value); }
        private decimal _discAmt;
        public decimal DiscAmt { get => _discAmt; set => Set(ref _discAmt, value); }
        private string _custDesc;
        public string CustDesc { get => _custDesc; set => Set(ref _custDesc, value); }
        private bool _reserved;
        public bool Reserved { get => _reserved; set => Set(ref _reserved, value); }
        private string _ordFQDocID;
        public string OrdFQDocID { get => _ordFQDocID; set => Set(ref _ordFQDocID, value); }
        private DateTime _systemDateTime;
        public DateTime SystemDateTime { get => _systemDateTime; set => Set(ref _systemDateTime, value); }
        /// <summary>
        /// SentDoc is an int, while Printed and Emailed above are bools.
        /// </summary>
        private int _sentDoc;
        public int SentDoc { get => _sentDoc; set => Set(ref _sentDoc, value); }
        private decimal _totalWeight;
        public decimal TotalWeight { get => _totalWeight; set => Set(ref _totalWeight, value); }
        private decimal _totalVolWeight;
        public decimal TotalVolWeight { get => _totalVolWeight; set => Set(ref _totalVolWeight, value); }
        /// <summary>
        /// DeliveryCost and DeliveryCostF are stored; DeliveryCostFormatted above is text set
        /// separately.
        /// </summary>
        private decimal _deliveryCost;
        public decimal DeliveryCost { get => _deliveryCost; set => Set(ref _deliveryCost, value); }
        private decimal _deliveryCostF;
        public decimal DeliveryCostF { get => _deliveryCostF; set => Set(ref _deliveryCostF, value); }
    }

    public partial class InvoiceDocPDTEntity : BaseEntity
    {
        /// <summary>
        /// BuyQty and StockQty are independent decimals with no conversion factor here, so BuyQty 2
        /// does not make StockQty 24 unless a caller sets it.
        /// </summary>
        private decimal _buyQty;
        public decimal BuyQty { get => _buyQty; set => Set(ref _buyQty, value); }
        private decimal _stockQty;
        public decimal StockQty { get => _stockQty; set => Set(ref _stockQty, value); }
        private decimal _lineTotExc;
        public decimal LineTotExc { get => _lineTotExc; set => Set(ref _lineTotExc, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private decimal _priceEaExcF;
        public decimal PriceEaExcF { get => _priceEaExcF; set => Set(ref _priceEaExcF, value); }
        private decimal _lineTaxAmtF;
        public decimal LineTaxAmtF { get => _lineTaxAmtF; set => Set(ref _lineTaxAmtF, value); }
        private decimal _eaIncTaxF;
        public decimal EaIncTaxF { get => _eaIncTaxF; set => Set(ref _eaIncTaxF, value); }
        private decimal _totIncTaxF;
        public decimal TotIncTaxF { get => _totIncTaxF; set => Set(ref _totIncTaxF, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private decimal _lineTaxAmt;
        public decimal LineTaxAmt { get => _lineTaxAmt; set => Set(ref _lineTaxAmt, value); }
        /// <summary>
        /// TotIncTax and TotIncTaxF are stored totals, not computed from LineTotExc plus
        /// LineTaxAmt; with 100 and 15, TotIncTax stays 0 until set.
        /// </summary>
        private decimal _totIncTax;
        public decimal TotIncTax { get => _totIncTax; set => Set(ref _totIncTax, value); }
        private decimal _lineTotExcF;
        public decimal LineTotExcF { get => _lineTotExcF; set => Set(ref _lineTotExcF, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private string _invPDocID;
        public string InvPDocID { get => _invPDocID; set => Set(ref _invPDocID, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _partDesc;
        public string PartDesc { get => _partDesc; set => Set(ref _partDesc, value); }
        private decimal _priceEaExc;
        public decimal PriceEaExc { get => _priceEaExc; set => Set(ref _priceEaExc, value); }
        private decimal _eaIncTax;
        public decimal EaIncTax { get => _eaIncTax; set => Set(ref _eaIncTax, value); }
        private string _buyUnit;
        public string BuyUnit { get => _buyUnit; set => Set(ref _buyUnit, value); }
        private string _stockUnit;
        public string StockUnit { get => _stockUnit; set => Set(ref _stockUnit, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        private decimal _lineDiscPerc;
        public decimal LineDiscPerc { get => _lineDiscPerc; set => Set(ref _lineDiscPerc, value); }
        private decimal _lineDiscAmt;
        public decimal LineDiscAmt { get => _lineDiscAmt; set => Set(ref _lineDiscAmt, value); }
        private decimal _lineDiscAmtF;
        public decimal LineDiscAmtF { get => _lineDiscAmtF; set => Set(ref _lineDiscAmtF, value); }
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
        private bool _discountTax;
        public bool DiscountTax { get => _discountTax; set => Set(ref _discountTax, value); }
        private string _partExtendedDesc;
        public string PartExtendedDesc { get => _partExtendedDesc; set => Set(ref _partExtendedDesc, value); }
        /// <summary>
        /// From is a decimal, and the name is used as it stands.
        /// </summary>
        private decimal _from;
        public decimal From { get => _from; set => Set(ref _from, value); }
        private string _ordPGDocID;
        public string OrdPGDocID { get => _ordPGDocID; set => Set(ref _ordPGDocID, value); }
    }

    public partial class InvoiceDocPEntity : BaseEntity
    {
        /// <summary>
        /// Carries SubFormated, SubFormatted and SubFFormatted, three separate string properties;
        /// the exact spelling decides which one a binding reads.
        /// </summary>
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private DateTime _journalDate;
        public DateTime JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private string _totFormatted;
        public string TotFormatted { get => _totFormatted; set => Set(ref _totFormatted, value); }
        private decimal _totalF;
        public decimal TotalF { get => _totalF; set => Set(ref _totalF, value); }
        private decimal _subTotalF;
        public decimal SubTotalF { get => _subTotalF; set => Set(ref _subTotalF, value); }
        private string _invPDocID;
        public string InvPDocID { get => _invPDocID; set => Set(ref _invPDocID, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private int _paidBy;
        public int PaidBy { get => _paidBy; set => Set(ref _paidBy, value); }
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        private decimal _subTotal;
        public decimal SubTotal { get => _subTotal; set => Set(ref _subTotal, value); }
        private decimal _vATF;
        public decimal VATF { get => _vATF; set => Set(ref _vATF, value); }
        private decimal _exchange;
        public decimal Exchange { get => _exchange; set => Set(ref _exchange, value); }
        private string _subFormated;
        public string SubFormated { get => _subFormated; set => Set(ref _subFormated, value); }
        private string _vATFormatted;
        public string VATFormatted { get => _vATFormatted; set => Set(ref _vATFormatted, value); }
        private string _vendInvNo;
        public string VendInvNo { get => _vendInvNo; set => Set(ref _vendInvNo, value); }
        private string _term;
        public string Term { get => _term; set => Set(ref _term, value); }
        private string _paidByText;
        public string PaidByText { get => _paidByText; set => Set(ref _paidByText, value); }
        private string _totFFormatted;
        public string TotFFormatted { get => _totFFormatted; set => Set(ref _totFFormatted, value); }
        private string _subFormatted;
        public string SubFormatted { get => _subFormatted; set => Set(ref _subFormatted, value); }
        private string _subFFormatted;
        public string SubFFormatted { get => _subFFormatted; set => Set(ref _subFFormatted, value); }
        /// <summary>
        /// SystemDate is nullable, but Required and JournalDate are not, so an unset one of those
        /// reads as 0001-01-01.
        /// </summary>
        private DateTime? _systemDate;
        public DateTime? SystemDate { get => _systemDate; set => Set(ref _systemDate, value); }
        private DateTime _required;
        public DateTime Required { get => _required; set => Set(ref _required, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _vendName;
        public string VendName { get => _vendName; set => Set(ref _vendName, value); }
        private string _shipTo;
        public string ShipTo { get => _shipTo; set => Set(ref _shipTo, value); }
        private decimal _vAT;
        public decimal VAT { get => _vAT; set => Set(ref _vAT, value); }
        private bool _fromPO;
        public bool FromPO { get => _fromPO; set => Set(ref _fromPO, value); }
        private string _sourceMOP;
        public string SourceMOP { get => _sourceMOP; set => Set(ref _sourceMOP, value); }
        private bool _historyTrans;
        public bool HistoryTrans { get => _historyTrans; set => Set(ref _historyTrans, value); }
        private string _notes;
        public string Notes { get => _notes; set => Set(ref _notes, value); }
        private bool _printed;
        public bool Printed { get => _printed; set => Set(ref _printed, value); }
        private bool _emailed;
        public bool Emailed { get => _emailed; set => Set(ref _emailed, value); }
        private string _addInfo;
        public string AddInfo { get => _addInfo; set => Set(ref _addInfo, value); }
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
        /// RevisionNumber and AccrualProcess are ints that default to 0.
        /// </summary>
        private int _revisionNumber;
        public int RevisionNumber { get => _revisionNumber; set => Set(ref _revisionNumber, value); }
        private int _accrualProcess;
        public int AccrualProcess { get => _accrualProcess; set => Set(ref _accrualProcess, value); }
        private decimal _discAmtF;
        public decimal DiscAmtF { get => _discAmtF; set => Set(ref _discAmtF, value); }
        private string _discFormatted;
        public string DiscFormatted { get => _discFormatted; set => Set(ref _discFormatted, value); }
        private decimal _discPerc;
        public decimal DiscPerc { get => _discPerc; set => Set(ref _discPerc, value); }
        private decimal _discAmt;
        public decimal DiscAmt { get => _discAmt; set => Set(ref _discAmt, value); }
        /// <summary>
        /// FQConvert, SOCopy and SOCopyMulti are independent flags, so nothing here stops more than
        /// one of them being true.
        /// </summary>
        private bool _fQConvert;
        public bool FQConvert { get => _fQConvert; set => Set(ref _fQConvert, value); }
        private bool _sOCopy;
        public bool SOCopy { get => _sOCopy; set => Set(ref _sOCopy, value); }
        private bool _sOCopyMulti;
        public bool SOCopyMulti { get => _sOCopyMulti; set => Set(ref _sOCopyMulti, value); }
        private bool _bookmark;
        public bool Bookmark { get => _bookmark; set => Set(ref _bookmark, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
    }

    public partial class InvoiceDocParcelsEntity : BaseEntity
    {
        /// <summary>
        /// Length, Height, Width and Mass are stored decimals. No volume or volumetric weight is
        /// computed here, so a parcel of 0.5 by 0.4 by 0.3 carries no derived figure.
        /// </summary>
        private decimal _length;
        public decimal Length { get => _length; set => Set(ref _length, value); }
        private decimal _mass;
        public decimal Mass { get => _mass; set => Set(ref _mass, value); }
        private decimal _height;
        public decimal Height { get => _height; set => Set(ref _height, value); }
        private decimal _width;
        public decimal Width { get => _width; set => Set(ref _width, value); }
        private string _invDocID;
        public string InvDocID { get => _invDocID; set => Set(ref _invDocID, value); }
        private string _parcelType;
        public string ParcelType { get => _parcelType; set => Set(ref _parcelType, value); }
        private string _ordDocID;
        public string OrdDocID { get => _ordDocID; set => Set(ref _ordDocID, value); }
        /// <summary>
        /// ReceiverAddr1 to ReceiverAddr5 are five independent address lines, all null until set.
        /// </summary>
        private string _receiverAddr1;
        public string ReceiverAddr1 { get => _receiverAddr1; set => Set(ref _receiverAddr1, value); }
        private string _receiverAddr2;
        public string ReceiverAddr2 { get => _receiverAddr2; set => Set(ref _receiverAddr2, value); }
        private string _receiverAddr3;
        public string ReceiverAddr3 { get => _receiverAddr3; set => Set(ref _receiverAddr3, value); }
        private string _receiverAddr4;
        public string ReceiverAddr4 { get => _receiverAddr4; set => Set(ref _receiverAddr4, value); }
        private string _receiverAddr5;
        public string ReceiverAddr5 { get => _receiverAddr5; set => Set(ref _receiverAddr5, value); }
        private string _waybillNo;
        public string WaybillNo { get => _waybillNo; set => Set(ref _waybillNo, value); }
        private string _serviceType;
        public string ServiceType { get => _serviceType; set => Set(ref _serviceType, value); }
        /// <summary>
        /// NoOfParcel is an int with no sign check, and LineNo below is a separate int.
        /// </summary>
        private int _noOfParcel;
        public int NoOfParcel { get => _noOfParcel; set => Set(ref _noOfParcel, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        private string _parcelTypeDescription;
        public string ParcelTypeDescription { get => _parcelTypeDescription; set => Set(ref _parcelTypeDescription, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
    }

    public partial class InvoiceDocREVDTEntity : BaseEntity
    {
        /// <summary>
        /// A revision line whose LineTotInc is stored rather than computed from Qty, Price,
        /// Discount and TaxAmount.
        /// </summary>
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private int _entID;
        public int EntID { get => _entID; set => Set(ref _entID, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private string _partDesc;
        public string PartDesc { get => _partDesc; set => Set(ref _partDesc, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        private decimal _price;
        public decimal Price { get => _price; set => Set(ref _price, value); }
        private decimal _discount;
        public decimal Discount { get => _discount; set => Set(ref _discount, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        private decimal _taxAmount;
        public decimal TaxAmount { get => _taxAmount; set => Set(ref _taxAmount, value); }
        private decimal _lineTotInc;
        public decimal LineTotInc { get => _lineTotInc; set => Set(ref _lineTotInc, value); }
        private int _revisionNumber;
        public int RevisionNumber { get => _revisionNumber; set => Set(ref _revisionNumber, value); }
        /// <summary>
        /// RevisionDate is non-nullable, so an unset date reads as 0001-01-01.
        /// </summary>
        private DateTime _revisionDate;
        public DateTime RevisionDate { get => _revisionDate; set => Set(ref _revisionDate, value); }
        /// <summary>
        /// TransactionFieldID is an int here, while OrderDocDADTEntity holds a Guid of the same
        /// name, so copying by name between them fails on type.
        /// </summary>
        private int _transactionFieldID;
        public int TransactionFieldID { get => _transactionFieldID; set => Set(ref _transactionFieldID, value); }
        private string _invDocID;
        public string InvDocID { get => _invDocID; set => Set(ref _invDocID, value); }
        /// <summary>
        /// Typed object, so any value fits, and reading it back needs a cast that is checked only
        /// at run time. ImageTaxObj is a separate string.
        /// </summary>
        private object _taxObject;
        public object TaxObject { get => _taxObject; set => Set(ref _taxObject, value); }
        private string _imageTaxObj;
        public string ImageTaxObj { get => _imageTaxObj; set => Set(ref _imageTaxObj, value); }
    }

    public partial class InvoiceDocREVEntity : BaseEntity
    {
        private string _custDesc;
        public string CustDesc { get => _custDesc; set => Set(ref _custDesc, value); }
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        private DateTime _journalDate;
        public DateTime JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        private string _addInfo;
        public string AddInfo { get => _addInfo; set => Set(ref _addInfo, value); }
        /// <summary>
        /// JourID is a non-nullable long here but long? in InvoiceDocEntity. Copying from there
        /// needs a fallback such as GetValueOrDefault, which gives 0 for null.
        /// </summary>
        private long _jourID;
        public long JourID { get => _jourID; set => Set(ref _jourID, value); }
        private int? _dept;
        public int? Dept { get => _dept; set => Set(ref _dept, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private decimal _discAmt;
        public decimal DiscAmt { get => _discAmt; set => Set(ref _discAmt, value); }
        private decimal _subTotal;
        public decimal SubTotal { get => _subTotal; set => Set(ref _subTotal, value); }
        private decimal _vAT;
        public decimal VAT { get => _vAT; set => Set(ref _vAT, value); }
        private decimal _discAmtF;
        public decimal DiscAmtF { get => _discAmtF; set => Set(ref _discAmtF, value); }
        private decimal _subTotalF;
        public decimal SubTotalF { get => _subTotalF; set => Set(ref _subTotalF, value); }
        private decimal _vATF;
        public decimal VATF { get => _vATF; set => Set(ref _vATF, value); }
        private decimal _totalF;
        public decimal TotalF { get => _totalF; set => Set(ref _totalF, value); }
        private string _salesName;
        public string SalesName { get => _salesName; set => Set(ref _salesName, value); }
        private decimal _exchange;
        public decimal Exchange { get => _exchange; set => Set(ref _exchange, value); }
        private string _term;
        public string Term { get => _term; set => Set(ref _term, value); }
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
        /// Field13 and Field14 are nullable here but not in InvoiceDocEntity, so copying them back
        /// there needs .Value, which throws InvalidOperationException when the date is null.
        /// </summary>
        private DateTime? _field13;
        public DateTime? Field13 { get => _field13; set => Set(ref _field13, value); }
        private DateTime? _field14;
        public DateTime? Field14 { get => _field14; set => Set(ref _field14, value); }
        private string _vATNo;
        public string VATNo { get => _vATNo; set => Set(ref _vATNo, value); }
        private string _cNReasonCode;
        public string CNReasonCode { get => _cNReasonCode; set => Set(ref _cNReasonCode, value); }
        private string _statusTypeCode;
        public string StatusTypeCode { get => _statusTypeCode; set => Set(ref _statusTypeCode, value); }
        private string _delMethodCode;
        public string DelMethodCode { get => _delMethodCode; set => Set(ref _delMethodCode, value); }
        private decimal _discPerc;
        public decimal DiscPerc { get => _discPerc; set => Set(ref _discPerc, value); }
        private int _entID;
        public int EntID { get => _entID; set => Set(ref _entID, value); }
        private string _invDocID;
        public string InvDocID { get => _invDocID; set => Set(ref _invDocID, value); }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get => _systemDate; set => Set(ref _systemDate, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private int _revisionNumber;
        public int RevisionNumber { get => _revisionNumber; set => Set(ref _revisionNumber, value); }
        /// <summary>
        /// Module is a bare int with no enum in this file.
        /// </summary>
        private int _module;
        public int Module { get => _module; set => Set(ref _module, value); }
        private DateTime _required;
        public DateTime Required { get => _required; set => Set(ref _required, value); }
        private string _soldTo;
        public string SoldTo { get => _soldTo; set => Set(ref _soldTo, value); }
        private string _shipTo;
        public string ShipTo { get => _shipTo; set => Set(ref _shipTo, value); }
        private string _notes;
        public string Notes { get => _notes; set => Set(ref _notes, value); }
        private decimal _totalWeight;
        public decimal TotalWeight { get => _totalWeight; set => Set(ref _totalWeight, value); }
        private decimal _totalVolWeight;
        public decimal TotalVolWeight { get => _totalVolWeight; set => Set(ref _totalVolWeight, value); }
    }

    public partial class InvoiceDocSplitPmtEntity : BaseEntity
    {
        /// <summary>
        /// Each row holds one payment's Total and TotalF; nothing here sums the rows or checks them
        /// against a document total.
        /// </summary>
        private string _paymentTypeName;
        public string PaymentTypeName { get => _paymentTypeName; set => Set(ref _paymentTypeName, value); }
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private decimal _totalF;
        public decimal TotalF { get => _totalF; set => Set(ref _totalF, value); }
    }

    public partial class InvoiceOrderDetailsEntity : BaseEntity
    {
        /// <summary>
        /// IsRowSelected is a plain per-row flag, and Status is a string rather than a numeric
        /// code.
        /// </summary>
        private bool _isRowSelected;
        public bool IsRowSelected { get => _isRowSelected; set => Set(ref _isRowSelected, value); }
        private string _invDocID;
        public string InvDocID { get => _invDocID; set => Set(ref _invDocID, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        /// <summary>
        /// JournalDate and Required are non-nullable, so an unset date reads as 0001-01-01.
        /// </summary>
        private DateTime _journalDate;
        public DateTime JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private DateTime _required;
        public DateTime Required { get => _required; set => Set(ref _required, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        private string _deliveryMethod;
        public string DeliveryMethod { get => _deliveryMethod; set => Set(ref _deliveryMethod, value); }
        private string _custNumber;
        public string CustNumber { get => _custNumber; set => Set(ref _custNumber, value); }
        private string _status;
        public string Status { get => _status; set => Set(ref _status, value); }
    }

    public partial class InvoiceOrderDocDTSerialEntity : BaseEntity
    {
        /// <summary>
        /// BinID is a string here but long? in OrderDocDTSerialEntity, so converting between them
        /// needs parsing.
        /// </summary>
        private string _status;
        public string Status { get => _status; set => Set(ref _status, value); }
        private bool _isExpiryDate;
        public bool IsExpiryDate { get => _isExpiryDate; set => Set(ref _isExpiryDate, value); }
        /// <summary>
        /// SerialLotType is an int, while Status is a string; the two are not derived from each
        /// other.
        /// </summary>
        private int _serialLotType;
        public int SerialLotType { get => _serialLotType; set => Set(ref _serialLotType, value); }
        private string _serialNumber;
        public string SerialNumber { get => _serialNumber; set => Set(ref _serialNumber, value); }
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        /// <summary>
        /// ExpiryDate is nullable and kept apart from IsExpiryDate, so the flag can be true with a
        /// null date.
        /// </summary>
        private DateTime? _expiryDate;
        public DateTime? ExpiryDate { get => _expiryDate; set => Set(ref _expiryDate, value); }
        private bool _isDimensionExist;
        public bool IsDimensionExist { get => _isDimensionExist; set => Set(ref _isDimensionExist, value); }
        private string _dimension;
        public string Dimension { get => _dimension; set => Set(ref _dimension, value); }
        private string _binID;
        public string BinID { get => _binID; set => Set(ref _binID, value); }
        private string _binCode;
        public string BinCode { get => _binCode; set => Set(ref _binCode, value); }
    }

    public partial class ItemWeightListEntity : BaseEntity
    {
        /// <summary>
        /// IsSummary is a plain flag. Weight and Volumetric on a row where it is set are stored
        /// values, not sums computed here.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private decimal _weight;
        public decimal Weight { get => _weight; set => Set(ref _weight, value); }
        private decimal _volumetric;
        public decimal Volumetric { get => _volumetric; set => Set(ref _volumetric, value); }
        private string _partDescription;
        public string PartDescription { get => _partDescription; set => Set(ref _partDescription, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        private bool _isSummary;
        public bool IsSummary { get => _isSummary; set => Set(ref _isSummary, value); }
    }

    public partial class JobTemplateDTEntity : BaseEntity
    {
        /// <summary>
        /// ItemType is an int, and TypeDesc below is a separate string. Amount is stored, so Qty 2,
        /// Price 50 and LineDiscAmt 10 leave Amount at 0 until a caller sets it.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private int _itemType;
        public int ItemType { get => _itemType; set => Set(ref _itemType, value); }
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private decimal _lineDiscPerc;
        public decimal LineDiscPerc { get => _lineDiscPerc; set => Set(ref _lineDiscPerc, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private string _partDesc;
        public string PartDesc { get => _partDesc; set => Set(ref _partDesc, value); }
        private decimal _price;
        public decimal Price { get => _price; set => Set(ref _price, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        private decimal _lineDiscAmt;
        public decimal LineDiscAmt { get => _lineDiscAmt; set => Set(ref _lineDiscAmt, value); }
        private string _typeDesc;
        public string TypeDesc { get => _typeDesc; set => Set(ref _typeDesc, value); }
        /// <summary>
        /// Extended is a string, not a number, so it cannot be summed without parsing.
        /// </summary>
        private string _extended;
        public string Extended { get => _extended; set => Set(ref _extended, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        /// <summary>
        /// IsForeign and Currency sit beside LineDiscAmtF, but nothing here converts LineDiscAmt
        /// into LineDiscAmtF.
        /// </summary>
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private decimal _lineDiscAmtF;
        public decimal LineDiscAmtF { get => _lineDiscAmtF; set => Set(ref _lineDiscAmtF, value); }
        /// <summary>
        /// CreatedBy and UpdatedBy are free strings; neither is filled automatically.
        /// </summary>
        private string _createdBy;
        public string CreatedBy { get => _createdBy; set => Set(ref _createdBy, value); }
        private string _updatedBy;
        public string UpdatedBy { get => _updatedBy; set => Set(ref _updatedBy, value); }
        private decimal _buyoutCost;
        public decimal BuyoutCost { get => _buyoutCost; set => Set(ref _buyoutCost, value); }
        /// <summary>
        /// ImageCount is a stored int, not a count of any images held here.
        /// </summary>
        private int _imageCount;
        public int ImageCount { get => _imageCount; set => Set(ref _imageCount, value); }
    }

    public partial class JobTemplateEntity : BaseEntity
    {
        /// <summary>
        /// Total is stored, not summed from InventoryTotal, LabourTotal, BuyOutsTotal and
        /// RecoveryTotal; the five F-suffixed amounts mirror those and are filled separately.
        /// </summary>
        private long _jobTemplateID;
        public long JobTemplateID { get => _jobTemplateID; set => Set(ref _jobTemplateID, value); }
        private string _jobTemplateCode;
        public string JobTemplateCode { get => _jobTemplateCode; set => Set(ref _jobTemplateCode, value); }
        private string _serviceableItemTypeCode;
        public string ServiceableItemTypeCode { get => _serviceableItemTypeCode; set => Set(ref _serviceableItemTypeCode, value); }
        private string _jobTemplateDescription;
        public string JobTemplateDescription { get => _jobTemplateDescription; set => Set(ref _jobTemplateDescription, value); }
        /// <summary>
        /// FrequencyOfService is a decimal with no range check, and CreatedDate below is
        /// non-nullable, reading as 0001-01-01 when unset.
        /// </summary>
        private decimal _frequencyOfService;
        public decimal FrequencyOfService { get => _frequencyOfService; set => Set(ref _frequencyOfService, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        private DateTime _createdDate;
        public DateTime CreatedDate { get => _createdDate; set => Set(ref _createdDate, value); }
        private string _notes;
        public string Notes { get => _notes; set => Set(ref _notes, value); }
        private decimal _inventoryTotal;
        public decimal InventoryTotal { get => _inventoryTotal; set => Set(ref _inventoryTotal, value); }
        private decimal _labourTotal;
        public decimal LabourTotal { get => _labourTotal; set => Set(ref _labourTotal, value); }
        private decimal _buyOutsTotal;
        public decimal BuyOutsTotal { get => _buyOutsTotal; set => Set(ref _buyOutsTotal, value); }
        private decimal _recoveryTotal;
        public decimal RecoveryTotal { get => _recoveryTotal; set => Set(ref _recoveryTotal, value); }
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        private decimal _inventoryTotalF;
        public decimal InventoryTotalF { get => _inventoryTotalF; set => Set(ref _inventoryTotalF, value); }
        private decimal _labourTotalF;
        public decimal LabourTotalF { get => _labourTotalF; set => Set(ref _labourTotalF, value); }
        private decimal _buyOutsTotalF;
        public decimal BuyOutsTotalF { get => _buyOutsTotalF; set => Set(ref _buyOutsTotalF, value); }
        private decimal _recoveryTotalF;
        public decimal RecoveryTotalF { get => _recoveryTotalF; set => Set(ref _recoveryTotalF, value); }
        private decimal _totalF;
        public decimal TotalF { get => _totalF; set => Set(ref _totalF, value); }
        private string _createdBy;
        public string CreatedBy { get => _createdBy; set => Set(ref _createdBy, value); }
        private string _code;
        public string Code { get => _code; set => Set(ref _code, value); }
        private string _companyName;
        public string CompanyName { get => _companyName; set => Set(ref _companyName, value); }
    }

    public partial class JobTitleEntity : BaseEntity
    {
        /// <summary>
        /// ID is a long that defaults to 0, and JobTitle is a free string.
        /// </summary>
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
        private string _jobTitle;
        public string JobTitle { get => _jobTitle; set => Set(ref _jobTitle, value); }
    }

    public partial class JournalEntryReportEntity : BaseEntity
    {
        /// <summary>
        /// Debits and Credits are two decimals on one row; nothing here requires one of them to be
        /// zero or checks that a journal balances.
        /// </summary>
        private string _comment;
        public string Comment { get => _comment; set => Set(ref _comment, value); }
        private decimal _debits;
        public decimal Debits { get => _debits; set => Set(ref _debits, value); }
        private decimal _credits;
        public decimal Credits { get => _credits; set => Set(ref _credits, value); }
        private DateTime _journalDate;
        public DateTime JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private string _source;
        public string Source { get => _source; set => Set(ref _source, value); }
        private string _gLNumber;
        public string GLNumber { get => _gLNumber; set => Set(ref _gLNumber, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        /// <summary>
        /// JourID is a long, while JournalIdEntity holds an int JournalId, so moving a value larger
        /// than 2,147,483,647 into that needs a cast that wraps in unchecked code.
        /// </summary>
        private long _jourID;
        public long JourID { get => _jourID; set => Set(ref _jourID, value); }
    }

    public partial class JournalIdEntity : BaseEntity
    {
        /// <summary>
        /// IsReversed and IsDocReRated are independent flags, and InvoiceDocCount is a stored int,
        /// not a count taken here.
        /// </summary>
        private bool _isReversed;
        public bool IsReversed { get => _isReversed; set => Set(ref _isReversed, value); }
        private bool _isDocReRated;
        public bool IsDocReRated { get => _isDocReRated; set => Set(ref _isDocReRated, value); }
        /// <summary>
        /// JournalId is an int, while the document entities keep journal ids as long or long?, so
        /// values above 2,147,483,647 cannot fit without an explicit cast.
        /// </summary>
        private int _journalId;
        public int JournalId { get => _journalId; set => Set(ref _journalId, value); }
        private int _invoiceDocCount;
        public int InvoiceDocCount { get => _invoiceDocCount; set => Set(ref _invoiceDocCount, value); }
    }

    public partial class KenyaCountryTransactionHelperEntity : BaseEntity
    {
        /// <summary>
        /// Lines starts null. Total, SubTotal, TaxAmount and DiscountAmount are stored, not summed
        /// from Lines, so they must be set next to the lines they describe.
        /// </summary>
        private string _address;
        public string Address { get => _address; set => Set(ref _address, value); }
        private string _docNumber;
        public string DocNumber { get => _docNumber; set => Set(ref _docNumber, value); }
        /// <summary>
        /// IsInvoice and IsPOS are independent flags, both false when unset.
        /// </summary>
        private bool _isInvoice;
        public bool IsInvoice { get => _isInvoice; set => Set(ref _isInvoice, value); }
        private string _headquarters;
        public string Headquarters { get => _headquarters; set => Set(ref _headquarters, value); }
        private string _postalCode;
        public string PostalCode { get => _postalCode; set => Set(ref _postalCode, value); }
        private string _customerDescription;
        public string CustomerDescription { get => _customerDescription; set => Set(ref _customerDescription, value); }
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        private List<KenyaLinesEntity> _lines;
        public List<KenyaLinesEntity> Lines { get => _lines; set => Set(ref _lines, value); }
        private decimal _discountAmount;
        public decimal DiscountAmount { get => _discountAmount; set => Set(ref _discountAmount, value); }
        private decimal _discountPer;
        public decimal DiscountPer { get => _discountPer; set => Set(ref _discountPer, value); }
        private decimal _subTotal;
        public decimal SubTotal { get => _subTotal; set => Set(ref _subTotal, value); }
        private decimal _taxAmount;
        public decimal TaxAmount { get => _taxAmount; set => Set(ref _taxAmount, value); }
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        private string _exemptionNo;
        public string ExemptionNo { get => _exemptionNo; set => Set(ref _exemptionNo, value); }
        private bool _isPOS;
        public bool IsPOS { get => _isPOS; set => Set(ref _isPOS, value); }
        /// <summary>
        /// DocDate is non-nullable, so an unset date reads as 0001-01-01.
        /// </summary>
        private DateTime _docDate;
        public DateTime DocDate { get => _docDate; set => Set(ref _docDate, value); }
        private string _currencyCode;
        public string CurrencyCode { get => _currencyCode; set => Set(ref _currencyCode, value); }
        /// <summary>
        /// OriginalDocNumber and ReturnsInvoiceNo are separate strings; nothing here requires
        /// either one.
        /// </summary>
        private string _originalDocNumber;
        public string OriginalDocNumber { get => _originalDocNumber; set => Set(ref _originalDocNumber, value); }
        private string _returnsInvoiceNo;
        public string ReturnsInvoiceNo { get => _returnsInvoiceNo; set => Set(ref _returnsInvoiceNo, value); }
        private string _kenyaCustPin;
        public string KenyaCustPin { get => _kenyaCustPin; set => Set(ref _kenyaCustPin, value); }
        private string _rIN;
        public string RIN { get => _rIN; set => Set(ref _rIN, value); }
        /// <summary>
        /// sarTyCd keeps its lower-case first letter, unlike every other member of this record.
        /// </summary>
        private string _sarTyCd;
        public string sarTyCd { get => _sarTyCd; set => Set(ref _sarTyCd, value); }
    }

    public partial class KenyaLinesEntity : BaseEntity
    {
        /// <summary>
        /// LineTaxAmount and Amount are stored. Nothing here applies TaxRate, IsInclusive or the
        /// discounts to Price and Qty, so those figures hold whatever the caller computed.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private decimal _price;
        public decimal Price { get => _price; set => Set(ref _price, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        private decimal _lineDiscPer;
        public decimal LineDiscPer { get => _lineDiscPer; set => Set(ref _lineDiscPer, value); }
        private decimal _lineDiscAmount;
        public decimal LineDiscAmount { get => _lineDiscAmount; set => Set(ref _lineDiscAmount, value); }
        /// <summary>
        /// TaxRate is a decimal with no fixed scale; whether it holds 16 or 0.16 is decided by the
        /// code that fills it.
        /// </summary>
        private decimal _taxRate;
        public decimal TaxRate { get => _taxRate; set => Set(ref _taxRate, value); }
        private bool _isInclusive;
        public bool IsInclusive { get => _isInclusive; set => Set(ref _isInclusive, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        private string _hSCode;
        public string HSCode { get => _hSCode; set => Set(ref _hSCode, value); }
        private string _hSDesc;
        public string HSDesc { get => _hSDesc; set => Set(ref _hSDesc, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private decimal _lineTaxAmount;
        public decimal LineTaxAmount { get => _lineTaxAmount; set => Set(ref _lineTaxAmount, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        /// <summary>
        /// IsDiscountTax and IsInclusive are independent flags.
        /// </summary>
        private bool _isDiscountTax;
        public bool IsDiscountTax { get => _isDiscountTax; set => Set(ref _isDiscountTax, value); }
    }

    public partial class KenyaSendCustomerRequestEntity : BaseEntity
    {
        /// <summary>
        /// Every property name is lower camel case, unlike the rest of the file, and every value is
        /// a string, including useYn; anything that maps these by name relies on this exact casing.
        /// </summary>
        private string _custNo;
        public string custNo { get => _custNo; set => Set(ref _custNo, value); }
        private string _custNm;
        public string custNm { get => _custNm; set => Set(ref _custNm, value); }
        private string _custTin;
        public string custTin { get => _custTin; set => Set(ref _custTin, value); }
        private string _adrs;
        public string adrs { get => _adrs; set => Set(ref _adrs, value); }
        private string _telNo;
        public string telNo { get => _telNo; set => Set(ref _telNo, value); }
        private string _email;
        public string email { get => _email; set => Set(ref _email, value); }
        private string _faxNo;
        public string faxNo { get => _faxNo; set => Set(ref _faxNo, value); }
        private string _useYn;
        public string useYn { get => _useYn; set => Set(ref _useYn, value); }
        private string _remark;
        public string remark { get => _remark; set => Set(ref _remark, value); }
        private string _regrNm;
        public string regrNm { get => _regrNm; set => Set(ref _regrNm, value); }
        private string _regrId;
        public string regrId { get => _regrId; set => Set(ref _regrId, value); }
        private string _modrNm;
        public string modrNm { get => _modrNm; set => Set(ref _modrNm, value); }
        private string _modrId;
        public string modrId { get => _modrId; set => Set(ref _modrId, value); }
    }

    public partial class KenyaStatusPropertyEntity : BaseEntity
    {
        /// <summary>
        /// IsActive and Name are independent; an unset entity reads as inactive with a null name.
        /// </summary>
        private bool _isActive;
        public bool IsActive { get => _isActive; set => Set(ref _isActive, value); }
        private string _name;
        public string Name { get => _name; set => Set(ref _name, value); }
    }

    public partial class LastIDEntity : BaseEntity
    {
        /// <summary>
        /// A set of counters, one long for each short document prefix; all start at 0. A long tops
        /// out at 9,223,372,036,854,775,807.
        /// </summary>
        private long _invNumber;
        public long InvNumber { get => _invNumber; set => Set(ref _invNumber, value); }
        /// <summary>
        /// Has no property in this file. SetIsEditedFlag writes it directly rather than through
        /// Set, so Set does not run for this flag.
        /// </summary>
        private bool _isEdited;
        /// <summary>Marks the numbers as changed by the user, or (false) as just loaded.</summary>
        public void SetIsEditedFlag(bool isEdited) => _isEdited = isEdited;
        private long _cNNumber;
        public long CNNumber { get => _cNNumber; set => Set(ref _cNNumber, value); }
        private long _sONumber;
        public long SONumber { get => _sONumber; set => Set(ref _sONumber, value); }
        private long _lBNumber;
        public long LBNumber { get => _lBNumber; set => Set(ref _lBNumber, value); }
        private long _quoteNumber;
        public long QuoteNumber { get => _quoteNumber; set => Set(ref _quoteNumber, value); }
        private long _cRNumber;
        public long CRNumber { get => _cRNumber; set => Set(ref _cRNumber, value); }
        private long _wQNumber;
        public long WQNumber { get => _wQNumber; set => Set(ref _wQNumber, value); }
        private long _pJBNumber;
        public long PJBNumber { get => _pJBNumber; set => Set(ref _pJBNumber, value); }
        private long _iJBNumber;
        public long IJBNumber { get => _iJBNumber; set => Set(ref _iJBNumber, value); }
        private long _rCNumber;
        public long RCNumber { get => _rCNumber; set => Set(ref _rCNumber, value); }
        private long _dANumber;
        public long DANumber { get => _dANumber; set => Set(ref _dANumber, value); }
        private long _pINumber;
        public long PINumber { get => _pINumber; set => Set(ref _pINumber, value); }
        private long _pONumber;
        public long PONumber { get => _pONumber; set => Set(ref _pONumber, value); }
        private long _dPNumber;
        public long DPNumber { get => _dPNumber; set => Set(ref _dPNumber, value); }
        private long _jENumber;
        public long JENumber { get => _jENumber; set => Set(ref _jENumber, value); }
        private long _dNNumber;
        public long DNNumber { get => _dNNumber; set => Set(ref _dNNumber, value); }
        private long _rQNumber;
        public long RQNumber { get => _rQNumber; set => Set(ref _rQNumber, value); }
        private long _quSysNumber;
        public long QuSysNumber { get => _quSysNumber; set => Set(ref _quSysNumber, value); }
        private long _gVNumber;
        public long GVNumber { get => _gVNumber; set => Set(ref _gVNumber, value); }
        private long _tKNumber;
        public long TKNumber { get => _tKNumber; set => Set(ref _tKNumber, value); }
        private long _sHNumber;
        public long SHNumber { get => _sHNumber; set => Set(ref _sHNumber, value); }
        private long _mSNumber;
        public long MSNumber { get => _mSNumber; set => Set(ref _mSNumber, value); }
        private long _rFQNumber;
        public long RFQNumber { get => _rFQNumber; set => Set(ref _rFQNumber, value); }
        private long _pSNumber;
        public long PSNumber { get => _pSNumber; set => Set(ref _pSNumber, value); }
        private long _wONumber;
        public long WONumber { get => _wONumber; set => Set(ref _wONumber, value); }
        private long _jBNumber;
        public long JBNumber { get => _jBNumber; set => Set(ref _jBNumber, value); }
        private long _wPNumber;
        public long WPNumber { get => _wPNumber; set => Set(ref _wPNumber, value); }
        private long _iWONumber;
        public long IWONumber { get => _iWONumber; set => Set(ref _iWONumber, value); }
        private long _pYNumber;
        public long PYNumber { get => _pYNumber; set => Set(ref _pYNumber, value); }
        private long _cBNumber;
        public long CBNumber { get => _cBNumber; set => Set(ref _cBNumber, value); }
        private long _pRONumber;
        public long PRONumber { get => _pRONumber; set => Set(ref _pRONumber, value); }
        private long _bMNumber;
        public long BMNumber { get => _bMNumber; set => Set(ref _bMNumber, value); }
        private long _bMINumber;
        public long BMINumber { get => _bMINumber; set => Set(ref _bMINumber, value); }
        /// <summary>
        /// SINumber alone is a string among the long counters, so adding 1 to it needs parsing
        /// first, and its text is not limited to digits.
        /// </summary>
        private string _sINumber;
        public string SINumber { get => _sINumber; set => Set(ref _sINumber, value); }
        private long _iRNumber;
        public long IRNumber { get => _iRNumber; set => Set(ref _iRNumber, value); }
        private long _gLANumber;
        public long GLANumber { get => _gLANumber; set => Set(ref _gLANumber, value); }
        private long _xMLATNumber;
        public long XMLATNumber { get => _xMLATNumber; set => Set(ref _xMLATNumber, value); }
        private long _xMLOXNumber;
        public long XMLOXNumber { get => _xMLOXNumber; set => Set(ref _xMLOXNumber, value); }
        private long _xMLRXNumber;
        public long XMLRXNumber { get => _xMLRXNumber; set => Set(ref _xMLRXNumber, value); }
    }

    public partial class LineDimensionProfileEntity : BaseEntity
    {
        /// <summary>
        /// ProfileItems starts null, and DocGUID is a non-nullable Guid, so it cannot be null.
        /// </summary>
        private Guid _docGUID;
        public Guid DocGUID { get => _docGUID; set => Set(ref _docGUID, value); }
        private List<DimensionsEntity> _profileItems;
        public List<DimensionsEntity> ProfileItems { get => _profileItems; set => Set(ref _profileItems, value); }
    }

    public partial class LinkedAccLabelDynamicEntity : BaseEntity
    {
        /// <summary>
        /// The Link members and DefBank are bools here but strings in
        /// LinkedAccountSaveRequestEntity, so copying values between the two by name fails on type.
        /// </summary>
        private string _customLabel;
        public string CustomLabel { get => _customLabel; set => Set(ref _customLabel, value); }
        private bool _linkREarnings;
        public bool LinkREarnings { get => _linkREarnings; set => Set(ref _linkREarnings, value); }
        private bool _linkCEarnings;
        public bool LinkCEarnings { get => _linkCEarnings; set => Set(ref _linkCEarnings, value); }
        private bool _defBank;
        public bool DefBank { get => _defBank; set => Set(ref _defBank, value); }
        private bool _linkAP;
        public bool LinkAP { get => _linkAP; set => Set(ref _linkAP, value); }
        private bool _linkAR;
        public bool LinkAR { get => _linkAR; set => Set(ref _linkAR, value); }
    }

    public partial class LinkedAccountSaveRequestEntity : BaseEntity
    {
        /// <summary>
        /// Holds four groups (AR, Deposit, AP, Prepay), each with a balance, a journal date and an
        /// old account string; the groups are independent and none is checked against another.
        /// </summary>
        private decimal _aRBalance;
        public decimal ARBalance { get => _aRBalance; set => Set(ref _aRBalance, value); }
        private decimal _depositBalance;
        public decimal DepositBalance { get => _depositBalance; set => Set(ref _depositBalance, value); }
        private decimal _aPBalance;
        public decimal APBalance { get => _aPBalance; set => Set(ref _aPBalance, value); }
        private decimal _prepayBalance;
        public decimal PrepayBalance { get => _prepayBalance; set => Set(ref _prepayBalance, value); }
        private string _sQGLNumber;
        public string SQGLNumber { get => _sQGLNumber; set => Set(ref _sQGLNumber, value); }
        /// <summary>
        /// IsCurrentYearTable is a single flag for the whole request.
        /// </summary>
        private bool _isCurrentYearTable;
        public bool IsCurrentYearTable { get => _isCurrentYearTable; set => Set(ref _isCurrentYearTable, value); }
        /// <summary>
        /// Each Link member is a free account string; nothing here checks that two links differ or
        /// that one is non-empty.
        /// </summary>
        private string _linkREarnings;
        public string LinkREarnings { get => _linkREarnings; set => Set(ref _linkREarnings, value); }
        private string _linkCEarnings;
        public string LinkCEarnings { get => _linkCEarnings; set => Set(ref _linkCEarnings, value); }
        private string _linkAP;
        public string LinkAP { get => _linkAP; set => Set(ref _linkAP, value); }
        private string _linkPurDisc;
        public string LinkPurDisc { get => _linkPurDisc; set => Set(ref _linkPurDisc, value); }
        private string _linkAR;
        public string LinkAR { get => _linkAR; set => Set(ref _linkAR, value); }
        private string _linkSalesDisc;
        public string LinkSalesDisc { get => _linkSalesDisc; set => Set(ref _linkSalesDisc, value); }
        private string _linkAssCosts;
        public string LinkAssCosts { get => _linkAssCosts; set => Set(ref _linkAssCosts, value); }
        private string _linkAdjWriteOff;
        public string LinkAdjWriteOff { get => _linkAdjWriteOff; set => Set(ref _linkAdjWriteOff, value); }
        private string _defBank;
        public string DefBank { get => _defBank; set => Set(ref _defBank, value); }
        private string _linkPrePay;
        public string LinkPrePay { get => _linkPrePay; set => Set(ref _linkPrePay, value); }
        private string _linkDeposit;
        public string LinkDeposit { get => _linkDeposit; set => Set(ref _linkDeposit, value); }
        private string _linkExchange;
        public string LinkExchange { get => _linkExchange; set => Set(ref _linkExchange, value); }
        private string _linkGRV;
        public string LinkGRV { get => _linkGRV; set => Set(ref _linkGRV, value); }
        private string _linkAddCost;
        public string LinkAddCost { get => _linkAddCost; set => Set(ref _linkAddCost, value); }
        private string _linkDelAdvice;
        public string LinkDelAdvice { get => _linkDelAdvice; set => Set(ref _linkDelAdvice, value); }
        private string _linkWIP;
        public string LinkWIP { get => _linkWIP; set => Set(ref _linkWIP, value); }
        private string _linkManStandardCost;
        public string LinkManStandardCost { get => _linkManStandardCost; set => Set(ref _linkManStandardCost, value); }
        private string _workshopLinkWIP;
        public string WorkshopLinkWIP { get => _workshopLinkWIP; set => Set(ref _workshopLinkWIP, value); }
        private string _goodsInTransit;
        public string GoodsInTransit { get => _goodsInTransit; set => Set(ref _goodsInTransit, value); }
        /// <summary>
        /// The journal dates are non-nullable, so an unset one reads as 0001-01-01.
        /// </summary>
        private DateTime _aRJournalDate;
        public DateTime ARJournalDate { get => _aRJournalDate; set => Set(ref _aRJournalDate, value); }
        private string _oldARAccount;
        public string OldARAccount { get => _oldARAccount; set => Set(ref _oldARAccount, value); }
        private DateTime _depositJournalDate;
        public DateTime DepositJournalDate { get => _depositJournalDate; set => Set(ref _depositJournalDate, value); }
        private string _oldDepositAccount;
        public string OldDepositAccount { get => _oldDepositAccount; set => Set(ref _oldDepositAccount, value); }
        private DateTime _aPJournalDate;
        public DateTime APJournalDate { get => _aPJournalDate; set => Set(ref _aPJournalDate, value); }
        private string _oldAPAccount;
        public string OldAPAccount { get => _oldAPAccount; set => Set(ref _oldAPAccount, value); }
        private DateTime _prepayJournalDate;
        public DateTime PrepayJournalDate { get => _prepayJournalDate; set => Set(ref _prepayJournalDate, value); }
        private string _oldPrepayAccount;
        public string OldPrepayAccount { get => _oldPrepayAccount; set => Set(ref _oldPrepayAccount, value); }
        /// <summary>
        /// Spelled PL_HomeCurrencyCode, with an underscore, while ImportGLTransHistoryEntity uses
        /// PLHomeCurrencyCode.
        /// </summary>
        private string _pL_HomeCurrencyCode;
        public string PL_HomeCurrencyCode { get => _pL_HomeCurrencyCode; set => Set(ref _pL_HomeCurrencyCode, value); }
        private string _currentUser;
        public string CurrentUser { get => _currentUser; set => Set(ref _currentUser, value); }
    }

    public partial class LinkedAccountsSaveResultEntity : BaseEntity
    {
        /// <summary>
        /// PartNumber and GLNumber are both strings, with no link between them checked here.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _gLNumber;
        public string GLNumber { get => _gLNumber; set => Set(ref _gLNumber, value); }
    }

    public partial class LoadInvForeCastingCustomEntity : BaseEntity
    {
        /// <summary>
        /// SelectAll is stored on each row rather than once for the whole list.
        /// </summary>
        private bool _selectAll;
        public bool SelectAll { get => _selectAll; set => Set(ref _selectAll, value); }
        /// <summary>
        /// AdjustedDisplayDaily and DisplayDaily are separate decimals, not derived from Qty or
        /// from each other.
        /// </summary>
        private decimal _adjustedDisplayDaily;
        public decimal AdjustedDisplayDaily { get => _adjustedDisplayDaily; set => Set(ref _adjustedDisplayDaily, value); }
        /// <summary>
        /// OrderLeadTime is a decimal here but a DateTime in InvEntity, so moving it between the
        /// two needs an explicit conversion.
        /// </summary>
        private decimal _orderLeadTime;
        public decimal OrderLeadTime { get => _orderLeadTime; set => Set(ref _orderLeadTime, value); }
        private decimal _daysSalesinStock;
        public decimal DaysSalesinStock { get => _daysSalesinStock; set => Set(ref _daysSalesinStock, value); }
        private bool _isVisible;
        public bool IsVisible { get => _isVisible; set => Set(ref _isVisible, value); }
        /// <summary>
        /// DisplayNewMinimunLevel and DisplayNewMaxQty are decimals, while DisplayMinimumLevel and
        /// DisplayMaxLevel are strings; the decimal and string forms are stored apart.
        /// </summary>
        private decimal _displayNewMinimunLevel;
        public decimal DisplayNewMinimunLevel { get => _displayNewMinimunLevel; set => Set(ref _displayNewMinimunLevel, value); }
        /// <summary>
        /// SafetyFactorPer is a decimal here but a string in InvEntity.
        /// </summary>
        private decimal _safetyFactorPer;
        public decimal SafetyFactorPer { get => _safetyFactorPer; set => Set(ref _safetyFactorPer, value); }
        private decimal _displayNewMaxQty;
        public decimal DisplayNewMaxQty { get => _displayNewMaxQty; set => Set(ref _displayNewMaxQty, value); }
        private bool _inclInvForecast;
        public bool InclInvForecast { get => _inclInvForecast; set => Set(ref _inclInvForecast, value); }
        /// <summary>
        /// MaxLevel and MinimumLevel are strings, and so are the tblInvExt_ members below; any
        /// comparison with the decimal levels needs parsing.
        /// </summary>
        private string _maxLevel;
        public string MaxLevel { get => _maxLevel; set => Set(ref _maxLevel, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _displayMinimumLevel;
        public string DisplayMinimumLevel { get => _displayMinimumLevel; set => Set(ref _displayMinimumLevel, value); }
        private string _displayMaxLevel;
        public string DisplayMaxLevel { get => _displayMaxLevel; set => Set(ref _displayMaxLevel, value); }
        private bool _isCompanyChecked;
        public bool IsCompanyChecked { get => _isCompanyChecked; set => Set(ref _isCompanyChecked, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private decimal _displayDaily;
        public decimal DisplayDaily { get => _displayDaily; set => Set(ref _displayDaily, value); }
        private string _minimumLevel;
        public string MinimumLevel { get => _minimumLevel; set => Set(ref _minimumLevel, value); }
        /// <summary>
        /// The names tblInvExt_decMinimumLevel and tblInvExt_decMaxLevel stand as written, with
        /// their prefixes, and hold strings.
        /// </summary>
        private string _tblInvExt_decMinimumLevel;
        public string tblInvExt_decMinimumLevel { get => _tblInvExt_decMinimumLevel; set => Set(ref _tblInvExt_decMinimumLevel, value); }
        private string _tblInvExt_decMaxLevel;
        public string tblInvExt_decMaxLevel { get => _tblInvExt_decMaxLevel; set => Set(ref _tblInvExt_decMaxLevel, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
    }

    public partial class MSysVariablesEntity : BaseEntity
    {
        /// <summary>Set when the POS dashboard loads its options; the POS views show their on-screen keyboard when it is on.</summary>
        public static bool PL_POSTouchscreen { get; set; }
    }

    public partial class ManJobEntity : BaseEntity
    {
    }

    public partial class ManWIPCompInvSerialEntity : BaseEntity
    {
        /// <summary>
        /// BinId is a string, and InvSerialType (string) and SerialLotType (int) are separate
        /// members set independently.
        /// </summary>
        private bool _isExpiryDate;
        public bool IsExpiryDate { get => _isExpiryDate; set => Set(ref _isExpiryDate, value); }
        private string _binId;
        public string BinId { get => _binId; set => Set(ref _binId, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        private string _serialNumber;
        public string SerialNumber { get => _serialNumber; set => Set(ref _serialNumber, value); }
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        /// <summary>
        /// ExpiryDate is nullable and kept apart from IsExpiryDate, so the flag can be set with no
        /// date.
        /// </summary>
        private DateTime? _expiryDate;
        public DateTime? ExpiryDate { get => _expiryDate; set => Set(ref _expiryDate, value); }
        private string _invSerialType;
        public string InvSerialType { get => _invSerialType; set => Set(ref _invSerialType, value); }
        private int _serialLotType;
        public int SerialLotType { get => _serialLotType; set => Set(ref _serialLotType, value); }
    }

    public partial class ManufactureBOMEntity : BaseEntity
    {
        /// <summary>
        /// Two part-number strings on one row, with no check that they differ.
        /// </summary>
        private string _bOMPartNumber;
        public string BOMPartNumber { get => _bOMPartNumber; set => Set(ref _bOMPartNumber, value); }
        private string _byProdCompInvPartNumber;
        public string ByProdCompInvPartNumber { get => _byProdCompInvPartNumber; set => Set(ref _byProdCompInvPartNumber, value); }
    }

    public partial class MapTaxCodeEntity : BaseEntity
    {
        /// <summary>
        /// Exclusive is a string, not a bool, so its true or false form is whatever text the source
        /// holds. Rate is a decimal with no range check.
        /// </summary>
        private string _taxCodeSales;
        public string TaxCodeSales { get => _taxCodeSales; set => Set(ref _taxCodeSales, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        private string _taxName;
        public string TaxName { get => _taxName; set => Set(ref _taxName, value); }
        private decimal _rate;
        public decimal Rate { get => _rate; set => Set(ref _rate, value); }
        /// <summary>
        /// TaxCodeSales and TaxCodePurchases are separate from TaxCode, and none is derived from
        /// another.
        /// </summary>
        private string _taxCodePurchases;
        public string TaxCodePurchases { get => _taxCodePurchases; set => Set(ref _taxCodePurchases, value); }
        private string _exclusive;
        public string Exclusive { get => _exclusive; set => Set(ref _exclusive, value); }
    }

    public partial class OpenItemEntity : BaseEntity
    {
        /// <summary>
        /// dDate keeps its lower-case first letter, and OIBalance and OICurrBalance are separate
        /// decimals. This record has no member that picks between the balances using
        /// UseLocalCurrency.
        /// </summary>
        private DateTime _dDate;
        public DateTime dDate { get => _dDate; set => Set(ref _dDate, value); }
        private string _matchRef;
        public string MatchRef { get => _matchRef; set => Set(ref _matchRef, value); }
        private string _cSCode;
        public string CSCode { get => _cSCode; set => Set(ref _cSCode, value); }
        private decimal _oIBalance;
        public decimal OIBalance { get => _oIBalance; set => Set(ref _oIBalance, value); }
        private decimal _oICurrBalance;
        public decimal OICurrBalance { get => _oICurrBalance; set => Set(ref _oICurrBalance, value); }
        private bool _useLocalCurrency;
        public bool UseLocalCurrency { get => _useLocalCurrency; set => Set(ref _useLocalCurrency, value); }
    }

    public partial class OpenItemInvEntity : BaseEntity
    {
        /// <summary>
        /// Qty and CostThis12 are stored decimals; the two dates are non-nullable and read as
        /// 0001-01-01 when unset.
        /// </summary>
        private string _itemCode;
        public string ItemCode { get => _itemCode; set => Set(ref _itemCode, value); }
        private string _storeCode;
        public string StoreCode { get => _storeCode; set => Set(ref _storeCode, value); }
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private decimal _costThis12;
        public decimal CostThis12 { get => _costThis12; set => Set(ref _costThis12, value); }
        private DateTime _lastPurchDate;
        public DateTime LastPurchDate { get => _lastPurchDate; set => Set(ref _lastPurchDate, value); }
        private DateTime _lastInvDate;
        public DateTime LastInvDate { get => _lastInvDate; set => Set(ref _lastInvDate, value); }
    }

    public partial class OpeningBalanceEntity : BaseEntity
    {
        /// <summary>
        /// Amount, AmountF, DiscAvail and DiscAvailF are stored separately. Dept is a nullable int
        /// and SystemDate a nullable date, while every other date here is non-nullable.
        /// </summary>
        private DateTime _journalDate;
        public DateTime JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private string _name;
        public string Name { get => _name; set => Set(ref _name, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private DateTime _dueDate;
        public DateTime DueDate { get => _dueDate; set => Set(ref _dueDate, value); }
        private string _invNo;
        public string InvNo { get => _invNo; set => Set(ref _invNo, value); }
        private decimal _amountF;
        public decimal AmountF { get => _amountF; set => Set(ref _amountF, value); }
        private int? _dept;
        public int? Dept { get => _dept; set => Set(ref _dept, value); }
        private string _term;
        public string Term { get => _term; set => Set(ref _term, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private string _amountFormatted;
        public string AmountFormatted { get => _amountFormatted; set => Set(ref _amountFormatted, value); }
        /// <summary>
        /// TransType and TransTypeDT are two separate ints, neither derived from the other.
        /// </summary>
        private int _transType;
        public int TransType { get => _transType; set => Set(ref _transType, value); }
        private decimal _discAvail;
        public decimal DiscAvail { get => _discAvail; set => Set(ref _discAvail, value); }
        private decimal _discAvailF;
        public decimal DiscAvailF { get => _discAvailF; set => Set(ref _discAvailF, value); }
        private DateTime _discExpires;
        public DateTime DiscExpires { get => _discExpires; set => Set(ref _discExpires, value); }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get => _systemDate; set => Set(ref _systemDate, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private int _transTypeDT;
        public int TransTypeDT { get => _transTypeDT; set => Set(ref _transTypeDT, value); }
        /// <summary>
        /// CurrentYearBegan is held on each row rather than once per import.
        /// </summary>
        private DateTime _currentYearBegan;
        public DateTime CurrentYearBegan { get => _currentYearBegan; set => Set(ref _currentYearBegan, value); }
        private string _invPDocID;
        public string InvPDocID { get => _invPDocID; set => Set(ref _invPDocID, value); }
        private string _deliveryCostFormatted;
        public string DeliveryCostFormatted { get => _deliveryCostFormatted; set => Set(ref _deliveryCostFormatted, value); }
    }

    public partial class OpeningBalanceInvEntity : BaseEntity
    {
        /// <summary>
        /// AdjVal and AdjQty are separate, and no unit cost is derived here. AdjVal 100 with AdjQty
        /// 4 gives 25 each only if a caller divides, and with AdjQty 0 a decimal division throws
        /// DivideByZeroException.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private decimal _adjVal;
        public decimal AdjVal { get => _adjVal; set => Set(ref _adjVal, value); }
        private decimal _adjQty;
        public decimal AdjQty { get => _adjQty; set => Set(ref _adjQty, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
    }

    public partial class OptBagSizeEntity : BaseEntity
    {
        /// <summary>
        /// BagSize is a string and ID a long that defaults to 0.
        /// </summary>
        private string _bagSize;
        public string BagSize { get => _bagSize; set => Set(ref _bagSize, value); }
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
    }

    public partial class OptDocLinesGridDataFillEntity : BaseEntity
    {
        /// <summary>
        /// Field1 to Field12 are twelve string slots; Number and DocID are strings, and LineNo an
        /// int.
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
        private string _number;
        public string Number { get => _number; set => Set(ref _number, value); }
        private string _docID;
        public string DocID { get => _docID; set => Set(ref _docID, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
    }

    public partial class OptFieldValueEntity : BaseEntity
    {
        /// <summary>
        /// Type is a bare int, Value a string, and ListValues a list that starts null; IsMandatory
        /// is not checked against Value here.
        /// </summary>
        private string _field;
        public string Field { get => _field; set => Set(ref _field, value); }
        private string _caption;
        public string Caption { get => _caption; set => Set(ref _caption, value); }
        private bool _isMandatory;
        public bool IsMandatory { get => _isMandatory; set => Set(ref _isMandatory, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private string _value;
        public string Value { get => _value; set => Set(ref _value, value); }
        private List<string> _listValues;
        public List<string> ListValues { get => _listValues; set => Set(ref _listValues, value); }
    }

    public partial class OptFieldsEntity : BaseEntity
    {
        /// <summary>
        /// Holds fourteen RecDoc strings with fourteen IsRecDoc flags, twelve FA strings with
        /// twelve IsFA flags, six each of DelVehicle, DelDriver, DelRoute and DelMethod with
        /// matching flags, eighteen Rec strings and six Inv strings. No string is required when its
        /// flag is set.
        /// </summary>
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
        private string _recDoc9;
        public string RecDoc9 { get => _recDoc9; set => Set(ref _recDoc9, value); }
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
        /// DelVehicle1 to 3 are declared here and DelVehicle4 to 6 further down; DelDriver and
        /// DelRoute are split the same way.
        /// </summary>
        private string _delVehicle1;
        public string DelVehicle1 { get => _delVehicle1; set => Set(ref _delVehicle1, value); }
        private string _delVehicle2;
        public string DelVehicle2 { get => _delVehicle2; set => Set(ref _delVehicle2, value); }
        private string _delVehicle3;
        public string DelVehicle3 { get => _delVehicle3; set => Set(ref _delVehicle3, value); }
        private string _delDriver1;
        public string DelDriver1 { get => _delDriver1; set => Set(ref _delDriver1, value); }
        private string _delDriver2;
        public string DelDriver2 { get => _delDriver2; set => Set(ref _delDriver2, value); }
        private string _delDriver3;
        public string DelDriver3 { get => _delDriver3; set => Set(ref _delDriver3, value); }
        private string _delRoute1;
        public string DelRoute1 { get => _delRoute1; set => Set(ref _delRoute1, value); }
        private string _delRoute2;
        public string DelRoute2 { get => _delRoute2; set => Set(ref _delRoute2, value); }
        private string _delRoute3;
        public string DelRoute3 { get => _delRoute3; set => Set(ref _delRoute3, value); }
        /// <summary>
        /// IsRecDoc1 to 12 are here and IsRecDoc13 and 14 further down; each flag is separate from
        /// its RecDoc string.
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
        /// <summary>
        /// FA1 to FA12 are strings, each paired by number with an IsFA flag below.
        /// </summary>
        private string _fA1;
        public string FA1 { get => _fA1; set => Set(ref _fA1, value); }
        private string _fA2;
        public string FA2 { get => _fA2; set => Set(ref _fA2, value); }
        private string _fA3;
        public string FA3 { get => _fA3; set => Set(ref _fA3, value); }
        private string _fA4;
        public string FA4 { get => _fA4; set => Set(ref _fA4, value); }
        private string _fA5;
        public string FA5 { get => _fA5; set => Set(ref _fA5, value); }
        private string _fA6;
        public string FA6 { get => _fA6; set => Set(ref _fA6, value); }
        private string _fA7;
        public string FA7 { get => _fA7; set => Set(ref _fA7, value); }
        private string _fA8;
        public string FA8 { get => _fA8; set => Set(ref _fA8, value); }
        private string _fA9;
        public string FA9 { get => _fA9; set => Set(ref _fA9, value); }
        private string _fA10;
        public string FA10 { get => _fA10; set => Set(ref _fA10, value); }
        private string _fA11;
        public string FA11 { get => _fA11; set => Set(ref _fA11, value); }
        private string _fA12;
        public string FA12 { get => _fA12; set => Set(ref _fA12, value); }
        private bool _isFA1;
        public bool IsFA1 { get => _isFA1; set => Set(ref _isFA1, value); }
        private bool _isFA2;
        public bool IsFA2 { get => _isFA2; set => Set(ref _isFA2, value); }
        private bool _isFA3;
        public bool IsFA3 { get => _isFA3; set => Set(ref _isFA3, value); }
        private bool _isFA4;
        public bool IsFA4 { get => _isFA4; set => Set(ref _isFA4, value); }
        private bool _isFA5;
        public bool IsFA5 { get => _isFA5; set => Set(ref _isFA5, value); }
        private bool _isFA6;
        public bool IsFA6 { get => _isFA6; set => Set(ref _isFA6, value); }
        private bool _isFA7;
        public bool IsFA7 { get => _isFA7; set => Set(ref _isFA7, value); }
        private bool _isFA8;
        public bool IsFA8 { get => _isFA8; set => Set(ref _isFA8, value); }
        private bool _isFA9;
        public bool IsFA9 { get => _isFA9; set => Set(ref _isFA9, value); }
        private bool _isFA10;
        public bool IsFA10 { get => _isFA10; set => Set(ref _isFA10, value); }
        private bool _isFA11;
        public bool IsFA11 { get => _isFA11; set => Set(ref _isFA11, value); }
        private bool _isFA12;
        public bool IsFA12 { get => _isFA12; set => Set(ref _isFA12, value); }
        private string _delVehicle4;
        public string DelVehicle4 { get => _delVehicle4; set => Set(ref _delVehicle4, value); }
        private string _delVehicle5;
        public string DelVehicle5 { get => _delVehicle5; set => Set(ref _delVehicle5, value); }
        private string _delVehicle6;
        public string DelVehicle6 { get => _delVehicle6; set => Set(ref _delVehicle6, value); }
        private bool _isDelVehicle1;
        public bool IsDelVehicle1 { get => _isDelVehicle1; set => Set(ref _isDelVehicle1, value); }
        private bool _isDelVehicle2;
        public bool IsDelVehicle2 { get => _isDelVehicle2; set => Set(ref _isDelVehicle2, value); }
        private bool _isDelVehicle3;
        public bool IsDelVehicle3 { get => _isDelVehicle3; set => Set(ref _isDelVehicle3, value); }
        private bool _isDelVehicle4;
        public bool IsDelVehicle4 { get => _isDelVehicle4; set => Set(ref _isDelVehicle4, value); }
        private bool _isDelVehicle5;
        public bool IsDelVehicle5 { get => _isDelVehicle5; set => Set(ref _isDelVehicle5, value); }
        private bool _isDelVehicle6;
        public bool IsDelVehicle6 { get => _isDelVehicle6; set => Set(ref _isDelVehicle6, value); }
        /// <summary>
        /// DelMethod1 to 6 are strings, each paired by number with an IsDelMethod flag.
        /// </summary>
        private string _delMethod1;
        public string DelMethod1 { get => _delMethod1; set => Set(ref _delMethod1, value); }
        private string _delMethod2;
        public string DelMethod2 { get => _delMethod2; set => Set(ref _delMethod2, value); }
        private string _delMethod3;
        public string DelMethod3 { get => _delMethod3; set => Set(ref _delMethod3, value); }
        private string _delMethod4;
        public string DelMethod4 { get => _delMethod4; set => Set(ref _delMethod4, value); }
        private string _delMethod5;
        public string DelMethod5 { get => _delMethod5; set => Set(ref _delMethod5, value); }
        private string _delMethod6;
        public string DelMethod6 { get => _delMethod6; set => Set(ref _delMethod6, value); }
        private bool _isDelMethod1;
        public bool IsDelMethod1 { get => _isDelMethod1; set => Set(ref _isDelMethod1, value); }
        private bool _isDelMethod2;
        public bool IsDelMethod2 { get => _isDelMethod2; set => Set(ref _isDelMethod2, value); }
        private bool _isDelMethod3;
        public bool IsDelMethod3 { get => _isDelMethod3; set => Set(ref _isDelMethod3, value); }
        private bool _isDelMethod4;
        public bool IsDelMethod4 { get => _isDelMethod4; set => Set(ref _isDelMethod4, value); }
        private bool _isDelMethod5;
        public bool IsDelMethod5 { get => _isDelMethod5; set => Set(ref _isDelMethod5, value); }
        private bool _isDelMethod6;
        public bool IsDelMethod6 { get => _isDelMethod6; set => Set(ref _isDelMethod6, value); }
        private string _delDriver4;
        public string DelDriver4 { get => _delDriver4; set => Set(ref _delDriver4, value); }
        private string _delDriver5;
        public string DelDriver5 { get => _delDriver5; set => Set(ref _delDriver5, value); }
        private string _delDriver6;
        public string DelDriver6 { get => _delDriver6; set => Set(ref _delDriver6, value); }
        private bool _isDelDriver1;
        public bool IsDelDriver1 { get => _isDelDriver1; set => Set(ref _isDelDriver1, value); }
        private bool _isDelDriver2;
        public bool IsDelDriver2 { get => _isDelDriver2; set => Set(ref _isDelDriver2, value); }
        private bool _isDelDriver3;
        public bool IsDelDriver3 { get => _isDelDriver3; set => Set(ref _isDelDriver3, value); }
        private bool _isDelDriver4;
        public bool IsDelDriver4 { get => _isDelDriver4; set => Set(ref _isDelDriver4, value); }
        private bool _isDelDriver5;
        public bool IsDelDriver5 { get => _isDelDriver5; set => Set(ref _isDelDriver5, value); }
        private bool _isDelDriver6;
        public bool IsDelDriver6 { get => _isDelDriver6; set => Set(ref _isDelDriver6, value); }
        private string _delRoute4;
        public string DelRoute4 { get => _delRoute4; set => Set(ref _delRoute4, value); }
        private string _delRoute5;
        public string DelRoute5 { get => _delRoute5; set => Set(ref _delRoute5, value); }
        private string _delRoute6;
        public string DelRoute6 { get => _delRoute6; set => Set(ref _delRoute6, value); }
        private bool _isDelRoute1;
        public bool IsDelRoute1 { get => _isDelRoute1; set => Set(ref _isDelRoute1, value); }
        private bool _isDelRoute2;
        public bool IsDelRoute2 { get => _isDelRoute2; set => Set(ref _isDelRoute2, value); }
        private bool _isDelRoute3;
        public bool IsDelRoute3 { get => _isDelRoute3; set => Set(ref _isDelRoute3, value); }
        private bool _isDelRoute4;
        public bool IsDelRoute4 { get => _isDelRoute4; set => Set(ref _isDelRoute4, value); }
        private bool _isDelRoute5;
        public bool IsDelRoute5 { get => _isDelRoute5; set => Set(ref _isDelRoute5, value); }
        private bool _isDelRoute6;
        public bool IsDelRoute6 { get => _isDelRoute6; set => Set(ref _isDelRoute6, value); }
        private bool _isRecDoc13;
        public bool IsRecDoc13 { get => _isRecDoc13; set => Set(ref _isRecDoc13, value); }
        private bool _isRecDoc14;
        public bool IsRecDoc14 { get => _isRecDoc14; set => Set(ref _isRecDoc14, value); }
        /// <summary>
        /// Rec1 to Rec18 are strings here, while OptionFieldsEntity holds Rec1 to Rec18 as bools,
        /// so copying by name between the two fails on type.
        /// </summary>
        private string _rec1;
        public string Rec1 { get => _rec1; set => Set(ref _rec1, value); }
        private string _rec2;
        public string Rec2 { get => _rec2; set => Set(ref _rec2, value); }
        private string _rec3;
        public string Rec3 { get => _rec3; set => Set(ref _rec3, value); }
        private string _rec4;
        public string Rec4 { get => _rec4; set => Set(ref _rec4, value); }
        private string _rec5;
        public string Rec5 { get => _rec5; set => Set(ref _rec5, value); }
        private string _rec6;
        public string Rec6 { get => _rec6; set => Set(ref _rec6, value); }
        private string _rec7;
        public string Rec7 { get => _rec7; set => Set(ref _rec7, value); }
        private string _rec8;
        public string Rec8 { get => _rec8; set => Set(ref _rec8, value); }
        private string _rec9;
        public string Rec9 { get => _rec9; set => Set(ref _rec9, value); }
        private string _rec10;
        public string Rec10 { get => _rec10; set => Set(ref _rec10, value); }
        private string _rec11;
        public string Rec11 { get => _rec11; set => Set(ref _rec11, value); }
        private string _rec12;
        public string Rec12 { get => _rec12; set => Set(ref _rec12, value); }
        private string _rec13;
        public string Rec13 { get => _rec13; set => Set(ref _rec13, value); }
        private string _rec14;
        public string Rec14 { get => _rec14; set => Set(ref _rec14, value); }
        private string _rec15;
        public string Rec15 { get => _rec15; set => Set(ref _rec15, value); }
        private string _rec16;
        public string Rec16 { get => _rec16; set => Set(ref _rec16, value); }
        private string _rec17;
        public string Rec17 { get => _rec17; set => Set(ref _rec17, value); }
        private string _rec18;
        public string Rec18 { get => _rec18; set => Set(ref _rec18, value); }
        /// <summary>
        /// Inv1 to Inv6 are six plain strings with no flags of their own.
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
    }

    public partial class OptLineFieldEntity : BaseEntity
    {
        /// <summary>
        /// Mandatory and ListItems here correspond by name to nothing in OptFieldValueEntity, which
        /// uses IsMandatory and ListValues, so name-based copying will not pair them.
        /// </summary>
        private string _field;
        public string Field { get => _field; set => Set(ref _field, value); }
        private int _module;
        public int Module { get => _module; set => Set(ref _module, value); }
        private string _caption;
        public string Caption { get => _caption; set => Set(ref _caption, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        /// <summary>
        /// Mandatory is a plain flag; nothing here checks a value against it.
        /// </summary>
        private bool _mandatory;
        public bool Mandatory { get => _mandatory; set => Set(ref _mandatory, value); }
        private List<string> _listItems;
        public List<string> ListItems { get => _listItems; set => Set(ref _listItems, value); }
    }

    public partial class OptLineFieldListEntity : BaseEntity
    {
        /// <summary>
        /// One row per list value, keyed by Field and Module; nothing here stops duplicate values
        /// for one field.
        /// </summary>
        private string _field;
        public string Field { get => _field; set => Set(ref _field, value); }
        private string _value;
        public string Value { get => _value; set => Set(ref _value, value); }
        private int _module;
        public int Module { get => _module; set => Set(ref _module, value); }
        private long _iD;
        public long ID { get => _iD; set => Set(ref _iD, value); }
    }

    public partial class OptionFieldsEntity : BaseEntity
    {
        /// <summary>
        /// Doc1 to Doc18 are strings and Rec1 to Rec18 are bools, paired by number, with no link
        /// enforced between a Doc and its Rec.
        /// </summary>
        private string _doc1;
        public string Doc1 { get => _doc1; set => Set(ref _doc1, value); }
        private string _doc2;
        public string Doc2 { get => _doc2; set => Set(ref _doc2, value); }
        private string _doc3;
        public string Doc3 { get => _doc3; set => Set(ref _doc3, value); }
        private string _doc4;
        public string Doc4 { get => _doc4; set => Set(ref _doc4, value); }
        private string _doc5;
        public string Doc5 { get => _doc5; set => Set(ref _doc5, value); }
        private string _doc6;
        public string Doc6 { get => _doc6; set => Set(ref _doc6, value); }
        private string _doc7;
        public string Doc7 { get => _doc7; set => Set(ref _doc7, value); }
        private string _doc8;
        public string Doc8 { get => _doc8; set => Set(ref _doc8, value); }
        private string _doc9;
        public string Doc9 { get => _doc9; set => Set(ref _doc9, value); }
        private string _doc10;
        public string Doc10 { get => _doc10; set => Set(ref _doc10, value); }
        private string _doc11;
        public string Doc11 { get => _doc11; set => Set(ref _doc11, value); }
        private string _doc12;
        public string Doc12 { get => _doc12; set => Set(ref _doc12, value); }
        private string _doc13;
        public string Doc13 { get => _doc13; set => Set(ref _doc13, value); }
        private string _doc14;
        public string Doc14 { get => _doc14; set => Set(ref _doc14, value); }
        private string _doc15;
        public string Doc15 { get => _doc15; set => Set(ref _doc15, value); }
        private string _doc16;
        public string Doc16 { get => _doc16; set => Set(ref _doc16, value); }
        private string _doc17;
        public string Doc17 { get => _doc17; set => Set(ref _doc17, value); }
        private string _doc18;
        public string Doc18 { get => _doc18; set => Set(ref _doc18, value); }
        private bool _rec1;
        public bool Rec1 { get => _rec1; set => Set(ref _rec1, value); }
        private bool _rec2;
        public bool Rec2 { get => _rec2; set => Set(ref _rec2, value); }
        private bool _rec3;
        public bool Rec3 { get => _rec3; set => Set(ref _rec3, value); }
        private bool _rec4;
        public bool Rec4 { get => _rec4; set => Set(ref _rec4, value); }
        private bool _rec5;
        public bool Rec5 { get => _rec5; set => Set(ref _rec5, value); }
        private bool _rec6;
        public bool Rec6 { get => _rec6; set => Set(ref _rec6, value); }
        private bool _rec7;
        public bool Rec7 { get => _rec7; set => Set(ref _rec7, value); }
        private bool _rec8;
        public bool Rec8 { get => _rec8; set => Set(ref _rec8, value); }
        private bool _rec9;
        public bool Rec9 { get => _rec9; set => Set(ref _rec9, value); }
        private bool _rec10;
        public bool Rec10 { get => _rec10; set => Set(ref _rec10, value); }
        private bool _rec11;
        public bool Rec11 { get => _rec11; set => Set(ref _rec11, value); }
        private bool _rec12;
        public bool Rec12 { get => _rec12; set => Set(ref _rec12, value); }
        private bool _rec13;
        public bool Rec13 { get => _rec13; set => Set(ref _rec13, value); }
        private bool _rec14;
        public bool Rec14 { get => _rec14; set => Set(ref _rec14, value); }
        private bool _rec15;
        public bool Rec15 { get => _rec15; set => Set(ref _rec15, value); }
        private bool _rec16;
        public bool Rec16 { get => _rec16; set => Set(ref _rec16, value); }
        private bool _rec17;
        public bool Rec17 { get => _rec17; set => Set(ref _rec17, value); }
        private bool _rec18;
        public bool Rec18 { get => _rec18; set => Set(ref _rec18, value); }
    }

    public partial class OrderDocDADTEntity : BaseEntity
    {
        /// <summary>
        /// A delivery line with several stored display figures (DisplayLineTaxAmt, DisplayLineTot,
        /// DisplayEaIncPrice) kept apart from LineTaxAmt, LineTotInc and PriceEaInc, so each pair
        /// can differ until both are set.
        /// </summary>
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        /// <summary>
        /// Typed dynamic, so member access and conversions on it are resolved only at run time, and
        /// a wrong type surfaces as an exception then rather than at compile time. BinCode and
        /// BinLocation are separate strings.
        /// </summary>
        private dynamic _binId;
        public dynamic BinId { get => _binId; set => Set(ref _binId, value); }
        private string _binCode;
        public string BinCode { get => _binCode; set => Set(ref _binCode, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        private decimal _stockQty;
        public decimal StockQty { get => _stockQty; set => Set(ref _stockQty, value); }
        private string _binLocation;
        public string BinLocation { get => _binLocation; set => Set(ref _binLocation, value); }
        /// <summary>
        /// SerialOrLot is a string; IsInvSerialType is a separate flag and is not derived from it.
        /// </summary>
        private string _serialOrLot;
        public string SerialOrLot { get => _serialOrLot; set => Set(ref _serialOrLot, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private bool _isInvSerialType;
        public bool IsInvSerialType { get => _isInvSerialType; set => Set(ref _isInvSerialType, value); }
        private decimal _displayLineTaxAmt;
        public decimal DisplayLineTaxAmt { get => _displayLineTaxAmt; set => Set(ref _displayLineTaxAmt, value); }
        /// <summary>
        /// Starts null, and the serial list is not sized to Qty or StockQty.
        /// </summary>
        private List<SerialNumberEntity> _userData;
        public List<SerialNumberEntity> UserData { get => _userData; set => Set(ref _userData, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        private bool _isDelCost;
        public bool IsDelCost { get => _isDelCost; set => Set(ref _isDelCost, value); }
        private int _rowId;
        public int RowId { get => _rowId; set => Set(ref _rowId, value); }
        /// <summary>
        /// TaxObject is typed object, so any value fits and reading it needs a cast checked at run
        /// time; TaxObj below is a separate string.
        /// </summary>
        private object _taxObject;
        public object TaxObject { get => _taxObject; set => Set(ref _taxObject, value); }
        private string _partDesc;
        public string PartDesc { get => _partDesc; set => Set(ref _partDesc, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        private decimal _lineDiscPerc;
        public decimal LineDiscPerc { get => _lineDiscPerc; set => Set(ref _lineDiscPerc, value); }
        private int _billingMethod;
        public int BillingMethod { get => _billingMethod; set => Set(ref _billingMethod, value); }
        /// <summary>
        /// StockQtyRemain and QtyRemaining are separate decimals; neither is kept between 0 and its
        /// full quantity here.
        /// </summary>
        private decimal _stockQtyRemain;
        public decimal StockQtyRemain { get => _stockQtyRemain; set => Set(ref _stockQtyRemain, value); }
        private decimal _displayLineTot;
        public decimal DisplayLineTot { get => _displayLineTot; set => Set(ref _displayLineTot, value); }
        private decimal _priceEaInc;
        public decimal PriceEaInc { get => _priceEaInc; set => Set(ref _priceEaInc, value); }
        private string _taxObj;
        public string TaxObj { get => _taxObj; set => Set(ref _taxObj, value); }
        /// <summary>
        /// TransactionFieldID and Dimensionguid are non-nullable Guids.
        /// </summary>
        private Guid _transactionFieldID;
        public Guid TransactionFieldID { get => _transactionFieldID; set => Set(ref _transactionFieldID, value); }
        private string _ordDADocID;
        public string OrdDADocID { get => _ordDADocID; set => Set(ref _ordDADocID, value); }
        private string _stockUnit;
        public string StockUnit { get => _stockUnit; set => Set(ref _stockUnit, value); }
        private string _salesName;
        public string SalesName { get => _salesName; set => Set(ref _salesName, value); }
        private Guid _dimensionguid;
        public Guid Dimensionguid { get => _dimensionguid; set => Set(ref _dimensionguid, value); }
        private decimal _eaIncTaxF;
        public decimal EaIncTaxF { get => _eaIncTaxF; set => Set(ref _eaIncTaxF, value); }
        /// <summary>
        /// OldQty and OldLocation sit beside Qty and Location but are not filled when those change,
        /// so the caller must capture them before editing.
        /// </summary>
        private decimal _oldQty;
        public decimal OldQty { get => _oldQty; set => Set(ref _oldQty, value); }
        private string _oldLocation;
        public string OldLocation { get => _oldLocation; set => Set(ref _oldLocation, value); }
        private decimal _sellFromStock;
        public decimal SellFromStock { get => _sellFromStock; set => Set(ref _sellFromStock, value); }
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
        private string _partExtendedDescription;
        public string PartExtendedDescription { get => _partExtendedDescription; set => Set(ref _partExtendedDescription, value); }
        private decimal _displayEaIncPrice;
        public decimal DisplayEaIncPrice { get => _displayEaIncPrice; set => Set(ref _displayEaIncPrice, value); }
        private decimal _lineTotInc;
        public decimal LineTotInc { get => _lineTotInc; set => Set(ref _lineTotInc, value); }
        private string _dimProCode;
        public string DimProCode { get => _dimProCode; set => Set(ref _dimProCode, value); }
        private decimal _qtyRemaining;
        public decimal QtyRemaining { get => _qtyRemaining; set => Set(ref _qtyRemaining, value); }
        private decimal _lineTaxAmt;
        public decimal LineTaxAmt { get => _lineTaxAmt; set => Set(ref _lineTaxAmt, value); }
        private decimal _lineTaxAmtF;
        public decimal LineTaxAmtF { get => _lineTaxAmtF; set => Set(ref _lineTaxAmtF, value); }
        private decimal _totIncTaxF;
        public decimal TotIncTaxF { get => _totIncTaxF; set => Set(ref _totIncTaxF, value); }
        private decimal _lineDiscAmt;
        public decimal LineDiscAmt { get => _lineDiscAmt; set => Set(ref _lineDiscAmt, value); }
        private decimal _buyoutCost;
        public decimal BuyoutCost { get => _buyoutCost; set => Set(ref _buyoutCost, value); }
        private decimal _itemWeight;
        public decimal ItemWeight { get => _itemWeight; set => Set(ref _itemWeight, value); }
        private decimal _volumetricWeight;
        public decimal VolumetricWeight { get => _volumetricWeight; set => Set(ref _volumetricWeight, value); }
        private string _unitOfMeasure;
        public string UnitOfMeasure { get => _unitOfMeasure; set => Set(ref _unitOfMeasure, value); }
        private bool _isDimensionExist;
        public bool IsDimensionExist { get => _isDimensionExist; set => Set(ref _isDimensionExist, value); }
        /// <summary>
        /// ContainerItemID is nullable, and IsContainerItem below is a separate flag; nothing
        /// requires the id when the flag is true.
        /// </summary>
        private Guid? _containerItemID;
        public Guid? ContainerItemID { get => _containerItemID; set => Set(ref _containerItemID, value); }
        /// <summary>
        /// DimensionList is a single string, not a list, and DimensionSet below is a separate flag.
        /// </summary>
        private string _dimensionList;
        public string DimensionList { get => _dimensionList; set => Set(ref _dimensionList, value); }
        /// <summary>
        /// OrigQty is stored apart from Qty and OldQty, so the three can all differ.
        /// </summary>
        private decimal _origQty;
        public decimal OrigQty { get => _origQty; set => Set(ref _origQty, value); }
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
        private bool _dimensionSet;
        public bool DimensionSet { get => _dimensionSet; set => Set(ref _dimensionSet, value); }
        private decimal _lineDiscAmtF;
        public decimal LineDiscAmtF { get => _lineDiscAmtF; set => Set(ref _lineDiscAmtF, value); }
        private string _projNumber;
        public string ProjNumber { get => _projNumber; set => Set(ref _projNumber, value); }
        private bool _isContainerItem;
        public bool IsContainerItem { get => _isContainerItem; set => Set(ref _isContainerItem, value); }
        private decimal _priceEaExcF;
        public decimal PriceEaExcF { get => _priceEaExcF; set => Set(ref _priceEaExcF, value); }
        private decimal _taxPercentage;
        public decimal TaxPercentage { get => _taxPercentage; set => Set(ref _taxPercentage, value); }
        private string _remarks;
        public string Remarks { get => _remarks; set => Set(ref _remarks, value); }
        /// <summary>
        /// lineNoSO is a string with a lower-case first letter, while LineNo is an int; comparing
        /// them needs conversion.
        /// </summary>
        private string _lineNoSO;
        public string lineNoSO { get => _lineNoSO; set => Set(ref _lineNoSO, value); }
        private string _docSONo;
        public string DocSONo { get => _docSONo; set => Set(ref _docSONo, value); }
        private string _newType;
        public string NewType { get => _newType; set => Set(ref _newType, value); }
        /// <summary>
        /// OrderedQtyInBaseUOM is a string, not a decimal, so arithmetic on it needs parsing.
        /// </summary>
        private string _orderedQtyInBaseUOM;
        public string OrderedQtyInBaseUOM { get => _orderedQtyInBaseUOM; set => Set(ref _orderedQtyInBaseUOM, value); }
        private bool _isVisible;
        public bool IsVisible { get => _isVisible; set => Set(ref _isVisible, value); }
        private bool _isDiscountTax;
        public bool IsDiscountTax { get => _isDiscountTax; set => Set(ref _isDiscountTax, value); }
    }

    public partial class OrderDocDAEntity : BaseEntity
    {
        /// <summary>
        /// Required and Field13 and Field14 are non-nullable, while SystemDate is nullable; Dept is
        /// a nullable int, so no department reads as null.
        /// </summary>
        private DateTime _required;
        public DateTime Required { get => _required; set => Set(ref _required, value); }
        private int? _dept;
        public int? Dept { get => _dept; set => Set(ref _dept, value); }
        private string _ordFQDocID;
        public string OrdFQDocID { get => _ordFQDocID; set => Set(ref _ordFQDocID, value); }
        private string _statusTypeCode;
        public string StatusTypeCode { get => _statusTypeCode; set => Set(ref _statusTypeCode, value); }
        private string _salesName;
        public string SalesName { get => _salesName; set => Set(ref _salesName, value); }
        private string _delMethodCode;
        public string DelMethodCode { get => _delMethodCode; set => Set(ref _delMethodCode, value); }
        private decimal _discPerc;
        public decimal DiscPerc { get => _discPerc; set => Set(ref _discPerc, value); }
        private string _storeNumber;
        public string StoreNumber { get => _storeNumber; set => Set(ref _storeNumber, value); }
        private string _eDI;
        public string EDI { get => _eDI; set => Set(ref _eDI, value); }
        private string _custName;
        public string CustName { get => _custName; set => Set(ref _custName, value); }
        private string _soldTo;
        public string SoldTo { get => _soldTo; set => Set(ref _soldTo, value); }
        private string _shipTo;
        public string ShipTo { get => _shipTo; set => Set(ref _shipTo, value); }
        private decimal _deliveryCost;
        public decimal DeliveryCost { get => _deliveryCost; set => Set(ref _deliveryCost, value); }
        private decimal _totalWeight;
        public decimal TotalWeight { get => _totalWeight; set => Set(ref _totalWeight, value); }
        private decimal _totalVolWeight;
        public decimal TotalVolWeight { get => _totalVolWeight; set => Set(ref _totalVolWeight, value); }
        private DateTime _journalDate;
        public DateTime JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        /// <summary>
        /// IsForeign, Exchange and the F-suffixed amounts sit together, but nothing here multiplies
        /// by Exchange to fill either side.
        /// </summary>
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private decimal _subTotal;
        public decimal SubTotal { get => _subTotal; set => Set(ref _subTotal, value); }
        private decimal _vAT;
        public decimal VAT { get => _vAT; set => Set(ref _vAT, value); }
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        private decimal _subTotalF;
        public decimal SubTotalF { get => _subTotalF; set => Set(ref _subTotalF, value); }
        private decimal _vATF;
        public decimal VATF { get => _vATF; set => Set(ref _vATF, value); }
        private decimal _totalF;
        public decimal TotalF { get => _totalF; set => Set(ref _totalF, value); }
        private string _notes;
        public string Notes { get => _notes; set => Set(ref _notes, value); }
        private decimal _exchange;
        public decimal Exchange { get => _exchange; set => Set(ref _exchange, value); }
        private string _term;
        public string Term { get => _term; set => Set(ref _term, value); }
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
        private DateTime _field13;
        public DateTime Field13 { get => _field13; set => Set(ref _field13, value); }
        private DateTime _field14;
        public DateTime Field14 { get => _field14; set => Set(ref _field14, value); }
        private decimal _discAmt;
        public decimal DiscAmt { get => _discAmt; set => Set(ref _discAmt, value); }
        private decimal _discAmtF;
        public decimal DiscAmtF { get => _discAmtF; set => Set(ref _discAmtF, value); }
        /// <summary>
        /// Named IsBookmark here, while the invoice and order headers call the same kind of flag
        /// Bookmark.
        /// </summary>
        private bool _isBookmark;
        public bool IsBookmark { get => _isBookmark; set => Set(ref _isBookmark, value); }
        private string _addInfo;
        public string AddInfo { get => _addInfo; set => Set(ref _addInfo, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        private decimal _deliveryCostF;
        public decimal DeliveryCostF { get => _deliveryCostF; set => Set(ref _deliveryCostF, value); }
        private string _ordDocID;
        public string OrdDocID { get => _ordDocID; set => Set(ref _ordDocID, value); }
        private string _ordDADocID;
        public string OrdDADocID { get => _ordDADocID; set => Set(ref _ordDADocID, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get => _systemDate; set => Set(ref _systemDate, value); }
        /// <summary>
        /// IsCleared is a plain flag, false when unset.
        /// </summary>
        private bool _isCleared;
        public bool IsCleared { get => _isCleared; set => Set(ref _isCleared, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
    }

    public partial class OrderDocDTEntity : BaseEntity
    {
        /// <summary>
        /// An order line whose MarkUp, Cost, TotalCost and Outstanding are stored, not computed, so
        /// Cost 80 with PriceEaExc 100 leaves MarkUp at 0 until a caller sets it.
        /// </summary>
        private decimal _autoBuildLRC;
        public decimal AutoBuildLRC { get => _autoBuildLRC; set => Set(ref _autoBuildLRC, value); }
        private decimal _autoBuildMALocDef;
        public decimal AutoBuildMALocDef { get => _autoBuildMALocDef; set => Set(ref _autoBuildMALocDef, value); }
        private decimal _autoBuildMALocation;
        public decimal AutoBuildMALocation { get => _autoBuildMALocation; set => Set(ref _autoBuildMALocation, value); }
        private decimal _autoBuildMAMain;
        public decimal AutoBuildMAMain { get => _autoBuildMAMain; set => Set(ref _autoBuildMAMain, value); }
        private string _ordDocID;
        public string OrdDocID { get => _ordDocID; set => Set(ref _ordDocID, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        private decimal _priceEaInc;
        public decimal PriceEaInc { get => _priceEaInc; set => Set(ref _priceEaInc, value); }
        private string _salesName;
        public string SalesName { get => _salesName; set => Set(ref _salesName, value); }
        private decimal _eaIncTaxF;
        public decimal EaIncTaxF { get => _eaIncTaxF; set => Set(ref _eaIncTaxF, value); }
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _partDesc;
        public string PartDesc { get => _partDesc; set => Set(ref _partDesc, value); }
        private string _taxObj;
        public string TaxObj { get => _taxObj; set => Set(ref _taxObj, value); }
        private bool _delCost;
        public bool DelCost { get => _delCost; set => Set(ref _delCost, value); }
        private decimal _lineTaxAmt;
        public decimal LineTaxAmt { get => _lineTaxAmt; set => Set(ref _lineTaxAmt, value); }
        private decimal _lineTaxAmtF;
        public decimal LineTaxAmtF { get => _lineTaxAmtF; set => Set(ref _lineTaxAmtF, value); }
        /// <summary>
        /// ContainerItemGUID is nullable, and ContainerItem below is a separate bool.
        /// </summary>
        private Guid? _containerItemGUID;
        public Guid? ContainerItemGUID { get => _containerItemGUID; set => Set(ref _containerItemGUID, value); }
        private int _billingMethod;
        public int BillingMethod { get => _billingMethod; set => Set(ref _billingMethod, value); }
        private bool _isDimensionExist;
        public bool IsDimensionExist { get => _isDimensionExist; set => Set(ref _isDimensionExist, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        private decimal _lineDiscPerc;
        public decimal LineDiscPerc { get => _lineDiscPerc; set => Set(ref _lineDiscPerc, value); }
        private Guid _transactionFieldGUID;
        public Guid TransactionFieldGUID { get => _transactionFieldGUID; set => Set(ref _transactionFieldGUID, value); }
        private decimal _autoBuildSC;
        public decimal AutoBuildSC { get => _autoBuildSC; set => Set(ref _autoBuildSC, value); }
        private bool _isAutoBuildSameLoc;
        public bool IsAutoBuildSameLoc { get => _isAutoBuildSameLoc; set => Set(ref _isAutoBuildSameLoc, value); }
        private decimal _lineTotInc;
        public decimal LineTotInc { get => _lineTotInc; set => Set(ref _lineTotInc, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private decimal _sellFromStock;
        public decimal SellFromStock { get => _sellFromStock; set => Set(ref _sellFromStock, value); }
        /// <summary>
        /// StockQtyRemain and QtyRemaining are independent; neither is reduced here when Qty
        /// changes.
        /// </summary>
        private decimal _stockQtyRemain;
        public decimal StockQtyRemain { get => _stockQtyRemain; set => Set(ref _stockQtyRemain, value); }
        private decimal _qtyRemaining;
        public decimal QtyRemaining { get => _qtyRemaining; set => Set(ref _qtyRemaining, value); }
        private decimal _totIncTaxF;
        public decimal TotIncTaxF { get => _totIncTaxF; set => Set(ref _totIncTaxF, value); }
        private decimal _gPCalc;
        public decimal GPCalc { get => _gPCalc; set => Set(ref _gPCalc, value); }
        private bool _discountTax;
        public bool DiscountTax { get => _discountTax; set => Set(ref _discountTax, value); }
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
        private decimal _stockQty;
        public decimal StockQty { get => _stockQty; set => Set(ref _stockQty, value); }
        private string _partExtendedDesc;
        public string PartExtendedDesc { get => _partExtendedDesc; set => Set(ref _partExtendedDesc, value); }
        private bool _isInvSerialType;
        public bool IsInvSerialType { get => _isInvSerialType; set => Set(ref _isInvSerialType, value); }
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
        private decimal _lineDiscAmt;
        public decimal LineDiscAmt { get => _lineDiscAmt; set => Set(ref _lineDiscAmt, value); }
        private decimal _lineDiscAmtF;
        public decimal LineDiscAmtF { get => _lineDiscAmtF; set => Set(ref _lineDiscAmtF, value); }
        private decimal _itemWeight;
        public decimal ItemWeight { get => _itemWeight; set => Set(ref _itemWeight, value); }
        private decimal _volumetricWeight;
        public decimal VolumetricWeight { get => _volumetricWeight; set => Set(ref _volumetricWeight, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        private string _projNumber;
        public string ProjNumber { get => _projNumber; set => Set(ref _projNumber, value); }
        private decimal _buyoutCost;
        public decimal BuyoutCost { get => _buyoutCost; set => Set(ref _buyoutCost, value); }
        private string _unitOfMeasure;
        public string UnitOfMeasure { get => _unitOfMeasure; set => Set(ref _unitOfMeasure, value); }
        private bool _containerItem;
        public bool ContainerItem { get => _containerItem; set => Set(ref _containerItem, value); }
        private bool _isAutoBuild;
        public bool IsAutoBuild { get => _isAutoBuild; set => Set(ref _isAutoBuild, value); }
        private string _dimProCode;
        public string DimProCode { get => _dimProCode; set => Set(ref _dimProCode, value); }
        private string _stockUnit;
        public string StockUnit { get => _stockUnit; set => Set(ref _stockUnit, value); }
        private decimal _standardCost;
        public decimal StandardCost { get => _standardCost; set => Set(ref _standardCost, value); }
        private decimal _priceEaExc;
        public decimal PriceEaExc { get => _priceEaExc; set => Set(ref _priceEaExc, value); }
        private decimal _cost;
        public decimal Cost { get => _cost; set => Set(ref _cost, value); }
        /// <summary>
        /// IsVoucherEnabled and VoucherCode are set independently, as on InvEntity.
        /// </summary>
        private bool _isVoucherEnabled;
        public bool IsVoucherEnabled { get => _isVoucherEnabled; set => Set(ref _isVoucherEnabled, value); }
        private string _voucherCode;
        public string VoucherCode { get => _voucherCode; set => Set(ref _voucherCode, value); }
        private string _sellUnit;
        public string SellUnit { get => _sellUnit; set => Set(ref _sellUnit, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private decimal _priceEaExcF;
        public decimal PriceEaExcF { get => _priceEaExcF; set => Set(ref _priceEaExcF, value); }
        private decimal _lineTotExcF;
        public decimal LineTotExcF { get => _lineTotExcF; set => Set(ref _lineTotExcF, value); }
        private string _sellStockUnit;
        public string SellStockUnit { get => _sellStockUnit; set => Set(ref _sellStockUnit, value); }
        private string _vendorName;
        public string VendorName { get => _vendorName; set => Set(ref _vendorName, value); }
        private decimal _outstanding;
        public decimal Outstanding { get => _outstanding; set => Set(ref _outstanding, value); }
        /// <summary>
        /// CashPrice is separate from PriceEaExc and PriceEaInc and is not derived from either.
        /// </summary>
        private decimal _cashPrice;
        public decimal CashPrice { get => _cashPrice; set => Set(ref _cashPrice, value); }
        private string _documentNumber;
        public string DocumentNumber { get => _documentNumber; set => Set(ref _documentNumber, value); }
        private decimal _lineTotExc;
        public decimal LineTotExc { get => _lineTotExc; set => Set(ref _lineTotExc, value); }
        private decimal _markUp;
        public decimal MarkUp { get => _markUp; set => Set(ref _markUp, value); }
        private decimal _totalCost;
        public decimal TotalCost { get => _totalCost; set => Set(ref _totalCost, value); }
    }

    public partial class OrderDocDTSerialEntity : BaseEntity
    {
        /// <summary>
        /// BinID is a nullable long here, so no bin reads as null, unlike the string BinID of
        /// InvoiceOrderDocDTSerialEntity.
        /// </summary>
        private bool _isExpiryDate;
        public bool IsExpiryDate { get => _isExpiryDate; set => Set(ref _isExpiryDate, value); }
        private long? _binID;
        public long? BinID { get => _binID; set => Set(ref _binID, value); }
        private DateTime? _expiryDate;
        public DateTime? ExpiryDate { get => _expiryDate; set => Set(ref _expiryDate, value); }
        private int _serialLotType;
        public int SerialLotType { get => _serialLotType; set => Set(ref _serialLotType, value); }
        /// <summary>
        /// NewType is a string, while SerialLotType above is an int; the two are set separately.
        /// </summary>
        private string _newType;
        public string NewType { get => _newType; set => Set(ref _newType, value); }
        private string _serialNumber;
        public string SerialNumber { get => _serialNumber; set => Set(ref _serialNumber, value); }
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        private bool _isDimensionExist;
        public bool IsDimensionExist { get => _isDimensionExist; set => Set(ref _isDimensionExist, value); }
        private string _dimension;
        public string Dimension { get => _dimension; set => Set(ref _dimension, value); }
        private string _binCode;
        public string BinCode { get => _binCode; set => Set(ref _binCode, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
    }

    public partial class OrderDocEntity : BaseEntity
    {
        /// <summary>
        /// Keeps two separate sets of foreign amounts, SubTotalForeign, VATForeign and TotalForeign
        /// alongside SubTotalF, VATF and TotalF; they are distinct fields, so a caller must fill
        /// the set its readers use.
        /// </summary>
        private string _documentNumber;
        public string DocumentNumber { get => _documentNumber; set => Set(ref _documentNumber, value); }
        private string _currencyCode;
        public string CurrencyCode { get => _currencyCode; set => Set(ref _currencyCode, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private string _salesName;
        public string SalesName { get => _salesName; set => Set(ref _salesName, value); }
        private DateTime _required;
        public DateTime Required { get => _required; set => Set(ref _required, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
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
        /// DiscountPercentage, DiscountAmount and DiscountAmountForeign are stored independently;
        /// DiscountAmount is not computed from the percentage.
        /// </summary>
        private decimal _discountPercentage;
        public decimal DiscountPercentage { get => _discountPercentage; set => Set(ref _discountPercentage, value); }
        private decimal _subTotal;
        public decimal SubTotal { get => _subTotal; set => Set(ref _subTotal, value); }
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        private int? _dept;
        public int? Dept { get => _dept; set => Set(ref _dept, value); }
        private string _statusTypeCode;
        public string StatusTypeCode { get => _statusTypeCode; set => Set(ref _statusTypeCode, value); }
        private string _term;
        public string Term { get => _term; set => Set(ref _term, value); }
        private decimal _discountAmountForeign;
        public decimal DiscountAmountForeign { get => _discountAmountForeign; set => Set(ref _discountAmountForeign, value); }
        private string _ordFQDocID;
        public string OrdFQDocID { get => _ordFQDocID; set => Set(ref _ordFQDocID, value); }
        private string _delMethodCode;
        public string DelMethodCode { get => _delMethodCode; set => Set(ref _delMethodCode, value); }
        private string _soldTo;
        public string SoldTo { get => _soldTo; set => Set(ref _soldTo, value); }
        private string _shipTo;
        public string ShipTo { get => _shipTo; set => Set(ref _shipTo, value); }
        private decimal _vAT;
        public decimal VAT { get => _vAT; set => Set(ref _vAT, value); }
        private decimal _subTotalForeign;
        public decimal SubTotalForeign { get => _subTotalForeign; set => Set(ref _subTotalForeign, value); }
        private decimal _vATForeign;
        public decimal VATForeign { get => _vATForeign; set => Set(ref _vATForeign, value); }
        private decimal _totalForeign;
        public decimal TotalForeign { get => _totalForeign; set => Set(ref _totalForeign, value); }
        private string _notes;
        public string Notes { get => _notes; set => Set(ref _notes, value); }
        private string _additionalInfo;
        public string AdditionalInfo { get => _additionalInfo; set => Set(ref _additionalInfo, value); }
        private decimal _discountAmount;
        public decimal DiscountAmount { get => _discountAmount; set => Set(ref _discountAmount, value); }
        private decimal _exchangeRate;
        public decimal ExchangeRate { get => _exchangeRate; set => Set(ref _exchangeRate, value); }
        private string _storeNumber;
        public string StoreNumber { get => _storeNumber; set => Set(ref _storeNumber, value); }
        /// <summary>
        /// TotalFormatted, SubFormatted, TotalFFormatted, SubFFormatted, VATFormatted,
        /// DiscountFormatted and DeliveryCostFormatted are text set apart from the numbers they
        /// show.
        /// </summary>
        private string _totalFormatted;
        public string TotalFormatted { get => _totalFormatted; set => Set(ref _totalFormatted, value); }
        private string _subFormatted;
        public string SubFormatted { get => _subFormatted; set => Set(ref _subFormatted, value); }
        private decimal _deliveryCost;
        public decimal DeliveryCost { get => _deliveryCost; set => Set(ref _deliveryCost, value); }
        private decimal _deliveryCostForeign;
        public decimal DeliveryCostForeign { get => _deliveryCostForeign; set => Set(ref _deliveryCostForeign, value); }
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        private string _discountFormatted;
        public string DiscountFormatted { get => _discountFormatted; set => Set(ref _discountFormatted, value); }
        /// <summary>
        /// Field13 and Field14 are non-nullable, so an unset date reads as 0001-01-01.
        /// </summary>
        private DateTime _field13;
        public DateTime Field13 { get => _field13; set => Set(ref _field13, value); }
        private DateTime _field14;
        public DateTime Field14 { get => _field14; set => Set(ref _field14, value); }
        private string _eDI;
        public string EDI { get => _eDI; set => Set(ref _eDI, value); }
        private bool _bookmark;
        public bool Bookmark { get => _bookmark; set => Set(ref _bookmark, value); }
        private decimal _totalWeight;
        public decimal TotalWeight { get => _totalWeight; set => Set(ref _totalWeight, value); }
        private string _vATFormatted;
        public string VATFormatted { get => _vATFormatted; set => Set(ref _vATFormatted, value); }
        private decimal _subTotalF;
        public decimal SubTotalF { get => _subTotalF; set => Set(ref _subTotalF, value); }
        private decimal _totalF;
        public decimal TotalF { get => _totalF; set => Set(ref _totalF, value); }
        private string _deliveryCostFormatted;
        public string DeliveryCostFormatted { get => _deliveryCostFormatted; set => Set(ref _deliveryCostFormatted, value); }
        private string _cNReasonCode;
        public string CNReasonCode { get => _cNReasonCode; set => Set(ref _cNReasonCode, value); }
        private decimal _totalVolWeight;
        public decimal TotalVolWeight { get => _totalVolWeight; set => Set(ref _totalVolWeight, value); }
        private bool _isCleared;
        public bool IsCleared { get => _isCleared; set => Set(ref _isCleared, value); }
        private string _totalFFormatted;
        public string TotalFFormatted { get => _totalFFormatted; set => Set(ref _totalFFormatted, value); }
        private string _subFFormatted;
        public string SubFFormatted { get => _subFFormatted; set => Set(ref _subFFormatted, value); }
        private DateTime _journalDate;
        public DateTime JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        /// <summary>
        /// SystemDate is non-nullable here, while most other headers hold it as nullable, so
        /// copying from them needs .Value, which throws InvalidOperationException on null.
        /// </summary>
        private DateTime _systemDate;
        public DateTime SystemDate { get => _systemDate; set => Set(ref _systemDate, value); }
        private string _customerNumber;
        public string CustomerNumber { get => _customerNumber; set => Set(ref _customerNumber, value); }
        private decimal _volumetricWeight;
        public decimal VolumetricWeight { get => _volumetricWeight; set => Set(ref _volumetricWeight, value); }
        private string _method;
        public string Method { get => _method; set => Set(ref _method, value); }
        private decimal _vATF;
        public decimal VATF { get => _vATF; set => Set(ref _vATF, value); }
        private int _revisionNumber;
        public int RevisionNumber { get => _revisionNumber; set => Set(ref _revisionNumber, value); }
        /// <summary>
        /// DocType and RevisionNumber are bare ints with no enum in this file.
        /// </summary>
        private int _docType;
        public int DocType { get => _docType; set => Set(ref _docType, value); }
        private bool _printed;
        public bool Printed { get => _printed; set => Set(ref _printed, value); }
        private bool _emailed;
        public bool Emailed { get => _emailed; set => Set(ref _emailed, value); }
        private bool _isRepair;
        public bool IsRepair { get => _isRepair; set => Set(ref _isRepair, value); }
        private bool _shipmentsAuditTrail;
        public bool ShipmentsAuditTrail { get => _shipmentsAuditTrail; set => Set(ref _shipmentsAuditTrail, value); }
        /// <summary>
        /// TotalCost and TotalMarkup are stored, not summed from the lines.
        /// </summary>
        private decimal _totalCost;
        public decimal TotalCost { get => _totalCost; set => Set(ref _totalCost, value); }
        private decimal _totalMarkup;
        public decimal TotalMarkup { get => _totalMarkup; set => Set(ref _totalMarkup, value); }
        /// <summary>
        /// IsDeclined and IsApproved are independent flags, so nothing here stops both from being
        /// true.
        /// </summary>
        private bool _isDeclined;
        public bool IsDeclined { get => _isDeclined; set => Set(ref _isDeclined, value); }
        private bool _isApproved;
        public bool IsApproved { get => _isApproved; set => Set(ref _isApproved, value); }
    }

    public partial class OrderDocPDTEntity : BaseEntity
    {
        /// <summary>
        /// BuyQty, BuyQtyRemain, StockQty and StockQtyRemain are four independent decimals; no
        /// factor converts the buy quantities into stock quantities here.
        /// </summary>
        private decimal _buyQty;
        public decimal BuyQty { get => _buyQty; set => Set(ref _buyQty, value); }
        private decimal _buyQtyRemain;
        public decimal BuyQtyRemain { get => _buyQtyRemain; set => Set(ref _buyQtyRemain, value); }
        private decimal _stockQty;
        public decimal StockQty { get => _stockQty; set => Set(ref _stockQty, value); }
        private decimal _stockQtyRemain;
        public decimal StockQtyRemain { get => _stockQtyRemain; set => Set(ref _stockQtyRemain, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private decimal _priceEaExcF;
        public decimal PriceEaExcF { get => _priceEaExcF; set => Set(ref _priceEaExcF, value); }
        private decimal _lineTotExcF;
        public decimal LineTotExcF { get => _lineTotExcF; set => Set(ref _lineTotExcF, value); }
        private decimal _lineTaxAmtF;
        public decimal LineTaxAmtF { get => _lineTaxAmtF; set => Set(ref _lineTaxAmtF, value); }
        private decimal _eaIncTaxF;
        public decimal EaIncTaxF { get => _eaIncTaxF; set => Set(ref _eaIncTaxF, value); }
        private decimal _totIncTaxF;
        public decimal TotIncTaxF { get => _totIncTaxF; set => Set(ref _totIncTaxF, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private string _ordPDocID;
        public string OrdPDocID { get => _ordPDocID; set => Set(ref _ordPDocID, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _partDesc;
        public string PartDesc { get => _partDesc; set => Set(ref _partDesc, value); }
        private decimal _priceEaExc;
        public decimal PriceEaExc { get => _priceEaExc; set => Set(ref _priceEaExc, value); }
        private decimal _eaIncTax;
        public decimal EaIncTax { get => _eaIncTax; set => Set(ref _eaIncTax, value); }
        /// <summary>
        /// LineTotExc, LineTaxAmt and TotIncTax are stored. With 100 and 15, TotIncTax stays 0
        /// until set to 115.
        /// </summary>
        private decimal _lineTotExc;
        public decimal LineTotExc { get => _lineTotExc; set => Set(ref _lineTotExc, value); }
        private decimal _lineTaxAmt;
        public decimal LineTaxAmt { get => _lineTaxAmt; set => Set(ref _lineTaxAmt, value); }
        private decimal _totIncTax;
        public decimal TotIncTax { get => _totIncTax; set => Set(ref _totIncTax, value); }
        private string _buyUnit;
        public string BuyUnit { get => _buyUnit; set => Set(ref _buyUnit, value); }
        private string _stockUnit;
        public string StockUnit { get => _stockUnit; set => Set(ref _stockUnit, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        private decimal _lineDiscPerc;
        public decimal LineDiscPerc { get => _lineDiscPerc; set => Set(ref _lineDiscPerc, value); }
        private decimal _lineDiscAmt;
        public decimal LineDiscAmt { get => _lineDiscAmt; set => Set(ref _lineDiscAmt, value); }
        private decimal _lineDiscAmtF;
        public decimal LineDiscAmtF { get => _lineDiscAmtF; set => Set(ref _lineDiscAmtF, value); }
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
        private bool _discountTax;
        public bool DiscountTax { get => _discountTax; set => Set(ref _discountTax, value); }
        private string _partExtendedDesc;
        public string PartExtendedDesc { get => _partExtendedDesc; set => Set(ref _partExtendedDesc, value); }
    }

    public partial class OrderDocPEntity : BaseEntity
    {
        /// <summary>
        /// Carries both SubFormated and SubFormatted, two separate string properties, so the
        /// spelling a binding uses decides which value it shows.
        /// </summary>
        private string _currency;
        public string Currency { get => _currency; set => Set(ref _currency, value); }
        private string _totFormatted;
        public string TotFormatted { get => _totFormatted; set => Set(ref _totFormatted, value); }
        private decimal _totalF;
        public decimal TotalF { get => _totalF; set => Set(ref _totalF, value); }
        private decimal _subTotalF;
        public decimal SubTotalF { get => _subTotalF; set => Set(ref _subTotalF, value); }
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        private decimal _subTotal;
        public decimal SubTotal { get => _subTotal; set => Set(ref _subTotal, value); }
        private bool _isForeign;
        public bool IsForeign { get => _isForeign; set => Set(ref _isForeign, value); }
        private string _totFFormatted;
        public string TotFFormatted { get => _totFFormatted; set => Set(ref _totFFormatted, value); }
        private string _subFormatted;
        public string SubFormatted { get => _subFormatted; set => Set(ref _subFormatted, value); }
        private string _subFFormatted;
        public string SubFFormatted { get => _subFFormatted; set => Set(ref _subFFormatted, value); }
        private string _ordPDocID;
        public string OrdPDocID { get => _ordPDocID; set => Set(ref _ordPDocID, value); }
        private decimal _discAmtF;
        public decimal DiscAmtF { get => _discAmtF; set => Set(ref _discAmtF, value); }
        private decimal _vATF;
        public decimal VATF { get => _vATF; set => Set(ref _vATF, value); }
        private decimal _exchange;
        public decimal Exchange { get => _exchange; set => Set(ref _exchange, value); }
        private string _subFormated;
        public string SubFormated { get => _subFormated; set => Set(ref _subFormated, value); }
        private string _discFormatted;
        public string DiscFormatted { get => _discFormatted; set => Set(ref _discFormatted, value); }
        private string _vATFormatted;
        public string VATFormatted { get => _vATFormatted; set => Set(ref _vATFormatted, value); }
        private string _term;
        public string Term { get => _term; set => Set(ref _term, value); }
        /// <summary>
        /// SystemDate and JournalDate are nullable here, while Required is not and reads as
        /// 0001-01-01 when unset.
        /// </summary>
        private DateTime? _systemDate;
        public DateTime? SystemDate { get => _systemDate; set => Set(ref _systemDate, value); }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private DateTime _required;
        public DateTime Required { get => _required; set => Set(ref _required, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _vendName;
        public string VendName { get => _vendName; set => Set(ref _vendName, value); }
        private string _shipTo;
        public string ShipTo { get => _shipTo; set => Set(ref _shipTo, value); }
        private decimal _discPerc;
        public decimal DiscPerc { get => _discPerc; set => Set(ref _discPerc, value); }
        private decimal _discAmt;
        public decimal DiscAmt { get => _discAmt; set => Set(ref _discAmt, value); }
        private decimal _vAT;
        public decimal VAT { get => _vAT; set => Set(ref _vAT, value); }
        private string _notes;
        public string Notes { get => _notes; set => Set(ref _notes, value); }
        private bool _printed;
        public bool Printed { get => _printed; set => Set(ref _printed, value); }
        private bool _emailed;
        public bool Emailed { get => _emailed; set => Set(ref _emailed, value); }
        /// <summary>
        /// Cleared, Printed, Emailed, Bookmark and RFQConvert are independent flags.
        /// </summary>
        private bool _cleared;
        public bool Cleared { get => _cleared; set => Set(ref _cleared, value); }
        private int _docType;
        public int DocType { get => _docType; set => Set(ref _docType, value); }
        private string _boughtFrom;
        public string BoughtFrom { get => _boughtFrom; set => Set(ref _boughtFrom, value); }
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
        private bool _bookmark;
        public bool Bookmark { get => _bookmark; set => Set(ref _bookmark, value); }
        private string _addInfo;
        public string AddInfo { get => _addInfo; set => Set(ref _addInfo, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        private bool _rFQConvert;
        public bool RFQConvert { get => _rFQConvert; set => Set(ref _rFQConvert, value); }
    }

    public partial class OrderDocQDTEntity : BaseEntity
    {
        /// <summary>
        /// Cost, MarkUp and PriceEaInc are stored separately, so Cost 50 with MarkUp 20 does not
        /// fill PriceEaInc here.
        /// </summary>
        private decimal _cost;
        public decimal Cost { get => _cost; set => Set(ref _cost, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private string _partDesc;
        public string PartDesc { get => _partDesc; set => Set(ref _partDesc, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        private decimal _eaIncTaxF;
        public decimal EaIncTaxF { get => _eaIncTaxF; set => Set(ref _eaIncTaxF, value); }
        private decimal _priceEaInc;
        public decimal PriceEaInc { get => _priceEaInc; set => Set(ref _priceEaInc, value); }
        private decimal _markUp;
        public decimal MarkUp { get => _markUp; set => Set(ref _markUp, value); }
        /// <summary>
        /// InvField1 to InvField6 are six string slots, null until set.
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
        private string _vendName;
        public string VendName { get => _vendName; set => Set(ref _vendName, value); }
        // the delivery-cost lines of a saved free-hand quote (tblOrderDocQDT)
        private string _partNumber;
        /// <summary>
        /// PartNumber is a free string with no lookup here, null until set.
        /// </summary>
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private decimal _lineTotInc;
        public decimal LineTotInc { get => _lineTotInc; set => Set(ref _lineTotInc, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        /// <summary>
        /// BillingMethod is a bare int with no enum in this file, and LineTotInc above is stored
        /// rather than computed.
        /// </summary>
        private int _billingMethod;
        public int BillingMethod { get => _billingMethod; set => Set(ref _billingMethod, value); }
    }
}
