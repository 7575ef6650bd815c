// Typed data set that arWorkshopWIP reads (DataMember "dsWorkInProgress"): one table of the same name.
// WSWorkInProgressViewModel adds its rows and merges it into the report's own copy.
using System;
using System.Data;

namespace Palladium.Report.CS.Datasets.Workshop
{
    public class dsWorkInProgress : DataSet
    {
        public dsWorkInProgress()
        {
            DataSetName = "dsWorkInProgress";
            DataTable table = Tables.Add("dsWorkInProgress");
            table.Columns.Add("JournalDate", typeof(string));
            table.Columns.Add("JobNumber", typeof(string));
            table.Columns.Add("PartNumber", typeof(string));
            table.Columns.Add("Description", typeof(string));
            table.Columns.Add("Type", typeof(string));
            table.Columns.Add("JobQty", typeof(decimal));
            table.Columns.Add("IssuedQty", typeof(decimal));
            table.Columns.Add("IssuedAmount", typeof(decimal));
        }
    }
}
