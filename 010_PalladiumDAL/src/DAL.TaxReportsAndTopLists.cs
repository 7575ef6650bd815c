/*
 * Gives report screens read-only access to SQL Server stored procedures: general ledger and cash
 * book queries, journal entries, several tax report queries, document transactions, and top
 * vendor, customer and inventory rankings. Each method opens a connection through
 * General.OpenConnection with the class's _connectionString and builds a SqlCommand that names one
 * procedure. It adds one named parameter per argument and lets a SqlDataAdapter fill a new
 * DataSet. Most methods hand back only the first result table, while ucRptGeneralLoadQuery_Final
 * and ucRptDocTransLoadQuery_1 return the whole DataSet. On any exception the method calls
 * General.CloseConnection and rethrows the caught exception object, and no method in this file
 * calls another.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace Palladium.DAL
{
    public partial class DAL
    {
        /// <summary>
        /// Runs SPRptGeneralLoadQuery_Final and returns the whole DataSet, so any further result
        /// sets the procedure emits reach the caller too. The argument names are sent unchanged as
        /// parameter names. With CommandType.StoredProcedure, SqlClient binds parameters by name,
        /// so the order of the AddWithValue calls does not matter but each name must match the
        /// procedure's declaration. The int arguments go as SQL int and the bool flags as bit,
        /// because AddWithValue infers the SQL type from the .NET value.
        /// </summary>
        public DataSet ucRptGeneralLoadQuery_Final(string SQintAcc_inquery, string SQstrDesc_inquery, Guid SQuidYearID,
            DateTime SQStart, DateTime SQEnd, int SQJourStart, int SQJourEnd, int SQModule, bool optCurrentYear_IsChecked,
            bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, bool chkShowUnallocOnly_IsChecked, bool optJournalRange_IsChecked,
            bool optSortDate_IsChecked, bool SQOmitClosingBal, int SQEntryTypeRec, int SQEntryTypePay)
        {
            try
            {
                // The connection comes from General.OpenConnection and is disposed when this using
                // block ends, whether the method returns normally or an exception leaves it.
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("SPRptGeneralLoadQuery_Final", connection))
                    {
                        command.CommandType = CommandType.StoredProcedure;
                        // AddWithValue infers nvarchar from a string. A null string leaves the
                        // parameter's Value null, which SqlClient does not send, so the procedure
                        // then uses its declared default or raises a missing-parameter error.
                        command.Parameters.AddWithValue("@SQintAcc_inquery", SQintAcc_inquery);
                        command.Parameters.AddWithValue("@SQstrDesc_inquery", SQstrDesc_inquery);
                        // A Guid is sent as uniqueidentifier.
                        command.Parameters.AddWithValue("@SQuidYearID", SQuidYearID);
                        command.Parameters.AddWithValue("@SQStart", SQStart);
                        command.Parameters.AddWithValue("@SQEnd", SQEnd);
                        command.Parameters.AddWithValue("@SQJourStart", SQJourStart);
                        command.Parameters.AddWithValue("@SQJourEnd", SQJourEnd);
                        command.Parameters.AddWithValue("@SQModule", SQModule);
                        // The three year options travel as separate bits. This method does not
                        // check that exactly one is true, so when none or several are set, the
                        // procedure decides what that means.
                        command.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        command.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                        command.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                        command.Parameters.AddWithValue("@chkShowUnallocOnly_IsChecked", chkShowUnallocOnly_IsChecked);
                        command.Parameters.AddWithValue("@optJournalRange_IsChecked", optJournalRange_IsChecked);
                        command.Parameters.AddWithValue("@optSortDate_IsChecked", optSortDate_IsChecked);
                        command.Parameters.AddWithValue("@SQOmitClosingBal", SQOmitClosingBal);
                        command.Parameters.AddWithValue("@SQEntryTypeRec", SQEntryTypeRec);
                        command.Parameters.AddWithValue("@SQEntryTypePay", SQEntryTypePay);

                        DataSet dsGeneralLoadHdr = new DataSet();
                        DataTable dtbtblReport = new DataTable();
                        SqlDataAdapter sqldap_dtrGeneralLoadHdr = new SqlDataAdapter();
                        // A CommandTimeout of 0 removes the client-side time limit, so this query
                        // can run as long as the server allows. The cash book methods below set
                        // 900 seconds, and the rest keep the 30-second default.
                        command.CommandTimeout = 0;
                        sqldap_dtrGeneralLoadHdr.SelectCommand = command;
                        // Giving the table name tblReport names the first result set tblReport,
                        // and any further ones become tblReport1, tblReport2 and so on, so callers
                        // can look them up by those names.
                        sqldap_dtrGeneralLoadHdr.Fill(dsGeneralLoadHdr, "tblReport");

                        // Returning inside the using blocks still disposes the command and
                        // connection. The filled DataSet is disconnected from them and stays
                        // usable after that.
                        return dsGeneralLoadHdr;
                    }
                }
            }
            catch(Exception ex)
            {
                // General.CloseConnection runs before the rethrow, and throw ex passes the same
                // exception object, with its type and message, on to the caller.
                General.CloseConnection();
                throw ex;
            }
        }

        public DataTable ucRptCashBookLoadQuery_Final(string SQintAcc, string SQstrDesc, bool optBankCurrency_IsChecked, bool optCurrentYear_IsChecked,
        bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, Guid uidYearID, DateTime dtpStart, DateTime dtpFinish)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("SPRptCashBookLoadQuery_Final", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@SQintAcc", SQintAcc);
                        cmd.Parameters.AddWithValue("@SQstrDesc", SQstrDesc);
                        cmd.Parameters.AddWithValue("@optBankCurrency_IsChecked", optBankCurrency_IsChecked);
                        cmd.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        cmd.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                        cmd.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                        cmd.Parameters.AddWithValue("@SQStart", dtpStart);
                        cmd.Parameters.AddWithValue("@SQEnd", dtpFinish);
                        cmd.Parameters.AddWithValue("@SQuidYearID", uidYearID);

                        // 900 seconds gives this query fifteen minutes instead of the 30-second
                        // default before SqlClient raises a timeout, which the catch block below
                        // rethrows.
                        cmd.CommandTimeout = 900;

                        DataSet ds_ucRptBookshelfLoaded = new DataSet();
                        DataTable dt_ucRptBookshelf = new DataTable();
                        SqlDataAdapter sqldap_ucRptBookshelf = new SqlDataAdapter();
                        sqldap_ucRptBookshelf.SelectCommand = cmd;
                        // Fill without a table name calls the first result table Table. It is read
                        // back by index below.
                        sqldap_ucRptBookshelf.Fill(ds_ucRptBookshelfLoaded);

                        // If the procedure produced no result set, the DataSet has no tables and
                        // this index throws IndexOutOfRangeException, which also ends in the catch
                        // block. Any result sets after the first are dropped here.
                        DataTable ucRptCashBookLoaded = ds_ucRptBookshelfLoaded.Tables[0];

                        return ucRptCashBookLoaded;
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
        /// Runs SPRptBusinessLogicOnLoaded_1_1 with no parameters under the default 30-second
        /// timeout and returns its first result table.
        /// </summary>
        public DataTable ucRptBusinessLogicOnLoaded_1_1()
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("SPRptBusinessLogicOnLoaded_1_1", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        DataSet ds_ucRptBusinessLogicLoaded = new DataSet();
                        DataTable dt_ucRptBusinessLogicLoaded = new DataTable();
                        SqlDataAdapter sqldap_ucRptBusinessLogicLoaded = new SqlDataAdapter();
                        sqldap_ucRptBusinessLogicLoaded.SelectCommand = cmd;
                        sqldap_ucRptBusinessLogicLoaded.Fill(ds_ucRptBusinessLogicLoaded);

                        DataTable ucRptBusinessLogicOnLoaded = ds_ucRptBusinessLogicLoaded.Tables[0];

                        return ucRptBusinessLogicOnLoaded;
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
        /// Passes year, date, journal-number and journal-type selections to
        /// SPRptJournalEntLoadQuery_1, which lacks the second _1 of this method's name, and returns
        /// the first result table. The opt flags carry the ticked choices and the aecjet_ integers
        /// carry type codes supplied by the caller. This method passes both sets through untouched
        /// and checks neither against the other.
        /// </summary>
        public DataTable ucRptJournalEntLoadQuery_1_1(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, Guid uidYearID,
        DateTime dtpStart, DateTime dtpFinish, decimal nudJourStart, decimal nudJourEnd, bool optALL_IsChecked, bool optGeneral_IsChecked, bool optInventoryAdj_IsChecked,
        bool optPayments_IsChecked, bool optPurchases_IsChecked, bool optReceipts_Checked, bool optRecon_IsChecked, bool optSales_IsChecked,
        bool optRecPayJournal_IsChecked, int aecjet_General, int aecjet_InventoryAdjustments, int aecjet_Payments, int aecjet_PurchaseInvoices, int aecjet_Receipts,
        int aecjet_BankReconEntries, int aecjet_SalesInvoices, int aecjet_ReceiptPaymentJournal, bool optDateRange_IsChecked)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("SPRptJournalEntLoadQuery_1", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        cmd.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                        cmd.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                        cmd.Parameters.AddWithValue("@SQuidYearID", uidYearID);
                        cmd.Parameters.AddWithValue("@SQStart", dtpStart);
                        cmd.Parameters.AddWithValue("@SQEnd", dtpFinish);
                        // The journal bounds arrive as decimal, so AddWithValue sends them as SQL
                        // decimal rather than int. Any conversion to whole journal numbers is left
                        // to the procedure.
                        cmd.Parameters.AddWithValue("@SQJourStart", nudJourStart);
                        cmd.Parameters.AddWithValue("@SQJourEnd", nudJourEnd);
                        cmd.Parameters.AddWithValue("@optALL_IsChecked", optALL_IsChecked);
                        cmd.Parameters.AddWithValue("@optGeneral_IsChecked", optGeneral_IsChecked);
                        cmd.Parameters.AddWithValue("@optInventoryAdj_IsChecked", optInventoryAdj_IsChecked);
                        cmd.Parameters.AddWithValue("@optPayments_IsChecked", optPayments_IsChecked);
                        cmd.Parameters.AddWithValue("@optPurchases_IsChecked", optPurchases_IsChecked);
                        // The argument optReceipts_Checked is bound to @optReceipts_IsChecked. The
                        // procedure-side name follows the _IsChecked pattern of the other flags,
                        // even though the C# argument does not.
                        cmd.Parameters.AddWithValue("@optReceipts_IsChecked", optReceipts_Checked);
                        cmd.Parameters.AddWithValue("@optRecon_IsChecked", optRecon_IsChecked);
                        cmd.Parameters.AddWithValue("@optSales_IsChecked", optSales_IsChecked);
                        cmd.Parameters.AddWithValue("@optRecPayJournal_IsChecked", optRecPayJournal_IsChecked);
                        cmd.Parameters.AddWithValue("@aecjet_General", aecjet_General);
                        cmd.Parameters.AddWithValue("@aecjet_InventoryAdjustments", aecjet_InventoryAdjustments);
                        cmd.Parameters.AddWithValue("@aecjet_Payments", aecjet_Payments);
                        cmd.Parameters.AddWithValue("@aecjet_PurchaseInvoices", aecjet_PurchaseInvoices);
                        cmd.Parameters.AddWithValue("@aecjet_Receipts", aecjet_Receipts);
                        cmd.Parameters.AddWithValue("@aecjet_BankReconEntries", aecjet_BankReconEntries);
                        cmd.Parameters.AddWithValue("@aecjet_SalesInvoices", aecjet_SalesInvoices);
                        cmd.Parameters.AddWithValue("@aecjet_ReceiptPaymentJournal", aecjet_ReceiptPaymentJournal);
                        // optDateRange_IsChecked is added last, but because parameters bind by
                        // name its position has no effect.
                        cmd.Parameters.AddWithValue("@optDateRange_IsChecked", optDateRange_IsChecked);

                        DataSet ds_ucRptJournalEnt = new DataSet();
                        DataTable dt_ucRptJournalEnt = new DataTable();
                        SqlDataAdapter sqldap_ucRptJournalEnt = new SqlDataAdapter();
                        sqldap_ucRptJournalEnt.SelectCommand = cmd;
                        sqldap_ucRptJournalEnt.Fill(ds_ucRptJournalEnt);

                        DataTable ucRptJournalEntLoaded = ds_ucRptJournalEnt.Tables[0];

                        return ucRptJournalEntLoaded;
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
        /// Runs SPRptCashBookRefreshForm_1 with access, inactive and year flags, the user name and
        /// a search text, and returns the first result table under the 900-second timeout.
        /// </summary>
        public DataTable ucRptCashBookRefreshForm_1(bool oAcctSec_GLAccountAccess, bool chkInactive_IsChecked, bool optCurrentYear_IsChecked,
        bool optPreviousYear_IsChecked, bool optHistoryYear_IsChecked, Guid uidYearID, string strUserName, string SearchBy)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("SPRptCashBookRefreshForm_1", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@oAcctSec_GLAccountAccess", oAcctSec_GLAccountAccess);
                        cmd.Parameters.AddWithValue("@chkInactive_IsChecked", chkInactive_IsChecked);
                        cmd.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        cmd.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);
                        cmd.Parameters.AddWithValue("@optHistoryYear_IsChecked", optHistoryYear_IsChecked);
                        // The user name is sent as a plain string, without the wildcards added to
                        // the search text below.
                        cmd.Parameters.AddWithValue("@SQstrUserName", strUserName);
                        // SearchBy is wrapped in percent signs, the SQL LIKE wildcard, so "Bank"
                        // is sent as "%Bank%". A null or empty SearchBy becomes "%%", because C#
                        // string concatenation treats null as empty. Percent or underscore
                        // characters typed by the user stay in the value and act as wildcards
                        // under LIKE.
                        cmd.Parameters.AddWithValue("@SQSearchBy", ("%" + SearchBy + "%"));
                        cmd.Parameters.AddWithValue("@SQuidYearID", uidYearID);

                        cmd.CommandTimeout = 900;

                        DataSet ds_ucRptBookshelf = new DataSet();
                        DataTable dt_ucRptBookshelf = new DataTable();
                        SqlDataAdapter sqldap_ucRptBookshelf = new SqlDataAdapter();
                        sqldap_ucRptBookshelf.SelectCommand = cmd;
                        sqldap_ucRptBookshelf.Fill(ds_ucRptBookshelf);

                        DataTable ucRptBookshelfLoaded = ds_ucRptBookshelf.Tables[0];


                        return ucRptBookshelfLoaded;
                    }
                }
            }
            catch(Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        public DataTable ucRptTaxesLoadQuery_1(bool optAll_IsChecked, string SQCriteria, DateTime dtpStart, DateTime dtpFinish, bool chkDisplayNames_IsChecked)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("SPRptTaxesLoadQuery_1", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@optAll_IsChecked", optAll_IsChecked);
                        // SQCriteria is sent exactly as given, with no trimming and no wildcards
                        // added. A null leaves the parameter unsent, as described for the general
                        // query.
                        cmd.Parameters.AddWithValue("@SQCriteria", SQCriteria);
                        cmd.Parameters.AddWithValue("@SQStart", dtpStart);
                        cmd.Parameters.AddWithValue("@SQFinish", dtpFinish);
                        cmd.Parameters.AddWithValue("@SQDisplayNames", chkDisplayNames_IsChecked);

                        DataSet ds_ucRptTaxes = new DataSet();
                        DataTable dt_ucRptTaxes = new DataTable();
                        SqlDataAdapter sqldap_ucRptTaxes = new SqlDataAdapter();
                        sqldap_ucRptTaxes.SelectCommand = cmd;
                        sqldap_ucRptTaxes.Fill(ds_ucRptTaxes);

                        DataTable ucRptTaxesLoadQuery = ds_ucRptTaxes.Tables[0];


                        return ucRptTaxesLoadQuery;
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        public DataTable ucRptTaxesLoadQuery_2(string inquery2, string inquery3)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("SPRptTaxesLoadQuery_2", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@inquery2", inquery2);
                        cmd.Parameters.AddWithValue("@inquery3", inquery3);


                        DataSet ds_ucRptTaxes = new DataSet();
                        DataTable dt_ucRptTaxes = new DataTable();
                        SqlDataAdapter sqldap_ucRptTaxes = new SqlDataAdapter();
                        sqldap_ucRptTaxes.SelectCommand = cmd;
                        sqldap_ucRptTaxes.Fill(ds_ucRptTaxes);

                        return ds_ucRptTaxes.Tables[0];
                    }
                }
            }
            catch(Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }



        /// <summary>
        /// Runs SPRptTaxesLoadQuery_3 for a date span and returns the first result table. It takes
        /// an unallocated-only flag in place of the all and criteria pair used by the other dated
        /// tax queries.
        /// </summary>
        public DataTable ucRptTaxesLoadQuery_3(bool chkShowUnallocOnly_IsChecked, DateTime dtpStart, 
        DateTime dtpFinish, bool chkDisplayNames_IsChecked)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("SPRptTaxesLoadQuery_3", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@chkShowUnallocOnly_IsChecked", chkShowUnallocOnly_IsChecked);
                        // DateTime values go as SQL datetime with whatever time of day the caller
                        // left on them. This method does not truncate them to whole dates.
                        cmd.Parameters.AddWithValue("@SQStart", dtpStart);
                        cmd.Parameters.AddWithValue("@SQFinish", dtpFinish);
                        cmd.Parameters.AddWithValue("@SQDisplayNames", chkDisplayNames_IsChecked);

                        DataSet ds_ucRptTaxes = new DataSet();
                        DataTable dt_ucRptTaxes = new DataTable();
                        SqlDataAdapter sqldap_ucRptTaxes = new SqlDataAdapter();
                        sqldap_ucRptTaxes.SelectCommand = cmd;
                        sqldap_ucRptTaxes.Fill(ds_ucRptTaxes);

                        DataTable ucRptTaxesLoadQuery = ds_ucRptTaxes.Tables[0];


                        return ucRptTaxesLoadQuery;
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        public DataTable ucRptTaxesLoadQuery_6(string inquery4, string inquery5)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("SPRptTaxesLoadQuery_6", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@inquery4", inquery4);
                        cmd.Parameters.AddWithValue("@inquery5", inquery5);


                        DataSet ds_ucRptTaxes = new DataSet();
                        DataTable dt_ucRptTaxes = new DataTable();
                        SqlDataAdapter sqldap_ucRptTaxes = new SqlDataAdapter();
                        sqldap_ucRptTaxes.SelectCommand = cmd;
                        sqldap_ucRptTaxes.Fill(ds_ucRptTaxes);

                        return ds_ucRptTaxes.Tables[0];
                    }
                }
            }
            catch(Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Runs SPRptTaxesLoadQuery_4 with the all flag, criteria and date span, and returns the
        /// first result table. Unlike _1 and _7, it sends no display-names flag.
        /// </summary>
        public DataTable ucRptTaxesLoadQuery_4(bool optAll_IsChecked, string SQCriteria, DateTime dtpStart, DateTime dtpFinish)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("SPRptTaxesLoadQuery_4", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@optAll_IsChecked", optAll_IsChecked);
                        cmd.Parameters.AddWithValue("@SQCriteria", SQCriteria);
                        // The parentheses around the dates change nothing, and the values are sent
                        // as in the other tax queries.
                        cmd.Parameters.AddWithValue("@SQStart", (dtpStart));
                        cmd.Parameters.AddWithValue("@SQFinish", (dtpFinish));

                        DataSet ds_ucRptTaxes = new DataSet();
                        DataTable dt_ucRptTaxes = new DataTable();
                        SqlDataAdapter sqldap_ucRptTaxes = new SqlDataAdapter();
                        sqldap_ucRptTaxes.SelectCommand = cmd;
                        sqldap_ucRptTaxes.Fill(ds_ucRptTaxes);

                        DataTable ucRptTaxesLoadQuery = ds_ucRptTaxes.Tables[0];


                        return ucRptTaxesLoadQuery;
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
        /// Takes the same four arguments as ucRptTaxesLoadQuery_4 and binds them to the same
        /// parameter names. The only difference is that it calls SPRptTaxesLoadQuery_5.
        /// </summary>
        public DataTable ucRptTaxesLoadQuery_5(bool optAll_IsChecked, string SQCriteria, DateTime dtpStart, DateTime dtpFinish)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("SPRptTaxesLoadQuery_5", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@optAll_IsChecked", optAll_IsChecked);
                        cmd.Parameters.AddWithValue("@SQCriteria", SQCriteria);
                        cmd.Parameters.AddWithValue("@SQStart", dtpStart);
                        cmd.Parameters.AddWithValue("@SQFinish", dtpFinish);

                        DataSet ds_ucRptTaxes = new DataSet();
                        DataTable dt_ucRptTaxes = new DataTable();
                        SqlDataAdapter sqldap_ucRptTaxes = new SqlDataAdapter();
                        sqldap_ucRptTaxes.SelectCommand = cmd;
                        sqldap_ucRptTaxes.Fill(ds_ucRptTaxes);

                        DataTable ucRptTaxesLoadQuery = ds_ucRptTaxes.Tables[0];

                        return ucRptTaxesLoadQuery;
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        public DataTable ucRptTaxesLoadQuery_7(bool optAll_IsChecked, string SQCriteria, DateTime dtpStart, DateTime dtpFinish,
        bool chkDisplayNames_IsChecked)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("SPRptTaxesLoadQuery_7", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@optAll_IsChecked", optAll_IsChecked);
                        cmd.Parameters.AddWithValue("@SQCriteria", SQCriteria);
                        cmd.Parameters.AddWithValue("@SQStart", dtpStart);
                        cmd.Parameters.AddWithValue("@SQFinish", dtpFinish);
                        cmd.Parameters.AddWithValue("@SQDisplayNames", chkDisplayNames_IsChecked);


                        DataSet ds_ucRptTaxes = new DataSet();
                        DataTable dt_ucRptTaxes = new DataTable();
                        SqlDataAdapter sqldap_ucRptTaxes = new SqlDataAdapter();
                        sqldap_ucRptTaxes.SelectCommand = cmd;
                        sqldap_ucRptTaxes.Fill(ds_ucRptTaxes);

                        DataTable ucRptTaxesLoadQuery = ds_ucRptTaxes.Tables[0];

                        return ucRptTaxesLoadQuery;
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
        /// Runs SPRptTaxesRefreshForm_1 with a search string and a flag for whether searching is
        /// on, and returns the first result table. Unlike the cash book refresh, the search text is
        /// passed as given, with no percent signs added, so any wildcard handling is up to the
        /// caller or the procedure.
        /// </summary>
        public DataTable ucRptTaxesRefreshForm_1(string SQSearch, bool optSearch_IsChecked)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("SPRptTaxesRefreshForm_1", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@SQSearch", SQSearch);
                        cmd.Parameters.AddWithValue("@optSearch_IsChecked", optSearch_IsChecked);

                        DataSet ds_ucRptTaxes = new DataSet();
                        DataTable dt_ucRptTaxes = new DataTable();
                        SqlDataAdapter sqldap_ucRptTaxes = new SqlDataAdapter();
                        sqldap_ucRptTaxes.SelectCommand = cmd;
                        sqldap_ucRptTaxes.Fill(ds_ucRptTaxes);

                        DataTable ucRptTaxesLoadQuery = ds_ucRptTaxes.Tables[0];


                        return ucRptTaxesLoadQuery;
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
        /// Runs SPRptTaxes_Loaded with no parameters and returns its first result table.
        /// </summary>
        public DataTable ucRptTaxes_Loaded()
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("SPRptTaxes_Loaded", connection))
                    {
                        // CommandType is not set here, so it stays Text. SQL Server runs a batch
                        // made up of only a procedure name as a call to that procedure, and
                        // because no parameters are added, none need binding.
                        DataSet ds_ucRptTaxes = new DataSet();
                        DataTable dt_ucRptTaxes = new DataTable();
                        SqlDataAdapter sqldap_ucRptTaxes = new SqlDataAdapter();
                        sqldap_ucRptTaxes.SelectCommand = cmd;
                        sqldap_ucRptTaxes.Fill(ds_ucRptTaxes);

                        DataTable ucRptTaxesLoaded = ds_ucRptTaxes.Tables[0];


                        return ucRptTaxesLoaded;
                    }
                }
            }
            catch(Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Runs SPRptDocTransLoadQuery_1 for a date span and returns the whole DataSet, so every
        /// result set the procedure emits is available as Table, Table1 and so on.
        /// optEntDate_IsChecked goes to the procedure as a bit alongside the dates, and this method
        /// applies no date logic of its own.
        /// </summary>
        public DataSet ucRptDocTransLoadQuery_1(bool optEntDate_IsChecked,DateTime dtpStart, DateTime dtpFinish)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("SPRptDocTransLoadQuery_1", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@optEntDate_IsChecked", optEntDate_IsChecked);
                        cmd.Parameters.AddWithValue("@SQStart", dtpStart);
                        cmd.Parameters.AddWithValue("@SQEnd", dtpFinish);

                        DataSet ds_ucRptTaxes = new DataSet();
                        DataTable dt_ucRptTaxes = new DataTable();
                        SqlDataAdapter sqldap_ucRptTaxes = new SqlDataAdapter();
                        sqldap_ucRptTaxes.SelectCommand = cmd;
                        sqldap_ucRptTaxes.Fill(ds_ucRptTaxes);

                        return ds_ucRptTaxes;
                    }
                }
            }
            catch(Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Calls SPRptBusinessLogicOnLoaded_3 with no parameters, sets CommandType explicitly and
        /// returns the first result table under the default timeout.
        /// </summary>
        public DataTable ucRptBusinessLogicOnLoaded_3()
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("SPRptBusinessLogicOnLoaded_3", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        DataSet ds_ucRptTaxes = new DataSet();
                        DataTable dt_ucRptTaxes = new DataTable();
                        SqlDataAdapter sqldap_ucRptTaxes = new SqlDataAdapter();
                        sqldap_ucRptTaxes.SelectCommand = cmd;
                        sqldap_ucRptTaxes.Fill(ds_ucRptTaxes);

                        DataTable ucRptBusinessLogicOnLoaded = ds_ucRptTaxes.Tables[0];


                        return ucRptBusinessLogicOnLoaded;
                    }
                }
            }
            catch(Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        public DataTable GetTopVendorsDataByCurrent(int intViewTop)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                { 
                    using (SqlCommand cmd = new SqlCommand("prGetTopVendorsDataByCurrent", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@ViewTop", intViewTop);
                        DataSet dsTopVendorsData = new DataSet();
                        DataTable dtbTopVendorsData = new DataTable();
                        SqlDataAdapter sqldaptopVendorsData = new SqlDataAdapter();
                        sqldaptopVendorsData.SelectCommand = cmd;
                        sqldaptopVendorsData.Fill(dsTopVendorsData);

                        return dsTopVendorsData.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        public DataTable GetTopVendorsDataByAsAt(int intViewTop, DateTime dtpAsAt, DateTime dtpCurrentYearStart)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetTopVendorsDataByAsAt", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@ViewTop", intViewTop);
                        cmd.Parameters.AddWithValue("@AsAt", dtpAsAt);
                        cmd.Parameters.AddWithValue("@SQCurrentYrStarts", dtpCurrentYearStart);

                        DataSet dsTopVendorsData = new DataSet();
                        DataTable dtbTopVendorsData = new DataTable();
                        SqlDataAdapter sqldaptopVendorsData = new SqlDataAdapter();
                        sqldaptopVendorsData.SelectCommand = cmd;
                        sqldaptopVendorsData.Fill(dsTopVendorsData);

                        return dsTopVendorsData.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        public DataTable GetTopCustomersDataByCurrent(int intViewTop)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetTopCustomersDataByCurrent", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@ViewTop", intViewTop);
                        DataSet dsTopCustomersData = new DataSet();
                        DataTable dtbTopCustomersData = new DataTable();
                        SqlDataAdapter sqldaptopCustomersData = new SqlDataAdapter();
                        sqldaptopCustomersData.SelectCommand = cmd;
                        sqldaptopCustomersData.Fill(dsTopCustomersData);

                        return dsTopCustomersData.Tables[0];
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
        /// Customer counterpart of GetTopVendorsDataByAsAt, with the same three parameter names,
        /// sent to prGetTopCustomersDataByAsAt.
        /// </summary>
        public DataTable GetTopCustomersDataByAsAt(int intViewTop, DateTime dtpAsAt, DateTime dtpCurrentYearStart)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetTopCustomersDataByAsAt", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@ViewTop", intViewTop);
                        cmd.Parameters.AddWithValue("@AsAt", dtpAsAt);
                        cmd.Parameters.AddWithValue("@SQCurrentYrStarts", dtpCurrentYearStart);

                        DataSet dsTopCustomersData = new DataSet();
                        DataTable dtbTopCustomersData = new DataTable();
                        SqlDataAdapter sqldaptopCustomersData = new SqlDataAdapter();
                        sqldaptopCustomersData.SelectCommand = cmd;
                        sqldaptopCustomersData.Fill(dsTopCustomersData);

                        return dsTopCustomersData.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        public DataTable GetTopInventoryDataByVauleAndCurrent(int intViewTop)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetTopInventoryDataByVauleAndCurrent", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@ViewTop", intViewTop);
                        DataSet dsTopInventoryData = new DataSet();
                        DataTable dtbTopInventoryData = new DataTable();
                        SqlDataAdapter sqldaptopInventoryData = new SqlDataAdapter();
                        sqldaptopInventoryData.SelectCommand = cmd;
                        sqldaptopInventoryData.Fill(dsTopInventoryData);

                        return dsTopInventoryData.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        public DataTable GetTopInventoryDataByVauleAndAsAt(int intViewTop, DateTime dtpAsAt)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetTopInventoryDataByVauleAndAsAt", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@ViewTop", intViewTop);
                        cmd.Parameters.AddWithValue("@AsAt", dtpAsAt);

                        DataSet dsTopInventoryData = new DataSet();
                        DataTable dtbTopInventoryData = new DataTable();
                        SqlDataAdapter sqldaptopInventoryData = new SqlDataAdapter();
                        sqldaptopInventoryData.SelectCommand = cmd;
                        sqldaptopInventoryData.Fill(dsTopInventoryData);

                        return dsTopInventoryData.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        public DataTable GetTopInventoryDataByQtyAndCurrent(int intViewTop)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetTopInventoryDataByQtyAndCurrent", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@ViewTop", intViewTop);
                        DataSet dsTopInventoryData = new DataSet();
                        DataTable dtbTopInventoryData = new DataTable();
                        SqlDataAdapter sqldaptopInventoryData = new SqlDataAdapter();
                        sqldaptopInventoryData.SelectCommand = cmd;
                        sqldaptopInventoryData.Fill(dsTopInventoryData);

                        return dsTopInventoryData.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        public DataTable GetTopInventoryDataByQtyAndAsAt(int intViewTop, DateTime dtpAsAt)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetTopInventoryDataByQtyAndAsAt", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@ViewTop", intViewTop);
                        cmd.Parameters.AddWithValue("@AsAt", dtpAsAt);

                        DataSet dsTopInventoryData = new DataSet();
                        DataTable dtbTopInventoryData = new DataTable();
                        SqlDataAdapter sqldaptopInventoryData = new SqlDataAdapter();
                        sqldaptopInventoryData.SelectCommand = cmd;
                        sqldaptopInventoryData.Fill(dsTopInventoryData);

                        return dsTopInventoryData.Tables[0];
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
