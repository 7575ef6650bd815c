/*
 * Loads bank-statement setup lines and report data from SQL Server. BMSetup_Select first reads the
 * default tax codes for cash-book payments and receipts. It then runs a stored procedure named by
 * the caller and turns each row into a BMSetup, filling blank General Ledger tax codes from those
 * defaults. Almost every other method follows one pattern: open a connection through
 * General.OpenConnection, call a fixed stored procedure with named parameters, fill a DataSet and
 * return its first table. On failure each method calls General.CloseConnection; BMSetup_Select and
 * BMSetup_Save then return quietly, while the report methods rethrow.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using System.ComponentModel;
using System.Security.Cryptography;
using System.Windows.Forms;


namespace Palladium.DAL
{ 
    public partial class DAL
    {
        /// <summary>
        /// Runs the stored procedure whose name is passed in sqlCommand, with ID as its only
        /// parameter, and maps each returned row to a BMSetup. PL_NameCustomer and PL_NameVendors
        /// only set the first two labels in each row's account-type list. Returns an empty list
        /// when the procedure yields no rows and also when anything throws, so to the caller a
        /// failure looks the same as an empty result.
        /// </summary>
        public BindingList<BMSetup> BMSetup_Select(long ID, string sqlCommand, string PL_NameCustomer = "Customer", string PL_NameVendors = "Vendor")
        {
            // Filled row by row, but returned only if every row maps without error, because the
            // catch discards it.
            BindingList<BMSetup> _blist = new BindingList<BMSetup>();
            try
            {
                // These start as empty strings and are set below from the default tax codes. A
                // General Ledger line with a blank tax code therefore gets the matching default.
                string TaxCodeReceipt = "";
                string TaxCodePayment = "";
                // One connection serves both commands in turn, so the tax-code reader must be
                // closed before the second command runs. A SqlConnection without multiple active
                // result sets allows only one open reader at a time.
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    // Joins each tax code to its extension row and keeps only codes flagged as the
                    // default for cash-book payments or for receipts. A code flagged for both sets
                    // both defaults in the same pass.
                    using (SqlCommand sqlCommand1 = new SqlCommand("SELECT tblTaxCodes.strTaxCode, tblTaxCodes.strDescription, " +
                        "tblTaxCodes.bitDefCBPayments, tblTaxCodes.bitDefCBReceipts, tblTaxCodeExt.bitIncluded, tblTaxCodeExt.decRate " +
                        "FROM tblTaxCodes INNER JOIN tblTaxCodeExt ON tblTaxCodes.strTaxCode = tblTaxCodeExt.strTaxCode " +
                        "WHERE (tblTaxCodes.bitDefCBPayments = 1) OR (tblTaxCodes.bitDefCBReceipts = 1)", sqlConnection))
                    {
                        // This reader is not in a using block, so it stays open until the explicit
                        // Close below.
                        SqlDataReader sqlDataReader1 = sqlCommand1.ExecuteReader();
                        if (sqlDataReader1.HasRows)
                        {
                            // If several codes carry the same flag, the one read last wins. The
                            // query has no ORDER BY, so which one that is depends on the server's
                            // row order. With no flagged code, the matching default stays empty.
                            while (sqlDataReader1.Read())
                            {
                                // Convert.ToBoolean and Convert.ToDecimal throw on a DBNull
                                // column, which sends the whole call to the catch and an empty
                                // list.
                                if (Convert.ToBoolean(sqlDataReader1["bitDefCBPayments"]))
                                {
                                    bool Included = Convert.ToBoolean(sqlDataReader1["bitIncluded"]);

                                    decimal decPayment = Convert.ToDecimal(sqlDataReader1["decRate"]);
                                    // Convert.ToString turns a DBNull code into an empty string,
                                    // so in that case the default stays blank.
                                    TaxCodePayment = Convert.ToString(sqlDataReader1["strTaxCode"]);
                                   
                                }
                                if (Convert.ToBoolean(sqlDataReader1["bitDefCBReceipts"]))
                                {
                                    bool Included = Convert.ToBoolean(sqlDataReader1["bitIncluded"]);

                                    decimal decReceipt = Convert.ToDecimal(sqlDataReader1["decRate"]);
                                    TaxCodeReceipt = Convert.ToString(sqlDataReader1["strTaxCode"]);
                                
                                }
                            }
                        }
                        // Closing here, rather than when the command is disposed, frees the
                        // connection for the procedure call below.
                        if (!sqlDataReader1.IsClosed)
                        {
                            sqlDataReader1.Close();
                        }
                    }

                    // The command text is not a query. sqlCommand must name an existing procedure
                    // that accepts a parameter called ID.
                    using (SqlCommand sqlCommand2 = new SqlCommand(sqlCommand, sqlConnection))
                    {
                        sqlCommand2.CommandType = CommandType.StoredProcedure;
                        sqlCommand2.Parameters.AddWithValue("ID", ID);
                        // 900 seconds, i.e. 15 minutes, in place of the 30-second default. After
                        // that SqlClient times out and the catch returns an empty list.
                        sqlCommand2.CommandTimeout = 900;


                     
                        // Columns are read by ordinal from 2 to 15, so the procedure's result must
                        // keep that column order; ordinals 0 and 1 are never read.
                        SqlDataReader sqlDataReader = sqlCommand2.ExecuteReader();
                        if (sqlDataReader.HasRows)
                        {
                            while (sqlDataReader.Read())
                            {
                                // Each row gets its own copies of the option lists: four account
                                // types and two document types, in that order.
                                BMSetup _li = new BMSetup();

                                _li.strAccountTypes.Add(PL_NameCustomer);
                                _li.strAccountTypes.Add(PL_NameVendors);
                                _li.strAccountTypes.Add("Bank Transfer");
                                _li.strAccountTypes.Add("General Ledger");
                                _li.strDocumentTypes.Add("Receipt");
                                _li.strDocumentTypes.Add("Payment");


                                // GetInt64 and GetDateTime have no DBNull guard, unlike the text
                                // columns below. A NULL ID or date therefore throws, and the call
                                // returns an empty list.
                                _li.ID = sqlDataReader.GetInt64(2);
                                _li.Date = sqlDataReader.GetDateTime(3);
                                // Nullable text columns become empty strings so the comparisons
                                // and Length checks below never meet null.
                                _li.StatementDescription = sqlDataReader.IsDBNull(4) ? string.Empty : sqlDataReader.GetString(4);
                                _li.DocumentType = sqlDataReader.IsDBNull(5) ? string.Empty : sqlDataReader.GetString(5);
                                _li.AccountType = sqlDataReader.IsDBNull(6) ? string.Empty : sqlDataReader.GetString(6);
                                _li.Comment = sqlDataReader.IsDBNull(7) ? string.Empty : sqlDataReader.GetString(7);
                                _li.AccountName = sqlDataReader.IsDBNull(8) ? string.Empty : sqlDataReader.GetString(8);
                                _li.AccountDescription = sqlDataReader.IsDBNull(9) ? string.Empty : sqlDataReader.GetString(9);
                                _li.TaxCode = sqlDataReader.IsDBNull(10) ? string.Empty : sqlDataReader.GetString(10);
                                
                                // Column 11 goes to Receipt or Payment according to the document
                                // type, and the other side is set to zero. The match is exact and
                                // case-sensitive. Any other document type leaves both fields at
                                // whatever BMSetup starts them with, and a NULL in column 11
                                // throws.
                                if (_li.DocumentType == "Receipt")
                                {
                                    _li.Receipt = sqlDataReader.GetDecimal(11);
                                    _li.Payment = 0;
                                }
                                else if (_li.DocumentType == "Payment")
                                {
                                    _li.Receipt = 0;
                                    _li.Payment = sqlDataReader.GetDecimal(11);
                                }
                                
                                // When the document type matched, one side holds column 11 and the
                                // other is zero, so Amount and Total both equal that column. For
                                // example, a Payment of 125.50 gives Receipt 0, Payment 125.50 and
                                // Total 125.50.
                                _li.Amount = _li.Receipt + _li.Payment;
                                _li.Total = _li.Receipt + _li.Payment;

                                //Custom setting for GL Codes
                                if (_li.AccountType == "General Ledger")
                                {
                                    if (_li.DocumentType == "Receipt")
                                    {                                        
                                        // Only a blank tax code takes the default receipt code. A
                                        // code already on the row is kept, and then Amount stays
                                        // equal to the unrounded Total.
                                        if (_li.TaxCode.Length == 0)
                                        {
                                            _li.TaxCode = TaxCodeReceipt;
                                            // Math.Round on a decimal uses banker's rounding by
                                            // default, so 10.125 becomes 10.12 and 10.135 becomes
                                            // 10.14, while Total keeps the unrounded value.
                                            _li.Amount = (Decimal)Math.Round(_li.Total, 2);
                                        }
                                    }
                                    else if (_li.DocumentType == "Payment")
                                    {
                                        // Same rule for payments, using the default payment code
                                        // and the same two-place rounding.
                                        if (_li.TaxCode.Length == 0)
                                        {
                                            _li.TaxCode = TaxCodePayment;
                                            _li.Amount = (Decimal)Math.Round(_li.Total, 2);
                                        }
                                    }
                                }
                                else
                                {                                    
                                    // Customer, vendor, bank-transfer and any other non-GL rows
                                    // carry no tax code. The code is cleared even if the procedure
                                    // supplied one, and Amount is set to the full unrounded Total.
                                    _li.Amount = _li.Total;
                                    _li.TaxCode = "";
                                }
                               
                                // These four columns are read without a DBNull check. GetString or
                                // GetInt64 on a NULL value throws, and the catch turns that into
                                // an empty list.
                                _li.MappingName = sqlDataReader.GetString(12);
                                _li.GroupId = sqlDataReader.GetInt64(13);
                                // Every row built here is flagged as a bank-statement line.
                                _li.isBankStatement = true; 
                                
                                _li.YodleeReference = sqlDataReader.GetString(14);
                                _li.Reference = sqlDataReader.GetString(15);
                             

                                _blist.Add(_li);
                            }
                        }
                        else
                        {
                            // No rows from the procedure gives a fresh empty list, the same result
                            // an error gives.
                            return new BindingList<BMSetup>();

                        }
                    }
                }
                return _blist;
            }
            catch (Exception)
            {
                // Any error, from the tax-code query through row mapping, ends here. The rows
                // collected so far are dropped and the exception is not passed on.
                General.CloseConnection();
                return new BindingList<BMSetup>();
            }
        }
       


        public void BMSetup_Save(BMSetup bmSetup)
        {
            string strSQL = "";

            try
            {                
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand(strSQL, sqlConnection))
                    {
                        sqlCommand.Parameters.AddWithValue("ID", "");
                    }
                }
            }
            catch (Exception)
            {
                General.CloseConnection();
            }
        }

        /// <summary>
        /// Runs SPRptFilterSubAccountsBusinessLogic_3 for one account filter and returns the first
        /// result set as a DataTable. The report methods below share this shape and differ in
        /// procedure name and parameters.
        /// </summary>
        public DataTable ucRptFilterSubAccountsBusinessLogic_3(string SQAcct)
        {
            try
            {
                // The using block disposes the connection on both return and throw. The returned
                // table stays usable afterwards because the adapter has already read every row
                // into memory.
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("SPRptFilterSubAccountsBusinessLogic_3", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;

                        // AddWithValue sends a .NET string as nvarchar. A null SQAcct leaves the
                        // parameter value null, which SqlClient treats as not supplied, so the
                        // procedure fails unless it declares a default.
                        sqlCommand.Parameters.AddWithValue("@SQAcct", SQAcct);


                        // Fill loads every result set the procedure returns into dataSet, but only
                        // the first table reaches the caller.
                        DataSet dataSet = new DataSet();
                        DataTable dataTable = new DataTable();
                        SqlDataAdapter dataAdapter = new SqlDataAdapter { SelectCommand = sqlCommand };

                        dataAdapter.Fill(dataSet);

                        // If the procedure returns no result set, Tables[0] throws and the catch
                        // passes that on.
                        return dataSet.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                // The caught exception goes back to the caller after General.CloseConnection,
                // unlike BMSetup_Select, which returns an empty list instead.
                General.CloseConnection();
                throw ex;
            }
        }
        /// <summary>
        /// The _4 variant takes the same single SQAcct filter and sends it to
        /// SPRptFilterSubAccountsBusinessLogic_4. The table's columns are whatever that procedure
        /// returns.
        /// </summary>
        public DataTable ucRptFilterSubAccountsBusinessLogic_4(string SQAcct)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("SPRptFilterSubAccountsBusinessLogic_4", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;

                        sqlCommand.Parameters.AddWithValue("@SQAcct", SQAcct);


                        DataSet dataSet = new DataSet();
                        DataTable dataTable = new DataTable();
                        SqlDataAdapter dataAdapter = new SqlDataAdapter { SelectCommand = sqlCommand };

                        dataAdapter.Fill(dataSet);

                        return dataSet.Tables[0];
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
        /// Filters by account and budget name. Both are strings, and a null for either leaves that
        /// parameter unsupplied.
        /// </summary>
        public DataTable ucRptFilterSubAccountsBusinessLogic_MultiGL(string SQAcct, string budgetName)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("SPRptFilterSubAccountsBusinessLogic_MultiGL", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;

                        sqlCommand.Parameters.AddWithValue("@SQAcct", SQAcct);
                        // These names must match the procedure's declared parameter names exactly,
                        // since stored-procedure parameters are bound by name, not by position.
                        sqlCommand.Parameters.AddWithValue("@SQBudgetName", budgetName);


                        DataSet dataSet = new DataSet();
                        DataTable dataTable = new DataTable();
                        SqlDataAdapter dataAdapter = new SqlDataAdapter { SelectCommand = sqlCommand };

                        dataAdapter.Fill(dataSet);

                        return dataSet.Tables[0];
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
        /// Passes two flags straight to SPRptBudgets_1. No logic sits between them here, so the
        /// procedure decides which rows each combination selects.
        /// </summary>
        public DataTable ucRptBudgets_1(bool bitoptCurrentYear, bool bitoptInActive)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("SPRptBudgets_1", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;
                        // bool values are sent as SQL bit: true as 1, false as 0.
                        sqlCommand.Parameters.AddWithValue("@bitoptCurrentYear", bitoptCurrentYear);
                        sqlCommand.Parameters.AddWithValue("@bitoptInActive", bitoptInActive);
                        DataSet dataSet = new DataSet();
                        DataTable dataTable = new DataTable();
                        SqlDataAdapter dataAdapter = new SqlDataAdapter { SelectCommand = sqlCommand };

                        dataAdapter.Fill(dataSet);

                        return dataSet.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }


        public DataTable ucRptBudgets_MultiGL(string budgetName, bool bitoptInActive)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("SPRptBudgets_MultiGL", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;
                           sqlCommand.Parameters.AddWithValue("@SQBudgetName", budgetName);
                        sqlCommand.Parameters.AddWithValue("@bitoptInActive", bitoptInActive);
                        DataSet dataSet = new DataSet();
                        DataTable dataTable = new DataTable();
                        SqlDataAdapter dataAdapter = new SqlDataAdapter { SelectCommand = sqlCommand };

                        dataAdapter.Fill(dataSet);

                        return dataSet.Tables[0];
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
        /// Passes seven string values to SPRptBudgetIncomeSetupLoadQuery_1_1. intOINum is typed as
        /// a string here, so it is sent as nvarchar and any conversion happens in the procedure.
        /// </summary>
        public DataTable ucRptBudgetIncomeSetup_1_1(string CostOfGoodsSold, string InterestExpense, string IncomeTaxExpense, string Revenue, string OperatingRevenue, string intOINum, string Expense)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("SPRptBudgetIncomeSetupLoadQuery_1_1", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;
                        sqlCommand.Parameters.AddWithValue("@CostOfGoodsSold", CostOfGoodsSold);
                        sqlCommand.Parameters.AddWithValue("@InterestExpense", InterestExpense);
                        sqlCommand.Parameters.AddWithValue("@IncomeTaxExpense", IncomeTaxExpense);
                        sqlCommand.Parameters.AddWithValue("@Revenue", Revenue);
                        // @Expense is added before @OperatingRevenue, out of signature order.
                        // Values still reach the right parameters because binding is by name.
                        sqlCommand.Parameters.AddWithValue("@Expense", Expense);
                        sqlCommand.Parameters.AddWithValue("@OperatingRevenue", OperatingRevenue);
                        sqlCommand.Parameters.AddWithValue("@intOINum", intOINum);


                        DataSet dataSet = new DataSet();
                        DataTable dataTable = new DataTable();
                        SqlDataAdapter dataAdapter = new SqlDataAdapter { SelectCommand = sqlCommand };

                        dataAdapter.Fill(dataSet);

                        return dataSet.Tables[0];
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
        /// Takes the same seven string parameters as ucRptBudgetIncomeSetup_1_1 but sends them to
        /// SPRptContractIncomeSetupLoadQuery_1_1.
        /// </summary>
        public DataTable ucRptContractIncomeSetup_1_1(string CostOfGoodsSold, string InterestExpense, string IncomeTaxExpense, string Revenue, string OperatingRevenue, string intOINum, string Expense)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("SPRptContractIncomeSetupLoadQuery_1_1", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;
                        sqlCommand.Parameters.AddWithValue("@CostOfGoodsSold", CostOfGoodsSold);
                        sqlCommand.Parameters.AddWithValue("@InterestExpense", InterestExpense);
                        sqlCommand.Parameters.AddWithValue("@IncomeTaxExpense", IncomeTaxExpense);
                        sqlCommand.Parameters.AddWithValue("@Revenue", Revenue);
                        sqlCommand.Parameters.AddWithValue("@Expense", Expense);
                        sqlCommand.Parameters.AddWithValue("@OperatingRevenue", OperatingRevenue);
                        sqlCommand.Parameters.AddWithValue("@intOINum", intOINum);


                        DataSet dataSet = new DataSet();
                        DataTable dataTable = new DataTable();
                        SqlDataAdapter dataAdapter = new SqlDataAdapter { SelectCommand = sqlCommand };

                        dataAdapter.Fill(dataSet);

                        return dataSet.Tables[0];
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
        /// Sends the same seven parameters as the _1_1 variant to the _1_2 budget procedure.
        /// Nothing here links the two calls, so callers choose which to run.
        /// </summary>
        public DataTable ucRptBudgetIncomeSetup_1_2(string CostOfGoodsSold, string InterestExpense, string IncomeTaxExpense, string Revenue, string OperatingRevenue, string intOINum, string Expense)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("SPRptBudgetIncomeSetupLoadQuery_1_2", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;
                        sqlCommand.Parameters.AddWithValue("@CostOfGoodsSold", CostOfGoodsSold);
                        sqlCommand.Parameters.AddWithValue("@InterestExpense", InterestExpense);
                        sqlCommand.Parameters.AddWithValue("@IncomeTaxExpense", IncomeTaxExpense);
                        sqlCommand.Parameters.AddWithValue("@Revenue", Revenue);
                        sqlCommand.Parameters.AddWithValue("@Expense", Expense);
                        sqlCommand.Parameters.AddWithValue("@OperatingRevenue", OperatingRevenue);
                        sqlCommand.Parameters.AddWithValue("@intOINum", intOINum);


                        DataSet dataSet = new DataSet();
                        DataTable dataTable = new DataTable();
                        SqlDataAdapter dataAdapter = new SqlDataAdapter { SelectCommand = sqlCommand };

                        dataAdapter.Fill(dataSet);

                        return dataSet.Tables[0];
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
        /// Contract counterpart of ucRptBudgetIncomeSetup_1_2, with identical parameters, sent to
        /// SPRptContractIncomeSetupLoadQuery_1_2.
        /// </summary>
        public DataTable ucRptContractIncomeSetup_1_2(string CostOfGoodsSold, string InterestExpense, string IncomeTaxExpense, string Revenue, string OperatingRevenue, string intOINum, string Expense)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("SPRptContractIncomeSetupLoadQuery_1_2", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;
                        sqlCommand.Parameters.AddWithValue("@CostOfGoodsSold", CostOfGoodsSold);
                        sqlCommand.Parameters.AddWithValue("@InterestExpense", InterestExpense);
                        sqlCommand.Parameters.AddWithValue("@IncomeTaxExpense", IncomeTaxExpense);
                        sqlCommand.Parameters.AddWithValue("@Revenue", Revenue);
                        sqlCommand.Parameters.AddWithValue("@Expense", Expense);
                        sqlCommand.Parameters.AddWithValue("@OperatingRevenue", OperatingRevenue);
                        sqlCommand.Parameters.AddWithValue("@intOINum", intOINum);


                        DataSet dataSet = new DataSet();
                        DataTable dataTable = new DataTable();
                        SqlDataAdapter dataAdapter = new SqlDataAdapter { SelectCommand = sqlCommand };

                        dataAdapter.Fill(dataSet);

                        return dataSet.Tables[0];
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
        /// Passes a date range. AddWithValue sends DateTime as SQL datetime, whose range is
        /// narrower than .NET's, so DateTime.MinValue fails with an overflow exception that the
        /// catch rethrows.
        /// </summary>
        public DataTable ucRptFilterOptYearBusinessLogic_1(DateTime SQStart, DateTime SQFinish)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("SPRptFilterOptYearBusinessLogic_1", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;

                        // Start and finish are passed as given. Nothing here checks that start
                        // comes before finish.
                        sqlCommand.Parameters.AddWithValue("@SQStartDate", SQStart);
                        sqlCommand.Parameters.AddWithValue("@SQFinishDate", SQFinish);

                        DataSet dataSet = new DataSet();
                        DataTable dataTable = new DataTable();
                        SqlDataAdapter dataAdapter = new SqlDataAdapter { SelectCommand = sqlCommand };

                        dataAdapter.Fill(dataSet);

                        return dataSet.Tables[0];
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
        /// The _2 variant takes the same date range and sends it to
        /// SPRptFilterOptYearBusinessLogic_2.
        /// </summary>
        public DataTable ucRptFilterOptYearBusinessLogic_2(DateTime SQStart, DateTime SQFinish)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("SPRptFilterOptYearBusinessLogic_2", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;

                        sqlCommand.Parameters.AddWithValue("@SQStartDate", SQStart);
                        sqlCommand.Parameters.AddWithValue("@SQFinishDate", SQFinish);


                        DataSet dataSet = new DataSet();
                        DataTable dataTable = new DataTable();
                        SqlDataAdapter dataAdapter = new SqlDataAdapter { SelectCommand = sqlCommand };

                        dataAdapter.Fill(dataSet);

                        return dataSet.Tables[0];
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
        /// Adds a year identifier to the date range. A Guid is sent as SQL uniqueidentifier.
        /// </summary>
        public DataTable ucRptFilterOptYearBusinessLogic_3(DateTime SQStart, DateTime SQFinish, Guid _uidYearID)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("SPRptFilterOptYearBusinessLogic_3", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;


                        sqlCommand.Parameters.AddWithValue("@SQStartDate", SQStart);
                        // Two statements share this line: both the finish date and the year ID are
                        // added here.
                        sqlCommand.Parameters.AddWithValue("@SQFinishDate", SQFinish); sqlCommand.Parameters.AddWithValue("@SQuidYearID", _uidYearID);


                        DataSet dataSet = new DataSet();
                        DataTable dataTable = new DataTable();
                        SqlDataAdapter dataAdapter = new SqlDataAdapter { SelectCommand = sqlCommand };

                        dataAdapter.Fill(dataSet);

                        return dataSet.Tables[0];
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
        /// Contract version of the _1 year filter, with the same two date parameter names.
        /// </summary>
        public DataTable ucRptFilterOptYearBusinessLogicContract_1(DateTime SQStart, DateTime SQFinish)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("SPRptFilterOptYearBusinessLogicContract_1", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;

                        sqlCommand.Parameters.AddWithValue("@SQStartDate", SQStart);
                        sqlCommand.Parameters.AddWithValue("@SQFinishDate", SQFinish);

                        DataSet dataSet = new DataSet();
                        DataTable dataTable = new DataTable();
                        SqlDataAdapter dataAdapter = new SqlDataAdapter { SelectCommand = sqlCommand };

                        dataAdapter.Fill(dataSet);

                        return dataSet.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        public DataTable ucRptFilterOptYearBusinessLogicContract_2(DateTime dteStart, DateTime dteFinish)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("SPRptFilterOptYearBusinessLogicContract_2", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;

                        sqlCommand.Parameters.AddWithValue("@SQStartDate", dteStart);
                        sqlCommand.Parameters.AddWithValue("@SQFinishDate", dteFinish);


                        DataSet dataSet = new DataSet();
                        DataTable dataTable = new DataTable();
                        SqlDataAdapter dataAdapter = new SqlDataAdapter { SelectCommand = sqlCommand };

                        dataAdapter.Fill(dataSet);

                        return dataSet.Tables[0];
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
        /// Filters sub-accounts by a GL number typed as a string, so it reaches the procedure as
        /// nvarchar rather than an integer type.
        /// </summary>
        public DataTable ucRptFilterSubAccountsBusinessLogic_1(string SQGLNumber)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("SPRptFilterSubAccountsBusinessLogic_1", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;

                        sqlCommand.Parameters.AddWithValue("@SQGLNumber", SQGLNumber);


                        DataSet dataSet = new DataSet();
                        DataTable dataTable = new DataTable();
                        SqlDataAdapter dataAdapter = new SqlDataAdapter { SelectCommand = sqlCommand };

                        dataAdapter.Fill(dataSet);

                        return dataSet.Tables[0];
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
        /// The _2 variant of the GL-number filter, with the same single parameter.
        /// </summary>
        public DataTable ucRptFilterSubAccountsBusinessLogic_2(string SQGLNumber)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("SPRptFilterSubAccountsBusinessLogic_2", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;

                        sqlCommand.Parameters.AddWithValue("@SQGLNumber", SQGLNumber);


                        DataSet dataSet = new DataSet();
                        DataTable dataTable = new DataTable();
                        SqlDataAdapter dataAdapter = new SqlDataAdapter { SelectCommand = sqlCommand };

                        dataAdapter.Fill(dataSet);

                        return dataSet.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }
        public DataTable ucRptFilterSubAccountsBusinessLogicContracts_1(string SQGLNumber, DateTime dteStartDate, DateTime dteEndDate)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("SPRptFilterSubAccountsBusinessLogicContracts_1", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;

                        sqlCommand.Parameters.AddWithValue("@SQGLNumber", SQGLNumber);
                        sqlCommand.Parameters.AddWithValue("@SQStartDate", dteStartDate);
                        sqlCommand.Parameters.AddWithValue("@SQFinishDate", dteEndDate);

                        DataSet dataSet = new DataSet();
                        DataTable dataTable = new DataTable();
                        SqlDataAdapter dataAdapter = new SqlDataAdapter { SelectCommand = sqlCommand };

                        dataAdapter.Fill(dataSet);

                        return dataSet.Tables[0];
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
        /// CommandType is left at its default, Text, so the command text is just the procedure
        /// name. SQL Server runs a batch whose first statement is a bare procedure name as a call
        /// to that procedure. This works only while the text holds nothing else and the procedure
        /// needs no parameters.
        /// </summary>
        public DataTable ucRptBusinessLogic_Loaded_1()
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("SPRptBusinessLogic_Loaded_1", sqlConnection))
                    {
                        DataSet dataSet = new DataSet();
                        DataTable dataTable = new DataTable();
                        SqlDataAdapter dataAdapter = new SqlDataAdapter { SelectCommand = sqlCommand };

                        dataAdapter.Fill(dataSet);

                        return dataSet.Tables[0];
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
        /// Same parameterless text-command call, made for SPRptBusinessLogic_Loaded_2.
        /// </summary>
        public DataTable ucRptBusinessLogic_Loaded_2()
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("SPRptBusinessLogic_Loaded_2", sqlConnection))
                    {
                        DataSet dataSet = new DataSet();
                        DataTable dataTable = new DataTable();
                        SqlDataAdapter dataAdapter = new SqlDataAdapter { SelectCommand = sqlCommand };

                        dataAdapter.Fill(dataSet);

                        return dataSet.Tables[0];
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
        /// Calls SPRptBudgetIncomeFSetLoadQuery_1_1 with no parameters. The procedure's suffix is
        /// _1_1 although this method's is _1_2, and the method named _1_1 below calls
        /// SPRptBudgetIncomeFSetLoadQuery_1.
        /// </summary>
        public DataTable ucRptBudgetIncomeFSet_1_2()
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("SPRptBudgetIncomeFSetLoadQuery_1_1", sqlConnection))
                    {
                        // Unlike the two Loaded methods, this one sets StoredProcedure explicitly,
                        // so the name is sent as a procedure call.
                        sqlCommand.CommandType = CommandType.StoredProcedure;


                        DataSet dataSet = new DataSet();
                        DataTable dataTable = new DataTable();
                        SqlDataAdapter dataAdapter = new SqlDataAdapter { SelectCommand = sqlCommand };

                        dataAdapter.Fill(dataSet);

                        return dataSet.Tables[0];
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
        /// Takes the same seven string parameters as ucRptBudgetIncomeSetup_1_1 and sends them to
        /// SPRptBudgetIncomeFSetLoadQuery_1.
        /// </summary>
        public DataTable ucRptBudgetIncomeFSet_1_1(string CostOfGoodsSold, string InterestExpense, string IncomeTaxExpense, string Revenue, string OperatingRevenue, string intOINum, string Expense)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("SPRptBudgetIncomeFSetLoadQuery_1", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;
                        sqlCommand.Parameters.AddWithValue("@CostOfGoodsSold", CostOfGoodsSold);
                        sqlCommand.Parameters.AddWithValue("@InterestExpense", InterestExpense);
                        sqlCommand.Parameters.AddWithValue("@IncomeTaxExpense", IncomeTaxExpense);
                        sqlCommand.Parameters.AddWithValue("@Revenue", Revenue);
                        sqlCommand.Parameters.AddWithValue("@Expense", Expense);
                        sqlCommand.Parameters.AddWithValue("@OperatingRevenue", OperatingRevenue);
                        sqlCommand.Parameters.AddWithValue("@intOINum", intOINum);


                        DataSet dataSet = new DataSet();
                        DataTable dataTable = new DataTable();
                        SqlDataAdapter dataAdapter = new SqlDataAdapter { SelectCommand = sqlCommand };

                        dataAdapter.Fill(dataSet);

                        return dataSet.Tables[0];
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
        /// Passes current-year and previous-year flags as bits. Nothing here stops both being true
        /// or both false, so the procedure must handle every combination.
        /// </summary>
        public DataTable ucRptBudgetBalanceSheet_1_1(bool optCurrentYear_IsChecked, bool optPreviousYear_IsChecked)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("SPRptBudgetBalanceSheetLoadQuery_1", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;
                        sqlCommand.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        sqlCommand.Parameters.AddWithValue("@optPreviousYear_IsChecked", optPreviousYear_IsChecked);

                        DataSet dataSet = new DataSet();
                        DataTable dataTable = new DataTable();
                        SqlDataAdapter dataAdapter = new SqlDataAdapter { SelectCommand = sqlCommand };

                        dataAdapter.Fill(dataSet);

                        return dataSet.Tables[0];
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
        /// Passes a date range plus from and to GL number bounds for a revenue range and an expense
        /// range, all four bounds as ints.
        /// </summary>
        public DataTable ucRptBudgetBalanceSheet_2_2(DateTime dtpStart_DateTime, DateTime dtpFinish_DateTime, int oAccountLegendRev_GLNumberFrom, int oAccountLegendRev_GLNumberTo, int oAccountLegendExp_GLNumberFrom, int oAccountLegendExp_GLNumberTo)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("SPRptBudgetBalanceSheetLoadQuery_2_2", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;
                        sqlCommand.Parameters.AddWithValue("@SQStartDate", dtpStart_DateTime);
                        sqlCommand.Parameters.AddWithValue("@SQFinishDate", dtpFinish_DateTime);
                        // Added in the order Exp From, Rev To, Rev From, Exp To, unlike the
                        // signature. Binding is by name, so each value reaches its matching
                        // parameter, but a mistyped name would mismatch silently unless the
                        // procedure rejects it.
                        sqlCommand.Parameters.AddWithValue("@SQintoAccountLegendExp_GLNumberFrom", oAccountLegendExp_GLNumberFrom);
                        sqlCommand.Parameters.AddWithValue("@SQintoAccountLegendRev_GLNumberTo", oAccountLegendRev_GLNumberTo);
                        sqlCommand.Parameters.AddWithValue("@SQintoAccountLegendRev_GLNumberFrom", oAccountLegendRev_GLNumberFrom);
                        sqlCommand.Parameters.AddWithValue("@SQintoAccountLegendExp_GLNumberTo", oAccountLegendExp_GLNumberTo);


                        DataSet dataSet = new DataSet();
                        DataTable dataTable = new DataTable();
                        SqlDataAdapter dataAdapter = new SqlDataAdapter { SelectCommand = sqlCommand };

                        dataAdapter.Fill(dataSet);

                        // Only the first result set is returned; any later ones are loaded by Fill
                        // and dropped.
                        return dataSet.Tables[0];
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
