/*
 * Reads and writes customers in tblCustomers and the tables keyed on their strCustName, through
 * the ServiceBase helpers Query, Single, Scalar, Values and Execute. The picker list and its count
 * build their WHERE clause from the same PickerFilter text and PickerValues parameters, so the
 * count is the total that the list pages through. Deleting, saving and saving contacts each work
 * on one connection from Open(true) and end with Commit. A rename rewrites the old name in the
 * related tables before the customer row is upserted under the new name. SaveRows replaces a child
 * list by deleting the customer's rows and inserting the sent ones.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;

namespace Palladium.BusinessService
{
    /// <summary>
    /// The customers (tblCustomers) with what hangs on them: tax exemptions (tblCustomerEx,
    /// tblCustomerExWT), delivery locations (tblCustomerLoc), sales targets (tblCustomersT),
    /// contacts, profit centres, their own item codes (tblInvCust) and their transactions.
    /// </summary>
    public class CustomerService : ServiceBase
    {
        /// <summary>
        /// Comma-separated column=Property pairs handed to the helpers for mapping tblCustomers
        /// rows. It is internal, so other classes in the assembly can use it, and
        /// SaveAddEditCustomerDetails extends it for its upsert.
        /// </summary>
        internal const string Map = "strCustName=CustomerName,strCustDesc=Description,strCustCategory=Category,intGLNumberAR=ARAccount,intGLNumberDeposit=DepositAccount,imgPicture=Picture,intDept=Department,uID=";

        public CustomerService()
        {
        }

        /// <summary>
        /// Passes the connection string to ServiceBase; the parameterless constructor leaves the
        /// choice of connection to the base class.
        /// </summary>
        public CustomerService(string connectionString) : base(connectionString)
        {
        }

        /// <summary>The company's own details (tblCompany), its name as CompanyName.</summary>
        public CompanyEntity GetCompanyInfo() => Single<CompanyEntity>("SELECT TOP 1 *, strName AS CompanyName FROM tblCompany", null, "imgLogo=Logo");

        /// <summary>
        /// The picker's customers: active only when asked, in the currency, of categories the user
        /// may see, matching the search text, with orders or a balance (Option), without the
        /// branches of a consolidated head office (Consolidated); one page of them.
        /// </summary>
        public IEnumerable<CustomerPickEntity> GetCustomerList(GetCustomerPickerFormDataSetEntity getCustomerPickerFormDataSetEntity)
        {
            // The parameter name is long, so it is shortened to page for the paging arithmetic
            // below.
            var page = getCustomerPickerFormDataSetEntity;
            // A page size of zero or less means no paging, so take is set to a size far larger
            // than any list.
            int size = page.PageSize > 0 ? page.PageSize : int.MaxValue / 2;
            // The skip is computed as a long so that a large page index times the size cannot
            // overflow an int. With PageIndex 3 and PageSize 25 it skips 50 rows and takes 25. A
            // PageIndex of 0 or 1 skips nothing.
            return Query<CustomerPickEntity>("SELECT strCustName AS CustName, strCustDesc AS CustDesc, bitInactive AS IsInActive, strCity, strPhone, strField1, strField2, strField3, strField4, strField5, strField6 FROM tblCustomers WHERE " + PickerFilter +
                " ORDER BY strCustName OFFSET @SQSkip ROWS FETCH NEXT @SQTake ROWS ONLY", PickerValues(page, (Math.Max(page.PageIndex, 1) - 1) * (long)size, size));
        }

        /// <summary>
        /// Runs the same filter without ORDER BY or OFFSET. The skip and take passed here are zero
        /// because the filter text never refers to them.
        /// </summary>
        public int GetCustomersDataCount(GetCustomerPickerFormDataSetEntity getCustomerPickerFormDataSetEntity)
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblCustomers WHERE " + PickerFilter, PickerValues(getCustomerPickerFormDataSetEntity, 0, 0));
        }

        /// <summary>
        /// Every clause switches itself off when its parameter is zero or empty. A customer with no
        /// currency of its own counts as the home currency. A category is visible when no user is
        /// given, the customer has no category, the category has no tblCustomerCatSec rows, or the
        /// user is listed for it. The search text matches the name exactly, or as a substring of
        /// the name or description. Option 1 needs open orders and Option 2 a balance due; other
        /// values filter nothing. A nonzero Consolidated drops customers whose parent has
        /// intNAPrintMethod equal to it.
        /// </summary>
        private const string PickerFilter = "(@SQActive = 0 OR ISNULL(bitInactive, 0) = 0) AND (ISNULL(@SQCurrency, '') = '' OR ISNULL(strCurrency, @SQHome) = @SQCurrency) " +
            "AND (ISNULL(@SQUserName, '') = '' OR strCustCategory IS NULL OR NOT EXISTS (SELECT 1 FROM tblCustomerCatSec S WHERE S.strCustCategory = tblCustomers.strCustCategory) OR EXISTS (SELECT 1 FROM tblCustomerCatSec S WHERE S.strCustCategory = tblCustomers.strCustCategory AND S.strUserName = @SQUserName)) " +
            "AND (ISNULL(@SQSearch, '') = '' OR (@SQExact = 1 AND strCustName = @SQSearch) OR (@SQExact = 0 AND (strCustName LIKE '%' + @SQSearch + '%' OR strCustDesc LIKE '%' + @SQSearch + '%'))) " +
            "AND (@SQOption <> 1 OR ISNULL(decOpenOrders, 0) <> 0) AND (@SQOption <> 2 OR ISNULL(decBalDue, 0) <> 0) " +
            "AND (@SQConsolidated = 0 OR ISNULL(strParentCust, '') NOT IN (SELECT C.strCustName FROM tblCustomers C WHERE C.intNAPrintMethod = @SQConsolidated))";

        /// <summary>
        /// A null HomeCurrencyCode becomes an empty string. A customer without a currency then
        /// matches a currency filter only when that filter is itself empty.
        /// </summary>
        private static object PickerValues(GetCustomerPickerFormDataSetEntity page, long skip, int take) => new
        {
            SQActive = page.IsActive, SQCurrency = page.SQCurrency, SQHome = page.HomeCurrencyCode ?? string.Empty, SQUserName = page.SQUserName, SQSearch = page.SearchText, SQExact = page.IsExactMatch,
            SQOption = page.Option, SQConsolidated = page.Consolidated, SQSkip = skip, SQTake = take
        };

        /// <summary>The customers screen's list: inactive ones too when asked, of categories the user may see (all in dealer tools mode).</summary>
        public IEnumerable<CustomerEntity> GetCustomerGridData(GetCustomerDataSetEntity getCustomerDataSetEntity)
        {
            // A null user name is sent as an empty string. Outside dealer tools mode that shows
            // only customers with no category or an unsecured category, unless a security row
            // carries an empty user name.
            return Query<CustomerEntity>("SELECT * FROM tblCustomers WHERE (@SQInactive = 1 OR ISNULL(bitInactive, 0) = 0) AND (@SQAll = 1 OR strCustCategory IS NULL " +
                "OR NOT EXISTS (SELECT 1 FROM tblCustomerCatSec S WHERE S.strCustCategory = tblCustomers.strCustCategory) OR EXISTS (SELECT 1 FROM tblCustomerCatSec S WHERE S.strCustCategory = tblCustomers.strCustCategory AND S.strUserName = @SQUserName)) ORDER BY strCustName",
                new { SQInactive = getCustomerDataSetEntity.InActive, SQAll = getCustomerDataSetEntity.BPToolsMode, SQUserName = getCustomerDataSetEntity.UserName ?? string.Empty }, Map);
        }

        /// <summary>
        /// Looks the customer up by CustNameInDB, the name as stored, rather than by the name being
        /// edited.
        /// </summary>
        public IEnumerable<CustomerEntity> FetchCustomerDetails(GetCustomerDataSetEntity getCustomerDataSetEntity) => GetSingleCustomer(getCustomerDataSetEntity.CustNameInDB);

        public IEnumerable<CustomerEntity> GetSingleCustomer(string CustomerName) => Query<CustomerEntity>("SELECT * FROM tblCustomers WHERE strCustName = @SQCustName", new { SQCustName = CustomerName }, Map);

        /// <summary>
        /// Returns the customers whose strParentCust is the given name, in name order.
        /// </summary>
        public IEnumerable<CustomerEntity> GetChildCustomers(string ParentCustomer) => Query<CustomerEntity>("SELECT * FROM tblCustomers WHERE strParentCust = @SQParent ORDER BY strCustName", new { SQParent = ParentCustomer }, Map);

        /// <summary>Customers matching the example's name and description (any part of them).</summary>
        public IEnumerable<CustomerEntity> GetCustomers(CustomerEntity customerEntity)
        {
            // A null example, or empty name and description, returns every customer. For example,
            // a name of "SM" alone returns each customer whose name contains "SM", whatever its
            // description.
            return Query<CustomerEntity>("SELECT * FROM tblCustomers WHERE (ISNULL(@SQName, '') = '' OR strCustName LIKE '%' + @SQName + '%') AND (ISNULL(@SQDesc, '') = '' OR strCustDesc LIKE '%' + @SQDesc + '%') ORDER BY strCustName",
                new { SQName = customerEntity?.CustomerName, SQDesc = customerEntity?.Description }, Map);
        }

        /// <summary>The customers that may be linked under the customer: active ones that are no parent themselves and are not the customer.</summary>
        public IEnumerable<CustomerEntity> GetLinkedCustomersForPicker(GetCustomerDataSetEntity getCustomerDataSetEntity)
        {
            // CustomerNumber is used when set, else CustNameInDB. A candidate must be unlinked or
            // already linked to this customer, and must not be a parent itself. This keeps the
            // hierarchy one level deep.
            return Query<CustomerEntity>("SELECT * FROM tblCustomers WHERE ISNULL(bitInactive, 0) = 0 AND strCustName <> @SQCustName AND NOT EXISTS (SELECT 1 FROM tblCustomers C WHERE C.strParentCust = tblCustomers.strCustName) " +
                "AND (ISNULL(strParentCust, '') = '' OR strParentCust = @SQCustName) ORDER BY strCustName", new { SQCustName = getCustomerDataSetEntity.CustomerNumber ?? getCustomerDataSetEntity.CustNameInDB ?? string.Empty }, Map);
        }

        /// <summary>Removes the customer with its exemptions, locations, targets, centres, contacts and item codes; one with transactions is refused.</summary>
        public string DeleteCustomer(string customerName)
        {
            // The transaction check runs before any delete, so a refused customer loses no rows.
            using (var db = Open(true))
            {
                var key = new { SQCustName = customerName };
                if (db.Scalar<int>("SELECT COUNT(*) FROM tblCustTrans WHERE strCustName = @SQCustName", key) > 0)
                    throw new InvalidOperationException("The customer " + customerName + " has transactions and cannot be deleted.");
                // The child tables are cleared before the customer row itself is deleted.
                foreach (string table in new[] { "tblCustomerEx", "tblCustomerExWT", "tblCustomerLoc", "tblCustomersT", "tblCustomerCenter", "tblCustomerContacts", "tblInvCust" })
                    db.Execute("DELETE FROM " + table + " WHERE strCustName = @SQCustName", key);
                db.Execute("DELETE FROM tblCustomers WHERE strCustName = @SQCustName", key);
                db.Commit();
            }
            // Success is the base class's result string. A refusal is thrown as an exception
            // rather than returned.
            return Success;
        }

        /// <summary>
        /// A null flag reads as false.
        /// </summary>
        public bool GetEnvironmentIntegration(string delMethodCode) => Scalar<bool>("SELECT ISNULL(bitEnableEnviron, 0) FROM tblDeliveryMethods WHERE strDelMethodCode = @SQCode", new { SQCode = delMethodCode });

        /// <summary>
        /// The highest customer name of the length that starts with the text (isStartWith), else
        /// ends with it: the number the next generated name counts on from.
        /// </summary>
        public string GetCustomerName(bool isStartWith, string startWith, int length)
        {
            // Fixing the length makes the string MAX follow numeric order when the counter is
            // zero-padded. With text "AB" and length 6, "AB0100" sorts above "AB0099". Null from
            // MAX becomes an empty string.
            return Scalar<string>("SELECT MAX(strCustName) FROM tblCustomers WHERE LEN(strCustName) = @SQLength AND ((@SQStart = 1 AND strCustName LIKE @SQText + '%') OR (@SQStart = 0 AND strCustName LIKE '%' + @SQText))",
                new { SQLength = length, SQStart = isStartWith, SQText = startWith ?? string.Empty }) ?? string.Empty;
        }

        /// <summary>
        /// The next free customer number: the text followed (alpha first segment "A") or preceded
        /// by a counter of the format's width, one above the highest in use.
        /// </summary>
        public string GeneratedCustNumber(string startText, string custNameSeg1Type, string format)
        {
            // The format's length is the counter's width. The format "0000" gives width 4 and, at
            // the ToString call below, zero-padding to 4 digits.
            int width = format.Length;
            bool alphaFirst = custNameSeg1Type == "A";
            // Only names of exactly text plus width characters are read. The counter is parsed
            // from after the text, or from before it when the counter leads, and an unparsable
            // counter counts as 0. For example, "CU0007" and "CU0012" give 12, so the next is 13
            // and the result "CU0013". With no matching names, DefaultIfEmpty gives 0, so the
            // result is "CU0001".
            int next = Values<string>(alphaFirst ? "SELECT strCustName FROM tblCustomers WHERE LEN(strCustName) = @SQLength AND strCustName LIKE @SQText + '%'" : "SELECT strCustName FROM tblCustomers WHERE LEN(strCustName) = @SQLength AND strCustName LIKE '%' + @SQText",
                    new { SQLength = startText.Length + width, SQText = startText })
                .Select(name => int.TryParse(alphaFirst ? name.Substring(startText.Length) : name.Substring(0, width), out int number) ? number : 0)
                .DefaultIfEmpty(0).Max() + 1;
            string counter = next.ToString(format);
            return alphaFirst ? startText + counter : counter + startText;
        }

        public string InsertUpdateCustomerContacts(CustomerContactsEntity customerContactsEntity)
        {
            // The insert appends lngID= to this map, while the upsert keys its row on lngID.
            const string ContactMap = "strCustName=CustomerName,strTel=Telephone,strCell=CellPhone,intJobTitle=,imgPicture=Picture,lngID=ID";
            using (var db = Open(true))
            {
                // An edit whose ID is still 0 is inserted as a new contact rather than upserted.
                if (customerContactsEntity.IsEdit && customerContactsEntity.ID != 0)
                    db.Upsert("tblCustomerContacts", "lngID", customerContactsEntity, ContactMap);
                else
                    db.Insert("tblCustomerContacts", customerContactsEntity, ContactMap + ",lngID=");
                db.Commit();
            }
            return Success;
        }

        /// <summary>The files kept with the customer.</summary>
        public IEnumerable<CustomSalesPersonFEntity> GetCustomerFilesList(string CustomerName)
        {
            // The files share CustomSalesPersonFEntity, so the customer name is mapped onto its
            // VendName property.
            return Query<CustomSalesPersonFEntity>("SELECT * FROM tblCustomerF WHERE strCustName = @SQCustName ORDER BY strFileName", new { SQCustName = CustomerName }, "strCustName=VendName,imgFile=ImageFile,dteModified=Modified,intSize=Size");
        }

        /// <summary>
        /// Saves the customer (renamed from OldName when it was), with its tax exemptions, delivery
        /// locations, sales targets, profit centre, files and item codes, in one transaction.
        /// </summary>
        public string SaveAddEditCustomerDetails(CustomerDetailEntity customerDetailEntity)
        {
            var customer = customerDetailEntity;
            var key = new { SQCustName = customer.CustomerName };
            using (var db = Open(true))
            {
                // The rename runs first so that every later statement, including the upsert keyed
                // on strCustName, finds the rows under the new name. Besides strCustName,
                // customers' strParentCust links to the old name are moved too.
                if (!string.IsNullOrEmpty(customer.OldName) && customer.OldName != customer.CustomerName)
                {
                    foreach (string table in new[] { "tblCustomers", "tblCustomerEx", "tblCustomerExWT", "tblCustomerLoc", "tblCustomersT", "tblCustomerCenter", "tblCustomerContacts", "tblInvCust", "tblCustomerF", "tblCustTrans", "tblCustPay" })
                        db.Execute("UPDATE " + table + " SET strCustName = @SQCustName WHERE strCustName = @SQOld", new { SQCustName = customer.CustomerName, SQOld = customer.OldName });
                    db.Execute("UPDATE tblCustomers SET strParentCust = @SQCustName WHERE strParentCust = @SQOld", new { SQCustName = customer.CustomerName, SQOld = customer.OldName });
                }
                // The upsert maps every property in Map and the extra pairs, and dteUpdated is
                // then set from the database server's clock.
                db.Upsert("tblCustomers", "strCustName", customer, Map + ",strCustDesc=Description,dteUpdated=");
                db.Execute("UPDATE tblCustomers SET dteUpdated = GETDATE() WHERE strCustName = @SQCustName", key);
                // Each list that is null leaves its table untouched. An empty list deletes all of
                // the customer's rows in that table.
                SaveRows(db, "tblCustomerEx", key, customer.CustomerExList, "strCustName=CustName,strTaxName=TaxName", customer.CustomerName);
                SaveRows(db, "tblCustomerExWT", key, customer.CustomerExWTList, "strCustName=CustName,strTaxName=TaxName", customer.CustomerName);
                SaveRows(db, "tblCustomerLoc", key, customer.CustomerLocList, "strCustName=CustomerName,strLocName=LocationName", customer.CustomerName);
                SaveRows(db, "tblCustomersT", key, customer.CustomersTList, "strCustName=CustName", customer.CustomerName);
                SaveRows(db, "tblCustomerF", key, customer.FilesList, "strCustName=VendName,imgFile=ImageFile,dteModified=Modified,intSize=Size", customer.CustomerName);
                // The item codes follow the same rule as SaveRows: null keeps them, and any list,
                // even empty, replaces them. Each code is inserted under the customer's current
                // name.
                if (customer.CustomerItemsData != null)
                {
                    db.Execute("DELETE FROM tblInvCust WHERE strCustName = @SQCustName", key);
                    foreach (var item in customer.CustomerItemsData)
                        db.Execute("INSERT INTO tblInvCust (strPartNumber, strCustName, strItemCode, strItemDesc) VALUES (@strPartNumber, @strCustName, @strItemCode, @strItemDesc)",
                            new { strPartNumber = item.PartNumber, strCustName = customer.CustomerName, strItemCode = item.ItemCode, strItemDesc = item.ItemDesc });
                }
                // Unlike the lists, the profit centre is always cleared. A null or empty CenterID
                // therefore removes the customer's centre.
                db.Execute("DELETE FROM tblCustomerCenter WHERE strCustName = @SQCustName", key);
                if ((customer.CenterID ?? Guid.Empty) != Guid.Empty)
                    db.Execute("INSERT INTO tblCustomerCenter (strCustName, uidCenterID) VALUES (@SQCustName, @SQCenter)", new { SQCustName = customer.CustomerName, SQCenter = customer.CenterID });
                db.Commit();
            }
            return Success;
        }

        /// <summary>Replaces the customer's rows of the table by the list's, each given the customer's name (a list not sent leaves them as they are).</summary>
        private static void SaveRows<T>(Db db, string table, object key, IEnumerable<T> rows, string map, string customerName)
        {
            // Returning before the delete is what lets an unsent list keep its stored rows.
            if (rows == null) return;
            db.Execute("DELETE FROM " + table + " WHERE strCustName = @SQCustName", key);
            // Finds the property that the map pairs with strCustName. For
            // "strCustName=CustName,strTaxName=TaxName" it is "CustName". Each call in this class
            // passes a map with such a pair.
            string nameProperty = map.Split(',').First(p => p.StartsWith("strCustName=")).Split('=')[1];
            foreach (T row in rows)
            {
                // Stamps every row with the saved name by reflection, so rows sent under an old or
                // empty name are stored under the customer's current one.
                typeof(T).GetProperty(nameProperty).SetValue(row, customerName);
                db.Insert(table, row, map);
            }
        }

        /// <summary>How many transactions the customer has: once any, its currency stays.</summary>
        public int GetCustTransationID(string CustomerName) => Scalar<int>("SELECT COUNT(*) FROM tblCustTrans WHERE strCustName = @SQCustName", new { SQCustName = CustomerName });

        public CustomerCenterEntity GetCustomeCenters(string customerName)
        {
            // Joins the customer's centre link to tblCenters to return the centre's id and its
            // five level names.
            return Single<CustomerCenterEntity>("SELECT C.uidCenterID AS CenterID, C.strLvl1 AS Level1, C.strLvl2 AS Level2, C.strLvl3 AS Level3, C.strLvl4 AS Level4, C.strLvl5 AS Level5 FROM tblCustomerCenter CC INNER JOIN tblCenters C ON C.uidCenterID = CC.uidCenterID WHERE CC.strCustName = @SQCustName",
                new { SQCustName = customerName });
        }

        public string ExcludeCustomerFromCommission(string customerName, bool isExcludeFromCommission)
        {
            // Deleting first and then inserting only when excluded leaves at most one exclusion
            // row for the customer. The two statements run separately, not on a connection from
            // Open(true).
            Execute("DELETE FROM tblCustomerExclCommission WHERE strCustName = @SQCustName", new { SQCustName = customerName });
            if (isExcludeFromCommission)
                Execute("INSERT INTO tblCustomerExclCommission (strCustName) VALUES (@SQCustName)", new { SQCustName = customerName });
            return Success;
        }

        /// <summary>
        /// Counts the exact name, so a result above zero means the name is already in use.
        /// </summary>
        public int GetCustomersCount(string customerName) => Scalar<int>("SELECT COUNT(*) FROM tblCustomers WHERE strCustName = @SQCustName", new { SQCustName = customerName });

        /// <summary>
        /// True only when a row with that lngID was removed.
        /// </summary>
        public bool DeleteCustomerItem(long itemId) => Execute("DELETE FROM tblInvCust WHERE lngID = @SQID", new { SQID = itemId }) > 0;

        public IEnumerable<InvCustomerEntity> GetCustomersImportItems(string customerName)
        {
            // The LEFT JOIN keeps codes whose part number has no tblInv row; their Desc is then
            // null.
            return Query<InvCustomerEntity>("SELECT C.lngID AS ID, C.strPartNumber, I.strDesc AS [Desc], C.strItemCode, C.strItemDesc FROM tblInvCust C LEFT JOIN tblInv I ON I.strPartNumber = C.strPartNumber WHERE C.strCustName = @SQCustName ORDER BY C.strPartNumber",
                new { SQCustName = customerName });
        }

        /// <summary>Keeps a terminal's customer save (as JSON) until it is sent on to the head office.</summary>
        public string SaveOfflineCustomerData(string customerDetailEntity)
        {
            // intSyncStatus is left unset, so the new row passes GetOfflineCustomerData's
            // ISNULL(intSyncStatus, 0) <> 1 test until it is marked 1.
            Execute("INSERT INTO tblOfflineCustomerDT (strCustomerData, dteCreated) VALUES (@SQData, GETDATE())", new { SQData = customerDetailEntity });
            return Success;
        }

        /// <summary>The kept customer saves not yet sent on (intSyncStatus 1 once sent), oldest first.</summary>
        public IEnumerable<OfflineCustomerDTEntity> GetOfflineCustomerData()
        {
            return Query<OfflineCustomerDTEntity>("SELECT lngID AS Id, strCustomerData AS CustomerData FROM tblOfflineCustomerDT WHERE ISNULL(intSyncStatus, 0) <> 1 ORDER BY lngID");
        }

        /// <summary>
        /// Returns the active codes, in order, that GetEnvironmentIntegration accepts.
        /// </summary>
        public IEnumerable<string> GetCustomerDeliveryMethods() => Values<string>("SELECT strDelMethodCode FROM tblDeliveryMethods WHERE ISNULL(bitInactive, 0) = 0 ORDER BY strDelMethodCode");
    }
}
