// Typed data set that arJobCostVarianceReport reads (DataMember "dsJobCostVariance"): one table of the same name.
// JobProfitabilityViewModel adds its rows and merges it into the report's own copy.
using System;
using System.Data;

namespace Palladium.Report.CS.Datasets.Workshop
{
    public class dsJobCostVariance : DataSet
    {
        public dsJobCostVariance()
        {
            DataSetName = "dsJobCostVariance";
            DataTable table = Tables.Add("dsJobCostVariance");
            table.Columns.Add("Date", typeof(string));
            table.Columns.Add("JobNumber", typeof(string));
            table.Columns.Add("ServiceableItem", typeof(string));
            table.Columns.Add("ServiceableItemDescription", typeof(string));
            table.Columns.Add("Customer", typeof(string));
            table.Columns.Add("Owner", typeof(string));
            table.Columns.Add("PartNumber", typeof(string));
            table.Columns.Add("PartDescription", typeof(string));
            table.Columns.Add("Location", typeof(string));
            table.Columns.Add("EstimatedQty", typeof(decimal));
            table.Columns.Add("ActualQty", typeof(decimal));
            table.Columns.Add("EstimatedCost", typeof(decimal));
            table.Columns.Add("ActualCost", typeof(decimal));
            table.Columns.Add("Variance", typeof(decimal));
        }
    }
}
