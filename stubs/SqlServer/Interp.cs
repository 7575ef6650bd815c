// Stand-in for Microsoft SQL Server: runs T-SQL statements (control flow, variables, DML, DDL,
// procedures, functions, cursors) on the session's SQLite database.
using System.Globalization;
using System.Text;
using System.Text.RegularExpressions;
using Microsoft.Data.Sqlite;
using Microsoft.SqlServer.TransactSql.ScriptDom;

namespace SqlServerStandIn;

/// <summary>
/// Executes parsed T-SQL statements one at a time against the session's SQLite connection. Literals
/// and variables are evaluated directly; everything else is turned into SQLite SQL through SqlGen
/// and run, with variables, table variables and temporary tables kept per Frame. Procedures,
/// functions, triggers and table types are stored as T-SQL text in __tsql_objects and parsed again
/// on each use. RETURN, BREAK and CONTINUE travel as exceptions to the loop or call that catches
/// them. When AFTER triggers exist, DML copies the affected rows into temporary inserted and
/// deleted tables. The sys.* and INFORMATION_SCHEMA views are rebuilt as temporary tables on each
/// request.
/// </summary>
sealed class Cursor
{
    public SelectStatement Query;
    public List<object[]> Rows;
    public int Pos;
}

sealed partial class Session
{
    public void ExecList(IList<TSqlStatement> list, Frame f)
    {
        foreach (var st in list) Exec(st, f);
    }

    public static SqlType TypeFromRef(DataTypeReference d)
    {
        switch (d)
        {
            case SqlDataTypeReference s:
            {
                string name = s.SqlDataTypeOption.ToString().ToLowerInvariant();
                var t = new SqlType(name);
                var ps = s.Parameters;
                if (ps.Count > 0)
                {
                    if (t.Kind == Kind.Decimal)
                    {
                        t.Precision = int.Parse(ps[0].Value);
                        t.Scale = ps.Count > 1 ? int.Parse(ps[1].Value) : 0;
                    }
                    else if (t.Kind is Kind.String or Kind.Binary)
                        t.Length = ps[0] is MaxLiteral ? -1 : int.Parse(ps[0].Value);
                }
                else if (t.Kind is Kind.String or Kind.Binary && name is "ntext" or "text" or "image") t.Length = -1;
                else if (t.Kind is Kind.String or Kind.Binary && name is "char" or "nchar" or "varchar" or "nvarchar" or "binary" or "varbinary") t.Length = 1;
                if (t.Kind == Kind.Decimal && ps.Count == 0) { t.Precision = 18; t.Scale = 0; }
                return t;
            }
            case XmlDataTypeReference: return new SqlType("xml", -1);
            case UserDataTypeReference u:
                return u.Name.BaseIdentifier.Value.ToLowerInvariant() == "sysname" ? SqlType.SysName : SqlType.Parse(u.Name.BaseIdentifier.Value) ?? SqlType.NVarChar;
            default: return SqlType.NVarChar;
        }
    }

    // ---------------- variables ----------------

    public Variable GetVar(Frame f, string name)
    {
        if (f.Vars.TryGetValue(name.TrimStart('@'), out var v)) return v;
        throw new SqlError(137, $"Must declare the scalar variable \"{name}\".", 15);
    }

    public void SetVar(Frame f, string name, object value, AssignmentKind kind = AssignmentKind.Equals)
    {
        var v = GetVar(f, name);
        if (kind != AssignmentKind.Equals)
        {
            var sql = kind switch
            {
                AssignmentKind.AddEquals => v.Type.Kind == Kind.String ? "$a || $b" : "$a + $b", AssignmentKind.SubtractEquals => "$a - $b",
                AssignmentKind.MultiplyEquals => "$a * $b", AssignmentKind.DivideEquals => "$a / $b", AssignmentKind.ModEquals => "$a % $b",
                AssignmentKind.BitwiseAndEquals => "$a & $b", AssignmentKind.BitwiseOrEquals => "$a | $b", _ => "$b",
            };
            value = Scalar("SELECT " + sql, ("$a", v.Value), ("$b", value));
        }
        v.Value = v.Type.ToStorage(value);
    }

    public object Global(string name, Frame f) => name.ToUpperInvariant() switch
    {
        "@@IDENTITY" => Identity,
        "@@ROWCOUNT" => (long)RowCount,
        "@@ERROR" => (long)ErrorNumber,
        "@@TRANCOUNT" => (long)TranCount,
        "@@FETCH_STATUS" => (long)FetchStatus,
        "@@SPID" => (long)Spid,
        "@@VERSION" => "Microsoft SQL Server 2019 (RTM) - 15.0.2000.5 (X64) stand-in on SQLite " + Conn.ServerVersion,
        "@@SERVERNAME" => Server.Name,
        "@@SERVICENAME" => "MSSQLSERVER",
        "@@LANGUAGE" => "us_english",
        "@@NESTLEVEL" => (long)Depth,
        "@@DATEFIRST" => 7L,
        _ => throw new SqlError(137, $"Must declare the scalar variable \"{name}\".", 15),
    };

    public string TableVar(Frame f, string name)
    {
        if (f.TableVars.TryGetValue(name, out var t)) return t;
        throw new SqlError(1087, $"Must declare the table variable \"{name}\".", 15);
    }

    // ---------------- evaluation ----------------

    public object Eval(ScalarExpression e, Frame f, SqlGen outer = null, Scope sc = null)
    {
        switch (e)
        {
            case IntegerLiteral l: return long.Parse(l.Value, CultureInfo.InvariantCulture);
            case StringLiteral s: return s.Value;
            case NullLiteral: return null;
            case VariableReference v: return GetVar(f, v.Name).Value;
        }
        var g = new SqlGen(this, f, outer);
        using var cmd = g.Command("SELECT " + g.Expr(e, sc ?? new Scope(null)));
        cmd.CommandText = cmd.CommandText;
        var r = cmd.ExecuteScalar();
        return r is DBNull ? null : r;
    }

    public bool EvalBool(BooleanExpression b, Frame f)
    {
        var g = new SqlGen(this, f);
        using var cmd = g.Command($"SELECT CASE WHEN {g.Bool(b, new Scope(null))} THEN 1 ELSE 0 END");
        return Convert.ToInt64(cmd.ExecuteScalar()) == 1;
    }

    // ---------------- statements ----------------

    public void Exec(TSqlStatement st, Frame f)
    {
        switch (st)
        {
            case SelectStatement s: Select(s, f); break;
            case InsertStatement s: Insert(s.InsertSpecification, s.WithCtesAndXmlNamespaces, f); break;
            case UpdateStatement s: Update(s.UpdateSpecification, s.WithCtesAndXmlNamespaces, f); break;
            case DeleteStatement s: Delete(s.DeleteSpecification, s.WithCtesAndXmlNamespaces, f); break;
            case MergeStatement s: Merge(s.MergeSpecification, f); break;
            case DeclareVariableStatement d:
                foreach (var v in d.Declarations)
                {
                    var t = TypeFromRef(v.DataType);
                    f.Vars[v.VariableName.Value.TrimStart('@')] = new Variable(t, null);
                    if (v.Value != null) SetVar(f, v.VariableName.Value, Eval(v.Value, f));
                }
                break;
            case DeclareTableVariableStatement d:
            {
                string name = d.Body.VariableName.Value;
                string table = $"{name}#{Spid}_{++_tableVarCounter}";
                f.TableVars[name] = table;
                CreateTable(table, d.Body.Definition, true);
                f.Temp.Add(table);
                break;
            }
            case SetVariableStatement s:
                if (s.Expression == null) throw SqlGen.Unsupported(s);
                SetVar(f, s.Variable.Name, Eval(s.Expression, f), s.AssignmentKind);
                break;
            case IfStatement s:
                if (EvalBool(s.Predicate, f)) Exec(s.ThenStatement, f);
                else if (s.ElseStatement != null) Exec(s.ElseStatement, f);
                break;
            case WhileStatement s:
                while (EvalBool(s.Predicate, f))
                {
                    try { Exec(s.Statement, f); }
                    catch (BreakSignal) { break; }
                    catch (ContinueSignal) { }
                }
                break;
            case BeginEndBlockStatement b: ExecList(b.StatementList.Statements, f); break;
            case ReturnStatement r: throw new ReturnSignal(r.Expression == null ? null : Eval(r.Expression, f));
            case BreakStatement: throw new BreakSignal();
            case ContinueStatement: throw new ContinueSignal();
            case TryCatchStatement t:
                try { ExecList(t.TryStatements.Statements, f); }
                catch (Exception e) when (e is SqlError or SqliteException)
                {
                    f.LastError = ToSqlError(e);
                    ErrorNumber = f.LastError.Number;
                    ExecList(t.CatchStatements.Statements, f);
                }
                break;
            case RaiseErrorStatement r: RaiseError(r, f); break;
            case ThrowStatement t:
                if (t.ErrorNumber == null) throw f.LastError ?? new SqlError(10704, "To rethrow an error, a THROW statement must be used inside a CATCH block.");
                throw new SqlError(Convert.ToInt32(Eval(t.ErrorNumber, f)), Convert.ToString(Eval(t.Message, f)), 16, (byte)Convert.ToInt32(Eval(t.State, f)));
            case PrintStatement p: Info(Convert.ToString(Eval(p.Expression, f), CultureInfo.InvariantCulture)); break;
            case ExecuteStatement e: Execute(e.ExecuteSpecification, f); break;
            case CreateTableStatement c:
            {
                string name = c.SchemaObjectName.BaseIdentifier.Value;
                if (c.Definition == null) throw SqlGen.Unsupported(c);
                CreateTable(name, c.Definition, name.StartsWith('#'));
                if (name.StartsWith('#') && !f.Batch) f.Temp.Add(name);
                break;
            }
            case AlterTableAddTableElementStatement a: AlterTableAdd(a); break;
            // Only DROP COLUMN elements take effect; dropped constraints are skipped, whereas SQL
            // Server removes them.
            case AlterTableDropTableElementStatement a:
                foreach (var el in a.AlterTableDropTableElements)
                    if (el.TableElementType == TableElementType.Column)
                        Raw($"ALTER TABLE {SqlGen.Q(a.SchemaObjectName.BaseIdentifier.Value)} DROP COLUMN {SqlGen.Q(el.Name.Value)}");
                break;
            case AlterTableAlterColumnStatement a: AlterColumn(a); break;
            // Enabling or disabling constraints and triggers, and ALTER TABLE ... SET, are
            // accepted and change nothing; SQL Server applies them.
            case AlterTableConstraintModificationStatement: case AlterTableSetStatement: case AlterTableTriggerModificationStatement: break;
            case DropTableStatement d:
                foreach (var o in d.Objects)
                {
                    string name = o.BaseIdentifier.Value;
                    bool exists = ObjectExists(name, "table");
                    if (!exists && d.IsIfExists) continue;
                    if (!exists) throw new SqlError(3701, $"Cannot drop the table '{name}', because it does not exist or you do not have permission.", 11);
                    Raw($"DROP TABLE {(name.StartsWith('#') ? "temp." : "")}{SqlGen.Q(name)}");
                }
                break;
            case TruncateTableStatement t:
            {
                string name = t.TableName.BaseIdentifier.Value;
                Raw($"DELETE FROM {SqlGen.Q(name)}");
                // Removing the sqlite_sequence row restarts identity values at 1 even for a column
                // declared with another seed, and a # table keeps counting from where it was. SQL
                // Server resets every identity column, temporary ones included, to its seed.
                if (!name.StartsWith('#')) Scalar("DELETE FROM sqlite_sequence WHERE name = $n COLLATE NOCASE", ("$n", name));
                break;
            }
            case ViewStatementBody v: CreateView(v); break;
            case DropViewStatement d:
                foreach (var o in d.Objects)
                {
                    if (!ObjectExists(o.BaseIdentifier.Value, "view") && d.IsIfExists) continue;
                    Raw($"DROP VIEW {SqlGen.Q(o.BaseIdentifier.Value)}");
                }
                break;
            case ProcedureStatementBody p: StoreObject(p, p.ProcedureReference.Name.BaseIdentifier.Value, "P"); break;
            case FunctionStatementBody fn:
                StoreObject(fn, fn.Name.BaseIdentifier.Value, fn.ReturnType is ScalarFunctionReturnType ? "FN" : fn.ReturnType is SelectFunctionReturnType ? "IF" : "TF");
                break;
            case TriggerStatementBody tr: StoreObject(tr, tr.Name.BaseIdentifier.Value, "TR"); break;
            case CreateTypeTableStatement tt: StoreObject(tt, tt.Name.BaseIdentifier.Value, "TT"); break;
            case DropTypeStatement d:
                if (FindObject(d.Name.BaseIdentifier.Value).st is CreateTypeTableStatement || !d.IsIfExists)
                    DropObjects(new List<SchemaObjectName> { d.Name }, d.IsIfExists, "type");
                break;
            case DropProcedureStatement d: DropObjects(d.Objects, d.IsIfExists, "procedure"); break;
            case DropFunctionStatement d: DropObjects(d.Objects, d.IsIfExists, "function"); break;
            case DropTriggerStatement d: DropObjects(d.Objects, d.IsIfExists, "trigger"); break;
            case CreateIndexStatement c:
            {
                string table = c.OnName.BaseIdentifier.Value;
                var cols = c.Columns.Select(x => SqlGen.Q(x.Column.MultiPartIdentifier.Identifiers.Last().Value));
                // IF NOT EXISTS lets a repeated index name succeed silently, and INCLUDE columns,
                // a WHERE filter and clustering options are dropped. SQL Server rejects the
                // duplicate and honours the rest.
                Raw($"CREATE {(c.Unique ? "UNIQUE " : "")}INDEX IF NOT EXISTS {SqlGen.Q(table + "." + c.Name.Value)} ON {SqlGen.Q(table)} ({string.Join(", ", cols)})");
                break;
            }
            case DropIndexStatement d:
                foreach (var c in d.DropIndexClauses)
                    if (c is DropIndexClause di) Raw($"DROP INDEX IF EXISTS {SqlGen.Q(di.Object.BaseIdentifier.Value + "." + di.Index.Value)}");
                break;
            case CreateDatabaseStatement c: Server.CreateDatabase(c.DatabaseName.Value); break;
            case DropDatabaseStatement d:
                foreach (var n in d.Databases)
                {
                    if (d.IsIfExists && Server.FindDatabase(n.Value) == null) continue;
                    if (n.Value.Equals(Database, StringComparison.OrdinalIgnoreCase)) throw new SqlError(3702, $"Cannot drop database \"{n.Value}\" because it is currently in use.");
                    DetachAll();
                    Server.DropDatabase(n.Value);
                }
                break;
            case AlterDatabaseStatement: break;
            case UseStatement u: UseDatabase(u.DatabaseName.Value); break;
            case BeginTransactionStatement: BeginTran(); break;
            case CommitTransactionStatement: CommitTran(); break;
            case RollbackTransactionStatement r: RollbackTran(Name(r.Name, f)); break;
            case SaveTransactionStatement s: SaveTran(Name(s.Name, f)); break;
            // Only NOCOUNT and FMTONLY are kept. Other options in the same SET, such as XACT_ABORT
            // or ANSI_NULLS, are accepted without effect, unlike in SQL Server.
            case PredicateSetStatement p:
                if ((p.Options & SetOptions.NoCount) != 0) NoCount = p.IsOn;
                if ((p.Options & SetOptions.FmtOnly) != 0) FmtOnly = p.IsOn;
                break;
            case AlterLoginOptionsStatement a when a.Options.OfType<PasswordAlterPrincipalOption>().FirstOrDefault() is { } pw:
                // ALTER LOGIN [name] WITH PASSWORD = '...': the login's password changes for this server
                lock (Server.Lock)
                {
                    if (!Server.Settings.Logins.ContainsKey(a.Name.Value)) throw new SqlError(15151, $"Cannot alter the login '{a.Name.Value}', because it does not exist or you do not have permission.", 16);
                    Server.Settings.Logins[a.Name.Value] = Convert.ToString(Eval(pw.Password, f));
                }
                break;
            // These statements succeed without doing anything here. WAITFOR returns at once, and
            // GRANT, DENY and the login, user and role statements change no permissions. SET
            // IDENTITY_INSERT, ROWCOUNT, TEXTSIZE and isolation levels are not applied, though SQL
            // Server carries all of them out.
            case SetIdentityInsertStatement: case SetTransactionIsolationLevelStatement: case SetCommandStatement: case SetRowCountStatement:
            case SetStatisticsStatement: case SetOnOffStatement: case SetErrorLevelStatement: case SetTextSizeStatement:
            case CreateSchemaStatement: case CreateLoginStatement: case CreateUserStatement: case AlterLoginStatement: case AlterUserStatement:
            case AlterRoleStatement: case GrantStatement: case DenyStatement: case RevokeStatement: case CreateRoleStatement: case DropUserStatement:
            case DropLoginStatement: case WaitForStatement: case CheckpointStatement: case DbccStatement: case CreateStatisticsStatement: case UpdateStatisticsStatement:
            case EnableDisableTriggerStatement:
                break;
            case InsertBulkStatement b:
                PendingBulk = (b.To.BaseIdentifier.Value, b.ColumnDefinitions.Select(c => c.Column.ColumnIdentifier.Value).ToList());
                break;
            case KillStatement k:
            {
                int spid = Convert.ToInt32(Eval(k.Parameter, f));
                if (spid == Spid) throw new SqlError(6104, "Cannot use KILL to kill your own process.");
                if (!Server.Sessions.TryGetValue(spid, out var other)) throw new SqlError(6106, $"Process ID {spid} is not an active process ID.");
                other.Kill?.Invoke();
                break;
            }
            case DeclareCursorStatement d:
                _cursors[d.Name.Value] = new Cursor { Query = d.CursorDefinition.Select };
                break;
            case OpenCursorStatement o:
            {
                var c = FindCursor(o.Cursor.Name.Value);
                var g = new SqlGen(this, f);
                string sql = g.Select(c.Query, null, out _);
                using var cmd = g.Command(sql);
                using var rd = cmd.ExecuteReader();
                c.Rows = new List<object[]>();
                while (rd.Read()) { var vals = new object[rd.FieldCount]; for (int i = 0; i < vals.Length; i++) vals[i] = rd.IsDBNull(i) ? null : rd.GetValue(i); c.Rows.Add(vals); }
                c.Pos = 0;
                break;
            }
            // Every FETCH takes the next row, whatever its direction; SQL Server also honours
            // PRIOR, FIRST, LAST, ABSOLUTE and RELATIVE on scrollable cursors.
            case FetchCursorStatement fc:
            {
                var c = FindCursor(fc.Cursor.Name.Value);
                if (c.Rows == null) throw new SqlError(16917, "Cursor is not open.");
                if (c.Pos >= c.Rows.Count) { FetchStatus = -1; break; }
                var row = c.Rows[c.Pos++];
                for (int i = 0; i < fc.IntoVariables.Count && i < row.Length; i++) SetVar(f, fc.IntoVariables[i].Name, row[i]);
                FetchStatus = 0;
                break;
            }
            case CloseCursorStatement cc: FindCursor(cc.Cursor.Name.Value).Rows = null; break;
            case DeallocateCursorStatement dc: _cursors.Remove(dc.Cursor.Name.Value); break;
            default: throw SqlGen.Unsupported(st);
        }
    }

    int _tableVarCounter;

    string Name(IdentifierOrValueExpression n, Frame f) =>
        n == null ? null : n.ValueExpression is VariableReference v ? Convert.ToString(GetVar(f, v.Name).Value) : n.Value;

    Cursor FindCursor(string name) =>
        _cursors.TryGetValue(name, out var c) ? c : throw new SqlError(16916, $"A cursor with the name '{name}' does not exist.");

    void RaiseError(RaiseErrorStatement r, Frame f)
    {
        var first = Eval(r.FirstParameter, f);
        int severity = Convert.ToInt32(Eval(r.SecondParameter, f));
        int state = Convert.ToInt32(Eval(r.ThirdParameter, f));
        string msg;
        int number = 50000;
        // A numeric message id yields the text Error followed by the number here; SQL Server takes
        // the message text from sys.messages.
        if (first is long id) { number = (int)id; msg = $"Error {id}"; }
        else
        {
            msg = Convert.ToString(first, CultureInfo.InvariantCulture) ?? "";
            var args = r.OptionalParameters.Select(p => Eval(p, f)).ToList();
            int k = 0;
            // Each placeholder is replaced by its argument's plain text, so width, precision and
            // flags are dropped and %x prints decimal; SQL Server applies them as printf does.
            msg = Regex.Replace(msg, @"%[-+ 0#]*\d*(?:\.\d+)?(?:h|l)?([sdiuoxX])", m =>
            {
                var a = k < args.Count ? args[k++] : null;
                return a == null ? "(null)" : Convert.ToString(a, CultureInfo.InvariantCulture);
            });
        }
        if (severity <= 10) { Info(msg, number, (byte)severity); return; }
        // Severity above 18 is sent as 18. In SQL Server, 19 to 25 need WITH LOG, and 20 or more
        // also end the connection.
        throw new SqlError(number, msg, (byte)Math.Min(severity, 18), (byte)state);
    }

    public bool FmtOnly;
    (string table, List<string> cols)? PendingBulk;

    /// <summary>The rows SqlBulkCopy sends after INSERT BULK.</summary>
    public void BulkLoad(byte[] payload)
    {
        ushort status = 0;
        long count = 0;
        try
        {
            if (PendingBulk == null) throw new SqlError(4819, "Cannot bulk load. The bulk data stream was incorrectly specified as sorted or the data violates a uniqueness constraint.");
            var (table, _) = PendingBulk.Value;
            PendingBulk = null;
            var r = new TdsReader(payload);
            if (r.Byte() != 0x81) throw new SqlError(4804, "While reading current row from host, a premature end-of-message was encountered.");
            int n = r.UShort();
            var infos = new SqlType.TypeInfo[n];
            var names = new string[n];
            for (int i = 0; i < n; i++)
            {
                r.Int(); r.UShort();
                infos[i] = SqlType.ReadTypeInfo(r);
                if (infos[i].Tag is 0x22 or 0x23 or 0x63) { int parts = r.Byte(); for (int k = 0; k < parts; k++) r.UsVarChar(); }
                names[i] = r.BVarChar();
            }
            var g0 = new SqlGen(this, new Frame());
            var target = new Source { Alias = table, Table = table, Schema = table.StartsWith('#') ? "temp" : null };
            target.Cols = g0.TableCols(target) ?? throw new SqlError(208, $"Invalid object name '{table}'.");
            var cols = names.Select(nm => target.Cols.FirstOrDefault(c => c.Name.Equals(nm, StringComparison.OrdinalIgnoreCase)) ?? throw new SqlError(207, $"Invalid column name '{nm}'.")).ToList();
            while (!r.AtEnd && r.Data[r.Pos] == 0xD1)
            {
                r.Byte();
                var g = new SqlGen(this, new Frame());
                var values = new List<string>();
                for (int i = 0; i < n; i++) values.Add(Conv(cols[i], g.P(SqlType.ReadValue(r, infos[i]).Item2)));
                using var cmd = g.Command($"INSERT INTO {g.SourceSql(target)} ({string.Join(", ", cols.Select(c => SqlGen.Q(c.Name)))}) VALUES ({string.Join(", ", values)})");
                count += cmd.ExecuteNonQuery();
            }
        }
        catch (Exception e) { WriteError(e, null); status = TdsWriter.DoneError; }
        Out.Done(TdsWriter.DoneToken, (ushort)(status | TdsWriter.DoneCount), 0, count);
    }

    // ---------------- SELECT ----------------

    void Select(SelectStatement s, Frame f)
    {
        var savedLive = LiveFrame;
        try { SelectInFrame(s, f); }
        finally { LiveFrame = savedLive; }
    }

    void SelectInFrame(SelectStatement s, Frame f)
    {
        var g = new SqlGen(this, f) { LiveVars = s.QueryExpression is QuerySpecification q && q.SelectElements.Any(e => e is SelectSetVariable), AllowForXml = s.Into == null };
        LiveFrame = f;
        string sql = g.Select(s, null, out var cols);
        if (s.Into != null)
        {
            string name = s.Into.BaseIdentifier.Value;
            if (name.StartsWith('#') && !f.Batch) f.Temp.Add(name);
            if (cols == null)
            {
                using var asCmd = g.Command($"CREATE {(name.StartsWith('#') ? "TEMP " : "")}TABLE {SqlGen.Q(name)} AS {sql}");
                asCmd.ExecuteNonQuery();
                WriteDone(0xC1, Convert.ToInt64(Scalar($"SELECT count(*) FROM {(name.StartsWith('#') ? "temp." : "")}{SqlGen.Q(name)}")));
                return;
            }
            var sb = new StringBuilder($"CREATE {(name.StartsWith('#') ? "TEMP " : "")}TABLE {SqlGen.Q(name)} (");
            sb.Append(string.Join(", ", cols.Select((c, i) => SqlGen.Q(c.Name.Length > 0 ? c.Name : "Column" + i) + " " + (c.Type?.ToString() ?? "") + (c.Type?.Kind == Kind.String ? " COLLATE TSQL" : ""))));
            sb.Append(')');
            Raw(sb.ToString());
            using var ins = g.Command($"INSERT INTO {SqlGen.Q(name)} {sql}");
            WriteDone(0xC1, ins.ExecuteNonQuery());
            return;
        }
        using var cmd = g.Command(sql);
        if (g.Assignments.Count > 0)
        {
            using var rd = cmd.ExecuteReader();
            int rows = 0;
            while (rd.Read())
            {
                rows++;
                for (int i = 0; i < g.Assignments.Count; i++)
                    SetVar(f, g.Assignments[i].Var, rd.IsDBNull(i) ? null : rd.GetValue(i), g.Assignments[i].Kind);
            }
            RowCount = rows;
            return;
        }
        if (g.ForXml != null)
        {
            string xml = ForXml(cmd, cols, g.ForXml, g.ForXmlTable);
            var xg = new SqlGen(this, f);
            using var xcmd = xg.Command("SELECT " + xg.P(xml));
            SendResult(xcmd, new List<ColInfo> { new("XML_F52E2B61-18A1-11d1-B105-00805F49916B", new SqlType("xml", -1)) });
            return;
        }
        if (Capture != null) { CaptureRows(cmd); return; }
        // Under SET FMTONLY ON, only a SELECT not starting with WITH is cut to no rows; other
        // statements still run and change data. SQL Server returns metadata only and processes no
        // rows.
        if (FmtOnly && !cmd.CommandText.StartsWith("WITH")) cmd.CommandText = "SELECT * FROM (" + cmd.CommandText + ") LIMIT 0";
        SendResult(cmd, cols);
    }

    /// <summary>FOR XML RAW / AUTO / PATH [, ROOT] [, ELEMENTS]: the rows as one XML text.</summary>
    static string ForXml(SqliteCommand cmd, List<ColInfo> cols, XmlForClause x, string table)
    {
        string Opt(XmlForClauseOptions k, string dflt) => x.Options.FirstOrDefault(o => o.OptionKind == k) is { } o ? (o.Value?.Value ?? dflt) : null;
        string path = Opt(XmlForClauseOptions.Path, "row"), raw = Opt(XmlForClauseOptions.Raw, "row"), root = Opt(XmlForClauseOptions.Root, "root");
        bool auto = x.Options.Any(o => o.OptionKind == XmlForClauseOptions.Auto);
        bool elements = path != null || x.Options.Any(o => o.OptionKind.ToString().StartsWith("Elements"));
        string rowName = path ?? raw ?? table ?? "row";
        var sb = new StringBuilder();
        if (root != null) sb.Append('<').Append(root).Append('>');
        using (var rd = cmd.ExecuteReader())
            while (rd.Read())
            {
                var attrs = new StringBuilder();
                var inner = new StringBuilder();
                for (int i = 0; i < rd.FieldCount; i++)
                {
                    if (rd.IsDBNull(i)) continue;
                    var t = cols != null && i < cols.Count ? cols[i].Type : null;
                    object v = rd.GetValue(i);
                    string text = t?.Kind == Kind.Date && v is string ds && SqlType.TryParseDate(ds, out var d) ? d.ToString("yyyy-MM-ddTHH:mm:ss.fff", CultureInfo.InvariantCulture)
                        : t?.Kind is Kind.Decimal or Kind.Money && v is double or long ? Convert.ToDecimal(v, CultureInfo.InvariantCulture).ToString("F" + t.Scale, CultureInfo.InvariantCulture)
                        : v is double dv ? SqlType.FormatDouble(dv) : v is byte[] b ? Convert.ToBase64String(b) : Convert.ToString(v, CultureInfo.InvariantCulture);
                    string name = cols != null && i < cols.Count ? cols[i].Name : rd.GetName(i);
                    bool isXml = t?.Name == "xml";
                    string esc = isXml ? text : System.Security.SecurityElement.Escape(text);
                    if (name.StartsWith('@')) attrs.Append(' ').Append(name.Substring(1)).Append("=\"").Append(esc).Append('"');
                    else if (name.Length == 0 || name == "*" || name == "text()") inner.Append(esc);
                    else if (elements)
                    {
                        var parts = name.Split('/');
                        foreach (var pt in parts) inner.Append('<').Append(pt).Append('>');
                        inner.Append(esc);
                        foreach (var pt in parts.Reverse()) inner.Append("</").Append(pt).Append('>');
                    }
                    else attrs.Append(' ').Append(name).Append("=\"").Append(esc).Append('"');
                }
                if (rowName.Length == 0) { sb.Append(inner); continue; }
                sb.Append('<').Append(rowName).Append(attrs);
                if (inner.Length == 0) sb.Append("/>");
                else sb.Append('>').Append(inner).Append("</").Append(rowName).Append('>');
            }
        if (root != null) sb.Append("</").Append(root).Append('>');
        return sb.ToString();
    }

    /// <summary>When set, result sets are kept here (INSERT ... EXEC) instead of being sent.</summary>
    public List<object[]> Capture;

    void CaptureRows(SqliteCommand cmd)
    {
        using var rd = cmd.ExecuteReader();
        while (rd.Read())
        {
            var vals = new object[rd.FieldCount];
            for (int i = 0; i < vals.Length; i++) vals[i] = rd.IsDBNull(i) ? null : rd.GetValue(i);
            Capture.Add(vals);
        }
    }

    // ---------------- INSERT / UPDATE / DELETE / MERGE ----------------

    Source Target(TableReference t, SqlGen g, Frame f)
    {
        switch (t)
        {
            case NamedTableReference n:
            {
                var src = g.Table(n.SchemaObject, n.Alias?.Value);
                src.Cols = g.TableCols(src) ?? throw new SqlError(208, $"Invalid object name '{n.SchemaObject.BaseIdentifier.Value}'.");
                return src;
            }
            case VariableTableReference v:
            {
                var src = new Source { Alias = v.Variable.Name, Schema = "temp", Table = TableVar(f, v.Variable.Name) };
                src.Cols = g.TableCols(src);
                return src;
            }
            default: throw SqlGen.Unsupported(t);
        }
    }

    static string Conv(ColInfo c, string expr) =>
        c.Type == null || c.Type.Kind == Kind.String && c.Type.Length <= 0 ? expr : $"tsql_convert({SqlGen.Lit(c.Type.ToString())}, {expr}, NULL)";

    void Insert(InsertSpecification ins, WithCtesAndXmlNamespaces with, Frame f)
    {
        var g = new SqlGen(this, f);
        string ctes = g.Ctes(with, null);
        var target = Target(ins.Target, g, f);
        string identity = IdentityColumn(target);
        var cols = ins.Columns.Count > 0
            ? ins.Columns.Select(c => c.MultiPartIdentifier.Identifiers.Last().Value).Select(n => target.Cols.FirstOrDefault(c => c.Name.Equals(n, StringComparison.OrdinalIgnoreCase)) ?? throw new SqlError(207, $"Invalid column name '{n}'.")).ToList()
            : target.Cols.Where(c => !c.Computed && !c.Name.Equals(identity, StringComparison.OrdinalIgnoreCase)).ToList();
        var sc = new Scope(null);
        sc.Sources.Add(new Source { Alias = "inserted", Cols = target.Cols, Table = target.Table });
        var sb = new StringBuilder(ctes + "INSERT INTO " + g.SourceSql(target));
        string colList = " (" + string.Join(", ", cols.Select(c => SqlGen.Q(c.Name))) + ")";
        switch (ins.InsertSource)
        {
            case ValuesInsertSource v when v.IsDefaultValues:
                sb.Append(" DEFAULT VALUES");
                break;
            case ValuesInsertSource v:
                sb.Append(colList).Append(" VALUES ");
                sb.Append(string.Join(", ", v.RowValues.Select(r =>
                {
                    // Too many and too few values both give error 110; SQL Server uses 109 when
                    // the column list is the longer one.
                    if (r.ColumnValues.Count != cols.Count) throw new SqlError(110, "There are fewer columns in the INSERT statement than values specified in the VALUES clause.", 15);
                    // DEFAULT in a VALUES row inserts NULL here, where SQL Server uses the
                    // column's default value.
                    return "(" + string.Join(", ", r.ColumnValues.Select((e, i) => e is DefaultLiteral ? "NULL" : Conv(cols[i], g.Expr(e, new Scope(null))))) + ")";
                })));
                break;
            case SelectInsertSource s:
            {
                string q = g.Query(s.Select, null, out var qc, true);
                // Error 120 is raised whether the select list is longer or shorter; SQL Server
                // gives 121 when the select list has more items.
                if (qc != null && qc.Count != cols.Count) throw new SqlError(120, "The select list for the INSERT statement contains fewer items than the insert list.", 15);
                sb.Append(colList).Append(qc == null ? " " + q : " SELECT " + string.Join(", ", cols.Select((c, i) => Conv(c, SqlGen.Q("__i" + i)))) + " FROM (" + q + ") WHERE 1");
                break;
            }
            case ExecuteInsertSource e:
            {
                var rows = new List<object[]>();
                var saved = Capture;
                Capture = rows;
                try { Execute(e.Execute, f); }
                finally { Capture = saved; }
                long count = 0;
                foreach (var row in rows)
                {
                    var rg = new SqlGen(this, f);
                    string sql = $"INSERT INTO {rg.SourceSql(target)}{colList} VALUES ({string.Join(", ", cols.Select((c, i) => Conv(c, rg.P(i < row.Length ? row[i] : null))))})";
                    using var cmd = rg.Command(sql);
                    count += cmd.ExecuteNonQuery();
                }
                // Rows from INSERT ... EXEC are added one at a time and the target's insert
                // triggers do not fire, though SQL Server fires them.
                AfterInsert(f, target, identity, count);
                WriteDone(0xC3, count);
                return;
            }
            default: throw SqlGen.Unsupported(ins.InsertSource);
        }
        var triggers = Triggers(target, TriggerActionType.Insert);
        long before = triggers.Count > 0 ? Convert.ToInt64(Scalar($"SELECT coalesce(max(rowid), 0) FROM {g.SourceSql(target)}")) : 0;
        try { InsertRows(g, sb, ins, sc, f, target, identity); }
        finally
        {
            if (triggers.Count > 0)
            {
                Snapshot(target, "deleted", new List<long>());
                Snapshot(target, "inserted", Rowids(g, $"SELECT rowid FROM {g.SourceSql(target)} WHERE rowid > {before}"));
                Fire(triggers);
            }
        }
    }

    void InsertRows(SqlGen g, StringBuilder sb, InsertSpecification ins, Scope sc, Frame f, Source target, string identity)
    {
        List<ColInfo> outCols = null;
        if (ins.OutputClause != null) sb.Append(g.Returning(ins.OutputClause.SelectColumns, sc, out outCols));
        if (ins.OutputIntoClause != null) sb.Append(g.Returning(ins.OutputIntoClause.SelectColumns, sc, out outCols));
        using (var cmd = g.Command(sb.ToString()))
        {
            if (ins.OutputIntoClause != null) { OutputInto(cmd, ins.OutputIntoClause, g, f); AfterInsert(f, target, identity, RowCount); return; }
            if (outCols != null)
            {
                if (Capture != null) CaptureRows(cmd); else SendResult(cmd, outCols);
                AfterInsert(f, target, identity, RowCount);
                return;
            }
            long n = cmd.ExecuteNonQuery();
            AfterInsert(f, target, identity, n);
            WriteDone(0xC3, n);
        }
    }

    void OutputInto(SqliteCommand cmd, OutputIntoClause into, SqlGen g, Frame f)
    {
        var rows = new List<object[]>();
        var saved = Capture;
        Capture = rows;
        try { CaptureRows(cmd); } finally { Capture = saved; }
        var target = Target(into.IntoTable, g, f);
        var cols = into.IntoTableColumns.Count > 0 ? into.IntoTableColumns.Select(c => target.Cols.First(x => x.Name.Equals(c.MultiPartIdentifier.Identifiers.Last().Value, StringComparison.OrdinalIgnoreCase))).ToList() : target.Cols;
        foreach (var row in rows)
        {
            var rg = new SqlGen(this, f);
            using var c = rg.Command($"INSERT INTO {rg.SourceSql(target)} ({string.Join(", ", cols.Select(x => SqlGen.Q(x.Name)))}) VALUES ({string.Join(", ", cols.Select((x, i) => Conv(x, rg.P(row[i]))))})");
            c.ExecuteNonQuery();
        }
        WriteDone(0xC3, rows.Count);
    }

    void AfterInsert(Frame f, Source target, string identity, long count)
    {
        RowCount = (int)count;
        if (identity != null && count > 0)
        {
            var id = Scalar("SELECT last_insert_rowid()");
            f.ScopeIdentity = Identity = id;
        }
    }

    readonly Dictionary<string, string> _identityCache = new(StringComparer.OrdinalIgnoreCase);

    string IdentityColumn(Source t)
    {
        string key = (t.Schema ?? "") + "." + t.Table;
        if (_identityCache.TryGetValue(key, out var c)) return c;
        string master = t.Schema == "temp" ? "temp.sqlite_master" : t.Schema != null ? SqlGen.Q(t.Schema) + ".sqlite_master" : "sqlite_master";
        var sql = Convert.ToString(Scalar($"SELECT sql FROM {master} WHERE type = 'table' AND name = $n COLLATE NOCASE", ("$n", t.Table)));
        var m = sql == null ? null : Regex.Match(sql, "\"((?:[^\"]|\"\")+)\" INTEGER (?:/\\*[^*]*\\*/ )?PRIMARY KEY AUTOINCREMENT");
        c = m != null && m.Success ? m.Groups[1].Value.Replace("\"\"", "\"") : null;
        if (!t.Table.StartsWith('#') && !t.Table.StartsWith('@')) _identityCache[key] = c;
        return c;
    }

    /// <summary>The FROM clause of an UPDATE or DELETE with its target's alias in it.</summary>
    (string from, string where, string alias) FromWithTarget(SqlGen g, Source target, string targetName, FromClause from, WhereClause where, Scope sc)
    {
        string fromSql = string.Join(", ", from.TableReferences.Select(t => g.TableRef(t, sc)));
        var match = sc.Sources.FirstOrDefault(s => s.Alias.Equals(targetName, StringComparison.OrdinalIgnoreCase))
            ?? sc.Sources.FirstOrDefault(s => s.Table != null && s.Table.Equals(target.Table, StringComparison.OrdinalIgnoreCase));
        string whereSql = where?.SearchCondition != null ? g.Bool(where.SearchCondition, sc) : "1";
        if (match == null)
        {
            // the target is not in the FROM clause: join it
            fromSql = g.SourceSql(target) + " AS " + SqlGen.Q(target.Alias) + ", " + fromSql;
            sc.Sources.Add(target);
            return (fromSql, whereSql, target.Alias);
        }
        return (fromSql, whereSql, match.Alias);
    }

    void Update(UpdateSpecification u, WithCtesAndXmlNamespaces with, Frame f)
    {
        var g = new SqlGen(this, f);
        string ctes = g.Ctes(with, null);
        string targetName = (u.Target as NamedTableReference)?.SchemaObject.BaseIdentifier.Value ?? (u.Target as VariableTableReference)?.Variable.Name;
        Source target;
        if (u.FromClause != null && u.Target is NamedTableReference nt && nt.SchemaObject.SchemaIdentifier == null)
        {
            // the target may be an alias of the FROM clause
            var probe = new Scope(null);
            var pg = new SqlGen(this, f, g);
            foreach (var t in u.FromClause.TableReferences) pg.TableRef(t, probe);
            var aliased = probe.Sources.FirstOrDefault(s => s.Alias.Equals(targetName, StringComparison.OrdinalIgnoreCase) && s.Table != null);
            target = aliased != null ? new Source { Alias = aliased.Alias, Schema = aliased.Schema, Table = aliased.Table, Cols = aliased.Cols } : Target(u.Target, g, f);
        }
        else target = Target(u.Target, g, f);
        if (target.Cols == null) throw new SqlError(208, $"Invalid object name '{targetName}'.");
        var sets = new List<(ColInfo col, ScalarExpression value, AssignmentKind kind)>();
        var varSets = new List<AssignmentSetClause>();
        foreach (var s in u.SetClauses)
        {
            if (s is not AssignmentSetClause a) throw SqlGen.Unsupported(s);
            if (a.Column == null) { varSets.Add(a); continue; }
            if (a.Variable != null) varSets.Add(a);
            string n = a.Column.MultiPartIdentifier.Identifiers.Last().Value;
            sets.Add((target.Cols.FirstOrDefault(c => c.Name.Equals(n, StringComparison.OrdinalIgnoreCase)) ?? throw new SqlError(207, $"Invalid column name '{n}'."), a.NewValue, a.AssignmentKind));
        }
        if (varSets.Count > 0 && u.FromClause == null && sets.Count == 0)
        {
            // UPDATE t SET @v = expr: evaluate against the rows
            throw SqlGen.Unsupported(u);
        }
        string SetValue(SqlGen gen, (ColInfo col, ScalarExpression value, AssignmentKind kind) s, Scope sc, string qual)
        {
            string v = gen.Expr(s.value, sc);
            string cur = (qual != null ? SqlGen.Q(qual) + "." : "") + SqlGen.Q(s.col.Name);
            v = s.kind switch
            {
                AssignmentKind.AddEquals => s.col.Type?.Kind == Kind.String ? $"{cur} || {v}" : $"{cur} + {v}",
                AssignmentKind.SubtractEquals => $"{cur} - {v}", AssignmentKind.MultiplyEquals => $"{cur} * {v}", AssignmentKind.DivideEquals => $"{cur} / {v}",
                _ => v,
            };
            return Conv(s.col, v);
        }
        string sql, rowids;
        var sc0 = new Scope(null);
        if (u.FromClause == null)
        {
            sc0.Sources.Add(new Source { Alias = target.Alias, Table = target.Table, Schema = target.Schema, Cols = target.Cols });
            var sb = new StringBuilder(ctes + "UPDATE " + g.SourceSql(target) + " AS " + SqlGen.Q(target.Alias) + " SET ");
            sb.Append(string.Join(", ", sets.Select(s => SqlGen.Q(s.col.Name) + " = " + SetValue(g, s, sc0, target.Alias))));
            string where = u.WhereClause?.SearchCondition != null ? g.Bool(u.WhereClause.SearchCondition, sc0) : null;
            if (u.TopRowFilter != null)
                sb.Append($" WHERE rowid IN (SELECT rowid FROM {g.SourceSql(target)} AS {SqlGen.Q(target.Alias)}{(where != null ? " WHERE " + where : "")} LIMIT {g.Expr(u.TopRowFilter.Expression, sc0)})");
            else if (where != null) sb.Append(" WHERE ").Append(where);
            sql = sb.ToString();
            rowids = $"{ctes}SELECT rowid FROM {g.SourceSql(target)} AS {SqlGen.Q(target.Alias)}{(where != null ? " WHERE " + where : "")}{(u.TopRowFilter != null ? " LIMIT " + g.Expr(u.TopRowFilter.Expression, sc0) : "")}";
        }
        else
        {
            var sc = new Scope(null);
            var (from, where, alias) = FromWithTarget(g, target, targetName, u.FromClause, u.WhereClause, sc);
            var values = sets.Select(s => SetValue(g, s, sc, alias)).ToList();
            var sb = new StringBuilder(ctes + "UPDATE " + g.SourceSql(target) + " AS \"__u\" SET ");
            string colList = sets.Count == 1 ? SqlGen.Q(sets[0].col.Name) : "(" + string.Join(", ", sets.Select(s => SqlGen.Q(s.col.Name))) + ")";
            sb.Append(colList).Append(" = (SELECT ").Append(string.Join(", ", values)).Append(" FROM ").Append(from)
              .Append(" WHERE (").Append(where).Append($") AND {SqlGen.Q(alias)}.rowid = \"__u\".rowid LIMIT 1)");
            var sc2 = new Scope(null);
            var (from2, where2, alias2) = FromWithTarget(g, target, targetName, u.FromClause, u.WhereClause, sc2);
            rowids = $"{ctes}SELECT {SqlGen.Q(alias2)}.rowid FROM {from2} WHERE {where2}{(u.TopRowFilter != null ? " LIMIT " + g.Expr(u.TopRowFilter.Expression, sc2) : "")}";
            sb.Append($" WHERE \"__u\".rowid IN ({rowids.Substring(ctes.Length)})");
            sql = sb.ToString();
        }
        List<ColInfo> outCols = null;
        if (u.OutputClause != null) sql += g.Returning(u.OutputClause.SelectColumns, Inserted(target), out outCols);
        using var cmd = g.Command(sql);
        var triggers = Triggers(target, TriggerActionType.Update);
        var affected = triggers.Count > 0 ? Rowids(g, rowids) : null;
        if (affected != null) Snapshot(target, "deleted", affected);
        if (outCols != null) SendResult(cmd, outCols); else WriteDone(0xC5, cmd.ExecuteNonQuery());
        if (affected != null) { Snapshot(target, "inserted", affected); Fire(triggers); }
    }

    static Scope Inserted(Source target)
    {
        var sc = new Scope(null);
        sc.Sources.Add(new Source { Alias = "inserted", Cols = target.Cols, Table = target.Table });
        return sc;
    }

    void Delete(DeleteSpecification d, WithCtesAndXmlNamespaces with, Frame f)
    {
        var g = new SqlGen(this, f);
        string ctes = g.Ctes(with, null);
        string targetName = (d.Target as NamedTableReference)?.SchemaObject.BaseIdentifier.Value ?? (d.Target as VariableTableReference)?.Variable.Name;
        Source target;
        var sc = new Scope(null);
        string sql, rowids;
        if (d.FromClause != null)
        {
            string from = string.Join(", ", d.FromClause.TableReferences.Select(t => g.TableRef(t, sc)));
            var match = sc.Sources.FirstOrDefault(s => s.Alias.Equals(targetName, StringComparison.OrdinalIgnoreCase) && s.Table != null);
            target = match ?? Target(d.Target, g, f);
            if (match == null)
            {
                var m2 = sc.Sources.FirstOrDefault(s => s.Table != null && s.Table.Equals(target.Table, StringComparison.OrdinalIgnoreCase));
                if (m2 == null) { from = g.SourceSql(target) + " AS " + SqlGen.Q(target.Alias) + ", " + from; sc.Sources.Add(target); match = target; }
                else match = m2;
            }
            string where = d.WhereClause?.SearchCondition != null ? g.Bool(d.WhereClause.SearchCondition, sc) : "1";
            rowids = $"{ctes}SELECT {SqlGen.Q(match.Alias)}.rowid FROM {from} WHERE {where}{(d.TopRowFilter != null ? " LIMIT " + g.Expr(d.TopRowFilter.Expression, sc) : "")}";
            sql = $"{ctes}DELETE FROM {g.SourceSql(target)} WHERE rowid IN ({rowids.Substring(ctes.Length)})";
        }
        else
        {
            target = Target(d.Target, g, f);
            sc.Sources.Add(target);
            string where = d.WhereClause?.SearchCondition != null ? g.Bool(d.WhereClause.SearchCondition, sc) : null;
            sql = $"{ctes}DELETE FROM {g.SourceSql(target)} AS {SqlGen.Q(target.Alias)}";
            if (d.TopRowFilter != null) sql += $" WHERE rowid IN (SELECT rowid FROM {g.SourceSql(target)} AS {SqlGen.Q(target.Alias)}{(where != null ? " WHERE " + where : "")} LIMIT {g.Expr(d.TopRowFilter.Expression, sc)})";
            else if (where != null) sql += " WHERE " + where;
            rowids = $"{ctes}SELECT rowid FROM {g.SourceSql(target)} AS {SqlGen.Q(target.Alias)}{(where != null ? " WHERE " + where : "")}{(d.TopRowFilter != null ? " LIMIT " + g.Expr(d.TopRowFilter.Expression, sc) : "")}";
        }
        using var cmd = g.Command(sql);
        var triggers = Triggers(target, TriggerActionType.Delete);
        var affected = triggers.Count > 0 ? Rowids(g, rowids) : null;
        if (affected != null) { Snapshot(target, "deleted", affected); Snapshot(target, "inserted", new List<long>()); }
        WriteDone(0xC4, cmd.ExecuteNonQuery());
        if (affected != null) Fire(triggers);
    }

    // ---------------- triggers ----------------

    bool _inTrigger;

    /// <summary>The AFTER (FOR) triggers of a table for one action.</summary>
    List<TriggerStatementBody> Triggers(Source target, TriggerActionType action)
    {
        var list = new List<TriggerStatementBody>();
        // Triggers do not nest here: while one runs, DML inside it fires none, and tables in temp
        // or another attached database have none. SQL Server nests AFTER triggers up to 32 levels
        // by default.
        if (_inTrigger || target.Schema != null || target.Table == null) return list;
        using var cmd = Conn.CreateCommand();
        cmd.CommandText = "SELECT definition FROM __tsql_objects WHERE type = 'TR'";
        var defs = new List<string>();
        using (var rd = cmd.ExecuteReader()) while (rd.Read()) defs.Add(rd.GetString(0));
        foreach (var def in defs)
        {
            if (Parse(def).Batches[0].Statements[0] is not TriggerStatementBody tr) continue;
            if (!tr.TriggerObject.Name.BaseIdentifier.Value.Equals(target.Table, StringComparison.OrdinalIgnoreCase)) continue;
            if (!tr.TriggerActions.Any(a => a.TriggerActionType == action)) continue;
            if (tr.TriggerType == TriggerType.InsteadOf) throw new SqlError(40000, "INSTEAD OF triggers are not supported by the stand-in.");
            list.Add(tr);
        }
        return list;
    }

    List<long> Rowids(SqlGen g, string sql)
    {
        var ids = new List<long>();
        using var cmd = g.Command(sql);
        using var rd = cmd.ExecuteReader();
        while (rd.Read()) ids.Add(rd.GetInt64(0));
        return ids;
    }

    /// <summary>Copies the given rows of a table into the temporary table "inserted" or "deleted".</summary>
    void Snapshot(Source target, string name, List<long> rowids)
    {
        Raw($"DROP TABLE IF EXISTS temp.{SqlGen.Q(name)}");
        var sql = Convert.ToString(Scalar("SELECT sql FROM sqlite_master WHERE type = 'table' AND name = $n COLLATE NOCASE", ("$n", target.Table)));
        int open = sql.IndexOf('(');
        Raw($"CREATE TEMP TABLE {SqlGen.Q(name)} " + sql.Substring(open));
        Raw($"INSERT INTO temp.{SqlGen.Q(name)} SELECT * FROM {SqlGen.Q(target.Table)} WHERE rowid IN ({string.Join(", ", rowids)})");
    }

    void Fire(List<TriggerStatementBody> triggers)
    {
        _inTrigger = true;
        Depth++;
        bool savedNoCount = NoCount;
        try
        {
            foreach (var tr in triggers)
            {
                var frame = new Frame { ProcName = tr.Name.BaseIdentifier.Value };
                try { ExecList(tr.StatementList.Statements, frame); }
                catch (ReturnSignal) { }
            }
        }
        finally
        {
            Depth--;
            NoCount = savedNoCount;
            _inTrigger = false;
            Raw("DROP TABLE IF EXISTS temp.\"inserted\"; DROP TABLE IF EXISTS temp.\"deleted\"");
        }
    }

    /// <summary>
    /// Each WHEN clause runs as its own statement in clause order, so a later clause sees the
    /// changes of an earlier one. For example, a row removed by WHEN MATCHED THEN DELETE counts as
    /// not matched for a following INSERT; SQL Server decides every match before changing anything.
    /// A target row matching several source rows takes the first one instead of failing with error
    /// 8672. OUTPUT and triggers are skipped.
    /// </summary>
    void Merge(MergeSpecification m, Frame f)
    {
        // MERGE target USING source ON cond: run as UPDATE of matched rows, then INSERT of unmatched ones
        var g = new SqlGen(this, f);
        var target = Target(m.Target, g, f);
        target.Alias = m.TableAlias?.Value ?? target.Alias;
        long total = 0;
        foreach (var action in m.ActionClauses)
        {
            var sc = new Scope(null);
            var ag = new SqlGen(this, f);
            string src = ag.TableRef(m.TableReference, sc);
            var srcSource = sc.Sources.Last();
            sc.Sources.Add(target);
            string on = ag.Bool(m.SearchCondition, sc);
            string extra = action.SearchCondition != null ? " AND " + ag.Bool(action.SearchCondition, sc) : "";
            string sql;
            switch (action.Action)
            {
                case UpdateMergeAction up when action.Condition == MergeCondition.Matched:
                {
                    var sets = up.SetClauses.Cast<AssignmentSetClause>().ToList();
                    var cols = sets.Select(s => target.Cols.First(c => c.Name.Equals(s.Column.MultiPartIdentifier.Identifiers.Last().Value, StringComparison.OrdinalIgnoreCase))).ToList();
                    string vals = string.Join(", ", sets.Select((s, i) => Conv(cols[i], ag.Expr(s.NewValue, sc))));
                    string colList = cols.Count == 1 ? SqlGen.Q(cols[0].Name) : "(" + string.Join(", ", cols.Select(c => SqlGen.Q(c.Name))) + ")";
                    sql = $"UPDATE {ag.SourceSql(target)} AS {SqlGen.Q(target.Alias)} SET {colList} = (SELECT {vals} FROM {src} WHERE {on}{extra} LIMIT 1) WHERE EXISTS (SELECT 1 FROM {src} WHERE {on}{extra})";
                    break;
                }
                case DeleteMergeAction when action.Condition == MergeCondition.Matched:
                    sql = $"DELETE FROM {ag.SourceSql(target)} AS {SqlGen.Q(target.Alias)} WHERE EXISTS (SELECT 1 FROM {src} WHERE {on}{extra})";
                    break;
                case InsertMergeAction ins when action.Condition == MergeCondition.NotMatched || action.Condition == MergeCondition.NotMatchedByTarget:
                {
                    var cols = ins.Columns.Count > 0 ? ins.Columns.Select(c => target.Cols.First(x => x.Name.Equals(c.MultiPartIdentifier.Identifiers.Last().Value, StringComparison.OrdinalIgnoreCase))).ToList() : target.Cols;
                    var srcScope = new Scope(null);
                    srcScope.Sources.Add(srcSource);
                    string vals = string.Join(", ", ins.Source.RowValues[0].ColumnValues.Select((e, i) => Conv(cols[i], ag.Expr(e, srcScope))));
                    sql = $"INSERT INTO {ag.SourceSql(target)} ({string.Join(", ", cols.Select(c => SqlGen.Q(c.Name)))}) SELECT {vals} FROM {src} WHERE NOT EXISTS (SELECT 1 FROM {ag.SourceSql(target)} AS {SqlGen.Q(target.Alias)} WHERE {on}){extra}";
                    break;
                }
                default: throw SqlGen.Unsupported(action);
            }
            using var cmd = ag.Command(sql);
            total += cmd.ExecuteNonQuery();
        }
        WriteDone(0xC3, total);
    }

    // ---------------- DDL ----------------

    void CreateTable(string name, TableDefinition def, bool temp)
    {
        var g = new SqlGen(this, new Frame()) { Inline = true };
        var sc = new Scope(null);
        var parts = new List<string>();
        string identity = def.ColumnDefinitions.FirstOrDefault(c => c.IdentityOptions != null)?.ColumnIdentifier.Value;
        long seed = 1;
        foreach (var c in def.ColumnDefinitions)
        {
            var sb = new StringBuilder(SqlGen.Q(c.ColumnIdentifier.Value));
            if (c.ComputedColumnExpression != null)
            {
                var own = new Source { Alias = name, Cols = def.ColumnDefinitions.Where(x => x.DataType != null).Select(x => new ColInfo(x.ColumnIdentifier.Value, TypeFromRef(x.DataType))).ToList() };
                var computedScope = new Scope(null);
                computedScope.Sources.Add(own);
                var ct = g.TypeOf(c.ComputedColumnExpression, computedScope);
                sb.Append(ct != null ? " " + ct : "").Append(" GENERATED ALWAYS AS (").Append(g.Expr(c.ComputedColumnExpression, sc)).Append(") VIRTUAL");
                parts.Add(sb.ToString());
                continue;
            }
            var t = TypeFromRef(c.DataType);
            if (c.IdentityOptions != null)
            {
                sb.Append(" INTEGER /*" + t + "*/ PRIMARY KEY AUTOINCREMENT");
                // Only the seed is read. The increment is ignored, so values always step by 1,
                // unlike an IDENTITY(1, 10) column in SQL Server.
                if (c.IdentityOptions.IdentitySeed != null) seed = Convert.ToInt64(Eval(c.IdentityOptions.IdentitySeed, new Frame()));
                parts.Add(sb.ToString());
                continue;
            }
            sb.Append(' ').Append(t);
            if (t.Kind == Kind.String) sb.Append(" COLLATE TSQL");
            // Only NULL/NOT NULL, UNIQUE and PRIMARY KEY become SQLite constraints. CHECK and
            // FOREIGN KEY constraints, here and at table level, are dropped, so this table accepts
            // rows SQL Server would reject.
            foreach (var k in c.Constraints)
            {
                switch (k)
                {
                    case NullableConstraintDefinition n: if (!n.Nullable) sb.Append(" NOT NULL"); break;
                    case UniqueConstraintDefinition u:
                        if (u.IsPrimaryKey && identity == null) sb.Append(" PRIMARY KEY");
                        else sb.Append(" UNIQUE");
                        break;
                }
            }
            if (c.DefaultConstraint != null) sb.Append(" DEFAULT (").Append(g.Expr(c.DefaultConstraint.Expression, sc)).Append(')');
            parts.Add(sb.ToString());
        }
        foreach (var k in def.TableConstraints)
        {
            if (k is not UniqueConstraintDefinition u) continue;
            var cols = u.Columns.Select(x => x.Column.MultiPartIdentifier.Identifiers.Last().Value).ToList();
            if (u.IsPrimaryKey && identity != null && cols.Count == 1 && cols[0].Equals(identity, StringComparison.OrdinalIgnoreCase)) continue;
            parts.Add((u.IsPrimaryKey && identity == null ? "PRIMARY KEY (" : "UNIQUE (") + string.Join(", ", cols.Select(SqlGen.Q)) + ")");
        }
        Raw($"CREATE {(temp ? "TEMP " : "")}TABLE {SqlGen.Q(name)} ({string.Join(", ", parts)})");
        if (identity != null && seed != 1)
            Scalar($"INSERT INTO {(temp ? "temp." : "")}sqlite_sequence (name, seq) VALUES ($n, $s)", ("$n", name), ("$s", seed - 1));
    }

    void AlterTableAdd(AlterTableAddTableElementStatement a)
    {
        string table = a.SchemaObjectName.BaseIdentifier.Value;
        var g = new SqlGen(this, new Frame()) { Inline = true };
        foreach (var c in a.Definition.ColumnDefinitions)
        {
            var t = TypeFromRef(c.DataType);
            var sb = new StringBuilder($"ALTER TABLE {SqlGen.Q(table)} ADD COLUMN {SqlGen.Q(c.ColumnIdentifier.Value)} {t}");
            if (t.Kind == Kind.String) sb.Append(" COLLATE TSQL");
            bool notNull = c.Constraints.OfType<NullableConstraintDefinition>().Any(n => !n.Nullable);
            bool constant = c.DefaultConstraint != null && !c.DefaultConstraint.Expression.ScriptTokenStream.Skip(c.DefaultConstraint.Expression.FirstTokenIndex)
                .Take(c.DefaultConstraint.Expression.LastTokenIndex - c.DefaultConstraint.Expression.FirstTokenIndex + 1).Any(tk => tk.TokenType == TSqlTokenType.Identifier);
            if (c.DefaultConstraint != null && (constant || notNull))
            {
                var v = Eval(c.DefaultConstraint.Expression, new Frame());
                sb.Append(" DEFAULT ").Append(g.P(v is string && t.Kind != Kind.String ? t.ToStorage(v) : v));
                if (notNull) sb.Append(" NOT NULL");
            }
            Raw(sb.ToString());
            // a default such as GETDATE() serves the rows inserted from now on; the rows already there keep NULL
            if (c.DefaultConstraint != null && !constant && !notNull)
                RewriteColumn(table, c.ColumnIdentifier.Value, m => m.Groups[1].Value + m.Groups[2].Value + " DEFAULT (" + g.Expr(c.DefaultConstraint.Expression, new Scope(null)) + ")");
        }
        // Of the table-level constraints in ALTER TABLE ADD, only a DEFAULT for a named column is
        // applied. Added CHECK, UNIQUE, PRIMARY KEY and FOREIGN KEY constraints are ignored,
        // unlike in SQL Server.
        foreach (var k in a.Definition.TableConstraints)
            if (k is DefaultConstraintDefinition d && d.Column != null)
                RewriteColumn(table, d.Column.Value, m => m.Groups[1].Value + m.Groups[2].Value + " DEFAULT (" + g.Expr(d.Expression, new Scope(null)) + ")");
        _identityCache.Clear();
    }

    /// <summary>
    /// Only the declared type in the stored SQL changes. Values already in the column are neither
    /// converted nor checked, and NULL or NOT NULL in the statement is ignored, whereas SQL Server
    /// converts each value and fails on one that does not fit.
    /// </summary>
    void AlterColumn(AlterTableAlterColumnStatement a)
    {
        if (a.DataType == null) return;
        var t = TypeFromRef(a.DataType);
        RewriteColumn(a.SchemaObjectName.BaseIdentifier.Value, a.ColumnIdentifier.Value, m => m.Groups[1].Value + t + (t.Kind == Kind.String ? " COLLATE TSQL" : ""));
    }

    /// <summary>SQLite keeps a column's declared type and default only in the table's SQL: rewrites them there.</summary>
    void RewriteColumn(string table, string col, MatchEvaluator change)
    {
        var sql = Convert.ToString(Scalar("SELECT sql FROM sqlite_master WHERE type = 'table' AND name = $n COLLATE NOCASE", ("$n", table)));
        if (sql == null) throw new SqlError(4902, $"Cannot find the object \"{table}\" because it does not exist or you do not have permissions.");
        var re = new Regex("(\"" + Regex.Escape(col.Replace("\"", "\"\"")) + "\" )([A-Z0-9]+(?:\\([^)]*\\))?(?: COLLATE TSQL)?)", RegexOptions.IgnoreCase);
        var changed = re.Replace(sql, change, 1);
        if (changed == sql) return;
        Raw("PRAGMA writable_schema=ON");
        try { Scalar("UPDATE sqlite_master SET sql = $s WHERE type = 'table' AND name = $n COLLATE NOCASE", ("$s", changed), ("$n", table)); }
        finally { Raw("PRAGMA writable_schema=OFF"); }
        var v = Convert.ToInt64(Scalar("PRAGMA schema_version"));
        Raw($"PRAGMA schema_version={v + 1}");
    }

    void CreateView(ViewStatementBody v)
    {
        string name = v.SchemaObjectName.BaseIdentifier.Value;
        bool exists = ObjectExists(name, "view");
        if (v is CreateViewStatement && exists) throw new SqlError(2714, $"There is already an object named '{name}' in the database.");
        if (v is AlterViewStatement && !exists) throw new SqlError(208, $"Invalid object name '{name}'.");
        var g = new SqlGen(this, new Frame()) { Inline = true };
        string sql = g.Ctes(v.SelectStatement.WithCtesAndXmlNamespaces, null) + g.Query(v.SelectStatement.QueryExpression, null, out _);
        if (exists) Raw($"DROP VIEW {SqlGen.Q(name)}");
        var cols = v.Columns.Count > 0 ? "(" + string.Join(", ", v.Columns.Select(c => SqlGen.Q(c.Value))) + ")" : "";
        Raw($"CREATE VIEW {SqlGen.Q(name)}{cols} AS {sql}");
    }

    static string Text(TSqlFragment f) =>
        string.Concat(Enumerable.Range(f.FirstTokenIndex, f.LastTokenIndex - f.FirstTokenIndex + 1).Select(i => f.ScriptTokenStream[i].Text));

    void StoreObject(TSqlStatement st, string name, string type)
    {
        bool create = st is CreateProcedureStatement or CreateFunctionStatement or CreateTriggerStatement or CreateTypeTableStatement;
        bool alter = st is AlterProcedureStatement or AlterFunctionStatement or AlterTriggerStatement;
        var existing = Scalar("SELECT type FROM __tsql_objects WHERE name = $n", ("$n", name));
        if (create && (existing != null || ObjectExists(name, "table") || ObjectExists(name, "view")))
            throw new SqlError(2714, $"There is already an object named '{name}' in the database.");
        if (alter && existing == null) throw new SqlError(208, $"Invalid object name '{name}'.");
        Scalar("INSERT OR REPLACE INTO __tsql_objects (name, type, definition, created) VALUES ($n, $t, $d, $c)",
            ("$n", name), ("$t", type), ("$d", Text(st)), ("$c", SqlType.FormatDate(DateTime.Now)));

    }

    void DropObjects(IList<SchemaObjectName> names, bool ifExists, string what)
    {
        foreach (var o in names)
        {
            string name = o.BaseIdentifier.Value;
            // The name alone decides, so DROP PROCEDURE also removes a function, trigger or table
            // type of that name; SQL Server refuses to drop an object of another kind.
            var n = Convert.ToInt64(Scalar("DELETE FROM __tsql_objects WHERE name = $n RETURNING 1", ("$n", name)) ?? 0L);
            if (n == 0 && !ifExists) throw new SqlError(3701, $"Cannot drop the {what} '{name}', because it does not exist or you do not have permission.", 11);
        }
    }

    bool ObjectExists(string name, string type) =>
        Scalar($"SELECT 1 FROM {(name.StartsWith('#') ? "temp." : "")}sqlite_master WHERE type = $t AND name = $n COLLATE NOCASE", ("$t", type), ("$n", name)) != null;

    // ---------------- procedures and functions ----------------

    (string type, TSqlStatement st) FindObject(string name)
    {
        string def = null, type = null;
        using (var cmd = Conn.CreateCommand())
        {
            cmd.CommandText = "SELECT type, definition FROM __tsql_objects WHERE name = $n";
            cmd.Parameters.AddWithValue("$n", name);
            using var rd = cmd.ExecuteReader();
            if (rd.Read()) { type = rd.GetString(0); def = rd.GetString(1); }
        }
        if (def == null) return (null, null);
        return (type, Parse(def).Batches[0].Statements[0]);
    }

    public SqlType UserFunctionType(string name)
    {
        var (_, st) = FindObject(name);
        return st is FunctionStatementBody fb && fb.ReturnType is ScalarFunctionReturnType s ? TypeFromRef(s.DataType) : null;
    }

    static string BaseName(string name)
    {
        var parts = name.Split('.');
        return parts[^1].Trim('[', ']', '"');
    }

    /// <summary>EXEC / EXECUTE from T-SQL.</summary>
    void Execute(ExecuteSpecification spec, Frame f)
    {
        switch (spec.ExecutableEntity)
        {
            case ExecutableStringList s:
            {
                var sb = new StringBuilder();
                foreach (var part in s.Strings)
                    sb.Append(part is StringLiteral l ? l.Value : Convert.ToString(Eval(part, f), CultureInfo.InvariantCulture));
                var inner = new Frame();
                try { foreach (var batch in Parse(sb.ToString()).Batches) ExecList(batch.Statements, inner); }
                finally { DropTemp(inner); }
                break;
            }
            case ExecutableProcedureReference p:
            {
                string name = p.ProcedureReference?.ProcedureReference?.Name?.BaseIdentifier.Value
                    ?? Convert.ToString(GetVar(f, p.ProcedureReference.ProcedureVariable.Name).Value);
                var args = new List<(string, object, bool, SqlType)>();
                foreach (var a in p.Parameters)
                {
                    object v = a.ParameterValue is ColumnReferenceExpression cr && cr.MultiPartIdentifier.Identifiers.Count == 1 && cr.ColumnType == ColumnType.Regular
                        ? cr.MultiPartIdentifier.Identifiers[0].Value
                        : a.ParameterValue is DefaultLiteral ? DefaultMarker : Eval(a.ParameterValue, f);
                    SqlType t = a.ParameterValue is VariableReference vr ? GetVar(f, vr.Name).Type : null;
                    args.Add((a.Variable?.Name ?? "", v, a.IsOutput, t));
                }
                var callee = new Frame();
                Depth++;
                object ret;
                try
                {
                    ret = name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) ? ExecuteSql(args, callee) : CallProcedure(name, args, callee);
                }
                finally { Depth--; DropTemp(callee); }
                for (int i = 0; i < p.Parameters.Count; i++)
                {
                    var a = p.Parameters[i];
                    if (!a.IsOutput || a.ParameterValue is not VariableReference target) continue;
                    string pname = a.Variable?.Name ?? callee.OutputOrder.ElementAtOrDefault(i);
                    if (pname != null && callee.Vars.TryGetValue(pname.TrimStart('@'), out var v)) SetVar(f, target.Name, v.Value);
                }
                if (spec.Variable != null) SetVar(f, spec.Variable.Name, ret ?? 0L);
                break;
            }
            default: throw SqlGen.Unsupported(spec);
        }
    }

    static readonly object DefaultMarker = new();

    /// <summary>sp_executesql: @stmt, @params, then the values.</summary>
    public object ExecuteSql(List<(string name, object value, bool output, SqlType type)> args, Frame frame)
    {
        if (args.Count == 0) throw new SqlError(201, "Procedure or function 'sp_executesql' expects parameter '@statement', which was not supplied.");
        string stmt = Convert.ToString(args[0].value);
        if (args.Count > 1 && args[1].value is string decl && decl.Length > 0)
        {
            var script = Parse("DECLARE " + Regex.Replace(decl, @"\s+(OUTPUT|OUT)\b", "", RegexOptions.IgnoreCase));
            foreach (var d in ((DeclareVariableStatement)script.Batches[0].Statements[0]).Declarations)
            {
                string pn = d.VariableName.Value.TrimStart('@');
                frame.Vars[pn] = new Variable(TypeFromRef(d.DataType), null);
                frame.OutputOrder.Add(pn);
            }
            for (int i = 2; i < args.Count; i++)
            {
                string pn = args[i].name.Length > 0 ? args[i].name.TrimStart('@') : frame.OutputOrder.ElementAtOrDefault(i - 2);
                if (pn != null && frame.Vars.TryGetValue(pn, out var v) && args[i].value != DefaultMarker) v.Value = v.Type.ToStorage(args[i].value);
            }
        }
        foreach (var batch in Parse(stmt).Batches) ExecList(batch.Statements, frame);
        return 0L;
    }

    /// <summary>Runs a stored procedure with named or positional arguments.</summary>
    public object CallProcedure(string name, List<(string name, object value, bool output, SqlType type)> args, Frame frame)
    {
        string bare = BaseName(name);
        var (type, st) = FindObject(bare);
        if (st is not ProcedureStatementBody proc)
        {
            if (SystemProcedure(bare, args, frame, out var r)) return r;
            throw new SqlError(2812, $"Could not find stored procedure '{name}'.");
        }
        frame.ProcName = bare;
        int pos = 0;
        var used = new HashSet<int>();
        foreach (var p in proc.Parameters)
        {
            string pn = p.VariableName.Value.TrimStart('@');
            var t = TypeFromRef(p.DataType);
            frame.Vars[pn] = new Variable(t, null);
            frame.OutputOrder.Add(pn);
            // names compare as SQL Server compares them: without trailing blanks, ignoring case
            int idx = args.FindIndex(a => a.name.TrimStart('@').TrimEnd().Equals(pn, StringComparison.OrdinalIgnoreCase));
            if (idx < 0 && pos < args.Count && args[pos].name.Length == 0) idx = pos;
            pos++;
            if (p.DataType is UserDataTypeReference udt && FindObject(udt.Name.BaseIdentifier.Value).st is CreateTypeTableStatement tableType)
            {
                // a table-valued parameter: a read-only table variable holding the rows sent
                frame.Vars.Remove(pn);
                frame.OutputOrder.Remove(pn);
                if (idx >= 0) used.Add(idx);
                BindTableParameter(frame, p.VariableName.Value, tableType, idx >= 0 ? args[idx].value as SqlType.TableRows : null);
                continue;
            }
            if (idx >= 0 && args[idx].value != DefaultMarker) { used.Add(idx); frame.Vars[pn].Value = t.ToStorage(args[idx].value); }
            else if (p.Value != null) frame.Vars[pn].Value = t.ToStorage(Eval(p.Value, frame));
            else if (idx < 0 && p.Modifier != ParameterModifier.Output)
                throw new SqlError(201, $"Procedure or function '{bare}' expects parameter '@{pn}', which was not supplied.");
        }
        for (int i = 0; i < args.Count; i++)
            if (!used.Contains(i) && args[i].name.Length > 0 && !proc.Parameters.Any(p => p.VariableName.Value.Equals("@" + args[i].name.TrimStart('@').TrimEnd(), StringComparison.OrdinalIgnoreCase)))
                throw new SqlError(8145, $"{args[i].name} is not a parameter for procedure {bare}.");
        var savedNoCount = NoCount;
        try
        {
            ExecList(proc.StatementList.Statements, frame);
            return 0L;
        }
        catch (ReturnSignal r) { return r.Value ?? 0L; }
        finally { NoCount = savedNoCount; }
    }

    void BindTableParameter(Frame frame, string name, CreateTypeTableStatement type, SqlType.TableRows rows)
    {
        string table = $"{name}#{Spid}_{++_tableVarCounter}";
        CreateTable(table, type.Definition, true);
        frame.TableVars[name] = table;
        frame.Temp.Add(table);
        if (rows == null) return;
        var cols = type.Definition.ColumnDefinitions.Where(c => c.ComputedColumnExpression == null && c.IdentityOptions == null).ToList();
        foreach (var row in rows)
        {
            var g = new SqlGen(this, frame);
            var values = cols.Select((c, i) => Conv(new ColInfo(c.ColumnIdentifier.Value, TypeFromRef(c.DataType)), g.P(i < row.Length ? row[i] : null)));
            using var cmd = g.Command($"INSERT INTO temp.{SqlGen.Q(table)} ({string.Join(", ", cols.Select(c => SqlGen.Q(c.ColumnIdentifier.Value)))}) VALUES ({string.Join(", ", values)})");
            cmd.ExecuteNonQuery();
        }
    }

    bool SystemProcedure(string name, List<(string name, object value, bool output, SqlType type)> args, Frame frame, out object result)
    {
        result = 0L;
        switch (name.ToLowerInvariant())
        {
            // Only tables and columns can be renamed, since anything else goes to ALTER TABLE ...
            // RENAME TO, and no caution message is sent. SQL Server also renames views, procedures
            // and functions and warns that scripts may break.
            case "sp_rename":
            {
                string from = BaseName(Convert.ToString(args[0].value)), to = Convert.ToString(args[1].value);
                string objType = args.Count > 2 ? Convert.ToString(args[2].value) : null;
                if (string.Equals(objType, "COLUMN", StringComparison.OrdinalIgnoreCase))
                {
                    var parts = Convert.ToString(args[0].value).Split('.');
                    Raw($"ALTER TABLE {SqlGen.Q(parts[^2].Trim('[', ']'))} RENAME COLUMN {SqlGen.Q(parts[^1].Trim('[', ']'))} TO {SqlGen.Q(to)}");
                }
                else Raw($"ALTER TABLE {SqlGen.Q(from)} RENAME TO {SqlGen.Q(to)}");
                return true;
            }
            case "sp_helptext":
            {
                var (_, st) = FindObject(BaseName(Convert.ToString(args[0].value)));
                if (st == null) throw new SqlError(15009, $"The object '{args[0].value}' does not exist in database '{Database}' or is invalid for this operation.");
                var g = new SqlGen(this, frame);
                // The whole definition comes back as one row; SQL Server returns it split into
                // lines, one row each.
                using var cmd = g.Command("SELECT definition AS \"Text\" FROM __tsql_objects WHERE name = " + g.P(BaseName(Convert.ToString(args[0].value))));
                SendResult(cmd, new List<ColInfo> { new("Text", new SqlType("nvarchar", -1)) });
                return true;
            }
            case "sp_tablecollations_100":
            case "sp_tablecollations_90":
            {
                var g = new SqlGen(this, frame);
                var src = new Source { Table = BaseName(Convert.ToString(args[0].value)) };
                if (src.Table.StartsWith('#')) src.Schema = "temp";
                var cols = g.TableCols(src) ?? throw new SqlError(208, $"Invalid object name '{args[0].value}'.");
                var sb = new StringBuilder();
                for (int i = 0; i < cols.Count; i++)
                    sb.Append(i == 0 ? "" : " UNION ALL ").Append($"SELECT {i + 1} AS colid, {g.P(cols[i].Name)} AS name, {(cols[i].Type?.Kind == Kind.String ? "X'" + Convert.ToHexString(TdsWriter.Collation) + "'" : "NULL")} AS tds_collation_100, {(cols[i].Type?.Kind == Kind.String ? "'SQL_Latin1_General_CP1_CI_AS'" : "NULL")} AS collation_name");
                using var cmd = g.Command(sb.ToString());
                SendResult(cmd, new List<ColInfo> { new("colid", SqlType.Int), new("name", SqlType.SysName), new("tds_collation_100", new SqlType("varbinary", 5)), new("collation_name", SqlType.SysName) });
                return true;
            }
            case "sp_password":
                // sp_password @old, @new, @loginame (the caller's own login when none is named)
                lock (Server.Lock) Server.Settings.Logins[args.Count > 2 && args[2].value != null ? Convert.ToString(args[2].value) : Login] = Convert.ToString(args[1].value);
                return true;
            case "sp_reset_connection":
                Reset();
                return true;
            default:
                return false;
        }
    }

    /// <summary>Runs a scalar user function (called from SQLite through tsql_udf).</summary>
    public object CallFunction(string name, object[] args)
    {
        var (_, st) = FindObject(BaseName(name));
        if (st is not FunctionStatementBody fn || fn.ReturnType is not ScalarFunctionReturnType ret)
            throw new SqlError(4121, $"Cannot find either column \"dbo\" or the user-defined function or aggregate \"dbo.{name}\", or the name is ambiguous.");
        var frame = BindFunction(fn, args);
        try
        {
            ExecList(fn.StatementList.Statements, frame);
            return null;
        }
        catch (ReturnSignal r) { return TypeFromRef(ret.DataType).ToStorage(r.Value); }
        finally { DropTemp(frame); }
    }

    Frame BindFunction(FunctionStatementBody fn, IList<object> args)
    {
        var frame = new Frame { ProcName = fn.Name.BaseIdentifier.Value };
        for (int i = 0; i < fn.Parameters.Count; i++)
        {
            var p = fn.Parameters[i];
            var t = TypeFromRef(p.DataType);
            object v = i < args.Count ? args[i] : p.Value != null ? Eval(p.Value, frame) : null;
            frame.Vars[p.VariableName.Value.TrimStart('@')] = new Variable(t, t.ToStorage(v is DBNull ? null : v));
        }
        return frame;
    }

    /// <summary>A table-valued function in a FROM clause: its rows land in a temporary table.</summary>
    public Source TableFunction(string name, List<object> args, Frame caller)
    {
        var (_, st) = FindObject(name);
        if (st is not FunctionStatementBody fn) throw new SqlError(208, $"Invalid object name '{name}'.");
        var frame = BindFunction(fn, args);
        string table = $"{name}#{Spid}_{++_tableVarCounter}";
        switch (fn.ReturnType)
        {
            case SelectFunctionReturnType sel:
            {
                var g = new SqlGen(this, frame);
                string sql = g.Select(sel.SelectStatement, null, out var cols);
                Raw($"DROP TABLE IF EXISTS temp.{SqlGen.Q(table)}");
                using (var cmd = g.Command($"CREATE TEMP TABLE {SqlGen.Q(table)} AS {sql}")) cmd.ExecuteNonQuery();
                caller.Temp.Add(table);
                return new Source { Schema = "temp", Table = table, Cols = cols };
            }
            case TableValuedFunctionReturnType tv:
            {
                string var = tv.DeclareTableVariableBody.VariableName.Value;
                CreateTable(table, tv.DeclareTableVariableBody.Definition, true);
                frame.TableVars[var] = table;
                caller.Temp.Add(table);
                try { ExecList(fn.StatementList.Statements, frame); }
                catch (ReturnSignal) { }
                finally { DropTemp(frame); }
                return new Source { Schema = "temp", Table = table };
            }
            default: throw new SqlError(208, $"Invalid object name '{name}'.");
        }
    }

    // ---------------- catalog ----------------

    public static int DbId(string name) => name.Equals("master", StringComparison.OrdinalIgnoreCase) ? 1 : (int)(StableHash(name) % 30000) + 5;

    /// <summary>
    /// Object and database ids come from this hash of the lowercased name, so they change when an
    /// object is renamed and two names can share an id; SQL Server assigns ids that survive
    /// renames. Database ids take it modulo 30000 plus 5, giving 5 to 30004, with master fixed at
    /// 1.
    /// </summary>
    public static long StableHash(string s)
    {
        uint h = 2166136261;
        foreach (char c in s.ToLowerInvariant()) { h ^= c; h *= 16777619; }
        return h & 0x3FFFFFFF;
    }

    public object ObjectId(string name, string type)
    {
        if (name == null) return null;
        var parts = name.Split('.').Select(p => p.Trim().Trim('[', ']', '"')).ToArray();
        string bare = parts[^1];
        string db = parts.Length >= 3 ? parts[^3] : null;
        if (bare.StartsWith('#'))
            return Scalar("SELECT 1 FROM temp.sqlite_master WHERE type = 'table' AND name = $n COLLATE NOCASE", ("$n", bare)) != null ? (object)StableHash("#" + bare) : null;
        const string kinds = "SELECT CASE type WHEN 'table' THEN 'U' ELSE 'V' END FROM sqlite_master WHERE type IN ('table', 'view') AND name = $n COLLATE NOCASE UNION ALL SELECT type FROM __tsql_objects WHERE name = $n";
        string kind;
        if (db != null && db.Length > 0 && !db.Equals(Database, StringComparison.OrdinalIgnoreCase))
        {
            var file = Server.FindDatabase(db);
            if (file == null) return null;
            using var other = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = file, Mode = SqliteOpenMode.ReadOnly, Pooling = false }.ToString());
            other.Open();
            using var cmd = other.CreateCommand();
            cmd.CommandText = kinds;
            cmd.Parameters.AddWithValue("$n", bare);
            kind = Convert.ToString(cmd.ExecuteScalar());
        }
        else kind = Convert.ToString(Scalar(kinds, ("$n", bare)));
        if (string.IsNullOrEmpty(kind)) return null;
        if (type != null && !type.Trim().Equals(kind, StringComparison.OrdinalIgnoreCase)) return null;
        return StableHash(bare);
    }

    public string Attach(string db)
    {
        string alias = "db_" + db.ToLowerInvariant();
        if (Scalar("SELECT 1 FROM pragma_database_list WHERE name = $n", ("$n", alias)) != null) return alias;
        var file = Server.FindDatabase(db) ?? throw new SqlError(911, $"Database '{db}' does not exist. Make sure that the name is entered correctly.");
        Scalar("ATTACH DATABASE $f AS " + SqlGen.Q(alias), ("$f", file));
        return alias;
    }

    void DetachAll()
    {
        using var cmd = Conn.CreateCommand();
        cmd.CommandText = "SELECT name FROM pragma_database_list WHERE name LIKE 'db\\_%' ESCAPE '\\'";
        var names = new List<string>();
        using (var rd = cmd.ExecuteReader()) while (rd.Read()) names.Add(rd.GetString(0));
        foreach (var n in names) Raw("DETACH DATABASE " + SqlGen.Q(n));
    }

    /// <summary>The system views (sys.*, INFORMATION_SCHEMA.*): filled into temporary tables from the stored data.</summary>
    public string SystemTable(string schema, string name)
    {
        string key = ((schema ?? "") + "." + name).ToLowerInvariant();
        string table = key switch
        {
            "sys.databases" or ".sysdatabases" or "dbo.sysdatabases" or "sys.sysdatabases" => "sys.databases",
            "sys.objects" or ".sysobjects" or "dbo.sysobjects" or "sys.sysobjects" or "sys.all_objects" => "sys.objects",
            "sys.tables" => "sys.tables",
            "sys.views" => "sys.views",
            "sys.procedures" => "sys.procedures",
            "sys.columns" or ".syscolumns" or "dbo.syscolumns" or "sys.syscolumns" or "sys.all_columns" => "sys.columns",
            "information_schema.tables" => "INFORMATION_SCHEMA.TABLES",
            "information_schema.columns" => "INFORMATION_SCHEMA.COLUMNS",
            "information_schema.routines" => "INFORMATION_SCHEMA.ROUTINES",
            "sys.schemas" => "sys.schemas",
            "dbo.sysprocesses" or "sys.sysprocesses" or ".sysprocesses" => "sys.sysprocesses",
            _ => null,
        };
        if (table == null) return null;
        FillSystemTable(table);
        return table;
    }

    void FillSystemTable(string table)
    {
        Raw($"DROP TABLE IF EXISTS temp.{SqlGen.Q(table)}");
        string objects = "SELECT name, CASE type WHEN 'table' THEN 'U' ELSE 'V' END AS type, NULL AS created FROM main.sqlite_master WHERE type IN ('table', 'view') AND name NOT LIKE 'sqlite%' AND name <> '__tsql_objects' UNION ALL SELECT name, type, created FROM main.__tsql_objects";
        switch (table)
        {
            case "sys.databases":
                Raw($"CREATE TEMP TABLE {SqlGen.Q(table)} (name NVARCHAR(128) COLLATE TSQL, database_id INT, dbid INT, create_date DATETIME, crdate DATETIME, state INT, state_desc NVARCHAR(60), user_access INT, user_access_desc NVARCHAR(60), is_read_only BIT, is_in_standby BIT, compatibility_level INT, collation_name NVARCHAR(128), filename NVARCHAR(260), recovery_model_desc NVARCHAR(60))");
                foreach (var file in Server.DatabaseFiles())
                {
                    string n = Server.DatabaseName(file);
                    string created = SqlType.FormatDate(File.GetCreationTime(file) < File.GetLastWriteTime(file) ? File.GetCreationTime(file) : File.GetLastWriteTime(file));
                    // Every database shows as ONLINE, MULTI_USER, read-write, compatibility level
                    // 150 and SIMPLE recovery, where SQL Server reports each database's own
                    // settings.
                    Scalar($"INSERT INTO {SqlGen.Q(table)} VALUES ($n, $id, $id, $c, $c, 0, 'ONLINE', 0, 'MULTI_USER', 0, 0, 150, 'SQL_Latin1_General_CP1_CI_AS', $f, 'SIMPLE')",
                        ("$n", n), ("$id", (long)DbId(n)), ("$c", created), ("$f", file));
                }
                break;
            case "sys.objects": case "sys.tables": case "sys.views": case "sys.procedures":
            {
                string filter = table switch { "sys.tables" => "WHERE type = 'U'", "sys.views" => "WHERE type = 'V'", "sys.procedures" => "WHERE type = 'P'", _ => "" };
                Raw($"CREATE TEMP TABLE {SqlGen.Q(table)} (name NVARCHAR(128) COLLATE TSQL, object_id INT, id INT, schema_id INT, uid INT, parent_object_id INT, type CHAR(2) COLLATE TSQL, xtype CHAR(2) COLLATE TSQL, type_desc NVARCHAR(60), create_date DATETIME, crdate DATETIME, modify_date DATETIME, is_ms_shipped BIT)");
                using var cmd = Conn.CreateCommand();
                cmd.CommandText = $"SELECT name, type, created FROM ({objects}) {filter}";
                var rows = new List<(string, string, string)>();
                using (var rd = cmd.ExecuteReader()) while (rd.Read()) rows.Add((rd.GetString(0), rd.GetString(1), rd.IsDBNull(2) ? null : rd.GetString(2)));
                foreach (var (n, t, c) in rows)
                {
                    string desc = t switch { "U" => "USER_TABLE", "V" => "VIEW", "P" => "SQL_STORED_PROCEDURE", "FN" => "SQL_SCALAR_FUNCTION", "IF" => "SQL_INLINE_TABLE_VALUED_FUNCTION", "TF" => "SQL_TABLE_VALUED_FUNCTION", "TR" => "SQL_TRIGGER", _ => t };
                    // Tables and views have no stored creation time, so they show one fixed date,
                    // and modify_date repeats create_date even after an ALTER; SQL Server records
                    // both.
                    Scalar($"INSERT INTO {SqlGen.Q(table)} VALUES ($n, $id, $id, 1, 1, 0, $t, $t, $d, $c, $c, $c, 0)", ("$n", n), ("$id", StableHash(n)), ("$t", t), ("$d", desc), ("$c", c ?? SqlType.FormatDate(new DateTime(2000, 1, 1))));
                }
                break;
            }
            case "sys.columns": case "INFORMATION_SCHEMA.COLUMNS":
            {
                bool info = table.StartsWith("INFORMATION");
                Raw(info
                    ? $"CREATE TEMP TABLE {SqlGen.Q(table)} (TABLE_CATALOG NVARCHAR(128) COLLATE TSQL, TABLE_SCHEMA NVARCHAR(128) COLLATE TSQL, TABLE_NAME NVARCHAR(128) COLLATE TSQL, COLUMN_NAME NVARCHAR(128) COLLATE TSQL, ORDINAL_POSITION INT, COLUMN_DEFAULT NVARCHAR(4000), IS_NULLABLE VARCHAR(3), DATA_TYPE NVARCHAR(128) COLLATE TSQL, CHARACTER_MAXIMUM_LENGTH INT, NUMERIC_PRECISION TINYINT, NUMERIC_SCALE INT)"
                    : $"CREATE TEMP TABLE {SqlGen.Q(table)} (object_id INT, id INT, name NVARCHAR(128) COLLATE TSQL, column_id INT, colid INT, system_type_id INT, user_type_id INT, xtype INT, max_length SMALLINT, length SMALLINT, precision TINYINT, scale TINYINT, is_nullable BIT, is_identity BIT, is_computed BIT)");
                using var cmd = Conn.CreateCommand();
                cmd.CommandText = "SELECT m.name, p.cid, p.name, p.type, p.\"notnull\", p.dflt_value, p.pk, m.sql FROM main.sqlite_master m, pragma_table_info(m.name) p WHERE m.type IN ('table', 'view') AND m.name NOT LIKE 'sqlite%' AND m.name <> '__tsql_objects'";
                var rows = new List<object[]>();
                using (var rd = cmd.ExecuteReader()) while (rd.Read()) { var v = new object[8]; rd.GetValues(v); rows.Add(v); }
                foreach (var r in rows)
                {
                    string tn = (string)r[0], cn = (string)r[2];
                    var t = SqlType.Parse(Convert.ToString(r[3])) ?? SqlType.NVarChar;
                    bool identity = Regex.IsMatch(Convert.ToString(r[7]), Regex.Escape($"\"{cn}\" INTEGER ") + @"(/\*[^*]*\*/ )?PRIMARY KEY AUTOINCREMENT");
                    if (identity && Regex.Match(Convert.ToString(r[7]), Regex.Escape($"\"{cn}\" INTEGER /*") + @"([^*]*)\*/") is { Success: true } im) t = SqlType.Parse(im.Groups[1].Value) ?? t;
                    // Every non-string column, binary ones included, reports max_length 8; SQL
                    // Server gives 4 for int, 1 for bit and the declared length for varbinary.
                    int maxLen = t.Kind == Kind.String ? (t.Length < 0 ? -1 : t.Name.StartsWith('n') ? t.Length * 2 : t.Length) : 8;
                    if (info)
                        Scalar($"INSERT INTO {SqlGen.Q(table)} VALUES ($db, 'dbo', $t, $c, $o, $d, $nl, $dt, $ml, $p, $s)", ("$db", Database), ("$t", tn), ("$c", cn), ("$o", Convert.ToInt64(r[1]) + 1),
                            ("$d", r[5] is DBNull ? null : r[5]), ("$nl", Convert.ToInt64(r[4]) == 1 ? "NO" : "YES"), ("$dt", t.Name), ("$ml", t.Kind == Kind.String ? (object)(long)t.Length : null),
                            ("$p", t.Kind == Kind.Decimal ? (object)(long)t.Precision : null), ("$s", t.Kind == Kind.Decimal ? (object)(long)t.Scale : null));
                    else
                        Scalar($"INSERT INTO {SqlGen.Q(table)} VALUES ($id, $id, $c, $o, $o, $ty, $ty, $ty, $ml, $ml, $p, $s, $nl, $ident, 0)", ("$ty", (long)(SqlType.TypeIds.TryGetValue(t.Name, out var ti) ? ti : 231)), ("$id", StableHash(tn)), ("$c", cn), ("$o", Convert.ToInt64(r[1]) + 1),
                            ("$ml", (long)maxLen), ("$p", (long)t.Precision), ("$s", (long)t.Scale), ("$nl", Convert.ToInt64(r[4]) == 1 ? 0L : 1L), ("$ident", identity ? 1L : 0L));
                }
                break;
            }
            case "INFORMATION_SCHEMA.TABLES":
                Raw($"CREATE TEMP TABLE {SqlGen.Q(table)} (TABLE_CATALOG NVARCHAR(128) COLLATE TSQL, TABLE_SCHEMA NVARCHAR(128) COLLATE TSQL, TABLE_NAME NVARCHAR(128) COLLATE TSQL, TABLE_TYPE VARCHAR(10) COLLATE TSQL)");
                Scalar($"INSERT INTO {SqlGen.Q(table)} SELECT $db, 'dbo', name, CASE type WHEN 'table' THEN 'BASE TABLE' ELSE 'VIEW' END FROM main.sqlite_master WHERE type IN ('table', 'view') AND name NOT LIKE 'sqlite%' AND name <> '__tsql_objects'", ("$db", Database));
                break;
            case "INFORMATION_SCHEMA.ROUTINES":
                Raw($"CREATE TEMP TABLE {SqlGen.Q(table)} (ROUTINE_CATALOG NVARCHAR(128) COLLATE TSQL, ROUTINE_SCHEMA NVARCHAR(128) COLLATE TSQL, ROUTINE_NAME NVARCHAR(128) COLLATE TSQL, ROUTINE_TYPE NVARCHAR(20) COLLATE TSQL, ROUTINE_DEFINITION NVARCHAR(4000), CREATED DATETIME)");
                Scalar($"INSERT INTO {SqlGen.Q(table)} SELECT $db, 'dbo', name, CASE type WHEN 'P' THEN 'PROCEDURE' ELSE 'FUNCTION' END, substr(definition, 1, 4000), created FROM main.__tsql_objects WHERE type <> 'TR'", ("$db", Database));
                break;
            case "sys.sysprocesses":
                Raw($"CREATE TEMP TABLE {SqlGen.Q(table)} (spid SMALLINT, dbid SMALLINT, status NCHAR(30) COLLATE TSQL, hostname NCHAR(128) COLLATE TSQL, program_name NCHAR(128) COLLATE TSQL, loginame NCHAR(128) COLLATE TSQL, login_time DATETIME, last_batch DATETIME, cmd NCHAR(16) COLLATE TSQL, blocked SMALLINT)");
                // blocked is always 0 and only this session shows as runnable; SQL Server reports
                // real blocking and states.
                foreach (var other in Server.Sessions.Values)
                    Scalar($"INSERT INTO {SqlGen.Q(table)} VALUES ($s, $d, $st, $h, $p, $l, $lt, $lb, $c, 0)", ("$s", (long)other.Spid), ("$d", (long)DbId(other.Database)),
                        ("$st", other == this ? "runnable" : "sleeping"), ("$h", other.Host), ("$p", other.App), ("$l", other.Login),
                        ("$lt", SqlType.FormatDate(other.LoginTime)), ("$lb", SqlType.FormatDate(other.LastBatch)), ("$c", other == this ? "SELECT" : "AWAITING COMMAND"));
                break;
            case "sys.schemas":
                Raw($"CREATE TEMP TABLE {SqlGen.Q(table)} (name NVARCHAR(128) COLLATE TSQL, schema_id INT, principal_id INT)");
                Raw($"INSERT INTO {SqlGen.Q(table)} VALUES ('dbo', 1, 1), ('sys', 4, 4), ('INFORMATION_SCHEMA', 3, 3)");
                break;
        }
    }
}
