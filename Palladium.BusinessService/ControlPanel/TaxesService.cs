using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// The tax authorities (tblTaxDef with their purchase and sales accounts), the tax codes
    /// (tblTaxCodes) and the authorities each code charges (tblTaxCodeExt), as frmTaxes keeps them;
    /// the move of documents and files from one code to another runs prTaxCode_Update (frmTaxesUpdate).
    /// </summary>
    public class TaxesService : ServiceBase
    {
        private const string CodeMap = "intAllowedJournals=AllowedJournalsCode,bitDefCustomers=IsDefCustomer,bitDefVendors=IsDefVendor,bitDefCBPayments=IsDefPayment,bitDefCBReceipts=IsDefReceipt";

        public IEnumerable<TaxDefEntity> GetAllTaxDef()
        {
            return Query<TaxDefEntity>("SELECT tblTaxDef.strTaxName AS TaxName, tblTaxDef.intPurchAcct AS PurchaseAccountNo, P.strDesc AS PurchaseAccountName, tblTaxDef.intSalesAcct AS SalesAccountNo, S.strDesc AS SalesAccountName " +
                "FROM tblTaxDef LEFT JOIN tblAccounts P ON P.intGLNumber = tblTaxDef.intPurchAcct LEFT JOIN tblAccounts S ON S.intGLNumber = tblTaxDef.intSalesAcct ORDER BY tblTaxDef.strTaxName");
        }

        /// <summary>How many tax codes charge the authority (it cannot be removed while any does).</summary>
        public int GetTaxDefReferenceCount(string taxName)
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblTaxCodes WHERE strTaxCode IN (SELECT strTaxCode FROM tblTaxCodeExt WHERE strTaxName = @SQTaxName)", new { SQTaxName = taxName });
        }

        public string AddTaxDef(TaxDefEntity taxDefEntity)
        {
            Execute("INSERT INTO tblTaxDef (strTaxName, intPurchAcct, intSalesAcct, dteSystemDate) VALUES (@SQName, @SQPurch, @SQSales, GETDATE())",
                new { SQName = taxDefEntity.TaxName, SQPurch = taxDefEntity.PurchaseAccountNo, SQSales = taxDefEntity.SalesAccountNo });
            return Success;
        }

        /// <summary>Updates the authority of the old name; a new name goes to the codes that charge it too.</summary>
        public string EditTaxDef(TaxDefEntity taxDefEntity, string taxNameOld)
        {
            var values = new { SQName = taxDefEntity.TaxName, SQPurch = taxDefEntity.PurchaseAccountNo, SQSales = taxDefEntity.SalesAccountNo, SQOldName = taxNameOld };
            using (var db = Open(true))
            {
                db.Execute("UPDATE tblTaxDef SET strTaxName = @SQName, intPurchAcct = @SQPurch, intSalesAcct = @SQSales, dteSystemDate = GETDATE() WHERE strTaxName = @SQOldName", values);
                db.Execute("UPDATE tblTaxCodeExt SET strTaxName = @SQName WHERE strTaxName = @SQOldName", values);
                db.Commit();
            }
            return Success;
        }

        public int DeleteTaxDef(string taxName) => Execute("DELETE FROM tblTaxDef WHERE strTaxName = @SQTaxName", new { SQTaxName = taxName });

        /// <summary>The authorities a customer can be exempted from.</summary>
        public IEnumerable<string> GetTaxDefForCustomer() => Values<string>("SELECT strTaxName FROM tblTaxDef ORDER BY strTaxName");

        public IEnumerable<TaxCodeEntity> GetAllTaxCode()
        {
            return Query<TaxCodeEntity>("SELECT *, strTaxCode + ' - ' + strDescription AS DisplayName FROM tblTaxCodes ORDER BY strTaxCode", null, CodeMap);
        }

        /// <summary>Adds the code; a default it is set as is first taken from every other code.</summary>
        public string AddTaxCode(TaxCodeEntity taxCodeEntity)
        {
            using (var db = Open(true))
            {
                ClearDefaults(db, taxCodeEntity);
                db.Insert("tblTaxCodes", taxCodeEntity, CodeMap);
                db.Execute("UPDATE tblTaxCodes SET dteRowUpdated = GETDATE() WHERE strTaxCode = @SQTaxCode", new { SQTaxCode = taxCodeEntity.TaxCode });
                db.Commit();
            }
            return Success;
        }

        public string EditTaxCode(TaxCodeEntity taxCodeEntity)
        {
            using (var db = Open(true))
            {
                ClearDefaults(db, taxCodeEntity);
                db.Upsert("tblTaxCodes", "strTaxCode", taxCodeEntity, CodeMap);
                db.Execute("UPDATE tblTaxCodes SET dteRowUpdated = GETDATE() WHERE strTaxCode = @SQTaxCode", new { SQTaxCode = taxCodeEntity.TaxCode });
                db.Commit();
            }
            return Success;
        }

        private static void ClearDefaults(Db db, TaxCodeEntity taxCodeEntity)
        {
            if (taxCodeEntity.IsDefCustomer) db.Execute("UPDATE tblTaxCodes SET bitDefCustomers = 0");
            if (taxCodeEntity.IsDefVendor) db.Execute("UPDATE tblTaxCodes SET bitDefVendors = 0");
            if (taxCodeEntity.IsDefPayment) db.Execute("UPDATE tblTaxCodes SET bitDefCBPayments = 0");
            if (taxCodeEntity.IsDefReceipt) db.Execute("UPDATE tblTaxCodes SET bitDefCBReceipts = 0");
        }

        public int DeleteTaxCode(string taxCode) => Execute("DELETE FROM tblTaxCodes WHERE strTaxCode = @SQTaxName", new { SQTaxName = taxCode });

        public IEnumerable<TaxCodeExtEntity> GetTaxCodeExt(string taxCode)
        {
            return Query<TaxCodeExtEntity>("SELECT * FROM tblTaxCodeExt WHERE strTaxCode = @SQTaxCode ORDER BY strTaxName", new { SQTaxCode = taxCode });
        }

        public string AddTaxCodeExt(TaxCodeExtEntity taxCodeExtEntity)
        {
            using (var db = Open())
                db.Insert("tblTaxCodeExt", taxCodeExtEntity);
            return Success;
        }

        public string EditTaxCodeExt(TaxCodeExtEntity taxCodeExtEntity)
        {
            Upsert("tblTaxCodeExt", "strTaxCode,strTaxName", taxCodeExtEntity);
            return Success;
        }

        public int DeleteTaxCodeExt(string taxCode, string taxName)
        {
            return Execute("DELETE FROM tblTaxCodeExt WHERE strTaxCode = @SQTaxCode AND strTaxName = @SQTaxName", new { SQTaxCode = taxCode, SQTaxName = taxName });
        }

        public int DeleteTaxCodeExtRecord(string taxCode) => Execute("DELETE FROM tblTaxCodeExt WHERE strTaxCode = @SQTaxCode", new { SQTaxCode = taxCode });

        /// <summary>
        /// The codes for the update screen: "code - description" to show and, as Description, the
        /// bare code the update is run with (frmTaxesUpdate's visible and hidden lists).
        /// </summary>
        public IEnumerable<TaxCodeEntity> GetTaxCodeData()
        {
            return Query<TaxCodeEntity>("SELECT strTaxCode + ' - ' + strDescription AS DisplayName, strTaxCode AS Description, strTaxCode, intAllowedJournals, bitDefCustomers, bitDefVendors FROM tblTaxCodes ORDER BY strTaxCode", null, CodeMap);
        }

        /// <summary>One area (Option) of the customers' or vendors' (Module) move from one code to the other; the rows changed.</summary>
        public int TaxCodeUpdateProcess(TaxCodeUpdateProcessSetEntity taxCodeUpdateProcessSetEntity)
        {
            return Scalar<int>("prTaxCode_Update", new { SQModule = taxCodeUpdateProcessSetEntity.Module, SQTaxCodeFrom = taxCodeUpdateProcessSetEntity.TaxCodeFrom, SQTaxCodeTo = taxCodeUpdateProcessSetEntity.TaxCodeTo, SQOption = taxCodeUpdateProcessSetEntity.Option });
        }
    }
}
