/*
 * Loads the departmental trial balance as at a given date by calling one stored procedure and
 * returning its first result table. The department string, year Guid, three year flags, as-at date
 * and exchange value are each bound to a named parameter. On failure, General.CloseConnection runs
 * before the exception is rethrown.
 */
using System;
using System.Data.SqlClient;
using System.Data;

namespace Palladium.DAL
{
    public partial class DAL
    {
        /// <summary>
        /// Function to Load the Query SPRptListTrialBalDept_LoadQuery_1
        /// </summary>
        /// <param name="optCurrentYear"></param>
        /// <param name="optPreviousYear"></param>
        /// <param name="optHistoryYear"></param>
        /// <param name="dteAsAtDate"></param>
        /// <param name="nudExchange"></param>
        /// <param name="SQuidYearID"></param>
        /// <param name="SQDept"></param>
        /// <returns>Datatable</returns>
        public DataTable ucRptTrialBalDeptLoadQuery_1(string SQDept, Guid SQuidYearID, bool optCurrentYear, bool optPreviousYear, bool optHistoryYear,
                                                                DateTime dteAsAtDate, decimal nudExchange)
        {
            try
            {
                using (SqlConnection oSqlConn = General.OpenConnection(this._connectionString))
                using (SqlCommand oSqlCmd = new SqlCommand("SPRptListTrialBalDept_LoadQuery_1", oSqlConn))
                {
                    oSqlCmd.CommandType = CommandType.StoredProcedure;
                    // SQDept is a string and is sent as nvarchar; a null would leave the parameter
                    // unsent.
                    oSqlCmd.Parameters.AddWithValue("@SQDept", SQDept);
                    oSqlCmd.Parameters.AddWithValue("@SQuidYearID", SQuidYearID);
                    oSqlCmd.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear);
                    oSqlCmd.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear);
                    oSqlCmd.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear);

                    // The as-at date is sent as datetime with its time of day intact, so two calls
                    // on the same day but at different times can send different values.
                    oSqlCmd.Parameters.AddWithValue("@dteAsAtDate", dteAsAtDate);
                    // nudExchange goes out under @decExchange as SQL decimal, and nothing here
                    // checks it for zero or sign.
                    oSqlCmd.Parameters.AddWithValue("@decExchange", nudExchange);


                    DataSet ds = new DataSet();
                    DataTable dt = new DataTable();
                    SqlDataAdapter sda;

                    sda = new SqlDataAdapter();
                    sda.SelectCommand = oSqlCmd;
                    sda.Fill(ds);
                    // If the procedure returns no result set, Tables[0] throws and the catch below
                    // handles it.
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
