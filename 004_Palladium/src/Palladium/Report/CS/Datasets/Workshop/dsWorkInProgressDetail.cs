// Typed data set that arWorkshopWIPDetailReport reads (DataMember "dsWorkInProgressDetail"): one table of the same name.
// WSWorkInProgressViewModel adds its rows and merges it into the report's own copy.
using System;
using System.Data;

namespace Palladium.Report.CS.Datasets.Workshop
{
    public class dsWorkInProgressDetail : DataSet
    {
        public dsWorkInProgressDetail()
        {
            DataSetName = "dsWorkInProgressDetail";
            DataTable table = Tables.Add("dsWorkInProgressDetail");
            table.Columns.Add("JournalDate", typeof(string));
            table.Columns.Add("JobNumber", typeof(string));
            table.Columns.Add("WIPNumber", typeof(string));
            table.Columns.Add("PartNumber", typeof(string));
            table.Columns.Add("Description", typeof(string));
            table.Columns.Add("Type", typeof(string));
            table.Columns.Add("JobQty", typeof(decimal));
            table.Columns.Add("IssuedQty", typeof(decimal));
            table.Columns.Add("IssuedAmount", typeof(decimal));
        }
    }
}
