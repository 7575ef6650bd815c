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

namespace Palladium.Entities.AccountsReceivable
{
    public partial class DeliveryCostsEntity : BaseEntity
    {
        private decimal _deliveryCost;
        public decimal DeliveryCost { get { return _deliveryCost; } set { _deliveryCost = value; OnPropertyChanged(nameof(DeliveryCost)); } }
        private int _billingMethod;
        public int BillingMethod { get { return _billingMethod; } set { _billingMethod = value; OnPropertyChanged(nameof(BillingMethod)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private string _partDescription;
        public string PartDescription { get { return _partDescription; } set { _partDescription = value; OnPropertyChanged(nameof(PartDescription)); } }
        private bool _isInclude;
        public bool IsInclude { get { return _isInclude; } set { _isInclude = value; OnPropertyChanged(nameof(IsInclude)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private string _unit;
        public string Unit { get { return _unit; } set { _unit = value; OnPropertyChanged(nameof(Unit)); } }
        private string _stockUnit;
        public string StockUnit { get { return _stockUnit; } set { _stockUnit = value; OnPropertyChanged(nameof(StockUnit)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private string _displayPriceEaInc;
        public string DisplayPriceEaInc { get { return _displayPriceEaInc; } set { _displayPriceEaInc = value; OnPropertyChanged(nameof(DisplayPriceEaInc)); } }
    }

    public partial class EmailsBatchEntity : BaseEntity
    {
        private string _attachments;
        public string Attachments { get { return _attachments; } set { _attachments = value; OnPropertyChanged(nameof(Attachments)); } }
        private string _customer;
        public string Customer { get { return _customer; } set { _customer = value; OnPropertyChanged(nameof(Customer)); } }
    }

    public partial class InvItemContainersEntity : BaseEntity
    {
        private string _itemNumber;
        public string ItemNumber { get { return _itemNumber; } set { _itemNumber = value; OnPropertyChanged(nameof(ItemNumber)); } }
        private decimal _quantity;
        public decimal Quantity { get { return _quantity; } set { _quantity = value; OnPropertyChanged(nameof(Quantity)); } }
        private string _locationName;
        public string LocationName { get { return _locationName; } set { _locationName = value; OnPropertyChanged(nameof(LocationName)); } }
        private Guid _idGuid;
        public Guid IdGuid { get { return _idGuid; } set { _idGuid = value; OnPropertyChanged(nameof(IdGuid)); } }
        private string _locationDesc;
        public string LocationDesc { get { return _locationDesc; } set { _locationDesc = value; OnPropertyChanged(nameof(LocationDesc)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
        private decimal _containerItems;
        public decimal ContainerItems { get { return _containerItems; } set { _containerItems = value; OnPropertyChanged(nameof(ContainerItems)); } }
        private int _decimalQuantity;
        public int DecimalQuantity { get { return _decimalQuantity; } set { _decimalQuantity = value; OnPropertyChanged(nameof(DecimalQuantity)); } }
        private bool _isRoundUp;
        public bool IsRoundUp { get { return _isRoundUp; } set { _isRoundUp = value; OnPropertyChanged(nameof(IsRoundUp)); } }
    }

    public partial class OrderDocDADTBinEntity : BaseEntity
    {
        private int _ordDADocID;
        public int OrdDADocID { get { return _ordDADocID; } set { _ordDADocID = value; OnPropertyChanged(nameof(OrdDADocID)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private string _binID;
        public string BinID { get { return _binID; } set { _binID = value; OnPropertyChanged(nameof(BinID)); } }
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
    }

    public partial class OrderDocDADTSerialEntity : BaseEntity
    {
        private string _status;
        public string Status { get { return _status; } set { _status = value; OnPropertyChanged(nameof(Status)); } }
        private int _serialLotType;
        public int SerialLotType { get { return _serialLotType; } set { _serialLotType = value; OnPropertyChanged(nameof(SerialLotType)); } }
        private bool _isExpiryDate;
        public bool IsExpiryDate { get { return _isExpiryDate; } set { _isExpiryDate = value; OnPropertyChanged(nameof(IsExpiryDate)); } }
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
        private bool _isDimensionExist;
        public bool IsDimensionExist { get { return _isDimensionExist; } set { _isDimensionExist = value; OnPropertyChanged(nameof(IsDimensionExist)); } }
        private string _dimension;
        public string Dimension { get { return _dimension; } set { _dimension = value; OnPropertyChanged(nameof(Dimension)); } }
        private string _binID;
        public string BinID { get { return _binID; } set { _binID = value; OnPropertyChanged(nameof(BinID)); } }
        private string _binCode;
        public string BinCode { get { return _binCode; } set { _binCode = value; OnPropertyChanged(nameof(BinCode)); } }
    }

    public partial class SalesDocumentEntity : BaseEntity
    {
        private string _customer;
        public string Customer { get { return _customer; } set { _customer = value; OnPropertyChanged(nameof(Customer)); } }
        private string _documentNumber;
        public string DocumentNumber { get { return _documentNumber; } set { _documentNumber = value; OnPropertyChanged(nameof(DocumentNumber)); } }
    }
}
