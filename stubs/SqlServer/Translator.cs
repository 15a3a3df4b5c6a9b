// Stand-in for Microsoft SQL Server: speaks TDS on 127.0.0.1 and runs the work on SQLite.
// This file: rewrites T-SQL queries, expressions and DML (ScriptDom trees) into SQLite SQL, typing expressions.
using System.Text;
using Microsoft.SqlServer.TransactSql.ScriptDom;

class Src { public string Alias, Table; public Dictionary<string, string> Cols; }

class Translator
{
    readonly Session s;
    readonly Dictionary<string, Var> vars;
    public readonly Dictionary<string, object> Params = new();
    readonly List<List<Src>> scopes = new();

    public Translator(Session session, Dictionary<string, Var> v) { s = session; vars = v; }

    public static string Q(string n) => "\"" + n.Replace("\"", "\"\"") + "\"";
    static string Lit(string v) => "'" + v.Replace("'", "''") + "'";

    public static string TypeName(DataTypeReference d)
    {
        if (d is SqlDataTypeReference sd)
        {
            var n = sd.SqlDataTypeOption.ToString().ToLowerInvariant();
            if (sd.Parameters.Count > 0) n += "(" + string.Join(",", sd.Parameters.Select(p => p is MaxLiteral ? "max" : p.Value)) + ")";
            return n;
        }
        return d.Name.BaseIdentifier.Value.ToLowerInvariant();
    }

    public static string TableName(SchemaObjectName n) => n.BaseIdentifier.Value;

    // ---------- queries ----------
    public string Query(QueryExpression q, out List<string> names, out List<string> types, string into = null)
    {
        switch (q)
        {
            case QuerySpecification qs: return Spec(qs, out names, out types);
            case QueryParenthesisExpression qp:
                {
                    var inner = Query(qp.QueryExpression, out names, out types);
                    return "SELECT * FROM (" + inner + ")" + Order(qp.OrderByClause);
                }
            case BinaryQueryExpression bq:
                {
                    var a = Part(bq.FirstQueryExpression, out names, out types);
                    var b = Part(bq.SecondQueryExpression, out _, out var t2);
                    for (int i = 0; i < types.Count && i < t2.Count; i++) if (types[i] == null || Types.Rank(t2[i]) > Types.Rank(types[i]) && Types.Rank(types[i]) >= 0) types[i] = types[i] == null ? null : t2[i];
                    var op = bq.BinaryQueryExpressionType switch { BinaryQueryExpressionType.Except => " EXCEPT ", BinaryQueryExpressionType.Intersect => " INTERSECT ", _ => bq.All ? " UNION ALL " : " UNION " };
                    var sql = a + op + b;
                    var nm = names;
                    if (bq.OrderByClause != null) sql += " ORDER BY " + string.Join(", ", bq.OrderByClause.OrderByElements.Select(o => UnionOrder(o, nm)));
                    return sql;
                }
        }
        throw new SqlError(102, "Unsupported query " + q.GetType().Name);
    }

    string UnionOrder(ExpressionWithSortOrder o, List<string> names)
    {
        string e;
        if (o.Expression is ColumnReferenceExpression c && c.MultiPartIdentifier != null)
        {
            var n = c.MultiPartIdentifier.Identifiers.Last().Value;
            int i = names.FindIndex(x => string.Equals(x, n, StringComparison.OrdinalIgnoreCase));
            e = i >= 0 ? (i + 1).ToString() : Q(n);
        }
        else e = Expr(o.Expression, out _);
        return e + (o.SortOrder == SortOrder.Descending ? " DESC" : "");
    }

    string Part(QueryExpression q, out List<string> names, out List<string> types)
    {
        var sql = Query(q, out names, out types);
        if (q is QuerySpecification qs && (qs.OrderByClause != null || qs.TopRowFilter != null) || q is QueryParenthesisExpression) return "SELECT * FROM (" + sql + ")";
        return sql;
    }

    string Order(OrderByClause ob) => ob == null ? "" : " ORDER BY " + string.Join(", ", ob.OrderByElements.Select(o => OrderItem(o.Expression) + (o.SortOrder == SortOrder.Descending ? " DESC" : "")));

    // ORDER BY may name a select-list alias
    string OrderItem(ScalarExpression e)
    {
        try { return Expr(e, out _); }
        catch (SqlError x) when (x.Number == 207 && e is ColumnReferenceExpression c) { return Q(c.MultiPartIdentifier.Identifiers[^1].Value); }
    }

    static int ScaleOf(string t) => Types.Base(t) switch { "money" or "smallmoney" => 4, "decimal" or "numeric" => Types.PrecScale(t).Item2, _ => 0 };

    public List<SelectSetVariable> SetVars;

    string Spec(QuerySpecification q, out List<string> names, out List<string> types)
    {
        var scope = new List<Src>(); scopes.Add(scope);
        try
        {
            var sb = new StringBuilder("SELECT ");
            string from = q.FromClause == null ? "" : " FROM " + string.Join(", ", q.FromClause.TableReferences.Select(t => TableRef(t, scope)));
            if (q.UniqueRowFilter == UniqueRowFilter.Distinct) sb.Append("DISTINCT ");
            names = new(); types = new();
            var items = new List<string>();
            foreach (var el in q.SelectElements)
            {
                switch (el)
                {
                    case SelectScalarExpression se:
                        {
                            var e = Expr(se.Expression, out var t);
                            string n = se.ColumnName?.Value ?? (se.Expression is ColumnReferenceExpression cr && cr.MultiPartIdentifier != null ? cr.MultiPartIdentifier.Identifiers.Last().Value : "");
                            items.Add(e + " AS " + Q(n == "" ? "c" + items.Count : n)); names.Add(n); types.Add(t);
                            break;
                        }
                    case SelectStarExpression st:
                        {
                            if (st.Qualifier == null)
                                foreach (var src in scope) foreach (var c in src.Cols) { items.Add(Q(src.Alias) + "." + Q(c.Key)); names.Add(c.Key); types.Add(c.Value); }
                            else
                            {
                                var src = FindSrc(st.Qualifier.Identifiers.Last().Value) ?? throw new SqlError(107, "The column prefix '" + st.Qualifier.Identifiers.Last().Value + "' does not match with a table name or alias name used in the query.");
                                foreach (var c in src.Cols) { items.Add(Q(src.Alias) + "." + Q(c.Key)); names.Add(c.Key); types.Add(c.Value); }
                            }
                            break;
                        }
                    case SelectSetVariable sv:
                        {
                            (SetVars ??= new()).Add(sv);
                            var e = Expr(sv.Expression, out var t); items.Add(e); names.Add(sv.Variable.Name); types.Add(t);
                            break;
                        }
                }
            }
            sb.Append(string.Join(", ", items)).Append(from);
            if (q.WhereClause != null) sb.Append(" WHERE ").Append(Bool(q.WhereClause.SearchCondition));
            if (q.GroupByClause != null) sb.Append(" GROUP BY ").Append(string.Join(", ", q.GroupByClause.GroupingSpecifications.Select(g => g is ExpressionGroupingSpecification eg ? Expr(eg.Expression, out _) : throw new SqlError(102, "Unsupported GROUP BY"))));
            if (q.HavingClause != null) sb.Append(" HAVING ").Append(Bool(q.HavingClause.SearchCondition));
            sb.Append(Order(q.OrderByClause));
            if (q.TopRowFilter != null)
            {
                var n = Expr(q.TopRowFilter.Expression, out _);
                if (q.TopRowFilter.Percent) n = "(SELECT CAST(ceil(count(*) * " + n + " / 100.0) AS INTEGER) " + from + (q.WhereClause != null ? " WHERE " + Bool(q.WhereClause.SearchCondition) : "") + ")";
                sb.Append(" LIMIT ").Append(n);
            }
            else if (q.OffsetClause != null) sb.Append(" LIMIT ").Append(Expr(q.OffsetClause.FetchExpression, out _)).Append(" OFFSET ").Append(Expr(q.OffsetClause.OffsetExpression, out _));
            return sb.ToString();
        }
        finally { scopes.RemoveAt(scopes.Count - 1); }
    }

    Src FindSrc(string name)
    {
        for (int i = scopes.Count - 1; i >= 0; i--)
        {
            var f = scopes[i].FirstOrDefault(x => string.Equals(x.Alias, name, StringComparison.OrdinalIgnoreCase))
                 ?? scopes[i].FirstOrDefault(x => string.Equals(x.Table, name, StringComparison.OrdinalIgnoreCase));
            if (f != null) return f;
        }
        return null;
    }

    public string TableRef(TableReference t, List<Src> scope)
    {
        switch (t)
        {
            case NamedTableReference nt:
                {
                    string name = TableName(nt.SchemaObject), alias = nt.Alias?.Value;
                    if (name.Equals("sysdatabases", StringComparison.OrdinalIgnoreCase))
                    {
                        scope.Add(new Src { Alias = alias ?? name, Table = name, Cols = new(StringComparer.OrdinalIgnoreCase) { ["name"] = "nvarchar(128)", ["dbid"] = "smallint", ["crdate"] = "datetime" } });
                        return "(SELECT " + Lit(s.Database) + " AS name, 5 AS dbid, '2000-01-01 00:00:00.000' AS crdate) AS " + Q(alias ?? name);
                    }
                    var cols = s.Schema(name) ?? throw new SqlError(208, "Invalid object name '" + name + "'.");
                    scope.Add(new Src { Alias = alias ?? name, Table = name, Cols = cols.Cols });
                    return Q(name) + (alias != null ? " AS " + Q(alias) : "");
                }
            case QualifiedJoin qj:
                {
                    var a = TableRef(qj.FirstTableReference, scope);
                    var b = TableRef(qj.SecondTableReference, scope);
                    var kind = qj.QualifiedJoinType switch { QualifiedJoinType.LeftOuter => " LEFT JOIN ", QualifiedJoinType.RightOuter => " RIGHT JOIN ", QualifiedJoinType.FullOuter => " FULL JOIN ", _ => " JOIN " };
                    return a + kind + b + " ON " + Bool(qj.SearchCondition);
                }
            case UnqualifiedJoin uj:
                return TableRef(uj.FirstTableReference, scope) + " CROSS JOIN " + TableRef(uj.SecondTableReference, scope);
            case JoinParenthesisTableReference jp: return "(" + TableRef(jp.Join, scope) + ")";
            case QueryDerivedTable dt:
                {
                    var sql = Query(dt.QueryExpression, out var names, out var types);
                    var cols = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
                    for (int i = 0; i < names.Count; i++) cols[dt.Columns.Count > i ? dt.Columns[i].Value : names[i]] = types[i];
                    scope.Add(new Src { Alias = dt.Alias.Value, Table = dt.Alias.Value, Cols = cols });
                    return "(" + sql + ") AS " + Q(dt.Alias.Value);
                }
        }
        throw new SqlError(102, "Unsupported table reference " + t.GetType().Name);
    }

    // ---------- boolean ----------
    public string Bool(BooleanExpression b)
    {
        switch (b)
        {
            case BooleanBinaryExpression bb: return "(" + Bool(bb.FirstExpression) + (bb.BinaryExpressionType == BooleanBinaryExpressionType.And ? " AND " : " OR ") + Bool(bb.SecondExpression) + ")";
            case BooleanNotExpression bn: return "NOT (" + Bool(bn.Expression) + ")";
            case BooleanParenthesisExpression bp: return "(" + Bool(bp.Expression) + ")";
            case BooleanIsNullExpression bi: return Expr(bi.Expression, out _) + (bi.IsNot ? " IS NOT NULL" : " IS NULL");
            case BooleanComparisonExpression bc:
                {
                    var op = bc.ComparisonType switch
                    {
                        BooleanComparisonType.Equals => "=", BooleanComparisonType.GreaterThan => ">", BooleanComparisonType.LessThan => "<",
                        BooleanComparisonType.GreaterThanOrEqualTo => ">=", BooleanComparisonType.LessThanOrEqualTo => "<=",
                        BooleanComparisonType.NotLessThan => ">=", BooleanComparisonType.NotGreaterThan => "<=", _ => "<>"
                    };
                    return Compare(bc.FirstExpression, bc.SecondExpression, op);
                }
            case LikePredicate lp:
                {
                    var a = Expr(lp.FirstExpression, out _); var p = Expr(lp.SecondExpression, out _);
                    var r = "(" + a + " LIKE " + p + (lp.EscapeExpression != null ? " ESCAPE " + Expr(lp.EscapeExpression, out _) : "") + ")";
                    return lp.NotDefined ? "NOT " + r : r;
                }
            case InPredicate ip:
                {
                    var e = Expr(ip.Expression, out var t);
                    string list;
                    if (ip.Subquery != null) list = Query(ip.Subquery.QueryExpression, out _, out _);
                    else list = string.Join(", ", ip.Values.Select(v => Conv(Expr(v, out var vt), vt, t)));
                    return e + (Types.IsStr(t) || t == null ? " COLLATE SQLCI" : "") + (ip.NotDefined ? " NOT IN (" : " IN (") + list + ")";
                }
            case ExistsPredicate ep: return "EXISTS (" + Query(ep.Subquery.QueryExpression, out _, out _) + ")";
            case BooleanTernaryExpression bt:
                {
                    var e = Expr(bt.FirstExpression, out var t);
                    var lo = Conv(Expr(bt.SecondExpression, out var t2), t2, t); var hi = Conv(Expr(bt.ThirdExpression, out var t3), t3, t);
                    var c = Types.IsStr(t) ? " COLLATE SQLCI" : "";
                    return "(" + e + c + (bt.TernaryExpressionType == BooleanTernaryExpressionType.NotBetween ? " NOT" : "") + " BETWEEN " + lo + " AND " + hi + ")";
                }
        }
        throw new SqlError(102, "Unsupported condition " + b.GetType().Name);
    }

    // a value compared with a date is read as a date
    static string Conv(string sql, string from, string to) => Types.IsDate(to) && !Types.IsDate(from) ? "tsql_dt(" + sql + ")" : sql;

    string Compare(ScalarExpression x, ScalarExpression y, string op)
    {
        var a = Expr(x, out var ta); var b = Expr(y, out var tb);
        a = Conv(a, ta, tb); b = Conv(b, tb, ta);
        bool str = (Types.IsStr(ta) || ta == null) && (Types.IsStr(tb) || tb == null) && !(ta == null && tb == null);
        if (!str && (Types.IsNum(ta) && Types.IsStr(tb))) b = "tsql_num(" + b + ")";
        if (!str && (Types.IsNum(tb) && Types.IsStr(ta))) a = "tsql_num(" + a + ")";
        return "(" + a + " " + op + " " + b + (str ? " COLLATE SQLCI" : "") + ")";
    }

    // ---------- scalar ----------
    public string Expr(ScalarExpression e, out string type)
    {
        type = null;
        switch (e)
        {
            case null: return "NULL";
            case IntegerLiteral il: type = long.Parse(il.Value) > int.MaxValue ? "bigint" : "int"; return il.Value;
            case NumericLiteral nl: { type = "decimal(38," + (nl.Value.Contains('.') ? nl.Value.Length - nl.Value.IndexOf('.') - 1 : 0) + ")"; return nl.Value.StartsWith(".") ? "0" + nl.Value : nl.Value; }
            case RealLiteral rl: type = "float"; return rl.Value;
            case MoneyLiteral ml: type = "money"; return ml.Value.TrimStart('$');
            case StringLiteral sl: type = sl.IsNational ? "nvarchar" : "varchar"; return Lit(sl.Value);
            case NullLiteral: return "NULL";
            case BinaryLiteral bl: type = "varbinary"; return "X'" + bl.Value[2..] + "'";
            case DefaultLiteral: return "DEFAULT";
            case VariableReference vr:
                {
                    if (!vars.TryGetValue(vr.Name, out var v)) throw new SqlError(137, "Must declare the scalar variable \"" + vr.Name + "\".");
                    var pn = "@v" + Params.Count;
                    var existing = Params.FirstOrDefault(p => p.Value is Var vv && vv == v);
                    if (existing.Key != null) pn = existing.Key; else Params[pn] = v;
                    type = v.Type; return pn;
                }
            case GlobalVariableExpression gv:
                switch (gv.Name.ToUpperInvariant())
                {
                    case "@@IDENTITY": type = "numeric(38,0)"; return s.Identity?.ToString() ?? "NULL";
                    case "@@ROWCOUNT": type = "int"; return s.RowCount.ToString();
                    case "@@ERROR": type = "int"; return s.LastError.ToString();
                    case "@@TRANCOUNT": type = "int"; return s.TranCount.ToString();
                    case "@@SPID": type = "smallint"; return "51";
                    case "@@FETCH_STATUS": type = "int"; return "-1";
                    case "@@SERVERNAME": type = "nvarchar"; return "'SQLSERVER'";
                    default: type = "nvarchar"; return "'Microsoft SQL Server stand-in'";
                }
            case ParenthesisExpression pe: return "(" + Expr(pe.Expression, out type) + ")";
            case ColumnReferenceExpression cr: return Column(cr, out type);
            case UnaryExpression ue:
                {
                    var x = Expr(ue.Expression, out type);
                    return ue.UnaryExpressionType switch { UnaryExpressionType.Negative => "(-" + x + ")", UnaryExpressionType.BitwiseNot => "(~" + x + ")", _ => x };
                }
            case BinaryExpression be: return Binary(be, out type);
            case ScalarSubquery sq:
                {
                    var sql = Query(sq.QueryExpression, out _, out var ts);
                    type = ts.FirstOrDefault(); return "(" + sql + ")";
                }
            case SearchedCaseExpression sc:
                {
                    var sb = new StringBuilder("CASE"); string t = null;
                    foreach (var w in sc.WhenClauses) { sb.Append(" WHEN ").Append(Bool(w.WhenExpression)).Append(" THEN ").Append(Expr(w.ThenExpression, out var tt)); t = Wider(t, tt); }
                    if (sc.ElseExpression != null) { sb.Append(" ELSE ").Append(Expr(sc.ElseExpression, out var te)); t = Wider(t, te); }
                    type = t; return sb.Append(" END").ToString();
                }
            case SimpleCaseExpression sc:
                {
                    var input = Expr(sc.InputExpression, out var ti);
                    var sb = new StringBuilder("CASE " + input + (Types.IsStr(ti) ? " COLLATE SQLCI" : "")); string t = null;
                    foreach (var w in sc.WhenClauses) { sb.Append(" WHEN ").Append(Expr(w.WhenExpression, out _)).Append(" THEN ").Append(Expr(w.ThenExpression, out var tt)); t = Wider(t, tt); }
                    if (sc.ElseExpression != null) { sb.Append(" ELSE ").Append(Expr(sc.ElseExpression, out var te)); t = Wider(t, te); }
                    type = t; return sb.Append(" END").ToString();
                }
            case CoalesceExpression ce:
                {
                    var parts = ce.Expressions.Select(x => { var r = Expr(x, out var tt); return (r, tt); }).ToList();
                    type = parts.Select(p => p.tt).FirstOrDefault(t => t != null);
                    return "coalesce(" + string.Join(", ", parts.Select(p => p.r)) + ")";
                }
            case NullIfExpression ni: return "nullif(" + Expr(ni.FirstExpression, out type) + ", " + Expr(ni.SecondExpression, out _) + ")";
            case IIfCall ii: return "CASE WHEN " + Bool(ii.Predicate) + " THEN " + Expr(ii.ThenExpression, out type) + " ELSE " + Expr(ii.ElseExpression, out _) + " END";
            case ConvertCall cc:
                {
                    type = TypeName(cc.DataType); var x = Expr(cc.Parameter, out var src);
                    return "tsql_convert(" + Lit(type) + ", " + x + ", " + (cc.Style == null ? "NULL" : Expr(cc.Style, out _)) + ", " + (src == null ? "NULL" : Lit(src)) + ")";
                }
            case CastCall ca:
                {
                    type = TypeName(ca.DataType); var x = Expr(ca.Parameter, out var src);
                    return "tsql_convert(" + Lit(type) + ", " + x + ", NULL, " + (src == null ? "NULL" : Lit(src)) + ")";
                }
            case LeftFunctionCall lf: type = "varchar"; return "substr(" + Expr(lf.Parameters[0], out _) + ", 1, " + Expr(lf.Parameters[1], out _) + ")";
            case RightFunctionCall rf: type = "varchar"; return "tsql_right(" + Expr(rf.Parameters[0], out _) + ", " + Expr(rf.Parameters[1], out _) + ")";
            case ParameterlessCall pc:
                if (pc.ParameterlessCallType == ParameterlessCallType.CurrentTimestamp) { type = "datetime"; return "tsql_getdate()"; }
                type = "nvarchar"; return "'dbo'";
            case FunctionCall fc: return Function(fc, out type);
        }
        throw new SqlError(102, "Unsupported expression " + e.GetType().Name);
    }

    static string Wider(string a, string b) => a == null ? b : b == null ? a : Types.Rank(b) > Types.Rank(a) ? b : a;

    string Column(ColumnReferenceExpression cr, out string type)
    {
        type = null;
        if (cr.ColumnType == ColumnType.Wildcard) return "*";
        var ids = cr.MultiPartIdentifier.Identifiers;
        var col = ids[^1].Value;
        if (ids.Count >= 2)
        {
            var src = FindSrc(ids[^2].Value);
            if (src == null) throw new SqlError(4104, "The multi-part identifier \"" + string.Join(".", ids.Select(i => i.Value)) + "\" could not be bound.");
            src.Cols.TryGetValue(col, out type);
            return Q(src.Alias) + "." + Q(col);
        }
        for (int i = scopes.Count - 1; i >= 0; i--)
            foreach (var src in scopes[i])
                if (src.Cols.TryGetValue(col, out type)) return (scopes[i].Count > 1 || i < scopes.Count - 1 ? Q(src.Alias) + "." : "") + Q(col);
        if (scopes.Count == 0 || scopes.All(x => x.Count == 0))
        {
            // a bare word where no table is in scope (e.g. DATEADD's part, or a value)
            throw new SqlError(207, "Invalid column name '" + col + "'.");
        }
        throw new SqlError(207, "Invalid column name '" + col + "'.");
    }

    string Binary(BinaryExpression be, out string type)
    {
        var a = Expr(be.FirstExpression, out var ta); var b = Expr(be.SecondExpression, out var tb);
        if (be.BinaryExpressionType == BinaryExpressionType.Add)
        {
            if (Types.IsStr(ta) && Types.IsStr(tb)) { type = Types.Base(ta).StartsWith("n") || Types.Base(tb).StartsWith("n") ? "nvarchar" : "varchar"; return "(" + a + " || " + b + ")"; }
            if (Types.IsDate(ta) && !Types.IsDate(tb)) { type = "datetime"; return "tsql_dateadd('day', " + b + ", " + a + ")"; }
            if (Types.IsDate(tb) && !Types.IsDate(ta)) { type = "datetime"; return "tsql_dateadd('day', " + a + ", " + b + ")"; }
            if (Types.IsNum(ta) && Types.IsNum(tb))
            {
                type = Wider(ta, tb);
                if (Types.Base(type) is "decimal" or "numeric") type = "decimal(38," + Math.Max(ScaleOf(ta), ScaleOf(tb)) + ")";
                return "(" + a + " + " + b + ")";
            }
            type = Types.IsNum(ta) ? ta : Types.IsNum(tb) ? tb : ta ?? tb;
            return "tsql_add(" + a + ", " + b + ")";
        }
        if (be.BinaryExpressionType == BinaryExpressionType.Subtract && Types.IsDate(ta) && !Types.IsDate(tb)) { type = "datetime"; return "tsql_dateadd('day', -(" + b + "), " + a + ")"; }
        type = Wider(ta, tb);
        if (Types.IsStr(type)) type = null;
        if (Types.Base(type) is "decimal" or "numeric" || Types.Base(type) == "money" && Types.Base(ta) != Types.Base(tb) && !Types.IsInt(ta) && !Types.IsInt(tb))
            type = "decimal(38," + Math.Min(be.BinaryExpressionType == BinaryExpressionType.Multiply ? ScaleOf(ta) + ScaleOf(tb) : be.BinaryExpressionType == BinaryExpressionType.Divide ? Math.Max(6, ScaleOf(ta)) : Math.Max(ScaleOf(ta), ScaleOf(tb)), 12) + ")";
        var op = be.BinaryExpressionType switch
        {
            BinaryExpressionType.Subtract => "-", BinaryExpressionType.Multiply => "*", BinaryExpressionType.Divide => "/", BinaryExpressionType.Modulo => "%",
            BinaryExpressionType.BitwiseAnd => "&", BinaryExpressionType.BitwiseOr => "|", _ => "^"
        };
        if (op == "^") return "((" + a + " | " + b + ") - (" + a + " & " + b + "))";
        if (op == "/" && (Types.Base(ta) is "money" or "decimal" or "numeric") && Types.IsInt(tb)) b = "CAST(" + b + " AS REAL)";
        return "(" + a + " " + op + " " + b + ")";
    }

    string Arg(FunctionCall f, int i) => i < f.Parameters.Count ? Expr(f.Parameters[i], out _) : "NULL";
    string PartArg(ScalarExpression e) => e is ColumnReferenceExpression c ? Lit(c.MultiPartIdentifier.Identifiers[^1].Value) : e is Literal sl ? Lit(sl.Value) : Expr(e, out _);

    string Function(FunctionCall f, out string type)
    {
        var name = f.FunctionName.Value.ToLowerInvariant();
        type = null;
        if (f.CallTarget is MultiPartIdentifierCallTarget ct || s.Functions.ContainsKey(name))
        {
            if (!s.Functions.TryGetValue(name, out var fn)) throw new SqlError(4121, "Cannot find either column \"dbo\" or the user-defined function or aggregate \"dbo." + f.FunctionName.Value + "\", or the name is ambiguous.");
            type = fn.ReturnType;
            return "udf_" + name + "(" + string.Join(", ", f.Parameters.Select(p => Expr(p, out _))) + ")";
        }
        string A(int i) => Arg(f, i);
        string all() => string.Join(", ", f.Parameters.Select(p => Expr(p, out _)));
        switch (name)
        {
            case "count": type = "int"; return "count(" + (f.UniqueRowFilter == UniqueRowFilter.Distinct ? "DISTINCT " : "") + (f.Parameters.Count == 0 ? "*" : Expr(f.Parameters[0], out _)) + ")";
            case "count_big": type = "bigint"; return "count(" + (f.UniqueRowFilter == UniqueRowFilter.Distinct ? "DISTINCT " : "") + Expr(f.Parameters[0], out _) + ")";
            case "sum": case "max": case "min": case "avg":
                {
                    var x = Expr(f.Parameters[0], out type);
                    if (name == "sum" && Types.IsInt(type) && Types.Base(type) != "bigint") type = "int";
                    var r = name + "(" + (f.UniqueRowFilter == UniqueRowFilter.Distinct ? "DISTINCT " : "") + x + ")";
                    if (name == "avg" && Types.IsInt(type)) r = "CAST(" + r + " AS INTEGER)";
                    return r;
                }
            case "getdate": case "sysdatetime": case "current_timestamp": type = "datetime"; return "tsql_getdate()";
            case "isnull": { var x = Expr(f.Parameters[0], out type); var y = Expr(f.Parameters[1], out var ty); type ??= ty; return "ifnull(" + Conv(x, type, ty) + ", " + Conv(y, ty, type) + ")"; }
            case "len": type = "int"; return "tsql_len(" + A(0) + ")";
            case "datalength": type = "int"; return "length(" + A(0) + ")";
            case "ltrim": type = "varchar"; return "ltrim(" + A(0) + ", ' ')";
            case "rtrim": type = "varchar"; return "rtrim(" + A(0) + ", ' ')";
            case "upper": case "lower": type = "varchar"; return name + "(" + A(0) + ")";
            case "substring": type = "varchar"; return "tsql_substring(" + all() + ")";
            case "charindex": type = "int"; return "tsql_charindex(" + all() + ")";
            case "replace": type = "varchar"; return "tsql_replace(" + all() + ")";
            case "replicate": type = "varchar"; return "tsql_replicate(" + all() + ")";
            case "space": type = "varchar"; return "tsql_space(" + all() + ")";
            case "str": type = "varchar"; return "tsql_str(" + all() + ")";
            case "reverse": type = "varchar"; return "tsql_reverse(" + all() + ")";
            case "char": case "nchar": type = "char(1)"; return "char(" + A(0) + ")";
            case "ascii": case "unicode": type = "int"; return "unicode(" + A(0) + ")";
            case "round": { var x = Expr(f.Parameters[0], out type); return "tsql_round(" + x + ", " + A(1) + (f.Parameters.Count > 2 ? ", " + A(2) : "") + ")"; }
            case "abs": return "abs(" + Expr(f.Parameters[0], out type) + ")";
            case "floor": case "ceiling": return "tsql_" + name + "(" + Expr(f.Parameters[0], out type) + ")";
            case "power": type = "float"; return "tsql_power(" + all() + ")";
            case "sqrt": type = "float"; return "sqrt(" + A(0) + ")";
            case "sign": return "sign(" + Expr(f.Parameters[0], out type) + ")";
            case "dateadd": type = "datetime"; return "tsql_dateadd(" + PartArg(f.Parameters[0]) + ", " + A(1) + ", " + A(2) + ")";
            case "datediff": type = "int"; return "tsql_datediff(" + PartArg(f.Parameters[0]) + ", " + A(1) + ", " + A(2) + ")";
            case "datepart": type = "int"; return "tsql_datepart(" + PartArg(f.Parameters[0]) + ", " + A(1) + ")";
            case "datename": type = "nvarchar"; return "tsql_datename(" + PartArg(f.Parameters[0]) + ", " + A(1) + ")";
            case "day": case "month": case "year": type = "int"; return "tsql_datepart('" + name + "', " + A(0) + ")";
            case "isnumeric": type = "int"; return "tsql_isnumeric(" + A(0) + ")";
            case "isdate": type = "int"; return "tsql_isdate(" + A(0) + ")";
            case "newid": type = "uniqueidentifier"; return "tsql_newid()";
            case "object_id": type = "int"; return "tsql_object_id(" + A(0) + ")";
            case "objectproperty": type = "int"; return "tsql_objectproperty(" + A(0) + ", " + A(1) + ")";
            case "scope_identity": case "ident_current": type = "numeric(38,0)"; return s.Identity?.ToString() ?? "NULL";
            case "db_name": type = "nvarchar"; return Lit(s.Database);
            case "user_name": case "suser_sname": case "system_user": case "current_user": case "host_name": case "app_name": type = "nvarchar"; return "'dbo'";
            case "coalesce": return "coalesce(" + all() + ")";
        }
        throw new SqlError(195, "'" + f.FunctionName.Value + "' is not a recognized built-in function name.");
    }

    // ---------- DML ----------
    public string Insert(InsertSpecification ins, out string table, out List<string> colTypes, out string selectOrNull)
    {
        var target = ((NamedTableReference)ins.Target).SchemaObject;
        table = TableName(target);
        var sch = s.Schema(table) ?? throw new SqlError(208, "Invalid object name '" + table + "'.");
        var cols = ins.Columns.Count > 0 ? ins.Columns.Select(c => c.MultiPartIdentifier.Identifiers[^1].Value).ToList()
            : sch.Cols.Keys.Where(k => !string.Equals(k, sch.Identity, StringComparison.OrdinalIgnoreCase)).ToList();
        colTypes = cols.Select(c => sch.Cols.TryGetValue(c, out var t) ? t : throw new SqlError(207, "Invalid column name '" + c + "'.")).ToList();
        var ct = colTypes;
        var head = "INSERT INTO " + Q(table) + " (" + string.Join(", ", cols.Select(Q)) + ") ";
        selectOrNull = null;
        switch (ins.InsertSource)
        {
            case ValuesInsertSource vs:
                if (vs.IsDefaultValues) return "INSERT INTO " + Q(table) + " DEFAULT VALUES";
                return head + "VALUES " + string.Join(", ", vs.RowValues.Select(r => "(" + string.Join(", ", r.ColumnValues.Select((v, i) => ValueFor(v, i < ct.Count ? ct[i] : null))) + ")"));
            case SelectInsertSource ss:
                {
                    var sql = Query(ss.Select, out _, out _);
                    return head + sql;
                }
            case ExecuteInsertSource:
                selectOrNull = "exec"; return head;
        }
        throw new SqlError(102, "Unsupported INSERT source");
    }

    string ValueFor(ScalarExpression v, string colType)
    {
        if (v is DefaultLiteral) return "DEFAULT";
        var x = Expr(v, out var t);
        if (Types.IsDate(colType) && !Types.IsDate(t)) return "tsql_dt(" + x + ")";
        if (Types.IsNum(colType) && Types.IsStr(t)) return "tsql_convert(" + Lit(colType) + ", " + x + ", NULL, NULL)";
        return x;
    }

    // target table of UPDATE/DELETE: a name or an alias of the FROM clause
    (string table, string alias) Target(TableReference t, FromClause from)
    {
        var n = ((NamedTableReference)t).SchemaObject;
        var name = TableName(n);
        if (from != null)
        {
            var scope = new List<Src>();
            foreach (var tr in from.TableReferences) Collect(tr, scope);
            var m = scope.FirstOrDefault(x => string.Equals(x.Alias, name, StringComparison.OrdinalIgnoreCase));
            if (m != null) return (m.Table, m.Alias);
        }
        return (name, null);
    }

    static void Collect(TableReference t, List<Src> scope)
    {
        switch (t)
        {
            case NamedTableReference nt: scope.Add(new Src { Table = TableName(nt.SchemaObject), Alias = nt.Alias?.Value ?? TableName(nt.SchemaObject) }); break;
            case JoinTableReference j: Collect(j.FirstTableReference, scope); Collect(j.SecondTableReference, scope); break;
            case JoinParenthesisTableReference jp: Collect(jp.Join, scope); break;
        }
    }

    public string Update(UpdateSpecification u, out string table)
    {
        var (tbl, alias) = Target(u.Target, u.FromClause);
        table = tbl;
        var sch = s.Schema(tbl) ?? throw new SqlError(208, "Invalid object name '" + tbl + "'.");
        var scope = new List<Src>(); scopes.Add(scope);
        try
        {
            string from = "";
            if (u.FromClause != null) from = " FROM " + string.Join(", ", u.FromClause.TableReferences.Select(t => TableRef(t, scope)));
            else scope.Add(new Src { Alias = tbl, Table = tbl, Cols = sch.Cols });
            var sets = new List<string>();
            foreach (AssignmentSetClause sc in u.SetClauses)
            {
                if (sc.Variable != null) throw new SqlError(102, "Unsupported SET @variable in UPDATE");
                var col = sc.Column.MultiPartIdentifier.Identifiers[^1].Value;
                sch.Cols.TryGetValue(col, out var ct);
                var v = ValueFor(sc.NewValue, ct);
                if (sc.AssignmentKind != AssignmentKind.Equals)
                {
                    var op = sc.AssignmentKind switch { AssignmentKind.AddEquals => "+", AssignmentKind.SubtractEquals => "-", AssignmentKind.MultiplyEquals => "*", _ => "/" };
                    v = Types.IsStr(ct) && op == "+" ? "(" + Q(col) + " || " + v + ")" : "(" + Q(col) + " " + op + " " + v + ")";
                }
                sets.Add(Q(col) + " = " + v);
            }
            string where = u.WhereClause != null ? Bool(u.WhereClause.SearchCondition) : null;
            if (u.FromClause == null)
                return "UPDATE " + Q(tbl) + " SET " + string.Join(", ", sets) + (where != null ? " WHERE " + where : "");
            var self = Q(alias ?? tbl);
            return "UPDATE " + Q(tbl) + " AS \"__u\" SET " + string.Join(", ", sets) + from + " WHERE \"__u\".rowid = " + self + ".rowid" + (where != null ? " AND " + where : "");
        }
        finally { scopes.RemoveAt(scopes.Count - 1); }
    }

    public string Delete(DeleteSpecification d, out string table)
    {
        var (tbl, alias) = Target(d.Target, d.FromClause);
        table = tbl;
        var sch = s.Schema(tbl) ?? throw new SqlError(208, "Invalid object name '" + tbl + "'.");
        var scope = new List<Src>(); scopes.Add(scope);
        try
        {
            if (d.FromClause == null)
            {
                scope.Add(new Src { Alias = tbl, Table = tbl, Cols = sch.Cols });
                return "DELETE FROM " + Q(tbl) + (d.WhereClause != null ? " WHERE " + Bool(d.WhereClause.SearchCondition) : "");
            }
            var from = string.Join(", ", d.FromClause.TableReferences.Select(t => TableRef(t, scope)));
            return "DELETE FROM " + Q(tbl) + " WHERE rowid IN (SELECT " + Q(alias ?? tbl) + ".rowid FROM " + from + (d.WhereClause != null ? " WHERE " + Bool(d.WhereClause.SearchCondition) : "") + ")";
        }
        finally { scopes.RemoveAt(scopes.Count - 1); }
    }
}
