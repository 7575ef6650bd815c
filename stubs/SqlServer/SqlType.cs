// Stand-in for Microsoft SQL Server: the T-SQL data types, how their values are kept in SQLite
// and how they travel in TDS.
using System.Globalization;
using System.Numerics;
using System.Text;
using System.Text.RegularExpressions;

namespace SqlServerStandIn;

/// <summary>
/// Models T-SQL data types over a SQLite store. Parse reads declared type names, and Kind groups
/// them. ToStorage turns any value into the long, double, string, byte[] or null kept in SQLite.
/// WriteTypeInfo and WriteValue send columns over TDS, and WriteValue runs ToStorage first, so what
/// goes on the wire is built from the stored form. ReadTypeInfo and ReadValue decode RPC parameters
/// and table-valued parameter rows. Failed conversions are thrown as SqlError carrying a SQL Server
/// error number.
/// </summary>
enum Kind { Int, Bit, Decimal, Money, Float, String, Date, Guid, Binary }

sealed class SqlType
{
    public string Name;
    public int Length;          // characters or bytes, -1 = max, 0 = not given
    public int Precision = 18, Scale;

    public SqlType(string name, int length = 0, int precision = 18, int scale = 0)
    {
        Name = name.ToLowerInvariant(); Length = length; Precision = precision; Scale = scale;
        if (Name == "money") { Precision = 19; Scale = 4; }
        if (Name == "smallmoney") { Precision = 10; Scale = 4; }
    }

    public static readonly SqlType Int = new("int"), BigInt = new("bigint"), Bit = new("bit"), Float = new("float"),
        NVarChar = new("nvarchar", 4000), DateTime = new("datetime"), Guid = new("uniqueidentifier"),
        VarBinary = new("varbinary", -1), Identity = new("numeric", 0, 38, 0), SysName = new("nvarchar", 128);

    public Kind Kind => Name switch
    {
        "int" or "bigint" or "smallint" or "tinyint" or "integer" => Kind.Int,
        "bit" => Kind.Bit,
        "decimal" or "numeric" or "dec" => Kind.Decimal,
        "money" or "smallmoney" => Kind.Money,
        "float" or "real" or "double" => Kind.Float,
        "datetime" or "smalldatetime" or "date" or "datetime2" or "datetimeoffset" => Kind.Date,
        "uniqueidentifier" => Kind.Guid,
        "varbinary" or "binary" or "image" or "timestamp" or "rowversion" or "blob" => Kind.Binary,
        _ => Kind.String,
    };

    public static readonly Dictionary<string, int> TypeIds = new()
    {
        ["image"] = 34, ["text"] = 35, ["uniqueidentifier"] = 36, ["date"] = 40, ["time"] = 41, ["datetime2"] = 42, ["datetimeoffset"] = 43,
        ["tinyint"] = 48, ["smallint"] = 52, ["int"] = 56, ["smalldatetime"] = 58, ["real"] = 59, ["money"] = 60, ["datetime"] = 61,
        ["float"] = 62, ["ntext"] = 99, ["bit"] = 104, ["decimal"] = 106, ["numeric"] = 108, ["smallmoney"] = 122, ["bigint"] = 127,
        ["varbinary"] = 165, ["varchar"] = 167, ["binary"] = 173, ["char"] = 175, ["timestamp"] = 189, ["nvarchar"] = 231, ["nchar"] = 239, ["xml"] = 241,
    };

    public bool IsNumeric => Kind is Kind.Int or Kind.Bit or Kind.Decimal or Kind.Money or Kind.Float;

    /// <summary>Reads a declared type such as "NVARCHAR(50)", "decimal(18, 2)" or SQLite's "INTEGER".</summary>
    public static SqlType Parse(string text)
    {
        if (string.IsNullOrWhiteSpace(text)) return null;
        var m = Regex.Match(text.Trim(), @"^\[?([A-Za-z_][A-Za-z0-9_ ]*?)\]?\s*(?:\(\s*(max|-1|\d+)\s*(?:,\s*(\d+)\s*)?\))?$", RegexOptions.IgnoreCase);
        if (!m.Success) return null;
        string name = m.Groups[1].Value.Trim().ToLowerInvariant();
        if (name == "integer") name = "int";
        if (name == "sysname") return SysName;
        if (name == "text" && text.Trim().Equals("TEXT", StringComparison.Ordinal)) return new SqlType("nvarchar", -1);
        if (name == "real" && text.Trim() == "REAL") return Float;
        if (name == "blob") return VarBinary;
        var t = new SqlType(name);
        if (m.Groups[2].Success)
        {
            if (m.Groups[2].Value.Equals("max", StringComparison.OrdinalIgnoreCase) || m.Groups[2].Value == "-1") t.Length = -1;
            else if (t.Kind is Kind.Decimal) { t.Precision = int.Parse(m.Groups[2].Value); t.Scale = m.Groups[3].Success ? int.Parse(m.Groups[3].Value) : 0; }
            else if (t.Kind is Kind.String or Kind.Binary) t.Length = int.Parse(m.Groups[2].Value);
        }
        else if (t.Kind is Kind.String or Kind.Binary && (name is "ntext" or "text" or "image" or "xml")) t.Length = -1;
        return t;
    }

    public override string ToString()
    {
        string n = Name.ToUpperInvariant();
        if (Kind == Kind.Decimal) return $"{n}({Precision},{Scale})";
        if (Kind is Kind.String or Kind.Binary && Length != 0 && Name is not ("ntext" or "text" or "image" or "xml"))
            return Length < 0 ? n + "(-1)" : $"{n}({Length})";
        return n;
    }

    // ---------------- values as kept in SQLite: long, double, string, byte[] or null ----------------

    public const string DateFormat = "yyyy-MM-dd HH:mm:ss.fff";
    static readonly string[] DateFormats = { DateFormat, "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd", "yyyyMMdd",
        "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-ddTHH:mm:ss.fff", "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "yyyyMMdd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.FFFFFFF",
        "MM/dd/yyyy", "M/d/yyyy", "MM/dd/yyyy HH:mm:ss", "M/d/yyyy H:mm:ss", "M/d/yyyy h:mm:ss tt", "yyyy/MM/dd", "dd MMM yyyy", "MMM dd yyyy", "MMM d yyyy h:mmtt", "HH:mm:ss", "HH:mm" };

    public static bool TryParseDate(string s, out DateTime d)
    {
        s = s.Trim();
        if (System.DateTime.TryParseExact(s, DateFormats, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, out d))
        {
            if (s.Length <= 8 && s.Contains(':')) d = new DateTime(1900, 1, 1) + d.TimeOfDay;
            return true;
        }
        return System.DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, out d);
    }

    public static string FormatDate(DateTime d) => d.ToString(DateFormat, CultureInfo.InvariantCulture);

    public static bool LooksLikeDate(string s) => s.Length == 23 && s[4] == '-' && s[10] == ' ' && s[19] == '.' && TryParseDate(s, out _);

    /// <summary>Turns any value into the form this type keeps in SQLite.</summary>
    public object ToStorage(object v)
    {
        if (v == null || v is DBNull) return null;
        switch (Kind)
        {
            case Kind.Int:
            {
                long l = v switch
                {
                    long x => x, int x => x, short x => x, byte x => x, bool b => b ? 1 : 0,
                    double x => (long)Math.Truncate(x), decimal x => (long)Math.Truncate(x), float x => (long)x,
                    string s => ParseLong(s),
                    DateTime dt => (long)(dt - new DateTime(1900, 1, 1)).TotalDays,
                    _ => Convert.ToInt64(v, CultureInfo.InvariantCulture),
                };
                if (Name == "tinyint" && (l < 0 || l > 255) || Name == "smallint" && (l < short.MinValue || l > short.MaxValue) || Name == "int" && (l < int.MinValue || l > int.MaxValue))
                    throw new SqlError(8115, $"Arithmetic overflow error converting expression to data type {Name}.");
                return l;
            }
            case Kind.Bit:
                return v switch
                {
                    string s => s.Trim().Equals("true", StringComparison.OrdinalIgnoreCase) ? 1L : s.Trim().Equals("false", StringComparison.OrdinalIgnoreCase) ? 0L : ParseDouble(s) != 0 ? 1L : 0L,
                    bool b => b ? 1L : 0L,
                    _ => Convert.ToDouble(v, CultureInfo.InvariantCulture) != 0 ? 1L : 0L,
                };
            case Kind.Decimal:
            case Kind.Money:
            {
                // Decimal and money values are kept here as a long or a double rounded to at most
                // 15 places, so digits beyond double precision are lost and no overflow is raised
                // for the declared precision. SQL Server keeps decimal exact to 38 digits and
                // raises error 8115 on such overflow. An empty string also gives 0 here, where SQL
                // Server fails to convert it to numeric.
                double d = v switch { string s => ParseDouble(s), bool b => b ? 1 : 0, DateTime dt => (dt - new DateTime(1900, 1, 1)).TotalDays, _ => Convert.ToDouble(v, CultureInfo.InvariantCulture) };
                d = Math.Round(d, Math.Min(Scale, 15), MidpointRounding.AwayFromZero);
                if (d == Math.Floor(d) && Math.Abs(d) < 9e15) return (long)d;
                return d;
            }
            case Kind.Float:
                return v switch { string s => ParseDouble(s), bool b => b ? 1.0 : 0.0, _ => Convert.ToDouble(v, CultureInfo.InvariantCulture) };
            case Kind.Date:
            {
                // Every date type is kept as millisecond text. datetime is not rounded to SQL
                // Server's 1/300-second steps, datetime2 loses its sub-millisecond digits, and a
                // DateTimeOffset keeps its clock time without the offset. No range check is made,
                // unlike SQL Server, which limits datetime to the years from 1753.
                DateTime d;
                switch (v)
                {
                    case DateTime x: d = x; break;
                    case DateTimeOffset x: d = x.DateTime; break;
                    case string s: if (!TryParseDate(s, out d)) throw new SqlError(241, "Conversion failed when converting date and/or time from character string."); break;
                    case long l: d = new DateTime(1900, 1, 1).AddDays(l); break;
                    case double x: d = new DateTime(1900, 1, 1).AddDays(x); break;
                    default: d = Convert.ToDateTime(v, CultureInfo.InvariantCulture); break;
                }
                if (Name == "date") d = d.Date;
                if (Name == "smalldatetime") d = new DateTime(d.Year, d.Month, d.Day, d.Hour, d.Minute, 0).AddMinutes(d.Second >= 30 ? 1 : 0);
                return FormatDate(d);
            }
            case Kind.Guid:
                return v switch
                {
                    Guid g => g.ToString().ToUpperInvariant(),
                    byte[] b when b.Length == 16 => new Guid(b).ToString().ToUpperInvariant(),
                    _ => System.Guid.TryParse(Convert.ToString(v, CultureInfo.InvariantCulture).Trim(), out var g)
                        ? g.ToString().ToUpperInvariant()
                        : throw new SqlError(8169, "Conversion failed when converting from a character string to uniqueidentifier."),
                };
            case Kind.Binary:
                return v switch
                {
                    byte[] b => b,
                    string s => Encoding.Latin1.GetBytes(s),
                    long l => BitConverter.GetBytes((int)l).Reverse().ToArray(),
                    Guid g => g.ToByteArray(),
                    _ => Encoding.Latin1.GetBytes(Convert.ToString(v, CultureInfo.InvariantCulture)),
                };
            default:
            {
                string s = v switch
                {
                    string x => x,
                    double x => FormatDouble(x),
                    bool b => b ? "1" : "0",
                    DateTime dt => FormatDate(dt),
                    byte[] b => Encoding.Latin1.GetString(b),
                    Guid g => g.ToString().ToUpperInvariant(),
                    decimal x => x.ToString(CultureInfo.InvariantCulture),
                    _ => Convert.ToString(v, CultureInfo.InvariantCulture),
                };
                if (Name is "char" or "nchar" && Length > 0 && s.Length < Length) s = s.PadRight(Length);
                if (Length > 0 && s.Length > Length) s = s.Substring(0, Length);
                return s;
            }
        }
    }

    public static string FormatDouble(double x) =>
        x == Math.Floor(x) && Math.Abs(x) < 1e15 ? ((long)x).ToString(CultureInfo.InvariantCulture) : x.ToString("0.############", CultureInfo.InvariantCulture);

    static long ParseLong(string s)
    {
        s = s.Trim();
        if (s.Length == 0) return 0;
        if (long.TryParse(s, NumberStyles.Integer, CultureInfo.InvariantCulture, out long l)) return l;
        throw new SqlError(245, $"Conversion failed when converting the varchar value '{s}' to data type int.");
    }

    static double ParseDouble(string s)
    {
        s = s.Trim();
        if (s.Length == 0) return 0;
        if (double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, out double d)) return d;
        throw new SqlError(8114, $"Error converting data type varchar to numeric.");
    }

    /// <summary>The SqlType that best describes a value of unknown type.</summary>
    public static SqlType OfValue(object v) => v switch
    {
        long l => l is >= int.MinValue and <= int.MaxValue ? Int : BigInt,
        int => Int, short => new SqlType("smallint"), byte => new SqlType("tinyint"), bool => Bit,
        double or float => Float,
        decimal => new SqlType("decimal", 0, 38, 4),
        System.DateTime => DateTime,
        System.Guid => Guid,
        byte[] => VarBinary,
        _ => NVarChar,
    };

    // ---------------- TDS ----------------

    bool IsPlp(int maxChars) => Length < 0 || maxChars > 4000 || Length > 4000;

    public void WriteTypeInfo(TdsWriter w, int maxLength)
    {
        switch (Kind)
        {
            case Kind.Int:
                w.Byte(0x26); w.Byte((byte)IntSize); break;
            case Kind.Bit:
                w.Byte(0x68); w.Byte(1); break;
            case Kind.Float:
                w.Byte(0x6D); w.Byte((byte)(Name == "real" ? 4 : 8)); break;
            case Kind.Money:
                w.Byte(0x6E); w.Byte(8); break;
            case Kind.Decimal:
                w.Byte(0x6A); w.Byte(17); w.Byte((byte)Precision); w.Byte((byte)Scale); break;
            case Kind.Date:
                // All date kinds go out as an 8-byte DATETIMN, where SQL Server sends date,
                // datetime2 and datetimeoffset columns in their own TDS types to clients of TDS
                // 7.3 and later.
                w.Byte(0x6F); w.Byte(8); break;
            case Kind.Guid:
                w.Byte(0x24); w.Byte(16); break;
            case Kind.Binary:
                w.Byte(0xA5); w.UShort(IsPlp(maxLength) ? 0xFFFF : 8000); break;
            case Kind.String when Name == "xml":
                w.Byte(0xF1); w.Byte(0); break;
            // varchar, char and the other string kinds go out as UTF-16 NVARCHAR with one fixed
            // collation, where SQL Server sends varchar and char in their own single-byte types.
            default:
                w.Byte(0xE7);
                w.UShort(IsPlp(maxLength) ? 0xFFFF : Math.Max(2, 2 * Math.Max(Length, maxLength)));
                w.Bytes(TdsWriter.Collation);
                break;
        }
    }

    int IntSize => Name switch { "tinyint" => 1, "smallint" => 2, "bigint" => 8, _ => 4 };
    byte DecimalSize => (byte)(Precision <= 9 ? 5 : Precision <= 19 ? 9 : Precision <= 28 ? 13 : 17);

    public void WriteValue(TdsWriter w, object v, int maxLength)
    {
        v = v == null ? null : ToStorage(v);
        switch (Kind)
        {
            case Kind.Int:
                if (v == null) { w.Byte(0); break; }
                long l = (long)v;
                w.Byte((byte)IntSize);
                switch (IntSize) { case 1: w.Byte((byte)l); break; case 2: w.UShort((int)l); break; case 4: w.Int((int)l); break; default: w.Long(l); break; }
                break;
            case Kind.Bit:
                if (v == null) w.Byte(0); else { w.Byte(1); w.Byte((byte)(long)v); }
                break;
            case Kind.Float:
                if (v == null) w.Byte(0);
                else if (Name == "real") { w.Byte(4); w.Bytes(BitConverter.GetBytes((float)(double)v)); }
                else { w.Byte(8); w.Bytes(BitConverter.GetBytes((double)v)); }
                break;
            case Kind.Money:
                if (v == null) { w.Byte(0); break; }
                long m = (long)Math.Round(Convert.ToDecimal(v, CultureInfo.InvariantCulture) * 10000m);
                w.Byte(8); w.Int((int)(m >> 32)); w.UInt((uint)m);
                break;
            case Kind.Decimal:
            {
                if (v == null) { w.Byte(0); break; }
                decimal d = Math.Round(v is double dd ? (decimal)dd : Convert.ToDecimal(v, CultureInfo.InvariantCulture), Scale, MidpointRounding.AwayFromZero);
                var mag = BigInteger.Abs(new BigInteger(d * (decimal)Math.Pow(10, Scale)));
                int size = DecimalSize;
                var bytes = new byte[size - 1];
                var raw = mag.ToByteArray();
                Buffer.BlockCopy(raw, 0, bytes, 0, Math.Min(raw.Length, bytes.Length));
                w.Byte((byte)size); w.Byte((byte)(d < 0 ? 0 : 1)); w.Bytes(bytes);
                break;
            }
            case Kind.Date:
            {
                if (v == null) { w.Byte(0); break; }
                TryParseDate((string)v, out var dt);
                var baseDate = new DateTime(1900, 1, 1);
                int days = (int)(dt.Date - baseDate).TotalDays;
                uint ticks = (uint)Math.Round(dt.TimeOfDay.TotalMilliseconds * 0.3);
                w.Byte(8); w.Int(days); w.UInt(ticks);
                break;
            }
            case Kind.Guid:
                if (v == null) w.Byte(0); else { w.Byte(16); w.Bytes(System.Guid.Parse((string)v).ToByteArray()); }
                break;
            case Kind.Binary:
                WriteVar(w, v == null ? null : (byte[])v, IsPlp(maxLength));
                break;
            default:
                WriteVar(w, v == null ? null : Encoding.Unicode.GetBytes((string)v), IsPlp(maxLength) || Name == "xml");
                break;
        }
    }

    static void WriteVar(TdsWriter w, byte[] data, bool plp)
    {
        if (!plp)
        {
            if (data == null) w.UShort(0xFFFF); else { w.UShort(data.Length); w.Bytes(data); }
            return;
        }
        if (data == null) { w.Long(-1); return; }
        w.Long(data.Length);
        if (data.Length > 0) { w.Int(data.Length); w.Bytes(data); }
        w.Int(0);
    }

    /// <summary>Reads a parameter's TYPE_INFO and value from an RPC request.</summary>
    public static (SqlType, object) ReadParameter(TdsReader r) => ReadValue(r, ReadTypeInfo(r));

    public sealed class TypeInfo { public byte Tag; public int Max, Precision, Scale; public List<TypeInfo> Columns; public List<bool> Defaults; }

    /// <summary>The rows of a table-valued parameter, in the order of the table type's columns.</summary>
    public sealed class TableRows : List<object[]> { }

    /// <summary>TYPE_INFO as RPC parameters and bulk-load column metadata carry it.</summary>
    public static TypeInfo ReadTypeInfo(TdsReader r)
    {
        var ti = new TypeInfo { Tag = r.Byte() };
        switch (ti.Tag)
        {
            case 0x30: case 0x32: case 0x34: case 0x38: case 0x7F: case 0x3B: case 0x3E: case 0x3C: case 0x7A: case 0x3D: case 0x3A: case 0x28:
                break;
            case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F: case 0x24:
                ti.Max = r.Byte(); break;
            case 0x6A: case 0x6C:
                ti.Max = r.Byte(); ti.Precision = r.Byte(); ti.Scale = r.Byte(); break;
            case 0x29: case 0x2A: case 0x2B:
                ti.Scale = r.Byte(); break;
            case 0xA5: case 0xAD:
                ti.Max = r.UShort(); break;
            case 0xA7: case 0xAF: case 0xE7: case 0xEF:
                ti.Max = r.UShort(); r.Bytes(5); break;
            case 0x22: case 0x23: case 0x63:
                ti.Max = r.Int();
                if (ti.Tag != 0x22) r.Bytes(5);
                break;
            case 0xF1:
                if (r.Byte() != 0) { r.BVarChar(); r.BVarChar(); r.UsVarChar(); }
                break;
            case 0xF3:
            {
                // TVP_TYPE_INFO: database, schema and type name (empty when the client names none),
                // then the column metadata (0xFFFF for a null table) and the optional ordering tokens.
                r.BVarChar(); r.BVarChar(); r.BVarChar();
                ti.Columns = new List<TypeInfo>();
                ti.Defaults = new List<bool>();
                int n = r.UShort();
                if (n != 0xFFFF)
                    for (int i = 0; i < n; i++)
                    {
                        r.UInt();
                        ti.Defaults.Add((r.UShort() & 0x200) != 0);
                        ti.Columns.Add(ReadTypeInfo(r));
                        r.BVarChar();
                    }
                while (r.Data[r.Pos] != 0)
                {
                    byte token = r.Byte();
                    int count = r.UShort();
                    r.Bytes(token == 0x10 ? count * 3 : count * 2);
                }
                r.Byte();
                break;
            }
            // Types this reader lacks, such as sql_variant, end the request with error 8016 here,
            // while SQL Server accepts them as RPC parameters.
            default:
                throw new SqlError(8016, $"The incoming tabular data stream (TDS) protocol stream is incorrect. Type 0x{ti.Tag:X2} is not supported.");
        }
        return ti;
    }

    public static (SqlType, object) ReadValue(TdsReader r, TypeInfo ti)
    {
        byte t = ti.Tag;
        switch (t)
        {
            case 0xF3:
            {
                var rows = new TableRows();
                while (r.Byte() == 0x01)
                {
                    var row = new object[ti.Columns.Count];
                    for (int i = 0; i < row.Length; i++)
                        if (!ti.Defaults[i]) row[i] = ReadValue(r, ti.Columns[i]).Item2;
                    rows.Add(row);
                }
                return (new SqlType("table"), rows);
            }
            case 0x30: return (new SqlType("tinyint"), (long)r.Byte());
            case 0x32: return (Bit, (long)r.Byte());
            case 0x34: return (new SqlType("smallint"), (long)(short)r.UShort());
            case 0x38: return (Int, (long)r.Int());
            case 0x7F: return (BigInt, r.Long());
            case 0x3B: return (new SqlType("real"), (double)BitConverter.ToSingle(r.Bytes(4)));
            case 0x3E: return (Float, BitConverter.ToDouble(r.Bytes(8)));
            case 0x3C: { long hi = r.Int(); long lo = r.UInt(); return (new SqlType("money"), (double)(((hi << 32) | lo) / 10000m)); }
            case 0x7A: return (new SqlType("smallmoney"), r.Int() / 10000.0);
            case 0x3D: return (DateTime, ReadDateTime(r, 8));
            case 0x3A: return (new SqlType("smalldatetime"), ReadDateTime(r, 4));
            case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F: case 0x24:
            {
                int len = r.Byte();
                if (len == 0) return (t switch { 0x26 => ti.Max switch { 1 => new SqlType("tinyint"), 2 => new SqlType("smallint"), 8 => BigInt, _ => Int }, 0x68 => Bit, 0x6D => Float, 0x6E => new SqlType("money"), 0x6F => DateTime, _ => Guid }, null);
                switch (t)
                {
                    case 0x26: return len switch { 1 => (new SqlType("tinyint"), (long)r.Byte()), 2 => (new SqlType("smallint"), (long)(short)r.UShort()), 4 => (Int, (long)r.Int()), _ => (BigInt, r.Long()) };
                    case 0x68: return (Bit, (long)r.Byte());
                    case 0x6D: return len == 4 ? (new SqlType("real"), (double)BitConverter.ToSingle(r.Bytes(4))) : (Float, BitConverter.ToDouble(r.Bytes(8)));
                    case 0x6E:
                        if (len == 4) return (new SqlType("smallmoney"), r.Int() / 10000.0);
                        { long hi = r.Int(); long lo = r.UInt(); return (new SqlType("money"), (double)(((hi << 32) | lo) / 10000m)); }
                    case 0x6F: return (DateTime, ReadDateTime(r, len));
                    default: return (Guid, new Guid(r.Bytes(16)).ToString().ToUpperInvariant());
                }
            }
            case 0x6A: case 0x6C:
            {
                var type = new SqlType("decimal", 0, ti.Precision, ti.Scale);
                int len = r.Byte();
                if (len == 0) return (type, null);
                int sign = r.Byte();
                var mag = new BigInteger(r.Bytes(len - 1).Concat(new byte[] { 0 }).ToArray());
                decimal d = (decimal)mag / (decimal)Math.Pow(10, ti.Scale);
                if (sign == 0) d = -d;
                return (type, type.ToStorage(d));
            }
            case 0x28:
            {
                int len = r.Byte();
                if (len == 0) return (new SqlType("date"), null);
                var b = r.Bytes(3);
                return (new SqlType("date"), FormatDate(new DateTime(1, 1, 1).AddDays(b[0] | b[1] << 8 | b[2] << 16)));
            }
            case 0x29: case 0x2A: case 0x2B:
            {
                int scale = ti.Scale;
                int len = r.Byte();
                var type = t == 0x29 ? new SqlType("time") : new SqlType("datetime2");
                if (len == 0) return (type, null);
                int timeLen = scale <= 2 ? 3 : scale <= 4 ? 4 : 5;
                var tb = r.Bytes(timeLen);
                long units = 0;
                for (int i = timeLen - 1; i >= 0; i--) units = units << 8 | tb[i];
                var time = TimeSpan.FromTicks(units * (long)Math.Pow(10, 7 - scale));
                // time values come back as hh:mm:ss text, so their fractional seconds are dropped.
                // datetime2 and datetimeoffset keep only milliseconds through FormatDate. SQL
                // Server preserves both to the declared scale.
                if (t == 0x29) return (type, time.ToString(@"hh\:mm\:ss"));
                var b = r.Bytes(3);
                var dt = new DateTime(1, 1, 1).AddDays(b[0] | b[1] << 8 | b[2] << 16) + time;
                if (t == 0x2B) dt = dt.AddMinutes((short)r.UShort());
                return (DateTime, FormatDate(dt));
            }
            case 0xA5: case 0xAD: case 0xA7: case 0xAF: case 0xE7: case 0xEF:
            {
                int max = ti.Max;
                bool chars = t is 0xA7 or 0xAF or 0xE7 or 0xEF;
                var type = t switch { 0xA5 => new SqlType("varbinary", max == 0xFFFF ? -1 : max), 0xAD => new SqlType("binary", max), 0xA7 => new SqlType("varchar", max == 0xFFFF ? -1 : max), 0xAF => new SqlType("char", max), 0xE7 => new SqlType("nvarchar", max == 0xFFFF ? -1 : max / 2), _ => new SqlType("nchar", max / 2) };
                byte[] data = max == 0xFFFF ? ReadPlp(r) : ReadUShortData(r);
                if (data == null) return (type, null);
                return (type, !chars ? data : t is 0xE7 or 0xEF ? Encoding.Unicode.GetString(data) : Encoding.Latin1.GetString(data));
            }
            case 0x22: case 0x23: case 0x63:
            {
                var type = t == 0x22 ? new SqlType("image", -1) : t == 0x23 ? new SqlType("text", -1) : new SqlType("ntext", -1);
                int len = r.Int();
                if (len < 0) return (type, null);
                var data = r.Bytes(len);
                return (type, t == 0x22 ? data : t == 0x63 ? Encoding.Unicode.GetString(data) : Encoding.Latin1.GetString(data));
            }
            default:
            {
                var data = ReadPlp(r);
                return (new SqlType("xml", -1), data == null ? null : Encoding.Unicode.GetString(data));
            }
        }
    }

    static string ReadDateTime(TdsReader r, int len)
    {
        if (len == 4) { int days = r.UShort(); int mins = r.UShort(); return FormatDate(new DateTime(1900, 1, 1).AddDays(days).AddMinutes(mins)); }
        int d = r.Int(); uint ticks = r.UInt();
        return FormatDate(new DateTime(1900, 1, 1).AddDays(d).AddMilliseconds(Math.Round(ticks / 0.3)));
    }

    static byte[] ReadUShortData(TdsReader r)
    {
        int len = r.UShort();
        return len == 0xFFFF ? null : r.Bytes(len);
    }

    static byte[] ReadPlp(TdsReader r)
    {
        long total = r.Long();
        if (total == -1) return null;
        var ms = new MemoryStream();
        while (true)
        {
            int chunk = r.Int();
            if (chunk == 0) break;
            ms.Write(r.Bytes(chunk));
        }
        return ms.ToArray();
    }
}

/// <summary>An error the server reports to the client as an ERROR token.</summary>
sealed class SqlError : Exception
{
    public readonly int Number;
    public readonly byte Class;
    public readonly byte State;
    public SqlError(int number, string message, byte cls = 16, byte state = 1) : base(message) { Number = number; Class = cls; State = state; }
}
