using System;
using System.Collections.Generic;
using System.IO;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// Importing an ACCPAC Simply company (001's frmMain "ACCPAC Simply" entry): the account sets
    /// and terms the screen offers as defaults, whether the ledger or the items are still empty
    /// (the chart of accounts and the price lists may only be imported then), and the imports
    /// themselves, which read the Simply company file (.SAI).
    /// </summary>
    public class ImportSimplyService : ServiceBase
    {
        /// <summary>Said by the imports: the Simply company file is the other program's own database.</summary>
        private const string SimplyFile = "Reading an ACCPAC Simply company file needs Simply's own database driver, which is not available here; nothing was imported.";

        public IEnumerable<AccountSetsEntity> GetAccountSets()
        {
            return Query<AccountSetsEntity>("SELECT strAcctSet, strDesc, intGLAsset, intGLRevenue, intGLExpCOGS, intGLVariance, ISNULL(blnService, 0) AS Service, ISNULL(blnBuyout, 0) AS Buyout FROM tblAccountSets WHERE ISNULL(blnInactive, 0) = 0 ORDER BY strAcctSet");
        }

        public IEnumerable<TermEntity> GetTermsInfo() => Query<TermEntity>("SELECT * FROM tblTerms ORDER BY strTerm", null, "bitIsHP=IsHP,bitCOD=COD");

        public int GetCountFromAccount() => Scalar<int>("SELECT COUNT(*) FROM tblAccounts");

        public int GetCountFromInv() => Scalar<int>("SELECT COUNT(*) FROM tblInv");

        public int ImportSimplyAccount(string fileLocation, string homeCurrency) => throw Unreadable(fileLocation);

        public string ImportSimplyAccountSets(string fileLocation) => throw Unreadable(fileLocation);

        public string ImportSimplyTaxCodes(string fileLocation) => throw Unreadable(fileLocation);

        public int ImportSimplyPricelist(string fileLocation) => throw Unreadable(fileLocation);

        public int ImportSimplyCustomer(string fileLocation, string customerTerm, string homeCurrency) => throw Unreadable(fileLocation);

        public int ImportSimplyVendor(string fileLocation, string customerTerm, string homeCurrency, bool isGL) => throw Unreadable(fileLocation);

        public int ImportSimplyInventory(string fileLocation, string category, string acctSetInv, string acctSetService, bool isLinkSets) => throw Unreadable(fileLocation);

        /// <summary>A file that is not there is reported as such; an existing one cannot be read here.</summary>
        private static Exception Unreadable(string fileLocation)
        {
            if (string.IsNullOrEmpty(fileLocation) || !File.Exists(fileLocation))
                return new FileNotFoundException("The Simply company file was not found.", fileLocation);
            return new NotSupportedException(SimplyFile);
        }
    }
}
