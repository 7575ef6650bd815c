// Typed data set that arSalesPerRepCommissionSummary reads (DataMember "dsSalesRepCommissionSummary"): one table of the same name.
// SalesPersonsViewModel adds its rows and merges it into the report's own copy.
using System;
using System.Data;

namespace Palladium.Report.CS.Datasets
{
    public class dsSalesRepCommissionSummary : DataSet
    {
        public dsSalesRepCommissionSummary()
        {
            DataSetName = "dsSalesRepCommissionSummary";
            DataTable table = Tables.Add("dsSalesRepCommissionSummary");
            table.Columns.Add("SalesPersonName", typeof(string));
            table.Columns.Add("Revenue", typeof(decimal));
            table.Columns.Add("GrossGP", typeof(decimal));
            table.Columns.Add("Margin", typeof(decimal));
            table.Columns.Add("Commissionable", typeof(decimal));
            table.Columns.Add("Commission", typeof(decimal));
        }
    }
}
