/*
 * Loads the data for department income listings through five stored procedures: three whose names
 * end in DeptCLoadQuery and two ending in DeptLoadQuery. Each method opens a connection, binds its
 * arguments to named procedure parameters, fills a DataSet and returns only the first table. Every
 * method takes the three year flags and a year Guid, and the later methods add a date range, a
 * department string or account-group strings. The methods share no state and none of them depends
 * on another having run, so the call order is set by the caller. On any exception,
 * General.CloseConnection is called and the exception rethrown.
 */
using System;
using System.Data.SqlClient;
using System.Data;

namespace Palladium.DAL
{
    public partial class DAL
    {
        /// <summary>
        /// Function to Load the Query SPRptListIncomeDeptCLoadQuery_1
        /// </summary>
        /// <param name="optCurrentYear_IsChecked"></param>
        /// <param name="optPreviousYear_IsChecked"></param>
        /// <param name="optHistoryYear_IsChecked"></param>
        /// <param name="uidYearID"></param>
        /// <returns>Datatable</returns>
        public DataTable ucRptListIncomeDeptCLoadQuery_1(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, Guid uidYearID)
        {
            // The using blocks sit inside the try, so the connection has already been disposed
            // when the catch runs.
            try
            {
                using (SqlConnection oSqlConn = General.OpenConnection(this._connectionString))
                using (SqlCommand oSqlCmd = new SqlCommand("SPRptListIncomeDeptCLoadQuery_1", oSqlConn))
                {
                    oSqlCmd.CommandType = CommandType.StoredProcedure;
                    // Each of the three flags goes out as its own bit, and nothing here prevents
                    // more than one from being true; the procedure decides what such a combination
                    // means.
                    oSqlCmd.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                    // uidYearID is a Guid and is sent as uniqueidentifier.
                    oSqlCmd.Parameters.AddWithValue("@SQuidYearID", uidYearID);

                    DataSet ds = new DataSet();
                    DataTable dt = new DataTable();
                    SqlDataAdapter sda;

                    sda = new SqlDataAdapter();
                    sda.SelectCommand = oSqlCmd;
                    // Fill returns a row count that is discarded here; the rows themselves land in
                    // tables inside ds.
                    sda.Fill(ds);
                    // Only the first result set is returned, and a procedure that returns none
                    // makes this index throw into the catch.
                    dt = ds.Tables[0];
                    return dt;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Function to Load the Query SPRptListIncomeDeptCLoadQuery_2
        /// </summary>
        /// <param name="optCurrentYear_IsChecked"></param>
        /// <param name="optPreviousYear_IsChecked"></param>
        /// <param name="optHistoryYear_IsChecked"></param>
        /// <param name="uidYearID"></param>
        /// <param name="dtpStart"></param>
        /// <param name="dtpFinish"></param>
        /// <returns>Datatable</returns>
        public DataTable ucRptListIncomeDeptCLoadQuery_2(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, Guid uidYearID,
                                                               DateTime dtpStart , DateTime dtpFinish)
        {
            try
            {
                using (SqlConnection oSqlConn = General.OpenConnection(this._connectionString))
                using (SqlCommand oSqlCmd = new SqlCommand("SPRptListIncomeDeptCLoadQuery_2", oSqlConn))
                {
                    oSqlCmd.CommandType = CommandType.StoredProcedure;
                    oSqlCmd.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@SQuidYearID", uidYearID);
                    // The start and finish go as datetime with their time parts, so whether the
                    // range includes its end points is decided by the procedure.
                    oSqlCmd.Parameters.AddWithValue("@SQStart", dtpStart);
                    oSqlCmd.Parameters.AddWithValue("@SQFinish", dtpFinish);

                    DataSet ds = new DataSet();
                    DataTable dt = new DataTable();
                    SqlDataAdapter sda;

                    sda = new SqlDataAdapter();
                    sda.SelectCommand = oSqlCmd;
                    sda.Fill(ds);
                    dt = ds.Tables[0];
                    // The caller gets the first table only; a result set with zero rows still
                    // comes back as a table with its columns.
                    return dt;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Function to Load the Query SPRptListIncomeDeptCLoadQuery_3
        /// </summary>
        /// <param name="optCurrentYear_IsChecked"></param>
        /// <param name="optPreviousYear_IsChecked"></param>
        /// <param name="optHistoryYear_IsChecked"></param>
        /// <param name="uidYearID"></param>
        /// <returns>Datatable</returns>
        public DataTable ucRptListIncomeDeptCLoadQuery_3(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, Guid uidYearID)
        {
            try
            {
                using (SqlConnection oSqlConn = General.OpenConnection(this._connectionString))
                using (SqlCommand oSqlCmd = new SqlCommand("SPRptListIncomeDeptCLoadQuery_3", oSqlConn))
                {
                    oSqlCmd.CommandType = CommandType.StoredProcedure;
                    oSqlCmd.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                    // The arguments are the same four as in the first method and only the
                    // procedure name differs, so calling one in place of the other returns
                    // different data without any error.
                    oSqlCmd.Parameters.AddWithValue("@SQuidYearID", uidYearID);

                    DataSet ds = new DataSet();
                    DataTable dt = new DataTable();
                    SqlDataAdapter sda;

                    sda = new SqlDataAdapter();
                    sda.SelectCommand = oSqlCmd;
                    sda.Fill(ds);
                    dt = ds.Tables[0];
                    return dt;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Function to Load the Query SPRptListIncomeDeptLoadQuery_1
        /// </summary>
        /// <param name="optCurrentYear_IsChecked"></param>
        /// <param name="optPreviousYear_IsChecked"></param>
        /// <param name="optHistoryYear_IsChecked"></param>
        /// <param name="uidYearID"></param>
        /// <param name="SQDept"></param>
        /// <param name="CostOfGoodsSold"></param>
        /// <param name="InterestExpense"></param>
        /// <param name="IncomeTaxExpense"></param>
        /// <param name="Revenue"></param>
        /// <param name="OperatingRevenue"></param>
        /// <param name="intOINum"></param>
        /// <param name="Expense"></param>
        /// <returns>Datatable</returns>
        public DataTable ucRptListIncomeDeptLoadQuery_1(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, Guid uidYearID
                                                            , string SQDept, string CostOfGoodsSold, string InterestExpense, string IncomeTaxExpense, string Revenue, string OperatingRevenue
                                    , string intOINum, string Expense)
        {
            try
            {
                using (SqlConnection oSqlConn = General.OpenConnection(this._connectionString))
                using (SqlCommand oSqlCmd = new SqlCommand("SPRptListIncomeDeptLoadQuery_1", oSqlConn))
                {
                    oSqlCmd.CommandType = CommandType.StoredProcedure;
                    oSqlCmd.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@SQuidYearID", uidYearID);
                    // Unlike the DeptCLoadQuery calls, this one also sends a department code, as a
                    // string.
                    oSqlCmd.Parameters.AddWithValue("@SQDept", SQDept);
                    // The account-group values are all strings and go as nvarchar; a null among
                    // them leaves that parameter unsent.
                    oSqlCmd.Parameters.AddWithValue("@CostOfGoodsSold", CostOfGoodsSold);
                    oSqlCmd.Parameters.AddWithValue("@InterestExpense", InterestExpense);
                    oSqlCmd.Parameters.AddWithValue("@IncomeTaxExpense", IncomeTaxExpense);
                    oSqlCmd.Parameters.AddWithValue("@Revenue", Revenue);
                    oSqlCmd.Parameters.AddWithValue("@OperatingRevenue", OperatingRevenue);
                    // @Expense is bound before @intOINum, the reverse of the budget report's
                    // order, but binding by name makes the order irrelevant.
                    oSqlCmd.Parameters.AddWithValue("@Expense", Expense);
                    // intOINum is declared as a string, so it travels as nvarchar despite its
                    // prefix.
                    oSqlCmd.Parameters.AddWithValue("@intOINum", intOINum);

                    DataSet ds = new DataSet();
                    DataTable dt = new DataTable();
                    SqlDataAdapter sda;

                    sda = new SqlDataAdapter();
                    sda.SelectCommand = oSqlCmd;
                    sda.Fill(ds);
                    dt = ds.Tables[0];
                    return dt;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Function to Load the Query SPRptListIncomeDeptLoadQuery_2
        /// </summary>
        /// <param name="optCurrentYear_IsChecked"></param>
        /// <param name="optPreviousYear_IsChecked"></param>
        /// <param name="optHistoryYear_IsChecked"></param>
        /// <param name="uidYearID"></param>
        /// <param name="SQStart"></param>
        /// <param name="SQFinish"></param>
        /// <param name="SQDept"></param>
        /// <returns>Datatable</returns>
        public DataTable ucRptListIncomeDeptLoadQuery_2(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, Guid uidYearID,
                                                                DateTime SQStart, DateTime SQFinish, string SQDept)
        {
            try
            {
                using (SqlConnection oSqlConn = General.OpenConnection(this._connectionString))
                using (SqlCommand oSqlCmd = new SqlCommand("SPRptListIncomeDeptLoadQuery_2", oSqlConn))
                {
                    oSqlCmd.CommandType = CommandType.StoredProcedure;
                    oSqlCmd.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@SQuidYearID", uidYearID);
                    // SQStart and SQFinish are passed unchecked, so a finish earlier than the
                    // start reaches the procedure as given.
                    oSqlCmd.Parameters.AddWithValue("@SQStart", SQStart);
                    oSqlCmd.Parameters.AddWithValue("@SQFinish", SQFinish);
                    // SQDept comes last both in the signature and in binding; because parameters
                    // are matched by name, its position matters only to C# callers.
                    oSqlCmd.Parameters.AddWithValue("@SQDept", SQDept);

                    DataSet ds = new DataSet();
                    DataTable dt = new DataTable();
                    SqlDataAdapter sda;

                    sda = new SqlDataAdapter();
                    sda.SelectCommand = oSqlCmd;
                    sda.Fill(ds);
                    // Any result sets after the first are dropped.
                    dt = ds.Tables[0];
                    return dt;
                }
            }
            catch (Exception ex)
            {
                // This is reached for any failure in opening, binding or filling, and the
                // exception then continues to the caller.
                General.CloseConnection();
                throw ex;
            }
        }
    }
}
