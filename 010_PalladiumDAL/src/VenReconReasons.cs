/*
 * A data-contract record with an optional id, name and inactive flag. It also exposes a read-only
 * Inactive value computed from that flag.
 */
using System;
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class VenReconReasons
    {
        [DataMember(IsRequired = false)]
        public long? lngID
        {
            get;
            set;
        }
        [DataMember(IsRequired = false)]
        public string strName
        {
            get;
            set;
        }
        [DataMember(IsRequired = false)]
        public Boolean? bitInactive
        {
            get;
            set;
        }

        private eActivityType _inactive;

        /// <summary>
        /// Only bitInactive == true gives Inactive. false and null both give Active, so an unset
        /// flag counts as active. The getter rewrites _inactive on every read, and the property has
        /// no DataMember.
        /// </summary>
        public eActivityType Inactive
        {
            get
            {
                this._inactive = (eActivityType)((this.bitInactive == true) ? eActivityType.Inactive : eActivityType.Active);
                return this._inactive;
            }
        }
    }
}
