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

        /// <summary>Said by the conversion steps whose rules are not worked out in this service yet.</summary>
        private const string NotWritten = "This conversion step is not written in the in-process service yet.";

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

        public IEnumerable<string> GetMissingCustomers()
        {
            return Values<string>("SELECT U.strCustName FROM tblUtilityCustomers U WHERE NOT EXISTS (SELECT 1 FROM tblCustomers C WHERE C.strCustName = U.strCustName) ORDER BY U.strCustName");
        }

        public IEnumerable<string> GetMissingCustomerInventory()
        {
            throw new NotSupportedException(Extractor);
        }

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
            return Scalar<int>("SELECT COUNT(*) FROM tblUtilityAccounts");
        }

        public IEnumerable<UtilityAccountEntity> GetUtilityAccountsList()
        {
            return Query<UtilityAccountEntity>("SELECT intGLNumber AS GLNumber, CAST(intPPGLNumber AS nvarchar(50)) AS PPGLNumber FROM tblUtilityAccounts ORDER BY intPPGLNumber");
        }

        public IEnumerable<UtilityAccountEntity> GetPastelGLAccountData()
        {
            throw new NotSupportedException(Extractor);
        }

        public int GetUtilityTaxDefCount()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblUtilityTaxDef");
        }

        public IEnumerable<TaxCodesEntity> GetUtilityTaxCodeExtList()
        {
            return Query<TaxCodesEntity>("SELECT strTaxCode, strTaxName, CAST(intAllowedJournals AS nvarchar(10)) AS Journals, CAST(intStatus AS nvarchar(10)) AS Status, decRate, bitIncluded, bitRefundable FROM tblUtilityTaxCodeExt ORDER BY strTaxCode");
        }

        public IEnumerable<MapTaxCodeEntity> GetMapUtilityTaxCodeExtList()
        {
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
            return Query<UtilityTermsEntity>("SELECT strPPTerm, strTerm FROM tblUtilityTerms ORDER BY strPPTerm");
        }

        public IEnumerable<UtilityTermsEntity> GetUtilityTerms()
        {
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
            return Scalar<int>("SELECT COUNT(*) FROM tblCurrency");
        }

        public IEnumerable<UtilityCurrencyEntity> GetUtilityCurrencyList()
        {
            return Query<UtilityCurrencyEntity>("SELECT strCurrency, strPPCurrency FROM tblUtilityCurrency ORDER BY strPPCurrency");
        }

        public IEnumerable<UtilityCurrencyEntity> GetCurrencyList()
        {
            return Query<UtilityCurrencyEntity>("SELECT strCurrency FROM tblCurrency ORDER BY strCurrency");
        }

        public int GetUtilityCustomerCount()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblUtilityCustomers");
        }

        public IEnumerable<UtilityCustomerCatEntity> GetUtilityCustomersCatList()
        {
            return Query<UtilityCustomerCatEntity>("SELECT strCustCategory, strDesc, ISNULL(bitInactive, 0) AS bitInactive FROM tblUtilityCustomerCat ORDER BY strCustCategory");
        }

        public IEnumerable<UtilityCustomerLocEntity> GetUtilityCustomerLoc()
        {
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
            return Query<UtilityCustomerLocEntity>("SELECT strCustName, strLocName, strSalesName AS SalesmanCode FROM tblCustomerLoc ORDER BY strCustName, strLocName");
        }

        public IEnumerable<UtilityCustomerEntity> GetCustomersList()
        {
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
            throw new NotSupportedException(NotWritten);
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
            return Query<UtilityVendorEntity>("SELECT strTaxCode, strCurrency, strTerm, strVendCategory, strCellPhone, dteSince, dteLastUpdated AS Updated, strTenderType FROM tblVendors ORDER BY strVendName");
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
            return Scalar<int>("SELECT COUNT(*) FROM tblCurrency WHERE strCurrency = @currency", new { currency });
        }

        public string ImportCurrencyCode(string currency)
        {
            Execute("IF NOT EXISTS (SELECT 1 FROM tblCurrency WHERE strCurrency = @currency) INSERT INTO tblCurrency (strCurrency, strCurrName, bitHome, bitInactive) VALUES (@currency, @currency, 0, 0)", new { currency });
            return Success;
        }

        public int GetGLAccCountByGLNumber(string glNumber)
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblAccounts WHERE intGLNumber = @glNumber", new { glNumber });
        }

        public string ImportGLAccounts(UtilityAccountEntity accEntity)
        {
            Execute("IF NOT EXISTS (SELECT 1 FROM tblAccounts WHERE intGLNumber = @GLNumber) INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, bitBank, strCurrency, bitInactive) VALUES (@GLNumber, @Desc, @AccType, @GroupCode, @AccClass, @Bank, @Currency, 0)",
                new { accEntity.GLNumber, accEntity.Desc, accEntity.AccType, accEntity.GroupCode, accEntity.AccClass, accEntity.Bank, accEntity.Currency });
            return Success;
        }

        public IEnumerable<string> GetHistoryLinesList()
        {
            throw new NotSupportedException(Extractor);
        }

        public string ImportInventoryPastel(string partNumber, string desc, int type, string expAcct, int tradeType)
        {
            throw new NotSupportedException(NotWritten);
        }

        public string ImportSalesPersons(string salesName, bool inactive)
        {
            Execute("IF NOT EXISTS (SELECT 1 FROM tblSalesPersons WHERE strSalesName = @salesName) INSERT INTO tblSalesPersons (strSalesName, bitInactive, uID, dteSince, dteUpdated) VALUES (@salesName, @inactive, NEWID(), GETDATE(), GETDATE())", new { salesName, inactive });
            return Success;
        }

        public string ImportTaxCodes(string taxName, string purchase, string sales, string taxCode, string description, int allowedinjournals, int status, decimal rate, bool included, bool refundable)
        {
            using (var db = Open(true))
            {
                var values = new { taxName, purchase, sales, taxCode, description, allowedinjournals, status, rate, included, refundable };
                db.Execute("IF NOT EXISTS (SELECT 1 FROM tblTaxDef WHERE strTaxName = @taxName) INSERT INTO tblTaxDef (strTaxName, intPurchAcct, intSalesAcct, dteSystemDate) VALUES (@taxName, @purchase, @sales, GETDATE())", values);
                db.Execute("IF NOT EXISTS (SELECT 1 FROM tblTaxCodes WHERE strTaxCode = @taxCode) INSERT INTO tblTaxCodes (strTaxCode, strDescription, intAllowedJournals, dteRowUpdated) VALUES (@taxCode, @description, @allowedinjournals, GETDATE())", values);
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
            Execute("IF NOT EXISTS (SELECT 1 FROM tblCustomers WHERE strCustName = @CustName) INSERT INTO tblCustomers (strCustName, strCustDesc, strTaxCode, strCurrency, strTerm, decCreditLimit, bitCreditCtrl, bitCreditHold, strCustCategory, dteSince, dteUpdated, strTenderType, strCellPhone, bitInactive, uID) " +
                "VALUES (@CustName, @CustDesc, @TaxCode, @Currency, @Term, @CreditLimit, @CreditCtrl, @CreditHold, @CustCategory, @Since, @Updated, @TenderType, @CellPhone, 0, NEWID())",
                new { custEntity.CustName, custEntity.CustDesc, custEntity.TaxCode, custEntity.Currency, custEntity.Term, custEntity.CreditLimit, custEntity.CreditCtrl, custEntity.CreditHold, custEntity.CustCategory, custEntity.Since, custEntity.Updated, custEntity.TenderType, custEntity.CellPhone });
            return Success;
        }

        public bool GetCODTerm(string term)
        {
            return Scalar<bool?>("SELECT bitCOD FROM tblTerms WHERE strTerm = @term", new { term }) ?? false;
        }

        public string ImportCustomersLocation(UtilityCustomerLocEntity custLocEntity)
        {
            Execute("IF NOT EXISTS (SELECT 1 FROM tblCustomerLoc WHERE strCustName = @CustName AND strLocName = @LocName) INSERT INTO tblCustomerLoc (strCustName, strLocName) VALUES (@CustName, @LocName)", new { custLocEntity.CustName, custLocEntity.LocName });
            return Success;
        }

        public string ImportCustomerSales(string custName, string salesName)
        {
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
            throw new NotSupportedException(NotWritten);
        }

        public string ImportAccountSets(UtilityAccountSetEntity acctSetEntity)
        {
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
            Execute("IF NOT EXISTS (SELECT 1 FROM tblInvLoc WHERE strLocName = @invLoc) INSERT INTO tblInvLoc (strLocName, strDesc, intType) VALUES (@invLoc, @desc, 0)", new { invLoc, desc });
            return Success;
        }

        public IEnumerable<PriceListEntity> GetPriceListsList()
        {
            return Query<PriceListEntity>("SELECT strPricelist AS PriceList, uidPriceBasedID AS PriceBasedID FROM tblPricelists ORDER BY strPricelist");
        }

        public int GetInventoryCountByPartNumber(string partNumber)
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblInv WHERE strPartNumber = @partNumber", new { partNumber });
        }

        public string ImportInventory(UtilityInvEntity invEntity)
        {
            Execute("IF NOT EXISTS (SELECT 1 FROM tblInv WHERE strPartNumber = @PartNumber) INSERT INTO tblInv (strPartNumber, intType, strCategory, strAcctSet, strBarCode, strBuyUnit, strStockUnit, decBuyToStock, bitInactive, dteLastUpdated) VALUES (@PartNumber, @Type, @Category, @AcctSet, @BarCode, @BuyUnit, @StockUnit, 1, 0, GETDATE())",
                new { invEntity.PartNumber, invEntity.Type, invEntity.Category, invEntity.AcctSet, invEntity.BarCode, invEntity.BuyUnit, invEntity.StockUnit });
            return Success;
        }

        public string ImportInventoryPriceList(string partnumber, string pricelist, Guid pricelistID)
        {
            Execute("IF NOT EXISTS (SELECT 1 FROM tblInvPrice WHERE strPartNumber = @partnumber AND uidPriceBasedID = @pricelistID) INSERT INTO tblInvPrice (uidPriceBasedID, strPartNumber, strPricelist, decSelling, dteLastUpdated) VALUES (@pricelistID, @partnumber, @pricelist, 0, GETDATE())", new { partnumber, pricelist, pricelistID });
            return Success;
        }

        public string ImportInventoryExt(string partnumber, string locaname, string acctSet)
        {
            Execute("IF NOT EXISTS (SELECT 1 FROM tblInvExt WHERE strPartNumber = @partnumber AND strLocName = @locaname) INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet) VALUES (@partnumber, @locaname, @acctSet)", new { partnumber, locaname, acctSet });
            return Success;
        }

        public string ImportTradeDiscMatrix(string partnumber, int type)
        {
            throw new NotSupportedException(NotWritten);
        }

        public IEnumerable<UtilityPervLedgerParameterEntity> GetUtilityPervLedgerParameterList()
        {
            throw new NotSupportedException(Extractor);
        }

        public string SaveAccountLY()
        {
            using (var db = Open(true))
            {
                string columns = string.Join(", ", db.Values<string>("SELECT C.COLUMN_NAME FROM INFORMATION_SCHEMA.COLUMNS C WHERE C.TABLE_NAME = 'tblAccountsLY' AND EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS A WHERE A.TABLE_NAME = 'tblAccounts' AND A.COLUMN_NAME = C.COLUMN_NAME)"));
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

        public string UpdateTenderTypesPastel()
        {
            throw new NotSupportedException(NotWritten);
        }

        public int GetLinkedAccountsLYCount()
        {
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
            throw new NotSupportedException(NotWritten);
        }

        public IEnumerable<UtilityPervLedgerTransactionsEntity> GetTransactionIDList(DateTime? startDate, DateTime? endDate)
        {
            throw new NotSupportedException(Extractor);
        }

        public string ImportJournalCYHist(DateTime? startDate, DateTime? endDate, int transactionID, string username, DateTime dDate, int glType, int countForLoop)
        {
            throw new NotSupportedException(NotWritten);
        }

        public IEnumerable<UtilityPervHistoryHeaderEntity> GetUtilityPervHistoryHeaderList()
        {
            throw new NotSupportedException(Extractor);
        }

        public IEnumerable<UtilityPervHistoryHeaderEntity> GetUtilityPervHistoryHeaderListVendor()
        {
            throw new NotSupportedException(Extractor);
        }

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
            return Scalar<int>("SELECT COUNT(*) FROM tblInvoiceDoc WHERE strInvDocID = @docnumber", new { docnumber });
        }

        public int GetInvoiceDocPCount(string docnumber)
        {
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
            throw new NotSupportedException(NotWritten);
        }

        public string InsertInvoiceREVAndREVDTForOpenItems(string docNumber)
        {
            throw new NotSupportedException(NotWritten);
        }

        public string ImportInvoiceDocPDT(InvoiceDocPDTEntity invDocDTEntity, string costCode, int module)
        {
            throw new NotSupportedException(NotWritten);
        }

        public int GetInvoiceDocPCountByVend(string vendName, string vendInvNo)
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblInvoiceDocP WHERE strVendName = @vendName AND strVendInvNo = @vendInvNo", new { vendName, vendInvNo });
        }

        public IEnumerable<OpenItemEntity> GetOpenItems()
        {
            throw new NotSupportedException(Extractor);
        }

        public int GetInvoiceDocOICount(string custname, string docnumber)
        {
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
            return Scalar<int>("SELECT COUNT(*) FROM tblOrderDoc WHERE strOrdDocID = @docnumber", new { docnumber });
        }

        public string ImportOrderDoc(OrderDocEntity orderDocEntity)
        {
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
            throw new NotSupportedException(NotWritten);
        }

        public string UpdateVendorsOnOpenPO(string Cust1, string Cust2)
        {
            throw new NotSupportedException(NotWritten);
        }

        public int GetAccountsCount()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblAccounts");
        }

        public int GetInventoryCountByType()
        {
            throw new NotSupportedException(NotWritten);
        }

        public string DeleteUtilityAccountSets()
        {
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
            Execute("INSERT INTO tblUtilityAccounts (intGLNumber, intPPGLNumber) VALUES (@GLNumber, @PPGLNumber)", new { accEntity.GLNumber, accEntity.PPGLNumber });
            return Success;
        }

        public string DeleteUtilityTaxDef()
        {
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
            int.TryParse(taxCodeEntity.Journals, out int journals);
            int.TryParse(taxCodeEntity.Status, out int status);
            Execute("INSERT INTO tblUtilityTaxCodeExt (strTaxCode, strTaxName, intAllowedJournals, intStatus, decRate, bitIncluded, bitRefundable) VALUES (@TaxCode, @TaxName, @journals, @status, @Rate, @Included, @Refundable)",
                new { taxCodeEntity.TaxCode, taxCodeEntity.TaxName, journals, status, taxCodeEntity.Rate, taxCodeEntity.Included, taxCodeEntity.Refundable });
            return Success;
        }

        public string SaveUtilityMapTaxCode(MapTaxCodeEntity mapTaxCodeEntity)
        {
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
            Execute("INSERT INTO tblUtilityTerms (strPPTerm, strTerm) VALUES (@PPTerm, @Term)", new { termsEntity.PPTerm, termsEntity.Term });
            return Success;
        }

        public string SaveUtilityAccountSet(UtilityAccountSetEntity acctSetEntity)
        {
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
            Execute("INSERT INTO tblUtilityCustomers (strCustName) VALUES (@CustName)", new { customerEntity.CustName });
            return Success;
        }

        public string DeleteUtilityVendorsRecord()
        {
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
            throw new NotSupportedException(NotWritten);
        }

        public string DeleteUtilityInventoryRecords()
        {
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
            Execute("DELETE FROM tblUtilityAccounts; DELETE FROM tblUtilityAccountSets; DELETE FROM tblUtilityAccountSetsUnassigned; DELETE FROM tblUtilityTaxDef; DELETE FROM tblUtilityTaxCodeExt; DELETE FROM tblUtilityTaxCodesMap; DELETE FROM tblUtilityTerms; DELETE FROM tblUtilityCurrency; DELETE FROM tblUtilityCustomers; DELETE FROM tblUtilityCustomerCat; DELETE FROM tblUtilityCustomerLoc; DELETE FROM tblUtilityVendors; DELETE FROM tblUtilityVendorCat; DELETE FROM tblUtilityInv; DELETE FROM tblUtilityInvCat; DELETE FROM tblUtilityInvLoc; DELETE FROM tblUtilitySalesPersons; DELETE FROM tblUtilityProjects", null);
            return Success;
        }

        public int GetCountUtilitiesProject()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblUtilityProjects");
        }

        public int GetCountUtilityCustomers()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblUtilityCustomers");
        }

        public IEnumerable<UtilityProjectsEntity> GetDataFromUtilitiesProject()
        {
            return Query<UtilityProjectsEntity>("SELECT strProjNumber, strProjName, strCustName, strCustDesc, strCenter, uidCenterID AS CenterID, ISNULL(bitInactive, 0) AS bitInactive FROM tblUtilityProjects ORDER BY strProjNumber");
        }

        public IEnumerable<UtilityPervCostCodesEntity> GetDataFromUtilityPervCostCodes()
        {
            throw new NotSupportedException(Extractor);
        }

        public IEnumerable<UtilityCustomerEntity> GetUtilityCustomerData()
        {
            return Query<UtilityCustomerEntity>("SELECT strCustName FROM tblUtilityCustomers ORDER BY strCustName");
        }

        public IEnumerable<UtilityPervCustomerMasterEntity> GetUtilityPervCustomerMasterData()
        {
            throw new NotSupportedException(Extractor);
        }

        public string SaveUtilityProjects(UtilityProjectsEntity utilityProjectsEntity)
        {
            Execute("INSERT INTO tblUtilityProjects (strProjNumber, strProjName, strCustName, strCustDesc, strCenter, uidCenterID, bitInactive) VALUES (@ProjNumber, @ProjName, @CustName, @CustDesc, @Center, @CenterID, @Inactive)", new { utilityProjectsEntity.ProjNumber, utilityProjectsEntity.ProjName, utilityProjectsEntity.CustName, utilityProjectsEntity.CustDesc, utilityProjectsEntity.Center, utilityProjectsEntity.CenterID, utilityProjectsEntity.Inactive });
            return Success;
        }

        public string ImportGLTransHistory(ImportGLTransHistoryEntity importGLTransHistory)
        {
            throw new NotSupportedException(NotWritten);
        }

        public GLSegmentEntity GetGLAccountSegment()
        {
            return Single<GLSegmentEntity>("SELECT TOP 1 * FROM tblGLSegmentFormatSetup WHERE ISNULL(bitIsUsed, 0) = 1");
        }
    }
}
