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
    public partial class ImageDataDetail : BaseEntity
    {
        private int _imageID;
        public int ImageID { get { return _imageID; } set { _imageID = value; OnPropertyChanged(nameof(ImageID)); } }
        private bool _isDefaultImage;
        public bool IsDefaultImage { get { return _isDefaultImage; } set { _isDefaultImage = value; OnPropertyChanged(nameof(IsDefaultImage)); } }
        private byte _imageByte;
        public byte ImageByte { get { return _imageByte; } set { _imageByte = value; OnPropertyChanged(nameof(ImageByte)); } }
        private int _tempImageID;
        public int TempImageID { get { return _tempImageID; } set { _tempImageID = value; OnPropertyChanged(nameof(TempImageID)); } }
        private byte _f1TemplateByte;
        public byte F1TemplateByte { get { return _f1TemplateByte; } set { _f1TemplateByte = value; OnPropertyChanged(nameof(F1TemplateByte)); } }
        private byte _f2TemplateByte;
        public byte F2TemplateByte { get { return _f2TemplateByte; } set { _f2TemplateByte = value; OnPropertyChanged(nameof(F2TemplateByte)); } }
    }

    public partial class ImageDataEntity : BaseEntity
    {
        private int _imageID;
        public int ImageID { get { return _imageID; } set { _imageID = value; OnPropertyChanged(nameof(ImageID)); } }
        private byte _imageByte;
        public byte ImageByte { get { return _imageByte; } set { _imageByte = value; OnPropertyChanged(nameof(ImageByte)); } }
        private bool _isDefaultImage;
        public bool IsDefaultImage { get { return _isDefaultImage; } set { _isDefaultImage = value; OnPropertyChanged(nameof(IsDefaultImage)); } }
    }

    public partial class ImportCombinedPriceListEntity : BaseEntity
    {
        private string _combinedPriceListEntityExcel;
        public string CombinedPriceListEntityExcel { get { return _combinedPriceListEntityExcel; } set { _combinedPriceListEntityExcel = value; OnPropertyChanged(nameof(CombinedPriceListEntityExcel)); } }
        private DateTime _priceListsByDate;
        public DateTime PriceListsByDate { get { return _priceListsByDate; } set { _priceListsByDate = value; OnPropertyChanged(nameof(PriceListsByDate)); } }
        private string _priceUnit;
        public string PriceUnit { get { return _priceUnit; } set { _priceUnit = value; OnPropertyChanged(nameof(PriceUnit)); } }
    }

    public partial class ImportExportFieldMappingEntity : BaseEntity
    {
        private string _sourceFieldName;
        public string SourceFieldName { get { return _sourceFieldName; } set { _sourceFieldName = value; OnPropertyChanged(nameof(SourceFieldName)); } }
        private string _fieldName;
        public string FieldName { get { return _fieldName; } set { _fieldName = value; OnPropertyChanged(nameof(FieldName)); } }
        private int _fieldIndex;
        public int FieldIndex { get { return _fieldIndex; } set { _fieldIndex = value; OnPropertyChanged(nameof(FieldIndex)); } }
    }

    public partial class ImportExportSystemFieldEntity : BaseEntity
    {
        private string _fieldName;
        public string FieldName { get { return _fieldName; } set { _fieldName = value; OnPropertyChanged(nameof(FieldName)); } }
        private int _fieldIndex;
        public int FieldIndex { get { return _fieldIndex; } set { _fieldIndex = value; OnPropertyChanged(nameof(FieldIndex)); } }
        private bool _isOptional;
        public bool IsOptional { get { return _isOptional; } set { _isOptional = value; OnPropertyChanged(nameof(IsOptional)); } }
        private decimal _setFieldValue;
        public decimal SetFieldValue { get { return _setFieldValue; } set { _setFieldValue = value; OnPropertyChanged(nameof(SetFieldValue)); } }
    }

    public partial class ImportGLTransHistoryEntity : BaseEntity
    {
        private int _gLType;
        public int GLType { get { return _gLType; } set { _gLType = value; OnPropertyChanged(nameof(GLType)); } }
        private DateTime? _startDate;
        public DateTime? StartDate { get { return _startDate; } set { _startDate = value; OnPropertyChanged(nameof(StartDate)); } }
        private DateTime _lastDate;
        public DateTime LastDate { get { return _lastDate; } set { _lastDate = value; OnPropertyChanged(nameof(LastDate)); } }
        private string _aPControlAcc;
        public string APControlAcc { get { return _aPControlAcc; } set { _aPControlAcc = value; OnPropertyChanged(nameof(APControlAcc)); } }
        private string _aRControlAcc;
        public string ARControlAcc { get { return _aRControlAcc; } set { _aRControlAcc = value; OnPropertyChanged(nameof(ARControlAcc)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _utilityAccountEntitiesParam;
        public string UtilityAccountEntitiesParam { get { return _utilityAccountEntitiesParam; } set { _utilityAccountEntitiesParam = value; OnPropertyChanged(nameof(UtilityAccountEntitiesParam)); } }
        private string _pLHomeCurrencyCode;
        public string PLHomeCurrencyCode { get { return _pLHomeCurrencyCode; } set { _pLHomeCurrencyCode = value; OnPropertyChanged(nameof(PLHomeCurrencyCode)); } }
    }

    public partial class ImportInvLocEntity : BaseEntity
    {
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
    }

    public partial class InvBOMEntity : BaseEntity
    {
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private string _partItemNumber;
        public string PartItemNumber { get { return _partItemNumber; } set { _partItemNumber = value; OnPropertyChanged(nameof(PartItemNumber)); } }
        private int _mainLineNo;
        public int MainLineNo { get { return _mainLineNo; } set { _mainLineNo = value; OnPropertyChanged(nameof(MainLineNo)); } }
        private long _binIdLong;
        public long BinIdLong { get { return _binIdLong; } set { _binIdLong = value; OnPropertyChanged(nameof(BinIdLong)); } }
        private decimal _selling;
        public decimal Selling { get { return _selling; } set { _selling = value; OnPropertyChanged(nameof(Selling)); } }
        private string _binCode;
        public string BinCode { get { return _binCode; } set { _binCode = value; OnPropertyChanged(nameof(BinCode)); } }
        private int _bOMQty;
        public int BOMQty { get { return _bOMQty; } set { _bOMQty = value; OnPropertyChanged(nameof(BOMQty)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private string _locName;
        public string LocName { get { return _locName; } set { _locName = value; OnPropertyChanged(nameof(LocName)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private decimal _gLCalc;
        public decimal GLCalc { get { return _gLCalc; } set { _gLCalc = value; OnPropertyChanged(nameof(GLCalc)); } }
        private decimal _usedQty;
        public decimal UsedQty { get { return _usedQty; } set { _usedQty = value; OnPropertyChanged(nameof(UsedQty)); } }
        private decimal _oldQty;
        public decimal OldQty { get { return _oldQty; } set { _oldQty = value; OnPropertyChanged(nameof(OldQty)); } }
        private string _itemPartNumberDesc;
        public string ItemPartNumberDesc { get { return _itemPartNumberDesc; } set { _itemPartNumberDesc = value; OnPropertyChanged(nameof(ItemPartNumberDesc)); } }
        private string _docId;
        public string DocId { get { return _docId; } set { _docId = value; OnPropertyChanged(nameof(DocId)); } }
        private string _uOM;
        public string UOM { get { return _uOM; } set { _uOM = value; OnPropertyChanged(nameof(UOM)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _desc;
        public string Desc { get { return _desc; } set { _desc = value; OnPropertyChanged(nameof(Desc)); } }
        private bool _isAutoBuildSameLoc;
        public bool IsAutoBuildSameLoc { get { return _isAutoBuildSameLoc; } set { _isAutoBuildSameLoc = value; OnPropertyChanged(nameof(IsAutoBuildSameLoc)); } }
        private string _binId;
        public string BinId { get { return _binId; } set { _binId = value; OnPropertyChanged(nameof(BinId)); } }
        private bool _isInventorySerial;
        public bool IsInventorySerial { get { return _isInventorySerial; } set { _isInventorySerial = value; OnPropertyChanged(nameof(IsInventorySerial)); } }
    }

    public partial class InvBinLocEntity : BaseEntity
    {
    }

    public partial class InvCatEntity : BaseEntity
    {
        private string _category;
        public string Category { get { return _category; } set { _category = value; OnPropertyChanged(nameof(Category)); } }
        private decimal _minMarginPerc;
        public decimal MinMarginPerc { get { return _minMarginPerc; } set { _minMarginPerc = value; OnPropertyChanged(nameof(MinMarginPerc)); } }
        private bool _isUseMinMarginPerc;
        public bool IsUseMinMarginPerc { get { return _isUseMinMarginPerc; } set { _isUseMinMarginPerc = value; OnPropertyChanged(nameof(IsUseMinMarginPerc)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private int _alertOnMinMarginPerc;
        public int AlertOnMinMarginPerc { get { return _alertOnMinMarginPerc; } set { _alertOnMinMarginPerc = value; OnPropertyChanged(nameof(AlertOnMinMarginPerc)); } }
        private bool _inActive;
        public bool InActive { get { return _inActive; } set { _inActive = value; OnPropertyChanged(nameof(InActive)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private decimal _invAlertOnMinMarginPerc;
        public decimal InvAlertOnMinMarginPerc { get { return _invAlertOnMinMarginPerc; } set { _invAlertOnMinMarginPerc = value; OnPropertyChanged(nameof(InvAlertOnMinMarginPerc)); } }
        private string _displayMinMarginPerc;
        public string DisplayMinMarginPerc { get { return _displayMinMarginPerc; } set { _displayMinMarginPerc = value; OnPropertyChanged(nameof(DisplayMinMarginPerc)); } }
    }

    public partial class InvCategorySaveEntity : BaseEntity
    {
        private List<InvCatSecCustomEntity> _invCatSecCustomList;
        public List<InvCatSecCustomEntity> InvCatSecCustomList { get { return _invCatSecCustomList; } set { _invCatSecCustomList = value; OnPropertyChanged(nameof(InvCatSecCustomList)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private bool _inActive;
        public bool InActive { get { return _inActive; } set { _inActive = value; OnPropertyChanged(nameof(InActive)); } }
        private decimal _minMarginPerc;
        public decimal MinMarginPerc { get { return _minMarginPerc; } set { _minMarginPerc = value; OnPropertyChanged(nameof(MinMarginPerc)); } }
        private bool _isUseMargin;
        public bool IsUseMargin { get { return _isUseMargin; } set { _isUseMargin = value; OnPropertyChanged(nameof(IsUseMargin)); } }
        private int _alertOnMinMarginPerc;
        public int AlertOnMinMarginPerc { get { return _alertOnMinMarginPerc; } set { _alertOnMinMarginPerc = value; OnPropertyChanged(nameof(AlertOnMinMarginPerc)); } }
        private bool _isEdit;
        public bool IsEdit { get { return _isEdit; } set { _isEdit = value; OnPropertyChanged(nameof(IsEdit)); } }
        private string _oldName;
        public string OldName { get { return _oldName; } set { _oldName = value; OnPropertyChanged(nameof(OldName)); } }
    }

    public partial class InvClearHistoryEntity : BaseEntity
    {
    }

    public partial class InvContainerEntity : BaseEntity
    {
        private decimal _quantity;
        public decimal Quantity { get { return _quantity; } set { _quantity = value; OnPropertyChanged(nameof(Quantity)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _partItemNumber;
        public string PartItemNumber { get { return _partItemNumber; } set { _partItemNumber = value; OnPropertyChanged(nameof(PartItemNumber)); } }
    }

    public partial class InvCostUpdaterCustomEntity : BaseEntity
    {
        private decimal _newBuy;
        public decimal NewBuy { get { return _newBuy; } set { _newBuy = value; OnPropertyChanged(nameof(NewBuy)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _partDescription;
        public string PartDescription { get { return _partDescription; } set { _partDescription = value; OnPropertyChanged(nameof(PartDescription)); } }
    }

    public partial class InvCustVendPartialEntity : BaseEntity
    {
        private string _custVendName;
        public string CustVendName { get { return _custVendName; } set { _custVendName = value; OnPropertyChanged(nameof(CustVendName)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
    }

    public partial class InvCustomerEntity : BaseEntity
    {
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _desc;
        public string Desc { get { return _desc; } set { _desc = value; OnPropertyChanged(nameof(Desc)); } }
        private string _itemCode;
        public string ItemCode { get { return _itemCode; } set { _itemCode = value; OnPropertyChanged(nameof(ItemCode)); } }
        private string _itemDesc;
        public string ItemDesc { get { return _itemDesc; } set { _itemDesc = value; OnPropertyChanged(nameof(ItemDesc)); } }
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
    }

    public partial class InvDimensionEntity : BaseEntity
    {
        private string _dimProCode;
        public string DimProCode { get { return _dimProCode; } set { _dimProCode = value; OnPropertyChanged(nameof(DimProCode)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private bool _isAutoInvoke;
        public bool IsAutoInvoke { get { return _isAutoInvoke; } set { _isAutoInvoke = value; OnPropertyChanged(nameof(IsAutoInvoke)); } }
        private int _roundingDecimals;
        public int RoundingDecimals { get { return _roundingDecimals; } set { _roundingDecimals = value; OnPropertyChanged(nameof(RoundingDecimals)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private string _oldDimProCode;
        public string OldDimProCode { get { return _oldDimProCode; } set { _oldDimProCode = value; OnPropertyChanged(nameof(OldDimProCode)); } }
    }

    public partial class InvDimensionLineEntity : BaseEntity
    {
        private int _defaultValue;
        public int DefaultValue { get { return _defaultValue; } set { _defaultValue = value; OnPropertyChanged(nameof(DefaultValue)); } }
        private bool _isVisible;
        public bool IsVisible { get { return _isVisible; } set { _isVisible = value; OnPropertyChanged(nameof(IsVisible)); } }
        private string _lineDesc;
        public string LineDesc { get { return _lineDesc; } set { _lineDesc = value; OnPropertyChanged(nameof(LineDesc)); } }
    }

    public partial class InvDocDTBinEntity : BaseEntity
    {
        private string _binId;
        public string BinId { get { return _binId; } set { _binId = value; OnPropertyChanged(nameof(BinId)); } }
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private string _binCode;
        public string BinCode { get { return _binCode; } set { _binCode = value; OnPropertyChanged(nameof(BinCode)); } }
        private string _jBDocID;
        public string JBDocID { get { return _jBDocID; } set { _jBDocID = value; OnPropertyChanged(nameof(JBDocID)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private string _docId;
        public string DocId { get { return _docId; } set { _docId = value; OnPropertyChanged(nameof(DocId)); } }
        private bool _pickingBin;
        public bool PickingBin { get { return _pickingBin; } set { _pickingBin = value; OnPropertyChanged(nameof(PickingBin)); } }
        private int _actualBinID;
        public int ActualBinID { get { return _actualBinID; } set { _actualBinID = value; OnPropertyChanged(nameof(ActualBinID)); } }
        private string _binID;
        public string BinID { get { return _binID; } set { _binID = value; OnPropertyChanged(nameof(BinID)); } }
        private long _id;
        public long Id { get { return _id; } set { _id = value; OnPropertyChanged(nameof(Id)); } }
        private decimal _binQty;
        public decimal BinQty { get { return _binQty; } set { _binQty = value; OnPropertyChanged(nameof(BinQty)); } }
        private string _qtyAssigned;
        public string QtyAssigned { get { return _qtyAssigned; } set { _qtyAssigned = value; OnPropertyChanged(nameof(QtyAssigned)); } }
        private int _rowId;
        public int RowId { get { return _rowId; } set { _rowId = value; OnPropertyChanged(nameof(RowId)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
    }

    public partial class InvDocPickerEntity : BaseEntity
    {
        private string _documentNumber;
        public string DocumentNumber { get { return _documentNumber; } set { _documentNumber = value; OnPropertyChanged(nameof(DocumentNumber)); } }
        private DateTime _invDate;
        public DateTime InvDate { get { return _invDate; } set { _invDate = value; OnPropertyChanged(nameof(InvDate)); } }
        private long _journalID;
        public long JournalID { get { return _journalID; } set { _journalID = value; OnPropertyChanged(nameof(JournalID)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
    }

    public partial class InvEntity : BaseEntity
    {
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private decimal _autoBuildLRC;
        public decimal AutoBuildLRC { get { return _autoBuildLRC; } set { _autoBuildLRC = value; OnPropertyChanged(nameof(AutoBuildLRC)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private decimal _sellFromStock;
        public decimal SellFromStock { get { return _sellFromStock; } set { _sellFromStock = value; OnPropertyChanged(nameof(SellFromStock)); } }
        private decimal _autoBuildMALocDef;
        public decimal AutoBuildMALocDef { get { return _autoBuildMALocDef; } set { _autoBuildMALocDef = value; OnPropertyChanged(nameof(AutoBuildMALocDef)); } }
        private decimal _autoBuildMALocation;
        public decimal AutoBuildMALocation { get { return _autoBuildMALocation; } set { _autoBuildMALocation = value; OnPropertyChanged(nameof(AutoBuildMALocation)); } }
        private decimal _autoBuildMAMain;
        public decimal AutoBuildMAMain { get { return _autoBuildMAMain; } set { _autoBuildMAMain = value; OnPropertyChanged(nameof(AutoBuildMAMain)); } }
        private decimal _selling;
        public decimal Selling { get { return _selling; } set { _selling = value; OnPropertyChanged(nameof(Selling)); } }
        private decimal _defaultSaleQty;
        public decimal DefaultSaleQty { get { return _defaultSaleQty; } set { _defaultSaleQty = value; OnPropertyChanged(nameof(DefaultSaleQty)); } }
        private bool _isSerialType;
        public bool IsSerialType { get { return _isSerialType; } set { _isSerialType = value; OnPropertyChanged(nameof(IsSerialType)); } }
        private bool _isPallet;
        public bool IsPallet { get { return _isPallet; } set { _isPallet = value; OnPropertyChanged(nameof(IsPallet)); } }
        private string _vialSize;
        public string VialSize { get { return _vialSize; } set { _vialSize = value; OnPropertyChanged(nameof(VialSize)); } }
        private string _desc;
        public string Desc { get { return _desc; } set { _desc = value; OnPropertyChanged(nameof(Desc)); } }
        private decimal _mass;
        public decimal Mass { get { return _mass; } set { _mass = value; OnPropertyChanged(nameof(Mass)); } }
        private decimal _volumetricWeight;
        public decimal VolumetricWeight { get { return _volumetricWeight; } set { _volumetricWeight = value; OnPropertyChanged(nameof(VolumetricWeight)); } }
        private bool _allowPriceChg;
        public bool AllowPriceChg { get { return _allowPriceChg; } set { _allowPriceChg = value; OnPropertyChanged(nameof(AllowPriceChg)); } }
        private bool _isSerialDimension;
        public bool IsSerialDimension { get { return _isSerialDimension; } set { _isSerialDimension = value; OnPropertyChanged(nameof(IsSerialDimension)); } }
        private string _sellUnit;
        public string SellUnit { get { return _sellUnit; } set { _sellUnit = value; OnPropertyChanged(nameof(SellUnit)); } }
        private string _extendedDesc;
        public string ExtendedDesc { get { return _extendedDesc; } set { _extendedDesc = value; OnPropertyChanged(nameof(ExtendedDesc)); } }
        private string _unitOfMeasure;
        public string UnitOfMeasure { get { return _unitOfMeasure; } set { _unitOfMeasure = value; OnPropertyChanged(nameof(UnitOfMeasure)); } }
        private decimal _autoBuildSC;
        public decimal AutoBuildSC { get { return _autoBuildSC; } set { _autoBuildSC = value; OnPropertyChanged(nameof(AutoBuildSC)); } }
        private bool _isAutoBuildSameLoc;
        public bool IsAutoBuildSameLoc { get { return _isAutoBuildSameLoc; } set { _isAutoBuildSameLoc = value; OnPropertyChanged(nameof(IsAutoBuildSameLoc)); } }
        private string _hSCode;
        public string HSCode { get { return _hSCode; } set { _hSCode = value; OnPropertyChanged(nameof(HSCode)); } }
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
        private string _dimProCode;
        public string DimProCode { get { return _dimProCode; } set { _dimProCode = value; OnPropertyChanged(nameof(DimProCode)); } }
        private string _hSDesc;
        public string HSDesc { get { return _hSDesc; } set { _hSDesc = value; OnPropertyChanged(nameof(HSDesc)); } }
        private string _sellStockUnit;
        public string SellStockUnit { get { return _sellStockUnit; } set { _sellStockUnit = value; OnPropertyChanged(nameof(SellStockUnit)); } }
        private decimal _gPCalc;
        public decimal GPCalc { get { return _gPCalc; } set { _gPCalc = value; OnPropertyChanged(nameof(GPCalc)); } }
        private string _category;
        public string Category { get { return _category; } set { _category = value; OnPropertyChanged(nameof(Category)); } }
        private decimal _standardCost;
        public decimal StandardCost { get { return _standardCost; } set { _standardCost = value; OnPropertyChanged(nameof(StandardCost)); } }
        private bool _isUpsellItem;
        public bool IsUpsellItem { get { return _isUpsellItem; } set { _isUpsellItem = value; OnPropertyChanged(nameof(IsUpsellItem)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private bool _showZeroSellingPrice;
        public bool ShowZeroSellingPrice { get { return _showZeroSellingPrice; } set { _showZeroSellingPrice = value; OnPropertyChanged(nameof(ShowZeroSellingPrice)); } }
        private decimal _sumAvail;
        public decimal SumAvail { get { return _sumAvail; } set { _sumAvail = value; OnPropertyChanged(nameof(SumAvail)); } }
        private bool _isVoucherEnabled;
        public bool IsVoucherEnabled { get { return _isVoucherEnabled; } set { _isVoucherEnabled = value; OnPropertyChanged(nameof(IsVoucherEnabled)); } }
        private string _voucherCode;
        public string VoucherCode { get { return _voucherCode; } set { _voucherCode = value; OnPropertyChanged(nameof(VoucherCode)); } }
        private bool _autoBuild;
        public bool AutoBuild { get { return _autoBuild; } set { _autoBuild = value; OnPropertyChanged(nameof(AutoBuild)); } }
        private string _itemNumber;
        public string ItemNumber { get { return _itemNumber; } set { _itemNumber = value; OnPropertyChanged(nameof(ItemNumber)); } }
        private string _kenyaItemClassificationCode;
        public string KenyaItemClassificationCode { get { return _kenyaItemClassificationCode; } set { _kenyaItemClassificationCode = value; OnPropertyChanged(nameof(KenyaItemClassificationCode)); } }
        private string _uRACode;
        public string URACode { get { return _uRACode; } set { _uRACode = value; OnPropertyChanged(nameof(URACode)); } }
        private string _stockUnit;
        public string StockUnit { get { return _stockUnit; } set { _stockUnit = value; OnPropertyChanged(nameof(StockUnit)); } }
        private string _addInfo;
        public string AddInfo { get { return _addInfo; } set { _addInfo = value; OnPropertyChanged(nameof(AddInfo)); } }
        private decimal _lastPPUnit;
        public decimal LastPPUnit { get { return _lastPPUnit; } set { _lastPPUnit = value; OnPropertyChanged(nameof(LastPPUnit)); } }
        private decimal _price;
        public decimal Price { get { return _price; } set { _price = value; OnPropertyChanged(nameof(Price)); } }
        private decimal _discount;
        public decimal Discount { get { return _discount; } set { _discount = value; OnPropertyChanged(nameof(Discount)); } }
        private bool _isExclCommission;
        public bool IsExclCommission { get { return _isExclCommission; } set { _isExclCommission = value; OnPropertyChanged(nameof(IsExclCommission)); } }
        private string _barCode;
        public string BarCode { get { return _barCode; } set { _barCode = value; OnPropertyChanged(nameof(BarCode)); } }
        private string _barCode2;
        public string BarCode2 { get { return _barCode2; } set { _barCode2 = value; OnPropertyChanged(nameof(BarCode2)); } }
        private decimal _buyToStock;
        public decimal BuyToStock { get { return _buyToStock; } set { _buyToStock = value; OnPropertyChanged(nameof(BuyToStock)); } }
        private decimal _repairCharge;
        public decimal RepairCharge { get { return _repairCharge; } set { _repairCharge = value; OnPropertyChanged(nameof(RepairCharge)); } }
        private string _vendorName;
        public string VendorName { get { return _vendorName; } set { _vendorName = value; OnPropertyChanged(nameof(VendorName)); } }
        private string _binCode;
        public string BinCode { get { return _binCode; } set { _binCode = value; OnPropertyChanged(nameof(BinCode)); } }
        private string _subCategory;
        public string SubCategory { get { return _subCategory; } set { _subCategory = value; OnPropertyChanged(nameof(SubCategory)); } }
        private string _subCategoryGroup;
        public string SubCategoryGroup { get { return _subCategoryGroup; } set { _subCategoryGroup = value; OnPropertyChanged(nameof(SubCategoryGroup)); } }
        private string _buyUnit;
        public string BuyUnit { get { return _buyUnit; } set { _buyUnit = value; OnPropertyChanged(nameof(BuyUnit)); } }
        private string _serialType;
        public string SerialType { get { return _serialType; } set { _serialType = value; OnPropertyChanged(nameof(SerialType)); } }
        private bool _isWebstoreItem;
        public bool IsWebstoreItem { get { return _isWebstoreItem; } set { _isWebstoreItem = value; OnPropertyChanged(nameof(IsWebstoreItem)); } }
        private string _rSTTerminalSync;
        public string RSTTerminalSync { get { return _rSTTerminalSync; } set { _rSTTerminalSync = value; OnPropertyChanged(nameof(RSTTerminalSync)); } }
        private bool _useLPPOnPO;
        public bool UseLPPOnPO { get { return _useLPPOnPO; } set { _useLPPOnPO = value; OnPropertyChanged(nameof(UseLPPOnPO)); } }
        private decimal _costOnPO;
        public decimal CostOnPO { get { return _costOnPO; } set { _costOnPO = value; OnPropertyChanged(nameof(CostOnPO)); } }
        private string _bOMNotes;
        public string BOMNotes { get { return _bOMNotes; } set { _bOMNotes = value; OnPropertyChanged(nameof(BOMNotes)); } }
        private int _width;
        public int Width { get { return _width; } set { _width = value; OnPropertyChanged(nameof(Width)); } }
        private int _height;
        public int Height { get { return _height; } set { _height = value; OnPropertyChanged(nameof(Height)); } }
        private string _depth;
        public string Depth { get { return _depth; } set { _depth = value; OnPropertyChanged(nameof(Depth)); } }
        private decimal _cube;
        public decimal Cube { get { return _cube; } set { _cube = value; OnPropertyChanged(nameof(Cube)); } }
        private decimal _factor;
        public decimal Factor { get { return _factor; } set { _factor = value; OnPropertyChanged(nameof(Factor)); } }
        private bool _isInclInvForecast;
        public bool IsInclInvForecast { get { return _isInclInvForecast; } set { _isInclInvForecast = value; OnPropertyChanged(nameof(IsInclInvForecast)); } }
        private bool _isDimProSales;
        public bool IsDimProSales { get { return _isDimProSales; } set { _isDimProSales = value; OnPropertyChanged(nameof(IsDimProSales)); } }
        private bool _isDimProPurchases;
        public bool IsDimProPurchases { get { return _isDimProPurchases; } set { _isDimProPurchases = value; OnPropertyChanged(nameof(IsDimProPurchases)); } }
        private string _invWCCode;
        public string InvWCCode { get { return _invWCCode; } set { _invWCCode = value; OnPropertyChanged(nameof(InvWCCode)); } }
        private string _safetyFactorPer;
        public string SafetyFactorPer { get { return _safetyFactorPer; } set { _safetyFactorPer = value; OnPropertyChanged(nameof(SafetyFactorPer)); } }
        private DateTime _orderLeadTime;
        public DateTime OrderLeadTime { get { return _orderLeadTime; } set { _orderLeadTime = value; OnPropertyChanged(nameof(OrderLeadTime)); } }
        private decimal _daysSalesinStock;
        public decimal DaysSalesinStock { get { return _daysSalesinStock; } set { _daysSalesinStock = value; OnPropertyChanged(nameof(DaysSalesinStock)); } }
        private decimal _economicOrderQty;
        public decimal EconomicOrderQty { get { return _economicOrderQty; } set { _economicOrderQty = value; OnPropertyChanged(nameof(EconomicOrderQty)); } }
        private decimal _minimumOrderQuantity;
        public decimal MinimumOrderQuantity { get { return _minimumOrderQuantity; } set { _minimumOrderQuantity = value; OnPropertyChanged(nameof(MinimumOrderQuantity)); } }
        private string _kenyaItemCode;
        public string KenyaItemCode { get { return _kenyaItemCode; } set { _kenyaItemCode = value; OnPropertyChanged(nameof(KenyaItemCode)); } }
        private decimal _vendorPrice;
        public decimal VendorPrice { get { return _vendorPrice; } set { _vendorPrice = value; OnPropertyChanged(nameof(VendorPrice)); } }
        private string _binId;
        public string BinId { get { return _binId; } set { _binId = value; OnPropertyChanged(nameof(BinId)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private bool _isMethod;
        public bool IsMethod { get { return _isMethod; } set { _isMethod = value; OnPropertyChanged(nameof(IsMethod)); } }
        private string _expAcct;
        public string ExpAcct { get { return _expAcct; } set { _expAcct = value; OnPropertyChanged(nameof(ExpAcct)); } }
        private decimal _sumValue;
        public decimal SumValue { get { return _sumValue; } set { _sumValue = value; OnPropertyChanged(nameof(SumValue)); } }
        private string _itemSegment1;
        public string ItemSegment1 { get { return _itemSegment1; } set { _itemSegment1 = value; OnPropertyChanged(nameof(ItemSegment1)); } }
        private string _itemSegment2;
        public string ItemSegment2 { get { return _itemSegment2; } set { _itemSegment2 = value; OnPropertyChanged(nameof(ItemSegment2)); } }
        private string _itemSegment3;
        public string ItemSegment3 { get { return _itemSegment3; } set { _itemSegment3 = value; OnPropertyChanged(nameof(ItemSegment3)); } }
        private string _itemSegment4;
        public string ItemSegment4 { get { return _itemSegment4; } set { _itemSegment4 = value; OnPropertyChanged(nameof(ItemSegment4)); } }
        private bool _select;
        public bool Select { get { return _select; } set { _select = value; OnPropertyChanged(nameof(Select)); } }
        private string _itemDescription;
        public string ItemDescription { get { return _itemDescription; } set { _itemDescription = value; OnPropertyChanged(nameof(ItemDescription)); } }
        private string _vendCurrency;
        public string VendCurrency { get { return _vendCurrency; } set { _vendCurrency = value; OnPropertyChanged(nameof(VendCurrency)); } }
        private string _sumAmtSoldYTDFormatted;
        public string SumAmtSoldYTDFormatted { get { return _sumAmtSoldYTDFormatted; } set { _sumAmtSoldYTDFormatted = value; OnPropertyChanged(nameof(SumAmtSoldYTDFormatted)); } }
        private decimal _sumAmtSoldYTD;
        public decimal SumAmtSoldYTD { get { return _sumAmtSoldYTD; } set { _sumAmtSoldYTD = value; OnPropertyChanged(nameof(SumAmtSoldYTD)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private decimal _cashPrice;
        public decimal CashPrice { get { return _cashPrice; } set { _cashPrice = value; OnPropertyChanged(nameof(CashPrice)); } }
        private string _invNumConv;
        public string InvNumConv { get { return _invNumConv; } set { _invNumConv = value; OnPropertyChanged(nameof(InvNumConv)); } }
        private bool _isItemNumConvUsed;
        public bool IsItemNumConvUsed { get { return _isItemNumConvUsed; } set { _isItemNumConvUsed = value; OnPropertyChanged(nameof(IsItemNumConvUsed)); } }
        private string _priceStockUnit;
        public string PriceStockUnit { get { return _priceStockUnit; } set { _priceStockUnit = value; OnPropertyChanged(nameof(PriceStockUnit)); } }
    }

    public partial class InvExEntity : BaseEntity
    {
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _taxName;
        public string TaxName { get { return _taxName; } set { _taxName = value; OnPropertyChanged(nameof(TaxName)); } }
    }

    public partial class InvExtBinEntity : BaseEntity
    {
        private string _binCode;
        public string BinCode { get { return _binCode; } set { _binCode = value; OnPropertyChanged(nameof(BinCode)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _locName;
        public string LocName { get { return _locName; } set { _locName = value; OnPropertyChanged(nameof(LocName)); } }
        private int _rowId;
        public int RowId { get { return _rowId; } set { _rowId = value; OnPropertyChanged(nameof(RowId)); } }
        private decimal _issueQty;
        public decimal IssueQty { get { return _issueQty; } set { _issueQty = value; OnPropertyChanged(nameof(IssueQty)); } }
        private decimal _avail;
        public decimal Avail { get { return _avail; } set { _avail = value; OnPropertyChanged(nameof(Avail)); } }
        private string _binId;
        public string BinId { get { return _binId; } set { _binId = value; OnPropertyChanged(nameof(BinId)); } }
        private bool _isDefault;
        public bool IsDefault { get { return _isDefault; } set { _isDefault = value; OnPropertyChanged(nameof(IsDefault)); } }
        private bool _isAllowed;
        public bool IsAllowed { get { return _isAllowed; } set { _isAllowed = value; OnPropertyChanged(nameof(IsAllowed)); } }
        private decimal _maximumQty;
        public decimal MaximumQty { get { return _maximumQty; } set { _maximumQty = value; OnPropertyChanged(nameof(MaximumQty)); } }
        private string _docId;
        public string DocId { get { return _docId; } set { _docId = value; OnPropertyChanged(nameof(DocId)); } }
        private bool _stockingBin;
        public bool StockingBin { get { return _stockingBin; } set { _stockingBin = value; OnPropertyChanged(nameof(StockingBin)); } }
        private int _mainRowId;
        public int MainRowId { get { return _mainRowId; } set { _mainRowId = value; OnPropertyChanged(nameof(MainRowId)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private decimal _oldQty;
        public decimal OldQty { get { return _oldQty; } set { _oldQty = value; OnPropertyChanged(nameof(OldQty)); } }
        private bool _isInvSerialType;
        public bool IsInvSerialType { get { return _isInvSerialType; } set { _isInvSerialType = value; OnPropertyChanged(nameof(IsInvSerialType)); } }
        private decimal _binQtyFromRequision;
        public decimal BinQtyFromRequision { get { return _binQtyFromRequision; } set { _binQtyFromRequision = value; OnPropertyChanged(nameof(BinQtyFromRequision)); } }
        private decimal _onHand;
        public decimal OnHand { get { return _onHand; } set { _onHand = value; OnPropertyChanged(nameof(OnHand)); } }
        private ObservableCollection<InvExtBinEntity> _invExtBinEntityList;
        public ObservableCollection<InvExtBinEntity> InvExtBinEntityList { get { return _invExtBinEntityList; } set { _invExtBinEntityList = value; OnPropertyChanged(nameof(InvExtBinEntityList)); } }
        private int _noOfBinCode;
        public int NoOfBinCode { get { return _noOfBinCode; } set { _noOfBinCode = value; OnPropertyChanged(nameof(NoOfBinCode)); } }
        private decimal _alloc;
        public decimal Alloc { get { return _alloc; } set { _alloc = value; OnPropertyChanged(nameof(Alloc)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private bool _isAllowEditing;
        public bool IsAllowEditing { get { return _isAllowEditing; } set { _isAllowEditing = value; OnPropertyChanged(nameof(IsAllowEditing)); } }
        private int _parentId;
        public int ParentId { get { return _parentId; } set { _parentId = value; OnPropertyChanged(nameof(ParentId)); } }
        private ObservableCollection<InvExtBinEntity> _invExtBinEntityList1;
        public ObservableCollection<InvExtBinEntity> InvExtBinEntityList1 { get { return _invExtBinEntityList1; } set { _invExtBinEntityList1 = value; OnPropertyChanged(nameof(InvExtBinEntityList1)); } }
        private bool _pickingBin;
        public bool PickingBin { get { return _pickingBin; } set { _pickingBin = value; OnPropertyChanged(nameof(PickingBin)); } }
    }

    public partial class InvExtEntity : BaseEntity
    {
        private string _locName;
        public string LocName { get { return _locName; } set { _locName = value; OnPropertyChanged(nameof(LocName)); } }
        private decimal _onHand;
        public decimal OnHand { get { return _onHand; } set { _onHand = value; OnPropertyChanged(nameof(OnHand)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private decimal _transferOrder;
        public decimal TransferOrder { get { return _transferOrder; } set { _transferOrder = value; OnPropertyChanged(nameof(TransferOrder)); } }
        private string _value;
        public string Value { get { return _value; } set { _value = value; OnPropertyChanged(nameof(Value)); } }
        private decimal _alloc;
        public decimal Alloc { get { return _alloc; } set { _alloc = value; OnPropertyChanged(nameof(Alloc)); } }
        private string _goodsInTransit;
        public string GoodsInTransit { get { return _goodsInTransit; } set { _goodsInTransit = value; OnPropertyChanged(nameof(GoodsInTransit)); } }
        private decimal _openValue;
        public decimal OpenValue { get { return _openValue; } set { _openValue = value; OnPropertyChanged(nameof(OpenValue)); } }
        private string _onOrder;
        public string OnOrder { get { return _onOrder; } set { _onOrder = value; OnPropertyChanged(nameof(OnOrder)); } }
        private decimal _avail;
        public decimal Avail { get { return _avail; } set { _avail = value; OnPropertyChanged(nameof(Avail)); } }
        private decimal _openQty;
        public decimal OpenQty { get { return _openQty; } set { _openQty = value; OnPropertyChanged(nameof(OpenQty)); } }
    }

    public partial class InvImgEntity : BaseEntity
    {
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _imgData;
        public string imgData { get { return _imgData; } set { _imgData = value; OnPropertyChanged(nameof(imgData)); } }
    }

    public partial class InvInfoCustomEntity : BaseEntity
    {
        private decimal _sumOnHand;
        public decimal SumOnHand { get { return _sumOnHand; } set { _sumOnHand = value; OnPropertyChanged(nameof(SumOnHand)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private DateTime _dateLastSale;
        public DateTime DateLastSale { get { return _dateLastSale; } set { _dateLastSale = value; OnPropertyChanged(nameof(DateLastSale)); } }
        private DateTime _lastPurchase;
        public DateTime LastPurchase { get { return _lastPurchase; } set { _lastPurchase = value; OnPropertyChanged(nameof(LastPurchase)); } }
        private DateTime _lastUpdated;
        public DateTime LastUpdated { get { return _lastUpdated; } set { _lastUpdated = value; OnPropertyChanged(nameof(LastUpdated)); } }
        private decimal _sumValue;
        public decimal SumValue { get { return _sumValue; } set { _sumValue = value; OnPropertyChanged(nameof(SumValue)); } }
        private string _unitOfMeasure;
        public string UnitOfMeasure { get { return _unitOfMeasure; } set { _unitOfMeasure = value; OnPropertyChanged(nameof(UnitOfMeasure)); } }
        private string _extendedDesc;
        public string ExtendedDesc { get { return _extendedDesc; } set { _extendedDesc = value; OnPropertyChanged(nameof(ExtendedDesc)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _desc;
        public string Desc { get { return _desc; } set { _desc = value; OnPropertyChanged(nameof(Desc)); } }
        private string _category;
        public string Category { get { return _category; } set { _category = value; OnPropertyChanged(nameof(Category)); } }
        private string _subCategory;
        public string SubCategory { get { return _subCategory; } set { _subCategory = value; OnPropertyChanged(nameof(SubCategory)); } }
        private string _acctSet;
        public string AcctSet { get { return _acctSet; } set { _acctSet = value; OnPropertyChanged(nameof(AcctSet)); } }
        private string _serialLotDesc;
        public string SerialLotDesc { get { return _serialLotDesc; } set { _serialLotDesc = value; OnPropertyChanged(nameof(SerialLotDesc)); } }
        private string _voucherDesc;
        public string VoucherDesc { get { return _voucherDesc; } set { _voucherDesc = value; OnPropertyChanged(nameof(VoucherDesc)); } }
        private string _dimensionProfileDesc;
        public string DimensionProfileDesc { get { return _dimensionProfileDesc; } set { _dimensionProfileDesc = value; OnPropertyChanged(nameof(DimensionProfileDesc)); } }
        private decimal _sumOnOrder;
        public decimal SumOnOrder { get { return _sumOnOrder; } set { _sumOnOrder = value; OnPropertyChanged(nameof(SumOnOrder)); } }
        private decimal _sumAlloc;
        public decimal SumAlloc { get { return _sumAlloc; } set { _sumAlloc = value; OnPropertyChanged(nameof(SumAlloc)); } }
        private decimal _sumAllocValue;
        public decimal SumAllocValue { get { return _sumAllocValue; } set { _sumAllocValue = value; OnPropertyChanged(nameof(SumAllocValue)); } }
        private string _stockType;
        public string StockType { get { return _stockType; } set { _stockType = value; OnPropertyChanged(nameof(StockType)); } }
        private bool _useLPPOnPO;
        public bool UseLPPOnPO { get { return _useLPPOnPO; } set { _useLPPOnPO = value; OnPropertyChanged(nameof(UseLPPOnPO)); } }
        private decimal _costOnPO;
        public decimal CostOnPO { get { return _costOnPO; } set { _costOnPO = value; OnPropertyChanged(nameof(CostOnPO)); } }
        private decimal _standardCost;
        public decimal StandardCost { get { return _standardCost; } set { _standardCost = value; OnPropertyChanged(nameof(StandardCost)); } }
        private decimal _repairCharge;
        public decimal RepairCharge { get { return _repairCharge; } set { _repairCharge = value; OnPropertyChanged(nameof(RepairCharge)); } }
        private decimal _defSaleQty;
        public decimal DefSaleQty { get { return _defSaleQty; } set { _defSaleQty = value; OnPropertyChanged(nameof(DefSaleQty)); } }
        private int _reorderQty;
        public int ReorderQty { get { return _reorderQty; } set { _reorderQty = value; OnPropertyChanged(nameof(ReorderQty)); } }
        private decimal _mass;
        public decimal Mass { get { return _mass; } set { _mass = value; OnPropertyChanged(nameof(Mass)); } }
        private decimal _volumetricWeight;
        public decimal VolumetricWeight { get { return _volumetricWeight; } set { _volumetricWeight = value; OnPropertyChanged(nameof(VolumetricWeight)); } }
        private decimal _lastPPUnit;
        public decimal LastPPUnit { get { return _lastPPUnit; } set { _lastPPUnit = value; OnPropertyChanged(nameof(LastPPUnit)); } }
        private decimal _manufacturedCost;
        public decimal ManufacturedCost { get { return _manufacturedCost; } set { _manufacturedCost = value; OnPropertyChanged(nameof(ManufacturedCost)); } }
        private string _stockUnit;
        public string StockUnit { get { return _stockUnit; } set { _stockUnit = value; OnPropertyChanged(nameof(StockUnit)); } }
        private string _buyUnit;
        public string BuyUnit { get { return _buyUnit; } set { _buyUnit = value; OnPropertyChanged(nameof(BuyUnit)); } }
        private decimal _buyToStock;
        public decimal BuyToStock { get { return _buyToStock; } set { _buyToStock = value; OnPropertyChanged(nameof(BuyToStock)); } }
        private string _sellUnit;
        public string SellUnit { get { return _sellUnit; } set { _sellUnit = value; OnPropertyChanged(nameof(SellUnit)); } }
        private decimal _sellFromStock;
        public decimal SellFromStock { get { return _sellFromStock; } set { _sellFromStock = value; OnPropertyChanged(nameof(SellFromStock)); } }
        private string _barCode;
        public string BarCode { get { return _barCode; } set { _barCode = value; OnPropertyChanged(nameof(BarCode)); } }
        private string _barCode2;
        public string BarCode2 { get { return _barCode2; } set { _barCode2 = value; OnPropertyChanged(nameof(BarCode2)); } }
        private string _status;
        public string Status { get { return _status; } set { _status = value; OnPropertyChanged(nameof(Status)); } }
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
        private int _bOMQty;
        public int BOMQty { get { return _bOMQty; } set { _bOMQty = value; OnPropertyChanged(nameof(BOMQty)); } }
        private string _addInfo;
        public string AddInfo { get { return _addInfo; } set { _addInfo = value; OnPropertyChanged(nameof(AddInfo)); } }
    }

    public partial class InvItemDescriptionEntity : BaseEntity
    {
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private string _labelValue;
        public string LabelValue { get { return _labelValue; } set { _labelValue = value; OnPropertyChanged(nameof(LabelValue)); } }
        private string _descriptionOLD;
        public string DescriptionOLD { get { return _descriptionOLD; } set { _descriptionOLD = value; OnPropertyChanged(nameof(DescriptionOLD)); } }
        private string _descriptionOrder;
        public string DescriptionOrder { get { return _descriptionOrder; } set { _descriptionOrder = value; OnPropertyChanged(nameof(DescriptionOrder)); } }
        private ObservableCollection<InvItemDescriptionEntity> _itemDescriptionDropdownEntities;
        public ObservableCollection<InvItemDescriptionEntity> ItemDescriptionDropdownEntities { get { return _itemDescriptionDropdownEntities; } set { _itemDescriptionDropdownEntities = value; OnPropertyChanged(nameof(ItemDescriptionDropdownEntities)); } }
    }

    public partial class InvJournalCodesEntity : BaseEntity
    {
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private bool _isExclCommission;
        public bool IsExclCommission { get { return _isExclCommission; } set { _isExclCommission = value; OnPropertyChanged(nameof(IsExclCommission)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
    }

    public partial class InvLocBinEnum : BaseEntity
    {
        private bool _isAllowed;
        public bool IsAllowed { get { return _isAllowed; } set { _isAllowed = value; OnPropertyChanged(nameof(IsAllowed)); } }
        private bool _isDefault;
        public bool IsDefault { get { return _isDefault; } set { _isDefault = value; OnPropertyChanged(nameof(IsDefault)); } }
    }

    public partial class InvLocEntity : BaseEntity
    {
        private string _locName;
        public string LocName { get { return _locName; } set { _locName = value; OnPropertyChanged(nameof(LocName)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _custSale;
        public string CustSale { get { return _custSale; } set { _custSale = value; OnPropertyChanged(nameof(CustSale)); } }
        private int _locationCount;
        public int LocationCount { get { return _locationCount; } set { _locationCount = value; OnPropertyChanged(nameof(LocationCount)); } }
        private string _custReturn;
        public string CustReturn { get { return _custReturn; } set { _custReturn = value; OnPropertyChanged(nameof(CustReturn)); } }
        private string _desc;
        public string Desc { get { return _desc; } set { _desc = value; OnPropertyChanged(nameof(Desc)); } }
    }

    public partial class InvLocSecEntity : BaseEntity
    {
        private string _locationName;
        public string LocationName { get { return _locationName; } set { _locationName = value; OnPropertyChanged(nameof(LocationName)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _binCode;
        public string BinCode { get { return _binCode; } set { _binCode = value; OnPropertyChanged(nameof(BinCode)); } }
        private int _locationCount;
        public int LocationCount { get { return _locationCount; } set { _locationCount = value; OnPropertyChanged(nameof(LocationCount)); } }
    }

    public partial class InvLocationPickerEntity : BaseEntity
    {
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private decimal _available;
        public decimal Available { get { return _available; } set { _available = value; OnPropertyChanged(nameof(Available)); } }
        private decimal _alloc;
        public decimal Alloc { get { return _alloc; } set { _alloc = value; OnPropertyChanged(nameof(Alloc)); } }
        private decimal _onHand;
        public decimal OnHand { get { return _onHand; } set { _onHand = value; OnPropertyChanged(nameof(OnHand)); } }
        private string _onOrder;
        public string OnOrder { get { return _onOrder; } set { _onOrder = value; OnPropertyChanged(nameof(OnOrder)); } }
        private decimal _transferOrder;
        public decimal TransferOrder { get { return _transferOrder; } set { _transferOrder = value; OnPropertyChanged(nameof(TransferOrder)); } }
        private string _goodsInTransit;
        public string GoodsInTransit { get { return _goodsInTransit; } set { _goodsInTransit = value; OnPropertyChanged(nameof(GoodsInTransit)); } }
    }

    public partial class InvLocationTabCustomEntity : BaseEntity
    {
        private int _access;
        public int Access { get { return _access; } set { _access = value; OnPropertyChanged(nameof(Access)); } }
        private string _locationType;
        public string LocationType { get { return _locationType; } set { _locationType = value; OnPropertyChanged(nameof(LocationType)); } }
        private string _displayLocationType;
        public string DisplayLocationType { get { return _displayLocationType; } set { _displayLocationType = value; OnPropertyChanged(nameof(DisplayLocationType)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private decimal _displayValue;
        public decimal DisplayValue { get { return _displayValue; } set { _displayValue = value; OnPropertyChanged(nameof(DisplayValue)); } }
        private string _value;
        public string Value { get { return _value; } set { _value = value; OnPropertyChanged(nameof(Value)); } }
    }

    public partial class InvLotExtEntity : BaseEntity
    {
        private string _lotNumber;
        public string LotNumber { get { return _lotNumber; } set { _lotNumber = value; OnPropertyChanged(nameof(LotNumber)); } }
        private decimal _quantity;
        public decimal Quantity { get { return _quantity; } set { _quantity = value; OnPropertyChanged(nameof(Quantity)); } }
        private bool _isExpiryDate;
        public bool IsExpiryDate { get { return _isExpiryDate; } set { _isExpiryDate = value; OnPropertyChanged(nameof(IsExpiryDate)); } }
        private DateTime? _expiryDate;
        public DateTime? ExpiryDate { get { return _expiryDate; } set { _expiryDate = value; OnPropertyChanged(nameof(ExpiryDate)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
    }

    public partial class InvNumConvEntity : BaseEntity
    {
        private bool _isSeg1Checked;
        public bool IsSeg1Checked { get { return _isSeg1Checked; } set { _isSeg1Checked = value; OnPropertyChanged(nameof(IsSeg1Checked)); } }
        private int _seg1Places;
        public int Seg1Places { get { return _seg1Places; } set { _seg1Places = value; OnPropertyChanged(nameof(Seg1Places)); } }
        private bool _allowHyphens;
        public bool AllowHyphens { get { return _allowHyphens; } set { _allowHyphens = value; OnPropertyChanged(nameof(AllowHyphens)); } }
        private bool _isSeg2Checked;
        public bool IsSeg2Checked { get { return _isSeg2Checked; } set { _isSeg2Checked = value; OnPropertyChanged(nameof(IsSeg2Checked)); } }
        private int _seg2Places;
        public int Seg2Places { get { return _seg2Places; } set { _seg2Places = value; OnPropertyChanged(nameof(Seg2Places)); } }
        private bool _isSeg3Checked;
        public bool IsSeg3Checked { get { return _isSeg3Checked; } set { _isSeg3Checked = value; OnPropertyChanged(nameof(IsSeg3Checked)); } }
        private int _seg3Places;
        public int Seg3Places { get { return _seg3Places; } set { _seg3Places = value; OnPropertyChanged(nameof(Seg3Places)); } }
        private bool _isSeg4Checked;
        public bool IsSeg4Checked { get { return _isSeg4Checked; } set { _isSeg4Checked = value; OnPropertyChanged(nameof(IsSeg4Checked)); } }
        private int _seg4Places;
        public int Seg4Places { get { return _seg4Places; } set { _seg4Places = value; OnPropertyChanged(nameof(Seg4Places)); } }
    }

    public partial class InvPriceEntity : BaseEntity
    {
        private decimal _selling;
        public decimal Selling { get { return _selling; } set { _selling = value; OnPropertyChanged(nameof(Selling)); } }
        private DateTime? _startDate;
        public DateTime? StartDate { get { return _startDate; } set { _startDate = value; OnPropertyChanged(nameof(StartDate)); } }
        private DateTime _endDate;
        public DateTime EndDate { get { return _endDate; } set { _endDate = value; OnPropertyChanged(nameof(EndDate)); } }
        private int _priceListType;
        public int PriceListType { get { return _priceListType; } set { _priceListType = value; OnPropertyChanged(nameof(PriceListType)); } }
        private string _pricelist;
        public string Pricelist { get { return _pricelist; } set { _pricelist = value; OnPropertyChanged(nameof(Pricelist)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private Guid _priceBasedID;
        public Guid PriceBasedID { get { return _priceBasedID; } set { _priceBasedID = value; OnPropertyChanged(nameof(PriceBasedID)); } }
        private string _partDescription;
        public string PartDescription { get { return _partDescription; } set { _partDescription = value; OnPropertyChanged(nameof(PartDescription)); } }
    }

    public partial class InvPricelistTabCustomEntity : BaseEntity
    {
        private DateTime? _startDate;
        public DateTime? StartDate { get { return _startDate; } set { _startDate = value; OnPropertyChanged(nameof(StartDate)); } }
        private DateTime? _finishDate;
        public DateTime? FinishDate { get { return _finishDate; } set { _finishDate = value; OnPropertyChanged(nameof(FinishDate)); } }
        private DateTime _displayDate;
        public DateTime DisplayDate { get { return _displayDate; } set { _displayDate = value; OnPropertyChanged(nameof(DisplayDate)); } }
        private List<string> _displayDateList;
        public List<string> DisplayDateList { get { return _displayDateList; } set { _displayDateList = value; OnPropertyChanged(nameof(DisplayDateList)); } }
    }

    public partial class InvProfitInfoTabCustomEntity : BaseEntity
    {
        private decimal _grossProfitPercentage;
        public decimal GrossProfitPercentage { get { return _grossProfitPercentage; } set { _grossProfitPercentage = value; OnPropertyChanged(nameof(GrossProfitPercentage)); } }
    }

    public partial class InvSalesQuoteTabCustomEntity : BaseEntity
    {
        private DateTime _date;
        public DateTime Date { get { return _date; } set { _date = value; OnPropertyChanged(nameof(Date)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private DateTime _displayDate;
        public DateTime DisplayDate { get { return _displayDate; } set { _displayDate = value; OnPropertyChanged(nameof(DisplayDate)); } }
        private string _displayRequiredDate;
        public string DisplayRequiredDate { get { return _displayRequiredDate; } set { _displayRequiredDate = value; OnPropertyChanged(nameof(DisplayRequiredDate)); } }
        private DateTime _requiredDate;
        public DateTime RequiredDate { get { return _requiredDate; } set { _requiredDate = value; OnPropertyChanged(nameof(RequiredDate)); } }
        private bool _cleared;
        public bool Cleared { get { return _cleared; } set { _cleared = value; OnPropertyChanged(nameof(Cleared)); } }
        private string _totalInclVat;
        public string TotalInclVat { get { return _totalInclVat; } set { _totalInclVat = value; OnPropertyChanged(nameof(TotalInclVat)); } }
        private string _displayOrderDate;
        public string DisplayOrderDate { get { return _displayOrderDate; } set { _displayOrderDate = value; OnPropertyChanged(nameof(DisplayOrderDate)); } }
        private DateTime _orderDate;
        public DateTime OrderDate { get { return _orderDate; } set { _orderDate = value; OnPropertyChanged(nameof(OrderDate)); } }
        private decimal _margin;
        public decimal Margin { get { return _margin; } set { _margin = value; OnPropertyChanged(nameof(Margin)); } }
        private string _marginPer;
        public string MarginPer { get { return _marginPer; } set { _marginPer = value; OnPropertyChanged(nameof(MarginPer)); } }
    }

    public partial class InvSerialExtEntity : BaseEntity
    {
        private decimal _quantity;
        public decimal Quantity { get { return _quantity; } set { _quantity = value; OnPropertyChanged(nameof(Quantity)); } }
        private string _serialNumber;
        public string SerialNumber { get { return _serialNumber; } set { _serialNumber = value; OnPropertyChanged(nameof(SerialNumber)); } }
        private bool _isExpiryDate;
        public bool IsExpiryDate { get { return _isExpiryDate; } set { _isExpiryDate = value; OnPropertyChanged(nameof(IsExpiryDate)); } }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get { return _updatedDate; } set { _updatedDate = value; OnPropertyChanged(nameof(UpdatedDate)); } }
    }

    public partial class InvSerialNumberTypeEntity : BaseEntity
    {
        private string _displayType;
        public string DisplayType { get { return _displayType; } set { _displayType = value; OnPropertyChanged(nameof(DisplayType)); } }
        private string _invSerialType;
        public string InvSerialType { get { return _invSerialType; } set { _invSerialType = value; OnPropertyChanged(nameof(InvSerialType)); } }
        private bool _inactive;
        public bool Inactive { get { return _inactive; } set { _inactive = value; OnPropertyChanged(nameof(Inactive)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private int _expiryDateAuthGRV;
        public int ExpiryDateAuthGRV { get { return _expiryDateAuthGRV; } set { _expiryDateAuthGRV = value; OnPropertyChanged(nameof(ExpiryDateAuthGRV)); } }
        private int _expiryDateAuthPI;
        public int ExpiryDateAuthPI { get { return _expiryDateAuthPI; } set { _expiryDateAuthPI = value; OnPropertyChanged(nameof(ExpiryDateAuthPI)); } }
        private int _expiryDateAuthDN;
        public int ExpiryDateAuthDN { get { return _expiryDateAuthDN; } set { _expiryDateAuthDN = value; OnPropertyChanged(nameof(ExpiryDateAuthDN)); } }
        private int _expiryDateAuthSI;
        public int ExpiryDateAuthSI { get { return _expiryDateAuthSI; } set { _expiryDateAuthSI = value; OnPropertyChanged(nameof(ExpiryDateAuthSI)); } }
        private int _expiryDateAuthCN;
        public int ExpiryDateAuthCN { get { return _expiryDateAuthCN; } set { _expiryDateAuthCN = value; OnPropertyChanged(nameof(ExpiryDateAuthCN)); } }
        private int _expiryDateAuthAD;
        public int ExpiryDateAuthAD { get { return _expiryDateAuthAD; } set { _expiryDateAuthAD = value; OnPropertyChanged(nameof(ExpiryDateAuthAD)); } }
        private int _expiryDateAuthAS;
        public int ExpiryDateAuthAS { get { return _expiryDateAuthAS; } set { _expiryDateAuthAS = value; OnPropertyChanged(nameof(ExpiryDateAuthAS)); } }
        private int _expiryDateAuthTR;
        public int ExpiryDateAuthTR { get { return _expiryDateAuthTR; } set { _expiryDateAuthTR = value; OnPropertyChanged(nameof(ExpiryDateAuthTR)); } }
        private string _expiryDateAuthDA;
        public string ExpiryDateAuthDA { get { return _expiryDateAuthDA; } set { _expiryDateAuthDA = value; OnPropertyChanged(nameof(ExpiryDateAuthDA)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private bool _isMethod;
        public bool IsMethod { get { return _isMethod; } set { _isMethod = value; OnPropertyChanged(nameof(IsMethod)); } }
        private bool _isPrintInv;
        public bool IsPrintInv { get { return _isPrintInv; } set { _isPrintInv = value; OnPropertyChanged(nameof(IsPrintInv)); } }
        private bool _isTrackExpiryDate;
        public bool IsTrackExpiryDate { get { return _isTrackExpiryDate; } set { _isTrackExpiryDate = value; OnPropertyChanged(nameof(IsTrackExpiryDate)); } }
        private byte _bC1StartPos;
        public byte BC1StartPos { get { return _bC1StartPos; } set { _bC1StartPos = value; OnPropertyChanged(nameof(BC1StartPos)); } }
        private byte _bC2StartPos;
        public byte BC2StartPos { get { return _bC2StartPos; } set { _bC2StartPos = value; OnPropertyChanged(nameof(BC2StartPos)); } }
        private byte _bC3StartPos;
        public byte BC3StartPos { get { return _bC3StartPos; } set { _bC3StartPos = value; OnPropertyChanged(nameof(BC3StartPos)); } }
        private byte _bC4StartPos;
        public byte BC4StartPos { get { return _bC4StartPos; } set { _bC4StartPos = value; OnPropertyChanged(nameof(BC4StartPos)); } }
        private byte _bC5StartPos;
        public byte BC5StartPos { get { return _bC5StartPos; } set { _bC5StartPos = value; OnPropertyChanged(nameof(BC5StartPos)); } }
        private int _min;
        public int Min { get { return _min; } set { _min = value; OnPropertyChanged(nameof(Min)); } }
        private int _max;
        public int Max { get { return _max; } set { _max = value; OnPropertyChanged(nameof(Max)); } }
        private int _format;
        public int Format { get { return _format; } set { _format = value; OnPropertyChanged(nameof(Format)); } }
        private bool _isBCBreakdown;
        public bool IsBCBreakdown { get { return _isBCBreakdown; } set { _isBCBreakdown = value; OnPropertyChanged(nameof(IsBCBreakdown)); } }
        private string _bCFlag;
        public string BCFlag { get { return _bCFlag; } set { _bCFlag = value; OnPropertyChanged(nameof(BCFlag)); } }
        private bool _isBC1Enabled;
        public bool IsBC1Enabled { get { return _isBC1Enabled; } set { _isBC1Enabled = value; OnPropertyChanged(nameof(IsBC1Enabled)); } }
        private string _bC1Type;
        public string BC1Type { get { return _bC1Type; } set { _bC1Type = value; OnPropertyChanged(nameof(BC1Type)); } }
        private bool _isBC2Enabled;
        public bool IsBC2Enabled { get { return _isBC2Enabled; } set { _isBC2Enabled = value; OnPropertyChanged(nameof(IsBC2Enabled)); } }
        private string _bC2Type;
        public string BC2Type { get { return _bC2Type; } set { _bC2Type = value; OnPropertyChanged(nameof(BC2Type)); } }
        private bool _isBC3Enabled;
        public bool IsBC3Enabled { get { return _isBC3Enabled; } set { _isBC3Enabled = value; OnPropertyChanged(nameof(IsBC3Enabled)); } }
        private string _bC3Type;
        public string BC3Type { get { return _bC3Type; } set { _bC3Type = value; OnPropertyChanged(nameof(BC3Type)); } }
        private bool _isBC4Enabled;
        public bool IsBC4Enabled { get { return _isBC4Enabled; } set { _isBC4Enabled = value; OnPropertyChanged(nameof(IsBC4Enabled)); } }
        private string _bC4Type;
        public string BC4Type { get { return _bC4Type; } set { _bC4Type = value; OnPropertyChanged(nameof(BC4Type)); } }
        private bool _isBC5Enabled;
        public bool IsBC5Enabled { get { return _isBC5Enabled; } set { _isBC5Enabled = value; OnPropertyChanged(nameof(IsBC5Enabled)); } }
        private string _bC5Type;
        public string BC5Type { get { return _bC5Type; } set { _bC5Type = value; OnPropertyChanged(nameof(BC5Type)); } }
        private bool _isDimensionExist;
        public bool IsDimensionExist { get { return _isDimensionExist; } set { _isDimensionExist = value; OnPropertyChanged(nameof(IsDimensionExist)); } }
        private string _dimProCode;
        public string DimProCode { get { return _dimProCode; } set { _dimProCode = value; OnPropertyChanged(nameof(DimProCode)); } }
        private bool _dPSingleSN;
        public bool DPSingleSN { get { return _dPSingleSN; } set { _dPSingleSN = value; OnPropertyChanged(nameof(DPSingleSN)); } }
        private int _partNumberCount;
        public int PartNumberCount { get { return _partNumberCount; } set { _partNumberCount = value; OnPropertyChanged(nameof(PartNumberCount)); } }
    }

    public partial class InvSerialTypeEntity : BaseEntity
    {
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private bool _isExpiryDate;
        public bool IsExpiryDate { get { return _isExpiryDate; } set { _isExpiryDate = value; OnPropertyChanged(nameof(IsExpiryDate)); } }
        private int _format;
        public int Format { get { return _format; } set { _format = value; OnPropertyChanged(nameof(Format)); } }
        private int _min;
        public int Min { get { return _min; } set { _min = value; OnPropertyChanged(nameof(Min)); } }
        private int _max;
        public int Max { get { return _max; } set { _max = value; OnPropertyChanged(nameof(Max)); } }
        private bool _isMethod;
        public bool IsMethod { get { return _isMethod; } set { _isMethod = value; OnPropertyChanged(nameof(IsMethod)); } }
        private int _expiryDateAuth;
        public int ExpiryDateAuth { get { return _expiryDateAuth; } set { _expiryDateAuth = value; OnPropertyChanged(nameof(ExpiryDateAuth)); } }
        private string _dimProCode;
        public string DimProCode { get { return _dimProCode; } set { _dimProCode = value; OnPropertyChanged(nameof(DimProCode)); } }
        private string _invSerialType;
        public string InvSerialType { get { return _invSerialType; } set { _invSerialType = value; OnPropertyChanged(nameof(InvSerialType)); } }
        private bool _isAutoCreateLotNumber;
        public bool IsAutoCreateLotNumber { get { return _isAutoCreateLotNumber; } set { _isAutoCreateLotNumber = value; OnPropertyChanged(nameof(IsAutoCreateLotNumber)); } }
        private bool _isInvSerialType;
        public bool IsInvSerialType { get { return _isInvSerialType; } set { _isInvSerialType = value; OnPropertyChanged(nameof(IsInvSerialType)); } }
        private int _lotNumberStartsFrom;
        public int LotNumberStartsFrom { get { return _lotNumberStartsFrom; } set { _lotNumberStartsFrom = value; OnPropertyChanged(nameof(LotNumberStartsFrom)); } }
        private bool _isBCFormat;
        public bool IsBCFormat { get { return _isBCFormat; } set { _isBCFormat = value; OnPropertyChanged(nameof(IsBCFormat)); } }
        private bool _isDPSingleSN;
        public bool IsDPSingleSN { get { return _isDPSingleSN; } set { _isDPSingleSN = value; OnPropertyChanged(nameof(IsDPSingleSN)); } }
        private string _nextLotNumber;
        public string NextLotNumber { get { return _nextLotNumber; } set { _nextLotNumber = value; OnPropertyChanged(nameof(NextLotNumber)); } }
        private string _serialNumber;
        public string SerialNumber { get { return _serialNumber; } set { _serialNumber = value; OnPropertyChanged(nameof(SerialNumber)); } }
        private string _bCFlag;
        public string BCFlag { get { return _bCFlag; } set { _bCFlag = value; OnPropertyChanged(nameof(BCFlag)); } }
        private string _inventorySerialType;
        public string InventorySerialType { get { return _inventorySerialType; } set { _inventorySerialType = value; OnPropertyChanged(nameof(InventorySerialType)); } }
        private int _daysExpire;
        public int DaysExpire { get { return _daysExpire; } set { _daysExpire = value; OnPropertyChanged(nameof(DaysExpire)); } }
        private bool _isBC1Enabled;
        public bool IsBC1Enabled { get { return _isBC1Enabled; } set { _isBC1Enabled = value; OnPropertyChanged(nameof(IsBC1Enabled)); } }
        private string _bC1Type;
        public string BC1Type { get { return _bC1Type; } set { _bC1Type = value; OnPropertyChanged(nameof(BC1Type)); } }
        private byte _bC1StartPos;
        public byte BC1StartPos { get { return _bC1StartPos; } set { _bC1StartPos = value; OnPropertyChanged(nameof(BC1StartPos)); } }
        private byte _bC1EndPos;
        public byte BC1EndPos { get { return _bC1EndPos; } set { _bC1EndPos = value; OnPropertyChanged(nameof(BC1EndPos)); } }
        private bool _isBC2Enabled;
        public bool IsBC2Enabled { get { return _isBC2Enabled; } set { _isBC2Enabled = value; OnPropertyChanged(nameof(IsBC2Enabled)); } }
        private string _bC2Type;
        public string BC2Type { get { return _bC2Type; } set { _bC2Type = value; OnPropertyChanged(nameof(BC2Type)); } }
        private byte _bC2StartPos;
        public byte BC2StartPos { get { return _bC2StartPos; } set { _bC2StartPos = value; OnPropertyChanged(nameof(BC2StartPos)); } }
        private byte _bC2EndPos;
        public byte BC2EndPos { get { return _bC2EndPos; } set { _bC2EndPos = value; OnPropertyChanged(nameof(BC2EndPos)); } }
        private bool _isBC3Enabled;
        public bool IsBC3Enabled { get { return _isBC3Enabled; } set { _isBC3Enabled = value; OnPropertyChanged(nameof(IsBC3Enabled)); } }
        private string _bC3Type;
        public string BC3Type { get { return _bC3Type; } set { _bC3Type = value; OnPropertyChanged(nameof(BC3Type)); } }
        private byte _bC3StartPos;
        public byte BC3StartPos { get { return _bC3StartPos; } set { _bC3StartPos = value; OnPropertyChanged(nameof(BC3StartPos)); } }
        private byte _bC3EndPos;
        public byte BC3EndPos { get { return _bC3EndPos; } set { _bC3EndPos = value; OnPropertyChanged(nameof(BC3EndPos)); } }
        private bool _isBC4Enabled;
        public bool IsBC4Enabled { get { return _isBC4Enabled; } set { _isBC4Enabled = value; OnPropertyChanged(nameof(IsBC4Enabled)); } }
        private string _bC4Type;
        public string BC4Type { get { return _bC4Type; } set { _bC4Type = value; OnPropertyChanged(nameof(BC4Type)); } }
        private byte _bC4StartPos;
        public byte BC4StartPos { get { return _bC4StartPos; } set { _bC4StartPos = value; OnPropertyChanged(nameof(BC4StartPos)); } }
        private byte _bC4EndPos;
        public byte BC4EndPos { get { return _bC4EndPos; } set { _bC4EndPos = value; OnPropertyChanged(nameof(BC4EndPos)); } }
        private bool _isBC5Enabled;
        public bool IsBC5Enabled { get { return _isBC5Enabled; } set { _isBC5Enabled = value; OnPropertyChanged(nameof(IsBC5Enabled)); } }
        private string _bC5Type;
        public string BC5Type { get { return _bC5Type; } set { _bC5Type = value; OnPropertyChanged(nameof(BC5Type)); } }
        private byte _bC5StartPos;
        public byte BC5StartPos { get { return _bC5StartPos; } set { _bC5StartPos = value; OnPropertyChanged(nameof(BC5StartPos)); } }
        private byte _bC5EndPos;
        public byte BC5EndPos { get { return _bC5EndPos; } set { _bC5EndPos = value; OnPropertyChanged(nameof(BC5EndPos)); } }
        private bool _isTrackExpiryDate;
        public bool IsTrackExpiryDate { get { return _isTrackExpiryDate; } set { _isTrackExpiryDate = value; OnPropertyChanged(nameof(IsTrackExpiryDate)); } }
        private string _buyUnit;
        public string BuyUnit { get { return _buyUnit; } set { _buyUnit = value; OnPropertyChanged(nameof(BuyUnit)); } }
        private bool _dPSingleSN;
        public bool DPSingleSN { get { return _dPSingleSN; } set { _dPSingleSN = value; OnPropertyChanged(nameof(DPSingleSN)); } }
        private bool _isDimensionExist;
        public bool IsDimensionExist { get { return _isDimensionExist; } set { _isDimensionExist = value; OnPropertyChanged(nameof(IsDimensionExist)); } }
    }

    public partial class InvSettingsEntity : BaseEntity
    {
        private bool _isUseMarginPerc;
        public bool IsUseMarginPerc { get { return _isUseMarginPerc; } set { _isUseMarginPerc = value; OnPropertyChanged(nameof(IsUseMarginPerc)); } }
        private decimal _minMarginPerc;
        public decimal MinMarginPerc { get { return _minMarginPerc; } set { _minMarginPerc = value; OnPropertyChanged(nameof(MinMarginPerc)); } }
        private decimal _invAlertOnMinMarginPerc;
        public decimal InvAlertOnMinMarginPerc { get { return _invAlertOnMinMarginPerc; } set { _invAlertOnMinMarginPerc = value; OnPropertyChanged(nameof(InvAlertOnMinMarginPerc)); } }
    }

    public partial class InvStockAgeTabCustomEntity : BaseEntity
    {
        private decimal _totalValue;
        public decimal TotalValue { get { return _totalValue; } set { _totalValue = value; OnPropertyChanged(nameof(TotalValue)); } }
        private decimal _currentValue;
        public decimal CurrentValue { get { return _currentValue; } set { _currentValue = value; OnPropertyChanged(nameof(CurrentValue)); } }
        private decimal _thirtyOnetoSixtyValue;
        public decimal ThirtyOnetoSixtyValue { get { return _thirtyOnetoSixtyValue; } set { _thirtyOnetoSixtyValue = value; OnPropertyChanged(nameof(ThirtyOnetoSixtyValue)); } }
        private decimal _sixtyOnetoNinetyValue;
        public decimal SixtyOnetoNinetyValue { get { return _sixtyOnetoNinetyValue; } set { _sixtyOnetoNinetyValue = value; OnPropertyChanged(nameof(SixtyOnetoNinetyValue)); } }
        private decimal _ninetyPlusValue;
        public decimal NinetyPlusValue { get { return _ninetyPlusValue; } set { _ninetyPlusValue = value; OnPropertyChanged(nameof(NinetyPlusValue)); } }
        private decimal _sumQty;
        public decimal SumQty { get { return _sumQty; } set { _sumQty = value; OnPropertyChanged(nameof(SumQty)); } }
        private decimal _sumValue;
        public decimal SumValue { get { return _sumValue; } set { _sumValue = value; OnPropertyChanged(nameof(SumValue)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private decimal _totalQty;
        public decimal TotalQty { get { return _totalQty; } set { _totalQty = value; OnPropertyChanged(nameof(TotalQty)); } }
        private decimal _currentQty;
        public decimal CurrentQty { get { return _currentQty; } set { _currentQty = value; OnPropertyChanged(nameof(CurrentQty)); } }
        private decimal _thirtyOnetoSixtyQty;
        public decimal ThirtyOnetoSixtyQty { get { return _thirtyOnetoSixtyQty; } set { _thirtyOnetoSixtyQty = value; OnPropertyChanged(nameof(ThirtyOnetoSixtyQty)); } }
        private decimal _sixtyOnetoNinetyQty;
        public decimal SixtyOnetoNinetyQty { get { return _sixtyOnetoNinetyQty; } set { _sixtyOnetoNinetyQty = value; OnPropertyChanged(nameof(SixtyOnetoNinetyQty)); } }
        private decimal _ninetyPlusQty;
        public decimal NinetyPlusQty { get { return _ninetyPlusQty; } set { _ninetyPlusQty = value; OnPropertyChanged(nameof(NinetyPlusQty)); } }
    }

    public partial class InvSummaryEntity : BaseEntity
    {
        private long? _accBal;
        public long? AccBal { get { return _accBal; } set { _accBal = value; OnPropertyChanged(nameof(AccBal)); } }
        private long? _invBal;
        public long? InvBal { get { return _invBal; } set { _invBal = value; OnPropertyChanged(nameof(InvBal)); } }
        private decimal _variance;
        public decimal Variance { get { return _variance; } set { _variance = value; OnPropertyChanged(nameof(Variance)); } }
    }

    public partial class InvTEntity : BaseEntity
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
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _desc;
        public string Desc { get { return _desc; } set { _desc = value; OnPropertyChanged(nameof(Desc)); } }
    }

    public partial class InvTargetsTabCustomEntity : BaseEntity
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
    }

    public partial class InvTransactionTabCustomEntity : BaseEntity
    {
        private int _transType;
        public int TransType { get { return _transType; } set { _transType = value; OnPropertyChanged(nameof(TransType)); } }
        private DateTime _date;
        public DateTime Date { get { return _date; } set { _date = value; OnPropertyChanged(nameof(Date)); } }
        private string _document;
        public string Document { get { return _document; } set { _document = value; OnPropertyChanged(nameof(Document)); } }
        private DateTime _displayDate;
        public DateTime DisplayDate { get { return _displayDate; } set { _displayDate = value; OnPropertyChanged(nameof(DisplayDate)); } }
        private int _module;
        public int Module { get { return _module; } set { _module = value; OnPropertyChanged(nameof(Module)); } }
    }

    public partial class InvTransferDocDTEntity : BaseEntity
    {
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private decimal _unitCost;
        public decimal UnitCost { get { return _unitCost; } set { _unitCost = value; OnPropertyChanged(nameof(UnitCost)); } }
        private bool _isSerialType;
        public bool IsSerialType { get { return _isSerialType; } set { _isSerialType = value; OnPropertyChanged(nameof(IsSerialType)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private string _userSerialData;
        public string UserSerialData { get { return _userSerialData; } set { _userSerialData = value; OnPropertyChanged(nameof(UserSerialData)); } }
        private int _serialLotType;
        public int SerialLotType { get { return _serialLotType; } set { _serialLotType = value; OnPropertyChanged(nameof(SerialLotType)); } }
        private bool _isSerialDimension;
        public bool IsSerialDimension { get { return _isSerialDimension; } set { _isSerialDimension = value; OnPropertyChanged(nameof(IsSerialDimension)); } }
        private int _lineNumber;
        public int LineNumber { get { return _lineNumber; } set { _lineNumber = value; OnPropertyChanged(nameof(LineNumber)); } }
        private bool _isMethod;
        public bool IsMethod { get { return _isMethod; } set { _isMethod = value; OnPropertyChanged(nameof(IsMethod)); } }
    }

    public partial class InvTransferDocEntity : BaseEntity
    {
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private string _fromLocation;
        public string FromLocation { get { return _fromLocation; } set { _fromLocation = value; OnPropertyChanged(nameof(FromLocation)); } }
        private string _transferDocID;
        public string TransferDocID { get { return _transferDocID; } set { _transferDocID = value; OnPropertyChanged(nameof(TransferDocID)); } }
        private string _toLocation;
        public string ToLocation { get { return _toLocation; } set { _toLocation = value; OnPropertyChanged(nameof(ToLocation)); } }
        private string _department;
        public string Department { get { return _department; } set { _department = value; OnPropertyChanged(nameof(Department)); } }
        private long _journalID;
        public long JournalID { get { return _journalID; } set { _journalID = value; OnPropertyChanged(nameof(JournalID)); } }
        private string _comment;
        public string Comment { get { return _comment; } set { _comment = value; OnPropertyChanged(nameof(Comment)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
    }

    public partial class InvUpsellEntity : BaseEntity
    {
        private decimal _qtyToUse;
        public decimal QtyToUse { get { return _qtyToUse; } set { _qtyToUse = value; OnPropertyChanged(nameof(QtyToUse)); } }
        private string _partItemNumber;
        public string PartItemNumber { get { return _partItemNumber; } set { _partItemNumber = value; OnPropertyChanged(nameof(PartItemNumber)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _upsellDescription;
        public string UpsellDescription { get { return _upsellDescription; } set { _upsellDescription = value; OnPropertyChanged(nameof(UpsellDescription)); } }
        private string _locationName;
        public string LocationName { get { return _locationName; } set { _locationName = value; OnPropertyChanged(nameof(LocationName)); } }
        private bool _isSelected;
        public bool IsSelected { get { return _isSelected; } set { _isSelected = value; OnPropertyChanged(nameof(IsSelected)); } }
        private int _guid;
        public int Guid { get { return _guid; } set { _guid = value; OnPropertyChanged(nameof(Guid)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private bool _isUseProportionateQty;
        public bool IsUseProportionateQty { get { return _isUseProportionateQty; } set { _isUseProportionateQty = value; OnPropertyChanged(nameof(IsUseProportionateQty)); } }
    }

    public partial class InvUpsellItemsEntity : BaseEntity
    {
    }

    public partial class InvVendorEntity : BaseEntity
    {
    }

    public partial class InvVendorMappingEntity : BaseEntity
    {
    }

    public partial class InvVendorPickerEntity : BaseEntity
    {
        private bool _preferred;
        public bool Preferred { get { return _preferred; } set { _preferred = value; OnPropertyChanged(nameof(Preferred)); } }
        private string _strVendName;
        public string strVendName { get { return _strVendName; } set { _strVendName = value; OnPropertyChanged(nameof(strVendName)); } }
        private decimal _decPrice;
        public decimal decPrice { get { return _decPrice; } set { _decPrice = value; OnPropertyChanged(nameof(decPrice)); } }
        private decimal _decDiscPerc;
        public decimal decDiscPerc { get { return _decDiscPerc; } set { _decDiscPerc = value; OnPropertyChanged(nameof(decDiscPerc)); } }
        private long _lngID;
        public long lngID { get { return _lngID; } set { _lngID = value; OnPropertyChanged(nameof(lngID)); } }
        private string _strVendDesc;
        public string strVendDesc { get { return _strVendDesc; } set { _strVendDesc = value; OnPropertyChanged(nameof(strVendDesc)); } }
        private string _strItemCode;
        public string strItemCode { get { return _strItemCode; } set { _strItemCode = value; OnPropertyChanged(nameof(strItemCode)); } }
        private string _strItemDesc;
        public string strItemDesc { get { return _strItemDesc; } set { _strItemDesc = value; OnPropertyChanged(nameof(strItemDesc)); } }
        private int _intWarrantyDays;
        public int intWarrantyDays { get { return _intWarrantyDays; } set { _intWarrantyDays = value; OnPropertyChanged(nameof(intWarrantyDays)); } }
        private decimal _decLocalPrice;
        public decimal decLocalPrice { get { return _decLocalPrice; } set { _decLocalPrice = value; OnPropertyChanged(nameof(decLocalPrice)); } }
        private decimal _landedCostFactor;
        public decimal LandedCostFactor { get { return _landedCostFactor; } set { _landedCostFactor = value; OnPropertyChanged(nameof(LandedCostFactor)); } }
        private decimal _decEditionalLandedCost;
        public decimal decEditionalLandedCost { get { return _decEditionalLandedCost; } set { _decEditionalLandedCost = value; OnPropertyChanged(nameof(decEditionalLandedCost)); } }
    }

    public partial class InvWorkCentreEntity : BaseEntity
    {
        private string _invWCCode;
        public string InvWCCode { get { return _invWCCode; } set { _invWCCode = value; OnPropertyChanged(nameof(InvWCCode)); } }
        private string _desc;
        public string Desc { get { return _desc; } set { _desc = value; OnPropertyChanged(nameof(Desc)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
    }

    public partial class InventoryDataEntity : BaseEntity
    {
        private string _part;
        public string Part { get { return _part; } set { _part = value; OnPropertyChanged(nameof(Part)); } }
        private int _calcInvLevel;
        public int CalcInvLevel { get { return _calcInvLevel; } set { _calcInvLevel = value; OnPropertyChanged(nameof(CalcInvLevel)); } }
        private int _calcLPP;
        public int CalcLPP { get { return _calcLPP; } set { _calcLPP = value; OnPropertyChanged(nameof(CalcLPP)); } }
        private string _invLocation;
        public string InvLocation { get { return _invLocation; } set { _invLocation = value; OnPropertyChanged(nameof(InvLocation)); } }
        private string _priceList;
        public string PriceList { get { return _priceList; } set { _priceList = value; OnPropertyChanged(nameof(PriceList)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private bool _isBPToolsMode;
        public bool IsBPToolsMode { get { return _isBPToolsMode; } set { _isBPToolsMode = value; OnPropertyChanged(nameof(IsBPToolsMode)); } }
        private string _locNameFrom;
        public string LocNameFrom { get { return _locNameFrom; } set { _locNameFrom = value; OnPropertyChanged(nameof(LocNameFrom)); } }
        private string _locNameTo;
        public string LocNameTo { get { return _locNameTo; } set { _locNameTo = value; OnPropertyChanged(nameof(LocNameTo)); } }
    }

    public partial class InventoryEntity : BaseEntity
    {
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private decimal _defSaleQty;
        public decimal DefSaleQty { get { return _defSaleQty; } set { _defSaleQty = value; OnPropertyChanged(nameof(DefSaleQty)); } }
        private bool _inclInvForecast;
        public bool InclInvForecast { get { return _inclInvForecast; } set { _inclInvForecast = value; OnPropertyChanged(nameof(InclInvForecast)); } }
        private bool _isInvSerialType;
        public bool IsInvSerialType { get { return _isInvSerialType; } set { _isInvSerialType = value; OnPropertyChanged(nameof(IsInvSerialType)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private decimal _lastPPUnit;
        public decimal LastPPUnit { get { return _lastPPUnit; } set { _lastPPUnit = value; OnPropertyChanged(nameof(LastPPUnit)); } }
        private string _selectedInventoryItem;
        public string SelectedInventoryItem { get { return _selectedInventoryItem; } set { _selectedInventoryItem = value; OnPropertyChanged(nameof(SelectedInventoryItem)); } }
        private string _category;
        public string Category { get { return _category; } set { _category = value; OnPropertyChanged(nameof(Category)); } }
        private decimal _selling;
        public decimal Selling { get { return _selling; } set { _selling = value; OnPropertyChanged(nameof(Selling)); } }
        private decimal _sumAvail;
        public decimal SumAvail { get { return _sumAvail; } set { _sumAvail = value; OnPropertyChanged(nameof(SumAvail)); } }
        private int _decimalQuantity;
        public int DecimalQuantity { get { return _decimalQuantity; } set { _decimalQuantity = value; OnPropertyChanged(nameof(DecimalQuantity)); } }
        private string _stockUnit;
        public string StockUnit { get { return _stockUnit; } set { _stockUnit = value; OnPropertyChanged(nameof(StockUnit)); } }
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
        private string _barCode;
        public string BarCode { get { return _barCode; } set { _barCode = value; OnPropertyChanged(nameof(BarCode)); } }
        private string _barCode2;
        public string BarCode2 { get { return _barCode2; } set { _barCode2 = value; OnPropertyChanged(nameof(BarCode2)); } }
        private decimal _sellFromStock;
        public decimal SellFromStock { get { return _sellFromStock; } set { _sellFromStock = value; OnPropertyChanged(nameof(SellFromStock)); } }
        private decimal _mass;
        public decimal Mass { get { return _mass; } set { _mass = value; OnPropertyChanged(nameof(Mass)); } }
        private bool _isSerialDimensionExist;
        public bool IsSerialDimensionExist { get { return _isSerialDimensionExist; } set { _isSerialDimensionExist = value; OnPropertyChanged(nameof(IsSerialDimensionExist)); } }
        private decimal _buyToStock;
        public decimal BuyToStock { get { return _buyToStock; } set { _buyToStock = value; OnPropertyChanged(nameof(BuyToStock)); } }
        private decimal _minCharge;
        public decimal MinCharge { get { return _minCharge; } set { _minCharge = value; OnPropertyChanged(nameof(MinCharge)); } }
        private bool _isUseBOM;
        public bool IsUseBOM { get { return _isUseBOM; } set { _isUseBOM = value; OnPropertyChanged(nameof(IsUseBOM)); } }
        private int _custVendID;
        public int CustVendID { get { return _custVendID; } set { _custVendID = value; OnPropertyChanged(nameof(CustVendID)); } }
        private string _subCategory;
        public string SubCategory { get { return _subCategory; } set { _subCategory = value; OnPropertyChanged(nameof(SubCategory)); } }
        private string _subCategoryGroup;
        public string SubCategoryGroup { get { return _subCategoryGroup; } set { _subCategoryGroup = value; OnPropertyChanged(nameof(SubCategoryGroup)); } }
        private string _totalRows;
        public string TotalRows { get { return _totalRows; } set { _totalRows = value; OnPropertyChanged(nameof(TotalRows)); } }
        private bool _isAllowPriceChg;
        public bool IsAllowPriceChg { get { return _isAllowPriceChg; } set { _isAllowPriceChg = value; OnPropertyChanged(nameof(IsAllowPriceChg)); } }
    }

    public partial class InventoryFilterReportEntity : BaseEntity
    {
        private string _code;
        public string Code { get { return _code; } set { _code = value; OnPropertyChanged(nameof(Code)); } }
    }

    public partial class InventoryImagesEntity : BaseEntity
    {
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private List<ImageDataEntity> _imageGroup;
        public List<ImageDataEntity> ImageGroup { get { return _imageGroup; } set { _imageGroup = value; OnPropertyChanged(nameof(ImageGroup)); } }
        private int _imageID;
        public int ImageID { get { return _imageID; } set { _imageID = value; OnPropertyChanged(nameof(ImageID)); } }
        private byte _imageData;
        public byte ImageData { get { return _imageData; } set { _imageData = value; OnPropertyChanged(nameof(ImageData)); } }
        private bool _isDefaultImage;
        public bool IsDefaultImage { get { return _isDefaultImage; } set { _isDefaultImage = value; OnPropertyChanged(nameof(IsDefaultImage)); } }
        private bool _isImageLoaded;
        public bool IsImageLoaded { get { return _isImageLoaded; } set { _isImageLoaded = value; OnPropertyChanged(nameof(IsImageLoaded)); } }
        private int _imageCount;
        public int ImageCount { get { return _imageCount; } set { _imageCount = value; OnPropertyChanged(nameof(ImageCount)); } }
        private bool _isEdit;
        public bool IsEdit { get { return _isEdit; } set { _isEdit = value; OnPropertyChanged(nameof(IsEdit)); } }
        private bool _isImageLoadedFromDB;
        public bool IsImageLoadedFromDB { get { return _isImageLoadedFromDB; } set { _isImageLoadedFromDB = value; OnPropertyChanged(nameof(IsImageLoadedFromDB)); } }
    }

    public partial class InventoryLocationCustomEntity : BaseEntity
    {
        private int _locCount;
        public int LocCount { get { return _locCount; } set { _locCount = value; OnPropertyChanged(nameof(LocCount)); } }
        private string _locName;
        public string LocName { get { return _locName; } set { _locName = value; OnPropertyChanged(nameof(LocName)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
    }

    public partial class InventoryLocationEntity : BaseEntity
    {
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private string _locationName;
        public string LocationName { get { return _locationName; } set { _locationName = value; OnPropertyChanged(nameof(LocationName)); } }
        private bool _isCustSale;
        public bool IsCustSale { get { return _isCustSale; } set { _isCustSale = value; OnPropertyChanged(nameof(IsCustSale)); } }
        private bool _isCustReturn;
        public bool IsCustReturn { get { return _isCustReturn; } set { _isCustReturn = value; OnPropertyChanged(nameof(IsCustReturn)); } }
        private bool _isVendReceive;
        public bool IsVendReceive { get { return _isVendReceive; } set { _isVendReceive = value; OnPropertyChanged(nameof(IsVendReceive)); } }
        private bool _isVendReturn;
        public bool IsVendReturn { get { return _isVendReturn; } set { _isVendReturn = value; OnPropertyChanged(nameof(IsVendReturn)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private bool _isDefault;
        public bool IsDefault { get { return _isDefault; } set { _isDefault = value; OnPropertyChanged(nameof(IsDefault)); } }
        private string _displayType;
        public string DisplayType { get { return _displayType; } set { _displayType = value; OnPropertyChanged(nameof(DisplayType)); } }
        private string _acctSet;
        public string AcctSet { get { return _acctSet; } set { _acctSet = value; OnPropertyChanged(nameof(AcctSet)); } }
        private decimal _displayValue;
        public decimal DisplayValue { get { return _displayValue; } set { _displayValue = value; OnPropertyChanged(nameof(DisplayValue)); } }
        private string _value;
        public string Value { get { return _value; } set { _value = value; OnPropertyChanged(nameof(Value)); } }
    }

    public partial class InventoryPickerSalesCyclesEntity : BaseEntity
    {
        private string _number;
        public string Number { get { return _number; } set { _number = value; OnPropertyChanged(nameof(Number)); } }
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private bool _isVisible;
        public bool IsVisible { get { return _isVisible; } set { _isVisible = value; OnPropertyChanged(nameof(IsVisible)); } }
        private decimal _price;
        public decimal Price { get { return _price; } set { _price = value; OnPropertyChanged(nameof(Price)); } }
    }

    public partial class InventorySerialTypesEntity : BaseEntity
    {
        private bool _isInventorySerialType;
        public bool IsInventorySerialType { get { return _isInventorySerialType; } set { _isInventorySerialType = value; OnPropertyChanged(nameof(IsInventorySerialType)); } }
        private bool _isMethod;
        public bool IsMethod { get { return _isMethod; } set { _isMethod = value; OnPropertyChanged(nameof(IsMethod)); } }
        private int _minimum;
        public int Minimum { get { return _minimum; } set { _minimum = value; OnPropertyChanged(nameof(Minimum)); } }
        private int _maximum;
        public int Maximum { get { return _maximum; } set { _maximum = value; OnPropertyChanged(nameof(Maximum)); } }
        private int _format;
        public int Format { get { return _format; } set { _format = value; OnPropertyChanged(nameof(Format)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private bool _isTrackExpiryDate;
        public bool IsTrackExpiryDate { get { return _isTrackExpiryDate; } set { _isTrackExpiryDate = value; OnPropertyChanged(nameof(IsTrackExpiryDate)); } }
        private string _buyUnit;
        public string BuyUnit { get { return _buyUnit; } set { _buyUnit = value; OnPropertyChanged(nameof(BuyUnit)); } }
        private int _expiryDateAuthAD;
        public int ExpiryDateAuthAD { get { return _expiryDateAuthAD; } set { _expiryDateAuthAD = value; OnPropertyChanged(nameof(ExpiryDateAuthAD)); } }
        private string _inventorySerialType;
        public string InventorySerialType { get { return _inventorySerialType; } set { _inventorySerialType = value; OnPropertyChanged(nameof(InventorySerialType)); } }
        private string _dimProCode;
        public string DimProCode { get { return _dimProCode; } set { _dimProCode = value; OnPropertyChanged(nameof(DimProCode)); } }
    }

    public partial class InvoiceDocDTEntity : BaseEntity
    {
        private decimal _autoBuildLRC;
        public decimal AutoBuildLRC { get { return _autoBuildLRC; } set { _autoBuildLRC = value; OnPropertyChanged(nameof(AutoBuildLRC)); } }
        private decimal _autoBuildMALocDef;
        public decimal AutoBuildMALocDef { get { return _autoBuildMALocDef; } set { _autoBuildMALocDef = value; OnPropertyChanged(nameof(AutoBuildMALocDef)); } }
        private decimal _autoBuildMALocation;
        public decimal AutoBuildMALocation { get { return _autoBuildMALocation; } set { _autoBuildMALocation = value; OnPropertyChanged(nameof(AutoBuildMALocation)); } }
        private decimal _autoBuildMAMain;
        public decimal AutoBuildMAMain { get { return _autoBuildMAMain; } set { _autoBuildMAMain = value; OnPropertyChanged(nameof(AutoBuildMAMain)); } }
        private string _salesName;
        public string SalesName { get { return _salesName; } set { _salesName = value; OnPropertyChanged(nameof(SalesName)); } }
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private decimal _priceEaInc;
        public decimal PriceEaInc { get { return _priceEaInc; } set { _priceEaInc = value; OnPropertyChanged(nameof(PriceEaInc)); } }
        private decimal _eaIncTaxF;
        public decimal EaIncTaxF { get { return _eaIncTaxF; } set { _eaIncTaxF = value; OnPropertyChanged(nameof(EaIncTaxF)); } }
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private decimal _lineTaxAmt;
        public decimal LineTaxAmt { get { return _lineTaxAmt; } set { _lineTaxAmt = value; OnPropertyChanged(nameof(LineTaxAmt)); } }
        private decimal _lineTaxAmtF;
        public decimal LineTaxAmtF { get { return _lineTaxAmtF; } set { _lineTaxAmtF = value; OnPropertyChanged(nameof(LineTaxAmtF)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private decimal _lineDiscPerc;
        public decimal LineDiscPerc { get { return _lineDiscPerc; } set { _lineDiscPerc = value; OnPropertyChanged(nameof(LineDiscPerc)); } }
        private decimal _stockQty;
        public decimal StockQty { get { return _stockQty; } set { _stockQty = value; OnPropertyChanged(nameof(StockQty)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private string _binCode;
        public string BinCode { get { return _binCode; } set { _binCode = value; OnPropertyChanged(nameof(BinCode)); } }
        private string _taxObj;
        public string TaxObj { get { return _taxObj; } set { _taxObj = value; OnPropertyChanged(nameof(TaxObj)); } }
        private string _partDesc;
        public string PartDesc { get { return _partDesc; } set { _partDesc = value; OnPropertyChanged(nameof(PartDesc)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private decimal _lineTotInc;
        public decimal LineTotInc { get { return _lineTotInc; } set { _lineTotInc = value; OnPropertyChanged(nameof(LineTotInc)); } }
        private decimal _totIncTaxF;
        public decimal TotIncTaxF { get { return _totIncTaxF; } set { _totIncTaxF = value; OnPropertyChanged(nameof(TotIncTaxF)); } }
        private Guid _transactionFieldGUID;
        public Guid TransactionFieldGUID { get { return _transactionFieldGUID; } set { _transactionFieldGUID = value; OnPropertyChanged(nameof(TransactionFieldGUID)); } }
        private decimal _usedQty;
        public decimal UsedQty { get { return _usedQty; } set { _usedQty = value; OnPropertyChanged(nameof(UsedQty)); } }
        private decimal _autoBuildSC;
        public decimal AutoBuildSC { get { return _autoBuildSC; } set { _autoBuildSC = value; OnPropertyChanged(nameof(AutoBuildSC)); } }
        private bool _isAutoBuildSameLoc;
        public bool IsAutoBuildSameLoc { get { return _isAutoBuildSameLoc; } set { _isAutoBuildSameLoc = value; OnPropertyChanged(nameof(IsAutoBuildSameLoc)); } }
        private decimal _standardCost;
        public decimal StandardCost { get { return _standardCost; } set { _standardCost = value; OnPropertyChanged(nameof(StandardCost)); } }
        private bool _delCost;
        public bool DelCost { get { return _delCost; } set { _delCost = value; OnPropertyChanged(nameof(DelCost)); } }
        private string _unit;
        public string Unit { get { return _unit; } set { _unit = value; OnPropertyChanged(nameof(Unit)); } }
        private decimal _lineDiscAmt;
        public decimal LineDiscAmt { get { return _lineDiscAmt; } set { _lineDiscAmt = value; OnPropertyChanged(nameof(LineDiscAmt)); } }
        private decimal _lineDiscAmtF;
        public decimal LineDiscAmtF { get { return _lineDiscAmtF; } set { _lineDiscAmtF = value; OnPropertyChanged(nameof(LineDiscAmtF)); } }
        private string _stockUnit;
        public string StockUnit { get { return _stockUnit; } set { _stockUnit = value; OnPropertyChanged(nameof(StockUnit)); } }
        private string _partExtendedDesc;
        public string PartExtendedDesc { get { return _partExtendedDesc; } set { _partExtendedDesc = value; OnPropertyChanged(nameof(PartExtendedDesc)); } }
        private decimal _gPCalc;
        public decimal GPCalc { get { return _gPCalc; } set { _gPCalc = value; OnPropertyChanged(nameof(GPCalc)); } }
        private string _binID;
        public string BinID { get { return _binID; } set { _binID = value; OnPropertyChanged(nameof(BinID)); } }
        private bool _discountTax;
        public bool DiscountTax { get { return _discountTax; } set { _discountTax = value; OnPropertyChanged(nameof(DiscountTax)); } }
        private bool _isInvSerialType;
        public bool IsInvSerialType { get { return _isInvSerialType; } set { _isInvSerialType = value; OnPropertyChanged(nameof(IsInvSerialType)); } }
        private decimal _itemWeight;
        public decimal ItemWeight { get { return _itemWeight; } set { _itemWeight = value; OnPropertyChanged(nameof(ItemWeight)); } }
        private decimal _volumetricWeight;
        public decimal VolumetricWeight { get { return _volumetricWeight; } set { _volumetricWeight = value; OnPropertyChanged(nameof(VolumetricWeight)); } }
        private string _unitOfMeasure;
        public string UnitOfMeasure { get { return _unitOfMeasure; } set { _unitOfMeasure = value; OnPropertyChanged(nameof(UnitOfMeasure)); } }
        private int _billingMethod;
        public int BillingMethod { get { return _billingMethod; } set { _billingMethod = value; OnPropertyChanged(nameof(BillingMethod)); } }
        private bool _isDimensionExist;
        public bool IsDimensionExist { get { return _isDimensionExist; } set { _isDimensionExist = value; OnPropertyChanged(nameof(IsDimensionExist)); } }
        private decimal _sOQty;
        public decimal SOQty { get { return _sOQty; } set { _sOQty = value; OnPropertyChanged(nameof(SOQty)); } }
        private decimal _sOQtyRemain;
        public decimal SOQtyRemain { get { return _sOQtyRemain; } set { _sOQtyRemain = value; OnPropertyChanged(nameof(SOQtyRemain)); } }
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
        private string _projNumber;
        public string ProjNumber { get { return _projNumber; } set { _projNumber = value; OnPropertyChanged(nameof(ProjNumber)); } }
        private bool _isAutoBuild;
        public bool IsAutoBuild { get { return _isAutoBuild; } set { _isAutoBuild = value; OnPropertyChanged(nameof(IsAutoBuild)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private decimal _priceEaExcF;
        public decimal PriceEaExcF { get { return _priceEaExcF; } set { _priceEaExcF = value; OnPropertyChanged(nameof(PriceEaExcF)); } }
        private decimal _lineTotExcF;
        public decimal LineTotExcF { get { return _lineTotExcF; } set { _lineTotExcF = value; OnPropertyChanged(nameof(LineTotExcF)); } }
        private Guid _containerItemGUID;
        public Guid ContainerItemGUID { get { return _containerItemGUID; } set { _containerItemGUID = value; OnPropertyChanged(nameof(ContainerItemGUID)); } }
        private string _dimProCode;
        public string DimProCode { get { return _dimProCode; } set { _dimProCode = value; OnPropertyChanged(nameof(DimProCode)); } }
        private bool _containerItem;
        public bool ContainerItem { get { return _containerItem; } set { _containerItem = value; OnPropertyChanged(nameof(ContainerItem)); } }
        private decimal _cOGS;
        public decimal COGS { get { return _cOGS; } set { _cOGS = value; OnPropertyChanged(nameof(COGS)); } }
        private decimal _lineTotExc;
        public decimal LineTotExc { get { return _lineTotExc; } set { _lineTotExc = value; OnPropertyChanged(nameof(LineTotExc)); } }
        private string _invDocID;
        public string InvDocID { get { return _invDocID; } set { _invDocID = value; OnPropertyChanged(nameof(InvDocID)); } }
        private decimal _priceEaExc;
        public decimal PriceEaExc { get { return _priceEaExc; } set { _priceEaExc = value; OnPropertyChanged(nameof(PriceEaExc)); } }
        private decimal _lastPPUnit;
        public decimal LastPPUnit { get { return _lastPPUnit; } set { _lastPPUnit = value; OnPropertyChanged(nameof(LastPPUnit)); } }
    }

    public partial class InvoiceDocDimensionsEntity : BaseEntity
    {
        private int _docLineNo;
        public int DocLineNo { get { return _docLineNo; } set { _docLineNo = value; OnPropertyChanged(nameof(DocLineNo)); } }
        private int _dimLineNo;
        public int DimLineNo { get { return _dimLineNo; } set { _dimLineNo = value; OnPropertyChanged(nameof(DimLineNo)); } }
        private string _dimColNo;
        public string DimColNo { get { return _dimColNo; } set { _dimColNo = value; OnPropertyChanged(nameof(DimColNo)); } }
        private string _value;
        public string Value { get { return _value; } set { _value = value; OnPropertyChanged(nameof(Value)); } }
        private string _dimColHeading;
        public string DimColHeading { get { return _dimColHeading; } set { _dimColHeading = value; OnPropertyChanged(nameof(DimColHeading)); } }
        private bool _isVisible;
        public bool IsVisible { get { return _isVisible; } set { _isVisible = value; OnPropertyChanged(nameof(IsVisible)); } }
        private bool _isAllowEditing;
        public bool IsAllowEditing { get { return _isAllowEditing; } set { _isAllowEditing = value; OnPropertyChanged(nameof(IsAllowEditing)); } }
        private string _invDocID;
        public string InvDocID { get { return _invDocID; } set { _invDocID = value; OnPropertyChanged(nameof(InvDocID)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _docLnNumber;
        public string DocLnNumber { get { return _docLnNumber; } set { _docLnNumber = value; OnPropertyChanged(nameof(DocLnNumber)); } }
        private Guid _transactionGUID;
        public Guid TransactionGUID { get { return _transactionGUID; } set { _transactionGUID = value; OnPropertyChanged(nameof(TransactionGUID)); } }
        private int _dimensionID;
        public int DimensionID { get { return _dimensionID; } set { _dimensionID = value; OnPropertyChanged(nameof(DimensionID)); } }
        private string _dimensionValue;
        public string DimensionValue { get { return _dimensionValue; } set { _dimensionValue = value; OnPropertyChanged(nameof(DimensionValue)); } }
    }

    public partial class InvoiceDocEntity : BaseEntity
    {
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private string _invDocID;
        public string InvDocID { get { return _invDocID; } set { _invDocID = value; OnPropertyChanged(nameof(InvDocID)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private long _jourID;
        public long JourID { get { return _jourID; } set { _jourID = value; OnPropertyChanged(nameof(JourID)); } }
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private decimal _subTotalF;
        public decimal SubTotalF { get { return _subTotalF; } set { _subTotalF = value; OnPropertyChanged(nameof(SubTotalF)); } }
        private decimal _totalF;
        public decimal TotalF { get { return _totalF; } set { _totalF = value; OnPropertyChanged(nameof(TotalF)); } }
        private string _subFormated;
        public string SubFormated { get { return _subFormated; } set { _subFormated = value; OnPropertyChanged(nameof(SubFormated)); } }
        private string _totFormatted;
        public string TotFormatted { get { return _totFormatted; } set { _totFormatted = value; OnPropertyChanged(nameof(TotFormatted)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private decimal _vATF;
        public decimal VATF { get { return _vATF; } set { _vATF = value; OnPropertyChanged(nameof(VATF)); } }
        private decimal _exchange;
        public decimal Exchange { get { return _exchange; } set { _exchange = value; OnPropertyChanged(nameof(Exchange)); } }
        private string _vATFormatted;
        public string VATFormatted { get { return _vATFormatted; } set { _vATFormatted = value; OnPropertyChanged(nameof(VATFormatted)); } }
        private string _deliveryAdvice;
        public string DeliveryAdvice { get { return _deliveryAdvice; } set { _deliveryAdvice = value; OnPropertyChanged(nameof(DeliveryAdvice)); } }
        private string _notes;
        public string Notes { get { return _notes; } set { _notes = value; OnPropertyChanged(nameof(Notes)); } }
        private string _paidBy;
        public string PaidBy { get { return _paidBy; } set { _paidBy = value; OnPropertyChanged(nameof(PaidBy)); } }
        private DateTime? _field13;
        public DateTime? Field13 { get { return _field13; } set { _field13 = value; OnPropertyChanged(nameof(Field13)); } }
        private DateTime? _field14;
        public DateTime? Field14 { get { return _field14; } set { _field14 = value; OnPropertyChanged(nameof(Field14)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private decimal _subTotal;
        public decimal SubTotal { get { return _subTotal; } set { _subTotal = value; OnPropertyChanged(nameof(SubTotal)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private bool _historyTrans;
        public bool HistoryTrans { get { return _historyTrans; } set { _historyTrans = value; OnPropertyChanged(nameof(HistoryTrans)); } }
        private string _addInfo;
        public string AddInfo { get { return _addInfo; } set { _addInfo = value; OnPropertyChanged(nameof(AddInfo)); } }
        private string _term;
        public string Term { get { return _term; } set { _term = value; OnPropertyChanged(nameof(Term)); } }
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
        private DateTime? _systemDate;
        public DateTime? SystemDate { get { return _systemDate; } set { _systemDate = value; OnPropertyChanged(nameof(SystemDate)); } }
        private DateTime _required;
        public DateTime Required { get { return _required; } set { _required = value; OnPropertyChanged(nameof(Required)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private decimal _vAT;
        public decimal VAT { get { return _vAT; } set { _vAT = value; OnPropertyChanged(nameof(VAT)); } }
        private string _salesName;
        public string SalesName { get { return _salesName; } set { _salesName = value; OnPropertyChanged(nameof(SalesName)); } }
        private string _paidByText;
        public string PaidByText { get { return _paidByText; } set { _paidByText = value; OnPropertyChanged(nameof(PaidByText)); } }
        private string _soldTo;
        public string SoldTo { get { return _soldTo; } set { _soldTo = value; OnPropertyChanged(nameof(SoldTo)); } }
        private string _shipTo;
        public string ShipTo { get { return _shipTo; } set { _shipTo = value; OnPropertyChanged(nameof(ShipTo)); } }
        private bool _fromSO;
        public bool FromSO { get { return _fromSO; } set { _fromSO = value; OnPropertyChanged(nameof(FromSO)); } }
        private bool _printed;
        public bool Printed { get { return _printed; } set { _printed = value; OnPropertyChanged(nameof(Printed)); } }
        private bool _emailed;
        public bool Emailed { get { return _emailed; } set { _emailed = value; OnPropertyChanged(nameof(Emailed)); } }
        private string _deliveryCostFormatted;
        public string DeliveryCostFormatted { get { return _deliveryCostFormatted; } set { _deliveryCostFormatted = value; OnPropertyChanged(nameof(DeliveryCostFormatted)); } }
        private string _delMethodCode;
        public string DelMethodCode { get { return _delMethodCode; } set { _delMethodCode = value; OnPropertyChanged(nameof(DelMethodCode)); } }
        private bool _shipmentsAuditTrail;
        public bool ShipmentsAuditTrail { get { return _shipmentsAuditTrail; } set { _shipmentsAuditTrail = value; OnPropertyChanged(nameof(ShipmentsAuditTrail)); } }
        private long _invTrackID;
        public long InvTrackID { get { return _invTrackID; } set { _invTrackID = value; OnPropertyChanged(nameof(InvTrackID)); } }
        private string _ordDocID;
        public string OrdDocID { get { return _ordDocID; } set { _ordDocID = value; OnPropertyChanged(nameof(OrdDocID)); } }
        private string _account;
        public string Account { get { return _account; } set { _account = value; OnPropertyChanged(nameof(Account)); } }
        private int? _dept;
        public int? Dept { get { return _dept; } set { _dept = value; OnPropertyChanged(nameof(Dept)); } }
        private string _discFormatted;
        public string DiscFormatted { get { return _discFormatted; } set { _discFormatted = value; OnPropertyChanged(nameof(DiscFormatted)); } }
        private string _vATText;
        public string VATText { get { return _vATText; } set { _vATText = value; OnPropertyChanged(nameof(VATText)); } }
        private bool _bookmark;
        public bool Bookmark { get { return _bookmark; } set { _bookmark = value; OnPropertyChanged(nameof(Bookmark)); } }
        private string _salesEntities;
        public string SalesEntities { get { return _salesEntities; } set { _salesEntities = value; OnPropertyChanged(nameof(SalesEntities)); } }
        private string _statusTypeCode;
        public string StatusTypeCode { get { return _statusTypeCode; } set { _statusTypeCode = value; OnPropertyChanged(nameof(StatusTypeCode)); } }
        private string _cNReasonCode;
        public string CNReasonCode { get { return _cNReasonCode; } set { _cNReasonCode = value; OnPropertyChanged(nameof(CNReasonCode)); } }
        private bool _isNoPODRequired;
        public bool IsNoPODRequired { get { return _isNoPODRequired; } set { _isNoPODRequired = value; OnPropertyChanged(nameof(IsNoPODRequired)); } }
        private decimal _discAmtF;
        public decimal DiscAmtF { get { return _discAmtF; } set { _discAmtF = value; OnPropertyChanged(nameof(DiscAmtF)); } }
        private string _storeNumber;
        public string StoreNumber { get { return _storeNumber; } set { _storeNumber = value; OnPropertyChanged(nameof(StoreNumber)); } }
        private string _eDI;
        public string EDI { get { return _eDI; } set { _eDI = value; OnPropertyChanged(nameof(EDI)); } }
        private string _totFFormatted;
        public string TotFFormatted { get { return _totFFormatted; } set { _totFFormatted = value; OnPropertyChanged(nameof(TotFFormatted)); } }
        private string _subFFormated;
        public string SubFFormated { get { return _subFFormated; } set { _subFFormated = value; OnPropertyChanged(nameof(SubFFormated)); } }
        private List<AuthorizeTrackingEntity> _authorizeTrackingList;
        public List<AuthorizeTrackingEntity> AuthorizeTrackingList { get { return _authorizeTrackingList; } set { _authorizeTrackingList = value; OnPropertyChanged(nameof(AuthorizeTrackingList)); } }
        private decimal _discPerc;
        public decimal DiscPerc { get { return _discPerc; } set { _discPerc = value; OnPropertyChanged(nameof(DiscPerc)); } }
        private decimal _discAmt;
        public decimal DiscAmt { get { return _discAmt; } set { _discAmt = value; OnPropertyChanged(nameof(DiscAmt)); } }
        private string _custDesc;
        public string CustDesc { get { return _custDesc; } set { _custDesc = value; OnPropertyChanged(nameof(CustDesc)); } }
        private bool _reserved;
        public bool Reserved { get { return _reserved; } set { _reserved = value; OnPropertyChanged(nameof(Reserved)); } }
        private string _ordFQDocID;
        public string OrdFQDocID { get { return _ordFQDocID; } set { _ordFQDocID = value; OnPropertyChanged(nameof(OrdFQDocID)); } }
        private DateTime _systemDateTime;
        public DateTime SystemDateTime { get { return _systemDateTime; } set { _systemDateTime = value; OnPropertyChanged(nameof(SystemDateTime)); } }
        private int _sentDoc;
        public int SentDoc { get { return _sentDoc; } set { _sentDoc = value; OnPropertyChanged(nameof(SentDoc)); } }
        private decimal _totalWeight;
        public decimal TotalWeight { get { return _totalWeight; } set { _totalWeight = value; OnPropertyChanged(nameof(TotalWeight)); } }
        private decimal _totalVolWeight;
        public decimal TotalVolWeight { get { return _totalVolWeight; } set { _totalVolWeight = value; OnPropertyChanged(nameof(TotalVolWeight)); } }
        private decimal _deliveryCost;
        public decimal DeliveryCost { get { return _deliveryCost; } set { _deliveryCost = value; OnPropertyChanged(nameof(DeliveryCost)); } }
        private decimal _deliveryCostF;
        public decimal DeliveryCostF { get { return _deliveryCostF; } set { _deliveryCostF = value; OnPropertyChanged(nameof(DeliveryCostF)); } }
    }

    public partial class InvoiceDocPDTEntity : BaseEntity
    {
        private decimal _buyQty;
        public decimal BuyQty { get { return _buyQty; } set { _buyQty = value; OnPropertyChanged(nameof(BuyQty)); } }
        private decimal _stockQty;
        public decimal StockQty { get { return _stockQty; } set { _stockQty = value; OnPropertyChanged(nameof(StockQty)); } }
        private decimal _lineTotExc;
        public decimal LineTotExc { get { return _lineTotExc; } set { _lineTotExc = value; OnPropertyChanged(nameof(LineTotExc)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private decimal _priceEaExcF;
        public decimal PriceEaExcF { get { return _priceEaExcF; } set { _priceEaExcF = value; OnPropertyChanged(nameof(PriceEaExcF)); } }
        private decimal _lineTaxAmtF;
        public decimal LineTaxAmtF { get { return _lineTaxAmtF; } set { _lineTaxAmtF = value; OnPropertyChanged(nameof(LineTaxAmtF)); } }
        private decimal _eaIncTaxF;
        public decimal EaIncTaxF { get { return _eaIncTaxF; } set { _eaIncTaxF = value; OnPropertyChanged(nameof(EaIncTaxF)); } }
        private decimal _totIncTaxF;
        public decimal TotIncTaxF { get { return _totIncTaxF; } set { _totIncTaxF = value; OnPropertyChanged(nameof(TotIncTaxF)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private decimal _lineTaxAmt;
        public decimal LineTaxAmt { get { return _lineTaxAmt; } set { _lineTaxAmt = value; OnPropertyChanged(nameof(LineTaxAmt)); } }
        private decimal _totIncTax;
        public decimal TotIncTax { get { return _totIncTax; } set { _totIncTax = value; OnPropertyChanged(nameof(TotIncTax)); } }
        private decimal _lineTotExcF;
        public decimal LineTotExcF { get { return _lineTotExcF; } set { _lineTotExcF = value; OnPropertyChanged(nameof(LineTotExcF)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private string _invPDocID;
        public string InvPDocID { get { return _invPDocID; } set { _invPDocID = value; OnPropertyChanged(nameof(InvPDocID)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _partDesc;
        public string PartDesc { get { return _partDesc; } set { _partDesc = value; OnPropertyChanged(nameof(PartDesc)); } }
        private decimal _priceEaExc;
        public decimal PriceEaExc { get { return _priceEaExc; } set { _priceEaExc = value; OnPropertyChanged(nameof(PriceEaExc)); } }
        private decimal _eaIncTax;
        public decimal EaIncTax { get { return _eaIncTax; } set { _eaIncTax = value; OnPropertyChanged(nameof(EaIncTax)); } }
        private string _buyUnit;
        public string BuyUnit { get { return _buyUnit; } set { _buyUnit = value; OnPropertyChanged(nameof(BuyUnit)); } }
        private string _stockUnit;
        public string StockUnit { get { return _stockUnit; } set { _stockUnit = value; OnPropertyChanged(nameof(StockUnit)); } }
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private decimal _lineDiscPerc;
        public decimal LineDiscPerc { get { return _lineDiscPerc; } set { _lineDiscPerc = value; OnPropertyChanged(nameof(LineDiscPerc)); } }
        private decimal _lineDiscAmt;
        public decimal LineDiscAmt { get { return _lineDiscAmt; } set { _lineDiscAmt = value; OnPropertyChanged(nameof(LineDiscAmt)); } }
        private decimal _lineDiscAmtF;
        public decimal LineDiscAmtF { get { return _lineDiscAmtF; } set { _lineDiscAmtF = value; OnPropertyChanged(nameof(LineDiscAmtF)); } }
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
        private bool _discountTax;
        public bool DiscountTax { get { return _discountTax; } set { _discountTax = value; OnPropertyChanged(nameof(DiscountTax)); } }
        private string _partExtendedDesc;
        public string PartExtendedDesc { get { return _partExtendedDesc; } set { _partExtendedDesc = value; OnPropertyChanged(nameof(PartExtendedDesc)); } }
        private decimal _from;
        public decimal From { get { return _from; } set { _from = value; OnPropertyChanged(nameof(From)); } }
        private string _ordPGDocID;
        public string OrdPGDocID { get { return _ordPGDocID; } set { _ordPGDocID = value; OnPropertyChanged(nameof(OrdPGDocID)); } }
    }

    public partial class InvoiceDocPEntity : BaseEntity
    {
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private string _totFormatted;
        public string TotFormatted { get { return _totFormatted; } set { _totFormatted = value; OnPropertyChanged(nameof(TotFormatted)); } }
        private decimal _totalF;
        public decimal TotalF { get { return _totalF; } set { _totalF = value; OnPropertyChanged(nameof(TotalF)); } }
        private decimal _subTotalF;
        public decimal SubTotalF { get { return _subTotalF; } set { _subTotalF = value; OnPropertyChanged(nameof(SubTotalF)); } }
        private string _invPDocID;
        public string InvPDocID { get { return _invPDocID; } set { _invPDocID = value; OnPropertyChanged(nameof(InvPDocID)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private string _paidBy;
        public string PaidBy { get { return _paidBy; } set { _paidBy = value; OnPropertyChanged(nameof(PaidBy)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private decimal _subTotal;
        public decimal SubTotal { get { return _subTotal; } set { _subTotal = value; OnPropertyChanged(nameof(SubTotal)); } }
        private decimal _vATF;
        public decimal VATF { get { return _vATF; } set { _vATF = value; OnPropertyChanged(nameof(VATF)); } }
        private decimal _exchange;
        public decimal Exchange { get { return _exchange; } set { _exchange = value; OnPropertyChanged(nameof(Exchange)); } }
        private string _subFormated;
        public string SubFormated { get { return _subFormated; } set { _subFormated = value; OnPropertyChanged(nameof(SubFormated)); } }
        private string _vATFormatted;
        public string VATFormatted { get { return _vATFormatted; } set { _vATFormatted = value; OnPropertyChanged(nameof(VATFormatted)); } }
        private string _vendInvNo;
        public string VendInvNo { get { return _vendInvNo; } set { _vendInvNo = value; OnPropertyChanged(nameof(VendInvNo)); } }
        private string _term;
        public string Term { get { return _term; } set { _term = value; OnPropertyChanged(nameof(Term)); } }
        private string _paidByText;
        public string PaidByText { get { return _paidByText; } set { _paidByText = value; OnPropertyChanged(nameof(PaidByText)); } }
        private string _totFFormatted;
        public string TotFFormatted { get { return _totFFormatted; } set { _totFFormatted = value; OnPropertyChanged(nameof(TotFFormatted)); } }
        private string _subFormatted;
        public string SubFormatted { get { return _subFormatted; } set { _subFormatted = value; OnPropertyChanged(nameof(SubFormatted)); } }
        private string _subFFormatted;
        public string SubFFormatted { get { return _subFFormatted; } set { _subFFormatted = value; OnPropertyChanged(nameof(SubFFormatted)); } }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get { return _systemDate; } set { _systemDate = value; OnPropertyChanged(nameof(SystemDate)); } }
        private DateTime _required;
        public DateTime Required { get { return _required; } set { _required = value; OnPropertyChanged(nameof(Required)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _vendName;
        public string VendName { get { return _vendName; } set { _vendName = value; OnPropertyChanged(nameof(VendName)); } }
        private string _shipTo;
        public string ShipTo { get { return _shipTo; } set { _shipTo = value; OnPropertyChanged(nameof(ShipTo)); } }
        private decimal _vAT;
        public decimal VAT { get { return _vAT; } set { _vAT = value; OnPropertyChanged(nameof(VAT)); } }
        private bool _fromPO;
        public bool FromPO { get { return _fromPO; } set { _fromPO = value; OnPropertyChanged(nameof(FromPO)); } }
        private string _sourceMOP;
        public string SourceMOP { get { return _sourceMOP; } set { _sourceMOP = value; OnPropertyChanged(nameof(SourceMOP)); } }
        private bool _historyTrans;
        public bool HistoryTrans { get { return _historyTrans; } set { _historyTrans = value; OnPropertyChanged(nameof(HistoryTrans)); } }
        private string _notes;
        public string Notes { get { return _notes; } set { _notes = value; OnPropertyChanged(nameof(Notes)); } }
        private bool _printed;
        public bool Printed { get { return _printed; } set { _printed = value; OnPropertyChanged(nameof(Printed)); } }
        private bool _emailed;
        public bool Emailed { get { return _emailed; } set { _emailed = value; OnPropertyChanged(nameof(Emailed)); } }
        private string _addInfo;
        public string AddInfo { get { return _addInfo; } set { _addInfo = value; OnPropertyChanged(nameof(AddInfo)); } }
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
        private int _revisionNumber;
        public int RevisionNumber { get { return _revisionNumber; } set { _revisionNumber = value; OnPropertyChanged(nameof(RevisionNumber)); } }
        private int _accrualProcess;
        public int AccrualProcess { get { return _accrualProcess; } set { _accrualProcess = value; OnPropertyChanged(nameof(AccrualProcess)); } }
        private decimal _discAmtF;
        public decimal DiscAmtF { get { return _discAmtF; } set { _discAmtF = value; OnPropertyChanged(nameof(DiscAmtF)); } }
        private string _discFormatted;
        public string DiscFormatted { get { return _discFormatted; } set { _discFormatted = value; OnPropertyChanged(nameof(DiscFormatted)); } }
        private decimal _discPerc;
        public decimal DiscPerc { get { return _discPerc; } set { _discPerc = value; OnPropertyChanged(nameof(DiscPerc)); } }
        private decimal _discAmt;
        public decimal DiscAmt { get { return _discAmt; } set { _discAmt = value; OnPropertyChanged(nameof(DiscAmt)); } }
        private bool _fQConvert;
        public bool FQConvert { get { return _fQConvert; } set { _fQConvert = value; OnPropertyChanged(nameof(FQConvert)); } }
        private bool _sOCopy;
        public bool SOCopy { get { return _sOCopy; } set { _sOCopy = value; OnPropertyChanged(nameof(SOCopy)); } }
        private bool _sOCopyMulti;
        public bool SOCopyMulti { get { return _sOCopyMulti; } set { _sOCopyMulti = value; OnPropertyChanged(nameof(SOCopyMulti)); } }
        private bool _bookmark;
        public bool Bookmark { get { return _bookmark; } set { _bookmark = value; OnPropertyChanged(nameof(Bookmark)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
    }

    public partial class InvoiceDocParcelsEntity : BaseEntity
    {
        private int _length;
        public int Length { get { return _length; } set { _length = value; OnPropertyChanged(nameof(Length)); } }
        private decimal _mass;
        public decimal Mass { get { return _mass; } set { _mass = value; OnPropertyChanged(nameof(Mass)); } }
        private int _height;
        public int Height { get { return _height; } set { _height = value; OnPropertyChanged(nameof(Height)); } }
        private int _width;
        public int Width { get { return _width; } set { _width = value; OnPropertyChanged(nameof(Width)); } }
        private string _invDocID;
        public string InvDocID { get { return _invDocID; } set { _invDocID = value; OnPropertyChanged(nameof(InvDocID)); } }
        private string _parcelType;
        public string ParcelType { get { return _parcelType; } set { _parcelType = value; OnPropertyChanged(nameof(ParcelType)); } }
        private string _ordDocID;
        public string OrdDocID { get { return _ordDocID; } set { _ordDocID = value; OnPropertyChanged(nameof(OrdDocID)); } }
        private string _receiverAddr1;
        public string ReceiverAddr1 { get { return _receiverAddr1; } set { _receiverAddr1 = value; OnPropertyChanged(nameof(ReceiverAddr1)); } }
        private string _receiverAddr2;
        public string ReceiverAddr2 { get { return _receiverAddr2; } set { _receiverAddr2 = value; OnPropertyChanged(nameof(ReceiverAddr2)); } }
        private string _receiverAddr3;
        public string ReceiverAddr3 { get { return _receiverAddr3; } set { _receiverAddr3 = value; OnPropertyChanged(nameof(ReceiverAddr3)); } }
        private string _receiverAddr4;
        public string ReceiverAddr4 { get { return _receiverAddr4; } set { _receiverAddr4 = value; OnPropertyChanged(nameof(ReceiverAddr4)); } }
        private string _receiverAddr5;
        public string ReceiverAddr5 { get { return _receiverAddr5; } set { _receiverAddr5 = value; OnPropertyChanged(nameof(ReceiverAddr5)); } }
        private string _waybillNo;
        public string WaybillNo { get { return _waybillNo; } set { _waybillNo = value; OnPropertyChanged(nameof(WaybillNo)); } }
        private string _serviceType;
        public string ServiceType { get { return _serviceType; } set { _serviceType = value; OnPropertyChanged(nameof(ServiceType)); } }
        private int _noOfParcel;
        public int NoOfParcel { get { return _noOfParcel; } set { _noOfParcel = value; OnPropertyChanged(nameof(NoOfParcel)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private string _parcelTypeDescription;
        public string ParcelTypeDescription { get { return _parcelTypeDescription; } set { _parcelTypeDescription = value; OnPropertyChanged(nameof(ParcelTypeDescription)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
    }

    public partial class InvoiceDocREVDTEntity : BaseEntity
    {
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private int _entID;
        public int EntID { get { return _entID; } set { _entID = value; OnPropertyChanged(nameof(EntID)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private string _partDesc;
        public string PartDesc { get { return _partDesc; } set { _partDesc = value; OnPropertyChanged(nameof(PartDesc)); } }
        private string _unit;
        public string Unit { get { return _unit; } set { _unit = value; OnPropertyChanged(nameof(Unit)); } }
        private decimal _price;
        public decimal Price { get { return _price; } set { _price = value; OnPropertyChanged(nameof(Price)); } }
        private decimal _discount;
        public decimal Discount { get { return _discount; } set { _discount = value; OnPropertyChanged(nameof(Discount)); } }
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private decimal _taxAmount;
        public decimal TaxAmount { get { return _taxAmount; } set { _taxAmount = value; OnPropertyChanged(nameof(TaxAmount)); } }
        private decimal _lineTotInc;
        public decimal LineTotInc { get { return _lineTotInc; } set { _lineTotInc = value; OnPropertyChanged(nameof(LineTotInc)); } }
        private int _revisionNumber;
        public int RevisionNumber { get { return _revisionNumber; } set { _revisionNumber = value; OnPropertyChanged(nameof(RevisionNumber)); } }
        private List<DateTime> _revisionDate;
        public List<DateTime> RevisionDate { get { return _revisionDate; } set { _revisionDate = value; OnPropertyChanged(nameof(RevisionDate)); } }
        private int _transactionFieldID;
        public int TransactionFieldID { get { return _transactionFieldID; } set { _transactionFieldID = value; OnPropertyChanged(nameof(TransactionFieldID)); } }
        private string _invDocID;
        public string InvDocID { get { return _invDocID; } set { _invDocID = value; OnPropertyChanged(nameof(InvDocID)); } }
        private object _taxObject;
        public object TaxObject { get { return _taxObject; } set { _taxObject = value; OnPropertyChanged(nameof(TaxObject)); } }
        private string _imageTaxObj;
        public string ImageTaxObj { get { return _imageTaxObj; } set { _imageTaxObj = value; OnPropertyChanged(nameof(ImageTaxObj)); } }
    }

    public partial class InvoiceDocREVEntity : BaseEntity
    {
        private string _custDesc;
        public string CustDesc { get { return _custDesc; } set { _custDesc = value; OnPropertyChanged(nameof(CustDesc)); } }
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private string _addInfo;
        public string AddInfo { get { return _addInfo; } set { _addInfo = value; OnPropertyChanged(nameof(AddInfo)); } }
        private long _jourID;
        public long JourID { get { return _jourID; } set { _jourID = value; OnPropertyChanged(nameof(JourID)); } }
        private int? _dept;
        public int? Dept { get { return _dept; } set { _dept = value; OnPropertyChanged(nameof(Dept)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private decimal _discAmt;
        public decimal DiscAmt { get { return _discAmt; } set { _discAmt = value; OnPropertyChanged(nameof(DiscAmt)); } }
        private decimal _subTotal;
        public decimal SubTotal { get { return _subTotal; } set { _subTotal = value; OnPropertyChanged(nameof(SubTotal)); } }
        private decimal _vAT;
        public decimal VAT { get { return _vAT; } set { _vAT = value; OnPropertyChanged(nameof(VAT)); } }
        private decimal _discAmtF;
        public decimal DiscAmtF { get { return _discAmtF; } set { _discAmtF = value; OnPropertyChanged(nameof(DiscAmtF)); } }
        private decimal _subTotalF;
        public decimal SubTotalF { get { return _subTotalF; } set { _subTotalF = value; OnPropertyChanged(nameof(SubTotalF)); } }
        private decimal _vATF;
        public decimal VATF { get { return _vATF; } set { _vATF = value; OnPropertyChanged(nameof(VATF)); } }
        private decimal _totalF;
        public decimal TotalF { get { return _totalF; } set { _totalF = value; OnPropertyChanged(nameof(TotalF)); } }
        private string _salesName;
        public string SalesName { get { return _salesName; } set { _salesName = value; OnPropertyChanged(nameof(SalesName)); } }
        private decimal _exchange;
        public decimal Exchange { get { return _exchange; } set { _exchange = value; OnPropertyChanged(nameof(Exchange)); } }
        private string _term;
        public string Term { get { return _term; } set { _term = value; OnPropertyChanged(nameof(Term)); } }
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
        private string _vATNo;
        public string VATNo { get { return _vATNo; } set { _vATNo = value; OnPropertyChanged(nameof(VATNo)); } }
        private string _cNReasonCode;
        public string CNReasonCode { get { return _cNReasonCode; } set { _cNReasonCode = value; OnPropertyChanged(nameof(CNReasonCode)); } }
        private string _statusTypeCode;
        public string StatusTypeCode { get { return _statusTypeCode; } set { _statusTypeCode = value; OnPropertyChanged(nameof(StatusTypeCode)); } }
        private string _delMethodCode;
        public string DelMethodCode { get { return _delMethodCode; } set { _delMethodCode = value; OnPropertyChanged(nameof(DelMethodCode)); } }
        private decimal _discPerc;
        public decimal DiscPerc { get { return _discPerc; } set { _discPerc = value; OnPropertyChanged(nameof(DiscPerc)); } }
        private int _entID;
        public int EntID { get { return _entID; } set { _entID = value; OnPropertyChanged(nameof(EntID)); } }
        private string _invDocID;
        public string InvDocID { get { return _invDocID; } set { _invDocID = value; OnPropertyChanged(nameof(InvDocID)); } }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get { return _systemDate; } set { _systemDate = value; OnPropertyChanged(nameof(SystemDate)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private int _revisionNumber;
        public int RevisionNumber { get { return _revisionNumber; } set { _revisionNumber = value; OnPropertyChanged(nameof(RevisionNumber)); } }
        private int _module;
        public int Module { get { return _module; } set { _module = value; OnPropertyChanged(nameof(Module)); } }
        private DateTime _required;
        public DateTime Required { get { return _required; } set { _required = value; OnPropertyChanged(nameof(Required)); } }
        private string _soldTo;
        public string SoldTo { get { return _soldTo; } set { _soldTo = value; OnPropertyChanged(nameof(SoldTo)); } }
        private string _shipTo;
        public string ShipTo { get { return _shipTo; } set { _shipTo = value; OnPropertyChanged(nameof(ShipTo)); } }
        private string _notes;
        public string Notes { get { return _notes; } set { _notes = value; OnPropertyChanged(nameof(Notes)); } }
        private decimal _totalWeight;
        public decimal TotalWeight { get { return _totalWeight; } set { _totalWeight = value; OnPropertyChanged(nameof(TotalWeight)); } }
        private decimal _totalVolWeight;
        public decimal TotalVolWeight { get { return _totalVolWeight; } set { _totalVolWeight = value; OnPropertyChanged(nameof(TotalVolWeight)); } }
    }

    public partial class InvoiceDocSplitPmtEntity : BaseEntity
    {
        private string _paymentTypeName;
        public string PaymentTypeName { get { return _paymentTypeName; } set { _paymentTypeName = value; OnPropertyChanged(nameof(PaymentTypeName)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private decimal _totalF;
        public decimal TotalF { get { return _totalF; } set { _totalF = value; OnPropertyChanged(nameof(TotalF)); } }
    }

    public partial class InvoiceOrderDetailsEntity : BaseEntity
    {
        private bool _isRowSelected;
        public bool IsRowSelected { get { return _isRowSelected; } set { _isRowSelected = value; OnPropertyChanged(nameof(IsRowSelected)); } }
        private string _invDocID;
        public string InvDocID { get { return _invDocID; } set { _invDocID = value; OnPropertyChanged(nameof(InvDocID)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private DateTime _required;
        public DateTime Required { get { return _required; } set { _required = value; OnPropertyChanged(nameof(Required)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private string _deliveryMethod;
        public string DeliveryMethod { get { return _deliveryMethod; } set { _deliveryMethod = value; OnPropertyChanged(nameof(DeliveryMethod)); } }
        private string _custNumber;
        public string CustNumber { get { return _custNumber; } set { _custNumber = value; OnPropertyChanged(nameof(CustNumber)); } }
        private string _status;
        public string Status { get { return _status; } set { _status = value; OnPropertyChanged(nameof(Status)); } }
    }

    public partial class InvoiceOrderDocDTSerialEntity : BaseEntity
    {
        private string _status;
        public string Status { get { return _status; } set { _status = value; OnPropertyChanged(nameof(Status)); } }
        private bool _isExpiryDate;
        public bool IsExpiryDate { get { return _isExpiryDate; } set { _isExpiryDate = value; OnPropertyChanged(nameof(IsExpiryDate)); } }
        private int _serialLotType;
        public int SerialLotType { get { return _serialLotType; } set { _serialLotType = value; OnPropertyChanged(nameof(SerialLotType)); } }
        private string _serialNumber;
        public string SerialNumber { get { return _serialNumber; } set { _serialNumber = value; OnPropertyChanged(nameof(SerialNumber)); } }
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private string _unit;
        public string Unit { get { return _unit; } set { _unit = value; OnPropertyChanged(nameof(Unit)); } }
        private DateTime? _expiryDate;
        public DateTime? ExpiryDate { get { return _expiryDate; } set { _expiryDate = value; OnPropertyChanged(nameof(ExpiryDate)); } }
        private bool _isDimensionExist;
        public bool IsDimensionExist { get { return _isDimensionExist; } set { _isDimensionExist = value; OnPropertyChanged(nameof(IsDimensionExist)); } }
        private string _dimension;
        public string Dimension { get { return _dimension; } set { _dimension = value; OnPropertyChanged(nameof(Dimension)); } }
        private string _binID;
        public string BinID { get { return _binID; } set { _binID = value; OnPropertyChanged(nameof(BinID)); } }
        private string _binCode;
        public string BinCode { get { return _binCode; } set { _binCode = value; OnPropertyChanged(nameof(BinCode)); } }
    }

    public partial class ItemWeightListEntity : BaseEntity
    {
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private decimal _weight;
        public decimal Weight { get { return _weight; } set { _weight = value; OnPropertyChanged(nameof(Weight)); } }
        private decimal _volumetric;
        public decimal Volumetric { get { return _volumetric; } set { _volumetric = value; OnPropertyChanged(nameof(Volumetric)); } }
        private string _partDescription;
        public string PartDescription { get { return _partDescription; } set { _partDescription = value; OnPropertyChanged(nameof(PartDescription)); } }
        private string _unit;
        public string Unit { get { return _unit; } set { _unit = value; OnPropertyChanged(nameof(Unit)); } }
        private bool _isSummary;
        public bool IsSummary { get { return _isSummary; } set { _isSummary = value; OnPropertyChanged(nameof(IsSummary)); } }
    }

    public partial class JobTemplateDTEntity : BaseEntity
    {
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private int _itemType;
        public int ItemType { get { return _itemType; } set { _itemType = value; OnPropertyChanged(nameof(ItemType)); } }
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private decimal _lineDiscPerc;
        public decimal LineDiscPerc { get { return _lineDiscPerc; } set { _lineDiscPerc = value; OnPropertyChanged(nameof(LineDiscPerc)); } }
        private string _unit;
        public string Unit { get { return _unit; } set { _unit = value; OnPropertyChanged(nameof(Unit)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private string _partDesc;
        public string PartDesc { get { return _partDesc; } set { _partDesc = value; OnPropertyChanged(nameof(PartDesc)); } }
        private decimal _price;
        public decimal Price { get { return _price; } set { _price = value; OnPropertyChanged(nameof(Price)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private decimal _lineDiscAmt;
        public decimal LineDiscAmt { get { return _lineDiscAmt; } set { _lineDiscAmt = value; OnPropertyChanged(nameof(LineDiscAmt)); } }
        private string _typeDesc;
        public string TypeDesc { get { return _typeDesc; } set { _typeDesc = value; OnPropertyChanged(nameof(TypeDesc)); } }
        private string _extended;
        public string Extended { get { return _extended; } set { _extended = value; OnPropertyChanged(nameof(Extended)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private decimal _lineDiscAmtF;
        public decimal LineDiscAmtF { get { return _lineDiscAmtF; } set { _lineDiscAmtF = value; OnPropertyChanged(nameof(LineDiscAmtF)); } }
        private string _createdBy;
        public string CreatedBy { get { return _createdBy; } set { _createdBy = value; OnPropertyChanged(nameof(CreatedBy)); } }
        private string _updatedBy;
        public string UpdatedBy { get { return _updatedBy; } set { _updatedBy = value; OnPropertyChanged(nameof(UpdatedBy)); } }
        private decimal _buyoutCost;
        public decimal BuyoutCost { get { return _buyoutCost; } set { _buyoutCost = value; OnPropertyChanged(nameof(BuyoutCost)); } }
        private int _imageCount;
        public int ImageCount { get { return _imageCount; } set { _imageCount = value; OnPropertyChanged(nameof(ImageCount)); } }
    }

    public partial class JobTemplateEntity : BaseEntity
    {
        private long _jobTemplateID;
        public long JobTemplateID { get { return _jobTemplateID; } set { _jobTemplateID = value; OnPropertyChanged(nameof(JobTemplateID)); } }
        private string _jobTemplateCode;
        public string JobTemplateCode { get { return _jobTemplateCode; } set { _jobTemplateCode = value; OnPropertyChanged(nameof(JobTemplateCode)); } }
        private string _serviceableItemTypeCode;
        public string ServiceableItemTypeCode { get { return _serviceableItemTypeCode; } set { _serviceableItemTypeCode = value; OnPropertyChanged(nameof(ServiceableItemTypeCode)); } }
        private string _jobTemplateDescription;
        public string JobTemplateDescription { get { return _jobTemplateDescription; } set { _jobTemplateDescription = value; OnPropertyChanged(nameof(JobTemplateDescription)); } }
        private decimal _frequencyOfService;
        public decimal FrequencyOfService { get { return _frequencyOfService; } set { _frequencyOfService = value; OnPropertyChanged(nameof(FrequencyOfService)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private DateTime _createdDate;
        public DateTime CreatedDate { get { return _createdDate; } set { _createdDate = value; OnPropertyChanged(nameof(CreatedDate)); } }
        private string _notes;
        public string Notes { get { return _notes; } set { _notes = value; OnPropertyChanged(nameof(Notes)); } }
        private decimal _inventoryTotal;
        public decimal InventoryTotal { get { return _inventoryTotal; } set { _inventoryTotal = value; OnPropertyChanged(nameof(InventoryTotal)); } }
        private decimal _labourTotal;
        public decimal LabourTotal { get { return _labourTotal; } set { _labourTotal = value; OnPropertyChanged(nameof(LabourTotal)); } }
        private decimal _buyOutsTotal;
        public decimal BuyOutsTotal { get { return _buyOutsTotal; } set { _buyOutsTotal = value; OnPropertyChanged(nameof(BuyOutsTotal)); } }
        private decimal _recoveryTotal;
        public decimal RecoveryTotal { get { return _recoveryTotal; } set { _recoveryTotal = value; OnPropertyChanged(nameof(RecoveryTotal)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private decimal _inventoryTotalF;
        public decimal InventoryTotalF { get { return _inventoryTotalF; } set { _inventoryTotalF = value; OnPropertyChanged(nameof(InventoryTotalF)); } }
        private decimal _labourTotalF;
        public decimal LabourTotalF { get { return _labourTotalF; } set { _labourTotalF = value; OnPropertyChanged(nameof(LabourTotalF)); } }
        private decimal _buyOutsTotalF;
        public decimal BuyOutsTotalF { get { return _buyOutsTotalF; } set { _buyOutsTotalF = value; OnPropertyChanged(nameof(BuyOutsTotalF)); } }
        private decimal _recoveryTotalF;
        public decimal RecoveryTotalF { get { return _recoveryTotalF; } set { _recoveryTotalF = value; OnPropertyChanged(nameof(RecoveryTotalF)); } }
        private decimal _totalF;
        public decimal TotalF { get { return _totalF; } set { _totalF = value; OnPropertyChanged(nameof(TotalF)); } }
        private string _createdBy;
        public string CreatedBy { get { return _createdBy; } set { _createdBy = value; OnPropertyChanged(nameof(CreatedBy)); } }
        private string _code;
        public string Code { get { return _code; } set { _code = value; OnPropertyChanged(nameof(Code)); } }
        private string _companyName;
        public string CompanyName { get { return _companyName; } set { _companyName = value; OnPropertyChanged(nameof(CompanyName)); } }
    }

    public partial class JobTitleEntity : BaseEntity
    {
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
        private string _jobTitle;
        public string JobTitle { get { return _jobTitle; } set { _jobTitle = value; OnPropertyChanged(nameof(JobTitle)); } }
    }

    public partial class JournalEntryReportEntity : BaseEntity
    {
        private string _comment;
        public string Comment { get { return _comment; } set { _comment = value; OnPropertyChanged(nameof(Comment)); } }
        private string _debits;
        public string Debits { get { return _debits; } set { _debits = value; OnPropertyChanged(nameof(Debits)); } }
        private int _credits;
        public int Credits { get { return _credits; } set { _credits = value; OnPropertyChanged(nameof(Credits)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private string _source;
        public string Source { get { return _source; } set { _source = value; OnPropertyChanged(nameof(Source)); } }
        private string _gLNumber;
        public string GLNumber { get { return _gLNumber; } set { _gLNumber = value; OnPropertyChanged(nameof(GLNumber)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private long _jourID;
        public long JourID { get { return _jourID; } set { _jourID = value; OnPropertyChanged(nameof(JourID)); } }
    }

    public partial class JournalIdEntity : BaseEntity
    {
        private bool _isReversed;
        public bool IsReversed { get { return _isReversed; } set { _isReversed = value; OnPropertyChanged(nameof(IsReversed)); } }
        private bool _isDocReRated;
        public bool IsDocReRated { get { return _isDocReRated; } set { _isDocReRated = value; OnPropertyChanged(nameof(IsDocReRated)); } }
        private int _journalId;
        public int JournalId { get { return _journalId; } set { _journalId = value; OnPropertyChanged(nameof(JournalId)); } }
        private string _invoiceDocCount;
        public string InvoiceDocCount { get { return _invoiceDocCount; } set { _invoiceDocCount = value; OnPropertyChanged(nameof(InvoiceDocCount)); } }
    }

    public partial class KenyaCountryTransactionHelperEntity : BaseEntity
    {
        private string _address;
        public string Address { get { return _address; } set { _address = value; OnPropertyChanged(nameof(Address)); } }
        private string _docNumber;
        public string DocNumber { get { return _docNumber; } set { _docNumber = value; OnPropertyChanged(nameof(DocNumber)); } }
        private bool _isInvoice;
        public bool IsInvoice { get { return _isInvoice; } set { _isInvoice = value; OnPropertyChanged(nameof(IsInvoice)); } }
        private string _headquarters;
        public string Headquarters { get { return _headquarters; } set { _headquarters = value; OnPropertyChanged(nameof(Headquarters)); } }
        private string _postalCode;
        public string PostalCode { get { return _postalCode; } set { _postalCode = value; OnPropertyChanged(nameof(PostalCode)); } }
        private string _customerDescription;
        public string CustomerDescription { get { return _customerDescription; } set { _customerDescription = value; OnPropertyChanged(nameof(CustomerDescription)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private List<PriceListByStartEndDateEntity> _lines;
        public List<PriceListByStartEndDateEntity> Lines { get { return _lines; } set { _lines = value; OnPropertyChanged(nameof(Lines)); } }
        private decimal _discountAmount;
        public decimal DiscountAmount { get { return _discountAmount; } set { _discountAmount = value; OnPropertyChanged(nameof(DiscountAmount)); } }
        private decimal _discountPer;
        public decimal DiscountPer { get { return _discountPer; } set { _discountPer = value; OnPropertyChanged(nameof(DiscountPer)); } }
        private decimal _subTotal;
        public decimal SubTotal { get { return _subTotal; } set { _subTotal = value; OnPropertyChanged(nameof(SubTotal)); } }
        private decimal _taxAmount;
        public decimal TaxAmount { get { return _taxAmount; } set { _taxAmount = value; OnPropertyChanged(nameof(TaxAmount)); } }
        private string _customerName;
        public string CustomerName { get { return _customerName; } set { _customerName = value; OnPropertyChanged(nameof(CustomerName)); } }
        private string _exemptionNo;
        public string ExemptionNo { get { return _exemptionNo; } set { _exemptionNo = value; OnPropertyChanged(nameof(ExemptionNo)); } }
        private bool _isPOS;
        public bool IsPOS { get { return _isPOS; } set { _isPOS = value; OnPropertyChanged(nameof(IsPOS)); } }
        private DateTime _docDate;
        public DateTime DocDate { get { return _docDate; } set { _docDate = value; OnPropertyChanged(nameof(DocDate)); } }
        private string _currencyCode;
        public string CurrencyCode { get { return _currencyCode; } set { _currencyCode = value; OnPropertyChanged(nameof(CurrencyCode)); } }
        private string _originalDocNumber;
        public string OriginalDocNumber { get { return _originalDocNumber; } set { _originalDocNumber = value; OnPropertyChanged(nameof(OriginalDocNumber)); } }
        private string _returnsInvoiceNo;
        public string ReturnsInvoiceNo { get { return _returnsInvoiceNo; } set { _returnsInvoiceNo = value; OnPropertyChanged(nameof(ReturnsInvoiceNo)); } }
        private string _kenyaCustPin;
        public string KenyaCustPin { get { return _kenyaCustPin; } set { _kenyaCustPin = value; OnPropertyChanged(nameof(KenyaCustPin)); } }
        private string _rIN;
        public string RIN { get { return _rIN; } set { _rIN = value; OnPropertyChanged(nameof(RIN)); } }
        private string _sarTyCd;
        public string sarTyCd { get { return _sarTyCd; } set { _sarTyCd = value; OnPropertyChanged(nameof(sarTyCd)); } }
    }

    public partial class KenyaLinesEntity : BaseEntity
    {
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private decimal _price;
        public decimal Price { get { return _price; } set { _price = value; OnPropertyChanged(nameof(Price)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private string _lineDiscPer;
        public string LineDiscPer { get { return _lineDiscPer; } set { _lineDiscPer = value; OnPropertyChanged(nameof(LineDiscPer)); } }
        private decimal _lineDiscAmount;
        public decimal LineDiscAmount { get { return _lineDiscAmount; } set { _lineDiscAmount = value; OnPropertyChanged(nameof(LineDiscAmount)); } }
        private decimal _taxRate;
        public decimal TaxRate { get { return _taxRate; } set { _taxRate = value; OnPropertyChanged(nameof(TaxRate)); } }
        private bool _isInclusive;
        public bool IsInclusive { get { return _isInclusive; } set { _isInclusive = value; OnPropertyChanged(nameof(IsInclusive)); } }
        private string _unit;
        public string Unit { get { return _unit; } set { _unit = value; OnPropertyChanged(nameof(Unit)); } }
        private string _hSCode;
        public string HSCode { get { return _hSCode; } set { _hSCode = value; OnPropertyChanged(nameof(HSCode)); } }
        private string _hSDesc;
        public string HSDesc { get { return _hSDesc; } set { _hSDesc = value; OnPropertyChanged(nameof(HSDesc)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private decimal _lineTaxAmount;
        public decimal LineTaxAmount { get { return _lineTaxAmount; } set { _lineTaxAmount = value; OnPropertyChanged(nameof(LineTaxAmount)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private bool _isDiscountTax;
        public bool IsDiscountTax { get { return _isDiscountTax; } set { _isDiscountTax = value; OnPropertyChanged(nameof(IsDiscountTax)); } }
    }

    public partial class KenyaSendCustomerRequestEntity : BaseEntity
    {
        private string _custNo;
        public string custNo { get { return _custNo; } set { _custNo = value; OnPropertyChanged(nameof(custNo)); } }
        private string _custNm;
        public string custNm { get { return _custNm; } set { _custNm = value; OnPropertyChanged(nameof(custNm)); } }
        private string _custTin;
        public string custTin { get { return _custTin; } set { _custTin = value; OnPropertyChanged(nameof(custTin)); } }
        private string _adrs;
        public string adrs { get { return _adrs; } set { _adrs = value; OnPropertyChanged(nameof(adrs)); } }
        private string _telNo;
        public string telNo { get { return _telNo; } set { _telNo = value; OnPropertyChanged(nameof(telNo)); } }
        private string _email;
        public string email { get { return _email; } set { _email = value; OnPropertyChanged(nameof(email)); } }
        private string _faxNo;
        public string faxNo { get { return _faxNo; } set { _faxNo = value; OnPropertyChanged(nameof(faxNo)); } }
        private string _useYn;
        public string useYn { get { return _useYn; } set { _useYn = value; OnPropertyChanged(nameof(useYn)); } }
        private string _remark;
        public string remark { get { return _remark; } set { _remark = value; OnPropertyChanged(nameof(remark)); } }
        private string _regrNm;
        public string regrNm { get { return _regrNm; } set { _regrNm = value; OnPropertyChanged(nameof(regrNm)); } }
        private string _regrId;
        public string regrId { get { return _regrId; } set { _regrId = value; OnPropertyChanged(nameof(regrId)); } }
        private string _modrNm;
        public string modrNm { get { return _modrNm; } set { _modrNm = value; OnPropertyChanged(nameof(modrNm)); } }
        private string _modrId;
        public string modrId { get { return _modrId; } set { _modrId = value; OnPropertyChanged(nameof(modrId)); } }
    }

    public partial class KenyaStatusPropertyEntity : BaseEntity
    {
        private bool _isActive;
        public bool IsActive { get { return _isActive; } set { _isActive = value; OnPropertyChanged(nameof(IsActive)); } }
        private string _name;
        public string Name { get { return _name; } set { _name = value; OnPropertyChanged(nameof(Name)); } }
    }

    public partial class LastIDEntity : BaseEntity
    {
        private string _invNumber;
        public string InvNumber { get { return _invNumber; } set { _invNumber = value; OnPropertyChanged(nameof(InvNumber)); } }
        private string _cNNumber;
        public string CNNumber { get { return _cNNumber; } set { _cNNumber = value; OnPropertyChanged(nameof(CNNumber)); } }
        private string _sONumber;
        public string SONumber { get { return _sONumber; } set { _sONumber = value; OnPropertyChanged(nameof(SONumber)); } }
        private string _lBNumber;
        public string LBNumber { get { return _lBNumber; } set { _lBNumber = value; OnPropertyChanged(nameof(LBNumber)); } }
        private string _quoteNumber;
        public string QuoteNumber { get { return _quoteNumber; } set { _quoteNumber = value; OnPropertyChanged(nameof(QuoteNumber)); } }
        private string _cRNumber;
        public string CRNumber { get { return _cRNumber; } set { _cRNumber = value; OnPropertyChanged(nameof(CRNumber)); } }
        private long _wQNumber;
        public long WQNumber { get { return _wQNumber; } set { _wQNumber = value; OnPropertyChanged(nameof(WQNumber)); } }
        private long _pJBNumber;
        public long PJBNumber { get { return _pJBNumber; } set { _pJBNumber = value; OnPropertyChanged(nameof(PJBNumber)); } }
        private long _iJBNumber;
        public long IJBNumber { get { return _iJBNumber; } set { _iJBNumber = value; OnPropertyChanged(nameof(IJBNumber)); } }
        private long _rCNumber;
        public long RCNumber { get { return _rCNumber; } set { _rCNumber = value; OnPropertyChanged(nameof(RCNumber)); } }
        private string _dANumber;
        public string DANumber { get { return _dANumber; } set { _dANumber = value; OnPropertyChanged(nameof(DANumber)); } }
        private long _pINumber;
        public long PINumber { get { return _pINumber; } set { _pINumber = value; OnPropertyChanged(nameof(PINumber)); } }
        private string _pONumber;
        public string PONumber { get { return _pONumber; } set { _pONumber = value; OnPropertyChanged(nameof(PONumber)); } }
        private long _dPNumber;
        public long DPNumber { get { return _dPNumber; } set { _dPNumber = value; OnPropertyChanged(nameof(DPNumber)); } }
        private long _jENumber;
        public long JENumber { get { return _jENumber; } set { _jENumber = value; OnPropertyChanged(nameof(JENumber)); } }
        private long _dNNumber;
        public long DNNumber { get { return _dNNumber; } set { _dNNumber = value; OnPropertyChanged(nameof(DNNumber)); } }
        private long _rQNumber;
        public long RQNumber { get { return _rQNumber; } set { _rQNumber = value; OnPropertyChanged(nameof(RQNumber)); } }
        private string _quSysNumber;
        public string QuSysNumber { get { return _quSysNumber; } set { _quSysNumber = value; OnPropertyChanged(nameof(QuSysNumber)); } }
        private long _gVNumber;
        public long GVNumber { get { return _gVNumber; } set { _gVNumber = value; OnPropertyChanged(nameof(GVNumber)); } }
        private long _tKNumber;
        public long TKNumber { get { return _tKNumber; } set { _tKNumber = value; OnPropertyChanged(nameof(TKNumber)); } }
        private long _sHNumber;
        public long SHNumber { get { return _sHNumber; } set { _sHNumber = value; OnPropertyChanged(nameof(SHNumber)); } }
        private long _mSNumber;
        public long MSNumber { get { return _mSNumber; } set { _mSNumber = value; OnPropertyChanged(nameof(MSNumber)); } }
        private long _rFQNumber;
        public long RFQNumber { get { return _rFQNumber; } set { _rFQNumber = value; OnPropertyChanged(nameof(RFQNumber)); } }
        private long _pSNumber;
        public long PSNumber { get { return _pSNumber; } set { _pSNumber = value; OnPropertyChanged(nameof(PSNumber)); } }
        private long _wONumber;
        public long WONumber { get { return _wONumber; } set { _wONumber = value; OnPropertyChanged(nameof(WONumber)); } }
        private long _jBNumber;
        public long JBNumber { get { return _jBNumber; } set { _jBNumber = value; OnPropertyChanged(nameof(JBNumber)); } }
        private long _wPNumber;
        public long WPNumber { get { return _wPNumber; } set { _wPNumber = value; OnPropertyChanged(nameof(WPNumber)); } }
        private long _iWONumber;
        public long IWONumber { get { return _iWONumber; } set { _iWONumber = value; OnPropertyChanged(nameof(IWONumber)); } }
        private string _pYNumber;
        public string PYNumber { get { return _pYNumber; } set { _pYNumber = value; OnPropertyChanged(nameof(PYNumber)); } }
        private long _cBNumber;
        public long CBNumber { get { return _cBNumber; } set { _cBNumber = value; OnPropertyChanged(nameof(CBNumber)); } }
        private long _pRONumber;
        public long PRONumber { get { return _pRONumber; } set { _pRONumber = value; OnPropertyChanged(nameof(PRONumber)); } }
        private long _bMNumber;
        public long BMNumber { get { return _bMNumber; } set { _bMNumber = value; OnPropertyChanged(nameof(BMNumber)); } }
        private long _bMINumber;
        public long BMINumber { get { return _bMINumber; } set { _bMINumber = value; OnPropertyChanged(nameof(BMINumber)); } }
        private string _sINumber;
        public string SINumber { get { return _sINumber; } set { _sINumber = value; OnPropertyChanged(nameof(SINumber)); } }
        private long _iRNumber;
        public long IRNumber { get { return _iRNumber; } set { _iRNumber = value; OnPropertyChanged(nameof(IRNumber)); } }
        private long _gLANumber;
        public long GLANumber { get { return _gLANumber; } set { _gLANumber = value; OnPropertyChanged(nameof(GLANumber)); } }
        private long _xMLATNumber;
        public long XMLATNumber { get { return _xMLATNumber; } set { _xMLATNumber = value; OnPropertyChanged(nameof(XMLATNumber)); } }
        private long _xMLOXNumber;
        public long XMLOXNumber { get { return _xMLOXNumber; } set { _xMLOXNumber = value; OnPropertyChanged(nameof(XMLOXNumber)); } }
        private long _xMLRXNumber;
        public long XMLRXNumber { get { return _xMLRXNumber; } set { _xMLRXNumber = value; OnPropertyChanged(nameof(XMLRXNumber)); } }
        private string _setIsEditedFlag;
        public string SetIsEditedFlag { get { return _setIsEditedFlag; } set { _setIsEditedFlag = value; OnPropertyChanged(nameof(SetIsEditedFlag)); } }
    }

    public partial class LineDimensionProfileEntity : BaseEntity
    {
        private Guid _docGUID;
        public Guid DocGUID { get { return _docGUID; } set { _docGUID = value; OnPropertyChanged(nameof(DocGUID)); } }
        private List<ProfileItemEntity> _profileItems;
        public List<ProfileItemEntity> ProfileItems { get { return _profileItems; } set { _profileItems = value; OnPropertyChanged(nameof(ProfileItems)); } }
    }

    public partial class LinkedAccLabelDynamicEntity : BaseEntity
    {
        private string _customLabel;
        public string CustomLabel { get { return _customLabel; } set { _customLabel = value; OnPropertyChanged(nameof(CustomLabel)); } }
        private bool _linkREarnings;
        public bool LinkREarnings { get { return _linkREarnings; } set { _linkREarnings = value; OnPropertyChanged(nameof(LinkREarnings)); } }
        private bool _linkCEarnings;
        public bool LinkCEarnings { get { return _linkCEarnings; } set { _linkCEarnings = value; OnPropertyChanged(nameof(LinkCEarnings)); } }
        private bool _defBank;
        public bool DefBank { get { return _defBank; } set { _defBank = value; OnPropertyChanged(nameof(DefBank)); } }
        private bool _linkAP;
        public bool LinkAP { get { return _linkAP; } set { _linkAP = value; OnPropertyChanged(nameof(LinkAP)); } }
        private bool _linkAR;
        public bool LinkAR { get { return _linkAR; } set { _linkAR = value; OnPropertyChanged(nameof(LinkAR)); } }
    }

    public partial class LinkedAccountSaveRequestEntity : BaseEntity
    {
        private decimal _aRBalance;
        public decimal ARBalance { get { return _aRBalance; } set { _aRBalance = value; OnPropertyChanged(nameof(ARBalance)); } }
        private decimal _depositBalance;
        public decimal DepositBalance { get { return _depositBalance; } set { _depositBalance = value; OnPropertyChanged(nameof(DepositBalance)); } }
        private decimal _aPBalance;
        public decimal APBalance { get { return _aPBalance; } set { _aPBalance = value; OnPropertyChanged(nameof(APBalance)); } }
        private decimal _prepayBalance;
        public decimal PrepayBalance { get { return _prepayBalance; } set { _prepayBalance = value; OnPropertyChanged(nameof(PrepayBalance)); } }
        private string _sQGLNumber;
        public string SQGLNumber { get { return _sQGLNumber; } set { _sQGLNumber = value; OnPropertyChanged(nameof(SQGLNumber)); } }
        private bool _isCurrentYearTable;
        public bool IsCurrentYearTable { get { return _isCurrentYearTable; } set { _isCurrentYearTable = value; OnPropertyChanged(nameof(IsCurrentYearTable)); } }
        private bool _linkREarnings;
        public bool LinkREarnings { get { return _linkREarnings; } set { _linkREarnings = value; OnPropertyChanged(nameof(LinkREarnings)); } }
        private bool _linkCEarnings;
        public bool LinkCEarnings { get { return _linkCEarnings; } set { _linkCEarnings = value; OnPropertyChanged(nameof(LinkCEarnings)); } }
        private bool _linkAP;
        public bool LinkAP { get { return _linkAP; } set { _linkAP = value; OnPropertyChanged(nameof(LinkAP)); } }
        private string _linkPurDisc;
        public string LinkPurDisc { get { return _linkPurDisc; } set { _linkPurDisc = value; OnPropertyChanged(nameof(LinkPurDisc)); } }
        private bool _linkAR;
        public bool LinkAR { get { return _linkAR; } set { _linkAR = value; OnPropertyChanged(nameof(LinkAR)); } }
        private string _linkSalesDisc;
        public string LinkSalesDisc { get { return _linkSalesDisc; } set { _linkSalesDisc = value; OnPropertyChanged(nameof(LinkSalesDisc)); } }
        private string _linkAssCosts;
        public string LinkAssCosts { get { return _linkAssCosts; } set { _linkAssCosts = value; OnPropertyChanged(nameof(LinkAssCosts)); } }
        private string _linkAdjWriteOff;
        public string LinkAdjWriteOff { get { return _linkAdjWriteOff; } set { _linkAdjWriteOff = value; OnPropertyChanged(nameof(LinkAdjWriteOff)); } }
        private bool _defBank;
        public bool DefBank { get { return _defBank; } set { _defBank = value; OnPropertyChanged(nameof(DefBank)); } }
        private bool _linkPrePay;
        public bool LinkPrePay { get { return _linkPrePay; } set { _linkPrePay = value; OnPropertyChanged(nameof(LinkPrePay)); } }
        private bool _linkDeposit;
        public bool LinkDeposit { get { return _linkDeposit; } set { _linkDeposit = value; OnPropertyChanged(nameof(LinkDeposit)); } }
        private string _linkExchange;
        public string LinkExchange { get { return _linkExchange; } set { _linkExchange = value; OnPropertyChanged(nameof(LinkExchange)); } }
        private string _linkGRV;
        public string LinkGRV { get { return _linkGRV; } set { _linkGRV = value; OnPropertyChanged(nameof(LinkGRV)); } }
        private string _linkAddCost;
        public string LinkAddCost { get { return _linkAddCost; } set { _linkAddCost = value; OnPropertyChanged(nameof(LinkAddCost)); } }
        private string _linkDelAdvice;
        public string LinkDelAdvice { get { return _linkDelAdvice; } set { _linkDelAdvice = value; OnPropertyChanged(nameof(LinkDelAdvice)); } }
        private string _linkWIP;
        public string LinkWIP { get { return _linkWIP; } set { _linkWIP = value; OnPropertyChanged(nameof(LinkWIP)); } }
        private string _linkManStandardCost;
        public string LinkManStandardCost { get { return _linkManStandardCost; } set { _linkManStandardCost = value; OnPropertyChanged(nameof(LinkManStandardCost)); } }
        private string _workshopLinkWIP;
        public string WorkshopLinkWIP { get { return _workshopLinkWIP; } set { _workshopLinkWIP = value; OnPropertyChanged(nameof(WorkshopLinkWIP)); } }
        private string _goodsInTransit;
        public string GoodsInTransit { get { return _goodsInTransit; } set { _goodsInTransit = value; OnPropertyChanged(nameof(GoodsInTransit)); } }
        private DateTime _aRJournalDate;
        public DateTime ARJournalDate { get { return _aRJournalDate; } set { _aRJournalDate = value; OnPropertyChanged(nameof(ARJournalDate)); } }
        private string _oldARAccount;
        public string OldARAccount { get { return _oldARAccount; } set { _oldARAccount = value; OnPropertyChanged(nameof(OldARAccount)); } }
        private DateTime _depositJournalDate;
        public DateTime DepositJournalDate { get { return _depositJournalDate; } set { _depositJournalDate = value; OnPropertyChanged(nameof(DepositJournalDate)); } }
        private string _oldDepositAccount;
        public string OldDepositAccount { get { return _oldDepositAccount; } set { _oldDepositAccount = value; OnPropertyChanged(nameof(OldDepositAccount)); } }
        private DateTime _aPJournalDate;
        public DateTime APJournalDate { get { return _aPJournalDate; } set { _aPJournalDate = value; OnPropertyChanged(nameof(APJournalDate)); } }
        private string _oldAPAccount;
        public string OldAPAccount { get { return _oldAPAccount; } set { _oldAPAccount = value; OnPropertyChanged(nameof(OldAPAccount)); } }
        private DateTime _prepayJournalDate;
        public DateTime PrepayJournalDate { get { return _prepayJournalDate; } set { _prepayJournalDate = value; OnPropertyChanged(nameof(PrepayJournalDate)); } }
        private string _oldPrepayAccount;
        public string OldPrepayAccount { get { return _oldPrepayAccount; } set { _oldPrepayAccount = value; OnPropertyChanged(nameof(OldPrepayAccount)); } }
        private string _pL_HomeCurrencyCode;
        public string PL_HomeCurrencyCode { get { return _pL_HomeCurrencyCode; } set { _pL_HomeCurrencyCode = value; OnPropertyChanged(nameof(PL_HomeCurrencyCode)); } }
        private string _currentUser;
        public string CurrentUser { get { return _currentUser; } set { _currentUser = value; OnPropertyChanged(nameof(CurrentUser)); } }
    }

    public partial class LinkedAccountsSaveResultEntity : BaseEntity
    {
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _gLNumber;
        public string GLNumber { get { return _gLNumber; } set { _gLNumber = value; OnPropertyChanged(nameof(GLNumber)); } }
    }

    public partial class LoadInvForeCastingCustomEntity : BaseEntity
    {
        private bool _selectAll;
        public bool SelectAll { get { return _selectAll; } set { _selectAll = value; OnPropertyChanged(nameof(SelectAll)); } }
        private decimal _adjustedDisplayDaily;
        public decimal AdjustedDisplayDaily { get { return _adjustedDisplayDaily; } set { _adjustedDisplayDaily = value; OnPropertyChanged(nameof(AdjustedDisplayDaily)); } }
        private DateTime _orderLeadTime;
        public DateTime OrderLeadTime { get { return _orderLeadTime; } set { _orderLeadTime = value; OnPropertyChanged(nameof(OrderLeadTime)); } }
        private decimal _daysSalesinStock;
        public decimal DaysSalesinStock { get { return _daysSalesinStock; } set { _daysSalesinStock = value; OnPropertyChanged(nameof(DaysSalesinStock)); } }
        private bool _isVisible;
        public bool IsVisible { get { return _isVisible; } set { _isVisible = value; OnPropertyChanged(nameof(IsVisible)); } }
        private string _displayNewMinimunLevel;
        public string DisplayNewMinimunLevel { get { return _displayNewMinimunLevel; } set { _displayNewMinimunLevel = value; OnPropertyChanged(nameof(DisplayNewMinimunLevel)); } }
        private string _safetyFactorPer;
        public string SafetyFactorPer { get { return _safetyFactorPer; } set { _safetyFactorPer = value; OnPropertyChanged(nameof(SafetyFactorPer)); } }
        private decimal _displayNewMaxQty;
        public decimal DisplayNewMaxQty { get { return _displayNewMaxQty; } set { _displayNewMaxQty = value; OnPropertyChanged(nameof(DisplayNewMaxQty)); } }
        private bool _inclInvForecast;
        public bool InclInvForecast { get { return _inclInvForecast; } set { _inclInvForecast = value; OnPropertyChanged(nameof(InclInvForecast)); } }
        private string _maxLevel;
        public string MaxLevel { get { return _maxLevel; } set { _maxLevel = value; OnPropertyChanged(nameof(MaxLevel)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _displayMinimumLevel;
        public string DisplayMinimumLevel { get { return _displayMinimumLevel; } set { _displayMinimumLevel = value; OnPropertyChanged(nameof(DisplayMinimumLevel)); } }
        private string _displayMaxLevel;
        public string DisplayMaxLevel { get { return _displayMaxLevel; } set { _displayMaxLevel = value; OnPropertyChanged(nameof(DisplayMaxLevel)); } }
        private bool _isCompanyChecked;
        public bool IsCompanyChecked { get { return _isCompanyChecked; } set { _isCompanyChecked = value; OnPropertyChanged(nameof(IsCompanyChecked)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private decimal _displayDaily;
        public decimal DisplayDaily { get { return _displayDaily; } set { _displayDaily = value; OnPropertyChanged(nameof(DisplayDaily)); } }
        private string _minimumLevel;
        public string MinimumLevel { get { return _minimumLevel; } set { _minimumLevel = value; OnPropertyChanged(nameof(MinimumLevel)); } }
        private string _tblInvExt_decMinimumLevel;
        public string tblInvExt_decMinimumLevel { get { return _tblInvExt_decMinimumLevel; } set { _tblInvExt_decMinimumLevel = value; OnPropertyChanged(nameof(tblInvExt_decMinimumLevel)); } }
        private string _tblInvExt_decMaxLevel;
        public string tblInvExt_decMaxLevel { get { return _tblInvExt_decMaxLevel; } set { _tblInvExt_decMaxLevel = value; OnPropertyChanged(nameof(tblInvExt_decMaxLevel)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
    }

    public partial class MSysVariablesEntity : BaseEntity
    {
        private bool _pL_POSTouchscreen;
        public bool PL_POSTouchscreen { get { return _pL_POSTouchscreen; } set { _pL_POSTouchscreen = value; OnPropertyChanged(nameof(PL_POSTouchscreen)); } }
    }

    public partial class ManJobEntity : BaseEntity
    {
    }

    public partial class ManWIPCompInvSerialEntity : BaseEntity
    {
        private bool _isExpiryDate;
        public bool IsExpiryDate { get { return _isExpiryDate; } set { _isExpiryDate = value; OnPropertyChanged(nameof(IsExpiryDate)); } }
        private string _binId;
        public string BinId { get { return _binId; } set { _binId = value; OnPropertyChanged(nameof(BinId)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private string _serialNumber;
        public string SerialNumber { get { return _serialNumber; } set { _serialNumber = value; OnPropertyChanged(nameof(SerialNumber)); } }
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private string _unit;
        public string Unit { get { return _unit; } set { _unit = value; OnPropertyChanged(nameof(Unit)); } }
        private DateTime? _expiryDate;
        public DateTime? ExpiryDate { get { return _expiryDate; } set { _expiryDate = value; OnPropertyChanged(nameof(ExpiryDate)); } }
        private string _invSerialType;
        public string InvSerialType { get { return _invSerialType; } set { _invSerialType = value; OnPropertyChanged(nameof(InvSerialType)); } }
        private int _serialLotType;
        public int SerialLotType { get { return _serialLotType; } set { _serialLotType = value; OnPropertyChanged(nameof(SerialLotType)); } }
    }

    public partial class ManufactureBOMEntity : BaseEntity
    {
        private string _bOMPartNumber;
        public string BOMPartNumber { get { return _bOMPartNumber; } set { _bOMPartNumber = value; OnPropertyChanged(nameof(BOMPartNumber)); } }
        private string _byProdCompInvPartNumber;
        public string ByProdCompInvPartNumber { get { return _byProdCompInvPartNumber; } set { _byProdCompInvPartNumber = value; OnPropertyChanged(nameof(ByProdCompInvPartNumber)); } }
    }

    public partial class MapTaxCodeEntity : BaseEntity
    {
        private string _taxCodeSales;
        public string TaxCodeSales { get { return _taxCodeSales; } set { _taxCodeSales = value; OnPropertyChanged(nameof(TaxCodeSales)); } }
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private string _taxName;
        public string TaxName { get { return _taxName; } set { _taxName = value; OnPropertyChanged(nameof(TaxName)); } }
        private decimal _rate;
        public decimal Rate { get { return _rate; } set { _rate = value; OnPropertyChanged(nameof(Rate)); } }
        private string _taxCodePurchases;
        public string TaxCodePurchases { get { return _taxCodePurchases; } set { _taxCodePurchases = value; OnPropertyChanged(nameof(TaxCodePurchases)); } }
        private string _exclusive;
        public string Exclusive { get { return _exclusive; } set { _exclusive = value; OnPropertyChanged(nameof(Exclusive)); } }
    }

    public partial class OpenItemEntity : BaseEntity
    {
        private DateTime _dDate;
        public DateTime dDate { get { return _dDate; } set { _dDate = value; OnPropertyChanged(nameof(dDate)); } }
        private string _matchRef;
        public string MatchRef { get { return _matchRef; } set { _matchRef = value; OnPropertyChanged(nameof(MatchRef)); } }
        private string _cSCode;
        public string CSCode { get { return _cSCode; } set { _cSCode = value; OnPropertyChanged(nameof(CSCode)); } }
        private decimal _oIBalance;
        public decimal OIBalance { get { return _oIBalance; } set { _oIBalance = value; OnPropertyChanged(nameof(OIBalance)); } }
        private decimal _oICurrBalance;
        public decimal OICurrBalance { get { return _oICurrBalance; } set { _oICurrBalance = value; OnPropertyChanged(nameof(OICurrBalance)); } }
        private bool _useLocalCurrency;
        public bool UseLocalCurrency { get { return _useLocalCurrency; } set { _useLocalCurrency = value; OnPropertyChanged(nameof(UseLocalCurrency)); } }
    }

    public partial class OpenItemInvEntity : BaseEntity
    {
        private string _itemCode;
        public string ItemCode { get { return _itemCode; } set { _itemCode = value; OnPropertyChanged(nameof(ItemCode)); } }
        private string _storeCode;
        public string StoreCode { get { return _storeCode; } set { _storeCode = value; OnPropertyChanged(nameof(StoreCode)); } }
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private decimal _costThis12;
        public decimal CostThis12 { get { return _costThis12; } set { _costThis12 = value; OnPropertyChanged(nameof(CostThis12)); } }
        private DateTime _lastPurchDate;
        public DateTime LastPurchDate { get { return _lastPurchDate; } set { _lastPurchDate = value; OnPropertyChanged(nameof(LastPurchDate)); } }
        private DateTime _lastInvDate;
        public DateTime LastInvDate { get { return _lastInvDate; } set { _lastInvDate = value; OnPropertyChanged(nameof(LastInvDate)); } }
    }

    public partial class OpeningBalanceEntity : BaseEntity
    {
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private string _name;
        public string Name { get { return _name; } set { _name = value; OnPropertyChanged(nameof(Name)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private DateTime _dueDate;
        public DateTime DueDate { get { return _dueDate; } set { _dueDate = value; OnPropertyChanged(nameof(DueDate)); } }
        private string _invNo;
        public string InvNo { get { return _invNo; } set { _invNo = value; OnPropertyChanged(nameof(InvNo)); } }
        private decimal _amountF;
        public decimal AmountF { get { return _amountF; } set { _amountF = value; OnPropertyChanged(nameof(AmountF)); } }
        private int? _dept;
        public int? Dept { get { return _dept; } set { _dept = value; OnPropertyChanged(nameof(Dept)); } }
        private string _term;
        public string Term { get { return _term; } set { _term = value; OnPropertyChanged(nameof(Term)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private string _amountFormatted;
        public string AmountFormatted { get { return _amountFormatted; } set { _amountFormatted = value; OnPropertyChanged(nameof(AmountFormatted)); } }
        private int _transType;
        public int TransType { get { return _transType; } set { _transType = value; OnPropertyChanged(nameof(TransType)); } }
        private decimal _discAvail;
        public decimal DiscAvail { get { return _discAvail; } set { _discAvail = value; OnPropertyChanged(nameof(DiscAvail)); } }
        private decimal _discAvailF;
        public decimal DiscAvailF { get { return _discAvailF; } set { _discAvailF = value; OnPropertyChanged(nameof(DiscAvailF)); } }
        private DateTime _discExpires;
        public DateTime DiscExpires { get { return _discExpires; } set { _discExpires = value; OnPropertyChanged(nameof(DiscExpires)); } }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get { return _systemDate; } set { _systemDate = value; OnPropertyChanged(nameof(SystemDate)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private int _transTypeDT;
        public int TransTypeDT { get { return _transTypeDT; } set { _transTypeDT = value; OnPropertyChanged(nameof(TransTypeDT)); } }
        private DateTime _currentYearBegan;
        public DateTime CurrentYearBegan { get { return _currentYearBegan; } set { _currentYearBegan = value; OnPropertyChanged(nameof(CurrentYearBegan)); } }
        private string _invPDocID;
        public string InvPDocID { get { return _invPDocID; } set { _invPDocID = value; OnPropertyChanged(nameof(InvPDocID)); } }
        private string _deliveryCostFormatted;
        public string DeliveryCostFormatted { get { return _deliveryCostFormatted; } set { _deliveryCostFormatted = value; OnPropertyChanged(nameof(DeliveryCostFormatted)); } }
    }

    public partial class OpeningBalanceInvEntity : BaseEntity
    {
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private int _adjVal;
        public int AdjVal { get { return _adjVal; } set { _adjVal = value; OnPropertyChanged(nameof(AdjVal)); } }
        private decimal _adjQty;
        public decimal AdjQty { get { return _adjQty; } set { _adjQty = value; OnPropertyChanged(nameof(AdjQty)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
    }

    public partial class OptBagSizeEntity : BaseEntity
    {
        private string _bagSize;
        public string BagSize { get { return _bagSize; } set { _bagSize = value; OnPropertyChanged(nameof(BagSize)); } }
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
    }

    public partial class OptDocLinesGridDataFillEntity : BaseEntity
    {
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
        private string _number;
        public string Number { get { return _number; } set { _number = value; OnPropertyChanged(nameof(Number)); } }
        private string _docID;
        public string DocID { get { return _docID; } set { _docID = value; OnPropertyChanged(nameof(DocID)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
    }

    public partial class OptFieldValueEntity : BaseEntity
    {
    }

    public partial class OptFieldsEntity : BaseEntity
    {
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
        private string _recDoc9;
        public string RecDoc9 { get { return _recDoc9; } set { _recDoc9 = value; OnPropertyChanged(nameof(RecDoc9)); } }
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
        private string _delVehicle1;
        public string DelVehicle1 { get { return _delVehicle1; } set { _delVehicle1 = value; OnPropertyChanged(nameof(DelVehicle1)); } }
        private string _delVehicle2;
        public string DelVehicle2 { get { return _delVehicle2; } set { _delVehicle2 = value; OnPropertyChanged(nameof(DelVehicle2)); } }
        private string _delVehicle3;
        public string DelVehicle3 { get { return _delVehicle3; } set { _delVehicle3 = value; OnPropertyChanged(nameof(DelVehicle3)); } }
        private string _delDriver1;
        public string DelDriver1 { get { return _delDriver1; } set { _delDriver1 = value; OnPropertyChanged(nameof(DelDriver1)); } }
        private string _delDriver2;
        public string DelDriver2 { get { return _delDriver2; } set { _delDriver2 = value; OnPropertyChanged(nameof(DelDriver2)); } }
        private string _delDriver3;
        public string DelDriver3 { get { return _delDriver3; } set { _delDriver3 = value; OnPropertyChanged(nameof(DelDriver3)); } }
        private string _delRoute1;
        public string DelRoute1 { get { return _delRoute1; } set { _delRoute1 = value; OnPropertyChanged(nameof(DelRoute1)); } }
        private string _delRoute2;
        public string DelRoute2 { get { return _delRoute2; } set { _delRoute2 = value; OnPropertyChanged(nameof(DelRoute2)); } }
        private string _delRoute3;
        public string DelRoute3 { get { return _delRoute3; } set { _delRoute3 = value; OnPropertyChanged(nameof(DelRoute3)); } }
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
        private string _fA1;
        public string FA1 { get { return _fA1; } set { _fA1 = value; OnPropertyChanged(nameof(FA1)); } }
        private string _fA2;
        public string FA2 { get { return _fA2; } set { _fA2 = value; OnPropertyChanged(nameof(FA2)); } }
        private string _fA3;
        public string FA3 { get { return _fA3; } set { _fA3 = value; OnPropertyChanged(nameof(FA3)); } }
        private string _fA4;
        public string FA4 { get { return _fA4; } set { _fA4 = value; OnPropertyChanged(nameof(FA4)); } }
        private string _fA5;
        public string FA5 { get { return _fA5; } set { _fA5 = value; OnPropertyChanged(nameof(FA5)); } }
        private string _fA6;
        public string FA6 { get { return _fA6; } set { _fA6 = value; OnPropertyChanged(nameof(FA6)); } }
        private string _fA7;
        public string FA7 { get { return _fA7; } set { _fA7 = value; OnPropertyChanged(nameof(FA7)); } }
        private string _fA8;
        public string FA8 { get { return _fA8; } set { _fA8 = value; OnPropertyChanged(nameof(FA8)); } }
        private string _fA9;
        public string FA9 { get { return _fA9; } set { _fA9 = value; OnPropertyChanged(nameof(FA9)); } }
        private string _fA10;
        public string FA10 { get { return _fA10; } set { _fA10 = value; OnPropertyChanged(nameof(FA10)); } }
        private string _fA11;
        public string FA11 { get { return _fA11; } set { _fA11 = value; OnPropertyChanged(nameof(FA11)); } }
        private string _fA12;
        public string FA12 { get { return _fA12; } set { _fA12 = value; OnPropertyChanged(nameof(FA12)); } }
        private bool _isFA1;
        public bool IsFA1 { get { return _isFA1; } set { _isFA1 = value; OnPropertyChanged(nameof(IsFA1)); } }
        private bool _isFA2;
        public bool IsFA2 { get { return _isFA2; } set { _isFA2 = value; OnPropertyChanged(nameof(IsFA2)); } }
        private bool _isFA3;
        public bool IsFA3 { get { return _isFA3; } set { _isFA3 = value; OnPropertyChanged(nameof(IsFA3)); } }
        private bool _isFA4;
        public bool IsFA4 { get { return _isFA4; } set { _isFA4 = value; OnPropertyChanged(nameof(IsFA4)); } }
        private bool _isFA5;
        public bool IsFA5 { get { return _isFA5; } set { _isFA5 = value; OnPropertyChanged(nameof(IsFA5)); } }
        private bool _isFA6;
        public bool IsFA6 { get { return _isFA6; } set { _isFA6 = value; OnPropertyChanged(nameof(IsFA6)); } }
        private bool _isFA7;
        public bool IsFA7 { get { return _isFA7; } set { _isFA7 = value; OnPropertyChanged(nameof(IsFA7)); } }
        private bool _isFA8;
        public bool IsFA8 { get { return _isFA8; } set { _isFA8 = value; OnPropertyChanged(nameof(IsFA8)); } }
        private bool _isFA9;
        public bool IsFA9 { get { return _isFA9; } set { _isFA9 = value; OnPropertyChanged(nameof(IsFA9)); } }
        private bool _isFA10;
        public bool IsFA10 { get { return _isFA10; } set { _isFA10 = value; OnPropertyChanged(nameof(IsFA10)); } }
        private bool _isFA11;
        public bool IsFA11 { get { return _isFA11; } set { _isFA11 = value; OnPropertyChanged(nameof(IsFA11)); } }
        private bool _isFA12;
        public bool IsFA12 { get { return _isFA12; } set { _isFA12 = value; OnPropertyChanged(nameof(IsFA12)); } }
        private string _delVehicle4;
        public string DelVehicle4 { get { return _delVehicle4; } set { _delVehicle4 = value; OnPropertyChanged(nameof(DelVehicle4)); } }
        private string _delVehicle5;
        public string DelVehicle5 { get { return _delVehicle5; } set { _delVehicle5 = value; OnPropertyChanged(nameof(DelVehicle5)); } }
        private string _delVehicle6;
        public string DelVehicle6 { get { return _delVehicle6; } set { _delVehicle6 = value; OnPropertyChanged(nameof(DelVehicle6)); } }
        private bool _isDelVehicle1;
        public bool IsDelVehicle1 { get { return _isDelVehicle1; } set { _isDelVehicle1 = value; OnPropertyChanged(nameof(IsDelVehicle1)); } }
        private bool _isDelVehicle2;
        public bool IsDelVehicle2 { get { return _isDelVehicle2; } set { _isDelVehicle2 = value; OnPropertyChanged(nameof(IsDelVehicle2)); } }
        private bool _isDelVehicle3;
        public bool IsDelVehicle3 { get { return _isDelVehicle3; } set { _isDelVehicle3 = value; OnPropertyChanged(nameof(IsDelVehicle3)); } }
        private bool _isDelVehicle4;
        public bool IsDelVehicle4 { get { return _isDelVehicle4; } set { _isDelVehicle4 = value; OnPropertyChanged(nameof(IsDelVehicle4)); } }
        private bool _isDelVehicle5;
        public bool IsDelVehicle5 { get { return _isDelVehicle5; } set { _isDelVehicle5 = value; OnPropertyChanged(nameof(IsDelVehicle5)); } }
        private bool _isDelVehicle6;
        public bool IsDelVehicle6 { get { return _isDelVehicle6; } set { _isDelVehicle6 = value; OnPropertyChanged(nameof(IsDelVehicle6)); } }
        private string _delMethod1;
        public string DelMethod1 { get { return _delMethod1; } set { _delMethod1 = value; OnPropertyChanged(nameof(DelMethod1)); } }
        private string _delMethod2;
        public string DelMethod2 { get { return _delMethod2; } set { _delMethod2 = value; OnPropertyChanged(nameof(DelMethod2)); } }
        private string _delMethod3;
        public string DelMethod3 { get { return _delMethod3; } set { _delMethod3 = value; OnPropertyChanged(nameof(DelMethod3)); } }
        private string _delMethod4;
        public string DelMethod4 { get { return _delMethod4; } set { _delMethod4 = value; OnPropertyChanged(nameof(DelMethod4)); } }
        private string _delMethod5;
        public string DelMethod5 { get { return _delMethod5; } set { _delMethod5 = value; OnPropertyChanged(nameof(DelMethod5)); } }
        private string _delMethod6;
        public string DelMethod6 { get { return _delMethod6; } set { _delMethod6 = value; OnPropertyChanged(nameof(DelMethod6)); } }
        private bool _isDelMethod1;
        public bool IsDelMethod1 { get { return _isDelMethod1; } set { _isDelMethod1 = value; OnPropertyChanged(nameof(IsDelMethod1)); } }
        private bool _isDelMethod2;
        public bool IsDelMethod2 { get { return _isDelMethod2; } set { _isDelMethod2 = value; OnPropertyChanged(nameof(IsDelMethod2)); } }
        private bool _isDelMethod3;
        public bool IsDelMethod3 { get { return _isDelMethod3; } set { _isDelMethod3 = value; OnPropertyChanged(nameof(IsDelMethod3)); } }
        private bool _isDelMethod4;
        public bool IsDelMethod4 { get { return _isDelMethod4; } set { _isDelMethod4 = value; OnPropertyChanged(nameof(IsDelMethod4)); } }
        private bool _isDelMethod5;
        public bool IsDelMethod5 { get { return _isDelMethod5; } set { _isDelMethod5 = value; OnPropertyChanged(nameof(IsDelMethod5)); } }
        private bool _isDelMethod6;
        public bool IsDelMethod6 { get { return _isDelMethod6; } set { _isDelMethod6 = value; OnPropertyChanged(nameof(IsDelMethod6)); } }
        private string _delDriver4;
        public string DelDriver4 { get { return _delDriver4; } set { _delDriver4 = value; OnPropertyChanged(nameof(DelDriver4)); } }
        private string _delDriver5;
        public string DelDriver5 { get { return _delDriver5; } set { _delDriver5 = value; OnPropertyChanged(nameof(DelDriver5)); } }
        private string _delDriver6;
        public string DelDriver6 { get { return _delDriver6; } set { _delDriver6 = value; OnPropertyChanged(nameof(DelDriver6)); } }
        private bool _isDelDriver1;
        public bool IsDelDriver1 { get { return _isDelDriver1; } set { _isDelDriver1 = value; OnPropertyChanged(nameof(IsDelDriver1)); } }
        private bool _isDelDriver2;
        public bool IsDelDriver2 { get { return _isDelDriver2; } set { _isDelDriver2 = value; OnPropertyChanged(nameof(IsDelDriver2)); } }
        private bool _isDelDriver3;
        public bool IsDelDriver3 { get { return _isDelDriver3; } set { _isDelDriver3 = value; OnPropertyChanged(nameof(IsDelDriver3)); } }
        private bool _isDelDriver4;
        public bool IsDelDriver4 { get { return _isDelDriver4; } set { _isDelDriver4 = value; OnPropertyChanged(nameof(IsDelDriver4)); } }
        private bool _isDelDriver5;
        public bool IsDelDriver5 { get { return _isDelDriver5; } set { _isDelDriver5 = value; OnPropertyChanged(nameof(IsDelDriver5)); } }
        private bool _isDelDriver6;
        public bool IsDelDriver6 { get { return _isDelDriver6; } set { _isDelDriver6 = value; OnPropertyChanged(nameof(IsDelDriver6)); } }
        private string _delRoute4;
        public string DelRoute4 { get { return _delRoute4; } set { _delRoute4 = value; OnPropertyChanged(nameof(DelRoute4)); } }
        private string _delRoute5;
        public string DelRoute5 { get { return _delRoute5; } set { _delRoute5 = value; OnPropertyChanged(nameof(DelRoute5)); } }
        private string _delRoute6;
        public string DelRoute6 { get { return _delRoute6; } set { _delRoute6 = value; OnPropertyChanged(nameof(DelRoute6)); } }
        private bool _isDelRoute1;
        public bool IsDelRoute1 { get { return _isDelRoute1; } set { _isDelRoute1 = value; OnPropertyChanged(nameof(IsDelRoute1)); } }
        private bool _isDelRoute2;
        public bool IsDelRoute2 { get { return _isDelRoute2; } set { _isDelRoute2 = value; OnPropertyChanged(nameof(IsDelRoute2)); } }
        private bool _isDelRoute3;
        public bool IsDelRoute3 { get { return _isDelRoute3; } set { _isDelRoute3 = value; OnPropertyChanged(nameof(IsDelRoute3)); } }
        private bool _isDelRoute4;
        public bool IsDelRoute4 { get { return _isDelRoute4; } set { _isDelRoute4 = value; OnPropertyChanged(nameof(IsDelRoute4)); } }
        private bool _isDelRoute5;
        public bool IsDelRoute5 { get { return _isDelRoute5; } set { _isDelRoute5 = value; OnPropertyChanged(nameof(IsDelRoute5)); } }
        private bool _isDelRoute6;
        public bool IsDelRoute6 { get { return _isDelRoute6; } set { _isDelRoute6 = value; OnPropertyChanged(nameof(IsDelRoute6)); } }
        private bool _isRecDoc13;
        public bool IsRecDoc13 { get { return _isRecDoc13; } set { _isRecDoc13 = value; OnPropertyChanged(nameof(IsRecDoc13)); } }
        private bool _isRecDoc14;
        public bool IsRecDoc14 { get { return _isRecDoc14; } set { _isRecDoc14 = value; OnPropertyChanged(nameof(IsRecDoc14)); } }
        private string _rec1;
        public string Rec1 { get { return _rec1; } set { _rec1 = value; OnPropertyChanged(nameof(Rec1)); } }
        private string _rec2;
        public string Rec2 { get { return _rec2; } set { _rec2 = value; OnPropertyChanged(nameof(Rec2)); } }
        private string _rec3;
        public string Rec3 { get { return _rec3; } set { _rec3 = value; OnPropertyChanged(nameof(Rec3)); } }
        private string _rec4;
        public string Rec4 { get { return _rec4; } set { _rec4 = value; OnPropertyChanged(nameof(Rec4)); } }
        private string _rec5;
        public string Rec5 { get { return _rec5; } set { _rec5 = value; OnPropertyChanged(nameof(Rec5)); } }
        private string _rec6;
        public string Rec6 { get { return _rec6; } set { _rec6 = value; OnPropertyChanged(nameof(Rec6)); } }
        private string _rec7;
        public string Rec7 { get { return _rec7; } set { _rec7 = value; OnPropertyChanged(nameof(Rec7)); } }
        private string _rec8;
        public string Rec8 { get { return _rec8; } set { _rec8 = value; OnPropertyChanged(nameof(Rec8)); } }
        private string _rec9;
        public string Rec9 { get { return _rec9; } set { _rec9 = value; OnPropertyChanged(nameof(Rec9)); } }
        private string _rec10;
        public string Rec10 { get { return _rec10; } set { _rec10 = value; OnPropertyChanged(nameof(Rec10)); } }
        private string _rec11;
        public string Rec11 { get { return _rec11; } set { _rec11 = value; OnPropertyChanged(nameof(Rec11)); } }
        private string _rec12;
        public string Rec12 { get { return _rec12; } set { _rec12 = value; OnPropertyChanged(nameof(Rec12)); } }
        private string _rec13;
        public string Rec13 { get { return _rec13; } set { _rec13 = value; OnPropertyChanged(nameof(Rec13)); } }
        private string _rec14;
        public string Rec14 { get { return _rec14; } set { _rec14 = value; OnPropertyChanged(nameof(Rec14)); } }
        private string _rec15;
        public string Rec15 { get { return _rec15; } set { _rec15 = value; OnPropertyChanged(nameof(Rec15)); } }
        private string _rec16;
        public string Rec16 { get { return _rec16; } set { _rec16 = value; OnPropertyChanged(nameof(Rec16)); } }
        private string _rec17;
        public string Rec17 { get { return _rec17; } set { _rec17 = value; OnPropertyChanged(nameof(Rec17)); } }
        private string _rec18;
        public string Rec18 { get { return _rec18; } set { _rec18 = value; OnPropertyChanged(nameof(Rec18)); } }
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
    }

    public partial class OptLineFieldEntity : BaseEntity
    {
        private string _field;
        public string Field { get { return _field; } set { _field = value; OnPropertyChanged(nameof(Field)); } }
        private int _module;
        public int Module { get { return _module; } set { _module = value; OnPropertyChanged(nameof(Module)); } }
        private string _caption;
        public string Caption { get { return _caption; } set { _caption = value; OnPropertyChanged(nameof(Caption)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private bool _mandatory;
        public bool Mandatory { get { return _mandatory; } set { _mandatory = value; OnPropertyChanged(nameof(Mandatory)); } }
        private string _listItems;
        public string ListItems { get { return _listItems; } set { _listItems = value; OnPropertyChanged(nameof(ListItems)); } }
    }

    public partial class OptLineFieldListEntity : BaseEntity
    {
        private string _field;
        public string Field { get { return _field; } set { _field = value; OnPropertyChanged(nameof(Field)); } }
        private string _value;
        public string Value { get { return _value; } set { _value = value; OnPropertyChanged(nameof(Value)); } }
        private int _module;
        public int Module { get { return _module; } set { _module = value; OnPropertyChanged(nameof(Module)); } }
        private long _iD;
        public long ID { get { return _iD; } set { _iD = value; OnPropertyChanged(nameof(ID)); } }
    }

    public partial class OptionFieldsEntity : BaseEntity
    {
        private string _doc1;
        public string Doc1 { get { return _doc1; } set { _doc1 = value; OnPropertyChanged(nameof(Doc1)); } }
        private string _doc2;
        public string Doc2 { get { return _doc2; } set { _doc2 = value; OnPropertyChanged(nameof(Doc2)); } }
        private string _doc3;
        public string Doc3 { get { return _doc3; } set { _doc3 = value; OnPropertyChanged(nameof(Doc3)); } }
        private string _doc4;
        public string Doc4 { get { return _doc4; } set { _doc4 = value; OnPropertyChanged(nameof(Doc4)); } }
        private string _doc5;
        public string Doc5 { get { return _doc5; } set { _doc5 = value; OnPropertyChanged(nameof(Doc5)); } }
        private string _doc6;
        public string Doc6 { get { return _doc6; } set { _doc6 = value; OnPropertyChanged(nameof(Doc6)); } }
        private string _doc7;
        public string Doc7 { get { return _doc7; } set { _doc7 = value; OnPropertyChanged(nameof(Doc7)); } }
        private string _doc8;
        public string Doc8 { get { return _doc8; } set { _doc8 = value; OnPropertyChanged(nameof(Doc8)); } }
        private string _doc9;
        public string Doc9 { get { return _doc9; } set { _doc9 = value; OnPropertyChanged(nameof(Doc9)); } }
        private string _doc10;
        public string Doc10 { get { return _doc10; } set { _doc10 = value; OnPropertyChanged(nameof(Doc10)); } }
        private string _doc11;
        public string Doc11 { get { return _doc11; } set { _doc11 = value; OnPropertyChanged(nameof(Doc11)); } }
        private string _doc12;
        public string Doc12 { get { return _doc12; } set { _doc12 = value; OnPropertyChanged(nameof(Doc12)); } }
        private string _doc13;
        public string Doc13 { get { return _doc13; } set { _doc13 = value; OnPropertyChanged(nameof(Doc13)); } }
        private string _doc14;
        public string Doc14 { get { return _doc14; } set { _doc14 = value; OnPropertyChanged(nameof(Doc14)); } }
        private string _doc15;
        public string Doc15 { get { return _doc15; } set { _doc15 = value; OnPropertyChanged(nameof(Doc15)); } }
        private string _doc16;
        public string Doc16 { get { return _doc16; } set { _doc16 = value; OnPropertyChanged(nameof(Doc16)); } }
        private string _doc17;
        public string Doc17 { get { return _doc17; } set { _doc17 = value; OnPropertyChanged(nameof(Doc17)); } }
        private string _doc18;
        public string Doc18 { get { return _doc18; } set { _doc18 = value; OnPropertyChanged(nameof(Doc18)); } }
        private string _rec1;
        public string Rec1 { get { return _rec1; } set { _rec1 = value; OnPropertyChanged(nameof(Rec1)); } }
        private string _rec2;
        public string Rec2 { get { return _rec2; } set { _rec2 = value; OnPropertyChanged(nameof(Rec2)); } }
        private string _rec3;
        public string Rec3 { get { return _rec3; } set { _rec3 = value; OnPropertyChanged(nameof(Rec3)); } }
        private string _rec4;
        public string Rec4 { get { return _rec4; } set { _rec4 = value; OnPropertyChanged(nameof(Rec4)); } }
        private string _rec5;
        public string Rec5 { get { return _rec5; } set { _rec5 = value; OnPropertyChanged(nameof(Rec5)); } }
        private string _rec6;
        public string Rec6 { get { return _rec6; } set { _rec6 = value; OnPropertyChanged(nameof(Rec6)); } }
        private string _rec7;
        public string Rec7 { get { return _rec7; } set { _rec7 = value; OnPropertyChanged(nameof(Rec7)); } }
        private string _rec8;
        public string Rec8 { get { return _rec8; } set { _rec8 = value; OnPropertyChanged(nameof(Rec8)); } }
        private string _rec9;
        public string Rec9 { get { return _rec9; } set { _rec9 = value; OnPropertyChanged(nameof(Rec9)); } }
        private string _rec10;
        public string Rec10 { get { return _rec10; } set { _rec10 = value; OnPropertyChanged(nameof(Rec10)); } }
        private string _rec11;
        public string Rec11 { get { return _rec11; } set { _rec11 = value; OnPropertyChanged(nameof(Rec11)); } }
        private string _rec12;
        public string Rec12 { get { return _rec12; } set { _rec12 = value; OnPropertyChanged(nameof(Rec12)); } }
        private string _rec13;
        public string Rec13 { get { return _rec13; } set { _rec13 = value; OnPropertyChanged(nameof(Rec13)); } }
        private string _rec14;
        public string Rec14 { get { return _rec14; } set { _rec14 = value; OnPropertyChanged(nameof(Rec14)); } }
        private string _rec15;
        public string Rec15 { get { return _rec15; } set { _rec15 = value; OnPropertyChanged(nameof(Rec15)); } }
        private string _rec16;
        public string Rec16 { get { return _rec16; } set { _rec16 = value; OnPropertyChanged(nameof(Rec16)); } }
        private string _rec17;
        public string Rec17 { get { return _rec17; } set { _rec17 = value; OnPropertyChanged(nameof(Rec17)); } }
        private string _rec18;
        public string Rec18 { get { return _rec18; } set { _rec18 = value; OnPropertyChanged(nameof(Rec18)); } }
    }

    public partial class OrderDocDADTEntity : BaseEntity
    {
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private string _binId;
        public string BinId { get { return _binId; } set { _binId = value; OnPropertyChanged(nameof(BinId)); } }
        private string _binCode;
        public string BinCode { get { return _binCode; } set { _binCode = value; OnPropertyChanged(nameof(BinCode)); } }
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private decimal _stockQty;
        public decimal StockQty { get { return _stockQty; } set { _stockQty = value; OnPropertyChanged(nameof(StockQty)); } }
        private string _binLocation;
        public string BinLocation { get { return _binLocation; } set { _binLocation = value; OnPropertyChanged(nameof(BinLocation)); } }
        private string _serialOrLot;
        public string SerialOrLot { get { return _serialOrLot; } set { _serialOrLot = value; OnPropertyChanged(nameof(SerialOrLot)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private bool _isInvSerialType;
        public bool IsInvSerialType { get { return _isInvSerialType; } set { _isInvSerialType = value; OnPropertyChanged(nameof(IsInvSerialType)); } }
        private decimal _displayLineTaxAmt;
        public decimal DisplayLineTaxAmt { get { return _displayLineTaxAmt; } set { _displayLineTaxAmt = value; OnPropertyChanged(nameof(DisplayLineTaxAmt)); } }
        private List<SerialNumberEntity> _userData;
        public List<SerialNumberEntity> UserData { get { return _userData; } set { _userData = value; OnPropertyChanged(nameof(UserData)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private bool _isDelCost;
        public bool IsDelCost { get { return _isDelCost; } set { _isDelCost = value; OnPropertyChanged(nameof(IsDelCost)); } }
        private int _rowId;
        public int RowId { get { return _rowId; } set { _rowId = value; OnPropertyChanged(nameof(RowId)); } }
        private object _taxObject;
        public object TaxObject { get { return _taxObject; } set { _taxObject = value; OnPropertyChanged(nameof(TaxObject)); } }
        private string _partDesc;
        public string PartDesc { get { return _partDesc; } set { _partDesc = value; OnPropertyChanged(nameof(PartDesc)); } }
        private string _unit;
        public string Unit { get { return _unit; } set { _unit = value; OnPropertyChanged(nameof(Unit)); } }
        private decimal _lineDiscPerc;
        public decimal LineDiscPerc { get { return _lineDiscPerc; } set { _lineDiscPerc = value; OnPropertyChanged(nameof(LineDiscPerc)); } }
        private int _billingMethod;
        public int BillingMethod { get { return _billingMethod; } set { _billingMethod = value; OnPropertyChanged(nameof(BillingMethod)); } }
        private decimal _stockQtyRemain;
        public decimal StockQtyRemain { get { return _stockQtyRemain; } set { _stockQtyRemain = value; OnPropertyChanged(nameof(StockQtyRemain)); } }
        private decimal _displayLineTot;
        public decimal DisplayLineTot { get { return _displayLineTot; } set { _displayLineTot = value; OnPropertyChanged(nameof(DisplayLineTot)); } }
        private decimal _priceEaInc;
        public decimal PriceEaInc { get { return _priceEaInc; } set { _priceEaInc = value; OnPropertyChanged(nameof(PriceEaInc)); } }
        private string _taxObj;
        public string TaxObj { get { return _taxObj; } set { _taxObj = value; OnPropertyChanged(nameof(TaxObj)); } }
        private int _transactionFieldID;
        public int TransactionFieldID { get { return _transactionFieldID; } set { _transactionFieldID = value; OnPropertyChanged(nameof(TransactionFieldID)); } }
        private int _ordDADocID;
        public int OrdDADocID { get { return _ordDADocID; } set { _ordDADocID = value; OnPropertyChanged(nameof(OrdDADocID)); } }
        private string _stockUnit;
        public string StockUnit { get { return _stockUnit; } set { _stockUnit = value; OnPropertyChanged(nameof(StockUnit)); } }
        private string _salesName;
        public string SalesName { get { return _salesName; } set { _salesName = value; OnPropertyChanged(nameof(SalesName)); } }
        private Guid _dimensionguid;
        public Guid Dimensionguid { get { return _dimensionguid; } set { _dimensionguid = value; OnPropertyChanged(nameof(Dimensionguid)); } }
        private decimal _eaIncTaxF;
        public decimal EaIncTaxF { get { return _eaIncTaxF; } set { _eaIncTaxF = value; OnPropertyChanged(nameof(EaIncTaxF)); } }
        private decimal _oldQty;
        public decimal OldQty { get { return _oldQty; } set { _oldQty = value; OnPropertyChanged(nameof(OldQty)); } }
        private string _oldLocation;
        public string OldLocation { get { return _oldLocation; } set { _oldLocation = value; OnPropertyChanged(nameof(OldLocation)); } }
        private decimal _sellFromStock;
        public decimal SellFromStock { get { return _sellFromStock; } set { _sellFromStock = value; OnPropertyChanged(nameof(SellFromStock)); } }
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
        private string _partExtendedDescription;
        public string PartExtendedDescription { get { return _partExtendedDescription; } set { _partExtendedDescription = value; OnPropertyChanged(nameof(PartExtendedDescription)); } }
        private decimal _displayEaIncPrice;
        public decimal DisplayEaIncPrice { get { return _displayEaIncPrice; } set { _displayEaIncPrice = value; OnPropertyChanged(nameof(DisplayEaIncPrice)); } }
        private decimal _lineTotInc;
        public decimal LineTotInc { get { return _lineTotInc; } set { _lineTotInc = value; OnPropertyChanged(nameof(LineTotInc)); } }
        private string _dimProCode;
        public string DimProCode { get { return _dimProCode; } set { _dimProCode = value; OnPropertyChanged(nameof(DimProCode)); } }
        private decimal _qtyRemaining;
        public decimal QtyRemaining { get { return _qtyRemaining; } set { _qtyRemaining = value; OnPropertyChanged(nameof(QtyRemaining)); } }
        private decimal _lineTaxAmt;
        public decimal LineTaxAmt { get { return _lineTaxAmt; } set { _lineTaxAmt = value; OnPropertyChanged(nameof(LineTaxAmt)); } }
        private decimal _lineTaxAmtF;
        public decimal LineTaxAmtF { get { return _lineTaxAmtF; } set { _lineTaxAmtF = value; OnPropertyChanged(nameof(LineTaxAmtF)); } }
        private decimal _totIncTaxF;
        public decimal TotIncTaxF { get { return _totIncTaxF; } set { _totIncTaxF = value; OnPropertyChanged(nameof(TotIncTaxF)); } }
        private decimal _lineDiscAmt;
        public decimal LineDiscAmt { get { return _lineDiscAmt; } set { _lineDiscAmt = value; OnPropertyChanged(nameof(LineDiscAmt)); } }
        private decimal _buyoutCost;
        public decimal BuyoutCost { get { return _buyoutCost; } set { _buyoutCost = value; OnPropertyChanged(nameof(BuyoutCost)); } }
        private decimal _itemWeight;
        public decimal ItemWeight { get { return _itemWeight; } set { _itemWeight = value; OnPropertyChanged(nameof(ItemWeight)); } }
        private decimal _volumetricWeight;
        public decimal VolumetricWeight { get { return _volumetricWeight; } set { _volumetricWeight = value; OnPropertyChanged(nameof(VolumetricWeight)); } }
        private string _unitOfMeasure;
        public string UnitOfMeasure { get { return _unitOfMeasure; } set { _unitOfMeasure = value; OnPropertyChanged(nameof(UnitOfMeasure)); } }
        private bool _isDimensionExist;
        public bool IsDimensionExist { get { return _isDimensionExist; } set { _isDimensionExist = value; OnPropertyChanged(nameof(IsDimensionExist)); } }
        private int _containerItemID;
        public int ContainerItemID { get { return _containerItemID; } set { _containerItemID = value; OnPropertyChanged(nameof(ContainerItemID)); } }
        private string _dimensionList;
        public string DimensionList { get { return _dimensionList; } set { _dimensionList = value; OnPropertyChanged(nameof(DimensionList)); } }
        private decimal _origQty;
        public decimal OrigQty { get { return _origQty; } set { _origQty = value; OnPropertyChanged(nameof(OrigQty)); } }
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
        private bool _dimensionSet;
        public bool DimensionSet { get { return _dimensionSet; } set { _dimensionSet = value; OnPropertyChanged(nameof(DimensionSet)); } }
        private decimal _lineDiscAmtF;
        public decimal LineDiscAmtF { get { return _lineDiscAmtF; } set { _lineDiscAmtF = value; OnPropertyChanged(nameof(LineDiscAmtF)); } }
        private string _projNumber;
        public string ProjNumber { get { return _projNumber; } set { _projNumber = value; OnPropertyChanged(nameof(ProjNumber)); } }
        private bool _isContainerItem;
        public bool IsContainerItem { get { return _isContainerItem; } set { _isContainerItem = value; OnPropertyChanged(nameof(IsContainerItem)); } }
        private decimal _priceEaExcF;
        public decimal PriceEaExcF { get { return _priceEaExcF; } set { _priceEaExcF = value; OnPropertyChanged(nameof(PriceEaExcF)); } }
        private decimal _taxPercentage;
        public decimal TaxPercentage { get { return _taxPercentage; } set { _taxPercentage = value; OnPropertyChanged(nameof(TaxPercentage)); } }
        private string _remarks;
        public string Remarks { get { return _remarks; } set { _remarks = value; OnPropertyChanged(nameof(Remarks)); } }
        private string _lineNoSO;
        public string lineNoSO { get { return _lineNoSO; } set { _lineNoSO = value; OnPropertyChanged(nameof(lineNoSO)); } }
        private string _docSONo;
        public string DocSONo { get { return _docSONo; } set { _docSONo = value; OnPropertyChanged(nameof(DocSONo)); } }
        private string _newType;
        public string NewType { get { return _newType; } set { _newType = value; OnPropertyChanged(nameof(NewType)); } }
        private string _orderedQtyInBaseUOM;
        public string OrderedQtyInBaseUOM { get { return _orderedQtyInBaseUOM; } set { _orderedQtyInBaseUOM = value; OnPropertyChanged(nameof(OrderedQtyInBaseUOM)); } }
        private string _getProNatureSuggestion;
        public string GetProNatureSuggestion { get { return _getProNatureSuggestion; } set { _getProNatureSuggestion = value; OnPropertyChanged(nameof(GetProNatureSuggestion)); } }
        private bool _isVisible;
        public bool IsVisible { get { return _isVisible; } set { _isVisible = value; OnPropertyChanged(nameof(IsVisible)); } }
        private bool _isDiscountTax;
        public bool IsDiscountTax { get { return _isDiscountTax; } set { _isDiscountTax = value; OnPropertyChanged(nameof(IsDiscountTax)); } }
    }

    public partial class OrderDocDAEntity : BaseEntity
    {
        private DateTime _required;
        public DateTime Required { get { return _required; } set { _required = value; OnPropertyChanged(nameof(Required)); } }
        private int? _dept;
        public int? Dept { get { return _dept; } set { _dept = value; OnPropertyChanged(nameof(Dept)); } }
        private string _ordFQDocID;
        public string OrdFQDocID { get { return _ordFQDocID; } set { _ordFQDocID = value; OnPropertyChanged(nameof(OrdFQDocID)); } }
        private string _statusTypeCode;
        public string StatusTypeCode { get { return _statusTypeCode; } set { _statusTypeCode = value; OnPropertyChanged(nameof(StatusTypeCode)); } }
        private string _salesName;
        public string SalesName { get { return _salesName; } set { _salesName = value; OnPropertyChanged(nameof(SalesName)); } }
        private string _delMethodCode;
        public string DelMethodCode { get { return _delMethodCode; } set { _delMethodCode = value; OnPropertyChanged(nameof(DelMethodCode)); } }
        private decimal _discPerc;
        public decimal DiscPerc { get { return _discPerc; } set { _discPerc = value; OnPropertyChanged(nameof(DiscPerc)); } }
        private string _storeNumber;
        public string StoreNumber { get { return _storeNumber; } set { _storeNumber = value; OnPropertyChanged(nameof(StoreNumber)); } }
        private string _eDI;
        public string EDI { get { return _eDI; } set { _eDI = value; OnPropertyChanged(nameof(EDI)); } }
        private string _custName;
        public string CustName { get { return _custName; } set { _custName = value; OnPropertyChanged(nameof(CustName)); } }
        private string _soldTo;
        public string SoldTo { get { return _soldTo; } set { _soldTo = value; OnPropertyChanged(nameof(SoldTo)); } }
        private string _shipTo;
        public string ShipTo { get { return _shipTo; } set { _shipTo = value; OnPropertyChanged(nameof(ShipTo)); } }
        private decimal _deliveryCost;
        public decimal DeliveryCost { get { return _deliveryCost; } set { _deliveryCost = value; OnPropertyChanged(nameof(DeliveryCost)); } }
        private decimal _totalWeight;
        public decimal TotalWeight { get { return _totalWeight; } set { _totalWeight = value; OnPropertyChanged(nameof(TotalWeight)); } }
        private decimal _totalVolWeight;
        public decimal TotalVolWeight { get { return _totalVolWeight; } set { _totalVolWeight = value; OnPropertyChanged(nameof(TotalVolWeight)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private decimal _subTotal;
        public decimal SubTotal { get { return _subTotal; } set { _subTotal = value; OnPropertyChanged(nameof(SubTotal)); } }
        private decimal _vAT;
        public decimal VAT { get { return _vAT; } set { _vAT = value; OnPropertyChanged(nameof(VAT)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private decimal _subTotalF;
        public decimal SubTotalF { get { return _subTotalF; } set { _subTotalF = value; OnPropertyChanged(nameof(SubTotalF)); } }
        private decimal _vATF;
        public decimal VATF { get { return _vATF; } set { _vATF = value; OnPropertyChanged(nameof(VATF)); } }
        private decimal _totalF;
        public decimal TotalF { get { return _totalF; } set { _totalF = value; OnPropertyChanged(nameof(TotalF)); } }
        private string _notes;
        public string Notes { get { return _notes; } set { _notes = value; OnPropertyChanged(nameof(Notes)); } }
        private decimal _exchange;
        public decimal Exchange { get { return _exchange; } set { _exchange = value; OnPropertyChanged(nameof(Exchange)); } }
        private string _term;
        public string Term { get { return _term; } set { _term = value; OnPropertyChanged(nameof(Term)); } }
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
        private decimal _discAmt;
        public decimal DiscAmt { get { return _discAmt; } set { _discAmt = value; OnPropertyChanged(nameof(DiscAmt)); } }
        private decimal _discAmtF;
        public decimal DiscAmtF { get { return _discAmtF; } set { _discAmtF = value; OnPropertyChanged(nameof(DiscAmtF)); } }
        private bool _isBookmark;
        public bool IsBookmark { get { return _isBookmark; } set { _isBookmark = value; OnPropertyChanged(nameof(IsBookmark)); } }
        private string _addInfo;
        public string AddInfo { get { return _addInfo; } set { _addInfo = value; OnPropertyChanged(nameof(AddInfo)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private decimal _deliveryCostF;
        public decimal DeliveryCostF { get { return _deliveryCostF; } set { _deliveryCostF = value; OnPropertyChanged(nameof(DeliveryCostF)); } }
        private string _ordDocID;
        public string OrdDocID { get { return _ordDocID; } set { _ordDocID = value; OnPropertyChanged(nameof(OrdDocID)); } }
        private int _ordDADocID;
        public int OrdDADocID { get { return _ordDADocID; } set { _ordDADocID = value; OnPropertyChanged(nameof(OrdDADocID)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get { return _systemDate; } set { _systemDate = value; OnPropertyChanged(nameof(SystemDate)); } }
        private bool _isCleared;
        public bool IsCleared { get { return _isCleared; } set { _isCleared = value; OnPropertyChanged(nameof(IsCleared)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
    }

    public partial class OrderDocDTEntity : BaseEntity
    {
        private decimal _autoBuildLRC;
        public decimal AutoBuildLRC { get { return _autoBuildLRC; } set { _autoBuildLRC = value; OnPropertyChanged(nameof(AutoBuildLRC)); } }
        private decimal _autoBuildMALocDef;
        public decimal AutoBuildMALocDef { get { return _autoBuildMALocDef; } set { _autoBuildMALocDef = value; OnPropertyChanged(nameof(AutoBuildMALocDef)); } }
        private decimal _autoBuildMALocation;
        public decimal AutoBuildMALocation { get { return _autoBuildMALocation; } set { _autoBuildMALocation = value; OnPropertyChanged(nameof(AutoBuildMALocation)); } }
        private decimal _autoBuildMAMain;
        public decimal AutoBuildMAMain { get { return _autoBuildMAMain; } set { _autoBuildMAMain = value; OnPropertyChanged(nameof(AutoBuildMAMain)); } }
        private string _ordDocID;
        public string OrdDocID { get { return _ordDocID; } set { _ordDocID = value; OnPropertyChanged(nameof(OrdDocID)); } }
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private decimal _priceEaInc;
        public decimal PriceEaInc { get { return _priceEaInc; } set { _priceEaInc = value; OnPropertyChanged(nameof(PriceEaInc)); } }
        private string _salesName;
        public string SalesName { get { return _salesName; } set { _salesName = value; OnPropertyChanged(nameof(SalesName)); } }
        private decimal _eaIncTaxF;
        public decimal EaIncTaxF { get { return _eaIncTaxF; } set { _eaIncTaxF = value; OnPropertyChanged(nameof(EaIncTaxF)); } }
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _partDesc;
        public string PartDesc { get { return _partDesc; } set { _partDesc = value; OnPropertyChanged(nameof(PartDesc)); } }
        private string _taxObj;
        public string TaxObj { get { return _taxObj; } set { _taxObj = value; OnPropertyChanged(nameof(TaxObj)); } }
        private bool _delCost;
        public bool DelCost { get { return _delCost; } set { _delCost = value; OnPropertyChanged(nameof(DelCost)); } }
        private decimal _lineTaxAmt;
        public decimal LineTaxAmt { get { return _lineTaxAmt; } set { _lineTaxAmt = value; OnPropertyChanged(nameof(LineTaxAmt)); } }
        private decimal _lineTaxAmtF;
        public decimal LineTaxAmtF { get { return _lineTaxAmtF; } set { _lineTaxAmtF = value; OnPropertyChanged(nameof(LineTaxAmtF)); } }
        private Guid _containerItemGUID;
        public Guid ContainerItemGUID { get { return _containerItemGUID; } set { _containerItemGUID = value; OnPropertyChanged(nameof(ContainerItemGUID)); } }
        private int _billingMethod;
        public int BillingMethod { get { return _billingMethod; } set { _billingMethod = value; OnPropertyChanged(nameof(BillingMethod)); } }
        private bool _isDimensionExist;
        public bool IsDimensionExist { get { return _isDimensionExist; } set { _isDimensionExist = value; OnPropertyChanged(nameof(IsDimensionExist)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private decimal _lineDiscPerc;
        public decimal LineDiscPerc { get { return _lineDiscPerc; } set { _lineDiscPerc = value; OnPropertyChanged(nameof(LineDiscPerc)); } }
        private Guid _transactionFieldGUID;
        public Guid TransactionFieldGUID { get { return _transactionFieldGUID; } set { _transactionFieldGUID = value; OnPropertyChanged(nameof(TransactionFieldGUID)); } }
        private decimal _autoBuildSC;
        public decimal AutoBuildSC { get { return _autoBuildSC; } set { _autoBuildSC = value; OnPropertyChanged(nameof(AutoBuildSC)); } }
        private bool _isAutoBuildSameLoc;
        public bool IsAutoBuildSameLoc { get { return _isAutoBuildSameLoc; } set { _isAutoBuildSameLoc = value; OnPropertyChanged(nameof(IsAutoBuildSameLoc)); } }
        private decimal _lineTotInc;
        public decimal LineTotInc { get { return _lineTotInc; } set { _lineTotInc = value; OnPropertyChanged(nameof(LineTotInc)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private decimal _sellFromStock;
        public decimal SellFromStock { get { return _sellFromStock; } set { _sellFromStock = value; OnPropertyChanged(nameof(SellFromStock)); } }
        private decimal _stockQtyRemain;
        public decimal StockQtyRemain { get { return _stockQtyRemain; } set { _stockQtyRemain = value; OnPropertyChanged(nameof(StockQtyRemain)); } }
        private decimal _qtyRemaining;
        public decimal QtyRemaining { get { return _qtyRemaining; } set { _qtyRemaining = value; OnPropertyChanged(nameof(QtyRemaining)); } }
        private decimal _totIncTaxF;
        public decimal TotIncTaxF { get { return _totIncTaxF; } set { _totIncTaxF = value; OnPropertyChanged(nameof(TotIncTaxF)); } }
        private decimal _gPCalc;
        public decimal GPCalc { get { return _gPCalc; } set { _gPCalc = value; OnPropertyChanged(nameof(GPCalc)); } }
        private bool _discountTax;
        public bool DiscountTax { get { return _discountTax; } set { _discountTax = value; OnPropertyChanged(nameof(DiscountTax)); } }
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
        private decimal _stockQty;
        public decimal StockQty { get { return _stockQty; } set { _stockQty = value; OnPropertyChanged(nameof(StockQty)); } }
        private string _partExtendedDesc;
        public string PartExtendedDesc { get { return _partExtendedDesc; } set { _partExtendedDesc = value; OnPropertyChanged(nameof(PartExtendedDesc)); } }
        private bool _isInvSerialType;
        public bool IsInvSerialType { get { return _isInvSerialType; } set { _isInvSerialType = value; OnPropertyChanged(nameof(IsInvSerialType)); } }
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
        private decimal _lineDiscAmt;
        public decimal LineDiscAmt { get { return _lineDiscAmt; } set { _lineDiscAmt = value; OnPropertyChanged(nameof(LineDiscAmt)); } }
        private decimal _lineDiscAmtF;
        public decimal LineDiscAmtF { get { return _lineDiscAmtF; } set { _lineDiscAmtF = value; OnPropertyChanged(nameof(LineDiscAmtF)); } }
        private decimal _itemWeight;
        public decimal ItemWeight { get { return _itemWeight; } set { _itemWeight = value; OnPropertyChanged(nameof(ItemWeight)); } }
        private decimal _volumetricWeight;
        public decimal VolumetricWeight { get { return _volumetricWeight; } set { _volumetricWeight = value; OnPropertyChanged(nameof(VolumetricWeight)); } }
        private string _unit;
        public string Unit { get { return _unit; } set { _unit = value; OnPropertyChanged(nameof(Unit)); } }
        private string _projNumber;
        public string ProjNumber { get { return _projNumber; } set { _projNumber = value; OnPropertyChanged(nameof(ProjNumber)); } }
        private decimal _buyoutCost;
        public decimal BuyoutCost { get { return _buyoutCost; } set { _buyoutCost = value; OnPropertyChanged(nameof(BuyoutCost)); } }
        private string _unitOfMeasure;
        public string UnitOfMeasure { get { return _unitOfMeasure; } set { _unitOfMeasure = value; OnPropertyChanged(nameof(UnitOfMeasure)); } }
        private bool _containerItem;
        public bool ContainerItem { get { return _containerItem; } set { _containerItem = value; OnPropertyChanged(nameof(ContainerItem)); } }
        private bool _isAutoBuild;
        public bool IsAutoBuild { get { return _isAutoBuild; } set { _isAutoBuild = value; OnPropertyChanged(nameof(IsAutoBuild)); } }
        private string _dimProCode;
        public string DimProCode { get { return _dimProCode; } set { _dimProCode = value; OnPropertyChanged(nameof(DimProCode)); } }
        private string _stockUnit;
        public string StockUnit { get { return _stockUnit; } set { _stockUnit = value; OnPropertyChanged(nameof(StockUnit)); } }
        private decimal _standardCost;
        public decimal StandardCost { get { return _standardCost; } set { _standardCost = value; OnPropertyChanged(nameof(StandardCost)); } }
        private decimal _priceEaExc;
        public decimal PriceEaExc { get { return _priceEaExc; } set { _priceEaExc = value; OnPropertyChanged(nameof(PriceEaExc)); } }
        private decimal _cost;
        public decimal Cost { get { return _cost; } set { _cost = value; OnPropertyChanged(nameof(Cost)); } }
        private bool _isVoucherEnabled;
        public bool IsVoucherEnabled { get { return _isVoucherEnabled; } set { _isVoucherEnabled = value; OnPropertyChanged(nameof(IsVoucherEnabled)); } }
        private string _voucherCode;
        public string VoucherCode { get { return _voucherCode; } set { _voucherCode = value; OnPropertyChanged(nameof(VoucherCode)); } }
        private string _sellUnit;
        public string SellUnit { get { return _sellUnit; } set { _sellUnit = value; OnPropertyChanged(nameof(SellUnit)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private decimal _priceEaExcF;
        public decimal PriceEaExcF { get { return _priceEaExcF; } set { _priceEaExcF = value; OnPropertyChanged(nameof(PriceEaExcF)); } }
        private decimal _lineTotExcF;
        public decimal LineTotExcF { get { return _lineTotExcF; } set { _lineTotExcF = value; OnPropertyChanged(nameof(LineTotExcF)); } }
        private string _sellStockUnit;
        public string SellStockUnit { get { return _sellStockUnit; } set { _sellStockUnit = value; OnPropertyChanged(nameof(SellStockUnit)); } }
        private string _vendorName;
        public string VendorName { get { return _vendorName; } set { _vendorName = value; OnPropertyChanged(nameof(VendorName)); } }
        private string _outstanding;
        public string Outstanding { get { return _outstanding; } set { _outstanding = value; OnPropertyChanged(nameof(Outstanding)); } }
        private decimal _cashPrice;
        public decimal CashPrice { get { return _cashPrice; } set { _cashPrice = value; OnPropertyChanged(nameof(CashPrice)); } }
        private string _documentNumber;
        public string DocumentNumber { get { return _documentNumber; } set { _documentNumber = value; OnPropertyChanged(nameof(DocumentNumber)); } }
        private decimal _lineTotExc;
        public decimal LineTotExc { get { return _lineTotExc; } set { _lineTotExc = value; OnPropertyChanged(nameof(LineTotExc)); } }
        private decimal _markUp;
        public decimal MarkUp { get { return _markUp; } set { _markUp = value; OnPropertyChanged(nameof(MarkUp)); } }
        private decimal _totalCost;
        public decimal TotalCost { get { return _totalCost; } set { _totalCost = value; OnPropertyChanged(nameof(TotalCost)); } }
    }

    public partial class OrderDocDTSerialEntity : BaseEntity
    {
        private bool _isExpiryDate;
        public bool IsExpiryDate { get { return _isExpiryDate; } set { _isExpiryDate = value; OnPropertyChanged(nameof(IsExpiryDate)); } }
        private string _binID;
        public string BinID { get { return _binID; } set { _binID = value; OnPropertyChanged(nameof(BinID)); } }
        private DateTime? _expiryDate;
        public DateTime? ExpiryDate { get { return _expiryDate; } set { _expiryDate = value; OnPropertyChanged(nameof(ExpiryDate)); } }
        private int _serialLotType;
        public int SerialLotType { get { return _serialLotType; } set { _serialLotType = value; OnPropertyChanged(nameof(SerialLotType)); } }
        private string _newType;
        public string NewType { get { return _newType; } set { _newType = value; OnPropertyChanged(nameof(NewType)); } }
        private string _serialNumber;
        public string SerialNumber { get { return _serialNumber; } set { _serialNumber = value; OnPropertyChanged(nameof(SerialNumber)); } }
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private string _unit;
        public string Unit { get { return _unit; } set { _unit = value; OnPropertyChanged(nameof(Unit)); } }
        private bool _isDimensionExist;
        public bool IsDimensionExist { get { return _isDimensionExist; } set { _isDimensionExist = value; OnPropertyChanged(nameof(IsDimensionExist)); } }
        private string _dimension;
        public string Dimension { get { return _dimension; } set { _dimension = value; OnPropertyChanged(nameof(Dimension)); } }
        private string _binCode;
        public string BinCode { get { return _binCode; } set { _binCode = value; OnPropertyChanged(nameof(BinCode)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
    }

    public partial class OrderDocEntity : BaseEntity
    {
        private string _documentNumber;
        public string DocumentNumber { get { return _documentNumber; } set { _documentNumber = value; OnPropertyChanged(nameof(DocumentNumber)); } }
        private string _currencyCode;
        public string CurrencyCode { get { return _currencyCode; } set { _currencyCode = value; OnPropertyChanged(nameof(CurrencyCode)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private string _salesName;
        public string SalesName { get { return _salesName; } set { _salesName = value; OnPropertyChanged(nameof(SalesName)); } }
        private DateTime _required;
        public DateTime Required { get { return _required; } set { _required = value; OnPropertyChanged(nameof(Required)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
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
        private decimal _discountPercentage;
        public decimal DiscountPercentage { get { return _discountPercentage; } set { _discountPercentage = value; OnPropertyChanged(nameof(DiscountPercentage)); } }
        private decimal _subTotal;
        public decimal SubTotal { get { return _subTotal; } set { _subTotal = value; OnPropertyChanged(nameof(SubTotal)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private int? _dept;
        public int? Dept { get { return _dept; } set { _dept = value; OnPropertyChanged(nameof(Dept)); } }
        private string _statusTypeCode;
        public string StatusTypeCode { get { return _statusTypeCode; } set { _statusTypeCode = value; OnPropertyChanged(nameof(StatusTypeCode)); } }
        private string _term;
        public string Term { get { return _term; } set { _term = value; OnPropertyChanged(nameof(Term)); } }
        private decimal _discountAmountForeign;
        public decimal DiscountAmountForeign { get { return _discountAmountForeign; } set { _discountAmountForeign = value; OnPropertyChanged(nameof(DiscountAmountForeign)); } }
        private string _ordFQDocID;
        public string OrdFQDocID { get { return _ordFQDocID; } set { _ordFQDocID = value; OnPropertyChanged(nameof(OrdFQDocID)); } }
        private string _delMethodCode;
        public string DelMethodCode { get { return _delMethodCode; } set { _delMethodCode = value; OnPropertyChanged(nameof(DelMethodCode)); } }
        private string _soldTo;
        public string SoldTo { get { return _soldTo; } set { _soldTo = value; OnPropertyChanged(nameof(SoldTo)); } }
        private string _shipTo;
        public string ShipTo { get { return _shipTo; } set { _shipTo = value; OnPropertyChanged(nameof(ShipTo)); } }
        private decimal _vAT;
        public decimal VAT { get { return _vAT; } set { _vAT = value; OnPropertyChanged(nameof(VAT)); } }
        private decimal _subTotalForeign;
        public decimal SubTotalForeign { get { return _subTotalForeign; } set { _subTotalForeign = value; OnPropertyChanged(nameof(SubTotalForeign)); } }
        private decimal _vATForeign;
        public decimal VATForeign { get { return _vATForeign; } set { _vATForeign = value; OnPropertyChanged(nameof(VATForeign)); } }
        private decimal _totalForeign;
        public decimal TotalForeign { get { return _totalForeign; } set { _totalForeign = value; OnPropertyChanged(nameof(TotalForeign)); } }
        private string _notes;
        public string Notes { get { return _notes; } set { _notes = value; OnPropertyChanged(nameof(Notes)); } }
        private string _additionalInfo;
        public string AdditionalInfo { get { return _additionalInfo; } set { _additionalInfo = value; OnPropertyChanged(nameof(AdditionalInfo)); } }
        private decimal _discountAmount;
        public decimal DiscountAmount { get { return _discountAmount; } set { _discountAmount = value; OnPropertyChanged(nameof(DiscountAmount)); } }
        private decimal _exchangeRate;
        public decimal ExchangeRate { get { return _exchangeRate; } set { _exchangeRate = value; OnPropertyChanged(nameof(ExchangeRate)); } }
        private string _storeNumber;
        public string StoreNumber { get { return _storeNumber; } set { _storeNumber = value; OnPropertyChanged(nameof(StoreNumber)); } }
        private string _totalFormatted;
        public string TotalFormatted { get { return _totalFormatted; } set { _totalFormatted = value; OnPropertyChanged(nameof(TotalFormatted)); } }
        private string _subFormatted;
        public string SubFormatted { get { return _subFormatted; } set { _subFormatted = value; OnPropertyChanged(nameof(SubFormatted)); } }
        private decimal _deliveryCost;
        public decimal DeliveryCost { get { return _deliveryCost; } set { _deliveryCost = value; OnPropertyChanged(nameof(DeliveryCost)); } }
        private decimal _deliveryCostForeign;
        public decimal DeliveryCostForeign { get { return _deliveryCostForeign; } set { _deliveryCostForeign = value; OnPropertyChanged(nameof(DeliveryCostForeign)); } }
        private string _customerName;
        public string CustomerName { get { return _customerName; } set { _customerName = value; OnPropertyChanged(nameof(CustomerName)); } }
        private string _discountFormatted;
        public string DiscountFormatted { get { return _discountFormatted; } set { _discountFormatted = value; OnPropertyChanged(nameof(DiscountFormatted)); } }
        private DateTime? _field13;
        public DateTime? Field13 { get { return _field13; } set { _field13 = value; OnPropertyChanged(nameof(Field13)); } }
        private DateTime? _field14;
        public DateTime? Field14 { get { return _field14; } set { _field14 = value; OnPropertyChanged(nameof(Field14)); } }
        private string _eDI;
        public string EDI { get { return _eDI; } set { _eDI = value; OnPropertyChanged(nameof(EDI)); } }
        private bool _bookmark;
        public bool Bookmark { get { return _bookmark; } set { _bookmark = value; OnPropertyChanged(nameof(Bookmark)); } }
        private decimal _totalWeight;
        public decimal TotalWeight { get { return _totalWeight; } set { _totalWeight = value; OnPropertyChanged(nameof(TotalWeight)); } }
        private string _vATFormatted;
        public string VATFormatted { get { return _vATFormatted; } set { _vATFormatted = value; OnPropertyChanged(nameof(VATFormatted)); } }
        private decimal _subTotalF;
        public decimal SubTotalF { get { return _subTotalF; } set { _subTotalF = value; OnPropertyChanged(nameof(SubTotalF)); } }
        private decimal _totalF;
        public decimal TotalF { get { return _totalF; } set { _totalF = value; OnPropertyChanged(nameof(TotalF)); } }
        private string _deliveryCostFormatted;
        public string DeliveryCostFormatted { get { return _deliveryCostFormatted; } set { _deliveryCostFormatted = value; OnPropertyChanged(nameof(DeliveryCostFormatted)); } }
        private string _cNReasonCode;
        public string CNReasonCode { get { return _cNReasonCode; } set { _cNReasonCode = value; OnPropertyChanged(nameof(CNReasonCode)); } }
        private decimal _totalVolWeight;
        public decimal TotalVolWeight { get { return _totalVolWeight; } set { _totalVolWeight = value; OnPropertyChanged(nameof(TotalVolWeight)); } }
        private bool _isCleared;
        public bool IsCleared { get { return _isCleared; } set { _isCleared = value; OnPropertyChanged(nameof(IsCleared)); } }
        private string _totalFFormatted;
        public string TotalFFormatted { get { return _totalFFormatted; } set { _totalFFormatted = value; OnPropertyChanged(nameof(TotalFFormatted)); } }
        private string _subFFormatted;
        public string SubFFormatted { get { return _subFFormatted; } set { _subFFormatted = value; OnPropertyChanged(nameof(SubFFormatted)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get { return _systemDate; } set { _systemDate = value; OnPropertyChanged(nameof(SystemDate)); } }
        private string _customerNumber;
        public string CustomerNumber { get { return _customerNumber; } set { _customerNumber = value; OnPropertyChanged(nameof(CustomerNumber)); } }
        private decimal _volumetricWeight;
        public decimal VolumetricWeight { get { return _volumetricWeight; } set { _volumetricWeight = value; OnPropertyChanged(nameof(VolumetricWeight)); } }
        private string _method;
        public string Method { get { return _method; } set { _method = value; OnPropertyChanged(nameof(Method)); } }
        private decimal _vATF;
        public decimal VATF { get { return _vATF; } set { _vATF = value; OnPropertyChanged(nameof(VATF)); } }
        private int _revisionNumber;
        public int RevisionNumber { get { return _revisionNumber; } set { _revisionNumber = value; OnPropertyChanged(nameof(RevisionNumber)); } }
        private int _docType;
        public int DocType { get { return _docType; } set { _docType = value; OnPropertyChanged(nameof(DocType)); } }
        private bool _printed;
        public bool Printed { get { return _printed; } set { _printed = value; OnPropertyChanged(nameof(Printed)); } }
        private bool _emailed;
        public bool Emailed { get { return _emailed; } set { _emailed = value; OnPropertyChanged(nameof(Emailed)); } }
        private bool _isRepair;
        public bool IsRepair { get { return _isRepair; } set { _isRepair = value; OnPropertyChanged(nameof(IsRepair)); } }
        private bool _shipmentsAuditTrail;
        public bool ShipmentsAuditTrail { get { return _shipmentsAuditTrail; } set { _shipmentsAuditTrail = value; OnPropertyChanged(nameof(ShipmentsAuditTrail)); } }
        private decimal _totalCost;
        public decimal TotalCost { get { return _totalCost; } set { _totalCost = value; OnPropertyChanged(nameof(TotalCost)); } }
        private decimal _totalMarkup;
        public decimal TotalMarkup { get { return _totalMarkup; } set { _totalMarkup = value; OnPropertyChanged(nameof(TotalMarkup)); } }
        private bool _isDeclined;
        public bool IsDeclined { get { return _isDeclined; } set { _isDeclined = value; OnPropertyChanged(nameof(IsDeclined)); } }
        private bool _isApproved;
        public bool IsApproved { get { return _isApproved; } set { _isApproved = value; OnPropertyChanged(nameof(IsApproved)); } }
    }

    public partial class OrderDocPDTEntity : BaseEntity
    {
        private decimal _buyQty;
        public decimal BuyQty { get { return _buyQty; } set { _buyQty = value; OnPropertyChanged(nameof(BuyQty)); } }
        private decimal _buyQtyRemain;
        public decimal BuyQtyRemain { get { return _buyQtyRemain; } set { _buyQtyRemain = value; OnPropertyChanged(nameof(BuyQtyRemain)); } }
        private decimal _stockQty;
        public decimal StockQty { get { return _stockQty; } set { _stockQty = value; OnPropertyChanged(nameof(StockQty)); } }
        private decimal _stockQtyRemain;
        public decimal StockQtyRemain { get { return _stockQtyRemain; } set { _stockQtyRemain = value; OnPropertyChanged(nameof(StockQtyRemain)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private decimal _priceEaExcF;
        public decimal PriceEaExcF { get { return _priceEaExcF; } set { _priceEaExcF = value; OnPropertyChanged(nameof(PriceEaExcF)); } }
        private decimal _lineTotExcF;
        public decimal LineTotExcF { get { return _lineTotExcF; } set { _lineTotExcF = value; OnPropertyChanged(nameof(LineTotExcF)); } }
        private decimal _lineTaxAmtF;
        public decimal LineTaxAmtF { get { return _lineTaxAmtF; } set { _lineTaxAmtF = value; OnPropertyChanged(nameof(LineTaxAmtF)); } }
        private decimal _eaIncTaxF;
        public decimal EaIncTaxF { get { return _eaIncTaxF; } set { _eaIncTaxF = value; OnPropertyChanged(nameof(EaIncTaxF)); } }
        private decimal _totIncTaxF;
        public decimal TotIncTaxF { get { return _totIncTaxF; } set { _totIncTaxF = value; OnPropertyChanged(nameof(TotIncTaxF)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private string _ordPDocID;
        public string OrdPDocID { get { return _ordPDocID; } set { _ordPDocID = value; OnPropertyChanged(nameof(OrdPDocID)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _partDesc;
        public string PartDesc { get { return _partDesc; } set { _partDesc = value; OnPropertyChanged(nameof(PartDesc)); } }
        private decimal _priceEaExc;
        public decimal PriceEaExc { get { return _priceEaExc; } set { _priceEaExc = value; OnPropertyChanged(nameof(PriceEaExc)); } }
        private decimal _eaIncTax;
        public decimal EaIncTax { get { return _eaIncTax; } set { _eaIncTax = value; OnPropertyChanged(nameof(EaIncTax)); } }
        private decimal _lineTotExc;
        public decimal LineTotExc { get { return _lineTotExc; } set { _lineTotExc = value; OnPropertyChanged(nameof(LineTotExc)); } }
        private decimal _lineTaxAmt;
        public decimal LineTaxAmt { get { return _lineTaxAmt; } set { _lineTaxAmt = value; OnPropertyChanged(nameof(LineTaxAmt)); } }
        private decimal _totIncTax;
        public decimal TotIncTax { get { return _totIncTax; } set { _totIncTax = value; OnPropertyChanged(nameof(TotIncTax)); } }
        private string _buyUnit;
        public string BuyUnit { get { return _buyUnit; } set { _buyUnit = value; OnPropertyChanged(nameof(BuyUnit)); } }
        private string _stockUnit;
        public string StockUnit { get { return _stockUnit; } set { _stockUnit = value; OnPropertyChanged(nameof(StockUnit)); } }
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private decimal _lineDiscPerc;
        public decimal LineDiscPerc { get { return _lineDiscPerc; } set { _lineDiscPerc = value; OnPropertyChanged(nameof(LineDiscPerc)); } }
        private decimal _lineDiscAmt;
        public decimal LineDiscAmt { get { return _lineDiscAmt; } set { _lineDiscAmt = value; OnPropertyChanged(nameof(LineDiscAmt)); } }
        private decimal _lineDiscAmtF;
        public decimal LineDiscAmtF { get { return _lineDiscAmtF; } set { _lineDiscAmtF = value; OnPropertyChanged(nameof(LineDiscAmtF)); } }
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
        private bool _discountTax;
        public bool DiscountTax { get { return _discountTax; } set { _discountTax = value; OnPropertyChanged(nameof(DiscountTax)); } }
        private string _partExtendedDesc;
        public string PartExtendedDesc { get { return _partExtendedDesc; } set { _partExtendedDesc = value; OnPropertyChanged(nameof(PartExtendedDesc)); } }
    }

    public partial class OrderDocPEntity : BaseEntity
    {
        private string _currency;
        public string Currency { get { return _currency; } set { _currency = value; OnPropertyChanged(nameof(Currency)); } }
        private string _totFormatted;
        public string TotFormatted { get { return _totFormatted; } set { _totFormatted = value; OnPropertyChanged(nameof(TotFormatted)); } }
        private decimal _totalF;
        public decimal TotalF { get { return _totalF; } set { _totalF = value; OnPropertyChanged(nameof(TotalF)); } }
        private decimal _subTotalF;
        public decimal SubTotalF { get { return _subTotalF; } set { _subTotalF = value; OnPropertyChanged(nameof(SubTotalF)); } }
        private decimal _total;
        public decimal Total { get { return _total; } set { _total = value; OnPropertyChanged(nameof(Total)); } }
        private decimal _subTotal;
        public decimal SubTotal { get { return _subTotal; } set { _subTotal = value; OnPropertyChanged(nameof(SubTotal)); } }
        private bool _isForeign;
        public bool IsForeign { get { return _isForeign; } set { _isForeign = value; OnPropertyChanged(nameof(IsForeign)); } }
        private string _totFFormatted;
        public string TotFFormatted { get { return _totFFormatted; } set { _totFFormatted = value; OnPropertyChanged(nameof(TotFFormatted)); } }
        private string _subFormatted;
        public string SubFormatted { get { return _subFormatted; } set { _subFormatted = value; OnPropertyChanged(nameof(SubFormatted)); } }
        private string _subFFormatted;
        public string SubFFormatted { get { return _subFFormatted; } set { _subFFormatted = value; OnPropertyChanged(nameof(SubFFormatted)); } }
        private string _ordPDocID;
        public string OrdPDocID { get { return _ordPDocID; } set { _ordPDocID = value; OnPropertyChanged(nameof(OrdPDocID)); } }
        private decimal _discAmtF;
        public decimal DiscAmtF { get { return _discAmtF; } set { _discAmtF = value; OnPropertyChanged(nameof(DiscAmtF)); } }
        private decimal _vATF;
        public decimal VATF { get { return _vATF; } set { _vATF = value; OnPropertyChanged(nameof(VATF)); } }
        private decimal _exchange;
        public decimal Exchange { get { return _exchange; } set { _exchange = value; OnPropertyChanged(nameof(Exchange)); } }
        private string _subFormated;
        public string SubFormated { get { return _subFormated; } set { _subFormated = value; OnPropertyChanged(nameof(SubFormated)); } }
        private string _discFormatted;
        public string DiscFormatted { get { return _discFormatted; } set { _discFormatted = value; OnPropertyChanged(nameof(DiscFormatted)); } }
        private string _vATFormatted;
        public string VATFormatted { get { return _vATFormatted; } set { _vATFormatted = value; OnPropertyChanged(nameof(VATFormatted)); } }
        private string _term;
        public string Term { get { return _term; } set { _term = value; OnPropertyChanged(nameof(Term)); } }
        private DateTime? _systemDate;
        public DateTime? SystemDate { get { return _systemDate; } set { _systemDate = value; OnPropertyChanged(nameof(SystemDate)); } }
        private DateTime? _journalDate;
        public DateTime? JournalDate { get { return _journalDate; } set { _journalDate = value; OnPropertyChanged(nameof(JournalDate)); } }
        private DateTime _required;
        public DateTime Required { get { return _required; } set { _required = value; OnPropertyChanged(nameof(Required)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private string _vendName;
        public string VendName { get { return _vendName; } set { _vendName = value; OnPropertyChanged(nameof(VendName)); } }
        private string _shipTo;
        public string ShipTo { get { return _shipTo; } set { _shipTo = value; OnPropertyChanged(nameof(ShipTo)); } }
        private decimal _discPerc;
        public decimal DiscPerc { get { return _discPerc; } set { _discPerc = value; OnPropertyChanged(nameof(DiscPerc)); } }
        private decimal _discAmt;
        public decimal DiscAmt { get { return _discAmt; } set { _discAmt = value; OnPropertyChanged(nameof(DiscAmt)); } }
        private decimal _vAT;
        public decimal VAT { get { return _vAT; } set { _vAT = value; OnPropertyChanged(nameof(VAT)); } }
        private string _notes;
        public string Notes { get { return _notes; } set { _notes = value; OnPropertyChanged(nameof(Notes)); } }
        private bool _printed;
        public bool Printed { get { return _printed; } set { _printed = value; OnPropertyChanged(nameof(Printed)); } }
        private bool _emailed;
        public bool Emailed { get { return _emailed; } set { _emailed = value; OnPropertyChanged(nameof(Emailed)); } }
        private bool _cleared;
        public bool Cleared { get { return _cleared; } set { _cleared = value; OnPropertyChanged(nameof(Cleared)); } }
        private int _docType;
        public int DocType { get { return _docType; } set { _docType = value; OnPropertyChanged(nameof(DocType)); } }
        private string _boughtFrom;
        public string BoughtFrom { get { return _boughtFrom; } set { _boughtFrom = value; OnPropertyChanged(nameof(BoughtFrom)); } }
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
        private bool _bookmark;
        public bool Bookmark { get { return _bookmark; } set { _bookmark = value; OnPropertyChanged(nameof(Bookmark)); } }
        private string _addInfo;
        public string AddInfo { get { return _addInfo; } set { _addInfo = value; OnPropertyChanged(nameof(AddInfo)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private bool _rFQConvert;
        public bool RFQConvert { get { return _rFQConvert; } set { _rFQConvert = value; OnPropertyChanged(nameof(RFQConvert)); } }
    }

    public partial class OrderDocQDTEntity : BaseEntity
    {
        private decimal _cost;
        public decimal Cost { get { return _cost; } set { _cost = value; OnPropertyChanged(nameof(Cost)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private string _partDesc;
        public string PartDesc { get { return _partDesc; } set { _partDesc = value; OnPropertyChanged(nameof(PartDesc)); } }
        private string _unit;
        public string Unit { get { return _unit; } set { _unit = value; OnPropertyChanged(nameof(Unit)); } }
        private decimal _eaIncTaxF;
        public decimal EaIncTaxF { get { return _eaIncTaxF; } set { _eaIncTaxF = value; OnPropertyChanged(nameof(EaIncTaxF)); } }
        private decimal _priceEaInc;
        public decimal PriceEaInc { get { return _priceEaInc; } set { _priceEaInc = value; OnPropertyChanged(nameof(PriceEaInc)); } }
        private decimal _markUp;
        public decimal MarkUp { get { return _markUp; } set { _markUp = value; OnPropertyChanged(nameof(MarkUp)); } }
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
        private string _vendName;
        public string VendName { get { return _vendName; } set { _vendName = value; OnPropertyChanged(nameof(VendName)); } }
    }
}
