// Typed data set that arJobHistoryReport and arJobHistoryDetailReport read (DataMember "dsJobHistory"): one table of the same name.
// WSJobHistoryViewModel adds its rows and merges it into the report's own copy.
using System;
using System.Data;

namespace Palladium.Report.CS.Datasets.Workshop
{
    public class dsJobHistory : DataSet
    {
        public dsJobHistory()
        {
            DataSetName = "dsJobHistory";
            DataTable table = Tables.Add("dsJobHistory");
            table.Columns.Add("Date", typeof(string));
            table.Columns.Add("JobNumber", typeof(string));
            table.Columns.Add("ServiceableItemCode", typeof(string));
            table.Columns.Add("ServiceableItemDescription", typeof(string));
            table.Columns.Add("JobTemplateCode", typeof(string));
            table.Columns.Add("Reference", typeof(string));
            table.Columns.Add("AddInfo", typeof(string));
            table.Columns.Add("Customer", typeof(string));
            table.Columns.Add("Owner", typeof(string));
            table.Columns.Add("Total", typeof(decimal));
            table.Columns.Add("PartNumber", typeof(string));
            table.Columns.Add("PartDesc", typeof(string));
            table.Columns.Add("Qty", typeof(decimal));
            table.Columns.Add("AmountExcl", typeof(decimal));
            table.Columns.Add("Tax", typeof(decimal));
            table.Columns.Add("AmountIncl", typeof(decimal));
        }
    }
}
