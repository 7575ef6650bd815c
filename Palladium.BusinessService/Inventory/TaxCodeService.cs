using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService.Inventory
{
    /// <summary>Tax codes as the documents look them up (tblTaxCodes, tblTaxCodeExt, tblTaxDef).</summary>
    public class TaxCodeService : ServiceBase
    {
        private const string CodeMap = "intAllowedJournals=AllowedJournalsCode,bitDefCustomers=IsDefCustomer,bitDefVendors=IsDefVendor,bitDefCBPayments=IsDefPayment,bitDefCBReceipts=IsDefReceipt";

        /// <summary>The codes allowed in the journal: those for all journals (0) and those for it alone.</summary>
        public IEnumerable<TaxCodeEntity> GetTaxCodesByJournals(int allowedJournals)
        {
            return Query<TaxCodeEntity>("SELECT *, strTaxCode + ' - ' + strDescription AS DisplayName FROM tblTaxCodes WHERE intAllowedJournals = 0 OR intAllowedJournals = @SQintAllowedJournals ORDER BY strTaxCode", new { SQintAllowedJournals = allowedJournals }, CodeMap);
        }

        /// <summary>The taxes the code charges, each with its status and its sales and purchase accounts.</summary>
        public IEnumerable<TaxCodeExtDefEntity> GetTaxCodeDefinitionByCode(string code)
        {
            return Query<TaxCodeExtDefEntity>("SELECT E.strTaxName, E.intStatus AS TaxStatus, D.intSalesAcct AS SalesAcct, D.intPurchAcct AS PurchAcct FROM tblTaxCodeExt E LEFT JOIN tblTaxDef D ON D.strTaxName = E.strTaxName WHERE E.strTaxCode = @SQTaxCode ORDER BY E.strTaxName", new { SQTaxCode = code });
        }

        public TaxCodeEntity GetTaxCodeByName(string taxCodeName)
        {
            return Single<TaxCodeEntity>("SELECT *, strTaxCode + ' - ' + strDescription AS DisplayName FROM tblTaxCodes WHERE strTaxCode = @SQTaxCode", new { SQTaxCode = taxCodeName }, CodeMap);
        }
    }
}
