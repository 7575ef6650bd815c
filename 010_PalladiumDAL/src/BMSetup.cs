/*
 * Holds a set of line data in memory: each BindingList property is paired with a scalar property
 * of the same element type, such as Dates with Date or TaxObjects with TaxObject, so a grid can
 * bind to a whole column while code works with one current value. The constructor creates the
 * lists, and the scalars start at their type defaults. The members under the comments near the end
 * build strKey from ID and AccountName, and Legacy_Match compares it with an allocation's key.
 * Nothing here keeps the lists the same length or in step with the scalars; callers must do that.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    /// <summary>
    /// The plural lists and the single values beside them have no link between them: setting Amount
    /// does not touch Amounts, and adding to Amounts does not change Amount.
    /// </summary>
    [DataContract]
    public class BMSetup
    {
        /// <summary>
        /// Creating the lists here lets callers call Add on them straight after construction; only
        /// WHTAmts, WHTAmtFs and isWHTManualAmts are left out, so those three stay null until
        /// something assigns them.
        /// </summary>
        public BMSetup()
        {
            // Each new BindingList starts empty and raises ListChanged when items are added,
            // removed or replaced, which is what lets a bound control refresh.
            IDs = new BindingList<long>();
            Dates = new BindingList<DateTime>();
            StatementDescriptions = new BindingList<String>();
            MappingNames = new BindingList<String>();
            DocumentTypes = new BindingList<String>();
            AccountTypes = new BindingList<String>();
            References = new BindingList<String>();
            Comments = new BindingList<String>();
            AccountNames = new BindingList<String>();
            AccountDescriptions = new BindingList<String>();
            TaxCodes = new BindingList<String>();
            Taxes = new BindingList<decimal>();
            Currencies = new BindingList<String>();
            isForeigns = new BindingList<bool>();
            Receipts = new BindingList<decimal>();
            Payments = new BindingList<decimal>();
            Amounts = new BindingList<decimal>();
            PAmounts = new BindingList<decimal>();
            Totals = new BindingList<decimal>();
            ExchangeRates = new BindingList<decimal>();
            GroupIds = new BindingList<long>();
            strDocumentTypes = new BindingList<String>();
            strAccountTypes = new BindingList<String>();
            // TaxObjects takes any reference or boxed value, so readers must cast each item back
            // to whatever type was stored in it.
            TaxObjects = new BindingList<object>();
            Sources = new BindingList<String>();
            Posteds = new BindingList<bool>();
            WithholdTaxes = new BindingList<decimal>();
            LocalAmounts = new BindingList<decimal>();
            CustExchanges = new BindingList<decimal>();
            isWithholdTaxes = new BindingList<bool>();
            WithholdingTaxCodes = new BindingList<string>();
            intNAConsolidateds = new BindingList<int>();
            isHPs = new BindingList<bool>();
            ReceiptAmtWHTs = new BindingList<decimal>();
            Deposits = new BindingList<decimal>();
            // JournalIDs is built as BindingList<long> and declared as BindingList<Int64>; these
            // are the same type, because Int64 and long are one type in C#.
            JournalIDs = new BindingList<long>();
            isBankStatements = new BindingList<bool>();
            YodleeReferences = new BindingList<String>();
            LineErrors = new BindingList<String>();
        }

        public BindingList<long> IDs { get; set; }
        /// <summary>
        /// ID and AccountName together form strKey as ID, a bar, then AccountName: ID 42 with
        /// AccountName "Bank" gives "42|Bank", and a null AccountName gives "42|". Changing either
        /// value changes which allocations Legacy_Match accepts.
        /// </summary>
        public long ID { get; set; }
        public BindingList<DateTime> Dates { get; set; }
        public DateTime Date { get; set; }
        public BindingList<String> StatementDescriptions { get; set; }
        public String StatementDescription { get; set; }
        public BindingList<String> MappingNames { get; set; }
        public String MappingName { get; set; }
        public BindingList<String> DocumentTypes { get; set; }
        public String DocumentType { get; set; }
        public BindingList<String> AccountTypes { get; set; }
        public String AccountType { get; set; }
        public BindingList<String> AccountNames { get; set; }
        /// <summary>
        /// strKey compares AccountName with ordinal, case-sensitive string equality, so "bank" or
        /// "Bank " gives a different key than "Bank".
        /// </summary>
        public String AccountName { get; set; }
        public BindingList<String> AccountDescriptions { get; set; }
        public String AccountDescription { get; set; }
        public BindingList<String> References { get; set; }
        public String Reference { get; set; }
        public BindingList<String> Comments { get; set; }
        public String Comment { get; set; }
        public BindingList<String> TaxCodes { get; set; }
        public String TaxCode { get; set; }
        public BindingList<decimal> Taxes { get; set; }
        public decimal Tax { get; set; }
        public BindingList<String> Currencies { get; set; }
        public String Currency { get; set; }
        public BindingList<bool> isForeigns { get; set; }
        public bool isForeign { get; set; }
        public BindingList<decimal> Receipts { get; set; }
        public decimal Receipt { get; set; }
        public BindingList<decimal> Payments { get; set; }
        public decimal Payment { get; set; }
        public BindingList<decimal> Amounts { get; set; }
        public decimal Amount { get; set; }
        public BindingList<decimal> ExchangeRates { get; set; }
        public decimal ExchangeRate { get; set; }
        public BindingList<decimal> PAmounts { get; set; }
        public decimal PAmount { get; set; }
        public BindingList<decimal> Totals { get; set; }
        public decimal Total { get; set; }
        public BindingList<long> GroupIds { get; set; }
        public long GroupId { get; set; }
        public BindingList<String> strDocumentTypes { get; set; }
        public String strDocumentType { get; set; }
        public BindingList<String> strAccountTypes { get; set; }
        public String strAccountType { get; set; }
        public BindingList<object> TaxObjects { get; set; }
        /// <summary>
        /// TaxObject starts as null and, like TaxObjects, needs a cast before use.
        /// </summary>
        public object TaxObject { get; set;}
        public BindingList<String> Sources { get; set; }
        public String Source { get; set;}
        public BindingList<bool> Posteds { get; set; }
        public bool Posted { get; set; }
        public BindingList<decimal> WithholdTaxes { get; set; }
        public decimal WithholdTax { get; set; }
        public BindingList<bool> isWithholdTaxes { get; set; }
        public bool isWithholdTax { get; set; }
        public BindingList<decimal> LocalAmounts { get; set; }
        public decimal LocalAmount { get; set; }
        public BindingList<decimal> CustExchanges { get; set; }
        public decimal CustExchange { get; set; }
        public BindingList<String> WithholdingTaxCodes { get; set; }
        public String WithholdingTaxCode { get; set; }
        public BindingList<int> intNAConsolidateds { get; set; }
        public int intNAConsolidated { get; set; }
        public BindingList<bool> isHPs { get; set; }
        public bool isHP { get; set; }
        public BindingList<bool> isBankStatements { get; set; }
        public bool isBankStatement { get; set; }
        public BindingList<decimal> ReceiptAmtWHTs { get; set; }
        public decimal ReceiptAmtWHT { get; set; }
        public BindingList<decimal> Deposits { get; set; }
        public decimal Deposit { get; set; }
        public BindingList<Int64> JournalIDs { get; set; }
        public Int64 JournalID { get; set; }
        public BindingList<String> YodleeReferences { get; set; }
        public String YodleeReference { get; set; }
        public BindingList<String> LineErrors { get; set; }
        /// <summary>
        /// WHTAmts, WHTAmtFs and isWHTManualAmts get no instance in the constructor, so reading
        /// Count or calling Add on them throws NullReferenceException until a list is assigned.
        /// </summary>
        public BindingList<decimal> WHTAmts { get; set; }
        public decimal WHTAmt { get; set; }
        public BindingList<decimal> WHTAmtFs { get; set; }
        public decimal WHTAmtF { get; set; }
        public BindingList<bool> isWHTManualAmts { get; set; }
        public bool isWHTManualAmt { get; set; }
        public string LineError { get; set; }
        /// <summary>
        /// Both DialogResult values start at DialogResult.None, the enum's zero value, until a
        /// result is assigned.
        /// </summary>
        public DialogResult ResultWarningMessageForVendor { get; set; }
        public DialogResult ResultWarningMessageForCustomer { get; set; }
        /// <summary>
        /// Rows picked out of a group; the group check adds the unpicked ones.
        /// </summary>
        public bool Selected { get; set; }
        /// <summary>
        /// The key that ties a line to its allocations (BMAllocations.strKey): line and account.
        /// </summary>
        public string strKey { get { return ID + "|" + AccountName; } }
        /// <summary>
        /// Whether an allocation belongs to this line, as the recording saves them.
        /// </summary>
        public bool Legacy_Match(BMAllocations allocation) { return allocation.strKey == strKey; }
    }
}
