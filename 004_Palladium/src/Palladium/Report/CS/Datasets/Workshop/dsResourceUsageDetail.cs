// Typed data set that arResourceUsageDetailReport reads (DataMember "dsResourceUsageDetail"): one table of the same name.
// WSResourceUsageViewModel adds its rows and merges it into the report's own copy.
using System;
using System.Data;

namespace Palladium.Report.CS.Datasets.Workshop
{
    public class dsResourceUsageDetail : DataSet
    {
        public dsResourceUsageDetail()
        {
            DataSetName = "dsResourceUsageDetail";
            DataTable table = Tables.Add("dsResourceUsageDetail");
            table.Columns.Add("Number", typeof(string));
            table.Columns.Add("Description", typeof(string));
            table.Columns.Add("Type", typeof(string));
            table.Columns.Add("JournalDate", typeof(DateTime));
            table.Columns.Add("Source", typeof(string));
            table.Columns.Add("JournalID", typeof(string));
            table.Columns.Add("Customer", typeof(string));
            table.Columns.Add("Quantity", typeof(decimal));
            table.Columns.Add("UnitCost", typeof(decimal));
            table.Columns.Add("TotalCost", typeof(decimal));
            table.Columns.Add("OnHand", typeof(decimal));
            table.Columns.Add("Balance", typeof(decimal));
        }
    }
}
