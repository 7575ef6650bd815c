using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.AccountsReceivable;

namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>The products an order form lists (the customer order form screen fills and reads them).</summary>
    public partial class FormsSets
    {
        public List<FormsSetsFields> FormsSetsFieldList { get; } = new List<FormsSetsFields>();
    }

    /// <summary>One product line of an order form: item number, category and description.</summary>
    public class FormsSetsFields
    {
        public FormsSetsFields(string productNumber, string categoryCode, string productDescription)
        {
            ProductNumber = productNumber;
            CategoryCode = categoryCode;
            ProductDescription = productDescription;
        }

        public string ProductNumber { get; }
        public string CategoryCode { get; }
        public string ProductDescription { get; }
    }

    public static class CustomerOrderFormSendDBExtensions
    {
        /// <summary>The order form item set with its products (a customer's FormsSetsID).</summary>
        public static async Task<FormsSets> getItemsList(this CustomerOrderFormSendDB db, string formsSetsID)
        {
            var formsSets = new FormsSets(false, "");
            formsSets.FormsSetsFieldList.AddRange((await db.GetFormsSetsItems(formsSetsID)).Select(i => new FormsSetsFields(i.ItemNumber, i.Category, i.ItemDescription)));
            return formsSets;
        }
    }
}
