/*
 * A data-contract record for a vendor. It holds address and contact strings, balance and purchase
 * amounts, tax, terms, currency and credit settings, twelve free-form text fields and a nullable
 * inactive flag. Every serialized member is marked IsRequired = false and is nullable or a
 * reference type, so any member missing from incoming data stays null. Inactive reduces
 * bitInactive to an eActivityType. The virtual lists carry no DataMember, so they are not part of
 * the serialized contract and must be filled separately by callers.
 */
using System;
using System.Runtime.Serialization;
using System.Collections.Generic;

namespace Palladium.DAL
{
    [DataContract]
    public class Vendor
    {
        /// <summary>
        /// Because IsRequired is false, a payload without this element still deserializes and the
        /// property stays null.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strVendName
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strStreet1
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strStreet2
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strCity
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strProvince
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strPostal
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strPhone
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strCellPhone
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strFax
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strEmail
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strVAT
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strCK
        {
            get;
            set;
        }

        /// <summary>
        /// Being decimal?, an absent amount stays null, which is distinct from an explicit 0.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal? decBalDue
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public decimal? decYTDPurch
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public decimal? decOpenOrders
        {
            get;
            set;
        }

        /// <summary>
        /// Stored as a bare nullable int. No enum or lookup in this class gives the numbers
        /// meaning.
        /// </summary>
        [DataMember(IsRequired = false)]
        public int? intDelMethod
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public Boolean? bitInventoryVendor
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public Boolean? bitExpenseVendor
        {
            get;
            set;
        }

        /// <summary>
        /// Typed as string despite its prefix, so it holds text and is not parsed here.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string intExpAcct
        {
            get;
            set;
        }

        /// <summary>
        /// A three-state flag where true, false and null all survive a round trip. Only Inactive
        /// collapses them to two states.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Boolean? bitInactive
        {
            get;
            set;
        }

        private eActivityType _inactive;

        /// <summary>
        /// Maps true to Inactive, and false or null to Active. The getter overwrites _inactive on
        /// each read and has no DataMember.
        /// </summary>
        public eActivityType Inactive
        {
            get
            {
                this._inactive = (eActivityType)((this.bitInactive == true) ? eActivityType.Inactive : eActivityType.Active);
                return this._inactive;
            }
        }

        /// <summary>
        /// No DataMember, so this list is neither written nor read by the data-contract serializer.
        /// </summary>
        public virtual List<Account> Accounts
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public DateTime? dteLastUpdated
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strContact
        {
            get;
            set;
        }

        /// <summary>
        /// strField1 to strField6 and strField7 to strField12 are untyped text slots. No code here
        /// assigns them any meaning or format.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strField1
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strField2
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strField3
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strField4
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strField5
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strField6
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strTaxCode
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public DateTime? dteSince
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strNotes
        {
            get;
            set;
        }

        /// <summary>
        /// Nullable, so a vendor without this value keeps null rather than Guid.Empty.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Guid? uID
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strVendDesc
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strCountry
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strTerm
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public int? intDept
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strCurrency
        {
            get;
            set;
        }

        /// <summary>
        /// decBalDueF, decYTDPurchF and decOpenOrdersF sit beside the amounts without the F suffix.
        /// No code here derives one set from the other.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal? decBalDueF
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public decimal? decYTDPurchF
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public decimal? decOpenOrdersF
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strField7
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strField8
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strField9
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strField10
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strField11
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strField12
        {
            get;
            set;
        }

        /// <summary>
        /// Countries, Currencies and Departments are not data members. Nothing links them to
        /// strCountry, strCurrency or intDept.
        /// </summary>
        public virtual List<Country> Countries
        {
            get;
            set;
        }

        public virtual List<Currency> Currencies
        {
            get;
            set;
        }

        public virtual List<Department> Departments
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strVendCategory
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strCountryCode
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strTenderType
        {
            get;
            set;
        }

        /// <summary>
        /// Stored as given. No range check here constrains the percentage.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal? decTradeDiscPerc
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public bool? bitWithholdTax
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public string strWithholdTaxCode
        {
            get;
            set;
        }

        [DataMember(IsRequired = false)]
        public bool? bitCreditCtrl
        {
            get;
            set;
        }

        /// <summary>
        /// No code here checks this limit against decBalDue or makes it depend on bitCreditCtrl.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal? decCreditLimit
        {
            get;
            set;
        }

        /// <summary>
        /// TaxCodes, TenderTypes and Terms sit outside the contract. Nothing here checks that
        /// strTaxCode, strTenderType or strTerm appear in them.
        /// </summary>
        public virtual List<TaxCode> TaxCodes
        {
            get;
            set;
        }

        public virtual List<TenderType> TenderTypes
        {
            get;
            set;
        }

        public virtual List<Term> Terms
        {
            get;
            set;
        }
    }
}
