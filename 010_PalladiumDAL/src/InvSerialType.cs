/*
 * Carries one serial-type record as a data contract. Its settings fall into three groups: general
 * settings (method, min, max, format, print and type), eight expiry-date settings suffixed GRV,
 * PI, DN, SI, CN, AD, AS and TR, and five barcode groups numbered 1 to 5. Each barcode group has
 * an enabled flag, a type string, and Int16 start and end positions. Every property is optional
 * and nullable, so any value left out of a payload reads back as null. Inactive follows the same
 * bitInactive rule as the other records and is not serialized.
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
    public class InvSerialType
    {
        public InvSerialType()
        {
        }

        #region MemberVars
        private eActivityType _inactive;
        #endregion

        #region Properties
        [DataMember(IsRequired = false)]
        public string strInvSerialType { get; set; }     // INVSERIALTYPE.strInvSerialType

        [DataMember(IsRequired = false)]
        public string strDesc { get; set; }    // INVSERIALTYPE.strDesc

        /// <summary>
        /// As a Nullable&lt;Boolean&gt;, this has three states (true, false and null), and code
        /// reading it must decide what null means.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitMethod { get; set; }   // INVSERIALTYPE.bitMethod

        /// <summary>
        /// intMin and intMax are set independently; nothing here checks that intMin is less than or
        /// equal to intMax, and either can be null while the other is set.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Nullable<int> intMin { get; set; }    // INVSERIALTYPE.intMin

        [DataMember(IsRequired = false)]
        public Nullable<int> intMax { get; set; }    // INVSERIALTYPE.intMax

        [DataMember(IsRequired = false)]
        public Nullable<int> intFormat { get; set; }    // INVSERIALTYPE.intFormat

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitPrintInv { get; set; }   // INVSERIALTYPE.bitPrintInv

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitInactive { get; set; }   // INVSERIALTYPE.bitInactive
        [DataMember(IsRequired = false)]
        public Nullable<Int16> intType { get; set; }     // INVSERIALTYPE.intType

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitTrackExpiryDate { get; set; }   // INVSERIALTYPE.bitTrackExpiryDate

        /// <summary>
        /// The eight intExpiryDateAuth properties differ only in their suffix. Each is a separate
        /// int? setting that is null when not supplied, and none depends on the others or on
        /// bitTrackExpiryDate within this class.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Nullable<int> intExpiryDateAuthGRV { get; set; }    // INVSERIALTYPE.intExpiryDateAuthGRV
        [DataMember(IsRequired = false)]
        public Nullable<int> intExpiryDateAuthPI { get; set; }    // INVSERIALTYPE.intExpiryDateAuthPI
        [DataMember(IsRequired = false)]
        public Nullable<int> intExpiryDateAuthDN { get; set; }    // INVSERIALTYPE.intExpiryDateAuthDN
        [DataMember(IsRequired = false)]
        public Nullable<int> intExpiryDateAuthSI { get; set; }    // INVSERIALTYPE.intExpiryDateAuthSI
        [DataMember(IsRequired = false)]
        public Nullable<int> intExpiryDateAuthCN { get; set; }    // INVSERIALTYPE.intExpiryDateAuthCN
        [DataMember(IsRequired = false)]
        public Nullable<int> intExpiryDateAuthAD { get; set; }    // INVSERIALTYPE.intExpiryDateAuthAD
        [DataMember(IsRequired = false)]
        public Nullable<int> intExpiryDateAuthAS { get; set; }    // INVSERIALTYPE.intExpiryDateAuthAS
        [DataMember(IsRequired = false)]
        public Nullable<int> intExpiryDateAuthTR { get; set; }    // INVSERIALTYPE.intExpiryDateAuthTR




        /// <summary>
        /// bitBCBreakdown and strBCFlag sit before the five numbered barcode groups, and no code
        /// here ties their values to those groups.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitBCBreakdown { get; set; }    // INVSERIALTYPE.bitBCBreakdown

        [DataMember(IsRequired = false)]
        public string strBCFlag { get; set; }     // INVSERIALTYPE.strBCFlag


        /// <summary>
        /// Each barcode group 1 to 5 uses four properties: an Enabled flag, a Type string, and
        /// StartPos and EndPos stored as Int16, which holds -32768 to 32767. Nothing here checks
        /// that StartPos is not greater than EndPos, or that a disabled group has its other
        /// properties empty.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitBC1Enabled { get; set; }    // INVSERIALTYPE.bitBC1Enabled

        [DataMember(IsRequired = false)]
        public string strBC1Type { get; set; }     // INVSERIALTYPE.strBC1Type

        [DataMember(IsRequired = false)]
        public Nullable<Int16> intBC1StartPos { get; set; }     // INVSERIALTYPE.intBC1StartPos

        [DataMember(IsRequired = false)]
        public Nullable<Int16> intBC1EndPos { get; set; }     // INVSERIALTYPE.intBC1EndPos



        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitBC2Enabled { get; set; }    // INVSERIALTYPE.bitBC2Enabled

        [DataMember(IsRequired = false)]
        public string strBC2Type { get; set; }     // INVSERIALTYPE.strBC2Type

        [DataMember(IsRequired = false)]
        public Nullable<Int16> intBC2StartPos { get; set; }     // INVSERIALTYPE.intBC2StartPos

        [DataMember(IsRequired = false)]
        public Nullable<Int16> intBC2EndPos { get; set; }     // INVSERIALTYPE.intBC2EndPos


        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitBC3Enabled { get; set; }    // INVSERIALTYPE.bitBC3Enabled

        [DataMember(IsRequired = false)]
        public string strBC3Type { get; set; }     // INVSERIALTYPE.strBC3Type

        [DataMember(IsRequired = false)]
        public Nullable<Int16> intBC3StartPos { get; set; }     // INVSERIALTYPE.intBC3StartPos

        [DataMember(IsRequired = false)]
        public Nullable<Int16> intBC3EndPos { get; set; }     // INVSERIALTYPE.intBC3EndPos

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitBC4Enabled { get; set; }    // INVSERIALTYPE.bitBC4Enabled

        [DataMember(IsRequired = false)]
        public string strBC4Type { get; set; }     // INVSERIALTYPE.strBC4Type

        [DataMember(IsRequired = false)]
        public Nullable<Int16> intBC4StartPos { get; set; }     // INVSERIALTYPE.intBC4StartPos

        [DataMember(IsRequired = false)]
        public Nullable<Int16> intBC4EndPos { get; set; }     // INVSERIALTYPE.intBC4EndPos

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitBC5Enabled { get; set; }    // INVSERIALTYPE.bitBC5Enabled

        [DataMember(IsRequired = false)]
        public string strBC5Type { get; set; }     // INVSERIALTYPE.strBC5Type

        [DataMember(IsRequired = false)]
        public Nullable<Int16> intBC5StartPos { get; set; }     // INVSERIALTYPE.intBC5StartPos

        [DataMember(IsRequired = false)]
        public Nullable<Int16> intBC5EndPos { get; set; }     // INVSERIALTYPE.intBC5EndPos

        #endregion
        #region Niceties
        /// <summary>
        /// Computed on each read: bitInactive == true gives Inactive, and false or null gives
        /// Active. It has no DataMember, so it is not serialized.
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
