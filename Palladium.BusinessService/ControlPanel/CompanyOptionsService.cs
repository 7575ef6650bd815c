/*
 * Reads and saves the company options screen's settings tables, and runs the checks and side
 * updates the screen makes around a change. The settings tables are saved whole: each Delete
 * method empties its table, then the matching Add method inserts one row per call, so the caller
 * clears first and adds after. The count methods give the numbers the screen looks at before it
 * lets an option change. The update methods carry a rename or a new rule into the tables that
 * depend on it. Most changes that take several statements open the connection with a transaction
 * and commit once, after the last statement.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using Palladium.Entities;
using Palladium.Model;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// The company options screen: the option tables (tblCoOpts, tblCoOptsN, tblPOSOpts,
    /// tblSMSControl, tblOptFields, tblLastIDs, tblDepositSlipsD, the optional line fields) read
    /// whole and saved whole (cleared, then added), and the counts the screen checks before a change.
    /// </summary>
    public class CompanyOptionsService : ServiceBase
    {
        /// <summary>
        /// Column-to-property map used by every read and write of tblCoOpts here, pairing the
        /// column bitESDEanbled with the entity's IsESDEnabled property; the reads and
        /// AddCompanyOptions must use the same map so the value round-trips.
        /// </summary>
        private const string CoOptMap = "bitESDEanbled=IsESDEnabled";

        public IEnumerable<CoOptEntity> GetCompanyOptions() => Query<CoOptEntity>("SELECT * FROM tblCoOpts", null, CoOptMap);
        /// <summary>
        /// Reads the same tblCoOpts rows, with the same map, as GetCompanyOptions.
        /// </summary>
        public IEnumerable<CoOptEntity> GetCompanyMobiSales() => Query<CoOptEntity>("SELECT * FROM tblCoOpts", null, CoOptMap);

        /// <summary>
        /// Counts items whose on-hand quantity is below zero; zero stock is not counted.
        /// </summary>
        public int GetNegativeInventoryCount() => Scalar<int>("SELECT COUNT(*) FROM tblInvExt WHERE decOnHand < 0");
        public int GetLinkedAccountCount() => Scalar<int>("SELECT COUNT(*) FROM tblAccounts WHERE bitIsLinkedAccount = 1");
        /// <summary>Drawers not cashed up (status 0 open, 1 in use).</summary>
        public int GetPOSActiveDrCount() => Scalar<int>("SELECT COUNT(*) FROM tblPOSDrs WHERE intStatus < 2");
        public int GetDepatmentsCount() => Scalar<int>("SELECT COUNT(*) FROM tblDepartments");
        public int GetCreditNoteReasonCount() => Scalar<int>("SELECT COUNT(*) FROM tblCreditNoteReasons");
        public int GetAuthorizationReasonCount() => Scalar<int>("SELECT COUNT(*) FROM tblAuthorizeReasons");
        /// <summary>
        /// Counts sales persons only; workshop technicians are excluded.
        /// </summary>
        public int GetSalesPersonsCount() => Scalar<int>("SELECT COUNT(*) FROM tblSalesPersons WHERE bitIsWorkshopTechnician = 0");
        public int GetBinCount() => Scalar<int>("SELECT COUNT(*) FROM tblInvLocBin");
        /// <summary>Goods received not yet cleared (invoiced).</summary>
        public int GetOpenGRVCount() => Scalar<int>("SELECT COUNT(*) FROM tblOrderDocPG WHERE ISNULL(bitCleared, 0) = 0");
        /// <summary>Delivery advices not yet cleared (invoiced).</summary>
        public int GetOpenDACount() => Scalar<int>("SELECT COUNT(*) FROM tblOrderDocDA WHERE ISNULL(bitCleared, 0) = 0");

        public IEnumerable<PriceDataEntity> GetAllPriceLists() => Query<PriceDataEntity>("SELECT * FROM tblPriceData ORDER BY strPricelist");
        public IEnumerable<LastIDEntity> GetAllFormNumbers() => Query<LastIDEntity>("SELECT * FROM tblLastIDs");
        public IEnumerable<SMSControlEntity> GetAllSMSControl() => Query<SMSControlEntity>("SELECT * FROM tblSMSControl", null, "bitDisable=DisableSMS,lngReceiveID=ReceiveID");
        public IEnumerable<CoOptsNEntity> GetAllCompanyOptionsN() => Query<CoOptsNEntity>("SELECT * FROM tblCoOptsN");
        public IEnumerable<POSOptEntity> GetAllPOSOptions() => Query<POSOptEntity>("SELECT * FROM tblPOSOpts");
        public IEnumerable<OptFieldsEntity> GetAllOptionFields() => Query<OptFieldsEntity>("SELECT * FROM tblOptFields");
        /// <summary>
        /// Denominations are ordered by value (decDemon), and txtDenomName is mapped to DenomName
        /// the same way AddDepositSlipsD writes it back.
        /// </summary>
        public IEnumerable<DepositSlipsDEntity> GetAllDepositSlipsD() => Query<DepositSlipsDEntity>("SELECT * FROM tblDepositSlipsD ORDER BY decDemon", null, "txtDenomName=DenomName");
        /// <summary>
        /// Only the five listed columns are read, ordered by module then field, the same leading
        /// order GetAllOptLineFieldLists uses.
        /// </summary>
        public IEnumerable<OptLineFieldEntity> GetAllOptLineFields() => Query<OptLineFieldEntity>("SELECT intModule, strField, strCaption, bitMandatory, intType FROM tblOptLineFields ORDER BY intModule, strField");

        public IEnumerable<OptLineFieldListEntity> GetOptLineFieldsByModuleField(int module, string field)
        {
            // A list's values are keyed by module and field together, so the same field name in
            // another module has its own values.
            return Query<OptLineFieldListEntity>("SELECT * FROM tblOptLineFieldLists WHERE intModule = @SQintModule AND strField = @SQstrField ORDER BY strValue", new { SQintModule = module, SQstrField = field });
        }

        public IEnumerable<OptLineFieldListEntity> GetAllOptLineFieldLists() => Query<OptLineFieldListEntity>("SELECT * FROM tblOptLineFieldLists ORDER BY intModule, strField, strValue");

        public IEnumerable<CRMNotificationEntiry> GetAllCRMNotificationFieldLists() => Query<CRMNotificationEntiry>("SELECT * FROM tblCRMNotificationSettings");

        public string GetAllCRMNotificationFieldUpdate(CRMNotificationEntiry cRMNotificationEntiry)
        {
            // UpdateAll writes the entity over the table; when it reports 0 rows (an empty table)
            // the entity is inserted instead. The two statements share a connection but not a
            // transaction.
            using (var db = Open())
                if (db.UpdateAll("tblCRMNotificationSettings", cRMNotificationEntiry) == 0)
                    db.Insert("tblCRMNotificationSettings", cRMNotificationEntiry);
            return Success;
        }

        /// <summary>Blanks the optional fields of the payables (1) or receivables (2) documents.</summary>
        public int DeletePurchaseFeilds(int module)
        {
            // Module 1 picks the payables order and invoice tables; any other value, not just 2,
            // picks the receivables ones.
            string[] tables = module == 1 ? new[] { "tblOrderDocP", "tblInvoiceDocP" } : new[] { "tblOrderDoc", "tblInvoiceDoc" };
            // Builds the SET list for the twelve optional fields: strField1 = NULL, strField2 =
            // NULL, and so on to strField12 = NULL.
            string blank = string.Join(", ", Enumerable.Range(1, 12).Select(i => "strField" + i + " = NULL"));
            using (var db = Open(true))
            {
                // Both tables are blanked in the one transaction, and the result is the sum of
                // their affected rows, so 4 orders and 9 invoices give 13.
                int rows = tables.Sum(t => db.Execute("UPDATE " + t + " SET " + blank));
                db.Commit();
                return rows;
            }
        }

        /// <summary>
        /// Removes every row of the table and returns how many were removed; each Delete method
        /// below calls it before its table is refilled.
        /// </summary>
        private int Clear(string table) => Execute("DELETE FROM " + table);

        private string Add(string table, object entity, string map = null)
        {
            // Each call opens and closes its own connection, with no transaction around the batch
            // of rows a save adds.
            using (var db = Open()) db.Insert(table, entity, map);
            return Success;
        }

        public int DeleteCompanyOptions() => Clear("tblCoOpts");
        /// <summary>
        /// Uses the same CoOptMap as the reads, so IsESDEnabled is saved to its column.
        /// </summary>
        public string AddCompanyOptions(CoOptEntity coOptEntity) => Add("tblCoOpts", coOptEntity, CoOptMap);
        public int DeleteSMSOptions() => Clear("tblSMSControl");
        /// <summary>
        /// Uses the same map as GetAllSMSControl, so DisableSMS and ReceiveID are written to
        /// bitDisable and lngReceiveID.
        /// </summary>
        public string AddSMSOptions(SMSControlEntity smsControlEntity) => Add("tblSMSControl", smsControlEntity, "bitDisable=DisableSMS,lngReceiveID=ReceiveID");
        public int DeleteLastIDs() => Clear("tblLastIDs");
        public string AddLastIDs(LastIDEntity lastIDEntity) => Add("tblLastIDs", lastIDEntity);
        public int DeleteOptFields() => Clear("tblOptFields");
        public string AddOptFields(OptFieldsEntity optFieldsEntity) => Add("tblOptFields", optFieldsEntity);
        public int DeletePOSOpts() => Clear("tblPOSOpts");
        public string AddPOSOpts(POSOptEntity posOptEntity) => Add("tblPOSOpts", posOptEntity);
        public int DeleteDepositSlipsD() => Clear("tblDepositSlipsD");
        public string AddDepositSlipsD(DepositSlipsDEntity depositSlipsDEntity) => Add("tblDepositSlipsD", depositSlipsDEntity, "txtDenomName=DenomName");
        public int DeleteCoOptN() => Clear("tblCoOptsN");
        public string AddCoOptN(CoOptsNEntity coOptsNEntity) => Add("tblCoOptsN", coOptsNEntity);
        public int DeleteOptionLineFields()
        {
            using (var db = Open(true))
            {
                // The value lists are deleted first and the fields after, in one transaction, so
                // no list is left for a field that is gone; only the fields' row count is
                // returned.
                db.Execute("DELETE FROM tblOptLineFieldLists");
                int rows = db.Execute("DELETE FROM tblOptLineFields");
                db.Commit();
                return rows;
            }
        }
        public string AddOptionLineFields(OptLineFieldEntity optLineFieldEntity) => Add("tblOptLineFields", optLineFieldEntity);
        /// <summary>
        /// Each list value is a separate row keyed by module and field, which is what
        /// GetOptLineFieldsByModuleField reads back.
        /// </summary>
        public string AddOptionLineFieldList(OptLineFieldListEntity optLineFieldListEntity) => Add("tblOptLineFieldLists", optLineFieldListEntity);

        /// <summary>Moves every asset's depreciate-from date to the first of its month (monthly depreciation).</summary>
        public string UpdateAssets()
        {
            using (var db = Open(true))
            {
                // Only assets with a depreciate-from date are read; rows holding NULL are left as
                // they are.
                DataTable assets = db.Table("SELECT strAssetCode, dteDepreciateFrom FROM tblAssets WHERE dteDepreciateFrom IS NOT NULL");
                foreach (DataRow asset in assets.Rows)
                {
                    var from = (DateTime)asset["dteDepreciateFrom"];
                    // The day is set to 1 and the month and year are kept, so the 17th of a month
                    // becomes the 1st of that month; any time of day is dropped too.
                    db.Execute("UPDATE tblAssets SET dteDepreciateFrom = @SQFrom WHERE strAssetCode = @SQstrAssetCode", new { SQFrom = new DateTime(from.Year, from.Month, 1), SQstrAssetCode = asset["strAssetCode"] });
                }
                // Commits every asset's change together after the loop.
                db.Commit();
            }
            return Success;
        }

        /// <summary>Renames the cheque pay-via choice in the users' settings.</summary>
        public string UpdateUsersSets(string nameChequeNew, string nameChequeOld)
        {
            // Every tblUsersSets row whose value equals the old name is rewritten, whichever
            // setting it belongs to.
            Execute("UPDATE tblUsersSets SET strSetting = @SQNew WHERE strSetting = @SQOld", new { SQNew = nameChequeNew, SQOld = nameChequeOld });
            return Success;
        }

        public string UpdateTenderTypes(string nameNew, string description, string nameOld)
        {
            // The tender type is found by its old name, so its name and description change
            // together; a name that is not found changes nothing.
            Execute("UPDATE tblTenderTypes SET strName = @SQstrName, strDescription = @SQstrDescription WHERE strName = @SQstrNameOld", new { SQstrName = nameNew, SQstrDescription = description, SQstrNameOld = nameOld });
            return Success;
        }

        /// <summary>The account classes' labels by type (SPLoadListData, as 001's naming grid reads them).</summary>
        public IEnumerable<AccountNamingConCustomEntity> GetAccountNamingConvensionData() => Query<AccountNamingConCustomEntity>("EXEC SPLoadListData");

        /// <summary>Saves each class's custom label (trimmed; a blank one takes the default label), found by type name and default label.</summary>
        public string AddAccountNamingConvensionData(List<AccountNamingConCustomEntity> accountNamingConCustomEntityList)
        {
            using (var db = Open(true))
            {
                // Each label is matched by the type's name through tblAccountType and by the
                // class's default label. A type name missing from tblAccountType gives a NULL ID,
                // so that entry updates no row and raises no error.
                foreach (var convention in accountNamingConCustomEntityList)
                    db.Execute("UPDATE tblAccountClass SET strCustomLabel = @SQstrCustomLabel WHERE intAcctTypeID = (SELECT intAcctTypeID FROM tblAccountType WHERE strAcctType = @SQstrAcctType) AND strDefaultLabel = @SQstrDefaultLabel",
                        new { SQstrCustomLabel = string.IsNullOrWhiteSpace(convention.CustomLabel) ? convention.DefaultLabel : convention.CustomLabel.Trim(), SQstrAcctType = convention.AcctType, SQstrDefaultLabel = convention.DefaultLabel });
                // All labels are committed together after the loop.
                db.Commit();
            }
            return Success;
        }

        /// <summary>Adds the new bag sizes (ID 0) and renames the others.</summary>
        public string BinBagSizeInsertUpdate(List<OptBagSizeEntity> binBagEntity)
        {
            using (var db = Open(true))
            {
                foreach (var bag in binBagEntity)
                {
                    // An ID of 0 marks a bag size the screen has not saved yet. Any other ID
                    // updates the row with that lngID, and an ID no longer in the table changes
                    // nothing.
                    if (bag.ID == 0)
                        db.Execute("INSERT INTO tblOptBagSize (strBagSize) VALUES (@strBagSize)", new { strBagSize = bag.BagSize });
                    else
                        db.Execute("UPDATE tblOptBagSize SET strBagSize = @strBagSize WHERE lngID = @lngID", new { strBagSize = bag.BagSize, lngID = bag.ID });
                }
                db.Commit();
            }
            return Success;
        }

        /// <summary>
        /// lngID is aliased to ID so the entities carry the key that BinBagSizeInsertUpdate and
        /// DeleteBinBag take.
        /// </summary>
        public IEnumerable<OptBagSizeEntity> GetBagSize() => Query<OptBagSizeEntity>("SELECT lngID AS ID, strBagSize FROM tblOptBagSize ORDER BY strBagSize");

        public string DeleteBinBag(int id)
        {
            Execute("DELETE FROM tblOptBagSize WHERE lngID = @lngID", new { lngID = id });
            return Success;
        }

        /// <summary>Adds a description field, or renames it (DescriptionOLD) with the items' values under it.</summary>
        public string AddItemDescription(InvItemDescriptionEntity invItemDescriptionEntity)
        {
            // One parameter object serves every statement below.
            var field = new { SQDescription = invItemDescriptionEntity.Description, SQOld = invItemDescriptionEntity.DescriptionOLD, SQOrder = invItemDescriptionEntity.DescriptionOrder };
            using (var db = Open(true))
            {
                // The rename path is taken only when an old name is given and still exists; a new
                // field, or an old name that has gone, falls through to the insert. For example,
                // renaming Colour to Shade updates both tables when Colour is stored, but when
                // Colour is missing, Shade is inserted as a new field.
                if (!string.IsNullOrEmpty(field.SQOld) && db.Scalar<int>("Select Count(strDescription) AS Count from tblInvDescription where strDescription=@SQOld", field) > 0)
                {
                    db.Execute("UPDATE tblInvDescription SET strDescription = @SQDescription, intOrder = @SQOrder WHERE strDescription = @SQOld", field);
                    // The items' stored values follow the rename so they stay under the field.
                    db.Execute("UPDATE tblInvDescriptionList SET strDescription = @SQDescription WHERE strDescription = @SQOld", field);
                }
                else
                    db.Execute("INSERT INTO tblInvDescription (strDescription, intOrder) VALUES (@SQDescription, @SQOrder)", field);
                db.Commit();
            }
            return Success;
        }

        public string DeleteItemDescription(string description)
        {
            // Only the field's row in tblInvDescription is removed; values in
            // tblInvDescriptionList are not touched here, and CheckItemDescriptionIsInUser counts
            // them.
            Execute("DELETE FROM tblInvDescription WHERE strDescription = @SQDescription", new { SQDescription = description });
            return Success;
        }

        /// <summary>How many items carry a value for the description field.</summary>
        public int CheckItemDescriptionIsInUser(string description) => Scalar<int>("SELECT COUNT(*) FROM tblInvDescriptionList WHERE strDescription = @SQDescription", new { SQDescription = description });

        /// <summary>How many stored values (project check lists) use the optional line field, or the one value of it.</summary>
        public long CheckOptFieldIsInUse(string fieldName, int module, string value)
        {
            // A null value becomes an empty string, and an empty value makes the value test true
            // for every row, so the count covers the whole field; a given value counts only the
            // rows that hold it. For example, field Size with a null value counts all its rows,
            // and with value Large only the Large ones.
            return Scalar<long>("SELECT COUNT(*) FROM tblProjectsCheckList WHERE strField = @SQstrField AND (@SQValue = '' OR strValue = @SQValue)", new { SQstrField = fieldName, SQValue = value ?? string.Empty });
        }

        /// <summary>
        /// TOP 1 with no ORDER BY takes whichever row the server returns first; no row, or a NULL
        /// column, gives an empty string.
        /// </summary>
        public string GetGLAccountSegment() => Scalar<string>("SELECT TOP 1 strGLAccountSegment FROM tblGLSegmentFormatSetup") ?? string.Empty;

        public IEnumerable<string> GetCountryCodeList() => Values<string>("SELECT strCountryCode FROM tblCountries ORDER BY strCountryCode");

        /// <summary>Whether a SQL Server login can open the database on the server.</summary>
        public bool ERTestConnection(string serverName, string database, string userName, string password)
        {
            // Builds the connection from the four inputs and limits the wait to open it to 15
            // seconds.
            var builder = new SqlConnectionStringBuilder { DataSource = serverName, InitialCatalog = database, UserID = userName, Password = password, ConnectTimeout = 15 };
            try
            {
                using (var connection = new SqlConnection(builder.ConnectionString))
                {
                    // Opening is the whole test; the using block closes the connection again
                    // before true is returned.
                    connection.Open();
                    return true;
                }
            }
            catch (SqlException)
            {
                // Only a SqlException, such as a refused login or an unknown server, becomes
                // false; any other exception reaches the caller.
                return false;
            }
        }

        public tblCompany GetCompanyDetails() => Single<tblCompany>("SELECT * FROM tblCompany");
    }
}
