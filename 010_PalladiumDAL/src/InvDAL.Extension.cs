/*
 * Holds an employee material issue profile and its item rows as data. Each
 * EmpMaterialIssueProfileDT row names a part with a budget quantity and frequency, and points to
 * its profile through lngProfileId.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class EmpMaterialIssueProfile
    {
        private string _inactive;

        [DataMember(IsRequired = false)]
        public long lngId { get; set; }

        [DataMember(IsRequired = false)]
        public string strName { get; set; }

        [DataMember(IsRequired = false)]
        public string strDescription { get; set; }

        [DataMember(IsRequired = false)]
        public bool bitInactive { get; set; }

        /// <summary>
        /// Recomputed from bitInactive on each read: "Inactive" for true, "Active" for false. It is
        /// left out of serialization because it has no DataMember.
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
        /// Not a DataMember, so the rows are not serialized with the profile. Each row's
        /// lngProfileId is not kept in step with lngId here.
        /// </summary>
        public List<EmpMaterialIssueProfileDT> lstEmpMaterialIssueProfileDT { get; set; }
    }

    public class EmpMaterialIssueProfileDT
    {
        [DataMember(IsRequired = false)]
        public long lngId { get; set; }

        [DataMember(IsRequired = false)]
        public long lngProfileId { get; set; }

        [DataMember(IsRequired = false)]
        public string strPartNumber { get; set; }

        [DataMember(IsRequired = false)]
        public string strDesc { get; set; }

        [DataMember(IsRequired = false)]
        public string strCategory { get; set; }

        [DataMember(IsRequired = false)]
        public string strUnit { get; set; }

        [DataMember(IsRequired = false)]
        public int intBudgetFrequency { get; set; }

        [DataMember(IsRequired = false)]
        public decimal decBudgetQty { get; set; }
    }
}
