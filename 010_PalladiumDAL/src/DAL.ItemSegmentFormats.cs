/*
 * Reads item segment format rows from three stored procedures and turns each row into one
 * ItemSegmentFormatSetup. Two methods read the whole table: one on a connection it opens and
 * disposes itself, one on the caller's connection and transaction. The third reads the rows for
 * one code. All three share one column-by-column mapping. Each fills a list in memory, closes the
 * reader before returning, and rethrows any failure after the two self-opening methods call
 * General.CloseConnection.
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
        /// Reads every item numbering format on its own connection. Each row maps to one
        /// ItemSegmentFormatSetup holding up to four segments. Each segment has enabled and checked
        /// flags, a name, an attribute, places, a type and a start-at text. Returns an empty list
        /// when there are no rows.
        /// </summary>
        public List<ItemSegmentFormatSetup> ItemSegmentFormatSetup_SelectAll()
        {
            // The try covers opening the connection, running the procedure and mapping every row,
            // so a failure at any of these steps reaches the same catch.
            try
            {
                // Disposing this connection at the end of the using block releases it even when an
                // exception leaves the block. The ExecuteReader call below needs an open
                // connection, so OpenConnection must return one.
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    // The command text is a procedure name, not SQL. It only works together with
                    // the CommandType set on the next line.
                    using (SqlCommand command = new SqlCommand("prItemSegmentFormatSetup_SelectAll", connection))
                    {
                        // Without StoredProcedure the name would be sent as a text batch, and
                        // parameters would not bind to the procedure's own parameters by name.
                        command.CommandType = CommandType.StoredProcedure;
                        // ExecuteReader with no CommandBehavior leaves the connection's lifetime
                        // to the using block, not to the reader.
                        SqlDataReader sqlReader = command.ExecuteReader();
                        // The list is created before the loop. A result set with no rows therefore
                        // returns this empty list, never null.
                        List<ItemSegmentFormatSetup> itemSegmentFormatSetups = new List<ItemSegmentFormatSetup>();
                        // Read moves to the next row and returns false after the last one. Every
                        // GetOrdinal and Get call inside the loop applies to the current row only.
                        while (sqlReader.Read())
                        {
                            // A new object per row means no two list entries share state. Changing
                            // one returned item does not affect the others.
                            ItemSegmentFormatSetup itemSegmentFormatSetup = new ItemSegmentFormatSetup();
                            // GetOrdinal throws IndexOutOfRangeException when a named column is
                            // absent, so the procedure must return every column used here. With
                            // zero rows no lookup runs, so a missing column goes unnoticed until a
                            // row comes back.
                            itemSegmentFormatSetup.strInvNumConv = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strInvNumConv"));
                            itemSegmentFormatSetup.strDesc = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strDesc"));
                            // Integer columns go through SafeGetInt32, and a null result becomes
                            // 0. Consumers therefore cannot tell a stored 0 from a missing value.
                            // Each such column is read twice per row.
                            itemSegmentFormatSetup.intType = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intType")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intType"));
                            // GetBoolean throws on DBNull, so every bit column in this result set
                            // must be non-null.
                            itemSegmentFormatSetup.bitAllowHyphens = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitAllowHyphens"));
                            // The same pair of bit reads, followed by name, attribute and places,
                            // repeats for segments 1 to 4. Each segment's fields come only from
                            // columns carrying that segment's number.
                            itemSegmentFormatSetup.bitSeg1Enabled = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitSeg1Enabled"));
                            itemSegmentFormatSetup.bitSeg1Checked = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitSeg1Checked"));
                            itemSegmentFormatSetup.strSeg1Name = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strSeg1Name"));
                            // For example, if intSeg1Places is NULL, the first SafeGetInt32 call
                            // returns null and the field is set to 0. If it holds 3, the test
                            // fails and the second call supplies 3.
                            itemSegmentFormatSetup.intSeg1Attribute = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg1Attribute")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg1Attribute"));
                            itemSegmentFormatSetup.intSeg1Places = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg1Places")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg1Places"));
                            itemSegmentFormatSetup.bitSeg2Enabled = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitSeg2Enabled"));
                            itemSegmentFormatSetup.bitSeg2Checked = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitSeg2Checked"));
                            itemSegmentFormatSetup.strSeg2Name = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strSeg2Name"));
                            itemSegmentFormatSetup.intSeg2Attribute = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg2Attribute")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg2Attribute"));
                            itemSegmentFormatSetup.intSeg2Places = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg2Places")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg2Places"));
                            itemSegmentFormatSetup.bitSeg3Enabled = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitSeg3Enabled"));
                            itemSegmentFormatSetup.bitSeg3Checked = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitSeg3Checked"));
                            itemSegmentFormatSetup.strSeg3Name = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strSeg3Name"));
                            itemSegmentFormatSetup.intSeg3Attribute = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg3Attribute")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg3Attribute"));
                            itemSegmentFormatSetup.intSeg3Places = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg3Places")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg3Places"));
                            itemSegmentFormatSetup.bitSeg4Enabled = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitSeg4Enabled"));
                            itemSegmentFormatSetup.bitSeg4Checked = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitSeg4Checked"));
                            itemSegmentFormatSetup.strSeg4Name = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strSeg4Name"));
                            itemSegmentFormatSetup.intSeg4Attribute = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg4Attribute")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg4Attribute"));
                            itemSegmentFormatSetup.intSeg4Places = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg4Places")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg4Places"));
                            // bitInactive and bitDefault are read with GetBoolean as well, so a
                            // NULL in either throws for the whole call, not just for this row.
                            itemSegmentFormatSetup.bitInactive = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitInactive"));
                            itemSegmentFormatSetup.bitDefault = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitDefault"));
                            // intNumberType follows the same null-to-0 rule, so a row with no
                            // number type is indistinguishable from one whose type is 0.
                            itemSegmentFormatSetup.intNumberType = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intNumberType")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intNumberType"));
                            // Fields are read by column name, so the result set's column order
                            // need not match segment order.
                            itemSegmentFormatSetup.intSeg4Type = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg4Type")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg4Type"));
                            // The start-at value is read as a string through SafeGetString, not as
                            // a number. Any numeric meaning must be parsed by the consumer.
                            itemSegmentFormatSetup.strSeg4StartAt = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strSeg4StartAt"));
                            itemSegmentFormatSetup.intSeg1Type = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg1Type")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg1Type"));
                            itemSegmentFormatSetup.strSeg1StartAt = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strSeg1StartAt"));
                            itemSegmentFormatSetup.intSeg2Type = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg2Type")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg2Type"));
                            itemSegmentFormatSetup.strSeg2StartAt = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strSeg2StartAt"));
                            itemSegmentFormatSetup.intSeg3Type = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg3Type")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg3Type"));
                            itemSegmentFormatSetup.strSeg3StartAt = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strSeg3StartAt"));
                            // The item is added only after all of its columns are read. A row that
                            // throws partway is never added.
                            itemSegmentFormatSetups.Add(itemSegmentFormatSetup);
                        }
                        // The reader is closed before the connection is disposed at the end of the
                        // using block.
                        sqlReader.Close();
                        sqlReader = null;
                        // The list is fully built and the reader is already closed when this
                        // returns. The caller gets plain objects with no open database resources
                        // behind them.
                        return itemSegmentFormatSetups;
                    }
                }
            }
            catch (Exception ex)
            {
                // A failure in any step lands here. General.CloseConnection runs before the
                // rethrow, and the partly filled list is dropped, so the caller never receives
                // partial results.
                General.CloseConnection();
                // The same exception object propagates to the caller. Nothing is logged or
                // converted here.
                throw ex;
            }
        }

        /// <summary>
        /// This has the same mapping as the other overload, but it runs on the caller's connection
        /// and transaction. It therefore sees rows the caller's transaction has changed but not yet
        /// committed. The caller owns the connection, so nothing here opens or closes it.
        /// </summary>
        public List<ItemSegmentFormatSetup> ItemSegmentFormatSetup_SelectAll(SqlConnection connection, SqlTransaction transaction)
        {
            // The try only wraps command creation, execution and mapping. Opening, committing and
            // closing belong to the caller.
            try
            {
                // Passing the transaction is required. If the caller's connection has a pending
                // local transaction, SqlCommand refuses to execute unless its Transaction matches
                // that transaction.
                using (SqlCommand command = new SqlCommand("prItemSegmentFormatSetup_SelectAll", connection, transaction))
                {
                    // The procedure name and command type match the first overload, so both
                    // overloads return the same result set shape.
                    command.CommandType = CommandType.StoredProcedure;
                    // The reader is open on the caller's connection, so no other command can run
                    // there until it is closed below.
                    SqlDataReader sqlReader = command.ExecuteReader();
                    // As in the other overload, a procedure returning no rows yields an empty
                    // list, not null.
                    List<ItemSegmentFormatSetup> itemSegmentFormatSetups = new List<ItemSegmentFormatSetup>();
                    // Each Read advances within the caller's connection. Any locks the reads take
                    // fall under the caller's transaction and its isolation level.
                    while (sqlReader.Read())
                    {
                        // A fresh object per row keeps list entries independent of each other.
                        ItemSegmentFormatSetup itemSegmentFormatSetup = new ItemSegmentFormatSetup();
                        // This mapping repeats the first overload column for column. A column
                        // added or renamed in the procedure must be mirrored here too.
                        itemSegmentFormatSetup.strInvNumConv = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strInvNumConv"));
                        itemSegmentFormatSetup.strDesc = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strDesc"));
                        // A NULL intType becomes 0 here, just as in the first overload.
                        itemSegmentFormatSetup.intType = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intType")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intType"));
                        // A NULL in any bit column throws InvalidCastException from GetBoolean.
                        // The catch then passes it to the caller, whose transaction stays open.
                        itemSegmentFormatSetup.bitAllowHyphens = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitAllowHyphens"));
                        itemSegmentFormatSetup.bitSeg1Enabled = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitSeg1Enabled"));
                        itemSegmentFormatSetup.bitSeg1Checked = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitSeg1Checked"));
                        itemSegmentFormatSetup.strSeg1Name = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strSeg1Name"));
                        itemSegmentFormatSetup.intSeg1Attribute = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg1Attribute")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg1Attribute"));
                        itemSegmentFormatSetup.intSeg1Places = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg1Places")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg1Places"));
                        itemSegmentFormatSetup.bitSeg2Enabled = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitSeg2Enabled"));
                        itemSegmentFormatSetup.bitSeg2Checked = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitSeg2Checked"));
                        itemSegmentFormatSetup.strSeg2Name = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strSeg2Name"));
                        itemSegmentFormatSetup.intSeg2Attribute = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg2Attribute")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg2Attribute"));
                        itemSegmentFormatSetup.intSeg2Places = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg2Places")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg2Places"));
                        itemSegmentFormatSetup.bitSeg3Enabled = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitSeg3Enabled"));
                        itemSegmentFormatSetup.bitSeg3Checked = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitSeg3Checked"));
                        itemSegmentFormatSetup.strSeg3Name = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strSeg3Name"));
                        itemSegmentFormatSetup.intSeg3Attribute = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg3Attribute")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg3Attribute"));
                        itemSegmentFormatSetup.intSeg3Places = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg3Places")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg3Places"));
                        itemSegmentFormatSetup.bitSeg4Enabled = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitSeg4Enabled"));
                        itemSegmentFormatSetup.bitSeg4Checked = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitSeg4Checked"));
                        itemSegmentFormatSetup.strSeg4Name = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strSeg4Name"));
                        itemSegmentFormatSetup.intSeg4Attribute = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg4Attribute")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg4Attribute"));
                        itemSegmentFormatSetup.intSeg4Places = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg4Places")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg4Places"));
                        // bitInactive and bitDefault are returned as stored. This method applies
                        // no filtering, so inactive rows are included.
                        itemSegmentFormatSetup.bitInactive = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitInactive"));
                        itemSegmentFormatSetup.bitDefault = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitDefault"));
                        itemSegmentFormatSetup.intNumberType = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intNumberType")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intNumberType"));
                        // As in the first overload, the type and start-at columns are looked up by
                        // name after the flag columns. Their position in the result set does not
                        // matter.
                        itemSegmentFormatSetup.intSeg4Type = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg4Type")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg4Type"));
                        itemSegmentFormatSetup.strSeg4StartAt = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strSeg4StartAt"));
                        itemSegmentFormatSetup.intSeg1Type = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg1Type")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg1Type"));
                        itemSegmentFormatSetup.strSeg1StartAt = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strSeg1StartAt"));
                        itemSegmentFormatSetup.intSeg2Type = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg2Type")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg2Type"));
                        itemSegmentFormatSetup.strSeg2StartAt = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strSeg2StartAt"));
                        itemSegmentFormatSetup.intSeg3Type = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg3Type")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg3Type"));
                        itemSegmentFormatSetup.strSeg3StartAt = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strSeg3StartAt"));
                        // Rows are appended in the order the procedure returns them. No sorting
                        // happens here.
                        itemSegmentFormatSetups.Add(itemSegmentFormatSetup);
                    }
                    // Closing here frees the caller's connection for its next command inside the
                    // same transaction.
                    sqlReader.Close();
                    sqlReader = null;
                    // The list is returned with the caller's connection still open and usable, and
                    // the transaction neither committed nor rolled back.
                    return itemSegmentFormatSetups;
                }
            }
            catch (Exception ex)
            {
                // Unlike the other overload, this does not touch General's connection on error;
                // the caller decides on rollback.
                throw ex;
            }
        }

        /// <summary>
        /// Reads the format rows for one numbering code. A null code leaves the parameter off, so
        /// the procedure's default applies. An empty string is still sent as a value. Returns a
        /// list because the procedure may return several rows or none.
        /// </summary>
        public List<ItemSegmentFormatSetup> ItemSegmentFormatSetup_Select(string strInvNumConv)
        {
            // The try covers the same steps as the first overload, with parameter setup added
            // before execution.
            try
            {
                // This method opens its own connection like the first overload. It does not take
                // part in any transaction a caller may hold elsewhere.
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    // Only prItemSegmentFormatSetup_Select is called here, filtered by the code
                    // passed in, not the SelectAll procedure.
                    using (SqlCommand command = new SqlCommand("prItemSegmentFormatSetup_Select", connection))
                    {
                        // StoredProcedure lets the parameter below bind to the procedure's
                        // parameter of the same name.
                        command.CommandType = CommandType.StoredProcedure;
                        // Only null is checked. An empty or whitespace string is still sent and
                        // compared by the procedure as given.
                        if (strInvNumConv != null)
                        {
                            // AddWithValue infers NVarChar from the string and sizes the parameter
                            // to its length. The name SQstrInvNumConv must match the procedure's
                            // parameter name.
                            command.Parameters.AddWithValue("SQstrInvNumConv", strInvNumConv);
                        }
                        // If the procedure requires the parameter and has no default, a null code
                        // makes execution fail here, and control goes to the catch.
                        SqlDataReader sqlReader = command.ExecuteReader();
                        List<ItemSegmentFormatSetup> itemSegmentFormatSetups = new List<ItemSegmentFormatSetup>();
                        // Zero matching rows leave the loop at once and return an empty list.
                        // Several matching rows all get added.
                        while (sqlReader.Read())
                        {
                            ItemSegmentFormatSetup itemSegmentFormatSetup = new ItemSegmentFormatSetup();
                            // The column mapping matches both SelectAll overloads; a column change
                            // must be made in all three.
                            itemSegmentFormatSetup.strInvNumConv = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strInvNumConv"));
                            itemSegmentFormatSetup.strDesc = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strDesc"));
                            // NULL integers become 0 by the same double call used in both
                            // SelectAll overloads.
                            itemSegmentFormatSetup.intType = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intType")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intType"));
                            itemSegmentFormatSetup.bitAllowHyphens = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitAllowHyphens"));
                            itemSegmentFormatSetup.bitSeg1Enabled = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitSeg1Enabled"));
                            itemSegmentFormatSetup.bitSeg1Checked = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitSeg1Checked"));
                            itemSegmentFormatSetup.strSeg1Name = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strSeg1Name"));
                            // Segment attribute and places follow the same null-to-0 rule, so a
                            // segment with no places reads as 0 places.
                            itemSegmentFormatSetup.intSeg1Attribute = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg1Attribute")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg1Attribute"));
                            itemSegmentFormatSetup.intSeg1Places = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg1Places")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg1Places"));
                            itemSegmentFormatSetup.bitSeg2Enabled = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitSeg2Enabled"));
                            itemSegmentFormatSetup.bitSeg2Checked = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitSeg2Checked"));
                            itemSegmentFormatSetup.strSeg2Name = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strSeg2Name"));
                            itemSegmentFormatSetup.intSeg2Attribute = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg2Attribute")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg2Attribute"));
                            itemSegmentFormatSetup.intSeg2Places = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg2Places")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg2Places"));
                            itemSegmentFormatSetup.bitSeg3Enabled = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitSeg3Enabled"));
                            itemSegmentFormatSetup.bitSeg3Checked = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitSeg3Checked"));
                            itemSegmentFormatSetup.strSeg3Name = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strSeg3Name"));
                            itemSegmentFormatSetup.intSeg3Attribute = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg3Attribute")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg3Attribute"));
                            itemSegmentFormatSetup.intSeg3Places = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg3Places")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg3Places"));
                            itemSegmentFormatSetup.bitSeg4Enabled = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitSeg4Enabled"));
                            itemSegmentFormatSetup.bitSeg4Checked = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitSeg4Checked"));
                            itemSegmentFormatSetup.strSeg4Name = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strSeg4Name"));
                            itemSegmentFormatSetup.intSeg4Attribute = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg4Attribute")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg4Attribute"));
                            itemSegmentFormatSetup.intSeg4Places = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg4Places")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg4Places"));
                            // Inactive rows are returned as well when the procedure returns them.
                            // Callers filter on bitInactive themselves.
                            itemSegmentFormatSetup.bitInactive = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitInactive"));
                            itemSegmentFormatSetup.bitDefault = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitDefault"));
                            itemSegmentFormatSetup.intNumberType = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intNumberType")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intNumberType"));
                            // As elsewhere, the type and start-at columns for segments 4, 1, 2 and
                            // 3 are read by name, in an order that does not follow segment
                            // numbers.
                            itemSegmentFormatSetup.intSeg4Type = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg4Type")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg4Type"));
                            itemSegmentFormatSetup.strSeg4StartAt = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strSeg4StartAt"));
                            itemSegmentFormatSetup.intSeg1Type = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg1Type")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg1Type"));
                            itemSegmentFormatSetup.strSeg1StartAt = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strSeg1StartAt"));
                            itemSegmentFormatSetup.intSeg2Type = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg2Type")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg2Type"));
                            itemSegmentFormatSetup.strSeg2StartAt = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strSeg2StartAt"));
                            itemSegmentFormatSetup.intSeg3Type = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg3Type")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSeg3Type"));
                            itemSegmentFormatSetup.strSeg3StartAt = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strSeg3StartAt"));
                            // Each fully mapped row is appended. A row that throws during mapping
                            // is never added.
                            itemSegmentFormatSetups.Add(itemSegmentFormatSetup);
                        }
                        // The reader is closed while the connection is still open, before the
                        // using blocks dispose the command and connection.
                        sqlReader.Close();
                        sqlReader = null;
                        // The list holds only mapped values. Nothing returned depends on the
                        // reader or connection staying alive.
                        return itemSegmentFormatSetups;
                    }
                }
            }
            catch (Exception ex)
            {
                // As in the first overload, General.CloseConnection runs before the exception is
                // rethrown, whether parameter binding, execution or mapping failed.
                General.CloseConnection();
                throw ex;
            }
        }
    }
}
