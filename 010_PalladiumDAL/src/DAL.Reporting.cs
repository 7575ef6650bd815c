/*
 * Supports foreign-currency revaluation and journal reversal. Two methods read foreign accounts
 * and revaluation details, one lists journals for a search text and date range, and one sets the
 * reverse flag on a single journal. The three readers open a connection, bind named parameters,
 * fill a DataSet and return its first table, while the updater runs its procedure with
 * ExecuteNonQuery and returns nothing. Each call opens and disposes its own connection, and each
 * calls General.CloseConnection on failure before rethrowing.
 */
using System;
using System.Data.SqlClient;
using System.Data;

namespace Palladium.DAL
{
    public partial class DAL
    {
        /// <summary>
        /// Function to Load the Query SPGetForeignAccountsDetails
        /// </summary>
        /// <param name="dtpRevaluationDate"></param>
        /// <param name="lstAccountsType"></param>
        /// <returns>Datatable</returns>
        public DataTable GetForeignAccounts(DateTime dtpRevaluationDate, string lstAccountsType)
        {
            try
            {
                using (SqlConnection oSqlConn = General.OpenConnection(this._connectionString))
                using (SqlCommand oSqlCmd = new SqlCommand("SPGetForeignAccountsDetails", oSqlConn))
                {
                    oSqlCmd.CommandType = CommandType.StoredProcedure;
                    oSqlCmd.Parameters.AddWithValue("@SQdtpRevaluationDate", dtpRevaluationDate);
                    // The account type is passed as one string, so any list format inside it is
                    // interpreted by the procedure.
                    oSqlCmd.Parameters.AddWithValue("@SQlstAccountsType", lstAccountsType);

                    DataSet ds = new DataSet();
                    DataTable dt = new DataTable();
                    SqlDataAdapter sda;

                    sda = new SqlDataAdapter();
                    sda.SelectCommand = oSqlCmd;
                    sda.Fill(ds);
                    // Only the first result set is returned; a procedure that returns none makes
                    // this index throw.
                    dt = ds.Tables[0];
                    return dt;
                }
            }
            catch (Exception)
            {
                General.CloseConnection();
                // The bare throw rethrows the current exception after CloseConnection has run.
                throw;
            }
        }

        /// <summary>
        /// Function to Load the Query GetForeignCurrencyRevaluationDetails 
        /// </summary>
        /// <param name="strinvToFind"></param>
        /// <param name="strAccountFor"></param>
        /// <param name="strRevaluationDate"></param>
        /// <param name="strHomeCurrency"></param>
        /// <param name="blnFinancialYearCurrent"></param>
        /// <returns>Datatable</returns>
        public DataTable GetForeignRevaluationDetails(string strinvToFind, string strAccountFor, DateTime strRevaluationDate, string strHomeCurrency, bool blnFinancialYearCurrent)
        {
            try
            {
                using (SqlConnection oSqlConn = General.OpenConnection(this._connectionString))
                using (SqlCommand oSqlCmd = new SqlCommand("GetForeignCurrencyRevaluationDetails", oSqlConn))
                {
                    oSqlCmd.CommandType = CommandType.StoredProcedure;
                    // strinvToFind and strAccountFor are sent as nvarchar; a null leaves the
                    // parameter unsent.
                    oSqlCmd.Parameters.AddWithValue("@SQinvToFind", strinvToFind);
                    oSqlCmd.Parameters.AddWithValue("@SQAccount", strAccountFor);
                    // strRevaluationDate is a DateTime despite its prefix, and it is sent under
                    // @SQRevauationDate, which must match the procedure's declared name character
                    // for character.
                    oSqlCmd.Parameters.AddWithValue("@SQRevauationDate", strRevaluationDate);
                    oSqlCmd.Parameters.AddWithValue("@SQHomeCurrency", strHomeCurrency);
                    // The financial-year flag is sent as a bit.
                    oSqlCmd.Parameters.AddWithValue("@SQFinancialYearCurrent", blnFinancialYearCurrent);
                    // This allows 900 seconds, or 15 minutes, instead of SqlCommand's 30-second
                    // default. It takes effect because it is set before Fill runs the command, and
                    // it applies to this command alone.
                    oSqlCmd.CommandTimeout = 900;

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
            catch (Exception)
            {
                General.CloseConnection();
                throw;
            }
        }

        /// <summary>
        /// Function to Load the Query prGetGridJournals
        /// </summary>
        /// <param name="SearchText"></param>
        /// <param name="StartDate"></param>
        /// <param name="EndTime"></param>
        /// <param name="OrderByField"></param>
        /// <returns>Datatable</returns>
        public DataTable GetGridJournalsForReversing(string SearchText, DateTime StartDate, DateTime EndTime, string OrderByField)
        {
            try
            {
                using (SqlConnection oSqlConn = General.OpenConnection(this._connectionString))
                using (SqlCommand oSqlCmd = new SqlCommand("prGetGridJournals", oSqlConn))
                {
                    oSqlCmd.CommandType = CommandType.StoredProcedure;
                    // These names carry no "@"; SqlClient adds the prefix when it sends stored
                    // procedure parameters, so they still bind by name.
                    oSqlCmd.Parameters.AddWithValue("SearchText", SearchText);
                    oSqlCmd.Parameters.AddWithValue("StartDate", StartDate);
                    // The EndTime argument is bound to the parameter named EndDate.
                    oSqlCmd.Parameters.AddWithValue("EndDate", EndTime);
                    // OrderByField is sent as a plain parameter value, and any ordering it selects
                    // is applied by the procedure.
                    oSqlCmd.Parameters.AddWithValue("OrderByField", OrderByField);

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
        /// Function to Update the Reverse Flag 
        /// </summary>
        /// <param name="lngJournalId"></param>
        public void UpdateReversedFlg(long lngJournalId)
        {
            try
            {
                using (SqlConnection oSqlConn = General.OpenConnection(this._connectionString))
                using (SqlCommand oSqlCmd = new SqlCommand("UpdateReverseFlgJournal", oSqlConn))
                {
                    oSqlCmd.CommandType = CommandType.StoredProcedure;
                    // A single long is sent as bigint under the name JournalIds, so one call flags
                    // one journal.
                    oSqlCmd.Parameters.AddWithValue("JournalIds", lngJournalId);
                    // The affected-row count is discarded, so the caller cannot tell whether any
                    // row was updated. Unlike Fill, ExecuteNonQuery needs the connection to be
                    // open already.
                    oSqlCmd.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                // This is reached if the procedure raises an error or the connection fails, and
                // the exception then goes back to the caller.
                General.CloseConnection();
                throw ex;
            }
        }
    }
}
