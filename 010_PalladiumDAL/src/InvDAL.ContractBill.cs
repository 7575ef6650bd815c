/*
 * Holds contract headers and their dated amount rows as data: a Contracts object owns a list of
 * ContractsDT rows, each pointing back through lngContractId, and Inactive turns the stored flag
 * into a display word. Nothing here loads, saves or validates.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    #region Contract and ContractDT....
    [DataContract]
    public class Contracts
    {
        private string _inactive;

        [DataMember(IsRequired = false)]
        public long lngId { get; set; }

        [DataMember(IsRequired = false)]
        public long lngContractType { get; set; }

        [DataMember(IsRequired = false)]
        public string strContractType { get; set; }

        [DataMember(IsRequired = false)]
        public string strDescription { get; set; }

        [DataMember(IsRequired = false)]
        public string strContractNumber { get; set; }

        [DataMember(IsRequired = false)]
        public string strContactPerson { get; set; }

        [DataMember(IsRequired = false)]
        public string intGLNumber { get; set; }

        [DataMember(IsRequired = false)]
        public string strUserName { get; set; }

        [DataMember(IsRequired = false)]
        public bool bitInactive { get; set; }

        /// <summary>
        /// Recomputed on every read from bitInactive (true gives "Inactive", false gives "Active").
        /// _inactive only keeps the last value returned. With no DataMember, this property is not
        /// part of the serialized contract.
        /// </summary>
        public string Inactive
        {
            get
            {
                _inactive = bitInactive ? "Inactive" : "Active";
                return _inactive;
            }
        }

        /// <summary>
        /// Has no DataMember, so the serializer leaves the rows out. Each row's lngContractId is
        /// neither set nor checked here.
        /// </summary>
        public List<ContractsDT> lstContractsDT { get; set; }
    }

    public class ContractsDT
    {
        [DataMember(IsRequired = false)]
        public long lngId { get; set; }

        [DataMember(IsRequired = false)]
        public long lngContractId { get; set; }

        [DataMember(IsRequired = false)]
        public DateTime? dteFromDate { get; set; }

        [DataMember(IsRequired = false)]
        public DateTime? dteToDate { get; set; }

        [DataMember(IsRequired = false)]
        public decimal decAmount { get; set; }

        [DataMember(IsRequired = false)]
        public string strUserName { get; set; }
    }
    #endregion
}
