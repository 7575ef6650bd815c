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

namespace Palladium.Entities.File
{
    public partial class UpdateSalesOrderDispatchesEntity : BaseEntity
    {
        private string _dispatcherName;
        public string DispatcherName { get { return _dispatcherName; } set { _dispatcherName = value; OnPropertyChanged(nameof(DispatcherName)); } }
        private DateTime _dispatchedD;
        public DateTime DispatchedD { get { return _dispatchedD; } set { _dispatchedD = value; OnPropertyChanged(nameof(DispatchedD)); } }
        private string _status;
        public string Status { get { return _status; } set { _status = value; OnPropertyChanged(nameof(Status)); } }
        private string _salesDocNumber;
        public string SalesDocNumber { get { return _salesDocNumber; } set { _salesDocNumber = value; OnPropertyChanged(nameof(SalesDocNumber)); } }
        private byte _transactionType;
        public byte TransactionType { get { return _transactionType; } set { _transactionType = value; OnPropertyChanged(nameof(TransactionType)); } }
    }
}
