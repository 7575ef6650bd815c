/*
 * Turns parameterized SqlCommand objects into plain SQL text by replacing each parameter name in
 * the command text with a literal built from its value and SqlDbType. ExecuteReader does this for
 * queries and keeps each resulting DataTable in InteropHelper.CachedReaders, keyed by the expanded
 * text, so a repeated query with the same values is answered from that table. ClearSQLS empties
 * that shared cache. ExecuteNonQuery instead appends each expanded statement to a per-instance
 * batch and remembers the first command's connection. RealExecute then joins the batch into one
 * command, so at least one ExecuteNonQuery call must come before it to supply the connection.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Resources;


namespace Palladium.Controls
{
    public class JSqlCommand
    {
        /// <summary>
        /// Statements queued by ExecuteNonQuery in call order; the first entry is the nocount
        /// prefix, and RealExecute empties the list after joining it.
        /// </summary>
        private List<string> sqls = new List<string>();
        /// <summary>
        /// Connection taken from the first command passed to ExecuteNonQuery; later commands'
        /// connections are ignored, and RealExecute runs the whole batch on this one.
        /// </summary>
        private SqlConnection sc;
        /// <summary>
        /// Empties the shared result cache, so the next ExecuteReader call for any text goes to the
        /// database again.
        /// </summary>
        public static void ClearSQLS()
        {
            InteropHelper.CachedReaders.Clear();
        }
        public static object _lock = new object();

        /// <summary>
        /// Formats any integral value as an invariant-culture Int64 string, so a short 42 becomes
        /// 42; Convert rounds a fractional input, so 3.7 becomes 4, and throws OverflowException
        /// for values outside the Int64 range.
        /// </summary>
        private static string IntegerLiteral(object value)
        {
            return Convert.ToInt64(value).ToString(CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Invariant culture keeps the decimal point a dot whatever the thread culture, so 1234.5m
        /// gives 1234.5 rather than 1234,5 under a culture that uses commas.
        /// </summary>
        private static string DecimalLiteral(object value)
        {
            return Convert.ToDecimal(value).ToString(CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// The R round-trip format keeps enough digits for the inlined literal to parse back to the
        /// same double, and invariant culture forces a dot separator.
        /// </summary>
        private static string FloatLiteral(object value)
        {
            return Convert.ToDouble(value).ToString("R", CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Wraps the text in single quotes and doubles each embedded quote, so O'Neil becomes
        /// 'O''Neil'; a null value throws on ToString.
        /// </summary>
        private static string StringLiteral(object value)
        {
            return "'" + value.ToString().Replace("'", "''") + "'";
        }

        /// <summary>
        /// Byte arrays become a hex literal with the dashes of BitConverter output removed, so
        /// bytes 1 and 171 give 01-AB and then 0x01AB; any other value falls back to a quoted
        /// string literal.
        /// </summary>
        private static string BinaryLiteral(object value)
        {
            byte[] bytes = value as byte[];
            if (bytes == null)
            {
                return StringLiteral(value);
            }
            return "0x" + BitConverter.ToString(bytes).Replace("-", "");
        }

        /// <summary>
        /// Accepts either a Guid or any value whose text parses as one, and returns the hyphenated
        /// default form; unparsable text throws FormatException from Guid.Parse.
        /// </summary>
        private static string GuidLiteral(object value)
        {
            return (value is Guid ? (Guid)value : Guid.Parse(value.ToString())).ToString();
        }


        /// <summary>
        /// Expands the command's parameters into literals, then returns a DataTableReader over the
        /// rows for that exact text, filling the shared cache on a miss and reading from it on a
        /// hit. Each call increments InteropHelper.CallCount, and each hit also increments
        /// CachedReturn.
        /// </summary>
        public static DataTableReader ExecuteReader(SqlCommand scmd)
        {
            {
                InteropHelper.CallCount += 1;
                SqlDataReader sdr = null;
                DataTableReader sdr2 = null;
                string sq = scmd.CommandText;
                SqlConnection thiscon = scmd.Connection;
                // Names are collected with their lengths so that replacement can run
                // longest-first: with @Id and @IdType, replacing @Id first would turn @IdType into
                // the literal followed by Type. A parameter name repeated in the collection makes
                // Dictionary.Add throw.
                Dictionary<string, int> pars = new Dictionary<string, int>();
                foreach (SqlParameter p in scmd.Parameters)
                {
                    pars.Add(p.ParameterName, p.ParameterName.Length);
                }
                // Equal-length names keep their collection order because the LINQ sort is stable;
                // String.Replace substitutes every occurrence, so a name used twice in the text
                // gets the literal in both places.
                foreach (var par in pars.OrderByDescending(x => x.Value))
                {
                    SqlParameter p = scmd.Parameters[par.Key];
                    // The SqlDbType picks the literal form: numbers are unquoted through the
                    // invariant helpers, binaries become hex, and text and most other values are
                    // quoted with doubled apostrophes; a type with no case leaves its parameter
                    // name in the text unchanged.
                    switch (p.SqlDbType)
                    {
                        case SqlDbType.BigInt:
                            sq = sq.Replace(p.ParameterName, IntegerLiteral(p.Value));
                            break;
                        case SqlDbType.Binary:
                            sq = sq.Replace(p.ParameterName, BinaryLiteral(p.Value));
                            break;
                        case SqlDbType.Bit:
                            // Any value Convert.ToBoolean accepts maps to 0 or 1, so true or the
                            // string True gives 1.
                            if (Convert.ToBoolean(p.Value) == false)
                            {
                                sq = sq.Replace(p.ParameterName, 0.ToString());
                            }
                            else
                            {
                                sq = sq.Replace(p.ParameterName, 1.ToString());
                            }
                            break;
                        case SqlDbType.Char:
                            sq = sq.Replace(p.ParameterName, "'" + p.Value.ToString().Replace("'", "''") + "'");
                            break;
                        case SqlDbType.Date:
                            // The value is reparsed from its text and rewritten as year/month/day
                            // with a 24-hour time; fractional seconds and any offset are dropped,
                            // and the slash in the format is the current culture's date separator.
                            sq = sq.Replace(p.ParameterName, "'" + Convert.ToDateTime(p.Value.ToString()).ToString("yyyy/MM/dd HH:mm:ss") + "'");
                            break;
                        case SqlDbType.DateTime:
                            // DateTime is inlined as its ToString text in the current culture,
                            // unlike Date and DateTime2, which are reformatted above and below.
                            sq = sq.Replace(p.ParameterName, "'" + p.Value.ToString().Replace("'", "''") + "'");
                            break;
                        case SqlDbType.DateTime2:
                            sq = sq.Replace(p.ParameterName, "'" + Convert.ToDateTime(p.Value.ToString()).ToString("yyyy/MM/dd HH:mm:ss") + "'");
                            break;
                        case SqlDbType.DateTimeOffset:
                            sq = sq.Replace(p.ParameterName, "'" + Convert.ToDateTime(p.Value.ToString()).ToString("yyyy/MM/dd HH:mm:ss") + "'");
                            break;
                        case SqlDbType.Decimal:
                            sq = sq.Replace(p.ParameterName, DecimalLiteral(p.Value));
                            break;
                        case SqlDbType.Float:
                            sq = sq.Replace(p.ParameterName, FloatLiteral(p.Value));
                            break;
                        case SqlDbType.Image:
                            sq = sq.Replace(p.ParameterName, BinaryLiteral(p.Value));
                            break;
                        case SqlDbType.Int:
                            // An enum value is matched by name against each member of its type and
                            // written as that member's int value, so a member named Closed with
                            // value 3 gives 3. The unboxing cast requires the enum's underlying
                            // type to be int, and a combined flags value whose text matches no
                            // single member leaves the parameter name in place.
                            if (p.Value.GetType().IsEnum)
                            {
                                Array values = Enum.GetValues(p.Value.GetType());
                                foreach (Object value in values)
                                {
                                    if (value.ToString() == p.Value.ToString())
                                    {
                                        sq = sq.Replace(p.ParameterName, (      (int)value   ).ToString());
                                    }
                                }
                            }
                            else
                            {
                                sq = sq.Replace(p.ParameterName, IntegerLiteral(p.Value));
                            }
                           
                            break;
                        case SqlDbType.Money:
                            sq = sq.Replace(p.ParameterName, DecimalLiteral(p.Value));
                            break;
                        case SqlDbType.NChar:
                            sq = sq.Replace(p.ParameterName, "'" + p.Value.ToString().Replace("'", "''") + "'");
                            break;
                        case SqlDbType.NText:
                            sq = sq.Replace(p.ParameterName, "'" + p.Value.ToString().Replace("'", "''") + "'");
                            break;
                        case SqlDbType.NVarChar:
                            sq = sq.Replace(p.ParameterName, "'" + p.Value.ToString().Replace("'", "''") + "'");
                            break;
                        case SqlDbType.Real:
                            sq = sq.Replace(p.ParameterName, FloatLiteral(p.Value));
                            break;
                        case SqlDbType.SmallDateTime:
                            sq = sq.Replace(p.ParameterName, "'" + Convert.ToDateTime(p.Value.ToString()).ToString("yyyy/MM/dd HH:mm:ss") + "'");
                            break;
                        case SqlDbType.SmallInt:
                            sq = sq.Replace(p.ParameterName, IntegerLiteral(p.Value));
                            break;
                        case SqlDbType.SmallMoney:
                            sq = sq.Replace(p.ParameterName, DecimalLiteral(p.Value));
                            break;
                        // Structured and Udt values are written as the quoted text of their
                        // ToString.
                        case SqlDbType.Structured:
                            sq = sq.Replace(p.ParameterName, StringLiteral(p.Value));
                            break;
                        case SqlDbType.Text:
                            sq = sq.Replace(p.ParameterName, "'" + p.Value.ToString().Replace("'", "''") + "'");
                            break;
                        case SqlDbType.Time:
                            sq = sq.Replace(p.ParameterName, "'" + p.Value.ToString().Replace("'", "''") + "'");
                            break;
                        // Timestamp values are written as hex when they are byte arrays, whereas
                        // ExecuteNonQuery quotes their text.
                        case SqlDbType.Timestamp:
                            sq = sq.Replace(p.ParameterName, BinaryLiteral(p.Value));
                            break;
                        case SqlDbType.TinyInt:
                            sq = sq.Replace(p.ParameterName, IntegerLiteral(p.Value));
                            break;
                        case SqlDbType.Udt:
                            sq = sq.Replace(p.ParameterName, StringLiteral(p.Value));
                            break;
                        case SqlDbType.UniqueIdentifier:
                            sq = sq.Replace(p.ParameterName, GuidLiteral(p.Value));
                            break;
                        case SqlDbType.VarBinary:
                            sq = sq.Replace(p.ParameterName, BinaryLiteral(p.Value));
                            break;
                        case SqlDbType.VarChar:
                            sq = sq.Replace(p.ParameterName, "'" + p.Value.ToString().Replace("'", "''") + "'");
                            break;
                        case SqlDbType.Variant:
                            sq = sq.Replace(p.ParameterName, "'" + p.Value.ToString().Replace("'", "''") + "'");
                            break;
                        case SqlDbType.Xml:
                            sq = sq.Replace(p.ParameterName, "'" + p.Value.ToString().Replace("'", "''") + "'");
                            break;
                        default:
                            break;
                    }
                }

                // The fully expanded text is the cache key, so the same statement with different
                // parameter values caches a separate table; this branch runs when the cache holds
                // nothing for this text.
                if (InteropHelper.CachedReaders[sq] == null)
                {

                    // A closed connection is opened here and stays open after the call, since
                    // nothing in this method closes it.
                    if (thiscon.State != ConnectionState.Open)
                    {
                        thiscon.Open();
                    }

                    using (SqlCommand cmd = thiscon.CreateCommand())
                    {

                        cmd.CommandType = CommandType.Text;
                        cmd.CommandText = sq;
                        // The rows come from executing the original parameterized command, while
                        // the expanded text serves only as the cache key.
                        sdr = scmd.ExecuteReader();
                        DataTable dt = new DataTable();
                        // Loading reads every row into memory, so the table can be stored and
                        // replayed later without the database.
                        dt.Load(sdr);
                        sdr2 = dt.CreateDataReader();
                        InteropHelper.CachedReaders.Add(sq, dt);

                    }
                }
                else
                {
                    InteropHelper.CachedReturn += 1;
                    // Each hit builds a new DataTableReader over the cached table, so each caller
                    // gets its own read position.
                    sdr2 = (InteropHelper.CachedReaders[sq] as DataTable).CreateDataReader();
                }

                return sdr2;
            }
        }

        /// <summary>
        /// Expands the command the same way as ExecuteReader but appends the result to the batch
        /// instead of running it. It differs from ExecuteReader in three cases: Date and DateTime
        /// are formatted with invariant culture, NVarChar gets an N prefix, and Timestamp is quoted
        /// text.
        /// </summary>
        public void ExecuteNonQuery(SqlCommand origSql)
        {
           string sq = origSql.CommandText;
           // An empty batch gets the nocount prefix first, so the prefix leads each batch,
           // including one started after RealExecute has cleared the list.
           if (sqls.Count <= 0)
           {
               sqls.Add("Set nocount on;");
            }
           if (sc == null)
           {
               sc = origSql.Connection;
            }
           Dictionary<string, int> pars = new Dictionary<string, int>();
           foreach (SqlParameter pa in origSql.Parameters)
           {
               pars.Add(pa.ParameterName, pa.ParameterName.Length);
           }
           // Longest names are replaced first, so a short name that is a prefix of a longer one
           // cannot overwrite part of it.
           foreach (var par in pars.OrderByDescending(x => x.Value))
           {
               SqlParameter p = origSql.Parameters[par.Key];

                switch (p.SqlDbType)
                {
                    case SqlDbType.BigInt:
                        sq = sq.Replace(p.ParameterName, IntegerLiteral(p.Value));
                        break;
                    case SqlDbType.Binary:
                        sq = sq.Replace(p.ParameterName, BinaryLiteral(p.Value));
                        break;
                    case SqlDbType.Bit:
                        if (Convert.ToBoolean(p.Value) == false)
                        {
                            sq = sq.Replace(p.ParameterName, 0.ToString());
                        }
                        else
                        {
                            sq = sq.Replace(p.ParameterName, 1.ToString());
                        }
                        break;
                    case SqlDbType.Char:
                        sq = sq.Replace(p.ParameterName, "'" + p.Value.ToString().Replace("'", "''") + "'");
                        break;
                    case SqlDbType.Date:
                        // Invariant culture keeps the slashes literal whatever the thread culture;
                        // the other date types below still format with the current culture.
                        sq = sq.Replace(p.ParameterName, "'" + Convert.ToDateTime(p.Value.ToString()).ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture) + "'");
                        break;
                    case SqlDbType.DateTime:
                        sq = sq.Replace(p.ParameterName, "'" + Convert.ToDateTime(p.Value.ToString()).ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture) + "'");
                        break;
                    case SqlDbType.DateTime2:
                        sq = sq.Replace(p.ParameterName, "'" + Convert.ToDateTime(p.Value.ToString()).ToString("yyyy/MM/dd HH:mm:ss") + "'");
                        break;
                    case SqlDbType.DateTimeOffset:
                        sq = sq.Replace(p.ParameterName, "'" + Convert.ToDateTime(p.Value.ToString()).ToString("yyyy/MM/dd HH:mm:ss") + "'");
                        break;
                    case SqlDbType.Decimal:
                        sq = sq.Replace(p.ParameterName, DecimalLiteral(p.Value));
                        break;
                    case SqlDbType.Float:
                        sq = sq.Replace(p.ParameterName, FloatLiteral(p.Value));
                        break;
                    case SqlDbType.Image:
                        sq = sq.Replace(p.ParameterName, BinaryLiteral(p.Value));
                        break;
                    case SqlDbType.Int:
                        if (p.Value.GetType().IsEnum)
                        {
                            Array values = Enum.GetValues(p.Value.GetType());
                            foreach (Object value in values)
                            {
                                if (value.ToString() == p.Value.ToString())
                                {
                                    sq = sq.Replace(p.ParameterName, ((int)value).ToString());
                                }
                            }
                        }
                        else
                        {
                            sq = sq.Replace(p.ParameterName, IntegerLiteral(p.Value));
                        }
                        break;
                    case SqlDbType.Money:
                        sq = sq.Replace(p.ParameterName, DecimalLiteral(p.Value));
                        break;
                    case SqlDbType.NChar:
                        sq = sq.Replace(p.ParameterName, "'" + p.Value.ToString().Replace("'", "''") + "'");
                        break;
                    case SqlDbType.NText:
                        sq = sq.Replace(p.ParameterName, "'" + p.Value.ToString().Replace("'", "''") + "'");
                        break;
                    case SqlDbType.NVarChar:
                        // The N prefix makes the literal Unicode, so O'Neil becomes N'O''Neil'.
                        sq = sq.Replace(p.ParameterName, "N'" + p.Value.ToString().Replace("'", "''") + "'");
                        break;
                    case SqlDbType.Real:
                        sq = sq.Replace(p.ParameterName, FloatLiteral(p.Value));
                        break;
                    case SqlDbType.SmallDateTime:
                        sq = sq.Replace(p.ParameterName, "'" + Convert.ToDateTime(p.Value.ToString()).ToString("yyyy/MM/dd HH:mm:ss") + "'");
                        break;
                    case SqlDbType.SmallInt:
                        sq = sq.Replace(p.ParameterName, IntegerLiteral(p.Value));
                        break;
                    case SqlDbType.SmallMoney:
                        sq = sq.Replace(p.ParameterName, DecimalLiteral(p.Value));
                        break;
                    case SqlDbType.Structured:
                        sq = sq.Replace(p.ParameterName, StringLiteral(p.Value));
                        break;
                    case SqlDbType.Text:
                        sq = sq.Replace(p.ParameterName, "'" + p.Value.ToString().Replace("'", "''") + "'");
                        break;
                    case SqlDbType.Time:
                        sq = sq.Replace(p.ParameterName, "'" + p.Value.ToString().Replace("'", "''") + "'");
                        break;
                    case SqlDbType.Timestamp:
                        // Timestamp is quoted as text here instead of going through BinaryLiteral.
                        sq = sq.Replace(p.ParameterName, "'" + p.Value.ToString().Replace("'", "''") + "'");
                        break;
                    case SqlDbType.TinyInt:
                        sq = sq.Replace(p.ParameterName, IntegerLiteral(p.Value));
                        break;
                    case SqlDbType.Udt:
                        sq = sq.Replace(p.ParameterName, StringLiteral(p.Value));
                        break;
                    case SqlDbType.UniqueIdentifier:
                        sq = sq.Replace(p.ParameterName, GuidLiteral(p.Value));
                        break;
                    case SqlDbType.VarBinary:
                        sq = sq.Replace(p.ParameterName, BinaryLiteral(p.Value));
                        break;
                    case SqlDbType.VarChar:
                        sq = sq.Replace(p.ParameterName, "'" + p.Value.ToString().Replace("'", "''") + "'");
                        break;
                    case SqlDbType.Variant:
                        sq = sq.Replace(p.ParameterName, "'" + p.Value.ToString().Replace("'", "''") + "'");
                        break;
                    case SqlDbType.Xml:
                        sq = sq.Replace(p.ParameterName, "'" + p.Value.ToString().Replace("'", "''") + "'");
                        break;
                    default:
                        break;
                }

            }
            // Each statement ends with a semicolon, and RealExecute adds a newline after each, so
            // no statement runs into the next.
            sqls.Add(sq + ";");

        }
        /// <summary>
        /// Sends every queued statement as one text batch on the remembered connection, within
        /// trans, which must belong to that connection. The queue is cleared before execution, so a
        /// failed batch is not resent by a later call, and the exception reaches the caller.
        /// </summary>
        public void RealExecute(SqlTransaction trans)
        {
            if (sc.State != ConnectionState.Open)
            {
                sc.Open();
            }

            using (SqlCommand cmd = sc.CreateCommand())
            {
                cmd.CommandType = CommandType.Text;
                cmd.Transaction = trans;
                // Joining gives Set nocount on; on the first line followed by one queued statement
                // per line.
                foreach (string s in sqls)
                {
                    cmd.CommandText += s + Environment.NewLine;
                }
                sqls.Clear();

                try
                {
                    cmd.ExecuteNonQuery();
                    return;
                }
                catch (Exception ex)
                {
                    throw ex;
                }
            }
        }
    } }
