/*
 * Runs report queries through SQL Server stored procedures and returns each result as a DataTable.
 * Every method takes the same path. It opens a connection through General.OpenConnection with the
 * class's _connectionString and builds a SqlCommand that names one procedure. It then binds its
 * arguments by parameter name, fills a DataSet through a SqlDataAdapter and returns the first
 * table. None of the methods calls another, and none keeps anything between calls. On any
 * exception the using blocks dispose the command and connection, General.CloseConnection is
 * called, and the exception is thrown on to the caller.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;
using System.Globalization;
using System.Windows.Forms;
using System.Windows;


namespace Palladium.DAL
{
    public partial class DAL
    {
        #region Methods for Reports Folder

        /// <summary>
        /// Returns the first result set of SPRptGLGeneralDptLoadQuery_2, called with nine named
        /// parameters. It is the only method here that sends its two range dates as formatted text
        /// instead of typed datetime values, so its procedure has to accept that text form.
        /// </summary>
        public System.Data.DataTable ucRptGLGeneralDptLoadQuery_2(Int32 _intGLNumber, String _intDept, Int32 _strYear, DateTime _dteJournalDate, String _strDescription, Guid _uidYearID, DateTime _dteJournalDate2, decimal _decExchange, int intGroupNumber)
        {
            // The try also covers General.OpenConnection, so a failure while opening, executing or
            // reading all ends in the catch below.
            try
            {
                // The using disposes the connection when the method returns or throws. The
                // returned DataTable is already filled in memory, so it no longer needs the
                // connection.
                using (SqlConnection acSQLCon = General.OpenConnection(_connectionString))
                {
                    // The command text is only the procedure name. It works because CommandType is
                    // set to StoredProcedure on the next line; without that, the name would run as
                    // a plain text batch and the named parameters would not reach the procedure.
                    using (SqlCommand acSQLCom = new SqlCommand("SPRptGLGeneralDptLoadQuery_2", acSQLCon))
                    {
                        acSQLCom.CommandType = System.Data.CommandType.StoredProcedure;
                        // AddWithValue infers each SQL type from the CLR type of its value: Int32
                        // becomes int, String nvarchar, Guid uniqueidentifier and decimal decimal.
                        // Parameters bind by name, so their order does not matter, but each name
                        // must match the procedure's declaration exactly.
                        acSQLCom.Parameters.AddWithValue("@SQAcct", _intGLNumber);
                        // _intDept is a String, so @SQDept goes as nvarchar. A null here is not
                        // turned into DBNull.Value, and SqlClient then treats the parameter as not
                        // supplied, so either the procedure's default is used or the call fails.
                        acSQLCom.Parameters.AddWithValue("@SQDept", _intDept);
                        // _strYear is declared Int32, so @SQYear is sent as int, not as text.
                        acSQLCom.Parameters.AddWithValue("@SQYear", _strYear);
                        // Sent as text, not as a date. The DateTime is formatted in the invariant
                        // ISO 8601 form, and Replace strips any '#' characters from that text.
                        // The procedure therefore reads the value the same way whatever the
                        // client's regional settings. Changing the format changes what the
                        // server receives.
                        acSQLCom.Parameters.AddWithValue("@SQStart", _dteJournalDate.ToString("yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture).Replace("#", ""));
                        // A null description follows the same not-supplied rule as @SQDept.
                        acSQLCom.Parameters.AddWithValue("@SQDescription", _strDescription);
                        // The Guid is sent as a uniqueidentifier value, unchanged.
                        acSQLCom.Parameters.AddWithValue("@SQuidYearID", _uidYearID);
                        // Formatted the same way as @SQStart, so both range ends reach the
                        // procedure in the same invariant text form.
                        acSQLCom.Parameters.AddWithValue("@SQEnd", _dteJournalDate2.ToString("yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture).Replace("#", ""));
                        // @SQExchange goes as decimal, exactly as passed; nothing here rounds or
                        // scales it.
                        acSQLCom.Parameters.AddWithValue("@SQExchange", _decExchange);
                        acSQLCom.Parameters.AddWithValue("@SQGroupNumber", intGroupNumber);

                        DataSet DS = new DataSet();
                        DataTable dt = new DataTable();

                        // Only a SelectCommand is set, which is all Fill needs; with no insert,
                        // update or delete commands the adapter cannot write changes back.
                        SqlDataAdapter sda = new SqlDataAdapter();
                        sda.SelectCommand = acSQLCom;
                        
                        // Fill runs the procedure and adds one table to DS for each result set it
                        // returns. If the connection is already open, Fill leaves it open; if it
                        // is closed, Fill opens it and closes it again around the call.
                        sda.Fill(DS);
                        // Only the first result set is kept. A result set with zero rows still
                        // produces a table, so an empty report comes back with its columns and no
                        // rows. If the procedure returns no result set at all, DS has no tables,
                        // Tables[0] throws, and control goes to the catch.
                        dt = DS.Tables[0];

                        // The returned table still belongs to DS. Adding it to another DataSet
                        // throws an ArgumentException unless it is first removed from DS.Tables.
                        return dt;
                    }
                }

            }
            catch (Exception e)
            {
                // By the time this runs, the using blocks have already disposed the command and
                // connection, so General.CloseConnection is called after that cleanup, not in
                // place of it.
                General.CloseConnection();
                // The caught exception object itself is thrown on, so the caller sees the same
                // SqlException or other error type.
                throw e;
            }
        }

        /// <summary>
        /// Returns the first result set of SPRptListBudgetsDeptLoadQuery_1_1 for one bool flag and
        /// a department string.
        /// </summary>
        public System.Data.DataTable ucRptListBudgetsDeptLoadQuery_1_1(bool optCurrentYear_IsChecked, string intDeptNumber)
        {
            try
            {
                using (SqlConnection acSQLCon = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand acSQLCom = new SqlCommand("SPRptListBudgetsDeptLoadQuery_1_1", acSQLCon))
                    {
                        acSQLCom.CommandType = System.Data.CommandType.StoredProcedure;
                        // A bool is sent as bit, so true arrives as 1 and false as 0.
                        acSQLCom.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        // intDeptNumber is a string, so it goes as nvarchar in exactly the form
                        // the caller gives; leading zeros, for example, are kept.
                        acSQLCom.Parameters.AddWithValue("@SQDept", intDeptNumber);

                        DataSet DS = new DataSet();
                        DataTable dt = new DataTable();

                        SqlDataAdapter sda = new SqlDataAdapter();
                        sda.SelectCommand = acSQLCom;

                        sda.Fill(DS);
                        dt = DS.Tables[0];

                        // Same open, bind, fill and return sequence as
                        // ucRptGLGeneralDptLoadQuery_2, with the same behaviour on empty or
                        // missing result sets.
                        return dt;
                    }
                }

            }
            catch (Exception e)
            {
                General.CloseConnection();
                throw e;
            }
        }

        /// <summary>
        /// Returns the first result set of SPRptListBudgetsDeptLoadQuery_MultiDept for a budget
        /// name and a department value, both sent as nvarchar.
        /// </summary>
        public System.Data.DataTable ucRptListBudgetsDeptLoadQuery_MultiDept(string budgetName, string intDeptNumber)
        {
            try
            {
                using (SqlConnection acSQLCon = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand acSQLCom = new SqlCommand("SPRptListBudgetsDeptLoadQuery_MultiDept", acSQLCon))
                    {
                        acSQLCom.CommandType = System.Data.CommandType.StoredProcedure;
                        acSQLCom.Parameters.AddWithValue("@SQBudgetName", budgetName);
                        // The department value is passed through as a single string; nothing here
                        // splits, trims or checks it.
                        acSQLCom.Parameters.AddWithValue("@SQDept", intDeptNumber);

                        DataSet DS = new DataSet();
                        DataTable dt = new DataTable();

                        SqlDataAdapter sda = new SqlDataAdapter();
                        sda.SelectCommand = acSQLCom;

                        sda.Fill(DS);
                        dt = DS.Tables[0];

                        return dt;
                    }
                }

            }
            catch (Exception e)
            {
                General.CloseConnection();
                throw e;
            }
        }

        /// <summary>
        /// Returns the first result set of SPRptListAccountsLoadQuery_1; its only input is one bool
        /// sent as bit.
        /// </summary>
        public System.Data.DataTable ucRptListAccountsLoadQuery_1(bool rbCurrentYear_IsChecked)
        {
            try
            {
                using (SqlConnection acSQLCon = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand acSQLCom = new SqlCommand("SPRptListAccountsLoadQuery_1", acSQLCon))
                    {
                        acSQLCom.CommandType = System.Data.CommandType.StoredProcedure;
                        // This name uses the rb prefix where other methods use opt or SQ for a
                        // similar flag. Each name has to match its own procedure's declaration,
                        // not the other methods'.
                        acSQLCom.Parameters.AddWithValue("@rbCurrentYear_IsChecked", rbCurrentYear_IsChecked);

                        DataSet DS = new DataSet();
                        DataTable dt = new DataTable();

                        SqlDataAdapter sda = new SqlDataAdapter();
                        sda.SelectCommand = acSQLCom;

                        sda.Fill(DS);
                        dt = DS.Tables[0];

                        return dt;
                    }
                }

            }
            catch (Exception e)
            {
                General.CloseConnection();
                throw e;
            }
        }

        /// <summary>
        /// Returns the first result set of SPRptCenterBusinessLogicOnLoaded_1. It sends two bool
        /// flags, one count, one text value and four separate string pieces.
        /// </summary>
        public System.Data.DataTable ucRptCenterBusinessLogicOnLoaded_1(bool optCurrentYear_IsChecked, bool chkInactive_IsChecked, int strSplit_Length, String txtLoc_Text, String strSplit_0, String strSplit_1, String strSplit_2, String strSplit_3)
        {
            try
            {
                using (SqlConnection acSQLCon = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand acSQLCom = new SqlCommand("SPRptCenterBusinessLogicOnLoaded_1", acSQLCon))
                    {
                        acSQLCom.CommandType = System.Data.CommandType.StoredProcedure;
                        acSQLCom.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        acSQLCom.Parameters.AddWithValue("@chkInactive_IsChecked", chkInactive_IsChecked);
                        // strSplit_Length is sent next to the four pieces and is not checked
                        // against them. A count of 2 with all four strings set still sends all
                        // four unchanged.
                        acSQLCom.Parameters.AddWithValue("@strSplit_Length", strSplit_Length);
                        acSQLCom.Parameters.AddWithValue("@txtLoc_Text", txtLoc_Text);
                        // All four piece parameters are always added, even when the count is
                        // smaller. A null piece follows the not-supplied rule that applies to any
                        // null string passed to AddWithValue.
                        acSQLCom.Parameters.AddWithValue("@strSplit_0", strSplit_0);
                        acSQLCom.Parameters.AddWithValue("@strSplit_1", strSplit_1);
                        acSQLCom.Parameters.AddWithValue("@strSplit_2", strSplit_2);
                        acSQLCom.Parameters.AddWithValue("@strSplit_3", strSplit_3);

                        DataSet DS = new DataSet();
                        DataTable dt = new DataTable();

                        SqlDataAdapter sda = new SqlDataAdapter();
                        sda.SelectCommand = acSQLCom;

                        sda.Fill(DS);
                        dt = DS.Tables[0];

                        return dt;
                    }
                }

            }
            catch (Exception e)
            {
                General.CloseConnection();
                throw e;
            }
        }

        /// <summary>
        /// Returns the first result set of SPRptCenterIncomeSetupLoadQuery_1 from eleven
        /// parameters: a levels string, two flags, two lengths, a start and a finish date, and four
        /// string pieces.
        /// </summary>
        public System.Data.DataTable ucRptCenterIncomeSetupLoadQuery_1(String strLevels, bool optCurrentYear_IsChecked, bool chkIncLower_IsChecked, int txtLoc_Length, int strSplit_Length, DateTime dtpStart, DateTime dtpFinish, String strSplit_0, String strSplit_1, String strSplit_2, String strSplit_3)
        {
            try
            {
                using (SqlConnection acSQLCon = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand acSQLCom = new SqlCommand("SPRptCenterIncomeSetupLoadQuery_1", acSQLCon))
                    {
                        acSQLCom.CommandType = System.Data.CommandType.StoredProcedure;
                        acSQLCom.Parameters.AddWithValue("@strLevels", strLevels);
                        acSQLCom.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        acSQLCom.Parameters.AddWithValue("@chkIncLower_IsChecked", chkIncLower_IsChecked);
                        // txtLoc_Length and strSplit_Length are separate ints supplied by the
                        // caller. Nothing here works out either one from the text or from the
                        // pieces.
                        acSQLCom.Parameters.AddWithValue("@txtLoc_Length", txtLoc_Length);
                        acSQLCom.Parameters.AddWithValue("@strSplit_Length", strSplit_Length);
                        // These dates go as typed datetime values, so client regional settings
                        // play no part. A DateTime outside the SQL datetime range, such as
                        // DateTime.MinValue, makes the call fail when the command runs.
                        acSQLCom.Parameters.AddWithValue("@SQStartDate", dtpStart);
                        acSQLCom.Parameters.AddWithValue("@SQFinishDate", dtpFinish);
                        acSQLCom.Parameters.AddWithValue("@strSplit_0", strSplit_0);
                        acSQLCom.Parameters.AddWithValue("@strSplit_1", strSplit_1);
                        acSQLCom.Parameters.AddWithValue("@strSplit_2", strSplit_2);
                        acSQLCom.Parameters.AddWithValue("@strSplit_3", strSplit_3);

                        DataSet DS = new DataSet();
                        DataTable dt = new DataTable();

                        SqlDataAdapter sda = new SqlDataAdapter();
                        sda.SelectCommand = acSQLCom;

                        sda.Fill(DS);
                        dt = DS.Tables[0];

                        // The returned table carries whatever columns the procedure's first SELECT
                        // produces; this method neither renames nor checks them.
                        return dt;
                    }
                }

            }
            catch (Exception e)
            {
                General.CloseConnection();
                throw e;
            }
        }

        /// <summary>
        /// Takes the same eleven arguments as ucRptCenterIncomeSetupLoadQuery_1 and binds them to
        /// the same names, but calls SPRptCenterIncomeSetupLoadQuery_2. Any difference in the rows
        /// comes from the procedure.
        /// </summary>
        public System.Data.DataTable ucRptCenterIncomeSetupLoadQuery_2(String strLevels, bool optCurrentYear_IsChecked, bool chkIncLower_IsChecked, int txtLoc_Length, int strSplit_Length, DateTime dtpStart, DateTime dtpFinish, String strSplit_0, String strSplit_1, String strSplit_2, String strSplit_3)
        {
            try
            {
                using (SqlConnection acSQLCon = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand acSQLCom = new SqlCommand("SPRptCenterIncomeSetupLoadQuery_2", acSQLCon))
                    {
                        acSQLCom.CommandType = System.Data.CommandType.StoredProcedure;
                        // The parameter names match the _1 variant one for one, so a signature
                        // change in either procedure must be mirrored only in the method that
                        // calls that procedure.
                        acSQLCom.Parameters.AddWithValue("@strLevels", strLevels );
                        acSQLCom.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        acSQLCom.Parameters.AddWithValue("@chkIncLower_IsChecked", chkIncLower_IsChecked);
                        acSQLCom.Parameters.AddWithValue("@txtLoc_Length", txtLoc_Length);
                        acSQLCom.Parameters.AddWithValue("@strSplit_Length", strSplit_Length);
                        acSQLCom.Parameters.AddWithValue("@SQStartDate", dtpStart);
                        acSQLCom.Parameters.AddWithValue("@SQFinishDate", dtpFinish);
                        acSQLCom.Parameters.AddWithValue("@strSplit_0", strSplit_0);
                        acSQLCom.Parameters.AddWithValue("@strSplit_1", strSplit_1);
                        acSQLCom.Parameters.AddWithValue("@strSplit_2", strSplit_2);
                        acSQLCom.Parameters.AddWithValue("@strSplit_3", strSplit_3);

                        DataSet DS = new DataSet();
                        DataTable dt = new DataTable();

                        SqlDataAdapter sda = new SqlDataAdapter();
                        sda.SelectCommand = acSQLCom;

                        sda.Fill(DS);
                        dt = DS.Tables[0];

                        return dt;
                    }
                }

            }
            catch (Exception e)
            {
                General.CloseConnection();
                throw e;
            }
        }

        /// <summary>
        /// Like the income setup queries, except that a single as-at date replaces the start and
        /// finish pair, so ten parameters go to SPRptCenterIncomeMultiSetLoadQuery_1.
        /// </summary>
        public System.Data.DataTable ucRptCenterIncomeMultiSetLoadQuery_1(String strLevels, bool optCurrentYear_IsChecked, bool chkIncLower_IsChecked, int txtLoc_Length, int strSplit_Length, DateTime SQAsAt, String strSplit_0, String strSplit_1, String strSplit_2, String strSplit_3)
        {
            try
            {
                using (SqlConnection acSQLCon = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand acSQLCom = new SqlCommand("SPRptCenterIncomeMultiSetLoadQuery_1", acSQLCon))
                    {
                        acSQLCom.CommandType = System.Data.CommandType.StoredProcedure;
                        acSQLCom.Parameters.AddWithValue("@strLevels", strLevels);
                        acSQLCom.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        acSQLCom.Parameters.AddWithValue("@chkIncLower_IsChecked", chkIncLower_IsChecked);
                        acSQLCom.Parameters.AddWithValue("@txtLoc_Length", txtLoc_Length);
                        acSQLCom.Parameters.AddWithValue("@strSplit_Length", strSplit_Length);
                        // @SQAsAt goes as datetime with its time part; nothing here strips the
                        // time, so a value with a time of day reaches the procedure as it is.
                        acSQLCom.Parameters.AddWithValue("@SQAsAt", SQAsAt);
                        acSQLCom.Parameters.AddWithValue("@strSplit_0", strSplit_0);
                        acSQLCom.Parameters.AddWithValue("@strSplit_1", strSplit_1);
                        acSQLCom.Parameters.AddWithValue("@strSplit_2", strSplit_2);
                        acSQLCom.Parameters.AddWithValue("@strSplit_3", strSplit_3);

                        DataSet DS = new DataSet();
                        DataTable dt = new DataTable();

                        SqlDataAdapter sda = new SqlDataAdapter();
                        sda.SelectCommand = acSQLCom;

                        sda.Fill(DS);
                        dt = DS.Tables[0];

                        return dt;
                    }
                }

            }
            catch (Exception e)
            {
                General.CloseConnection();
                throw e;
            }
        }

        /// <summary>
        /// Has the same eleven-argument shape and parameter names as the income setup queries, sent
        /// to SPRptCenterAllocSetupLoadQuery_1.
        /// </summary>
        public System.Data.DataTable ucRptCenterAllocSetupLoadQuery_1(String strLevels, bool optCurrentYear_IsChecked, bool chkIncLower_IsChecked, int txtLoc_Length, int strSplit_Length, DateTime dtpStart, DateTime dtpFinish, String strSplit_0, String strSplit_1, String strSplit_2, String strSplit_3)
        {
            try
            {
                using (SqlConnection acSQLCon = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand acSQLCom = new SqlCommand("SPRptCenterAllocSetupLoadQuery_1", acSQLCon))
                    {
                        acSQLCom.CommandType = System.Data.CommandType.StoredProcedure;
                        acSQLCom.Parameters.AddWithValue("@strLevels", strLevels);
                        acSQLCom.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        acSQLCom.Parameters.AddWithValue("@chkIncLower_IsChecked", chkIncLower_IsChecked);
                        acSQLCom.Parameters.AddWithValue("@txtLoc_Length", txtLoc_Length);
                        acSQLCom.Parameters.AddWithValue("@strSplit_Length", strSplit_Length);
                        // Start and finish are passed as given; nothing here checks that the start
                        // is not later than the finish.
                        acSQLCom.Parameters.AddWithValue("@SQStartDate", dtpStart);
                        acSQLCom.Parameters.AddWithValue("@SQFinishDate", dtpFinish);
                        acSQLCom.Parameters.AddWithValue("@strSplit_0", strSplit_0);
                        acSQLCom.Parameters.AddWithValue("@strSplit_1", strSplit_1);
                        acSQLCom.Parameters.AddWithValue("@strSplit_2", strSplit_2);
                        acSQLCom.Parameters.AddWithValue("@strSplit_3", strSplit_3);

                        DataSet DS = new DataSet();
                        DataTable dt = new DataTable();

                        SqlDataAdapter sda = new SqlDataAdapter();
                        sda.SelectCommand = acSQLCom;

                        sda.Fill(DS);
                        dt = DS.Tables[0];

                        return dt;
                    }
                }

            }
            catch (Exception e)
            {
                General.CloseConnection();
                throw e;
            }
        }

        /// <summary>
        /// Twin of ucRptCenterAllocSetupLoadQuery_1, with identical arguments and parameter names,
        /// calling SPRptCenterAllocSetupLoadQuery_2.
        /// </summary>
        public System.Data.DataTable ucRptCenterAllocSetupLoadQuery_2(String strLevels, bool optCurrentYear_IsChecked, bool chkIncLower_IsChecked, int txtLoc_Length, int strSplit_Length, DateTime dtpStart, DateTime dtpFinish, String strSplit_0, String strSplit_1, String strSplit_2, String strSplit_3)
        {
            try
            {
                using (SqlConnection acSQLCon = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand acSQLCom = new SqlCommand("SPRptCenterAllocSetupLoadQuery_2", acSQLCon))
                    {
                        acSQLCom.CommandType = System.Data.CommandType.StoredProcedure;
                        acSQLCom.Parameters.AddWithValue("@strLevels", strLevels);
                        acSQLCom.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        acSQLCom.Parameters.AddWithValue("@chkIncLower_IsChecked", chkIncLower_IsChecked);
                        acSQLCom.Parameters.AddWithValue("@txtLoc_Length", txtLoc_Length);
                        acSQLCom.Parameters.AddWithValue("@strSplit_Length", strSplit_Length);
                        // The same datetime range rule as the other setup queries applies to both
                        // dates here.
                        acSQLCom.Parameters.AddWithValue("@SQStartDate", dtpStart);
                        acSQLCom.Parameters.AddWithValue("@SQFinishDate", dtpFinish);
                        acSQLCom.Parameters.AddWithValue("@strSplit_0", strSplit_0);
                        acSQLCom.Parameters.AddWithValue("@strSplit_1", strSplit_1);
                        acSQLCom.Parameters.AddWithValue("@strSplit_2", strSplit_2);
                        acSQLCom.Parameters.AddWithValue("@strSplit_3", strSplit_3);

                        DataSet DS = new DataSet();
                        DataTable dt = new DataTable();

                        SqlDataAdapter sda = new SqlDataAdapter();
                        sda.SelectCommand = acSQLCom;

                        sda.Fill(DS);
                        dt = DS.Tables[0];

                        return dt;
                    }
                }

            }
            catch (Exception e)
            {
                General.CloseConnection();
                throw e;
            }
        }

        /// <summary>
        /// Sends twelve parameters to SPRptCentersCompareSetupLoadQuery: the income setup set
        /// without the chkIncLower flag, plus two int period bounds.
        /// </summary>
        public System.Data.DataTable ucRptCentersCompareSetupLoadQuery(String strLevels, bool optCurrentYear_IsChecked, int txtLoc_Length, int strSplit_Length, DateTime dtpStart, DateTime dtpFinish, String strSplit_0, String strSplit_1, String strSplit_2, String strSplit_3, int intBudPeriodStart, int intBudPeriodEnds)
        {
            try
            {
                using (SqlConnection acSQLCon = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand acSQLCom = new SqlCommand("SPRptCentersCompareSetupLoadQuery", acSQLCon))
                    {
                        acSQLCom.CommandType = System.Data.CommandType.StoredProcedure;
                        acSQLCom.Parameters.AddWithValue("@strLevels", strLevels);
                        acSQLCom.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        acSQLCom.Parameters.AddWithValue("@txtLoc_Length", txtLoc_Length);
                        acSQLCom.Parameters.AddWithValue("@strSplit_Length", strSplit_Length);
                        acSQLCom.Parameters.AddWithValue("@SQStartDate", dtpStart);
                        acSQLCom.Parameters.AddWithValue("@SQFinishDate", dtpFinish);
                        acSQLCom.Parameters.AddWithValue("@strSplit_0", strSplit_0);
                        acSQLCom.Parameters.AddWithValue("@strSplit_1", strSplit_1);
                        acSQLCom.Parameters.AddWithValue("@strSplit_2", strSplit_2);
                        acSQLCom.Parameters.AddWithValue("@strSplit_3", strSplit_3);
                        // The two period bounds go as int and are not checked against each other,
                        // so a start of 5 with an end of 3 reaches the procedure unchanged.
                        acSQLCom.Parameters.AddWithValue("@intBudPeriodStart", intBudPeriodStart);
                        acSQLCom.Parameters.AddWithValue("@intBudPeriodEnds", intBudPeriodEnds);
                        

                        DataSet DS = new DataSet();
                        DataTable dt = new DataTable();

                        SqlDataAdapter sda = new SqlDataAdapter();
                        sda.SelectCommand = acSQLCom;

                        sda.Fill(DS);
                        dt = DS.Tables[0];

                        return dt;
                    }
                }

            }
            catch (Exception e)
            {
                General.CloseConnection();
                throw e;
            }
        }

        /// <summary>
        /// Sends eight parameters to SPRptCenterMisAllocSetupLoadQuery_1: a date range, two GL
        /// number ranges and two year flags.
        /// </summary>
        public System.Data.DataTable ucRptCenterMisAllocSetupLoadQuery_1(DateTime dtpStart, DateTime dtpEnd, Int32 GLNumberRevFrom, Int32 GLNumberRevTo, Int32 GLNumberExpFrom, Int32 GLNumberExpTo, bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked)
        {
            try
            {
                using (SqlConnection acSQLCon = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand acSQLCom = new SqlCommand("SPRptCenterMisAllocSetupLoadQuery_1", acSQLCon))
                    {
                        acSQLCom.CommandType = System.Data.CommandType.StoredProcedure;
                        acSQLCom.Parameters.AddWithValue("@SQStart", dtpStart);
                        acSQLCom.Parameters.AddWithValue("@SQEnd", dtpEnd);
                        // Each range is a from/to pair of Int32 values sent as int. The pairs are
                        // passed as given, without ordering or checks.
                        acSQLCom.Parameters.AddWithValue("@SQintGLNumberFromRev", GLNumberRevFrom);
                        acSQLCom.Parameters.AddWithValue("@SQintGLNumberToRev", GLNumberRevTo);
                        acSQLCom.Parameters.AddWithValue("@SQintGLNumberFromExp", GLNumberExpFrom);
                        acSQLCom.Parameters.AddWithValue("@SQintGLNumberToExp", GLNumberExpTo);
                        // The two year flags are sent independently, so true for both, or false
                        // for both, reaches the procedure as it is; this method does not make them
                        // exclusive.
                        acSQLCom.Parameters.AddWithValue("@SQCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        acSQLCom.Parameters.AddWithValue("@SQPreviousYear_IsChecked", optPreviousYear_IsChecked);                                                                        

                        DataSet DS = new DataSet();
                        DataTable dt = new DataTable();

                        SqlDataAdapter sda = new SqlDataAdapter();
                        sda.SelectCommand = acSQLCom;

                        sda.Fill(DS);
                        dt = DS.Tables[0];

                        return dt;
                    }
                }

            }
            catch (Exception e)
            {
                General.CloseConnection();
                throw e;
            }
        }

        public System.Data.DataTable ucRptListCentersLoadQuery_1(bool optCurrentYear_IsChecked)
        {
            try
            {
                using (SqlConnection acSQLCon = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand acSQLCom = new SqlCommand("SPRptListCentersLoadQuery_1", acSQLCon))
                    {
                        acSQLCom.CommandType = System.Data.CommandType.StoredProcedure;
                        acSQLCom.Parameters.AddWithValue("@SQCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        
                        DataSet DS = new DataSet();
                        DataTable dt = new DataTable();

                        SqlDataAdapter sda = new SqlDataAdapter();
                        sda.SelectCommand = acSQLCom;

                        sda.Fill(DS);
                        dt = DS.Tables[0];

                        return dt;
                    }
                }

            }
            catch (Exception e)
            {
                General.CloseConnection();
                throw e;
            }
        }

        /// <summary>
        /// Returns the first result set of SP_RptOrigInv for a date range, a modules string, two
        /// flags and a user name.
        /// </summary>
        public DataTable ucRptOrigInv(DateTime  StartDate, DateTime EndDate, string Modules, bool optDocDate, bool BPToolsMode, string UserName)
        {

            try
            {
                using (SqlConnection acSQLCon = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand acSQLCom = new SqlCommand("SP_RptOrigInv", acSQLCon))
                    {
                        acSQLCom.CommandType = System.Data.CommandType.StoredProcedure;
                        // Unlike the general ledger report, the dates here go as typed datetime
                        // values, not as formatted text.
                        acSQLCom.Parameters.AddWithValue("@SQStart", StartDate);
                        acSQLCom.Parameters.AddWithValue("@SQEnd", EndDate);
                        // Modules goes as one nvarchar value; nothing here parses or validates its
                        // contents.
                        acSQLCom.Parameters.AddWithValue("@SQModules", Modules);
                        acSQLCom.Parameters.AddWithValue("@blnoptDocDate", optDocDate);
                        acSQLCom.Parameters.AddWithValue("@blnBPToolsMode", BPToolsMode);
                        // The user name goes as nvarchar next to @blnBPToolsMode. ucRptOrigInvP,
                        // ucRptOrigInvNew and ucRptOrigInvNewP send the same pair under the same
                        // names.
                        acSQLCom.Parameters.AddWithValue("@SQUserName", UserName);


                        DataSet DS = new DataSet();
                        DataTable dt = new DataTable();

                        SqlDataAdapter sda = new SqlDataAdapter();
                        sda.SelectCommand = acSQLCom;
                        // No CommandTimeout is set here, so the SqlCommand default of 30 seconds
                        // applies to the whole Fill.
                        sda.Fill(DS);
                        dt = DS.Tables[0];
                        return dt;
                    }
                }
            }
            catch (Exception e)
            {
                General.CloseConnection();
                throw e;
            }
        }

        /// <summary>
        /// Same as ucRptOrigInv without the BPToolsMode flag and user name; it calls
        /// SP_RptOrigInvDT with four parameters.
        /// </summary>
        public DataTable ucRptOrigInvDT(DateTime StartDate, DateTime EndDate, string Modules, bool optDocDate)
        {

            try
            {
                using (SqlConnection acSQLCon = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand acSQLCom = new SqlCommand("SP_RptOrigInvDT", acSQLCon))
                    {
                        acSQLCom.CommandType = System.Data.CommandType.StoredProcedure;
                        acSQLCom.Parameters.AddWithValue("@SQStart", StartDate);
                        acSQLCom.Parameters.AddWithValue("@SQEnd", EndDate);
                        acSQLCom.Parameters.AddWithValue("@SQModules", Modules);
                        // @blnoptDocDate goes as bit, like the flag of the same name in
                        // ucRptOrigInv.
                        acSQLCom.Parameters.AddWithValue("@blnoptDocDate", optDocDate);

                        DataSet DS = new DataSet();
                        DataTable dt = new DataTable();

                        SqlDataAdapter sda = new SqlDataAdapter();
                        sda.SelectCommand = acSQLCom;
                        sda.Fill(DS);
                        dt = DS.Tables[0];
                        return dt;
                    }
                }
            }
            catch (Exception e)
            {
                General.CloseConnection();
                throw e;
            }
        }

        /// <summary>
        /// Same six arguments and parameter names as ucRptOrigInv, sent to SP_RptOrigInvSetP. The
        /// procedure name does not follow the method name, so trace this method by the name
        /// SP_RptOrigInvSetP.
        /// </summary>
        public DataTable ucRptOrigInvP(DateTime StartDate, DateTime EndDate, string Modules, bool optDocDate, bool BPToolsMode, string UserName)
        {

            try
            {
                using (SqlConnection acSQLCon = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand acSQLCom = new SqlCommand("SP_RptOrigInvSetP", acSQLCon))
                    {
                        acSQLCom.CommandType = System.Data.CommandType.StoredProcedure;
                        acSQLCom.Parameters.AddWithValue("@SQStart", StartDate);
                        acSQLCom.Parameters.AddWithValue("@SQEnd", EndDate);
                        acSQLCom.Parameters.AddWithValue("@SQModules", Modules);
                        acSQLCom.Parameters.AddWithValue("@blnoptDocDate", optDocDate);
                        acSQLCom.Parameters.AddWithValue("@blnBPToolsMode", BPToolsMode);
                        acSQLCom.Parameters.AddWithValue("@SQUserName", UserName);

                        DataSet DS = new DataSet();
                        DataTable dt = new DataTable();

                        SqlDataAdapter sda = new SqlDataAdapter();
                        sda.SelectCommand = acSQLCom;
                        sda.Fill(DS);
                        dt = DS.Tables[0];
                        return dt;
                    }
                }
            }
            catch (Exception e)
            {
                General.CloseConnection();
                throw e;
            }
        }

        /// <summary>
        /// Four-parameter counterpart of ucRptOrigInvP that calls SP_RptOrigInvSetPDT. It is the
        /// only method here that raises the command timeout.
        /// </summary>
        public DataTable ucRptOrigInvPDT(DateTime StartDate, DateTime EndDate, string Modules, bool optDocDate)
        {

            try
            {
                using (SqlConnection acSQLCon = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand acSQLCom = new SqlCommand("SP_RptOrigInvSetPDT", acSQLCon))
                    {
                        acSQLCom.CommandType = System.Data.CommandType.StoredProcedure;
                        acSQLCom.Parameters.AddWithValue("@SQStart", StartDate);
                        acSQLCom.Parameters.AddWithValue("@SQEnd", EndDate);
                        acSQLCom.Parameters.AddWithValue("@SQModules", Modules);
                        acSQLCom.Parameters.AddWithValue("@blnoptDocDate", optDocDate);
                        // CommandTimeout is in seconds, so 900 gives the procedure 15 minutes
                        // instead of the default 30 seconds. It has to be set before Fill, because
                        // Fill uses the value in force when it runs the command; 0 would mean no
                        // limit.
                        acSQLCom.CommandTimeout = 900;

                        DataSet DS = new DataSet();
                        DataTable dt = new DataTable();

                        SqlDataAdapter sda = new SqlDataAdapter();
                        sda.SelectCommand = acSQLCom;
                        sda.Fill(DS);
                        dt = DS.Tables[0];
                        return dt;
                    }
                }
            }
            catch (Exception e)
            {
                General.CloseConnection();
                throw e;
            }
        }

        /// <summary>
        /// Looks up by document ID instead of a date range. SP_RptOrigInvNew gets the ID string,
        /// the modules string, the BPToolsMode flag and the user name.
        /// </summary>
        public DataTable ucRptOrigInvNew(string Modules, bool BPToolsMode, string UserName, string strInvDocID)
        {
            try
            {
                using (SqlConnection acSQLCon = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand acSQLCom = new SqlCommand("SP_RptOrigInvNew", acSQLCon))
                    {
                        acSQLCom.CommandType = System.Data.CommandType.StoredProcedure;
                        // strInvDocID is a string, so the ID goes as nvarchar in whatever form the
                        // caller passes it.
                        acSQLCom.Parameters.AddWithValue("@SQstrInvDocID", strInvDocID);
                        acSQLCom.Parameters.AddWithValue("@SQModules", Modules);
                        acSQLCom.Parameters.AddWithValue("@blnBPToolsMode", BPToolsMode);
                        acSQLCom.Parameters.AddWithValue("@SQUserName", UserName);

                        DataSet DS = new DataSet();
                        DataTable dt = new DataTable();

                        SqlDataAdapter sda = new SqlDataAdapter();
                        sda.SelectCommand = acSQLCom;
                        sda.Fill(DS);
                        dt = DS.Tables[0];
                        return dt;
                    }
                }
            }
            catch (Exception e)
            {
                General.CloseConnection();
                throw e;
            }
        }

        /// <summary>
        /// Calls SP_RptOrigInvNewDT with the modules string, the document ID and a document
        /// subtype, all three sent as nvarchar.
        /// </summary>
        public DataTable ucRptOrigInvNewDT(string Modules, string strInvDocID, string docSubtype)
        {
            try
            {
                using (SqlConnection acSQLCon = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand acSQLCom = new SqlCommand("SP_RptOrigInvNewDT", acSQLCon))
                    {
                        acSQLCom.CommandType = System.Data.CommandType.StoredProcedure;
                        acSQLCom.Parameters.AddWithValue("@SQModules", Modules);
                        acSQLCom.Parameters.AddWithValue("@SQstrInvDocID", strInvDocID);
                        // The subtype is sent only by this method; its name @SQdocSubType must
                        // match the procedure's declaration exactly.
                        acSQLCom.Parameters.AddWithValue("@SQdocSubType", docSubtype);                       
                        
                        DataSet DS = new DataSet();
                        DataTable dt = new DataTable();

                        SqlDataAdapter sda = new SqlDataAdapter();
                        sda.SelectCommand = acSQLCom;
                        sda.Fill(DS);
                        dt = DS.Tables[0];
                        return dt;
                    }
                }
            }
            catch (Exception e)
            {
                General.CloseConnection();
                throw e;
            }
        }

        /// <summary>
        /// Same four arguments and parameter names as ucRptOrigInvNew, calling SP_RptOrigInvNewP.
        /// </summary>
        public DataTable ucRptOrigInvNewP(string Modules, bool BPToolsMode, string UserName, string strInvDocID)
        {
            try
            {
                using (SqlConnection acSQLCon = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand acSQLCom = new SqlCommand("SP_RptOrigInvNewP", acSQLCon))
                    {
                        acSQLCom.CommandType = System.Data.CommandType.StoredProcedure;
                        acSQLCom.Parameters.AddWithValue("@SQstrInvDocID", strInvDocID);
                        acSQLCom.Parameters.AddWithValue("@SQModules", Modules);
                        acSQLCom.Parameters.AddWithValue("@blnBPToolsMode", BPToolsMode);
                        acSQLCom.Parameters.AddWithValue("@SQUserName", UserName);
                        

                        DataSet DS = new DataSet();
                        DataTable dt = new DataTable();

                        SqlDataAdapter sda = new SqlDataAdapter();
                        sda.SelectCommand = acSQLCom;
                        sda.Fill(DS);
                        dt = DS.Tables[0];
                        return dt;
                    }
                }
            }
            catch (Exception e)
            {
                General.CloseConnection();
                throw e;
            }
        }

        /// <summary>
        /// Two-parameter counterpart of ucRptOrigInvNewP. Only the modules string and document ID
        /// go to SP_RptOrigInvNewPDT, with no subtype, unlike ucRptOrigInvNewDT.
        /// </summary>
        public DataTable ucRptOrigInvNewPDT(string Modules, string strInvDocID)
        {
            try
            {
                using (SqlConnection acSQLCon = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand acSQLCom = new SqlCommand("SP_RptOrigInvNewPDT", acSQLCon))
                    {
                        acSQLCom.CommandType = System.Data.CommandType.StoredProcedure;
                        acSQLCom.Parameters.AddWithValue("@SQModules", Modules);
                        acSQLCom.Parameters.AddWithValue("@SQstrInvDocID", strInvDocID);

                        
                        DataSet DS = new DataSet();
                        DataTable dt = new DataTable();

                        SqlDataAdapter sda = new SqlDataAdapter();
                        sda.SelectCommand = acSQLCom;
                        sda.Fill(DS);
                        // As in the other methods, a procedure that returns no result set makes
                        // Tables[0] throw instead of returning an empty table.
                        dt = DS.Tables[0];
                        return dt;
                    }
                }
            }
            catch (Exception e)
            {
                // The same cleanup as elsewhere: the using blocks have already disposed the
                // command and connection, General.CloseConnection is called, and the exception
                // goes to the caller.
                General.CloseConnection();
                throw e;
            }
        }

        #endregion
    }//End of Class
}
