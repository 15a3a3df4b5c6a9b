// Stand-in for Microsoft SQL Server: speaks TDS on 127.0.0.1 and runs the work on SQLite.
// This file: T-SQL types, values and built-in functions (registered as SQLite functions).
using System.Globalization;
using Microsoft.Data.Sqlite;

class SqlError : Exception
{
    public int Number; public bool Batch;
    public SqlError(int n, string m, bool batch = true) : base(m) { Number = n; Batch = batch; }
}

static class Types
{
    static readonly CultureInfo Inv = CultureInfo.InvariantCulture;
    public static string Base(string t) { if (t == null) return ""; t = t.Trim().ToLowerInvariant(); int i = t.IndexOf('('); return (i < 0 ? t : t[..i]).Trim(); }
    public static int Len(string t) { int i = t?.IndexOf('(') ?? -1; if (i < 0) return -1; var a = t[(i + 1)..].TrimEnd(')').Split(','); return int.TryParse(a[0], out int n) ? n : -1; }
    public static (int, int) PrecScale(string t)
    {
        int i = t.IndexOf('('); if (i < 0) return (18, 0);
        var a = t[(i + 1)..].TrimEnd(')').Split(',');
        int p = int.Parse(a[0]); int s = a.Length > 1 ? int.Parse(a[1]) : 0; return (Math.Min(p, 38), s);
    }
    public static bool IsStr(string t) { var b = Base(t); return b.Contains("char") || b == "text" || b == "ntext" || b == "uniqueidentifier" || b == "sysname"; }
    public static bool IsDate(string t) { var b = Base(t); return b.Contains("date"); }
    public static bool IsInt(string t) { var b = Base(t); return b == "int" || b == "integer" || b == "bigint" || b == "smallint" || b == "tinyint" || b == "bit"; }
    public static bool IsNum(string t) { var b = Base(t); return IsInt(t) || b == "money" || b == "smallmoney" || b == "decimal" || b == "numeric" || b == "float" || b == "real"; }
    public static int Rank(string t) => Base(t) switch
    {
        "datetime" or "smalldatetime" or "date" => 9, "float" => 8, "real" => 7, "decimal" or "numeric" => 6, "money" => 5, "smallmoney" => 4,
        "bigint" => 3, "int" or "integer" => 2, "smallint" => 1, "tinyint" => 1, "bit" => 0, _ => -1
    };

    public static string FmtDt(DateTime d) => d.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv);

    static readonly string[] Ymd = { "yyyy-MM-dd HH:mm:ss.fff", "yyyy-MM-dd HH:mm:ss.ff", "yyyy-MM-dd HH:mm:ss.f", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd",
        "yyyy-MM-ddTHH:mm:ss.fff", "yyyy-MM-ddTHH:mm:ss", "yyyyMMdd", "yyyyMMdd HH:mm:ss", "yyyyMMdd HH:mm", "yyyyMMdd HH:mm:ss.fff", "yyyy/MM/dd", "yyyy/MM/dd HH:mm:ss", "yyyy/MM/dd H:mm:ss",
        "yyyy.MM.dd", "HH:mm:ss", "HH:mm", "yyyy-M-d H:mm:ss", "yyyy-M-d" };
    static readonly string[] DmyF = { "d/M/yyyy", "d/M/yyyy H:mm", "d/M/yyyy H:mm:ss", "d/M/yyyy H:mm:ss.fff", "d-M-yyyy", "d-M-yyyy H:mm:ss", "d.M.yyyy", "d/M/yyyy h:mm:ss tt", "d/M/yyyy h:mm tt", "d/M/yy", "d-M-yyyy H:mm" };

    public static DateTime? ParseDt(object v, bool dmy)
    {
        switch (v)
        {
            case null: case DBNull: return null;
            case DateTime d: return d;
            case long l: return new DateTime(1900, 1, 1).AddDays(l);
            case double x: return new DateTime(1900, 1, 1).AddDays(x);
            case decimal m: return new DateTime(1900, 1, 1).AddDays((double)m);
        }
        string s = v.ToString().Trim();
        if (s == "") return new DateTime(1900, 1, 1);
        s = s.Replace("a. m.", "AM").Replace("p. m.", "PM").Replace("a.m.", "AM").Replace("p.m.", "PM");
        if (DateTime.TryParseExact(s, Ymd, Inv, DateTimeStyles.AllowWhiteSpaces, out var r)) return r;
        var f = dmy ? DmyF : DmyF.Select(x => x.Replace("d/M", "M/d").Replace("d-M", "M-d").Replace("d.M", "M.d")).ToArray();
        if (DateTime.TryParseExact(s, f, Inv, DateTimeStyles.AllowWhiteSpaces, out r)) return r;
        if (DateTime.TryParse(s, Inv, DateTimeStyles.AllowWhiteSpaces, out r)) return r;
        throw new SqlError(241, "Conversion failed when converting date and/or time from character string.");
    }

    public static double Num(object v)
    {
        switch (v)
        {
            case long l: return l; case double d: return d; case decimal m: return (double)m; case int i: return i; case bool b: return b ? 1 : 0;
            case string s:
                if (s.Trim() == "") return 0;
                if (double.TryParse(s.Trim().Replace("$", ""), NumberStyles.Float | NumberStyles.AllowThousands, Inv, out var r)) return r;
                throw new SqlError(245, "Conversion failed when converting the varchar value '" + s + "' to data type int.");
        }
        return Convert.ToDouble(v, Inv);
    }

    public static string Str(object v, string srcType = null)
    {
        switch (v)
        {
            case null: case DBNull: return null;
            case string s: return s;
            case double d:
                var b = Base(srcType);
                if (b == "money" || b == "smallmoney") return d.ToString("0.00", Inv);
                if (b == "decimal" || b == "numeric") return d.ToString("0." + new string('0', PrecScale(srcType).Item2), Inv).TrimEnd('.');
                return d.ToString("R", Inv);
            case decimal m: return m.ToString(Inv);
            case DateTime dt: return FmtDt(dt);
            case byte[] bb: return Convert.ToBase64String(bb);
        }
        return Convert.ToString(v, Inv);
    }

    // value as stored in SQLite (long, double, string, byte[], null) for a declared type
    public static object Coerce(string type, object v, bool dmy)
    {
        if (v == null || v is DBNull) return null;
        var b = Base(type);
        if (b == "" || b == "sql_variant") return v is DateTime d0 ? FmtDt(d0) : v is decimal m0 ? (double)m0 : v is bool bo ? (bo ? 1L : 0L) : v is int i0 ? (long)i0 : v;
        if (IsDate(type)) return FmtDt(ParseDt(v, dmy).Value);
        if (b == "bit") return v is string s0 ? (s0.Trim().ToLower() == "true" || (double.TryParse(s0, out var q) && q != 0) ? 1L : 0L) : Num(v) != 0 ? 1L : 0L;
        if (IsInt(type)) return v is string s1 ? (s1.Trim() == "" ? 0L : (long)Math.Truncate(Num(s1))) : v is long l ? l : (long)Math.Truncate(Num(v));
        if (IsNum(type))
        {
            double d = Num(v);
            if (b == "decimal" || b == "numeric") d = Math.Round(d, PrecScale(type).Item2, MidpointRounding.AwayFromZero);
            else if (b.EndsWith("money")) d = Math.Round(d, 4, MidpointRounding.AwayFromZero);
            return d;
        }
        if (b.Contains("binary") || b == "image") return v is byte[] ? v : System.Text.Encoding.Latin1.GetBytes(Str(v));
        var str = v is DateTime dt ? dt.ToString("MMM d yyyy h:mmtt", Inv) : Str(v);
        int n = Len(type);
        if (n > 0 && str.Length > n) str = str[..n];
        return str;
    }

    // .NET value written on the wire for a declared type
    public static object Wire(string type, object v, bool dmy)
    {
        if (v == null || v is DBNull) return null;
        var b = Base(type);
        if (IsDate(type)) return ParseDt(v, dmy).Value;
        if (IsStr(type) || b == "") return Str(v);
        if (b.Contains("binary") || b == "image" || b == "blob") return v is byte[] ? v : System.Text.Encoding.Latin1.GetBytes(Str(v));
        if (IsInt(type) || b == "integer") return v is long l ? l : (long)Math.Truncate(Num(v));
        if (b == "float" || b == "real" || b == "double") return Num(v);
        return v is long l2 ? (decimal)l2 : v is decimal m ? m : (decimal)Num(v);
    }

    public static bool Like(string s, string p)
    {
        var re = "^" + System.Text.RegularExpressions.Regex.Escape(p).Replace("%", ".*").Replace("_", ".") + "$";
        return System.Text.RegularExpressions.Regex.IsMatch(s, re, System.Text.RegularExpressions.RegexOptions.IgnoreCase | System.Text.RegularExpressions.RegexOptions.Singleline);
    }
}

static class Funcs
{
    static readonly CultureInfo Inv = CultureInfo.InvariantCulture;
    static readonly string[] Mon = { "Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec" };

    public static int CompareCI(string a, string b) =>
        string.Compare(a.TrimEnd(' '), b.TrimEnd(' '), CultureInfo.InvariantCulture, CompareOptions.IgnoreCase);

    static object N(object v) => v is DBNull ? null : v;

    public static void Register(SqliteConnection c, Session s)
    {
        c.CreateCollation("SQLCI", CompareCI);
        void F(string name, Func<object[], object> f) => c.CreateFunction<object>(name, a => { for (int i = 0; i < a.Length; i++) a[i] = N(a[i]); return f(a); }, false);
        F("tsql_add", a =>
        {
            if (a[0] == null || a[1] == null) return null;
            if (a[0] is string x && a[1] is string y) return x + y;
            if (a[0] is long p && a[1] is long q) return p + q;
            double r = Types.Num(a[0]) + Types.Num(a[1]);
            return r;
        });
        F("tsql_dt", a => a[0] == null ? null : Types.FmtDt(Types.ParseDt(a[0], s.Dmy).Value));
        F("tsql_getdate", a => Types.FmtDt(DateTime.Now));
        F("tsql_convert", a => Convert_((string)a[0], a[1], a[2] == null ? -1 : (int)Types.Num(a[2]), (string)a[3], s.Dmy));
        F("tsql_dateadd", a =>
        {
            if (a[1] == null || a[2] == null) return null;
            var d = Types.ParseDt(a[2], s.Dmy).Value; double n = Types.Num(a[1]); int k = (int)Math.Truncate(n);
            d = Part((string)a[0]) switch
            {
                "year" => d.AddYears(k), "quarter" => d.AddMonths(3 * k), "month" => d.AddMonths(k), "week" => d.AddDays(7 * k),
                "hour" => d.AddHours(k), "minute" => d.AddMinutes(k), "second" => d.AddSeconds(k), "millisecond" => d.AddMilliseconds(k), _ => d.AddDays(k)
            };
            return Types.FmtDt(d);
        });
        F("tsql_datediff", a =>
        {
            if (a[1] == null || a[2] == null) return null;
            var x = Types.ParseDt(a[1], s.Dmy).Value; var y = Types.ParseDt(a[2], s.Dmy).Value;
            return Part((string)a[0]) switch
            {
                "year" => (long)(y.Year - x.Year), "quarter" => (long)((y.Year - x.Year) * 4 + (y.Month - 1) / 3 - (x.Month - 1) / 3),
                "month" => (long)((y.Year - x.Year) * 12 + y.Month - x.Month),
                "week" => (long)Math.Floor(((y.Date - x.Date).TotalDays + (int)x.DayOfWeek) / 7.0),
                "hour" => (long)(Trunc(y, TimeSpan.TicksPerHour) - Trunc(x, TimeSpan.TicksPerHour)),
                "minute" => (long)(Trunc(y, TimeSpan.TicksPerMinute) - Trunc(x, TimeSpan.TicksPerMinute)),
                "second" => (long)(Trunc(y, TimeSpan.TicksPerSecond) - Trunc(x, TimeSpan.TicksPerSecond)),
                "millisecond" => (long)(y - x).TotalMilliseconds,
                _ => (long)(y.Date - x.Date).TotalDays
            };
        });
        F("tsql_datepart", a => a[1] == null ? null : (object)DatePart((string)a[0], Types.ParseDt(a[1], s.Dmy).Value));
        F("tsql_datename", a =>
        {
            if (a[1] == null) return null; var d = Types.ParseDt(a[1], s.Dmy).Value; var p = Part((string)a[0]);
            return p == "month" ? d.ToString("MMMM", Inv) : p == "weekday" ? d.DayOfWeek.ToString() : DatePart(p, d).ToString();
        });
        F("tsql_len", a => a[0] == null ? null : (object)(long)Types.Str(a[0]).TrimEnd(' ').Length);
        F("tsql_charindex", a =>
        {
            if (a[0] == null || a[1] == null) return null;
            int start = a.Length > 2 && a[2] != null ? Math.Max(1, (int)Types.Num(a[2])) : 1;
            string h = Types.Str(a[1]); if (start > h.Length + 1) return 0L;
            return (long)(h.IndexOf(Types.Str(a[0]), start - 1, StringComparison.OrdinalIgnoreCase) + 1);
        });
        F("tsql_right", a => { if (a[0] == null || a[1] == null) return null; var x = Types.Str(a[0]); int n = (int)Types.Num(a[1]); return n >= x.Length ? x : x[^Math.Max(0, n)..]; });
        F("tsql_substring", a =>
        {
            if (a[0] == null || a[1] == null || a[2] == null) return null;
            var x = Types.Str(a[0]); int st = (int)Types.Num(a[1]), n = (int)Types.Num(a[2]);
            int e = Math.Min(x.Length, st - 1 + n); st = Math.Max(1, st);
            return e < st ? "" : x.Substring(st - 1, e - st + 1);
        });
        F("tsql_str", a =>
        {
            if (a[0] == null) return null;
            int len = a.Length > 1 ? (int)Types.Num(a[1]) : 10, dec = a.Length > 2 ? (int)Types.Num(a[2]) : 0;
            var r = Math.Round(Types.Num(a[0]), dec, MidpointRounding.AwayFromZero).ToString("F" + dec, Inv);
            return r.Length > len ? new string('*', len) : r.PadLeft(len);
        });
        F("tsql_round", a =>
        {
            if (a[0] == null) return null; int n = (int)Types.Num(a[1]);
            bool trunc = a.Length > 2 && a[2] != null && Types.Num(a[2]) != 0;
            if (a[0] is long l && n >= 0) return l;
            decimal m = (decimal)Types.Num(a[0]), f = (decimal)Math.Pow(10, n);
            m = trunc ? Math.Truncate(m * f) / f : Math.Round(m * f, MidpointRounding.AwayFromZero) / f;
            return (double)m;
        });
        F("tsql_floor", a => a[0] == null ? null : a[0] is long ? a[0] : (object)Math.Floor(Types.Num(a[0])));
        F("tsql_ceiling", a => a[0] == null ? null : a[0] is long ? a[0] : (object)Math.Ceiling(Types.Num(a[0])));
        F("tsql_power", a => a[0] == null ? null : (object)Math.Pow(Types.Num(a[0]), Types.Num(a[1])));
        F("tsql_replicate", a => a[0] == null ? null : string.Concat(Enumerable.Repeat(Types.Str(a[0]), Math.Max(0, (int)Types.Num(a[1])))));
        F("tsql_space", a => new string(' ', Math.Max(0, (int)Types.Num(a[0]))));
        F("tsql_replace", a => a[0] == null || a[1] == null || a[2] == null ? null : Types.Str(a[1]) == "" ? Types.Str(a[0]) :
            System.Text.RegularExpressions.Regex.Replace(Types.Str(a[0]), System.Text.RegularExpressions.Regex.Escape(Types.Str(a[1])), Types.Str(a[2]).Replace("$", "$$"), System.Text.RegularExpressions.RegexOptions.IgnoreCase));
        F("upper", a => a[0] == null ? null : Types.Str(a[0]).ToUpperInvariant());
        F("lower", a => a[0] == null ? null : Types.Str(a[0]).ToLowerInvariant());
        F("tsql_isnumeric", a => a[0] is long || a[0] is double ? 1L : a[0] is string x && double.TryParse(x.Trim(), NumberStyles.Float | NumberStyles.AllowThousands | NumberStyles.AllowCurrencySymbol, Inv, out _) ? 1L : 0L);
        F("tsql_isdate", a => { try { return a[0] is string && Types.ParseDt(a[0], s.Dmy) != null ? 1L : 0L; } catch { return 0L; } });
        F("tsql_newid", a => Guid.NewGuid().ToString().ToUpper());
        F("tsql_object_id", a => a[0] == null ? null : s.ObjectId(Types.Str(a[0])));
        F("tsql_objectproperty", a => a[0] == null ? null : s.ObjectProperty(Types.Num(a[0]), Types.Str(a[1])));
        F("tsql_like", a => a[0] == null || a[1] == null ? null : Types.Like(Types.Str(a[0]), Types.Str(a[1])) ? 1L : 0L);
        F("tsql_num", a => a[0] == null ? null : a[0] is string x ? (object)Types.Num(x) : a[0]);
    }

    static double Trunc(DateTime d, long unit) => Math.Floor((double)d.Ticks / unit);

    public static string Part(string p) => p.ToLowerInvariant().Trim('\'') switch
    {
        "yy" or "yyyy" or "year" => "year", "qq" or "q" or "quarter" => "quarter", "mm" or "m" or "month" => "month",
        "dy" or "y" or "dayofyear" => "dayofyear", "wk" or "ww" or "week" => "week", "dw" or "w" or "weekday" => "weekday",
        "hh" or "hour" => "hour", "mi" or "n" or "minute" => "minute", "ss" or "s" or "second" => "second", "ms" or "millisecond" => "millisecond",
        _ => "day"
    };

    static long DatePart(string p, DateTime d) => Part(p) switch
    {
        "year" => d.Year, "quarter" => (d.Month - 1) / 3 + 1, "month" => d.Month, "dayofyear" => d.DayOfYear,
        "week" => (d.DayOfYear + (int)new DateTime(d.Year, 1, 1).DayOfWeek - 1) / 7 + 1, "weekday" => (int)d.DayOfWeek + 1,
        "hour" => d.Hour, "minute" => d.Minute, "second" => d.Second, "millisecond" => d.Millisecond, _ => d.Day
    };

    static string DateStyle(DateTime d, int style)
    {
        string hm12 = d.ToString("h:mm", Inv).PadLeft(5) + (d.Hour < 12 ? "AM" : "PM");
        string mon = Mon[d.Month - 1];
        switch (style)
        {
            case 1: return d.ToString("MM/dd/yy", Inv); case 101: return d.ToString("MM/dd/yyyy", Inv);
            case 2: return d.ToString("yy.MM.dd", Inv); case 102: return d.ToString("yyyy.MM.dd", Inv);
            case 3: return d.ToString("dd/MM/yy", Inv); case 103: return d.ToString("dd/MM/yyyy", Inv);
            case 4: return d.ToString("dd.MM.yy", Inv); case 104: return d.ToString("dd.MM.yyyy", Inv);
            case 5: return d.ToString("dd-MM-yy", Inv); case 105: return d.ToString("dd-MM-yyyy", Inv);
            case 6: return d.ToString("dd ", Inv) + mon + d.ToString(" yy", Inv); case 106: return d.ToString("dd ", Inv) + mon + d.ToString(" yyyy", Inv);
            case 7: return mon + d.ToString(" dd, yy", Inv); case 107: return mon + d.ToString(" dd, yyyy", Inv);
            case 8: case 108: return d.ToString("HH:mm:ss", Inv);
            case 9: case 109: return mon + " " + d.Day.ToString().PadLeft(2) + " " + d.ToString("yyyy h:mm:ss:fff", Inv) + (d.Hour < 12 ? "AM" : "PM");
            case 10: return d.ToString("MM-dd-yy", Inv); case 110: return d.ToString("MM-dd-yyyy", Inv);
            case 11: return d.ToString("yy/MM/dd", Inv); case 111: return d.ToString("yyyy/MM/dd", Inv);
            case 12: return d.ToString("yyMMdd", Inv); case 112: return d.ToString("yyyyMMdd", Inv);
            case 13: case 113: return d.ToString("dd ", Inv) + mon + d.ToString(" yyyy HH:mm:ss:fff", Inv);
            case 14: case 114: return d.ToString("HH:mm:ss:fff", Inv);
            case 20: case 120: return d.ToString("yyyy-MM-dd HH:mm:ss", Inv);
            case 21: case 121: case 25: return d.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv);
            case 23: return d.ToString("yyyy-MM-dd", Inv);
            case 126: case 127: return d.ToString("yyyy-MM-ddTHH:mm:ss.fff", Inv);
            default: return mon + " " + d.Day.ToString().PadLeft(2) + " " + d.ToString("yyyy ", Inv) + hm12;
        }
    }

    static DateTime ParseStyle(string x, int style, bool dmy)
    {
        string f = style switch { 101 => "MM/dd/yyyy", 103 => "dd/MM/yyyy", 104 => "dd.MM.yyyy", 105 => "dd-MM-yyyy", 110 => "MM-dd-yyyy", 111 => "yyyy/MM/dd", 112 => "yyyyMMdd", 1 => "MM/dd/yy", 3 => "dd/MM/yy", _ => null };
        x = x.Trim();
        if (f != null)
        {
            if (DateTime.TryParseExact(x, new[] { f, f + " HH:mm:ss", f + " HH:mm", f + " H:mm:ss", f.Replace("dd", "d").Replace("MM", "M"), f.Replace("dd", "d").Replace("MM", "M") + " H:mm:ss" }, Inv, DateTimeStyles.AllowWhiteSpaces, out var r)) return r;
            return Types.ParseDt(x, style == 103 || style == 104 || style == 105 || style == 3).Value;
        }
        return Types.ParseDt(x, dmy).Value;
    }

    public static object Convert_(string target, object v, int style, string src, bool dmy)
    {
        if (v == null) return null;
        var b = Types.Base(target);
        if (Types.IsDate(target))
        {
            var d = v is string x ? ParseStyle(x, style, dmy) : Types.ParseDt(v, dmy).Value;
            if (b == "smalldatetime") d = d.AddSeconds(d.Second >= 30 ? 60 - d.Second : -d.Second).AddMilliseconds(-d.Millisecond);
            if (b == "date") d = d.Date;
            return Types.FmtDt(d);
        }
        if (Types.IsStr(target))
        {
            string r;
            if (Types.IsDate(src) && v is string ds) r = DateStyle(Types.ParseDt(ds, dmy).Value, style);
            else if (v is double dd && (Types.Base(src) == "float" || Types.Base(src) == "real" || src == null) && Types.Base(src) != "money")
                r = Types.Base(src) == "money" ? dd.ToString("0.00", Inv) : style == 1 || style == 2 ? dd.ToString("0.0000000E+000", Inv) : Types.Str(v, src);
            else r = Types.Str(v, src);
            int n = Types.Len(target); if (n < 0 && !target.Contains("max")) n = 30;
            if (n > 0 && r.Length > n) r = r[..n];
            if (b.StartsWith("char") || b == "nchar") r = r.PadRight(Math.Max(n, 1));
            return r;
        }
        if (Types.IsDate(src) && v is string ds2 && Types.IsNum(target)) return (Types.ParseDt(ds2, dmy).Value - new DateTime(1900, 1, 1)).TotalDays;
        if (v is string sv && Types.IsInt(target))
        {
            var t = sv.Trim(); if (t == "") return 0L;
            if (long.TryParse(t, NumberStyles.AllowLeadingSign, Inv, out var l)) return l;
            throw new SqlError(245, "Conversion failed when converting the varchar value '" + sv + "' to data type " + b + ".");
        }
        return Types.Coerce(target, v, dmy);
    }
}
