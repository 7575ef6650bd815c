// Typed data set that arJEReports reads (DataMember "dsWorkshopJournalEntry"): one table of the same name.
// FormJEReportViewModel adds its rows and merges it into the report's own copy.
using System;
using System.Data;

namespace Palladium.Report.CS.Datasets
{
    public class dsWorkshopJournalEntry : DataSet
    {
        public dsWorkshopJournalEntry()
        {
            DataSetName = "dsWorkshopJournalEntry";
            DataTable table = Tables.Add("dsWorkshopJournalEntry");
            table.Columns.Add("AccountNumber", typeof(string));
            table.Columns.Add("AccountDescription", typeof(string));
            table.Columns.Add("Comment", typeof(string));
            table.Columns.Add("DebitAmount", typeof(decimal));
            table.Columns.Add("CreditAmount", typeof(decimal));
            table.Columns.Add("TotalDebitAmount", typeof(decimal));
            table.Columns.Add("TotalCreditAmount", typeof(decimal));
        }
    }
}
