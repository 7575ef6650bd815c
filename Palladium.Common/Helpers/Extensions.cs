using System.IO;
using System.Xml.Linq;
using Newtonsoft.Json;

namespace Palladium.Common.Helpers
{
    /// <summary>
    /// JSON text of the helper objects that offline POS documents are kept as, and the filters
    /// the customer and vendor pickers remember between sessions.
    /// </summary>
    public static class Extensions
    {
        /// <summary>
        /// The date as CommonFunctions.ConvertToUniversalDateFormat writes it; the repositories call
        /// it both ways, on the date and through "using static CommonFunctions".
        /// </summary>
        public static string ConvertToUniversalDateFormat(this System.DateTime date) => CommonFunctions.ConvertToUniversalDateFormat(date);

        public static string ConvertToUniversalDateFormat(this System.DateTime? date) => CommonFunctions.ConvertToUniversalDateFormat(date);

        /// <summary>The cell number with its digits only (CommonFunctions.StripCharsFromNumber).</summary>
        public static string StripCharsFromNumber(this string number) => CommonFunctions.StripCharsFromNumber(number);

        /// <summary>The number an enumeration value stands for.</summary>
        public static int ToInt(this System.Enum value) => System.Convert.ToInt32(value);

        /// <summary>The table's rows as a list of T (CommonFunctions.ConvertTo); the import screens call it on the sheet read.</summary>
        public static System.Collections.Generic.List<T> ConvertTo<T>(this System.Data.DataTable table, bool trimColumnNames, bool skipBlankRows) where T : new() => CommonFunctions.ConvertTo<T>(table, trimColumnNames, skipBlankRows);

        /// <summary>The object as JSON text.</summary>
        public static string JSONSerilaize<T>(this T value)
        {
            return JsonConvert.SerializeObject(value);
        }

        /// <summary>The object that JSON text describes; empty text gives the default.</summary>
        public static T JSONDeserilaize<T>(this string json)
        {
            return string.IsNullOrWhiteSpace(json) ? default(T) : JsonConvert.DeserializeObject<T>(json);
        }

        /// <summary>Remembers a setting of the vendor picker (e.g. "types", "IsInActive").</summary>
        public static void WriteXMLForVendor(string tag, string value)
        {
            WriteSetting("VendorPickerSettings.xml", "VendorPicker", tag, value);
        }

        /// <summary>A remembered setting of the vendor picker; unset gives an empty string.</summary>
        public static string ReadXMLForVendor(string tag)
        {
            return ReadSetting("VendorPickerSettings.xml", tag);
        }

        /// <summary>Remembers a setting of the customer picker (e.g. "types", "IsInActive").</summary>
        public static void WriteXMLForCustomer(string tag, string value)
        {
            WriteSetting("CustomerPickerSettings.xml", "CustomerPicker", tag, value);
        }

        /// <summary>A remembered setting of the customer picker; unset gives an empty string.</summary>
        public static string ReadXMLForCustomer(string tag)
        {
            return ReadSetting("CustomerPickerSettings.xml", tag);
        }

        private static string SettingsPath(string fileName)
        {
            string folder = Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), "Palladium");
            Directory.CreateDirectory(folder);
            return Path.Combine(folder, fileName);
        }

        private static void WriteSetting(string fileName, string rootName, string tag, string value)
        {
            string path = SettingsPath(fileName);
            XDocument document = File.Exists(path) ? XDocument.Load(path) : new XDocument(new XElement(rootName));
            document.Root.SetElementValue(tag, value ?? string.Empty);
            document.Save(path);
        }

        private static string ReadSetting(string fileName, string tag)
        {
            string path = SettingsPath(fileName);
            if (!File.Exists(path))
                return string.Empty;
            return XDocument.Load(path).Root?.Element(tag)?.Value ?? string.Empty;
        }
    }
}
