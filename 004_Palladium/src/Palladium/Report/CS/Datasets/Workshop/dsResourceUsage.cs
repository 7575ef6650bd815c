// Typed data set that arResourceUsageReport reads (DataMember "dsResourceUsage"): one table of the same name.
// WSResourceUsageViewModel adds its rows and merges it into the report's own copy.
using System;
using System.Data;

namespace Palladium.Report.CS.Datasets.Workshop
{
    public class dsResourceUsage : DataSet
    {
        public dsResourceUsage()
        {
            DataSetName = "dsResourceUsage";
            DataTable table = Tables.Add("dsResourceUsage");
            table.Columns.Add("Number", typeof(string));
            table.Columns.Add("Description", typeof(string));
            table.Columns.Add("Type", typeof(string));
            table.Columns.Add("OrderByCol", typeof(string));
            table.Columns.Add("UsedQty", typeof(decimal));
            table.Columns.Add("Amount", typeof(decimal));
            table.Columns.Add("UnitCost", typeof(decimal));
            table.Columns.Add("OpenQty", typeof(decimal));
            table.Columns.Add("QtyIn", typeof(decimal));
            table.Columns.Add("QtyOut", typeof(decimal));
            table.Columns.Add("OpenValue", typeof(decimal));
            table.Columns.Add("ValueIn", typeof(decimal));
            table.Columns.Add("ValueOut", typeof(decimal));
        }
    }
}
