/*
 * Runs three stored procedures that supply the budget-versus-income department report and returns
 * their result sets. Each method opens its own connection through General.OpenConnection and binds
 * every argument to a named procedure parameter. A SqlDataAdapter then fills a DataSet. The first
 * method returns the whole DataSet, while the other two return only its first table. The methods
 * keep no state between calls, so they can run in any order, and on any failure each calls
 * General.CloseConnection and rethrows.
 */
using System;
using System.Linq;
using System.Data.SqlClient;
using System.Data;

namespace Palladium.DAL
{
    public partial class DAL
    {
        /// <summary>
        /// Get the report from the database for budget income department
        /// </summary>
        /// <param name="SQDept"></param>
        /// <param name="optCurrentYear_IsChecked"></param>
        /// <param name="CostOfGoodsSold"></param>
        /// <param name="InterestExpense"></param>
        /// <param name="IncomeTaxExpense"></param>
        /// <param name="Revenue"></param>
        /// <param name="OperatingRevenue"></param>
        /// <param name="intOINum"></param>
        /// <param name="Expense"></param>
        /// <returns></returns>
        public DataSet ucRptListBudgetIncomeDeptLoadQuery_1(String SQDept, bool optCurrentYear_IsChecked, string CostOfGoodsSold, string InterestExpense, 
                                                            string IncomeTaxExpense, string Revenue, string OperatingRevenue, string intOINum, string Expense, DateTime SQStart,DateTime SQFinish)
        {
            // The try encloses both using blocks, so by the time the catch runs, the command and
            // connection have already been disposed.
            try
            {
                using (SqlConnection oSqlConn = General.OpenConnection(this._connectionString))
                using (SqlCommand oSqlCmd = new SqlCommand("SPRptListBudgetIncomeDeptLoadQuery_1", oSqlConn))
                {
                    // With CommandType.StoredProcedure the command text is a procedure name, and
                    // the arguments travel as typed parameters rather than being spliced into SQL
                    // text.
                    oSqlCmd.CommandType = CommandType.StoredProcedure;
                    // AddWithValue takes the SQL type from the .NET type: string goes as nvarchar,
                    // bool as bit and DateTime as datetime. A null string leaves the parameter
                    // with no value, so SqlClient does not send it, and the procedure then uses
                    // its declared default or raises an error.
                    oSqlCmd.Parameters.AddWithValue("@SQDept", SQDept);
                    // The flag is sent as a bit, 1 or 0; whatever it selects is decided inside the
                    // procedure.
                    oSqlCmd.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);                    
                    oSqlCmd.Parameters.AddWithValue("@CostOfGoodsSold", CostOfGoodsSold);
                    oSqlCmd.Parameters.AddWithValue("@InterestExpense", InterestExpense);
                    oSqlCmd.Parameters.AddWithValue("@IncomeTaxExpense", IncomeTaxExpense);
                    oSqlCmd.Parameters.AddWithValue("@Revenue", Revenue);
                    oSqlCmd.Parameters.AddWithValue("@OperatingRevenue", OperatingRevenue);
                    // intOINum is declared as a string, so it goes out as nvarchar text, not as an
                    // integer.
                    oSqlCmd.Parameters.AddWithValue("@intOINum", intOINum);
                    oSqlCmd.Parameters.AddWithValue("@Expense", Expense);
                    // SQStart and SQFinish are passed exactly as given, time of day included;
                    // nothing here checks that the start comes before the finish.
                    oSqlCmd.Parameters.AddWithValue("@SQStart", SQStart);
                    oSqlCmd.Parameters.AddWithValue("@SQFinish", SQFinish);

                    DataSet ds = new DataSet();
                    DataTable dt = new DataTable();
                    SqlDataAdapter sda;

                    sda = new SqlDataAdapter();
                    sda.SelectCommand = oSqlCmd;
                    // Fill adds one DataTable per result set the procedure returns, named Table,
                    // Table1 and so on, and its returned row count is ignored.
                    sda.Fill(ds);
                    // The whole DataSet is returned, so the caller can read every result set,
                    // whereas the two methods below keep only the first.
                    return ds;
                }
            }
            catch (Exception ex)
            {
                // This is reached for a failure in opening, binding or filling, and the same
                // exception object then propagates to the caller.
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Get the report from the database for budget income department
        /// </summary>
        /// <param name="SQDept"></param>
        /// <param name="SQGLNumber"></param>
        /// <param name="optCurrentYear_IsChecked"></param>
        /// <param name="intBudPeriodStart"></param>
        /// <param name="intBudPeriodEnds"></param>
        /// <returns></returns>
        public DataTable ucRptListBudgetIncomeDeptLoadQuery_2(String SQDept, string SQGLNumber, bool optCurrentYear_IsChecked, int intBudPeriodStart, 
            int intBudPeriodEnds)
        {
            try
            {
                using (SqlConnection oSqlConn = General.OpenConnection(this._connectionString))
                using (SqlCommand oSqlCmd = new SqlCommand("SPRptListBudgetIncomeDeptLoadQuery_2", oSqlConn))
                {
                    oSqlCmd.CommandType = CommandType.StoredProcedure;
                    oSqlCmd.Parameters.AddWithValue("@SQDept", SQDept);
                    oSqlCmd.Parameters.AddWithValue("@SQGLNumber", SQGLNumber);
                    oSqlCmd.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);                    
                    // The two period bounds are sent as SQL int without a range or order check, so
                    // a start of 7 and an end of 3 reaches the procedure unchanged.
                    oSqlCmd.Parameters.AddWithValue("@intBudPeriodStart", intBudPeriodStart);
                    oSqlCmd.Parameters.AddWithValue("@intBudPeriodEnds", intBudPeriodEnds);

                    DataSet ds = new DataSet();
                    DataTable dt = new DataTable();
                    SqlDataAdapter sda;

                    sda = new SqlDataAdapter();
                    sda.SelectCommand = oSqlCmd;
                    sda.Fill(ds);
                    // Indexing Tables[0] assumes the procedure returned at least one result set;
                    // if it returned none, this throws and the catch below handles it.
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
        /// Get the report from the database for budget income department(multiple department)
        /// </summary>
        /// <param name="SQDept"></param>
        /// <param name="SQGLNumber"></param>
        /// <param name="budgetName"></param>
        /// <param name="intBudPeriodStart"></param>
        /// <param name="intBudPeriodEnds"></param>
        /// <returns></returns>
        public DataTable ucRptListBudgetIncomeDeptLoadQuery_MultiDept(String SQDept, string SQGLNumber, string budgetName, int intBudPeriodStart,
            int intBudPeriodEnds)
        {
            try
            {
                using (SqlConnection oSqlConn = General.OpenConnection(this._connectionString))
                using (SqlCommand oSqlCmd = new SqlCommand("SPRptListBudgetIncomeDeptLoadQuery_MultiDept", oSqlConn))
                {
                    oSqlCmd.CommandType = CommandType.StoredProcedure;
                    oSqlCmd.Parameters.AddWithValue("@SQDept", SQDept);
                    oSqlCmd.Parameters.AddWithValue("@SQGLNumber", SQGLNumber);
                    // The C# argument budgetName is bound under @SQBudgetName, and because binding
                    // is by name, that string must match the procedure's declaration exactly.
                    oSqlCmd.Parameters.AddWithValue("@SQBudgetName", budgetName);
                    oSqlCmd.Parameters.AddWithValue("@intBudPeriodStart", intBudPeriodStart);
                    oSqlCmd.Parameters.AddWithValue("@intBudPeriodEnds", intBudPeriodEnds);

                    DataSet ds = new DataSet();
                    DataTable dt = new DataTable();
                    SqlDataAdapter sda;

                    sda = new SqlDataAdapter();
                    sda.SelectCommand = oSqlCmd;
                    sda.Fill(ds);
                    // Only the first result set is kept and any later ones are dropped; a result
                    // set with no rows still yields a table with its columns.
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
