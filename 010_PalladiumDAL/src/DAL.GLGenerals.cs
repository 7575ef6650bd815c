/*
 * Reads general-ledger department data through two stored procedures: one refreshes the form's
 * data, and one loads rows for a single account over a date range. Both follow the same path: open
 * a connection, bind each argument to a named parameter, fill a DataSet and return its first
 * table. The three year flags and the year Guid are forwarded untouched, so the procedures, not
 * this code, decide which combinations are meaningful. Neither method keeps state, and any failure
 * calls General.CloseConnection before the exception is rethrown.
 */
using System;
using System.Data.SqlClient;
using System.Data;


namespace Palladium.DAL
{
    public partial class DAL
    {
        /// <summary>
        /// This function is used to Load Query SPRptGLGeneralDptRefreshForm_1
        /// </summary>
        /// <param name="optCurrentYear_IsChecked"></param>
        /// <param name="optPreviousYear_IsChecked"></param>
        /// <param name="optHistoryYear_IsChecked"></param>
        /// <param name="chkInactive"></param>
        /// <param name="intDeptNumber"></param>
        /// <param name="uidYearID"></param>
        /// <returns>Datatable</returns>
        public DataTable ucRptGLGeneralDptRefreshForm_1(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked,
                                                    bool chkInactive, int intDeptNumber, Guid uidYearID)
        {
            try
            {
                using (SqlConnection oSqlConn = General.OpenConnection(this._connectionString))
                using (SqlCommand oSqlCmd = new SqlCommand("SPRptGLGeneralDptRefreshForm_1", oSqlConn))
                {
                    oSqlCmd.CommandType = CommandType.StoredProcedure;
                    oSqlCmd.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                    // The argument chkInactive is sent under the name @optChkInactive, so renaming
                    // either side means checking the other.
                    oSqlCmd.Parameters.AddWithValue("@optChkInactive", chkInactive);
                    // Parameters are matched by name, so adding @SQuidYearID before @SQDeptNumber,
                    // in a different order from the signature, does not affect binding.
                    oSqlCmd.Parameters.AddWithValue("@SQuidYearID", uidYearID);
                    // The department number is an int here and goes out as SQL int, whereas
                    // several other report calls in this class pass the department as a string.
                    oSqlCmd.Parameters.AddWithValue("@SQDeptNumber", intDeptNumber);
                    DataSet ds = new DataSet();
                    DataTable dt = new DataTable();
                    SqlDataAdapter sda;

                    sda = new SqlDataAdapter();
                    sda.SelectCommand = oSqlCmd;
                    sda.Fill(ds);
                    // When the procedure returns no result set, Tables[0] throws, and the catch
                    // below runs CloseConnection and rethrows.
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
        /// Function to Load the Query SPRptGLGeneralDptLoadQuery_1
        /// </summary>
        /// <param name="strAcct"></param>
        /// <param name="intDeptNumber"></param>
        /// <param name="uidYearID"></param>
        /// <param name="dtpStart"></param>
        /// <param name="dtpFinish"></param>
        /// <param name="nudExchange"></param>
        /// <param name="optCurrentYear_IsChecked"></param>
        /// <param name="optPreviousYear_IsChecked"></param>
        /// <param name="optHistoryYear_IsChecked"></param>
        /// <param name="optSortDate_IsChecked"></param>
        /// <returns>Datatable</returns>
        public DataTable ucRptGLGeneralDptLoadQuery_1(string strAcct, int intDeptNumber, Guid uidYearID, DateTime dtpStart, DateTime dtpFinish, decimal nudExchange,
                                                         bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, 
                                                         bool optSortDate_IsChecked)
        {
            try
            {
                using (SqlConnection oSqlConn = General.OpenConnection(this._connectionString))
                using (SqlCommand oSqlCmd = new SqlCommand("SPRptGLGeneralDptLoadQuery_1", oSqlConn))
                {
                    oSqlCmd.CommandType = CommandType.StoredProcedure;
                    oSqlCmd.Parameters.AddWithValue("@SQAcct", strAcct);
                    // The same int department number is sent here under the shorter name @SQDept.
                    oSqlCmd.Parameters.AddWithValue("@SQDept", intDeptNumber);
                    oSqlCmd.Parameters.AddWithValue("@SQuidYearID", uidYearID);
                    oSqlCmd.Parameters.AddWithValue("@SQStart", dtpStart);
                    // dtpFinish is bound to @SQEnd, while other methods in this class call the
                    // matching parameter @SQFinish, so the name must follow this procedure's
                    // declaration.
                    oSqlCmd.Parameters.AddWithValue("@SQEnd", dtpFinish);
                    // nudExchange is a decimal, so AddWithValue sends it as SQL decimal, with
                    // precision and scale taken from the value itself, for example 1.25 as
                    // precision 3, scale 2.
                    oSqlCmd.Parameters.AddWithValue("@SQdcnudExchange", nudExchange);
                    oSqlCmd.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                    // The sort flag is forwarded as a bit; any sorting it selects is done inside
                    // the procedure, since the returned table is not reordered here.
                    oSqlCmd.Parameters.AddWithValue("@optSortDate_IsChecked", optSortDate_IsChecked);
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
    }
}
