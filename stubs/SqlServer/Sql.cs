// T-SQL for the SQL Server stand-in: tokens, statements (batches, IF/BEGIN/END) and the rewriting into SQLite.
using System.Text;

namespace SqlServerStandIn;

enum T { Word, QName, Str, Num, Param, Var, Op }

class Tok
{
    public T Kind; public string Text;
    public Tok(T kind, string text) { Kind = kind; Text = text; }
    public string Up => Text.ToUpperInvariant();
    public bool Is(string word) => (Kind == T.Word || Kind == T.Op) && string.Equals(Text, word, StringComparison.OrdinalIgnoreCase);
    public bool IsName => Kind == T.Word || Kind == T.QName;
    public override string ToString() => Kind switch
    {
        T.QName => "\"" + Text.Replace("\"", "\"\"") + "\"",
        T.Str => "'" + Text.Replace("'", "''") + "'",
        _ => Text,
    };
}

abstract class Stmt { }
class Simple : Stmt { public List<Tok> Toks = new(); }
class IfStmt : Stmt { public List<Tok> Cond = new(); public Stmt Then, Else; }
class Block : Stmt { public List<Stmt> Body = new(); }

static class Sql
{
    public static List<Tok> Lex(string s)
    {
        var list = new List<Tok>(); int i = 0;
        while (i < s.Length)
        {
            char c = s[i];
            if (char.IsWhiteSpace(c)) { i++; continue; }
            if (c == '-' && At(s, i + 1) == '-') { while (i < s.Length && s[i] != '\n') i++; continue; }
            if (c == '/' && At(s, i + 1) == '*') { int e = s.IndexOf("*/", i + 2); i = e < 0 ? s.Length : e + 2; continue; }
            // The N prefix is dropped, so Unicode and plain string literals give the same Str
            // token.
            if ((c == 'N' || c == 'n') && At(s, i + 1) == '\'') { i++; c = '\''; }
            if (c == '\'' || c == '[' || c == '"')
            {
                char close = c == '[' ? ']' : c; var sb = new StringBuilder(); i++;
                while (i < s.Length)
                {
                    if (s[i] == close) { if (At(s, i + 1) == close) { sb.Append(close); i += 2; continue; } i++; break; }
                    sb.Append(s[i++]);
                }
                list.Add(new Tok(c == '\'' ? T.Str : T.QName, sb.ToString())); continue;
            }
            int start = i;
            if (c == '0' && (At(s, i + 1) == 'x' || At(s, i + 1) == 'X'))
            {
                i += 2; while (i < s.Length && Uri.IsHexDigit(s[i])) i++;
                list.Add(new Tok(T.Num, "X'" + s[(start + 2)..i] + "'")); continue;
            }
            if (char.IsDigit(c) || (c == '.' && char.IsDigit(At(s, i + 1))))
            {
                while (i < s.Length && (char.IsDigit(s[i]) || s[i] == '.' || ((s[i] == 'e' || s[i] == 'E') && char.IsDigit(At(s, i + 1))))) i++;
                list.Add(new Tok(T.Num, s[start..i])); continue;
            }
            if (c == '@' || char.IsLetter(c) || c == '_' || c == '#')
            {
                i++; if (At(s, i) == '@') i++;
                while (i < s.Length && (char.IsLetterOrDigit(s[i]) || s[i] == '_' || s[i] == '$' || s[i] == '#' || s[i] == '@')) i++;
                var w = s[start..i];
                list.Add(new Tok(w.StartsWith("@@") ? T.Var : w.StartsWith("@") ? T.Param : T.Word, w)); continue;
            }
            var two = i + 1 < s.Length ? s.Substring(i, 2) : "";
            if (two is "<=" or ">=" or "<>" or "!=" or "||" or "!<" or "!>") { list.Add(new Tok(T.Op, two)); i += 2; continue; }
            list.Add(new Tok(T.Op, c.ToString())); i++;
        }
        return list;
    }

    static char At(string s, int i) => i < s.Length ? s[i] : '\0';

    // ---- statements ----
    static readonly HashSet<string> Starts = new(StringComparer.OrdinalIgnoreCase)
    {
        "SELECT", "INSERT", "UPDATE", "DELETE", "CREATE", "ALTER", "DROP", "USE", "IF", "BEGIN", "EXEC", "EXECUTE",
        "PRINT", "SET", "DECLARE", "BACKUP", "RESTORE", "DBCC", "KILL", "TRUNCATE", "COMMIT", "ROLLBACK", "RETURN", "WHILE",
    };

    public static List<Stmt> Parse(List<Tok> t)
    {
        int p = 0; var list = new List<Stmt>();
        while (true)
        {
            while (p < t.Count && t[p].Is(";")) p++;
            if (p >= t.Count) return list;
            list.Add(ParseStmt(t, ref p));
        }
    }

    static Stmt ParseStmt(List<Tok> t, ref int p)
    {
        while (p < t.Count && t[p].Is(";")) p++;
        if (p >= t.Count) return new Simple();
        if (t[p].Is("IF"))
        {
            var s = new IfStmt(); p++; int depth = 0;
            for (; p < t.Count; p++)
            {
                if (t[p].Is("(")) depth++; else if (t[p].Is(")")) depth--;
                else if (depth == 0 && t[p].Kind == T.Word && Starts.Contains(t[p].Text)) break;
                s.Cond.Add(t[p]);
            }
            s.Then = ParseStmt(t, ref p);
            while (p < t.Count && t[p].Is(";")) p++;
            if (p < t.Count && t[p].Is("ELSE")) { p++; s.Else = ParseStmt(t, ref p); }
            return s;
        }
        if (t[p].Is("BEGIN") && !(p + 1 < t.Count && (t[p + 1].Is("TRAN") || t[p + 1].Is("TRANSACTION"))))
        {
            var b = new Block(); p++;
            while (true)
            {
                while (p < t.Count && t[p].Is(";")) p++;
                if (p >= t.Count) return b;
                if (t[p].Is("END")) { p++; return b; }
                b.Body.Add(ParseStmt(t, ref p));
            }
        }
        var st = new Simple(); int d = 0, cases = 0; var first = t[p].Up;
        for (; p < t.Count; p++)
        {
            var k = t[p];
            if (k.Is("(")) d++; else if (k.Is(")")) d--;
            if (d == 0 && st.Toks.Count > 0)
            {
                if (k.Is(";")) { p++; break; }
                if (k.Is("CASE")) cases++;
                else if (k.Is("END")) { if (cases == 0) break; cases--; }
                else if (k.Is("ELSE") && cases == 0) break;
                else if (k.Kind == T.Word && Starts.Contains(k.Text) && NewStatement(k.Up, first, st.Toks)) break;
            }
            else if (k.Is("CASE")) cases++;
            else if (k.Is("END") && cases > 0) cases--;
            st.Toks.Add(k);
        }
        return st;
    }

    static bool NewStatement(string word, string first, List<Tok> so)
    {
        var prev = so[^1].Up;
        if (prev is "ON" or "WITH" or "(" or "UNION" or "ALL" or "EXCEPT" or "INTERSECT" or "AS" or "FOR") return false;
        return word switch
        {
            "SELECT" => !(first == "INSERT" && !so.Any(x => x.Is("VALUES"))),
            "SET" => first is not ("UPDATE" or "ALTER" or "CREATE"),
            "DROP" or "CREATE" => first != "ALTER",
            _ => true,
        };
    }

    public static string Join(IEnumerable<Tok> toks) => string.Join(" ", toks);

    /// <summary>End (exclusive) of the operand that starts at i: a name, a call, a parenthesised group, CASE..END.</summary>
    public static int OperandEnd(List<Tok> t, int i)
    {
        if (i >= t.Count) return i;
        if (t[i].Is("CASE")) { int n = 0; for (; i < t.Count; i++) { if (t[i].Is("CASE")) n++; else if (t[i].Is("END") && --n == 0) return i + 1; } return i; }
        if (t[i].Is("(")) return Close(t, i) + 1;
        if (t[i].Kind is T.Str or T.Num or T.Param or T.Var) return i + 1;
        if (!t[i].IsName) return i + 1;
        i++;
        while (i + 1 < t.Count && t[i].Is(".") && t[i + 1].IsName) i += 2;
        if (i < t.Count && t[i].Is("(")) i = Close(t, i) + 1;
        return i;
    }

    public static int Close(List<Tok> t, int open)
    {
        int d = 0;
        for (int i = open; i < t.Count; i++) { if (t[i].Is("(")) d++; else if (t[i].Is(")") && --d == 0) return i; }
        return t.Count - 1;
    }

    public static List<List<Tok>> SplitCommas(List<Tok> t)
    {
        var parts = new List<List<Tok>> { new() }; int d = 0;
        foreach (var k in t)
        {
            if (k.Is("(")) d++; else if (k.Is(")")) d--;
            if (d == 0 && k.Is(",")) { parts.Add(new()); continue; }
            parts[^1].Add(k);
        }
        return parts;
    }

    static readonly string[] StringFuncs = { "LTRIM", "RTRIM", "SUBSTRING", "LEFT", "RIGHT", "REPLACE", "UPPER", "LOWER", "ISNULL" };

    /// <summary>'+' between strings joins them in T-SQL; SQLite needs '||'.</summary>
    public static void Concat(List<Tok> t, Func<string, bool> stringParam)
    {
        bool IsString(int a, int b)
        {
            var k = t[a];
            if (b - a == 1) return k.Kind == T.Str || (k.Kind == T.Param && stringParam(k.Text));
            if (k.Is("CONVERT") || k.Is("CAST"))
                return Join(t.Skip(a).Take(b - a)).ToUpperInvariant().Contains("CHAR");
            return k.Kind == T.Word && StringFuncs.Contains(k.Up) && b - a > 1 && (k.Up != "ISNULL" || IsString(a + 2, OperandEnd(t, a + 2)));
        }
        for (int i = 0; i < t.Count; i++)
        {
            int end = OperandEnd(t, i);
            if (end >= t.Count || !t[end].Is("+")) continue;
            var plus = new List<int>(); bool str = IsString(i, end); int j = end;
            while (j < t.Count && t[j].Is("+"))
            {
                plus.Add(j); int e = OperandEnd(t, j + 1);
                if (IsString(j + 1, e)) str = true;
                j = e;
            }
            // A + chain becomes || only when some operand is a string literal, a string parameter,
            // a listed string function or a CAST/CONVERT to a char type; two string columns joined
            // by + keep +, which SQLite treats as numeric addition, while SQL Server would join
            // the strings.
            if (str) foreach (var x in plus) t[x] = new Tok(T.Op, "||");
        }
    }

    static readonly string[] ListEnds = { "FROM", "INTO", "WHERE", "GROUP", "ORDER", "UNION", "HAVING", "EXCEPT", "INTERSECT" };

    /// <summary>SQL Server names a result column as the select list writes it; SQLite uses the declared name: add AS.</summary>
    public static void KeepNames(List<Tok> t)
    {
        for (int i = 0; i < t.Count; i++)
        {
            if (!t[i].Is("SELECT")) continue;
            int j = i + 1;
            if (j < t.Count && (t[j].Is("DISTINCT") || t[j].Is("ALL"))) j++;
            if (j + 1 < t.Count && t[j].Is("TOP")) j += t[j + 1].Is("(") ? 4 : 2;
            var items = new List<(int Start, int End)>(); int start = j, d = 0;
            for (; j <= t.Count; j++)
            {
                bool end = j == t.Count || (d == 0 && (t[j].Is(")") || t[j].Is(";") || ListEnds.Any(t[j].Is)));
                if (end || (d == 0 && t[j].Is(","))) { items.Add((start, j)); start = j + 1; if (end) break; continue; }
                if (t[j].Is("(")) d++; else if (t[j].Is(")")) d--;
            }
            for (int k = items.Count - 1; k >= 0; k--)
            {
                var (a, b) = items[k];
                bool bare = (b - a == 1 && t[a].IsName && !t[a].Is("NULL")) || (b - a == 3 && t[a].IsName && t[a + 1].Is(".") && t[a + 2].IsName);
                if (bare) t.InsertRange(b, new[] { new Tok(T.Word, "AS"), new Tok(T.QName, t[b - 1].Text) });
            }
        }
    }

    public static string Canon(DateTime d) =>
        d.TimeOfDay == TimeSpan.Zero ? d.ToString("yyyy-MM-dd") : d.ToString(d.Millisecond == 0 ? "yyyy-MM-dd HH:mm:ss" : "yyyy-MM-dd HH:mm:ss.fff");

    public static bool TryDate(object v, out DateTime d)
    {
        d = default;
        if (v is DateTime x) { d = x; return true; }
        // Only strings of eight or more characters that start with a digit count as dates, so
        // forms like 'Jan 1 2020', which SQL Server accepts, stay text.
        return v is string s && s.Length >= 8 && char.IsDigit(s[0]) &&
               DateTime.TryParse(s, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, out d);
    }

    /// <summary>CONVERT(type, value [, style]) as SQL Server does it for the types the suite uses.</summary>
    public static object Convert(string type, object v, long style)
    {
        if (v == null || v is DBNull) return null;
        type = type.ToLowerInvariant().Replace(" ", "");
        var baseType = type.Split('(')[0];
        int n = type.Contains('(') && int.TryParse(type.Split('(', ')')[1].Split(',')[0], out var len) ? len : 30;
        if (baseType.Contains("char") || baseType.Contains("text") || baseType == "sysname")
        {
            string s;
            // Styles not listed, 0 and 100 among them, give yyyy-MM-dd HH:mm:ss, where SQL Server
            // writes mon dd yyyy hh:miAM for those two.
            if (style >= 0 && TryDate(v, out var d) && v is string)
                s = d.ToString(style switch
                {
                    10 => "MM-dd-yy", 110 => "MM-dd-yyyy", 1 => "MM/dd/yy", 101 => "MM/dd/yyyy", 2 => "yy.MM.dd", 102 => "yyyy.MM.dd",
                    8 or 108 => "HH:mm:ss", 11 => "yy/MM/dd", 111 => "yyyy/MM/dd", 12 => "yyMMdd", 112 => "yyyyMMdd", 23 => "yyyy-MM-dd",
                    121 => "yyyy-MM-dd HH:mm:ss.fff", _ => "yyyy-MM-dd HH:mm:ss",
                });
            else s = v is double f ? f.ToString(System.Globalization.CultureInfo.InvariantCulture) : v is byte[] b ? Encoding.Unicode.GetString(b) : v.ToString();
            return type.Contains("max") || baseType.Contains("text") || s.Length <= n ? s : s[..n];
        }
        // A string such as '1.5' converts to 1 here, while SQL Server fails that conversion to
        // int.
        if (baseType.Contains("int") || baseType == "bit")
            return v is string si ? (long)decimal.Parse(si.Trim(), System.Globalization.CultureInfo.InvariantCulture) : System.Convert.ToInt64(v);
        // Dates come back as canonical text with the time left out at midnight, not as a datetime
        // value as SQL Server returns.
        if (baseType.Contains("date") || baseType.Contains("time"))
            return TryDate(v, out var dt) ? Canon(dt) : v;
        // Decimal, numeric and money become double here, so the exact precision and scale SQL
        // Server keeps for them are lost.
        if (baseType is "decimal" or "numeric" or "money" or "float" or "real")
            return v is string sd ? double.Parse(sd, System.Globalization.CultureInfo.InvariantCulture) : System.Convert.ToDouble(v);
        return v;
    }
}
