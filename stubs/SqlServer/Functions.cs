// Stand-in for Microsoft SQL Server: the T-SQL built-in functions, the case-insensitive collation
// and LIKE, registered as SQLite functions on each session's connection.
using System.Collections.Concurrent;
using System.Globalization;
using System.Text;
using System.Text.RegularExpressions;

namespace SqlServerStandIn;

/// <summary>
/// Registers the T-SQL built-ins on a session's SQLite connection: a TSQL collation that ignores
/// case, kana type, width and trailing blanks; LIKE with and without ESCAPE, built on cached
/// regular expressions; and the tsql_* scalar functions. Every function first turns DBNull into
/// null, and a SqlError it throws is stored in the session's PendingError before SQLite sees the
/// failure. Values arrive as long, double, string or byte[], and dates travel as text that is
/// parsed back for date arithmetic.
/// </summary>
static class Functions
{
    static readonly CompareInfo Compare = CultureInfo.InvariantCulture.CompareInfo;
    const CompareOptions CI = CompareOptions.IgnoreCase | CompareOptions.IgnoreKanaType | CompareOptions.IgnoreWidth;

    public static void Register(Session s)
    {
        var c = s.Conn;
        c.CreateCollation("TSQL", (x, y) => Compare.Compare(x.TrimEnd(' '), y.TrimEnd(' '), CI));
        c.CreateFunction<object, object, object>("like", (p, v) => Like(N(p), N(v), null), true);
        c.CreateFunction<object, object, object, object>("like", (p, v, e) => Like(N(p), N(v), N(e) as string), true);

        void F(string name, Func<object[], object> f, bool deterministic = true) =>
            c.CreateFunction(name, (object[] args) =>
            {
                for (int i = 0; i < args.Length; i++) args[i] = N(args[i]);
                try { return f(args); }
                catch (SqlError e) { s.PendingError = e; throw; }
            }, deterministic);

        F("tsql_add", a => Add(a[0], a[1]));
        F("tsql_sub", a => Sub(a[0], a[1]));
        F("tsql_div", a => Div(a[0], a[1]));
        F("tsql_convert", a => ConvertTo((string)a[0], a[1], a[2], false));
        F("tsql_try_convert", a => ConvertTo((string)a[0], a[1], a[2], true));
        F("tsql_len", a => a[0] == null ? null : (long)Str(a[0]).TrimEnd(' ').Length);
        // Any long gives 8 here, where SQL Server gives 4 for an int, 2 for a smallint and 1 for a
        // tinyint. Any string counts two bytes per character, where SQL Server counts a varchar at
        // one.
        F("tsql_datalength", a => a[0] switch { null => null, string x => (long)x.Length * 2, byte[] b => (long)b.Length, long => 8L, _ => 8L });
        F("tsql_substring", a =>
        {
            if (a[0] == null || a[1] == null || a[2] == null) return null;
            string x = Str(a[0]);
            long start = L(a[1]), len = L(a[2]);
            if (len < 0) throw new SqlError(537, "Invalid length parameter passed to the LEFT or SUBSTRING function.");
            long from = Math.Max(start, 1), to = Math.Min(start + len, x.Length + 1);
            return to <= from ? "" : x.Substring((int)from - 1, (int)(to - from));
        });
        F("tsql_charindex", a =>
        {
            if (a[0] == null || a[1] == null) return null;
            string find = Str(a[0]), x = Str(a[1]);
            int start = a.Length > 2 && a[2] != null ? (int)Math.Max(1, L(a[2])) : 1;
            if (find.Length == 0 || start > x.Length) return 0L;
            return (long)(Compare.IndexOf(x, find, start - 1, CompareOptions.IgnoreCase) + 1);
        });
        F("tsql_patindex", a =>
        {
            if (a[0] == null || a[1] == null) return null;
            string pat = Str(a[0]);
            string core = pat.StartsWith('%') ? pat.Substring(1) : pat;
            core = core.EndsWith('%') ? core.Substring(0, core.Length - 1) : core;
            var m = Regex.Match(Str(a[1]), (pat.StartsWith('%') ? "" : "^") + LikeRegex(core, null) + (pat.EndsWith('%') ? "" : "$"), RegexOptions.IgnoreCase | RegexOptions.Singleline);
            return m.Success ? (long)(m.Index + 1) : 0L;
        });
        F("tsql_replace", a =>
        {
            if (a[0] == null || a[1] == null || a[2] == null) return null;
            string find = Str(a[1]);
            return find.Length == 0 ? Str(a[0]) : Regex.Replace(Str(a[0]), Regex.Escape(find), Str(a[2]).Replace("$", "$$"), RegexOptions.IgnoreCase);
        });
        F("tsql_upper", a => a[0] == null ? null : Str(a[0]).ToUpperInvariant());
        F("tsql_lower", a => a[0] == null ? null : Str(a[0]).ToLowerInvariant());
        F("tsql_left", a => a[0] == null || a[1] == null ? null : Left(Str(a[0]), L(a[1])));
        F("tsql_right", a =>
        {
            if (a[0] == null || a[1] == null) return null;
            string x = Str(a[0]); long n = L(a[1]);
            if (n < 0) throw new SqlError(536, "Invalid length parameter passed to the RIGHT function.");
            return n >= x.Length ? x : x.Substring(x.Length - (int)n);
        });
        F("tsql_concat", a => string.Concat(a.Select(x => x == null ? "" : Str(x))));
        F("tsql_replicate", a => a[0] == null || a[1] == null ? null : L(a[1]) < 0 ? null : string.Concat(Enumerable.Repeat(Str(a[0]), (int)L(a[1]))));
        F("tsql_space", a => a[0] == null ? null : new string(' ', (int)Math.Max(0, L(a[0]))));
        F("tsql_reverse", a => a[0] == null ? null : new string(Str(a[0]).Reverse().ToArray()));
        F("tsql_stuff", a =>
        {
            if (a[0] == null || a[1] == null || a[2] == null) return null;
            string x = Str(a[0]); int start = (int)L(a[1]), len = (int)L(a[2]);
            if (start < 1 || start > x.Length || len < 0) return null;
            return x.Substring(0, start - 1) + Str(a[3] ?? "") + (start - 1 + len < x.Length ? x.Substring(start - 1 + len) : "");
        });
        F("tsql_str", a =>
        {
            if (a[0] == null) return null;
            int len = a.Length > 1 ? (int)L(a[1]) : 10, dec = a.Length > 2 ? (int)L(a[2]) : 0;
            string x = Math.Round(D(a[0]), dec, MidpointRounding.AwayFromZero).ToString("F" + dec, CultureInfo.InvariantCulture);
            return x.Length > len ? new string('*', len) : x.PadLeft(len);
        });
        F("tsql_format", a =>
        {
            if (a[0] == null || a[1] == null) return null;
            var culture = a.Length > 2 && a[2] != null ? CultureInfo.GetCultureInfo(Str(a[2])) : CultureInfo.GetCultureInfo("en-US");
            string fmt = Str(a[1]);
            if (a[0] is string ds && SqlType.TryParseDate(ds, out var d)) return d.ToString(fmt, culture);
            return a[0] is long l ? l.ToString(fmt, culture) : D(a[0]).ToString(fmt, culture);
        });
        F("tsql_isnumeric", a => a[0] switch
        {
            null => 0L, long or double => 1L,
            string x => double.TryParse(x.Trim(), NumberStyles.Float | NumberStyles.AllowThousands | NumberStyles.AllowCurrencySymbol, CultureInfo.InvariantCulture, out _) && x.Trim().Length > 0 ? 1L : 0L,
            _ => 0L,
        });
        F("tsql_isdate", a => a[0] is string x && SqlType.TryParseDate(x, out var d) && d.Year >= 1753 ? 1L : 0L);
        F("tsql_round", a =>
        {
            if (a[0] == null || a[1] == null) return null;
            int n = (int)L(a[1]);
            bool trunc = a.Length > 2 && a[2] != null && L(a[2]) != 0;
            if (a[0] is long l)
            {
                if (n >= 0) return l;
                long p = (long)Math.Pow(10, -n);
                return trunc ? l / p * p : (long)Math.Round((double)l / p, MidpointRounding.AwayFromZero) * p;
            }
            double v = D(a[0]);
            if (n < 0) { double p = Math.Pow(10, -n); return (trunc ? Math.Truncate(v / p) : Math.Round(v / p, MidpointRounding.AwayFromZero)) * p; }
            if (trunc) { double p = Math.Pow(10, n); return Math.Truncate(v * p) / p; }
            return (double)Math.Round((decimal)v, Math.Min(n, 15), MidpointRounding.AwayFromZero);
        });
        F("tsql_floor", a => a[0] == null ? null : a[0] is long l ? l : Math.Floor(D(a[0])));
        F("tsql_ceiling", a => a[0] == null ? null : a[0] is long l ? l : Math.Ceiling(D(a[0])));
        F("tsql_power", a => a[0] == null || a[1] == null ? null : a[0] is long b && a[1] is long e && e >= 0 ? (object)(long)Math.Pow(b, e) : Math.Pow(D(a[0]), D(a[1])));
        F("tsql_sqrt", a => a[0] == null ? null : Math.Sqrt(D(a[0])));
        F("tsql_sign", a => a[0] == null ? null : a[0] is long l ? Math.Sign(l) : (object)(double)Math.Sign(D(a[0])));
        F("tsql_log", a => a[0] == null ? null : a.Length > 1 && a[1] != null ? Math.Log(D(a[0]), D(a[1])) : Math.Log(D(a[0])));
        F("tsql_exp", a => a[0] == null ? null : Math.Exp(D(a[0])));
        F("tsql_quotename", a =>
        {
            if (a[0] == null) return null;
            // A name longer than 128 characters is still quoted here, where SQL Server returns
            // NULL.
            string x = Str(a[0]), q = a.Length > 1 && a[1] != null ? Str(a[1]) : "[";
            return q switch
            {
                "\"" => "\"" + x.Replace("\"", "\"\"") + "\"",
                "'" => "'" + x.Replace("'", "''") + "'",
                "(" or ")" => "(" + x + ")",
                _ => "[" + x.Replace("]", "]]") + "]",
            };
        });
        // Any database the server can find gives 1, whatever the login; SQL Server gives 0 when
        // the user cannot access it.
        F("tsql_has_dbaccess", a => a[0] == null || s.Server.FindDatabase(Str(a[0])) == null ? null : 1L, false);
        // Apart from the server name these values are fixed here; SQL Server reports its own
        // version, edition and collation.
        F("tsql_serverproperty", a => Str(a[0] ?? "").ToLowerInvariant() switch
        {
            "machinename" or "servername" or "computernamephysicalnetbios" => s.Server.Name,
            "productversion" => "15.0.2000.5",
            "productlevel" => "RTM",
            "edition" => "Developer Edition (64-bit)",
            "engineedition" => 3L,
            "collation" => "SQL_Latin1_General_CP1_CI_AS",
            "isintegratedsecurityonly" => 0L,
            "issingleuser" => 0L,
            _ => null,
        });
        F("tsql_eomonth", a =>
        {
            if (a[0] == null) return null;
            var d = Date(a[0]).AddMonths(a.Length > 1 && a[1] != null ? (int)L(a[1]) : 0);
            return SqlType.FormatDate(new DateTime(d.Year, d.Month, DateTime.DaysInMonth(d.Year, d.Month)));
        });
        F("tsql_datefromparts", a => a.Any(x => x == null) ? null : SqlType.FormatDate(new DateTime((int)L(a[0]), (int)L(a[1]), (int)L(a[2]))));
        F("tsql_nchar", a => a[0] == null ? null : ((char)L(a[0])).ToString());
        F("tsql_ascii", a => a[0] == null || Str(a[0]).Length == 0 ? null : (long)Str(a[0])[0]);
        F("tsql_dateadd", a => a[1] == null || a[2] == null ? null : SqlType.FormatDate(DateAdd((string)a[0], (long)Math.Truncate(D(a[1])), Date(a[2]))));
        F("tsql_datediff", a => a[1] == null || a[2] == null ? null : DateDiff((string)a[0], Date(a[1]), Date(a[2])));
        F("tsql_datepart", a => a[1] == null ? null : DatePart((string)a[0], Date(a[1])));
        F("tsql_datename", a =>
        {
            if (a[1] == null) return null;
            var d = Date(a[1]);
            return Canon((string)a[0]) switch
            {
                "month" => d.ToString("MMMM", CultureInfo.InvariantCulture),
                "weekday" => d.ToString("dddd", CultureInfo.InvariantCulture),
                _ => Convert.ToString(DatePart((string)a[0], d), CultureInfo.InvariantCulture),
            };
        });
        F("tsql_basename", a => a[0] == null ? null : Str(a[0]).Split('.').Last().Trim('[', ']', '"'));
        F("tsql_object_name", a =>
        {
            if (a[0] == null) return null;
            long id = L(a[0]);
            using var cmd = s.Conn.CreateCommand();
            cmd.CommandText = "SELECT name FROM sqlite_master WHERE type IN ('table', 'view') UNION ALL SELECT name FROM __tsql_objects";
            using var rd = cmd.ExecuteReader();
            while (rd.Read()) if (Session.StableHash(rd.GetString(0)) == id) return rd.GetString(0);
            return null;
        }, false);
        F("tsql_db_name", a => a[0] == null ? null : s.Server.DatabaseFiles().Select(Server.DatabaseName).FirstOrDefault(n => Session.DbId(n) == L(a[0])), false);
        F("tsql_db_id", a => a[0] == null || s.Server.FindDatabase(Str(a[0])) == null ? null : (long)Session.DbId(Str(a[0])), false);
        F("tsql_xmltext", a => a[0] == null ? null : Str(a[0]).Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;"));
        F("tsql_object_id", a => a[0] == null ? null : s.ObjectId(Str(a[0]), a[1] == null ? null : Str(a[1])), false);
        F("tsql_type_name", a => a[0] == null ? null : SqlType.TypeIds.FirstOrDefault(t => t.Value == L(a[0])).Key);
        F("tsql_type_id", a => a[0] == null ? null : SqlType.TypeIds.TryGetValue(Str(a[0]).ToLowerInvariant(), out var id) ? (long)id : s.ObjectId(Str(a[0]), "TT"), false);
        F("tsql_var", a => s.GetVar(s.LiveFrame, (string)a[0]).Value, false);
        s.Conn.CreateFunction("tsql_udf", (object[] args) =>
        {
            for (int i = 0; i < args.Length; i++) args[i] = N(args[i]);
            try { return s.CallFunction((string)args[0], args.Skip(1).ToArray()); }
            catch (SqlError e) { s.PendingError = e; throw; }
        }, false);
    }

    static object N(object o) => o is DBNull ? null : o;

    static string Str(object o) => o switch
    {
        string x => x,
        double d => SqlType.FormatDouble(d),
        byte[] b => Encoding.Latin1.GetString(b),
        _ => Convert.ToString(o, CultureInfo.InvariantCulture),
    };

    static long L(object o) => o switch
    {
        long l => l,
        double d => (long)Math.Truncate(d),
        string x => long.TryParse(x.Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, out var l) ? l
            : throw new SqlError(245, $"Conversion failed when converting the varchar value '{x}' to data type int."),
        _ => Convert.ToInt64(o, CultureInfo.InvariantCulture),
    };

    static double D(object o) => o switch
    {
        long l => l,
        double d => d,
        string x => double.TryParse(x.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, out var d) ? d
            : throw new SqlError(8114, "Error converting data type varchar to numeric."),
        _ => Convert.ToDouble(o, CultureInfo.InvariantCulture),
    };

    static DateTime Date(object o) => o switch
    {
        string x => SqlType.TryParseDate(x, out var d) ? d : throw new SqlError(241, "Conversion failed when converting date and/or time from character string."),
        long l => new DateTime(1900, 1, 1).AddDays(l),
        double d => new DateTime(1900, 1, 1).AddDays(d),
        _ => throw new SqlError(241, "Conversion failed when converting date and/or time from character string."),
    };

    static string Left(string x, long n)
    {
        if (n < 0) throw new SqlError(536, "Invalid length parameter passed to the LEFT function.");
        return n >= x.Length ? x : x.Substring(0, (int)n);
    }

    static bool IsNumber(object o) => o is long or double;
    static bool IsDateText(object o) => o is string s && SqlType.LooksLikeDate(s);

    static object Add(object a, object b)
    {
        if (a == null || b == null) return null;
        if (a is string sa && b is string sb) return sa + sb;
        if (a is byte[] ba && b is byte[] bb) return ba.Concat(bb).ToArray();
        // Text that SqlType.LooksLikeDate accepts is treated as a date plus a number of days. In
        // SQL Server a varchar plus an int converts the varchar to int, so date text only behaves
        // this way once it is a datetime.
        if (IsDateText(a) && !IsDateText(b)) return SqlType.FormatDate(Date(a).AddDays(D(b)));
        if (IsDateText(b) && !IsDateText(a)) return SqlType.FormatDate(Date(b).AddDays(D(a)));
        if (a is long la && b is long lb) return la + lb;
        if (a is string && b is long) return L(a) + (long)b;
        if (b is string && a is long) return (long)a + L(b);
        return D(a) + D(b);
    }

    static object Sub(object a, object b)
    {
        if (a == null || b == null) return null;
        if (IsDateText(a))
            return IsDateText(b) ? SqlType.FormatDate(new DateTime(1900, 1, 1) + (Date(a) - Date(b))) : SqlType.FormatDate(Date(a).AddDays(-D(b)));
        if (a is long la && b is long lb) return la - lb;
        if (a is string && b is long) return L(a) - (long)b;
        if (b is string && a is long) return (long)a - L(b);
        return D(a) - D(b);
    }

    static object Div(object a, object b)
    {
        if (a == null || b == null) return null;
        if (a is long la && b is long lb) return lb == 0 ? throw DivideByZero() : la / lb;
        double d = D(b);
        if (d == 0) throw DivideByZero();
        return D(a) / d;
    }

    static SqlError DivideByZero() => new(8134, "Divide by zero error encountered.");

    static object ConvertTo(string typeText, object v, object style, bool tryOnly)
    {
        if (v == null) return null;
        var t = SqlType.Parse(typeText);
        try
        {
            if (t.Kind == Kind.String && v is string ds && SqlType.LooksLikeDate(ds))
                return t.ToStorage(FormatDate(Date(ds), style == null ? 0 : (int)L(style)));
            if (t.Kind == Kind.String && v is double dv && (style == null || L(style) == 0))
                return t.ToStorage(dv.ToString("0.0###############", CultureInfo.InvariantCulture).TrimEnd('0').TrimEnd('.'));
            if (t.Kind == Kind.Date && v is string s && style != null)
            {
                string fmt = L(style) switch { 103 or 3 => "dd/MM/yyyy", 101 or 1 => "MM/dd/yyyy", 104 or 4 => "dd.MM.yyyy", 105 or 5 => "dd-MM-yyyy", 112 or 12 => "yyyyMMdd", 110 or 10 => "MM-dd-yyyy", 111 or 11 => "yyyy/MM/dd", _ => null };
                if (fmt != null)
                {
                    var text = s.Trim();
                    string datePart = text.Split(' ')[0];
                    if (DateTime.TryParseExact(datePart, new[] { fmt, fmt.Replace("dd", "d").Replace("MM", "M") }, CultureInfo.InvariantCulture, DateTimeStyles.None, out var d))
                    {
                        if (text.Length > datePart.Length && TimeSpan.TryParse(text.Substring(datePart.Length).Trim(), CultureInfo.InvariantCulture, out var tm)) d += tm;
                        return t.ToStorage(d);
                    }
                }
            }
            if (t.Kind == Kind.Int && v is string si && si.Contains('.') && !tryOnly)
                throw new SqlError(245, $"Conversion failed when converting the varchar value '{si}' to data type int.");
            return t.ToStorage(v);
        }
        catch (SqlError) when (tryOnly) { return null; }
    }

    static string FormatDate(DateTime d, int style)
    {
        string h12 = (d.Hour % 12 == 0 ? 12 : d.Hour % 12).ToString().PadLeft(2);
        var ci = CultureInfo.InvariantCulture;
        return style switch
        {
            1 => d.ToString("MM/dd/yy", ci), 101 => d.ToString("MM/dd/yyyy", ci),
            2 => d.ToString("yy.MM.dd", ci), 102 => d.ToString("yyyy.MM.dd", ci),
            3 => d.ToString("dd/MM/yy", ci), 103 => d.ToString("dd/MM/yyyy", ci),
            4 => d.ToString("dd.MM.yy", ci), 104 => d.ToString("dd.MM.yyyy", ci),
            5 => d.ToString("dd-MM-yy", ci), 105 => d.ToString("dd-MM-yyyy", ci),
            6 => d.ToString("dd MMM yy", ci), 106 => d.ToString("dd MMM yyyy", ci),
            7 => d.ToString("MMM dd, yy", ci), 107 => d.ToString("MMM dd, yyyy", ci),
            8 or 108 => d.ToString("HH:mm:ss", ci),
            10 => d.ToString("MM-dd-yy", ci), 110 => d.ToString("MM-dd-yyyy", ci),
            11 => d.ToString("yy/MM/dd", ci), 111 => d.ToString("yyyy/MM/dd", ci),
            12 => d.ToString("yyMMdd", ci), 112 => d.ToString("yyyyMMdd", ci),
            20 or 120 => d.ToString("yyyy-MM-dd HH:mm:ss", ci),
            21 or 121 => d.ToString("yyyy-MM-dd HH:mm:ss.fff", ci),
            23 => d.ToString("yyyy-MM-dd", ci),
            126 or 127 => d.ToString("yyyy-MM-ddTHH:mm:ss.fff", ci),
            114 => d.ToString("HH:mm:ss:fff", ci),
            9 or 109 => $"{d.ToString("MMM", ci)} {d.Day,2} {d.Year} {h12}:{d:mm}:{d:ss}:{d:fff}{d.ToString("tt", ci)}",
            13 or 113 => d.ToString("dd MMM yyyy HH:mm:ss:fff", ci),
            _ => $"{d.ToString("MMM", ci)} {d.Day,2} {d.Year} {h12}:{d:mm}{d.ToString("tt", ci)}",
        };
    }

    /// <summary>
    /// Only these names are known; isowk, microsecond, nanosecond and tzoffset, which SQL Server
    /// accepts, raise error 155 here.
    /// </summary>
    static string Canon(string part) => part.ToLowerInvariant() switch
    {
        "year" or "yy" or "yyyy" => "year",
        "quarter" or "qq" or "q" => "quarter",
        "month" or "mm" or "m" => "month",
        "dayofyear" or "dy" or "y" => "dayofyear",
        "day" or "dd" or "d" => "day",
        "week" or "wk" or "ww" => "week",
        "weekday" or "dw" or "w" => "weekday",
        "hour" or "hh" => "hour",
        "minute" or "mi" or "n" => "minute",
        "second" or "ss" or "s" => "second",
        "millisecond" or "ms" => "millisecond",
        _ => throw new SqlError(155, $"'{part}' is not a recognized datepart option.", 15),
    };

    static DateTime DateAdd(string part, long n, DateTime d) => Canon(part) switch
    {
        "year" => d.AddYears((int)n),
        "quarter" => d.AddMonths((int)n * 3),
        "month" => d.AddMonths((int)n),
        "dayofyear" or "day" or "weekday" => d.AddDays(n),
        "week" => d.AddDays(7 * n),
        "hour" => d.AddHours(n),
        "minute" => d.AddMinutes(n),
        "second" => d.AddSeconds(n),
        _ => d.AddMilliseconds(n),
    };

    static object DateDiff(string part, DateTime a, DateTime b) => Canon(part) switch
    {
        "year" => (long)(b.Year - a.Year),
        "quarter" => (long)((b.Year - a.Year) * 4 + (b.Month - 1) / 3 - (a.Month - 1) / 3),
        "month" => (long)((b.Year - a.Year) * 12 + b.Month - a.Month),
        "dayofyear" or "day" or "weekday" => (long)(b.Date - a.Date).TotalDays,
        "week" => (long)((b.Date.AddDays(-(int)b.DayOfWeek) - a.Date.AddDays(-(int)a.DayOfWeek)).TotalDays / 7),
        "hour" => (Trunc(b, TimeSpan.TicksPerHour) - Trunc(a, TimeSpan.TicksPerHour)) / TimeSpan.TicksPerHour,
        "minute" => (Trunc(b, TimeSpan.TicksPerMinute) - Trunc(a, TimeSpan.TicksPerMinute)) / TimeSpan.TicksPerMinute,
        "second" => (Trunc(b, TimeSpan.TicksPerSecond) - Trunc(a, TimeSpan.TicksPerSecond)) / TimeSpan.TicksPerSecond,
        _ => (long)(b - a).TotalMilliseconds,
    };

    static long Trunc(DateTime d, long unit) => d.Ticks / unit * unit;

    static object DatePart(string part, DateTime d) => Canon(part) switch
    {
        "year" => (long)d.Year,
        "quarter" => (long)((d.Month - 1) / 3 + 1),
        "month" => (long)d.Month,
        "dayofyear" => (long)d.DayOfYear,
        "day" => (long)d.Day,
        "week" => (long)((d.DayOfYear - 1 + (int)new DateTime(d.Year, 1, 1).DayOfWeek) / 7 + 1),
        "weekday" => (long)d.DayOfWeek + 1,
        "hour" => (long)d.Hour,
        "minute" => (long)d.Minute,
        "second" => (long)d.Second,
        _ => (long)d.Millisecond,
    };

    // ---------------- LIKE ----------------

    static readonly ConcurrentDictionary<(string, string), Regex> LikeCache = new();

    static object Like(object pattern, object value, string escape)
    {
        if (pattern == null || value == null) return null;
        string p = Str(pattern);
        var re = LikeCache.GetOrAdd((p, escape), k => new Regex("^" + LikeRegex(k.Item1, k.Item2) + "$", RegexOptions.IgnoreCase | RegexOptions.Singleline | RegexOptions.CultureInvariant));
        return re.IsMatch(Str(value)) ? 1L : 0L;
    }

    static string LikeRegex(string p, string escape)
    {
        var sb = new StringBuilder();
        for (int i = 0; i < p.Length; i++)
        {
            char c = p[i];
            if (escape != null && escape.Length > 0 && c == escape[0] && i + 1 < p.Length) { sb.Append(Regex.Escape(p[++i].ToString())); continue; }
            switch (c)
            {
                case '%': sb.Append(".*"); break;
                case '_': sb.Append('.'); break;
                case '[':
                {
                    int end = p.IndexOf(']', i + 1);
                    if (end < 0) { sb.Append(@"\["); break; }
                    string set = p.Substring(i + 1, end - i - 1);
                    bool neg = set.StartsWith('^');
                    if (neg) set = set.Substring(1);
                    sb.Append('[').Append(neg ? "^" : "").Append(set.Replace(@"\", @"\\").Replace("[", @"\[")).Append(']');
                    i = end;
                    break;
                }
                default: sb.Append(Regex.Escape(c.ToString())); break;
            }
        }
        return sb.ToString();
    }
}
