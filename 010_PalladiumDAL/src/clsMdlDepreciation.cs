/*
 * Data-contract records for fixed-asset depreciation: history rows with a date and five decimal
 * slots, depreciation methods, year-by-year percentages under a code, and disposal methods.
 * DepreciationMethod and DisposalMethod derive the same read-only Inactive value from a nullable
 * flag as other records in this namespace. The navigation lists Assets and DepreciationMethods,
 * and intNo, have no DataMember, so they are not serialized.
 */
namespace Palladium.DAL
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    [DataContract]
    public class DepreciationHistory
    {
        [DataMember(IsRequired = false)]
        public Nullable<long> lngID { get; set; }
        
        [DataMember(IsRequired = false)]
        public string strAssetCode { get; set; }

        [DataMember(IsRequired = false)]
        public Nullable<DateTime> dteDepreciationDate { get; set; }
        
        [DataMember(IsRequired = false)]
        public Nullable<decimal> decOtherValue1 { get; set; }
        
        [DataMember(IsRequired = false)]
        public Nullable<decimal> decOtherValue2 { get; set; }
        
        [DataMember(IsRequired = false)]
        public Nullable<decimal> decOtherValue3 { get; set; }
        
        [DataMember(IsRequired = false)]
        public Nullable<decimal> decOtherValue4 { get; set; }
        
        [DataMember(IsRequired = false)]
        public Nullable<decimal> decOtherValue5 { get; set; }

        /// <summary>
        /// The run this row belongs to among the asset's history rows (1 the first), as
        /// DepreciationHistory_Search numbers them in its order (lngID); 0 on a row not read by it.
        /// </summary>
        public int intNo { get; set; }

        /// <summary>
        /// Not serialized; after deserialization this is null, not an empty list.
        /// </summary>
        public virtual List<Asset> Assets { get; set; }
    }


    [DataContract]
    public class DepreciationMethod
    {
        private eActivityType _inactive;

        [DataMember(IsRequired=false)]
        public string strCode { get; set; }

        [DataMember(IsRequired=false)]
        public string strDescription { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<int> intCalculationMethod { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<decimal> decPercentage { get; set; }

        /// <summary>
        /// Declared as a nullable decimal despite its prefix, so it can hold fractional years such
        /// as 2.5.
        /// </summary>
        [DataMember(IsRequired=false)]
        public Nullable<decimal> intYears { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<decimal> decIniPercentage { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<bool> bitInactive { get; set; }

        public eActivityType Inactive
        {
            get
            {
                // Only bitInactive == true yields Inactive; both null and false give Active.
                _inactive = (bitInactive != null && (bool)bitInactive == true) ? eActivityType.Inactive : eActivityType.Active;
                return _inactive;
            }
        }
    }


    [DataContract]
    public class DepreciationMethodYear
    {
        /// <summary>
        /// Each instance holds a single year's percentage under a code; a full schedule therefore
        /// spans several instances that share one strCode and differ in intYearNumber.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strCode { get; set; }

        [DataMember(IsRequired = false)]
        public Nullable<int> intYearNumber { get; set; }
        
        [DataMember(IsRequired = false)]
        public Nullable<decimal> decPercentage { get; set; }

        /// <summary>
        /// Not a DataMember, so it is not carried in serialized data.
        /// </summary>
        public virtual List<DepreciationMethod> DepreciationMethods { get; set; }
    }


    [DataContract]
    public class DisposalMethod
    {
        private eActivityType _inactive;

        [DataMember(IsRequired=false)]
        public Nullable<long> lngID { get; set; }

        [DataMember(IsRequired=false)]
        public string strCode { get; set; }

        [DataMember(IsRequired=false)]
        public string strDescription { get; set; }
        
        [DataMember(IsRequired=false)]
        public Nullable<bool> bitInactive { get; set; }
        
        public eActivityType Inactive
        {
            get
            {
                // Same mapping as DepreciationMethod: a null flag counts as Active.
                _inactive = (bitInactive != null && (bool)bitInactive == true) ? eActivityType.Inactive : eActivityType.Active;
                return _inactive;
            }
        }
    }
}
