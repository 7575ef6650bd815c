/*
 * Declares data holders in the AccountsReceivable namespace. They cover delivery cost settings,
 * batched e-mails with attachments, item quantities per container location, bin and serial
 * allocations of a document's lines, and a customer paired with a document number. Every property
 * stores into its own private field through BaseEntity's Set, and none computes or checks its
 * value. Any range or consistency rule, such as a positive quantity or matching line numbers, has
 * to be kept by the code that fills them. Reference-type and nullable properties start as null;
 * the rest start at zero or false.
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

namespace Palladium.Entities.AccountsReceivable
{
    public partial class DeliveryCostsEntity : BaseEntity
    {
        private decimal _deliveryCost;
        public decimal DeliveryCost { get => _deliveryCost; set => Set(ref _deliveryCost, value); }
        private int _billingMethod;
        /// <summary>
        /// BillingMethod and Type are plain ints; nothing in this class limits them to particular
        /// values.
        /// </summary>
        public int BillingMethod { get => _billingMethod; set => Set(ref _billingMethod, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        private string _partDescription;
        public string PartDescription { get => _partDescription; set => Set(ref _partDescription, value); }
        private bool _isInclude;
        public bool IsInclude { get => _isInclude; set => Set(ref _isInclude, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        private string _stockUnit;
        public string StockUnit { get => _stockUnit; set => Set(ref _stockUnit, value); }
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private decimal _displayPriceEaInc;
        /// <summary>
        /// DisplayPriceEaInc is stored on its own; this class neither derives it from DeliveryCost
        /// nor keeps the two in step.
        /// </summary>
        public decimal DisplayPriceEaInc { get => _displayPriceEaInc; set => Set(ref _displayPriceEaInc, value); }
    }

    public partial class EmailsBatchEntity : BaseEntity
    {
        private List<string> _attachments;
        /// <summary>
        /// Attachments starts null; assigning a new list goes through Set, while adding paths to
        /// the existing list does not.
        /// </summary>
        public List<string> Attachments { get => _attachments; set => Set(ref _attachments, value); }
        private string _customer;
        public string Customer { get => _customer; set => Set(ref _customer, value); }
    }

    public partial class InvItemContainersEntity : BaseEntity
    {
        private string _itemNumber;
        public string ItemNumber { get => _itemNumber; set => Set(ref _itemNumber, value); }
        private decimal _quantity;
        public decimal Quantity { get => _quantity; set => Set(ref _quantity, value); }
        private string _locationName;
        public string LocationName { get => _locationName; set => Set(ref _locationName, value); }
        private Guid? _idGuid;
        /// <summary>
        /// IdGuid is nullable, so a row can exist without an identifier; the other value-type
        /// properties here cannot be null.
        /// </summary>
        public Guid? IdGuid { get => _idGuid; set => Set(ref _idGuid, value); }
        private string _locationDesc;
        public string LocationDesc { get => _locationDesc; set => Set(ref _locationDesc, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private decimal _containerItems;
        /// <summary>
        /// Quantity and ContainerItems are decimal, so fractional amounts are kept.
        /// </summary>
        public decimal ContainerItems { get => _containerItems; set => Set(ref _containerItems, value); }
        private int _decimalQuantity;
        /// <summary>
        /// DecimalQuantity and IsRoundUp are only stored; no rounding of Quantity or ContainerItems
        /// happens in this class.
        /// </summary>
        public int DecimalQuantity { get => _decimalQuantity; set => Set(ref _decimalQuantity, value); }
        private bool _isRoundUp;
        public bool IsRoundUp { get => _isRoundUp; set => Set(ref _isRoundUp, value); }
    }

    public partial class OrderDocDADTBinEntity : BaseEntity
    {
        private string _ordDADocID;
        public string OrdDADocID { get => _ordDADocID; set => Set(ref _ordDADocID, value); }
        private int _lineNo;
        /// <summary>
        /// LineNo (int) and BinID (long) have the same names and types as in
        /// OrderDocDADTSerialEntity below.
        /// </summary>
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        private long _binID;
        public long BinID { get => _binID; set => Set(ref _binID, value); }
        private decimal _qty;
        /// <summary>
        /// Qty is decimal, so a bin can hold a fractional quantity.
        /// </summary>
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
    }

    public partial class OrderDocDADTSerialEntity : BaseEntity
    {
        private string _status;
        public string Status { get => _status; set => Set(ref _status, value); }
        private int _serialLotType;
        public int SerialLotType { get => _serialLotType; set => Set(ref _serialLotType, value); }
        private bool _isExpiryDate;
        /// <summary>
        /// IsExpiryDate and ExpiryDate are independent: setting the flag neither sets nor clears
        /// the date, and the date can stay null while the flag is true.
        /// </summary>
        public bool IsExpiryDate { get => _isExpiryDate; set => Set(ref _isExpiryDate, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        private string _serialNumber;
        public string SerialNumber { get => _serialNumber; set => Set(ref _serialNumber, value); }
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        private DateTime? _expiryDate;
        public DateTime? ExpiryDate { get => _expiryDate; set => Set(ref _expiryDate, value); }
        private bool _isDimensionExist;
        /// <summary>
        /// IsDimensionExist likewise does not guard Dimension; both are stored exactly as given.
        /// </summary>
        public bool IsDimensionExist { get => _isDimensionExist; set => Set(ref _isDimensionExist, value); }
        private string _dimension;
        public string Dimension { get => _dimension; set => Set(ref _dimension, value); }
        private long _binID;
        /// <summary>
        /// BinID and BinCode are both held, and nothing here keeps them referring to the same bin.
        /// </summary>
        public long BinID { get => _binID; set => Set(ref _binID, value); }
        private string _binCode;
        public string BinCode { get => _binCode; set => Set(ref _binCode, value); }
    }

    public partial class SalesDocumentEntity : BaseEntity
    {
        private string _customer;
        public string Customer { get => _customer; set => Set(ref _customer, value); }
        private string _documentNumber;
        /// <summary>
        /// Customer and DocumentNumber are plain strings; nothing checks that either is set or
        /// non-empty.
        /// </summary>
        public string DocumentNumber { get => _documentNumber; set => Set(ref _documentNumber, value); }
    }
}
