/*
 * Reads dashboard and report data from SQL Server by running named stored procedures and returning
 * the first result set of each as a DataTable. Every method follows the same path: it gets a
 * connection from General.OpenConnection using the class's _connectionString, builds a
 * stored-procedure SqlCommand, binds its arguments by parameter name with AddWithValue, lets a
 * SqlDataAdapter fill a DataSet, and returns Tables[0]. The methods share only _connectionString
 * and the General helper, and none of them depends on another having run first. On any failure a
 * method calls General.CloseConnection and passes the same exception on to its caller.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;
using System.Runtime.CompilerServices;

namespace Palladium.DAL
{
    public partial class DAL
    {
        /// <summary>
        /// Runs prGetReceivableData with a customer-category flag and name, a cut-off date and a
        /// user name, and returns the procedure's first result set. The four values are bound by
        /// name, so their order in Parameters does not matter. Each name must still match the
        /// procedure's declared parameter exactly, or SQL Server rejects the call.
        /// </summary>
        public DataTable GetReceivableData(bool blnIsAllCustomerCategory, string strCustCategory, DateTime dtpToDate, string strSQUserName)
        {
            try
            {
                // The using block disposes the connection when the method returns or throws. The
                // returned DataTable keeps its rows in memory, so it stays usable after the
                // connection is gone.
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetReceivableData", conn))
                    {
                        // Fill can only run once SelectCommand is assigned, which happens after
                        // the parameters are added.
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        // Setting CommandType.StoredProcedure makes SqlClient call the procedure
                        // by name and pass the added parameters as its arguments. Left as Text,
                        // the name would be sent as a SQL batch, and the parameters would not
                        // reach the procedure as arguments.
                        cmd.CommandType = CommandType.StoredProcedure;

                        // AddWithValue infers the SQL type from the CLR value. A bool goes as bit,
                        // a string as nvarchar sized to the value, and a DateTime as datetime.
                        cmd.Parameters.AddWithValue("@IsAllCustomerCategory", blnIsAllCustomerCategory);
                        // A null strCustCategory is sent as a parameter with no value, which SQL
                        // Server treats as not supplied. The call then relies on a default
                        // declared in the procedure or fails, because only DBNull.Value is sent as
                        // SQL NULL.
                        cmd.Parameters.AddWithValue("@CustCategory", strCustCategory);
                        // dtpToDate is bound as SQL datetime. A value outside that type's range,
                        // such as DateTime.MinValue, throws when the command executes and ends up
                        // in the catch below.
                        cmd.Parameters.AddWithValue("@ToDate", dtpToDate);
                        cmd.Parameters.AddWithValue("@SQUserName", strSQUserName);

                        adpr.SelectCommand = cmd;
                        // Fill executes the procedure and adds one DataTable to ds for each result
                        // set. If the result set has zero rows, the table still carries its
                        // columns.
                        adpr.Fill(ds);

                        // Only the first result set is returned. If the procedure produces no
                        // result set, ds has no tables, and this indexer throws
                        // IndexOutOfRangeException, which the catch handles like any database
                        // error.
                        return ds.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                // The using blocks sit inside the try, so conn and cmd are already disposed by the
                // time this runs. General.CloseConnection takes no argument, so it cannot refer to
                // conn.
                General.CloseConnection();

                // Nothing is wrapped or logged here; the caller receives the exception and decides
                // how to report it.
                throw ex;
            }
        }

        /// <summary>
        /// Takes the same four filter values as GetReceivableData and binds them under the same
        /// parameter names, but runs prGetReceivableMonthData instead. One set of filter values can
        /// therefore feed both calls.
        /// </summary>
        public DataTable GetReceivableMonthData(bool blnIsAllCustomerCategory, string strCustCategory, DateTime dtpToDate, string strSQUserName)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetReceivableMonthData", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        // These names match GetReceivableData one for one. A rename in either
                        // procedure has to be carried into the matching method here.
                        cmd.Parameters.AddWithValue("@IsAllCustomerCategory", blnIsAllCustomerCategory);
                        cmd.Parameters.AddWithValue("@CustCategory", strCustCategory);
                        cmd.Parameters.AddWithValue("@ToDate", dtpToDate);
                        cmd.Parameters.AddWithValue("@SQUserName", strSQUserName);

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        // As in every method in this class, result sets after the first are
                        // dropped.
                        return ds.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                // This runs for failures anywhere in the try, including opening the connection,
                // binding, executing and reading Tables[0].
                General.CloseConnection();

                throw ex;
            }
        }

        /// <summary>
        /// Vendor-side counterpart of GetReceivableData. The inputs have the same shape, but the
        /// flag and category are vendor ones, and they are sent to prGetPayableData.
        /// </summary>
        public DataTable GetPayableData(bool blnIsAllVendorCategory, string strVendCategory, DateTime dtpToDate, string strSQUserName)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetPayableData", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        // @IsAllVendorCategory and @VendCategory are both sent on every call. How
                        // the flag and the category string combine is decided inside the
                        // procedure, not here.
                        cmd.Parameters.AddWithValue("@IsAllVendorCategory", blnIsAllVendorCategory);
                        cmd.Parameters.AddWithValue("@VendCategory", strVendCategory);
                        // This method does not truncate the cut-off to midnight. A caller passing
                        // DateTime.Now sends the current time of day along with the date.
                        cmd.Parameters.AddWithValue("@ToDate", dtpToDate);
                        cmd.Parameters.AddWithValue("@SQUserName", strSQUserName);

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        // A result set with zero rows gives back an empty table rather than null,
                        // so callers can read Rows.Count without a null check.
                        return ds.Tables[0];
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
        /// Runs prGetPayableMonthData with exactly the parameters GetPayableData sends. The two
        /// methods stay aligned only while both procedures keep these four names.
        /// </summary>
        public DataTable GetPayableMonthData(bool blnIsAllVendorCategory, string strVendCategory, DateTime dtpToDate, string strSQUserName)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetPayableMonthData", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        // The name is @VendCategory here and in the purchase methods below, but
                        // not in GetVendorsData, which uses its own procedure's name.
                        cmd.Parameters.AddWithValue("@IsAllVendorCategory", blnIsAllVendorCategory);
                        cmd.Parameters.AddWithValue("@VendCategory", strVendCategory);
                        cmd.Parameters.AddWithValue("@ToDate", dtpToDate);
                        cmd.Parameters.AddWithValue("@SQUserName", strSQUserName);

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        return ds.Tables[0];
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
        /// Runs prGetBankBalancesDataByBankOrCash with a suppress flag and an integer option.
        /// intOption is passed through with no range check; the procedure defines which values it
        /// accepts and what it does with any others.
        /// </summary>
        public DataTable GetBankBalancesDataByBankOrCash(bool blnIsBankBalanceSupress, int intOption)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetBankBalancesDataByBankOrCash", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        // The parameter name must match the procedure's declared name character
                        // for character, spelling included.
                        cmd.Parameters.AddWithValue("@IsBankBalanceSupress", blnIsBankBalanceSupress);
                        // An int binds as SQL int, so every int value fits the parameter. Zero or
                        // a negative number is sent as given.
                        cmd.Parameters.AddWithValue("@Option", intOption);

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        return ds.Tables[0];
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
        /// Uses the same suppress flag as GetBankBalancesDataByBankOrCash but sends no option
        /// value, and calls prGetBankBalancesDataByBoth instead.
        /// </summary>
        public DataTable GetBankBalancesDataByBoth(bool blnIsBankBalanceSupress)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetBankBalancesDataByBoth", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        // A false flag is sent as bit 0 rather than left out, so the procedure
                        // always receives an explicit value.
                        cmd.Parameters.AddWithValue("@IsBankBalanceSupress", blnIsBankBalanceSupress);

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        return ds.Tables[0];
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
        /// Takes no arguments and adds no parameters, so the monthly income series depends only on
        /// the procedure and the stored data. Any date limits on it are the procedure's own.
        /// </summary>
        public DataTable GetSalesHistoryIncomeSeriesByMonthly()
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetSalesHistoryIncomeSeriesByMonthly", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        // With no parameters added, the procedure must not declare a parameter
                        // that lacks a default, or SQL Server rejects the call as missing an
                        // argument.
                        cmd.CommandType = CommandType.StoredProcedure;

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        return ds.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                // If General.OpenConnection itself throws, no connection or command was created,
                // and this call is the only cleanup that runs.
                General.CloseConnection();

                throw ex;
            }
        }
        /// <summary>
        /// Daily counterpart of the monthly income series, with the window set by the caller
        /// through dtpFromDate and dtpToDate. No check that dtpFromDate comes before dtpToDate is
        /// made here, so a reversed pair reaches the procedure unchanged.
        /// </summary>
        public DataTable GetSalesHistoryIncomeSeriesByDaily(DateTime dtpFromDate, DateTime dtpToDate)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetSalesHistoryIncomeSeriesByDaily", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        // Both dates keep their time parts. A from date at 08:30 is not moved back
                        // to midnight, so whether earlier rows on that day are counted depends on
                        // how the procedure compares the values.
                        cmd.Parameters.AddWithValue("@FromDate", dtpFromDate);
                        cmd.Parameters.AddWithValue("@ToDate", dtpToDate);

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        return ds.Tables[0];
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
        /// Runs prGetSalesHistoryCostOfSalesSeriesByMonthly with a single account-class number. The
        /// number is passed through without validation.
        /// </summary>
        public DataTable GetSalesHistoryCostOfSalesSeriesByMonthly(int intAccClass)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetSalesHistoryCostOfSalesSeriesByMonthly", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        // The interest and tax series methods send their own class number under
                        // this same @SQintAccClass name, and each procedure reads the value
                        // independently.
                        cmd.Parameters.AddWithValue("@SQintAccClass", intAccClass);

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        // Callers get a table that belongs to ds, whose DataSet property still
                        // points to it, even though ds itself goes out of scope here.
                        return ds.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();

                throw ex;
            }
        }

        public DataTable GetSalesHistoryCostOfSalesSeriesByDaily(int intAccClass, DateTime dtpFromDate, DateTime dtpToDate)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetSalesHistoryCostOfSalesSeriesByDaily", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        // Binding is by name, so putting the class number first is only a
                        // convention. Reordering these three Add lines would not change the call.
                        cmd.Parameters.AddWithValue("@SQintAccClass", intAccClass);
                        cmd.Parameters.AddWithValue("@FromDate", dtpFromDate);
                        cmd.Parameters.AddWithValue("@ToDate", dtpToDate);

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        return ds.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();

                throw ex;
            }
        }

        public DataTable GetSalesHistoryExpenseSeriesByMonthly(int intAccClassCOS, int intAccClassTAX)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetSalesHistoryExpenseSeriesByMonthly", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        // The interest-with-expense methods below bind this same pair of names, so
                        // values given to one can be passed to the other unchanged.
                        cmd.Parameters.AddWithValue("@SQintAccClassCOS", intAccClassCOS);
                        cmd.Parameters.AddWithValue("@SQintAccClassTAX", intAccClassTAX);

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        return ds.Tables[0];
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
        /// Daily form of the expense series, sending the two class numbers plus a from date and a
        /// to date to prGetSalesHistoryExpenseSeriesByDaily. The method name differs from the
        /// procedure name, and callers must use the method name exactly as declared.
        /// </summary>
        public DataTable GetGetSalesHistoryExpenseSeriesByDaily(int intAccClassCOS, int intAccClassTAX, DateTime dtpFromDate, DateTime dtpToDate)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetSalesHistoryExpenseSeriesByDaily", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        cmd.Parameters.AddWithValue("@SQintAccClassCOS", intAccClassCOS);
                        cmd.Parameters.AddWithValue("@SQintAccClassTAX", intAccClassTAX);
                        // Four parameters with four distinct names are bound here. If a name is
                        // added twice, the procedure receives it twice and SQL Server rejects the
                        // call.
                        cmd.Parameters.AddWithValue("@FromDate", dtpFromDate);
                        cmd.Parameters.AddWithValue("@ToDate", dtpToDate);

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        return ds.Tables[0];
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
        /// Uses the same single-class call shape as the cost-of-sales and tax monthly methods,
        /// aimed at prGetSalesHistoryInterestSeriesByMonthly.
        /// </summary>
        public DataTable GetSalesHistoryInterestSeriesByMonthly(int intAccClass)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetSalesHistoryInterestSeriesByMonthly", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        // Only the class number is sent, so the monthly periods covered are set by
                        // the procedure, not by this call.
                        cmd.Parameters.AddWithValue("@SQintAccClass", intAccClass);

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        return ds.Tables[0];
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
        /// Interest series over a caller-chosen window, with the class number and both dates bound
        /// as in the cost-of-sales daily method.
        /// </summary>
        public DataTable GetSalesHistoryInterestSeriesByDaily(int intAccClass, DateTime dtpFromDate, DateTime dtpToDate)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetSalesHistoryInterestSeriesByDaily", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        // An int class number and two datetime values are the only inputs. A class
                        // number that matches no accounts simply yields whatever the procedure
                        // returns for it, often zero rows.
                        cmd.Parameters.AddWithValue("@SQintAccClass", intAccClass);
                        cmd.Parameters.AddWithValue("@FromDate", dtpFromDate);
                        cmd.Parameters.AddWithValue("@ToDate", dtpToDate);

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        return ds.Tables[0];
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
        /// Sends one class number to prGetSalesHistoryTaxSeriesByMonthly. The shape matches the
        /// interest and cost-of-sales monthly methods, so only the procedure name tells them apart.
        /// </summary>
        public DataTable GetSalesHistoryTaxSeriesByMonthly(int intAccClass)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetSalesHistoryTaxSeriesByMonthly", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        cmd.Parameters.AddWithValue("@SQintAccClass", intAccClass);

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        return ds.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                // The exception raised inside the using blocks has already released conn and cmd
                // by this point.
                General.CloseConnection();

                throw ex;
            }
        }

        /// <summary>
        /// Daily tax series, taking the same three inputs in the same order as the interest daily
        /// method.
        /// </summary>
        public DataTable GetSalesHistoryTaxSeriesByDaily(int intAccClass, DateTime dtpFromDate, DateTime dtpToDate)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetSalesHistoryTaxSeriesByDaily", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        cmd.Parameters.AddWithValue("@SQintAccClass", intAccClass);
                        cmd.Parameters.AddWithValue("@FromDate", dtpFromDate);
                        // The window is inclusive or exclusive at either end only as the procedure
                        // decides; this method sends both bounds as given.
                        cmd.Parameters.AddWithValue("@ToDate", dtpToDate);

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        return ds.Tables[0];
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
        /// Sends no class numbers or dates, unlike the income, cost, expense, interest and tax
        /// series with class inputs. Whatever the profit series combines is decided in the
        /// procedure alone.
        /// </summary>
        public DataTable GetSalesHistoryProfitSeriesByMonthly()
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetSalesHistoryProfitSeriesByMonthly", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        // No parameters are added, so this call works only while the procedure
                        // declares none without defaults.
                        cmd.CommandType = CommandType.StoredProcedure;

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        return ds.Tables[0];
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
        /// Daily profit series over the caller's window. It is the only input, so two calls with
        /// the same dates return the same result as long as the data has not changed.
        /// </summary>
        public DataTable GetSalesHistoryProfitSeriesByDaily(DateTime dtpFromDate, DateTime dtpToDate)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetSalesHistoryProfitSeriesByDaily", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        // These names match the other daily series methods, which keeps one pair
                        // of date pickers usable for every daily call.
                        cmd.Parameters.AddWithValue("@FromDate", dtpFromDate);
                        cmd.Parameters.AddWithValue("@ToDate", dtpToDate);

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        return ds.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();

                throw ex;
            }
        }

        public DataTable GetSalesHistoryInterestWithTheExpenseSeriesByMonthly(int intAccClassCOS, int intAccClassTAX)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetSalesHistoryInterestWithTheExpenseSeriesByMonthly", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        cmd.Parameters.AddWithValue("@SQintAccClassCOS", intAccClassCOS);
                        cmd.Parameters.AddWithValue("@SQintAccClassTAX", intAccClassTAX);

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        // Each call builds a fresh DataSet, so the returned tables from repeated
                        // calls never share rows.
                        return ds.Tables[0];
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
        /// Four inputs bound by name: the two class numbers and the daily window, in the same order
        /// as GetGetSalesHistoryExpenseSeriesByDaily.
        /// </summary>
        public DataTable GetSalesHistoryInterestWithTheExpenseSeriesByDaily(int intAccClassCOS, int intAccClassTAX, DateTime dtpFromDate, DateTime dtpToDate)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetSalesHistoryInterestWithTheExpenseSeriesByDaily", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        cmd.Parameters.AddWithValue("@SQintAccClassCOS", intAccClassCOS);
                        cmd.Parameters.AddWithValue("@SQintAccClassTAX", intAccClassTAX);
                        // DateTime values below the SQL datetime range fail at execution and
                        // surface through the catch rather than being clamped.
                        cmd.Parameters.AddWithValue("@FromDate", dtpFromDate);
                        cmd.Parameters.AddWithValue("@ToDate", dtpToDate);

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        return ds.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();

                throw ex;
            }
        }

        public DataTable GetUserPerformanceData(DateTime dtpStartDate, DateTime dtpEndDate)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetUserPerformanceData", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        // The dates are not checked against each other here. An end date before
                        // the start date is sent as given.
                        cmd.Parameters.AddWithValue("@StartDate", dtpStartDate);
                        cmd.Parameters.AddWithValue("@EndDate", dtpEndDate);

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        return ds.Tables[0];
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
        /// Returns the first result set of prGetCustomerCategoryData with no filtering. Nothing is
        /// cached in this class, so every call queries the database again.
        /// </summary>
        public DataTable GetCustomerCategoryData()
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetCustomerCategoryData", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        // An empty category list comes back as a table with columns and no rows,
                        // not as an exception.
                        return ds.Tables[0];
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
        /// Vendor-side counterpart of GetCustomerCategoryData. It has no parameters, and every call
        /// queries the database again.
        /// </summary>
        public DataTable GetVendorCategoryData()
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetVendorCategoryData", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        return ds.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();

                throw ex;
            }
        }

        public DataTable GetVendorsData(bool blnIsAllVendorCategory, string strVendCategory)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetVendorsData", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        cmd.Parameters.AddWithValue("@IsAllVendorCategory", blnIsAllVendorCategory);

                        // A null strVendCategory goes out without a value, so the procedure's
                        // default applies or the call fails; this holds even when the
                        // all-categories flag is true.
                        cmd.Parameters.AddWithValue("@SQVendCategory", strVendCategory);

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        return ds.Tables[0];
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
        /// Runs prGetAPOpenOrdersData with six filters: two all-or-one flags, a vendor name, a
        /// vendor category and a required-date window. All six are sent on every call, whatever the
        /// flags say.
        /// </summary>
        public DataTable GetAPOpenOrdersData(bool blnIsAllVendorCategory, bool blnIsAllVendor, string strVendName, string strVendCategory, DateTime dtpPORequiredStartDate, DateTime dtpPORequiredEndDate)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetAPOpenOrdersData", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        cmd.Parameters.AddWithValue("@IsAllVendorCategory", blnIsAllVendorCategory);
                        cmd.Parameters.AddWithValue("@IsAllVendor", blnIsAllVendor);
                        // The string parameters are sized to their values. An empty vendor name is
                        // sent as an empty nvarchar, which is not the same as a parameter with no
                        // value.
                        cmd.Parameters.AddWithValue("@VendName", strVendName);
                        cmd.Parameters.AddWithValue("@VendCategory", strVendCategory);
                        cmd.Parameters.AddWithValue("@PORequiredStartDate", dtpPORequiredStartDate);
                        cmd.Parameters.AddWithValue("@PORequiredEndDate", dtpPORequiredEndDate);

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        return ds.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();

                throw ex;
            }
        }

        public DataTable GetAPOpenQuotesData(bool blnIsAllVendorCategory, bool blnIsAllVendor, string strVendName, string strVendCategory, DateTime dtpPOQuotesStartDate, DateTime dtpPOQuotesEndDate)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetAPOpenQuotesData", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        cmd.Parameters.AddWithValue("@IsAllVendorCategory", blnIsAllVendorCategory);
                        cmd.Parameters.AddWithValue("@IsAllVendor", blnIsAllVendor);
                        // Renaming these to match the open-orders procedure would break the call
                        // unless prGetAPOpenQuotesData were changed as well.
                        cmd.Parameters.AddWithValue("@POQuotesVendName", strVendName);
                        cmd.Parameters.AddWithValue("@POQuotesVendCategory", strVendCategory);
                        cmd.Parameters.AddWithValue("@POQuotesStartDate", dtpPOQuotesStartDate);
                        cmd.Parameters.AddWithValue("@POQuotesEndDate", dtpPOQuotesEndDate);

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        return ds.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();

                throw ex;
            }
        }

        public DataTable GetPurchasesData(bool blnIsAllVendorCategory, bool blnIsAllVendor, string strVendName, string strVendCategory, DateTime dtpPurJournalStartDate, DateTime dtpPurJournalEndDate)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetPurchasesData", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        cmd.Parameters.AddWithValue("@IsAllVendorCategory", blnIsAllVendorCategory);
                        cmd.Parameters.AddWithValue("@IsAllVendor", blnIsAllVendor);
                        cmd.Parameters.AddWithValue("@VendName", strVendName);
                        cmd.Parameters.AddWithValue("@VendCategory", strVendCategory);
                        // The two journal dates are independent arguments, and nothing here
                        // requires the start to come first.
                        cmd.Parameters.AddWithValue("@PurJournalStartDate", dtpPurJournalStartDate);
                        cmd.Parameters.AddWithValue("@PurJournalEndDate", dtpPurJournalEndDate);

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        return ds.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();

                throw ex;
            }
        }

        public DataTable GetPurchaseComparisonData(bool blnIsAllVendorCategory, bool blnIsAllVendor, string strVendName, string strVendCategory, DateTime dtpStartDate, DateTime dtpEndDate, DateTime dtpSinceStartDate, DateTime dtpSinceEndDate)
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetPurchaseComparisonData", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        cmd.Parameters.AddWithValue("@IsAllVendorCategory", blnIsAllVendorCategory);
                        cmd.Parameters.AddWithValue("@IsAllVendor", blnIsAllVendor);
                        cmd.Parameters.AddWithValue("@VendName", strVendName);
                        cmd.Parameters.AddWithValue("@VendCategory", strVendCategory);
                        // Nothing here relates the two windows. Overlapping, identical or reversed
                        // windows reach the procedure exactly as given.
                        cmd.Parameters.AddWithValue("@StartDate", dtpStartDate);
                        cmd.Parameters.AddWithValue("@EndDate", dtpEndDate);
                        cmd.Parameters.AddWithValue("@SinceStartDate", dtpSinceStartDate);
                        cmd.Parameters.AddWithValue("@SinceEndDate", dtpSinceEndDate);

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        return ds.Tables[0];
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
        /// Returns the first result set of prGetItemCategoryData. It takes no input, and nothing is
        /// cached between calls.
        /// </summary>
        public DataTable GetItemCategoryData()
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetItemCategoryData", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        return ds.Tables[0];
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
        /// Returns the first result set of prGetItemAccountSets. It follows the same parameterless
        /// pattern as the category lookups: connect, fill, return Tables[0].
        /// </summary>
        public DataTable GetItemAccountSets()
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(
                    _connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetItemAccountSets", conn))
                    {
                        SqlDataAdapter adpr = new SqlDataAdapter();

                        DataSet ds = new DataSet();
                        DataTable dtbl = new DataTable();

                        cmd.CommandType = CommandType.StoredProcedure;

                        adpr.SelectCommand = cmd;
                        adpr.Fill(ds);

                        // If the procedure returns more than one result set, only this first table
                        // reaches the caller.
                        return ds.Tables[0];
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
