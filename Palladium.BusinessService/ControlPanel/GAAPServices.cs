/*
 * Two services over the store setup table and its four mapping tables: departments, customers,
 * tender types and suppliers. Each mapping row is tied to its store by StoreId. The reads join
 * mappings to accounts, customers and vendors with LEFT JOIN, so a mapping whose target is missing
 * still comes back, with a null description. Every write deletes a store's rows in a table, then
 * inserts the given rows, on a handle opened with true and committed at the end, so a table's
 * mappings are replaced as a whole. AddUpdateStore and the four Store*Transaction methods share
 * the private Replace helper.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using NorreLio.Palladium.Common.Tax;
using Palladium.Entities;
using Palladium.Entities.CommonEntity.GAAP;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>The GAAP stores this company imports from (tblGAAPStoreSetup).</summary>
    public class GAAPIntegrationService : ServiceBase
    {
        /// <summary>
        /// Lists every store, each with the description of its control account.
        /// </summary>
        public IEnumerable<GAAPStoreEntity> GetGAAPStoreList()
        {
            // LEFT JOIN keeps a store whose control account is not in tblAccounts; its
            // GAAPControlAccountDesc is then null.
            return Query<GAAPStoreEntity>("SELECT S.*, A.strDesc AS GAAPControlAccountDesc FROM tblGAAPStoreSetup S LEFT JOIN tblAccounts A ON A.intGLNumber = S.GAAPControlAccount ORDER BY S.StoreName");
        }

        /// <summary>Removes the store with its mappings.</summary>
        public string DeleteGAAPStore(long storeId)
        {
            // The five deletes share one handle and one Commit, so the store and its mappings go
            // together.
            using (var db = Open(true))
            {
                // The four mapping tables are cleared first and the setup row last, all filtered
                // by the same StoreId.
                foreach (string table in new[] { "tblGAAPStoreDepartments", "tblGAAPStoreCustomers", "tblGAAPStoreTenderTypes", "tblGAAPStoreSuppliers", "tblGAAPStoreSetup" })
                    db.Execute("DELETE FROM " + table + " WHERE StoreId = @SQId", new { SQId = storeId });
                db.Commit();
            }
            return Success;
        }
    }

    /// <summary>
    /// A GAAP store's setup and how its departments, customers, tender types and suppliers map to
    /// this company's accounts, customers and vendors.
    /// </summary>
    public class GAAPStoreSetupService : ServiceBase
    {
        /// <summary>
        /// Names with nothing after = are the four mapping collections. AddUpdateStore writes these
        /// through Replace to their own tables rather than to the setup row.
        /// </summary>
        private const string StoreMap = "GAAPDepartmentEntities=,GAAPCustomerEntities=,GAAPTenderTypeEntities=,GAAPSupplierEntities=";

        /// <summary>
        /// Reads one store with its control account description; StoreMap leaves the four
        /// collections out of the read.
        /// </summary>
        public GAAPStoreEntity GetGAAPStoreDetails(int storeId)
        {
            return Single<GAAPStoreEntity>("SELECT S.*, A.strDesc AS GAAPControlAccountDesc FROM tblGAAPStoreSetup S LEFT JOIN tblAccounts A ON A.intGLNumber = S.GAAPControlAccount WHERE S.StoreId = @SQId", new { SQId = storeId }, StoreMap);
        }

        public IEnumerable<GAAPDepartmentEntity> GetGAAPDepartments(int storeId)
        {
            // tblAccounts is joined twice under two aliases, R and P. This gives the revenue and
            // the purchases account their own descriptions in one row.
            return Query<GAAPDepartmentEntity>("SELECT D.*, R.strDesc AS RevenueAccountDesc, P.strDesc AS PurchaseAccountDesc FROM tblGAAPStoreDepartments D LEFT JOIN tblAccounts R ON R.intGLNumber = D.RevenueAccountNumber LEFT JOIN tblAccounts P ON P.intGLNumber = D.PurchasesAccountNumber WHERE D.StoreId = @SQId ORDER BY D.GAAPDepartment", new { SQId = storeId });
        }

        public IEnumerable<GAAPCustomerEntity> GetGAAPCustomers(int storeId)
        {
            // A mapping is matched to the company customer by strCustName = CustomerNumber;
            // CustomerName is null when no customer matches.
            return Query<GAAPCustomerEntity>("SELECT G.*, C.strCustDesc AS CustomerName FROM tblGAAPStoreCustomers G LEFT JOIN tblCustomers C ON C.strCustName = G.CustomerNumber WHERE G.StoreId = @SQId ORDER BY G.GAAPAccountName", new { SQId = storeId });
        }

        public IEnumerable<GAAPTenderTypeEntity> GetGAAPTenderTypes(int storeId)
        {
            // Tender types are ordered by the store's own pay type description, not by GL account.
            return Query<GAAPTenderTypeEntity>("SELECT T.*, A.strDesc AS GLAccountDesc FROM tblGAAPStoreTenderTypes T LEFT JOIN tblAccounts A ON A.intGLNumber = T.GLAccountNumber WHERE T.StoreId = @SQId ORDER BY T.GAAPPayTypeDescription", new { SQId = storeId });
        }

        public IEnumerable<GAAPSupplierEntity> GetGAAPSupplier(int storeId)
        {
            // A mapping is matched to the company vendor by strVendName = SupplierNumber;
            // SupplierName is null when no vendor matches.
            return Query<GAAPSupplierEntity>("SELECT S.*, V.strVendDesc AS SupplierName FROM tblGAAPStoreSuppliers S LEFT JOIN tblVendors V ON V.strVendName = S.SupplierNumber WHERE S.StoreId = @SQId ORDER BY S.GAAPSupplier", new { SQId = storeId });
        }

        /// <summary>The tax codes of the kind (sales or purchases) whose taxes are included in the price.</summary>
        public IEnumerable<TaxCodeEntity> GetInclTaxCodes(modTxFunctions.PL_TaxType taxType)
        {
            // Purchase and Payments map to journal 2; every other tax type maps to journal 1.
            bool purchases = taxType == modTxFunctions.PL_TaxType.Purchase || taxType == modTxFunctions.PL_TaxType.Payments;
            // A code qualifies when intAllowedJournals is 0 or equals that journal number, and at
            // least one tblTaxCodeExt row marks it included. For example, a code with
            // intAllowedJournals 1 is listed for sales but not for purchases. DisplayName joins
            // code and description with " - ".
            return Query<TaxCodeEntity>("SELECT C.*, C.strTaxCode + ' - ' + C.strDescription AS DisplayName FROM tblTaxCodes C WHERE (C.intAllowedJournals = 0 OR C.intAllowedJournals = @SQJournal) AND EXISTS (SELECT 1 FROM tblTaxCodeExt E WHERE E.strTaxCode = C.strTaxCode AND E.bitIncluded = 1) ORDER BY C.strTaxCode",
                new { SQJournal = purchases ? 2 : 1 });
        }

        /// <summary>
        /// Looks up an account's description by its GL number, passed in as a string.
        /// </summary>
        public string GetAccountDesc(string accountNumber) => Scalar<string>("SELECT strDesc FROM tblAccounts WHERE intGLNumber = @SQGL", new { SQGL = accountNumber });

        /// <summary>Adds the store (id 0) or writes it over its row, with its mappings when it carries them.</summary>
        public string AddUpdateStore(GAAPStoreEntity gAAPStoreEntity)
        {
            using (var db = Open(true))
            {
                // A StoreId of 0 marks a store not yet saved; any other value names the row to
                // overwrite.
                int id = gAAPStoreEntity.StoreId;
                if (id == 0)
                {
                    // Adding ",StoreId=" to the map keeps StoreId out of the insert as well as the
                    // collections.
                    db.Insert("tblGAAPStoreSetup", gAAPStoreEntity, StoreMap + ",StoreId=");
                    // The new store's id is read back as the largest StoreId. For example, with
                    // stores 3 and 7 present and the new row given 8, id becomes 8. The mappings
                    // below use that id.
                    id = db.Scalar<int>("SELECT MAX(StoreId) FROM tblGAAPStoreSetup");
                }
                else
                    db.Execute("UPDATE tblGAAPStoreSetup SET StoreName = @StoreName, APIKey = @APIKey, EndpointURL = @EndpointURL, StoreEDICode = @StoreEDICode, GAAPControlAccount = @GAAPControlAccount, Comment = @Comment, IsInactive = @IsInactive, SaleVATCode = @SaleVATCode, PurchaseVATCode = @PurchaseVATCode, IsEnableEDI = @IsEnableEDI WHERE StoreId = @StoreId",
                        Fields(gAAPStoreEntity, "StoreId,StoreName,APIKey,EndpointURL,StoreEDICode,GAAPControlAccount,Comment,IsInactive,SaleVATCode,PurchaseVATCode,IsEnableEDI"));
                // A null collection leaves that table as it is, while an empty one clears it,
                // because Replace deletes before inserting. The four tables are handled
                // independently, in the same order each time.
                if (gAAPStoreEntity.GAAPDepartmentEntities != null) Replace(db, "tblGAAPStoreDepartments", id, gAAPStoreEntity.GAAPDepartmentEntities, "GAAPDepartment,RevenueAccountNumber,PurchasesAccountNumber");
                if (gAAPStoreEntity.GAAPCustomerEntities != null) Replace(db, "tblGAAPStoreCustomers", id, gAAPStoreEntity.GAAPCustomerEntities, "GAAPAccountName,CustomerNumber");
                if (gAAPStoreEntity.GAAPTenderTypeEntities != null) Replace(db, "tblGAAPStoreTenderTypes", id, gAAPStoreEntity.GAAPTenderTypeEntities, "GAAPPayTypeDescription,GLAccountNumber");
                if (gAAPStoreEntity.GAAPSupplierEntities != null) Replace(db, "tblGAAPStoreSuppliers", id, gAAPStoreEntity.GAAPSupplierEntities, "GAAPSupplier,SupplierNumber");
                // The setup row and every replaced mapping table become final together here.
                db.Commit();
            }
            return Success;
        }

        /// <summary>
        /// Replaces one store's department mappings in its own transaction, apart from the setup
        /// row. The other three Store*Transaction methods do the same for their tables.
        /// </summary>
        public string StoreDepartmentTransaction(ObservableCollection<GAAPDepartmentEntity> gAAPDepartmentEntities, int storeId) => Replace("tblGAAPStoreDepartments", storeId, gAAPDepartmentEntities, "GAAPDepartment,RevenueAccountNumber,PurchasesAccountNumber");

        public string StoreCustomerTransaction(ObservableCollection<GAAPCustomerEntity> gAAPCustomerEntities, int storeId) => Replace("tblGAAPStoreCustomers", storeId, gAAPCustomerEntities, "GAAPAccountName,CustomerNumber");

        public string StoreTenderTypeTransaction(ObservableCollection<GAAPTenderTypeEntity> gAAPTenderTypeEntities, int storeId) => Replace("tblGAAPStoreTenderTypes", storeId, gAAPTenderTypeEntities, "GAAPPayTypeDescription,GLAccountNumber");

        public string StoreSupplierTransaction(ObservableCollection<GAAPSupplierEntity> gAAPSupplierEntities, int storeId) => Replace("tblGAAPStoreSuppliers", storeId, gAAPSupplierEntities, "GAAPSupplier,SupplierNumber");

        /// <summary>Stamps the store's last import with now.</summary>
        public string UpdateLastImportDate(int storeId)
        {
            // DateTime.Now is the local clock of the machine running this service.
            Execute("UPDATE tblGAAPStoreSetup SET LastImportDate = @SQNow WHERE StoreId = @SQId", new { SQNow = DateTime.Now, SQId = storeId });
            return Success;
        }

        /// <summary>
        /// Wraps the static Replace in its own handle and Commit, for callers that change one table
        /// alone.
        /// </summary>
        private string Replace<T>(string table, int storeId, IEnumerable<T> rows, string columns)
        {
            using (var db = Open(true))
            {
                Replace(db, table, storeId, rows, columns);
                db.Commit();
            }
            return Success;
        }

        // The store's mappings in the table become the given rows.
        private static void Replace<T>(Db db, string table, int storeId, IEnumerable<T> rows, string columns)
        {
            // All the store's rows in the table go first. The new set therefore replaces the old
            // one rather than adding to it, and an empty rows list simply clears it.
            db.Execute("DELETE FROM " + table + " WHERE StoreId = @SQId", new { SQId = storeId });
            foreach (T row in rows)
            {
                // Only the listed columns are taken from the row; any other property of the entity
                // is not written.
                var fields = Fields(row, columns);
                // StoreId is set from the argument, overriding whatever the row carries, so every
                // inserted row belongs to this store.
                fields["StoreId"] = storeId;
                // The column list is built twice from one string. For example,
                // "GAAPAccountName,CustomerNumber" gives INSERT INTO t (StoreId, GAAPAccountName,
                // CustomerNumber) VALUES (@StoreId, @GAAPAccountName, @CustomerNumber), so column
                // names and parameter names always match.
                db.Execute("INSERT INTO " + table + " (StoreId, " + columns.Replace(",", ", ") + ") VALUES (@StoreId, @" + columns.Replace(",", ", @") + ")", fields);
            }
        }
    }
}
