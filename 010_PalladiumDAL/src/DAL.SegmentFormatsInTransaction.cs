/*
 * Reads every row returned by the stored procedure prGLSegmentFormatSetup_SelectAll into a list of
 * GLSegmentFormatSetup objects. The command runs on a connection and transaction supplied by the
 * caller, so the read happens inside whatever unit of work the caller already has open. Each row
 * carries an account segment string, ten numbered slots of segment name, format and length, and a
 * used flag. Integer columns that come back null become 0. The caller owns the connection and
 * transaction, and this code never opens, commits or closes either of them.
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
        /// The connection must already be open, and the transaction must belong to that same
        /// connection, or ExecuteReader throws before any row is read.
        /// </summary>
        public List<GLSegmentFormatSetup> GLSegmentFormatSetup_SelectAll(SqlConnection connection, SqlTransaction transaction)
        {
            try
            {
                // The using block disposes the command when the method returns or throws. The
                // connection and transaction are left as they were.
                using (var command = new SqlCommand("prGLSegmentFormatSetup_SelectAll", connection, transaction))
                {

                    // The command text is treated as a procedure name. No parameters are added, so
                    // the procedure's own query decides which rows come back.
                    command.CommandType = CommandType.StoredProcedure;

                    //all segment names and formats
                    SqlDataReader sqlReader1 = command.ExecuteReader();

                    // A result set with no rows yields an empty list, not null.
                    List<GLSegmentFormatSetup> returnList = new List<GLSegmentFormatSetup>();

                    // Builds one object per row, in the order the procedure returns them. The code
                    // does no sorting or filtering of its own.
                    while (sqlReader1.Read())
                    {
                        GLSegmentFormatSetup trans = new GLSegmentFormatSetup();

                        // GetOrdinal finds a column by its name, so the procedure must return
                        // every column named below. If one is missing, GetOrdinal throws
                        // IndexOutOfRangeException.
                        trans.strGLAccountSegment = General.SafeGetString(sqlReader1, sqlReader1.GetOrdinal("strGLAccountSegment"));
                        trans.strSeg1Name = General.SafeGetString(sqlReader1, sqlReader1.GetOrdinal("strSeg1Name"));
                        // The helper is called twice. The first call tests for null and the second
                        // supplies the value, so a null intSeg1Format becomes 0 and a stored 3
                        // stays 3. The same pattern repeats for every format and length column of
                        // slots 1 to 10.
                        trans.intSeg1Format = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg1Format")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg1Format")));
                        trans.intSeg1Length = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg1Length")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg1Length")));
                        trans.strSeg2Name = General.SafeGetString(sqlReader1, sqlReader1.GetOrdinal("strSeg2Name"));
                        trans.intSeg2Format = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg2Format")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg2Format")));
                        trans.intSeg2Length = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg2Length")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg2Length")));
                        trans.strSeg3Name = General.SafeGetString(sqlReader1, sqlReader1.GetOrdinal("strSeg3Name"));
                        trans.intSeg3Format = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg3Format")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg3Format")));
                        trans.intSeg3Length = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg3Length")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg3Length")));
                        trans.strSeg4Name = General.SafeGetString(sqlReader1, sqlReader1.GetOrdinal("strSeg4Name"));
                        trans.intSeg4Format = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg4Format")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg4Format")));
                        trans.intSeg4Length = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg4Length")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg4Length")));
                        trans.strSeg5Name = General.SafeGetString(sqlReader1, sqlReader1.GetOrdinal("strSeg5Name"));
                        trans.intSeg5Format = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg5Format")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg5Format")));
                        trans.intSeg5Length = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg5Length")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg5Length")));
                        trans.strSeg6Name = General.SafeGetString(sqlReader1, sqlReader1.GetOrdinal("strSeg6Name"));
                        trans.intSeg6Format = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg6Format")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg6Format")));
                        trans.intSeg6Length = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg6Length")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg6Length")));
                        trans.strSeg7Name = General.SafeGetString(sqlReader1, sqlReader1.GetOrdinal("strSeg7Name"));
                        trans.intSeg7Format = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg7Format")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg7Format")));
                        trans.intSeg7Length = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg7Length")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg7Length")));
                        trans.strSeg8Name = General.SafeGetString(sqlReader1, sqlReader1.GetOrdinal("strSeg8Name"));
                        trans.intSeg8Format = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg8Format")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg8Format")));
                        trans.intSeg8Length = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg8Length")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg8Length")));
                        trans.strSeg9Name = General.SafeGetString(sqlReader1, sqlReader1.GetOrdinal("strSeg9Name"));
                        trans.intSeg9Format = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg9Format")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg9Format")));
                        trans.intSeg9Length = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg9Length")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg9Length")));
                        trans.strSeg10Name = General.SafeGetString(sqlReader1, sqlReader1.GetOrdinal("strSeg10Name"));
                        trans.intSeg10Format = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg10Format")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg10Format")));
                        trans.intSeg10Length = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg10Length")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intSeg10Length")));
                        // This column is read directly with no null guard. A NULL bitIsUsed makes
                        // GetBoolean throw SqlNullValueException and ends the whole read.
                        trans.bitIsUsed = sqlReader1.GetBoolean(sqlReader1.GetOrdinal("bitIsUsed"));

                        returnList.Add(trans);
                    }

                    // Closing the reader frees the connection for the caller's next command in the
                    // same transaction, because a connection can normally have only one open
                    // reader at a time.
                    sqlReader1.Close();
                    sqlReader1 = null;

                    return returnList;
                }
            }
            catch (Exception ex)
            {
                // Any failure from the command or the reader goes back up to the caller. Nothing
                // is rolled back here, so the caller decides what happens to the transaction.
                throw ex;
            }
        }
    }
}
