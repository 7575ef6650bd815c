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

namespace Palladium.Entities.CommonEntity.GAAP
{
    public partial class GAAPCustomerEntity : BaseEntity
    {
        private string _gAAPAccountName;
        public string GAAPAccountName { get { return _gAAPAccountName; } set { _gAAPAccountName = value; OnPropertyChanged(nameof(GAAPAccountName)); } }
        private string _customerNumber;
        public string CustomerNumber { get { return _customerNumber; } set { _customerNumber = value; OnPropertyChanged(nameof(CustomerNumber)); } }
        private string _customerName;
        public string CustomerName { get { return _customerName; } set { _customerName = value; OnPropertyChanged(nameof(CustomerName)); } }
    }

    public partial class GAAPDepartmentEntity : BaseEntity
    {
        private string _gAAPDepartment;
        public string GAAPDepartment { get { return _gAAPDepartment; } set { _gAAPDepartment = value; OnPropertyChanged(nameof(GAAPDepartment)); } }
        private string _revenueAccountNumber;
        public string RevenueAccountNumber { get { return _revenueAccountNumber; } set { _revenueAccountNumber = value; OnPropertyChanged(nameof(RevenueAccountNumber)); } }
        private string _purchasesAccountNumber;
        public string PurchasesAccountNumber { get { return _purchasesAccountNumber; } set { _purchasesAccountNumber = value; OnPropertyChanged(nameof(PurchasesAccountNumber)); } }
        private string _revenueAccountDesc;
        public string RevenueAccountDesc { get { return _revenueAccountDesc; } set { _revenueAccountDesc = value; OnPropertyChanged(nameof(RevenueAccountDesc)); } }
        private string _purchaseAccountDesc;
        public string PurchaseAccountDesc { get { return _purchaseAccountDesc; } set { _purchaseAccountDesc = value; OnPropertyChanged(nameof(PurchaseAccountDesc)); } }
    }

    public partial class GAAPJournalEntryEntity : BaseEntity
    {
        private string _gAAPAccount;
        public string GAAPAccount { get { return _gAAPAccount; } set { _gAAPAccount = value; OnPropertyChanged(nameof(GAAPAccount)); } }
        private string _account;
        public string Account { get { return _account; } set { _account = value; OnPropertyChanged(nameof(Account)); } }
        private bool _isNotMapped;
        public bool IsNotMapped { get { return _isNotMapped; } set { _isNotMapped = value; OnPropertyChanged(nameof(IsNotMapped)); } }
        private string _accountType;
        public string AccountType { get { return _accountType; } set { _accountType = value; OnPropertyChanged(nameof(AccountType)); } }
        private int _module;
        public int Module { get { return _module; } set { _module = value; OnPropertyChanged(nameof(Module)); } }
        private decimal _debitAmount;
        public decimal DebitAmount { get { return _debitAmount; } set { _debitAmount = value; OnPropertyChanged(nameof(DebitAmount)); } }
        private decimal _creditAmount;
        public decimal CreditAmount { get { return _creditAmount; } set { _creditAmount = value; OnPropertyChanged(nameof(CreditAmount)); } }
        private string _gLContraAccount;
        public string GLContraAccount { get { return _gLContraAccount; } set { _gLContraAccount = value; OnPropertyChanged(nameof(GLContraAccount)); } }
        private string _accountDesc;
        public string AccountDesc { get { return _accountDesc; } set { _accountDesc = value; OnPropertyChanged(nameof(AccountDesc)); } }
        private string _comment;
        public string Comment { get { return _comment; } set { _comment = value; OnPropertyChanged(nameof(Comment)); } }
        private string _gLContraAccountDec;
        public string GLContraAccountDec { get { return _gLContraAccountDec; } set { _gLContraAccountDec = value; OnPropertyChanged(nameof(GLContraAccountDec)); } }
        private bool _isDebit;
        public bool IsDebit { get { return _isDebit; } set { _isDebit = value; OnPropertyChanged(nameof(IsDebit)); } }
        private DateTime _transactionDate;
        public DateTime TransactionDate { get { return _transactionDate; } set { _transactionDate = value; OnPropertyChanged(nameof(TransactionDate)); } }
        private string _taxCode;
        public string TaxCode { get { return _taxCode; } set { _taxCode = value; OnPropertyChanged(nameof(TaxCode)); } }
        private bool _isVatAccount;
        public bool IsVatAccount { get { return _isVatAccount; } set { _isVatAccount = value; OnPropertyChanged(nameof(IsVatAccount)); } }
        private bool _isSalesVatAccount;
        public bool IsSalesVatAccount { get { return _isSalesVatAccount; } set { _isSalesVatAccount = value; OnPropertyChanged(nameof(IsSalesVatAccount)); } }
    }

    public partial class GAAPStoreEntity : BaseEntity
    {
        private int _storeId;
        public int StoreId { get { return _storeId; } set { _storeId = value; OnPropertyChanged(nameof(StoreId)); } }
        private string _aPIKey;
        public string APIKey { get { return _aPIKey; } set { _aPIKey = value; OnPropertyChanged(nameof(APIKey)); } }
        private string _endpointURL;
        public string EndpointURL { get { return _endpointURL; } set { _endpointURL = value; OnPropertyChanged(nameof(EndpointURL)); } }
        private string _storeEDICode;
        public string StoreEDICode { get { return _storeEDICode; } set { _storeEDICode = value; OnPropertyChanged(nameof(StoreEDICode)); } }
        private string _gAAPControlAccount;
        public string GAAPControlAccount { get { return _gAAPControlAccount; } set { _gAAPControlAccount = value; OnPropertyChanged(nameof(GAAPControlAccount)); } }
        private string _comment;
        public string Comment { get { return _comment; } set { _comment = value; OnPropertyChanged(nameof(Comment)); } }
        private string _gAAPControlAccountDesc;
        public string GAAPControlAccountDesc { get { return _gAAPControlAccountDesc; } set { _gAAPControlAccountDesc = value; OnPropertyChanged(nameof(GAAPControlAccountDesc)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private string _storeName;
        public string StoreName { get { return _storeName; } set { _storeName = value; OnPropertyChanged(nameof(StoreName)); } }
        private string _saleVATCode;
        public string SaleVATCode { get { return _saleVATCode; } set { _saleVATCode = value; OnPropertyChanged(nameof(SaleVATCode)); } }
        private string _purchaseVATCode;
        public string PurchaseVATCode { get { return _purchaseVATCode; } set { _purchaseVATCode = value; OnPropertyChanged(nameof(PurchaseVATCode)); } }
        private bool _isEnableEDI;
        public bool IsEnableEDI { get { return _isEnableEDI; } set { _isEnableEDI = value; OnPropertyChanged(nameof(IsEnableEDI)); } }
        private ObservableCollection<GAAPDepartmentEntity> _gAAPDepartmentEntities;
        public ObservableCollection<GAAPDepartmentEntity> GAAPDepartmentEntities { get { return _gAAPDepartmentEntities; } set { _gAAPDepartmentEntities = value; OnPropertyChanged(nameof(GAAPDepartmentEntities)); } }
        private ObservableCollection<GAAPCustomerEntity> _gAAPCustomerEntities;
        public ObservableCollection<GAAPCustomerEntity> GAAPCustomerEntities { get { return _gAAPCustomerEntities; } set { _gAAPCustomerEntities = value; OnPropertyChanged(nameof(GAAPCustomerEntities)); } }
        private ObservableCollection<GAAPTenderTypeEntity> _gAAPTenderTypeEntities;
        public ObservableCollection<GAAPTenderTypeEntity> GAAPTenderTypeEntities { get { return _gAAPTenderTypeEntities; } set { _gAAPTenderTypeEntities = value; OnPropertyChanged(nameof(GAAPTenderTypeEntities)); } }
        private ObservableCollection<GAAPSupplierEntity> _gAAPSupplierEntities;
        public ObservableCollection<GAAPSupplierEntity> GAAPSupplierEntities { get { return _gAAPSupplierEntities; } set { _gAAPSupplierEntities = value; OnPropertyChanged(nameof(GAAPSupplierEntities)); } }
    }

    public partial class GAAPSupplierEntity : BaseEntity
    {
        private string _gAAPSupplier;
        public string GAAPSupplier { get { return _gAAPSupplier; } set { _gAAPSupplier = value; OnPropertyChanged(nameof(GAAPSupplier)); } }
        private string _supplierNumber;
        public string SupplierNumber { get { return _supplierNumber; } set { _supplierNumber = value; OnPropertyChanged(nameof(SupplierNumber)); } }
        private string _supplierName;
        public string SupplierName { get { return _supplierName; } set { _supplierName = value; OnPropertyChanged(nameof(SupplierName)); } }
    }

    public partial class GAAPTenderTypeEntity : BaseEntity
    {
        private string _gAAPPayTypeDescription;
        public string GAAPPayTypeDescription { get { return _gAAPPayTypeDescription; } set { _gAAPPayTypeDescription = value; OnPropertyChanged(nameof(GAAPPayTypeDescription)); } }
        private string _gLAccountNumber;
        public string GLAccountNumber { get { return _gLAccountNumber; } set { _gLAccountNumber = value; OnPropertyChanged(nameof(GLAccountNumber)); } }
        private string _gLAccountDesc;
        public string GLAccountDesc { get { return _gLAccountDesc; } set { _gLAccountDesc = value; OnPropertyChanged(nameof(GLAccountDesc)); } }
    }
}
