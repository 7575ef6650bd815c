/*
 * Declares parts of BaseEntity classes for bank feeds: a configuration that ties an account here
 * to a provider account, a bank record, an imported statement line, a transaction type lookup and
 * a statement transaction, each property written through Set. The three enums declared among them
 * have no explicit values, so their integers follow declaration order starting at zero.
 * StatementImportEntity keeps TransactionType as a byte, the same type as
 * TransactionTypeEntity.Id. YodleeStatementTransaction keeps its type and status as strings.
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

namespace Palladium.Entities.Yodlee
{
    public partial class BankConfigurationEntity : BaseEntity
    {
        /// <summary>
        /// PalladiumBankAccount names the account on this side, while ProviderAccountId and
        /// AccountId are strings that identify it on the provider's side.
        /// </summary>
        private string _palladiumBankAccount;
        public string PalladiumBankAccount { get => _palladiumBankAccount; set => Set(ref _palladiumBankAccount, value); }
        private string _providerAccountId;
        public string ProviderAccountId { get => _providerAccountId; set => Set(ref _providerAccountId, value); }
        private string _accountId;
        public string AccountId { get => _accountId; set => Set(ref _accountId, value); }
        /// <summary>
        /// Id and IdBank are int here, while BankEntity.Id is long, so code copying between them
        /// has to convert.
        /// </summary>
        private int _id;
        public int Id { get => _id; set => Set(ref _id, value); }
        private string _accountNumber;
        public string AccountNumber { get => _accountNumber; set => Set(ref _accountNumber, value); }
        /// <summary>
        /// InactiveAccount and IsInactive are two separate flags; setting one leaves the other
        /// unchanged.
        /// </summary>
        private bool _inactiveAccount;
        public bool InactiveAccount { get => _inactiveAccount; set => Set(ref _inactiveAccount, value); }
        private int _idBank;
        public int IdBank { get => _idBank; set => Set(ref _idBank, value); }
        /// <summary>
        /// LastStatementDate and FirstImportDate are nullable, so they can hold null instead of the
        /// DateTime.MinValue that a plain DateTime would default to.
        /// </summary>
        private DateTime? _lastStatementDate;
        public DateTime? LastStatementDate { get => _lastStatementDate; set => Set(ref _lastStatementDate, value); }
        private DateTime? _firstImportDate;
        public DateTime? FirstImportDate { get => _firstImportDate; set => Set(ref _firstImportDate, value); }
        private string _bankName;
        public string BankName { get => _bankName; set => Set(ref _bankName, value); }
        private bool _isInactive;
        public bool IsInactive { get => _isInactive; set => Set(ref _isInactive, value); }
        /// <summary>
        /// CountryISOCode is a plain string with no length or format check.
        /// </summary>
        private string _countryISOCode;
        public string CountryISOCode { get => _countryISOCode; set => Set(ref _countryISOCode, value); }
    }

    public partial class BankEntity : BaseEntity
    {
        /// <summary>
        /// BankId is a string while Id is a long, and the two are separate keys.
        /// </summary>
        private string _bankId;
        public string BankId { get => _bankId; set => Set(ref _bankId, value); }
        private string _bankName;
        public string BankName { get => _bankName; set => Set(ref _bankName, value); }
        private string _countryISOCode;
        public string CountryISOCode { get => _countryISOCode; set => Set(ref _countryISOCode, value); }
        /// <summary>
        /// IsHome defaults to false until it is set.
        /// </summary>
        private bool _isHome;
        public bool IsHome { get => _isHome; set => Set(ref _isHome, value); }
        private long _id;
        public long Id { get => _id; set => Set(ref _id, value); }
    }

    public partial class StatementImportEntity : BaseEntity
    {
        /// <summary>
        /// Amount is a single decimal with no separate debit and credit columns. TransactionType is
        /// stored beside it.
        /// </summary>
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        /// <summary>
        /// IsChecked defaults to false, so an imported line starts unticked.
        /// </summary>
        private bool _isChecked;
        public bool IsChecked { get => _isChecked; set => Set(ref _isChecked, value); }
        private DateTime? _transactionDate;
        public DateTime? TransactionDate { get => _transactionDate; set => Set(ref _transactionDate, value); }
        private string _statementDescription;
        public string StatementDescription { get => _statementDescription; set => Set(ref _statementDescription, value); }
        /// <summary>
        /// TransactionDate is nullable but RetrivedDate is not, so an unset RetrivedDate reads
        /// DateTime.MinValue.
        /// </summary>
        private DateTime _retrivedDate;
        public DateTime RetrivedDate { get => _retrivedDate; set => Set(ref _retrivedDate, value); }
        private byte _transactionType;
        public byte TransactionType { get => _transactionType; set => Set(ref _transactionType, value); }
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        /// <summary>
        /// RunningBalance is stored as given, and nothing here recomputes it from Amount. For
        /// example, a previous balance of 1000 and an Amount of -200 show 800 only if the filling
        /// code sets it so.
        /// </summary>
        private decimal _runningBalance;
        public decimal RunningBalance { get => _runningBalance; set => Set(ref _runningBalance, value); }
        private long _id;
        public long Id { get => _id; set => Set(ref _id, value); }
        private int _bankId;
        /// <summary>
        /// The property bankId starts with a lower-case letter, so mapping or binding by name must
        /// use that exact spelling. It is an int, the same type as BankConfigurationEntity.IdBank,
        /// not the long of BankEntity.Id.
        /// </summary>
        public int bankId { get => _bankId; set => Set(ref _bankId, value); }
        private string _accountId;
        public string AccountId { get => _accountId; set => Set(ref _accountId, value); }
    }

    public partial class TransactionTypeEntity : BaseEntity
    {
        /// <summary>
        /// Id is a byte, so type IDs range from 0 to 255.
        /// </summary>
        private byte _id;
        public byte Id { get => _id; set => Set(ref _id, value); }
        private string _name;
        public string Name { get => _name; set => Set(ref _name, value); }
    }

    /// <summary>
    /// Without explicit values, UNKNOWN is 0, NONE is 1 and ACCOUNT_SUMMARY_NOT_AVAILABLE is 2.
    /// Inserting a member earlier in the list shifts the numbers of those after it.
    /// </summary>
    public enum YodleeDatasetAdditionalStatuses
    {
        UNKNOWN,
        NONE,
        ACCOUNT_SUMMARY_NOT_AVAILABLE
    }

    /// <summary>
    /// ALLOW_UPDATE_WITH_CREDENTIALS is 0, ALLOW_UPDATE is 1 and DISALLOW_UPDATE is 2, so a
    /// default-initialised value reads ALLOW_UPDATE_WITH_CREDENTIALS.
    /// </summary>
    public enum YodleeDatasetUpdateEligibility
    {
        ALLOW_UPDATE_WITH_CREDENTIALS,
        ALLOW_UPDATE,
        DISALLOW_UPDATE
    }

    /// <summary>
    /// Values run from USER_INPUT_REQUIRED at 0 to PROCESSING at 7, so a default-initialised value
    /// reads USER_INPUT_REQUIRED.
    /// </summary>
    public enum YodleeProviderAccountStatuses
    {
        USER_INPUT_REQUIRED,
        FAILED,
        LOGIN_SUCCESSFUL_WITH_ALL_DATA,
        LOGIN_SUCCESSFUL_WITH_FEW_DATA_UNAVAILABLE,
        LOGIN_MFA,
        IN_PROGRESS,
        LOGIN_FAILED_CREDENTIALS_INCORRECT,
        PROCESSING
    }

    public partial class YodleeStatementTransaction : BaseEntity
    {
        private string _reference;
        public string Reference { get => _reference; set => Set(ref _reference, value); }
        /// <summary>
        /// Status and TransactionType are strings here, unlike StatementImportEntity's byte
        /// TransactionType, so moving a line between the two classes needs a lookup or a parse.
        /// </summary>
        private string _status;
        public string Status { get => _status; set => Set(ref _status, value); }
        private DateTime? _transactionDate;
        public DateTime? TransactionDate { get => _transactionDate; set => Set(ref _transactionDate, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private string _transactionType;
        public string TransactionType { get => _transactionType; set => Set(ref _transactionType, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
    }
}
