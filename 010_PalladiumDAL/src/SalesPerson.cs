/*
 * Carries one salesperson record as a data contract: contact and address strings, year-to-date
 * sales, dates, notes, an optional Guid, social account strings and a picture held as raw bytes.
 * Every serialized property is optional and reads back as null when missing. The Countries list
 * and the computed Inactive property have no DataMember attribute, so they exist only in memory
 * and are not serialized.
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
    public class SalesPerson
    {
        public SalesPerson()
        {
        }

        #region MemberVars
        private eActivityType _inactive;
        #endregion
        #region Properties
        [DataMember(IsRequired = false)]
        public string strSalesName { get; set; }     // SALESPEOPLE.strSalesName

        [DataMember(IsRequired = false)]
        public string strStreet1 { get; set; }     // SALESPEOPLE.strStreet1

        [DataMember(IsRequired = false)]
        public string strStreet2 { get; set; }     // SALESPEOPLE.strStreet2

        [DataMember(IsRequired = false)]
        public string strCity { get; set; }     // SALESPEOPLE.strCity

        [DataMember(IsRequired = false)]
        public string strProvince { get; set; }     // SALESPEOPLE.strProvince

        [DataMember(IsRequired = false)]
        public string strPostal { get; set; }     // SALESPEOPLE.strPostal

        [DataMember(IsRequired = false)]
        public string strPhone { get; set; }     // SALESPEOPLE.strPhone

        [DataMember(IsRequired = false)]
        public string strCellPhone { get; set; }     // SALESPEOPLE.strCellPhone

        [DataMember(IsRequired = false)]
        public string strFax { get; set; }     // SALESPEOPLE.strFax

        [DataMember(IsRequired = false)]
        public string strEmail { get; set; }     // SALESPEOPLE.strEmail

        /// <summary>
        /// Nullable, so a salesperson with no stored year-to-date figure reads as null rather than
        /// 0.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Nullable<decimal> decYTDSales { get; set; }  // SALESPEOPLE.decYTDSales 

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitInactive { get; set; }   // SALESPEOPLE.bitInactive

        [DataMember(IsRequired = false)]
        public Nullable<DateTime> dteUpdated { get; set; }  // SALESPEOPLE.dteDateLastUpdated 

        [DataMember(IsRequired = false)]
        public Nullable<DateTime> dteSince { get; set; }  // SALESPEOPLE.dteSince 

        [DataMember(IsRequired = false)]
        public string strNotes { get; set; }     // SALESPEOPLE.strNotes

        /// <summary>
        /// Nullable&lt;Guid&gt;, so a missing identifier stays null instead of becoming Guid.Empty.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Nullable<Guid> uID { get; set; }  // SALESPEOPLE.uID 

        [DataMember(IsRequired = false)]
        public string strCountry { get; set; }     // SALESPEOPLE.strCountry

        [DataMember(IsRequired = false)]
        public string strCountryCode { get; set; }     // SALESPEOPLE.strCountryCode

        [DataMember(IsRequired = false)]
        public string strFacebook { get; set; }     // SALESPEOPLE.strFacebook

        [DataMember(IsRequired = false)]
        public string strLinkedIn { get; set; }     // SALESPEOPLE.strLinkedIn

        [DataMember(IsRequired = false)]
        public string strSkype { get; set; }     // SALESPEOPLE.strSkype

        /// <summary>
        /// Because this is a DataMember, the whole picture is carried in every serialized
        /// SalesPerson. DataContractSerializer writes a byte[] as base64 text in XML. The property
        /// is null when no picture was supplied.
        /// </summary>
        [DataMember(IsRequired = false)]
        public byte[] imgPicture { get; set; }     // SALESPEOPLE.imgPicture

        #endregion

        #region Virtual Parent Objects
        /// <summary>
        /// Not a DataMember, so it is never serialized. It stays null until assigned, because the
        /// constructor does not create the list.
        /// </summary>
        public virtual List<Country> Countries { get; set; }
        #endregion

        #region Niceties
        /// <summary>
        /// Computed on each read from bitInactive: true gives Inactive, and false or null gives
        /// Active. The result is written to _inactive but is not serialized.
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
