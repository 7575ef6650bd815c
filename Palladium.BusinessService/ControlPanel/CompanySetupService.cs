using System;
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// The company's details and fiscal year (tblCompany, one row, as frmCompanySetup keeps it), the
    /// documents that print its logo (tblCoLogoOpts) and its locations (tblCompanyLoc).
    /// </summary>
    public class CompanySetupService : ServiceBase
    {
        private const string CompanyMap = "imgLogo=Logo,strCloudUsername=CloudUserName,strCloudPassword=CloudPassword,bitDisplayLogo=";

        // tblCoLogoOpts' columns in the order of the setup page's 18 logo options.
        private static readonly string[] LogoColumns =
        {
            "bitLogoAPInvoices", "bitLogoAPReceiving", "bitLogoAPOrders", "bitLogoAPQuotes", "bitLogoAPBulkRFQs", "bitLogoAPPayments", "bitLogoAPPaymentApprovals",
            "bitLogoARInvoices", "bitLogoARDeliveryAdvices", "bitLogoAROrders", "bitLogoARQuotes", "bitLogoARFreehandQuotes", "bitLogoARReceipts",
            "bitLogoARCollectionLetters", "bitLogoARCustomerStatements", "bitLogoARSalesStatements", "bitLogoExcelOrderForm", "bitLogoContractBilling",
        };

        public IEnumerable<CompanyEntity> GetAllCompanies() => Query<CompanyEntity>("SELECT *, strName AS CompanyName FROM tblCompany", null, CompanyMap);

        /// <summary>Writes the company's details over its row (adding the row for a new company).</summary>
        public string SaveCompany(CompanyEntity companyEntity)
        {
            // A company without a logo leaves the stored one as it is.
            string map = companyEntity.Logo == null ? CompanyMap.Replace("imgLogo=Logo", "imgLogo=") : CompanyMap;
            using (var db = Open(true))
            {
                if (db.Scalar<int>("SELECT COUNT(*) FROM tblCompany") == 0)
                    db.Insert("tblCompany", companyEntity, map);
                else
                    db.UpdateAll("tblCompany", companyEntity, map);
                db.Commit();
            }
            return Success;
        }

        /// <summary>Sets which documents print the logo, one flag per option in the page's order.</summary>
        public string SaveLogoSettings(bool[] logoOptions)
        {
            var fields = new Dictionary<string, object>();
            for (int i = 0; i < LogoColumns.Length; i++)
                fields[LogoColumns[i]] = logoOptions[i];
            using (var db = Open(true))
            {
                if (db.Scalar<int>("SELECT COUNT(*) FROM tblCoLogoOpts") == 0)
                    db.Execute("INSERT INTO tblCoLogoOpts (" + string.Join(", ", LogoColumns) + ") VALUES (@" + string.Join(", @", LogoColumns) + ")", fields);
                else
                    db.Execute("UPDATE tblCoLogoOpts SET " + string.Join(", ", Array.ConvertAll(LogoColumns, c => c + " = @" + c)), fields);
                db.Commit();
            }
            return Success;
        }

        /// <summary>Gives the trade discount periods that have no dates the fiscal year.</summary>
        public string UpdateTradeDiscMatrixTypes(DateTime currentYearBegin, DateTime currentYearEnds)
        {
            Execute("UPDATE tblTradeDiscMatrixTypes SET dteStartDate = ISNULL(dteStartDate, @SQBegin), dteFinishDate = ISNULL(dteFinishDate, @SQEnd) WHERE dteStartDate IS NULL OR dteFinishDate IS NULL",
                new { SQBegin = currentYearBegin.Date, SQEnd = currentYearEnds.Date });
            return Success;
        }

        public IEnumerable<CompanyLocEntity> GetAllCompaniesLoc() => Query<CompanyLocEntity>("SELECT * FROM tblCompanyLoc ORDER BY strLocName");

        public string AddCompanyLoc(CompanyLocEntity companyLocEntity)
        {
            using (var db = Open())
                db.Insert("tblCompanyLoc", companyLocEntity);
            return Success;
        }

        /// <summary>Writes the location over the one named oldLocName (which may be renamed).</summary>
        public string EditCompanyLoc(CompanyLocEntity companyLocEntity, string oldLocName)
        {
            var fields = Fields(companyLocEntity, "strLocName,strStreet1,strStreet2,strCity,strProvince,strPostal,strCountry");
            fields["SQOldLocName"] = oldLocName;
            Execute("UPDATE tblCompanyLoc SET strLocName = @strLocName, strStreet1 = @strStreet1, strStreet2 = @strStreet2, strCity = @strCity, strProvince = @strProvince, strPostal = @strPostal, strCountry = @strCountry WHERE strLocName = @SQOldLocName", fields);
            return Success;
        }

        /// <summary>The number of locations removed.</summary>
        public int DeleteCompanyLoc(string locName) => Execute("DELETE FROM tblCompanyLoc WHERE strLocName = @SQLocName", new { SQLocName = locName });
    }
}
