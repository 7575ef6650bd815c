/*
 * Holds allocation data for one bank manager line in two shapes: BindingList collections named in
 * the plural and single scalar values named in the singular, such as Dates and Date. The
 * constructor gives each collection except OriginalAmounts an empty BindingList, so callers can
 * add items at once; BindingList raises ListChanged when its items change, which lets bound views
 * follow edits. strKey combines DTID and ParentAccountName to match an allocation to its line. The
 * class carries [DataContract] but no member has [DataMember], so DataContractSerializer writes
 * none of its properties.
 */
using System;
using System.Runtime.Serialization;
using System.ComponentModel;

namespace Palladium.DAL
{
    [DataContract]
    public class BMAllocations
    {
        /// <summary>
        /// Every list created here starts empty rather than null; a property setter can still
        /// replace any list later, including with null.
        /// </summary>
        public BMAllocations()
        {
            IDs = new BindingList<long>();
            DTIDs = new BindingList<long>();
            ParentAccountNames = new BindingList<string>();
            AccountNames = new BindingList<string>();
            References = new BindingList<string>();
            DocumentNumbers = new BindingList<string>();
            Dates = new BindingList<DateTime>();
            OrderNumbers = new BindingList<string>();
            OriginalAmountExcls = new BindingList<decimal>();
            OriginalAmountIncls = new BindingList<decimal>();
            OriginalAmountHomeIncls = new BindingList<decimal>();
            DueAmountExcls = new BindingList<decimal>();
            DueAmountIncls = new BindingList<decimal>();
            DueAmountHomesIncls = new BindingList<decimal>();
            DiscountAvailables = new BindingList<decimal>();
            DiscountAvailableHomes = new BindingList<decimal>();
            DiscountTakens = new BindingList<decimal>();
            DiscountTakenHomes = new BindingList<decimal>();
            ReceiptAmounts = new BindingList<decimal>();
            VarianceHomes = new BindingList<decimal>();
            ActualPrepayAmountHomes = new BindingList<decimal>();
            AcutalAPAmountHomes = new BindingList<decimal>();
            CustTransIDs = new BindingList<int>();
            CustTransTransTypes = new BindingList<int>();
            Taxes = new BindingList<decimal>();
            JournalNumbers = new BindingList<string>();
            ReceiptsAmounts = new BindingList<decimal>();
            WithholdingTaxes = new BindingList<decimal>();
            PaymentAmtExcls = new BindingList<decimal>();
        }

        /// <summary>
        /// Nothing here links a list to its scalar or keeps the lists the same length; any pairing
        /// of items by index across lists is left to the code that fills them.
        /// </summary>
        public BindingList<long> IDs { get; set; }
        public long ID { get; set; }

        public BindingList<long> DTIDs { get; set; }
        /// <summary>
        /// DTID forms the first part of strKey: DTID 42 with ParentAccountName "Bank" gives the key
        /// "42|Bank".
        /// </summary>
        public long DTID { get; set; }

        public BindingList<string> ParentAccountNames { get; set; }
        /// <summary>
        /// String concatenation treats a null ParentAccountName as empty, so DTID 42 then gives the
        /// key "42|".
        /// </summary>
        public string ParentAccountName { get; set; }

        public BindingList<string> AccountNames { get; set; }
        public string AccountName { get; set; }

        public BindingList<decimal> ReceiptAmounts { get; set; }
        public decimal ReceiptAmount { get; set; }

        public BindingList<DateTime> Dates { get; set; }
        /// <summary>
        /// Date is a non-nullable DateTime, so it reads DateTime.MinValue until assigned.
        /// </summary>
        public DateTime Date { get; set; }
        

        public BindingList<decimal> VarianceHomes { get; set; }
        public decimal VarianceHome { get; set; }

        public BindingList<decimal> ActualPrepayAmountHomes { get; set; }
        public decimal ActualPrepayAmountHome{ get; set; }
        
        public BindingList<decimal> AcutalAPAmountHomes { get; set; }
        public decimal AcutalAPAmountHome { get; set; }
        

        /// <summary>
        /// CustTransIDs and CustTransTransTypes hold int values, unlike the long IDs and DTIDs.
        /// </summary>
        public BindingList<int> CustTransIDs { get; set; }
        public int CustTransID { get; set; }
        

        public BindingList<decimal> DiscountAvailables { get; set; }
        public decimal DiscountAvailable { get; set; }

        public BindingList<decimal> DiscountAvailableHomes { get; set; }
        public decimal DiscountAvailableHome { get; set; }

        public BindingList<decimal> DiscountTakens { get; set; }
        public decimal DiscountTaken { get; set; }

        public BindingList<decimal> DiscountTakenHomes { get; set; }
        public decimal DiscountTakenHome { get; set; }
        

        public BindingList<int> CustTransTransTypes { get; set; }
        public int CustTransTransType { get; set; }
        

        /// <summary>
        /// The Excl, Incl and Home amounts are stored separately and no property derives one from
        /// another; callers must set each one.
        /// </summary>
        public BindingList<decimal> DueAmountExcls { get; set; }
        public decimal DueAmountExcl { get;set; }

        public BindingList<decimal> DueAmountIncls { get; set; }
        public decimal DueAmountIncl { get; set; }

        public BindingList<decimal> DueAmountHomesIncls { get; set; }
        public decimal DueAmountHomesIncl { get; set; }
        

        public BindingList<decimal> OriginalAmountIncls { get; set; }
        public decimal OriginalAmountIncl { get; set; }
        

        public BindingList<decimal> OriginalAmountHomeIncls { get; set; }
        public decimal OriginalAmountHomeIncl { get; set; }
        

        /// <summary>
        /// OriginalAmounts is the one list the constructor leaves out, so it is null until assigned
        /// and calling Add on it before then throws NullReferenceException.
        /// </summary>
        public BindingList<decimal> OriginalAmounts { get; set; }
        public decimal OriginalAmount { get; set; }

        public BindingList<decimal> OriginalAmountExcls { get; set; }
        public decimal OriginalAmountExcl { get; set; }

        public BindingList<decimal> Taxes { get; set; }
        public decimal Tax { get; set; }        

        public BindingList<string> OrderNumbers { get; set; }
        public string OrderNumber { get; set; }

        public BindingList<string> DocumentNumbers { get; set; }
        public string DocumentNumber { get; set; }

        public BindingList<string> JournalNumbers { get; set; }
        public string JournalNumber { get; set; }

        public BindingList<string> References { get; set; }
        public string Reference { get; set; }

        /// <summary>
        /// ReceiptsAmounts and ReceiptsAmount are separate properties from ReceiptAmounts and
        /// ReceiptAmount; nothing copies values between the two pairs.
        /// </summary>
        public BindingList<decimal> ReceiptsAmounts { get; set; }
        public decimal ReceiptsAmount { get; set; }

        public BindingList<decimal> WithholdingTaxes { get; set; }
        public decimal WithholdingTax { get; set; }        

        public BindingList<decimal> PaymentAmtExcls { get; set; }
        public decimal PaymentAmtExcl { get; set; }
  
        /// <summary>
        /// VendCustType has no list counterpart and is null until set.
        /// </summary>
        public string VendCustType { get; set; }
        /// <summary>
        /// The bank manager line this allocation belongs to: its line (DTID) and account, as
        /// BMSetup.strKey gives them for the line.
        /// </summary>
        public string strKey { get { return DTID + "|" + ParentAccountName; } }
    }
}
