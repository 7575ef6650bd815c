/*
 * Reads, saves, checks and deletes employee material issue profiles and their detail lines, runs a
 * series of conversion import procedures, and runs two month-end enquiry procedures, each through
 * a single stored procedure call. The profile reads, checks, deletes and month-end queries open
 * their own connection through General.OpenConnection with _connectionString. EmpProfile_Save and
 * every Conversion_ method instead borrow a connection and transaction that the caller has already
 * opened and begun, so several imports can be committed or rolled back together. Results come back
 * either as objects mapped from a SqlDataReader or as the first DataTable that a SqlDataAdapter
 * fills. On failure most methods call General.CloseConnection and rethrow, while EmpProfile_Save
 * returns 0 instead.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace Palladium.DAL
{
    public partial class DAL
    {
        #region Employee Material Issue Profile Details 

        /// <summary>
        /// Returns every profile matching the search text and inactive flag, or an empty list when
        /// nothing matches.
        /// </summary>
        public List<EmpMaterialIssueProfile> ListEmpMaterialIssueProfiles(string strSearchText = "", bool bitInactive = false)
        {
            // The list is built before the connection opens and is returned only after the reader
            // is done, so a failure partway through throws rather than handing back a partial
            // list.
            List<EmpMaterialIssueProfile> lstEmpMaterialIssueProfiles = new List<EmpMaterialIssueProfile>();

            try
            {
                // The using block disposes the connection when it ends, whether it ends normally
                // or through an exception, so by the time the catch below runs this connection is
                // already disposed.
                using (var cn = General.OpenConnection(_connectionString))
                {
                    // The stored procedure name is matched exactly, and
                    // CommandType.StoredProcedure on the next line makes SqlClient send the
                    // parameters by name instead of building SQL text.
                    using (var cmd = new SqlCommand("prEmpMaterialIssueProfile_List", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // The search parameter is sent only when there is real text, so null,
                        // empty or whitespace all leave the procedure on its own default.
                        if (!string.IsNullOrWhiteSpace(strSearchText))
                        {
                            cmd.Parameters.AddWithValue("@SQstrSearchText", strSearchText);
                        }

                        // The inactive flag is always sent, even at its default of false, unlike
                        // the search text.
                        cmd.Parameters.AddWithValue("@SQbitInactive", bitInactive);

                        using (SqlDataReader dr = cmd.ExecuteReader())
                        {
                            // With no rows the loop is skipped and the caller gets an empty list,
                            // never null.
                            if (dr.HasRows)
                            {
                                // Each Read moves to the next row. Columns are found by name
                                // through GetOrdinal, so their order in the result set does not
                                // matter, but a column name missing from the result throws
                                // IndexOutOfRangeException.
                                while (dr.Read())
                                {
                                    EmpMaterialIssueProfile objEmpProfile = new EmpMaterialIssueProfile();

                                    // Convert.ToInt64 on a DBNull throws InvalidCastException, so
                                    // every row must carry an id.
                                    objEmpProfile.lngId = Convert.ToInt64(dr.GetValue(dr.GetOrdinal("lngId")));
                                    objEmpProfile.strName = dr.SafeGetString(dr.GetOrdinal("strName"));
                                    // GetValue on a DBNull gives an empty string through ToString,
                                    // so a null description reads back as "".
                                    objEmpProfile.strDescription = dr.GetValue(dr.GetOrdinal("strDescription")).ToString();
                                    // Converting through ToString means the column must hold
                                    // something Boolean.Parse accepts, such as "True" or "False";
                                    // a null here throws.
                                    objEmpProfile.bitInactive = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitInactive")).ToString());

                                    // Each row becomes a new object, and rows are added in the
                                    // order the procedure returns them.
                                    lstEmpMaterialIssueProfiles.Add(objEmpProfile);
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                // The connection is shared and static, so on failure it is closed and cleared so
                // the next call opens a fresh one.
                General.CloseConnection();
                // Rethrowing the caught variable resets the stack trace to this line.
                throw exc;
            }

            // Reached only when no exception was raised, so the list holds every row the reader
            // produced.
            return lstEmpMaterialIssueProfiles;
        }

        /// <summary>
        /// Runs inside the caller's transaction and connection, so committing, rolling back and
        /// closing stay with the caller.
        /// </summary>
        public long EmpProfile_Save(EmpMaterialIssueProfile empProfile, SqlTransaction transaction, SqlConnection cn)
        {
            // Starts at 0 so that any path that does not reach ExecuteScalar reports "not saved".
            long result = 0;
            try
            {
                // Because cn has a pending local transaction, the command must carry that same
                // transaction or execution throws. Such a throw is caught below and becomes 0.
                using (SqlCommand cmd = new SqlCommand("prEmpMaterialProfile_Save", cn, transaction))
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    // These names lack the @ prefix used elsewhere in this class. SqlClient
                    // accepts a parameter name with or without it.
                    cmd.Parameters.AddWithValue("SQlngId", empProfile.lngId);
                    // If strName or strDescription is a C# null, AddWithValue leaves the parameter
                    // value null, so the parameter counts as not supplied rather than as DB NULL.
                    // The procedure then falls back to its default or fails, and a failure ends as
                    // 0.
                    cmd.Parameters.AddWithValue("SQstrName", empProfile.strName);
                    cmd.Parameters.AddWithValue("SQstrDescription", empProfile.strDescription);
                    cmd.Parameters.AddWithValue("SQbitInactive", empProfile.bitInactive);
                    // The procedure is expected to return the saved row's id as the first column
                    // of its first row.
                    result = Convert.ToInt64(cmd.ExecuteScalar());
                }
            }
            catch
            {
                // Any failure, including a null scalar, is turned into 0, so callers must treat 0
                // as "not saved" and decide about the transaction themselves.
                result = 0;
            }
            // Any nonzero value is the id the procedure returned; the connection is left open for
            // the caller's next step.
            return result;
        }

        /// <summary>
        /// Reads the profile header from the first result set and its detail lines from the second.
        /// </summary>
        public EmpMaterialIssueProfile EmpMaterialProfile_Select(long lngProfileId)
        {
            try
            {
                // This opens a separate connection with no transaction, so it cannot see rows that
                // another connection's uncommitted transaction has written.
                using (var cn = General.OpenConnection(_connectionString))
                {
                    using (var cmd = new SqlCommand("prEmpMaterialProfile_Select", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // A single id selects both the header and its detail lines, which come
                        // back as two result sets of one call.
                        cmd.Parameters.AddWithValue("@SQlngProfileId", lngProfileId);

                        // The reader is not in a using block; it is released only when the
                        // connection is closed.
                        SqlDataReader dr = cmd.ExecuteReader();
                        // The object is created before Read, so it exists even when the header
                        // result set is empty.
                        EmpMaterialIssueProfile objEmpProfile = new EmpMaterialIssueProfile();
                        // When no header row comes back, an empty profile with default values is
                        // still returned, together with any detail rows.
                        if (dr.Read())
                        {
                            // SafeGetInt64 returns null for a DB null, and Convert.ToInt64 turns
                            // that null into 0.
                            objEmpProfile.lngId = Convert.ToInt64(dr.SafeGetInt64(dr.GetOrdinal("lngId")));
                            objEmpProfile.strName = dr.SafeGetString(dr.GetOrdinal("strName"));
                            objEmpProfile.strDescription = dr.SafeGetString(dr.GetOrdinal("strDescription"));
                            // Here the bit value converts directly, unlike the ToString route in
                            // ListEmpMaterialIssueProfiles. A DB null still throws.
                            objEmpProfile.bitInactive = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitInactive")));
                        }

                        // Moves on to the second result set; without this the detail loop would
                        // read header columns.
                        dr.NextResult();

                        // The list is always a new, non-null list, so a profile with no detail
                        // rows yields an empty list that callers can loop over.
                        objEmpProfile.lstEmpMaterialIssueProfileDT = new List<EmpMaterialIssueProfileDT>();

                        // Reads every row of the second result set, whether or not a header row
                        // was found above.
                        while (dr.Read())
                        {
                            EmpMaterialIssueProfileDT _objEmpProfileDto = new EmpMaterialIssueProfileDT();

                            // The id and profile id convert without a null check, so a DB null in
                            // either column throws InvalidCastException.
                            _objEmpProfileDto.lngId = Convert.ToInt64(dr.GetValue(dr.GetOrdinal("lngId")));
                            _objEmpProfileDto.lngProfileId = Convert.ToInt64(dr.GetValue(dr.GetOrdinal("lngProfileId")));
                            // The four text columns go through SafeGetString, while the numeric
                            // columns below go through Convert.
                            _objEmpProfileDto.strPartNumber = dr.SafeGetString(dr.GetOrdinal("strPartNumber"));
                            _objEmpProfileDto.strDesc = dr.SafeGetString(dr.GetOrdinal("strDesc"));
                            _objEmpProfileDto.strCategory = dr.SafeGetString(dr.GetOrdinal("strCategory"));
                            _objEmpProfileDto.strUnit = dr.SafeGetString(dr.GetOrdinal("strUnit"));
                            // Budget frequency and quantity are converted without a null check, so
                            // a DB null in either column throws.
                            _objEmpProfileDto.intBudgetFrequency = Convert.ToInt32(dr.GetValue(dr.GetOrdinal("intBudgetFrequency")));
                            _objEmpProfileDto.decBudgetQty = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decBudgetQty")));

                            // Detail lines keep the order in which the procedure returns them.
                            objEmpProfile.lstEmpMaterialIssueProfileDT.Add(_objEmpProfileDto);
                        }

                        // Returning from inside the using blocks disposes the command and then the
                        // connection before the caller gets the object.
                        return objEmpProfile;
                    }
                }
            }
            catch (Exception exc)
            {
                General.CloseConnection();
                throw exc;
            }
        }

        /// <summary>
        /// Returns the count the procedure reports for this profile id, which callers can use to
        /// decide whether it may be deleted.
        /// </summary>
        public int EmpProfile_Check(long lngId)
        {
            // Holds 0 until the scalar is read, but any failure rethrows, so 0 is returned only
            // when the procedure itself reports 0.
            int count = 0;
            try
            {
                using (var cn = General.OpenConnection(_connectionString))
                {
                    using (var cmd = new SqlCommand("prGetEmpProfileCount", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // The parameter name has no @ and no SQ prefix, so it must match the
                        // procedure's own parameter name as written.
                        cmd.Parameters.AddWithValue("lngId", lngId);

                        // The direct cast needs an int scalar; a null or a bigint result throws an
                        // InvalidCastException here.
                        count = (int)cmd.ExecuteScalar();
                    }
                }
            }
            catch (Exception exc)
            {
                General.CloseConnection();
                throw exc;
            }

            // A count above 0 is what callers can treat as "in use" before calling
            // EmpMaterialProfile_Delete.
            return count;
        }

        /// <summary>
        /// Removes a profile by its id through its own connection and returns nothing. Callers
        /// learn of a failure only through the rethrown exception, and EmpProfile_Check gives them
        /// a count they can test first.
        /// </summary>
        public void EmpMaterialProfile_Delete(long lngId)
        {
            try
            {
                using (var cn = General.OpenConnection(_connectionString))
                {
                    using (var cmd = new SqlCommand("prEmpMaterialIssueProfile_Delete", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // The parameter is named lngID here, while the other profile procedures
                        // use @SQ prefixed names; each name must match its own procedure.
                        cmd.Parameters.AddWithValue("lngID", lngId);

                        // ExecuteScalar is used only to run the procedure, and any result it
                        // returns is discarded.
                        cmd.ExecuteScalar();
                    }
                }
            }
            catch (Exception exc)
            {
                General.CloseConnection();
                throw exc;
            }
        }

        /// <summary>
        /// Deletes a single detail line by its own id, not by the profile id.
        /// </summary>
        public void EmpMaterialProfileDT_Delete(long lngId)
        {
            try
            {
                using (var cn = General.OpenConnection(_connectionString))
                {
                    using (var cmd = new SqlCommand("prEmpMaterialProfileDT_Delete", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // The detail id is sent as @SQlngId, the same name
                        // EmpMaterialProfile_Select reads back as each detail line's lngId.
                        cmd.Parameters.AddWithValue("@SQlngId", lngId);

                        cmd.ExecuteScalar();
                    }
                }
            }
            catch (Exception exc)
            {
                General.CloseConnection();
                throw exc;
            }
        }



        #endregion Employee Profile Details

        #region Conversion


        /// <summary>
        /// All Conversion_ methods run an import procedure inside the caller's transaction and
        /// connection and return the first result table the procedure produces.
        /// </summary>
        public DataTable Conversion_ImportCurrencyCodes(SqlTransaction transaction, SqlConnection cn)
        {
            // Takes no arguments beyond the transaction pair, so what it imports comes from data
            // the procedure itself reads.
            try
            {
                // Binding the command to both cn and transaction places the import inside the
                // caller's unit of work, and nothing is committed here.
                using (var cmd = new SqlCommand("prConv_CurrencyCodes_Insert", cn, transaction))
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    // 900 seconds, which is 15 minutes, because a bulk import can run well past
                    // the 30-second default.
                    cmd.CommandTimeout = 900;
                    // Fill stores every result set the procedure returns, as Table, Table1 and so
                    // on, and only the first is handed back.
                    DataSet ds = new DataSet();
                    SqlDataAdapter da = new SqlDataAdapter
                    {
                        SelectCommand = cmd
                    };
                    // Because cn is already open, Fill leaves it open afterwards, so the caller's
                    // transaction can go on to the next import on the same connection.
                    da.Fill(ds);

                    // Tables[0] throws when the procedure returns no result set, so each import
                    // procedure must end with a SELECT.
                    return ds.Tables[0];
                }
            }
            catch (Exception exc)
            {
                // Closing the shared static connection here can close the caller's connection
                // while its transaction is still open.
                General.CloseConnection();
                throw exc;
            }
        }

        /// <summary>
        /// The numeric arguments are type and status codes handed through to the procedure
        /// unchanged.
        /// </summary>
        public DataTable Conversion_ImportGeneralLedgerAccounts(int Bank, int AssetCash, string CurrencyCode, bool EvoFlag, int ExpenseType, SqlTransaction transaction, SqlConnection cn)
        {
            // Each of the five values is bound by name to its own procedure parameter, and only
            // one of them is text.
            try
            {
                using (var cmd = new SqlCommand("prConv_GeneralLedgerAccounts_Insert", cn, transaction))
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("@Bank", Bank);
                    cmd.Parameters.AddWithValue("@AssetCash", AssetCash);
                    // CurrencyCode is sent as @Currency. A C# null here leaves the parameter
                    // unsupplied, so the procedure's default applies or the call fails and is
                    // rethrown.
                    cmd.Parameters.AddWithValue("@Currency", CurrencyCode);
                    cmd.Parameters.AddWithValue("@Evo", EvoFlag);
                    cmd.Parameters.AddWithValue("@ExpType", ExpenseType);
                    cmd.CommandTimeout = 900;
                    DataSet ds = new DataSet();
                    SqlDataAdapter da = new SqlDataAdapter
                    {
                        SelectCommand = cmd
                    };
                    da.Fill(ds);

                    // The returned table is whatever the procedure selects last of its first
                    // result set; callers read it after the insert work is done.
                    return ds.Tables[0];
                }
            }
            catch (Exception exc)
            {
                General.CloseConnection();
                throw exc;
            }
        }

        /// <summary>
        /// Same shape as the currency import: no inputs, the caller's transaction, and a
        /// fifteen-minute timeout.
        /// </summary>
        public DataTable Conversion_ImportSalesPersons(SqlTransaction transaction, SqlConnection cn)
        {
            try
            {
                using (var cmd = new SqlCommand("prConv_SalesPersons_Insert", cn, transaction))
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.CommandTimeout = 900;
                    DataSet ds = new DataSet();
                    SqlDataAdapter da = new SqlDataAdapter
                    {
                        SelectCommand = cmd
                    };
                    da.Fill(ds);

                    return ds.Tables[0];
                }
            }
            catch (Exception exc)
            {
                General.CloseConnection();
                throw exc;
            }
        }

        public DataTable Conversion_ImportTaxCodes(string TaxName, int StatusTaxable, int StatusExempt, int StatusNonTaxable, SqlTransaction transaction, SqlConnection cn)
        {
            try
            {
                // A second shared connection is opened but never used; the command runs on the
                // caller's connection and transaction.
                using (var cn2 = General.OpenConnection(_connectionString))
                {
                    // The command takes cn and transaction from the arguments, so this import
                    // joins the same transaction as the other Conversion_ calls.
                    using (var cmd = new SqlCommand("prConv_TaxCodes_Insert", cn, transaction))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // TaxName and the three status codes are bound by name to @Name, @Taxable,
                        // @Exempt and @NonTaxable.
                        cmd.Parameters.AddWithValue("@Name", TaxName);
                        cmd.Parameters.AddWithValue("@Taxable", StatusTaxable);
                        cmd.Parameters.AddWithValue("@Exempt", StatusExempt);
                        cmd.Parameters.AddWithValue("@NonTaxable", StatusNonTaxable);
                        cmd.CommandTimeout = 900;
                        DataSet ds = new DataSet();
                        SqlDataAdapter da = new SqlDataAdapter
                        {
                            SelectCommand = cmd
                        };
                        da.Fill(ds);

                        // Returning here leaves both using blocks, disposing the command and then
                        // cn2 before the caller sees the table.
                        return ds.Tables[0];
                    }
                }
            }
            catch (Exception exc)
            {
                General.CloseConnection();
                throw exc;
            }
        }

        public DataTable Conversion_ImportCustomers(int NationalAccount, SqlTransaction transaction, SqlConnection cn)
        {
            try
            {
                using (var cmd = new SqlCommand("prConv_Customers_Insert", cn, transaction))
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("@NationalAccount", NationalAccount);
                    cmd.CommandTimeout = 900;
                    DataSet ds = new DataSet();
                    SqlDataAdapter da = new SqlDataAdapter
                    {
                        SelectCommand = cmd
                    };
                    da.Fill(ds);

                    return ds.Tables[0];
                }
            }
            catch (Exception exc)
            {
                General.CloseConnection();
                throw exc;
            }
        }

        /// <summary>
        /// Passes a project type, two status codes and a submission date to the procedure.
        /// </summary>
        public DataTable Conversion_ImportProjects(int ProjType, int StatusActive, int StatusInactive, DateTime Submitted, SqlTransaction transaction, SqlConnection cn)
        {
            try
            {
                using (var cmd = new SqlCommand("prConv_Projects_Insert", cn, transaction))
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("@ProjType", ProjType);
                    cmd.Parameters.AddWithValue("@StatusActive", StatusActive);
                    cmd.Parameters.AddWithValue("@StatusInactive", StatusInactive);
                    // AddWithValue maps a DateTime to the SQL datetime type, whose range starts in
                    // 1753, so default(DateTime) makes the call throw.
                    cmd.Parameters.AddWithValue("@Submitted", Submitted);
                    cmd.CommandTimeout = 900;
                    DataSet ds = new DataSet();
                    SqlDataAdapter da = new SqlDataAdapter
                    {
                        SelectCommand = cmd
                    };
                    da.Fill(ds);

                    return ds.Tables[0];
                }
            }
            catch (Exception exc)
            {
                General.CloseConnection();
                throw exc;
            }
        }

        /// <summary>
        /// The vendor import takes no inputs beyond the transaction pair and returns the
        /// procedure's first table.
        /// </summary>
        public DataTable Conversion_ImportVendors(SqlTransaction transaction, SqlConnection cn)
        {
            try
            {
                using (var cmd = new SqlCommand("prConv_Vendors_Insert", cn, transaction))
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.CommandTimeout = 900;
                    DataSet ds = new DataSet();
                    SqlDataAdapter da = new SqlDataAdapter
                    {
                        SelectCommand = cmd
                    };
                    da.Fill(ds);

                    return ds.Tables[0];
                }
            }
            catch (Exception exc)
            {
                General.CloseConnection();
                throw exc;
            }
        }

        /// <summary>
        /// The account set import follows the same no-argument pattern as the vendor import.
        /// </summary>
        public DataTable Conversion_ImportAccountSets(SqlTransaction transaction, SqlConnection cn)
        {
            try
            {
                using (var cmd = new SqlCommand("prConv_AccountSets_Insert", cn, transaction))
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.CommandTimeout = 900;
                    DataSet ds = new DataSet();
                    SqlDataAdapter da = new SqlDataAdapter
                    {
                        SelectCommand = cmd
                    };
                    da.Fill(ds);

                    return ds.Tables[0];
                }
            }
            catch (Exception exc)
            {
                General.CloseConnection();
                throw exc;
            }
        }

        /// <summary>
        /// The inventory import takes no arguments; the Conversion_ImportInventoryValues call
        /// further down takes an Evo flag as well.
        /// </summary>
        public DataTable Conversion_ImportInventory(SqlTransaction transaction, SqlConnection cn)
        {
            try
            {
                using (var cmd = new SqlCommand("prConv_Inventory_Insert", cn, transaction))
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.CommandTimeout = 900;
                    DataSet ds = new DataSet();
                    SqlDataAdapter da = new SqlDataAdapter
                    {
                        SelectCommand = cmd
                    };
                    da.Fill(ds);

                    return ds.Tables[0];
                }
            }
            catch (Exception exc)
            {
                General.CloseConnection();
                throw exc;
            }
        }

        /// <summary>
        /// Sends the Evo flag and the user name with the customer invoice history import.
        /// </summary>
        public DataTable Conversion_ImportCustomerInvoiceHistory(bool EvoFlag, string UserName, SqlTransaction transaction, SqlConnection cn)
        {
            try
            {
                using (var cmd = new SqlCommand("prConv_CustomerInvoiceHistory_Insert", cn, transaction))
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("@Evo", EvoFlag);
                    // UserName is sent as given. A C# null leaves @UserName unsupplied rather than
                    // sending DB NULL.
                    cmd.Parameters.AddWithValue("@UserName", UserName);
                    cmd.CommandTimeout = 900;
                    DataSet ds = new DataSet();
                    SqlDataAdapter da = new SqlDataAdapter
                    {
                        SelectCommand = cmd
                    };
                    da.Fill(ds);

                    return ds.Tables[0];
                }
            }
            catch (Exception exc)
            {
                General.CloseConnection();
                throw exc;
            }
        }

        /// <summary>
        /// Takes two transaction type codes, one for header rows and one for detail rows, along
        /// with the Evo flag and the user name.
        /// </summary>
        public DataTable Conversion_ImportOpenItemCustomers(bool EvoFlag, string UserName, int TransTypeHDR, int intTransTypeDTL, SqlTransaction transaction, SqlConnection cn)
        {
            try
            {

                using (var cmd = new SqlCommand("prConv_OpenItemCustomers_Insert", cn, transaction))
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("@Evo", EvoFlag);
                    cmd.Parameters.AddWithValue("@UserName", UserName);
                    cmd.Parameters.AddWithValue("@TransTypeHDR", TransTypeHDR);
                    // The detail code arrives as intTransTypeDTL but is sent as @TransTypeDTL,
                    // next to @TransTypeHDR.
                    cmd.Parameters.AddWithValue("@TransTypeDTL", intTransTypeDTL);
                    cmd.CommandTimeout = 900;
                    DataSet ds = new DataSet();
                    SqlDataAdapter da = new SqlDataAdapter
                    {
                        SelectCommand = cmd
                    };
                    da.Fill(ds);

                    return ds.Tables[0];
                }
            }
            catch (Exception exc)
            {
                General.CloseConnection();
                throw exc;
            }
        }

        /// <summary>
        /// The parameters match Conversion_ImportOpenItemCustomers name for name, but the call runs
        /// the vendor open item procedure.
        /// </summary>
        public DataTable Conversion_ImportOpenItemVendors(bool EvoFlag, string UserName, int TransTypeHDR, int intTransTypeDTL, SqlTransaction transaction, SqlConnection cn)
        {
            try
            {
                using (var cmd = new SqlCommand("prConv_OpenItemVendors_Insert", cn, transaction))
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("@Evo", EvoFlag);
                    cmd.Parameters.AddWithValue("@UserName", UserName);
                    cmd.Parameters.AddWithValue("@TransTypeHDR", TransTypeHDR);
                    cmd.Parameters.AddWithValue("@TransTypeDTL", intTransTypeDTL);
                    cmd.CommandTimeout = 900;
                    DataSet ds = new DataSet();
                    SqlDataAdapter da = new SqlDataAdapter
                    {
                        SelectCommand = cmd
                    };
                    da.Fill(ds);

                    return ds.Tables[0];
                }
            }
            catch (Exception exc)
            {
                General.CloseConnection();
                throw exc;
            }
        }

        /// <summary>
        /// Sends only the Evo flag, beside the caller's transaction, to the inventory values
        /// procedure.
        /// </summary>
        public DataTable Conversion_ImportInventoryValues(bool EvoFlag, SqlTransaction transaction, SqlConnection cn)
        {
            try
            {
                using (var cmd = new SqlCommand("prConv_InventoryValues_Insert", cn, transaction))
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("@Evo", EvoFlag);
                    cmd.CommandTimeout = 900;
                    DataSet ds = new DataSet();
                    SqlDataAdapter da = new SqlDataAdapter
                    {
                        SelectCommand = cmd
                    };
                    da.Fill(ds);

                    return ds.Tables[0];
                }
            }
            catch (Exception exc)
            {
                General.CloseConnection();
                throw exc;
            }
        }

        /// <summary>
        /// The sales order import takes the Evo flag, a document type code and the user name.
        /// </summary>
        public DataTable Conversion_ImportOpenSalesOrders(bool EvoFlag, string UserName, int DocType, SqlTransaction transaction, SqlConnection cn)
        {
            try
            {
                using (var cmd = new SqlCommand("prConv_OpenSalesOrders_Insert", cn, transaction))
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("@Evo", EvoFlag);
                    // Parameters bind by name, so the order they are added in does not matter.
                    cmd.Parameters.AddWithValue("@DocType", DocType);
                    cmd.Parameters.AddWithValue("@UserName", UserName);
                    cmd.CommandTimeout = 900;
                    DataSet ds = new DataSet();
                    SqlDataAdapter da = new SqlDataAdapter
                    {
                        SelectCommand = cmd
                    };
                    da.Fill(ds);

                    return ds.Tables[0];
                }
            }
            catch (Exception exc)
            {
                General.CloseConnection();
                throw exc;
            }
        }

        /// <summary>
        /// Built the same way as Conversion_ImportOpenSalesOrders but run against the purchase
        /// order procedure, so the DocType a caller passes must suit this procedure.
        /// </summary>
        public DataTable Conversion_ImportOpenPurchaseOrders(bool EvoFlag, string UserName, int DocType, SqlTransaction transaction, SqlConnection cn)
        {
            try
            {
                using (var cmd = new SqlCommand("prConv_OpenPurchaseOrders_Insert", cn, transaction))
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("@Evo", EvoFlag);
                    cmd.Parameters.AddWithValue("@DocType", DocType);
                    cmd.Parameters.AddWithValue("@UserName", UserName);
                    cmd.CommandTimeout = 900;
                    DataSet ds = new DataSet();
                    SqlDataAdapter da = new SqlDataAdapter
                    {
                        SelectCommand = cmd
                    };
                    da.Fill(ds);

                    return ds.Tables[0];
                }
            }
            catch (Exception exc)
            {
                General.CloseConnection();
                throw exc;
            }
        }

        /// <summary>
        /// The vendor counterpart of Conversion_ImportCustomerInvoiceHistory, with the same two
        /// parameters.
        /// </summary>
        public DataTable Conversion_ImportVendorInvoiceHistory(bool EvoFlag, string UserName, SqlTransaction transaction, SqlConnection cn)
        {
            try
            {
                using (var cmd = new SqlCommand("prConv_VendorInvoiceHistory_Insert", cn, transaction))
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("@Evo", EvoFlag);
                    cmd.Parameters.AddWithValue("@UserName", UserName);
                    cmd.CommandTimeout = 900;
                    DataSet ds = new DataSet();
                    SqlDataAdapter da = new SqlDataAdapter
                    {
                        SelectCommand = cmd
                    };
                    da.Fill(ds);

                    return ds.Tables[0];
                }
            }
            catch (Exception exc)
            {
                General.CloseConnection();
                throw exc;
            }
        }

        /// <summary>
        /// Takes a GL type code and two control account strings, AP and AR, besides the Evo flag
        /// and the user name.
        /// </summary>
        public DataTable Conversion_ImportGeneralLedgerTransactions(bool EvoFlag, string UserName, int GLType, string APControlAcc, string ARControlAcc, SqlTransaction transaction, SqlConnection cn)
        {
            try
            {
                using (var cmd = new SqlCommand("prConv_GeneralLedgerTransactionHistory_Insert", cn, transaction))
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("@Evo", EvoFlag);
                    cmd.Parameters.AddWithValue("@UserName", UserName);
                    cmd.Parameters.AddWithValue("@GLType", GLType);
                    // Both control accounts are text and are sent unchanged. A null in either
                    // leaves its parameter unsupplied.
                    cmd.Parameters.AddWithValue("@APControlAcc", APControlAcc);
                    cmd.Parameters.AddWithValue("@ARControlAcc", ARControlAcc);
                    cmd.CommandTimeout = 900;
                    DataSet ds = new DataSet();
                    SqlDataAdapter da = new SqlDataAdapter
                    {
                        SelectCommand = cmd
                    };
                    da.Fill(ds);

                    // As with every import here, a procedure that returns no result set makes
                    // Tables[0] throw, and the catch rethrows.
                    return ds.Tables[0];
                }
            }
            catch (Exception exc)
            {
                General.CloseConnection();
                throw exc;
            }
        }

        #endregion Conversion

        #region Month-end routines

        /// <summary>
        /// Opens its own connection, with no transaction, and returns the first table the procedure
        /// produces for the given GL number.
        /// </summary>
        public DataTable GetReconPriorCYLY(string strGLNumber)
        {
            try
            {
                // Unlike the Conversion_ methods, this opens and disposes its own connection, so
                // it cannot take part in a caller's transaction.
                using (var cn = General.OpenConnection(_connectionString))
                {
                    using (var cmd = new SqlCommand("GetReconPriorCYLY", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // The GL number is the only input and is sent as text with no trimming or
                        // checks.
                        cmd.Parameters.AddWithValue("@GLNumber", strGLNumber);
                        cmd.CommandTimeout = 900;
                        DataSet ds = new DataSet();
                        SqlDataAdapter da = new SqlDataAdapter
                        {
                            SelectCommand = cmd
                        };
                        da.Fill(ds);

                        // Returning from inside the using blocks disposes the command and the
                        // connection once the table has been filled.
                        return ds.Tables[0];
                    }
                }
            }
            catch (Exception exc)
            {
                General.CloseConnection();
                throw exc;
            }
        }

        /// <summary>
        /// Customer age analysis; both dates are sent as given, with no adjustment to start or end
        /// of day.
        /// </summary>
        public DataTable GetAREnquiriesAgeAnalysis(string CustName, int TransType, DateTime YearEnds, DateTime IncludePaidIn)
        {
            // Uses its own connection and the same fifteen-minute timeout as the imports, since an
            // age analysis can read a large part of the ledger.
            try
            {
                using (var cn = General.OpenConnection(_connectionString))
                {
                    using (var cmd = new SqlCommand("GetAREnquiriesAgeAnalysis", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // The four arguments go to @SQ prefixed parameters. A null CustName leaves
                        // @SQCustName unsupplied rather than sending DB NULL.
                        cmd.Parameters.AddWithValue("@SQCustName", CustName);
                        cmd.Parameters.AddWithValue("@SQTransType", TransType);
                        cmd.Parameters.AddWithValue("@SQYearEnds", YearEnds);
                        cmd.Parameters.AddWithValue("@SQIncludePaidIn", IncludePaidIn);
                        cmd.CommandTimeout = 900;
                        DataSet ds = new DataSet();
                        SqlDataAdapter da = new SqlDataAdapter
                        {
                            SelectCommand = cmd
                        };
                        da.Fill(ds);

                        // Only the first result set reaches the caller, even if the procedure
                        // returns more than one.
                        return ds.Tables[0];
                    }
                }
            }
            catch (Exception exc)
            {
                General.CloseConnection();
                throw exc;
            }
        }


        #endregion Month-end routines
    }
}
