/*
 * Holds one serial or lot record tied to a document line: the document and line, the item,
 * location and bin, quantity, serial number, optional expiry, in and out status codes, and who
 * updated it and when. CustomDASerialNumberEntity derives from BaseEntity and stores every
 * property through Set into its own backing field.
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

namespace Palladium.Entities.HelperEntities
{
    public partial class CustomDASerialNumberEntity : BaseEntity
    {
        private string _docID;
        public string DocID { get => _docID; set => Set(ref _docID, value); }
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get => _updatedDate; set => Set(ref _updatedDate, value); }
        /// <summary>
        /// Type, StatusIn and StatusOut are bare ints with no enum in this class, and all of them
        /// start at 0.
        /// </summary>
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private int _statusIn;
        public int StatusIn { get => _statusIn; set => Set(ref _statusIn, value); }
        /// <summary>
        /// Qty is a decimal and is not tied to a single unit per serial number in this class.
        /// </summary>
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private string _serialNumber;
        public string SerialNumber { get => _serialNumber; set => Set(ref _serialNumber, value); }
        /// <summary>
        /// IsExpiryDate and ExpiryDate are independent. ExpiryDate is nullable and stays null
        /// unless set, whatever IsExpiryDate holds.
        /// </summary>
        private bool _isExpiryDate;
        public bool IsExpiryDate { get => _isExpiryDate; set => Set(ref _isExpiryDate, value); }
        /// <summary>
        /// BinID is a string here, while InvAdjustmentsDocEntity.BinId is a long, so moving a bin
        /// between them needs a parse or ToString.
        /// </summary>
        private string _binID;
        public string BinID { get => _binID; set => Set(ref _binID, value); }
        private DateTime? _expiryDate;
        public DateTime? ExpiryDate { get => _expiryDate; set => Set(ref _expiryDate, value); }
        private bool _isSerialLotType;
        public bool IsSerialLotType { get => _isSerialLotType; set => Set(ref _isSerialLotType, value); }
        private int _statusOut;
        public int StatusOut { get => _statusOut; set => Set(ref _statusOut, value); }
    }
}
