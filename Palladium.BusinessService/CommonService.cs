/*
 * Serves the lookups the screens share, mostly as single parameterized SQL statements run through
 * the inherited Scalar, Query, Single, Values, Table and Execute helpers, some with a
 * column=property map string as third argument. Methods keep no state between calls; the static
 * Csv helper splits the comma lists the batch methods take. Where SQL text must vary (a document
 * type's table, the last-year center table, option-field columns, a database name), it is built
 * from strings the code chooses, the database name bracket-escaped, while user values stay
 * parameters. GetCenterPickerData alone works in C#, folding five level columns into a
 * parent-linked tree.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using NorreLio.Palladium.Common.Settings;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;
using static Palladium.Entities.QBEntity;

namespace Palladium.BusinessService
{
    /// <summary>
    /// The lookups the screens share: company options, accounts, customers, vendors, inventory,
    /// prices, taxes, locations and bins, on the company database's tables.
    /// </summary>
    public partial class CommonService : ServiceBase
    {
        public CommonService()
        {
        }

        public CommonService(string connectionString) : base(connectionString)
        {
        }

        /// <summary>
        /// Null becomes an empty sequence; each piece loses surrounding spaces, then single quotes,
        /// and empty pieces are dropped: " 'A1' , ,B2" gives A1 and B2. Quotes inside a piece stay.
        /// </summary>
        private static IEnumerable<string> Csv(string csv) => (csv ?? string.Empty).Split(',').Select(p => p.Trim().Trim('\'')).Where(p => p.Length > 0);

        public InvEntity GetHSCodeByPartNumber(string strPartNumber)
        {
            // ISNULL makes each of the three fields "" rather than NULL for an item with no HS
            // code.
            return Single<InvEntity>("SELECT ISNULL(strHSCode,'') AS strHSCode,ISNULL(strHSDesc,'') AS strHSDesc, ISNULL(strDesc,'') AS strDesc FROM tblInv WHERE strPartNumber=@SQPartNumber", new { SQPartNumber = strPartNumber });
        }

        /// <summary>The latest journal date, as text ("" with no journal).</summary>
        public string GetMaxJournalDate()
        {
            // An empty tblJournal makes MAX NULL and the answer ""; otherwise the date is
            // formatted with the current culture's default pattern, so the text differs between
            // machines.
            DateTime? max = Scalar<DateTime?>("SELECT MAX(dteJournalDate) FROM tblJournal");
            return max.HasValue ? max.Value.ToString() : string.Empty;
        }

        /// <summary>How many accounts last year's ledger holds (none: no last year yet).</summary>
        public int GetAccountsLYCount() => Scalar<int>("SELECT COUNT(*) FROM tblAccountsLY");

        /// <summary>Whether the server answers, as one version row.</summary>
        public IEnumerable<VersionEntity> GetVersionData()
        {
            // @@VERSION is always set on SQL Server, so any row returned reports 1; the value only
            // shows the query reached the server.
            return Query<VersionEntity>("SELECT CAST(CASE WHEN @@VERSION IS NULL THEN 0 ELSE 1 END AS bit) AS IsServerRunning");
        }

        public string SetDBSingleUser(string databaseName)
        {
            // A database name cannot be a parameter, so it is wrapped in brackets with ] doubled:
            // My]Db becomes [My]]Db]. ROLLBACK IMMEDIATE rolls back other sessions' open
            // transactions and disconnects them so the switch does not wait.
            Execute("ALTER DATABASE [" + databaseName.Replace("]", "]]") + "] SET SINGLE_USER WITH ROLLBACK IMMEDIATE");
            return Success;
        }

        public string SetDBMultiUser(string databaseName)
        {
            // Reverses SetDBSingleUser with the same bracket escaping.
            Execute("ALTER DATABASE [" + databaseName.Replace("]", "]]") + "] SET MULTI_USER");
            return Success;
        }

        /// <summary>
        /// intAlertOnMinMarginPerc comes back twice, under its own name and as
        /// InvAlertOnMinMarginPerc; strDesc maps to Description.
        /// </summary>
        public IEnumerable<InvCatEntity> GetInvCategory() => Query<InvCatEntity>("SELECT *, intAlertOnMinMarginPerc AS InvAlertOnMinMarginPerc FROM tblInvCat ORDER BY strCategory", null, "strDesc=Description");

        /// <summary>
        /// bitDisable and lngReceiveID map to DisableSMS and ReceiveID.
        /// </summary>
        public SMSControlEntity GetSMSControlData() => Single<SMSControlEntity>("SELECT * FROM tblSMSControl", null, "bitDisable=DisableSMS,lngReceiveID=ReceiveID");

        /// <summary>How many documents carry the number; the type picks the document table (default sales invoices).</summary>
        public int GetDocumentCount(string documentNumber, string type = "")
        {
            string table, column;
            // Table and column come only from this switch, so just the document number is a
            // parameter; any type not listed, "" and null included, falls to tblInvoiceDoc.
            switch (type)
            {
                case "SO": table = "tblOrderDoc"; column = "strOrdDocID"; break;
                case "QU": table = "tblOrderDocQ"; column = "strOrdDocID"; break;
                case "PI": table = "tblInvoiceDocP"; column = "strInvPDocID"; break;
                case "PO": table = "tblOrderDocP"; column = "strOrdPDocID"; break;
                case "JE": table = "tblJournalEntryDoc"; column = "strJEDocID"; break;
                default: table = "tblInvoiceDoc"; column = "strInvDocID"; break;
            }
            // A count above 0 means the number is already used in that table.
            return Scalar<int>("SELECT COUNT(*) FROM " + table + " WHERE " + column + " = @SQDocNumber", new { SQDocNumber = documentNumber });
        }

        /// <summary>
        /// The value-based (contract) pricing of the customer's scheme in force on the date: each
        /// item included in a priced category, with the value band and its special value.
        /// </summary>
        public IEnumerable<ContractPriceEntity> GetContractPrice(string contractPrice, DateTime transactionDate)
        {
            // The inner query Z collects the pricing lines (intType Pricing) of the named scheme
            // whose header is active and whose range holds the transaction date, one per category
            // and value band. The outer join pairs them with the inclusion lines (intType
            // Inclusions) of the same header and category, which carry the part numbers. Example:
            // a category with bands 0–100 and 100–500 and two included parts gives four rows,
            // sorted by part, category and lower bound. Bands of a category with no inclusions
            // give no rows.
            return Query<ContractPriceEntity>("SELECT Z.decValueFrom AS ValueFrom, Z.decValueTo AS ValueTo, Z.decSpecialValue AS SpecialValue, Z.bitApplyItem, " +
                "Z.bitApplyTax AS ApplyTax, strPartNumber FROM tblValueBasedPricingDT INNER JOIN " +
                "(SELECT tblValueBasedPricingDT.uidValueBasedID, tblValueBasedPricingDT.strCategory, tblValueBasedPricingDT.decValueFrom, " +
                "tblValueBasedPricingDT.decValueTo, tblValueBasedPricingDT.decSpecialValue, tblValueBased.bitApplyItem, " +
                "tblValueBased.bitApplyTax FROM tblValueBased INNER JOIN tblValueBasedPricing ON tblValueBased.strValueBased = tblValueBasedPricing.strValueBased " +
                "INNER JOIN tblValueBasedPricingDT ON tblValueBasedPricing.uidValueBasedID = tblValueBasedPricingDT.uidValueBasedID " +
                "WHERE tblValueBasedPricing.bitInactive = 0 AND tblValueBased.strValueBased = @SQValueBased AND tblValueBasedPricingDT.intType = @SQTypePricing " +
                "AND (@SQTranDate BETWEEN tblValueBasedPricing.dteStartDate AND tblValueBasedPricing.dteFinishDate)) Z ON " +
                "tblValueBasedPricingDT.uidValueBasedID = Z.uidValueBasedID AND tblValueBasedPricingDT.strCategory = Z.strCategory " +
                "WHERE tblValueBasedPricingDT.intType = @SQTypeIncl ORDER BY strPartNumber, Z.strCategory, Z.decValueFrom",
                new { SQValueBased = contractPrice, SQTranDate = transactionDate, SQTypePricing = (int)mEntEnums.PL_ValueBased.Pricing, SQTypeIncl = (int)mEntEnums.PL_ValueBased.Inclusions });
        }

        /// <summary>The discount lines of the matrix type in force on the date.</summary>
        public IEnumerable<TradeDiscountsEntity> GetTradeDiscounts(string matrixType, DateTime transactionDate)
        {
            // Only active matrix types whose range holds the transaction date contribute; the LEFT
            // JOIN supplies ApplyDisc, 0 when tblTradeDiscMatrix has no row. Lines keep intLineNo
            // order.
            return Query<TradeDiscountsEntity>("SELECT tblTradeDiscMatrixTypesDT.intType, tblTradeDiscMatrixTypesDT.decValueFrom AS ValueFrom, tblTradeDiscMatrixTypesDT.decValueTo AS ValueTo, tblTradeDiscMatrixTypesDT.decDiscPerc, tblTradeDiscMatrixTypesDT.strPartNumber, ISNULL(tblTradeDiscMatrix.bitApplyDisc, 0) AS ApplyDisc " +
                "FROM tblTradeDiscMatrixTypesDT INNER JOIN tblTradeDiscMatrixTypes ON tblTradeDiscMatrixTypes.uidMatrixID = tblTradeDiscMatrixTypesDT.uidMatrixID LEFT JOIN tblTradeDiscMatrix ON tblTradeDiscMatrix.strMatrixType = tblTradeDiscMatrixTypes.strMatrixType " +
                "WHERE tblTradeDiscMatrixTypes.strMatrixType = @SQstrMatrixType AND tblTradeDiscMatrixTypes.bitInactive = 0 AND (@SQTranDate BETWEEN tblTradeDiscMatrixTypes.dteStartDate AND tblTradeDiscMatrixTypes.dteFinishDate) ORDER BY tblTradeDiscMatrixTypesDT.intLineNo",
                new { SQstrMatrixType = matrixType, SQTranDate = transactionDate });
        }

        /// <summary>
        /// An unknown customer or NULL description gives "".
        /// </summary>
        public string GetCustomerDescription(string customerName) => Scalar<string>("SELECT strCustDesc FROM tblCustomers WHERE strCustName = @SQCustName", new { SQCustName = customerName }) ?? string.Empty;

        /// <summary>
        /// An unknown vendor or NULL description gives "".
        /// </summary>
        public string GetVendorDescription(string vendorName) => Scalar<string>("SELECT strVendDesc FROM tblVendors WHERE strVendName = @SQVendName", new { SQVendName = vendorName }) ?? string.Empty;

        /// <summary>The locations the user may use: those secured to them, and those secured to nobody.</summary>
        public IEnumerable<string> GetInvLocationList(string userName)
        {
            // A location with no tblInvLocSec rows is open to everyone; one with rows only to the
            // users listed. Example: A unsecured, B secured to user1, C secured to user2 gives
            // user1 A and B.
            return Values<string>("SELECT strLocName FROM tblInvLoc WHERE (NOT EXISTS (SELECT 1 FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName) OR EXISTS (SELECT 1 FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName AND tblInvLocSec.strUserName = @SQUserName)) ORDER BY strLocName", new { SQUserName = userName });
        }

        public IEnumerable<InventoryLocationCustomEntity> GetInventoryLocationData(string userName)
        {
            // Every location, with LocCount users it is secured to and strUserName the given user
            // when among them, else ""; the caller applies the rule GetInvLocationList applies in
            // SQL.
            return Query<InventoryLocationCustomEntity>("SELECT tblInvLoc.strLocName, ISNULL((SELECT COUNT(strUserName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName), 0) AS LocCount, ISNULL(tblInvLocSec.strUserName, '') AS strUserName FROM tblInvLoc LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName ORDER BY tblInvLoc.strLocName", new { SQUserName = userName });
        }

        /// <summary>
        /// Each entry reads like "3 - Sales"; the number is cast to text before joining.
        /// </summary>
        public IEnumerable<string> GetAllDepartments() => Values<string>("SELECT CAST(intDept AS nvarchar(20)) + ' - ' + strDesc FROM tblDepartments WHERE ISNULL(bitInactive, 0) = 0 ORDER BY intDept");

        public IEnumerable<string> GetAllCategories() => Values<string>("SELECT strCategory FROM tblInvCat WHERE ISNULL(bitInactive, 0) = 0 ORDER BY strCategory");

        /// <summary>Items whose first or second bar code is the one given.</summary>
        public IEnumerable<string> GetBarcodes(string barcode)
        {
            // Several items can share a bar code, so more than one part number can come back.
            return Values<string>("SELECT strPartNumber FROM tblInv WHERE strBarCode = @SQBarCode OR strBarCode2 = @SQBarCode", new { SQBarCode = barcode });
        }

        public IEnumerable<string> GetDeliveryMethodsList() => Values<string>("SELECT strDelMethodCode FROM tblDeliveryMethods WHERE ISNULL(bitInactive, 0) = 0 ORDER BY strDelMethodCode");

        /// <summary>Vendors for the picker: active ones unless all are asked for, in the currency when one is given.</summary>
        public IEnumerable<VendorCustomEntity> GetVendorPickerData(GetVendorPickerFormDataSetEntity getVendorPickerFormDataSetEntity)
        {
            var set = getVendorPickerFormDataSetEntity;
            // A false or 0 IsActive lists every vendor, any other value only active ones. A null
            // or empty SQCurrency skips the currency filter; a vendor with no currency counts as
            // home currency. BalanceDue is decBalDue for home-currency vendors and decBalDueF for
            // the rest, as text.
            return Query<VendorCustomEntity>("SELECT strVendName AS VendorName, strVendDesc AS VendorDescription, strCity, strPhone, strField1, strField2, strField3, strField4, strField5, strField6, CAST(CASE WHEN ISNULL(strCurrency, @SQHome) = @SQHome THEN decBalDue ELSE decBalDueF END AS nvarchar(50)) AS BalanceDue FROM tblVendors " +
                "WHERE (@SQActive = 0 OR ISNULL(bitInactive, 0) = 0) AND (ISNULL(@SQCurrency, '') = '' OR ISNULL(strCurrency, @SQHome) = @SQCurrency) ORDER BY strVendName",
                new { SQActive = set.IsActive, SQCurrency = set.SQCurrency, SQHome = set.HomeCurrencyCode ?? string.Empty });
        }

        public IEnumerable<DepartmentEntity> GetDepartments()
        {
            // DisplayName joins number and description as GetAllDepartments does; inactive
            // departments are included, flagged by bitInactive.
            return Query<DepartmentEntity>("SELECT intDept, CAST(intDept AS nvarchar(20)) + ' - ' + strDesc AS DisplayName, strDesc AS Description, ISNULL(bitInactive, 0) AS bitInactive FROM tblDepartments ORDER BY intDept");
        }

        /// <summary>
        /// The optional field labels of the module as Doc1.. and their required flags as Rec1..: 0 sales
        /// documents (strRecDoc/bitRecDoc), 2 vendors (strPay/bitPay), 3 purchase documents
        /// (strPayDoc/bitPayDoc), 4 customers (strRec/bitRec); any other the six inventory labels (strInv).
        /// </summary>
        public OptionFieldsEntity GetOptionFields(int moduleType)
        {
            // The label picks the column family; any module type but 0, 2, 3 and 4 leaves it null.
            string label = moduleType == 0 ? "RecDoc" : moduleType == 2 ? "Pay" : moduleType == 3 ? "PayDoc" : moduleType == 4 ? "Rec" : null;
            // Columns per family: 14 for 0, 18 for 4, 12 for 2 and 3; unused when the label is
            // null.
            int count = moduleType == 0 ? 14 : moduleType == 4 ? 18 : 12;
            if (label == null) return Single<OptionFieldsEntity>("SELECT strInv1, strInv2, strInv3, strInv4, strInv5, strInv6 FROM tblOptFields");
            // Columns come only from the fixed label and counter: module 2 gives "strPay1 AS Doc1,
            // ISNULL(bitPay1, 0) AS Rec1, …" up to 12, so the entity sees Doc and Rec names
            // whatever the family.
            return Single<OptionFieldsEntity>("SELECT " + string.Join(", ", Enumerable.Range(1, count).Select(i => $"str{label}{i} AS Doc{i}, ISNULL(bit{label}{i}, 0) AS Rec{i}")) + " FROM tblOptFields");
        }

        /// <summary>The locations a user may sell from, with how many users each is secured to.</summary>
        public IEnumerable<InvLocEntity> GetInvoiceLocations(string userName)
        {
            // CustSale and CustReturn read 0 when unset; LocationCount and strUserName follow the
            // same security rule as GetInventoryLocationData.
            return Query<InvLocEntity>("SELECT tblInvLoc.strLocName, tblInvLoc.strDesc, ISNULL(tblInvLoc.bitCustSale, 0) AS CustSale, ISNULL(tblInvLoc.bitCustReturn, 0) AS CustReturn, ISNULL((SELECT COUNT(strUserName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName), 0) AS LocationCount, ISNULL(tblInvLocSec.strUserName, '') AS strUserName " +
                "FROM tblInvLoc LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName ORDER BY tblInvLoc.strLocName", new { SQUserName = userName });
        }

        public IEnumerable<string> GetActiveSalesNames() => Values<string>("SELECT strSalesName FROM tblSalesPersons WHERE ISNULL(bitInactive, 0) = 0 ORDER BY strSalesName");

        public IEnumerable<string> GetActiveStatusTypes() => Values<string>("SELECT strStatusTypeCode FROM tblStatusTypes WHERE bitInactive = 0 ORDER BY strStatusTypeCode");

        public IEnumerable<StatusTypesEntity> GetStatusTypeCodeDT() => Query<StatusTypesEntity>("SELECT * FROM tblStatusTypes WHERE bitInactive = 0 ORDER BY strStatusTypeCode");

        public IEnumerable<string> GetActiveCNReasons() => Values<string>("SELECT strCNReasonCode FROM tblCreditNoteReasons WHERE ISNULL(bitInactive, 0) = 0 ORDER BY strCNReasonCode");

        public IEnumerable<AutoCompleteEntity> GetAutoCompleteData(byte module)
        {
            // intField is cast to text for Field; rows come grouped by field, then value.
            return Query<AutoCompleteEntity>("SELECT CAST(intField AS nvarchar(10)) AS Field, strValue, intModule FROM tblAutoComplete WHERE intModule = @SQintModule ORDER BY intField, strValue", new { SQintModule = (int)module });
        }

        public IEnumerable<AssetTypeEntity> GetAssetType(AssetTypeEntity assetType) => Query<AssetTypeEntity>("prAssetTypes_Search", new { strCode = assetType.Code });

        public bool DeleteAssetType(string code)
        {
            Execute("prAssetTypes_Delete", new { strCode = code });
            return true;
        }

        public string SaveAssetType(AssetTypeEntity assetTypeEntity)
        {
            Execute("prAssetTypes_Save", Fields(assetTypeEntity, "strCode,strDescription,intDepAccNo,intExpAccNo,intAssetAccNo,intRepairAccNo,strDepreciationCode1,blnUpdateGLCode1,strDepreciationCode2,blnUpdateGLCode2,strDepreciationCode3,blnUpdateGLCode3,strDepreciationCode4,blnUpdateGLCode4,strDepreciationCode5,blnUpdateGLCode5,bitInactive,blnNBVDisplay1,blnNBVDisplay2,blnNBVDisplay3,blnNBVDisplay4,blnNBVDisplay5,strProfitLossOnSaleAccNo"));
            return Success;
        }

        /// <summary>The cost-center tree (this or last year's), five levels deep, matching the search.</summary>
        public IEnumerable<CenterPickerTreeViewDataEntity> GetCenterPickerData(bool useLastYear, string gLNumber, string search)
        {
            // Only these two fixed names reach the SQL text.
            string table = useLastYear ? "tblCentersLY" : "tblCenters";
            // An empty or null search lists every center; otherwise a match of %search% at any
            // level keeps the whole row.
            DataTable centers = Table("SELECT uidCenterID, strLvl1, strLvl2, strLvl3, strLvl4, strLvl5, ISNULL(bitInactive, 0) AS bitInactive FROM " + table +
                " WHERE (@SQSearch = '' OR strLvl1 LIKE @SQLike OR strLvl2 LIKE @SQLike OR strLvl3 LIKE @SQLike OR strLvl4 LIKE @SQLike OR strLvl5 LIKE @SQLike) ORDER BY strLvl1, strLvl2, strLvl3, strLvl4, strLvl5",
                new { SQSearch = search ?? string.Empty, SQLike = "%" + search + "%" });
            var nodes = new List<CenterPickerTreeViewDataEntity>();
            // ids maps each path to its node ID; IDs run 1, 2, 3… in first-seen order, and 0
            // stands for no parent.
            var ids = new Dictionary<string, long>();
            foreach (DataRow row in centers.Rows)
            {
                string path = string.Empty;
                long parent = 0;
                // Levels are read down to the first blank, so a row A, B, blank, D stops at B.
                for (int level = 1; level <= 5; level++)
                {
                    string name = Convert.ToString(row["strLvl" + level]);
                    if (string.IsNullOrWhiteSpace(name)) break;
                    path += "\u0001" + name;
                    // A path seen before reuses its node, so rows sharing upper levels share those
                    // nodes. Example: rows (A, B) and (A, C) give A=1 with parent 0, and B=2 and
                    // C=3 both under 1.
                    if (!ids.TryGetValue(path, out long id))
                    {
                        id = ids.Count + 1;
                        ids[path] = id;
                        // The inactive colour comes from the row that first reached the node.
                        nodes.Add(new CenterPickerTreeViewDataEntity { ID = id, ParentID = (int)parent, Node = name, IsTreeForeColor = Convert.ToBoolean(row["bitInactive"]) });
                    }
                    // Moving parent down leaves it on the row's deepest node when the loop ends.
                    parent = id;
                }
                // The deepest node gets the center's ID; a node only passed on the way to deeper
                // rows keeps none. A row blank at level 1 leaves parent 0, finds no node and is
                // skipped; rows ending on the same path leave the last one's ID.
                var leaf = nodes.FirstOrDefault(n => n.ID == parent);
                if (leaf != null && row["uidCenterID"] != DBNull.Value) leaf.CenterID = (Guid)row["uidCenterID"];
            }
            return nodes;
        }

        /// <summary>
        /// Comma-separated column=property pairs for the tblAccounts reads below.
        /// </summary>
        private const string AccountMap = "intGLNumber=GLNumber,strDesc=Description,bitLinkWorkshopWIP=IsLinkWorkshopWIP,bitLinkGoodsInTransit=IsGoodsInTransit";

        /// <summary>All accounts, or the one with the number.</summary>
        public IEnumerable<AccountEntity> AccountSelect(string glNumber = "")
        {
            // An empty or null number lists every account; otherwise the text is compared with
            // intGLNumber.
            return Query<AccountEntity>("SELECT * FROM tblAccounts WHERE (@SQGLNumber = '' OR intGLNumber = @SQGLNumber) ORDER BY intGLNumber", new { SQGLNumber = glNumber ?? string.Empty }, AccountMap);
        }

        /// <summary>
        /// First in GL order, or null when none match; with the default "" that is the
        /// lowest-numbered account.
        /// </summary>
        public AccountEntity SingleAccountSelect(string glNumber = "") => AccountSelect(glNumber).FirstOrDefault();

        /// <summary>Bank accounts, only the default one when asked.</summary>
        public IEnumerable<AccountEntity> AccountsSearch(bool bitDefBank)
        {
            // false lists every bank account, true only those flagged default.
            return Query<AccountEntity>("SELECT * FROM tblAccounts WHERE bitBank = 1 AND (@SQDefBank = 0 OR bitDefBank = 1) ORDER BY intGLNumber", new { SQDefBank = bitDefBank }, AccountMap);
        }

        public IEnumerable<string> GetInvOptionFields()
        {
            DataTable fields = Table("SELECT strInv1, strInv2, strInv3, strInv4, strInv5, strInv6 FROM tblOptFields");
            // No options row gives an empty list; otherwise the six labels in order, a NULL label
            // reading as "" through Convert.ToString.
            return fields.Rows.Count == 0 ? new List<string>() : fields.Rows[0].ItemArray.Select(Convert.ToString).ToList();
        }

        public IEnumerable<DepreciationMethodYearEntity> GetDepreciationMethodYearData(DepreciationMethodYearEntity depreciationMethodYearEntity)
        {
            return Query<DepreciationMethodYearEntity>("prDepreciationMethodYears_Search", new { strCode = depreciationMethodYearEntity.Code });
        }

        /// <summary>Customers whose name or description holds the text.</summary>
        public IEnumerable<CustomerEntity> GetDocumentList(string searchText)
        {
            // The text is wrapped in % for a contains match, so % or _ in it act as wildcards;
            // null gives "%%", listing customers with a non-null name or description.
            return Query<CustomerEntity>("SELECT strCustName AS CustomerName, strCustDesc AS Description, strCity FROM tblCustomers WHERE strCustName LIKE @SQSearch OR strCustDesc LIKE @SQSearch ORDER BY strCustName", new { SQSearch = "%" + searchText + "%" });
        }

        /// <summary>
        /// "" when no currency is flagged home.
        /// </summary>
        public string GetHomeCurrency() => Scalar<string>("SELECT strCurrency FROM tblCurrency WHERE bitHome = 1") ?? string.Empty;

        /// <summary>Whether a receipt was taken against the order.</summary>
        public bool GetOrderReceiptCount(string docId)
        {
            // true once any customer transaction names the order.
            return Scalar<int>("SELECT COUNT(*) FROM tblCustTrans WHERE strOrdDocID = @SQOrdDocID", new { SQOrdDocID = docId }) > 0;
        }

        /// <summary>The company options (tblCoOpts).</summary>
        public CoOptEntity GetDefaultNotes() => Single<CoOptEntity>("SELECT * FROM tblCoOpts", null, "bitESDEanbled=IsESDEnabled");

        public CoOptEntity GetAirInformation()
        {
            return Single<CoOptEntity>("SELECT strAirUsername, strAirURL, strAirAccNo, strAirPassword, strAirKey FROM tblCoOpts");
        }

        public IEnumerable<TenderTypesEntity> GetTenderTypes()
        {
            // Sorted by display order, name breaking ties.
            return Query<TenderTypesEntity>("SELECT * FROM tblTenderTypes ORDER BY intDisplayOrder, strName", null, SplitPaymentsService.TenderMap);
        }

        public IEnumerable<OptFieldsEntity> GetOptionalFieldNames() => Query<OptFieldsEntity>("SELECT * FROM tblOptFields");

        /// <summary>How many active dimension profiles there are (none hides the quantity-dimensions button).</summary>
        public int GetProfileCode() => Scalar<int>("SELECT COUNT(*) FROM tblDimensionProfiles WHERE ISNULL(bitInactive, 0) = 0");

        public TenderTypesEntity GetPaymentMethodList(string paymentType)
        {
            return Single<TenderTypesEntity>("SELECT * FROM tblTenderTypes WHERE strName = @SQName", new { SQName = paymentType }, SplitPaymentsService.TenderMap);
        }

        /// <summary>Whether the tender type is an on-account one.</summary>
        public bool GetAccountStatus(string paymentType) => Scalar<bool>("SELECT bitAccount FROM tblTenderTypes WHERE strName=@SqlstrName", new { SqlstrName = paymentType });

        /// <summary>Whether the customer is in a hire-purchase (IS) category.</summary>
        public bool GetUserCategory(string customerName)
        {
            // true when the customer's term is one marked bitIsHP; an unknown customer gives
            // false.
            return Scalar<int>("SELECT COUNT(*) FROM tblCustomers WHERE strCustName = @SQCustName AND strTerm IN (SELECT strTerm FROM tblTerms WHERE bitIsHP = 1)", new { SQCustName = customerName }) > 0;
        }

        public IEnumerable<string> GetDistinctTerms(bool isUserCategoryIS)
        {
            // true lists the HP terms, false the others; terms with a NULL flag match neither.
            return Values<string>("SELECT DISTINCT strTerm FROM tblTerms WHERE bitIsHP = @SQbitHPCheck ORDER BY strTerm", new { SQbitHPCheck = isUserCategoryIS });
        }

        /// <summary>
        /// Column=property pairs for the tblCustomers reads below.
        /// </summary>
        private const string CustomerMap = "strCustName=CustomerName,strCustDesc=Description,strINVFormDocName=INVFormDocName,strORDFormDocName=ORDFormDocName,intGLNumberAR=ARAccount,intGLNumberDeposit=DepositAccount";

        public CustomerEntity GetCustomerSettings(string customerName)
        {
            // strCustDesc comes back twice, under its own name and as CustomerDesc.
            return Single<CustomerEntity>("SELECT *, strCustDesc AS CustomerDesc FROM tblCustomers WHERE strCustName = @SQCustName", new { SQCustName = customerName }, CustomerMap);
        }

        /// <summary>Whether the term is cash on delivery; null for an unknown term.</summary>
        public bool? GetCODTerm(string term) => Scalar<bool?>("SELECT bitCOD FROM tblTerms WHERE strTerm = @SQTermName", new { SQTermName = term });

        public IEnumerable<string> GetTerms() => Values<string>("SELECT DISTINCT strTerm FROM tblTerms WHERE (intAllowedIn = 0 OR intAllowedIn = 2) ORDER BY strTerm");

        public IEnumerable<string> GetSalesName(string customerName) => Values<string>("SELECT strSalesName FROM tblCustomerSales WHERE strCustName = @SQCustID", new { SQCustID = customerName });

        /// <summary>
        /// The query sets no order, so with several sales people which comes first is not fixed;
        /// none gives "".
        /// </summary>
        public string GetSingleSalesName(string customerName) => GetSalesName(customerName).FirstOrDefault() ?? string.Empty;

        /// <summary>The currency's rate (tblCurrencyExc) on the latest date on or before the document date, "" with none.</summary>
        public string GetExchangeRate(string customerCurrencycode, DateTime documentDate)
        {
            // The subquery finds the latest rate date on or before the document date: rates on day
            // 1 and day 10 with a document on day 5 give day 1's rate.
            decimal? rate = Scalar<decimal?>("SELECT TOP 1 decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate = (SELECT MAX(dteDate) FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate <= @SQTransDate)", new { SQCurrency = customerCurrencycode, SQTransDate = documentDate });
            // Invariant culture keeps the dot decimal, e.g. "1.25", whatever the locale; no rate
            // gives "".
            return rate.HasValue ? rate.Value.ToString(System.Globalization.CultureInfo.InvariantCulture) : string.Empty;
        }

        public IEnumerable<string> GetTaxName(string customerName) => Values<string>("SELECT strTaxName FROM tblCustomerEx WHERE strCustName = @SQCustName", new { SQCustName = customerName });

        public IEnumerable<string> GetTaxNameWT(string customerName) => Values<string>("SELECT strTaxName FROM tblCustomerExWT WHERE strCustName = @SQCustName", new { SQCustName = customerName });

        /// <summary>What the customer still owes on unsettled transactions due before the session date (in their currency).</summary>
        public decimal GetOverDueAmount(string customerName, DateTime sessionDate)
        {
            // Sums the detail lines of unsettled transactions with a nonzero invoice amount due
            // strictly before the session date, taking decAmountF for foreign ones. Example: 100
            // due earlier and 50 due on the session date gives 100. No rows gives 0.
            return Scalar<decimal?>("SELECT SUM(CASE tblCustTrans.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END) FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTransDT.lngCustTrID = tblCustTrans.lngCustTrID WHERE decInvAmount <> 0 AND bitSettled = 0 AND strCustName = @SQstrCustName AND dteDueDate < @SQAsAt",
                new { SQstrCustName = customerName, SQAsAt = sessionDate }) ?? 0m;
        }

        public CustomerEntity GetCustomerAccountInfo(string customerName)
        {
            // Reads only the balance, credit and term columns; strCustDesc again appears as
            // CustomerDesc.
            return Single<CustomerEntity>("SELECT strCustName, strCustDesc, strCustDesc AS CustomerDesc, decBalDue, decBalDueF, decCreditLimit, decCreditLimitOverride, dteCreditLimitExpiryDate, decOpenOrders, decOpenOrdersF, strCurrency, strTerm, bitCreditHold, bitCreditCtrl FROM tblCustomers WHERE strCustName = @SQCustName", new { SQCustName = customerName }, CustomerMap);
        }

        /// <summary>
        /// Column=property pairs for the tblCustomerLoc read below.
        /// </summary>
        private const string LocationMap = "strLocName=LocationName,strCustName=CustomerName";

        public IEnumerable<CustomerLocEntity> GetLocationName(string customerName)
        {
            return Query<CustomerLocEntity>("SELECT * FROM tblCustomerLoc WHERE strCustName = @SQCustName ORDER BY strLocName", new { SQCustName = customerName }, LocationMap);
        }

        /// <summary>
        /// Names only, in the same order as GetLocationName.
        /// </summary>
        public IEnumerable<string> GetLocationNames(string customerName) => Values<string>("SELECT strLocName FROM tblCustomerLoc WHERE strCustName = @SQCustName ORDER BY strLocName", new { SQCustName = customerName });
    }
}
