/*
 * Carries one inventory location record as a data contract: two strings, one nullable int and five
 * nullable flags. Every property is optional, and there is no computed member and no list of
 * related records.
 */
using System;
using System.Data.SqlClient;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Json;
using System.Windows.Forms;

namespace Palladium.DAL
{
    #region Data Contractt
    [DataContract]
    public class InvLoc
    {
        public InvLoc()
        {
        }

        #region Properties
        [DataMember(IsRequired = false)]
        public string strLocName { get; set; }     // INVLOC.strLocName

        [DataMember(IsRequired = false)]
        public string strDesc { get; set; }    // INVLOC.strDesc
        [DataMember(IsRequired = false)]
        public Nullable<bool> bitDefault { get; set; }  // INVLOC.bitDefault

        /// <summary>
        /// This is Nullable&lt;int&gt; here, unlike the Int16 intType on Inv and InvNumConv, so it
        /// accepts the full Int32 range.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Nullable<int> intType { get; set; }     // INVLOC.intType

        [DataMember(IsRequired = false)]
        public Nullable<bool> bitCustSale { get; set; }   // INVLOC.bitCustSale

        [DataMember(IsRequired = false)]
        public Nullable<bool> bitCustReturn { get; set; }    // INVLOC.bitCustReturn
        [DataMember(IsRequired = false)]
        public Nullable<bool> bitVendReceive { get; set; }   // INVLOC.bitVendReceive
        [DataMember(IsRequired = false)]
        public Nullable<bool> bitVendReturn { get; set; }   // INVLOC.bitVendReturn
        #endregion
    }
    #endregion
}
