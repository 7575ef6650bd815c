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

namespace Palladium.Entities.AutoComplete
{
    public partial class OfflineChangeUserEntity : BaseEntity
    {
        private string _changeUserData;
        public string ChangeUserData { get { return _changeUserData; } set { _changeUserData = value; OnPropertyChanged(nameof(ChangeUserData)); } }
        private long _id;
        public long Id { get { return _id; } set { _id = value; OnPropertyChanged(nameof(Id)); } }
    }

    public partial class OfflineInvoiceDTEntity : BaseEntity
    {
        private long _id;
        public long Id { get { return _id; } set { _id = value; OnPropertyChanged(nameof(Id)); } }
        private string _invoiceData;
        public string InvoiceData { get { return _invoiceData; } set { _invoiceData = value; OnPropertyChanged(nameof(InvoiceData)); } }
    }

    public partial class OfflineOrderAndQuoteDTEntity : BaseEntity
    {
        private long _id;
        public long Id { get { return _id; } set { _id = value; OnPropertyChanged(nameof(Id)); } }
        private string _documentType;
        public string DocumentType { get { return _documentType; } set { _documentType = value; OnPropertyChanged(nameof(DocumentType)); } }
        private string _invoiceData;
        public string InvoiceData { get { return _invoiceData; } set { _invoiceData = value; OnPropertyChanged(nameof(InvoiceData)); } }
    }

    public partial class ReceiptAmountDetailsEntity : BaseEntity
    {
        private decimal _receiptAmount;
        public decimal ReceiptAmount { get { return _receiptAmount; } set { _receiptAmount = value; OnPropertyChanged(nameof(ReceiptAmount)); } }
        private decimal _depositAmount;
        public decimal DepositAmount { get { return _depositAmount; } set { _depositAmount = value; OnPropertyChanged(nameof(DepositAmount)); } }
        private string _balanceDue;
        public string BalanceDue { get { return _balanceDue; } set { _balanceDue = value; OnPropertyChanged(nameof(BalanceDue)); } }
    }
}
