using System;
using System.Collections.Generic;

namespace Palladium.Common.Shared
{
    /// <summary>
    /// The signed-in user's own limits on documents: whether a discount may be given above the
    /// inventory maximum, and the margin band a line may be priced in without an approval
    /// (0 and 0 set no band).
    /// </summary>
    public class EmployeeLimits
    {
        public bool CanGiveDoctDisc { get; set; } = true;
        public decimal MinDocMargin { get; set; }
        public decimal MaxDocMargin { get; set; }
    }

    /// <summary>The company switches kept as system data entries.</summary>
    public enum SysDataEntry
    {
        /// <summary>1: an approved margin outside the user's band is applied at once (the price is worked from it again).</summary>
        MIN_MAXMARGIN_APPROVAL
    }

    /// <summary>One system data value as the callers read it.</summary>
    public class SysDataValue
    {
        private readonly object _value;

        public SysDataValue(object value)
        {
            _value = value;
        }

        public int AsInteger => _value == null || _value == DBNull.Value ? 0 : Convert.ToInt32(_value);
    }

    /// <summary>The system data entries set for the session; an entry not set reads as 0.</summary>
    public class SysDataTable
    {
        private readonly Dictionary<SysDataEntry, object> _values = new Dictionary<SysDataEntry, object>();

        public SysDataValue this[SysDataEntry entry]
        {
            get { return new SysDataValue(_values.TryGetValue(entry, out object value) ? value : null); }
        }
    }
}
