/*
 * Loads the data for department balance-sheet listings through five stored procedures. Each method
 * opens a connection, binds its arguments by parameter name, fills a DataSet and returns the first
 * table. Every procedure receives the three year flags and a year Guid. The second and third also
 * take an as-at date and two GL number ranges, the fourth and fifth take an as-at date, and the
 * first, third and fifth take a department string. The methods share no state, none depends on
 * another having run, and any failure calls General.CloseConnection before rethrowing.
 */
using System;
using System.Data.SqlClient;
using System.Data;

namespace Palladium.DAL
{
    public partial class DAL
    {
        /// <summary>
        /// Function To Load the Query SPRptListBalSheetDeptLoadQuery_1 
        /// </summary>
        /// <param name="SQDept"></param>
        /// <param name="optCurrentYear_IsChecked"></param>
        /// <param name="optPreviousYear_IsChecked"></param>
        /// <param name="optHistoryYear_IsChecked"></param>
        /// <param name="uidYearID"></param>
        /// <returns>Datatable</returns>
        public DataTable ucRptListBalSheetDeptLoadQuery_1(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, string SQDept, Guid uidYearID)
        {
            // The try encloses the using blocks, so disposal of the command and connection happens
            // before the catch runs.
            try
            {
                using (SqlConnection oSqlConn = General.OpenConnection(this._connectionString))
                using (SqlCommand oSqlCmd = new SqlCommand("SPRptListBalSheetDeptLoadQuery_1", oSqlConn))
                {
                    // StoredProcedure makes the string a procedure name, and each argument below
                    // becomes a typed parameter.
                    oSqlCmd.CommandType = CommandType.StoredProcedure;
                    oSqlCmd.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                    // SQDept is a string and is sent as nvarchar; a null would leave the parameter
                    // unsent, so the procedure would use its default or fail.
                    oSqlCmd.Parameters.AddWithValue("@SQDept", SQDept);
                    oSqlCmd.Parameters.AddWithValue("@SQuidYearID", uidYearID);

                    DataSet ds = new DataSet();
                    DataTable dt = new DataTable();
                    SqlDataAdapter sda;

                    sda = new SqlDataAdapter();
                    sda.SelectCommand = oSqlCmd;
                    sda.Fill(ds);
                    // Only the first result set is returned; if the procedure returns none, this
                    // index throws into the catch.
                    dt = ds.Tables[0];
                    return dt;
                }
            }
            catch (Exception ex)
            {
                // This is reached for any failure in opening, binding or filling, and the
                // exception then propagates to the caller.
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Function To Load the Query ucRptListBalSheetDeptLoadQuery_2
        /// </summary>
        /// <param name="optCurrentYear_IsChecked"></param>
        /// <param name="optPreviousYear_IsChecked"></param>
        /// <param name="optHistoryYear_IsChecked"></param>
        /// <param name="dtpAsAt"></param>
        /// <param name="uidYearID"></param>
        /// <param name="oAccountLegendRev_GLNumberFrom"></param>
        /// <param name="oAccountLegendRev_GLNumberTo"></param>
        /// <param name="oAccountLegendExp_GLNumberFrom"></param>
        /// <param name="oAccountLegendExp_GLNumberTo"></param>
        /// <returns>Datatable</returns>
        public DataTable ucRptListBalSheetDeptLoadQuery_2(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked,
                                                                DateTime dtpAsAt, Guid uidYearID, int oAccountLegendRev_GLNumberFrom,
                                                                int oAccountLegendRev_GLNumberTo, int oAccountLegendExp_GLNumberFrom,
                                                                int oAccountLegendExp_GLNumberTo)
        {
            try
            {
                using (SqlConnection oSqlConn = General.OpenConnection(this._connectionString))
                using (SqlCommand oSqlCmd = new SqlCommand("SPRptListBalSheetDeptLoadQuery_2", oSqlConn))
                {
                    oSqlCmd.CommandType = CommandType.StoredProcedure;

                    oSqlCmd.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                    // The four range bounds are added in a different order from the signature: Exp
                    // From, Rev To, Rev From, Exp To. Binding is by name, so what pairs each value
                    // with its bound is the name, not the order.
                    oSqlCmd.Parameters.AddWithValue("@SQintoAccountLegendExp_GLNumberFrom", oAccountLegendExp_GLNumberFrom);
                    // Nothing checks that From is at most To, so a call with Rev From 5000 and Rev
                    // To 4000 sends both values unchanged.
                    oSqlCmd.Parameters.AddWithValue("@SQintoAccountLegendRev_GLNumberTo", oAccountLegendRev_GLNumberTo);
                    oSqlCmd.Parameters.AddWithValue("@SQintoAccountLegendRev_GLNumberFrom", oAccountLegendRev_GLNumberFrom);
                    oSqlCmd.Parameters.AddWithValue("@SQintoAccountLegendExp_GLNumberTo", oAccountLegendExp_GLNumberTo);

                    // The as-at date is sent as datetime with its time of day intact.
                    oSqlCmd.Parameters.AddWithValue("@SQAsAtDate", dtpAsAt);
                    // uidYearID goes out as uniqueidentifier alongside the three year flags, and
                    // the procedure decides how they combine.
                    oSqlCmd.Parameters.AddWithValue("@SQuidYearID", uidYearID);
                    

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
                // The catch runs CloseConnection and rethrows, so the caller receives the failure
                // rather than an empty table.
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Function To Load the Query ucRptListBalSheetDeptLoadQuery_3
        /// </summary>
        /// <param name="optCurrentYear_IsChecked"></param>
        /// <param name="optPreviousYear_IsChecked"></param>
        /// <param name="optHistoryYear_IsChecked"></param>
        /// <param name="dtpAsAt"></param>
        /// <param name="uidYearID"></param>
        /// <param name="oAccountLegendRev_GLNumberFrom"></param>
        /// <param name="oAccountLegendRev_GLNumberTo"></param>
        /// <param name="oAccountLegendExp_GLNumberFrom"></param>
        /// <param name="oAccountLegendExp_GLNumberTo"></param>
        /// <param name="SQDept"></param>
        /// <returns>Datatable</returns>
        public DataTable ucRptListBalSheetDeptLoadQuery_3(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked,
                                                                DateTime dtpAsAt, Guid uidYearID, int oAccountLegendRev_GLNumberFrom,
                                                                int oAccountLegendRev_GLNumberTo, int oAccountLegendExp_GLNumberFrom,
                                                                int oAccountLegendExp_GLNumberTo, string SQDept)
        {
            try
            {
                using (SqlConnection oSqlConn = General.OpenConnection(this._connectionString))
                using (SqlCommand oSqlCmd = new SqlCommand("SPRptListBalSheetDeptLoadQuery_3", oSqlConn))
                {
                    oSqlCmd.CommandType = CommandType.StoredProcedure;

                    oSqlCmd.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                    // The range parameters are bound by the same names as in the method above, and
                    // their order of addition again differs from the signature without affecting
                    // binding.
                    oSqlCmd.Parameters.AddWithValue("@SQintoAccountLegendExp_GLNumberFrom", oAccountLegendExp_GLNumberFrom);
                    oSqlCmd.Parameters.AddWithValue("@SQintoAccountLegendRev_GLNumberTo", oAccountLegendRev_GLNumberTo);
                    oSqlCmd.Parameters.AddWithValue("@SQintoAccountLegendRev_GLNumberFrom", oAccountLegendRev_GLNumberFrom);
                    oSqlCmd.Parameters.AddWithValue("@SQintoAccountLegendExp_GLNumberTo", oAccountLegendExp_GLNumberTo);
                    // The as-at date and year are sent exactly as in the method above.
                    oSqlCmd.Parameters.AddWithValue("@SQAsAtDate", dtpAsAt);
                    oSqlCmd.Parameters.AddWithValue("@SQuidYearID", uidYearID);
                    // This method differs from the one above only by adding @SQDept as a string
                    // parameter.
                    oSqlCmd.Parameters.AddWithValue("@SQDept", SQDept);

                    DataSet ds = new DataSet();
                    DataTable dt = new DataTable();
                    SqlDataAdapter sda;

                    sda = new SqlDataAdapter();
                    sda.SelectCommand = oSqlCmd;
                    sda.Fill(ds);
                    // The first table is returned, and a result set with no rows still gives a
                    // table with its columns.
                    dt = ds.Tables[0];
                    return dt;
                }
            }
            catch (Exception ex)
            {
                // CloseConnection runs here before the exception is rethrown to the caller.
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Function To Load the Query ucRptListBalSheetDeptLoadQuery_4
        /// </summary>
        /// <param name="optCurrentYear_IsChecked"></param>
        /// <param name="optPreviousYear_IsChecked"></param>
        /// <param name="optHistoryYear_IsChecked"></param>
        /// <param name="dtpAsAt"></param>
        /// <param name="uidYearID"></param>
        /// <returns>Datatable</returns>
        public DataTable ucRptListBalSheetDeptLoadQuery_4(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked,
                                                                 DateTime dtpAsAt, Guid uidYearID)
        {
            try
            {
                using (SqlConnection oSqlConn = General.OpenConnection(this._connectionString))
                using (SqlCommand oSqlCmd = new SqlCommand("SPRptListBalSheetDeptLoadQuery_4", oSqlConn))
                {
                    oSqlCmd.CommandType = CommandType.StoredProcedure;
                    // This method and the next drop the GL ranges and send only the three flags,
                    // the as-at date and the year.
                    oSqlCmd.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@SQAsAtDate", dtpAsAt);
                    // uidYearID is sent as uniqueidentifier.
                    oSqlCmd.Parameters.AddWithValue("@SQuidYearID", uidYearID);

                    DataSet ds = new DataSet();
                    DataTable dt = new DataTable();
                    SqlDataAdapter sda;

                    sda = new SqlDataAdapter();
                    sda.SelectCommand = oSqlCmd;
                    sda.Fill(ds);
                    // If the procedure returns no result set, this index throws and the catch
                    // below handles it.
                    dt = ds.Tables[0];
                    return dt;
                }
            }
            catch (Exception ex)
            {
                // The exception continues to the caller after CloseConnection.
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Function To Load the Query ucRptListBalSheetDeptLoadQuery_5
        /// </summary>
        /// <param name="optCurrentYear_IsChecked"></param>
        /// <param name="optPreviousYear_IsChecked"></param>
        /// <param name="optHistoryYear_IsChecked"></param>
        /// <param name="dtpAsAt"></param>
        /// <param name="uidYearID"></param>
        /// <param name="SQDept"></param>
        /// <returns>Datatable</returns>
        public DataTable ucRptListBalSheetDeptLoadQuery_5(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, DateTime dtpAsAt, Guid uidYearID, string SQDept)
        {
            try
            {
                using (SqlConnection oSqlConn = General.OpenConnection(this._connectionString))
                using (SqlCommand oSqlCmd = new SqlCommand("SPRptListBalSheetDeptLoadQuery_5", oSqlConn))
                {
                    oSqlCmd.CommandType = CommandType.StoredProcedure;
                    oSqlCmd.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                    oSqlCmd.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                    // The as-at date goes as datetime, time part included.
                    oSqlCmd.Parameters.AddWithValue("@SQAsAtDate", dtpAsAt);
                    oSqlCmd.Parameters.AddWithValue("@SQuidYearID", uidYearID);
                    // This adds the department string to the same parameters as the method above;
                    // a null would leave @SQDept unsent.
                    oSqlCmd.Parameters.AddWithValue("@SQDept", SQDept);

                    DataSet ds = new DataSet();
                    DataTable dt = new DataTable();
                    SqlDataAdapter sda;

                    sda = new SqlDataAdapter();
                    sda.SelectCommand = oSqlCmd;
                    sda.Fill(ds);
                    // Only the first result set is kept.
                    dt = ds.Tables[0];
                    return dt;
                }
            }
            catch (Exception ex)
            {
                // This is reached for any failure in this method, and the exception is rethrown
                // after CloseConnection.
                General.CloseConnection();
                throw ex;
            }
        }
    }
}
