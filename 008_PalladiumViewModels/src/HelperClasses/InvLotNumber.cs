/*
 * Generates inventory lot numbers in three formats chosen by an integer: 0 is a plain number, 1 is
 * the regional date then a number, and 2 is a number then the date. AutoCreateLotNUmber sends
 * format 0 to CreateUniqueNumber, which draws a random number or counts up past existing lots.
 * AutoCreateLotNumber sends every format to sequential builders, which add one to the last entry
 * of the list of numbers already created by the caller. Each database uniqueness check reloads
 * every lot row from the repository into listLotNumbersEntity, so that field holds the most recent
 * load.
 */
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.ViewModels.HelperClasses
{
    public class InvLotNumber
    {
        private CommonAccessDB _commonAccessDB;
        /// <summary>
        /// Cache of all lot rows from the repository; GetLotNumbers replaces it on each call rather
        /// than appending to it.
        /// </summary>
        private ObservableCollection<InvLotExtEntity> listLotNumbersEntity;

        public InvLotNumber()
        {
            _commonAccessDB = new CommonAccessDB();
            listLotNumbersEntity = new ObservableCollection<InvLotExtEntity>();
        }

        /// <summary>
        /// AutoCreateLotNUmber method to create lot number as per format.
        /// </summary>
        /// <param name="format">format is an integer number.</param>
        /// <param name="partNumber">Part number whose existing lot numbers are checked.</param>
        /// <returns>Returns created lot number.</returns>

        public string AutoCreateLotNUmber(int format, int min, int max, string partNumber = "", int startsFrom = 0, List<string> listCreatedLotNumbers = null, int NextLotNumber = 1)
        {
            string LotNumber = string.Empty;
            // Formats 1 and 2 build from NextLotNumber and the created list; any other format
            // value returns an empty string.
            if (format == 0)
            {
                LotNumber = CreateUniqueNumber(partNumber, startsFrom, min, max, listCreatedLotNumbers).ToString();
            }
            else if (format == 1)
            {
                LotNumber = CreateDateAndNumber(format, NextLotNumber, listCreatedLotNumbers);
            }
            else if (format == 2)
            {
                LotNumber = CreateNumberAndDate(format, NextLotNumber, listCreatedLotNumbers);
            }
            return LotNumber;
        }
        /// <summary>
        /// Shared by all instances; CreateNumber locks on it because System.Random must not be used
        /// from several threads at once.
        /// </summary>
        private static readonly Random random = new Random();

        /// <summary>
        /// CreateNumber method to create lot number as integer on startsFrom.
        /// </summary>
        /// <returns>Returns created lot number.</returns>
        public int CreateNumber(int startsFrom)
        {
            int maxValue = 999999999;
            lock (random)
            {
                // The upper bound of Next is exclusive, so results run from startsFrom to
                // 999999998; a startsFrom greater than 999999999 makes Next throw
                // ArgumentOutOfRangeException.
                return random.Next(startsFrom, maxValue);
            }
        }

        /// <summary>
        /// CreateUniqueNumber method to create lot number as integer on startsFrom.
        /// </summary>
        /// <param name="startsFrom">startsFrom is integer.</param>
        /// <param name="partNumber">Part number whose existing lot numbers are checked.</param>
        /// <returns>Returns created lot number.</returns>
        public int CreateUniqueNumber(string partNumber, int startsFrom, int min, int max, List<string> listCreatedLotNumbers)
        {
            int number = 0;
            // A startsFrom of 0 yields a random number that is checked against the list only,
            // not against the database.
            if (startsFrom == 0)
            {
                number = CreateNumber(startsFrom);
                // The list is checked only when one is supplied; with a null list the first random
                // draw is returned as is.
                while (listCreatedLotNumbers != null && !IsUniqueLotNumberInList(number.ToString(), listCreatedLotNumbers))
                {
                    number = CreateNumber(startsFrom);
                }
            }
            else
            {
                // With startsFrom set, the part's existing lots come from a full reload filtered
                // by part number.
                ObservableCollection<InvLotExtEntity> listLotNumbersForPartNumber = GetLotNumbersForPartNumber(partNumber);
                if (listLotNumbersForPartNumber == null || listLotNumbersForPartNumber.Count == 0)
                {
                    if (listCreatedLotNumbers == null || listCreatedLotNumbers.Count == 0)
                    {
                        // With no stored lots and no created list, the first lot for the part is
                        // startsFrom itself, for example 1000.
                        number = startsFrom;
                    }
                    else
                    {
                        // Counting resumes at the last created entry, which is already in the
                        // list, so the loop moves past it; with the list ["1000","1001"] the
                        // result is 1002.
                        number = Convert.ToInt32(listCreatedLotNumbers.ElementAt(listCreatedLotNumbers.Count - 1));
                        while (!IsUniqueLotNumberInList(number.ToString(), listCreatedLotNumbers))
                        {
                            number++;
                        }
                    }
                }
                else
                {
                    // Counting starts from the part's last stored lot in load order and steps up
                    // until no stored lot of any part has that number; each step reloads the whole
                    // lot list, and a non-numeric stored lot number makes Convert.ToInt32 throw.
                    number = Convert.ToInt32(listLotNumbersForPartNumber.ElementAt(listLotNumbersForPartNumber.Count - 1).LotNumber);
                    while (!IsUniqueLotNumberInDB(number))
                    {
                        number++;
                    }
                    // The list check runs after the database check, and a number bumped here is
                    // checked against the database again.
                    if (listCreatedLotNumbers != null && listCreatedLotNumbers.Count > 0)
                    {
                        while (!IsUniqueLotNumberInList(number.ToString(), listCreatedLotNumbers) || !IsUniqueLotNumberInDB(number))
                        {
                            number++;
                        }
                    }
                }
            }
            return number;
        }
        /// <summary>
        /// CreateUniqueDateAndNumber method to create lot number as date and number.
        /// </summary>
        /// <returns>Returns created lot number.</returns>
        public string CreateUniqueDateAndNumber(List<string> listCreatedLotNumbers)
        {
            string lotNumberString = string.Empty;
            if (listCreatedLotNumbers == null || listCreatedLotNumbers.Count == 0)
            {
                // A null or empty list returns a fresh date-and-time string directly.
                lotNumberString = CreateDateAndNumber();
            }
            else
            {
                // The last entry is already in the list, so new strings are generated until one is
                // absent from it.
                lotNumberString = listCreatedLotNumbers.ElementAt(listCreatedLotNumbers.Count - 1);
                while (!IsUniqueLotNumberInList(lotNumberString.ToString(), listCreatedLotNumbers))
                {
                    lotNumberString = CreateDateAndNumber();
                }
            }
            return lotNumberString;
        }

        /// <summary>
        /// CreateUniqueNumberAndDate method to create lot number as number and date.
        /// </summary>
        /// <returns>Returns created lot number.</returns>
        public string CreateUniqueNumberAndDate(List<string> listCreatedLotNumbers)
        {
            string lotNumberString = string.Empty;
            if (listCreatedLotNumbers == null || listCreatedLotNumbers.Count == 0)
            {
                // Same scheme as CreateUniqueDateAndNumber, with the time digits placed before the
                // date.
                lotNumberString = CreateNumberAndDate();
            }
            else
            {
                lotNumberString = listCreatedLotNumbers.ElementAt(listCreatedLotNumbers.Count - 1);
                while (!IsUniqueLotNumberInList(lotNumberString.ToString(), listCreatedLotNumbers))
                {
                    lotNumberString = CreateNumberAndDate();
                }
            }
            return lotNumberString;
        }
        /// <summary>
        /// Returns lot number having date part first and seconds and fractions of the current time second.
        /// </summary>
        /// <returns>Returns created lot number.</returns>
        public string CreateDateAndNumber()
        {
            string dateValue = string.Empty;
            string date = GetDateInReginolFormat();
            // If the culture pattern yields no recognised parts, the fallback joins day, month and
            // year with no padding or separators, so day 5 of month 3 gives "53" followed by the
            // year.
            if (string.IsNullOrWhiteSpace(date))
            {
                date = DateTime.Now.Day.ToString() + DateTime.Now.Month.ToString() + DateTime.Now.Year.ToString();
            }
            string secondValue = GetSecondAndMillisecond();
            // Date digits followed directly by the eight digits of GetSecondAndMillisecond, with
            // no hyphen, unlike the three-argument overload.
            return date + secondValue;
        }
        /// <summary>
        /// Returns lot number having seconds and fractions of the current time first and date part second.
        /// </summary>
        /// <returns>Returns created lot number.</returns>
        public string CreateNumberAndDate()
        {
            string numberValue = string.Empty;
            string date = GetDateInReginolFormat();
            if (string.IsNullOrWhiteSpace(date))
            {
                date = DateTime.Now.Day.ToString() + DateTime.Now.Month.ToString() + DateTime.Now.Year.ToString();
            }

            string secondValue = GetSecondAndMillisecond();
            // The time digits come first here and the date follows.
            return secondValue + date;
        }

        /// <summary>
        /// Returns DateTime
        /// </summary>
        /// <returns>Returns DateTime.</returns>
        public DateTime GetDefaultExpiryDate()
        {
            // One calendar year after the current local time.
            return DateTime.Now.AddYears(1);
        }
        /// <summary>
        /// Returns DateTime
        /// </summary>
        /// <param name="transactionDate">Current Transaction Date</param>
        /// <param name="daysExpire">Default Days To Expire from Item Master</param>
        /// <returns>Returns Default Expiry Date Created From Transaction Date + Days to Expire (transactionDate + daysExpire).</returns>
        public DateTime GetDefaultExpiryDate(DateTime transactionDate,int daysExpire)
        {
            // A negative daysExpire gives a date before the transaction date.
            return transactionDate.AddDays(daysExpire);
        }

        /// <summary>
        /// Returns Observable Collection of InvLotExtEntity
        /// </summary>
        /// <returns>Returns Observable Collection of InvLotExtEntity.</returns>
        private ObservableCollection<InvLotExtEntity> GetLotNumbersForPartNumber(string partNumber)
        {
            // GetLotNumbers completes the load before the filter runs on the list.
            GetLotNumbers();
            // Part numbers are compared with exact, case-sensitive string equality.
            return new ObservableCollection<InvLotExtEntity>(listLotNumbersEntity.Where(x => x.PartNumber == partNumber));
        }

        private void GetLotNumbers()
        {
            try
            {
                // The repository call runs on a thread-pool thread and is waited on, so the caller
                // blocks until all lot rows are loaded.
                IEnumerable<InvLotExtEntity> lotNumberCollection = Task.Run(() => _commonAccessDB.GetLotNumbers()).GetAwaiter().GetResult();
                listLotNumbersEntity = new ObservableCollection<InvLotExtEntity>(lotNumberCollection);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns boolean.
        /// </summary>
        /// <returns>Returns boolean true if number, unique on db on false.</returns>
        private bool IsUniqueLotNumberInDB(int number)
        {
            GetLotNumbers();
            // The number's plain decimal text is matched against every loaded lot of any part, so
            // a stored "0042" does not match 42.
            var item = listLotNumbersEntity.Where(x => x.LotNumber == number.ToString()).Count();
            if (item <= 0)
            {
                return true;
            }
            else
            {
                return false;
            }
        }
        /// <summary>
        /// Returns boolean 
        /// </summary>
        /// <returns>Returns boolean value True if passed lot number is unique in List.</returns>
        private bool IsUniqueLotNumberInList(string lotNumber, List<string> listCreatedLotNumbers)
        {
            // Exact, case-sensitive comparison; listCreatedLotNumbers must not be null here.
            return !listCreatedLotNumbers.Exists(x => x == lotNumber);
        }

        private string GetDateInReginolFormat()
        {
            string[] array = new[] { string.Empty, string.Empty, string.Empty };
            var shortDatePattern = CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern;
            string[] ss;
            // The culture's short date pattern is split on the first of '-', '.' or '/' that it
            // contains; a pattern with none of them stays as one piece.
            if (shortDatePattern.Contains("-"))
            {
                ss = shortDatePattern.Split('-');
            }
            else if (shortDatePattern.Contains("."))
            {
                ss = shortDatePattern.Split('.');
            }
            else if (shortDatePattern.Contains("/"))
            {
                ss = shortDatePattern.Split('/');
            }
            else
            {
                ss = shortDatePattern.Split('-');
            }
            for (int i = 0; i < ss.Length; i++)
            {
                // Tokens are lowercased, so "M" and "MM" are read as month tokens; for the pattern
                // "M/d/yyyy" on day 7 of month 3 the parts are "3", "7" and the four-digit year.
                // Unrecognised tokens leave their slot empty.
                switch (ss[i].ToLower())
                {
                    case "d":
                        array[i] = DateTime.Now.Day.ToString();
                        break;
                    case "dd":
                        array[i] = DateTime.Now.Day.ToString().Length == 1 ? "0" + DateTime.Now.Day.ToString() : DateTime.Now.Day.ToString();
                        break;
                    case "m":
                        array[i] = DateTime.Now.Month.ToString();
                        break;
                    case "mm":
                        array[i] = DateTime.Now.Month.ToString().Length == 1 ? "0" + DateTime.Now.Month.ToString() : DateTime.Now.Month.ToString();
                        break;
                    case "mmm":
                        // "MMM" yields the zero-padded month number, not a month name.
                        array[i] = DateTime.Now.Month.ToString().Length == 1 ? "0" + DateTime.Now.Month.ToString() : DateTime.Now.Month.ToString();
                        break;
                    case "yy":
                        // Keeps the last two digits of the year.
                        array[i] = DateTime.Now.Year.ToString().Substring(DateTime.Now.Year.ToString().Length - 2);
                        break;
                    case "yyyy":
                        array[i] = DateTime.Now.Year.ToString();
                        break;
                }
            }
            // Parts join in pattern order with no separator; for example "dd.MM.yyyy" on day 7 of
            // month 3 gives "0703" followed by the year.
            return string.Join("", array);
        }

        /// <summary>
        /// GetSecondAndMillisecond method returns string.
        /// </summary>
        /// <returns>Returns Second And Millisecond.</returns>

        private string GetSecondAndMillisecond()
        {
            // Two-digit seconds plus six fractional-second digits, eight characters in all; second
            // 9 at .123456 gives "09123456".
            return DateTime.Now.ToString("ss") + DateTime.Now.ToString("ffffff");
        }

        /// <summary>
        /// Returns Int32. 
        /// </summary>
        /// <param name="serialLotNumber">Created lot number.</param>
        /// <param name="format">Format is an integer number. </param>
        /// <returns>Returns Int32</returns>
        public int GetNumberPartFromCreatedLotNumber(string serialLotNumber, int format)
        {
            // Format 1 strings are date-number and format 2 strings are number-date, split on the
            // hyphen; other formats parse the whole string.
            switch (format)
            {
                case 0:
                    return Convert.ToInt32(serialLotNumber);
                case 1:
                    return Convert.ToInt32(serialLotNumber.Split('-')[1]);
                case 2:
                    return Convert.ToInt32(serialLotNumber.Split('-')[0]);
                default:
                    return Convert.ToInt32(serialLotNumber);
            }
        }

        public string AutoCreateLotNumber(int format, int nextLotNumber, List<string> listCreatedLotNumbers = null)
        {
            string lotNumber = string.Empty;
            // Every format here counts up from nextLotNumber or from the last created entry, with
            // no random draw and no database check.
            if (format == 0)
            {
                lotNumber = CreateNumber(format, nextLotNumber, listCreatedLotNumbers);
            }
            else if (format == 1)
            {
                lotNumber = CreateDateAndNumber(format, nextLotNumber, listCreatedLotNumbers);
            }
            else if (format == 2)
            {
                lotNumber = CreateNumberAndDate(format, nextLotNumber, listCreatedLotNumbers);
            }
            return lotNumber;
        }


        public async Task<DataTable> GetLotNumberDetails(string strSerialLotType, string partNumber = "")
        {
            // This method and GetLatestNextLotNumber call the same repository query with the same
            // arguments.
            return await _commonAccessDB.GetLatestNextLotNumber(strSerialLotType, partNumber);
        }

        public async Task<DataTable> GetLatestNextLotNumber(string strInvSerialType, string partNumber = "")
        {
            return await _commonAccessDB.GetLatestNextLotNumber(strInvSerialType, partNumber);
        }

        public string CreateNumber(int format, int nextLotNumber, List<string> listCreatedLotNumbers)
        {
            int orderedNumber = 0;
            if (listCreatedLotNumbers == null || listCreatedLotNumbers.Count == 0)
            {
                orderedNumber = nextLotNumber;
            }
            else
            {
                // Takes the number part of the last created entry in list order, not the largest,
                // and adds one; the list ["5","9","7"] gives "8".
                orderedNumber = GetOrderedLotNumbers(format, listCreatedLotNumbers)[listCreatedLotNumbers.Count - 1] + 1;
            }
            return orderedNumber.ToString();
        }

        public List<int> GetOrderedLotNumbers(int format, List<string> listCreatedLotNumbers)
        {
            List<int> lstNumbers = new List<int>();
            // Extracts each entry's numeric part according to the format; for any format other
            // than 0, 1 or 2 nothing is added and the returned list is empty.
            for (int i = 0; i < listCreatedLotNumbers.Count; i++)
            {
                switch (format)
                {
                    case 0:
                        lstNumbers.Add(Convert.ToInt32(listCreatedLotNumbers[i]));
                        break;
                    case 1:
                        lstNumbers.Add(Convert.ToInt32(listCreatedLotNumbers[i].Split('-')[1]));
                        break;
                    case 2:
                        lstNumbers.Add(Convert.ToInt32(listCreatedLotNumbers[i].Split('-')[0]));
                        break;
                    default:
                        break;
                }
            }
            return lstNumbers;
        }

        public string CreateDateAndNumber(int format, int nextLotNumber, List<string> listCreatedLotNumbers)
        {
            string dateValue = string.Empty;
            string date = GetDateInReginolFormat();
            if (string.IsNullOrWhiteSpace(date))
            {
                date = DateTime.Now.Day.ToString() + DateTime.Now.Month.ToString() + DateTime.Now.Year.ToString();
            }
            if (listCreatedLotNumbers == null || listCreatedLotNumbers.Count == 0)
            {
                // The first lot is the date string, a hyphen and nextLotNumber, such as the date
                // followed by "-1".
                return date + "-" + nextLotNumber.ToString();
            }
            else
            {
                // Later lots take the number after the hyphen in the last entry and add one, so a
                // last entry ending in "-8" gives "-9".
                int orderedNumber = GetOrderedLotNumbers(format, listCreatedLotNumbers)[listCreatedLotNumbers.Count - 1];
                return date + "-" + (orderedNumber + 1);
            }
        }

        public string CreateNumberAndDate(int format, int nextLotNumber, List<string> listCreatedLotNumbers)
        {
            string numberValue = string.Empty;
            string date = GetDateInReginolFormat();
            if (string.IsNullOrWhiteSpace(date))
            {
                date = DateTime.Now.Day.ToString() + DateTime.Now.Month.ToString() + DateTime.Now.Year.ToString();
            }
            if (listCreatedLotNumbers == null || listCreatedLotNumbers.Count == 0)
            {
                // The first lot puts nextLotNumber before the hyphen and the date after it.
                return nextLotNumber.ToString() + "-" + date;
            }
            else
            {
                int orderedNumber = GetOrderedLotNumbers(format, listCreatedLotNumbers)[listCreatedLotNumbers.Count - 1];
                // Later lots take the number before the hyphen in the last entry and add one, so a
                // last entry starting "8-" gives "9-" followed by the current date.
                return (orderedNumber + 1) + "-" + date;
            }
        }

    }
}
