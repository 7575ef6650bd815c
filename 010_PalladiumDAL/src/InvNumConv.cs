/*
 * Carries one item-number convention record as a data contract. The record holds a key, a
 * description, a type, a hyphen flag, and four segments described by the same five properties each
 * (Enabled, Checked, Name, Attribute, Places). Every property is optional and nullable, so a
 * segment can be partly filled, with some of its properties null. Inactive is derived from
 * bitInactive in the same way as on the other records, and it is not serialized.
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
    public class InvNumConv
    {
        public InvNumConv()
        {
        }

        #region MemberVars
        private eActivityType _inactive;
        #endregion

        #region Properties
        [DataMember(IsRequired = false)]
        public string strInvNumConv { get; set; }     // INVNUMCONV.strInvNumConv

        [DataMember(IsRequired = false)]
        public string strDesc { get; set; }    // INVNUMCONV.strDesc

        /// <summary>
        /// Int16 holds only -32768 to 32767; null means no type was supplied.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Nullable<Int16> intType { get; set; }     // INVNUMCONV.intType

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitAllowHyphens { get; set; }   // INVNUMCONV.bitAllowHyphens

        /// <summary>
        /// Each segment uses five properties whose names differ only in the digit, 1 to 4. Adding
        /// or renaming one property in a segment group means repeating the change for the other
        /// three, or the segments will no longer match in shape.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitSeg1Enabled { get; set; }   // INVNUMCONV.bitSeg1Enabled

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitSeg1Checked { get; set; }   // INVNUMCONV.bitSeg1Checked

        [DataMember(IsRequired = false)]
        public string strSeg1Name { get; set; }     // INVNUMCONV.strSeg1Name

        [DataMember(IsRequired = false)]
        public Nullable<int> intSeg1Attribute { get; set; }    // INVNUMCONV.intSeg1Attribute

        /// <summary>
        /// Nullable, so an unset place count (null) is kept apart from an explicit 0.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Nullable<int> intSeg1Places { get; set; }    // INVNUMCONV.intSeg1Places

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitSeg2Enabled { get; set; }   // INVNUMCONV.bitSeg2Enabled

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitSeg2Checked { get; set; }   // INVNUMCONV.bitSeg2Checked

        [DataMember(IsRequired = false)]
        public string strSeg2Name { get; set; }     // INVNUMCONV.strSeg2Name

        [DataMember(IsRequired = false)]
        public Nullable<int> intSeg2Attribute { get; set; }    // INVNUMCONV.intSeg2Attribute

        [DataMember(IsRequired = false)]
        public Nullable<int> intSeg2Places { get; set; }    // INVNUMCONV.intSeg2Places

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitSeg3Enabled { get; set; }   // INVNUMCONV.bitSeg3Enabled

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitSeg3Checked { get; set; }   // INVNUMCONV.bitSeg3Checked

        [DataMember(IsRequired = false)]
        public string strSeg3Name { get; set; }     // INVNUMCONV.strSeg3Name

        [DataMember(IsRequired = false)]
        public Nullable<int> intSeg3Attribute { get; set; }    // INVNUMCONV.intSeg3Attribute

        [DataMember(IsRequired = false)]
        public Nullable<int> intSeg3Places { get; set; }    // INVNUMCONV.intSeg3Places

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitSeg4Enabled { get; set; }   // INVNUMCONV.bitSeg4Enabled

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitSeg4Checked { get; set; }   // INVNUMCONV.bitSeg4Checked

        [DataMember(IsRequired = false)]
        public string strSeg4Name { get; set; }     // INVNUMCONV.strSeg4Name

        [DataMember(IsRequired = false)]
        public Nullable<int> intSeg4Attribute { get; set; }    // INVNUMCONV.intSeg4Attribute

        [DataMember(IsRequired = false)]
        public Nullable<int> intSeg4Places { get; set; }    // INVNUMCONV.intSeg4Places

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitInactive { get; set; }   // INVNUMCONV.bitInactive

        /// <summary>
        /// Stored per record; nothing in this class makes sure that only one InvNumConv has
        /// bitDefault set to true.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitDefault { get; set; }   // INVNUMCONV.bitDefault

        #endregion
        #region Niceties
        /// <summary>
        /// Computed on each read from bitInactive: true gives Inactive, while false or null gives
        /// Active. Not serialized.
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
    }
    #endregion
}
