// Stand-in for Microsoft SQL Server: a login's session: its database, its SQLite connection,
// its settings (NOCOUNT, transactions, identities) and the replies it writes.
using System.Collections.Concurrent;
using Microsoft.Data.Sqlite;
using Microsoft.SqlServer.TransactSql.ScriptDom;

namespace SqlServerStandIn;

sealed class Variable
{
    public SqlType Type;
    public object Value;
    public Variable(SqlType type, object value) { Type = type; Value = value; }
}

/// <summary>The variables of one batch or one procedure call.</summary>
sealed class Frame
{
    public readonly Dictionary<string, Variable> Vars = new(StringComparer.OrdinalIgnoreCase);
    public readonly Dictionary<string, string> TableVars = new(StringComparer.OrdinalIgnoreCase);
    public object ScopeIdentity;
    public SqlError LastError;
    public string ProcName;
    public readonly List<string> OutputOrder = new();
    /// <summary>A batch keeps its #temp tables for the session; a procedure's go with it.</summary>
    public bool Batch;
    public readonly List<string> Temp = new();
}

sealed class ColInfo
{
    public string Name;
    public SqlType Type;
    public bool Computed;
    public ColInfo(string name, SqlType type) { Name = name; Type = type; }
}

sealed class ReturnSignal : Exception { public object Value; public ReturnSignal(object v) { Value = v; } }
sealed class BreakSignal : Exception { }
sealed class ContinueSignal : Exception { }

sealed partial class Session : IDisposable
{
    public readonly Server Server;
    public readonly string Login, Host, App;
    public readonly int Spid;
    readonly string _loginDatabase;
    public string Database;
    public SqliteConnection Conn;
    public TdsWriter Out;
    public bool NoCount;
    public int TranCount;
    long _tranId;
    public object Identity;
    public int RowCount, ErrorNumber, FetchStatus = -1;
    public int Depth;
    public SqlError PendingError;
    public Frame LiveFrame;
    public string LastSql;
    public Action Kill;
    public readonly DateTime LoginTime = DateTime.Now;
    public DateTime LastBatch = DateTime.Now;
    readonly Dictionary<string, Cursor> _cursors = new(StringComparer.OrdinalIgnoreCase);
    static readonly ConcurrentDictionary<string, TSqlScript> ParseCache = new();

    public Session(Server server, string login, string host, string app, string database)
    {
        Server = server; Login = login; Host = host; App = app;
        Spid = server.NextSpid();
        Open(server.FindDatabase(database));
        _loginDatabase = Database;
        server.Sessions[Spid] = this;
    }

    void Open(string file)
    {
        Conn?.Dispose();
        Database = Server.DatabaseName(file);
        Conn = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = file, Pooling = false, DefaultTimeout = 60 }.ToString());
        Conn.Open();
        Functions.Register(this);
        Raw("PRAGMA busy_timeout=60000; PRAGMA journal_mode=WAL; PRAGMA recursive_triggers=ON; CREATE TABLE IF NOT EXISTS __tsql_objects (name TEXT PRIMARY KEY COLLATE NOCASE, type TEXT, definition TEXT, created TEXT)");
    }

    public void Reset()
    {
        if (TranCount > 0) { Raw("ROLLBACK"); TranCount = 0; }
        if (!Database.Equals(_loginDatabase, StringComparison.OrdinalIgnoreCase) || TempTablesExist())
        {
            var file = Server.FindDatabase(_loginDatabase);
            if (file != null) Open(file);
        }
        NoCount = false; FmtOnly = false; Identity = null; _cursors.Clear();
    }

    bool TempTablesExist() => Convert.ToInt64(Scalar("SELECT count(*) FROM temp.sqlite_master")) > 0;

    public void Dispose()
    {
        Server.Sessions.TryRemove(Spid, out _);
        try { Conn?.Dispose(); } catch { }
    }

    public void Raw(string sql)
    {
        using var cmd = Conn.CreateCommand();
        cmd.CommandText = sql;
        cmd.ExecuteNonQuery();
    }

    public object Scalar(string sql, params (string, object)[] ps)
    {
        using var cmd = Conn.CreateCommand();
        cmd.CommandText = sql;
        foreach (var (n, v) in ps) cmd.Parameters.AddWithValue(n, v ?? DBNull.Value);
        var r = cmd.ExecuteScalar();
        return r is DBNull ? null : r;
    }

    // ---------------- entry points ----------------

    public void RunBatch(string text)
    {
        LastBatch = DateTime.Now;
        var frame = new Frame { Batch = true };
        ushort status = 0;
        try
        {
            var script = Parse(text);
            foreach (var batch in script.Batches)
                ExecList(batch.Statements, frame);
        }
        catch (ReturnSignal) { }
        catch (Exception e) { WriteError(e, frame); status = TdsWriter.DoneError; }
        DropTemp(frame);
        Out.Done(TdsWriter.DoneToken, status, 0, 0);
    }

    public void RunRpc(string name, List<RpcParam> args)
    {
        var frame = new Frame();
        object ret = 0;
        ushort status = 0;
        Depth++;
        try
        {
            if (name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase))
                ExecuteSql(args.Select(a => (a.Name, a.Value, a.Output, a.Type)).ToList(), frame);
            else
                ret = CallProcedure(name, args.Select(a => (a.Name, a.Value, a.Output, a.Type)).ToList(), frame) ?? 0;
        }
        catch (Exception e) { WriteError(e, frame); status = TdsWriter.DoneError; }
        finally { Depth--; DropTemp(frame); }
        if (status == 0)
        {
            Out.ReturnStatus(Convert.ToInt32(ret));
            for (int i = 0; i < args.Count; i++)
            {
                var a = args[i];
                if (!a.Output) continue;
                frame.Vars.TryGetValue(a.Name.TrimStart('@'), out var v);
                object value = v == null ? null : a.Type.ToStorage(v.Value);
                Out.Byte(0xAC); Out.UShort(i); Out.BVarChar(a.Name); Out.Byte(1); Out.Int(0); Out.UShort(1);
                int len = value is string s ? s.Length : value is byte[] b ? b.Length : 0;
                a.Type.WriteTypeInfo(Out, a.Type.Length > 0 ? Math.Max(a.Type.Length, len) : len);
                a.Type.WriteValue(Out, value, a.Type.Length > 0 ? Math.Max(a.Type.Length, len) : len);
            }
        }
        Out.Done(TdsWriter.DoneProcToken, status, 0xE0, 0);
    }

    /// <summary>Drops the table variables and procedure-local #temp tables of a finished frame.</summary>
    public void DropTemp(Frame frame)
    {
        foreach (var t in frame.Temp)
            try { Raw($"DROP TABLE IF EXISTS temp.{SqlGen.Q(t)}"); } catch (SqliteException) { }
        frame.Temp.Clear();
    }

    public TSqlScript Parse(string text)
    {
        if (ParseCache.TryGetValue(text, out var cached)) return cached;
        var parser = new TSql160Parser(true);
        var fragment = parser.Parse(new StringReader(text), out IList<ParseError> errors);
        if (errors.Count > 0)
        {
            var e = errors[0];
            // Every parse error is reported as number 102 with the parser's own text, whereas SQL
            // Server also uses other numbers, such as 156, and names the token near the error.
            throw new SqlError(102, $"Incorrect syntax near line {e.Line}: {e.Message}", 15);
        }
        var script = (TSqlScript)fragment;
        if (ParseCache.Count > 5000) ParseCache.Clear();
        ParseCache[text] = script;
        return script;
    }

    void WriteError(Exception e, Frame frame)
    {
        var err = e is SqliteException && PendingError != null ? PendingError : ToSqlError(e);
        PendingError = null;
        ErrorNumber = err.Number;
        Out.Message(true, err.Number, err.State, err.Class, err.Message, Server.Name, frame?.ProcName ?? "", 1);
        if (e is not SqlError && (e is not SqliteException || err.Number == 50000)) Console.Error.WriteLine((e is SqliteException ? e.Message : e.ToString()) + Environment.NewLine + LastSql);
    }

    public static SqlError ToSqlError(Exception e)
    {
        if (e is SqlError s) return s;
        if (e is SqliteException q)
        {
            if (q.InnerException is SqlError inner) return inner;
            string m = q.Message;
            int colon = m.IndexOf(": '", StringComparison.Ordinal);
            string msg = colon >= 0 ? m.Substring(colon + 3).TrimEnd('.', '\'') : m;
            if (msg.StartsWith("no such table: ")) return new SqlError(208, $"Invalid object name '{msg.Substring(15).Replace("main.", "")}'.");
            if (msg.StartsWith("no such column: ")) return new SqlError(207, $"Invalid column name '{msg.Substring(16).Split(' ')[0].Trim('"')}'.");
            if (msg.StartsWith("ambiguous column name: ")) return new SqlError(209, $"Ambiguous column name '{msg.Substring(23)}'.");
            // The message carries SQLite's table and column text and lacks the constraint name and
            // the duplicate key value that SQL Server's message includes.
            if (msg.StartsWith("UNIQUE constraint failed: ")) return new SqlError(2627, $"Violation of PRIMARY KEY or UNIQUE KEY constraint. Cannot insert duplicate key in object '{msg.Substring(26)}'.", 14);
            if (msg.StartsWith("NOT NULL constraint failed: "))
            {
                var parts = msg.Substring(28).Split('.');
                return new SqlError(515, $"Cannot insert the value NULL into column '{parts.Last()}', table '{parts.First()}'; column does not allow nulls. INSERT fails.");
            }
            if (msg.Contains("already exists")) return new SqlError(2714, "There is already an object named " + msg.Replace("table ", "").Replace(" already exists", "") + " in the database.");
            // SQLite's busy and locked codes become deadlock error 1205, whereas by default SQL
            // Server waits on a blocking lock with no time limit and raises 1205 only for a true
            // deadlock.
            if (q.SqliteErrorCode == 5 || q.SqliteErrorCode == 6) return new SqlError(1205, "Transaction was deadlocked on lock resources with another process and has been chosen as the deadlock victim. Rerun the transaction.", 13);
            return new SqlError(50000, msg);
        }
        // All conversion, format and overflow failures share number 245, whereas SQL Server
        // reports arithmetic overflow as 8115.
        if (e is InvalidCastException or FormatException or OverflowException) return new SqlError(245, e.Message);
        return new SqlError(50000, "Stand-in error: " + e.Message);
    }

    // ---------------- replies ----------------

    byte DoneToken => Depth > 0 ? TdsWriter.DoneInProcToken : TdsWriter.DoneToken;

    public void WriteDone(ushort curCmd, long count)
    {
        RowCount = (int)count;
        Out.Done(DoneToken, (ushort)(TdsWriter.DoneMore | (NoCount ? 0 : TdsWriter.DoneCount)), curCmd, count);
    }

    /// <summary>Runs a query and sends its rows as one result set.</summary>
    public void SendResult(SqliteCommand cmd, List<ColInfo> cols)
    {
        var rows = new List<object[]>();
        int n;
        string[] names;
        string[] declTypes;
        using (var rd = cmd.ExecuteReader())
        {
            n = rd.FieldCount;
            names = new string[n];
            declTypes = new string[n];
            for (int i = 0; i < n; i++) names[i] = rd.GetName(i);
            while (rd.Read())
            {
                var vals = new object[n];
                for (int i = 0; i < n; i++) vals[i] = rd.IsDBNull(i) ? null : rd.GetValue(i);
                if (rows.Count == 0) for (int i = 0; i < n; i++) try { declTypes[i] = rd.GetDataTypeName(i); } catch { }
                rows.Add(vals);
            }
        }
        var types = new SqlType[n];
        var maxLen = new int[n];
        for (int i = 0; i < n; i++)
        {
            var known = cols != null && cols.Count == n ? cols[i].Type : null;
            if (cols != null && cols.Count == n && cols[i].Name != null) names[i] = cols[i].Name;
            if (names[i].StartsWith("__e")) names[i] = "";
            // Where the caller gives no column types, each type is inferred from the declared type
            // and the returned values. A value that fails to convert turns the whole column into
            // nvarchar. SQL Server fixes a result column's type from the query alone.
            types[i] = known ?? Infer(rows, i, declTypes[i]);
            foreach (var r in rows)
            {
                if (r[i] == null) continue;
                try { r[i] = types[i].ToStorage(r[i]); }
                catch (SqlError) { types[i] = SqlType.NVarChar; r[i] = types[i].ToStorage(r[i]); }
                if (r[i] is string s) maxLen[i] = Math.Max(maxLen[i], s.Length);
                else if (r[i] is byte[] b) maxLen[i] = Math.Max(maxLen[i], b.Length);
            }
        }
        Out.Byte(0x81); Out.UShort(n);
        for (int i = 0; i < n; i++)
        {
            Out.Int(0); Out.UShort(0x0009);
            types[i].WriteTypeInfo(Out, maxLen[i]);
            Out.BVarChar(names[i]);
        }
        foreach (var r in rows)
        {
            Out.Byte(0xD1);
            for (int i = 0; i < n; i++) types[i].WriteValue(Out, r[i], maxLen[i]);
        }
        WriteDone(0xC1, rows.Count);
    }

    static SqlType Infer(List<object[]> rows, int i, string declType)
    {
        var decl = SqlType.Parse(declType);
        if (decl != null && declType is not ("INTEGER" or "REAL" or "TEXT" or "BLOB"))
        {
            // A decimal declared without precision gets scale 4 here, whereas SQL Server's decimal
            // defaults to scale 0.
            if (decl.Kind == Kind.Decimal && !declType.Contains('(')) decl.Scale = 4;
            return decl;
        }
        SqlType t = null;
        foreach (var r in rows)
        {
            var v = r[i];
            if (v == null) continue;
            var vt = v is string s && SqlType.LooksLikeDate(s) ? SqlType.DateTime : SqlType.OfValue(v);
            if (t == null || vt.Name == "bigint" && t.Name == "int" || vt.Kind == Kind.Float && t.Kind == Kind.Int) t = vt;
            else if (vt.Kind != t.Kind && !(vt.Kind == Kind.Int && t.Kind == Kind.Float)) t = SqlType.NVarChar;
        }
        return t ?? (decl?.Kind == Kind.Int ? SqlType.Int : decl?.Kind == Kind.Float ? SqlType.Float : SqlType.NVarChar);
    }

    public void Info(string message, int number = 0, byte cls = 0) =>
        Out.Message(false, number, 1, cls, message, Server.Name, "", 1);

    // ---------------- transactions ----------------

    public void BeginTran()
    {
        if (TranCount == 0)
        {
            // BEGIN IMMEDIATE takes SQLite's write lock on the whole database at once. Another
            // session's transaction therefore waits even if it touches other rows, unlike SQL
            // Server, which takes row and page locks as data is touched.
            Raw("BEGIN IMMEDIATE");
            _tranId++;
            Out.EnvChangeBytes(8, BitConverter.GetBytes(_tranId | ((long)Spid << 32)), Array.Empty<byte>());
        }
        TranCount++;
    }

    public void CommitTran()
    {
        if (TranCount == 0) throw new SqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.");
        if (--TranCount == 0)
        {
            Raw("COMMIT");
            Out.EnvChangeBytes(9, Array.Empty<byte>(), BitConverter.GetBytes(_tranId | ((long)Spid << 32)));
        }
    }

    public void RollbackTran(string savepoint)
    {
        if (TranCount == 0) throw new SqlError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.");
        // A name that is not a known savepoint rolls back the whole transaction. SQL Server does
        // that only for the outermost transaction's name and raises error 6401 for an unknown one.
        if (!string.IsNullOrEmpty(savepoint) && _savepoints.Contains(savepoint))
        {
            Raw($"ROLLBACK TO \"{savepoint}\"");
            return;
        }
        TranCount = 0;
        _savepoints.Clear();
        Raw("ROLLBACK");
        Out.EnvChangeBytes(10, Array.Empty<byte>(), BitConverter.GetBytes(_tranId | ((long)Spid << 32)));
    }

    readonly HashSet<string> _savepoints = new(StringComparer.OrdinalIgnoreCase);

    public void SaveTran(string name)
    {
        if (TranCount == 0) throw new SqlError(628, "Cannot issue SAVE TRANSACTION when there is no active transaction.");
        _savepoints.Add(name);
        Raw($"SAVEPOINT \"{name}\"");
    }

    // ---------------- databases ----------------

    public void UseDatabase(string name)
    {
        var file = Server.FindDatabase(name) ?? throw new SqlError(911, $"Database '{name}' does not exist. Make sure that the name is entered correctly.");
        if (TranCount > 0) throw new SqlError(226, "USE statement not allowed within multi-statement transaction.");
        string old = Database;
        Open(file);
        Out.EnvChange(1, Database, old);
        Info($"Changed database context to '{Database}'.", 5701);
    }
}
