using System;
using System.ComponentModel;
using System.Reflection;

namespace Palladium.Common.Enums
{
    /// <summary>Reads the [Description] text that the enums give their members.</summary>
    public static class EnumHelper
    {
        /// <summary>
        /// The Description attribute of an enum member (grid field names, list captions). A member
        /// without one gives its own name when <paramref name="nameIfMissing"/> is true, else an
        /// empty string.
        /// </summary>
        public static string GetDescriptionAttribute(this Enum value, bool nameIfMissing = true)
        {
            if (value == null)
                return string.Empty;
            string name = value.ToString();
            FieldInfo field = value.GetType().GetField(name);
            if (field != null)
            {
                var attribute = (DescriptionAttribute)Attribute.GetCustomAttribute(field, typeof(DescriptionAttribute));
                if (attribute != null)
                    return attribute.Description;
            }
            return nameIfMissing ? name : string.Empty;
        }
    }
}
