/*
 * Carries one inventory category record as a data contract, with the same optional nullable
 * members as Inv and the same Inactive rule based on bitInactive. The last group of members has no
 * column comments, and its oSubcatGroups list can hold further InvCat objects, so one instance can
 * carry a nested tree of subcategories.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Json;
using System.Windows.Forms;

namespace Palladium.DAL
{
    #region Data Contractt
    [DataContract]
    public class InvCat
    {
        public InvCat()
        {
        }

        #region MemberVars
        private eActivityType _inactive;
        #endregion

        #region Properties
        [DataMember(IsRequired = false)]
        public string strCategory { get; set; }     // INVCAT.strCategory

        [DataMember(IsRequired = false)]
        public string strDesc { get; set; }    // INVCAT.strDesc

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitInactive { get; set; }   // INVCAT.bitInactive

        [DataMember(IsRequired = false)]
        public Nullable<decimal> decMinMarginPerc { get; set; }  // INVCAT.decMinMarginPerc 

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitUseMinMarginPerc { get; set; }  // INVCAT.bitUseMinMarginPerc 
        [DataMember(IsRequired = false)]
        public Nullable<int> intAlertOnMinMarginPerc { get; set; }  // INVCAT.intAlertOnMinMarginPerc 

        #endregion
        #region Niceties
        /// <summary>
        /// Computed on each read and never serialized. Only bitInactive == true gives Inactive; a
        /// null or false value gives Active.
        /// </summary>
        public eActivityType Inactive
        {
            get
            {
                _inactive = (this.bitInactive == true) ? eActivityType.Inactive : eActivityType.Active;
                return _inactive;
            }
        }



        #endregion

        #region New fields for Category management
        [DataMember(IsRequired = false)]
        public string strFlag { get; set; }
        [DataMember(IsRequired = false)]
        public string strParentCategory { get; set; }
        [DataMember(IsRequired = false)]
        public string strOldCategory { get; set; }

        [DataMember(IsRequired = false)]
        public string strParentSubCategory { get; set; }

        /// <summary>
        /// Because this list is a DataMember, each child InvCat, along with its own oSubcatGroups,
        /// is serialized nested inside its parent. The list is null when no subcategories were
        /// supplied.
        /// </summary>
        [DataMember(IsRequired = false)]
        public List<InvCat> oSubcatGroups { get; set; }

        [DataMember(IsRequired = false)]
        public string strTotalGroup { get; set; }
        #endregion
    }
    #endregion
}
