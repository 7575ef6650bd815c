// Typed data set that arJobProfitabilityReport and arJobProfitabilityDetailReport read (DataMember "dsJobProfitability"): one table of the same name.
// JobProfitabilityViewModel adds its rows and merges it into the report's own copy.
using System;
using System.Data;

namespace Palladium.Report.CS.Datasets.Workshop
{
    public class dsJobProfitability : DataSet
    {
        public dsJobProfitability()
        {
            DataSetName = "dsJobProfitability";
            DataTable table = Tables.Add("dsJobProfitability");
            table.Columns.Add("Date", typeof(string));
            table.Columns.Add("JobNumber", typeof(string));
            table.Columns.Add("ServiceableItem", typeof(string));
            table.Columns.Add("Customer", typeof(string));
            table.Columns.Add("Owner", typeof(string));
            table.Columns.Add("PartNumber", typeof(string));
            table.Columns.Add("Qty", typeof(decimal));
            table.Columns.Add("Revenue", typeof(decimal));
            table.Columns.Add("Cost", typeof(decimal));
            table.Columns.Add("Profit", typeof(decimal));
            table.Columns.Add("ProfitPercentage", typeof(decimal));
        }
    }
}
