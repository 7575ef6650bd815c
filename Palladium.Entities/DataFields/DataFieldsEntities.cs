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

namespace Palladium.Entities.DataFields
{
    public partial class SOCustomEntity : BaseEntity
    {
        private string _customerNumber;
        public string CustomerNumber { get { return _customerNumber; } set { _customerNumber = value; OnPropertyChanged(nameof(CustomerNumber)); } }
        private string _customerDescription;
        public string CustomerDescription { get { return _customerDescription; } set { _customerDescription = value; OnPropertyChanged(nameof(CustomerDescription)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private string _remarks;
        public string Remarks { get { return _remarks; } set { _remarks = value; OnPropertyChanged(nameof(Remarks)); } }
        private string _itemNumber;
        public string ItemNumber { get { return _itemNumber; } set { _itemNumber = value; OnPropertyChanged(nameof(ItemNumber)); } }
        private string _itemDescription;
        public string ItemDescription { get { return _itemDescription; } set { _itemDescription = value; OnPropertyChanged(nameof(ItemDescription)); } }
        private decimal _quantity;
        public decimal Quantity { get { return _quantity; } set { _quantity = value; OnPropertyChanged(nameof(Quantity)); } }
        private decimal _costPrice;
        public decimal CostPrice { get { return _costPrice; } set { _costPrice = value; OnPropertyChanged(nameof(CostPrice)); } }
        private decimal _totalPrice;
        public decimal TotalPrice { get { return _totalPrice; } set { _totalPrice = value; OnPropertyChanged(nameof(TotalPrice)); } }
    }

    public partial class SOZenvafenEntity : BaseEntity
    {
        private string _customerName;
        public string CustomerName { get { return _customerName; } set { _customerName = value; OnPropertyChanged(nameof(CustomerName)); } }
        private string _itemBarcode;
        public string ItemBarcode { get { return _itemBarcode; } set { _itemBarcode = value; OnPropertyChanged(nameof(ItemBarcode)); } }
        private decimal _importPrice;
        public decimal ImportPrice { get { return _importPrice; } set { _importPrice = value; OnPropertyChanged(nameof(ImportPrice)); } }
        private decimal _quantity;
        public decimal Quantity { get { return _quantity; } set { _quantity = value; OnPropertyChanged(nameof(Quantity)); } }
        private string _pONumber;
        public string PONumber { get { return _pONumber; } set { _pONumber = value; OnPropertyChanged(nameof(PONumber)); } }
        private decimal _systemPrice;
        public decimal SystemPrice { get { return _systemPrice; } set { _systemPrice = value; OnPropertyChanged(nameof(SystemPrice)); } }
        private string _itemDescription;
        public string ItemDescription { get { return _itemDescription; } set { _itemDescription = value; OnPropertyChanged(nameof(ItemDescription)); } }
        private decimal _importTotal;
        public decimal ImportTotal { get { return _importTotal; } set { _importTotal = value; OnPropertyChanged(nameof(ImportTotal)); } }
        private decimal _importDiscount;
        public decimal ImportDiscount { get { return _importDiscount; } set { _importDiscount = value; OnPropertyChanged(nameof(ImportDiscount)); } }
        private string _storeNumber;
        public string StoreNumber { get { return _storeNumber; } set { _storeNumber = value; OnPropertyChanged(nameof(StoreNumber)); } }
        private string _eDI;
        public string EDI { get { return _eDI; } set { _eDI = value; OnPropertyChanged(nameof(EDI)); } }
        private string _locationName;
        public string LocationName { get { return _locationName; } set { _locationName = value; OnPropertyChanged(nameof(LocationName)); } }
        private DateTime _transactionDate;
        public DateTime TransactionDate { get { return _transactionDate; } set { _transactionDate = value; OnPropertyChanged(nameof(TransactionDate)); } }
        private DateTime _deliveryDate;
        public DateTime DeliveryDate { get { return _deliveryDate; } set { _deliveryDate = value; OnPropertyChanged(nameof(DeliveryDate)); } }
        private string _storeDescription;
        public string StoreDescription { get { return _storeDescription; } set { _storeDescription = value; OnPropertyChanged(nameof(StoreDescription)); } }
        private string _customerGLN;
        public string CustomerGLN { get { return _customerGLN; } set { _customerGLN = value; OnPropertyChanged(nameof(CustomerGLN)); } }
        private decimal _systemTotal;
        public decimal SystemTotal { get { return _systemTotal; } set { _systemTotal = value; OnPropertyChanged(nameof(SystemTotal)); } }
    }
}
