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
        public string DocID { get { return _docID; } set { _docID = value; OnPropertyChanged(nameof(DocID)); } }
        private int _lineNo;
        public int LineNo { get { return _lineNo; } set { _lineNo = value; OnPropertyChanged(nameof(LineNo)); } }
        private string _userName;
        public string UserName { get { return _userName; } set { _userName = value; OnPropertyChanged(nameof(UserName)); } }
        private DateTime _updatedDate;
        public DateTime UpdatedDate { get { return _updatedDate; } set { _updatedDate = value; OnPropertyChanged(nameof(UpdatedDate)); } }
        private int _type;
        public int Type { get { return _type; } set { _type = value; OnPropertyChanged(nameof(Type)); } }
        private string _partNumber;
        public string PartNumber { get { return _partNumber; } set { _partNumber = value; OnPropertyChanged(nameof(PartNumber)); } }
        private string _location;
        public string Location { get { return _location; } set { _location = value; OnPropertyChanged(nameof(Location)); } }
        private int _statusIn;
        public int StatusIn { get { return _statusIn; } set { _statusIn = value; OnPropertyChanged(nameof(StatusIn)); } }
        private decimal _qty;
        public decimal Qty { get { return _qty; } set { _qty = value; OnPropertyChanged(nameof(Qty)); } }
        private string _serialNumber;
        public string SerialNumber { get { return _serialNumber; } set { _serialNumber = value; OnPropertyChanged(nameof(SerialNumber)); } }
        private bool _isExpiryDate;
        public bool IsExpiryDate { get { return _isExpiryDate; } set { _isExpiryDate = value; OnPropertyChanged(nameof(IsExpiryDate)); } }
        private string _binID;
        public string BinID { get { return _binID; } set { _binID = value; OnPropertyChanged(nameof(BinID)); } }
        private DateTime? _expiryDate;
        public DateTime? ExpiryDate { get { return _expiryDate; } set { _expiryDate = value; OnPropertyChanged(nameof(ExpiryDate)); } }
        private bool _isSerialLotType;
        public bool IsSerialLotType { get { return _isSerialLotType; } set { _isSerialLotType = value; OnPropertyChanged(nameof(IsSerialLotType)); } }
        private int _statusOut;
        public int StatusOut { get { return _statusOut; } set { _statusOut = value; OnPropertyChanged(nameof(StatusOut)); } }
    }
}
