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

namespace Palladium.Entities.Yodlee
{
    public partial class BankConfigurationEntity : BaseEntity
    {
        private string _palladiumBankAccount;
        public string PalladiumBankAccount { get { return _palladiumBankAccount; } set { _palladiumBankAccount = value; OnPropertyChanged(nameof(PalladiumBankAccount)); } }
        private string _providerAccountId;
        public string ProviderAccountId { get { return _providerAccountId; } set { _providerAccountId = value; OnPropertyChanged(nameof(ProviderAccountId)); } }
        private string _accountId;
        public string AccountId { get { return _accountId; } set { _accountId = value; OnPropertyChanged(nameof(AccountId)); } }
        private long _id;
        public long Id { get { return _id; } set { _id = value; OnPropertyChanged(nameof(Id)); } }
        private string _accountNumber;
        public string AccountNumber { get { return _accountNumber; } set { _accountNumber = value; OnPropertyChanged(nameof(AccountNumber)); } }
        private bool _inactiveAccount;
        public bool InactiveAccount { get { return _inactiveAccount; } set { _inactiveAccount = value; OnPropertyChanged(nameof(InactiveAccount)); } }
        private int _idBank;
        public int IdBank { get { return _idBank; } set { _idBank = value; OnPropertyChanged(nameof(IdBank)); } }
        private DateTime? _lastStatementDate;
        public DateTime? LastStatementDate { get { return _lastStatementDate; } set { _lastStatementDate = value; OnPropertyChanged(nameof(LastStatementDate)); } }
        private DateTime? _firstImportDate;
        public DateTime? FirstImportDate { get { return _firstImportDate; } set { _firstImportDate = value; OnPropertyChanged(nameof(FirstImportDate)); } }
        private string _bankName;
        public string BankName { get { return _bankName; } set { _bankName = value; OnPropertyChanged(nameof(BankName)); } }
        private bool _isInactive;
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; OnPropertyChanged(nameof(IsInactive)); } }
        private string _countryISOCode;
        public string CountryISOCode { get { return _countryISOCode; } set { _countryISOCode = value; OnPropertyChanged(nameof(CountryISOCode)); } }
    }

    public partial class BankEntity : BaseEntity
    {
        private string _bankId;
        public string BankId { get { return _bankId; } set { _bankId = value; OnPropertyChanged(nameof(BankId)); } }
        private string _bankName;
        public string BankName { get { return _bankName; } set { _bankName = value; OnPropertyChanged(nameof(BankName)); } }
        private string _countryISOCode;
        public string CountryISOCode { get { return _countryISOCode; } set { _countryISOCode = value; OnPropertyChanged(nameof(CountryISOCode)); } }
        private bool _isHome;
        public bool IsHome { get { return _isHome; } set { _isHome = value; OnPropertyChanged(nameof(IsHome)); } }
        private long _id;
        public long Id { get { return _id; } set { _id = value; OnPropertyChanged(nameof(Id)); } }
    }

    public partial class StatementImportEntity : BaseEntity
    {
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private bool _isChecked;
        public bool IsChecked { get { return _isChecked; } set { _isChecked = value; OnPropertyChanged(nameof(IsChecked)); } }
        private DateTime _transactionDate;
        public DateTime TransactionDate { get { return _transactionDate; } set { _transactionDate = value; OnPropertyChanged(nameof(TransactionDate)); } }
        private string _statementDescription;
        public string StatementDescription { get { return _statementDescription; } set { _statementDescription = value; OnPropertyChanged(nameof(StatementDescription)); } }
        private DateTime _retrivedDate;
        public DateTime RetrivedDate { get { return _retrivedDate; } set { _retrivedDate = value; OnPropertyChanged(nameof(RetrivedDate)); } }
        private byte _transactionType;
        public byte TransactionType { get { return _transactionType; } set { _transactionType = value; OnPropertyChanged(nameof(TransactionType)); } }
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private decimal _runningBalance;
        public decimal RunningBalance { get { return _runningBalance; } set { _runningBalance = value; OnPropertyChanged(nameof(RunningBalance)); } }
        private long _id;
        public long Id { get { return _id; } set { _id = value; OnPropertyChanged(nameof(Id)); } }
        private int _bankId;
        public int bankId { get { return _bankId; } set { _bankId = value; OnPropertyChanged(nameof(bankId)); } }
        private string _accountId;
        public string AccountId { get { return _accountId; } set { _accountId = value; OnPropertyChanged(nameof(AccountId)); } }
    }

    public partial class TransactionTypeEntity : BaseEntity
    {
    }

    public partial class YodleeDatasetAdditionalStatuses : BaseEntity
    {
        private string _uNKNOWN;
        public string UNKNOWN { get { return _uNKNOWN; } set { _uNKNOWN = value; OnPropertyChanged(nameof(UNKNOWN)); } }
        private string _nONE;
        public string NONE { get { return _nONE; } set { _nONE = value; OnPropertyChanged(nameof(NONE)); } }
        private string _aCCOUNT_SUMMARY_NOT_AVAILABLE;
        public string ACCOUNT_SUMMARY_NOT_AVAILABLE { get { return _aCCOUNT_SUMMARY_NOT_AVAILABLE; } set { _aCCOUNT_SUMMARY_NOT_AVAILABLE = value; OnPropertyChanged(nameof(ACCOUNT_SUMMARY_NOT_AVAILABLE)); } }
    }

    public partial class YodleeDatasetUpdateEligibility : BaseEntity
    {
        private string _aLLOW_UPDATE_WITH_CREDENTIALS;
        public string ALLOW_UPDATE_WITH_CREDENTIALS { get { return _aLLOW_UPDATE_WITH_CREDENTIALS; } set { _aLLOW_UPDATE_WITH_CREDENTIALS = value; OnPropertyChanged(nameof(ALLOW_UPDATE_WITH_CREDENTIALS)); } }
        private string _aLLOW_UPDATE;
        public string ALLOW_UPDATE { get { return _aLLOW_UPDATE; } set { _aLLOW_UPDATE = value; OnPropertyChanged(nameof(ALLOW_UPDATE)); } }
        private string _dISALLOW_UPDATE;
        public string DISALLOW_UPDATE { get { return _dISALLOW_UPDATE; } set { _dISALLOW_UPDATE = value; OnPropertyChanged(nameof(DISALLOW_UPDATE)); } }
    }

    public partial class YodleeProviderAccountStatuses : BaseEntity
    {
        private string _uSER_INPUT_REQUIRED;
        public string USER_INPUT_REQUIRED { get { return _uSER_INPUT_REQUIRED; } set { _uSER_INPUT_REQUIRED = value; OnPropertyChanged(nameof(USER_INPUT_REQUIRED)); } }
        private string _fAILED;
        public string FAILED { get { return _fAILED; } set { _fAILED = value; OnPropertyChanged(nameof(FAILED)); } }
        private string _lOGIN_SUCCESSFUL_WITH_ALL_DATA;
        public string LOGIN_SUCCESSFUL_WITH_ALL_DATA { get { return _lOGIN_SUCCESSFUL_WITH_ALL_DATA; } set { _lOGIN_SUCCESSFUL_WITH_ALL_DATA = value; OnPropertyChanged(nameof(LOGIN_SUCCESSFUL_WITH_ALL_DATA)); } }
        private string _lOGIN_SUCCESSFUL_WITH_FEW_DATA_UNAVAILABLE;
        public string LOGIN_SUCCESSFUL_WITH_FEW_DATA_UNAVAILABLE { get { return _lOGIN_SUCCESSFUL_WITH_FEW_DATA_UNAVAILABLE; } set { _lOGIN_SUCCESSFUL_WITH_FEW_DATA_UNAVAILABLE = value; OnPropertyChanged(nameof(LOGIN_SUCCESSFUL_WITH_FEW_DATA_UNAVAILABLE)); } }
        private string _lOGIN_MFA;
        public string LOGIN_MFA { get { return _lOGIN_MFA; } set { _lOGIN_MFA = value; OnPropertyChanged(nameof(LOGIN_MFA)); } }
        private string _iN_PROGRESS;
        public string IN_PROGRESS { get { return _iN_PROGRESS; } set { _iN_PROGRESS = value; OnPropertyChanged(nameof(IN_PROGRESS)); } }
        private string _lOGIN_FAILED_CREDENTIALS_INCORRECT;
        public string LOGIN_FAILED_CREDENTIALS_INCORRECT { get { return _lOGIN_FAILED_CREDENTIALS_INCORRECT; } set { _lOGIN_FAILED_CREDENTIALS_INCORRECT = value; OnPropertyChanged(nameof(LOGIN_FAILED_CREDENTIALS_INCORRECT)); } }
        private string _pROCESSING;
        public string PROCESSING { get { return _pROCESSING; } set { _pROCESSING = value; OnPropertyChanged(nameof(PROCESSING)); } }
    }

    public partial class YodleeStatementTransaction : BaseEntity
    {
        private string _reference;
        public string Reference { get { return _reference; } set { _reference = value; OnPropertyChanged(nameof(Reference)); } }
        private string _status;
        public string Status { get { return _status; } set { _status = value; OnPropertyChanged(nameof(Status)); } }
        private DateTime _transactionDate;
        public DateTime TransactionDate { get { return _transactionDate; } set { _transactionDate = value; OnPropertyChanged(nameof(TransactionDate)); } }
        private decimal _amount;
        public decimal Amount { get { return _amount; } set { _amount = value; OnPropertyChanged(nameof(Amount)); } }
        private byte _transactionType;
        public byte TransactionType { get { return _transactionType; } set { _transactionType = value; OnPropertyChanged(nameof(TransactionType)); } }
        private string _description;
        public string Description { get { return _description; } set { _description = value; OnPropertyChanged(nameof(Description)); } }
    }
}
