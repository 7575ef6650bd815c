/*
 * Reads and writes depreciation history rows through SQL Server stored procedures, as part of the
 * partial DAL class. Each of the five methods opens its own connection from _connectionString
 * through General.OpenConnection and builds one stored procedure command. Both the connection and
 * the command are disposed by using blocks, so no connection or transaction is shared between
 * calls. Save and the two searches send only the non-null fields of a DepreciationHistory object
 * as parameters. The three read methods map the same columns into new objects, and only
 * DepreciationHistory_Search also numbers the rows per asset. On any failure each method calls
 * General.CloseConnection and rethrows to its caller.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace Palladium.DAL
{
    public partial class DAL
    {
        /// <summary>
        /// Deletes one depreciation history row by its key. It opens its own connection and runs
        /// outside any caller transaction.
        /// </summary>
        public void DepreciationHistory_Delete(Int64 lngID)
        {
            // Any exception raised while opening, building or running the command reaches the
            // catch below, and is then passed on to the caller. Nothing is swallowed or logged
            // here.
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    // The command text is the name of the procedure, so the procedure and its
                    // parameter names must match these strings.
                    using (SqlCommand command = new SqlCommand("prDepreciationHistory_Delete", connection))
                    {

                        #region command stuff

                        command.CommandType = CommandType.StoredProcedure;

                        // AddWithValue infers the SQL type from the Int64 argument, which gives a
                        // bigint parameter.
                        command.Parameters.AddWithValue("lngID", lngID);


                        #endregion

                        // ExecuteScalar is used only to run the procedure; any value it returns is
                        // discarded.
                        command.ExecuteScalar();

                    }

                }
            }
            catch (Exception ex)
            {
                // The catch calls General.CloseConnection rather than closing this connection; the
                // using block disposes it in either case.
                General.CloseConnection();
                // The caller receives the same exception object that was caught.
                throw ex;
            }

        }
        /// <summary>
        /// Save runs through one procedure. Whether it inserts or updates is decided there,
        /// presumably from whether lngID is supplied.
        /// </summary>
        public void DepreciationHistory_Save(DepreciationHistory _depreciationHistory)
        {
            // Follows the same open, run, dispose and rethrow shape as DepreciationHistory_Delete.
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("prDepreciationHistory_Save", connection))
                    {

                        #region command stuff

                        // With CommandType.StoredProcedure, parameters are matched by name, so the
                        // order of the Add calls below does not matter.
                        command.CommandType = CommandType.StoredProcedure;

                        // Only non-null fields are sent. An omitted field leaves the procedure's
                        // parameter default in force, so a field cannot be set to NULL from here.
                        if (_depreciationHistory.lngID != null)
                        {
                            // The presence or absence of lngID is the only input the procedure
                            // gets for choosing between a new row and an existing one.
                            command.Parameters.AddWithValue("lngID", _depreciationHistory.lngID);
                        }
                        
                        if (_depreciationHistory.strAssetCode != null)
                        {
                            command.Parameters.AddWithValue("strAssetCode", _depreciationHistory.strAssetCode);
                        }
                        
                        if (_depreciationHistory.dteDepreciationDate != null)
                        {
                            // The date is sent with the type AddWithValue infers from the value.
                            // It is not set to an explicit SqlDbType.
                            command.Parameters.AddWithValue("dteDepreciationDate", _depreciationHistory.dteDepreciationDate);
                        }
                       
                        if (_depreciationHistory.decOtherValue1 != null)
                        {
                            // The decimal parameters take their precision and scale from the value
                            // passed, because no explicit size is given.
                            command.Parameters.AddWithValue("decOtherValue1", _depreciationHistory.decOtherValue1);
                        }
               
                        if (_depreciationHistory.decOtherValue2 != null)
                        {
                            command.Parameters.AddWithValue("decOtherValue2", _depreciationHistory.decOtherValue2);
                        }
               
                        if (_depreciationHistory.decOtherValue3 != null)
                        {
                            command.Parameters.AddWithValue("decOtherValue3", _depreciationHistory.decOtherValue3);
                        }
                        
                        if (_depreciationHistory.decOtherValue4 != null)
                        {
                            command.Parameters.AddWithValue("decOtherValue4", _depreciationHistory.decOtherValue4);
                        }
                       
                        if (_depreciationHistory.decOtherValue5 != null)
                        {
                            command.Parameters.AddWithValue("decOtherValue5", _depreciationHistory.decOtherValue5);
                        }
                       
                        #endregion

                        // Nothing is written back to _depreciationHistory. After an insert the
                        // caller's lngID stays null, and a search is needed to learn the new key.
                        command.ExecuteScalar();

                    }

                }
            }
            catch (Exception ex)
            {
                // Save has the same failure path as Delete: General.CloseConnection is called, and
                // the exception is rethrown.
                General.CloseConnection();
                throw ex;
            }

        }
        /// <summary>
        /// Uses the same sparse-parameter pattern as Save: each non-null field of the template is
        /// passed as a filter, and null fields are left out.
        /// </summary>
        public List<DepreciationHistory> DepreciationHistory_Search(DepreciationHistory _depreciationHistory)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("prDepreciationHistory_Search", connection))
                    {

                        #region command stuff

                        // A template with every field null adds no parameters at all. In that case
                        // the rows returned depend entirely on the procedure's own defaults.
                        command.CommandType = CommandType.StoredProcedure;

                        if (_depreciationHistory.lngID != null)
                        {
                            // Filters are sent under the same names as in Save, so the Search
                            // procedure must declare the same parameter names.
                            command.Parameters.AddWithValue("lngID", _depreciationHistory.lngID);
                        }
                        
                        if (_depreciationHistory.strAssetCode != null)
                        {
                            command.Parameters.AddWithValue("strAssetCode", _depreciationHistory.strAssetCode);
                        }
                        
                        if (_depreciationHistory.dteDepreciationDate != null)
                        {
                            command.Parameters.AddWithValue("dteDepreciationDate", _depreciationHistory.dteDepreciationDate);
                        }
                       
                        if (_depreciationHistory.decOtherValue1 != null)
                        {
                            command.Parameters.AddWithValue("decOtherValue1", _depreciationHistory.decOtherValue1);
                        }
               
                        if (_depreciationHistory.decOtherValue2 != null)
                        {
                            command.Parameters.AddWithValue("decOtherValue2", _depreciationHistory.decOtherValue2);
                        }
               
                        if (_depreciationHistory.decOtherValue3 != null)
                        {
                            command.Parameters.AddWithValue("decOtherValue3", _depreciationHistory.decOtherValue3);
                        }
                        
                        if (_depreciationHistory.decOtherValue4 != null)
                        {
                            command.Parameters.AddWithValue("decOtherValue4", _depreciationHistory.decOtherValue4);
                        }
                       
                        if (_depreciationHistory.decOtherValue5 != null)
                        {
                            command.Parameters.AddWithValue("decOtherValue5", _depreciationHistory.decOtherValue5);
                        }
                       
                        // The reader holds the open connection. It must be fully read before the
                        // using block disposes the connection.
                        SqlDataReader sqlReader1 = command.ExecuteReader();
                        
                        List<DepreciationHistory> returnList = new List<DepreciationHistory>();
                        
                        // Rows are mapped one at a time, in the order the procedure returns them.
                        // That order matters for intNo below.
                        while (sqlReader1.Read())
                        {

                            DepreciationHistory trans = new DepreciationHistory();

                            // A NULL key comes back as 0.
                            trans.lngID = (General.SafeGetInt64(sqlReader1, sqlReader1.GetOrdinal("lngID")) == null ? 0 : General.SafeGetInt64(sqlReader1, sqlReader1.GetOrdinal("lngID")));
                            // The asset code is stored exactly as General.SafeGetString returns
                            // it. It is also the key that intNo groups on.
                            trans.strAssetCode = General.SafeGetString(sqlReader1, sqlReader1.GetOrdinal("strAssetCode"));
                            // The date is only set when the column is not NULL, so a NULL date
                            // leaves the object's default in place.
                            if (sqlReader1.GetValue(sqlReader1.GetOrdinal("dteDepreciationDate")) != DBNull.Value)
                            {
                                // GetOrdinal is looked up again here rather than stored, so each
                                // row does two name lookups for this column.
                                trans.dteDepreciationDate = sqlReader1.GetDateTime(sqlReader1.GetOrdinal("dteDepreciationDate"));
                            }
                            // The GetDecimal calls have no null guard, so a NULL amount in any of
                            // the five columns throws for the whole search.
                            trans.decOtherValue1 = sqlReader1.GetDecimal(sqlReader1.GetOrdinal("decOtherValue1"));
                            trans.decOtherValue2 = sqlReader1.GetDecimal(sqlReader1.GetOrdinal("decOtherValue2"));
                            trans.decOtherValue3 = sqlReader1.GetDecimal(sqlReader1.GetOrdinal("decOtherValue3"));
                            trans.decOtherValue4 = sqlReader1.GetDecimal(sqlReader1.GetOrdinal("decOtherValue4"));
                            trans.decOtherValue5 = sqlReader1.GetDecimal(sqlReader1.GetOrdinal("decOtherValue5"));
                            // intNo is a running position within each asset code, counted over the
                            // rows already added. For example, codes A, A, B, A come out numbered
                            // 1, 2, 1, 3. FindAll scans the whole list for every row, so the cost
                            // grows with the square of the row count.
                            trans.intNo = returnList.FindAll(h => h.strAssetCode == trans.strAssetCode).Count + 1;

                            // Each object is added only after its intNo is computed, so the count
                            // above never includes the row itself.
                            returnList.Add(trans);
                        }

                        // The reader is closed before the return. The connection is then disposed
                        // as control leaves the using blocks.
                        sqlReader1.Close();
                        sqlReader1 = null;

                        // An empty result set gives an empty list, never null.
                        return returnList;
                        #endregion

                    }

                }
            }
            catch (Exception ex)
            {
                // A failure part-way through reading discards the rows mapped so far; no partial
                // list is returned.
                General.CloseConnection();
                throw ex;
            }

        }

        /// <summary>
        /// Same filters and row mapping as DepreciationHistory_Search, but calls the procedure for
        /// assets that have not been disposed.
        /// </summary>
        public List<DepreciationHistory> NonDisposedDepreciationHistory_Search(DepreciationHistory _depreciationHistory)
        {
            // Only the procedure name sets this method apart from DepreciationHistory_Search. The
            // filters and the failure handling are identical.
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    // Which assets count as disposed is decided inside this procedure. Nothing in
                    // the filters here expresses it.
                    using (SqlCommand command = new SqlCommand("prNonDisposedAssetsDepreciationHistory_Search", connection))
                    {

                        #region command stuff

                        command.CommandType = CommandType.StoredProcedure;

                        // Each non-null field of the template is added as a filter under the same
                        // names as in DepreciationHistory_Search.
                        if (_depreciationHistory.lngID != null)
                        {
                            command.Parameters.AddWithValue("lngID", _depreciationHistory.lngID);
                        }

                        if (_depreciationHistory.strAssetCode != null)
                        {
                            command.Parameters.AddWithValue("strAssetCode", _depreciationHistory.strAssetCode);
                        }

                        if (_depreciationHistory.dteDepreciationDate != null)
                        {
                            command.Parameters.AddWithValue("dteDepreciationDate", _depreciationHistory.dteDepreciationDate);
                        }

                        if (_depreciationHistory.decOtherValue1 != null)
                        {
                            command.Parameters.AddWithValue("decOtherValue1", _depreciationHistory.decOtherValue1);
                        }

                        if (_depreciationHistory.decOtherValue2 != null)
                        {
                            command.Parameters.AddWithValue("decOtherValue2", _depreciationHistory.decOtherValue2);
                        }

                        if (_depreciationHistory.decOtherValue3 != null)
                        {
                            command.Parameters.AddWithValue("decOtherValue3", _depreciationHistory.decOtherValue3);
                        }

                        if (_depreciationHistory.decOtherValue4 != null)
                        {
                            command.Parameters.AddWithValue("decOtherValue4", _depreciationHistory.decOtherValue4);
                        }

                        if (_depreciationHistory.decOtherValue5 != null)
                        {
                            command.Parameters.AddWithValue("decOtherValue5", _depreciationHistory.decOtherValue5);
                        }
                        
                        // As in the other searches, the reader must be drained before the
                        // connection is disposed.
                        SqlDataReader sqlReader1 = command.ExecuteReader();

                        List<DepreciationHistory> returnList = new List<DepreciationHistory>();

                        while (sqlReader1.Read())
                        {

                            DepreciationHistory trans = new DepreciationHistory();

                            // SafeGetInt64 is called twice, once for the null test and once for
                            // the value. A NULL key becomes 0.
                            trans.lngID = (General.SafeGetInt64(sqlReader1, sqlReader1.GetOrdinal("lngID")) == null ? 0 : General.SafeGetInt64(sqlReader1, sqlReader1.GetOrdinal("lngID")));
                            trans.strAssetCode = General.SafeGetString(sqlReader1, sqlReader1.GetOrdinal("strAssetCode"));
                            // A NULL date leaves dteDepreciationDate at the object's default, so
                            // callers cannot tell it apart from a row whose date was never set.
                            if (sqlReader1.GetValue(sqlReader1.GetOrdinal("dteDepreciationDate")) != DBNull.Value)
                            {
                                trans.dteDepreciationDate = sqlReader1.GetDateTime(sqlReader1.GetOrdinal("dteDepreciationDate"));
                            }
                            // All five amounts are read without a null check, the same way as in
                            // DepreciationHistory_Search.
                            trans.decOtherValue1 = sqlReader1.GetDecimal(sqlReader1.GetOrdinal("decOtherValue1"));
                            trans.decOtherValue2 = sqlReader1.GetDecimal(sqlReader1.GetOrdinal("decOtherValue2"));
                            trans.decOtherValue3 = sqlReader1.GetDecimal(sqlReader1.GetOrdinal("decOtherValue3"));
                            trans.decOtherValue4 = sqlReader1.GetDecimal(sqlReader1.GetOrdinal("decOtherValue4"));
                            trans.decOtherValue5 = sqlReader1.GetDecimal(sqlReader1.GetOrdinal("decOtherValue5"));

                            // intNo is not assigned here, so rows from this method keep whatever
                            // value DepreciationHistory gives intNo by default.
                            returnList.Add(trans);
                        }

                        // The reader is closed explicitly before the return, matching the other
                        // read methods.
                        sqlReader1.Close();
                        sqlReader1 = null;

                        return returnList;
                        #endregion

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
        /// Returns every depreciation history row unfiltered, mapped exactly as the searches map
        /// them.
        /// </summary>
        public List<DepreciationHistory> DepreciationHistory_SelectAll()
        {
            // Follows the same connection, reader and rethrow pattern as the two search methods.
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("prDepreciationHistory_SelectAll", connection))
                    {

                        #region command stuff

                        // No parameters are added, so the procedure runs with only its own
                        // defaults.
                        command.CommandType = CommandType.StoredProcedure;

                        // The reader is tied to this connection, so every row is read into the
                        // list before the connection is disposed.
                        SqlDataReader sqlReader1 = command.ExecuteReader();

                        List<DepreciationHistory> returnList = new List<DepreciationHistory>();

                        while (sqlReader1.Read())
                        {

                            DepreciationHistory trans = new DepreciationHistory();

                            // A NULL key is mapped to 0, exactly as in the searches.
                            trans.lngID = (General.SafeGetInt64(sqlReader1, sqlReader1.GetOrdinal("lngID")) == null ? 0 : General.SafeGetInt64(sqlReader1, sqlReader1.GetOrdinal("lngID")));
                            trans.strAssetCode = General.SafeGetString(sqlReader1, sqlReader1.GetOrdinal("strAssetCode"));
                            // A NULL date is skipped, and the object keeps its default date.
                            if (sqlReader1.GetValue(sqlReader1.GetOrdinal("dteDepreciationDate")) != DBNull.Value)
                            {
                                trans.dteDepreciationDate = sqlReader1.GetDateTime(sqlReader1.GetOrdinal("dteDepreciationDate"));
                            }
                            // All five amounts are read without a null check, as in the searches.
                            trans.decOtherValue1 = sqlReader1.GetDecimal(sqlReader1.GetOrdinal("decOtherValue1"));
                            trans.decOtherValue2 = sqlReader1.GetDecimal(sqlReader1.GetOrdinal("decOtherValue2"));
                            trans.decOtherValue3 = sqlReader1.GetDecimal(sqlReader1.GetOrdinal("decOtherValue3"));
                            trans.decOtherValue4 = sqlReader1.GetDecimal(sqlReader1.GetOrdinal("decOtherValue4"));
                            trans.decOtherValue5 = sqlReader1.GetDecimal(sqlReader1.GetOrdinal("decOtherValue5"));

                            // As in NonDisposedDepreciationHistory_Search, intNo is not set, so
                            // this list has no per-asset numbering.
                            returnList.Add(trans);
                        }

                        sqlReader1.Close();
                        sqlReader1 = null;

                        // The list holds every row the procedure returned, in the order it
                        // returned them. It is empty when the table has no rows.
                        return returnList;
                        #endregion

                    }
                }
            }
            catch (Exception ex)
            {
                // On failure no partial list is returned. General.CloseConnection is called, and
                // the exception goes on to the caller.
                General.CloseConnection();
                throw ex;
            }
        }
    }

}
