// Typed data set that arSalesPerRepCommission reads (DataMember "dsSalesRepCommission"): one table of the same name.
// SalesPersonsViewModel adds its rows and merges it into the report's own copy.
using System;
using System.Data;

namespace Palladium.Report.CS.Datasets
{
    public class dsSalesRepCommission : DataSet
    {
        public dsSalesRepCommission()
        {
            DataSetName = "dsSalesRepCommission";
            DataTable table = Tables.Add("dsSalesRepCommission");
            table.Columns.Add("JournalDate", typeof(DateTime));
            table.Columns.Add("PaidDate", typeof(DateTime));
            table.Columns.Add("InvDocID", typeof(string));
            table.Columns.Add("SalesPersonName", typeof(string));
            table.Columns.Add("Customer", typeof(string));
            table.Columns.Add("Revenue", typeof(decimal));
            table.Columns.Add("GrossGP", typeof(decimal));
            table.Columns.Add("Margin", typeof(decimal));
            table.Columns.Add("Commissionable", typeof(decimal));
            table.Columns.Add("Commission", typeof(decimal));
        }
    }
}
