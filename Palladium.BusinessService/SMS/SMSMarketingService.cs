using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.SMS
{
    /// <summary>The customers an SMS campaign goes to, chosen as the SMS marketing form chose them (frmSMSMarketing).</summary>
    public class SMSMarketingService : ServiceBase
    {
        private const string Customers = "SELECT strCustName AS CustomerName, strCustDesc AS CustomerDesc, strCity AS City, strCellPhone AS CellNumber, strCurrency AS Currency, CASE WHEN strCurrency = @SQHome THEN decYTDPurch ELSE decYTDPurchF END AS YTDPurchases FROM tblCustomers WHERE strCellPhone <> ''";

        public IEnumerable<string> GetPriceLists() => Values<string>("SELECT strPricelist FROM tblPriceData ORDER BY strPricelist");

        /// <summary>The names of the six optional customer fields (tblOptFields.strRec1…6, "Field n" where unnamed).</summary>
        public IEnumerable<string> GetRecOptionFields()
        {
            var row = Table("SELECT TOP 1 strRec1, strRec2, strRec3, strRec4, strRec5, strRec6 FROM tblOptFields").Rows.Cast<DataRow>().FirstOrDefault();
            return Enumerable.Range(0, 6).Select(i => row != null && row[i] is string name && name.Length > 0 ? name : "Field " + (i + 1)).ToList();
        }

        /// <summary>The values the customers with a cell number hold in the optional field (0 to 5).</summary>
        public IEnumerable<string> GetFieldData(int selectedField)
        {
            string field = Field(selectedField);
            return Values<string>("SELECT DISTINCT " + field + " FROM tblCustomers WHERE strCellPhone <> '' AND " + field + " <> '' ORDER BY " + field);
        }

        /// <summary>
        /// The customers with a cell number: all, those of the price list, those who bought (or
        /// did not buy) between the dates, or those holding the value in the optional field; the
        /// year's purchases in the customer's currency.
        /// </summary>
        public IEnumerable<CustomerMarketingEntity> GetMarketingCustomers(bool isAll, bool isPriceList, bool isBetween, bool isBetweenWithout, bool isOptionalField, string homeCurrency, string pricelist, DateTime startDate, DateTime endDate, int selectedField, string selectdFieldData)
        {
            string filter = "";
            if (isPriceList) filter = " AND strPricelist = @SQPricelist";
            else if (isBetween) filter = " AND strCustName IN (SELECT strCustName FROM tblInvoiceDoc WHERE dteJournalDate BETWEEN @SQStart AND @SQEnd)";
            else if (isBetweenWithout) filter = " AND strCustName NOT IN (SELECT strCustName FROM tblInvoiceDoc WHERE dteJournalDate BETWEEN @SQStart AND @SQEnd)";
            else if (isOptionalField) filter = " AND " + Field(selectedField) + " = @SQField";
            return Query<CustomerMarketingEntity>(Customers + filter + " ORDER BY strCustName",
                new { SQHome = homeCurrency, SQPricelist = pricelist, SQStart = startDate, SQEnd = endDate, SQField = selectdFieldData });
        }

        private static string Field(int selectedField)
        {
            if (selectedField < 0 || selectedField > 5) throw new ArgumentOutOfRangeException(nameof(selectedField));
            return "strField" + (selectedField + 1);
        }
    }
}
