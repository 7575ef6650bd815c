/*
 * Maps rows of a line table to tblDimProLines objects and calls six stored procedures, named for
 * reading all rows, searching by criteria, adding, updating, deleting and add-or-update. Each
 * method opens its own SqlConnection from staticSettings.CnnString and runs one procedure. It
 * closes the connection when its using block ends, so calls share no connection or transaction.
 * The two read methods build a new object per row and replace database NULLs with 0, false or an
 * empty string. The criteria, add, update and add-or-update calls send the six properties
 * intLineNo through bitVisible, and delete sends only strDimProCode and intLineNo. Add and
 * add-or-update return the procedure's first scalar as an int, or 0 when there is none.
 */
using System;
using System.Data.SqlClient;
using System.Collections.Generic;

namespace RennoLia
{
    /// <summary>
    /// Acts both as the row object and as the gateway that loads and saves rows. The methods are
    /// instance methods, but they use only their argument and never this, so any instance can call
    /// them, even an empty one from the parameterless constructor.
    /// </summary>
    public class tblDimProLines
    {
        /// <summary>
        /// Read with GetInt32, and a NULL from the database becomes 0. Delete sends it together
        /// with strDimProCode, and every other write sends it first.
        /// </summary>
        public int intLineNo { get; set; } //int, not null
        /// <summary>
        /// A char(20) column is fixed-length, so SQL Server returns it padded with spaces. A stored
        /// "AB" comes back as "AB" followed by 18 spaces, and C# comparisons against it must allow
        /// for that.
        /// </summary>
        public string strDimProCode { get; set; } //char(20), not null
        /// <summary>
        /// Also fixed-length, char(30), so values read back are padded to 30 characters in the same
        /// way.
        /// </summary>
        public string strLineDesc { get; set; } //char(30), not null
        /// <summary>
        /// decimal(3,0) holds only whole numbers from -999 to 999, so a value read back never has a
        /// fractional part.
        /// </summary>
        public decimal decDefaultValue { get; set; } //decimal(3,0), not null
        public bool bitReadOnly { get; set; } //bit, not null
        public bool bitVisible { get; set; } //bit, not null
        /// <summary>
        /// This property and the three below it are filled only by the two read methods. No method
        /// in this class passes them as parameters.
        /// </summary>
        public string strDescription { get; set; } //varchar(30), not null
        public bool bitAutoInvoke { get; set; } //bit, not null
        public int intRoundingDecimals { get; set; } //int, not null
        public bool bitInactive { get; set; } //bit, not null
        #region " Standard Functions & Procedures " 

        public tblDimProLines()
        {
        }

        /// <summary>
        /// Returns every row that GetAlltblDimProLines yields, in the order it yields them. When
        /// there are no rows the result is an empty list, and the list returned is never null.
        /// </summary>
        public List<tblDimProLines> GettblDimProLines()
        {
            List<tblDimProLines> Results = new List<tblDimProLines>();

            var cnnSetting = System.Configuration.ConfigurationManager.ConnectionStrings["ProvString"];

            // The using block closes the connection even when Open, ExecuteReader or a read
            // throws. The exception is not caught, so it reaches the caller and any rows already
            // built are lost.
            using (var cnn = new SqlConnection(staticSettings.CnnString))
            {
                cnn.Open();
                using (var cmd = cnn.CreateCommand())
                {
                    // StoredProcedure makes CommandText a procedure name rather than SQL text. The
                    // square brackets quote that name as a SQL Server identifier.
                    cmd.CommandType = System.Data.CommandType.StoredProcedure;
                    cmd.CommandText = "[GetAlltblDimProLines]";

                    // The reader's using block sits inside the command's and the connection's, so
                    // the reader is disposed first, before the connection it reads from is closed.
                    using (SqlDataReader dr = cmd.ExecuteReader())
                    {
                        while (dr.Read())
                        {
                            // Each row gets a fresh object, so entries in the list never share
                            // state with one another.
                            tblDimProLines objRecord = new tblDimProLines();
                            // GetOrdinal finds each column by name, so the column order of the
                            // result set does not matter. If the set lacks one of the ten names,
                            // GetOrdinal throws IndexOutOfRangeException.
                            if (dr.IsDBNull(dr.GetOrdinal("intLineNo")))
                            {
                                objRecord.intLineNo = 0;
                            }
                            else
                            {
                                // GetInt32 does no conversion, so the column must be a SQL int. A
                                // bigint or smallint column would throw InvalidCastException.
                                objRecord.intLineNo = dr.GetInt32(dr.GetOrdinal("intLineNo"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("strDimProCode")))
                            {
                                objRecord.strDimProCode = "";
                            }
                            else
                            {
                                // GetString keeps the trailing spaces that the char(20) column
                                // carries.
                                objRecord.strDimProCode = dr.GetString(dr.GetOrdinal("strDimProCode"));

                            }
                            if (dr.IsDBNull(dr.GetOrdinal("strLineDesc")))
                            {
                                objRecord.strLineDesc = "";
                            }
                            else
                            {
                                objRecord.strLineDesc = dr.GetString(dr.GetOrdinal("strLineDesc"));

                            }
                            // A NULL default becomes 0, which callers cannot tell apart from a
                            // stored 0.
                            if (dr.IsDBNull(dr.GetOrdinal("decDefaultValue")))
                            {
                                objRecord.decDefaultValue = 0;
                            }
                            else
                            {
                                objRecord.decDefaultValue = dr.GetDecimal(dr.GetOrdinal("decDefaultValue"));
                            }
                            // NULL bit columns become false here and in the flags below, the same
                            // as a stored 0 bit.
                            if (dr.IsDBNull(dr.GetOrdinal("bitReadOnly")))
                            {
                                objRecord.bitReadOnly = false;
                            }
                            else
                            {
                                objRecord.bitReadOnly = dr.GetBoolean(dr.GetOrdinal("bitReadOnly"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("bitVisible")))
                            {
                                objRecord.bitVisible = false;
                            }
                            else
                            {
                                objRecord.bitVisible = dr.GetBoolean(dr.GetOrdinal("bitVisible"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("strDimProCode")))
                            {
                                objRecord.strDimProCode = "";
                            }
                            else
                            {
                                objRecord.strDimProCode = dr.GetString(dr.GetOrdinal("strDimProCode"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("strDescription")))
                            {
                                objRecord.strDescription = "";
                            }
                            else
                            {
                                objRecord.strDescription = dr.GetString(dr.GetOrdinal("strDescription"));

                            }
                            if (dr.IsDBNull(dr.GetOrdinal("bitAutoInvoke")))
                            {
                                objRecord.bitAutoInvoke = false;
                            }
                            else
                            {
                                objRecord.bitAutoInvoke = dr.GetBoolean(dr.GetOrdinal("bitAutoInvoke"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("intRoundingDecimals")))
                            {
                                objRecord.intRoundingDecimals = 0;
                            }
                            else
                            {
                                // Read as a plain int with no range check, and a NULL becomes 0.
                                objRecord.intRoundingDecimals = dr.GetInt32(dr.GetOrdinal("intRoundingDecimals"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("bitInactive")))
                            {
                                objRecord.bitInactive = false;
                            }
                            else
                            {
                                objRecord.bitInactive = dr.GetBoolean(dr.GetOrdinal("bitInactive"));
                            }

                            Results.Add(objRecord);

                        }
                    }
                }

            }

            return Results;
        }

        /// <summary>
        /// Runs GettblDimProLinesByCriteria with six values from objRecord and maps the rows
        /// exactly as GettblDimProLines does. Values go as they are, so 0, false and empty strings
        /// reach the procedure as real values and not as NULL. A null objRecord throws
        /// NullReferenceException when the first parameter is built, after the connection is
        /// already open.
        /// </summary>
        public List<tblDimProLines> GettblDimProLinesByCriteria(tblDimProLines objRecord)
        {
            List<tblDimProLines> Results = new List<tblDimProLines>();

            var cnnSetting = System.Configuration.ConfigurationManager.ConnectionStrings["ProvString"];

            using (var cnn = new SqlConnection(staticSettings.CnnString))
            {
                cnn.Open();
                using (var cmd = cnn.CreateCommand())
                {
                    cmd.CommandType = System.Data.CommandType.StoredProcedure;
                    cmd.CommandText = "[GettblDimProLinesByCriteria]";
                    // SqlParameter infers its SqlDbType from the CLR type of Value: int goes as
                    // Int, string as NVarChar, decimal as Decimal and bool as Bit.
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@intLineNo",
                        Value = objRecord.intLineNo
                    });
                    // A null string is a C# null, and ADO.NET treats a null Value as a parameter
                    // given no value rather than as SQL NULL.
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@strDimProCode",
                        Value = objRecord.strDimProCode
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@strLineDesc",
                        Value = objRecord.strLineDesc
                    });
                    // Precision and scale are not set, so SqlClient infers them from the decimal
                    // value itself.
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@decDefaultValue",
                        Value = objRecord.decDefaultValue
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@bitReadOnly",
                        Value = objRecord.bitReadOnly
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@bitVisible",
                        Value = objRecord.bitVisible
                    });

                    using (SqlDataReader dr = cmd.ExecuteReader())
                    {
                        while (dr.Read())
                        {
                            // A separate name keeps the criteria argument objRecord from being
                            // overwritten while the rows are built.
                            tblDimProLines objRecordTemp = new tblDimProLines();
                            if (dr.IsDBNull(dr.GetOrdinal("intLineNo")))
                            {
                                objRecordTemp.intLineNo = 0;
                            }
                            else
                            {
                                objRecordTemp.intLineNo = dr.GetInt32(dr.GetOrdinal("intLineNo"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("strDimProCode")))
                            {
                                objRecordTemp.strDimProCode = "";
                            }
                            else
                            {
                                objRecordTemp.strDimProCode = dr.GetString(dr.GetOrdinal("strDimProCode"));

                            }
                            if (dr.IsDBNull(dr.GetOrdinal("strLineDesc")))
                            {
                                objRecordTemp.strLineDesc = "";
                            }
                            else
                            {
                                objRecordTemp.strLineDesc = dr.GetString(dr.GetOrdinal("strLineDesc"));

                            }
                            if (dr.IsDBNull(dr.GetOrdinal("decDefaultValue")))
                            {
                                objRecordTemp.decDefaultValue = 0;
                            }
                            else
                            {
                                objRecordTemp.decDefaultValue = dr.GetDecimal(dr.GetOrdinal("decDefaultValue"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("bitReadOnly")))
                            {
                                objRecordTemp.bitReadOnly = false;
                            }
                            else
                            {
                                objRecordTemp.bitReadOnly = dr.GetBoolean(dr.GetOrdinal("bitReadOnly"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("bitVisible")))
                            {
                                objRecordTemp.bitVisible = false;
                            }
                            else
                            {
                                objRecordTemp.bitVisible = dr.GetBoolean(dr.GetOrdinal("bitVisible"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("strDimProCode")))
                            {
                                objRecordTemp.strDimProCode = "";
                            }
                            else
                            {
                                objRecordTemp.strDimProCode = dr.GetString(dr.GetOrdinal("strDimProCode"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("strDescription")))
                            {
                                objRecordTemp.strDescription = "";
                            }
                            else
                            {
                                objRecordTemp.strDescription = dr.GetString(dr.GetOrdinal("strDescription"));

                            }
                            if (dr.IsDBNull(dr.GetOrdinal("bitAutoInvoke")))
                            {
                                objRecordTemp.bitAutoInvoke = false;
                            }
                            else
                            {
                                objRecordTemp.bitAutoInvoke = dr.GetBoolean(dr.GetOrdinal("bitAutoInvoke"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("intRoundingDecimals")))
                            {
                                objRecordTemp.intRoundingDecimals = 0;
                            }
                            else
                            {
                                objRecordTemp.intRoundingDecimals = dr.GetInt32(dr.GetOrdinal("intRoundingDecimals"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("bitInactive")))
                            {
                                objRecordTemp.bitInactive = false;
                            }
                            else
                            {
                                objRecordTemp.bitInactive = dr.GetBoolean(dr.GetOrdinal("bitInactive"));
                            }

                            Results.Add(objRecordTemp);

                        }
                    }
                }

            }

            return Results;
        }

        /// <summary>
        /// Sends the same six parameters as the criteria search to AddtblDimProLines and returns
        /// the procedure's scalar result as an int. newID starts at 0 and stays 0 when
        /// ExecuteScalar gives null, which happens when the procedure yields no row or no result
        /// set.
        /// </summary>
        public int InserttblDimProLines(tblDimProLines objRecord)
        {
            int newID = 0;

            var cnnSetting = System.Configuration.ConfigurationManager.ConnectionStrings["ProvString"];
            using (var cnn = new SqlConnection(staticSettings.CnnString))
            {
                cnn.Open();
                using (var cmd = cnn.CreateCommand())
                {
                    cmd.CommandType = System.Data.CommandType.StoredProcedure;
                    cmd.CommandText = "[AddtblDimProLines]";
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@intLineNo",
                        Value = objRecord.intLineNo
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@strDimProCode",
                        Value = objRecord.strDimProCode
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@strLineDesc",
                        Value = objRecord.strLineDesc
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@decDefaultValue",
                        Value = objRecord.decDefaultValue
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@bitReadOnly",
                        Value = objRecord.bitReadOnly
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@bitVisible",
                        Value = objRecord.bitVisible
                    });

                    // ExecuteScalar reads only the first column of the first row and ignores
                    // anything after it.
                    Object oNewID = cmd.ExecuteScalar();
                    if (oNewID is null)
                    {
                    }
                    else
                    {
                        // Convert.ToInt32 accepts int, long, decimal or numeric-string results,
                        // and a fractional decimal rounds to even, so 42.5 becomes 42. A DBNull
                        // result throws InvalidCastException, and a value beyond the int range
                        // throws OverflowException.
                        newID = System.Convert.ToInt32(oNewID);
                    }

                }

            }
            return newID;

        }

        /// <summary>
        /// Sends the six properties intLineNo through bitVisible to UpdatetblDimProLines and
        /// returns nothing.
        /// </summary>
        public void UpdatetblDimProLines(tblDimProLines objRecord)
        {

            var cnnSetting = System.Configuration.ConfigurationManager.ConnectionStrings["ProvString"];
            using (var cnn = new SqlConnection(staticSettings.CnnString))
            {
                cnn.Open();
                using (var cmd = cnn.CreateCommand())
                {
                    cmd.CommandType = System.Data.CommandType.StoredProcedure;
                    cmd.CommandText = "[UpdatetblDimProLines]";
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@intLineNo",
                        Value = objRecord.intLineNo
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@strDimProCode",
                        Value = objRecord.strDimProCode
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@strLineDesc",
                        Value = objRecord.strLineDesc
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@decDefaultValue",
                        Value = objRecord.decDefaultValue
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@bitReadOnly",
                        Value = objRecord.bitReadOnly
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@bitVisible",
                        Value = objRecord.bitVisible
                    });

                    // The affected-row count that ExecuteNonQuery returns is discarded, so an
                    // update that matches no row finishes as quietly as one that matches.
                    cmd.ExecuteNonQuery();

                }

            }

        }

        /// <summary>
        /// Calls DeletetblDimProLines for the record's profile code and line number.
        /// </summary>
        public void DeletetblDimProLines(tblDimProLines objRecord)
        {

            var cnnSetting = System.Configuration.ConfigurationManager.ConnectionStrings["ProvString"];
            using (var cnn = new SqlConnection(staticSettings.CnnString))
            {
                cnn.Open();
                using (var cmd = cnn.CreateCommand())
                {
                    cmd.CommandType = System.Data.CommandType.StoredProcedure;
                    cmd.CommandText = "[DeletetblDimProLines]";
                    // For a stored procedure SqlClient binds parameters by name, so adding the
                    // code before the line number does not change which value goes where.
                    cmd.Parameters.Add(new SqlParameter("@strDimProCode", objRecord.strDimProCode));
                    // Passing the int property rather than a literal 0 selects the
                    // SqlParameter(string, object) overload. The line number is therefore sent as
                    // a value and is never read as a SqlDbType.
                    cmd.Parameters.Add(new SqlParameter("@intLineNo", objRecord.intLineNo));

                    cmd.ExecuteNonQuery();

                }

            }

        }

        /// <summary>
        /// Takes the same parameters as the insert but targets AddUpdatetblDimProLines, so whether
        /// a row is added or changed is decided inside the procedure. It returns the first scalar
        /// as an int, and a null result and a returned 0 both come back as 0.
        /// </summary>
        public int UpserttblDimProLines(tblDimProLines objRecord)
        {
            int newID = 0;

            var cnnSetting = System.Configuration.ConfigurationManager.ConnectionStrings["ProvString"];
            using (var cnn = new SqlConnection(staticSettings.CnnString))
            {
                cnn.Open();
                using (var cmd = cnn.CreateCommand())
                {
                    cmd.CommandType = System.Data.CommandType.StoredProcedure;
                    cmd.CommandText = "[AddUpdatetblDimProLines]";
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@intLineNo",
                        Value = objRecord.intLineNo
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@strDimProCode",
                        Value = objRecord.strDimProCode
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@strLineDesc",
                        Value = objRecord.strLineDesc
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@decDefaultValue",
                        Value = objRecord.decDefaultValue
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@bitReadOnly",
                        Value = objRecord.bitReadOnly
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@bitVisible",
                        Value = objRecord.bitVisible
                    });

                    // As in the insert, a null means the procedure produced no row or no result
                    // set.
                    Object oNewID = cmd.ExecuteScalar();
                    if (oNewID is null)
                    {
                    }
                    else
                    {
                        // The same Convert.ToInt32 rules apply: DBNull throws, and a fractional
                        // decimal rounds to even.
                        newID = System.Convert.ToInt32(oNewID);
                    }

                }

            }
            return newID;

        }
        #endregion

    }

}
