// Stand-in for Microsoft SQL Server: speaks TDS on 127.0.0.1 and runs the work on SQLite.
// This file: one connection's session, interpreting T-SQL batches, procedures and functions over SQLite.
using System.Text;
using Microsoft.Data.Sqlite;
using Microsoft.SqlServer.TransactSql.ScriptDom;

class Var { public string Type; public object Value; }
class TableInfo { public Dictionary<string, string> Cols = new(StringComparer.OrdinalIgnoreCase); public string Identity; }
class FuncDef { public string ReturnType; public CreateFunctionStatement Def; }
class Ctx { public Dictionary<string, Var> Vars = new(StringComparer.OrdinalIgnoreCase); public bool InProc; public object Ret; }
enum Flow { Normal, Break, Continue, Return }

class Session : IDisposable
{
    public Tds Out;
    public string Database = "JalveRo";
    public SqliteConnection Db;
    public bool Dmy, NoCount;
    public long? Identity;
    public long RowCount;
    public int LastError, TranCount;
    long tranId;
    bool beginPending; // BEGIN IMMEDIATE waits for the first write: reads in a transaction lock nothing, as under READ COMMITTED
    int tryDepth;
    public Dictionary<string, FuncDef> Functions = new(StringComparer.OrdinalIgnoreCase);
    readonly Dictionary<string, TableInfo> schema = new(StringComparer.OrdinalIgnoreCase);
    readonly Dictionary<string, TSqlStatement> procs = new(StringComparer.OrdinalIgnoreCase);

    public Session(string file)
    {
        Db = new SqliteConnection("Data Source=" + file + ";Pooling=False");
        Db.Open();
        Funcs.Register(Db, this);
        Sql("PRAGMA journal_mode=WAL; PRAGMA busy_timeout=30000;" +
            "CREATE TABLE IF NOT EXISTS sysobjects (id INTEGER PRIMARY KEY AUTOINCREMENT, name varchar(128) COLLATE SQLCI, xtype char(2), type char(2), uid smallint DEFAULT 1, crdate datetime, body text);" +
            // INFORMATION_SCHEMA.PARAMETERS (the schema name is dropped like dbo's): the procedures' parameters
            "CREATE TABLE IF NOT EXISTS PARAMETERS (SPECIFIC_NAME varchar(128) COLLATE SQLCI, ORDINAL_POSITION int, PARAMETER_NAME varchar(128) COLLATE SQLCI, DATA_TYPE varchar(128))");
        using var cmd = new SqliteCommand("SELECT body FROM sysobjects WHERE xtype = 'FN'", Db);
        var bodies = new List<string>();
        using (var r = cmd.ExecuteReader()) while (r.Read()) bodies.Add(r.GetString(0));
        foreach (var b in bodies) foreach (var st in Parse(b)) if (st is CreateFunctionStatement f) DefineFunction(f, null);
    }

    public void Dispose() => Db.Dispose();

    void Sql(string sql) { using var c = new SqliteCommand(sql, Db); c.ExecuteNonQuery(); }

    public void Reset()
    {
        Dmy = false; NoCount = false;
        if (TranCount > 0) { if (!beginPending) Sql("ROLLBACK"); TranCount = 0; beginPending = false; }
        var temps = new List<string>();
        using (var c = new SqliteCommand("SELECT name FROM sqlite_temp_master WHERE type = 'table'", Db))
        using (var r = c.ExecuteReader()) while (r.Read()) temps.Add(r.GetString(0));
        foreach (var t in temps) Sql("DROP TABLE temp." + Translator.Q(t));
        schema.Clear();
    }

    // ---------- schema ----------
    public TableInfo Schema(string name)
    {
        if (schema.TryGetValue(name, out var ti)) return ti;
        bool temp = name.StartsWith("#");
        string db = temp ? "temp" : "main";
        using var c = new SqliteCommand("SELECT sql FROM " + db + ".sqlite_master WHERE type IN ('table','view') AND name = $n COLLATE NOCASE", Db);
        c.Parameters.AddWithValue("$n", name);
        var sql = c.ExecuteScalar() as string;
        if (sql == null) return null;
        ti = new TableInfo();
        using var p = new SqliteCommand("PRAGMA " + db + ".table_info(" + Translator.Q(name) + ")", Db);
        using (var r = p.ExecuteReader())
            while (r.Read())
            {
                var type = r.IsDBNull(2) ? "" : r.GetString(2).ToLowerInvariant();
                ti.Cols[r.GetString(1)] = type == "" ? null : type;
                if (r.GetInt32(5) == 1 && sql.Contains("AUTOINCREMENT")) { ti.Identity = r.GetString(1); ti.Cols[r.GetString(1)] = "int"; }
            }
        return schema[name] = ti;
    }

    public object ObjectId(string name)
    {
        name = name.Replace("[", "").Replace("]", "");
        var n = name.Split('.').Last();
        if (n.StartsWith("#")) return Schema(n) != null ? -1L : null;
        using var c = new SqliteCommand("SELECT id FROM sysobjects WHERE name = $n", Db);
        c.Parameters.AddWithValue("$n", n);
        return c.ExecuteScalar() is long l ? l : null;
    }

    public object ObjectProperty(double id, string prop)
    {
        using var c = new SqliteCommand("SELECT xtype FROM sysobjects WHERE id = $n", Db);
        c.Parameters.AddWithValue("$n", (long)id);
        if (c.ExecuteScalar() is not string x) return null;
        x = x.Trim();
        return prop.ToLowerInvariant() switch
        {
            "isprocedure" => x == "P" ? 1L : 0L, "isusertable" or "istable" => x == "U" ? 1L : 0L, "isview" => x == "V" ? 1L : 0L,
            "isscalarfunction" => x == "FN" ? 1L : 0L, "isinlinefunction" or "istablefunction" => 0L, _ => 0L
        };
    }

    void AddObject(string name, string xtype, string body)
    {
        using var c = new SqliteCommand("DELETE FROM sysobjects WHERE name = $n; INSERT INTO sysobjects (name, xtype, type, crdate, body) VALUES ($n, $x, $x, $d, $b)", Db);
        c.Parameters.AddWithValue("$n", name); c.Parameters.AddWithValue("$x", xtype); c.Parameters.AddWithValue("$d", Types.FmtDt(DateTime.Now));
        c.Parameters.AddWithValue("$b", (object)body ?? DBNull.Value);
        c.ExecuteNonQuery();
    }

    void DropObject(string name) { using var c = new SqliteCommand("DELETE FROM sysobjects WHERE name = $n; DELETE FROM PARAMETERS WHERE SPECIFIC_NAME = $n", Db); c.Parameters.AddWithValue("$n", name); c.ExecuteNonQuery(); }

    void AddParameters(string name, IList<ProcedureParameter> ps)
    {
        using var c = new SqliteCommand("DELETE FROM PARAMETERS WHERE SPECIFIC_NAME = $n", Db); c.Parameters.AddWithValue("$n", name); c.ExecuteNonQuery();
        for (int i = 0; i < ps.Count; i++)
        {
            using var a = new SqliteCommand("INSERT INTO PARAMETERS VALUES ($n, $i, $p, $t)", Db);
            a.Parameters.AddWithValue("$n", name); a.Parameters.AddWithValue("$i", i + 1); a.Parameters.AddWithValue("$p", ps[i].VariableName.Value);
            a.Parameters.AddWithValue("$t", Translator.TypeName(ps[i].DataType).Split('(')[0]);
            a.ExecuteNonQuery();
        }
    }

    // ---------- parsing ----------
    static IList<TSqlStatement> Parse(string sql)
    {
        var parser = new TSql160Parser(false);
        var frag = parser.Parse(new StringReader(sql), out var errors);
        if (errors.Count > 0) { var e = errors[0]; throw new SqlError(102, e.Message + " (line " + e.Line + ")"); }
        return ((TSqlScript)frag).Batches.SelectMany(b => b.Statements).ToList();
    }

    static string Text(TSqlFragment f) => string.Concat(Enumerable.Range(f.FirstTokenIndex, f.LastTokenIndex - f.FirstTokenIndex + 1).Select(i => f.ScriptTokenStream[i].Text));

    // ---------- entry points ----------
    public void RunBatch(string sql, Ctx ctx)
    {
        try
        {
            var stmts = Parse(sql);
            ExecList(stmts, ctx ?? new Ctx());
        }
        catch (SqlError e) { Fail(e); }
        catch (SqliteException e) { Fail(Map(e)); }
    }

    void Fail(SqlError e) { LastError = e.Number; Out.Error(e.Number, e.Message); Out.ErrorDone(); }

    static SqlError Map(SqliteException e)
    {
        var m = e.Message;
        int n = m.Contains("UNIQUE") ? 2627 : m.Contains("NOT NULL") ? 515 : m.Contains("no such table") ? 208 : m.Contains("no such column") ? 207 : 50000;
        return new SqlError(n, System.Text.RegularExpressions.Regex.Replace(m, @"^SQLite Error \d+: '(.*)'\.$", "$1", System.Text.RegularExpressions.RegexOptions.Singleline), false);
    }

    public void RunRpc(string name, List<RpcParam> ps)
    {
        if (name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase))
        {
            var ctx = new Ctx { InProc = true };
            var decl = ps.Count > 1 ? ps[1].Value as string ?? "" : "";
            var outs = new List<(int, string, string)>();
            int k = 2;
            foreach (var d in SplitDecl(decl))
            {
                var m = System.Text.RegularExpressions.Regex.Match(d.Trim(), @"^(@\w+)\s+(.+?)(\s+(out|output))?$", System.Text.RegularExpressions.RegexOptions.IgnoreCase);
                if (!m.Success) continue;
                // Values come by name (SqlClient) or, unnamed, in the order of the declarations (FreeTDS ODBC).
                var p = ps.Skip(2).FirstOrDefault(x => x.Name.Equals(m.Groups[1].Value, StringComparison.OrdinalIgnoreCase))
                    ?? (k < ps.Count && ps[k].Name == "" ? ps[k] : null);
                k++;
                var type = m.Groups[2].Value.Trim().ToLowerInvariant();
                ctx.Vars[m.Groups[1].Value] = new Var { Type = type, Value = Types.Coerce(type, p?.Value, Dmy) };
                if (p != null && p.Output) outs.Add((ps.IndexOf(p), p.Name, type));
            }
            RunBatch(ps[0].Value as string ?? "", ctx);
            Out.ProcDone(0);
            foreach (var (i, n, t) in outs) Out.ReturnValue(i, n, t, Types.Wire(t, ctx.Vars[n].Value, Dmy));
            Out.RpcEnd();
            return;
        }
        var args = ps.Select(p => new Arg { Name = p.Name == "" ? null : p.Name, Value = p.Value, Output = p.Output, Type = p.Type }).ToList();
        int? ret = null;
        try { ret = Call(name, args); }
        catch (SqlError e) { Fail(e); }
        catch (SqliteException e) { Fail(Map(e)); }
        Out.ProcDone(ret ?? 0);
        for (int i = 0; i < args.Count; i++)
            if (args[i].Output) Out.ReturnValue(i, ps[i].Name, args[i].DeclType ?? args[i].Type, Types.Wire(args[i].DeclType ?? args[i].Type, args[i].Value, Dmy));
        Out.RpcEnd();
    }

    static IEnumerable<string> SplitDecl(string d)
    {
        int depth = 0, start = 0;
        for (int i = 0; i < d.Length; i++)
        {
            if (d[i] == '(') depth++; else if (d[i] == ')') depth--;
            else if (d[i] == ',' && depth == 0) { yield return d[start..i]; start = i + 1; }
        }
        if (d.Trim() != "") yield return d[start..];
    }

    // ---------- transactions ----------
    public void BeginTran()
    {
        if (TranCount++ == 0) { beginPending = true; Out.TranEnv(8, ++tranId); }
    }
    public void CommitTran(bool all = false)
    {
        if (TranCount == 0) throw new SqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.", false);
        if (--TranCount == 0 || all) { TranCount = 0; if (!beginPending) Sql("COMMIT"); beginPending = false; Out.TranEnv(9, tranId); }
    }
    public void RollbackTran()
    {
        if (TranCount == 0) throw new SqlError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.", false);
        TranCount = 0; if (!beginPending) Sql("ROLLBACK"); beginPending = false; Out.TranEnv(10, tranId);
    }

    // ---------- statements ----------
    Flow ExecList(IEnumerable<TSqlStatement> list, Ctx c)
    {
        foreach (var st in list)
        {
            if (Out.Attn > 0) throw new SqlError(0, "Operation cancelled by user.");
            Flow f;
            try { f = Exec(st, c); }
            catch (SqliteException e) when (tryDepth == 0) { var m = Map(e); Out.Error(m.Number, m.Message); Out.ErrorDone(); LastError = m.Number; continue; }
            catch (SqlError e) when (!e.Batch && tryDepth == 0) { Out.Error(e.Number, e.Message); Out.ErrorDone(); LastError = e.Number; continue; }
            if (st is not (IfStatement or BeginEndBlockStatement or TryCatchStatement or WhileStatement or ReturnStatement)) LastError = 0;
            if (f != Flow.Normal) return f;
        }
        return Flow.Normal;
    }

    void Done(long count, Ctx c, bool sel = false) { if (mute == 0) Out.StatementDone(count, !NoCount, c.InProc, sel); }
    int mute;

    Flow Exec(TSqlStatement st, Ctx c)
    {
        if (beginPending && st is not (SelectStatement { Into: null } or DeclareVariableStatement or SetVariableStatement or IfStatement or WhileStatement or BeginEndBlockStatement
            or TryCatchStatement or ReturnStatement or ExecuteStatement or PrintStatement or PredicateSetStatement or SetCommandStatement or TransactionStatement)) { beginPending = false; Sql("BEGIN IMMEDIATE"); }
        switch (st)
        {
            case SelectStatement ss: Select(ss, c); break;
            case InsertStatement ins: Insert(ins, c); break;
            case UpdateStatement up: { var tr = new Translator(this, c.Vars); var sql = tr.Update(up.UpdateSpecification, out _); RowCount = NonQuery(sql, tr); Done(RowCount, c); break; }
            case DeleteStatement de: { var tr = new Translator(this, c.Vars); var sql = tr.Delete(de.DeleteSpecification, out _); RowCount = NonQuery(sql, tr); Done(RowCount, c); break; }
            case DeclareVariableStatement dv:
                foreach (var d in dv.Declarations)
                {
                    var t = Translator.TypeName(d.DataType);
                    c.Vars[d.VariableName.Value] = new Var { Type = t, Value = d.Value == null ? null : Types.Coerce(t, Eval(d.Value, c, out _), Dmy) };
                }
                break;
            case SetVariableStatement sv:
                {
                    if (!c.Vars.TryGetValue(sv.Variable.Name, out var v)) throw new SqlError(137, "Must declare the scalar variable \"" + sv.Variable.Name + "\".");
                    object val;
                    if (sv.AssignmentKind == AssignmentKind.Equals) val = Eval(sv.Expression, c, out _);
                    else
                    {
                        var op = sv.AssignmentKind switch { AssignmentKind.AddEquals => BinaryExpressionType.Add, AssignmentKind.SubtractEquals => BinaryExpressionType.Subtract, AssignmentKind.MultiplyEquals => BinaryExpressionType.Multiply, _ => BinaryExpressionType.Divide };
                        val = Eval(new BinaryExpression { FirstExpression = sv.Variable, SecondExpression = sv.Expression, BinaryExpressionType = op }, c, out _);
                    }
                    v.Value = Types.Coerce(v.Type, val, Dmy);
                    break;
                }
            case IfStatement ifs:
                if (Test(ifs.Predicate, c)) return Exec(ifs.ThenStatement, c);
                if (ifs.ElseStatement != null) return Exec(ifs.ElseStatement, c);
                break;
            case WhileStatement ws:
                while (Test(ws.Predicate, c))
                {
                    if (Out.Attn > 0) throw new SqlError(0, "Operation cancelled by user.");
                    var f = Exec(ws.Statement, c);
                    if (f == Flow.Break) break;
                    if (f == Flow.Return) return f;
                }
                break;
            case BeginEndBlockStatement be: return ExecList(be.StatementList.Statements, c);
            case ReturnStatement rs: c.Ret = rs.Expression == null ? 0L : Eval(rs.Expression, c, out _); return Flow.Return;
            case BreakStatement: return Flow.Break;
            case ContinueStatement: return Flow.Continue;
            case TryCatchStatement tc:
                {
                    tryDepth++;
                    try { var f = ExecList(tc.TryStatements.Statements, c); tryDepth--; return f; }
                    catch (Exception e) when (e is SqlError || e is SqliteException)
                    {
                        tryDepth--;
                        LastError = e is SqlError se ? se.Number : 50000;
                        return ExecList(tc.CatchStatements.Statements, c);
                    }
                }
            case ExecuteStatement es: Execute(es, c); break;
            case RaiseErrorStatement re:
                {
                    var msg = Types.Str(Eval(re.FirstParameter, c, out _)) ?? "";
                    int sev = (int)Types.Num(Eval(re.SecondParameter, c, out _) ?? 16L);
                    var args = re.OptionalParameters.Select(p => Eval(p, c, out _)).ToList();
                    int k = 0;
                    msg = System.Text.RegularExpressions.Regex.Replace(msg, @"%[-+ 0#]*\d*(\.\d+)?[sdiuxX]", m => k < args.Count ? Types.Str(args[k++]) ?? "(null)" : m.Value);
                    if (sev <= 10) { Out.Info(50000, msg); break; }
                    var err = new SqlError(50000, msg, false);
                    if (tryDepth > 0) throw err;
                    Out.Error(50000, msg); Out.ErrorDone(); LastError = 50000;
                    return Flow.Normal;
                }
            case PrintStatement ps: Out.Info(0, Types.Str(Eval(ps.Expression, c, out _)) ?? ""); break;
            case BeginTransactionStatement: BeginTran(); break;
            case CommitTransactionStatement: CommitTran(); break;
            case RollbackTransactionStatement: RollbackTran(); break;
            case SaveTransactionStatement: break;
            case PredicateSetStatement pss: if ((pss.Options & SetOptions.NoCount) != 0) NoCount = pss.IsOn; break;
            case SetCommandStatement sc:
                foreach (var cmd in sc.Commands)
                    if (cmd is GeneralSetCommand g && g.CommandType == GeneralSetCommandType.DateFormat)
                        Dmy = (g.Parameter is Literal l ? l.Value : g.Parameter is ColumnReferenceExpression cr ? cr.MultiPartIdentifier.Identifiers[0].Value : "mdy").ToLowerInvariant() == "dmy";
                break;
            case CreateTableStatement ct: CreateTable(ct); break;
            case CreateProcedureStatement cp: AddObject(Translator.TableName(cp.ProcedureReference.Name), "P", Text(cp)); AddParameters(Translator.TableName(cp.ProcedureReference.Name), cp.Parameters); procs.Remove(Translator.TableName(cp.ProcedureReference.Name)); break;
            case AlterProcedureStatement ap: AddObject(Translator.TableName(ap.ProcedureReference.Name), "P", "CREATE" + Text(ap).Substring(5)); AddParameters(Translator.TableName(ap.ProcedureReference.Name), ap.Parameters); procs.Remove(Translator.TableName(ap.ProcedureReference.Name)); break;
            case CreateFunctionStatement cf: DefineFunction(cf, Text(cf)); break;
            case AlterFunctionStatement af: break;
            case CreateViewStatement cv:
                {
                    var name = Translator.TableName(cv.SchemaObjectName);
                    var sql = new Translator(this, c.Vars).Query(cv.SelectStatement.QueryExpression, out var names, out _);
                    Sql("DROP VIEW IF EXISTS " + Translator.Q(name) + "; CREATE VIEW " + Translator.Q(name) + " AS " + sql);
                    AddObject(name, "V", Text(cv)); schema.Clear();
                    break;
                }
            case DropTableStatement dt:
                foreach (var o in dt.Objects)
                {
                    var n = Translator.TableName(o);
                    if (!dt.IsIfExists && Schema(n) == null) throw new SqlError(3701, "Cannot drop the table '" + n + "', because it does not exist or you do not have permission.", false);
                    Sql("DROP TABLE IF EXISTS " + (n.StartsWith("#") ? "temp." : "") + Translator.Q(n)); DropObject(n);
                }
                schema.Clear(); break;
            case DropViewStatement dv2: foreach (var o in dv2.Objects) { Sql("DROP VIEW IF EXISTS " + Translator.Q(Translator.TableName(o))); DropObject(Translator.TableName(o)); } schema.Clear(); break;
            case DropProcedureStatement dp: foreach (var o in dp.Objects) { DropObject(Translator.TableName(o)); procs.Remove(Translator.TableName(o)); } break;
            case DropFunctionStatement df: foreach (var o in df.Objects) { DropObject(Translator.TableName(o)); Functions.Remove(Translator.TableName(o)); } break;
            case CreateIndexStatement ci:
                {
                    var t = Translator.TableName(ci.OnName);
                    Sql("CREATE " + (ci.Unique ? "UNIQUE " : "") + "INDEX IF NOT EXISTS " + Translator.Q(t + "_" + ci.Name.Value) + " ON " + Translator.Q(t) + " (" + string.Join(", ", ci.Columns.Select(x => Translator.Q(x.Column.MultiPartIdentifier.Identifiers[^1].Value))) + ")");
                    break;
                }
            case AlterTableAddTableElementStatement at:
                foreach (var col in at.Definition.ColumnDefinitions)
                    Sql("ALTER TABLE " + Translator.Q(Translator.TableName(at.SchemaObjectName)) + " ADD COLUMN " + ColumnSql(col, false));
                schema.Clear(); break;
            case UseStatement: case SetIdentityInsertStatement: case SetTransactionIsolationLevelStatement: case SetOnOffStatement: case SetRowCountStatement: break;
            default: throw new SqlError(102, "Unsupported statement " + st.GetType().Name);
        }
        return Flow.Normal;
    }

    // ---------- evaluation ----------
    public object Eval(ScalarExpression e, Ctx c, out string type)
    {
        switch (e)
        {
            case VariableReference vr when c.Vars.TryGetValue(vr.Name, out var v): type = v.Type; return v.Value;
            case IntegerLiteral il: type = "int"; return long.Parse(il.Value);
            case StringLiteral sl: type = "varchar"; return sl.Value;
            case NullLiteral: type = null; return null;
        }
        var tr = new Translator(this, c.Vars);
        var sql = "SELECT " + tr.Expr(e, out type);
        using var cmd = Command(sql, tr);
        var r = cmd.ExecuteScalar();
        return r is DBNull ? null : r;
    }

    bool Test(BooleanExpression b, Ctx c)
    {
        var tr = new Translator(this, c.Vars);
        using var cmd = Command("SELECT CASE WHEN " + tr.Bool(b) + " THEN 1 ELSE 0 END", tr);
        return (long)cmd.ExecuteScalar() == 1;
    }

    SqliteCommand Command(string sql, Translator tr)
    {
        var cmd = new SqliteCommand(sql, Db);
        foreach (var p in tr.Params)
        {
            var v = ((Var)p.Value).Value;
            cmd.Parameters.AddWithValue(p.Key, v switch { null => DBNull.Value, decimal d => (double)d, DateTime dt => Types.FmtDt(dt), bool bo => bo ? 1L : 0L, _ => v });
        }
        return cmd;
    }

    long NonQuery(string sql, Translator tr) { using var cmd = Command(sql, tr); return cmd.ExecuteNonQuery(); }

    void Select(SelectStatement ss, Ctx c)
    {
        var tr = new Translator(this, c.Vars);
        var sql = tr.Query(ss.QueryExpression, out var names, out var types);
        if (ss.Into != null)
        {
            var name = Translator.TableName(ss.Into);
            bool temp = name.StartsWith("#");
            var cols = names.Select((n, i) => Translator.Q(n) + " " + (types[i] ?? "") + (Types.IsStr(types[i]) ? " COLLATE SQLCI" : ""));
            Sql("CREATE " + (temp ? "TEMP " : "") + "TABLE " + Translator.Q(name) + " (" + string.Join(", ", cols) + ")");
            if (!temp) AddObject(name, "U", null);
            schema.Remove(name);
            RowCount = NonQuery("INSERT INTO " + Translator.Q(name) + " " + sql, tr);
            Done(RowCount, c);
            return;
        }
        var rows = new List<object[]>();
        List<string> decl = new();
        using (var cmd = Command(sql, tr))
        using (var r = cmd.ExecuteReader())
        {
            for (int i = 0; i < r.FieldCount; i++) decl.Add(null);
            while (r.Read())
            {
                var row = new object[r.FieldCount];
                for (int i = 0; i < row.Length; i++) row[i] = r.IsDBNull(i) ? null : r.GetValue(i);
                rows.Add(row);
            }
        }
        RowCount = rows.Count;
        if (tr.SetVars != null)
        {
            foreach (var row in rows)
                for (int i = 0; i < tr.SetVars.Count; i++)
                {
                    var v = c.Vars[tr.SetVars[i].Variable.Name];
                    v.Value = Types.Coerce(v.Type, row[i], Dmy);
                }
            Done(RowCount, c);
            return;
        }
        Emit(names, types, rows);
        Done(RowCount, c, true);
    }

    public void Emit(List<string> names, List<string> types, List<object[]> rows)
    {
        if (capture != null) { capture.AddRange(rows); return; }
        if (mute > 0) return;
        var tds = new List<TdsType>();
        for (int i = 0; i < names.Count; i++)
        {
            var t = types[i];
            if (t == null || t == "" || t == "sql_variant")
            {
                var vals = rows.Select(r => r[i]).Where(v => v != null).ToList();
                t = vals.Count == 0 ? "int" : vals.All(v => v is long) ? (vals.All(v => (long)v >= int.MinValue && (long)v <= int.MaxValue) ? "int" : "bigint")
                    : vals.All(v => v is long || v is double) ? "float" : vals.All(v => v is byte[]) ? "varbinary" : "nvarchar";
            }
            try { foreach (var r in rows) r[i] = Types.Wire(t, r[i], Dmy); }
            catch { t = "nvarchar"; foreach (var r in rows) r[i] = Types.Str(r[i]); }
            var tt = TdsType.Of(t);
            if (tt.Code == 0xE7 && rows.Any(r => r[i] is string sv && sv.Length > 4000)) tt.Max = true;
            tds.Add(tt);
        }
        Out.Result(names, tds, rows);
    }

    void Insert(InsertStatement ins, Ctx c)
    {
        var tr = new Translator(this, c.Vars);
        var sql = tr.Insert(ins.InsertSpecification, out var table, out var colTypes, out var exec);
        if (exec != null)
        {
            var captured = Capture(() => Execute(((ExecuteInsertSource)ins.InsertSpecification.InsertSource).Execute, c));
            RowCount = 0;
            foreach (var row in captured)
            {
                var t2 = new Translator(this, c.Vars);
                var ps = row.Select((v, i) => { var name = "@r" + i; t2.Params[name] = new Var { Value = Types.Coerce(colTypes[i], v, Dmy) }; return name; });
                RowCount += NonQuery(sql + "VALUES (" + string.Join(", ", ps) + ")", t2);
            }
        }
        else RowCount = NonQuery(sql, tr);
        if (RowCount > 0 && Schema(table)?.Identity != null)
            using (var cmd = new SqliteCommand("SELECT last_insert_rowid()", Db)) Identity = (long)cmd.ExecuteScalar();
        Done(RowCount, c);
    }

    List<object[]> capture;
    List<object[]> Capture(Action a)
    {
        var old = capture; capture = new();
        try { a(); return capture; } finally { capture = old; }
    }

    // ---------- DDL ----------
    string ColumnSql(ColumnDefinition col, bool identityPk)
    {
        var type = col.DataType == null ? "" : Translator.TypeName(col.DataType);
        var sb = new StringBuilder(Translator.Q(col.ColumnIdentifier.Value) + " ");
        if (col.IdentityOptions != null) return sb.Append("INTEGER PRIMARY KEY AUTOINCREMENT").ToString();
        sb.Append(type);
        if (col.Constraints.Any(k => k is NullableConstraintDefinition n && !n.Nullable)) sb.Append(" NOT NULL");
        if (Types.IsStr(type)) sb.Append(" COLLATE SQLCI");
        if (col.DefaultConstraint != null)
        {
            var e = col.DefaultConstraint.Expression;
            while (e is ParenthesisExpression p) e = p.Expression;
            if (e is Literal l && l is not NullLiteral)
            {
                var v = Types.Coerce(type, l is IntegerLiteral ? long.Parse(l.Value) : l is NumericLiteral || l is MoneyLiteral ? double.Parse(l.Value.TrimStart('$'), System.Globalization.CultureInfo.InvariantCulture) : l.Value, Dmy);
                sb.Append(" DEFAULT ").Append(v is string s ? "'" + s.Replace("'", "''") + "'" : Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture));
            }
            else if (e is UnaryExpression u && u.Expression is Literal nl) sb.Append(" DEFAULT -").Append(nl.Value);
            else sb.Append(" DEFAULT (").Append(new Translator(this, new()).Expr(e, out _)).Append(")");
        }
        return sb.ToString();
    }

    void CreateTable(CreateTableStatement ct)
    {
        var name = Translator.TableName(ct.SchemaObjectName);
        bool temp = name.StartsWith("#");
        var def = ct.Definition;
        bool hasIdentity = def.ColumnDefinitions.Any(x => x.IdentityOptions != null);
        var parts = def.ColumnDefinitions.Select(x => ColumnSql(x, hasIdentity)).ToList();
        var keys = def.ColumnDefinitions.SelectMany(x => x.Constraints.OfType<UniqueConstraintDefinition>().Where(u => x.IdentityOptions == null).Select(u => (u.IsPrimaryKey, cols: new List<string> { x.ColumnIdentifier.Value })))
            .Concat(def.TableConstraints.OfType<UniqueConstraintDefinition>().Select(u => (u.IsPrimaryKey, cols: u.Columns.Select(k => k.Column.MultiPartIdentifier.Identifiers[^1].Value).ToList())));
        var idCol = def.ColumnDefinitions.FirstOrDefault(x => x.IdentityOptions != null)?.ColumnIdentifier.Value;
        foreach (var (pk, cols) in keys)
        {
            if (cols.Count == 1 && cols[0].Equals(idCol, StringComparison.OrdinalIgnoreCase)) continue;
            parts.Add((pk && !hasIdentity ? "PRIMARY KEY (" : "UNIQUE (") + string.Join(", ", cols.Select(Translator.Q)) + ")");
            if (pk && !hasIdentity) hasIdentity = true;
        }
        Sql("CREATE " + (temp ? "TEMP " : "") + "TABLE " + Translator.Q(name) + " (" + string.Join(", ", parts) + ")");
        var seed = def.ColumnDefinitions.FirstOrDefault(x => x.IdentityOptions != null)?.IdentityOptions?.IdentitySeed;
        if (seed is IntegerLiteral sl && long.Parse(sl.Value) != 1)
            Sql("INSERT INTO " + (temp ? "temp." : "") + "sqlite_sequence (name, seq) VALUES ('" + name.Replace("'", "''") + "', " + (long.Parse(sl.Value) - 1) + ")");
        if (!temp) AddObject(name, "U", null);
        schema.Remove(name);
    }

    // ---------- functions ----------
    void DefineFunction(CreateFunctionStatement f, string text)
    {
        var name = Translator.TableName(f.Name);
        if (f.ReturnType is not ScalarFunctionReturnType rt) throw new SqlError(102, "Only scalar functions are supported");
        var def = new FuncDef { ReturnType = Translator.TypeName(rt.DataType), Def = f };
        Functions[name] = def;
        if (text != null) AddObject(name, "FN", text);
        Db.CreateFunction<object>("udf_" + name.ToLowerInvariant(), args =>
        {
            var c = new Ctx { InProc = true };
            for (int i = 0; i < f.Parameters.Count; i++)
            {
                var t = Translator.TypeName(f.Parameters[i].DataType);
                c.Vars[f.Parameters[i].VariableName.Value] = new Var { Type = t, Value = Types.Coerce(t, i < args.Length && args[i] is not DBNull ? args[i] : null, Dmy) };
            }
            var saved = (RowCount, LastError);
            mute++;
            try { ExecList(f.StatementList.Statements, c); } finally { mute--; }
            (RowCount, LastError) = saved;
            return Types.Coerce(def.ReturnType, c.Ret, Dmy);
        }, false);
    }

    // ---------- procedures ----------
    class Arg { public string Name, Type, DeclType; public object Value; public bool Output; }

    void Execute(ExecuteSpecification spec, Ctx c)
    {
        switch (spec.ExecutableEntity)
        {
            case ExecutableStringList sl:
                {
                    var text = string.Concat(sl.Strings.Select(x => Types.Str(Eval(x, c, out _))));
                    ExecList(Parse(text), new Ctx { InProc = c.InProc });
                    break;
                }
            case ExecutableProcedureReference pr:
                {
                    var name = pr.ProcedureReference.ProcedureReference?.Name.BaseIdentifier.Value
                        ?? Types.Str(Eval(pr.ProcedureReference.ProcedureVariable, c, out _));
                    var args = pr.Parameters.Select(p =>
                    {
                        var v = Eval(p.ParameterValue, c, out var t);
                        return new Arg { Name = p.Variable?.Name, Value = v, Type = t, Output = p.IsOutput };
                    }).ToList();
                    int ret = Call(name, args, c.InProc);
                    for (int i = 0; i < args.Count; i++)
                        if (args[i].Output && pr.Parameters[i].ParameterValue is VariableReference vr && c.Vars.TryGetValue(vr.Name, out var v))
                            v.Value = Types.Coerce(v.Type, args[i].Value, Dmy);
                    if (spec.Variable != null && c.Vars.TryGetValue(spec.Variable.Name, out var rv)) rv.Value = Types.Coerce(rv.Type, (long)ret, Dmy);
                    break;
                }
        }
    }

    void Execute(ExecuteStatement es, Ctx c) => Execute(es.ExecuteSpecification, c);

    int Call(string name, List<Arg> args, bool nested = false)
    {
        if (name.Equals("sp_helptext", StringComparison.OrdinalIgnoreCase))
        {
            var body = GetProcText(Types.Str(args[0].Value) ?? "") ?? throw new SqlError(15009, "The object '" + Types.Str(args[0].Value) + "' does not exist in database '" + Database + "' or is invalid for this operation.");
            var lines = System.Text.RegularExpressions.Regex.Split(body, @"(?<=\n)").Where(l => l != "").Select(l => new object[] { l }).ToList();
            Emit(new() { "Text" }, new() { "nvarchar(255)" }, lines);
            Out.StatementDone(lines.Count, !NoCount, true, true);
            return 0;
        }
        if (name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase))
        {
            var ctx = new Ctx { InProc = true };
            var decl = args.Count > 1 ? Types.Str(args[1].Value) ?? "" : "";
            int k = 2;
            foreach (var d in SplitDecl(decl))
            {
                var m = System.Text.RegularExpressions.Regex.Match(d.Trim(), @"^(@\w+)\s+(.+?)(\s+(out|output))?$", System.Text.RegularExpressions.RegexOptions.IgnoreCase);
                var a = args.Skip(2).FirstOrDefault(x => m.Groups[1].Value.Equals(x.Name, StringComparison.OrdinalIgnoreCase)) ?? (k < args.Count ? args[k] : null); k++;
                var t = m.Groups[2].Value.ToLowerInvariant();
                ctx.Vars[m.Groups[1].Value] = new Var { Type = t, Value = Types.Coerce(t, a?.Value, Dmy) };
            }
            ExecList(Parse(Types.Str(args[0].Value)), ctx);
            return 0;
        }
        var proc = GetProc(name) ?? throw new SqlError(2812, "Could not find stored procedure '" + name + "'.");
        var (pars, body2) = proc switch
        {
            CreateProcedureStatement cp => (cp.Parameters, cp.StatementList),
            _ => throw new SqlError(2812, "Could not find stored procedure '" + name + "'.")
        };
        var c = new Ctx { InProc = true };
        for (int i = 0; i < pars.Count; i++)
        {
            var p = pars[i]; var pn = p.VariableName.Value; var t = Translator.TypeName(p.DataType);
            var a = args.FirstOrDefault(x => pn.Equals(x.Name, StringComparison.OrdinalIgnoreCase)) ?? (i < args.Count && args[i].Name == null ? args[i] : null);
            object v;
            if (a != null) { v = a.Value; a.DeclType = t; }
            else if (p.Value != null) v = Eval(p.Value, c, out _);
            else if (p.Modifier == ParameterModifier.Output) v = null;
            else throw new SqlError(201, "Procedure or function '" + name + "' expects parameter '" + pn + "', which was not supplied.");
            c.Vars[pn] = new Var { Type = t, Value = Types.Coerce(t, v, Dmy) };
        }
        var noCount = NoCount;
        try { ExecList(body2?.Statements ?? new List<TSqlStatement>(), c); }
        finally { NoCount = noCount; }
        foreach (var a in args)
            if (a.Output && a.Name != null && c.Vars.TryGetValue(a.Name, out var v)) a.Value = v.Value;
        return c.Ret == null ? 0 : (int)Types.Num(c.Ret);
    }

    string GetProcText(string name)
    {
        name = name.Replace("[", "").Replace("]", "").Split('.').Last();
        using var cmd = new SqliteCommand("SELECT body FROM sysobjects WHERE name = $n AND body IS NOT NULL", Db);
        cmd.Parameters.AddWithValue("$n", name);
        return cmd.ExecuteScalar() as string;
    }

    TSqlStatement GetProc(string name)
    {
        if (procs.TryGetValue(name, out var p)) return p;
        var text = GetProcText(name);
        if (text == null) return null;
        return procs[name] = Parse(text).FirstOrDefault();
    }
}
