/*
 * Maps AccountsLegend records to and from three stored procedures, one each to search, save and
 * delete. Search and save each come in two forms that build the same command. One form runs inside
 * a connection and transaction that the caller supplies and leaves both alone. The other opens its
 * own connection from _connectionString through General.OpenConnection and disposes it when done.
 * Only properties that are not null become parameters, so one object serves as both search filter
 * and saved record. Search turns each result row back into a new AccountsLegend, and any integer
 * the helper reads as null is stored as 0.
 */
using System;
using System.ComponentModel;
using System.Data.SqlClient;

namespace Palladium.DAL
{
    public partial class DAL
    {
        #region methods
        public BindingList<AccountsLegend> AccountsLegend_Search(AccountsLegend accountsLegend, SqlConnection connection, SqlTransaction transaction) {
        	try {
                using (SqlCommand command = new SqlCommand("prAccountsLegend_Search", connection, transaction)) {
                    command.CommandType = System.Data.CommandType.StoredProcedure;
                    // A null property adds no parameter at all rather than a DBNull value. If the
                    // procedure declares no default for an omitted parameter, SQL Server rejects
                    // the call.
                    if(accountsLegend.intAccType != null) {
                        command.Parameters.AddWithValue("@intAccType", accountsLegend.intAccType);
                    }
                    if(accountsLegend.intGLNumberFrom != null) {
                        command.Parameters.AddWithValue("@intGLNumberFrom", accountsLegend.intGLNumberFrom);
                    }
                    if(accountsLegend.intGLNumberTo != null) {
                        command.Parameters.AddWithValue("@intGLNumberTo", accountsLegend.intGLNumberTo);
                    }
					// The reader is not in a using block, so it is closed explicitly below once
					// every row has been copied into the list.
					SqlDataReader reader = command.ExecuteReader();
                    BindingList<AccountsLegend>  tmpList = new BindingList<AccountsLegend>();
                    while(reader.Read()) {
                        AccountsLegend tmp = new AccountsLegend();
                        // Each column is fetched twice through General.SafeGetInt32: once for the
                        // null test and once for the value. When the helper returns null the field
                        // gets 0, so a caller cannot tell that case from a stored 0.
                        tmp.intAccType = General.SafeGetInt32(reader, reader.GetOrdinal("intAccType")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intAccType"));
                        tmp.intGLNumberFrom = General.SafeGetInt32(reader, reader.GetOrdinal("intGLNumberFrom")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intGLNumberFrom"));
                        tmp.intGLNumberTo = General.SafeGetInt32(reader, reader.GetOrdinal("intGLNumberTo")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intGLNumberTo"));
                        tmpList.Add(tmp);
                    }
                    reader.Close();
                    reader = null;
                    return tmpList;
                }
            }
        	catch(System.Exception ex) {
        		throw ex;
        	}
        }
        /// <summary>
        /// Same search as the transactional overload, but on a connection of its own. Returning
        /// from inside the using blocks still disposes the command and the connection.
        /// </summary>
        public BindingList<AccountsLegend> AccountsLegend_Search(AccountsLegend accountsLegend) {
        	try {
        		using (SqlConnection conn = General.OpenConnection(_connectionString)) {
                    using (SqlCommand command = new SqlCommand("prAccountsLegend_Search", conn)) {
                        command.CommandType = System.Data.CommandType.StoredProcedure;
                        if(accountsLegend.intAccType != null) {
                            command.Parameters.AddWithValue("@intAccType", accountsLegend.intAccType);
                        }
                        if(accountsLegend.intGLNumberFrom != null) {
                            command.Parameters.AddWithValue("@intGLNumberFrom", accountsLegend.intGLNumberFrom);
                        }
                        if(accountsLegend.intGLNumberTo != null) {
                            command.Parameters.AddWithValue("@intGLNumberTo", accountsLegend.intGLNumberTo);
                        }
						SqlDataReader reader = command.ExecuteReader();
                        BindingList<AccountsLegend>  tmpList = new BindingList<AccountsLegend>();
                        while(reader.Read()) {
                        	AccountsLegend tmp = new AccountsLegend();
                            tmp.intAccType = General.SafeGetInt32(reader, reader.GetOrdinal("intAccType")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intAccType"));
                            tmp.intGLNumberFrom = General.SafeGetInt32(reader, reader.GetOrdinal("intGLNumberFrom")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intGLNumberFrom"));
                            tmp.intGLNumberTo = General.SafeGetInt32(reader, reader.GetOrdinal("intGLNumberTo")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intGLNumberTo"));
                        	tmpList.Add(tmp);
                        }
                        reader.Close();
                        reader = null;
                        return tmpList;
                    }
                }
            } catch(System.Exception ex) {
        		// Runs only on failure, after the using block has already disposed conn. The
        		// exception is then passed on to the caller.
        		General.CloseConnection();
        		throw ex;
        	}
        }
        /// <summary>
        /// Runs prAccountsLegend_Save in the caller's transaction. The value from ExecuteScalar is
        /// discarded, so the caller learns of failure only through an exception, and the save lasts
        /// only if the caller commits.
        /// </summary>
        public void AccountsLegend_Save(AccountsLegend accountsLegend, SqlConnection connection, SqlTransaction transaction) {
        	try {
                using (SqlCommand command = new SqlCommand("prAccountsLegend_Save", connection, transaction)) {
                    command.CommandType = System.Data.CommandType.StoredProcedure;
                    if(accountsLegend.intAccType != null) {
                        command.Parameters.AddWithValue("@intAccType", accountsLegend.intAccType);
                    }
                    if(accountsLegend.intGLNumberFrom != null) {
                        command.Parameters.AddWithValue("@intGLNumberFrom", accountsLegend.intGLNumberFrom);
                    }
                    if(accountsLegend.intGLNumberTo != null) {
                        command.Parameters.AddWithValue("@intGLNumberTo", accountsLegend.intGLNumberTo);
                    }
					command.ExecuteScalar();
                }
            }
        	catch(System.Exception ex) {
        		throw ex;
        	}
        }
        /// <summary>
        /// Self-connecting save. No client transaction wraps it, so it cannot be rolled back
        /// together with other work. Use the overload above when it must be.
        /// </summary>
        public void AccountsLegend_Save(AccountsLegend accountsLegend) {
        	try {
        		using (SqlConnection conn = General.OpenConnection(_connectionString)) {
                    using (SqlCommand command = new SqlCommand("prAccountsLegend_Save", conn)) {
                        command.CommandType = System.Data.CommandType.StoredProcedure;
                        if(accountsLegend.intAccType != null) {
                            command.Parameters.AddWithValue("@intAccType", accountsLegend.intAccType);
                        }
                        if(accountsLegend.intGLNumberFrom != null) {
                            command.Parameters.AddWithValue("@intGLNumberFrom", accountsLegend.intGLNumberFrom);
                        }
                        if(accountsLegend.intGLNumberTo != null) {
                            command.Parameters.AddWithValue("@intGLNumberTo", accountsLegend.intGLNumberTo);
                        }
						command.ExecuteScalar();
                    }
                }
            } catch(System.Exception ex) {
        		General.CloseConnection();
        		throw ex;
        	}
        }
        /// <summary>
        /// Deletes by account type alone. The parameter is a plain int and is always sent, so 0 is
        /// passed through like any other value.
        /// </summary>
        public void AccountsLegend_Delete(int intAccType) {
        	try {
        		using (SqlConnection conn = General.OpenConnection(_connectionString)) {
                    using (SqlCommand command = new SqlCommand("prAccountsLegend_Delete", conn)) {
                        command.CommandType = System.Data.CommandType.StoredProcedure;
                        command.Parameters.AddWithValue("@intAccType", intAccType);
                        command.ExecuteScalar();
                    }
                }
            } catch(System.Exception ex) {
        		General.CloseConnection();
        		throw ex;
        	}
        }
        #endregion
    }
}
