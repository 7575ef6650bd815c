/*
 * Runs report queries against SQL Server through stored procedures, one public method per
 * procedure, each returning the first table the procedure produces. Every method takes the same
 * path: it opens a connection with General.OpenConnection using the class field _connectionString,
 * builds a StoredProcedure command named after the procedure, binds its arguments by name with
 * AddWithValue, fills a new DataSet through a SqlDataAdapter and hands back Tables[0]. Any
 * exception along that path leads to General.CloseConnection, and the exception is then thrown
 * again to the caller. The methods share no state apart from _connectionString, create and dispose
 * their own connection and command on each call, and need no particular call order.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace Palladium.DAL
{
    public partial class DAL
    {
        #region DAL Methods

        #region ucRptFPIncomeLoadQuery.1.2

        public DataTable ucRptFPIncomeLoadQuery_1_2(bool optCurrentYear1_IsChecked, bool optPreviousYear1_IsChecked, bool optHistoryYear1_IsChecked, string strGLNumber, DateTime dtpStart, DateTime dtpFinish, string strREName, Int64 lngJourId = 0)
        {
            try
            {
                // The connection is created for this call and disposed when the block exits, by
                // return or by exception, so no connection outlives the method. The returned
                // DataTable stays usable after disposal because the adapter has already copied its
                // rows into memory.
                using (SqlConnection conExecute = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmdExecute = new SqlCommand("SPRptFPIncomeLoadQuery_1_2", conExecute))
                    {
                        // With CommandType.StoredProcedure the command text is taken as a
                        // procedure name and SqlClient sends the parameters by name, so the order
                        // of the AddWithValue calls below need not match the procedure's
                        // declaration order.
                        cmdExecute.CommandType = CommandType.StoredProcedure;

                        // AddWithValue infers the SQL type from the CLR value: a bool goes out as
                        // bit, so each flag reaches the procedure as 1 or 0. The three flags are
                        // passed through exactly as given, in any combination.
                        cmdExecute.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear1_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear1_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear1_IsChecked);
                        // A string is sent as nvarchar, sized from its length. A null string stays
                        // a C# null rather than DBNull.Value, and SqlClient then sends no value
                        // for the parameter, so the procedure uses its declared default or raises
                        // an error if it has none.
                        cmdExecute.Parameters.AddWithValue("@strGLNumber", strGLNumber);
                        // DateTime values keep their time part; any trimming to whole days or
                        // inclusive-range handling for @SQStart and @SQFinish happens inside the
                        // procedure.
                        cmdExecute.Parameters.AddWithValue("@SQStart", dtpStart);
                        cmdExecute.Parameters.AddWithValue("@SQFinish", dtpFinish);
                        cmdExecute.Parameters.AddWithValue("@strREName", strREName);
                        // The journal id is optional. The default 0, or any negative value, leaves
                        // @SQlngJourId out of the call entirely, and the procedure then falls back
                        // on whatever default it declares. For example, lngJourId = 0 sends seven
                        // parameters and lngJourId = 42 sends eight.
                        if (lngJourId > 0)
                        {
                            // Int64 is bound as bigint.
                            cmdExecute.Parameters.AddWithValue("@SQlngJourId", lngJourId);
                        }

                        DataSet dsQueryResult = new DataSet();

                        // Fill executes the procedure and loads each result set it returns into
                        // dsQueryResult as its own DataTable, in order. The adapter object is not
                        // kept after this statement.
                        new SqlDataAdapter { SelectCommand = cmdExecute }.Fill(dsQueryResult);

                        // Only the first result set is returned; any later ones are dropped. If
                        // the procedure returns no result set at all, Tables is empty and this
                        // indexer throws, which sends control to the catch block below.
                        return dsQueryResult.Tables[0];
                    }
                }
            }
            catch (System.Exception ex)
            {
                // Any failure, including one from OpenConnection, parameter binding or Fill, lands
                // here after the using blocks have disposed the command and connection, because
                // disposal happens as the exception leaves them. General.CloseConnection is then
                // called, and the same exception object is thrown on to the caller, so callers see
                // the error rather than an empty table.
                General.CloseConnection();
                throw ex;
            }
        }

        #endregion ucRptFPIncomeLoadQuery.1.2

        #region ucRptIncomeCompSetupLoadQuery.1.1

        /// <summary>
        /// Feeds a two-period comparison to SPRptIncomeCompSetupLoadQuery_1_1: one set of three
        /// year flags and one year id for each side, plus seven text values forwarded untouched.
        /// intOINum is a string despite its prefix and is bound as nvarchar, so the procedure
        /// receives text, not a number.
        /// </summary>
        public DataTable ucRptIncomeCompSetupLoadQuery_1_1(bool optCurrentYear1_IsChecked, bool optCurrentYear2_IsChecked,
            bool optPreviousYear1_IsChecked, bool optPreviousYear2_IsChecked, bool optHistoryYear1_IsChecked, bool optHistoryYear2_IsChecked, String CostOfGoodsSold,
            String InterestExpense, String IncomeTaxExpense, String Revenue, string OperatingRevenue, string intOINum, String Expense, System.Guid uidYearID1, System.Guid uidYearID2)
        {
            try
            {
                using (SqlConnection conExecute = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmdExecute = new SqlCommand("SPRptIncomeCompSetupLoadQuery_1_1", conExecute))
                    {
                        cmdExecute.CommandType = CommandType.StoredProcedure;

                        // Unlike the single-period methods, these SQL names keep the 1 and 2
                        // suffixes. Each side's flags are therefore bound separately, and the two
                        // sides can select different year sources.
                        cmdExecute.Parameters.AddWithValue("@optCurrentYear1_IsChecked", optCurrentYear1_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optCurrentYear2_IsChecked", optCurrentYear2_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optPreviousYear1_IsChecked", optPreviousYear1_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optPreviousYear2_IsChecked", optPreviousYear2_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optHistoryYear1_IsChecked", optHistoryYear1_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optHistoryYear2_IsChecked", optHistoryYear2_IsChecked);
                        // The seven text arguments are bound in a different order from the
                        // signature, for instance Expense before OperatingRevenue. This is
                        // harmless because binding is by name.
                        cmdExecute.Parameters.AddWithValue("@CostOfGoodsSold", CostOfGoodsSold);
                        cmdExecute.Parameters.AddWithValue("@InterestExpense", InterestExpense);
                        cmdExecute.Parameters.AddWithValue("@IncomeTaxExpense", IncomeTaxExpense);
                        cmdExecute.Parameters.AddWithValue("@Revenue", Revenue);
                        cmdExecute.Parameters.AddWithValue("@Expense", Expense);
                        cmdExecute.Parameters.AddWithValue("@OperatingRevenue", OperatingRevenue);
                        cmdExecute.Parameters.AddWithValue("@intOINum", intOINum);
                        // Both year ids are always sent, whichever flags are set; the procedure
                        // decides which of them applies.
                        cmdExecute.Parameters.AddWithValue("@SQuidYearID1", uidYearID1);
                        cmdExecute.Parameters.AddWithValue("@SQuidYearID2", uidYearID2);

                        DataSet dsQueryResult = new DataSet();

                        new SqlDataAdapter { SelectCommand = cmdExecute }.Fill(dsQueryResult);

                        return dsQueryResult.Tables[0];
                    }
                }
            }
            catch (System.Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        #endregion ucRptIncomeCompSetupLoadQuery.1.1

        #region ucRptIncomeCompSetupLoadQuery.1.2

        public DataTable ucRptIncomeCompSetupLoadQuery_1_2(bool optCurrentYear1_IsChecked, bool optPreviousYear1_IsChecked, bool optHistoryYear1_IsChecked, Guid uidYearID1, DateTime dtpStart1, DateTime dtpFinish1)
        {
            try
            {
                using (SqlConnection conExecute = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmdExecute = new SqlCommand("SPRptIncomeCompSetupLoadQuery_1_2", conExecute))
                    {
                        cmdExecute.CommandType = CommandType.StoredProcedure;

                        cmdExecute.Parameters.AddWithValue("@optCurrentYear1_IsChecked", optCurrentYear1_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optPreviousYear1_IsChecked", optPreviousYear1_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optHistoryYear1_IsChecked", optHistoryYear1_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@SQStart", dtpStart1);
                        cmdExecute.Parameters.AddWithValue("@SQFinish", dtpFinish1);
                        cmdExecute.Parameters.AddWithValue("@SQuidYearID", uidYearID1);

                        DataSet dsQueryResult = new DataSet();

                        new SqlDataAdapter { SelectCommand = cmdExecute }.Fill(dsQueryResult);

                        return dsQueryResult.Tables[0];
                    }
                }
            }
            catch (System.Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        #endregion ucRptIncomeCompSetupLoadQuery.1.2

        #region ucRptIncomeMultiLoadQuery.1.1

        /// <summary>
        /// Sends a date range, a year id and the three year flags to SPRptIncomeMultiLoadQuery_1_1.
        /// Its signature is identical to ucRptIncomeMultiLoadQuery_1_2 below; the two differ only
        /// in the procedure they call, so a caller picks the result shape by choosing the method.
        /// </summary>
        public DataTable ucRptIncomeMultiLoadQuery_1_1(DateTime dtpStartAt, DateTime dtpEndDAt, Guid uidYearID, bool optCurrentYear_IsChecked,
                                bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked)
        {
            try
            {
                using (SqlConnection conExecute = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmdExecute = new SqlCommand("SPRptIncomeMultiLoadQuery_1_1", conExecute))
                    {
                        cmdExecute.CommandType = CommandType.StoredProcedure;

                        cmdExecute.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                        // The end date argument is spelled dtpEndDAt but binds to @SQEndAt. The
                        // range parameters here are named @SQStartAt and @SQEndAt, not the
                        // @SQStart and @SQFinish used by other methods in this class.
                        cmdExecute.Parameters.AddWithValue("@SQStartAt", dtpStartAt);
                        cmdExecute.Parameters.AddWithValue("@SQEndAt", dtpEndDAt);
                        cmdExecute.Parameters.AddWithValue("@SQuidYearID", uidYearID);

                        DataSet dsQueryResult = new DataSet();

                        new SqlDataAdapter { SelectCommand = cmdExecute }.Fill(dsQueryResult);

                        return dsQueryResult.Tables[0];
                    }
                }
            }
            catch (System.Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        #endregion ucRptIncomeMultiLoadQuery.1.1

        #region ucRptIncomeMultiLoadQuery.1.2

        /// <summary>
        /// Same inputs and same bindings as ucRptIncomeMultiLoadQuery_1_1; only the procedure name
        /// SPRptIncomeMultiLoadQuery_1_2 differs. A parameter change to either procedure must be
        /// mirrored in its own method only.
        /// </summary>
        public DataTable ucRptIncomeMultiLoadQuery_1_2(DateTime dtpStartAt, DateTime dtpEndDAt, Guid uidYearID, bool optCurrentYear_IsChecked,
                                bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked)
        {
            try
            {
                using (SqlConnection conExecute = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmdExecute = new SqlCommand("SPRptIncomeMultiLoadQuery_1_2", conExecute))
                    {
                        cmdExecute.CommandType = CommandType.StoredProcedure;

                        cmdExecute.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@SQStartAt", dtpStartAt);
                        cmdExecute.Parameters.AddWithValue("@SQEndAt", dtpEndDAt);
                        cmdExecute.Parameters.AddWithValue("@SQuidYearID", uidYearID);

                        DataSet dsQueryResult = new DataSet();

                        new SqlDataAdapter { SelectCommand = cmdExecute }.Fill(dsQueryResult);

                        return dsQueryResult.Tables[0];

                    }
                }
            }
            catch (System.Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        #endregion ucRptIncomeMultiLoadQuery.1.2

        #region ucRptIncomeGPLoadQuery.1

        /// <summary>
        /// Passes only the three year flags and the year id, with no date range, to
        /// SPRptIncomeGPLoadQuery_1.
        /// </summary>
        public DataTable ucRptIncomeGPLoadQuery_1(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, Guid uidYearID)
        {
            try
            {
                using (SqlConnection conExecute = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmdExecute = new SqlCommand("SPRptIncomeGPLoadQuery_1", conExecute))
                    {
                        cmdExecute.CommandType = CommandType.StoredProcedure;

                        cmdExecute.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@SQuidYearID", uidYearID);
                        DataSet dsQueryResult = new DataSet();

                        new SqlDataAdapter { SelectCommand = cmdExecute }.Fill(dsQueryResult);

                        return dsQueryResult.Tables[0];
                    }
                }
            }
            catch (System.Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        #endregion ucRptIncomeGPLoadQuery.1

        #region ucRptIncomeGPLoadQuery.2

        /// <summary>
        /// Adds a start and finish date to the inputs of ucRptIncomeGPLoadQuery_1 and calls
        /// SPRptIncomeGPLoadQuery_2. The dates are bound before the year id, which does not matter
        /// because parameters are matched by name.
        /// </summary>
        public DataTable ucRptIncomeGPLoadQuery_2(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, Guid uidYearID, DateTime dtpStart, DateTime dtpFinish)
        {
            try
            {
                using (SqlConnection conExecute = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmdExecute = new SqlCommand("SPRptIncomeGPLoadQuery_2", conExecute))
                    {
                        cmdExecute.CommandType = CommandType.StoredProcedure;

                        cmdExecute.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@SQStart", dtpStart);
                        cmdExecute.Parameters.AddWithValue("@SQFinish", dtpFinish);
                        cmdExecute.Parameters.AddWithValue("@SQuidYearID", uidYearID);

                        DataSet dsQueryResult = new DataSet();

                        new SqlDataAdapter { SelectCommand = cmdExecute }.Fill(dsQueryResult);

                        return dsQueryResult.Tables[0];
                    }
                }
            }
            catch (System.Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        #endregion ucRptIncomeGPLoadQuery.2

        #region ucRptIncomeMiniRefereshForm_1

        /// <summary>
        /// Calls SPRptIncomeMiniRefreshForm_1 with the year flags, the year id and the inactive
        /// checkbox state. The method name is spelled Referesh while the procedure name is spelled
        /// Refresh, so a text search for one will not find the other.
        /// </summary>
        public DataTable ucRptIncomeMiniRefereshForm_1(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, Guid uidYearID, bool chkInactive_IsChecked)
        {
            try
            {
                using (SqlConnection conExecute = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmdExecute = new SqlCommand("SPRptIncomeMiniRefreshForm_1", conExecute))
                    {
                        cmdExecute.CommandType = CommandType.StoredProcedure;

                        cmdExecute.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@SQuidYearID", uidYearID);
                        // The inactive flag is sent as bit, like the year flags; the procedure
                        // decides which rows it includes or excludes.
                        cmdExecute.Parameters.AddWithValue("@chkInactive_IsChecked", chkInactive_IsChecked);
                        DataSet dsQueryResult = new DataSet();

                        new SqlDataAdapter { SelectCommand = cmdExecute }.Fill(dsQueryResult);

                        return dsQueryResult.Tables[0];
                    }
                }
            }
            catch (System.Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        #endregion ucRptIncomeMiniRefereshForm_1

        #region ucRptIncomeMiniRefereshForm_2

        /// <summary>
        /// Same parameters as ucRptIncomeMiniRefereshForm_1, but the call goes to
        /// SPRptIncomeMiniRefreshForm_2; the two methods differ only in that procedure name.
        /// </summary>
        public DataTable ucRptIncomeMiniRefereshForm_2(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, Guid uidYearID, bool chkInactive_IsChecked)
        {
            try
            {
                using (SqlConnection conExecute = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmdExecute = new SqlCommand("SPRptIncomeMiniRefreshForm_2", conExecute))
                    {
                        cmdExecute.CommandType = CommandType.StoredProcedure;

                        cmdExecute.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@SQuidYearID", uidYearID);
                        cmdExecute.Parameters.AddWithValue("@chkInactive_IsChecked", chkInactive_IsChecked);

                        DataSet dsQueryResult = new DataSet();

                        new SqlDataAdapter { SelectCommand = cmdExecute }.Fill(dsQueryResult);

                        return dsQueryResult.Tables[0];
                    }
                }
            }
            catch (System.Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        #endregion ucRptIncomeMiniRefereshForm_2

        #region ucRptIncomeMiniLoadQuery_1

        /// <summary>
        /// Sends the year flags and the year id to SPRptIncomeMiniLoadQuery_1; the date-bounded
        /// variant is the method below.
        /// </summary>
        public DataTable ucRptIncomeMiniLoadQuery_1(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, Guid uidYearID)
        {
            try
            {
                using (SqlConnection conExecute = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmdExecute = new SqlCommand("SPRptIncomeMiniLoadQuery_1", conExecute))
                    {
                        cmdExecute.CommandType = CommandType.StoredProcedure;

                        cmdExecute.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@SQuidYearID", uidYearID);

                        DataSet dsQueryResult = new DataSet();

                        new SqlDataAdapter { SelectCommand = cmdExecute }.Fill(dsQueryResult);

                        return dsQueryResult.Tables[0];

                    }
                }
            }
            catch (System.Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        #endregion ucRptIncomeMiniLoadQuery_1

        #region ucRptIncomeMiniLoadQuery_2

        public DataTable ucRptIncomeMiniLoadQuery_2(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, Guid uidYearID, DateTime dtpStart, DateTime dtpFinish)
        {
            try
            {
                using (SqlConnection conExecute = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmdExecute = new SqlCommand("SPRptIncomeMiniLoadQuery_2", conExecute))
                    {
                        cmdExecute.CommandType = CommandType.StoredProcedure;

                        cmdExecute.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@SQStart", dtpStart);
                        cmdExecute.Parameters.AddWithValue("@SQFinish", dtpFinish);
                        cmdExecute.Parameters.AddWithValue("@SQuidYearID", uidYearID);
                        DataSet dsQueryResult = new DataSet();

                        new SqlDataAdapter { SelectCommand = cmdExecute }.Fill(dsQueryResult);

                        return dsQueryResult.Tables[0];

                    }
                }
            }
            catch (System.Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        #endregion ucRptIncomeMiniLoadQuery_2

        #region ucRptFetchNamingConvention

        /// <summary>
        /// Parameterless call to SPRptFetchNamingConvention; apart from having no arguments, it
        /// follows the same open, fill and return path as the other methods.
        /// </summary>
        public DataTable ucRptFetchNamingConvention()
        {
            try
            {
                using (SqlConnection conExecute = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmdExecute = new SqlCommand("SPRptFetchNamingConvention", conExecute))
                    {
                        cmdExecute.CommandType = CommandType.StoredProcedure;

                        DataSet dsQueryResult = new DataSet();

                        // With no parameters on the command, Fill runs the procedure as stored,
                        // and any filtering happens inside it.
                        new SqlDataAdapter { SelectCommand = cmdExecute }.Fill(dsQueryResult);

                        return dsQueryResult.Tables[0];
                    }
                }
            }
            catch (System.Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        #endregion ucRptFetchNamingConvention

        #region ucRptTrialBalLoadQuery.1

        /// <summary>
        /// Calls SPRptTrialBalLoadQuery_1 with the three year flags and the year id; the as-at
        /// variant is ucRptTrialBalLoadQuery_2.
        /// </summary>
        public DataTable ucRptTrialBalLoadQuery_1(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, Guid uidYearID)
        {
            try
            {
                using (SqlConnection conExecute = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmdExecute = new SqlCommand("SPRptTrialBalLoadQuery_1", conExecute))
                    {
                        cmdExecute.CommandType = CommandType.StoredProcedure;

                        cmdExecute.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@SQuidYearID", uidYearID);

                        DataSet dsQueryResult = new DataSet();

                        new SqlDataAdapter { SelectCommand = cmdExecute }.Fill(dsQueryResult);

                        return dsQueryResult.Tables[0];
                    }
                }
            }
            catch (System.Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        #endregion ucRptTrialBalLoadQuery.1

        #region ucRptLoadQuerySegmentData

        /// <summary>
        /// Parameterless call to SPRptLoadQuerySegmentData that returns its first result set.
        /// </summary>
        public DataTable ucRptLoadQuerySegmentData()
        {
            try
            {
                using (SqlConnection conExecute = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmdExecute = new SqlCommand("SPRptLoadQuerySegmentData", conExecute))
                    {
                        cmdExecute.CommandType = CommandType.StoredProcedure;

                        DataSet dsQueryResult = new DataSet();

                        new SqlDataAdapter { SelectCommand = cmdExecute }.Fill(dsQueryResult);

                        return dsQueryResult.Tables[0];
                    }
                }
            }
            catch (System.Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        #endregion ucRptLoadQuerySegmentData

        #region ucRptTrialBalLoadQuery.2

        /// <summary>
        /// Adds a single as-at date to the trial balance inputs and calls SPRptTrialBalLoadQuery_2.
        /// </summary>
        public DataTable ucRptTrialBalLoadQuery_2(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, Guid uidYearID, DateTime dtpAsAt)
        {
            try
            {
                using (SqlConnection conExecute = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmdExecute = new SqlCommand("SPRptTrialBalLoadQuery_2", conExecute))
                    {
                        cmdExecute.CommandType = CommandType.StoredProcedure;

                        cmdExecute.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                        // Only one date is sent here, as @SQAsAtDate, not a start and finish pair.
                        cmdExecute.Parameters.AddWithValue("@SQAsAtDate", dtpAsAt);
                        cmdExecute.Parameters.AddWithValue("@SQuidYearID", uidYearID);
                        DataSet dsQueryResult = new DataSet();

                        new SqlDataAdapter { SelectCommand = cmdExecute }.Fill(dsQueryResult);

                        return dsQueryResult.Tables[0];
                    }
                }
            }
            catch (System.Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        #endregion ucRptTrialBalLoadQuery.2

        #region ucRptFPTrialBalLoadQuery.1

        /// <summary>
        /// Sends only the GL number text to SPRptFPTrialBalLoadQuery_1; no year flags, year id or
        /// dates are passed.
        /// </summary>
        public DataTable ucRptFPTrialBalLoadQuery_1(string strGLNumber)
        {
            try
            {
                using (SqlConnection conExecute = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmdExecute = new SqlCommand("SPRptFPTrialBalLoadQuery_1", conExecute))
                    {
                        cmdExecute.CommandType = CommandType.StoredProcedure;

                        cmdExecute.Parameters.AddWithValue("@strGLNumber", strGLNumber);

                        DataSet dsQueryResult = new DataSet();

                        new SqlDataAdapter { SelectCommand = cmdExecute }.Fill(dsQueryResult);

                        return dsQueryResult.Tables[0];
                    }
                }
            }
            catch (System.Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        #endregion ucRptFPTrialBalLoadQuery.1

        #region ucRptFPTrialBalLoadQuery.2

        /// <summary>
        /// Calls SPRptFPTrialBalLoadQuery_2 with an as-at date, the GL number and strREName text,
        /// the current and previous year flags and an optional journal id. Unlike most methods in
        /// this class it takes no history-year flag, so only two flags reach the procedure.
        /// </summary>
        public DataTable ucRptFPTrialBalLoadQuery_2(DateTime dtpAsAt, string strGLNumber, string strREName, bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, Int64 lngJourId = 0)
        {
            try
            {
                using (SqlConnection conExecute = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmdExecute = new SqlCommand("SPRptFPTrialBalLoadQuery_2", conExecute))
                    {
                        cmdExecute.CommandType = CommandType.StoredProcedure;

                        cmdExecute.Parameters.AddWithValue("@SQAsAtDate", dtpAsAt);
                        cmdExecute.Parameters.AddWithValue("@strGLNumber", strGLNumber);
                        cmdExecute.Parameters.AddWithValue("@strREName", strREName);
                        // Same rule as in ucRptFPIncomeLoadQuery_1_2: a journal id of 0 or below
                        // omits @SQlngJourId. The call therefore sends five parameters by default
                        // and six when an id such as 15 is given.
                        if (lngJourId > 0)
                        {
                            cmdExecute.Parameters.AddWithValue("@SQlngJourId", lngJourId);
                        }
                        // The flags are added after the optional journal id; their position makes
                        // no difference because parameters bind by name.
                        cmdExecute.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);

                        DataSet dsQueryResult = new DataSet();

                        new SqlDataAdapter { SelectCommand = cmdExecute }.Fill(dsQueryResult);

                        return dsQueryResult.Tables[0];
                    }
                }
            }
            catch (System.Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }

        }

        #endregion ucRptFPTrialBalLoadQuery.2

        #region ucRptTrialBalMovementLoadQuery_1

        /// <summary>
        /// Calls SPRptTrialBalMovementLoadQuery_1 with the year flags and the year id, and no date
        /// range.
        /// </summary>
        public DataTable ucRptTrialBalMovementLoadQuery_1(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, Guid uidYearID)
        {
            try
            {
                using (SqlConnection conExecute = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmdExecute = new SqlCommand("SPRptTrialBalMovementLoadQuery_1", conExecute))
                    {
                        cmdExecute.CommandType = CommandType.StoredProcedure;

                        cmdExecute.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@SQuidYearID", uidYearID);
                        DataSet dsQueryResult = new DataSet();

                        new SqlDataAdapter { SelectCommand = cmdExecute }.Fill(dsQueryResult);

                        return dsQueryResult.Tables[0];
                    }
                }
            }
            catch (System.Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        #endregion ucRptTrialBalMovementLoadQuery_1

        #region ucRptTrialBalMovementLoadQuery_2

        /// <summary>
        /// Date-bounded movement query: sends the year flags, FromDate, ToDate and the year id to
        /// SPRptTrialBalMovementLoadQuery_2.
        /// </summary>
        public DataTable ucRptTrialBalMovementLoadQuery_2(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, Guid uidYearID, DateTime FromDate, DateTime ToDate)
        {
            try
            {
                using (SqlConnection conExecute = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmdExecute = new SqlCommand("SPRptTrialBalMovementLoadQuery_2", conExecute))
                    {
                        cmdExecute.CommandType = CommandType.StoredProcedure;

                        cmdExecute.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                        // These dates bind as @SQFromDate and @SQToDate, a third naming of a date
                        // range in this class after @SQStart/@SQFinish and @SQStartAt/@SQEndAt.
                        // Check the procedure's exact names when copying code between methods.
                        cmdExecute.Parameters.AddWithValue("@SQFromDate", FromDate);
                        cmdExecute.Parameters.AddWithValue("@SQToDate", ToDate);
                        cmdExecute.Parameters.AddWithValue("@SQuidYearID", uidYearID);
                        DataSet dsQueryResult = new DataSet();

                        new SqlDataAdapter { SelectCommand = cmdExecute }.Fill(dsQueryResult);

                        return dsQueryResult.Tables[0];
                    }
                }
            }
            catch (System.Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        #endregion ucRptTrialBalMovementLoadQuery_2

        #region ucRptGeneralRefreshForm_1

        /// <summary>
        /// Calls SPRptGeneralRefreshForm_1 with an account access flag, the inactive flag, the
        /// three year flags, a user name, a search text and the year id. It is the only method here
        /// that changes an argument before sending it: SearchBy is wrapped in percent signs.
        /// </summary>
        public DataTable ucRptGeneralRefreshForm_1(bool oAcctSec_GLAccountAccess, bool chkInactive_IsChecked, bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, Guid uidYearID, string strUserName, string SearchBy)
        {
            try
            {
                using (SqlConnection conExecute = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmdExecute = new SqlCommand("SPRptGeneralRefreshForm_1", conExecute))
                    {
                        cmdExecute.CommandType = CommandType.StoredProcedure;

                        // oAcctSec_GLAccountAccess is a plain bool sent as bit; this method only
                        // forwards it and does not act on it.
                        cmdExecute.Parameters.AddWithValue("@oAcctSec_GLAccountAccess", oAcctSec_GLAccountAccess);
                        cmdExecute.Parameters.AddWithValue("@chkInactive_IsChecked", chkInactive_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                        cmdExecute.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                        // The user name is forwarded as given, and a null here follows the same
                        // no-value rule as other strings.
                        cmdExecute.Parameters.AddWithValue("@SQstrUserName", strUserName);
                        // The percent sign is the SQL LIKE wildcard for any run of characters, so
                        // SearchBy 'cash' goes out as '%cash%'. A null or empty SearchBy becomes
                        // '%%', because C# string concatenation treats null as empty, so this
                        // parameter is never null. The characters inside SearchBy are sent
                        // unchanged within the wrapping.
                        cmdExecute.Parameters.AddWithValue("@SQSearchBy", "%" + SearchBy + "%");
                        cmdExecute.Parameters.AddWithValue("@SQuidYearID", uidYearID);

                        DataSet dsQueryResult = new DataSet();

                        new SqlDataAdapter { SelectCommand = cmdExecute }.Fill(dsQueryResult);

                        // As in every method here, only the first result set is handed back, and
                        // its DataSet property still points at dsQueryResult, which holds any
                        // other tables the procedure returned.
                        return dsQueryResult.Tables[0];
                    }
                }
            }
            catch (System.Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        #endregion ucRptGeneralRefreshForm_1

        #endregion DAL Methods
    }
}
