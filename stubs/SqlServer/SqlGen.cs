// Stand-in for Microsoft SQL Server: turns T-SQL queries and expressions (ScriptDom trees) into
// SQLite SQL, and works out the T-SQL type of each result column.
using System.Globalization;
using System.Text;
using Microsoft.Data.Sqlite;
using Microsoft.SqlServer.TransactSql.ScriptDom;

namespace SqlServerStandIn;

/// <summary>
/// Translates ScriptDom T-SQL trees into SQLite text. Query and Spec walk a query, TableRef adds
/// each FROM source to a Scope chain, and Expr and Bool render scalar and boolean nodes. TypeOf
/// infers T-SQL types from the same scopes, and Resolve searches enclosing scopes for a column. P
/// sends literals and variable values to Params as $p placeholders unless Inline is set, in which
/// case it writes them into the text; Command binds Params by position, so generated SQL must run
/// with the Params of the generator that built it. CTE column lists sit in a dictionary shared with
/// the nested generators made for type probes, and constructs with no mapping raise error 40000
/// through Unsupported.
/// </summary>
sealed class Source
{
    public string Alias;
    public string Schema;       // SQLite schema (temp, an attached database) or null
    public string Table;        // SQLite table name, null for a derived table
    public List<ColInfo> Cols;  // null when unknown
}

sealed class Scope
{
    public readonly Scope Parent;
    public readonly List<Source> Sources = new();
    public Scope(Scope parent) { Parent = parent; }
}

sealed class SqlGen
{
    readonly Session S;
    readonly Frame F;
    public readonly List<object> Params = new();
    public bool Inline;
    /// <summary>Set by a top-level SELECT ... FOR XML.</summary>
    public bool AllowForXml;
    public XmlForClause ForXml;
    public string ForXmlTable;
    /// <summary>Variables are read as each row is made (SELECT @v = @v + ... over several rows).</summary>
    public bool LiveVars;
    readonly Dictionary<string, List<ColInfo>> _ctes;
    /// <summary>Targets of SELECT @v = ... elements, in select-list order.</summary>
    public readonly List<(string Var, AssignmentKind Kind)> Assignments = new();

    public SqlGen(Session s, Frame f, SqlGen outer = null)
    {
        S = s; F = f;
        _ctes = outer?._ctes ?? new(StringComparer.OrdinalIgnoreCase);
    }

    public SqliteCommand Command(string sql)
    {
        var cmd = S.Conn.CreateCommand();
        cmd.CommandText = S.LastSql = sql;
        for (int i = 0; i < Params.Count; i++) cmd.Parameters.AddWithValue("$p" + i, Params[i] ?? DBNull.Value);
        return cmd;
    }

    public static string Q(string name) => "\"" + name.Replace("\"", "\"\"") + "\"";
    public static string Lit(string s) => "'" + s.Replace("'", "''") + "'";

    public string P(object v)
    {
        if (Inline)
            return v switch
            {
                null => "NULL",
                long l => l.ToString(CultureInfo.InvariantCulture),
                double d => d.ToString("R", CultureInfo.InvariantCulture),
                byte[] b => "X'" + Convert.ToHexString(b) + "'",
                _ => Lit(Convert.ToString(v, CultureInfo.InvariantCulture)),
            };
        Params.Add(v);
        return "$p" + (Params.Count - 1);
    }

    // ---------------- names ----------------

    public Source Table(SchemaObjectName n, string alias)
    {
        string name = n.BaseIdentifier.Value, schema = n.SchemaIdentifier?.Value, db = n.DatabaseIdentifier?.Value;
        var src = new Source { Alias = alias ?? name };
        string sys = S.SystemTable(schema, name);
        if (sys != null) { src.Schema = "temp"; src.Table = sys; }
        else if (name.StartsWith('#')) { src.Schema = "temp"; src.Table = name; }
        else if (db != null && !db.Equals(S.Database, StringComparison.OrdinalIgnoreCase) && !db.Equals("tempdb", StringComparison.OrdinalIgnoreCase))
        {
            src.Schema = S.Attach(db);
            src.Table = name;
        }
        else src.Table = name;
        return src;
    }

    public string SourceSql(Source s) => (s.Schema != null && s.Schema != "temp" ? Q(s.Schema) + "." : "") + Q(s.Table);

    public List<ColInfo> TableCols(Source s)
    {
        var cols = new List<ColInfo>();
        using var cmd = S.Conn.CreateCommand();
        cmd.CommandText = $"PRAGMA {(s.Schema != null ? Q(s.Schema) + "." : "")}table_xinfo({Q(s.Table)})";
        using var rd = cmd.ExecuteReader();
        while (rd.Read())
            if (rd.GetInt64(6) != 1) cols.Add(new ColInfo(rd.GetString(1), SqlType.Parse(rd.IsDBNull(2) ? "" : rd.GetString(2))) { Computed = rd.GetInt64(6) > 1 });
        rd.Close();
        if (cols.Any(c => c.Type?.Name == "int"))
        {
            // an IDENTITY column is SQLite's INTEGER key; its declared type stands beside it in a comment
            cmd.CommandText = $"SELECT sql FROM {(s.Schema != null ? Q(s.Schema) + "." : "")}sqlite_master WHERE type = 'table' AND name = $n COLLATE NOCASE";
            cmd.Parameters.AddWithValue("$n", s.Table);
            var m = System.Text.RegularExpressions.Regex.Match(Convert.ToString(cmd.ExecuteScalar()) ?? "", "\"((?:[^\"]|\"\")+)\" INTEGER /\\*([^*]*)\\*/");
            if (m.Success)
            {
                var c = cols.FirstOrDefault(x => x.Name.Equals(m.Groups[1].Value.Replace("\"\"", "\""), StringComparison.OrdinalIgnoreCase));
                if (c != null) c.Type = SqlType.Parse(m.Groups[2].Value) ?? c.Type;
            }
        }
        return cols.Count > 0 ? cols : null;
    }

    // ---------------- queries ----------------

    public string Select(SelectStatement st, Scope parent, out List<ColInfo> cols)
    {
        string with = Ctes(st.WithCtesAndXmlNamespaces, parent);
        return with + Query(st.QueryExpression, parent, out cols);
    }

    public string Ctes(WithCtesAndXmlNamespaces w, Scope parent)
    {
        if (w == null || w.CommonTableExpressions.Count == 0) return "";
        var sb = new StringBuilder("WITH RECURSIVE ");
        bool first = true;
        foreach (var cte in w.CommonTableExpressions)
        {
            string name = cte.ExpressionName.Value;
            var names = cte.Columns.Select(c => c.Value).ToList();
            // a recursive member may name the CTE itself: give it the anchor's columns first
            if (cte.QueryExpression is BinaryQueryExpression bq)
            {
                new SqlGen(S, F, this).Query(bq.FirstQueryExpression, parent, out var anchor);
                _ctes[name] = Rename(anchor, names);
            }
            string q = Query(cte.QueryExpression, parent, out var qc);
            _ctes[name] = Rename(qc, names);
            if (!first) sb.Append(", ");
            first = false;
            sb.Append(Q(name));
            if (names.Count > 0) sb.Append('(').Append(string.Join(", ", names.Select(Q))).Append(')');
            sb.Append(" AS (").Append(q).Append(')');
        }
        return sb.Append(' ').ToString();
    }

    static List<ColInfo> Rename(List<ColInfo> cols, List<string> names)
    {
        if (cols == null || names.Count == 0) return cols;
        return names.Select((n, i) => new ColInfo(n, i < cols.Count ? cols[i].Type : null)).ToList();
    }

    public string Query(QueryExpression q, Scope parent, out List<ColInfo> cols, bool forceAliases = false)
    {
        switch (q)
        {
            case QuerySpecification qs:
                return Spec(qs, parent, out cols, forceAliases);
            case QueryParenthesisExpression p:
                return Query(p.QueryExpression, parent, out cols, forceAliases);
            case BinaryQueryExpression b:
            {
                string l = Member(b.FirstQueryExpression, parent, out cols, forceAliases);
                string r = Member(b.SecondQueryExpression, parent, out var rc, false);
                if (cols != null && rc != null)
                    for (int i = 0; i < Math.Min(cols.Count, rc.Count); i++) cols[i].Type = cols[i].Type == null ? rc[i].Type : rc[i].Type == null ? cols[i].Type : Higher(cols[i].Type, rc[i].Type); // the widest branch's type
                string op = b.BinaryQueryExpressionType switch
                {
                    BinaryQueryExpressionType.Union => "UNION", BinaryQueryExpressionType.Except => "EXCEPT", _ => "INTERSECT",
                } + (b.All ? " ALL" : "");
                var sb = new StringBuilder(l + " " + op + " " + r);
                var scope = new Scope(parent);
                if (cols != null) scope.Sources.Add(new Source { Alias = "", Cols = cols });
                AppendOrder(sb, b.OrderByClause, scope);
                AppendLimit(sb, null, b.OffsetClause, scope);
                return sb.ToString();
            }
            default:
                throw Unsupported(q);
        }
    }

    string Member(QueryExpression q, Scope parent, out List<ColInfo> cols, bool forceAliases)
    {
        string sql = Query(q, parent, out cols, forceAliases);
        bool plain = q is BinaryQueryExpression || q is QuerySpecification qs && qs.OrderByClause == null && qs.TopRowFilter == null && qs.OffsetClause == null;
        return plain ? sql : "SELECT * FROM (" + sql + ")";
    }

    string Spec(QuerySpecification qs, Scope parent, out List<ColInfo> cols, bool forceAliases)
    {
        var sc = new Scope(parent);
        string from = null;
        if (qs.FromClause != null)
            from = string.Join(", ", qs.FromClause.TableReferences.Select(t => TableRef(t, sc)));
        cols = new List<ColInfo>();
        var items = new List<string>();
        int n = 0;
        foreach (var el in qs.SelectElements)
        {
            switch (el)
            {
                case SelectStarExpression star:
                {
                    string qual = star.Qualifier?.Identifiers.Last().Value;
                    var srcs = sc.Sources.Where(s => qual == null || s.Alias.Equals(qual, StringComparison.OrdinalIgnoreCase)).ToList();
                    if (srcs.Count == 0 && qual != null) throw new SqlError(107, $"The column prefix '{qual}' does not match with a table name or alias name used in the query.");
                    foreach (var s in srcs)
                    {
                        if (s.Cols == null) { items.Add(Q(s.Alias) + ".*"); cols = null; continue; }
                        foreach (var c in s.Cols)
                        {
                            string alias = forceAliases ? "__i" + n : c.Name;
                            items.Add(Q(s.Alias) + "." + Q(c.Name) + " AS " + Q(alias));
                            cols?.Add(new ColInfo(c.Name, c.Type));
                            n++;
                        }
                    }
                    break;
                }
                case SelectScalarExpression se:
                {
                    string name = se.ColumnName?.Value ?? (se.Expression is ColumnReferenceExpression cr && cr.ColumnType == ColumnType.Regular ? cr.MultiPartIdentifier.Identifiers.Last().Value : null);
                    string alias = forceAliases ? "__i" + n : name ?? "__e" + n;
                    items.Add(Expr(se.Expression, sc) + " AS " + Q(alias));
                    cols?.Add(new ColInfo(name ?? "", TypeOf(se.Expression, sc)));
                    n++;
                    break;
                }
                case SelectSetVariable sv:
                    items.Add(Expr(sv.Expression, sc) + " AS " + Q("__v" + n));
                    Assignments.Add((sv.Variable.Name, sv.AssignmentKind));
                    cols?.Add(new ColInfo(sv.Variable.Name, TypeOf(sv.Expression, sc)));
                    n++;
                    break;
                default:
                    throw Unsupported(el);
            }
        }
        if (qs.ForClause != null)
        {
            if (qs.ForClause is not XmlForClause x) throw Unsupported(qs.ForClause);
            var path = x.Options.FirstOrDefault(o => o.OptionKind == XmlForClauseOptions.Path);
            bool concat = path != null && items.Count == 1 && (path.Value == null || path.Value.Value == "") && x.Options.All(o => o.OptionKind is XmlForClauseOptions.Path or XmlForClauseOptions.Type)
                && !(qs.SelectElements[0] is SelectScalarExpression { ColumnName: not null });
            // A FOR XML other than the single-column PATH('') concatenation is accepted only when
            // AllowForXml is set. Inside a subquery this stub raises an error, unlike SQL Server,
            // which returns the XML there.
            if (!concat)
            {
                // FOR XML at the top of a SELECT: the statement turns the rows into one XML value
                if (!AllowForXml || cols == null) throw Unsupported(qs.ForClause);
                ForXml = x;
                ForXmlTable = sc.Sources.FirstOrDefault()?.Alias;
                var sbx = new StringBuilder("SELECT ");
                if (qs.UniqueRowFilter == UniqueRowFilter.Distinct) sbx.Append("DISTINCT ");
                sbx.Append(string.Join(", ", items));
                if (from != null) sbx.Append(" FROM ").Append(from);
                if (qs.WhereClause?.SearchCondition != null) sbx.Append(" WHERE ").Append(Bool(qs.WhereClause.SearchCondition, sc));
                if (qs.GroupByClause != null) sbx.Append(" GROUP BY ").Append(string.Join(", ", qs.GroupByClause.GroupingSpecifications.Select(gs => Expr(((ExpressionGroupingSpecification)gs).Expression, sc))));
                if (qs.HavingClause != null) sbx.Append(" HAVING ").Append(Bool(qs.HavingClause.SearchCondition, sc));
                AppendOrder(sbx, qs.OrderByClause, sc);
                AppendLimit(sbx, qs.TopRowFilter, qs.OffsetClause, sc);
                return sbx.ToString();
            }
            // FOR XML PATH('') joins the rows' single value into one string
            var order = new StringBuilder();
            AppendOrder(order, qs.OrderByClause, sc);
            string expr = items[0].Substring(0, items[0].LastIndexOf(" AS ", StringComparison.Ordinal));
            items[0] = $"group_concat(tsql_xmltext({expr}), ''{order}) AS {Q(forceAliases ? "__i0" : "__e0")}";
            cols = new List<ColInfo> { new ColInfo("", new SqlType("nvarchar", -1)) };
        }
        var sb = new StringBuilder("SELECT ");
        if (qs.UniqueRowFilter == UniqueRowFilter.Distinct) sb.Append("DISTINCT ");
        sb.Append(string.Join(", ", items));
        if (from != null) sb.Append(" FROM ").Append(from);
        if (qs.WhereClause != null)
        {
            if (qs.WhereClause.SearchCondition == null) throw Unsupported(qs.WhereClause);
            sb.Append(" WHERE ").Append(Bool(qs.WhereClause.SearchCondition, sc));
        }
        if (qs.GroupByClause != null)
        {
            var g = qs.GroupByClause.GroupingSpecifications.Select(x => x is ExpressionGroupingSpecification e ? Expr(e.Expression, sc) : throw Unsupported(x));
            sb.Append(" GROUP BY ").Append(string.Join(", ", g));
        }
        if (qs.HavingClause != null) sb.Append(" HAVING ").Append(Bool(qs.HavingClause.SearchCondition, sc));
        if (qs.ForClause == null) AppendOrder(sb, qs.OrderByClause, sc);
        AppendLimit(sb, qs.TopRowFilter, qs.OffsetClause, sc);
        return sb.ToString();
    }

    void AppendOrder(StringBuilder sb, OrderByClause ob, Scope sc)
    {
        if (ob == null) return;
        sb.Append(" ORDER BY ").Append(string.Join(", ", ob.OrderByElements.Select(o =>
            Expr(o.Expression, sc) + (o.SortOrder == SortOrder.Descending ? " DESC" : ""))));
    }

    void AppendLimit(StringBuilder sb, TopRowFilter top, OffsetClause off, Scope sc)
    {
        // TOP n PERCENT and WITH TIES are not read here, so the stub always limits to n rows. SQL
        // Server returns that percentage of the rows, or adds the rows that tie with the last one.
        if (top != null) sb.Append(" LIMIT ").Append(Expr(top.Expression, sc));
        else if (off != null)
            sb.Append(" LIMIT ").Append(off.FetchExpression != null ? Expr(off.FetchExpression, sc) : "-1").Append(" OFFSET ").Append(Expr(off.OffsetExpression, sc));
    }

    public string TableRef(TableReference t, Scope sc)
    {
        switch (t)
        {
            case NamedTableReference n:
            {
                string name = n.SchemaObject.BaseIdentifier.Value;
                if (n.SchemaObject.SchemaIdentifier == null && _ctes.TryGetValue(name, out var cteCols))
                {
                    var cs = new Source { Alias = n.Alias?.Value ?? name, Table = name, Cols = cteCols };
                    sc.Sources.Add(cs);
                    return Q(name) + (n.Alias != null ? " AS " + Q(cs.Alias) : "");
                }
                var src = Table(n.SchemaObject, n.Alias?.Value);
                src.Cols = TableCols(src);
                sc.Sources.Add(src);
                return SourceSql(src) + " AS " + Q(src.Alias);
            }
            case VariableTableReference v:
            {
                var src = new Source { Alias = v.Alias?.Value ?? v.Variable.Name, Schema = "temp", Table = S.TableVar(F, v.Variable.Name) };
                src.Cols = TableCols(src);
                sc.Sources.Add(src);
                return Q(src.Table) + " AS " + Q(src.Alias);
            }
            case QualifiedJoin j:
            {
                string l = TableRef(j.FirstTableReference, sc), r = TableRef(j.SecondTableReference, sc);
                if (j.SecondTableReference is JoinTableReference) r = "(" + r + ")";
                string kind = j.QualifiedJoinType switch
                {
                    QualifiedJoinType.Inner => "JOIN", QualifiedJoinType.LeftOuter => "LEFT JOIN",
                    QualifiedJoinType.RightOuter => "RIGHT JOIN", _ => "FULL JOIN",
                };
                return $"{l} {kind} {r} ON {Bool(j.SearchCondition, sc)}";
            }
            case UnqualifiedJoin u:
            {
                string l = TableRef(u.FirstTableReference, sc), r = TableRef(u.SecondTableReference, sc);
                if (u.SecondTableReference is JoinTableReference) r = "(" + r + ")";
                // CROSS APPLY and OUTER APPLY become a plain CROSS JOIN or LEFT JOIN ON 1. The
                // right side is therefore not evaluated once per left-hand row, as SQL Server does
                // for APPLY.
                return u.UnqualifiedJoinType == UnqualifiedJoinType.OuterApply ? $"{l} LEFT JOIN {r} ON 1" : $"{l} CROSS JOIN {r}";
            }
            case JoinParenthesisTableReference p:
                return "(" + TableRef(p.Join, sc) + ")";
            case QueryDerivedTable d:
            {
                var names = d.Columns.Select(c => c.Value).ToList();
                string sql = Query(d.QueryExpression, sc.Parent, out var cols, names.Count > 0);
                var src = new Source { Alias = d.Alias?.Value ?? "__d", Cols = Rename(cols, names) };
                sc.Sources.Add(src);
                if (names.Count > 0)
                    sql = "SELECT " + string.Join(", ", names.Select((c, i) => $"{Q("__i" + i)} AS {Q(c)}")) + " FROM (" + sql + ")";
                return "(" + sql + ") AS " + Q(src.Alias);
            }
            case InlineDerivedTable idt:
            {
                var names = idt.Columns.Select(c => c.Value).ToList();
                var rows = idt.RowValues.Select(rv => "(" + string.Join(", ", rv.ColumnValues.Select(e => Expr(e, sc))) + ")");
                var types = idt.RowValues.Count > 0 ? idt.RowValues[0].ColumnValues.Select(e => TypeOf(e, sc)).ToList() : new List<SqlType>();
                var src = new Source { Alias = idt.Alias.Value, Cols = names.Select((c, i) => new ColInfo(c, i < types.Count ? types[i] : null)).ToList() };
                sc.Sources.Add(src);
                return $"(SELECT {string.Join(", ", names.Select((c, i) => $"column{i + 1} AS {Q(c)}"))} FROM (VALUES {string.Join(", ", rows)})) AS {Q(src.Alias)}";
            }
            case GlobalFunctionTableReference gf when gf.Name.Value.Equals("STRING_SPLIT", StringComparison.OrdinalIgnoreCase):
            {
                // STRING_SPLIT(@list, ','): one row per piece, in a column named value
                string list = Convert.ToString(S.Eval(gf.Parameters[0], F)), sep = Convert.ToString(S.Eval(gf.Parameters[1], F));
                string alias = gf.Alias?.Value ?? "STRING_SPLIT";
                var src = new Source { Alias = alias, Cols = new List<ColInfo> { new("value", new SqlType("nvarchar", 4000)) } };
                sc.Sources.Add(src);
                if (list == null) return $"(SELECT NULL AS \"value\" WHERE 0) AS {Q(alias)}";
                // The list and separator are evaluated once, when the SQL is built, and each piece
                // becomes its own literal SELECT. The whole separator string is used to split,
                // whereas SQL Server's STRING_SPLIT accepts only a single-character separator.
                return "(" + string.Join(" UNION ALL ", list.Split(sep).Select(v => "SELECT " + P(v) + " AS \"value\"")) + $") AS {Q(alias)}";
            }
            case SchemaObjectFunctionTableReference f:
            {
                var args = f.Parameters.Select(p => S.Eval(p, F, this, sc)).ToList();
                var src = S.TableFunction(f.SchemaObject.BaseIdentifier.Value, args, F);
                src.Alias = f.Alias?.Value ?? f.SchemaObject.BaseIdentifier.Value;
                if (src.Cols == null) src.Cols = TableCols(src);
                sc.Sources.Add(src);
                return (src.Table != null ? Q(src.Table) : "(" + src.Schema + ")") + " AS " + Q(src.Alias);
            }
            default:
                throw Unsupported(t);
        }
    }

    // ---------------- expressions ----------------

    public string Expr(ScalarExpression e, Scope sc)
    {
        switch (e)
        {
            case IntegerLiteral l: return l.Value;
            case NumericLiteral l: return l.Value;
            case RealLiteral l: return l.Value;
            case MoneyLiteral l: return l.Value.TrimStart('$');
            case StringLiteral l: return Inline ? Lit(l.Value) : P(l.Value);
            case NullLiteral: return "NULL";
            case BinaryLiteral l:
            {
                string hex = l.Value.StartsWith("0x", StringComparison.OrdinalIgnoreCase) ? l.Value.Substring(2) : l.Value;
                if (hex.Length % 2 == 1) hex = "0" + hex;
                return "X'" + hex + "'";
            }
            case VariableReference v:
                if (LiveVars) { S.GetVar(F, v.Name); return $"tsql_var({Lit(v.Name)})"; }
                return P(S.GetVar(F, v.Name).Value);
            case GlobalVariableExpression g: return P(S.Global(g.Name, F));
            case ColumnReferenceExpression c: return Column(c, sc);
            case ParenthesisExpression p: return "(" + Expr(p.Expression, sc) + ")";
            case UnaryExpression u:
                return u.UnaryExpressionType switch
                {
                    UnaryExpressionType.Negative => "(-" + Expr(u.Expression, sc) + ")",
                    UnaryExpressionType.BitwiseNot => "(~" + Expr(u.Expression, sc) + ")",
                    _ => Expr(u.Expression, sc),
                };
            case BinaryExpression b: return Binary(b, sc);
            case FunctionCall f: return Function(f, sc);
            case LeftFunctionCall l: return $"tsql_left({Args(l.Parameters, sc)})";
            case RightFunctionCall r: return $"tsql_right({Args(r.Parameters, sc)})";
            case CastCall c: return ConvertTo(c.DataType, c.Parameter, null, sc, false);
            case ConvertCall c: return ConvertTo(c.DataType, c.Parameter, c.Style, sc, false);
            case TryCastCall c: return ConvertTo(c.DataType, c.Parameter, null, sc, true);
            case TryConvertCall c: return ConvertTo(c.DataType, c.Parameter, c.Style, sc, true);
            case SearchedCaseExpression s:
                return "CASE " + string.Join(" ", s.WhenClauses.Select(w => $"WHEN {Bool(w.WhenExpression, sc)} THEN {Expr(w.ThenExpression, sc)}"))
                    + (s.ElseExpression != null ? " ELSE " + Expr(s.ElseExpression, sc) : "") + " END";
            case SimpleCaseExpression s:
            {
                string input = Expr(s.InputExpression, sc);
                return "CASE " + string.Join(" ", s.WhenClauses.Select(w => $"WHEN ({input}) = ({Expr(w.WhenExpression, sc)}) COLLATE TSQL THEN {Expr(w.ThenExpression, sc)}"))
                    + (s.ElseExpression != null ? " ELSE " + Expr(s.ElseExpression, sc) : "") + " END";
            }
            case CoalesceExpression c:
                return c.Expressions.Count == 1 ? Expr(c.Expressions[0], sc) : "coalesce(" + Args(c.Expressions, sc) + ")";
            case NullIfExpression n: return $"nullif({Expr(n.FirstExpression, sc)}, {Expr(n.SecondExpression, sc)})";
            case IIfCall i: return $"CASE WHEN {Bool(i.Predicate, sc)} THEN {Expr(i.ThenExpression, sc)} ELSE {Expr(i.ElseExpression, sc)} END";
            case ScalarSubquery q:
            {
                string sql = Query(q.QueryExpression, sc, out _);
                return "(" + sql + ")";
            }
            case ParameterlessCall p:
                return p.ParameterlessCallType == ParameterlessCallType.CurrentTimestamp ? Now : P(S.Login);
            default:
                throw Unsupported(e);
        }
    }

    const string Now = "strftime('%Y-%m-%d %H:%M:%f', 'now', 'localtime')";
    const string NewId = "(hex(randomblob(4)) || '-' || hex(randomblob(2)) || '-4' || substr(hex(randomblob(2)), 2) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(6)))";

    string Args(IEnumerable<ScalarExpression> args, Scope sc) => string.Join(", ", args.Select(a => Expr(a, sc)));

    string Column(ColumnReferenceExpression c, Scope sc)
    {
        if (c.ColumnType == ColumnType.Wildcard) return "*";
        if (c.ColumnType != ColumnType.Regular) throw Unsupported(c);
        var ids = c.MultiPartIdentifier.Identifiers;
        string col = ids[^1].Value;
        if (ids.Count == 1) return Q(col);
        string qual = ids[^2].Value;
        if (qual.Equals("inserted", StringComparison.OrdinalIgnoreCase) && _returning) return Q(col);
        return Q(qual) + "." + Q(col);
    }

    bool _returning;
    public string Returning(IEnumerable<SelectElement> elements, Scope sc, out List<ColInfo> cols)
    {
        _returning = true;
        try
        {
            cols = new List<ColInfo>();
            var items = new List<string>();
            int n = 0;
            foreach (var el in elements)
            {
                if (el is SelectScalarExpression se)
                {
                    if (se.Expression is ColumnReferenceExpression cr && cr.MultiPartIdentifier.Identifiers.Count > 1 && cr.MultiPartIdentifier.Identifiers[0].Value.Equals("deleted", StringComparison.OrdinalIgnoreCase))
                        throw new SqlError(40000, "OUTPUT DELETED is not supported by the stand-in.");
                    string name = se.ColumnName?.Value ?? (se.Expression is ColumnReferenceExpression c ? c.MultiPartIdentifier.Identifiers.Last().Value : "");
                    var inner = new Scope(sc.Parent);
                    inner.Sources.AddRange(sc.Sources.Select(s => new Source { Alias = "inserted", Cols = s.Cols, Table = s.Table }));
                    items.Add(Expr(se.Expression, sc) + " AS " + Q(name.Length > 0 ? name : "__e" + n));
                    cols.Add(new ColInfo(name, TypeOf(se.Expression, inner)));
                }
                else if (el is SelectStarExpression)
                {
                    foreach (var c in sc.Sources[0].Cols ?? new()) { items.Add(Q(c.Name)); cols.Add(c); }
                }
                n++;
            }
            return " RETURNING " + string.Join(", ", items);
        }
        finally { _returning = false; }
    }

    string Binary(BinaryExpression b, Scope sc)
    {
        string l = Expr(b.FirstExpression, sc), r = Expr(b.SecondExpression, sc);
        switch (b.BinaryExpressionType)
        {
            case BinaryExpressionType.Add:
            {
                var lt = TypeOf(b.FirstExpression, sc); var rt = TypeOf(b.SecondExpression, sc);
                if (lt != null && rt != null && lt.IsNumeric && rt.IsNumeric) return $"({l} + {r})";
                if (lt?.Kind == Kind.String && rt?.Kind == Kind.String) return $"({l} || {r})";
                return $"tsql_add({l}, {r})";
            }
            case BinaryExpressionType.Subtract:
            {
                var lt = TypeOf(b.FirstExpression, sc);
                return lt?.Kind == Kind.Date || lt == null ? $"tsql_sub({l}, {r})" : $"({l} - {r})";
            }
            case BinaryExpressionType.Multiply: return $"({l} * {r})";
            case BinaryExpressionType.Divide:
            {
                // an integral decimal is kept as an integer: it still divides as a decimal
                var lt = TypeOf(b.FirstExpression, sc); var rt = TypeOf(b.SecondExpression, sc);
                bool exact = lt?.Kind is Kind.Decimal or Kind.Money or Kind.Float || rt?.Kind is Kind.Decimal or Kind.Money or Kind.Float;
                return exact ? $"tsql_div(CAST({l} AS REAL), {r})" : $"tsql_div({l}, {r})";
            }
            case BinaryExpressionType.Modulo: return $"({l} % {r})";
            case BinaryExpressionType.BitwiseAnd: return $"({l} & {r})";
            case BinaryExpressionType.BitwiseOr: return $"({l} | {r})";
            case BinaryExpressionType.BitwiseXor: return $"(({l} | {r}) - ({l} & {r}))";
            default: throw Unsupported(b);
        }
    }

    string ConvertTo(DataTypeReference dt, ScalarExpression value, ScalarExpression style, Scope sc, bool tryOnly)
    {
        var t = CastType(dt);
        string v = Expr(value, sc);
        var from = TypeOf(value, sc);
        // a decimal turned into text keeps its scale: CONVERT(varchar, 2.20) is '2.20'
        if (t.Kind == Kind.String && from?.Kind is Kind.Decimal or Kind.Money && style == null) v = $"printf('%.{from.Scale}f', {v})";
        return $"{(tryOnly ? "tsql_try_convert" : "tsql_convert")}({Lit(t.ToString())}, {v}, {(style == null ? "NULL" : Expr(style, sc))})";
    }

    static string Part(ScalarExpression e) => e switch
    {
        ColumnReferenceExpression c => c.MultiPartIdentifier.Identifiers.Last().Value.ToLowerInvariant(),
        StringLiteral s => s.Value.ToLowerInvariant(),
        _ => string.Concat(Enumerable.Range(e.FirstTokenIndex, e.LastTokenIndex - e.FirstTokenIndex + 1).Select(i => e.ScriptTokenStream[i].Text)).Trim().Trim('[', ']', '\'', '"').ToLowerInvariant(),
    };

    string Function(FunctionCall f, Scope sc)
    {
        string name = f.FunctionName.Value.ToUpperInvariant();
        var ps = f.Parameters;
        string A(int i) => Expr(ps[i], sc);
        string over = f.OverClause == null ? "" : " " + Over(f.OverClause, sc);
        if (f.CallTarget != null && !(f.CallTarget is MultiPartIdentifierCallTarget mt && mt.MultiPartIdentifier.Identifiers.Count == 1 && mt.MultiPartIdentifier.Identifiers[0].Value.Equals("dbo", StringComparison.OrdinalIgnoreCase)))
            throw Unsupported(f);
        if (f.CallTarget != null)
            return $"tsql_udf({Lit(f.FunctionName.Value)}{(ps.Count > 0 ? ", " + Args(ps, sc) : "")})";
        switch (name)
        {
            case "GETDATE": case "SYSDATETIME": case "CURRENT_TIMESTAMP": return Now;
            case "GETUTCDATE": case "SYSUTCDATETIME": return "strftime('%Y-%m-%d %H:%M:%f', 'now')";
            case "ISNULL": return $"coalesce({A(0)}, {A(1)})";
            case "LEN": return $"tsql_len({A(0)})";
            case "DATALENGTH": return $"tsql_datalength({A(0)})";
            case "SUBSTRING": return $"tsql_substring({A(0)}, {A(1)}, {A(2)})";
            case "CHARINDEX": return $"tsql_charindex({Args(ps, sc)})";
            case "PATINDEX": return $"tsql_patindex({Args(ps, sc)})";
            case "REPLACE": return $"tsql_replace({Args(ps, sc)})";
            case "LTRIM": return $"ltrim({A(0)}, ' ')";
            case "RTRIM": return $"rtrim({A(0)}, ' ')";
            case "TRIM": return $"trim({A(0)}, ' ')";
            case "UPPER": return $"tsql_upper({A(0)})";
            case "LOWER": return $"tsql_lower({A(0)})";
            case "LEFT": return $"tsql_left({Args(ps, sc)})";
            case "RIGHT": return $"tsql_right({Args(ps, sc)})";
            case "CONCAT": return $"tsql_concat({Args(ps, sc)})";
            case "REPLICATE": case "SPACE": case "REVERSE": case "STUFF": case "STR": case "FORMAT": case "ISNUMERIC": case "ISDATE":
            case "ROUND": case "FLOOR": case "CEILING": case "POWER": case "SQRT": case "SIGN": case "LOG": case "EXP":
            case "QUOTENAME": case "HAS_DBACCESS": case "SERVERPROPERTY": case "EOMONTH": case "DATEFROMPARTS": case "NCHAR": case "ASCII":
                return $"tsql_{name.ToLowerInvariant()}({Args(ps, sc)})";
            // SQLite's char() maps any code point to a character. SQL Server's CHAR returns NULL
            // for integers outside 0 to 255.
            case "CHAR": return $"char({A(0)})";
            case "UNICODE": return $"unicode({A(0)})";
            case "ABS": return $"abs({A(0)})";
            case "NEWID": return NewId;
            // Arguments are ignored, so RAND(seed) gives no repeatable sequence, and random() is
            // drawn again for each row. SQL Server evaluates RAND once per reference in a query,
            // so every row gets the same value.
            case "RAND": return "((random() & 1048575) / 1048576.0)";
            case "DATEADD": return $"tsql_dateadd({Lit(Part(ps[0]))}, {A(1)}, {A(2)})";
            case "DATEDIFF": return $"tsql_datediff({Lit(Part(ps[0]))}, {A(1)}, {A(2)})";
            case "DATEPART": return $"tsql_datepart({Lit(Part(ps[0]))}, {A(1)})";
            case "DATENAME": return $"tsql_datename({Lit(Part(ps[0]))}, {A(1)})";
            case "YEAR": case "MONTH": case "DAY": return $"tsql_datepart({Lit(name.ToLowerInvariant())}, {A(0)})";
            case "SCOPE_IDENTITY": return P(F.ScopeIdentity);
            case "IDENT_CURRENT": return $"(SELECT seq FROM sqlite_sequence WHERE name = tsql_basename({A(0)}) COLLATE NOCASE)";
            case "OBJECT_ID": return $"tsql_object_id({A(0)}, {(ps.Count > 1 ? A(1) : "NULL")})";
            case "TYPE_NAME": return $"tsql_type_name({A(0)})";
            case "TYPE_ID": return $"tsql_type_id({A(0)})";
            case "OBJECT_NAME": return $"tsql_object_name({A(0)})";
            case "DB_NAME": return ps.Count == 0 ? P(S.Database) : $"tsql_db_name({A(0)})";
            case "DB_ID": return ps.Count == 0 ? P(Session.DbId(S.Database)) : $"tsql_db_id({A(0)})";
            case "USER_NAME": case "SUSER_NAME": case "SUSER_SNAME": case "SYSTEM_USER": case "CURRENT_USER": return P(S.Login);
            case "HOST_NAME": return P(S.Host);
            case "APP_NAME": return P(S.App);
            case "@@SPID": return P((long)S.Spid);
            case "ERROR_MESSAGE": return P(F.LastError?.Message);
            case "ERROR_NUMBER": return P(F.LastError == null ? null : (object)(long)F.LastError.Number);
            case "ERROR_SEVERITY": return P(F.LastError == null ? null : (object)(long)F.LastError.Class);
            case "ERROR_STATE": return P(F.LastError == null ? null : (object)(long)F.LastError.State);
            case "ERROR_LINE": return P(F.LastError == null ? null : (object)1L);
            case "ERROR_PROCEDURE": return P(F.LastError == null ? null : F.ProcName);
            case "COUNT": case "COUNT_BIG":
                return "count(" + (f.UniqueRowFilter == UniqueRowFilter.Distinct ? "DISTINCT " : "") + (ps.Count == 0 ? "*" : A(0)) + ")" + over;
            case "SUM": case "AVG": case "MIN": case "MAX":
                return name.ToLowerInvariant() + "(" + (f.UniqueRowFilter == UniqueRowFilter.Distinct ? "DISTINCT " : "") + A(0) + ")" + over;
            // Any WITHIN GROUP (ORDER BY ...) is not read here, so the order of the joined values
            // is whatever SQLite produces. SQL Server orders them as the clause says.
            case "STRING_AGG": return $"group_concat({A(0)}, {A(1)})" + over;
            case "ROW_NUMBER": case "RANK": case "DENSE_RANK": case "NTILE": case "LAG": case "LEAD": case "FIRST_VALUE": case "LAST_VALUE":
                return name.ToLowerInvariant() + "(" + Args(ps, sc) + ")" + over;
            case "CAST": case "CONVERT": throw Unsupported(f);
            default: throw new SqlError(195, $"'{f.FunctionName.Value}' is not a recognized built-in function name.", 15);
        }
    }

    /// <summary>
    /// Only PARTITION BY and ORDER BY are carried over. A ROWS or RANGE frame in the OVER clause is
    /// not read, so SQLite's default frame applies instead of the one SQL Server would use.
    /// </summary>
    string Over(OverClause o, Scope sc)
    {
        var sb = new StringBuilder("OVER (");
        if (o.Partitions.Count > 0) sb.Append("PARTITION BY ").Append(Args(o.Partitions, sc));
        if (o.OrderByClause != null) AppendOrder(sb, o.OrderByClause, sc);
        return sb.Append(')').ToString();
    }

    // ---------------- predicates ----------------

    public string Bool(BooleanExpression b, Scope sc)
    {
        switch (b)
        {
            case BooleanComparisonExpression c:
            {
                var lt = TypeOf(c.FirstExpression, sc); var rt = TypeOf(c.SecondExpression, sc);
                string l = ExprAs(c.FirstExpression, rt, sc), r = ExprAs(c.SecondExpression, lt, sc);
                string op = c.ComparisonType switch
                {
                    BooleanComparisonType.Equals => "=", BooleanComparisonType.GreaterThan => ">", BooleanComparisonType.LessThan => "<",
                    BooleanComparisonType.GreaterThanOrEqualTo => ">=", BooleanComparisonType.LessThanOrEqualTo => "<=",
                    BooleanComparisonType.NotEqualToBrackets or BooleanComparisonType.NotEqualToExclamation => "<>",
                    BooleanComparisonType.NotLessThan => ">=", BooleanComparisonType.NotGreaterThan => "<=",
                    _ => throw Unsupported(c),
                };
                bool numeric = lt != null && rt != null && lt.IsNumeric && rt.IsNumeric;
                return numeric ? $"{l} {op} {r}" : $"{l} {op} ({r}) COLLATE TSQL";
            }
            case BooleanBinaryExpression bb:
                return $"({Bool(bb.FirstExpression, sc)} {(bb.BinaryExpressionType == BooleanBinaryExpressionType.And ? "AND" : "OR")} {Bool(bb.SecondExpression, sc)})";
            case BooleanNotExpression n: return $"NOT ({Bool(n.Expression, sc)})";
            case BooleanParenthesisExpression p: return "(" + Bool(p.Expression, sc) + ")";
            case BooleanIsNullExpression n: return $"{Expr(n.Expression, sc)} IS {(n.IsNot ? "NOT " : "")}NULL";
            case InPredicate i:
            {
                var lt = TypeOf(i.Expression, sc);
                List<ColInfo> qc = null;
                string list = i.Subquery != null ? Query(i.Subquery.QueryExpression, sc, out qc) : string.Join(", ", i.Values.Select(v => ExprAs(v, lt, sc)));
                string l = ExprAs(i.Expression, qc != null ? qc.FirstOrDefault()?.Type : i.Values.Select(v => TypeOf(v, sc)).Where(t => t != null).Aggregate((SqlType)null, (a, t) => a == null ? t : Higher(a, t)), sc);
                if (lt == null || !lt.IsNumeric) l = $"({l}) COLLATE TSQL";
                return $"{l} {(i.NotDefined ? "NOT " : "")}IN ({list})";
            }
            case LikePredicate l:
                return $"{Expr(l.FirstExpression, sc)} {(l.NotDefined ? "NOT " : "")}LIKE {Expr(l.SecondExpression, sc)}" + (l.EscapeExpression != null ? " ESCAPE " + Expr(l.EscapeExpression, sc) : "");
            case BooleanTernaryExpression t:
            {
                var ft = TypeOf(t.FirstExpression, sc);
                string x = ExprAs(t.FirstExpression, TypeOf(t.SecondExpression, sc), sc);
                if (ft == null || !ft.IsNumeric) x = $"({x}) COLLATE TSQL";
                return $"{x} {(t.TernaryExpressionType == BooleanTernaryExpressionType.NotBetween ? "NOT " : "")}BETWEEN {ExprAs(t.SecondExpression, ft, sc)} AND {ExprAs(t.ThirdExpression, ft, sc)}";
            }
            case ExistsPredicate e: return $"EXISTS ({Query(e.Subquery.QueryExpression, sc, out _)})";
            default: throw Unsupported(b);
        }
    }

    /// <summary>An expression compared with a value of another type: a date string becomes the stored form of a date,
    /// a character expression compared with a number is converted to the number's type (data type precedence).</summary>
    string ExprAs(ScalarExpression e, SqlType other, Scope sc)
    {
        if (other?.IsNumeric == true && TypeOf(e, sc)?.Kind == Kind.String) return $"tsql_convert({Lit(other.ToString())}, {Expr(e, sc)}, NULL)";
        if (other?.Kind == Kind.Date && e is StringLiteral s && SqlType.TryParseDate(s.Value, out var d)) return P(SqlType.FormatDate(d));
        if (other?.Kind == Kind.Guid && e is StringLiteral g && Guid.TryParse(g.Value, out var gv)) return P(gv.ToString().ToUpperInvariant());
        if (other?.Kind is Kind.Date && e is VariableReference && TypeOf(e, sc)?.Kind == Kind.String) return $"tsql_try_convert('DATETIME', {Expr(e, sc)}, NULL)";
        return Expr(e, sc);
    }

    // ---------------- types ----------------

    public SqlType TypeOf(ScalarExpression e, Scope sc)
    {
        switch (e)
        {
            // An integer literal outside the int range is typed bigint here. SQL Server types such
            // a literal as numeric with scale 0.
            case IntegerLiteral l: return long.TryParse(l.Value, out var v) && v is >= int.MinValue and <= int.MaxValue ? SqlType.Int : SqlType.BigInt;
            case NumericLiteral l:
            {
                int dot = l.Value.IndexOf('.');
                int scale = dot < 0 ? 0 : l.Value.Length - dot - 1;
                return new SqlType("numeric", 0, Math.Max(l.Value.Length - 1, scale + 1), scale);
            }
            case RealLiteral: return SqlType.Float;
            case MoneyLiteral: return new SqlType("money");
            case StringLiteral s: return new SqlType(s.IsNational ? "nvarchar" : "varchar", Math.Max(1, s.Value.Length));
            case BinaryLiteral: return SqlType.VarBinary;
            case VariableReference vr: return S.GetVar(F, vr.Name).Type;
            case GlobalVariableExpression g:
                return g.Name.ToUpperInvariant() switch
                {
                    "@@IDENTITY" => SqlType.Identity, "@@VERSION" or "@@SERVERNAME" or "@@SERVICENAME" or "@@LANGUAGE" => SqlType.SysName,
                    "@@SPID" => new SqlType("smallint"), _ => SqlType.Int,
                };
            case ColumnReferenceExpression c: return c.ColumnType == ColumnType.Regular ? Resolve(c, sc)?.Type : null;
            case ParenthesisExpression p: return TypeOf(p.Expression, sc);
            case UnaryExpression u: return TypeOf(u.Expression, sc);
            case BinaryExpression b:
            {
                var lt = TypeOf(b.FirstExpression, sc); var rt = TypeOf(b.SecondExpression, sc);
                if (lt == null || rt == null) return null;
                if (b.BinaryExpressionType == BinaryExpressionType.Add && lt.Kind == Kind.String && rt.Kind == Kind.String)
                    return new SqlType(lt.Name == "varchar" && rt.Name == "varchar" ? "varchar" : "nvarchar", lt.Length < 0 || rt.Length < 0 || lt.Length + rt.Length > 4000 ? -1 : lt.Length + rt.Length);
                if (lt.Kind == Kind.Date) return lt;
                if (rt.Kind == Kind.Date && b.BinaryExpressionType == BinaryExpressionType.Add) return rt;
                if (lt.Kind is Kind.Decimal or Kind.Int && rt.Kind is Kind.Decimal or Kind.Int && (lt.Kind == Kind.Decimal || rt.Kind == Kind.Decimal))
                    return DecimalResult(b.BinaryExpressionType, AsDecimal(lt), AsDecimal(rt));
                return Higher(lt, rt);
            }
            case CastCall c: return CastType(c.DataType);
            case ConvertCall c: return CastType(c.DataType);
            case TryCastCall c: return CastType(c.DataType);
            case TryConvertCall c: return CastType(c.DataType);
            case SearchedCaseExpression s:
                return s.WhenClauses.Select(w => TypeOf(w.ThenExpression, sc)).Concat(new[] { s.ElseExpression == null ? null : TypeOf(s.ElseExpression, sc) })
                    .Where(t => t != null).Aggregate((SqlType)null, (a, t) => a == null ? t : Higher(a, t));
            case SimpleCaseExpression s:
                return s.WhenClauses.Select(w => TypeOf(w.ThenExpression, sc)).Concat(new[] { s.ElseExpression == null ? null : TypeOf(s.ElseExpression, sc) })
                    .Where(t => t != null).Aggregate((SqlType)null, (a, t) => a == null ? t : Higher(a, t));
            // The stub takes the type of the first argument whose type is known. SQL Server types
            // COALESCE by the highest data type precedence among all its arguments.
            case CoalesceExpression c: return c.Expressions.Select(x => TypeOf(x, sc)).FirstOrDefault(t => t != null);
            case NullIfExpression n: return TypeOf(n.FirstExpression, sc);
            // The THEN branch's type wins whenever it is known. SQL Server gives IIF the
            // higher-precedence type of its two branches.
            case IIfCall i: return TypeOf(i.ThenExpression, sc) ?? TypeOf(i.ElseExpression, sc);
            case ScalarSubquery q:
            {
                var g = new SqlGen(S, F, this);
                g.Query(q.QueryExpression, sc, out var cols);
                return cols?.FirstOrDefault()?.Type;
            }
            case LeftFunctionCall l: return StringOf(TypeOf(l.Parameters[0], sc));
            case RightFunctionCall r: return StringOf(TypeOf(r.Parameters[0], sc));
            case ParameterlessCall p: return p.ParameterlessCallType == ParameterlessCallType.CurrentTimestamp ? SqlType.DateTime : SqlType.SysName;
            case FunctionCall f: return FunctionType(f, sc);
            default: return null;
        }
    }

    static SqlType AsDecimal(SqlType t) => t.Kind == Kind.Decimal ? t : new SqlType("decimal", 0, t.Name switch { "bigint" => 19, "smallint" => 5, "tinyint" => 3, _ => 10 }, 0);

    /// <summary>The precision and scale T-SQL gives the result of decimal arithmetic.</summary>
    static SqlType DecimalResult(BinaryExpressionType op, SqlType a, SqlType b)
    {
        int p, s;
        switch (op)
        {
            case BinaryExpressionType.Multiply: p = a.Precision + b.Precision + 1; s = a.Scale + b.Scale; break;
            case BinaryExpressionType.Divide: s = Math.Max(6, a.Scale + b.Precision + 1); p = a.Precision - a.Scale + b.Scale + s; break;
            case BinaryExpressionType.Modulo: s = Math.Max(a.Scale, b.Scale); p = Math.Min(a.Precision - a.Scale, b.Precision - b.Scale) + s; break;
            default: s = Math.Max(a.Scale, b.Scale); p = s + Math.Max(a.Precision - a.Scale, b.Precision - b.Scale) + 1; break;
        }
        if (p > 38)
        {
            int whole = p - s;
            s = Math.Max(Math.Min(s, 6), 38 - whole);
            p = 38;
        }
        return new SqlType("decimal", 0, p, Math.Max(0, s));
    }

    static SqlType CastType(DataTypeReference dt)
    {
        var t = Session.TypeFromRef(dt);
        if (t.Kind == Kind.String && dt is SqlDataTypeReference { Parameters.Count: 0 } && t.Name is "varchar" or "nvarchar" or "char" or "nchar") t.Length = 30;
        return t;
    }

    static SqlType StringOf(SqlType t) => t?.Kind == Kind.String ? t : SqlType.NVarChar;

    static int Rank(SqlType t) => t.Kind switch
    {
        Kind.Float => 6, Kind.Decimal => 5, Kind.Money => 5, Kind.Int => t.Name switch { "bigint" => 4, "int" => 3, "smallint" => 2, _ => 1 }, Kind.Bit => 0,
        Kind.Date => 7, _ => -1,
    };

    static SqlType Higher(SqlType a, SqlType b)
    {
        if (a.Kind == Kind.String && b.Kind == Kind.String) return a.Length < 0 || b.Length < 0 ? a.Length < 0 ? a : b : a.Length >= b.Length ? a : b;
        if (a.Kind == Kind.Decimal && b.Kind == Kind.Decimal) return new SqlType("decimal", 0, Math.Max(a.Precision, b.Precision), Math.Max(a.Scale, b.Scale));
        return Rank(a) >= Rank(b) ? a : b;
    }

    SqlType FunctionType(FunctionCall f, Scope sc)
    {
        string name = f.FunctionName.Value.ToUpperInvariant();
        SqlType Arg(int i) => i < f.Parameters.Count ? TypeOf(f.Parameters[i], sc) : null;
        if (f.CallTarget != null) return S.UserFunctionType(f.FunctionName.Value);
        switch (name)
        {
            // SYSDATETIME and SYSUTCDATETIME are typed datetime here. In SQL Server they return
            // datetime2(7).
            case "GETDATE": case "SYSDATETIME": case "GETUTCDATE": case "SYSUTCDATETIME": case "DATEADD": case "EOMONTH": case "DATEFROMPARTS":
                return name == "DATEADD" ? Arg(2)?.Kind == Kind.Date ? Arg(2) : SqlType.DateTime : name is "EOMONTH" or "DATEFROMPARTS" ? new SqlType("date") : SqlType.DateTime;
            case "ISNULL": return Arg(0) ?? Arg(1);
            case "LEN": case "CHARINDEX": case "PATINDEX": case "DATEDIFF": case "DATEPART": case "YEAR": case "MONTH": case "DAY":
            case "ISNUMERIC": case "ISDATE": case "HAS_DBACCESS": case "OBJECT_ID": case "DB_ID": case "ASCII": case "UNICODE":
            case "ERROR_NUMBER": case "ERROR_SEVERITY": case "ERROR_STATE": case "ERROR_LINE": case "DATALENGTH":
                return SqlType.Int;
            case "COUNT": return SqlType.Int;
            case "COUNT_BIG": case "ROW_NUMBER": case "RANK": case "DENSE_RANK": case "NTILE": return SqlType.BigInt;
            case "SUM":
            {
                var t = Arg(0);
                if (t == null) return null;
                if (t.Kind == Kind.Decimal) return new SqlType("decimal", 0, 38, t.Scale);
                if (t.Kind is Kind.Int or Kind.Bit) return t.Name == "bigint" ? SqlType.BigInt : SqlType.Int;
                return t;
            }
            case "AVG":
            {
                var t = Arg(0);
                if (t == null) return null;
                if (t.Kind == Kind.Decimal) return new SqlType("decimal", 0, 38, Math.Max(6, t.Scale));
                if (t.Kind is Kind.Int or Kind.Bit) return t.Name == "bigint" ? SqlType.BigInt : SqlType.Int;
                return t;
            }
            case "MIN": case "MAX": case "ABS": case "ROUND": case "FLOOR": case "CEILING": case "LAG": case "LEAD": case "FIRST_VALUE": case "LAST_VALUE":
                return Arg(0);
            case "POWER": return Arg(0)?.Kind is Kind.Int or Kind.Decimal ? Arg(0) : SqlType.Float;
            case "SQRT": case "LOG": case "EXP": case "RAND": return SqlType.Float;
            case "SIGN": return Arg(0);
            case "NEWID": return SqlType.Guid;
            case "SCOPE_IDENTITY": case "IDENT_CURRENT": return SqlType.Identity;
            case "SUBSTRING": case "REPLACE": case "LTRIM": case "RTRIM": case "TRIM": case "UPPER": case "LOWER": case "LEFT": case "RIGHT":
            case "REVERSE": case "STUFF":
                return StringOf(Arg(0));
            case "REPLICATE": return new SqlType(Arg(0)?.Name == "varchar" ? "varchar" : "nvarchar", -1);
            case "CONCAT": case "STRING_AGG": case "FORMAT": return new SqlType("nvarchar", -1);
            case "SPACE": case "STR": case "CHAR": return new SqlType("varchar", 8000);
            case "NCHAR": return new SqlType("nchar", 1);
            case "QUOTENAME": return new SqlType("nvarchar", 258);
            case "TYPE_ID": return SqlType.Int;
            case "DB_NAME": case "OBJECT_NAME": case "TYPE_NAME": case "USER_NAME": case "SUSER_NAME": case "SUSER_SNAME": case "SYSTEM_USER": case "CURRENT_USER":
            case "HOST_NAME": case "APP_NAME": case "DATENAME": case "SERVERPROPERTY": case "ERROR_PROCEDURE":
                return SqlType.SysName;
            case "ERROR_MESSAGE": return new SqlType("nvarchar", 4000);
            default: return null;
        }
    }

    public ColInfo Resolve(ColumnReferenceExpression c, Scope sc)
    {
        var ids = c.MultiPartIdentifier.Identifiers;
        string col = ids[^1].Value, qual = ids.Count >= 2 ? ids[^2].Value : null;
        for (var s = sc; s != null; s = s.Parent)
            foreach (var src in s.Sources)
            {
                if (qual != null && !src.Alias.Equals(qual, StringComparison.OrdinalIgnoreCase)) continue;
                var ci = src.Cols?.FirstOrDefault(x => x.Name.Equals(col, StringComparison.OrdinalIgnoreCase));
                if (ci != null) return ci;
            }
        return null;
    }

    public static SqlError Unsupported(TSqlFragment f)
    {
        string text = f.ScriptTokenStream == null ? f.GetType().Name
            : string.Concat(Enumerable.Range(f.FirstTokenIndex, Math.Max(0, Math.Min(f.LastTokenIndex - f.FirstTokenIndex + 1, 40))).Select(i => f.ScriptTokenStream[i].Text));
        return new SqlError(40000, $"The SQL Server stand-in does not support {f.GetType().Name}: {text}");
    }
}
