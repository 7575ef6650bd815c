using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Globalization;
using System.IO;
using System.IO.Ports;
using System.Linq;
using System.Net.Mail;
using System.Net.NetworkInformation;
using System.Reflection;
using System.Runtime.Serialization.Formatters.Binary;
using System.Security.Cryptography;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Media.Imaging;
using System.Xml.Linq;
using ExcelDataReader;
using Newtonsoft.Json;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.CommonEntity;

namespace Palladium.Common.Helpers
{
    /// <summary>
    /// Helpers shared by the views, view models and repositories: enum descriptions, table and
    /// list conversion, Excel/CSV import, document numbering, date rules, small user settings
    /// files and file pickers.
    /// </summary>
    public static class CommonFunctions
    {
        #region Dates and numbers

        /// <summary>A date as "yyyy-MM-dd", the form the Web API routes and SQL take.</summary>
        public static string ConvertToUniversalDateFormat(DateTime date)
        {
            return date.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture);
        }

        /// <summary>As above; no date gives an empty string.</summary>
        public static string ConvertToUniversalDateFormat(DateTime? date)
        {
            return date.HasValue ? ConvertToUniversalDateFormat(date.Value) : string.Empty;
        }

        /// <summary>
        /// The statement date a term counts from: the document date itself, or the last day of
        /// the document's month.
        /// </summary>
        public static DateTime GetStatementDate(DateTime documentDate, TermsStatementDateIsEnum statementDateIs)
        {
            if (statementDateIs == TermsStatementDateIsEnum.EndOfMonth)
                return new DateTime(documentDate.Year, documentDate.Month, DateTime.DaysInMonth(documentDate.Year, documentDate.Month), documentDate.Hour, documentDate.Minute, documentDate.Second);
            return documentDate;
        }

        /// <summary>A value with the given number of decimals and thousands separators, e.g. (2, 1234.5m) gives "1,234.50".</summary>
        public static string DecFormatter(int decimals, decimal value)
        {
            return value.ToString("N" + Math.Max(0, decimals), CultureInfo.CurrentCulture);
        }

        /// <summary>Keeps only the digits of a telephone number ("+27 (82) 555-1234" gives "27825551234").</summary>
        public static string StripCharsFromNumber(string number)
        {
            if (string.IsNullOrEmpty(number))
                return string.Empty;
            return new string(number.Where(char.IsDigit).ToArray());
        }

        /// <summary>
        /// True when a cell number starts with a dialling prefix the SMS gateway accepts: the SMS
        /// or country telephone code of the company, or a local leading 0.
        /// </summary>
        public static bool IsCellPhonePrefix(string cellNumber)
        {
            string digits = StripCharsFromNumber(cellNumber);
            if (digits.Length == 0)
                return false;
            foreach (string code in new[] { SystemVariables.PL_SMSTelCode, SystemVariables.PL_CountryTelCode })
            {
                string prefix = StripCharsFromNumber(code);
                if (prefix.Length > 0 && digits.StartsWith(prefix, StringComparison.Ordinal))
                    return true;
            }
            return digits.StartsWith("0", StringComparison.Ordinal);
        }

        /// <summary>True for a well-formed e-mail address.</summary>
        public static bool IsValidEmail(string email)
        {
            if (string.IsNullOrWhiteSpace(email))
                return false;
            try
            {
                var address = new MailAddress(email.Trim());
                return address.Address == email.Trim() && address.Host.Contains(".");
            }
            catch (FormatException)
            {
                return false;
            }
        }

        /// <summary>
        /// The account type of a GL number from the legend ranges (GLNumberFrom to GLNumberTo),
        /// compared on the leading digits of the number ("4000-01" is 4000); a number outside every
        /// range gives Asset.
        /// </summary>
        public static AccountTypeEnum AccountTypeFromGLNumber(IEnumerable<AccountsLegendEntity> legend, string accountNumber)
        {
            string digits = new string((accountNumber ?? string.Empty).Trim().TakeWhile(char.IsDigit).ToArray());
            long number;
            if (legend != null && long.TryParse(digits, NumberStyles.None, CultureInfo.InvariantCulture, out number))
            {
                foreach (var range in legend)
                {
                    if (number >= range.GLNumberFrom && number <= range.GLNumberTo)
                        return (AccountTypeEnum)range.AccType;
                }
            }
            return AccountTypeEnum.Asset;
        }

        #endregion

        #region Enums

        /// <summary>The [Description] of an enum member, or its name.</summary>
        public static string GetDescription(this Enum value)
        {
            return value.GetDescriptionAttribute();
        }

        public static string GetDescription<T>(T value) where T : struct
        {
            return ((Enum)(object)value).GetDescriptionAttribute();
        }

        /// <summary>The descriptions of all members of an enum, in declaration order (list and combo items).</summary>
        public static List<string> GetListOfDescription<T>() where T : struct
        {
            return Enum.GetValues(typeof(T)).Cast<Enum>().Select(e => e.GetDescriptionAttribute()).Distinct().ToList();
        }

        /// <summary>The member whose description (or name) is the given text; an unknown text throws.</summary>
        public static T GetEnumValueFromDescription<T>(string description) where T : struct
        {
            foreach (Enum value in Enum.GetValues(typeof(T)))
            {
                if (string.Equals(value.GetDescriptionAttribute(), description, StringComparison.OrdinalIgnoreCase) ||
                    string.Equals(value.ToString(), description, StringComparison.OrdinalIgnoreCase))
                    return (T)(object)value;
            }
            throw new System.ArgumentException(string.Format("\"{0}\" is not a value of {1}.", description, typeof(T).Name), nameof(description));
        }

        /// <summary>The member with the given number.</summary>
        public static T GetEnumValueFromInt<T>(int value) where T : struct
        {
            return (T)Enum.ToObject(typeof(T), value);
        }

        /// <summary>The description of an item type as stored in a line's type column.</summary>
        public static string GetItemTypeDiscription(byte itemType)
        {
            return Enum.IsDefined(typeof(ItemType), (int)itemType) ? ((ItemType)itemType).GetDescriptionAttribute() : itemType.ToString(CultureInfo.InvariantCulture);
        }

        public static string GetItemTypeDiscription(int itemType)
        {
            return GetItemTypeDiscription((byte)itemType);
        }

        #endregion

        #region Document numbers

        /// <summary>
        /// The next number of a sales document: the user's prefix for the transaction type
        /// (InvNumber, SONumber, LBNumber, CNNumber, QuoteNumber, CRNumber) followed by the next
        /// counter plus <paramref name="addIncrement"/>; on a POS terminal the two-digit terminal
        /// number goes between them. A fixed number (IsFixDocNumber) is kept. The answer holds
        /// <paramref name="count"/> numbers, then the document type caption.
        /// </summary>
        public static ArrayList GetNextDocNumber(SalesHelperEntity sales, long addIncrement, int count, DocNumberHelperEntity docNumberHelper, bool isTerminal, int terminalNumber)
        {
            if (sales == null)
                throw new ArgumentNullException(nameof(sales));
            string prefix;
            long next;
            string documentType = sales.DocumentType;
            switch ((ARSalesType)sales.TransactionType)
            {
                case ARSalesType.SalesOrder:
                    prefix = sales.SONumber; next = sales.NextSONumber; break;
                case ARSalesType.Layby:
                    prefix = sales.LBNumber; next = sales.NextLBNumber; break;
                case ARSalesType.CreditNote:
                    prefix = sales.CNNumber; next = sales.NextCNNumber; documentType = sales.CreditNote; break;
                case ARSalesType.CreditRequest:
                    prefix = sales.CRNumber; next = sales.NextCRNumber; documentType = sales.CreditRequest; break;
                case ARSalesType.Quote:
                    prefix = sales.QuoteNumber; next = sales.NextQuoteNumber; break;
                default:
                    prefix = sales.InvNumber; next = sales.NextInvoiceNumber; break;
            }
            if (sales.IsCreditRequestConvert && !string.IsNullOrEmpty(sales.CreditNote))
                documentType = sales.CreditNote;
            var result = new ArrayList();
            if (sales.IsFixDocNumber && !string.IsNullOrEmpty(sales.DocumentNumber))
                result.Add(sales.DocumentNumber);
            else
            {
                string terminal = isTerminal ? terminalNumber.ToString("00", CultureInfo.InvariantCulture) : string.Empty;
                for (int i = 0; i < Math.Max(1, count); i++)
                    result.Add((prefix ?? string.Empty).Trim() + terminal + (next + addIncrement + i).ToString(CultureInfo.InvariantCulture));
            }
            result.Add(documentType ?? string.Empty);
            return result;
        }

        /// <summary>
        /// The next number of a workshop document (quote, process job or invoice job): the user's
        /// prefix followed by the next counter plus <paramref name="addIncrement"/>, then the
        /// document type caption.
        /// </summary>
        public static ArrayList GetNextDocNumberWorkshop(SalesHelperEntity sales, long addIncrement)
        {
            if (sales == null)
                throw new ArgumentNullException(nameof(sales));
            string prefix;
            long next;
            switch ((WSTransactionType)sales.TransactionType)
            {
                case WSTransactionType.Quote:
                    prefix = sales.WQNumber; next = sales.NextWQuoteNumber; break;
                case WSTransactionType.ProcessJob:
                    prefix = sales.PJBNumber; next = sales.NextProcessJobNumber; break;
                case WSTransactionType.TRAN_TYPE_IR:
                    prefix = sales.IRNumber; next = sales.NextRequisitionNumber; break;
                default:
                    prefix = sales.IJBNumber; next = sales.NextInvoiceJobNumber; break;
            }
            return new ArrayList { (prefix ?? string.Empty).Trim() + (next + addIncrement).ToString(CultureInfo.InvariantCulture), sales.DocumentType ?? string.Empty };
        }

        /// <summary>
        /// The next receipt number: the receipt prefix (a terminal id on POS) followed by the next
        /// receipt counter plus <paramref name="addIncrement"/>.
        /// </summary>
        public static string GetNextDocNumberReceipt(long addIncrement, long nextReceiptNumber, string prefix)
        {
            return (prefix ?? string.Empty).Trim() + (nextReceiptNumber + addIncrement).ToString(CultureInfo.InvariantCulture);
        }

        #endregion

        #region Sales lines

        /// <summary>
        /// The margin of a document in percent of its selling value: selling value (line amount
        /// less tax, times the exchange value for a foreign document) less cost (unit cost times
        /// quantity — the used quantity on workshop documents), over selling value. Delivery-cost
        /// lines are left out. No selling value gives 0. The tax codes are those of the document;
        /// line amounts already hold their tax.
        /// </summary>
        public static decimal CalcMarginTotals(List<SalesEntity> lines, object taxCodes, decimal exchangeValue, bool isWorkshop = false, WSTransactionType transactionType = WSTransactionType.Sales)
        {
            if (lines == null)
                return 0m;
            decimal rate = exchangeValue == 0m ? 1m : exchangeValue;
            decimal selling = 0m, cost = 0m;
            foreach (var line in lines.Where(l => l != null && !l.IsCostDel && !string.IsNullOrEmpty(l.Number)))
            {
                selling += (line.Amount - line.Tax) * rate;
                decimal quantity = isWorkshop && line.UsedQty != 0m ? line.UsedQty : line.Qty;
                cost += line.Cost * quantity;
            }
            return selling == 0m ? 0m : Math.Round((selling - cost) / selling * 100m, 2);
        }

        /// <summary>
        /// Takes the delivery-cost lines (IsCostDel) out of a list of sales lines and gives them
        /// back as delivery costs, so they can be recalculated and added again.
        /// <paramref name="isInclude"/> marks the costs as included in the document.
        /// </summary>
        public static IEnumerable<DeliveryCostsEntity> RemoveDeliveryCostLines(List<SalesEntity> lines, bool isInclude = false)
        {
            var costs = new List<DeliveryCostsEntity>();
            if (lines == null)
                return costs;
            foreach (var line in lines.Where(l => l != null && l.IsCostDel).ToList())
            {
                costs.Add(new DeliveryCostsEntity
                {
                    PartNumber = line.Number,
                    PartDescription = line.Description,
                    DeliveryCost = line.Price,
                    BillingMethod = line.BillingMethod,
                    TaxCode = line.TaxCode,
                    Location = line.Location,
                    Unit = line.Unit,
                    StockUnit = line.StockUnit,
                    Type = line.Type,
                    IsInclude = isInclude,
                });
                lines.Remove(line);
            }
            return costs;
        }

        #endregion

        #region Objects, tables and lists

        /// <summary>A copy of an entity (its own object, sharing lists and arrays) or, for other types, a deep copy through JSON.</summary>
        public static T GetClone<T>(T source) where T : class
        {
            if (source == null)
                return null;
            if (source is BaseEntity entity)
                return (T)(object)entity.Clone();
            return JsonConvert.DeserializeObject<T>(JsonConvert.SerializeObject(source));
        }

        /// <summary>The binary-serialized form of an object (tax lines are stored this way); null gives null.</summary>
        public static byte[] ObjectToByteArray(this object value)
        {
            if (value == null)
                return null;
            if (value is byte[] bytes)
                return bytes;
            var formatter = new BinaryFormatter();
            using (var stream = new MemoryStream())
            {
                formatter.Serialize(stream, value);
                return stream.ToArray();
            }
        }

        /// <summary>
        /// Rows of a table as objects of T, filling each property from the column of the same
        /// name (case-insensitive). With <paramref name="trimColumnNames"/> spaces in the column
        /// names are ignored ("Part Number" fills PartNumber); with <paramref name="skipBlankRows"/>
        /// rows whose cells are all empty are left out. Values are converted to the property type;
        /// empty cells leave the default.
        /// </summary>
        public static List<T> ConvertTo<T>(DataTable table, bool trimColumnNames = false, bool skipBlankRows = false) where T : new()
        {
            var list = new List<T>();
            if (table == null)
                return list;
            var properties = typeof(T).GetProperties(BindingFlags.Public | BindingFlags.Instance).Where(p => p.CanWrite && p.GetIndexParameters().Length == 0).ToList();
            var map = new List<KeyValuePair<DataColumn, PropertyInfo>>();
            foreach (DataColumn column in table.Columns)
            {
                string name = trimColumnNames ? column.ColumnName.Replace(" ", string.Empty) : column.ColumnName;
                var property = properties.FirstOrDefault(p => string.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase));
                if (property != null)
                    map.Add(new KeyValuePair<DataColumn, PropertyInfo>(column, property));
            }
            foreach (DataRow row in table.Rows)
            {
                if (skipBlankRows && row.ItemArray.All(v => v == null || v == DBNull.Value || string.IsNullOrWhiteSpace(Convert.ToString(v))))
                    continue;
                var item = new T();
                foreach (var pair in map)
                {
                    object value = row[pair.Key];
                    if (value == null || value == DBNull.Value)
                        continue;
                    if (value is string text && text.Length == 0 && pair.Value.PropertyType != typeof(string))
                        continue;
                    pair.Value.SetValue(item, ChangeType(value, pair.Value.PropertyType), null);
                }
                list.Add(item);
            }
            return list;
        }

        /// <summary>Rows of a table (e.g. one table of a DataSet answer) as a list of T.</summary>
        public static List<T> ToListof<T>(DataTable table) where T : new()
        {
            return ConvertTo<T>(table);
        }

        /// <summary>A table with a column per public property of T and a row per item.</summary>
        public static DataTable ToDataTable<T>(this IEnumerable<T> items)
        {
            var table = new DataTable(typeof(T).Name);
            var properties = typeof(T).GetProperties(BindingFlags.Public | BindingFlags.Instance).Where(p => p.CanRead && p.GetIndexParameters().Length == 0).ToList();
            foreach (var property in properties)
            {
                Type type = Nullable.GetUnderlyingType(property.PropertyType) ?? property.PropertyType;
                table.Columns.Add(property.Name, type.IsEnum ? typeof(int) : type);
            }
            if (items != null)
            {
                foreach (T item in items)
                {
                    var row = table.NewRow();
                    foreach (var property in properties)
                        row[property.Name] = property.GetValue(item, null) ?? DBNull.Value;
                    table.Rows.Add(row);
                }
            }
            return table;
        }

        private static object ChangeType(object value, Type target)
        {
            Type type = Nullable.GetUnderlyingType(target) ?? target;
            if (type.IsInstanceOfType(value))
                return value;
            if (type.IsEnum)
                return Enum.ToObject(type, Convert.ToInt32(value, CultureInfo.InvariantCulture));
            if (type == typeof(Guid))
                return Guid.Parse(Convert.ToString(value, CultureInfo.InvariantCulture));
            if (type == typeof(bool))
            {
                string text = Convert.ToString(value, CultureInfo.InvariantCulture).Trim();
                if (text == "1" || text.Equals("yes", StringComparison.OrdinalIgnoreCase) || text.Equals("y", StringComparison.OrdinalIgnoreCase))
                    return true;
                if (text == "0" || text.Equals("no", StringComparison.OrdinalIgnoreCase) || text.Equals("n", StringComparison.OrdinalIgnoreCase) || text.Length == 0)
                    return false;
                return Convert.ToBoolean(text, CultureInfo.InvariantCulture);
            }
            if (type == typeof(string))
                return Convert.ToString(value, CultureInfo.CurrentCulture);
            if (value is string s && (type == typeof(decimal) || type == typeof(double) || type == typeof(float) || type == typeof(int) || type == typeof(long) || type == typeof(short) || type == typeof(byte)))
            {
                decimal number;
                if (!decimal.TryParse(s.Trim(), NumberStyles.Any, CultureInfo.CurrentCulture, out number))
                    number = decimal.Parse(s.Trim(), NumberStyles.Any, CultureInfo.InvariantCulture);
                return Convert.ChangeType(number, type, CultureInfo.InvariantCulture);
            }
            return Convert.ChangeType(value, type, CultureInfo.CurrentCulture);
        }

        #endregion

        #region Excel and text import

        /// <summary>Asks for an Excel file and reads its first sheet (first row = column names); cancel gives null.</summary>
        public static DataTable GetDataTableFromExcel()
        {
            string fileName = BrowseExcelFile();
            return string.IsNullOrEmpty(fileName) ? null : ExportExcelToDataTable(fileName, true);
        }

        /// <summary>Asks for an Excel file and reads its first sheet, the first row as column names or (false) as data; cancel gives null.</summary>
        public static DataTable GetDataTableFromExcel(bool hasHeaderRow)
        {
            string fileName = BrowseExcelFile();
            return string.IsNullOrEmpty(fileName) ? null : ExportExcelToDataTable(fileName, hasHeaderRow);
        }

        /// <summary>Reads the first sheet of an Excel file, or a delimited text file when <paramref name="isExcel"/> is false.</summary>
        public static DataTable GetDataTableFromExcel(string fileName, bool hasHeaderRow, bool isExcel = true)
        {
            return isExcel ? ExportExcelToDataTable(fileName, hasHeaderRow) : ReadDelimited(fileName, hasHeaderRow ? 1 : 0);
        }

        /// <summary>
        /// Reads the first sheet of an .xls/.xlsx/.csv file into a table. With a header row its
        /// cells name the columns (blank or repeated names get "ColumnN"); otherwise the columns
        /// are Column1, Column2 … All cells are read as text.
        /// </summary>
        public static DataTable ExportExcelToDataTable(string fileName, bool hasHeaderRow)
        {
            using (var stream = File.Open(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            using (IExcelDataReader reader = Path.GetExtension(fileName).Equals(".csv", StringComparison.OrdinalIgnoreCase)
                ? ExcelReaderFactory.CreateCsvReader(stream)
                : ExcelReaderFactory.CreateReader(stream))
            {
                var table = new DataTable(Path.GetFileNameWithoutExtension(fileName));
                bool first = true;
                while (reader.Read())
                {
                    if (first)
                    {
                        first = false;
                        for (int i = 0; i < reader.FieldCount; i++)
                        {
                            string name = hasHeaderRow ? Convert.ToString(reader.GetValue(i), CultureInfo.CurrentCulture)?.Trim() : null;
                            if (string.IsNullOrEmpty(name) || table.Columns.Contains(name))
                                name = "Column" + (i + 1);
                            table.Columns.Add(name, typeof(string));
                        }
                        if (hasHeaderRow)
                            continue;
                    }
                    var row = table.NewRow();
                    bool any = false;
                    for (int i = 0; i < Math.Min(reader.FieldCount, table.Columns.Count); i++)
                    {
                        object value = reader.GetValue(i);
                        if (value == null)
                            continue;
                        row[i] = value is DateTime date ? date.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) : Convert.ToString(value, CultureInfo.CurrentCulture);
                        any = true;
                    }
                    if (any)
                        table.Rows.Add(row);
                }
                return table;
            }
        }

        /// <summary>
        /// Reads a comma, semicolon or tab separated text file. The first line names the columns;
        /// <paramref name="firstDataLine"/> is the 1-based line where the data starts (2 = right
        /// after the header).
        /// </summary>
        public static DataTable GetDataTableFromCSV(string fileName, int firstDataLine)
        {
            return ReadDelimited(fileName, Math.Max(1, firstDataLine - 1));
        }

        private static DataTable ReadDelimited(string fileName, int headerLines)
        {
            var lines = File.ReadAllLines(fileName).Where(l => l.Trim().Length > 0).ToList();
            var table = new DataTable(Path.GetFileNameWithoutExtension(fileName));
            if (lines.Count == 0)
                return table;
            char separator = new[] { '\t', ';', ',' }.OrderByDescending(c => lines[0].Count(x => x == c)).First();
            var header = SplitDelimited(lines[0], separator);
            for (int i = 0; i < header.Count; i++)
            {
                string name = headerLines > 0 ? header[i].Trim() : null;
                if (string.IsNullOrEmpty(name) || table.Columns.Contains(name))
                    name = "Column" + (i + 1);
                table.Columns.Add(name, typeof(string));
            }
            foreach (string line in lines.Skip(headerLines))
            {
                var cells = SplitDelimited(line, separator);
                var row = table.NewRow();
                for (int i = 0; i < Math.Min(cells.Count, table.Columns.Count); i++)
                    row[i] = cells[i];
                table.Rows.Add(row);
            }
            return table;
        }

        private static List<string> SplitDelimited(string line, char separator)
        {
            var cells = new List<string>();
            var cell = new StringBuilder();
            bool quoted = false;
            for (int i = 0; i < line.Length; i++)
            {
                char c = line[i];
                if (c == '"')
                {
                    if (quoted && i + 1 < line.Length && line[i + 1] == '"') { cell.Append('"'); i++; }
                    else quoted = !quoted;
                }
                else if (c == separator && !quoted)
                {
                    cells.Add(cell.ToString());
                    cell.Clear();
                }
                else
                    cell.Append(c);
            }
            cells.Add(cell.ToString());
            return cells;
        }

        #endregion

        #region File pickers and files

        /// <summary>Asks for an Excel file; cancel gives an empty string.</summary>
        public static string BrowseExcelFile()
        {
            using (var dialog = new System.Windows.Forms.OpenFileDialog())
            {
                dialog.Title = SystemVariables.BrowsExcelHeading2;
                dialog.Filter = "Excel Files (*.xls;*.xlsx;*.csv)|*.xls;*.xlsx;*.csv|All Files (*.*)|*.*";
                return dialog.ShowDialog() == System.Windows.Forms.DialogResult.OK ? dialog.FileName : string.Empty;
            }
        }

        /// <summary>
        /// Asks for one or more documents to attach; <paramref name="filterIndex"/> picks the
        /// first filter shown (1 = all files, 2 = documents and images). Cancel gives null.
        /// </summary>
        public static string[] BrowseDocuments(int filterIndex = 1)
        {
            using (var dialog = new System.Windows.Forms.OpenFileDialog())
            {
                dialog.Multiselect = true;
                dialog.Filter = "All Files (*.*)|*.*|Documents and Images|*.pdf;*.doc;*.docx;*.xls;*.xlsx;*.txt;*.csv;*.jpg;*.jpeg;*.png;*.bmp;*.gif;*.tif;*.tiff";
                dialog.FilterIndex = filterIndex;
                return dialog.ShowDialog() == System.Windows.Forms.DialogResult.OK ? dialog.FileNames : null;
            }
        }

        /// <summary>The Simply Accounting data file (*.SAI) in a folder, or an empty string when there is none.</summary>
        public static string GetSimplyDBFilePath(string folderName)
        {
            if (string.IsNullOrEmpty(folderName) || !Directory.Exists(folderName))
                return string.Empty;
            return Directory.GetFiles(folderName, "*.sai").Concat(Directory.GetFiles(folderName, "*.SAI")).FirstOrDefault() ?? string.Empty;
        }

        /// <summary>The names of the serial (COM) ports of this computer.</summary>
        public static List<string> GetComputerComPortNames()
        {
            try
            {
                return SerialPort.GetPortNames().OrderBy(n => n).ToList();
            }
            catch (Exception)
            {
                return new List<string>();
            }
        }

        /// <summary>True when the computer has a working network connection.</summary>
        public static bool CheckNet()
        {
            try
            {
                return NetworkInterface.GetIsNetworkAvailable();
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>A WPF image from stored picture bytes; no bytes give null.</summary>
        public static BitmapImage GetBitmapImage(byte[] imageData)
        {
            if (imageData == null || imageData.Length == 0)
                return null;
            var image = new BitmapImage();
            using (var stream = new MemoryStream(imageData))
            {
                image.BeginInit();
                image.CacheOption = BitmapCacheOption.OnLoad;
                image.StreamSource = stream;
                image.EndInit();
            }
            image.Freeze();
            return image;
        }

        #endregion

        #region User settings files

        private static string SettingsFolder
        {
            get
            {
                string folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Palladium");
                Directory.CreateDirectory(folder);
                return folder;
            }
        }

        private static string InvPickerSettingsFile
        {
            get { return Path.Combine(SettingsFolder, "InvPickerSettings.xml"); }
        }

        /// <summary>A value the inventory picker remembers (location, decimals, types); unset gives an empty string.</summary>
        public static string ReadXmlInvPicker(string tag)
        {
            if (!File.Exists(InvPickerSettingsFile))
                return string.Empty;
            var element = XDocument.Load(InvPickerSettingsFile).Root?.Element(tag);
            return element == null ? string.Empty : element.Value;
        }

        /// <summary>Remembers a value of the inventory picker for the next time it opens.</summary>
        public static void WriteXmlInvPicker(string tag, string value)
        {
            XDocument document = File.Exists(InvPickerSettingsFile) ? XDocument.Load(InvPickerSettingsFile) : new XDocument(new XElement("InvPicker"));
            document.Root.SetElementValue(tag, value ?? string.Empty);
            document.Save(InvPickerSettingsFile);
        }

        private static string InventoryImageSyncFile
        {
            get { return Path.Combine(SettingsFolder, "InventoryImageSync.xml"); }
        }

        /// <summary>Creates the file that records when the inventory images were last copied to this computer.</summary>
        public static void CreateInvetoryImageXML()
        {
            new XDocument(new XElement("InventoryImages", new XElement("SyncDate", DateTime.Now.ToString("o", CultureInfo.InvariantCulture)))).Save(InventoryImageSyncFile);
        }

        /// <summary>When the inventory images were last copied; null when they never were.</summary>
        public static DateTime? ReadInvetoryImageSyncDate()
        {
            if (!File.Exists(InventoryImageSyncFile))
                return null;
            string text = XDocument.Load(InventoryImageSyncFile).Root?.Element("SyncDate")?.Value;
            DateTime date;
            return DateTime.TryParse(text, CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind, out date) ? date : (DateTime?)null;
        }

        /// <summary>Saves a small copy (at most 200 pixels wide or high) of an inventory picture as PNG.</summary>
        public static void SaveInvetoryThumbnailImage(string path, byte[] imageData)
        {
            if (string.IsNullOrEmpty(path) || imageData == null || imageData.Length == 0)
                return;
            Directory.CreateDirectory(Path.GetDirectoryName(path));
            using (var input = new MemoryStream(imageData))
            using (var original = System.Drawing.Image.FromStream(input))
            {
                double scale = Math.Min(1.0, 200.0 / Math.Max(original.Width, original.Height));
                using (var thumbnail = new System.Drawing.Bitmap(original, new System.Drawing.Size(Math.Max(1, (int)(original.Width * scale)), Math.Max(1, (int)(original.Height * scale)))))
                    thumbnail.Save(path, System.Drawing.Imaging.ImageFormat.Png);
            }
        }

        /// <summary>
        /// The map position of an address, from the geocoding service named by the
        /// "GeocodingAddress" app setting (a search address that answers
        /// "?format=json&amp;limit=1&amp;q=..." with [{"lat":..,"lon":..}]). No setting, no match or no
        /// answer gives 0, 0.
        /// </summary>
        public static LatitudeLongitudeEntity GetLaitudeLongitude(string address)
        {
            var position = new LatitudeLongitudeEntity();
            string service = System.Configuration.ConfigurationManager.AppSettings["GeocodingAddress"];
            if (string.IsNullOrWhiteSpace(service) || string.IsNullOrWhiteSpace(address))
                return position;
            try
            {
                using (var client = new System.Net.Http.HttpClient())
                {
                    client.DefaultRequestHeaders.UserAgent.ParseAdd("Palladium");
                    string url = service + (service.Contains("?") ? "&" : "?") + "format=json&limit=1&q=" + Uri.EscapeDataString(address.Trim());
                    string json = System.Threading.Tasks.Task.Run(() => client.GetStringAsync(url)).GetAwaiter().GetResult();
                    var first = Newtonsoft.Json.Linq.JArray.Parse(json).FirstOrDefault();
                    if (first != null)
                    {
                        position.Latitude = double.Parse((string)first["lat"], CultureInfo.InvariantCulture);
                        position.Longitude = double.Parse((string)first["lon"], CultureInfo.InvariantCulture);
                    }
                }
            }
            catch (Exception ex) when (ex is System.Net.Http.HttpRequestException || ex is Newtonsoft.Json.JsonException || ex is FormatException)
            {
            }
            return position;
        }

        #endregion

        #region Views

        /// <summary>
        /// The Home button of a screen: closes the window the screen is shown in, which returns
        /// the user to the landing page of the main program.
        /// </summary>
        public static void SetToHome(object view)
        {
            Window window = view as Window ?? (view is DependencyObject element ? Window.GetWindow(element) : null);
            window?.Close();
        }

        /// <summary>Turns on spelling checks while typing in a text editor.</summary>
        public static void SetupSpellChecker(object editor)
        {
            if (editor is TextBoxBase textBox)
                SpellCheck.SetIsEnabled(textBox, true);
            else if (editor is DependencyObject element)
                element.SetValue(SpellCheck.IsEnabledProperty, true);
        }

        #endregion

        #region Users

        /// <summary>
        /// True when an entered password matches a stored one. Stored passwords are the Base64
        /// SHA-384 hash of the UTF-16 text, as the user set-up writes them.
        /// </summary>
        public static bool PasswordMatches(string enteredPassword, string storedPassword)
        {
            if (storedPassword == null)
                return false;
            return string.Equals(HashPassword(enteredPassword ?? string.Empty), storedPassword, StringComparison.Ordinal);
        }

        /// <summary>The stored form of a password (Base64 SHA-384 of its UTF-16 text).</summary>
        private static string HashPassword(string password)
        {
            using (var hasher = SHA384.Create())
                return Convert.ToBase64String(hasher.ComputeHash(new UnicodeEncoding().GetBytes(password ?? string.Empty)));
        }

        #endregion
    }
}
