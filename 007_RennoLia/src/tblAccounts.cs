/*
 * Maps account rows between SQL Server and a flat object whose properties mirror the columns and
 * parameters of the stored procedures it calls. Each public method opens its own connection from
 * staticSettings.CnnString, runs one stored procedure by name, and disposes the reader, command
 * and connection before returning, so no state is kept between calls and the client side needs no
 * call order. The two readers turn every result row into a new instance, replacing SQL NULL with
 * an empty string, zero or false. The three writers copy the same 47 properties into parameters,
 * while delete sends only intGLNumber. No method reads the instance it is called on, only its
 * argument.
 */
using System;
using System.Collections.Generic;
using System.Configuration;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using static RennoLia.staticSettings;

namespace RennoLia
{
    /// <summary>
    /// Serves both as the row object and as the gateway that loads and saves it. Because the
    /// methods touch only their argument and the records they build, a caller can reach them
    /// through any instance, for example new tblAccounts().GettblAccounts(), and the state of that
    /// instance has no effect on the result.
    /// </summary>
    public class tblAccounts
    {
        /// <summary>
        /// Despite its name this is a string; the readers copy it with GetString, so its column
        /// must be a character type. It is the only value DeletetblAccounts sends, which makes it
        /// the value that selects the row to remove.
        /// </summary>
        public string intGLNumber { get; set; }
        /// <summary>
        /// A NULL description in the database comes back as "" rather than null, so callers of the
        /// readers can use the value without a null check. An instance built with the constructor
        /// and not filled in still holds null here, because nothing initialises it.
        /// </summary>
        public string strDesc { get; set; }
        /// <summary>
        /// Read with GetInt32, so the column must be a 32-bit int; a smallint or bigint column
        /// would make the read throw InvalidCastException rather than convert. NULL is stored as 0,
        /// so a caller cannot tell a missing type from a type of 0.
        /// </summary>
        public int intAccType { get; set; }
        public int intGroupCode { get; set; }
        public int intAccClass { get; set; }
        /// <summary>
        /// Read with GetBoolean, which expects a bit column. Like every flag in this class, a NULL
        /// value becomes false, so on records from the readers false covers both "not set" and
        /// "explicitly off".
        /// </summary>
        public bool bitInactive { get; set; }
        /// <summary>
        /// Decimal keeps the exact value SQL Server sends, so balances read here are not subject to
        /// binary floating-point rounding. When the column is NULL the readers store 0.0m, so a
        /// zero balance and a missing balance look the same.
        /// </summary>
        public decimal decOpenBalance { get; set; }
        public decimal decBalance { get; set; }
        public decimal decLYOpenBalance { get; set; }
        public decimal decLYEndBalance { get; set; }
        public bool bitBank { get; set; }
        public bool bitRecon { get; set; }
        public bool bitInventory { get; set; }
        public bool bitBudget { get; set; }
        public bool bitUsed { get; set; }
        public bool bitUsedLY { get; set; }
        public bool bitLinkREarnings { get; set; }
        public bool bitLinkCEarnings { get; set; }
        public bool bitLinkAP { get; set; }
        public bool bitLinkPurDisc { get; set; }
        public bool bitLinkAR { get; set; }
        public bool bitLinkSalesDisc { get; set; }
        public bool bitLinkAssCosts { get; set; }
        public bool bitLinkAdjWriteOff { get; set; }
        public bool bitIsLinkedAccount { get; set; }
        public bool bitDefBank { get; set; }
        public bool bitLinkDeposit { get; set; }
        public bool bitLinkPrePay { get; set; }
        public string strField1 { get; set; }
        public string strField2 { get; set; }
        public string strField3 { get; set; }
        public string strField4 { get; set; }
        public string strField5 { get; set; }
        public string strField6 { get; set; }
        public bool bitLinkExc { get; set; }
        public bool bitAllowCenters { get; set; }
        /// <summary>
        /// Held as a long because the readers take it with GetInt64, so the column must be bigint.
        /// When sent as a parameter, the long value leads SqlParameter to infer BigInt. NULL
        /// becomes 0.
        /// </summary>
        public long intCheqNumber { get; set; }
        public string strCurrency { get; set; }
        /// <summary>
        /// These four balances pair with the four above them and are mapped in the same way:
        /// decimal columns with NULL turned into 0.0m, each sent to the writers under its own
        /// parameter name.
        /// </summary>
        public decimal decOpenBalanceF { get; set; }
        public decimal decBalanceF { get; set; }
        public decimal decLYOpenBalanceF { get; set; }
        public decimal decLYEndBalanceF { get; set; }
        public bool bitLinkGRV { get; set; }
        public bool bitLinkAddCost { get; set; }
        public bool bitLinkDelAdvice { get; set; }
        public bool bitLinkWIP { get; set; }
        public bool bitLinkManStandardCost { get; set; }
        /// <summary>
        /// This property and the ones after it through bitHome are filled only by the readers and
        /// never sent as parameters by any write method. Changing them on a record and then calling
        /// an insert, update or upsert has no effect on what is stored.
        /// </summary>
        public string strCurrName { get; set; }
        public string strCurrSymbol { get; set; }
        public bool bitTrailingSymb { get; set; }
        public string strThousSymb { get; set; }
        public string strDecSymb { get; set; }
        /// <summary>
        /// A byte because the readers use GetByte, so the column must be tinyint (0 to 255). A
        /// smallint or int column would make the read throw rather than narrow the value. NULL
        /// becomes 0.
        /// </summary>
        public byte intDecimals { get; set; }
        public string strCentsName { get; set; }
        /// <summary>
        /// Last property the readers fill. Like the other currency display values it comes only
        /// from the result set and is never passed back by the writers.
        /// </summary>
        public bool bitHome { get; set; }

        /// <summary>
        /// Leaves every property at its type default: null for strings, 0 for numbers and false for
        /// flags. The readers use it for each row and then overwrite the properties they map, so a
        /// fresh instance and a read record differ in their strings (null versus "").
        /// </summary>
        public tblAccounts()
        {
        }

        /// <summary>
        /// Returns every row that the GetAlltblAccounts procedure yields, one new instance per row,
        /// in the order the procedure returns them. The list is built fully in memory before it is
        /// returned, so a large result is held at once. An empty result gives an empty list, never
        /// null. Database and mapping errors are not caught here and propagate to the caller after
        /// the using blocks have closed the connection.
        /// </summary>
        public List<tblAccounts> GettblAccounts()
        {
            // Starts empty and only gains entries inside the read loop, which is what makes a
            // result with no rows come back as an empty list.
            List<tblAccounts> data = new List<tblAccounts>();
            ConnectionStringSettings cnnString = ConfigurationManager.ConnectionStrings["ProvString"];
            // The using block closes and disposes the connection when the method leaves, including
            // when an exception is thrown partway through reading, so no connection is held by
            // this method after it returns.
            using (SqlConnection cnn = new SqlConnection(staticSettings.CnnString))
            {
                // The connection must be open before ExecuteReader runs; opening it here means a
                // bad connection string or an unreachable server fails at this point, before any
                // command is built.
                cnn.Open();
                using (SqlCommand cmd = cnn.CreateCommand())
                {
                    // With CommandType.StoredProcedure the CommandText is taken as a procedure
                    // name, not as SQL text. The square brackets in the name are part of that
                    // name's quoting and do not change which procedure runs.
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.CommandText = "[GetAlltblAccounts]";
                    // The reader is disposed before the command and the connection because the
                    // using blocks unwind from the inside out; the connection cannot serve another
                    // command while this reader is open.
                    using (SqlDataReader reader = cmd.ExecuteReader())
                    {
                        // Read advances one row at a time and returns false after the last row, so
                        // the loop body runs once per row, and not at all for an empty result.
                        while (reader.Read())
                        {
                            // A new instance is made for every row, so the records in the returned
                            // list never share state with each other or with the instance the
                            // method was called on.
                            tblAccounts record = new tblAccounts();
                            // Each column is found by name with GetOrdinal, which throws
                            // IndexOutOfRangeException when the result set has no column of that
                            // name. The procedure must therefore return every column named below,
                            // including ones only the readers use. IsDBNull is checked first
                            // because the typed getters throw on a NULL value; for example a NULL
                            // intGLNumber yields "" instead of an exception.
                            if (reader.IsDBNull(reader.GetOrdinal("intGLNumber"))) { record.intGLNumber = ""; } else { record.intGLNumber = reader.GetString(reader.GetOrdinal("intGLNumber")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strDesc"))) { record.strDesc = ""; } else { record.strDesc = reader.GetString(reader.GetOrdinal("strDesc")); }
                            // The same NULL-or-value pattern is used for every column, with the
                            // default chosen by type: "" for strings, 0 for integers, false for
                            // flags and 0.0m for decimals.
                            if (reader.IsDBNull(reader.GetOrdinal("intAccType"))) { record.intAccType = 0; } else { record.intAccType = reader.GetInt32(reader.GetOrdinal("intAccType")); }
                            if (reader.IsDBNull(reader.GetOrdinal("intGroupCode"))) { record.intGroupCode = 0; } else { record.intGroupCode = reader.GetInt32(reader.GetOrdinal("intGroupCode")); }
                            if (reader.IsDBNull(reader.GetOrdinal("intAccClass"))) { record.intAccClass = 0; } else { record.intAccClass = reader.GetInt32(reader.GetOrdinal("intAccClass")); }
                            // GetBoolean needs a bit column; any other SQL type raises
                            // InvalidCastException here rather than being converted, so schema
                            // changes to these columns must keep them as bit.
                            if (reader.IsDBNull(reader.GetOrdinal("bitInactive"))) { record.bitInactive = false; } else { record.bitInactive = reader.GetBoolean(reader.GetOrdinal("bitInactive")); }
                            // GetDecimal reads a decimal or numeric column directly into the
                            // decimal property. A float or money column would raise
                            // InvalidCastException rather than convert, so the procedure must
                            // return decimal types for all balance columns.
                            if (reader.IsDBNull(reader.GetOrdinal("decOpenBalance"))) { record.decOpenBalance = 0.0m; } else { record.decOpenBalance = reader.GetDecimal(reader.GetOrdinal("decOpenBalance")); }
                            if (reader.IsDBNull(reader.GetOrdinal("decBalance"))) { record.decBalance = 0.0m; } else { record.decBalance = reader.GetDecimal(reader.GetOrdinal("decBalance")); }
                            if (reader.IsDBNull(reader.GetOrdinal("decLYOpenBalance"))) { record.decLYOpenBalance = 0.0m; } else { record.decLYOpenBalance = reader.GetDecimal(reader.GetOrdinal("decLYOpenBalance")); }
                            if (reader.IsDBNull(reader.GetOrdinal("decLYEndBalance"))) { record.decLYEndBalance = 0.0m; } else { record.decLYEndBalance = reader.GetDecimal(reader.GetOrdinal("decLYEndBalance")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitBank"))) { record.bitBank = false; } else { record.bitBank = reader.GetBoolean(reader.GetOrdinal("bitBank")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitRecon"))) { record.bitRecon = false; } else { record.bitRecon = reader.GetBoolean(reader.GetOrdinal("bitRecon")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitInventory"))) { record.bitInventory = false; } else { record.bitInventory = reader.GetBoolean(reader.GetOrdinal("bitInventory")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitBudget"))) { record.bitBudget = false; } else { record.bitBudget = reader.GetBoolean(reader.GetOrdinal("bitBudget")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitUsed"))) { record.bitUsed = false; } else { record.bitUsed = reader.GetBoolean(reader.GetOrdinal("bitUsed")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitUsedLY"))) { record.bitUsedLY = false; } else { record.bitUsedLY = reader.GetBoolean(reader.GetOrdinal("bitUsedLY")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkREarnings"))) { record.bitLinkREarnings = false; } else { record.bitLinkREarnings = reader.GetBoolean(reader.GetOrdinal("bitLinkREarnings")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkCEarnings"))) { record.bitLinkCEarnings = false; } else { record.bitLinkCEarnings = reader.GetBoolean(reader.GetOrdinal("bitLinkCEarnings")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkAP"))) { record.bitLinkAP = false; } else { record.bitLinkAP = reader.GetBoolean(reader.GetOrdinal("bitLinkAP")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkPurDisc"))) { record.bitLinkPurDisc = false; } else { record.bitLinkPurDisc = reader.GetBoolean(reader.GetOrdinal("bitLinkPurDisc")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkAR"))) { record.bitLinkAR = false; } else { record.bitLinkAR = reader.GetBoolean(reader.GetOrdinal("bitLinkAR")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkSalesDisc"))) { record.bitLinkSalesDisc = false; } else { record.bitLinkSalesDisc = reader.GetBoolean(reader.GetOrdinal("bitLinkSalesDisc")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkAssCosts"))) { record.bitLinkAssCosts = false; } else { record.bitLinkAssCosts = reader.GetBoolean(reader.GetOrdinal("bitLinkAssCosts")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkAdjWriteOff"))) { record.bitLinkAdjWriteOff = false; } else { record.bitLinkAdjWriteOff = reader.GetBoolean(reader.GetOrdinal("bitLinkAdjWriteOff")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitIsLinkedAccount"))) { record.bitIsLinkedAccount = false; } else { record.bitIsLinkedAccount = reader.GetBoolean(reader.GetOrdinal("bitIsLinkedAccount")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitDefBank"))) { record.bitDefBank = false; } else { record.bitDefBank = reader.GetBoolean(reader.GetOrdinal("bitDefBank")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkDeposit"))) { record.bitLinkDeposit = false; } else { record.bitLinkDeposit = reader.GetBoolean(reader.GetOrdinal("bitLinkDeposit")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkPrePay"))) { record.bitLinkPrePay = false; } else { record.bitLinkPrePay = reader.GetBoolean(reader.GetOrdinal("bitLinkPrePay")); }
                            // Each string column is copied as-is with GetString; no trimming is
                            // done, so trailing spaces in fixed-length char columns reach the
                            // caller unchanged.
                            if (reader.IsDBNull(reader.GetOrdinal("strField1"))) { record.strField1 = ""; } else { record.strField1 = reader.GetString(reader.GetOrdinal("strField1")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strField2"))) { record.strField2 = ""; } else { record.strField2 = reader.GetString(reader.GetOrdinal("strField2")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strField3"))) { record.strField3 = ""; } else { record.strField3 = reader.GetString(reader.GetOrdinal("strField3")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strField4"))) { record.strField4 = ""; } else { record.strField4 = reader.GetString(reader.GetOrdinal("strField4")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strField5"))) { record.strField5 = ""; } else { record.strField5 = reader.GetString(reader.GetOrdinal("strField5")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strField6"))) { record.strField6 = ""; } else { record.strField6 = reader.GetString(reader.GetOrdinal("strField6")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkExc"))) { record.bitLinkExc = false; } else { record.bitLinkExc = reader.GetBoolean(reader.GetOrdinal("bitLinkExc")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitAllowCenters"))) { record.bitAllowCenters = false; } else { record.bitAllowCenters = reader.GetBoolean(reader.GetOrdinal("bitAllowCenters")); }
                            // Unlike the int columns above, this one is read with GetInt64, so its
                            // SQL type must be bigint for the cast to succeed.
                            if (reader.IsDBNull(reader.GetOrdinal("intCheqNumber"))) { record.intCheqNumber = 0; } else { record.intCheqNumber = reader.GetInt64(reader.GetOrdinal("intCheqNumber")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strCurrency"))) { record.strCurrency = ""; } else { record.strCurrency = reader.GetString(reader.GetOrdinal("strCurrency")); }
                            if (reader.IsDBNull(reader.GetOrdinal("decOpenBalanceF"))) { record.decOpenBalanceF = 0.0m; } else { record.decOpenBalanceF = reader.GetDecimal(reader.GetOrdinal("decOpenBalanceF")); }
                            if (reader.IsDBNull(reader.GetOrdinal("decBalanceF"))) { record.decBalanceF = 0.0m; } else { record.decBalanceF = reader.GetDecimal(reader.GetOrdinal("decBalanceF")); }
                            if (reader.IsDBNull(reader.GetOrdinal("decLYOpenBalanceF"))) { record.decLYOpenBalanceF = 0.0m; } else { record.decLYOpenBalanceF = reader.GetDecimal(reader.GetOrdinal("decLYOpenBalanceF")); }
                            if (reader.IsDBNull(reader.GetOrdinal("decLYEndBalanceF"))) { record.decLYEndBalanceF = 0.0m; } else { record.decLYEndBalanceF = reader.GetDecimal(reader.GetOrdinal("decLYEndBalanceF")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkGRV"))) { record.bitLinkGRV = false; } else { record.bitLinkGRV = reader.GetBoolean(reader.GetOrdinal("bitLinkGRV")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkAddCost"))) { record.bitLinkAddCost = false; } else { record.bitLinkAddCost = reader.GetBoolean(reader.GetOrdinal("bitLinkAddCost")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strCurrency"))) { record.strCurrency = ""; } else { record.strCurrency = reader.GetString(reader.GetOrdinal("strCurrency")); }
                            // From here to the end of the row the values are the currency display
                            // columns, which exist on the read side only; the procedure must still
                            // return them because GetOrdinal fails on any name it cannot find.
                            if (reader.IsDBNull(reader.GetOrdinal("strCurrName"))) { record.strCurrName = ""; } else { record.strCurrName = reader.GetString(reader.GetOrdinal("strCurrName")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strCurrSymbol"))) { record.strCurrSymbol = ""; } else { record.strCurrSymbol = reader.GetString(reader.GetOrdinal("strCurrSymbol")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitTrailingSymb"))) { record.bitTrailingSymb = false; } else { record.bitTrailingSymb = reader.GetBoolean(reader.GetOrdinal("bitTrailingSymb")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strThousSymb"))) { record.strThousSymb = ""; } else { record.strThousSymb = reader.GetString(reader.GetOrdinal("strThousSymb")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strDecSymb"))) { record.strDecSymb = ""; } else { record.strDecSymb = reader.GetString(reader.GetOrdinal("strDecSymb")); }
                            // GetByte requires a tinyint column; a NULL value becomes 0.
                            if (reader.IsDBNull(reader.GetOrdinal("intDecimals"))) { record.intDecimals = 0; } else { record.intDecimals = reader.GetByte(reader.GetOrdinal("intDecimals")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strCentsName"))) { record.strCentsName = ""; } else { record.strCentsName = reader.GetString(reader.GetOrdinal("strCentsName")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitHome"))) { record.bitHome = false; } else { record.bitHome = reader.GetBoolean(reader.GetOrdinal("bitHome")); }
                            // The record is added only after all its columns have been mapped, so
                            // an exception on any column leaves the list without a half-filled
                            // record, and the exception ends the method without returning the
                            // list.
                            data.Add(record);
                        }
                    }
                }
            }
            // Reached only after the reader, command and connection have been disposed, so the
            // caller receives plain objects with no link back to the database.
            return data;
        }

        /// <summary>
        /// Passes every writable property of objRecord to the GettblAccountsByCriteria procedure
        /// and maps the rows it returns exactly as GettblAccounts does. Which properties act as
        /// filters and how they are matched is decided by the procedure, not here; this method
        /// always sends all 47 values, including defaults such as 0 and false. A null objRecord
        /// throws NullReferenceException when the first parameter is built, after the connection is
        /// already open.
        /// </summary>
        public List<tblAccounts> GettblAccountsByCriteria(tblAccounts objRecord)
        {
            // Starts empty so that a criteria match with no rows returns an empty list rather than
            // null.
            List<tblAccounts> data = new List<tblAccounts>();
            ConnectionStringSettings cnnString = ConfigurationManager.ConnectionStrings["ProvString"];
            // Opens a separate connection for this call only; nothing here shares a connection or
            // transaction with any other method of the class.
            using (SqlConnection cnn = new SqlConnection(staticSettings.CnnString))
            {
                cnn.Open();
                using (SqlCommand cmd = cnn.CreateCommand())
                {
                    // The command runs the procedure by name, so each parameter added below is
                    // matched to the procedure's parameter of the same name.
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.CommandText = "[GettblAccountsByCriteria]";
                    // The SqlParameter(name, value) constructor infers the SQL type from the .NET
                    // value: string becomes NVarChar, int becomes Int, bool becomes Bit, decimal
                    // becomes Decimal and long becomes BigInt. Keeping the property types in step
                    // with the procedure's parameter types depends on these inferences.
                    cmd.Parameters.Add(new SqlParameter("@intGLNumber", objRecord.intGLNumber));
                    cmd.Parameters.Add(new SqlParameter("@strDesc", objRecord.strDesc));
                    // Numeric properties always carry a value, so an unset intAccType is sent as
                    // 0, not NULL; a procedure that treats 0 as a real value will filter on it.
                    cmd.Parameters.Add(new SqlParameter("@intAccType", objRecord.intAccType));
                    cmd.Parameters.Add(new SqlParameter("@intGroupCode", objRecord.intGroupCode));
                    cmd.Parameters.Add(new SqlParameter("@intAccClass", objRecord.intAccClass));
                    // Flags are sent as Bit with their current value; a criteria object built with
                    // the constructor sends false for every flag it does not set.
                    cmd.Parameters.Add(new SqlParameter("@bitInactive", objRecord.bitInactive));
                    // Decimal parameters get their precision and scale inferred from the value
                    // passed, so 0.0m and 1234.56m are described differently to the server even
                    // though both map to the same procedure parameter.
                    cmd.Parameters.Add(new SqlParameter("@decOpenBalance", objRecord.decOpenBalance));
                    cmd.Parameters.Add(new SqlParameter("@decBalance", objRecord.decBalance));
                    cmd.Parameters.Add(new SqlParameter("@decLYOpenBalance", objRecord.decLYOpenBalance));
                    cmd.Parameters.Add(new SqlParameter("@decLYEndBalance", objRecord.decLYEndBalance));
                    cmd.Parameters.Add(new SqlParameter("@bitBank", objRecord.bitBank));
                    cmd.Parameters.Add(new SqlParameter("@bitRecon", objRecord.bitRecon));
                    cmd.Parameters.Add(new SqlParameter("@bitInventory", objRecord.bitInventory));
                    cmd.Parameters.Add(new SqlParameter("@bitBudget", objRecord.bitBudget));
                    cmd.Parameters.Add(new SqlParameter("@bitUsed", objRecord.bitUsed));
                    cmd.Parameters.Add(new SqlParameter("@bitUsedLY", objRecord.bitUsedLY));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkREarnings", objRecord.bitLinkREarnings));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkCEarnings", objRecord.bitLinkCEarnings));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkAP", objRecord.bitLinkAP));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkPurDisc", objRecord.bitLinkPurDisc));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkAR", objRecord.bitLinkAR));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkSalesDisc", objRecord.bitLinkSalesDisc));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkAssCosts", objRecord.bitLinkAssCosts));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkAdjWriteOff", objRecord.bitLinkAdjWriteOff));
                    cmd.Parameters.Add(new SqlParameter("@bitIsLinkedAccount", objRecord.bitIsLinkedAccount));
                    cmd.Parameters.Add(new SqlParameter("@bitDefBank", objRecord.bitDefBank));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkDeposit", objRecord.bitLinkDeposit));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkPrePay", objRecord.bitLinkPrePay));
                    // String properties left unset on a constructed object are null, while those
                    // on a record from a reader are "", so the same criteria can reach the
                    // procedure in two different forms depending on where objRecord came from.
                    cmd.Parameters.Add(new SqlParameter("@strField1", objRecord.strField1));
                    cmd.Parameters.Add(new SqlParameter("@strField2", objRecord.strField2));
                    cmd.Parameters.Add(new SqlParameter("@strField3", objRecord.strField3));
                    cmd.Parameters.Add(new SqlParameter("@strField4", objRecord.strField4));
                    cmd.Parameters.Add(new SqlParameter("@strField5", objRecord.strField5));
                    cmd.Parameters.Add(new SqlParameter("@strField6", objRecord.strField6));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkExc", objRecord.bitLinkExc));
                    cmd.Parameters.Add(new SqlParameter("@bitAllowCenters", objRecord.bitAllowCenters));
                    // Sent as BigInt because the property is a long.
                    cmd.Parameters.Add(new SqlParameter("@intCheqNumber", objRecord.intCheqNumber));
                    cmd.Parameters.Add(new SqlParameter("@strCurrency", objRecord.strCurrency));
                    cmd.Parameters.Add(new SqlParameter("@decOpenBalanceF", objRecord.decOpenBalanceF));
                    cmd.Parameters.Add(new SqlParameter("@decBalanceF", objRecord.decBalanceF));
                    cmd.Parameters.Add(new SqlParameter("@decLYOpenBalanceF", objRecord.decLYOpenBalanceF));
                    cmd.Parameters.Add(new SqlParameter("@decLYEndBalanceF", objRecord.decLYEndBalanceF));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkGRV", objRecord.bitLinkGRV));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkAddCost", objRecord.bitLinkAddCost));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkDelAdvice", objRecord.bitLinkDelAdvice));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkWIP", objRecord.bitLinkWIP));
                    // Last of the 47 parameters; the currency display properties after strCurrency
                    // in the class are not sent.
                    cmd.Parameters.Add(new SqlParameter("@bitLinkManStandardCost", objRecord.bitLinkManStandardCost));
                    // The result set must contain the same columns GettblAccounts expects, because
                    // the mapping below looks them up by the same names.
                    using (SqlDataReader reader = cmd.ExecuteReader())
                    {
                        // One record per returned row; no rows leaves the list empty.
                        while (reader.Read())
                        {
                            // This mapping repeats the one in GettblAccounts line for line, so a
                            // column added, renamed or retyped must be changed in both places or
                            // the two readers will build different records from the same row.
                            tblAccounts record = new tblAccounts();
                            // NULL columns become "", 0, false or 0.0m exactly as in the other
                            // reader.
                            if (reader.IsDBNull(reader.GetOrdinal("intGLNumber"))) { record.intGLNumber = ""; } else { record.intGLNumber = reader.GetString(reader.GetOrdinal("intGLNumber")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strDesc"))) { record.strDesc = ""; } else { record.strDesc = reader.GetString(reader.GetOrdinal("strDesc")); }
                            if (reader.IsDBNull(reader.GetOrdinal("intAccType"))) { record.intAccType = 0; } else { record.intAccType = reader.GetInt32(reader.GetOrdinal("intAccType")); }
                            if (reader.IsDBNull(reader.GetOrdinal("intGroupCode"))) { record.intGroupCode = 0; } else { record.intGroupCode = reader.GetInt32(reader.GetOrdinal("intGroupCode")); }
                            if (reader.IsDBNull(reader.GetOrdinal("intAccClass"))) { record.intAccClass = 0; } else { record.intAccClass = reader.GetInt32(reader.GetOrdinal("intAccClass")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitInactive"))) { record.bitInactive = false; } else { record.bitInactive = reader.GetBoolean(reader.GetOrdinal("bitInactive")); }
                            if (reader.IsDBNull(reader.GetOrdinal("decOpenBalance"))) { record.decOpenBalance = 0.0m; } else { record.decOpenBalance = reader.GetDecimal(reader.GetOrdinal("decOpenBalance")); }
                            if (reader.IsDBNull(reader.GetOrdinal("decBalance"))) { record.decBalance = 0.0m; } else { record.decBalance = reader.GetDecimal(reader.GetOrdinal("decBalance")); }
                            if (reader.IsDBNull(reader.GetOrdinal("decLYOpenBalance"))) { record.decLYOpenBalance = 0.0m; } else { record.decLYOpenBalance = reader.GetDecimal(reader.GetOrdinal("decLYOpenBalance")); }
                            if (reader.IsDBNull(reader.GetOrdinal("decLYEndBalance"))) { record.decLYEndBalance = 0.0m; } else { record.decLYEndBalance = reader.GetDecimal(reader.GetOrdinal("decLYEndBalance")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitBank"))) { record.bitBank = false; } else { record.bitBank = reader.GetBoolean(reader.GetOrdinal("bitBank")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitRecon"))) { record.bitRecon = false; } else { record.bitRecon = reader.GetBoolean(reader.GetOrdinal("bitRecon")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitInventory"))) { record.bitInventory = false; } else { record.bitInventory = reader.GetBoolean(reader.GetOrdinal("bitInventory")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitBudget"))) { record.bitBudget = false; } else { record.bitBudget = reader.GetBoolean(reader.GetOrdinal("bitBudget")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitUsed"))) { record.bitUsed = false; } else { record.bitUsed = reader.GetBoolean(reader.GetOrdinal("bitUsed")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitUsedLY"))) { record.bitUsedLY = false; } else { record.bitUsedLY = reader.GetBoolean(reader.GetOrdinal("bitUsedLY")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkREarnings"))) { record.bitLinkREarnings = false; } else { record.bitLinkREarnings = reader.GetBoolean(reader.GetOrdinal("bitLinkREarnings")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkCEarnings"))) { record.bitLinkCEarnings = false; } else { record.bitLinkCEarnings = reader.GetBoolean(reader.GetOrdinal("bitLinkCEarnings")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkAP"))) { record.bitLinkAP = false; } else { record.bitLinkAP = reader.GetBoolean(reader.GetOrdinal("bitLinkAP")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkPurDisc"))) { record.bitLinkPurDisc = false; } else { record.bitLinkPurDisc = reader.GetBoolean(reader.GetOrdinal("bitLinkPurDisc")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkAR"))) { record.bitLinkAR = false; } else { record.bitLinkAR = reader.GetBoolean(reader.GetOrdinal("bitLinkAR")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkSalesDisc"))) { record.bitLinkSalesDisc = false; } else { record.bitLinkSalesDisc = reader.GetBoolean(reader.GetOrdinal("bitLinkSalesDisc")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkAssCosts"))) { record.bitLinkAssCosts = false; } else { record.bitLinkAssCosts = reader.GetBoolean(reader.GetOrdinal("bitLinkAssCosts")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkAdjWriteOff"))) { record.bitLinkAdjWriteOff = false; } else { record.bitLinkAdjWriteOff = reader.GetBoolean(reader.GetOrdinal("bitLinkAdjWriteOff")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitIsLinkedAccount"))) { record.bitIsLinkedAccount = false; } else { record.bitIsLinkedAccount = reader.GetBoolean(reader.GetOrdinal("bitIsLinkedAccount")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitDefBank"))) { record.bitDefBank = false; } else { record.bitDefBank = reader.GetBoolean(reader.GetOrdinal("bitDefBank")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkDeposit"))) { record.bitLinkDeposit = false; } else { record.bitLinkDeposit = reader.GetBoolean(reader.GetOrdinal("bitLinkDeposit")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkPrePay"))) { record.bitLinkPrePay = false; } else { record.bitLinkPrePay = reader.GetBoolean(reader.GetOrdinal("bitLinkPrePay")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strField1"))) { record.strField1 = ""; } else { record.strField1 = reader.GetString(reader.GetOrdinal("strField1")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strField2"))) { record.strField2 = ""; } else { record.strField2 = reader.GetString(reader.GetOrdinal("strField2")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strField3"))) { record.strField3 = ""; } else { record.strField3 = reader.GetString(reader.GetOrdinal("strField3")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strField4"))) { record.strField4 = ""; } else { record.strField4 = reader.GetString(reader.GetOrdinal("strField4")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strField5"))) { record.strField5 = ""; } else { record.strField5 = reader.GetString(reader.GetOrdinal("strField5")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strField6"))) { record.strField6 = ""; } else { record.strField6 = reader.GetString(reader.GetOrdinal("strField6")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkExc"))) { record.bitLinkExc = false; } else { record.bitLinkExc = reader.GetBoolean(reader.GetOrdinal("bitLinkExc")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitAllowCenters"))) { record.bitAllowCenters = false; } else { record.bitAllowCenters = reader.GetBoolean(reader.GetOrdinal("bitAllowCenters")); }
                            // Read with GetInt64, matching the long property and the bigint it
                            // must come from.
                            if (reader.IsDBNull(reader.GetOrdinal("intCheqNumber"))) { record.intCheqNumber = 0; } else { record.intCheqNumber = reader.GetInt64(reader.GetOrdinal("intCheqNumber")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strCurrency"))) { record.strCurrency = ""; } else { record.strCurrency = reader.GetString(reader.GetOrdinal("strCurrency")); }
                            if (reader.IsDBNull(reader.GetOrdinal("decOpenBalanceF"))) { record.decOpenBalanceF = 0.0m; } else { record.decOpenBalanceF = reader.GetDecimal(reader.GetOrdinal("decOpenBalanceF")); }
                            if (reader.IsDBNull(reader.GetOrdinal("decBalanceF"))) { record.decBalanceF = 0.0m; } else { record.decBalanceF = reader.GetDecimal(reader.GetOrdinal("decBalanceF")); }
                            if (reader.IsDBNull(reader.GetOrdinal("decLYOpenBalanceF"))) { record.decLYOpenBalanceF = 0.0m; } else { record.decLYOpenBalanceF = reader.GetDecimal(reader.GetOrdinal("decLYOpenBalanceF")); }
                            if (reader.IsDBNull(reader.GetOrdinal("decLYEndBalanceF"))) { record.decLYEndBalanceF = 0.0m; } else { record.decLYEndBalanceF = reader.GetDecimal(reader.GetOrdinal("decLYEndBalanceF")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkGRV"))) { record.bitLinkGRV = false; } else { record.bitLinkGRV = reader.GetBoolean(reader.GetOrdinal("bitLinkGRV")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitLinkAddCost"))) { record.bitLinkAddCost = false; } else { record.bitLinkAddCost = reader.GetBoolean(reader.GetOrdinal("bitLinkAddCost")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strCurrency"))) { record.strCurrency = ""; } else { record.strCurrency = reader.GetString(reader.GetOrdinal("strCurrency")); }
                            // Read-side currency columns again; the procedure must return them
                            // even though the criteria did not include them.
                            if (reader.IsDBNull(reader.GetOrdinal("strCurrName"))) { record.strCurrName = ""; } else { record.strCurrName = reader.GetString(reader.GetOrdinal("strCurrName")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strCurrSymbol"))) { record.strCurrSymbol = ""; } else { record.strCurrSymbol = reader.GetString(reader.GetOrdinal("strCurrSymbol")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitTrailingSymb"))) { record.bitTrailingSymb = false; } else { record.bitTrailingSymb = reader.GetBoolean(reader.GetOrdinal("bitTrailingSymb")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strThousSymb"))) { record.strThousSymb = ""; } else { record.strThousSymb = reader.GetString(reader.GetOrdinal("strThousSymb")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strDecSymb"))) { record.strDecSymb = ""; } else { record.strDecSymb = reader.GetString(reader.GetOrdinal("strDecSymb")); }
                            // GetByte again, so this column must stay tinyint in this procedure's
                            // result as well.
                            if (reader.IsDBNull(reader.GetOrdinal("intDecimals"))) { record.intDecimals = 0; } else { record.intDecimals = reader.GetByte(reader.GetOrdinal("intDecimals")); }
                            if (reader.IsDBNull(reader.GetOrdinal("strCentsName"))) { record.strCentsName = ""; } else { record.strCentsName = reader.GetString(reader.GetOrdinal("strCentsName")); }
                            if (reader.IsDBNull(reader.GetOrdinal("bitHome"))) { record.bitHome = false; } else { record.bitHome = reader.GetBoolean(reader.GetOrdinal("bitHome")); }
                            // A record is appended only once all of its columns are read.
                            data.Add(record);
                        }
                    }
                }
            }
            // Returned after all resources are disposed; the records are independent copies of the
            // row data.
            return data;
        }

        /// <summary>
        /// Runs AddtblAccounts with the 47 writable properties of objRecord and returns the first
        /// column of the first row of whatever the procedure selects, converted to int. If the
        /// procedure selects nothing, the method returns 0. What that number means, such as a key
        /// or a count, is decided by the procedure. A null objRecord throws NullReferenceException
        /// once the connection is open.
        /// </summary>
        public int InserttblAccounts(tblAccounts objRecord)
        {
            // Holds an int despite its name; it stays 0 unless ExecuteScalar produces a value, so
            // 0 is the result for "nothing returned".
            int strReturn = 0;
            ConnectionStringSettings cnnString = ConfigurationManager.ConnectionStrings["ProvString"];
            // Each insert uses its own connection, so a sequence of inserts is not grouped into a
            // single transaction by this class.
            using (SqlConnection cnn = new SqlConnection(staticSettings.CnnString))
            {
                cnn.Open();
                using (SqlCommand cmd = cnn.CreateCommand())
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.CommandText = "[AddtblAccounts]";
                    // The parameters are built from objRecord in the same order and with the same
                    // names as in GettblAccountsByCriteria, so the procedure's parameter list must
                    // accept all of these names.
                    cmd.Parameters.Add(new SqlParameter("@intGLNumber", objRecord.intGLNumber));
                    cmd.Parameters.Add(new SqlParameter("@strDesc", objRecord.strDesc));
                    cmd.Parameters.Add(new SqlParameter("@intAccType", objRecord.intAccType));
                    cmd.Parameters.Add(new SqlParameter("@intGroupCode", objRecord.intGroupCode));
                    cmd.Parameters.Add(new SqlParameter("@intAccClass", objRecord.intAccClass));
                    cmd.Parameters.Add(new SqlParameter("@bitInactive", objRecord.bitInactive));
                    // Balances are sent as given; nothing here computes or checks them, so any
                    // balance rules live in the procedure or the caller.
                    cmd.Parameters.Add(new SqlParameter("@decOpenBalance", objRecord.decOpenBalance));
                    cmd.Parameters.Add(new SqlParameter("@decBalance", objRecord.decBalance));
                    cmd.Parameters.Add(new SqlParameter("@decLYOpenBalance", objRecord.decLYOpenBalance));
                    cmd.Parameters.Add(new SqlParameter("@decLYEndBalance", objRecord.decLYEndBalance));
                    cmd.Parameters.Add(new SqlParameter("@bitBank", objRecord.bitBank));
                    cmd.Parameters.Add(new SqlParameter("@bitRecon", objRecord.bitRecon));
                    cmd.Parameters.Add(new SqlParameter("@bitInventory", objRecord.bitInventory));
                    cmd.Parameters.Add(new SqlParameter("@bitBudget", objRecord.bitBudget));
                    cmd.Parameters.Add(new SqlParameter("@bitUsed", objRecord.bitUsed));
                    cmd.Parameters.Add(new SqlParameter("@bitUsedLY", objRecord.bitUsedLY));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkREarnings", objRecord.bitLinkREarnings));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkCEarnings", objRecord.bitLinkCEarnings));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkAP", objRecord.bitLinkAP));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkPurDisc", objRecord.bitLinkPurDisc));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkAR", objRecord.bitLinkAR));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkSalesDisc", objRecord.bitLinkSalesDisc));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkAssCosts", objRecord.bitLinkAssCosts));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkAdjWriteOff", objRecord.bitLinkAdjWriteOff));
                    cmd.Parameters.Add(new SqlParameter("@bitIsLinkedAccount", objRecord.bitIsLinkedAccount));
                    cmd.Parameters.Add(new SqlParameter("@bitDefBank", objRecord.bitDefBank));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkDeposit", objRecord.bitLinkDeposit));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkPrePay", objRecord.bitLinkPrePay));
                    cmd.Parameters.Add(new SqlParameter("@strField1", objRecord.strField1));
                    cmd.Parameters.Add(new SqlParameter("@strField2", objRecord.strField2));
                    cmd.Parameters.Add(new SqlParameter("@strField3", objRecord.strField3));
                    cmd.Parameters.Add(new SqlParameter("@strField4", objRecord.strField4));
                    cmd.Parameters.Add(new SqlParameter("@strField5", objRecord.strField5));
                    cmd.Parameters.Add(new SqlParameter("@strField6", objRecord.strField6));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkExc", objRecord.bitLinkExc));
                    cmd.Parameters.Add(new SqlParameter("@bitAllowCenters", objRecord.bitAllowCenters));
                    cmd.Parameters.Add(new SqlParameter("@intCheqNumber", objRecord.intCheqNumber));
                    // strCurrency is the only currency value sent; the display values read
                    // alongside it are not part of the insert.
                    cmd.Parameters.Add(new SqlParameter("@strCurrency", objRecord.strCurrency));
                    cmd.Parameters.Add(new SqlParameter("@decOpenBalanceF", objRecord.decOpenBalanceF));
                    cmd.Parameters.Add(new SqlParameter("@decBalanceF", objRecord.decBalanceF));
                    cmd.Parameters.Add(new SqlParameter("@decLYOpenBalanceF", objRecord.decLYOpenBalanceF));
                    cmd.Parameters.Add(new SqlParameter("@decLYEndBalanceF", objRecord.decLYEndBalanceF));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkGRV", objRecord.bitLinkGRV));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkAddCost", objRecord.bitLinkAddCost));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkDelAdvice", objRecord.bitLinkDelAdvice));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkWIP", objRecord.bitLinkWIP));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkManStandardCost", objRecord.bitLinkManStandardCost));
                    // ExecuteScalar runs the procedure and returns the first column of the first
                    // row of its first result set, ignoring the rest; it returns null when no rows
                    // are returned.
                    object result = cmd.ExecuteScalar();
                    // Only a missing result is screened here; a returned value goes straight to
                    // Convert.ToInt32.
                    if (result != null)
                    {
                        // Convert.ToInt32 accepts any numeric or numeric-string value: a boxed int
                        // 15 gives 15, a decimal 15 gives 15, a string "15" gives 15, and a
                        // decimal 2.5 is rounded to the nearest even number, 2.
                        strReturn = Convert.ToInt32(result);
                    }
                }
            }
            // Returned after the connection has been closed by the using block.
            return strReturn;
        }

        /// <summary>
        /// Runs UpdatetblAccounts with the same 47 parameters the insert uses, so every writable
        /// property of objRecord is sent, not only the changed ones. Properties left at their
        /// defaults are sent as 0, false, or null for unset strings on a constructed object. The
        /// number of rows affected is discarded, so the caller cannot tell from this method whether
        /// any row matched.
        /// </summary>
        public void UpdatetblAccounts(tblAccounts objRecord)
        {
            ConnectionStringSettings cnnString = ConfigurationManager.ConnectionStrings["ProvString"];
            // A new connection per call; an update is not joined to any other read or write made
            // through this class.
            using (SqlConnection cnn = new SqlConnection(staticSettings.CnnString))
            {
                cnn.Open();
                using (SqlCommand cmd = cnn.CreateCommand())
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.CommandText = "[UpdatetblAccounts]";
                    // intGLNumber is sent along with all other properties; which of them the
                    // procedure uses to find the row is decided there.
                    cmd.Parameters.Add(new SqlParameter("@intGLNumber", objRecord.intGLNumber));
                    cmd.Parameters.Add(new SqlParameter("@strDesc", objRecord.strDesc));
                    cmd.Parameters.Add(new SqlParameter("@intAccType", objRecord.intAccType));
                    cmd.Parameters.Add(new SqlParameter("@intGroupCode", objRecord.intGroupCode));
                    cmd.Parameters.Add(new SqlParameter("@intAccClass", objRecord.intAccClass));
                    cmd.Parameters.Add(new SqlParameter("@bitInactive", objRecord.bitInactive));
                    // The update sends all balances from objRecord as they stand, so a record read
                    // earlier and changed later writes back the values it holds at the time of
                    // this call.
                    cmd.Parameters.Add(new SqlParameter("@decOpenBalance", objRecord.decOpenBalance));
                    cmd.Parameters.Add(new SqlParameter("@decBalance", objRecord.decBalance));
                    cmd.Parameters.Add(new SqlParameter("@decLYOpenBalance", objRecord.decLYOpenBalance));
                    cmd.Parameters.Add(new SqlParameter("@decLYEndBalance", objRecord.decLYEndBalance));
                    cmd.Parameters.Add(new SqlParameter("@bitBank", objRecord.bitBank));
                    cmd.Parameters.Add(new SqlParameter("@bitRecon", objRecord.bitRecon));
                    cmd.Parameters.Add(new SqlParameter("@bitInventory", objRecord.bitInventory));
                    cmd.Parameters.Add(new SqlParameter("@bitBudget", objRecord.bitBudget));
                    cmd.Parameters.Add(new SqlParameter("@bitUsed", objRecord.bitUsed));
                    cmd.Parameters.Add(new SqlParameter("@bitUsedLY", objRecord.bitUsedLY));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkREarnings", objRecord.bitLinkREarnings));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkCEarnings", objRecord.bitLinkCEarnings));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkAP", objRecord.bitLinkAP));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkPurDisc", objRecord.bitLinkPurDisc));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkAR", objRecord.bitLinkAR));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkSalesDisc", objRecord.bitLinkSalesDisc));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkAssCosts", objRecord.bitLinkAssCosts));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkAdjWriteOff", objRecord.bitLinkAdjWriteOff));
                    cmd.Parameters.Add(new SqlParameter("@bitIsLinkedAccount", objRecord.bitIsLinkedAccount));
                    cmd.Parameters.Add(new SqlParameter("@bitDefBank", objRecord.bitDefBank));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkDeposit", objRecord.bitLinkDeposit));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkPrePay", objRecord.bitLinkPrePay));
                    cmd.Parameters.Add(new SqlParameter("@strField1", objRecord.strField1));
                    cmd.Parameters.Add(new SqlParameter("@strField2", objRecord.strField2));
                    cmd.Parameters.Add(new SqlParameter("@strField3", objRecord.strField3));
                    cmd.Parameters.Add(new SqlParameter("@strField4", objRecord.strField4));
                    cmd.Parameters.Add(new SqlParameter("@strField5", objRecord.strField5));
                    cmd.Parameters.Add(new SqlParameter("@strField6", objRecord.strField6));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkExc", objRecord.bitLinkExc));
                    cmd.Parameters.Add(new SqlParameter("@bitAllowCenters", objRecord.bitAllowCenters));
                    cmd.Parameters.Add(new SqlParameter("@intCheqNumber", objRecord.intCheqNumber));
                    // As with inserts, the currency display values are not sent, so editing them
                    // on objRecord changes nothing in the database.
                    cmd.Parameters.Add(new SqlParameter("@strCurrency", objRecord.strCurrency));
                    cmd.Parameters.Add(new SqlParameter("@decOpenBalanceF", objRecord.decOpenBalanceF));
                    cmd.Parameters.Add(new SqlParameter("@decBalanceF", objRecord.decBalanceF));
                    cmd.Parameters.Add(new SqlParameter("@decLYOpenBalanceF", objRecord.decLYOpenBalanceF));
                    cmd.Parameters.Add(new SqlParameter("@decLYEndBalanceF", objRecord.decLYEndBalanceF));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkGRV", objRecord.bitLinkGRV));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkAddCost", objRecord.bitLinkAddCost));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkDelAdvice", objRecord.bitLinkDelAdvice));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkWIP", objRecord.bitLinkWIP));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkManStandardCost", objRecord.bitLinkManStandardCost));
                    // ExecuteNonQuery returns the number of affected rows, which is not kept; an
                    // update matching no row completes without error.
                    cmd.ExecuteNonQuery();
                }
            }
        }

        /// <summary>
        /// Runs DeletetblAccounts with intGLNumber as its only parameter, so every other property
        /// of objRecord is ignored and a partly filled object with just that value set is enough. A
        /// null objRecord throws NullReferenceException after the connection opens.
        /// </summary>
        public void DeletetblAccounts(tblAccounts objRecord)
        {
            ConnectionStringSettings cnnString = ConfigurationManager.ConnectionStrings["ProvString"];
            using (SqlConnection cnn = new SqlConnection(staticSettings.CnnString))
            {
                // The connection opens before the parameter is read, so a missing server or a null
                // objRecord both fail only after this point.
                cnn.Open();
                using (SqlCommand cmd = cnn.CreateCommand())
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.CommandText = "[DeletetblAccounts]";
                    // Only this value reaches the procedure; on a record from the readers a NULL
                    // key will already have been turned into "".
                    cmd.Parameters.Add(new SqlParameter("@intGLNumber", objRecord.intGLNumber));
                    // The affected-row count is discarded, so deleting a key that does not exist
                    // returns normally.
                    cmd.ExecuteNonQuery();
                }
            }
        }

        /// <summary>
        /// Runs AddUpdatetblAccounts, which receives the same 47 parameters as the insert and
        /// update, and returns the procedure's scalar result as an int in the same way
        /// InserttblAccounts does. Whether a given call inserts or updates is decided by the
        /// procedure, not by this method. If the procedure selects no row, the result is 0.
        /// </summary>
        public int UpserttblAccounts(tblAccounts objRecord)
        {
            // Starts at 0 so that a procedure which returns no rows gives 0 to the caller.
            int strReturn = 0;
            ConnectionStringSettings cnnString = ConfigurationManager.ConnectionStrings["ProvString"];
            // Each upsert is a single call on its own connection; the choice between insert and
            // update happens inside the one procedure call.
            using (SqlConnection cnn = new SqlConnection(staticSettings.CnnString))
            {
                cnn.Open();
                using (SqlCommand cmd = cnn.CreateCommand())
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    // The procedure name differs from the insert's, but the parameters built below
                    // are identical, so both procedures must accept the same set of names.
                    cmd.CommandText = "[AddUpdatetblAccounts]";
                    cmd.Parameters.Add(new SqlParameter("@intGLNumber", objRecord.intGLNumber));
                    cmd.Parameters.Add(new SqlParameter("@strDesc", objRecord.strDesc));
                    cmd.Parameters.Add(new SqlParameter("@intAccType", objRecord.intAccType));
                    cmd.Parameters.Add(new SqlParameter("@intGroupCode", objRecord.intGroupCode));
                    cmd.Parameters.Add(new SqlParameter("@intAccClass", objRecord.intAccClass));
                    cmd.Parameters.Add(new SqlParameter("@bitInactive", objRecord.bitInactive));
                    // Balances and flags pass through unchanged, exactly as in the insert and
                    // update.
                    cmd.Parameters.Add(new SqlParameter("@decOpenBalance", objRecord.decOpenBalance));
                    cmd.Parameters.Add(new SqlParameter("@decBalance", objRecord.decBalance));
                    cmd.Parameters.Add(new SqlParameter("@decLYOpenBalance", objRecord.decLYOpenBalance));
                    cmd.Parameters.Add(new SqlParameter("@decLYEndBalance", objRecord.decLYEndBalance));
                    cmd.Parameters.Add(new SqlParameter("@bitBank", objRecord.bitBank));
                    cmd.Parameters.Add(new SqlParameter("@bitRecon", objRecord.bitRecon));
                    cmd.Parameters.Add(new SqlParameter("@bitInventory", objRecord.bitInventory));
                    cmd.Parameters.Add(new SqlParameter("@bitBudget", objRecord.bitBudget));
                    cmd.Parameters.Add(new SqlParameter("@bitUsed", objRecord.bitUsed));
                    cmd.Parameters.Add(new SqlParameter("@bitUsedLY", objRecord.bitUsedLY));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkREarnings", objRecord.bitLinkREarnings));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkCEarnings", objRecord.bitLinkCEarnings));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkAP", objRecord.bitLinkAP));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkPurDisc", objRecord.bitLinkPurDisc));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkAR", objRecord.bitLinkAR));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkSalesDisc", objRecord.bitLinkSalesDisc));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkAssCosts", objRecord.bitLinkAssCosts));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkAdjWriteOff", objRecord.bitLinkAdjWriteOff));
                    cmd.Parameters.Add(new SqlParameter("@bitIsLinkedAccount", objRecord.bitIsLinkedAccount));
                    cmd.Parameters.Add(new SqlParameter("@bitDefBank", objRecord.bitDefBank));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkDeposit", objRecord.bitLinkDeposit));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkPrePay", objRecord.bitLinkPrePay));
                    cmd.Parameters.Add(new SqlParameter("@strField1", objRecord.strField1));
                    cmd.Parameters.Add(new SqlParameter("@strField2", objRecord.strField2));
                    cmd.Parameters.Add(new SqlParameter("@strField3", objRecord.strField3));
                    cmd.Parameters.Add(new SqlParameter("@strField4", objRecord.strField4));
                    cmd.Parameters.Add(new SqlParameter("@strField5", objRecord.strField5));
                    cmd.Parameters.Add(new SqlParameter("@strField6", objRecord.strField6));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkExc", objRecord.bitLinkExc));
                    cmd.Parameters.Add(new SqlParameter("@bitAllowCenters", objRecord.bitAllowCenters));
                    cmd.Parameters.Add(new SqlParameter("@intCheqNumber", objRecord.intCheqNumber));
                    // strCurrency is again the last currency-related value sent; the display
                    // values are not passed.
                    cmd.Parameters.Add(new SqlParameter("@strCurrency", objRecord.strCurrency));
                    cmd.Parameters.Add(new SqlParameter("@decOpenBalanceF", objRecord.decOpenBalanceF));
                    cmd.Parameters.Add(new SqlParameter("@decBalanceF", objRecord.decBalanceF));
                    cmd.Parameters.Add(new SqlParameter("@decLYOpenBalanceF", objRecord.decLYOpenBalanceF));
                    cmd.Parameters.Add(new SqlParameter("@decLYEndBalanceF", objRecord.decLYEndBalanceF));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkGRV", objRecord.bitLinkGRV));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkAddCost", objRecord.bitLinkAddCost));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkDelAdvice", objRecord.bitLinkDelAdvice));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkWIP", objRecord.bitLinkWIP));
                    cmd.Parameters.Add(new SqlParameter("@bitLinkManStandardCost", objRecord.bitLinkManStandardCost));
                    // Only the first column of the first returned row is kept; any further rows or
                    // result sets from the procedure are ignored.
                    object result = cmd.ExecuteScalar();
                    // A null result, meaning no rows, leaves the return value at 0.
                    if (result != null)
                    {
                        // Converted with the same rules as in InserttblAccounts: a decimal 3.5
                        // becomes 4 by rounding to the nearest even number, and a string that does
                        // not parse as a number throws FormatException.
                        strReturn = Convert.ToInt32(result);
                    }
                }
            }
            // Returned once all resources are released; the caller receives only this int, not an
            // updated record.
            return strReturn;
        }
    }
}
