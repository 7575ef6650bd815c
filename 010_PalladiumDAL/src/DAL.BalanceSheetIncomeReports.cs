/*
 * Runs SQL Server stored procedures for the balance sheet, budget balance sheet, comparative
 * balance sheet, income and business reports, and returns the first result set of each as a
 * DataTable. Every method follows the same path. It gets a connection from General.OpenConnection
 * using the class's _connectionString and builds a SqlCommand of type StoredProcedure. It then
 * binds its arguments by parameter name, fills a new DataSet through a SqlDataAdapter and returns
 * Tables[0]. The methods share only the connection string, so they can be called in any order.
 * When any step fails, General.CloseConnection is called and the same exception is thrown again to
 * the caller.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Windows;

namespace Palladium.DAL
{
    public partial class DAL
    {
        #region ucRptBudgetBalanceSheet_2_3

        public DataTable ucRptBudgetBalanceSheet_2_3(DateTime dtpStart_DateTime, DateTime dtpFinish_DateTime, int oAccountLegendRev_GLNumberFrom, int oAccountLegendRev_GLNumberTo, int oAccountLegendExp_GLNumberFrom, int oAccountLegendExp_GLNumberTo, Guid _uidYearID)
        {
            // Opening the connection is inside the try, so a failure to connect also reaches the
            // catch block below.
            try
            {
                // Both using blocks dispose the command and the connection when the method returns
                // or throws. The returned DataTable can still be used after that because Fill has
                // already read every row into memory.
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                using (SqlCommand command = new SqlCommand("SPRptBudgetBalanceSheetLoadQuery_2_3", conn))
                {
                    // With CommandType.StoredProcedure the command text is taken as a procedure
                    // name, and SqlClient sends the parameters by name. The order of the
                    // AddWithValue calls below therefore does not matter, for example the expense
                    // lower bound being added before the revenue bounds. Each name must still
                    // match the procedure's declared parameter name exactly.
                    command.CommandType = CommandType.StoredProcedure;
                    // AddWithValue infers SqlDbType.DateTime from a DateTime value, and that type
                    // holds only years 1753 to 9999. An unset DateTime, which is year 1, raises an
                    // overflow SqlTypeException when the command runs, and it surfaces through the
                    // catch block.
                    command.Parameters.AddWithValue("@SQStartDate", dtpStart_DateTime);
                    command.Parameters.AddWithValue("@SQFinishDate", dtpFinish_DateTime);
                    // The four GL bounds go as int exactly as given. Nothing here checks that a
                    // From value is not greater than its To value, so swapped bounds such as 4999
                    // and 4000 reach the procedure unchanged.
                    command.Parameters.AddWithValue("@SQintoAccountLegendExp_GLNumberFrom", oAccountLegendExp_GLNumberFrom);
                    command.Parameters.AddWithValue("@SQintoAccountLegendRev_GLNumberTo", oAccountLegendRev_GLNumberTo);
                    command.Parameters.AddWithValue("@SQintoAccountLegendRev_GLNumberFrom", oAccountLegendRev_GLNumberFrom);
                    command.Parameters.AddWithValue("@SQintoAccountLegendExp_GLNumberTo", oAccountLegendExp_GLNumberTo);
                    // This year parameter is the only one that ucRptBudgetBalanceSheet_2_1 does
                    // not send.
                    command.Parameters.AddWithValue("@SQuidYearID", _uidYearID);

                    var ds = new DataSet();
                    DataTable result = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter();
                    adapter.SelectCommand = command;
                    // Fill runs the command and adds one DataTable to ds for each result set the
                    // procedure returns.
                    adapter.Fill(ds);
                    // Only the first result set is returned, and any later ones are dropped. A
                    // result set with no rows still gives a table with its columns and zero rows.
                    // If the procedure returns no result set at all, ds has no tables and this
                    // indexer throws IndexOutOfRangeException, which goes to the catch block.
                    result = ds.Tables[0];

                    return result;
                }
            }
            catch (Exception ex)
            {
                // Runs for any failure inside the try: opening the connection, converting a
                // parameter, executing the procedure or looking up Tables[0].
                General.CloseConnection();
                // The caller receives the same exception object and nothing is swallowed. A
                // SqlException from the procedure therefore reaches the caller, which must handle
                // it.
                throw ex;
            }
        }

        /// <summary>
        /// Budget balance sheet query for a date period and two GL ranges without a fiscal year
        /// filter. Note that the procedure it runs is SPRptBudgetBalanceSheetLoadQuery_2, with no
        /// _1 suffix, unlike the method name.
        /// </summary>
        public DataTable ucRptBudgetBalanceSheet_2_1(DateTime dtpStart_DateTime, DateTime dtpFinish_DateTime, int oAccountLegendRev_GLNumberFrom, int oAccountLegendRev_GLNumberTo, int oAccountLegendExp_GLNumberFrom, int oAccountLegendExp_GLNumberTo)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                using (SqlCommand command = new SqlCommand("SPRptBudgetBalanceSheetLoadQuery_2", conn))
                {
                    command.CommandType = CommandType.StoredProcedure;
                    command.Parameters.AddWithValue("@SQStartDate", dtpStart_DateTime);
                    command.Parameters.AddWithValue("@SQFinishDate", dtpFinish_DateTime);
                    // Uses the same parameter names as ucRptBudgetBalanceSheet_2_3, so both
                    // procedures must declare these four range parameters under identical names.
                    command.Parameters.AddWithValue("@SQintoAccountLegendExp_GLNumberFrom", oAccountLegendExp_GLNumberFrom);
                    command.Parameters.AddWithValue("@SQintoAccountLegendRev_GLNumberTo", oAccountLegendRev_GLNumberTo);
                    command.Parameters.AddWithValue("@SQintoAccountLegendRev_GLNumberFrom", oAccountLegendRev_GLNumberFrom);
                    command.Parameters.AddWithValue("@SQintoAccountLegendExp_GLNumberTo", oAccountLegendExp_GLNumberTo);

                    var ds = new DataSet();
                    DataTable result = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter();
                    adapter.SelectCommand = command;
                    adapter.Fill(ds);
                    result = ds.Tables[0];

                    return result;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }
        #endregion ucRptBudgetBalanceSheet_2_3

        #region ucRptBalSheet_Column2
        /// <summary>
        /// Loads balance sheet data for one fiscal year, chosen by uidYearID together with three
        /// flags for the current, previous and history year options. The other two balance sheet
        /// queries in this region build on the same flags and year id.
        /// </summary>
        public DataTable ucRptBalSheetLoadQuery_1_1(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, Guid uidYearID)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                using (SqlCommand command = new SqlCommand("SPRptBalSheetLoadQuery_1_1", conn))
                {
                    command.CommandType = CommandType.StoredProcedure;
                    // Each bool goes as a SQL bit, 1 or 0. The code does not enforce that exactly
                    // one of the three flags is true. For example, false, false, false is sent as
                    // three zeros, and the procedure decides what that means.
                    command.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                    command.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                    command.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                    command.Parameters.AddWithValue("@SQuidYearID", uidYearID);

                    var ds = new DataSet();
                    DataTable result = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter();
                    adapter.SelectCommand = command;
                    adapter.Fill(ds);
                    result = ds.Tables[0];

                    return result;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }         
        }

        /// <summary>
        /// Extends the _1_1 inputs with an as-at date and the revenue and expense GL ranges. The
        /// procedure therefore receives a single cut-off date instead of a start and finish period.
        /// </summary>
        public DataTable ucRptBalSheetLoadQuery_1_2(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, DateTime dtpAsAt, Guid uidYearID, int oAccountLegendRev_GLNumberFrom, int oAccountLegendRev_GLNumberTo, int oAccountLegendExp_GLNumberFrom, int oAccountLegendExp_GLNumberTo)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                using (SqlCommand command = new SqlCommand("SPRptBalSheetLoadQuery_1_2", conn))
                {
                    command.CommandType = CommandType.StoredProcedure;
                    command.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                    command.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                    command.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                    // A single as-at date under @SQAsAtDate, subject to the same 1753 to 9999
                    // DateTime range as the other date parameters.
                    command.Parameters.AddWithValue("@SQAsAtDate", dtpAsAt);
                    command.Parameters.AddWithValue("@SQuidYearID", uidYearID);
                    command.Parameters.AddWithValue("@SQintoAccountLegendExp_GLNumberFrom", oAccountLegendExp_GLNumberFrom);
                    command.Parameters.AddWithValue("@SQintoAccountLegendRev_GLNumberTo", oAccountLegendRev_GLNumberTo);
                    command.Parameters.AddWithValue("@SQintoAccountLegendRev_GLNumberFrom", oAccountLegendRev_GLNumberFrom);
                    command.Parameters.AddWithValue("@SQintoAccountLegendExp_GLNumberTo", oAccountLegendExp_GLNumberTo);

                    var ds = new DataSet();
                    DataTable result = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter();
                    adapter.SelectCommand = command;
                    adapter.Fill(ds);
                    result = ds.Tables[0];

                    return result;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Takes the same flags and year id as _1_1 plus an as-at date. In this signature uidYearID
        /// comes before dtpAsAt, which is the reverse of _1_2. Callers passing arguments by
        /// position must follow each method's own order, even though the SQL side binds by name.
        /// </summary>
        public DataTable ucRptBalSheetLoadQuery_1_3(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, Guid uidYearID, DateTime dtpAsAt)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                using (SqlCommand command = new SqlCommand("SPRptBalSheetLoadQuery_1_3", conn))
                {
                    command.CommandType = CommandType.StoredProcedure;
                    command.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                    command.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                    command.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                    command.Parameters.AddWithValue("@SQuidYearID", uidYearID);
                    command.Parameters.AddWithValue("@SQAsAtDate", dtpAsAt);

                    var ds = new DataSet();
                    DataTable result = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter();
                    adapter.SelectCommand = command;
                    adapter.Fill(ds);
                    result = ds.Tables[0];

                    return result;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }
        #endregion ucRptBalSheet_Column2

        #region ucRptFPBalSheet_Column2

        /// <summary>
        /// Loads balance sheet data for a single GL number, passed as text. It has no date, year or
        /// flag filter.
        /// </summary>
        public DataTable ucRptFPBalSheetLoadQuery_1_1(string strGLNumber)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                using (SqlCommand command = new SqlCommand("SPRptFPBalSheetLoadQuery_1_1", conn))
                {
                    command.CommandType = CommandType.StoredProcedure;
                    // A string is sent as nvarchar. A null argument leaves the parameter's Value
                    // null, which SqlClient leaves out of the call. In that case the procedure's
                    // own default applies, or SQL Server reports that the parameter was not
                    // supplied.
                    command.Parameters.AddWithValue("@strGLNumber", strGLNumber);

                    var ds = new DataSet();
                    DataTable result = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter();
                    adapter.SelectCommand = command;
                    adapter.Fill(ds);
                    result = ds.Tables[0];

                    return result;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Balance sheet query by as-at date and the revenue and expense GL ranges. Unlike the
        /// ucRptBalSheet queries, it takes only the current and previous year flags and no history
        /// flag or fiscal year id.
        /// </summary>
        public DataTable ucRptFPBalSheetLoadQuery_1_2(DateTime dtpAsAt, int oAccountLegendRev_GLNumberFrom, int oAccountLegendRev_GLNumberTo, int oAccountLegendExp_GLNumberFrom, int oAccountLegendExp_GLNumberTo, bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                using (SqlCommand command = new SqlCommand("SPRptFPBalSheetLoadQuery_1_2", conn))
                {
                    command.CommandType = CommandType.StoredProcedure;
                    command.Parameters.AddWithValue("@SQAsAtDate", dtpAsAt);
                    command.Parameters.AddWithValue("@SQintoAccountLegendExp_GLNumberFrom", oAccountLegendExp_GLNumberFrom);
                    command.Parameters.AddWithValue("@SQintoAccountLegendRev_GLNumberTo", oAccountLegendRev_GLNumberTo);
                    command.Parameters.AddWithValue("@SQintoAccountLegendRev_GLNumberFrom", oAccountLegendRev_GLNumberFrom);
                    command.Parameters.AddWithValue("@SQintoAccountLegendExp_GLNumberTo", oAccountLegendExp_GLNumberTo);
                    // Only these two year flags are sent. The procedure behind this method does
                    // not receive a history year flag from here.
                    command.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                    command.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);

                    var ds = new DataSet();
                    DataTable result = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter();
                    adapter.SelectCommand = command;
                    adapter.Fill(ds);
                    result = ds.Tables[0];

                    return result;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Detail query for one GL number and the text in strREName as at dtpAsAt, with the current
        /// and previous year flags. An optional journal id defaults to 0 when the caller leaves it
        /// out.
        /// </summary>
        public DataTable ucRptFPBalSheetLoadQuery_1_3(DateTime dtpAsAt, string strGLNumber, string strREName, bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, Int64 lngJourId = 0)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                using (SqlCommand command = new SqlCommand("SPRptFPBalSheetLoadQuery_1_3", conn))
                {
                    command.CommandType = CommandType.StoredProcedure;
                    command.Parameters.AddWithValue("@SQAsAtDate", dtpAsAt);
                    command.Parameters.AddWithValue("@strGLNumber", strGLNumber);
                    command.Parameters.AddWithValue("@strREName", strREName);
                    // The journal id is sent only when it is positive. With the default 0, or a
                    // value such as -5, @SQlngJourId is omitted and the procedure falls back on
                    // its declared default. With 42 it is sent as a bigint, because lngJourId is
                    // an Int64.
                    if (lngJourId > 0)
                        command.Parameters.AddWithValue("@SQlngJourId", lngJourId);
                    // The flags are added after the optional journal id, which is harmless because
                    // stored procedure parameters bind by name and not by position.
                    command.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                    command.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);

                    var ds = new DataSet();
                    DataTable result = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter();
                    adapter.SelectCommand = command;
                    adapter.Fill(ds);
                    result = ds.Tables[0];

                    return result;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }
        #endregion ucRptFPBalSheet_Column2

        #region ucRptBusiness

        /// <summary>
        /// Runs SPRptBusinessLogicOnLoaded_1 with no arguments and returns its first result set.
        /// </summary>
        public DataTable ucRptBusinessLogicOnLoaded_1()
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                using (SqlCommand command = new SqlCommand("SPRptBusinessLogicOnLoaded_1", conn))
                {
                    // No parameters are added, so SPRptBusinessLogicOnLoaded_1 must either declare
                    // none or give every parameter a default.
                    command.CommandType = CommandType.StoredProcedure;

                    var ds = new DataSet();
                    DataTable result = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter();
                    adapter.SelectCommand = command;
                    adapter.Fill(ds);
                    result = ds.Tables[0];

                    return result;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Same argument-free pattern as ucRptBusinessLogicOnLoaded_1, using the procedure
        /// SPRptBusinessLogicOnLoaded_2.
        /// </summary>
        public DataTable ucRptBusinessLogicOnLoaded_2()
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                using (SqlCommand command = new SqlCommand("SPRptBusinessLogicOnLoaded_2", conn))
                {
                    command.CommandType = CommandType.StoredProcedure;

                    var ds = new DataSet();
                    DataTable result = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter();
                    adapter.SelectCommand = command;
                    adapter.Fill(ds);
                    result = ds.Tables[0];

                    return result;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Although the method is named with _4, it runs SPRptBusinessLoadCurrencies_6. Searching
        /// for the procedure by the method name will not find it; the string below is what decides
        /// which procedure runs.
        /// </summary>
        public DataTable ucRptBusinessLogicOnLoaded_4()
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                using (SqlCommand command = new SqlCommand("SPRptBusinessLoadCurrencies_6", conn))
                {
                    command.CommandType = CommandType.StoredProcedure;

                    var ds = new DataSet();
                    DataTable result = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter();
                    adapter.SelectCommand = command;
                    adapter.Fill(ds);
                    result = ds.Tables[0];

                    return result;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Loads data for the year selected in the history year choice. The selection is passed
        /// through as text.
        /// </summary>
        public DataTable ucRptBusinessLogicHistoryYear_4(string cboHistoryYear)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                using (SqlCommand command = new SqlCommand("SPRptBusinessLogicHistoryYear_4", conn))
                {
                    command.CommandType = CommandType.StoredProcedure;
                    // The value is typed string here, so AddWithValue sends it as nvarchar and SQL
                    // Server converts it to the procedure's declared type for @SQintFiscalYr. Text
                    // that cannot be converted makes SQL Server raise a conversion error, which
                    // arrives as a SqlException through the catch block.
                    command.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear);

                    var ds = new DataSet();
                    DataTable result = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter();
                    adapter.SelectCommand = command;
                    adapter.Fill(ds);
                    result = ds.Tables[0];

                    return result;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Loads data for one currency, identified by the selected currency code text.
        /// </summary>
        public DataTable ucRptBusinessLogicCurrency_5(string cboCurrencyCodes)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                using (SqlCommand command = new SqlCommand("SPRptBusinessLogicCurrency_5", conn))
                {
                    command.CommandType = CommandType.StoredProcedure;
                    // The code is sent as nvarchar exactly as given, with no trimming or case
                    // change. Matching against stored codes is therefore left to the procedure.
                    command.Parameters.AddWithValue("@SQCurrCode", cboCurrencyCodes);

                    var ds = new DataSet();
                    DataTable result = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter();
                    adapter.SelectCommand = command;
                    adapter.Fill(ds);
                    result = ds.Tables[0];

                    return result;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }
        #endregion ucRptBusiness

        #region ucRptBalSheetComparative_Column2

        /// <summary>
        /// Comparative balance sheet query covering two columns at once. Each column has its own
        /// current, previous and history flags, and the fiscal year ids are passed as SQuidYearID1
        /// and SQuidYearID2.
        /// </summary>
        public DataTable ucRptBalSheetCompLoadQuery_1(bool optCurrentYear1_IsChecked, bool optCurrentYear2_IsChecked, bool optPreviousYear1_IsChecked, bool optPreviousYear2_IsChecked, bool optHistoryYear1_IsChecked, bool optHistoryYear2_IsChecked, Guid SQuidYearID1, Guid SQuidYearID2)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                using (SqlCommand command = new SqlCommand("SPRptBalSheetCompLoadQuery_1", conn))
                {
                    command.CommandType = CommandType.StoredProcedure;
                    // Parameters ending in 1 belong to the first column and those ending in 2 to
                    // the second. The pairs are independent, so the same year id or the same flags
                    // may be passed for both.
                    command.Parameters.AddWithValue("@optCurrentYear1_IsChecked", optCurrentYear1_IsChecked);
                    command.Parameters.AddWithValue("@optCurrentYear2_IsChecked", optCurrentYear2_IsChecked);
                    command.Parameters.AddWithValue("@optPreviousYear1_IsChecked", optPreviousYear1_IsChecked);
                    command.Parameters.AddWithValue("@optPreviousYear2_IsChecked", optPreviousYear2_IsChecked);
                    command.Parameters.AddWithValue("@optHistoryYear1_IsChecked", optHistoryYear1_IsChecked);
                    command.Parameters.AddWithValue("@optHistoryYear2_IsChecked", optHistoryYear2_IsChecked);
                    command.Parameters.AddWithValue("@SQuidYearID1", SQuidYearID1);
                    command.Parameters.AddWithValue("@SQuidYearID2", SQuidYearID2);

                    var ds = new DataSet();
                    DataTable result = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter();
                    adapter.SelectCommand = command;
                    adapter.Fill(ds);
                    result = ds.Tables[0];

                    return result;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Loads the first comparison column: the suffix-1 year flags, an as-at date, one fiscal
        /// year id and the revenue and expense GL ranges.
        /// </summary>
        public DataTable ucRptBalSheetCompLoadQuery_2_1(bool optCurrentYear1_IsChecked, bool optPreviousYear1_IsChecked, bool optHistoryYear1_IsChecked, DateTime dtpAsAt, Guid uidYearID, int oAccountLegendRev_GLNumberFrom, int oAccountLegendRev_GLNumberTo, int oAccountLegendExp_GLNumberFrom, int oAccountLegendExp_GLNumberTo)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                using (SqlCommand command = new SqlCommand("SPRptBalSheetCompLoadQuery_2_1", conn))
                {
                    command.CommandType = CommandType.StoredProcedure;
                    // Only the suffix-1 flag names are bound here. SPRptBalSheetCompLoadQuery_2_1
                    // therefore never receives the second column's flags from this method.
                    command.Parameters.AddWithValue("@optCurrentYear1_IsChecked", optCurrentYear1_IsChecked);
                    command.Parameters.AddWithValue("@optPreviousYear1_IsChecked", optPreviousYear1_IsChecked);
                    command.Parameters.AddWithValue("@optHistoryYear1_IsChecked", optHistoryYear1_IsChecked);
                    command.Parameters.AddWithValue("@SQintoAccountLegendExp_GLNumberFrom", oAccountLegendExp_GLNumberFrom);
                    command.Parameters.AddWithValue("@SQintoAccountLegendRev_GLNumberTo", oAccountLegendRev_GLNumberTo);
                    command.Parameters.AddWithValue("@SQintoAccountLegendRev_GLNumberFrom", oAccountLegendRev_GLNumberFrom);
                    command.Parameters.AddWithValue("@SQintoAccountLegendExp_GLNumberTo", oAccountLegendExp_GLNumberTo);
                    command.Parameters.AddWithValue("@SQAsAtDate", dtpAsAt);
                    command.Parameters.AddWithValue("@SQuidYearID", uidYearID);

                    var ds = new DataSet();
                    DataTable result = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter();
                    adapter.SelectCommand = command;
                    adapter.Fill(ds);
                    result = ds.Tables[0];

                    return result;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Loads the second comparison column by running a separate procedure,
        /// SPRptBalSheetCompLoadQuery_2_2, with the suffix-2 flags and the same kinds of date, year
        /// and range inputs as _2_1.
        /// </summary>
        public DataTable ucRptBalSheetCompLoadQuery_2_2(bool optCurrentYear2_IsChecked, bool optPreviousYear2_IsChecked, bool optHistoryYear2_IsChecked, DateTime dtpAsAt, Guid uidYearID, int oAccountLegendRev_GLNumberFrom, int oAccountLegendRev_GLNumberTo, int oAccountLegendExp_GLNumberFrom, int oAccountLegendExp_GLNumberTo)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                using (SqlCommand command = new SqlCommand("SPRptBalSheetCompLoadQuery_2_2", conn))
                {
                    command.CommandType = CommandType.StoredProcedure;
                    command.Parameters.AddWithValue("@optCurrentYear2_IsChecked", optCurrentYear2_IsChecked);
                    command.Parameters.AddWithValue("@optPreviousYear2_IsChecked", optPreviousYear2_IsChecked);
                    command.Parameters.AddWithValue("@optHistoryYear2_IsChecked", optHistoryYear2_IsChecked);
                    command.Parameters.AddWithValue("@SQintoAccountLegendExp_GLNumberFrom", oAccountLegendExp_GLNumberFrom);
                    command.Parameters.AddWithValue("@SQintoAccountLegendRev_GLNumberTo", oAccountLegendRev_GLNumberTo);
                    command.Parameters.AddWithValue("@SQintoAccountLegendRev_GLNumberFrom", oAccountLegendRev_GLNumberFrom);
                    command.Parameters.AddWithValue("@SQintoAccountLegendExp_GLNumberTo", oAccountLegendExp_GLNumberTo);
                    command.Parameters.AddWithValue("@SQAsAtDate", dtpAsAt);
                    command.Parameters.AddWithValue("@SQuidYearID", uidYearID);

                    var ds = new DataSet();
                    DataTable result = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter();
                    adapter.SelectCommand = command;
                    adapter.Fill(ds);
                    result = ds.Tables[0];

                    return result;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// The method's flag parameters carry no column suffix, but they are bound to the suffix-1
        /// procedure parameters below. Calling this method always fills the first comparison
        /// column.
        /// </summary>
        public DataTable ucRptBalSheetCompLoadQuery_3_1(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, Guid uidYearID, DateTime SQAsAtDate)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                using (SqlCommand command = new SqlCommand("SPRptBalSheetCompLoadQuery_3_1", conn))
                {
                    command.CommandType = CommandType.StoredProcedure;
                    // The C# argument names and the SQL parameter names differ on purpose. Only
                    // the string names must match the procedure's declared parameters.
                    command.Parameters.AddWithValue("@optCurrentYear1_IsChecked", optCurrentYear_IsChecked);
                    command.Parameters.AddWithValue("@optPreviousYear1_IsChecked", optPreviousYear_IsChecked);
                    command.Parameters.AddWithValue("@optHistoryYear1_IsChecked", optHistoryYear_IsChecked);
                    command.Parameters.AddWithValue("@SQuidYearID", uidYearID);
                    command.Parameters.AddWithValue("@SQAsAtDate", SQAsAtDate);
                   
                    var ds = new DataSet();
                    DataTable result = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter();
                    adapter.SelectCommand = command;
                    adapter.Fill(ds);
                    result = ds.Tables[0];

                    return result;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Has the same signature as ucRptBalSheetCompLoadQuery_3_1 but binds the flags to the
        /// suffix-2 names and runs SPRptBalSheetCompLoadQuery_3_2. Which method is called decides
        /// which column is loaded.
        /// </summary>
        public DataTable ucRptBalSheetCompLoadQuery_3_2(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, Guid uidYearID, DateTime SQAsAtDate)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                using (SqlCommand command = new SqlCommand("SPRptBalSheetCompLoadQuery_3_2", conn))
                {
                    command.CommandType = CommandType.StoredProcedure;
                    // Suffix-2 names are used even though the method arguments are unsuffixed,
                    // mirroring the suffix-1 binding in _3_1.
                    command.Parameters.AddWithValue("@optCurrentYear2_IsChecked", optCurrentYear_IsChecked);
                    command.Parameters.AddWithValue("@optPreviousYear2_IsChecked", optPreviousYear_IsChecked);
                    command.Parameters.AddWithValue("@optHistoryYear2_IsChecked", optHistoryYear_IsChecked);
                    command.Parameters.AddWithValue("@SQuidYearID", uidYearID);
                    command.Parameters.AddWithValue("@SQAsAtDate", SQAsAtDate);

                    var ds = new DataSet();
                    DataTable result = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter();
                    adapter.SelectCommand = command;
                    adapter.Fill(ds);
                    result = ds.Tables[0];

                    return result;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }
        #endregion ucRptBalSheetComparative_Column2

        #region ucRptIncome_Column2

        /// <summary>
        /// Income report query that combines the three year flags and a fiscal year id with seven
        /// text arguments for cost of goods sold, interest expense, income tax expense, revenue,
        /// operating revenue, intOINum and expense.
        /// </summary>
        public DataTable ucRptIncomeLoadQuery_1_1(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked,
            string CostOfGoodsSold, string InterestExpense, string IncomeTaxExpense, string Revenue, string OperatingRevenue, string intOINum, string Expense, Guid uidYearID)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                using (SqlCommand command = new SqlCommand("SPRptIncomeLoadQuery_1_1", conn))
                {
                    command.CommandType = CommandType.StoredProcedure;
                    command.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                    command.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                    command.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                    // The seven text values go as nvarchar in whatever form the caller passes
                    // them. A null string is left out of the call, as with other null AddWithValue
                    // values, so callers must supply every one of them unless the procedure gives
                    // it a default.
                    command.Parameters.AddWithValue("@CostOfGoodsSold", CostOfGoodsSold);
                    command.Parameters.AddWithValue("@InterestExpense", InterestExpense);
                    command.Parameters.AddWithValue("@IncomeTaxExpense", IncomeTaxExpense);
                    command.Parameters.AddWithValue("@Revenue", Revenue);
                    command.Parameters.AddWithValue("@Expense", Expense);
                    command.Parameters.AddWithValue("@OperatingRevenue", OperatingRevenue);
                    // intOINum is declared as a string, so it is sent as nvarchar despite its
                    // prefix, and the procedure converts it if it declares a numeric type.
                    command.Parameters.AddWithValue("@intOINum", intOINum);
                    command.Parameters.AddWithValue("@SQuidYearID", uidYearID);

                    var ds = new DataSet();
                    DataTable result = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter();
                    adapter.SelectCommand = command;
                    adapter.Fill(ds);
                    result = ds.Tables[0];

                    return result;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        public DataTable ucRptIncomeLoadQuery_1_2(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, Guid uidYearID, DateTime dtpStart, DateTime dtpFinish)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                using (SqlCommand command = new SqlCommand("SPRptIncomeLoadQuery_1_2", conn))
                {
                    command.CommandType = CommandType.StoredProcedure;
                    command.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                    command.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                    command.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                    // Both dates are bound as given. Nothing here checks that dtpStart is not
                    // after dtpFinish, so a reversed period reaches the procedure unchanged.
                    command.Parameters.AddWithValue("@SQStart", dtpStart);
                    command.Parameters.AddWithValue("@SQFinish", dtpFinish);
                    command.Parameters.AddWithValue("@SQuidYearID", uidYearID);

                    var ds = new DataSet();
                    DataTable result = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter();
                    adapter.SelectCommand = command;
                    adapter.Fill(ds);
                    result = ds.Tables[0];

                    return result;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }
        #endregion ucRptIncome_Column2

        #region ucRptFPIncome_Column2

        /// <summary>
        /// Income report query for one GL number together with the same seven text arguments as
        /// ucRptIncomeLoadQuery_1_1. It takes no year flags or fiscal year id.
        /// </summary>
        public DataTable ucRptFPIncomeLoadQuery_1_1(string strGLNumber, string CostOfGoodsSold, string InterestExpense, string IncomeTaxExpense,
            string Revenue, string OperatingRevenue, string intOINum, string Expense)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                using (SqlCommand command = new SqlCommand("SPRptFPIncomeLoadQuery_1_1", conn))
                {
                    command.CommandType = CommandType.StoredProcedure;
                    // The GL number is sent as text under @strGLNumber, the same name used by the
                    // ucRptFPBalSheet queries.
                    command.Parameters.AddWithValue("@strGLNumber", strGLNumber);
                    command.Parameters.AddWithValue("@CostOfGoodsSold", CostOfGoodsSold);
                    command.Parameters.AddWithValue("@InterestExpense", InterestExpense);
                    command.Parameters.AddWithValue("@IncomeTaxExpense", IncomeTaxExpense);
                    command.Parameters.AddWithValue("@Revenue", Revenue);
                    command.Parameters.AddWithValue("@Expense", Expense);
                    command.Parameters.AddWithValue("@OperatingRevenue", OperatingRevenue);
                    command.Parameters.AddWithValue("@intOINum", intOINum);

                    var ds = new DataSet();
                    DataTable result = new DataTable();
                    SqlDataAdapter adapter = new SqlDataAdapter();
                    adapter.SelectCommand = command;
                    adapter.Fill(ds);
                    // As in every method here, only the first result set is returned. If the
                    // procedure produces none, the Tables[0] lookup throws,
                    // General.CloseConnection is called and the exception is thrown again.
                    result = ds.Tables[0];

                    return result;
                }

            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }
        #endregion ucRptFPIncome_Column2
    }
}
