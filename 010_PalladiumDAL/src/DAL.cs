/*
 * Wraps SQL Server stored procedures for general-ledger accounts: changing account numbers and
 * pushing the change into related tables, dropping and re-adding constraints tied to account
 * numbers, and saving or loading one account row. Most operations come in two forms. One opens its
 * own connection from the string kept by the constructor, through General.OpenConnection, and
 * disposes it when its using block ends. The other runs on a connection and transaction the caller
 * supplies, so that steps such as a constraint drop, a renumbering and a constraint add can commit
 * or roll back together. Each method catches any exception and rethrows it; the self-connecting
 * forms also call General.CloseConnection first.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace Palladium.DAL
{
    public partial class DAL
    {

        /// <summary>
        /// The connection string is stored as given and not checked here. It is first used when a
        /// method without a connection parameter passes it to General.OpenConnection, so a bad
        /// value only surfaces then.
        /// </summary>
        public DAL(string ConnectionString)
        {
            _connectionString = ConnectionString;
        }

        /// <summary>
        /// Runs prGLAccountNumberColumnRelatedTables_Update on its own connection with no
        /// parameters. Which tables and columns change is decided entirely inside the procedure.
        /// </summary>
        public void GLAccountNumberColumnRelatedTables_Update()
        {

            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("prGLAccountNumberColumnRelatedTables_Update", connection))
                    {
                        // The procedure gets as many seconds as opening the connection was
                        // allowed. For example, Connect Timeout=15 in the connection string gives
                        // the command 15 seconds instead of SqlCommand's default of 30. Only this
                        // method and the next one tie the two timeouts together; the rest keep the
                        // default.
                        command.CommandTimeout = connection.ConnectionTimeout;
                        command.CommandType = CommandType.StoredProcedure;

                        // The value ExecuteScalar returns is discarded, so the call is made only
                        // for the procedure's side effects.
                        command.ExecuteScalar();
                    }
                }
            }
            catch (Exception ex)
            {
                // By the time this catch runs, the using blocks have already disposed the local
                // command and connection. General.CloseConnection is a separate call made before
                // the exception is passed back to the caller.
                General.CloseConnection();
                throw ex;
            }

        }

        /// <summary>
        /// Same steps as the previous method, including the timeout rule. Only the procedure name
        /// differs.
        /// </summary>
        public void GLAccountNumberColumnRelatedTablesBusInd_Update()
        {

            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("prGLAccountNumberColumnRelatedTablesBusInd_Update", connection))
                    {
                        command.CommandTimeout = connection.ConnectionTimeout;
                        command.CommandType = CommandType.StoredProcedure;

                        command.ExecuteScalar();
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
        /// Self-connecting form. The procedure runs outside any caller transaction, so whatever it
        /// changes cannot be rolled back together with later steps. Use the overload below when
        /// that is needed.
        /// </summary>
        public void AccountNumberRelatedConstraint_Drop()
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("prAccountNumberRelatedConstraint_Drop", connection))
                    {
                        // No CommandTimeout is set, so SqlCommand's default of 30 seconds applies.
                        command.CommandType = CommandType.StoredProcedure;

                        command.ExecuteScalar();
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
        /// Transactional form. The caller owns both objects: the connection must already be open
        /// and the transaction must belong to it. If the connection is closed, or the transaction
        /// does not match it, SqlClient throws when the command executes.
        /// </summary>
        public void AccountNumberRelatedConstraint_Drop(SqlConnection connection, SqlTransaction transaction)
        {
            try
            {

                // Only the command is disposed here. The connection and transaction stay open so
                // the caller can run further steps and then commit or roll back.
                using (SqlCommand command = new SqlCommand("prAccountNumberRelatedConstraint_Drop", connection, transaction))
                {
                    command.CommandType = CommandType.StoredProcedure;

                    command.ExecuteScalar();
                }
            }
            catch (Exception ex)
            {
                // There is no General.CloseConnection here, unlike the self-connecting form,
                // because the connection belongs to the caller.
                throw ex;
            }
        }

        /// <summary>
        /// Self-connecting counterpart of the drop method. It runs on a fresh connection, outside
        /// any transaction, with the default 30-second timeout.
        /// </summary>
        public void AccountNumberRelatedConstraint_Add()
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("prAccountNumberRelatedConstraint_Add", connection))
                    {
                        command.CommandType = CommandType.StoredProcedure;

                        command.ExecuteScalar();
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
        /// Transactional form of the add. It has the same ownership rules as the transactional
        /// drop: an open connection and a matching transaction, both left open afterwards.
        /// </summary>
        public void AccountNumberRelatedConstraint_Add(SqlConnection connection, SqlTransaction transaction)
        {
            try
            {
                using (SqlCommand command = new SqlCommand("prAccountNumberRelatedConstraint_Add", connection, transaction))
                {
                    command.CommandType = CommandType.StoredProcedure;

                    command.ExecuteScalar();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Sends every row of tblAccount to prAccounts_Update in one call as a table-valued
        /// parameter, so many accounts are renumbered in one round trip. The DataTable's columns
        /// must match, in order and type, the table type the procedure declares for this parameter;
        /// a mismatch fails when the command executes.
        /// </summary>
        public void AccountNumbers_Update(DataTable tblAccount, SqlConnection connection, SqlTransaction transaction)
        {
            try
            {
                using (SqlCommand command = new SqlCommand("prAccountNumbers_Update", connection, transaction))
                {
                    command.CommandType = CommandType.StoredProcedure;
                    // Setting SqlDbType to Structured is what makes SqlClient stream the DataTable
                    // as a table-valued parameter. TypeName can stay unset because, for a stored
                    // procedure call, the server takes the table type from the procedure's own
                    // declaration.
                    command.Parameters.AddWithValue("@tvpTblUpdateNewGLAccountNumber", tblAccount).SqlDbType = SqlDbType.Structured;

                    // ExecuteNonQuery returns the number of rows affected, and that count is
                    // ignored.
                    command.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Self-connecting renumbering of a single account from oldAccountNumber to
        /// newAccountNumber, optionally with a new description. Type, group code and class are not
        /// sent; the transactional overload below sends them.
        /// </summary>
        public void AccountNumber_Update(string oldAccountNumber, string newAccountNumber, string strDesc)
        {

            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("prAccountNumber_Update", connection))
                    {
                        command.CommandType = CommandType.StoredProcedure;

                        // A null argument is left out of the parameter list entirely rather than
                        // sent as DBNull. SQL Server then uses the procedure's declared default
                        // for that parameter, or raises an error if it has none. For example,
                        // passing a null strDesc sends only the two account numbers.
                        if (oldAccountNumber != null)
                            command.Parameters.AddWithValue("intGLNumberOld", oldAccountNumber);

                        if (newAccountNumber != null)
                            command.Parameters.AddWithValue("intGLNumberNew", newAccountNumber);

                        if (strDesc != null)
                            command.Parameters.AddWithValue("strDesc", strDesc);

                        command.ExecuteScalar();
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
        /// Transactional version of the single-account update. It also carries type, group code and
        /// class, which lets it take part in a larger renumbering transaction.
        /// </summary>
        public void AccountNumber_Update(string oldAccountNumber, string newAccountNumber, string strDesc, int accountType, int groupCode, int accountClass, SqlConnection connection, SqlTransaction transaction)
        {
            try
            {
                using (SqlCommand command = new SqlCommand("prAccountNumber_Update", connection, transaction))
                {
                    command.CommandType = CommandType.StoredProcedure;

                    if (oldAccountNumber != null)
                        command.Parameters.AddWithValue("intGLNumberOld", oldAccountNumber);

                    if (newAccountNumber != null)
                        command.Parameters.AddWithValue("intGLNumberNew", newAccountNumber);

                    if (strDesc != null)
                        command.Parameters.AddWithValue("strDesc", strDesc);

                    // Unlike the three string arguments, these int values are always added, so the
                    // procedure's defaults for them are never used. A caller passing 0 sends 0.
                    command.Parameters.AddWithValue("intAccType", accountType);
                    command.Parameters.AddWithValue("intGroupCode", groupCode);
                    command.Parameters.AddWithValue("intAccClass", accountClass);

                    command.ExecuteScalar();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// Runs prUpdateGLNumberWhenUpgradeCompany on its own connection, with no parameters and
        /// the default timeout. Everything it changes is decided inside the procedure.
        /// </summary>
        public void UpdateGLNumberWhenUpgradeCompany()
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("prUpdateGLNumberWhenUpgradeCompany", connection))
                    {
                        command.CommandType = CommandType.StoredProcedure;

                        command.ExecuteScalar();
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
        /// Copies an Account into prAccounts_Save on a fresh connection. Each set property becomes
        /// a parameter of the same name, and each null one is omitted so the procedure's default
        /// applies. Whether the procedure inserts or updates is decided server-side.
        /// </summary>
        public void Account_Save(Account _account)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("prAccounts_Save", connection))
                    {
                        command.CommandType = CommandType.StoredProcedure;

                        // intGLNumber and the str properties are tested against null, while the
                        // numeric and flag properties are tested with HasValue. Both tests follow
                        // the same rule: unset means the parameter is not sent at all, not sent as
                        // NULL.
                        if (_account.intGLNumber != null)
                            command.Parameters.AddWithValue("intGLNumber", _account.intGLNumber);

                        if (_account.strDesc != null)
                            command.Parameters.AddWithValue("strDesc", _account.strDesc);

                        // Once HasValue is true, boxing the nullable for AddWithValue yields the
                        // underlying value, so the parameter type is inferred from that value. For
                        // example, intAccType = 3 sends an Int parameter of 3; a null intAccType
                        // sends nothing.
                        if (_account.intAccType.HasValue)
                            command.Parameters.AddWithValue("intAccType", _account.intAccType);

                        if (_account.intGroupCode.HasValue)
                            command.Parameters.AddWithValue("intGroupCode", _account.intGroupCode);

                        if (_account.intAccClass.HasValue)
                            command.Parameters.AddWithValue("intAccClass", _account.intAccClass);

                        if (_account.bitInactive.HasValue)
                            command.Parameters.AddWithValue("bitInactive", _account.bitInactive);

                        // Balances are decimals, so their parameters are inferred as Decimal with
                        // precision and scale taken from the value itself.
                        if (_account.decOpenBalance.HasValue)
                            command.Parameters.AddWithValue("decOpenBalance", _account.decOpenBalance);

                        if (_account.decBalance.HasValue)
                            command.Parameters.AddWithValue("decBalance", _account.decBalance);

                        if (_account.decLYOpenBalance.HasValue)
                            command.Parameters.AddWithValue("decLYOpenBalance", _account.decLYOpenBalance);

                        if (_account.decLYEndBalance.HasValue)
                            command.Parameters.AddWithValue("decLYEndBalance", _account.decLYEndBalance);

                        if (_account.bitBank.HasValue)
                            command.Parameters.AddWithValue("bitBank", _account.bitBank);

                        if (_account.bitRecon.HasValue)
                            command.Parameters.AddWithValue("bitRecon", _account.bitRecon);

                        if (_account.bitInventory.HasValue)
                            command.Parameters.AddWithValue("bitInventory", _account.bitInventory);

                        if (_account.bitBudget.HasValue)
                            command.Parameters.AddWithValue("bitBudget", _account.bitBudget);


                        if (_account.bitUsed.HasValue)
                            command.Parameters.AddWithValue("bitUsed", _account.bitUsed);

                        if (_account.bitUsedLY.HasValue)
                            command.Parameters.AddWithValue("bitUsedLY", _account.bitUsedLY);


                        if (_account.bitLinkREarnings.HasValue)
                            command.Parameters.AddWithValue("bitLinkREarnings", _account.bitLinkREarnings);

                        if (_account.bitLinkCEarnings.HasValue)
                            command.Parameters.AddWithValue("bitLinkCEarnings", _account.bitLinkCEarnings);

                        if (_account.bitLinkAP.HasValue)
                            command.Parameters.AddWithValue("bitLinkAP", _account.bitLinkAP);

                        if (_account.bitLinkPurDisc.HasValue)
                            command.Parameters.AddWithValue("bitLinkPurDisc", _account.bitLinkPurDisc);

                        if (_account.bitLinkAR.HasValue)
                            command.Parameters.AddWithValue("bitLinkAR", _account.bitLinkAR);

                        if (_account.bitLinkSalesDisc.HasValue)
                            command.Parameters.AddWithValue("bitLinkSalesDisc", _account.bitLinkSalesDisc);

                        if (_account.bitLinkAssCosts.HasValue)
                            command.Parameters.AddWithValue("bitLinkAssCosts", _account.bitLinkAssCosts);

                        if (_account.bitLinkAdjWriteOff.HasValue)
                            command.Parameters.AddWithValue("bitLinkAdjWriteOff", _account.bitLinkAdjWriteOff);

                        if (_account.bitIsLinkedAccount.HasValue)
                            command.Parameters.AddWithValue("bitIsLinkedAccount", _account.bitIsLinkedAccount);

                        if (_account.bitDefBank.HasValue)
                            command.Parameters.AddWithValue("bitDefBank", _account.bitDefBank);

                        if (_account.bitLinkDeposit.HasValue)
                            command.Parameters.AddWithValue("bitLinkDeposit", _account.bitLinkDeposit);

                        if (_account.bitLinkPrePay.HasValue)
                            command.Parameters.AddWithValue("bitLinkPrePay", _account.bitLinkPrePay);

                        // Only null is skipped for the string properties. An empty string is still
                        // sent, as an empty value.
                        if (_account.strField1 != null)
                            command.Parameters.AddWithValue("strField1", _account.strField1);

                        if (_account.strField2 != null)
                            command.Parameters.AddWithValue("strField2", _account.strField2);

                        if (_account.strField3 != null)
                            command.Parameters.AddWithValue("strField3", _account.strField3);

                        if (_account.strField4 != null)
                            command.Parameters.AddWithValue("strField4", _account.strField4);

                        if (_account.strField5 != null)
                            command.Parameters.AddWithValue("strField5", _account.strField5);

                        if (_account.strField6 != null)
                            command.Parameters.AddWithValue("strField6", _account.strField6);

                        if (_account.bitLinkExc.HasValue)
                            command.Parameters.AddWithValue("bitLinkExc", _account.bitLinkExc);

                        if (_account.bitAllowCenters.HasValue)
                            command.Parameters.AddWithValue("bitAllowCenters", _account.bitAllowCenters);

                        // Accounts_Select reads this column with SafeGetInt64, so when set it is
                        // sent as a 64-bit value.
                        if (_account.intCheqNumber.HasValue)
                            command.Parameters.AddWithValue("intCheqNumber", _account.intCheqNumber);

                        if (_account.strCurrency != null)
                            command.Parameters.AddWithValue("strCurrency", _account.strCurrency);

                        // The F-suffixed balances follow the same rule as the balances above: sent
                        // only when HasValue is true.
                        if (_account.decOpenBalanceF.HasValue)
                            command.Parameters.AddWithValue("decOpenBalanceF", _account.decOpenBalanceF);

                        if (_account.decBalanceF.HasValue)
                            command.Parameters.AddWithValue("decBalanceF", _account.decBalanceF);

                        if (_account.decLYOpenBalanceF.HasValue)
                            command.Parameters.AddWithValue("decLYOpenBalanceF", _account.decLYOpenBalanceF);

                        if (_account.decLYEndBalanceF.HasValue)
                            command.Parameters.AddWithValue("decLYEndBalanceF", _account.decLYEndBalanceF);

                        if (_account.bitLinkGRV.HasValue)
                            command.Parameters.AddWithValue("bitLinkGRV", _account.bitLinkGRV);

                        if (_account.bitLinkAddCost.HasValue)
                            command.Parameters.AddWithValue("bitLinkAddCost", _account.bitLinkAddCost);

                        if (_account.bitLinkDelAdvice.HasValue)
                            command.Parameters.AddWithValue("bitLinkDelAdvice", _account.bitLinkDelAdvice);

                        if (_account.bitLinkWIP.HasValue)
                            command.Parameters.AddWithValue("bitLinkWIP", _account.bitLinkWIP);

                        if (_account.bitLinkManStandardCost.HasValue)
                            command.Parameters.AddWithValue("bitLinkManStandardCost", _account.bitLinkManStandardCost);


                        // Parameters bind by name for a stored procedure, so the order they were
                        // added in does not matter. The procedure runs once with whatever subset
                        // was supplied.
                        command.ExecuteScalar();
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
        /// Transactional form of Account_Save, with the same property-to-parameter mapping and
        /// omission rules. The caller owns the connection and transaction. When a property is added
        /// or renamed, both overloads need the same change to stay consistent.
        /// </summary>
        public void Account_Save(Account _account, SqlConnection connection, SqlTransaction transaction)
        {
            try
            {
                using (SqlCommand command = new SqlCommand("prAccounts_Save", connection, transaction))
                {
                    command.CommandType = CommandType.StoredProcedure;

                    if (_account.intGLNumber != null)
                        command.Parameters.AddWithValue("intGLNumber", _account.intGLNumber);

                    if (_account.strDesc != null)
                        command.Parameters.AddWithValue("strDesc", _account.strDesc);

                    if (_account.intAccType.HasValue)
                        command.Parameters.AddWithValue("intAccType", _account.intAccType);

                    if (_account.intGroupCode.HasValue)
                        command.Parameters.AddWithValue("intGroupCode", _account.intGroupCode);

                    if (_account.intAccClass.HasValue)
                        command.Parameters.AddWithValue("intAccClass", _account.intAccClass);

                    if (_account.bitInactive.HasValue)
                        command.Parameters.AddWithValue("bitInactive", _account.bitInactive);

                    if (_account.decOpenBalance.HasValue)
                        command.Parameters.AddWithValue("decOpenBalance", _account.decOpenBalance);

                    if (_account.decBalance.HasValue)
                        command.Parameters.AddWithValue("decBalance", _account.decBalance);

                    if (_account.decLYOpenBalance.HasValue)
                        command.Parameters.AddWithValue("decLYOpenBalance", _account.decLYOpenBalance);

                    if (_account.decLYEndBalance.HasValue)
                        command.Parameters.AddWithValue("decLYEndBalance", _account.decLYEndBalance);

                    if (_account.bitBank.HasValue)
                        command.Parameters.AddWithValue("bitBank", _account.bitBank);

                    if (_account.bitRecon.HasValue)
                        command.Parameters.AddWithValue("bitRecon", _account.bitRecon);

                    if (_account.bitInventory.HasValue)
                        command.Parameters.AddWithValue("bitInventory", _account.bitInventory);

                    if (_account.bitBudget.HasValue)
                        command.Parameters.AddWithValue("bitBudget", _account.bitBudget);

                    if (_account.bitUsed.HasValue)
                        command.Parameters.AddWithValue("bitUsed", _account.bitUsed);

                    if (_account.bitUsedLY.HasValue)
                        command.Parameters.AddWithValue("bitUsedLY", _account.bitUsedLY);

                    if (_account.bitLinkREarnings.HasValue)
                        command.Parameters.AddWithValue("bitLinkREarnings", _account.bitLinkREarnings);

                    if (_account.bitLinkCEarnings.HasValue)
                        command.Parameters.AddWithValue("bitLinkCEarnings", _account.bitLinkCEarnings);

                    if (_account.bitLinkAP.HasValue)
                        command.Parameters.AddWithValue("bitLinkAP", _account.bitLinkAP);

                    if (_account.bitLinkPurDisc.HasValue)
                        command.Parameters.AddWithValue("bitLinkPurDisc", _account.bitLinkPurDisc);

                    if (_account.bitLinkAR.HasValue)
                        command.Parameters.AddWithValue("bitLinkAR", _account.bitLinkAR);

                    if (_account.bitLinkSalesDisc.HasValue)
                        command.Parameters.AddWithValue("bitLinkSalesDisc", _account.bitLinkSalesDisc);

                    if (_account.bitLinkAssCosts.HasValue)
                        command.Parameters.AddWithValue("bitLinkAssCosts", _account.bitLinkAssCosts);

                    if (_account.bitLinkAdjWriteOff.HasValue)
                        command.Parameters.AddWithValue("bitLinkAdjWriteOff", _account.bitLinkAdjWriteOff);

                    if (_account.bitIsLinkedAccount.HasValue)
                        command.Parameters.AddWithValue("bitIsLinkedAccount", _account.bitIsLinkedAccount);

                    if (_account.bitDefBank.HasValue)
                        command.Parameters.AddWithValue("bitDefBank", _account.bitDefBank);

                    if (_account.bitLinkDeposit.HasValue)
                        command.Parameters.AddWithValue("bitLinkDeposit", _account.bitLinkDeposit);

                    if (_account.bitLinkPrePay.HasValue)
                        command.Parameters.AddWithValue("bitLinkPrePay", _account.bitLinkPrePay);

                    if (_account.strField1 != null)
                        command.Parameters.AddWithValue("strField1", _account.strField1);

                    if (_account.strField2 != null)
                        command.Parameters.AddWithValue("strField2", _account.strField2);

                    if (_account.strField3 != null)
                        command.Parameters.AddWithValue("strField3", _account.strField3);

                    if (_account.strField4 != null)
                        command.Parameters.AddWithValue("strField4", _account.strField4);

                    if (_account.strField5 != null)
                        command.Parameters.AddWithValue("strField5", _account.strField5);

                    if (_account.strField6 != null)
                        command.Parameters.AddWithValue("strField6", _account.strField6);

                    if (_account.bitLinkExc.HasValue)
                        command.Parameters.AddWithValue("bitLinkExc", _account.bitLinkExc);

                    if (_account.bitAllowCenters.HasValue)
                        command.Parameters.AddWithValue("bitAllowCenters", _account.bitAllowCenters);

                    if (_account.intCheqNumber.HasValue)
                        command.Parameters.AddWithValue("intCheqNumber", _account.intCheqNumber);

                    if (_account.strCurrency != null)
                        command.Parameters.AddWithValue("strCurrency", _account.strCurrency);

                    if (_account.decOpenBalanceF.HasValue)
                        command.Parameters.AddWithValue("decOpenBalanceF", _account.decOpenBalanceF);

                    if (_account.decBalanceF.HasValue)
                        command.Parameters.AddWithValue("decBalanceF", _account.decBalanceF);

                    if (_account.decLYOpenBalanceF.HasValue)
                        command.Parameters.AddWithValue("decLYOpenBalanceF", _account.decLYOpenBalanceF);

                    if (_account.decLYEndBalanceF.HasValue)
                        command.Parameters.AddWithValue("decLYEndBalanceF", _account.decLYEndBalanceF);

                    if (_account.bitLinkGRV.HasValue)
                        command.Parameters.AddWithValue("bitLinkGRV", _account.bitLinkGRV);

                    if (_account.bitLinkAddCost.HasValue)
                        command.Parameters.AddWithValue("bitLinkAddCost", _account.bitLinkAddCost);

                    if (_account.bitLinkDelAdvice.HasValue)
                        command.Parameters.AddWithValue("bitLinkDelAdvice", _account.bitLinkDelAdvice);

                    if (_account.bitLinkWIP.HasValue)
                        command.Parameters.AddWithValue("bitLinkWIP", _account.bitLinkWIP);

                    if (_account.bitLinkManStandardCost.HasValue)
                        command.Parameters.AddWithValue("bitLinkManStandardCost", _account.bitLinkManStandardCost);


                    // Runs inside the caller's transaction, so the save is only kept once the
                    // caller commits.
                    command.ExecuteScalar();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Updates group code, type and class for one account inside the caller's transaction. All
        /// four parameters are always added, with explicit @-prefixed names.
        /// </summary>
        public void Accounts_UpdateGroupCodeTypeClass(string accountNumber, int groupCode, int accountType, int accountClass, SqlConnection connection, SqlTransaction transaction)
        {
            try
            {
                using (SqlCommand command = new SqlCommand("prAccounts_UpdateGroupCodeTypeClass", connection, transaction))
                {
                    command.CommandType = CommandType.StoredProcedure;
                    // If accountNumber is null, the parameter's Value is null rather than
                    // DBNull.Value. SqlClient treats that as not supplied, so the procedure's
                    // default applies or an error is raised. Accounts_Select handles a null
                    // account number differently.
                    command.Parameters.AddWithValue("@intGLNumber", accountNumber);
                    command.Parameters.AddWithValue("@intGroupCode", groupCode);
                    command.Parameters.AddWithValue("@intAccType", accountType);
                    command.Parameters.AddWithValue("@intAccClass", accountClass);

                    command.ExecuteScalar();
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Loads one account by number on a fresh connection. If the procedure returns no row, the
        /// result is still a new Account rather than null, with its properties as the constructor
        /// leaves them. Callers must therefore test the returned fields, such as intGLNumber, to
        /// tell a missing account from a found one.
        /// </summary>
        public Account Accounts_Select(string intGLNumber)
        {

            try
            {

                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("prAccounts_Select", connection))
                    {
                        command.CommandType = CommandType.StoredProcedure;

                        // A null account number is sent explicitly as DBNull.Value, so the
                        // procedure receives SQL NULL rather than its parameter default.
                        if (intGLNumber == null)
                            command.Parameters.AddWithValue("@intGLNumber", DBNull.Value);
                        else
                            command.Parameters.AddWithValue("@intGLNumber", intGLNumber);

                        // The reader is not wrapped in its own using; it is released when the
                        // enclosing connection is disposed on return.
                        SqlDataReader dr = command.ExecuteReader();

                        Account _account = new Account();

                        // Only the first row is read, and any further rows are ignored. Every
                        // column named below must be in the result, because GetOrdinal throws
                        // IndexOutOfRangeException for a missing one.
                        if (dr.Read())
                        {
                            _account.intGLNumber = General.SafeGetString(dr, dr.GetOrdinal("intGLNumber"));
                            _account.strDesc = General.SafeGetString(dr, dr.GetOrdinal("strDesc"));
                            // When General.SafeGetInt32 returns null, the property is set to 0
                            // instead, so after a read these three properties are never null. The
                            // helper is called twice per column, once for the test and once for
                            // the value.
                            _account.intAccType = General.SafeGetInt32(dr, dr.GetOrdinal("intAccType")) == null ? 0 : General.SafeGetInt32(dr, dr.GetOrdinal("intAccType"));
                            _account.intGroupCode = General.SafeGetInt32(dr, dr.GetOrdinal("intGroupCode")) == null ? 0 : General.SafeGetInt32(dr, dr.GetOrdinal("intGroupCode"));
                            _account.intAccClass = General.SafeGetInt32(dr, dr.GetOrdinal("intAccClass")) == null ? 0 : General.SafeGetInt32(dr, dr.GetOrdinal("intAccClass"));
                            // Flags and balances are read directly with GetBoolean and GetDecimal.
                            // A database NULL in any of these columns makes the reader throw
                            // SqlNullValueException, which reaches the catch below and is rethrown
                            // to the caller.
                            _account.bitInactive = dr.GetBoolean(dr.GetOrdinal("bitInactive"));
                            _account.decOpenBalance = dr.GetDecimal(dr.GetOrdinal("decOpenBalance"));
                            _account.decBalance = dr.GetDecimal(dr.GetOrdinal("decBalance"));
                            _account.decLYOpenBalance = dr.GetDecimal(dr.GetOrdinal("decLYOpenBalance"));
                            _account.decLYEndBalance = dr.GetDecimal(dr.GetOrdinal("decLYEndBalance"));
                            _account.bitBank = dr.GetBoolean(dr.GetOrdinal("bitBank"));
                            _account.bitRecon = dr.GetBoolean(dr.GetOrdinal("bitRecon"));
                            _account.bitInventory = dr.GetBoolean(dr.GetOrdinal("bitInventory"));
                            _account.bitBudget = dr.GetBoolean(dr.GetOrdinal("bitBudget"));
                            _account.bitUsed = dr.GetBoolean(dr.GetOrdinal("bitUsed"));
                            _account.bitUsedLY = dr.GetBoolean(dr.GetOrdinal("bitUsedLY"));
                            _account.bitLinkREarnings = dr.GetBoolean(dr.GetOrdinal("bitLinkREarnings"));
                            _account.bitLinkCEarnings = dr.GetBoolean(dr.GetOrdinal("bitLinkCEarnings"));
                            _account.bitLinkAP = dr.GetBoolean(dr.GetOrdinal("bitLinkAP"));
                            _account.bitLinkPurDisc = dr.GetBoolean(dr.GetOrdinal("bitLinkPurDisc"));
                            _account.bitLinkAR = dr.GetBoolean(dr.GetOrdinal("bitLinkAR"));
                            _account.bitLinkSalesDisc = dr.GetBoolean(dr.GetOrdinal("bitLinkSalesDisc"));
                            _account.bitLinkAssCosts = dr.GetBoolean(dr.GetOrdinal("bitLinkAssCosts"));
                            _account.bitLinkAdjWriteOff = dr.GetBoolean(dr.GetOrdinal("bitLinkAdjWriteOff"));
                            _account.bitIsLinkedAccount = dr.GetBoolean(dr.GetOrdinal("bitIsLinkedAccount"));
                            _account.bitDefBank = dr.GetBoolean(dr.GetOrdinal("bitDefBank"));
                            _account.bitLinkDeposit = dr.GetBoolean(dr.GetOrdinal("bitLinkDeposit"));
                            _account.bitLinkPrePay = dr.GetBoolean(dr.GetOrdinal("bitLinkPrePay"));
                            _account.strField1 = General.SafeGetString(dr, dr.GetOrdinal("strField1"));
                            _account.strField2 = General.SafeGetString(dr, dr.GetOrdinal("strField2"));
                            _account.strField3 = General.SafeGetString(dr, dr.GetOrdinal("strField3"));
                            _account.strField4 = General.SafeGetString(dr, dr.GetOrdinal("strField4"));
                            _account.strField5 = General.SafeGetString(dr, dr.GetOrdinal("strField5"));
                            _account.strField6 = General.SafeGetString(dr, dr.GetOrdinal("strField6"));
                            _account.bitLinkExc = dr.GetBoolean(dr.GetOrdinal("bitLinkExc"));
                            _account.bitAllowCenters = dr.GetBoolean(dr.GetOrdinal("bitAllowCenters"));
                            // Same null-to-0 rule as the int columns above, using the 64-bit
                            // helper. The properties at 617–618 and the strField and strCurrency
                            // properties get no default and keep whatever SafeGetString returns.
                            _account.intCheqNumber = General.SafeGetInt64(dr, dr.GetOrdinal("intCheqNumber")) == null ? 0 : General.SafeGetInt64(dr, dr.GetOrdinal("intCheqNumber"));
                            _account.strCurrency = General.SafeGetString(dr, dr.GetOrdinal("strCurrency"));
                            _account.decOpenBalanceF = dr.GetDecimal(dr.GetOrdinal("decOpenBalanceF"));
                            _account.decBalanceF = dr.GetDecimal(dr.GetOrdinal("decBalanceF"));
                            _account.decLYOpenBalanceF = dr.GetDecimal(dr.GetOrdinal("decLYOpenBalanceF"));
                            _account.decLYEndBalanceF = dr.GetDecimal(dr.GetOrdinal("decLYEndBalanceF"));
                            _account.bitLinkGRV = dr.GetBoolean(dr.GetOrdinal("bitLinkGRV"));
                            _account.bitLinkAddCost = dr.GetBoolean(dr.GetOrdinal("bitLinkAddCost"));
                            _account.bitLinkDelAdvice = dr.GetBoolean(dr.GetOrdinal("bitLinkDelAdvice"));
                            _account.bitLinkWIP = dr.GetBoolean(dr.GetOrdinal("bitLinkWIP"));
                            _account.bitLinkManStandardCost = dr.GetBoolean(dr.GetOrdinal("bitLinkManStandardCost"));
                        }
                        // Returning from inside the using blocks still disposes the command and
                        // the connection, after the Account has been filled.
                        return _account;
                    }
                }

            }
            catch (Exception ex)
            {
                // This catch also receives reader errors, including a missing column or a NULL in
                // a flag or balance column, so General.CloseConnection runs for those too.
                General.CloseConnection();
                throw ex;
            }

        }


    }
}
