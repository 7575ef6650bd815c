/*
 * Holds one customer record as a data contract. Every scalar member is optional and uses a
 * nullable type, so a partial payload still deserializes and each unsent member is left null
 * instead of causing a rejection. Seven List properties attach lookup collections to the customer.
 * They have no DataMember attribute, so DataContractSerializer leaves them out, and they stay null
 * until something assigns them. Inactive turns the nullable bitInactive flag into an eActivityType
 * value on every read.
 */
using System;
using System.Runtime.Serialization;
using System.Collections.Generic;


namespace Palladium.DAL
{
    [DataContract]
    public class Customer
    {
        [DataMember(IsRequired = false)]
        public string strCustName { get; set; }
        [DataMember(IsRequired = false)]
        public string strStreet1 { get; set; }
        [DataMember(IsRequired = false)]
        public string strStreet2 { get; set; }
        [DataMember(IsRequired = false)]
        public string strCity { get; set; }
        [DataMember(IsRequired = false)]
        public string strProvince { get; set; }
        [DataMember(IsRequired = false)]
        public string strPostal { get; set; }
        [DataMember(IsRequired = false)]
        public string strPhone { get; set; }
        [DataMember(IsRequired = false)]
        public string strCellPhone { get; set; }
        [DataMember(IsRequired = false)]
        public string strFax { get; set; }
        [DataMember(IsRequired = false)]
        public string strEmail { get; set; }
        [DataMember(IsRequired = false)]
        public string strVAT { get; set; }
        [DataMember(IsRequired = false)]
        public string strCK { get; set; }
        /// <summary>
        /// decBalDue, decYTDPurch and decOpenOrders are stored independently. Nothing in this class
        /// recomputes one from another, and null stays distinct from 0.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal? decBalDue { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decYTDPurch { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decOpenOrders { get; set; }
        [DataMember(IsRequired = false)]
        public int? intDelMethod { get; set; }
        /// <summary>
        /// Flags such as bitCreditCtrl and bitCreditHold can be null, true or false. Test them
        /// against true, as Inactive does, so that null is treated like false instead of throwing
        /// on a cast.
        /// </summary>
        [DataMember(IsRequired = false)]
        public bool? bitCreditCtrl { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decCreditLimit { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitCreditHold { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitInactive { get; set; }
        /// <summary>
        /// Null means no date was supplied. When a value is present, its DateTime.Kind is whatever
        /// the source set.
        /// </summary>
        [DataMember(IsRequired = false)]
        public DateTime? dteUpdated { get; set; }
        [DataMember(IsRequired = false)]
        public string strContact { get; set; }
        /// <summary>
        /// strField1 to strField6 here and strField7 to strField12 further down are separate
        /// optional strings, each serialized on its own.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strField1 { get; set; }
        [DataMember(IsRequired = false)]
        public string strField2 { get; set; }
        [DataMember(IsRequired = false)]
        public string strField3 { get; set; }
        [DataMember(IsRequired = false)]
        public string strField4 { get; set; }
        [DataMember(IsRequired = false)]
        public string strField5 { get; set; }
        [DataMember(IsRequired = false)]
        public string strField6 { get; set; }
        [DataMember(IsRequired = false)]
        public string strTaxCode { get; set; }
        [DataMember(IsRequired = false)]
        public DateTime? dteSince { get; set; }
        [DataMember(IsRequired = false)]
        public string strNotes { get; set; }
        [DataMember(IsRequired = false)]
        public string strPricelist { get; set; }
        /// <summary>
        /// A null uID is not the same as Guid.Empty; the nullable type lets a record arrive with no
        /// identifier at all.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Guid? uID { get; set; }
        [DataMember(IsRequired = false)]
        public string strCustDesc { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decIntRate { get; set; }
        /// <summary>
        /// strCountry and strCountryCode are separate strings, and neither is checked against
        /// Countries. Keeping them in step is up to the code that fills the object.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strCountry { get; set; }
        [DataMember(IsRequired = false)]
        public string strTerm { get; set; }
        [DataMember(IsRequired = false)]
        public int? intDept { get; set; }
        [DataMember(IsRequired = false)]
        public string strCurrency { get; set; }
        /// <summary>
        /// decBalDueF, decYTDPurchF and decOpenOrdersF follow the names of the earlier totals but
        /// are set on their own. No conversion between the two groups happens in this class.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal? decBalDueF { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decYTDPurchF { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decOpenOrdersF { get; set; }
        [DataMember(IsRequired = false)]
        public string strField7 { get; set; }
        [DataMember(IsRequired = false)]
        public string strField8 { get; set; }
        [DataMember(IsRequired = false)]
        public string strField9 { get; set; }
        [DataMember(IsRequired = false)]
        public string strField10 { get; set; }
        [DataMember(IsRequired = false)]
        public string strField11 { get; set; }
        [DataMember(IsRequired = false)]
        public string strField12 { get; set; }
        [DataMember(IsRequired = false)]
        public string strEmailInv { get; set; }
        [DataMember(IsRequired = false)]
        public string strEmailStat { get; set; }
        [DataMember(IsRequired = false)]
        public string strCustCategory { get; set; }
        [DataMember(IsRequired = false)]
        public string strCountryCode { get; set; }
        [DataMember(IsRequired = false)]
        public string strTenderType { get; set; }
        /// <summary>
        /// Stored exactly as given, with no clamping or range check.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal? decTradeDiscPerc { get; set; }
        /// <summary>
        /// decCreditLimit, decCreditLimitOverride and dteCreditLimitExpiryDate are plain values
        /// here. This class applies no rule for choosing between the limit and the override, and it
        /// does not compare the expiry date with today.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal? decCreditLimitOverride { get; set; }
        [DataMember(IsRequired = false)]
        public DateTime? dteCreditLimitExpiryDate { get; set; }
        [DataMember(IsRequired = false)]
        public int? intPartialBackorders { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitWithholdTax { get; set; }
        [DataMember(IsRequired = false)]
        public string strWithholdTaxCode { get; set; }
        [DataMember(IsRequired = false)]
        public string strINVFormDocName { get; set; }
        [DataMember(IsRequired = false)]
        public string strORDFormDocName { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitMatrixType { get; set; }
        [DataMember(IsRequired = false)]
        public string strMatrixType { get; set; }
        [DataMember(IsRequired = false)]
        public string strParentCust { get; set; }
        [DataMember(IsRequired = false)]
        public string strValueBased { get; set; }
        /// <summary>
        /// The three bitInvWorkflow flags are independent nullable booleans; nothing here stops
        /// more than one of them from being true at once.
        /// </summary>
        [DataMember(IsRequired = false)]
        public bool? bitInvWorkflowNew { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitInvWorkflowDA { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitInvWorkflowSO { get; set; }
        [DataMember(IsRequired = false)]
        public string strWebsite { get; set; }
        [DataMember(IsRequired = false)]
        public string strRSTTerminalSync { get; set; }
        [DataMember(IsRequired = false)]
        public string strContact2 { get; set; }
        [DataMember(IsRequired = false)]
        public string strSuburb { get; set; }
        [DataMember(IsRequired = false)]
        public string strEmailOso { get; set; }
        [DataMember(IsRequired = false)]
        public int? intNAPrintMethod { get; set; }
        [DataMember(IsRequired = false)]
        public string strDelMethodCode { get; set; }
        [DataMember(IsRequired = false)]
        public string strDocumentNo { get; set; }

        /// <summary>
        /// Marked virtual so that a derived type can override them. Without DataMember they never
        /// travel with a serialized customer.
        /// </summary>
        public virtual List<Account> Accounts { get; set; }
        public virtual List<Country> Countries { get; set; }
        public virtual List<Currency> Currencies { get; set; }
        public virtual List<Department> Departments { get; set; }
        public virtual List<TaxCode> TaxCodes { get; set; }
        public virtual List<TenderType> TenderTypes { get; set; }
        public virtual List<Term> Terms { get; set; }

        /// <summary>
        /// Rewritten on each read of Inactive, so a later change to bitInactive shows up on the
        /// next read.
        /// </summary>
        private eActivityType _inactive;
        /// <summary>
        /// Read-only and not a DataMember. A serialized customer carries only bitInactive, and the
        /// receiver derives this value again. For example, null gives Active, false gives Active
        /// and true gives Inactive.
        /// </summary>
        public eActivityType Inactive
        {
            get
            {
                _inactive = (bitInactive == true) ? eActivityType.Inactive : eActivityType.Active;
                return _inactive;
            }
        }


    }
}
