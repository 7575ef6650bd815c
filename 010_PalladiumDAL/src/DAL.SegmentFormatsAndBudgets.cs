/*
 * Reads and writes the general ledger's segment format setup and fetches two budget lists, and
 * each call maps to one stored procedure. A setup record carries an account segment string, ten
 * numbered segments that each have a name, a format and a length, and a bitIsUsed flag. The save
 * methods send only the properties that are not null. GLSegmentFormatSetup_SelectAll maps every
 * returned row back into a record. Save comes in a self-connecting form and a form that joins the
 * caller's connection and transaction. The self-connecting methods open a connection from
 * _connectionString through General.OpenConnection, dispose it with using, and call
 * General.CloseConnection before rethrowing an error.
 */
#region using directives
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
#endregion

namespace Palladium.DAL
{
    /// <summary>
    /// Data Access Layer for the Palladium general ledger
    /// </summary>
    public partial class DAL
    {
        /// <summary>
        /// defaults to the standard structure
        /// </summary>
        public void GLSegmentSetupDefaultCodeAndDesc_Add()
        {
            // Runs the procedure with no parameters. The value ExecuteScalar returns is ignored,
            // so a successful call means only that no exception was raised.
            try
            {
                // The connection belongs to this call alone. The using block disposes it whether
                // the procedure succeeds or throws.
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("prGLSegmentSetupDefaultCodeAndDesc_Add", conn))
                    {
                        command.CommandType = System.Data.CommandType.StoredProcedure;                        
                        command.ExecuteScalar();
                    }
                }
            }
            catch (System.Exception ex)
            {
                // By the time the catch runs, the using block has already disposed conn. This call
                // runs next, and then the exception goes on to the caller.
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Save
        /// </summary>
        public void GLSegmentFormatSetup_Save(GLSegmentFormatSetup glSegmentFormatSetup)
        {
            try
            {
                // Self-connecting save: no client transaction wraps the call. Use the overload
                // below when this save must commit or roll back together with other work.
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("prGLSegmentFormatSetup_Save", conn))
                    {
                        // Each property below becomes a parameter only when it is not null. For
                        // example, a record with only strGLAccountSegment and segment 1 filled
                        // sends those four values, plus bitIsUsed if set, and nothing for segments
                        // 2 to 10. The procedure therefore needs defaults for any parameter it may
                        // not receive, or SQL Server rejects the call.
                        command.CommandType = System.Data.CommandType.StoredProcedure;
                        if (glSegmentFormatSetup.strGLAccountSegment != null)
                        {
                            // The parameter name must match the procedure's parameter of the same
                            // name. AddWithValue infers the SQL type from the runtime value, so a
                            // string here is sent as text.
                            command.Parameters.AddWithValue("strGLAccountSegment", glSegmentFormatSetup.strGLAccountSegment);
                        }
                        // Segment 1's three values start here. Segments 2 to 10 repeat the same
                        // name, format and length pattern. Each property is checked on its own, so
                        // a segment can be sent with only some of its three values.
                        if (glSegmentFormatSetup.strSeg1Name != null)
                        {
                            command.Parameters.AddWithValue("strSeg1Name", glSegmentFormatSetup.strSeg1Name);
                        }
                        if (glSegmentFormatSetup.intSeg1Format != null)
                        {
                            command.Parameters.AddWithValue("intSeg1Format", glSegmentFormatSetup.intSeg1Format);
                        }
                        if (glSegmentFormatSetup.intSeg1Length != null)
                        {
                            command.Parameters.AddWithValue("intSeg1Length", glSegmentFormatSetup.intSeg1Length);
                        }
                        if (glSegmentFormatSetup.strSeg2Name != null)
                        {
                            command.Parameters.AddWithValue("strSeg2Name", glSegmentFormatSetup.strSeg2Name);
                        }
                        if (glSegmentFormatSetup.intSeg2Format != null)
                        {
                            command.Parameters.AddWithValue("intSeg2Format", glSegmentFormatSetup.intSeg2Format);
                        }
                        if (glSegmentFormatSetup.intSeg2Length != null)
                        {
                            command.Parameters.AddWithValue("intSeg2Length", glSegmentFormatSetup.intSeg2Length);
                        }
                        if (glSegmentFormatSetup.strSeg3Name != null)
                        {
                            command.Parameters.AddWithValue("strSeg3Name", glSegmentFormatSetup.strSeg3Name);
                        }
                        if (glSegmentFormatSetup.intSeg3Format != null)
                        {
                            command.Parameters.AddWithValue("intSeg3Format", glSegmentFormatSetup.intSeg3Format);
                        }
                        if (glSegmentFormatSetup.intSeg3Length != null)
                        {
                            command.Parameters.AddWithValue("intSeg3Length", glSegmentFormatSetup.intSeg3Length);
                        }
                        if (glSegmentFormatSetup.strSeg4Name != null)
                        {
                            command.Parameters.AddWithValue("strSeg4Name", glSegmentFormatSetup.strSeg4Name);
                        }
                        if (glSegmentFormatSetup.intSeg4Format != null)
                        {
                            command.Parameters.AddWithValue("intSeg4Format", glSegmentFormatSetup.intSeg4Format);
                        }
                        if (glSegmentFormatSetup.intSeg4Length != null)
                        {
                            command.Parameters.AddWithValue("intSeg4Length", glSegmentFormatSetup.intSeg4Length);
                        }
                        // Segment 5 follows the same pattern. A null name with a set format and
                        // length still sends the format and length.
                        if (glSegmentFormatSetup.strSeg5Name != null)
                        {
                            command.Parameters.AddWithValue("strSeg5Name", glSegmentFormatSetup.strSeg5Name);
                        }
                        if (glSegmentFormatSetup.intSeg5Format != null)
                        {
                            command.Parameters.AddWithValue("intSeg5Format", glSegmentFormatSetup.intSeg5Format);
                        }
                        if (glSegmentFormatSetup.intSeg5Length != null)
                        {
                            command.Parameters.AddWithValue("intSeg5Length", glSegmentFormatSetup.intSeg5Length);
                        }
                        if (glSegmentFormatSetup.strSeg6Name != null)
                        {
                            command.Parameters.AddWithValue("strSeg6Name", glSegmentFormatSetup.strSeg6Name);
                        }
                        if (glSegmentFormatSetup.intSeg6Format != null)
                        {
                            command.Parameters.AddWithValue("intSeg6Format", glSegmentFormatSetup.intSeg6Format);
                        }
                        if (glSegmentFormatSetup.intSeg6Length != null)
                        {
                            command.Parameters.AddWithValue("intSeg6Length", glSegmentFormatSetup.intSeg6Length);
                        }
                        if (glSegmentFormatSetup.strSeg7Name != null)
                        {
                            command.Parameters.AddWithValue("strSeg7Name", glSegmentFormatSetup.strSeg7Name);
                        }
                        if (glSegmentFormatSetup.intSeg7Format != null)
                        {
                            command.Parameters.AddWithValue("intSeg7Format", glSegmentFormatSetup.intSeg7Format);
                        }
                        if (glSegmentFormatSetup.intSeg7Length != null)
                        {
                            command.Parameters.AddWithValue("intSeg7Length", glSegmentFormatSetup.intSeg7Length);
                        }
                        if (glSegmentFormatSetup.strSeg8Name != null)
                        {
                            command.Parameters.AddWithValue("strSeg8Name", glSegmentFormatSetup.strSeg8Name);
                        }
                        if (glSegmentFormatSetup.intSeg8Format != null)
                        {
                            command.Parameters.AddWithValue("intSeg8Format", glSegmentFormatSetup.intSeg8Format);
                        }
                        if (glSegmentFormatSetup.intSeg8Length != null)
                        {
                            command.Parameters.AddWithValue("intSeg8Length", glSegmentFormatSetup.intSeg8Length);
                        }
                        if (glSegmentFormatSetup.strSeg9Name != null)
                        {
                            command.Parameters.AddWithValue("strSeg9Name", glSegmentFormatSetup.strSeg9Name);
                        }
                        if (glSegmentFormatSetup.intSeg9Format != null)
                        {
                            command.Parameters.AddWithValue("intSeg9Format", glSegmentFormatSetup.intSeg9Format);
                        }
                        if (glSegmentFormatSetup.intSeg9Length != null)
                        {
                            command.Parameters.AddWithValue("intSeg9Length", glSegmentFormatSetup.intSeg9Length);
                        }
                        // Segment 10 is the last segment this method sends.
                        if (glSegmentFormatSetup.strSeg10Name != null)
                        {
                            command.Parameters.AddWithValue("strSeg10Name", glSegmentFormatSetup.strSeg10Name);
                        }
                        if (glSegmentFormatSetup.intSeg10Format != null)
                        {
                            command.Parameters.AddWithValue("intSeg10Format", glSegmentFormatSetup.intSeg10Format);
                        }
                        if (glSegmentFormatSetup.intSeg10Length != null)
                        {
                            command.Parameters.AddWithValue("intSeg10Length", glSegmentFormatSetup.intSeg10Length);
                        }
                        // When bitIsUsed is null the flag is not sent, and its value is left to
                        // the procedure.
                        if (glSegmentFormatSetup.bitIsUsed != null)
                        {
                            command.Parameters.AddWithValue("bitIsUsed", glSegmentFormatSetup.bitIsUsed);
                        }
                        // The result of ExecuteScalar is discarded. The procedure's effect shows
                        // only in that no exception was raised.
                        command.ExecuteScalar();
                    }
                }
            }
            catch (System.Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Save
        /// </summary>
        /// <param name="connection"></param>
        /// <param name="transaction"></param>
        public void GLSegmentFormatSetup_Save(GLSegmentFormatSetup glSegmentFormatSetup, SqlConnection connection, SqlTransaction transaction)
        {
            try
            {
                // Transactional save: the command joins the caller's connection and transaction,
                // and the transaction must belong to that connection. This method never opens,
                // commits, rolls back or closes anything, so the caller decides whether the save
                // lasts.
                using (SqlCommand command = new SqlCommand("prGLSegmentFormatSetup_Save", connection, transaction))
                {
                    command.CommandType = System.Data.CommandType.StoredProcedure;
                    // Parameters are built exactly as in the self-connecting overload. A change to
                    // one list must also be made in the other, or the two overloads will send
                    // different sets to the same procedure.
                    if (glSegmentFormatSetup.strGLAccountSegment != null)
                    {
                        command.Parameters.AddWithValue("strGLAccountSegment", glSegmentFormatSetup.strGLAccountSegment);
                    }
                    if (glSegmentFormatSetup.strSeg1Name != null)
                    {
                        command.Parameters.AddWithValue("strSeg1Name", glSegmentFormatSetup.strSeg1Name);
                    }
                    if (glSegmentFormatSetup.intSeg1Format != null)
                    {
                        command.Parameters.AddWithValue("intSeg1Format", glSegmentFormatSetup.intSeg1Format);
                    }
                    if (glSegmentFormatSetup.intSeg1Length != null)
                    {
                        command.Parameters.AddWithValue("intSeg1Length", glSegmentFormatSetup.intSeg1Length);
                    }
                    if (glSegmentFormatSetup.strSeg2Name != null)
                    {
                        command.Parameters.AddWithValue("strSeg2Name", glSegmentFormatSetup.strSeg2Name);
                    }
                    if (glSegmentFormatSetup.intSeg2Format != null)
                    {
                        command.Parameters.AddWithValue("intSeg2Format", glSegmentFormatSetup.intSeg2Format);
                    }
                    if (glSegmentFormatSetup.intSeg2Length != null)
                    {
                        command.Parameters.AddWithValue("intSeg2Length", glSegmentFormatSetup.intSeg2Length);
                    }
                    if (glSegmentFormatSetup.strSeg3Name != null)
                    {
                        command.Parameters.AddWithValue("strSeg3Name", glSegmentFormatSetup.strSeg3Name);
                    }
                    if (glSegmentFormatSetup.intSeg3Format != null)
                    {
                        command.Parameters.AddWithValue("intSeg3Format", glSegmentFormatSetup.intSeg3Format);
                    }
                    if (glSegmentFormatSetup.intSeg3Length != null)
                    {
                        command.Parameters.AddWithValue("intSeg3Length", glSegmentFormatSetup.intSeg3Length);
                    }
                    if (glSegmentFormatSetup.strSeg4Name != null)
                    {
                        command.Parameters.AddWithValue("strSeg4Name", glSegmentFormatSetup.strSeg4Name);
                    }
                    if (glSegmentFormatSetup.intSeg4Format != null)
                    {
                        command.Parameters.AddWithValue("intSeg4Format", glSegmentFormatSetup.intSeg4Format);
                    }
                    if (glSegmentFormatSetup.intSeg4Length != null)
                    {
                        command.Parameters.AddWithValue("intSeg4Length", glSegmentFormatSetup.intSeg4Length);
                    }
                    // Segment 5, same pattern as the self-connecting overload. Each of the three
                    // values is checked for null separately.
                    if (glSegmentFormatSetup.strSeg5Name != null)
                    {
                        command.Parameters.AddWithValue("strSeg5Name", glSegmentFormatSetup.strSeg5Name);
                    }
                    if (glSegmentFormatSetup.intSeg5Format != null)
                    {
                        command.Parameters.AddWithValue("intSeg5Format", glSegmentFormatSetup.intSeg5Format);
                    }
                    if (glSegmentFormatSetup.intSeg5Length != null)
                    {
                        command.Parameters.AddWithValue("intSeg5Length", glSegmentFormatSetup.intSeg5Length);
                    }
                    if (glSegmentFormatSetup.strSeg6Name != null)
                    {
                        command.Parameters.AddWithValue("strSeg6Name", glSegmentFormatSetup.strSeg6Name);
                    }
                    if (glSegmentFormatSetup.intSeg6Format != null)
                    {
                        command.Parameters.AddWithValue("intSeg6Format", glSegmentFormatSetup.intSeg6Format);
                    }
                    if (glSegmentFormatSetup.intSeg6Length != null)
                    {
                        command.Parameters.AddWithValue("intSeg6Length", glSegmentFormatSetup.intSeg6Length);
                    }
                    if (glSegmentFormatSetup.strSeg7Name != null)
                    {
                        command.Parameters.AddWithValue("strSeg7Name", glSegmentFormatSetup.strSeg7Name);
                    }
                    if (glSegmentFormatSetup.intSeg7Format != null)
                    {
                        command.Parameters.AddWithValue("intSeg7Format", glSegmentFormatSetup.intSeg7Format);
                    }
                    if (glSegmentFormatSetup.intSeg7Length != null)
                    {
                        command.Parameters.AddWithValue("intSeg7Length", glSegmentFormatSetup.intSeg7Length);
                    }
                    if (glSegmentFormatSetup.strSeg8Name != null)
                    {
                        command.Parameters.AddWithValue("strSeg8Name", glSegmentFormatSetup.strSeg8Name);
                    }
                    if (glSegmentFormatSetup.intSeg8Format != null)
                    {
                        command.Parameters.AddWithValue("intSeg8Format", glSegmentFormatSetup.intSeg8Format);
                    }
                    if (glSegmentFormatSetup.intSeg8Length != null)
                    {
                        command.Parameters.AddWithValue("intSeg8Length", glSegmentFormatSetup.intSeg8Length);
                    }
                    if (glSegmentFormatSetup.strSeg9Name != null)
                    {
                        command.Parameters.AddWithValue("strSeg9Name", glSegmentFormatSetup.strSeg9Name);
                    }
                    if (glSegmentFormatSetup.intSeg9Format != null)
                    {
                        command.Parameters.AddWithValue("intSeg9Format", glSegmentFormatSetup.intSeg9Format);
                    }
                    if (glSegmentFormatSetup.intSeg9Length != null)
                    {
                        command.Parameters.AddWithValue("intSeg9Length", glSegmentFormatSetup.intSeg9Length);
                    }
                    if (glSegmentFormatSetup.strSeg10Name != null)
                    {
                        command.Parameters.AddWithValue("strSeg10Name", glSegmentFormatSetup.strSeg10Name);
                    }
                    if (glSegmentFormatSetup.intSeg10Format != null)
                    {
                        command.Parameters.AddWithValue("intSeg10Format", glSegmentFormatSetup.intSeg10Format);
                    }
                    if (glSegmentFormatSetup.intSeg10Length != null)
                    {
                        command.Parameters.AddWithValue("intSeg10Length", glSegmentFormatSetup.intSeg10Length);
                    }
                    // The flag is sent only when it is not null, as above.
                    if (glSegmentFormatSetup.bitIsUsed != null)
                    {
                        command.Parameters.AddWithValue("bitIsUsed", glSegmentFormatSetup.bitIsUsed);
                    }
                    command.ExecuteScalar();
                }
            }
            catch (System.Exception ex)
            {
                // No CloseConnection here, because the connection belongs to the caller. The error
                // is passed on, and rollback and closing are left to the caller.
                throw ex;
            }
        }

        /// <summary>
        /// Select All
        /// </summary>
        /// <returns></returns>
        public List<GLSegmentFormatSetup> GLSegmentFormatSetup_SelectAll()
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                {
                    // Returns one record per row of prGLSegmentFormatSetup_SelectAll, in the order
                    // the procedure returns them. An empty result gives an empty list, not null.
                    using (SqlCommand command = new SqlCommand("prGLSegmentFormatSetup_SelectAll", conn))
                    {
                        command.CommandType = System.Data.CommandType.StoredProcedure;
                        SqlDataReader reader;
                        // The reader is not in a using block, so it is closed explicitly after the
                        // loop.
                        reader = command.ExecuteReader();

                        List<GLSegmentFormatSetup> tmpGLSegmentFormatSetupList;
                        tmpGLSegmentFormatSetupList = new List<GLSegmentFormatSetup>();
                        while (reader.Read())
                        {
                            GLSegmentFormatSetup tmpGLSegmentFormatSetup = new GLSegmentFormatSetup();
                            // Strings come straight from General.SafeGetString with no default
                            // applied. The integer columns below, by contrast, have a null result
                            // replaced by 0.
                            tmpGLSegmentFormatSetup.strGLAccountSegment = General.SafeGetString(reader, reader.GetOrdinal("strGLAccountSegment"));
                            tmpGLSegmentFormatSetup.strSeg1Name = General.SafeGetString(reader, reader.GetOrdinal("strSeg1Name"));
                            // Each integer column is read twice through General.SafeGetInt32, once
                            // for the null test and once for the value. For example, if the helper
                            // yields null for intSeg1Length, the record gets 0, the same as a
                            // stored 0.
                            tmpGLSegmentFormatSetup.intSeg1Format = General.SafeGetInt32(reader, reader.GetOrdinal("intSeg1Format")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSeg1Format"));
                            tmpGLSegmentFormatSetup.intSeg1Length = General.SafeGetInt32(reader, reader.GetOrdinal("intSeg1Length")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSeg1Length"));
                            tmpGLSegmentFormatSetup.strSeg2Name = General.SafeGetString(reader, reader.GetOrdinal("strSeg2Name"));
                            tmpGLSegmentFormatSetup.intSeg2Format = General.SafeGetInt32(reader, reader.GetOrdinal("intSeg2Format")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSeg2Format"));
                            tmpGLSegmentFormatSetup.intSeg2Length = General.SafeGetInt32(reader, reader.GetOrdinal("intSeg2Length")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSeg2Length"));
                            tmpGLSegmentFormatSetup.strSeg3Name = General.SafeGetString(reader, reader.GetOrdinal("strSeg3Name"));
                            tmpGLSegmentFormatSetup.intSeg3Format = General.SafeGetInt32(reader, reader.GetOrdinal("intSeg3Format")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSeg3Format"));
                            tmpGLSegmentFormatSetup.intSeg3Length = General.SafeGetInt32(reader, reader.GetOrdinal("intSeg3Length")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSeg3Length"));
                            tmpGLSegmentFormatSetup.strSeg4Name = General.SafeGetString(reader, reader.GetOrdinal("strSeg4Name"));
                            tmpGLSegmentFormatSetup.intSeg4Format = General.SafeGetInt32(reader, reader.GetOrdinal("intSeg4Format")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSeg4Format"));
                            tmpGLSegmentFormatSetup.intSeg4Length = General.SafeGetInt32(reader, reader.GetOrdinal("intSeg4Length")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSeg4Length"));
                            // Segment 5 onward repeats the pattern: the name as a string, then
                            // format and length with null mapped to 0.
                            tmpGLSegmentFormatSetup.strSeg5Name = General.SafeGetString(reader, reader.GetOrdinal("strSeg5Name"));
                            tmpGLSegmentFormatSetup.intSeg5Format = General.SafeGetInt32(reader, reader.GetOrdinal("intSeg5Format")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSeg5Format"));
                            tmpGLSegmentFormatSetup.intSeg5Length = General.SafeGetInt32(reader, reader.GetOrdinal("intSeg5Length")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSeg5Length"));
                            tmpGLSegmentFormatSetup.strSeg6Name = General.SafeGetString(reader, reader.GetOrdinal("strSeg6Name"));
                            tmpGLSegmentFormatSetup.intSeg6Format = General.SafeGetInt32(reader, reader.GetOrdinal("intSeg6Format")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSeg6Format"));
                            tmpGLSegmentFormatSetup.intSeg6Length = General.SafeGetInt32(reader, reader.GetOrdinal("intSeg6Length")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSeg6Length"));
                            tmpGLSegmentFormatSetup.strSeg7Name = General.SafeGetString(reader, reader.GetOrdinal("strSeg7Name"));
                            tmpGLSegmentFormatSetup.intSeg7Format = General.SafeGetInt32(reader, reader.GetOrdinal("intSeg7Format")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSeg7Format"));
                            tmpGLSegmentFormatSetup.intSeg7Length = General.SafeGetInt32(reader, reader.GetOrdinal("intSeg7Length")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSeg7Length"));
                            tmpGLSegmentFormatSetup.strSeg8Name = General.SafeGetString(reader, reader.GetOrdinal("strSeg8Name"));
                            tmpGLSegmentFormatSetup.intSeg8Format = General.SafeGetInt32(reader, reader.GetOrdinal("intSeg8Format")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSeg8Format"));
                            tmpGLSegmentFormatSetup.intSeg8Length = General.SafeGetInt32(reader, reader.GetOrdinal("intSeg8Length")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSeg8Length"));
                            tmpGLSegmentFormatSetup.strSeg9Name = General.SafeGetString(reader, reader.GetOrdinal("strSeg9Name"));
                            tmpGLSegmentFormatSetup.intSeg9Format = General.SafeGetInt32(reader, reader.GetOrdinal("intSeg9Format")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSeg9Format"));
                            tmpGLSegmentFormatSetup.intSeg9Length = General.SafeGetInt32(reader, reader.GetOrdinal("intSeg9Length")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSeg9Length"));
                            tmpGLSegmentFormatSetup.strSeg10Name = General.SafeGetString(reader, reader.GetOrdinal("strSeg10Name"));
                            tmpGLSegmentFormatSetup.intSeg10Format = General.SafeGetInt32(reader, reader.GetOrdinal("intSeg10Format")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSeg10Format"));
                            tmpGLSegmentFormatSetup.intSeg10Length = General.SafeGetInt32(reader, reader.GetOrdinal("intSeg10Length")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSeg10Length"));
                            // bitIsUsed is read with the reader's own GetBoolean, which throws on
                            // a NULL column. The procedure must therefore return a non-null bit
                            // for every row, or the whole call fails through the catch below.
                            tmpGLSegmentFormatSetup.bitIsUsed = reader.GetBoolean(reader.GetOrdinal("bitIsUsed"));
                            tmpGLSegmentFormatSetupList.Add(tmpGLSegmentFormatSetup);
                        }
                        // The reader is closed before returning, and the enclosing using blocks
                        // then dispose the command and connection.
                        reader.Close();
                        reader = null;
                        return tmpGLSegmentFormatSetupList;
                    }
                }
            }
            catch (System.Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Get the dal  list for budget data retrieval
        /// </summary>
        /// <returns></returns>
        public DataTable GetBudgetList()
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                {
                    // Fills a DataSet from GetAllGLBudgets and returns only its first table. Any
                    // further result sets from the procedure are dropped.
                    using (SqlCommand cmd = new SqlCommand("GetAllGLBudgets", conn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        DataSet ds = new DataSet();
                        SqlDataAdapter adp = new SqlDataAdapter();
                        adp.SelectCommand = cmd;
                        // Fill loads every row into memory. If the procedure returns no result
                        // set, the DataSet has no tables and the next line throws into the catch
                        // below.
                        adp.Fill(ds);
                        // The returned table keeps its rows in memory, so it stays usable after
                        // conn is disposed. Its columns are whatever the procedure returns, with
                        // no mapping here.
                        return ds.Tables[0];
                    }
                }
            }
            catch (System.Exception ex)
            {
                // Error path of the self-connecting methods: conn is already disposed,
                // CloseConnection runs, and the exception is rethrown.
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Get the dal  dept list for budget data retrieval
        /// </summary>
        /// <returns></returns>
        public DataTable GetDeptBudgetList()
        {
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                {
                    // Same pattern as GetBudgetList, but against GetAllDeptBudgets. Callers
                    // receive the procedure's columns unchanged.
                    using (SqlCommand cmd = new SqlCommand("GetAllDeptBudgets", conn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        DataSet ds = new DataSet();
                        SqlDataAdapter adp = new SqlDataAdapter();
                        adp.SelectCommand = cmd;
                        adp.Fill(ds);
                        // Only the first result table is returned. An empty result set gives a
                        // table with its columns and no rows.
                        return ds.Tables[0];
                    }
                }
            }
            catch (System.Exception ex)
            {
                // Same error path as the other self-connecting methods: CloseConnection runs after
                // disposal, then the exception is rethrown.
                General.CloseConnection();
                throw ex;
            }
        }
    }
}
