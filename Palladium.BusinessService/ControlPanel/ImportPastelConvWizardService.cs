/*
 * Moves a company's master data and documents from staging tables into the company tables, step by
 * step. Delete* clears staging tables and Save* then refills them one row at a time from the
 * wizard's mapping choices; ClearUtilityTables empties all of them at once. Get* reads staging and
 * company tables side by side, often as a count plus an ordered list, and Missing* lists staged
 * keys not yet in the company. Import* copies one record per call, mostly guarded by IF NOT EXISTS
 * on its key, so rerunning a step skips what already exists.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using Palladium.Entities;
using Palladium.Entities.ControlPanel;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// The conversion wizard: an outside extractor fills the tblUtility* staging tables from the
    /// old package; the wizard reads them (Get*), compares them with the company tables (Missing*)
    /// and converts them into the company tables (Save*/Import*).
    /// </summary>
    public partial class ImportPastelConvWizardService : ServiceBase
    {
        /// <summary>Said by the members that read the extractor's copies of the old package's data.</summary>
        private const string Extractor = "The layout of the conversion extractor's copies of the old package's data (the tblUtilityPerv* tables and its own connection) is not in the code, so this step cannot run here.";

        public IEnumerable<PastelConvDataImportEntity> GetDataTransfersData(string custName)
        {
            throw new NotSupportedException(Extractor);
        }

        public int GetPeriod13Count()
        {
            throw new NotSupportedException(Extractor);
        }

        public IEnumerable<FinancialYearCheckEntity> GetFinancialYearCheckData()
        {
            throw new NotSupportedException(Extractor);
        }

        public DateTime? GetUtilityPervMaxDDate(DateTime currentYearEnds)
        {
            throw new NotSupportedException(Extractor);
        }

        /// <summary>
        /// Lists staged customer codes with no company customer of the same code. For example,
        /// staged A and B with company A gives B. The result is empty once every staged customer
        /// has been imported.
        /// </summary>
        public IEnumerable<string> GetMissingCustomers()
        {
            return Values<string>("SELECT U.strCustName FROM tblUtilityCustomers U WHERE NOT EXISTS (SELECT 1 FROM tblCustomers C WHERE C.strCustName = U.strCustName) ORDER BY U.strCustName");
        }

        public IEnumerable<string> GetMissingCustomerInventory()
        {
            throw new NotSupportedException(Extractor);
        }

        /// <summary>
        /// Works like GetMissingCustomers, but compares tblUtilityVendors with tblVendors on
        /// strVendName.
        /// </summary>
        public IEnumerable<string> GetMissingVendors()
        {
            return Values<string>("SELECT U.strVendName FROM tblUtilityVendors U WHERE NOT EXISTS (SELECT 1 FROM tblVendors V WHERE V.strVendName = U.strVendName) ORDER BY U.strVendName");
        }

        public IEnumerable<string> GetMissingVendorInventory()
        {
            throw new NotSupportedException(Extractor);
        }

        public IEnumerable<UnallocatedAccListEntity> GetUnallocatedGenLedAcc()
        {
            throw new NotSupportedException(Extractor);
        }

        public IEnumerable<string> GetMissingOpenSalesInventory(DateTime startDate, DateTime endDate)
        {
            throw new NotSupportedException(Extractor);
        }

        public IEnumerable<string> GetMissingOpenPurchaseInventory(DateTime startDate, DateTime endDate)
        {
            throw new NotSupportedException(Extractor);
        }

        public IEnumerable<string> GetOpenGRN()
        {
            throw new NotSupportedException(Extractor);
        }

        public int GetUtilityAccountsCount()
        {
            // Counts the staged account mappings; zero means the mapping step has saved nothing
            // yet.
            return Scalar<int>("SELECT COUNT(*) FROM tblUtilityAccounts");
        }

        public IEnumerable<UtilityAccountEntity> GetUtilityAccountsList()
        {
            // The ORDER BY uses the integer column, not the cast alias, so 9 sorts before 10. The
            // cast only lets the number reach the entity as text.
            return Query<UtilityAccountEntity>("SELECT intGLNumber AS GLNumber, CAST(intPPGLNumber AS nvarchar(50)) AS PPGLNumber FROM tblUtilityAccounts ORDER BY intPPGLNumber");
        }

        public IEnumerable<UtilityAccountEntity> GetPastelGLAccountData()
        {
            throw new NotSupportedException(Extractor);
        }

        public int GetUtilityTaxDefCount()
        {
            // Counts tblUtilityTaxDef rows only, although DeleteUtilityTaxDef clears three tax
            // staging tables.
            return Scalar<int>("SELECT COUNT(*) FROM tblUtilityTaxDef");
        }

        public IEnumerable<TaxCodesEntity> GetUtilityTaxCodeExtList()
        {
            // Journals and status are cast to text here. SaveUtilityTaxCodeExt parses them back
            // with int.TryParse, where anything non-numeric becomes 0.
            return Query<TaxCodesEntity>("SELECT strTaxCode, strTaxName, CAST(intAllowedJournals AS nvarchar(10)) AS Journals, CAST(intStatus AS nvarchar(10)) AS Status, decRate, bitIncluded, bitRefundable FROM tblUtilityTaxCodeExt ORDER BY strTaxCode");
        }

        public IEnumerable<MapTaxCodeEntity> GetMapUtilityTaxCodeExtList()
        {
            // bitExclusive becomes "Yes" or "No". SaveUtilityMapTaxCode turns only "Yes" back into
            // true, so the text round-trips.
            return Query<MapTaxCodeEntity>("SELECT strTaxCode, strTaxName, decRate, CASE WHEN bitExclusive = 1 THEN 'Yes' ELSE 'No' END AS Exclusive, strTaxCodeSales, strTaxCodePurchases FROM tblUtilityTaxCodesMap ORDER BY strTaxCode");
        }

        public IEnumerable<PastelConvMapTaxCodeEntity> GetMapTaxCodeData()
        {
            throw new NotSupportedException(Extractor);
        }

        public IEnumerable<string> GetUtilityPervHistoryLines()
        {
            throw new NotSupportedException(Extractor);
        }

        public IEnumerable<UtilityPervTaxDescriptionEntity> GetUtilityPervTaxDescriptionList()
        {
            throw new NotSupportedException(Extractor);
        }

        public IEnumerable<UtilityPervTaxParameterEntity> GetUtilityPervTaxParameterList()
        {
            throw new NotSupportedException(Extractor);
        }

        public int GetUtilityTermsCount()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblUtilityTerms");
        }

        public IEnumerable<UtilityTermsEntity> GetUtilityTermsList()
        {
            // Pairs each old term, strPPTerm, with the company term, strTerm, ordered by the old
            // term.
            return Query<UtilityTermsEntity>("SELECT strPPTerm, strTerm FROM tblUtilityTerms ORDER BY strPPTerm");
        }

        public IEnumerable<UtilityTermsEntity> GetUtilityTerms()
        {
            // Returns exactly what GetUtilityTermsList returns.
            return GetUtilityTermsList();
        }

        public int GetUtilityAccountSetsCount()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblUtilityAccountSets");
        }

        public int GetUtilityAccountSetsUnassignedCount()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblUtilityAccountSetsUnassigned");
        }

        public IEnumerable<UtilityAccountSetEntity> GetUtilityAccountSetList()
        {
            // A null blnService reads as false.
            return Query<UtilityAccountSetEntity>("SELECT strAcctSet, ISNULL(blnService, 0) AS Service FROM tblUtilityAccountSets ORDER BY strAcctSet");
        }

        public IEnumerable<UtilityAccountSetsUnassignedEntity> GetUtilityAccountSetUnassignedList()
        {
            return Query<UtilityAccountSetsUnassignedEntity>("SELECT strAcctSet FROM tblUtilityAccountSetsUnassigned ORDER BY strAcctSet");
        }

        public int GetAccountSetCount()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblAccountSets");
        }

        public IEnumerable<AccountSetsEntity> GetAccountSetsList()
        {
            // The GL numbers are cast to text for the entity; the order is by account set code.
            return Query<AccountSetsEntity>("SELECT strAcctSet, strDesc, CAST(intGLAsset AS nvarchar(50)) AS GLAsset, CAST(intGLRevenue AS nvarchar(50)) AS GLRevenue, CAST(intGLExpCOGS AS nvarchar(50)) AS GLExpCOGS, ISNULL(blnService, 0) AS Service FROM tblAccountSets ORDER BY strAcctSet");
        }

        public IEnumerable<UtilityPervInventoryGroupEntity> GetUtilityPervInvList()
        {
            throw new NotSupportedException(Extractor);
        }

        public IEnumerable<UtilityPervInventoryEntity> GetUtilityPervInventoryData()
        {
            throw new NotSupportedException(Extractor);
        }

        public int GetCurrencyCount()
        {
            // Counts the company's currencies, not the staged ones.
            return Scalar<int>("SELECT COUNT(*) FROM tblCurrency");
        }

        public IEnumerable<UtilityCurrencyEntity> GetUtilityCurrencyList()
        {
            // Pairs the company code, strCurrency, with the old code, strPPCurrency, ordered by
            // the old code.
            return Query<UtilityCurrencyEntity>("SELECT strCurrency, strPPCurrency FROM tblUtilityCurrency ORDER BY strPPCurrency");
        }

        public IEnumerable<UtilityCurrencyEntity> GetCurrencyList()
        {
            // Fills only strCurrency of each entity, which is enough to compare against the staged
            // list.
            return Query<UtilityCurrencyEntity>("SELECT strCurrency FROM tblCurrency ORDER BY strCurrency");
        }

        public int GetUtilityCustomerCount()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblUtilityCustomers");
        }

        public IEnumerable<UtilityCustomerCatEntity> GetUtilityCustomersCatList()
        {
            // A null bitInactive reads as false, so a category with no flag counts as active.
            return Query<UtilityCustomerCatEntity>("SELECT strCustCategory, strDesc, ISNULL(bitInactive, 0) AS bitInactive FROM tblUtilityCustomerCat ORDER BY strCustCategory");
        }

        public IEnumerable<UtilityCustomerLocEntity> GetUtilityCustomerLoc()
        {
            // The staged list keeps the salesman code, which ImportCustomerSales later writes onto
            // the company locations.
            return Query<UtilityCustomerLocEntity>("SELECT strCustName, strLocName, strSalesmanCode FROM tblUtilityCustomerLoc ORDER BY strCustName, strLocName");
        }

        public IEnumerable<UtilityCustomerEntity> GetUtilityCustomersList()
        {
            return Query<UtilityCustomerEntity>("SELECT strCustName FROM tblUtilityCustomers ORDER BY strCustName");
        }

        public int GetCustomerCount()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblCustomers");
        }

        public IEnumerable<UtilityCustomerCatEntity> GetCustomersCatList()
        {
            return Query<UtilityCustomerCatEntity>("SELECT strCustCategory, strDesc, ISNULL(bitInactive, 0) AS bitInactive FROM tblCustomerCat ORDER BY strCustCategory");
        }

        public IEnumerable<UtilityCustomerLocEntity> GetCustomerLoc()
        {
            // strSalesName is renamed to SalesmanCode, so company and staged locations fill the
            // same property and can be compared.
            return Query<UtilityCustomerLocEntity>("SELECT strCustName, strLocName, strSalesName AS SalesmanCode FROM tblCustomerLoc ORDER BY strCustName, strLocName");
        }

        public IEnumerable<UtilityCustomerEntity> GetCustomersList()
        {
            // Null credit limit and credit flags read as 0 and false, so the comparison does not
            // trip over missing values.
            return Query<UtilityCustomerEntity>("SELECT strCustName, strCustDesc, strTaxCode, strCurrency, strTerm, ISNULL(decCreditLimit, 0) AS decCreditLimit, ISNULL(bitCreditCtrl, 0) AS bitCreditCtrl, ISNULL(bitCreditHold, 0) AS bitCreditHold, strCustCategory, dteSince, dteUpdated, strTenderType, strCellPhone FROM tblCustomers ORDER BY strCustName");
        }

        public IEnumerable<UtilityCustomerCatEntity> GetPastelCustomersCatList()
        {
            throw new NotSupportedException(Extractor);
        }

        public IEnumerable<UtilityCustomerLocEntity> GetPastelCustomerLocation()
        {
            throw new NotSupportedException(Extractor);
        }

        public IEnumerable<UtilityCustomerEntity> GetPastelCustomersList()
        {
            throw new NotSupportedException(Extractor);
        }

        public int GetUtilityVendorCount()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblUtilityVendors");
        }

        public IEnumerable<UtilityVendorCatEntity> GetUtilityVendorsCatList()
        {
            return Query<UtilityVendorCatEntity>("SELECT strVendCategory, strDesc FROM tblUtilityVendorCat ORDER BY strVendCategory");
        }

        public IEnumerable<UtilityVendorEntity> GetUtilityVendorsList()
        {
            return Query<UtilityVendorEntity>("SELECT strVendName FROM tblUtilityVendors ORDER BY strVendName");
        }

        public int GetVendorsCount()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblVendors");
        }

        public IEnumerable<UtilityVendorCatEntity> GetVendorsCatList()
        {
            return Query<UtilityVendorCatEntity>("SELECT strVendCategory, strDesc FROM tblVendorCat ORDER BY strVendCategory");
        }

        public IEnumerable<UtilityVendorEntity> GetVendorsList()
        {
            // dteLastUpdated is renamed to Updated, the same property ImportVendors writes back to
            // dteLastUpdated.
            return Query<UtilityVendorEntity>("SELECT strVendName, strVendDesc, strTaxCode, strCurrency, strTerm, strVendCategory, strCellPhone, dteSince, dteLastUpdated AS Updated, strTenderType FROM tblVendors ORDER BY strVendName");
        }

        public IEnumerable<UtilityVendorCatEntity> GetPastelVendorsCatList()
        {
            throw new NotSupportedException(Extractor);
        }

        public IEnumerable<UtilityVendorEntity> GetPastelVednorsList()
        {
            throw new NotSupportedException(Extractor);
        }

        public int GetUtilityInventoryCount()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblUtilityInv");
        }

        public IEnumerable<UtilityInvCatEntity> GetUtilityInvCatList()
        {
            return Query<UtilityInvCatEntity>("SELECT strCategory, strDesc FROM tblUtilityInvCat ORDER BY strCategory");
        }

        public IEnumerable<UtilityInvLocEntity> GetUtilityInvLocList()
        {
            return Query<UtilityInvLocEntity>("SELECT strLocName, strDesc FROM tblUtilityInvLoc ORDER BY strLocName");
        }

        public IEnumerable<UtilityInvEntity> GetUtilityInventoryList()
        {
            // Reads the same seven columns as GetInventoryList, so staged and company items line
            // up field for field.
            return Query<UtilityInvEntity>("SELECT strPartNumber, intType, strAcctSet, strCategory, strBarCode, strBuyUnit, strStockUnit FROM tblUtilityInv ORDER BY strPartNumber");
        }

        public int GetInventoryCount()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblInv");
        }

        public IEnumerable<UtilityInvCatEntity> GetInvCatList()
        {
            return Query<UtilityInvCatEntity>("SELECT strCategory, strDesc FROM tblInvCat ORDER BY strCategory");
        }

        public IEnumerable<UtilityInvLocEntity> GetInvLocList()
        {
            return Query<UtilityInvLocEntity>("SELECT strLocName, strDesc FROM tblInvLoc ORDER BY strLocName");
        }

        public IEnumerable<UtilityInvEntity> GetInventoryList()
        {
            return Query<UtilityInvEntity>("SELECT strPartNumber, intType, strCategory, strAcctSet, strBarCode, strBuyUnit, strStockUnit FROM tblInv ORDER BY strPartNumber");
        }

        public IEnumerable<UtilityInvCatEntity> GetPastelInvCatList()
        {
            throw new NotSupportedException(Extractor);
        }

        public IEnumerable<UtilityInvLocEntity> GetPastelInvLocList()
        {
            throw new NotSupportedException(Extractor);
        }

        public IEnumerable<UtilityInvEntity> GetPastelInventoryList()
        {
            throw new NotSupportedException(Extractor);
        }

        public int GetUtilitySalesPersonsCount()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblUtilitySalesPersons");
        }

        public IEnumerable<UtilitySalesPersonEntity> GetUtilitySalesPersonsList()
        {
            // Unlike GetSalesPersonsList, the staged list also carries strCode and is ordered by
            // name.
            return Query<UtilitySalesPersonEntity>("SELECT strCode, strSalesName, ISNULL(bitInactive, 0) AS bitInactive FROM tblUtilitySalesPersons ORDER BY strSalesName");
        }

        public int GetSalesPersonsCount()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblSalesPersons");
        }

        public IEnumerable<UtilitySalesPersonEntity> GetSalesPersonsList()
        {
            return Query<UtilitySalesPersonEntity>("SELECT strSalesName, ISNULL(bitInactive, 0) AS bitInactive FROM tblSalesPersons ORDER BY strSalesName");
        }

        public IEnumerable<UtilitySalesPersonEntity> GetPastelSalesPersonsList()
        {
            throw new NotSupportedException(Extractor);
        }

        public int GetCurrencyCountByCurrencyCode(string currency)
        {
            // Returns 0 or 1 in practice, telling whether the currency code is already in the
            // company.
            return Scalar<int>("SELECT COUNT(*) FROM tblCurrency WHERE strCurrency = @currency", new { currency });
        }

        public string ImportCurrencyCode(string currency)
        {
            // The code is also used as the currency name. The new currency is neither the home
            // currency nor inactive, and an existing code is left untouched.
            Execute("IF NOT EXISTS (SELECT 1 FROM tblCurrency WHERE strCurrency = @currency) INSERT INTO tblCurrency (strCurrency, strCurrName, bitHome, bitInactive) VALUES (@currency, @currency, 0, 0)", new { currency });
            return Success;
        }

        public int GetGLAccCountByGLNumber(string glNumber)
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblAccounts WHERE intGLNumber = @glNumber", new { glNumber });
        }

        public string ImportGLAccounts(UtilityAccountEntity accEntity)
        {
            // Adds the account only when its GL number is new. It is always created active, and an
            // existing account keeps its current values.
            Execute("IF NOT EXISTS (SELECT 1 FROM tblAccounts WHERE intGLNumber = @GLNumber) INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, bitBank, strCurrency, bitInactive) VALUES (@GLNumber, @Desc, @AccType, @GroupCode, @AccClass, @Bank, @Currency, 0)",
                new { accEntity.GLNumber, accEntity.Desc, accEntity.AccType, accEntity.GroupCode, accEntity.AccClass, accEntity.Bank, accEntity.Currency });
            return Success;
        }

        public IEnumerable<string> GetHistoryLinesList()
        {
            throw new NotSupportedException(Extractor);
        }

        /// <summary>
        /// The item and its trade discount matrix lines are written on one handle and made final
        /// together at Commit.
        /// </summary>
        public string ImportInventoryPastel(string partNumber, string desc, int type, string expAcct, int tradeType)
        {
            using (var db = Open(true))
            {
                // decBuyToStock is set to 1 and dteLastUpdated to the database clock. When the
                // part already exists the insert is skipped, yet the matrix step still runs.
                db.Execute("IF NOT EXISTS (SELECT 1 FROM tblInv WHERE strPartNumber = @partNumber) INSERT INTO tblInv (strPartNumber, strDesc, intType, intExpAcct, decBuyToStock, bitInactive, dteLastUpdated) VALUES (@partNumber, @desc, @type, @expAcct, 1, 0, GETDATE())", new { partNumber, desc, type, expAcct });
                // Runs whether or not the item was inserted; its own NOT EXISTS stops it adding a
                // second line for the part.
                AddToTradeDiscMatrices(db, partNumber, tradeType);
                db.Commit();
            }
            return Success;
        }

        public string ImportSalesPersons(string salesName, bool inactive)
        {
            // Each new salesperson gets a NEWID uID and the database date as both since and
            // updated dates.
            Execute("IF NOT EXISTS (SELECT 1 FROM tblSalesPersons WHERE strSalesName = @salesName) INSERT INTO tblSalesPersons (strSalesName, bitInactive, uID, dteSince, dteUpdated) VALUES (@salesName, @inactive, NEWID(), GETDATE(), GETDATE())", new { salesName, inactive });
            return Success;
        }

        public string ImportTaxCodes(string taxName, string purchase, string sales, string taxCode, string description, int allowedinjournals, int status, decimal rate, bool included, bool refundable)
        {
            using (var db = Open(true))
            {
                // One parameter object serves all three statements; each statement uses only the
                // names it refers to.
                var values = new { taxName, purchase, sales, taxCode, description, allowedinjournals, status, rate, included, refundable };
                // Tax definitions are keyed by name alone, so a second code under an existing name
                // leaves the definition as it was.
                db.Execute("IF NOT EXISTS (SELECT 1 FROM tblTaxDef WHERE strTaxName = @taxName) INSERT INTO tblTaxDef (strTaxName, intPurchAcct, intSalesAcct, dteSystemDate) VALUES (@taxName, @purchase, @sales, GETDATE())", values);
                // The code row is keyed by code, so it is written once even when several tax names
                // share the code.
                db.Execute("IF NOT EXISTS (SELECT 1 FROM tblTaxCodes WHERE strTaxCode = @taxCode) INSERT INTO tblTaxCodes (strTaxCode, strDescription, intAllowedJournals, dteRowUpdated) VALUES (@taxCode, @description, @allowedinjournals, GETDATE())", values);
                // The extension is keyed by code and name together, so each name under a code gets
                // its own rate row.
                db.Execute("IF NOT EXISTS (SELECT 1 FROM tblTaxCodeExt WHERE strTaxCode = @taxCode AND strTaxName = @taxName) INSERT INTO tblTaxCodeExt (strTaxCode, strTaxName, decRate, bitIncluded, bitRefundable, intStatus, dteRowUpdated) VALUES (@taxCode, @taxName, @rate, @included, @refundable, @status, GETDATE())", values);
                db.Commit();
            }
            return Success;
        }

        public string ImportCustomersCat(string custCategory, string desc)
        {
            Execute("IF NOT EXISTS (SELECT 1 FROM tblCustomerCat WHERE strCustCategory = @custCategory) INSERT INTO tblCustomerCat (strCustCategory, strDesc, bitInactive, dteSystemDate) VALUES (@custCategory, @desc, 0, GETDATE())", new { custCategory, desc });
            return Success;
        }

        public string ImportCustomers(UtilityCustomerEntity custEntity)
        {
            // A customer already present is skipped. A new one is active and gets a fresh NEWID
            // uID.
            Execute("IF NOT EXISTS (SELECT 1 FROM tblCustomers WHERE strCustName = @CustName) INSERT INTO tblCustomers (strCustName, strCustDesc, strTaxCode, strCurrency, strTerm, decCreditLimit, bitCreditCtrl, bitCreditHold, strCustCategory, dteSince, dteUpdated, strTenderType, strCellPhone, bitInactive, uID) " +
                "VALUES (@CustName, @CustDesc, @TaxCode, @Currency, @Term, @CreditLimit, @CreditCtrl, @CreditHold, @CustCategory, @Since, @Updated, @TenderType, @CellPhone, 0, NEWID())",
                new { custEntity.CustName, custEntity.CustDesc, custEntity.TaxCode, custEntity.Currency, custEntity.Term, custEntity.CreditLimit, custEntity.CreditCtrl, custEntity.CreditHold, custEntity.CustCategory, custEntity.Since, custEntity.Updated, custEntity.TenderType, custEntity.CellPhone });
            return Success;
        }

        public bool GetCODTerm(string term)
        {
            // Returns false when the term is unknown or its bitCOD is null.
            return Scalar<bool?>("SELECT bitCOD FROM tblTerms WHERE strTerm = @term", new { term }) ?? false;
        }

        public string ImportCustomersLocation(UtilityCustomerLocEntity custLocEntity)
        {
            // Adds only the customer and location pair; the salesman comes later through
            // ImportCustomerSales.
            Execute("IF NOT EXISTS (SELECT 1 FROM tblCustomerLoc WHERE strCustName = @CustName AND strLocName = @LocName) INSERT INTO tblCustomerLoc (strCustName, strLocName) VALUES (@CustName, @LocName)", new { custLocEntity.CustName, custLocEntity.LocName });
            return Success;
        }

        public string ImportCustomerSales(string custName, string salesName)
        {
            // Sets the salesman on every location row of the customer, not on one location.
            Execute("UPDATE tblCustomerLoc SET strSalesName = @salesName WHERE strCustName = @custName", new { custName, salesName });
            return Success;
        }

        public string ImportVendorsCategory(string vendCategory, string desc)
        {
            Execute("IF NOT EXISTS (SELECT 1 FROM tblVendorCat WHERE strVendCategory = @vendCategory) INSERT INTO tblVendorCat (strVendCategory, strDesc, bitInactive) VALUES (@vendCategory, @desc, 0)", new { vendCategory, desc });
            return Success;
        }

        public string ImportVendors(UtilityVendorEntity vendEntity)
        {
            Execute("IF NOT EXISTS (SELECT 1 FROM tblVendors WHERE strVendName = @VendName) INSERT INTO tblVendors (strVendName, strVendDesc, strTaxCode, strCurrency, strTerm, strVendCategory, dteSince, dteLastUpdated, strTenderType, strCellPhone, bitInactive, uID) " +
                "VALUES (@VendName, @VendDesc, @TaxCode, @Currency, @Term, @VendCategory, @Since, @Updated, @TenderType, @CellPhone, 0, NEWID())",
                new { vendEntity.VendName, vendEntity.VendDesc, vendEntity.TaxCode, vendEntity.Currency, vendEntity.Term, vendEntity.VendCategory, vendEntity.Since, vendEntity.Updated, vendEntity.TenderType, vendEntity.CellPhone });
            return Success;
        }

        public string ImportAccountSets(UtilityAccountSetEntity acctSetEntity)
        {
            // A non-empty AcctSetNew replaces AcctSet as the key. For example, AcctSet A with
            // AcctSetNew B is inserted as B, while an empty AcctSetNew keeps A. The new set is
            // active.
            Execute("IF NOT EXISTS (SELECT 1 FROM tblAccountSets WHERE strAcctSet = @AcctSet) INSERT INTO tblAccountSets (strAcctSet, strDesc, intGLAsset, intGLRevenue, intGLExpCOGS, intGLVariance, blnService, blnInactive) VALUES (@AcctSet, @Desc, @GLAsset, @GLRevenue, @GLExpCOGS, @GLVariance, @Service, 0)",
                new { AcctSet = string.IsNullOrEmpty(acctSetEntity.AcctSetNew) ? acctSetEntity.AcctSet : acctSetEntity.AcctSetNew, acctSetEntity.Desc, acctSetEntity.GLAsset, acctSetEntity.GLRevenue, acctSetEntity.GLExpCOGS, acctSetEntity.GLVariance, acctSetEntity.Service });
            return Success;
        }

        public string ImportInventoryCategory(string category, string desc)
        {
            Execute("IF NOT EXISTS (SELECT 1 FROM tblInvCat WHERE strCategory = @category) INSERT INTO tblInvCat (strCategory, strDesc, bitInactive) VALUES (@category, @desc, 0)", new { category, desc });
            return Success;
        }

        public int GetInventoryLocCountByLocName(string invLoc)
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblInvLoc WHERE strLocName = @invLoc", new { invLoc });
        }

        public string ImportInventoryLocation(string invLoc, string desc)
        {
            // New locations get intType 0; an existing location name is skipped.
            Execute("IF NOT EXISTS (SELECT 1 FROM tblInvLoc WHERE strLocName = @invLoc) INSERT INTO tblInvLoc (strLocName, strDesc, intType) VALUES (@invLoc, @desc, 0)", new { invLoc, desc });
            return Success;
        }

        public IEnumerable<PriceListEntity> GetPriceListsList()
        {
            // uidPriceBasedID is renamed PriceBasedID. That value is the one
            // ImportInventoryPriceList takes as pricelistID.
            return Query<PriceListEntity>("SELECT strPricelist AS PriceList, uidPriceBasedID AS PriceBasedID FROM tblPricelists ORDER BY strPricelist");
        }

        public int GetInventoryCountByPartNumber(string partNumber)
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblInv WHERE strPartNumber = @partNumber", new { partNumber });
        }

        public string ImportInventory(UtilityInvEntity invEntity)
        {
            // Inserts only the part's identifying fields and units, with decBuyToStock 1, and
            // skips a part already present.
            Execute("IF NOT EXISTS (SELECT 1 FROM tblInv WHERE strPartNumber = @PartNumber) INSERT INTO tblInv (strPartNumber, intType, strCategory, strAcctSet, strBarCode, strBuyUnit, strStockUnit, decBuyToStock, bitInactive, dteLastUpdated) VALUES (@PartNumber, @Type, @Category, @AcctSet, @BarCode, @BuyUnit, @StockUnit, 1, 0, GETDATE())",
                new { invEntity.PartNumber, invEntity.Type, invEntity.Category, invEntity.AcctSet, invEntity.BarCode, invEntity.BuyUnit, invEntity.StockUnit });
            return Success;
        }

        public string ImportInventoryPriceList(string partnumber, string pricelist, Guid pricelistID)
        {
            // Keyed by part and price list id, so each pair gets one row. The selling price starts
            // at 0.
            Execute("IF NOT EXISTS (SELECT 1 FROM tblInvPrice WHERE strPartNumber = @partnumber AND uidPriceBasedID = @pricelistID) INSERT INTO tblInvPrice (uidPriceBasedID, strPartNumber, strPricelist, decSelling, dteLastUpdated) VALUES (@pricelistID, @partnumber, @pricelist, 0, GETDATE())", new { partnumber, pricelist, pricelistID });
            return Success;
        }

        public string ImportInventoryExt(string partnumber, string locaname, string acctSet)
        {
            // One row per part and location, carrying the account set given for that location.
            Execute("IF NOT EXISTS (SELECT 1 FROM tblInvExt WHERE strPartNumber = @partnumber AND strLocName = @locaname) INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet) VALUES (@partnumber, @locaname, @acctSet)", new { partnumber, locaname, acctSet });
            return Success;
        }

        public string ImportTradeDiscMatrix(string partnumber, int type)
        {
            // The handle is opened without true and has no Commit, unlike ImportInventoryPastel,
            // which runs the same insert inside its committed block.
            using (var db = Open())
                AddToTradeDiscMatrices(db, partnumber, type);
            return Success;
        }

        /// <summary>Adds the item as a line of the given type (tblTradeDiscMatrixTypesDT.intType) to every matrix period that has no line for it yet.</summary>
        private static void AddToTradeDiscMatrices(Db db, string partNumber, int type)
        {
            db.Execute("INSERT INTO tblTradeDiscMatrixTypesDT (uidMatrixID, intType, intLineNo, decValueFROM, decValueTo, decDiscPerc, strPartNumber, dteLastUpdated) " +
                "SELECT T.uidMatrixID, @type, ISNULL((SELECT MAX(D.intLineNo) FROM tblTradeDiscMatrixTypesDT D WHERE D.uidMatrixID = T.uidMatrixID), 0) + 1, 0, 0, 0, @partNumber, GETDATE() FROM tblTradeDiscMatrixTypes T " +
                "WHERE NOT EXISTS (SELECT 1 FROM tblTradeDiscMatrixTypesDT D WHERE D.uidMatrixID = T.uidMatrixID AND D.strPartNumber = @partNumber)", new { partNumber, type });
        }

        public IEnumerable<UtilityPervLedgerParameterEntity> GetUtilityPervLedgerParameterList()
        {
            throw new NotSupportedException(Extractor);
        }

        public string SaveAccountLY()
        {
            using (var db = Open(true))
            {
                // Copies only the columns both tables have. For example, tblAccountsLY with A, B,
                // C and tblAccounts with A, B, D gives "A, B", so an extra column on either side
                // does not break the copy.
                string columns = string.Join(", ", db.Values<string>("SELECT C.COLUMN_NAME FROM INFORMATION_SCHEMA.COLUMNS C WHERE C.TABLE_NAME = 'tblAccountsLY' AND EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS A WHERE A.TABLE_NAME = 'tblAccounts' AND A.COLUMN_NAME = C.COLUMN_NAME)"));
                // The old copy is cleared first, so tblAccountsLY ends up as exactly this copy of
                // tblAccounts.
                db.Execute("DELETE FROM tblAccountsLY");
                db.Execute("INSERT INTO tblAccountsLY (" + columns + ") SELECT " + columns + " FROM tblAccounts");
                db.Commit();
            }
            return Success;
        }

        public int GetLinkedAccountsCount()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblAccounts WHERE bitIsLinkedAccount = 1");
        }

        /// <summary>
        /// Only tender types not on account that already have a GL number change. When no linked
        /// default bank exists, the subquery gives null and their GL numbers become null.
        /// </summary>
        public string UpdateTenderTypesPastel()
        {
            // The tender types that post to a bank (not On Account, not Split Payment) go to the
            // default bank among the converted linked accounts, as frmMain sets them up.
            Execute("UPDATE tblTenderTypes SET intGLNumber = (SELECT TOP 1 intGLNumber FROM tblAccounts WHERE bitIsLinkedAccount = 1 AND bitDefBank = 1) WHERE ISNULL(bitAccount, 0) = 0 AND intGLNumber IS NOT NULL", null);
            return Success;
        }

        public int GetLinkedAccountsLYCount()
        {
            // Reads the same flag as GetLinkedAccountsCount, but from the copy made by
            // SaveAccountLY.
            return Scalar<int>("SELECT COUNT(*) FROM tblAccountsLY WHERE bitIsLinkedAccount = 1");
        }

        public int GetJournalsCount()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblJournal");
        }

        public int GetJournalLYCount()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblJournalLY");
        }

        public string UpdateCompanyTable(DateTime? startDate)
        {
            // The earliest transaction date only moves earlier: it is written when it is empty or
            // later than startDate. A null startDate changes nothing.
            Execute("UPDATE tblCompany SET dteEarliestTran = @startDate WHERE dteEarliestTran IS NULL OR dteEarliestTran > @startDate", new { startDate });
            return Success;
        }

        public IEnumerable<UtilityPervLedgerTransactionsEntity> GetTransactionIDList(DateTime? startDate, DateTime? endDate)
        {
            throw new NotSupportedException(Extractor);
        }

        public string ImportJournalCYHist(DateTime? startDate, DateTime? endDate, int transactionID, string username, DateTime dDate, int glType, int countForLoop)
        {
            throw new NotSupportedException(Extractor);
        }

        public IEnumerable<UtilityPervHistoryHeaderEntity> GetUtilityPervHistoryHeaderList()
        {
            throw new NotSupportedException(Extractor);
        }

        public IEnumerable<UtilityPervHistoryHeaderEntity> GetUtilityPervHistoryHeaderListVendor()
        {
            throw new NotSupportedException(Extractor);
        }

        /// <summary>
        /// Inserts the whole entity with no existence check; GetInvoiceDocCount tells whether the
        /// document number is already in use.
        /// </summary>
        public string ImportInvoiceDoc(InvoiceDocEntity invDocEntity)
        {
            using (var db = Open())
                db.Insert("tblInvoiceDoc", invDocEntity);
            return Success;
        }

        public string ImportInvoiceDocP(InvoiceDocPEntity invDocPEntity)
        {
            using (var db = Open())
                db.Insert("tblInvoiceDocP", invDocPEntity);
            return Success;
        }

        public int GetInvoiceDocCount(string docnumber)
        {
            // Returns how many sales documents carry the number; 0 means it is free.
            return Scalar<int>("SELECT COUNT(*) FROM tblInvoiceDoc WHERE strInvDocID = @docnumber", new { docnumber });
        }

        public int GetInvoiceDocPCount(string docnumber)
        {
            // Works like GetInvoiceDocCount, but against the purchase documents' strInvPDocID.
            return Scalar<int>("SELECT COUNT(*) FROM tblInvoiceDocP WHERE strInvPDocID = @docnumber", new { docnumber });
        }

        public IEnumerable<CustomerEntity> GetCustomersListByCustName(string customerid)
        {
            return Query<CustomerEntity>("SELECT * FROM tblCustomers WHERE strCustName = @customerid", new { customerid });
        }

        public IEnumerable<VendorEntity> GetVendorsListByVendName(string customerid)
        {
            return Query<VendorEntity>("SELECT * FROM tblVendors WHERE strVendName = @customerid", new { customerid });
        }

        public IEnumerable<UtilityPervHistoryLinesEntity> GetUtilityPervHistoryLinesList(string docnumber, int doctype)
        {
            throw new NotSupportedException(Extractor);
        }

        public string UpdateInvoiceDocDT(string invDocID, int lineno, string partdescription)
        {
            // Updates the description of one line only, keyed by document number and line number.
            Execute("UPDATE tblInvoiceDocDT SET strPartDesc = @partdescription WHERE strInvDocID = @invDocID AND intLineNo = @lineno", new { invDocID, lineno, partdescription });
            return Success;
        }

        public string UpdateInvoiceDocPDT(string invDocID, int lineno, string partdescription)
        {
            Execute("UPDATE tblInvoiceDocPDT SET strPartDesc = @partdescription WHERE strInvPDocID = @invDocID AND intLineNo = @lineno", new { invDocID, lineno, partdescription });
            return Success;
        }

        public string ImportInvoiceDocDT(InvoiceDocDTEntity invDocDTEntity, string costCode, int module)
        {
            using (var db = Open(true))
            {
                // The line and its project allocation are written on one handle and made final
                // together.
                db.Insert("tblInvoiceDocDT", invDocDTEntity);
                AllocateToProject(db, module, invDocDTEntity.InvDocID, invDocDTEntity.LineNo, invDocDTEntity.PartNumber, costCode);
                db.Commit();
            }
            return Success;
        }

        /// <summary>Allocates a converted line to the project its old cost code became (the projects step converts cost codes to tblProjects).</summary>
        private static void AllocateToProject(Db db, int docType, string docNumber, int lineNo, string partNumber, string costCode)
        {
            // A blank or whitespace cost code means no allocation, so the line is imported alone.
            if (string.IsNullOrWhiteSpace(costCode)) return;
            // The allocation is taken from tblProjects, so nothing is inserted when no project has
            // the trimmed code. For example, " P01 " is matched as P01.
            db.Execute("INSERT INTO tblProjectAllocations (intDocType, strDocNumber, intLineNo, strProjNumber, strPartNumber) SELECT @docType, @docNumber, @lineNo, strProjNumber, @partNumber FROM tblProjects WHERE strProjNumber = @costCode",
                new { docType, docNumber, lineNo, partNumber, costCode = costCode.Trim() });
        }

        public string InsertInvoiceREVAndREVDTForOpenItems(string docNumber)
        {
            // The order's first revision copy, header and lines, as 001 keeps one for a sales order
            // it imports (module 2, sales; each line's intStatus 1).
            using (var db = Open(true))
            {
                // lngEntID is the next id across the whole revision table, and intRevisionNumber
                // the next one for this document. For example, a document with revisions 1 and 2
                // gets 3, and one with none gets 1.
                var values = new
                {
                    docNumber,
                    entID = db.Scalar<long>("SELECT ISNULL(MAX(lngEntID), 0) + 1 FROM tblInvoiceDocREV"),
                    revision = db.Scalar<int>("SELECT ISNULL(MAX(intRevisionNumber), 0) + 1 FROM tblInvoiceDocREV WHERE strInvDocID = @docNumber", new { docNumber }),
                    module = 2,
                    status = 1
                };
                // The header is copied from the sales order, whose number becomes strInvDocID.
                // dteSystemDate also serves as the revision date, and strUserName as the creating
                // user. When no order has the number, nothing is inserted.
                db.Execute("INSERT INTO tblInvoiceDocREV (lngEntID,strInvDocID,lngInvTrackID,lngJourID,dteSystemDate,dteJournalDate,dteRequired,strUserName,strCustName,strSoldTo,strShipTo,strReference,decSubTotal,decVAT,decTotal,bitFromSO,strOrdDocID,bitHistoryTrans,strNotes,bitPrinted,bitEmailed,intPaidBy,intAccount,strSalesName,strAddInfo,bitReserved,strCurrency,bitIsForeign,decSubTotalF,decVATF,decTotalF,decExchange,strTerm,intDept,strField1,strField2,strField3,strField4,strField5,strField6,strField7,strField8,strField9,strField10,strField11,strField12,strSubFormated,strVATFormatted,strTotFormatted,dteField13,dteField14,decDiscPerc,decDiscAmt,decDiscAmtF,strDiscFormatted,strOrdFQDocID,strStatusTypeCode,strCNReasonCode,bitBookmark,dteSystemDateTime,strPaidBy,intSentDoc,strVAT,strDelMethodCode,decTotalWeight,decTotalVolWeight,decDeliveryCost,decDeliveryCostF,strDeliveryCostFormatted,intRevisionNumber,dteRevisionDate,strUserCreated,bitIsRepair,strVendName,strBoughtFrom,bitFQConvert,bitSOCopy,bitSOCopyMulti,strVendInvNo,bitFromPO,decNetItemWeight,decNetVolumetricWeight,strSourceMOP,bitCleared,strOrdRFQDocID,bitRFQConvert,strOrdPDocID,intModule,strSOReasonCode,strDelNoteNo,strContractTo,strContBillType,blnAllowAnnualIncrease,intContractPriceIncrease,dtpIncreaseStartDate,bitInactive,strStoreNumber,strEDI) " +
                    "SELECT @entID,strOrdDocID,NULL,NULL,dteSystemDate,dteJournalDate,dteRequired,strUserName,strCustName,strSoldTo,strShipTo,strReference,decSubTotal,decVAT,decTotal,NULL,NULL,NULL,strNotes,bitPrinted,bitEmailed,NULL,NULL,strSalesName,strAddInfo,NULL,strCurrency,bitIsForeign,decSubTotalF,decVATF,decTotalF,decExchange,strTerm,intDept,strField1,strField2,strField3,strField4,strField5,strField6,strField7,strField8,strField9,strField10,strField11,strField12,strSubFormated,strVATFormatted,strTotFormatted,dteField13,dteField14,decDiscPerc,decDiscAmt,decDiscAmtF,strDiscFormatted,strOrdFQDocID,strStatusTypeCode,strCNReasonCode,bitBookmark,NULL,NULL,NULL,NULL,strDelMethodCode,decTotalWeight,decTotalVolWeight,decDeliveryCost,decDeliveryCostF,strDeliveryCostFormatted,@revision,dteSystemDate,strUserName,bitIsRepair,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,bitCleared,NULL,NULL,NULL,@module,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL FROM tblOrderDoc WHERE strOrdDocID = @docNumber", values);
                // The lines share the header's lngEntID, which ties them to it, and each gets
                // intStatus 1. Cost and buy-quantity columns are left null.
                db.Execute("INSERT INTO tblInvoiceDocREVDT (lngEntID,strInvDocID,intLineNo,strPartNumber,strLocation,strPartDesc,decQty,strUnit,intType,decPriceEaExc,decLineTotExc,decLineTaxAmt,decPriceEaInc,decLineTotInc,strTaxCode,imgTaxObj,strCurrency,bitIsForeign,decPriceEaExcF,decLineTotExcF,decLineTaxAmtF,decEaIncTaxF,decTotIncTaxF,strInvField1,strInvField2,strInvField3,strInvField4,strInvField5,strInvField6,strLineField1,strLineField2,strLineField3,strLineField4,strLineField5,strLineField6,strLineField7,strLineField8,strLineField9,strLineField10,strLineField11,strLineField12,decLineDiscPerc,decLineDiscAmt,decLineDiscAmtF,bitDiscountTax,decStockQty,strStockUnit,decStandardCost,decLastPPUnit,strSalesName,decCOGS,decSOQty,decSOQtyRemain,strPartExtendedDesc,decItemWeight,decVolumetricWeight,bitContainerItem,decBuyQty,decBuyQtyRemain,strBuyUnit,decEaIncTax,decTotIncTax,strOrdSODocID,decStockQtyRemain,decBuyoutCost,decQtyRemaining,intStatus,uidTransactionFieldID,strContBillType,blnAllowAnnualIncrease,intContractPriceIncrease,dtpIncreaseStartDate,dtpSetUpDate,dtpActivationDate,dtpTerminationDate,dtpExpirationDate,dtpBillingSchduleStart,strBillingFrequncy,dtpLastBillDate,dtpNextBillDate,dtpNextInvoiceDate) " +
                    "SELECT @entID,strOrdDocID,intLineNo,strPartNumber,strLocation,strPartDesc,decQty,strUnit,intType,decPriceEaExc,decLineTotExc,decLineTaxAmt,decPriceEaInc,decLineTotInc,strTaxCode,imgTaxObj,strCurrency,bitIsForeign,decPriceEaExcF,decLineTotExcF,decLineTaxAmtF,decEaIncTaxF,decTotIncTaxF,strInvField1,strInvField2,strInvField3,strInvField4,strInvField5,strInvField6,strLineField1,strLineField2,strLineField3,strLineField4,strLineField5,strLineField6,strLineField7,strLineField8,strLineField9,strLineField10,strLineField11,strLineField12,decLineDiscPerc,decLineDiscAmt,decLineDiscAmtF,bitDiscountTax,decStockQty,strStockUnit,NULL,NULL,strSalesName,NULL,NULL,NULL,strPartExtendedDesc,decItemWeight,decVolumetricWeight,bitContainerItem,NULL,NULL,NULL,NULL,NULL,NULL,decStockQtyRemain,decBuyoutCost,NULL,@status,uidTransactionFieldID,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL FROM tblOrderDocDT WHERE strOrdDocID = @docNumber", values);
                db.Commit();
            }
            return Success;
        }

        public string ImportInvoiceDocPDT(InvoiceDocPDTEntity invDocDTEntity, string costCode, int module)
        {
            using (var db = Open(true))
            {
                // Works like ImportInvoiceDocDT for a purchase line, keyed by InvPDocID.
                db.Insert("tblInvoiceDocPDT", invDocDTEntity);
                AllocateToProject(db, module, invDocDTEntity.InvPDocID, invDocDTEntity.LineNo, invDocDTEntity.PartNumber, costCode);
                db.Commit();
            }
            return Success;
        }

        public int GetInvoiceDocPCountByVend(string vendName, string vendInvNo)
        {
            // Matches on vendor and the vendor's own invoice number, so the same supplier invoice
            // is found under any document number.
            return Scalar<int>("SELECT COUNT(*) FROM tblInvoiceDocP WHERE strVendName = @vendName AND strVendInvNo = @vendInvNo", new { vendName, vendInvNo });
        }

        public IEnumerable<OpenItemEntity> GetOpenItems()
        {
            throw new NotSupportedException(Extractor);
        }

        public int GetInvoiceDocOICount(string custname, string docnumber)
        {
            // Requires customer and document number to match together.
            return Scalar<int>("SELECT COUNT(*) FROM tblInvoiceDoc WHERE strCustName = @custname AND strInvDocID = @docnumber", new { custname, docnumber });
        }

        public int GetInvoiceDocPOICount(string vendname, string docnumber)
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblInvoiceDocP WHERE strVendName = @vendname AND strInvPDocID = @docnumber", new { vendname, docnumber });
        }

        public IEnumerable<CustomerOIEntity> GetCustomersDataOI(string custname)
        {
            throw new NotSupportedException(Extractor);
        }

        public IEnumerable<CustomerOIEntity> GetVendorsDataOI(string vendname)
        {
            throw new NotSupportedException(Extractor);
        }

        public int GetCustTrans()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblCustTrans");
        }

        public int GetVendTrans()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblVendTrans");
        }

        public string ImportCustTransaction(CustTransEntity custEntity)
        {
            using (var db = Open())
                db.Insert("tblCustTrans", custEntity);
            return Success;
        }

        public string ImportVendTransaction(VendTransEntity vendEntity)
        {
            using (var db = Open())
                db.Insert("tblVendTrans", vendEntity);
            return Success;
        }

        public string ImportCustTransactionDT(CustTransDTEntity custEntity)
        {
            using (var db = Open())
                db.Insert("tblCustTransDT", custEntity);
            return Success;
        }

        public string ImportVendTransactionDT(VendTransDTEntity vendEntity)
        {
            using (var db = Open())
                db.Insert("tblVendTransDT", vendEntity);
            return Success;
        }

        public IEnumerable<CustomerMasterEntity> GetUtilityCustomerMasterList()
        {
            throw new NotSupportedException(Extractor);
        }

        public IEnumerable<VendorMasterEntity> GetUtilityVendorMasterList()
        {
            throw new NotSupportedException(Extractor);
        }

        public string UpdateCustomerBalance(decimal balance, decimal currBal, string customer)
        {
            // decBalDue takes the home-currency balance and decBalDueF the foreign one; other
            // customers are untouched.
            Execute("UPDATE tblCustomers SET decBalDue = @balance, decBalDueF = @currBal WHERE strCustName = @customer", new { balance, currBal, customer });
            return Success;
        }

        public string UpdateVendorBalance(decimal balance, decimal currBal, string vendor)
        {
            Execute("UPDATE tblVendors SET decBalDue = @balance, decBalDueF = @currBal WHERE strVendName = @vendor", new { balance, currBal, vendor });
            return Success;
        }

        public IEnumerable<OpenItemEntity> GetOpenItemsVendors()
        {
            throw new NotSupportedException(Extractor);
        }

        public IEnumerable<OpenItemInvEntity> GetOpenItemInvList()
        {
            throw new NotSupportedException(Extractor);
        }

        public string UpdateInvOpenItem(decimal lastPPUnit, DateTime lastPurchase, DateTime lastSale, string partNumber)
        {
            // Overwrites the last purchase price and the last purchase and sale dates with the
            // given values.
            Execute("UPDATE tblInv SET decLastPPUnit = @lastPPUnit, dteLastPurchase = @lastPurchase, dteDateLastSale = @lastSale WHERE strPartNumber = @partNumber", new { lastPPUnit, lastPurchase, lastSale, partNumber });
            return Success;
        }

        public IEnumerable<UtilityPervHistoryHeaderEntity> GetOpenSOHeaderList(DateTime startDate, DateTime endDate)
        {
            throw new NotSupportedException(Extractor);
        }

        public IEnumerable<UtilityPervHistoryHeaderEntity> GetOpenPOHeaderList(DateTime startDate, DateTime endDate)
        {
            throw new NotSupportedException(Extractor);
        }

        public int GetOrderDocCount(string docnumber)
        {
            // Returns how many sales orders carry the number; 0 means it is free.
            return Scalar<int>("SELECT COUNT(*) FROM tblOrderDoc WHERE strOrdDocID = @docnumber", new { docnumber });
        }

        public string ImportOrderDoc(OrderDocEntity orderDocEntity)
        {
            // Inserts the order header as given, with no existence check, on a handle with no
            // Commit.
            using (var db = Open())
                db.Insert("tblOrderDoc", orderDocEntity);
            return Success;
        }

        public string ImportOrderDocP(OrderDocPEntity orderDocPEntity)
        {
            using (var db = Open())
                db.Insert("tblOrderDocP", orderDocPEntity);
            return Success;
        }

        public IEnumerable<UtilityPervHistoryLinesEntity> GetUtilityPervHistoryLinesSOList(string docnumber, int doctype)
        {
            throw new NotSupportedException(Extractor);
        }

        public string UpdateOrderDocDT(string invDocID, int lineno, string partdescription)
        {
            Execute("UPDATE tblOrderDocDT SET strPartDesc = @partdescription WHERE strOrdDocID = @invDocID AND intLineNo = @lineno", new { invDocID, lineno, partdescription });
            return Success;
        }

        public string UpdateOrderDocPDT(string invDocID, int lineno, string partdescription)
        {
            Execute("UPDATE tblOrderDocPDT SET strPartDesc = @partdescription WHERE strOrdPDocID = @invDocID AND intLineNo = @lineno", new { invDocID, lineno, partdescription });
            return Success;
        }

        public string ImportOrderDocDT(OrderDocDTEntity invDocDTEntity)
        {
            using (var db = Open())
                db.Insert("tblOrderDocDT", invDocDTEntity);
            return Success;
        }

        public string ImportOrderDocPDT(OrderDocPDTEntity invDocDTEntity)
        {
            using (var db = Open())
                db.Insert("tblOrderDocPDT", invDocDTEntity);
            return Success;
        }

        public string UpdateCustomersOnOpenSO(string Cust1, string Cust2)
        {
            // The customer's open orders, from every uncleared sales order (type 1), as 001 sums them.
            Execute("UPDATE tblCustomers SET decOpenOrders = ISNULL((SELECT SUM(ROUND((DTL.decLineTotExc / DTL.decQty) * DTL.decQtyRemaining, 2)) FROM tblOrderDoc HDR INNER JOIN tblOrderDocDT DTL ON HDR.strOrdDocID = DTL.strOrdDocID WHERE HDR.strCustName = @Cust1 AND (HDR.bitCleared = 0) AND (HDR.intDocType = 1)), 0), decOpenOrdersF = ISNULL((SELECT SUM(ROUND((DTL.decLineTotExcF / DTL.decQty) * DTL.decQtyRemaining, 2)) FROM tblOrderDoc HDR INNER JOIN tblOrderDocDT DTL ON HDR.strOrdDocID = DTL.strOrdDocID WHERE HDR.strCustName = @Cust1 AND (HDR.bitCleared = 0) AND (HDR.intDocType = 1)), 0) WHERE strCustName = @Cust2",
                new { Cust1, Cust2 });
            return Success;
        }

        public string UpdateVendorsOnOpenPO(string Cust1, string Cust2)
        {
            // The vendor's open orders, from every uncleared purchase order (type 1), as 001 sums them.
            Execute("UPDATE tblVendors SET decOpenOrders = ISNULL((SELECT SUM(ROUND(((DTL.decLineTotExc + DTL.decLineTaxAmt) / DTL.decBuyQty) * DTL.decBuyQtyRemain, 2)) FROM tblOrderDocP HDR INNER JOIN tblOrderDocPDT DTL ON HDR.strOrdPDocID = DTL.strOrdPDocID WHERE HDR.strVendName = @Cust1 AND (HDR.bitCleared = 0) AND (HDR.intDocType = 1)), 0), decOpenOrdersF = ISNULL((SELECT SUM(ROUND(((DTL.decLineTotExcF + DTL.decLineTaxAmtF) / DTL.decBuyQty) * DTL.decBuyQtyRemain, 2)) FROM tblOrderDocP HDR INNER JOIN tblOrderDocPDT DTL ON HDR.strOrdPDocID = DTL.strOrdPDocID WHERE HDR.strVendName = @Cust1 AND (HDR.bitCleared = 0) AND (HDR.intDocType = 1)), 0) WHERE strVendName = @Cust2",
                new { Cust1, Cust2 });
            return Success;
        }

        public int GetAccountsCount()
        {
            // Counts every company account.
            return Scalar<int>("SELECT COUNT(*) FROM tblAccounts");
        }

        /// <summary>
        /// ISNULL makes an item with no type count, because a null type is treated as 0.
        /// </summary>
        public int GetInventoryCountByType()
        {
            // The items the inventory step converted: the journal items (type 5) the ledger step
            // makes of the old journal codes do not count.
            return Scalar<int>("SELECT COUNT(*) FROM tblInv WHERE ISNULL(intType, 0) <> 5");
        }

        public string DeleteUtilityAccountSets()
        {
            // Clears the staged account sets so the following Save calls rebuild them from
            // scratch.
            Execute("DELETE FROM tblUtilityAccountSets", null);
            return Success;
        }

        public string DeleteUtilityAccountSetsUnassigned()
        {
            Execute("DELETE FROM tblUtilityAccountSetsUnassigned", null);
            return Success;
        }

        public string DeleteUtilityAccount()
        {
            Execute("DELETE FROM tblUtilityAccounts", null);
            return Success;
        }

        public string SaveGLAccounts(UtilityAccountEntity accEntity)
        {
            // Inserts without a check, so calling it twice for one account stores two mappings;
            // the Delete call beforehand keeps the set fresh.
            Execute("INSERT INTO tblUtilityAccounts (intGLNumber, intPPGLNumber) VALUES (@GLNumber, @PPGLNumber)", new { accEntity.GLNumber, accEntity.PPGLNumber });
            return Success;
        }

        public string DeleteUtilityTaxDef()
        {
            // One batch clears all three tax staging tables, so definitions, rates and maps are
            // rebuilt together.
            Execute("DELETE FROM tblUtilityTaxDef; DELETE FROM tblUtilityTaxCodeExt; DELETE FROM tblUtilityTaxCodesMap", null);
            return Success;
        }

        public string SaveUtilityTaxDef(string taxName, string purchAcct, string salesAcct)
        {
            Execute("INSERT INTO tblUtilityTaxDef (strTaxName, intPurchAcct, intSalesAcct) VALUES (@taxName, @purchAcct, @salesAcct)", new { taxName, purchAcct, salesAcct });
            return Success;
        }

        public string SaveUtilityTaxCodeExt(TaxCodesEntity taxCodeEntity)
        {
            // A value that does not parse leaves 0. For example, "" or "x" stores journals 0.
            int.TryParse(taxCodeEntity.Journals, out int journals);
            int.TryParse(taxCodeEntity.Status, out int status);
            Execute("INSERT INTO tblUtilityTaxCodeExt (strTaxCode, strTaxName, intAllowedJournals, intStatus, decRate, bitIncluded, bitRefundable) VALUES (@TaxCode, @TaxName, @journals, @status, @Rate, @Included, @Refundable)",
                new { taxCodeEntity.TaxCode, taxCodeEntity.TaxName, journals, status, taxCodeEntity.Rate, taxCodeEntity.Included, taxCodeEntity.Refundable });
            return Success;
        }

        public string SaveUtilityMapTaxCode(MapTaxCodeEntity mapTaxCodeEntity)
        {
            // Only the exact text "Yes" becomes true, so "yes" or an empty value is stored as not
            // exclusive.
            Execute("INSERT INTO tblUtilityTaxCodesMap (strTaxCode, strTaxName, decRate, bitExclusive, strTaxCodeSales, strTaxCodePurchases) VALUES (@TaxCode, @TaxName, @Rate, @Exclusive, @TaxCodeSales, @TaxCodePurchases)", new { mapTaxCodeEntity.TaxCode, mapTaxCodeEntity.TaxName, mapTaxCodeEntity.Rate, Exclusive = mapTaxCodeEntity.Exclusive == "Yes", mapTaxCodeEntity.TaxCodeSales, mapTaxCodeEntity.TaxCodePurchases });
            return Success;
        }

        public string DeleteUtilityTerms()
        {
            Execute("DELETE FROM tblUtilityTerms", null);
            return Success;
        }

        public string SaveUtilityTerms(UtilityTermsEntity termsEntity)
        {
            // PPTerm is the old term and Term the company term it maps to, the pair
            // GetUtilityTermsList reads back.
            Execute("INSERT INTO tblUtilityTerms (strPPTerm, strTerm) VALUES (@PPTerm, @Term)", new { termsEntity.PPTerm, termsEntity.Term });
            return Success;
        }

        public string SaveUtilityAccountSet(UtilityAccountSetEntity acctSetEntity)
        {
            // Stores only the set code and its service flag; the accounts come later through
            // ImportAccountSets.
            Execute("INSERT INTO tblUtilityAccountSets (strAcctSet, blnService) VALUES (@AcctSet, @Service)", new { acctSetEntity.AcctSet, acctSetEntity.Service });
            return Success;
        }

        public string SaveUtilityAccountSetsUnassigned(UtilityAccountSetsUnassignedEntity acctSetEntity)
        {
            Execute("INSERT INTO tblUtilityAccountSetsUnassigned (strAcctSet) VALUES (@AcctSet)", new { acctSetEntity.AcctSet });
            return Success;
        }

        public string DeleteUtilityCurrencyCodes()
        {
            Execute("DELETE FROM tblUtilityCurrency", null);
            return Success;
        }

        public string SaveUtilityCurrencyCodes(UtilityCurrencyEntity acctSetEntity)
        {
            Execute("INSERT INTO tblUtilityCurrency (strCurrency, strPPCurrency) VALUES (@Currency, @PPCurrency)", new { acctSetEntity.Currency, acctSetEntity.PPCurrency });
            return Success;
        }

        public string DeleteUtilityCustomersRecord()
        {
            // Clears the customers, their categories and their locations in one batch, so no
            // staged location outlives its customer.
            Execute("DELETE FROM tblUtilityCustomers; DELETE FROM tblUtilityCustomerCat; DELETE FROM tblUtilityCustomerLoc", null);
            return Success;
        }

        public string SaveUtilityCustomerCategories(UtilityCustomerCatEntity custCatEntity)
        {
            Execute("INSERT INTO tblUtilityCustomerCat (strCustCategory, strDesc, bitInactive) VALUES (@CustCategory, @Desc, @Inactive)", new { custCatEntity.CustCategory, custCatEntity.Desc, custCatEntity.Inactive });
            return Success;
        }

        public string SaveUtilityCustomerLocations(UtilityCustomerLocEntity custLocEntity)
        {
            Execute("INSERT INTO tblUtilityCustomerLoc (strCustName, strLocName, strSalesmanCode) VALUES (@CustName, @LocName, @SalesmanCode)", new { custLocEntity.CustName, custLocEntity.LocName, custLocEntity.SalesmanCode });
            return Success;
        }

        public string SaveUtilityCustomers(UtilityCustomerEntity customerEntity)
        {
            // Stages only the customer code, which GetMissingCustomers compares with the company
            // customers.
            Execute("INSERT INTO tblUtilityCustomers (strCustName) VALUES (@CustName)", new { customerEntity.CustName });
            return Success;
        }

        public string DeleteUtilityVendorsRecord()
        {
            // Clears the vendors and their categories in one batch.
            Execute("DELETE FROM tblUtilityVendors; DELETE FROM tblUtilityVendorCat", null);
            return Success;
        }

        public string SaveUtilityVendorCat(UtilityVendorCatEntity vendCatEntity)
        {
            Execute("INSERT INTO tblUtilityVendorCat (strVendCategory, strDesc) VALUES (@VendCategory, @Desc)", new { vendCatEntity.VendCategory, vendCatEntity.Desc });
            return Success;
        }

        public string SaveUtilityVendors(UtilityVendorEntity vendorsEntity)
        {
            Execute("INSERT INTO tblUtilityVendors (strVendName) VALUES (@VendName)", new { vendorsEntity.VendName });
            return Success;
        }

        public string DeleteUtilityInventoryRecords()
        {
            // Clears items, item categories and locations in one batch.
            Execute("DELETE FROM tblUtilityInv; DELETE FROM tblUtilityInvCat; DELETE FROM tblUtilityInvLoc", null);
            return Success;
        }

        public string SaveUtilityInvCat(UtilityInvCatEntity invCatEntity)
        {
            Execute("INSERT INTO tblUtilityInvCat (strCategory, strDesc) VALUES (@Category, @Desc)", new { invCatEntity.Category, invCatEntity.Desc });
            return Success;
        }

        public string SaveUtilityInvLoc(UtilityInvLocEntity invLocEntity)
        {
            Execute("INSERT INTO tblUtilityInvLoc (strLocName, strDesc) VALUES (@LocName, @Desc)", new { invLocEntity.LocName, invLocEntity.Desc });
            return Success;
        }

        public string SaveUtilityInventories(UtilityInvEntity inventoryEntity)
        {
            Execute("INSERT INTO tblUtilityInv (strPartNumber, intType, strAcctSet, strCategory, strBarCode, strBuyUnit, strStockUnit) VALUES (@PartNumber, @Type, @AcctSet, @Category, @BarCode, @BuyUnit, @StockUnit)", new { inventoryEntity.PartNumber, inventoryEntity.Type, inventoryEntity.AcctSet, inventoryEntity.Category, inventoryEntity.BarCode, inventoryEntity.BuyUnit, inventoryEntity.StockUnit });
            return Success;
        }

        public string DeleteUtilitySalesPersons()
        {
            Execute("DELETE FROM tblUtilitySalesPersons", null);
            return Success;
        }

        public string DeleteUtilityProjects()
        {
            Execute("DELETE FROM tblUtilityProjects", null);
            return Success;
        }

        public string SaveUtilitySalesPersons(UtilitySalesPersonEntity salesPersonsEntity)
        {
            Execute("INSERT INTO tblUtilitySalesPersons (strCode, strSalesName, bitInactive) VALUES (@Code, @SalesName, @Inactive)", new { salesPersonsEntity.Code, salesPersonsEntity.SalesName, salesPersonsEntity.Inactive });
            return Success;
        }

        public string ClearUtilityTables()
        {
            // One batch empties all eighteen staging tables, the same set the individual Delete*
            // methods cover between them.
            Execute("DELETE FROM tblUtilityAccounts; DELETE FROM tblUtilityAccountSets; DELETE FROM tblUtilityAccountSetsUnassigned; DELETE FROM tblUtilityTaxDef; DELETE FROM tblUtilityTaxCodeExt; DELETE FROM tblUtilityTaxCodesMap; DELETE FROM tblUtilityTerms; DELETE FROM tblUtilityCurrency; DELETE FROM tblUtilityCustomers; DELETE FROM tblUtilityCustomerCat; DELETE FROM tblUtilityCustomerLoc; DELETE FROM tblUtilityVendors; DELETE FROM tblUtilityVendorCat; DELETE FROM tblUtilityInv; DELETE FROM tblUtilityInvCat; DELETE FROM tblUtilityInvLoc; DELETE FROM tblUtilitySalesPersons; DELETE FROM tblUtilityProjects", null);
            return Success;
        }

        public int GetCountUtilitiesProject()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblUtilityProjects");
        }

        public int GetCountUtilityCustomers()
        {
            // Gives the same count as GetUtilityCustomerCount.
            return Scalar<int>("SELECT COUNT(*) FROM tblUtilityCustomers");
        }

        public IEnumerable<UtilityProjectsEntity> GetDataFromUtilitiesProject()
        {
            // uidCenterID is renamed CenterID, the name SaveUtilityProjects writes back. A null
            // bitInactive reads as false.
            return Query<UtilityProjectsEntity>("SELECT strProjNumber, strProjName, strCustName, strCustDesc, strCenter, uidCenterID AS CenterID, ISNULL(bitInactive, 0) AS bitInactive FROM tblUtilityProjects ORDER BY strProjNumber");
        }

        public IEnumerable<UtilityPervCostCodesEntity> GetDataFromUtilityPervCostCodes()
        {
            throw new NotSupportedException(Extractor);
        }

        public IEnumerable<UtilityCustomerEntity> GetUtilityCustomerData()
        {
            // Returns the same rows as GetUtilityCustomersList.
            return Query<UtilityCustomerEntity>("SELECT strCustName FROM tblUtilityCustomers ORDER BY strCustName");
        }

        public IEnumerable<UtilityPervCustomerMasterEntity> GetUtilityPervCustomerMasterData()
        {
            throw new NotSupportedException(Extractor);
        }

        public string SaveUtilityProjects(UtilityProjectsEntity utilityProjectsEntity)
        {
            // Stages one project row, with its customer and center, for the projects step that
            // builds tblProjects.
            Execute("INSERT INTO tblUtilityProjects (strProjNumber, strProjName, strCustName, strCustDesc, strCenter, uidCenterID, bitInactive) VALUES (@ProjNumber, @ProjName, @CustName, @CustDesc, @Center, @CenterID, @Inactive)", new { utilityProjectsEntity.ProjNumber, utilityProjectsEntity.ProjName, utilityProjectsEntity.CustName, utilityProjectsEntity.CustDesc, utilityProjectsEntity.Center, utilityProjectsEntity.CenterID, utilityProjectsEntity.Inactive });
            return Success;
        }

        public string ImportGLTransHistory(ImportGLTransHistoryEntity importGLTransHistory)
        {
            throw new NotSupportedException(Extractor);
        }

        public GLSegmentEntity GetGLAccountSegment()
        {
            // Only a format row marked used qualifies, and a null bitIsUsed counts as unused.
            return Single<GLSegmentEntity>("SELECT TOP 1 * FROM tblGLSegmentFormatSetup WHERE ISNULL(bitIsUsed, 0) = 1");
        }
    }
}
