// Stand-in: Mono has no OLE DB (its System.Data.OleDb classes throw NotImplementedException) and
// the Jet engine behind the program's data file is a Windows DLL, so the System.Data.OleDb
// stand-in hands on to SQLite. This file is the one place where the Jet SQL that the code sends
// is rewritten for SQLite, where values are bound, and where the Jet functions that the code's
// SQL calls are registered. Only what the code's SQL needs is covered.
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace OleDbCore
{
    enum K { Space, Str, Word, Num, Date, Guid, Punct }

    sealed class Tok
    {
        public K Kind; public string Text;
        public Tok(K kind, string text) { Kind = kind; Text = text; }
    }

    /// <summary>Jet SQL to SQLite, in one place.</summary>
    public static class JetSql
    {
        /// <summary>Dates are stored and compared as this ISO text.</summary>
        public const string DateFormat = "yyyy-MM-dd HH:mm:ss";
        const string GuidPattern = "[0-9A-Fa-f]{8}-[0-9A-Fa-f]{4}-[0-9A-Fa-f]{4}-[0-9A-Fa-f]{4}-[0-9A-Fa-f]{12}";
        static readonly Regex BracedGuid = new Regex("^\\{" + GuidPattern + "\\}$");
        static readonly Regex BareGuid = new Regex("^" + GuidPattern + "$");
        static readonly Regex GuidLiteral = new Regex("\\G\\{guid\\s*\\{+\\s*(" + GuidPattern + ")\\s*\\}+\\s*\\}", RegexOptions.IgnoreCase);
        static readonly Regex DateLiteral = new Regex("\\G#([0-9/:.\\- ]+(?:[AaPp][Mm])?)\\s*#");
        static readonly CultureInfo US = CultureInfo.GetCultureInfo("en-US");
        static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

        /// <summary>Rewrites one command text. markers is the number of ? parameters, named @p0, @p1, ...
        /// columns gives a table's (name, declared type) list, for numbers written into date columns.</summary>
        public static string Rewrite(string sql, Func<string, List<KeyValuePair<string, string>>> columns, out int markers)
        {
            var t = Tokenize(sql ?? "");
            markers = 0;
            NumbersIntoDateColumns(t, columns);
            Top(t);
            for (int i = 0; i < t.Count; i++)
            {
                var k = t[i];
                if (k.Kind == K.Str && BracedGuid.IsMatch(Unquote(k.Text))) k.Text = k.Text.ToLowerInvariant();
                else if (k.Kind == K.Str && BareGuid.IsMatch(Unquote(k.Text)) && IsGuidColumn(t, Prev(t, i), columns))
                    k.Text = "'{" + Unquote(k.Text).ToLowerInvariant() + "}'";
                else if (k.Kind == K.Punct && k.Text == "?") k.Text = "@p" + markers++;
                else if (k.Kind == K.Word && !IsText(t, Prev(t, i), ".") && (Is(k, "True") || Is(k, "False")))
                { k.Text = Is(k, "True") ? "-1" : "0"; k.Kind = K.Num; }
                else if (k.Kind == K.Word && Is(k, "IsNull") && IsText(t, Next(t, i), "(")) IsNullCall(t, Next(t, i));
                // SELECT DISTINCTROW (frmReminder.BillingAndTime billing due) over one table is SELECT DISTINCT.
                else if (k.Kind == K.Word && Is(k, "DISTINCTROW") && IsWord(t, Prev(t, i), "SELECT")) k.Text = "DISTINCT";
                else if (k.Kind == K.Punct && k.Text == "+")
                {
                    int p = Prev(t, i), n = Next(t, i);
                    if ((p >= 0 && t[p].Kind == K.Str) || (n >= 0 && t[n].Kind == K.Str)) k.Text = "||";
                    else DateArithmetic(t, i);
                }
            }
            UpdateJoin(t);
            UpdateOuterJoin(t);
            UpdateQualifiedSet(t);
            UpdateSubquery(t);
            return string.Concat(t.ConvertAll(x => x.Text));
        }

        // UPDATE a INNER JOIN b ON c SET a.x=v, ... [WHERE w] (006 clsBQInvoice, the time and expense
        // linking) is SQLite's UPDATE a SET x=v, ... FROM b WHERE (c) [AND (w)].
        static void UpdateJoin(List<Tok> t)
        {
            int u = Next(t, -1), a = Next(t, u), inner = Next(t, a), join = Next(t, inner), b = Next(t, join), on = Next(t, b);
            if (!IsWord(t, u, "UPDATE") || a < 0 || t[a].Kind != K.Word || !IsWord(t, inner, "INNER") || !IsWord(t, join, "JOIN")
                || b < 0 || t[b].Kind != K.Word || !IsWord(t, on, "ON")) return;
            int set = Clause(t, on, "SET"), where = Clause(t, set, "WHERE"), end = Clause(t, set, ";");
            if (set < 0) return;
            if (end < 0) end = t.Count;
            for (int i = set; i < (where < 0 ? end : where); i++)
                if (t[i].Kind == K.Word && Name(t, i).Equals(Name(t, a), StringComparison.OrdinalIgnoreCase) && IsText(t, Next(t, i), ".")
                    && IsText(t, Next(t, Next(t, Next(t, i))), "="))
                { t[Next(t, i)].Text = ""; t[i].Text = ""; }
            string c = Span(t, on + 1, set), table = t[b].Text;
            for (int i = inner; i < set; i++) t[i].Text = "";
            t[set - 1].Text = " ";
            if (where < 0) t[end - 1].Text += " FROM " + table + " WHERE (" + c + ")";
            else { t[where].Text = "FROM " + table + " WHERE (" + c + ") AND ("; t[end - 1].Text += ")"; }
        }

        // UPDATE a LEFT|RIGHT JOIN b ON c SET t.x=v, ... [WHERE w] (frmMain.UtilitiesMenu.vb, Utilities > Optimize:
        // links to deleted transactions cleared) is SQLite's UPDATE t SET x=v, ... WHERE t.rowid IN
        // (SELECT t.rowid FROM a LEFT|RIGHT JOIN b ON c [WHERE w]), t the table the SET names (else the kept side).
        static void UpdateOuterJoin(List<Tok> t)
        {
            int u = Next(t, -1), a = Next(t, u), side = Next(t, a), join = Next(t, side), b = Next(t, join), on = Next(t, b);
            if (!IsWord(t, u, "UPDATE") || a < 0 || t[a].Kind != K.Word || !(IsWord(t, side, "LEFT") || IsWord(t, side, "RIGHT"))
                || !IsWord(t, join, "JOIN") || b < 0 || t[b].Kind != K.Word || !IsWord(t, on, "ON")) return;
            int set = Clause(t, on, "SET"), where = Clause(t, set, "WHERE"), end = Clause(t, set, ";");
            if (set < 0) return;
            if (end < 0) end = t.Count;
            int first = Next(t, set);
            string table = first >= 0 && t[first].Kind == K.Word && IsText(t, Next(t, first), ".") ? t[first].Text : (IsWord(t, side, "LEFT") ? t[a].Text : t[b].Text);
            string sub = "(SELECT " + table + ".rowid FROM " + Span(t, a, set) + (where < 0 ? "" : Span(t, where, end)) + ")";
            for (int i = set; i < (where < 0 ? end : where); i++)
                if (t[i].Kind == K.Word && Name(t, i).Equals(table.Trim('[', ']'), StringComparison.OrdinalIgnoreCase) && IsText(t, Next(t, i), ".")
                    && IsText(t, Next(t, Next(t, Next(t, i))), "="))
                { t[Next(t, i)].Text = ""; t[i].Text = ""; }
            for (int i = a; i < set; i++) t[i].Text = "";
            t[a].Text = table + " ";
            if (where < 0) t[end - 1].Text += " WHERE " + table + ".rowid IN " + sub;
            else { for (int i = where; i < end; i++) t[i].Text = ""; t[where].Text = "WHERE " + table + ".rowid IN " + sub; }
        }

        // UPDATE a SET a.x=v, ... (frmMain.UtilitiesMenu.vb, Utilities > Optimize) is SQLite's UPDATE a SET x=v, ...
        static void UpdateQualifiedSet(List<Tok> t)
        {
            int u = Next(t, -1), a = Next(t, u), set = Next(t, a);
            if (!IsWord(t, u, "UPDATE") || a < 0 || t[a].Kind != K.Word || !IsWord(t, set, "SET")) return;
            int where = Clause(t, set, "WHERE"), end = Clause(t, set, ";");
            if (end < 0) end = t.Count;
            for (int i = set; i < (where < 0 ? end : where); i++)
                if (t[i].Kind == K.Word && Name(t, i).Equals(Name(t, a), StringComparison.OrdinalIgnoreCase) && IsText(t, Next(t, i), ".")
                    && IsText(t, Next(t, Next(t, Next(t, i))), "="))
                { t[Next(t, i)].Text = ""; t[i].Text = ""; }
        }

        // UPDATE (SELECT ... FROM t p ...) SET x=v (006 clsBQPayment, the parent and phase status) is
        // SQLite's UPDATE t SET x=v WHERE rowid IN (SELECT p.rowid FROM t p ...).
        static void UpdateSubquery(List<Tok> t)
        {
            int u = Next(t, -1), open = Next(t, u), select = Next(t, open), close = Match(t, open);
            if (!IsWord(t, u, "UPDATE") || !IsText(t, open, "(") || !IsWord(t, select, "SELECT") || close < 0 || !IsWord(t, Next(t, close), "SET")) return;
            int from = Clause(t, select, "FROM"), table = Next(t, from), alias = Next(t, table);
            if (from < 0 || from > close || table < 0 || t[table].Kind != K.Word || alias < 0) return;
            string p = t[alias].Kind == K.Word && !IsWord(t, alias, "INNER") && !IsWord(t, alias, "LEFT") && !IsWord(t, alias, "WHERE") ? t[alias].Text : t[table].Text;
            string sub = "(SELECT " + p + ".rowid " + Span(t, from, close + 1), name = t[table].Text;
            int end = Clause(t, close, ";");
            for (int i = open; i <= close; i++) t[i].Text = "";
            t[open].Text = name;
            t[(end < 0 ? t.Count : end) - 1].Text += " WHERE rowid IN " + sub;
        }

        // The first top-level token after i that is word (a keyword, or ";"), or -1.
        static int Clause(List<Tok> t, int i, string word)
        {
            for (int d = 0; i >= 0 && (i = Next(t, i)) >= 0;)
            {
                if (t[i].Text == "(") d++;
                else if (t[i].Text == ")") d--;
                else if (d == 0 && (t[i].Kind == K.Word ? Is(t[i], word) : t[i].Text == word)) return i;
            }
            return -1;
        }

        static string Span(List<Tok> t, int from, int to) => string.Concat(t.GetRange(from, to - from).ConvertAll(x => x.Text));

        /// <summary>The tables named in the FROM clause of the outer SELECT (not in its subqueries).</summary>
        public static List<string> FromTables(string sql)
        {
            var t = Tokenize(sql ?? ""); var names = new List<string>(); var sub = new Stack<bool>();
            for (int i = Next(t, -1); i >= 0 && !(sub.Count == 0 && t[i].Text == ";"); i = Next(t, i))
            {
                if (t[i].Text == "(") sub.Push(IsWord(t, Next(t, i), "SELECT") || sub.Contains(true));
                else if (t[i].Text == ")" && sub.Count > 0) sub.Pop();
                else if (!sub.Contains(true) && (IsWord(t, i, "FROM") || IsWord(t, i, "JOIN")) && Next(t, i) >= 0 && t[Next(t, i)].Kind == K.Word)
                    names.Add(Name(t, Next(t, i)));
            }
            return names;
        }

        // IsNull(x) with one argument is Jet's function; ISNULL is an SQLite keyword.
        static void IsNullCall(List<Tok> t, int open)
        {
            int close = Match(t, open);
            if (close < 0) return;
            for (int i = open + 1, d = 0; i < close; i++)
            {
                if (t[i].Text == "(") d++; else if (t[i].Text == ")") d--;
                else if (d == 0 && t[i].Text == ",") return;
            }
            t[Prev(t, open)].Text = "";
            t[open].Text = "((";
            t[close].Text = ") IS NULL)";
        }

        // (A + B) of two columns: Jet adds days to a date; jetadd does that on the ISO text.
        static void DateArithmetic(List<Tok> t, int plus)
        {
            int a1 = Prev(t, plus), a0 = NameStart(t, a1), open = Prev(t, a0);
            int b0 = Next(t, plus), b1 = NameEnd(t, b0), close = Next(t, b1);
            if (a0 < 0 || b1 < 0 || !IsText(t, open, "(") || !IsText(t, close, ")")) return;
            t[open].Text = "(jetadd(";
            t[plus].Text = ",";
            t[close].Text = "))";
        }

        // SELECT [DISTINCT] TOP n ... becomes SELECT ... LIMIT n, at the end of that SELECT.
        static void Top(List<Tok> t)
        {
            for (int i = 0; i < t.Count; i++)
            {
                if (t[i].Kind != K.Word || !Is(t[i], "TOP")) continue;
                int p = Prev(t, i), n = Next(t, i);
                if (p < 0 || n < 0 || t[n].Kind != K.Num || !(Is(t[p], "SELECT") || Is(t[p], "DISTINCT") || Is(t[p], "ALL"))) continue;
                string limit = t[n].Text;
                t[i].Text = ""; t[n].Text = "";
                int end = n + 1;
                for (int d = 0; end < t.Count; end++)
                {
                    if (t[end].Text == "(") d++;
                    else if (t[end].Text == ")" && d-- == 0) break;
                    else if (t[end].Text == ";" && d == 0) break;
                }
                if (end < t.Count) t[end].Text = " LIMIT " + limit + t[end].Text;
                else t.Add(new Tok(K.Space, " LIMIT " + limit));
            }
        }

        // A Jet date is a number (gf_GetDecimalDate writes one). Written into a date column by
        // INSERT ... VALUES or UPDATE ... SET, the number becomes the same ISO text as other dates.
        static void NumbersIntoDateColumns(List<Tok> t, Func<string, List<KeyValuePair<string, string>>> columns)
        {
            if (columns == null) return;
            int s = Next(t, -1);
            while (s >= 0)
            {
                var names = new List<string>(); var values = new List<int>(); string table = null;
                if (Is(t[s], "INSERT") && IsWord(t, Next(t, s), "INTO"))
                {
                    int i = Next(t, Next(t, s)); table = Name(t, i); i = Next(t, i);
                    if (IsText(t, i, "("))
                    {
                        for (i = Next(t, i); i >= 0 && !IsText(t, i, ")"); i = Next(t, i)) if (t[i].Kind == K.Word) names.Add(Name(t, i));
                        i = Next(t, i < 0 ? t.Count : i);
                    }
                    if (IsWord(t, i, "VALUES") && IsText(t, Next(t, i), "("))
                        for (i = Next(t, Next(t, i)); i >= 0; i = Next(t, i))
                        {
                            int n = Next(t, i);
                            values.Add(t[i].Kind == K.Num && (IsText(t, n, ",") || IsText(t, n, ")")) ? i : -1);
                            i = SkipExpr(t, i);
                            if (!IsText(t, i, ",")) break;
                        }
                }
                else if (Is(t[s], "UPDATE") && IsWord(t, Next(t, Next(t, s)), "SET"))
                {
                    table = Name(t, Next(t, s));
                    for (int i = Next(t, Next(t, Next(t, s))); i >= 0; i = Next(t, i))
                    {
                        if (t[i].Kind != K.Word || !IsText(t, Next(t, i), "=")) break;
                        names.Add(Name(t, i));
                        int v = Next(t, Next(t, i)), n = Next(t, v);
                        values.Add(v >= 0 && t[v].Kind == K.Num && (n < 0 || IsText(t, n, ",") || IsText(t, n, ";") || IsWord(t, n, "WHERE")) ? v : -1);
                        i = SkipExpr(t, v);
                        if (!IsText(t, i, ",")) break;
                    }
                }
                if (table != null && values.Exists(v => v >= 0))
                {
                    var cols = columns(table);
                    if (names.Count == 0 && cols != null) names = cols.ConvertAll(c => c.Key);
                    for (int j = 0; cols != null && j < values.Count && j < names.Count; j++)
                    {
                        if (values[j] < 0) continue;
                        var c = cols.Find(x => string.Equals(x.Key, names[j], StringComparison.OrdinalIgnoreCase));
                        double oa;
                        if (c.Value != null && (c.Value.ToUpperInvariant().Contains("DATE") || c.Value.ToUpperInvariant().Contains("TIME"))
                            && double.TryParse(t[values[j]].Text, NumberStyles.Float, Inv, out oa))
                        { t[values[j]].Text = "'" + DateTime.FromOADate(oa).ToString(DateFormat, Inv) + "'"; t[values[j]].Kind = K.Date; }
                    }
                }
                int e = s;
                for (int d = 0; e < t.Count && !(d == 0 && t[e].Text == ";"); e++) { if (t[e].Text == "(") d++; else if (t[e].Text == ")") d--; }
                s = Next(t, e);
            }
        }

        // Index of the token after one expression at this depth: a top-level ',' or ')' or the end.
        static int SkipExpr(List<Tok> t, int i)
        {
            for (int d = 0; i >= 0 && i < t.Count; i++)
            {
                if (t[i].Text == "(") d++;
                else if (t[i].Text == ")") { if (d-- == 0) return i; }
                else if (d == 0 && (t[i].Text == "," || t[i].Text == ";" || (t[i].Kind == K.Word && Is(t[i], "WHERE")))) return i;
            }
            return -1;
        }

        static List<Tok> Tokenize(string s)
        {
            var t = new List<Tok>();
            int i = 0, n = s.Length;
            while (i < n)
            {
                char c = s[i]; int j = i + 1; K k = K.Punct; string text = null;
                if (char.IsWhiteSpace(c)) { while (j < n && char.IsWhiteSpace(s[j])) j++; k = K.Space; }
                else if (c == '-' && j < n && s[j] == '-') { while (j < n && s[j] != '\n') j++; k = K.Space; }
                else if (c == '/' && j < n && s[j] == '*') { j = s.IndexOf("*/", j + 1, StringComparison.Ordinal); j = j < 0 ? n : j + 2; k = K.Space; }
                else if (c == '\'')
                {
                    while (j < n && !(s[j] == '\'' && (j + 1 >= n || s[j + 1] != '\''))) j += s[j] == '\'' ? 2 : 1;
                    j = Math.Min(j + 1, n); k = K.Str;
                }
                else if (c == '[' || c == '"' || c == '`')
                {
                    char close = c == '[' ? ']' : c;
                    while (j < n && s[j] != close) j++;
                    j = Math.Min(j + 1, n); k = K.Word;
                }
                else if (c == '#')
                {
                    var m = DateLiteral.Match(s, i); DateTime d;
                    if (m.Success && DateTime.TryParse(m.Groups[1].Value, US, DateTimeStyles.AllowWhiteSpaces, out d))
                    { j = i + m.Length; k = K.Date; text = "'" + d.ToString(DateFormat, Inv) + "'"; }
                }
                else if (c == '{')
                {
                    var m = GuidLiteral.Match(s, i);
                    if (m.Success) { j = i + m.Length; k = K.Guid; text = "'{" + m.Groups[1].Value.ToLowerInvariant() + "}'"; }
                }
                else if (char.IsLetter(c) || c == '_' || c == '@')
                { while (j < n && (char.IsLetterOrDigit(s[j]) || s[j] == '_')) j++; k = K.Word; }
                else if (char.IsDigit(c) || (c == '.' && j < n && char.IsDigit(s[j])))
                { while (j < n && (char.IsDigit(s[j]) || s[j] == '.')) j++; k = K.Num; }
                t.Add(new Tok(k, text ?? s.Substring(i, j - i)));
                i = j;
            }
            return t;
        }

        static bool Is(Tok t, string word) => string.Equals(t.Text, word, StringComparison.OrdinalIgnoreCase);
        // col = 'guid' or Table.col = 'guid' where col is declared GUID (its table named, else the one after
        // the statement's FROM or UPDATE): frmPayment.DeletePayment.vb:450-540, deleting a payment by its PayID.
        static bool IsGuidColumn(List<Tok> t, int eq, Func<string, List<KeyValuePair<string, string>>> columns)
        {
            int c = Prev(t, eq), dot = Prev(t, c);
            if (columns == null || !(IsText(t, eq, "=") || IsText(t, eq, "<>")) || c < 0 || t[c].Kind != K.Word) return false;
            string table = null;
            if (IsText(t, dot, ".")) table = Name(t, Prev(t, dot));
            else for (int i = c; i >= 0 && table == null; i = Prev(t, i)) if (IsWord(t, i, "FROM") || IsWord(t, i, "UPDATE")) table = Name(t, Next(t, i));
            if (table == null) return false;
            foreach (var col in columns(table))
                if (col.Key.Equals(Name(t, c), StringComparison.OrdinalIgnoreCase)) return col.Value.Equals("GUID", StringComparison.OrdinalIgnoreCase);
            return false;
        }

        static bool IsText(List<Tok> t, int i, string text) => i >= 0 && i < t.Count && t[i].Text == text;
        static bool IsWord(List<Tok> t, int i, string word) => i >= 0 && i < t.Count && t[i].Kind == K.Word && Is(t[i], word);
        static int Next(List<Tok> t, int i) { for (i++; i < t.Count; i++) if (t[i].Kind != K.Space && t[i].Text != "") return i; return -1; }
        static int Prev(List<Tok> t, int i) { for (i--; i >= 0; i--) if (t[i].Kind != K.Space && t[i].Text != "") return i; return -1; }
        static string Unquote(string s) => s.Length >= 2 ? s.Substring(1, s.Length - 2) : s;
        static string Name(List<Tok> t, int i) => i < 0 ? null : t[i].Text.TrimStart('[').TrimEnd(']');

        static int Match(List<Tok> t, int open)
        {
            for (int i = open, d = 0; i < t.Count; i++)
            {
                if (t[i].Text == "(") d++;
                else if (t[i].Text == ")" && --d == 0) return i;
            }
            return -1;
        }

        // A column name, maybe qualified: Word ('.' Word)*; NameStart walks back from its last token.
        static int NameEnd(List<Tok> t, int i)
        {
            if (i < 0 || t[i].Kind != K.Word) return -1;
            while (IsText(t, Next(t, i), ".") && Next(t, Next(t, i)) >= 0 && t[Next(t, Next(t, i))].Kind == K.Word) i = Next(t, Next(t, i));
            return i;
        }

        static int NameStart(List<Tok> t, int i)
        {
            if (i < 0 || t[i].Kind != K.Word) return -1;
            while (IsText(t, Prev(t, i), ".") && Prev(t, Prev(t, i)) >= 0 && t[Prev(t, Prev(t, i))].Kind == K.Word) i = Prev(t, Prev(t, i));
            return i;
        }

        /// <summary>A parameter's value as SQLite stores it: GUIDs as "{lowercase}" text, dates as ISO
        /// text, True/False as -1/0 (as Jet), decimals as doubles.</summary>
        public static object ToDb(object v, DbType type)
        {
            if (v == null || v is DBNull) return DBNull.Value;
            if (v is Guid) return "{" + ((Guid)v).ToString("D") + "}";
            if (v is DateTime) return ((DateTime)v).ToString(DateFormat, Inv);
            if (v is bool) return (bool)v ? -1L : 0L;
            if (v is Enum) return Convert.ToInt64(v);
            if (v is char) return v.ToString();
            if (v is decimal) return (double)(decimal)v;
            var s = v as string;
            if (s == null) return v;
            Guid g; DateTime d;
            if (BracedGuid.IsMatch(s)) return s.ToLowerInvariant();
            if (type == DbType.Guid && Guid.TryParse(s, out g)) return ToDb(g, type);
            if ((type == DbType.DateTime || type == DbType.Date) && DateTime.TryParse(s, out d)) return ToDb(d, type);
            return s;
        }

        static bool done;
        static readonly object Gate = new object();
        internal static void RegisterFunctions()
        {
            lock (Gate)
            {
                if (done) return;
                SqliteFunction.RegisterFunction(typeof(SwitchFunction));
                SqliteFunction.RegisterFunction(typeof(NowFunction));
                SqliteFunction.RegisterFunction(typeof(JetAddFunction));
                done = true;
            }
        }

        internal static bool IsTrue(object v) => v != null && !(v is DBNull) && (v is string ? ((string)v).Length > 0 : Convert.ToDouble(v, Inv) != 0);
    }

    /// <summary>Jet's SWITCH(cond1, value1, cond2, value2, ...): the value of the first true condition, else Null.</summary>
    [SqliteFunction(Name = "SWITCH", Arguments = -1, FuncType = FunctionType.Scalar)]
    sealed class SwitchFunction : SqliteFunction
    {
        public override object Invoke(object[] args)
        {
            for (int i = 0; i + 1 < args.Length; i += 2) if (JetSql.IsTrue(args[i])) return args[i + 1];
            return null;
        }
    }

    /// <summary>Jet's Now(): the local date and time, as the ISO text that dates are stored in.</summary>
    [SqliteFunction(Name = "NOW", Arguments = 0, FuncType = FunctionType.Scalar)]
    sealed class NowFunction : SqliteFunction
    {
        public override object Invoke(object[] args) => DateTime.Now.ToString(JetSql.DateFormat, CultureInfo.InvariantCulture);
    }

    /// <summary>Jet's + of two columns: a date plus a number adds days; numbers add; texts join.</summary>
    [SqliteFunction(Name = "JETADD", Arguments = 2, FuncType = FunctionType.Scalar)]
    sealed class JetAddFunction : SqliteFunction
    {
        public override object Invoke(object[] a)
        {
            if (a[0] == null || a[0] is DBNull || a[1] == null || a[1] is DBNull) return null;
            DateTime d; var inv = CultureInfo.InvariantCulture;
            var fmt = new[] { JetSql.DateFormat, "yyyy-MM-dd" };
            for (int i = 0; i < 2; i++)
                if (a[i] is string && !(a[1 - i] is string) && DateTime.TryParseExact((string)a[i], fmt, inv, DateTimeStyles.None, out d))
                    return d.AddDays(Convert.ToDouble(a[1 - i], inv)).ToString(JetSql.DateFormat, inv);
            if (a[0] is string && a[1] is string) return (string)a[0] + (string)a[1];
            if (a[0] is long && a[1] is long) return (long)a[0] + (long)a[1];
            return Convert.ToDouble(a[0], inv) + Convert.ToDouble(a[1], inv);
        }
    }
}
