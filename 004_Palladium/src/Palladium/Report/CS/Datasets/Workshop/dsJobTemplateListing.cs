// Typed data set that arJobTemplateListingReport and arJobTemplateListingDetailReport read (DataMember "dsJobTemplateListing"): one table of the same name.
// WSJobTemplateListViewModel adds its rows and merges it into the report's own copy.
using System;
using System.Data;

namespace Palladium.Report.CS.Datasets.Workshop
{
    public class dsJobTemplateListing : DataSet
    {
        public dsJobTemplateListing()
        {
            DataSetName = "dsJobTemplateListing";
            DataTable table = Tables.Add("dsJobTemplateListing");
            table.Columns.Add("JobTemplateCode", typeof(string));
            table.Columns.Add("JobTemplateDescription", typeof(string));
            table.Columns.Add("ServiceableItemTypeCode", typeof(string));
            table.Columns.Add("ServiceableItemTypeDescription", typeof(string));
            table.Columns.Add("FrequencyOfService", typeof(string));
            table.Columns.Add("PartNumber", typeof(string));
            table.Columns.Add("PartDesc", typeof(string));
            table.Columns.Add("ItemType", typeof(string));
            table.Columns.Add("Location", typeof(string));
            table.Columns.Add("Qty", typeof(decimal));
        }
    }
}
