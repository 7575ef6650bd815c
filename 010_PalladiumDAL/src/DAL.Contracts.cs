/*
 * Reads, deletes and saves contract data through SQL Server stored procedures as part of the
 * partial DAL class. Each method except ContractsType_Save opens its own connection from
 * _connectionString through General.OpenConnection and releases it with a using block.
 * ContractsType_Save instead runs on a connection and transaction supplied by the caller, so its
 * work commits or rolls back with the caller's other work. The read methods map reader columns by
 * name onto Contracts and ContractsDT objects. Contracts_Select expects two result sets: one
 * header row, then the detail rows. On any exception every method calls General.CloseConnection
 * and rethrows.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections.Generic;

namespace Palladium.DAL
{
    public partial class DAL
    {
        /// <summary>
        /// Returns the contracts that match the optional search text and inactive flag; with no
        /// rows it returns an empty list, not null.
        /// </summary>
        public List<Contracts> ListMonthlyContracts(string strSearchText = "", bool bitInactive = false)
        {
            List<Contracts> lstMonthlyContracts = new List<Contracts>();

            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("prContracts_List", connection))
                    {
                        command.CommandType = CommandType.StoredProcedure;

                        // Search text that is null, empty or only whitespace is not sent at all,
                        // so "" and "  " give the same call, while the inactive flag is always
                        // sent.
                        if (!(string.IsNullOrWhiteSpace(strSearchText)))
                        {
                            command.Parameters.AddWithValue("@SQstrSearchText", strSearchText);
                        }
                        command.Parameters.AddWithValue("@SQbitInactive", bitInactive);

                        using (SqlDataReader dr = command.ExecuteReader())
                        {
                            // HasRows only skips the loop, since Read would return false on an
                            // empty set anyway.
                            if (dr.HasRows)
                            {
                                while (dr.Read())
                                {
                                    Contracts contract = new Contracts();
                                    // Convert.ToInt64 on a DBNull value throws
                                    // InvalidCastException, so these id columns must hold values.
                                    contract.lngId = Convert.ToInt64(dr.GetValue(dr.GetOrdinal("lngId")));
                                    contract.lngContractType = Convert.ToInt64(dr.GetValue(dr.GetOrdinal("lngContractType")));
                                    contract.strContractType = General.SafeGetString(dr, dr.GetOrdinal("strContractType"));
                                    // Unlike the SafeGetString fields, these take the raw value's
                                    // ToString, so a NULL description or contract number becomes
                                    // an empty string.
                                    contract.strDescription = dr.GetValue(dr.GetOrdinal("strDescription")).ToString();
                                    contract.strContractNumber = dr.GetValue(dr.GetOrdinal("strContractNumber")).ToString();
                                    contract.strContactPerson = General.SafeGetString(dr, dr.GetOrdinal("strContactPerson"));
                                    // The GL number is kept as text whatever its column type, so a
                                    // value of 4000 is stored as "4000".
                                    contract.intGLNumber = Convert.ToString(dr.GetValue(dr.GetOrdinal("intGLNumber")).ToString());
                                    // The value goes to text and is parsed back: a bit column
                                    // gives "True" or "False", which Convert.ToBoolean accepts,
                                    // while a NULL gives "", which it rejects with a
                                    // FormatException.
                                    contract.bitInactive = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitInactive")).ToString());
                                    lstMonthlyContracts.Add(contract);
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Any connection opened above has already been disposed by its using block when
                // this runs; the exception then goes on to the caller.
                General.CloseConnection();
                throw ex;
            }

            return lstMonthlyContracts;
        }

        /// <summary>
        /// Loads one contract and its detail rows in a single call, so the procedure must return
        /// the header row first and the detail rows as a second result set.
        /// </summary>
        public Contracts Contracts_Select(long lngContractId)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("prContract_Select", connection))
                    {
                        command.CommandType = CommandType.StoredProcedure;
                        command.Parameters.AddWithValue("@SQlngContractId", lngContractId);
                        SqlDataReader dr = command.ExecuteReader();

                        Contracts monthlyContract = new Contracts();

                        // If no header row comes back, the Contracts object keeps its default
                        // field values and is still returned, together with any detail rows.
                        if (dr.Read())
                        {
                            monthlyContract.lngId = Convert.ToInt64(General.SafeGetInt64(dr, dr.GetOrdinal("lngId")));
                            monthlyContract.lngContractType = Convert.ToInt64(General.SafeGetInt64(dr, dr.GetOrdinal("lngContractType")));
                            monthlyContract.strContractType = General.SafeGetString(dr, dr.GetOrdinal("strContractType"));
                            monthlyContract.strDescription = General.SafeGetString(dr, dr.GetOrdinal("strDescription"));
                            monthlyContract.strContractNumber = General.SafeGetString(dr, dr.GetOrdinal("strContractNumber"));
                            monthlyContract.strContactPerson = General.SafeGetString(dr, dr.GetOrdinal("strContactPerson"));
                            monthlyContract.intGLNumber = General.SafeGetString(dr, dr.GetOrdinal("intGLNumber"));
                            // Here the raw value goes to Convert.ToBoolean directly, without the
                            // text round trip used in ListMonthlyContracts.
                            monthlyContract.bitInactive = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitInactive")));
                        }
                        // Moves the reader to the second result set; without it the loop below
                        // would keep reading the header result set instead of the detail rows.
                        dr.NextResult();
                        // The detail list is created even when no detail rows exist, so callers
                        // get an empty list rather than null.
                        monthlyContract.lstContractsDT = new List<ContractsDT>();

                        while (dr.Read())
                        {
                            ContractsDT contractsDT = new ContractsDT();

                            contractsDT.lngId = Convert.ToInt64(dr.GetValue(dr.GetOrdinal("lngId")));
                            contractsDT.lngContractId = Convert.ToInt64(dr.GetValue(dr.GetOrdinal("lngContractId")));
                            // Dates and the amount go through Convert, so a NULL in any of these
                            // columns throws instead of giving a default.
                            contractsDT.dteFromDate = Convert.ToDateTime(dr.GetValue(dr.GetOrdinal("dteFromDate")));
                            contractsDT.dteToDate = Convert.ToDateTime(dr.GetValue(dr.GetOrdinal("dteToDate")));
                            contractsDT.decAmount = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decAmount")));

                            monthlyContract.lstContractsDT.Add(contractsDT);
                        }
                        // Returning inside the using blocks still disposes the command and the
                        // connection.
                        return monthlyContract;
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
        /// Runs prContractsDT_Delete for the given contract id; ExecuteScalar only runs the
        /// procedure, and its result is discarded.
        /// </summary>
        public void ContractsDT_Delete(long lngContractId)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("prContractsDT_Delete", connection))
                    {
                        command.CommandType = CommandType.StoredProcedure;
                        command.Parameters.AddWithValue("@SQlngContractId", lngContractId);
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
        /// Follows the same pattern as ContractsDT_Delete with prContracts_Delete; the two deletes
        /// are separate calls on separate connections, not one transaction.
        /// </summary>
        public void Contracts_Delete(long lngContractId)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("prContracts_Delete", connection))
                    {
                        command.CommandType = CommandType.StoredProcedure;
                        command.Parameters.AddWithValue("@SQlngContractId", lngContractId);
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
        /// Saves a contract type on a connection and transaction owned by the caller; the
        /// connection must already be open, and it is neither opened nor closed here, so commit or
        /// rollback stays with the caller.
        /// </summary>
        public void ContractsType_Save(long lngId, string contractType, SqlConnection connection, SqlTransaction transaction)
        {
            try
            {
                // The command must carry the transaction, because SqlClient refuses to run a
                // command on a connection with a pending local transaction unless the command is
                // enlisted in it.
                using (SqlCommand command = new SqlCommand("prtblContractType_Save", connection, transaction))
                {
                    command.CommandType = CommandType.StoredProcedure;
                    command.Parameters.AddWithValue("@SQlngId", lngId);
                    command.Parameters.AddWithValue("@SQstrContractType", contractType);
                    command.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                // No connection is disposed on this path, since the connection belongs to the
                // caller.
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Deletes a contract type by id on its own connection, outside any caller transaction.
        /// </summary>
        public void ContractsType_Delete(long lngId)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("prtblContractType_Delete", connection))
                    {
                        command.CommandType = CommandType.StoredProcedure;
                        command.Parameters.AddWithValue("@SQlngId", lngId);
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
    }
}
