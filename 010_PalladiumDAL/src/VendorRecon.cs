/*
 * Holds a vendor reconciliation as a header and its detail lines. The header stores the vendor,
 * date, ledger and statement balances, user, comment and currency. Each VendorReconDT line stores
 * a reason id, source, date, comment, debit and credit. Both classes carry lngVenReconID, but no
 * code enforces that a line's id matches its header.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class VendorRecon
    {
        [DataMember(IsRequired = false)]
        public long? lngVenReconID {
			get;
            set;
		}
		[DataMember(IsRequired = false)]
        public string strREName {
			get;
            set;
		}
		[DataMember(IsRequired = false)]
        public string strVendorNo {
			get;
            set;
		}
		[DataMember(IsRequired = false)]
        public string strVendorName
        {
			get;
            set;
		}
		[DataMember(IsRequired = false)]
        public DateTime dteReconDate
        {
			get;
            set;
		}
		[DataMember(IsRequired = false)]
        public decimal decLedgerBalance
        {
			get;
            set;
		}
		[DataMember(IsRequired = false)]
        public decimal decStatementBalance {
			get;
            set;
		}
		[DataMember(IsRequired = false)]
        public string strUserName
        {
			get;
            set;
		}
		[DataMember(IsRequired = false)]
        public string strComment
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
        /// This list has no DataMember, so detail lines do not travel with the serialized header.
        /// The property shares its name with its element type, which C# allows.
        /// </summary>
        public List<VendorReconDT> VendorReconDT
        {
            get; 
            set;
        }
    }
    [DataContract]
    public class VendorReconDT
    {
        [DataMember(IsRequired = false)]
        public long? lngVenReconID
        {
            get;
            set;
        }
        [DataMember(IsRequired = false)]
        public long? lngReconReason
        {
            get;
            set;
        }
        [DataMember(IsRequired = false)]
        public string strSource
        {
            get;
            set;
        }
        [DataMember(IsRequired = false)]
        public DateTime dteDate
        {
            get;
            set;
        }
        [DataMember(IsRequired = false)]
        public string strComment
        {
            get;
            set;
        }
        /// <summary>
        /// Debit and credit are separate non-nullable amounts that default to 0. No code here
        /// requires only one of them per line.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal decDebit
        {
            get;
            set;
        }
        [DataMember(IsRequired = false)]
        public decimal decCredit
        {
            get;
            set;
        }
    }
}
