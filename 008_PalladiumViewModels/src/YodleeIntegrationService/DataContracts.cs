#pragma warning disable 1591

namespace Palladium.ViewModels.YodleeIntegrationService
{
    // The data the Yodlee middleware (and the older IProcessing service) sends and receives, named
    // as in its JSON; read and written with Json.NET and the data-contract serializer.

    public partial class UserModel
    {
        public User user { get; set; }
    }

    public partial class User
    {
        public string loginName { get; set; }
    }

    public partial class TOTAL
    {
        public int count { get; set; }
    }

    public partial class Provider
    {
        public long id { get; set; }
        public string name { get; set; }
        public string countryISOCode { get; set; }
        public string loginUrl { get; set; }
        public TOTAL TOTAL { get; set; }
        public LoginForm[] loginForm { get; set; }
    }

    public partial class PublicKeyModel
    {
        public PublicKey publicKey { get; set; }
    }

    public partial class PublicKey
    {
        public string key { get; set; }
        public string alias { get; set; }
    }

    public partial class BankListModel
    {
        public Provider[] provider { get; set; }
    }

    public partial class AccountListModel
    {
        /// <summary>
        /// A List where the other collections are arrays. Both map to a JSON array, and the
        /// property stays null when the key is absent.
        /// </summary>
        public System.Collections.Generic.List<Account> account { get; set; }
    }

    /// <summary>A bank account the link found: its Yodlee id and the bank's account number.</summary>
    public partial class Account
    {
        public long id { get; set; }
        public string accountNumber { get; set; }
    }

    public partial class LinkedAccountDetailsModel
    {
        public ProviderAccount[] providerAccount { get; set; }
        public MiddlewareOperationModel MiddlewareOperation { get; set; }
    }

    public partial class AccountStatusModel
    {
        public ProviderAccount[] providerAccount { get; set; }
        public MiddlewareOperationModel MiddlewareOperation { get; set; }
    }

    public partial class ProviderAccount
    {
        public long id { get; set; }
        public string requestId { get; set; }
        public string status { get; set; }
        public DatasetAccount[] dataset { get; set; }
        /// <summary>
        /// Typed as MFALoginForm rather than LoginForm, so a challenge form read through a provider
        /// account keeps its mfaTimeout, while provider catalogue entries use the plain LoginForm.
        /// </summary>
        public MFALoginForm[] loginForm { get; set; }
    }

    public partial class DatasetAccount
    {
        public string additionalStatus { get; set; }
        public string updateEligibility { get; set; }
    }

    public partial class LoginForm
    {
        public string formType { get; set; }
        public Row[] row { get; set; }
    }

    public partial class Row
    {
        public long id { get; set; }
        public string label { get; set; }
        public string form { get; set; }
        public string fieldRowChoice { get; set; }
        public Field[] field { get; set; }
    }

    public partial class Field
    {
        public string id { get; set; }
        public string name { get; set; }
        /// <summary>
        /// These are bools, so a field whose JSON omits these keys reads as false, that is,
        /// required and not editable.
        /// </summary>
        public bool isOptional { get; set; }
        public string type { get; set; }
        public string value { get; set; }
        public bool valueEditable { get; set; }
    }

    /// <summary>The form of a multi-factor challenge: a login form with the time the bank waits for the answer.</summary>
    public partial class MFALoginForm : LoginForm
    {
        /// <summary>
        /// Held as the raw number from the JSON; nothing here converts or checks it.
        /// </summary>
        public long mfaTimeout { get; set; }
    }

    public partial class TransactionsCountModel
    {
        public Transaction transaction { get; set; }
    }

    public partial class Transaction
    {
        /// <summary>
        /// One class serves two shapes: TransactionsCountModel reads only TOTAL.count, while a
        /// transaction entry fills the other fields, so unused members keep their defaults.
        /// </summary>
        public TOTAL TOTAL { get; set; }
        public long id { get; set; }
        public string status { get; set; }
        /// <summary>
        /// Both dates stay strings, unparsed, in whatever format the JSON carries.
        /// </summary>
        public string transactionDate { get; set; }
        public string date { get; set; }
        public Money amount { get; set; }
        public string baseType { get; set; }
        public Description description { get; set; }
    }

    public partial class Money
    {
        /// <summary>
        /// A double, so an amount such as 0.1 is held in binary floating point rather than exactly.
        /// </summary>
        public double amount { get; set; }
        public string currency { get; set; }
    }

    public partial class Description
    {
        public string original { get; set; }
    }

    public partial class Address { }
}

#pragma warning restore 1591
