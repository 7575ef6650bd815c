/*
 * Holds the bindable rows that map a store's data onto GAAP accounts: departments to revenue and
 * purchase accounts, customers, suppliers and tender types to GAAP names or GL accounts, plus
 * journal-entry lines with debit and credit amounts. Every property keeps a private backing field
 * and sends each write through BaseEntity's Set helper, passing the field by reference, so the
 * base class decides what a write does. GAAPStoreEntity ties the rest together by holding one
 * ObservableCollection of each mapping kind beside the store's control account, VAT codes and EDI
 * settings. No type here validates, computes or converts a value.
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

namespace Palladium.Entities.CommonEntity.GAAP
{
    public partial class GAAPCustomerEntity : BaseEntity
    {
        /// <summary>
        /// Customer mapping keeps GAAPAccountName beside the store's own CustomerNumber and
        /// CustomerName, all as free text with no format checks here.
        /// </summary>
        private string _gAAPAccountName;
        public string GAAPAccountName { get => _gAAPAccountName; set => Set(ref _gAAPAccountName, value); }
        private string _customerNumber;
        public string CustomerNumber { get => _customerNumber; set => Set(ref _customerNumber, value); }
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
    }

    public partial class GAAPDepartmentEntity : BaseEntity
    {
        /// <summary>
        /// Department mapping keeps a revenue and a purchases account number, each with its own
        /// description string; the descriptions are stored separately, so changing an account
        /// number here does not update its description.
        /// </summary>
        private string _gAAPDepartment;
        public string GAAPDepartment { get => _gAAPDepartment; set => Set(ref _gAAPDepartment, value); }
        private string _revenueAccountNumber;
        public string RevenueAccountNumber { get => _revenueAccountNumber; set => Set(ref _revenueAccountNumber, value); }
        private string _purchasesAccountNumber;
        public string PurchasesAccountNumber { get => _purchasesAccountNumber; set => Set(ref _purchasesAccountNumber, value); }
        private string _revenueAccountDesc;
        public string RevenueAccountDesc { get => _revenueAccountDesc; set => Set(ref _revenueAccountDesc, value); }
        private string _purchaseAccountDesc;
        public string PurchaseAccountDesc { get => _purchaseAccountDesc; set => Set(ref _purchaseAccountDesc, value); }
    }

    public partial class GAAPJournalEntryEntity : BaseEntity
    {
        /// <summary>
        /// GAAPAccount and Account are two separate strings; nothing in this class links one to the
        /// other or checks that either is filled.
        /// </summary>
        private string _gAAPAccount;
        public string GAAPAccount { get => _gAAPAccount; set => Set(ref _gAAPAccount, value); }
        private string _account;
        public string Account { get => _account; set => Set(ref _account, value); }
        /// <summary>
        /// IsNotMapped starts false on a new instance, as bool fields default to false, so a row
        /// reads as mapped until a caller sets it.
        /// </summary>
        private bool _isNotMapped;
        public bool IsNotMapped { get => _isNotMapped; set => Set(ref _isNotMapped, value); }
        private string _accountType;
        public string AccountType { get => _accountType; set => Set(ref _accountType, value); }
        private string _module;
        public string Module { get => _module; set => Set(ref _module, value); }
        /// <summary>
        /// Amounts are decimal rather than double, so sums such as 0.10 + 0.20 stay exactly 0.30
        /// instead of picking up binary rounding error.
        /// </summary>
        private decimal _debitAmount;
        public decimal DebitAmount { get => _debitAmount; set => Set(ref _debitAmount, value); }
        private decimal _creditAmount;
        public decimal CreditAmount { get => _creditAmount; set => Set(ref _creditAmount, value); }
        private string _gLContraAccount;
        public string GLContraAccount { get => _gLContraAccount; set => Set(ref _gLContraAccount, value); }
        private string _accountDesc;
        public string AccountDesc { get => _accountDesc; set => Set(ref _accountDesc, value); }
        private string _comment;
        public string Comment { get => _comment; set => Set(ref _comment, value); }
        private string _gLContraAccountDec;
        public string GLContraAccountDec { get => _gLContraAccountDec; set => Set(ref _gLContraAccountDec, value); }
        /// <summary>
        /// IsDebit is stored on its own and is not derived from DebitAmount or CreditAmount; a line
        /// with DebitAmount 50 and IsDebit false is kept exactly as set.
        /// </summary>
        private bool _isDebit;
        public bool IsDebit { get => _isDebit; set => Set(ref _isDebit, value); }
        /// <summary>
        /// TransactionDate is a string, so no parsing or date validation happens here and whatever
        /// text the caller writes is kept as is.
        /// </summary>
        private string _transactionDate;
        public string TransactionDate { get => _transactionDate; set => Set(ref _transactionDate, value); }
        private string _taxCode;
        public string TaxCode { get => _taxCode; set => Set(ref _taxCode, value); }
        /// <summary>
        /// IsVatAccount and IsSalesVatAccount are independent flags; setting one does not change
        /// the other.
        /// </summary>
        private bool _isVatAccount;
        public bool IsVatAccount { get => _isVatAccount; set => Set(ref _isVatAccount, value); }
        private bool _isSalesVatAccount;
        public bool IsSalesVatAccount { get => _isSalesVatAccount; set => Set(ref _isSalesVatAccount, value); }
    }

    public partial class GAAPStoreEntity : BaseEntity
    {
        /// <summary>
        /// StoreId is 0 until assigned.
        /// </summary>
        private int _storeId;
        public int StoreId { get => _storeId; set => Set(ref _storeId, value); }
        private string _aPIKey;
        public string APIKey { get => _aPIKey; set => Set(ref _aPIKey, value); }
        private string _endpointURL;
        public string EndpointURL { get => _endpointURL; set => Set(ref _endpointURL, value); }
        private string _storeEDICode;
        public string StoreEDICode { get => _storeEDICode; set => Set(ref _storeEDICode, value); }
        /// <summary>
        /// The control account number and its description are separate strings, like the department
        /// accounts, so the caller must set them together.
        /// </summary>
        private string _gAAPControlAccount;
        public string GAAPControlAccount { get => _gAAPControlAccount; set => Set(ref _gAAPControlAccount, value); }
        private string _comment;
        public string Comment { get => _comment; set => Set(ref _comment, value); }
        private string _gAAPControlAccountDesc;
        public string GAAPControlAccountDesc { get => _gAAPControlAccountDesc; set => Set(ref _gAAPControlAccountDesc, value); }
        /// <summary>
        /// IsInactive and IsEnableEDI both start false on a new instance.
        /// </summary>
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        private string _storeName;
        public string StoreName { get => _storeName; set => Set(ref _storeName, value); }
        /// <summary>
        /// Sales and purchase VAT codes are kept as two separate strings per store.
        /// </summary>
        private string _saleVATCode;
        public string SaleVATCode { get => _saleVATCode; set => Set(ref _saleVATCode, value); }
        private string _purchaseVATCode;
        public string PurchaseVATCode { get => _purchaseVATCode; set => Set(ref _purchaseVATCode, value); }
        private bool _isEnableEDI;
        public bool IsEnableEDI { get => _isEnableEDI; set => Set(ref _isEnableEDI, value); }
        /// <summary>
        /// The four mapping collections are null on a new instance until a caller assigns them.
        /// Adding or removing items raises the collection's own CollectionChanged event and does
        /// not pass through this setter; only replacing the whole collection goes through Set.
        /// </summary>
        private ObservableCollection<GAAPDepartmentEntity> _gAAPDepartmentEntities;
        public ObservableCollection<GAAPDepartmentEntity> GAAPDepartmentEntities { get => _gAAPDepartmentEntities; set => Set(ref _gAAPDepartmentEntities, value); }
        private ObservableCollection<GAAPCustomerEntity> _gAAPCustomerEntities;
        public ObservableCollection<GAAPCustomerEntity> GAAPCustomerEntities { get => _gAAPCustomerEntities; set => Set(ref _gAAPCustomerEntities, value); }
        private ObservableCollection<GAAPTenderTypeEntity> _gAAPTenderTypeEntities;
        public ObservableCollection<GAAPTenderTypeEntity> GAAPTenderTypeEntities { get => _gAAPTenderTypeEntities; set => Set(ref _gAAPTenderTypeEntities, value); }
        private ObservableCollection<GAAPSupplierEntity> _gAAPSupplierEntities;
        public ObservableCollection<GAAPSupplierEntity> GAAPSupplierEntities { get => _gAAPSupplierEntities; set => Set(ref _gAAPSupplierEntities, value); }
    }

    public partial class GAAPSupplierEntity : BaseEntity
    {
        /// <summary>
        /// Supplier mapping mirrors GAAPCustomerEntity: a GAAP supplier name beside the supplier's
        /// own number and name.
        /// </summary>
        private string _gAAPSupplier;
        public string GAAPSupplier { get => _gAAPSupplier; set => Set(ref _gAAPSupplier, value); }
        private string _supplierNumber;
        public string SupplierNumber { get => _supplierNumber; set => Set(ref _supplierNumber, value); }
        private string _supplierName;
        public string SupplierName { get => _supplierName; set => Set(ref _supplierName, value); }
    }

    public partial class GAAPTenderTypeEntity : BaseEntity
    {
        /// <summary>
        /// Tender-type mapping pairs a GAAP pay-type description with a GL account number and that
        /// account's description, all as plain strings.
        /// </summary>
        private string _gAAPPayTypeDescription;
        public string GAAPPayTypeDescription { get => _gAAPPayTypeDescription; set => Set(ref _gAAPPayTypeDescription, value); }
        private string _gLAccountNumber;
        public string GLAccountNumber { get => _gLAccountNumber; set => Set(ref _gLAccountNumber, value); }
        private string _gLAccountDesc;
        public string GLAccountDesc { get => _gLAccountDesc; set => Set(ref _gLAccountDesc, value); }
    }
}
