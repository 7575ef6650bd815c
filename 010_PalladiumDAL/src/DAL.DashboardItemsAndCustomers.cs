/*
 * Wraps a set of SQL Server stored procedures, plus two inline MAX queries, behind methods that
 * take filter values and return the data the server sends back. Each method gets a connection from
 * General.OpenConnection using the instance's _connectionString, binds its arguments as named
 * parameters and runs one command. Table-returning methods fill a DataSet through a SqlDataAdapter
 * and return only its first table. The two date methods use ExecuteScalar and turn an empty result
 * into null. Methods share only the connection string and whatever General keeps, so they can be
 * called in any order, and each failure path disposes the command and connection, calls
 * General.CloseConnection and rethrows.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace Palladium.DAL
{
    public partial class DAL
    {
        public DataTable GetPurchasesMixData(bool blnIsAllVendorCategory,
        bool blnIsAllVendor, bool blnIsAllItemCategory,
        string strItemCategory, string strVendName, string strVendCategory,
        DateTime dtpPurJournalStartDate, DateTime dtpPurJournalEndDate)
        {
            // The try wraps both using blocks. An exception therefore leaves them, disposing the
            // command and connection, before the catch runs.
            try
            {
                // Disposing the connection at the end of this block closes it on both return and
                // throw. The returned DataTable is already filled, so it stays usable after the
                // connection is gone.
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    // With CommandType.StoredProcedure the command text is the procedure name
                    // only. SQL text placed here would be looked up as a procedure name.
                    using (SqlCommand lcomm = new SqlCommand("prGetPurchasesMixData", lconn))
                    {
                        lcomm.CommandType = CommandType.StoredProcedure;

                        // Parameters are bound by name, so the order of these calls does not
                        // matter. Each name must match the procedure's declaration exactly,
                        // including its prefix. AddWithValue infers the SQL type from the .NET
                        // value: bool becomes bit, string becomes nvarchar sized to the value, and
                        // DateTime becomes datetime.
                        lcomm.Parameters.AddWithValue("@IsAllVendorCategory", blnIsAllVendorCategory);
                        lcomm.Parameters.AddWithValue("@IsAllVendor", blnIsAllVendor);
                        // A null string leaves the parameter's Value null. SqlClient treats that
                        // as not supplied rather than as SQL NULL, so the procedure uses its
                        // declared default or fails if it has none. This holds for every string
                        // parameter in these methods.
                        lcomm.Parameters.AddWithValue("@VendName", strVendName);
                        lcomm.Parameters.AddWithValue("@VendCategory", strVendCategory);
                        lcomm.Parameters.AddWithValue("@IsAllItemCategory", blnIsAllItemCategory);
                        lcomm.Parameters.AddWithValue("@ItemCategory", strItemCategory);
                        // The inferred datetime type only covers years 1753 to 9999. An unset
                        // DateTime (DateTime.MinValue) therefore raises an overflow error when
                        // Fill executes the command, not when the parameter is added.
                        lcomm.Parameters.AddWithValue("@PurJournalStartDate", dtpPurJournalStartDate);
                        lcomm.Parameters.AddWithValue("@PurJournalEndDate", dtpPurJournalEndDate);

                        // Fill adds one DataTable per result set the procedure returns, named
                        // Table, Table1 and so on.
                        DataSet result = new DataSet();
                        DataTable lresult = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter();
                        // The adapter runs on the command's own connection. Fill opens that
                        // connection only if it is closed, and in that case closes it again
                        // afterwards. Otherwise it leaves the connection's state unchanged.
                        da.SelectCommand = lcomm;

                        // All rows are buffered into the DataSet here. The data reader is finished
                        // before the method returns, and no reader is left open on the connection.
                        da.Fill(result);

                        // Only the first result set reaches the caller; any further ones are
                        // filled and then dropped with the DataSet. If the procedure returns no
                        // result set at all, Tables is empty and this index throws
                        // IndexOutOfRangeException, which passes through the catch like any
                        // database error.
                        return result.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                // When this runs, the command and the local connection have already been disposed
                // by the using blocks. General.CloseConnection is a separate static call whose
                // effect depends on General.
                General.CloseConnection();
                // The same exception object is rethrown, so callers see the original SqlException
                // or other type rather than a wrapper.
                throw ex;
            }
        }

        /// <summary>
        /// Takes the same arguments and follows the same flow as GetPurchasesMixData; only the
        /// procedure name differs. A change to the filter list has to be made in both methods, and
        /// in their procedures, to keep them in step.
        /// </summary>
        public DataTable GetPurchaseMixDataCurrentMonth(bool blnIsAllVendorCategory,
        bool blnIsAllVendor, bool blnIsAllItemCategory,
        string strItemCategory, string strVendName, string strVendCategory,
        DateTime dtpPurJournalStartDate, DateTime dtpPurJournalEndDate)
        {
            try
            {
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    // Which period logic runs is decided by the procedure called here. The start
                    // and end dates are still sent, and the procedure decides how to use them.
                    using (SqlCommand lcomm = new SqlCommand("prGetPurchaseMixDataCurrentMonth", lconn))
                    {
                        lcomm.CommandType = CommandType.StoredProcedure;

                        // The parameter names are identical to those in GetPurchasesMixData, so
                        // both procedures must declare the same eight names.
                        lcomm.Parameters.AddWithValue("@IsAllVendorCategory", blnIsAllVendorCategory);
                        lcomm.Parameters.AddWithValue("@IsAllVendor", blnIsAllVendor);
                        lcomm.Parameters.AddWithValue("@VendName", strVendName);
                        lcomm.Parameters.AddWithValue("@VendCategory", strVendCategory);
                        lcomm.Parameters.AddWithValue("@IsAllItemCategory", blnIsAllItemCategory);
                        lcomm.Parameters.AddWithValue("@ItemCategory", strItemCategory);
                        lcomm.Parameters.AddWithValue("@PurJournalStartDate", dtpPurJournalStartDate);
                        lcomm.Parameters.AddWithValue("@PurJournalEndDate", dtpPurJournalEndDate);

                        DataSet result = new DataSet();
                        DataTable lresult = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter();
                        da.SelectCommand = lcomm;

                        da.Fill(result);

                        return result.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Third member of the purchase-mix trio, with identical arguments. Callers pick the
        /// behaviour only by choosing which of the three methods to call.
        /// </summary>
        public DataTable GetPurchaseMixDataCurrentWeekOrCustom(bool blnIsAllVendorCategory,
        bool blnIsAllVendor, bool blnIsAllItemCategory,
        string strItemCategory, string strVendName, string strVendCategory,
        DateTime dtpPurJournalStartDate, DateTime dtpPurJournalEndDate)
        {
            try
            {
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    // The procedure name is the only difference from the two methods above.
                    using (SqlCommand lcomm = new SqlCommand("prGetPurchaseMixDataCurrentWeekOrCustom", lconn))
                    {
                        lcomm.CommandType = CommandType.StoredProcedure;

                        lcomm.Parameters.AddWithValue("@IsAllVendorCategory", blnIsAllVendorCategory);
                        lcomm.Parameters.AddWithValue("@IsAllVendor", blnIsAllVendor);
                        lcomm.Parameters.AddWithValue("@VendName", strVendName);
                        lcomm.Parameters.AddWithValue("@VendCategory", strVendCategory);
                        lcomm.Parameters.AddWithValue("@IsAllItemCategory", blnIsAllItemCategory);
                        lcomm.Parameters.AddWithValue("@ItemCategory", strItemCategory);
                        lcomm.Parameters.AddWithValue("@PurJournalStartDate", dtpPurJournalStartDate);
                        lcomm.Parameters.AddWithValue("@PurJournalEndDate", dtpPurJournalEndDate);

                        DataSet result = new DataSet();
                        DataTable lresult = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter();
                        da.SelectCommand = lcomm;

                        da.Fill(result);

                        return result.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Takes no arguments, so the contents and shape of the table depend entirely on
        /// prGetActiveProjectsDataMain.
        /// </summary>
        public DataTable GetActiveProjectsDataMain()
        {
            try
            {
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand lcomm = new SqlCommand("prGetActiveProjectsDataMain", lconn))
                    {
                        // No parameters are added. If the procedure later declares one without a
                        // default, this call fails at Fill.
                        lcomm.CommandType = CommandType.StoredProcedure;

                        DataSet result = new DataSet();
                        DataTable lresult = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter();
                        da.SelectCommand = lcomm;

                        da.Fill(result);

                        return result.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Detail query for one project. The project number and two integer type codes are passed
        /// through as given. No range check happens here, so what an unknown code does is up to the
        /// procedure.
        /// </summary>
        public DataTable GetActiveProjectsDataSub(string strProjectNumber, int intPayType, int intRecType)
        {
            try
            {
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand lcomm = new SqlCommand("prGetActiveProjectsDataSub", lconn))
                    {
                        lcomm.CommandType = CommandType.StoredProcedure;

                        // @SQProjNum goes as nvarchar sized to the string, and the two codes go as
                        // int.
                        lcomm.Parameters.AddWithValue("@SQProjNum", strProjectNumber);
                        lcomm.Parameters.AddWithValue("@SQPayType", intPayType);
                        lcomm.Parameters.AddWithValue("@SQRecType", intRecType);

                        DataSet result = new DataSet();
                        DataTable lresult = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter();
                        da.SelectCommand = lcomm;

                        da.Fill(result);

                        return result.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Sends a warehouse journal window to prGetOpenPickTicketsData. Nothing here checks that
        /// the start precedes the end or swaps them; the procedure decides how such a window is
        /// treated.
        /// </summary>
        public DataTable GetOpenPickTicketsData(DateTime dtpWHJournalStartDate, DateTime dtpWHJournalEndDate)
        {
            try
            {
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand lcomm = new SqlCommand("prGetOpenPickTicketsData", lconn))
                    {
                        lcomm.CommandType = CommandType.StoredProcedure;

                        // Both dates go as datetime, with the time of day kept as passed, so a
                        // caller passing midnight values gets exactly midnight boundaries.
                        lcomm.Parameters.AddWithValue("@WHJournalStartDate", dtpWHJournalStartDate);
                        lcomm.Parameters.AddWithValue("@WHJournalEndDate", dtpWHJournalEndDate);

                        DataSet result = new DataSet();
                        DataTable lresult = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter();
                        da.SelectCommand = lcomm;

                        da.Fill(result);

                        return result.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Counterpart of GetOpenPickTicketsData for closed tickets. Its parameter names carry a
        /// WHCPT prefix instead of WH, and they must stay as written to match
        /// prGetClosedPickTicketsData.
        /// </summary>
        public DataTable GetClosedPickTicketsData(DateTime dtpWHCPTJournalStartDate, DateTime dtpWHCPTJournalEndDate)
        {
            try
            {
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand lcomm = new SqlCommand("prGetClosedPickTicketsData", lconn))
                    {
                        lcomm.CommandType = CommandType.StoredProcedure;

                        // Uses the same datetime range limits as every DateTime parameter in these
                        // methods.
                        lcomm.Parameters.AddWithValue("@WHCPTJournalStartDate", dtpWHCPTJournalStartDate);
                        lcomm.Parameters.AddWithValue("@WHCPTJournalEndDate", dtpWHCPTJournalEndDate);

                        DataSet result = new DataSet();
                        DataTable lresult = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter();
                        da.SelectCommand = lcomm;

                        da.Fill(result);

                        return result.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        public DataTable GetTopSalesItemByValueData(bool blnIsAllWarehouse, int intViewTop, string strLocation, DateTime dtpStartDate, DateTime dtpEndDate)
        {
            try
            {
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand lcomm = new SqlCommand("prGetTopSalesItemByValueData", lconn))
                    {
                        lcomm.CommandType = CommandType.StoredProcedure;

                        // strLocation is sent even when blnIsAllWarehouse is true. The flag, not
                        // an empty location, is what the procedure receives as the all-warehouses
                        // switch.
                        lcomm.Parameters.AddWithValue("@IsAllWarehouse", blnIsAllWarehouse);
                        lcomm.Parameters.AddWithValue("@ViewTop", intViewTop);
                        lcomm.Parameters.AddWithValue("@SQLocation", strLocation);
                        lcomm.Parameters.AddWithValue("@SQStart", dtpStartDate);
                        lcomm.Parameters.AddWithValue("@SQEnd", dtpEndDate);

                        DataSet result = new DataSet();
                        DataTable lresult = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter();
                        da.SelectCommand = lcomm;

                        da.Fill(result);

                        return result.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        public DataTable GetTopSalesItemByQtyData(bool blnIsAllWarehouse, int intViewTop, string strLocation, int intModuleId, DateTime dtpAsAt)
        {
            try
            {
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand lcomm = new SqlCommand("prGetTopSalesItemByQtyData", lconn))
                    {
                        lcomm.CommandType = CommandType.StoredProcedure;

                        // The first three parameters share names with the value and margin
                        // queries; the last two are specific to prGetTopSalesItemByQtyData.
                        lcomm.Parameters.AddWithValue("@IsAllWarehouse", blnIsAllWarehouse);
                        lcomm.Parameters.AddWithValue("@ViewTop", intViewTop);
                        lcomm.Parameters.AddWithValue("@SQLocation", strLocation);
                        lcomm.Parameters.AddWithValue("@SQSalesModuleId", intModuleId);
                        lcomm.Parameters.AddWithValue("@AsAt", dtpAsAt);

                        DataSet result = new DataSet();
                        DataTable lresult = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter();
                        da.SelectCommand = lcomm;

                        da.Fill(result);

                        return result.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Sends exactly the same five parameters as GetTopSalesItemByValueData. The ranking by
        /// margin happens entirely inside prGetTopSalesItemByMarginData.
        /// </summary>
        public DataTable GetTopSalesItemByMarginData(bool blnIsAllWarehouse, int intViewTop, string strLocation, DateTime dtpStartDate, DateTime dtpEndDate)
        {
            try
            {
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand lcomm = new SqlCommand("prGetTopSalesItemByMarginData", lconn))
                    {
                        lcomm.CommandType = CommandType.StoredProcedure;

                        // A signature change made to one of the value or margin methods has to be
                        // repeated in the other to keep their parameter lists aligned.
                        lcomm.Parameters.AddWithValue("@IsAllWarehouse", blnIsAllWarehouse);
                        lcomm.Parameters.AddWithValue("@ViewTop", intViewTop);
                        lcomm.Parameters.AddWithValue("@SQLocation", strLocation);
                        lcomm.Parameters.AddWithValue("@SQStart", dtpStartDate);
                        lcomm.Parameters.AddWithValue("@SQEnd", dtpEndDate);

                        DataSet result = new DataSet();
                        DataTable lresult = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter();
                        da.SelectCommand = lcomm;

                        da.Fill(result);

                        return result.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Quantity lookup filtered either to one warehouse or to all of them, depending on how the
        /// procedure reads the flag and name.
        /// </summary>
        public DataTable GetItemQuantityData(bool blnIsAllWarehouse, string strWarehouse)
        {
            try
            {
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand lcomm = new SqlCommand("prGetItemQuantityData", lconn))
                    {
                        lcomm.CommandType = CommandType.StoredProcedure;

                        // The warehouse name goes as @SQWarehouse here but as @SQLocation in the
                        // top-sales queries. The names are not interchangeable between procedures.
                        lcomm.Parameters.AddWithValue("@IsAllWarehouse", blnIsAllWarehouse);
                        lcomm.Parameters.AddWithValue("@SQWarehouse", strWarehouse);

                        DataSet result = new DataSet();
                        DataTable lresult = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter();
                        da.SelectCommand = lcomm;

                        da.Fill(result);

                        return result.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Report query with three all-or-one switches, for item category, item and warehouse, each
        /// paired with a string filter, plus a date range.
        /// </summary>
        public DataTable GetItemSalesReportData(bool blnIsAllItemCategory,
        bool blnIsAllItem, bool blnIsAllWarehouse,
        string strPartNumber, string strPartCategory, string strWarehouse,
        DateTime dtpStartDate, DateTime dtpEndDate)
        {
            try
            {
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand lcomm = new SqlCommand("prGetItemSalesReportData", lconn))
                    {
                        lcomm.CommandType = CommandType.StoredProcedure;

                        // The parameters are added in a different order from the method's
                        // arguments, which is harmless because binding is by name.
                        lcomm.Parameters.AddWithValue("@IsAllItemCategory", blnIsAllItemCategory);
                        lcomm.Parameters.AddWithValue("@IsAllItem", blnIsAllItem);
                        lcomm.Parameters.AddWithValue("@SQPartNumber", strPartNumber);
                        lcomm.Parameters.AddWithValue("@SQPartCategory", strPartCategory);
                        lcomm.Parameters.AddWithValue("@IsAllWarehouse", blnIsAllWarehouse);
                        lcomm.Parameters.AddWithValue("@SQWarehouse", strWarehouse);
                        // The range goes as @SQStart and @SQEnd, the same names the top-sales
                        // procedures use.
                        lcomm.Parameters.AddWithValue("@SQStart", dtpStartDate);
                        lcomm.Parameters.AddWithValue("@SQEnd", dtpEndDate);

                        DataSet result = new DataSet();
                        DataTable lresult = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter();
                        da.SelectCommand = lcomm;

                        da.Fill(result);

                        return result.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Item list for a user. Two bool switches and the user name are forwarded untouched.
        /// </summary>
        public DataTable GetItemsData(bool blnBPToolsMode, bool blnInvSortDescription, string strUserName)
        {
            try
            {
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand lcomm = new SqlCommand("prGetItemsData", lconn))
                    {
                        lcomm.CommandType = CommandType.StoredProcedure;

                        // The arguments are listed as mode, sort flag, user, but added as mode,
                        // user, sort flag. Binding by name makes this order irrelevant.
                        lcomm.Parameters.AddWithValue("@BPToolsMode", blnBPToolsMode);
                        lcomm.Parameters.AddWithValue("@SQUserName", strUserName);
                        lcomm.Parameters.AddWithValue("@InvSortDescription", blnInvSortDescription);

                        DataSet result = new DataSet();
                        DataTable lresult = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter();
                        da.SelectCommand = lcomm;

                        da.Fill(result);

                        return result.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Parameterless lookup returning the first table produced by prGetWarehouseData.
        /// </summary>
        public DataTable GetWarehouseData()
        {
            try
            {
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand lcomm = new SqlCommand("prGetWarehouseData", lconn))
                    {
                        // As with GetActiveProjectsDataMain, the procedure must accept being
                        // called with no arguments.
                        lcomm.CommandType = CommandType.StoredProcedure;

                        DataSet result = new DataSet();
                        DataTable lresult = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter();
                        da.SelectCommand = lcomm;

                        da.Fill(result);

                        return result.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Item list narrowed by category unless the all-categories flag tells the procedure
        /// otherwise.
        /// </summary>
        public DataTable GetInventoryItems(bool blnIsAllItemCategory, string strItemCategory)
        {
            try
            {
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand lcomm = new SqlCommand("prGetInventoryItems", lconn))
                    {
                        lcomm.CommandType = CommandType.StoredProcedure;

                        // The category string is sent even when the flag is true, and as not
                        // supplied when it is null.
                        lcomm.Parameters.AddWithValue("@IsAllItemCategory", blnIsAllItemCategory);
                        lcomm.Parameters.AddWithValue("@SQItemCategory", strItemCategory);

                        DataSet result = new DataSet();
                        DataTable lresult = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter();
                        da.SelectCommand = lcomm;

                        da.Fill(result);

                        return result.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Optional arguments let callers leave out the id and employee number. Unlike every other
        /// method here, those two parameters are then not sent at all, so the procedure's own
        /// defaults apply.
        /// </summary>
        public DataTable GetInventoryItemsBudget(bool IsEditMode, long lngId = 0, string strEmpNumber = "", Boolean bitManual = false)
        {
            try
            {
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand lcomm = new SqlCommand("prGetInventoryItemsBudget", lconn))
                    {
                        lcomm.CommandType = CommandType.StoredProcedure;

                        // Always sent, so the procedure always receives an explicit edit-mode bit.
                        lcomm.Parameters.AddWithValue("@SQIsEditMode", IsEditMode);
                        // Zero means no id, and the parameter is left off entirely. For example,
                        // GetInventoryItemsBudget(true) sends only @SQIsEditMode=1 and
                        // @SQbitManual=0, while GetInventoryItemsBudget(true, 42) also sends
                        // @SQlngId=42 as bigint. Because zero is the marker, an id of zero can
                        // never be passed to the procedure.
                        if (lngId != 0) { lcomm.Parameters.AddWithValue("@SQlngId", lngId); }
                        // Null, empty and whitespace-only employee numbers are all omitted in the
                        // same way, so "  " behaves like the default "". A non-blank value is sent
                        // untrimmed: " E1 " keeps its spaces.
                        if (!string.IsNullOrWhiteSpace(strEmpNumber)) { lcomm.Parameters.AddWithValue("@SQstrEmpNumber", strEmpNumber); }
                        // Unlike the two conditional parameters above, @SQbitManual is sent every
                        // time, including when it is false.
                        lcomm.Parameters.AddWithValue("@SQbitManual", bitManual);

                        DataSet result = new DataSet();
                        DataTable lresult = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter();
                        da.SelectCommand = lcomm;

                        da.Fill(result);

                        return result.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Returns the newest dteLastUpdated in tblVendors, or null when there is no value to
        /// report.
        /// </summary>
        public DateTime? GetMaxLastUpdatedDateOfVendors()
        {
            try
            {
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    // Uses inline SQL rather than a procedure. The NOLOCK hint reads without
                    // taking shared locks, so the maximum can include rows written by transactions
                    // that have not committed yet.
                    using (SqlCommand lcomm = new SqlCommand("SELECT MAX(dteLastUpdated) FROM tblVendors (NOLOCK)", lconn))
                    {
                        // CommandType.Text is needed here because the command string is a query,
                        // not a procedure name.
                        lcomm.CommandType = CommandType.Text;

                        // ExecuteScalar returns the first column of the first row. MAX over an
                        // empty table, or over a column holding only NULLs, still produces one row
                        // whose value is DBNull.Value. A plain null would come back only if no row
                        // were returned.
                        object lvalue = lcomm.ExecuteScalar();
                        // Both empty forms become null, so callers can test HasValue without
                        // knowing which one occurred.
                        if (lvalue == null || lvalue == DBNull.Value) { return null; }
                        // Convert.ToDateTime unboxes the datetime read from the server. SqlClient
                        // gives it DateTimeKind.Unspecified, so no time zone is implied.
                        return Convert.ToDateTime(lvalue);
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Same pattern as GetMaxLastUpdatedDateOfVendors, but against tblCustomers. The column
        /// there is dteUpdated, not dteLastUpdated, and each name must match its own table.
        /// </summary>
        public DateTime? GetMaxLastUpdatedDateOfCustomers()
        {
            try
            {
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    // The same NOLOCK behaviour applies, so the result can include uncommitted
                    // changes.
                    using (SqlCommand lcomm = new SqlCommand("SELECT MAX(dteUpdated) FROM tblCustomers (NOLOCK)", lconn))
                    {
                        lcomm.CommandType = CommandType.Text;

                        object lvalue = lcomm.ExecuteScalar();
                        // Empty tables and all-NULL columns both map to null, as in the vendor
                        // method.
                        if (lvalue == null || lvalue == DBNull.Value) { return null; }
                        return Convert.ToDateTime(lvalue);
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Customer list narrowed by an all-or-one category switch and a category name.
        /// </summary>
        public DataTable GetCustomersData(bool blnIsAllCustomerCategory, string strCustomerCategory)
        {
            try
            {
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand lcomm = new SqlCommand("prGetCustomersData", lconn))
                    {
                        lcomm.CommandType = CommandType.StoredProcedure;

                        // The category goes as @SQCustCategory, while the AR and sales methods
                        // below send a category as @CustCategory or @SOQuotesCustCategory. Each
                        // name must match its own procedure.
                        lcomm.Parameters.AddWithValue("@IsAllCustomerCategory", blnIsAllCustomerCategory);
                        lcomm.Parameters.AddWithValue("@SQCustCategory", strCustomerCategory);

                        DataSet result = new DataSet();
                        DataTable lresult = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter();
                        da.SelectCommand = lcomm;

                        da.Fill(result);

                        return result.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Open-order query filtered by customer category, customer name and a required-date
        /// window.
        /// </summary>
        public DataTable GetAROpenOrdersData(bool blnIsAllCustomerCategory,
        bool blnIsAllCustomer, string strCustName, string strCustCategory,
        DateTime dtpSORequiredStartDate, DateTime dtpSORequiredEndDate)
        {
            try
            {
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand lcomm = new SqlCommand("prGetAROpenOrdersData", lconn))
                    {
                        lcomm.CommandType = CommandType.StoredProcedure;

                        // The window is sent as @SORequiredStartDate and @SORequiredEndDate. It is
                        // applied to whatever date the procedure compares against; this method
                        // only forwards the values.
                        lcomm.Parameters.AddWithValue("@IsAllCustomerCategory", blnIsAllCustomerCategory);
                        lcomm.Parameters.AddWithValue("@IsAllCustomer", blnIsAllCustomer);
                        lcomm.Parameters.AddWithValue("@CustName", strCustName);
                        lcomm.Parameters.AddWithValue("@CustCategory", strCustCategory);
                        lcomm.Parameters.AddWithValue("@SORequiredStartDate", dtpSORequiredStartDate);
                        lcomm.Parameters.AddWithValue("@SORequiredEndDate", dtpSORequiredEndDate);

                        DataSet result = new DataSet();
                        DataTable lresult = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter();
                        da.SelectCommand = lcomm;

                        da.Fill(result);

                        return result.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        public DataTable GetAROpenQuotesData(bool blnIsAllCustomerCategory, bool blnIsAllCustomer, string strCustName, string strCustCategory, DateTime dtpStartDate, DateTime dtpEndDate)
        {
            try
            {
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand lcomm = new SqlCommand("prGetAROpenQuotesData", lconn))
                    {
                        lcomm.CommandType = CommandType.StoredProcedure;

                        lcomm.Parameters.AddWithValue("@IsAllCustomerCategory", blnIsAllCustomerCategory);
                        lcomm.Parameters.AddWithValue("@IsAllCustomer", blnIsAllCustomer);
                        // Parameter lines copied from the open-orders method would not bind here,
                        // because the names differ.
                        lcomm.Parameters.AddWithValue("@SOQuotesCustName", strCustName);
                        lcomm.Parameters.AddWithValue("@SOQuotesCustCategory", strCustCategory);
                        lcomm.Parameters.AddWithValue("@SOQuotesStartDate", dtpStartDate);
                        lcomm.Parameters.AddWithValue("@SOQuotesEndDate", dtpEndDate);

                        DataSet result = new DataSet();
                        DataTable lresult = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter();
                        da.SelectCommand = lcomm;

                        da.Fill(result);

                        return result.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Sales query with the same customer filters as the open-orders method and a sales journal
        /// date range.
        /// </summary>
        public DataTable GetSalesData(bool blnIsAllCustomerCategory, bool blnIsAllCustomer, string strCustName, string strCustCategory, DateTime dtpStartDate, DateTime dtpEndDate)
        {
            try
            {
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand lcomm = new SqlCommand("prGetSalesData", lconn))
                    {
                        lcomm.CommandType = CommandType.StoredProcedure;

                        // The names match GetSalesMixData for the shared filters, so the two
                        // procedures must agree on @CustName, @CustCategory and the SalesJournal
                        // date names.
                        lcomm.Parameters.AddWithValue("@IsAllCustomerCategory", blnIsAllCustomerCategory);
                        lcomm.Parameters.AddWithValue("@IsAllCustomer", blnIsAllCustomer);
                        lcomm.Parameters.AddWithValue("@CustName", strCustName);
                        lcomm.Parameters.AddWithValue("@CustCategory", strCustCategory);
                        lcomm.Parameters.AddWithValue("@SalesJournalStartDate", dtpStartDate);
                        lcomm.Parameters.AddWithValue("@SalesJournalEndDate", dtpEndDate);

                        DataSet result = new DataSet();
                        DataTable lresult = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter();
                        da.SelectCommand = lcomm;

                        da.Fill(result);

                        return result.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Sales-side counterpart of GetPurchasesMixData: customer flags and filters replace the
        /// vendor ones, and the item-category switch and filter are the same.
        /// </summary>
        public DataTable GetSalesMixData(bool blnIsAllCustomerCategory,
        bool blnIsAllCustomer, bool blnIsAllItemCategory,
        string strItemCategory, string strCustName, string strCustCategory,
        DateTime dtpStartDate, DateTime dtpEndDate)
        {
            try
            {
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand lcomm = new SqlCommand("prGetSalesMixData", lconn))
                    {
                        lcomm.CommandType = CommandType.StoredProcedure;

                        // The item-category flag is added third here, whereas the purchase-mix
                        // methods add it fifth. Binding by name makes this order irrelevant.
                        lcomm.Parameters.AddWithValue("@IsAllCustomerCategory", blnIsAllCustomerCategory);
                        lcomm.Parameters.AddWithValue("@IsAllCustomer", blnIsAllCustomer);
                        lcomm.Parameters.AddWithValue("@IsAllItemCategory", blnIsAllItemCategory);
                        lcomm.Parameters.AddWithValue("@ItemCategory", strItemCategory);
                        lcomm.Parameters.AddWithValue("@CustName", strCustName);
                        lcomm.Parameters.AddWithValue("@CustCategory", strCustCategory);
                        lcomm.Parameters.AddWithValue("@SalesJournalStartDate", dtpStartDate);
                        lcomm.Parameters.AddWithValue("@SalesJournalEndDate", dtpEndDate);

                        DataSet result = new DataSet();
                        DataTable lresult = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter();
                        da.SelectCommand = lcomm;

                        da.Fill(result);

                        return result.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        public DataTable GetDueBalancesDataDocumentDate(bool blnIsAllCustomerCategory,
        bool blnIsAllCustomer, string strCustName, string strCustCategory,
        DateTime dtpFromDate, string strUserName)
        {
            try
            {
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand lcomm = new SqlCommand("prGetDueBalancesDataDocumentDate", lconn))
                    {
                        lcomm.CommandType = CommandType.StoredProcedure;

                        // The customer filters use the same names as the open-orders method.
                        lcomm.Parameters.AddWithValue("@IsAllCustomerCategory", blnIsAllCustomerCategory);
                        lcomm.Parameters.AddWithValue("@IsAllCustomer", blnIsAllCustomer);
                        lcomm.Parameters.AddWithValue("@CustName", strCustName);
                        lcomm.Parameters.AddWithValue("@CustCategory", strCustCategory);
                        lcomm.Parameters.AddWithValue("@FromDate", dtpFromDate);
                        lcomm.Parameters.AddWithValue("@SQUserName", strUserName);

                        DataSet result = new DataSet();
                        DataTable lresult = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter();
                        da.SelectCommand = lcomm;

                        da.Fill(result);

                        return result.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Takes the same arguments and binds the same parameters as
        /// GetDueBalancesDataDocumentDate, but calls prGetDueBalancesDataDueDate. The choice
        /// between the two is made only by which method the caller invokes.
        /// </summary>
        public DataTable GetDueBalancesDataDueDate(bool blnIsAllCustomerCategory,
        bool blnIsAllCustomer, string strCustName, string strCustCategory,
        DateTime dtpFromDate, string strUserName)
        {
            try
            {
                using (SqlConnection lconn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand lcomm = new SqlCommand("prGetDueBalancesDataDueDate", lconn))
                    {
                        lcomm.CommandType = CommandType.StoredProcedure;

                        // The parameter list is identical to the method above, so a change to one
                        // must be repeated in the other.
                        lcomm.Parameters.AddWithValue("@IsAllCustomerCategory", blnIsAllCustomerCategory);
                        lcomm.Parameters.AddWithValue("@IsAllCustomer", blnIsAllCustomer);
                        lcomm.Parameters.AddWithValue("@CustName", strCustName);
                        lcomm.Parameters.AddWithValue("@CustCategory", strCustCategory);
                        lcomm.Parameters.AddWithValue("@FromDate", dtpFromDate);
                        lcomm.Parameters.AddWithValue("@SQUserName", strUserName);

                        DataSet result = new DataSet();
                        DataTable lresult = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter();
                        da.SelectCommand = lcomm;

                        da.Fill(result);

                        return result.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }
    }
}
