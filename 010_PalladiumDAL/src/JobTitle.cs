/*
 * Carries one job title record as a data contract: an optional Int64 identifier, lngID, and the
 * title text, both null when left out of a payload.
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
    public class JobTitle
    {
        public JobTitle()
        {
        }

        #region Properties
        [DataMember(IsRequired = false)]
        public Nullable<Int64> lngID { get; set; }     // JOBTITLE.intJobTitleID

        [DataMember(IsRequired = false)]
        public string strJobTitle { get; set; }     // JOBTITLE.strJobTitle

        #endregion
    }
    #endregion
}
