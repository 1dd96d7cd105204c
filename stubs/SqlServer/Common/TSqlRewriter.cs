// Stand-in for SQL Server's T-SQL dialect: rewrites the T-SQL that the web sites send into
// PostgreSQL statements. What PostgreSQL can do with a function or an operator lives in
// compat.pgsql beside this file; this class only changes what a function cannot express.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text;

namespace SqlServerStandIn
{
    /// <summary>One step of a rewritten batch: a PostgreSQL statement, or an IF [NOT] EXISTS branch.</summary>
    public sealed class TSqlStep
    {
        public string Sql;                 // statement (null for an IF step)
        public string ExistsSql;           // IF [NOT] EXISTS (ExistsSql)
        public bool Not;
        public List<TSqlStep> Then;
        public List<TSqlStep> Else;
        /// <summary>DECLARE / SET @v = / SELECT @v = ...: the variables that take the first row of Sql (all null when Sql is null).</summary>
        public List<string> Assign;
    }

    public sealed class TSqlBatch
    {
        public readonly List<TSqlStep> Steps = new List<TSqlStep>();
        /// <summary>Identifier spellings of the T-SQL text, by lower-case name: column names come back as the code spells them.</summary>
        public readonly Dictionary<string, string> Spellings = new Dictionary<string, string>(StringComparer.Ordinal);
        /// <summary>Names of the positional parameters (OleDb '?'), in order.</summary>
        public int PositionalCount;
        /// <summary>Parameters assigned to a number or date column: the value an empty string given for them stands for there.</summary>
        public readonly Dictionary<string, string> Empties = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

        public bool IsPlain
        {
            get { foreach (TSqlStep s in Steps) if (s.Sql == null || s.Assign != null) return false; return true; }
        }

        /// <summary>The whole batch as one PostgreSQL text (only for plain batches).</summary>
        public string JoinedSql()
        {
            StringBuilder sb = new StringBuilder();
            foreach (TSqlStep s in Steps)
            {
                if (sb.Length > 0) sb.Append(";\n");
                sb.Append(s.Sql);
            }
            return sb.ToString();
        }
    }

    public static class TSqlRewriter
    {
        enum K { Word, Quoted, Str, Num, Sym, Space, Param }

        sealed class Tok
        {
            public K Kind; public string Text;
            public Tok(K k, string t) { Kind = k; Text = t; }
            public bool Is(string word) { return Kind == K.Word && string.Equals(Text, word, StringComparison.OrdinalIgnoreCase); }
            public bool IsSym(string s) { return Kind == K.Sym && Text == s; }
            public override string ToString() { return Text; }
        }

        public const string PositionalPrefix = "p__";

        static readonly Dictionary<string, TSqlBatch> cache = new Dictionary<string, TSqlBatch>();

        public static TSqlBatch Rewrite(string tsql, bool positional, EmptyStrings columns = null)
        {
            string key = (positional ? "1" : "0") + (columns != null ? columns.Database : "") + "\n" + tsql;
            lock (cache)
            {
                TSqlBatch b;
                if (cache.TryGetValue(key, out b)) return b;
            }
            TSqlBatch batch = new TSqlBatch();
            List<Tok> toks = Tokenize(tsql ?? "");
            // an alias (the name after AS) is how the code spells a column; then the first spelling found
            for (int i = 0; i + 2 < toks.Count; i++)
                if (toks[i].Is("as") && toks[i + 1].Kind == K.Space && (toks[i + 2].Kind == K.Word || toks[i + 2].Kind == K.Quoted))
                {
                    string name = toks[i + 2].Kind == K.Quoted ? toks[i + 2].Text.Substring(1, toks[i + 2].Text.Length - 2) : toks[i + 2].Text;
                    if (!batch.Spellings.ContainsKey(name.ToLowerInvariant())) batch.Spellings[name.ToLowerInvariant()] = name;
                }
            foreach (Tok t in toks)
                if (t.Kind == K.Word && !batch.Spellings.ContainsKey(t.Text.ToLowerInvariant()))
                    batch.Spellings[t.Text.ToLowerInvariant()] = t.Text;
                else if (t.Kind == K.Quoted)
                {
                    string inner = t.Text.Substring(1, t.Text.Length - 2);
                    if (!batch.Spellings.ContainsKey(inner.ToLowerInvariant())) batch.Spellings[inner.ToLowerInvariant()] = inner;
                }
            int n = 0;
            toks = MapTokens(toks, positional, ref n);
            batch.PositionalCount = n;
            if (columns != null) Empties(toks, columns, batch);
            int pos = 0;
            batch.Steps.AddRange(ParseSteps(toks, ref pos, false));
            lock (cache)
            {
                if (cache.Count > 5000) cache.Clear();
                cache[key] = batch;
            }
            return batch;
        }

        // ---------------------------------------------------------------- tokens

        static List<Tok> Tokenize(string s)
        {
            List<Tok> list = new List<Tok>();
            int i = 0;
            while (i < s.Length)
            {
                char c = s[i];
                int start = i;
                if (char.IsWhiteSpace(c))
                {
                    while (i < s.Length && char.IsWhiteSpace(s[i])) i++;
                    list.Add(new Tok(K.Space, " "));
                }
                else if (c == '-' && i + 1 < s.Length && s[i + 1] == '-')
                {
                    while (i < s.Length && s[i] != '\n') i++;
                    list.Add(new Tok(K.Space, " "));
                }
                else if (c == '/' && i + 1 < s.Length && s[i + 1] == '*')
                {
                    int e = s.IndexOf("*/", i + 2, StringComparison.Ordinal);
                    i = e < 0 ? s.Length : e + 2;
                    list.Add(new Tok(K.Space, " "));
                }
                else if (c == '\'' || ((c == 'N' || c == 'n') && i + 1 < s.Length && s[i + 1] == '\''))
                {
                    if (c != '\'') i++;
                    int b = i;
                    i++;
                    while (i < s.Length)
                    {
                        if (s[i] == '\'')
                        {
                            if (i + 1 < s.Length && s[i + 1] == '\'') { i += 2; continue; }
                            i++;
                            break;
                        }
                        i++;
                    }
                    string lit = s.Substring(b, i - b);
                    // T-SQL keeps backslashes as they are; so does PostgreSQL with standard strings (the default)
                    list.Add(new Tok(K.Str, lit));
                }
                else if (c == '[')
                {
                    // The first ']' always ends a bracketed name here, so an escaped "]]" inside
                    // it cuts the name short; SQL Server reads "]]" as one ']' within the
                    // identifier.
                    int e = s.IndexOf(']', i + 1);
                    if (e < 0) e = s.Length - 1;
                    i = e + 1;
                    list.Add(new Tok(K.Quoted, "\"" + s.Substring(start + 1, e - start - 1) + "\""));
                }
                else if (c == '"')
                {
                    // The next '"' always ends a double-quoted name here, so a doubled '""' inside
                    // it cuts the name short; SQL Server reads '""' as one '"' within the
                    // identifier.
                    int e = s.IndexOf('"', i + 1);
                    if (e < 0) e = s.Length - 1;
                    i = e + 1;
                    list.Add(new Tok(K.Quoted, s.Substring(start, i - start)));
                }
                else if (char.IsDigit(c) || (c == '.' && i + 1 < s.Length && char.IsDigit(s[i + 1])))
                {
                    if (c == '0' && i + 1 < s.Length && (s[i + 1] == 'x' || s[i + 1] == 'X'))
                        for (i += 2; i < s.Length && Uri.IsHexDigit(s[i]); i++) { }
                    else
                    {
                        while (i < s.Length && (char.IsDigit(s[i]) || s[i] == '.')) i++;
                        if (i + 1 < s.Length && (s[i] == 'e' || s[i] == 'E') && (char.IsDigit(s[i + 1]) || s[i + 1] == '-' || s[i + 1] == '+'))
                            for (i += 2; i < s.Length && char.IsDigit(s[i]); i++) { }
                    }
                    list.Add(new Tok(K.Num, s.Substring(start, i - start)));
                    // T-SQL reads "= 2order by" as "= 2 order by"
                    if (i < s.Length && (char.IsLetter(s[i]) || s[i] == '_')) list.Add(new Tok(K.Space, " "));
                }
                else if (char.IsLetter(c) || c == '_' || c == '@' || c == '#')
                {
                    i++;
                    while (i < s.Length && (char.IsLetterOrDigit(s[i]) || s[i] == '_' || s[i] == '@' || s[i] == '#' || s[i] == '$')) i++;
                    list.Add(new Tok(K.Word, s.Substring(start, i - start)));
                }
                else if (c == '?')
                {
                    i++;
                    list.Add(new Tok(K.Param, "?"));
                }
                else
                {
                    // T-SQL reads "&~1" as "& ~1"; PostgreSQL would read "&~" as one operator
                    if (c == '~' && list.Count > 0 && list[list.Count - 1].Kind == K.Sym) list.Add(new Tok(K.Space, " "));
                    i++;
                    if (i < s.Length)
                    {
                        string two = s.Substring(start, 2);
                        if (two == "<>" || two == "!=" || two == ">=" || two == "<=" || two == "!<" || two == "!>" || two == "||" || two == "::")
                            i++;
                    }
                    list.Add(new Tok(K.Sym, s.Substring(start, i - start)));
                }
            }
            return list;
        }

        static int NextSig(List<Tok> t, int i)
        {
            while (i < t.Count && t[i].Kind == K.Space) i++;
            return i;
        }

        static int PrevSig(List<Tok> t, int i)
        {
            while (i >= 0 && t[i].Kind == K.Space) i--;
            return i;
        }

        /// <summary>Index of the ')' that closes the '(' at open.</summary>
        static int Close(List<Tok> t, int open)
        {
            int depth = 0;
            for (int i = open; i < t.Count; i++)
            {
                if (t[i].IsSym("(")) depth++;
                else if (t[i].IsSym(")") && --depth == 0) return i;
            }
            return t.Count - 1;
        }

        /// <summary>Arguments between open and its closing paren, split at top-level commas.</summary>
        static List<List<Tok>> Args(List<Tok> t, int open, int close)
        {
            List<List<Tok>> args = new List<List<Tok>>();
            List<Tok> cur = new List<Tok>();
            int depth = 0;
            for (int i = open + 1; i < close; i++)
            {
                if (t[i].IsSym("(")) depth++;
                else if (t[i].IsSym(")")) depth--;
                if (depth == 0 && t[i].IsSym(",")) { args.Add(cur); cur = new List<Tok>(); continue; }
                cur.Add(t[i]);
            }
            args.Add(cur);
            return args;
        }

        static readonly HashSet<string> reserved = new HashSet<string>(StringComparer.OrdinalIgnoreCase) {
            "user", "order", "group", "desc", "asc", "key", "table", "select", "from", "where", "to", "end", "limit", "offset",
            "check", "column", "default", "all", "any", "analyse", "analyze", "and", "or", "not", "null", "as", "case", "when",
            "then", "else", "on", "in", "is", "primary", "references", "union", "unique", "with", "window", "current_user",
            "current_date", "current_time", "session_user", "both", "leading", "trailing", "only", "do", "for", "into",
            "having", "grant", "fetch", "collate", "constraint", "create", "distinct", "except", "false", "true", "foreign",
            "initially", "intersect", "lateral", "placing", "returning", "some", "symmetric", "variadic", "array", "cast",
            "deferrable", "localtime", "localtimestamp", "current_role", "current_catalog", "current_schema", "month", "year",
            "day", "hour", "minute", "second", "value", "type", "position", "name", "level", "comment", "text", "date", "time" };

        /// <summary>
        /// bit becomes integer, so casting 5 to bit gives 5 here where SQL Server gives 1. tinyint
        /// becomes smallint, so a value outside 0 to 255 passes here where SQL Server raises an
        /// overflow error.
        /// </summary>
        static readonly Dictionary<string, string> types = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase) {
            { "datetime", "timestamp" }, { "smalldatetime", "timestamp" }, { "datetime2", "timestamp" }, { "date", "date" },
            { "nvarchar", "varchar" }, { "varchar", "varchar" }, { "nchar", "char" }, { "char", "char" }, { "ntext", "text" }, { "text", "text" },
            { "int", "integer" }, { "integer", "integer" }, { "smallint", "smallint" }, { "tinyint", "smallint" }, { "bigint", "bigint" },
            { "bit", "integer" }, { "money", "numeric" }, { "smallmoney", "numeric" }, { "float", "double precision" }, { "real", "real" },
            { "decimal", "numeric" }, { "numeric", "numeric" }, { "uniqueidentifier", "uuid" }, { "image", "bytea" },
            { "varbinary", "bytea" }, { "binary", "bytea" } };

        static readonly HashSet<string> dateFuncs = new HashSet<string>(StringComparer.OrdinalIgnoreCase) { "datediff", "dateadd", "datepart" };

        // ---------------------------------------------------------------- token by token

        static List<Tok> MapTokens(List<Tok> t, bool positional, ref int n)
        {
            List<Tok> o = new List<Tok>(t.Count);
            for (int i = 0; i < t.Count; i++)
            {
                Tok x = t[i];
                if (x.Kind == K.Param && positional)
                {
                    o.Add(new Tok(K.Word, "@" + PositionalPrefix + (++n).ToString(CultureInfo.InvariantCulture)));
                    continue;
                }
                if (x.Kind == K.Quoted && x.Text[0] == '"')
                {
                    string inner = x.Text.Substring(1, x.Text.Length - 2);
                    bool simple = inner.Length > 0 && (char.IsLetter(inner[0]) || inner[0] == '_');
                    foreach (char ch in inner) if (!char.IsLetterOrDigit(ch) && ch != '_') simple = false;
                    if (simple && !reserved.Contains(inner)) { o.Add(new Tok(K.Word, inner)); continue; }
                    // an alias keeps its spelling; a reserved word used as a name is the lower-case name
                    int p = PrevSig(o, o.Count - 1);
                    bool alias = p >= 0 && o[p].Is("as");
                    o.Add(new Tok(K.Quoted, simple && !alias ? "\"" + inner.ToLowerInvariant() + "\"" : x.Text));
                    continue;
                }
                if (x.Kind == K.Num && x.Text.StartsWith("0x", StringComparison.OrdinalIgnoreCase))
                {
                    o.Add(new Tok(K.Str, "'\\x" + x.Text.Substring(2) + "'::bytea"));
                    continue;
                }
                if (x.Kind != K.Word) { o.Add(x); continue; }

                string w = x.Text;
                int nx = NextSig(t, i + 1);
                bool call = nx < t.Count && t[nx].IsSym("(");
                if (w.Equals("@@IDENTITY", StringComparison.OrdinalIgnoreCase))
                {
                    // @@IDENTITY becomes the same scope_identity() call that SCOPE_IDENTITY()
                    // names. In SQL Server, @@IDENTITY also returns identity values made by
                    // triggers in another scope, while SCOPE_IDENTITY() returns only those of the
                    // current scope.
                    o.Add(new Tok(K.Word, "scope_identity()"));
                    continue;
                }
                if (w.StartsWith("#", StringComparison.Ordinal) && w.Length > 1 && !w.StartsWith("##", StringComparison.Ordinal))
                {
                    o.Add(new Tok(K.Word, "tmp_" + w.Substring(1)));
                    continue;
                }
                if (w.Equals("INFORMATION_SCHEMA", StringComparison.OrdinalIgnoreCase) && nx < t.Count && t[nx].IsSym("."))
                {
                    o.Add(new Tok(K.Word, "tsql_information_schema"));
                    continue;
                }
                // dbo.name, db.dbo.name
                if (w.Equals("dbo", StringComparison.OrdinalIgnoreCase) && nx < t.Count && t[nx].IsSym("."))
                {
                    int p = PrevSig(o, o.Count - 1);
                    if (p >= 0 && o[p].IsSym(".")) { o.RemoveRange(PrevSig(o, p - 1), o.Count - PrevSig(o, p - 1)); }
                    i = nx;
                    continue;
                }
                if (call && w.Equals("ISNULL", StringComparison.OrdinalIgnoreCase)) { o.Add(new Tok(K.Word, "coalesce")); continue; }
                // LIKE always becomes ILIKE, so the match ignores case whatever the column's
                // collation, and a bracket class such as '[a-c]%' matches literal brackets. SQL
                // Server follows the collation and reads '[a-c]' as a range of characters.
                if (w.Equals("LIKE", StringComparison.OrdinalIgnoreCase)) { o.Add(new Tok(K.Word, "ILIKE")); continue; }
                if (call && dateFuncs.Contains(w))
                {
                    // DATEDIFF(unit, ...): the unit keyword becomes a string
                    o.Add(x);
                    int u = NextSig(t, nx + 1);
                    o.Add(t[nx]);
                    if (u < t.Count && t[u].Kind == K.Word)
                    {
                        o.Add(new Tok(K.Str, "'" + t[u].Text.ToLowerInvariant() + "'"));
                        i = u;
                    }
                    else i = nx;
                    continue;
                }
                o.Add(x);
            }
            return o;
        }

        /// <summary>SQL Server stores '' given to a column of a number or date type as 0 or 1900-01-01; PostgreSQL refuses it.
        /// In UPDATE t SET col = x and INSERT INTO t (cols) VALUES (xs), a '' assigned to such a column becomes that value,
        /// and a parameter assigned to one is noted in the batch (an empty value of it goes as that value).</summary>
        static void Empties(List<Tok> t, EmptyStrings columns, TSqlBatch batch)
        {
            for (int i = 0; i < t.Count; i++)
            {
                int table = NextSig(t, i + 1);
                if (t[i].Is("update"))
                {
                    int set = NextSig(t, table + 1);
                    if (set >= t.Count || !t[set].Is("set")) continue;
                    int end = set + 1, depth = 0;
                    for (; end < t.Count; end++)
                    {
                        if (t[end].IsSym("(")) depth++;
                        else if (t[end].IsSym(")") && --depth < 0) break;
                        else if (depth == 0 && (t[end].IsSym(";") || t[end].Is("from") || t[end].Is("where") || t[end].Kind == K.Word && starters.Contains(t[end].Text))) break;
                    }
                    foreach (List<Tok> item in Split(t, set + 1, end))
                    {
                        int eq = item.FindIndex(x => x.IsSym("="));
                        if (eq > 0) Empty(t[table], item.GetRange(0, eq), item.GetRange(eq + 1, item.Count - eq - 1), columns, batch);
                    }
                }
                else if (t[i].Is("insert"))
                {
                    if (table < t.Count && t[table].Is("into")) table = NextSig(t, table + 1);
                    int open = NextSig(t, table + 1);
                    if (open >= t.Count || !t[open].IsSym("(")) continue;
                    int close = Close(t, open);
                    int row = NextSig(t, close + 1);
                    if (row >= t.Count || !t[row].Is("values")) continue;
                    List<List<Tok>> names = Args(t, open, close);
                    for (row = NextSig(t, row + 1); row < t.Count && t[row].IsSym("("); row = NextSig(t, row + 1))
                    {
                        List<List<Tok>> values = Args(t, row, Close(t, row));
                        for (int c = 0; c < names.Count && c < values.Count; c++) Empty(t[table], names[c], values[c], columns, batch);
                        row = NextSig(t, Close(t, row) + 1);
                        if (row >= t.Count || !t[row].IsSym(",")) break;
                    }
                }
            }
        }

        static void Empty(Tok table, List<Tok> column, List<Tok> value, EmptyStrings columns, TSqlBatch batch)
        {
            int c = PrevSig(column, column.Count - 1), v = NextSig(value, 0);
            if (c < 0 || v >= value.Count || PrevSig(value, value.Count - 1) != v) return;
            string empty = columns.For(table.Text.Trim('"'), column[c].Text.Trim('"'));
            Tok x = value[v];
            if (empty == null) return;
            if (x.Kind == K.Str && x.Text.Length > 1 && x.Text.Substring(1, x.Text.Length - 2).Trim().Length == 0) x.Text = "'" + empty + "'";
            else if (IsVariable(x)) batch.Empties[x.Text.Substring(1)] = empty;
        }

        // ---------------------------------------------------------------- statements

        static readonly HashSet<string> starters = new HashSet<string>(StringComparer.OrdinalIgnoreCase) {
            "select", "insert", "update", "delete", "if", "declare", "set", "create", "drop", "begin", "end", "else",
            "exec", "execute", "truncate", "while", "return", "alter", "with" };

        /// <summary>Reads statements until the end, or until END/ELSE of an enclosing block when inBlock.</summary>
        static List<TSqlStep> ParseSteps(List<Tok> t, ref int pos, bool single)
        {
            List<TSqlStep> steps = new List<TSqlStep>();
            while (true)
            {
                pos = NextSig(t, pos);
                while (pos < t.Count && t[pos].IsSym(";")) pos = NextSig(t, pos + 1);
                if (pos >= t.Count) break;
                Tok first = t[pos];
                if (first.Is("end") || first.Is("else")) break;
                if (first.Is("begin") && !NextIs(t, pos, "tran", "transaction"))
                {
                    pos++;
                    steps.AddRange(ParseSteps(t, ref pos, false));
                    pos = NextSig(t, pos);
                    if (pos < t.Count && t[pos].Is("end")) pos++;
                }
                else if (first.Is("if"))
                {
                    pos = NextSig(t, pos + 1);
                    TSqlStep step = new TSqlStep();
                    if (pos < t.Count && t[pos].Is("not")) { step.Not = true; pos = NextSig(t, pos + 1); }
                    if (pos < t.Count && t[pos].Is("exists"))
                    {
                        int open = NextSig(t, pos + 1);
                        int close = Close(t, open);
                        step.ExistsSql = Finish(t.GetRange(open + 1, close - open - 1));
                        pos = close + 1;
                    }
                    else
                    {
                        // IF <condition>: evaluated by PostgreSQL
                        int e = pos;
                        int depth = 0, cases = 0;
                        while (e < t.Count)
                        {
                            if (t[e].IsSym("(")) depth++;
                            else if (t[e].IsSym(")")) depth--;
                            else if (depth == 0 && t[e].Is("case")) cases++;
                            else if (depth == 0 && cases > 0 && t[e].Is("end")) cases--;
                            else if (depth == 0 && cases == 0 && t[e].Kind == K.Word && starters.Contains(t[e].Text)) break;
                            e++;
                        }
                        step.ExistsSql = "select 1 where " + Finish(t.GetRange(pos, e - pos));
                        pos = e;
                    }
                    step.Then = ParseSteps(t, ref pos, true);
                    int el = NextSig(t, pos);
                    while (el < t.Count && t[el].IsSym(";")) el = NextSig(t, el + 1);
                    if (el < t.Count && t[el].Is("else"))
                    {
                        pos = el + 1;
                        step.Else = ParseSteps(t, ref pos, true);
                    }
                    else step.Else = new List<TSqlStep>();
                    steps.Add(step);
                }
                else
                {
                    int end = StatementEnd(t, pos);
                    TSqlStep variables = Variables(t.GetRange(pos, end - pos));
                    if (variables != null) steps.Add(variables);
                    else
                    {
                        string sql = Finish(t.GetRange(pos, end - pos));
                        if (sql.Length > 0) steps.Add(new TSqlStep { Sql = sql });
                    }
                    pos = end;
                }
                if (single) break;
            }
            return steps;
        }

        static bool IsVariable(Tok x)
        {
            return x.Kind == K.Word && x.Text.StartsWith("@", StringComparison.Ordinal) && !x.Text.StartsWith("@@", StringComparison.Ordinal);
        }

        /// <summary>DECLARE @a int [= x], SET @a = x, SELECT @a = x, @b = y FROM ...: a step that fills variables
        /// (they then go with the later statements as parameters); null for any other statement.</summary>
        static TSqlStep Variables(List<Tok> t)
        {
            int f = NextSig(t, 0);
            if (f >= t.Count) return null;
            int v = NextSig(t, f + 1);
            if (v >= t.Count || !IsVariable(t[v])) return null;
            List<string> names = new List<string>();
            List<string> exprs = new List<string>();
            if (t[f].Is("declare"))
            {
                foreach (List<Tok> item in Split(t, v, t.Count))
                {
                    int n = NextSig(item, 0);
                    if (n >= item.Count) continue;
                    names.Add(item[n].Text.Substring(1));
                    int eq = -1;
                    for (int i = n + 1; i < item.Count; i++) if (item[i].IsSym("=")) { eq = i; break; }
                    exprs.Add(eq < 0 ? "null" : Text(Rewrite(item.GetRange(eq + 1, item.Count - eq - 1))));
                }
                bool any = exprs.Exists(e => e != "null");
                return new TSqlStep { Assign = names, Sql = any ? "select " + string.Join(", ", exprs.ToArray()) : null };
            }
            if (!t[f].Is("set") && !t[f].Is("select")) return null;
            int eqs = NextSig(t, v + 1);
            if (eqs >= t.Count || !t[eqs].IsSym("=")) return null;
            int from = t[f].Is("select") ? FindTop(t, v, "from", "where", "group", "order") : t.Count;
            foreach (List<Tok> item in Split(t, v, from))
            {
                int n = NextSig(item, 0);
                int eq = NextSig(item, n + 1);
                if (n >= item.Count || !IsVariable(item[n]) || eq >= item.Count || !item[eq].IsSym("=")) return null;
                names.Add(item[n].Text.Substring(1));
                exprs.Add(Text(item.GetRange(eq + 1, item.Count - eq - 1)));
            }
            List<Tok> select = new List<Tok>();
            select.Add(new Tok(K.Word, "select " + string.Join(", ", exprs.ToArray()) + " "));
            select.AddRange(t.GetRange(from, t.Count - from));
            return new TSqlStep { Assign = names, Sql = Finish(select) };
        }

        /// <summary>The tokens from start to end split at top-level commas.</summary>
        static List<List<Tok>> Split(List<Tok> t, int start, int end)
        {
            List<List<Tok>> items = new List<List<Tok>>();
            List<Tok> cur = new List<Tok>();
            int depth = 0;
            for (int i = start; i < end; i++)
            {
                if (t[i].IsSym("(")) depth++;
                else if (t[i].IsSym(")")) depth--;
                if (depth == 0 && t[i].IsSym(",")) { items.Add(cur); cur = new List<Tok>(); continue; }
                cur.Add(t[i]);
            }
            items.Add(cur);
            return items;
        }

        static bool NextIs(List<Tok> t, int pos, params string[] words)
        {
            int n = NextSig(t, pos + 1);
            if (n >= t.Count) return false;
            foreach (string w in words) if (t[n].Is(w)) return true;
            return false;
        }

        /// <summary>Where the statement starting at pos ends: a ';', or the next statement's first keyword at depth 0.</summary>
        static int StatementEnd(List<Tok> t, int pos)
        {
            string kind = t[pos].Text.ToLowerInvariant();
            bool sawSet = false, sawValues = false;
            int depth = 0, cases = 0;
            int i = pos + 1;
            for (; i < t.Count; i++)
            {
                Tok x = t[i];
                if (x.IsSym("(")) { depth++; continue; }
                if (x.IsSym(")")) { depth--; continue; }
                if (depth > 0) continue;
                if (x.IsSym(";")) return i;
                if (x.Kind != K.Word) continue;
                if (x.Is("case")) { cases++; continue; }
                if (x.Is("end") && cases > 0) { cases--; continue; }
                if (x.Is("else") && cases > 0) continue;
                if (x.Is("values")) sawValues = true;
                if (!starters.Contains(x.Text)) continue;
                int p = PrevSig(t, i - 1);
                Tok prev = p >= pos ? t[p] : null;
                if (x.Is("select"))
                {
                    if (prev != null && (prev.Is("union") || prev.Is("all") || prev.Is("except") || prev.Is("intersect") || prev.Is("as") || prev.Is("distinct"))) continue;
                    if ((kind == "insert" || kind == "create" || kind == "with") && !sawValues && !HasSelect(t, pos, i)) continue;
                    if (kind == "with" && !HasSelect(t, pos, i)) continue;
                }
                else if (x.Is("set"))
                {
                    if (kind == "update" && !sawSet) { sawSet = true; continue; }
                }
                else if (x.Is("update") || x.Is("delete"))
                {
                    if (prev != null && (prev.Is("on") || prev.Is("for"))) continue;
                    if (kind == "with" && !HasSelect(t, pos, i)) continue;
                }
                else if (x.Is("insert"))
                {
                    if (kind == "with" && !HasSelect(t, pos, i)) continue;
                }
                else if (x.Is("with"))
                {
                    continue;   // WITH (NOLOCK), WITH TIES ...
                }
                else if (x.Is("create") || x.Is("drop") || x.Is("alter"))
                {
                    if (kind == "alter" || kind == "create") continue;
                }
                else if (x.Is("if"))
                {
                    // DROP TABLE IF EXISTS, CREATE TABLE IF NOT EXISTS
                    if (prev != null && (prev.Is("table") || prev.Is("index") || prev.Is("view") || prev.Is("function") || prev.Is("procedure")
                        || prev.Is("sequence") || prev.Is("schema") || prev.Is("type") || prev.Is("trigger") || prev.Is("column") || prev.Is("constraint"))) continue;
                }
                return i;
            }
            return i;
        }

        static bool HasSelect(List<Tok> t, int from, int to)
        {
            int depth = 0;
            for (int i = from + 1; i < to; i++)
            {
                if (t[i].IsSym("(")) depth++;
                else if (t[i].IsSym(")")) depth--;
                else if (depth == 0 && t[i].Is("select")) return true;
            }
            return false;
        }

        // ---------------------------------------------------------------- one statement

        /// <summary>Rewrites one statement's tokens (TOP, CONVERT, CAST types, SELECT INTO #t, EXEC) and prints it.</summary>
        static string Finish(List<Tok> t)
        {
            t = new List<Tok>(t);
            int f = NextSig(t, 0);
            // These SET options are dropped with no effect here. SET DATEFORMAT does not change
            // how date strings are read, and SET XACT_ABORT does not end the batch and roll back
            // on an error, as both do in SQL Server.
            if (f < t.Count && t[f].Is("set") && NextIs(t, f, "nocount", "ansi_nulls", "quoted_identifier", "dateformat", "xact_abort"))
                return "";
            if (f < t.Count && (t[f].Is("exec") || t[f].Is("execute")))
            {
                // EXEC proc a, b  ->  select * from proc(a, b)
                int name = NextSig(t, f + 1);
                int argStart = NextSig(t, name + 1);
                List<Tok> o = new List<Tok>();
                o.Add(new Tok(K.Word, "select * from " + t[name].Text + "("));
                for (int i = argStart; i < t.Count; i++) o.Add(t[i]);
                o.Add(new Tok(K.Sym, ")"));
                t = o;
            }
            else if (f < t.Count && (t[f].Is("select") || t[f].Is("with")))
                SelectInto(t, f);
            else if (f < t.Count && t[f].Is("update"))
                t = UpdateFrom(t, f);
            t = Hints(t);
            t = Apply(t);
            t = Pivot(t);
            t = Rewrite(t);
            StringBuilder sb = new StringBuilder();
            foreach (Tok x in t) sb.Append(x.Text);
            return sb.ToString().Trim();
        }

        /// <summary>[with ...] select ... into #t from ...  ->  create temp table tmp_t as [with ...] select ... from ...</summary>
        static void SelectInto(List<Tok> t, int f)
        {
            int depth = 0;
            int i = f;
            if (t[f].Is("with"))
            {
                // the statement's own SELECT comes after the common table expressions
                for (; i < t.Count; i++)
                {
                    if (t[i].IsSym("(")) depth++;
                    else if (t[i].IsSym(")")) depth--;
                    else if (depth == 0 && t[i].Is("select")) break;
                }
            }
            for (; i < t.Count; i++)
            {
                if (t[i].IsSym("(")) depth++;
                else if (t[i].IsSym(")")) depth--;
                else if (depth == 0 && t[i].Is("into"))
                {
                    int name = NextSig(t, i + 1);
                    if (name >= t.Count) return;
                    string table = t[name].Text;
                    t.RemoveRange(i, name - i + 1);
                    t.Insert(f, new Tok(K.Word, "create temp table " + table + " as "));
                    return;
                }
                else if (depth == 0 && t[i].Is("from")) return;
            }
        }

        static readonly HashSet<string> tableHints = new HashSet<string>(StringComparer.OrdinalIgnoreCase) {
            "nolock", "readuncommitted", "readcommitted", "repeatableread", "serializable", "updlock", "rowlock", "paglock",
            "tablock", "tablockx", "holdlock", "readpast", "xlock", "nowait", "index", "forceseek", "noexpand" };

        /// <summary>WITH (NOLOCK) and other table hints: PostgreSQL has none.</summary>
        static List<Tok> Hints(List<Tok> t)
        {
            for (int i = 0; i < t.Count; i++)
            {
                if (!t[i].IsSym("(")) continue;
                int w = NextSig(t, i + 1);
                if (w >= t.Count || !tableHints.Contains(t[w].Text)) continue;
                int p = PrevSig(t, i - 1);
                if (p < 0 || t[p].Kind != K.Word && t[p].Kind != K.Quoted) continue;
                int close = Close(t, i);
                int from = t[p].Is("with") ? p : i;
                // Every listed hint is dropped, so UPDLOCK, XLOCK, HOLDLOCK or TABLOCKX take no
                // extra locks, and NOLOCK or READUNCOMMITTED do not read uncommitted rows. In SQL
                // Server these hints change the locks the statement takes and the rows it may see.
                t.RemoveRange(from, close - from + 1);
                i = from - 1;
            }
            return t;
        }

        /// <summary>CROSS APPLY x  ->  CROSS JOIN LATERAL x;  OUTER APPLY (q) a  ->  LEFT JOIN LATERAL (q) a ON true.</summary>
        static List<Tok> Apply(List<Tok> t)
        {
            for (int i = 0; i < t.Count; i++)
            {
                if (!t[i].Is("apply")) continue;
                int p = PrevSig(t, i - 1);
                if (p < 0) continue;
                if (t[p].Is("cross"))
                {
                    t[p] = new Tok(K.Word, "cross join");
                    t[i] = new Tok(K.Word, "lateral");
                }
                else if (t[p].Is("outer"))
                {
                    t[p] = new Tok(K.Word, "left join");
                    t[i] = new Tok(K.Word, "lateral");
                    int open = NextSig(t, i + 1);
                    if (open >= t.Count || !t[open].IsSym("(")) continue;
                    int a = NextSig(t, Close(t, open) + 1);
                    if (a < t.Count && t[a].Is("as")) a = NextSig(t, a + 1);
                    if (a < t.Count) t.Insert(a + 1, new Tok(K.Word, " on true"));
                }
            }
            return t;
        }

        /// <summary>FROM (select a, b, c ...) s PIVOT (agg(c) FOR b IN (v1, v2)) p  ->
        /// FROM (select a, agg(case when b = 'v1' then c end) as "v1", ... from (select ...) s group by a) p</summary>
        static List<Tok> Pivot(List<Tok> t)
        {
            for (int i = 0; i < t.Count; i++)
            {
                if (!t[i].Is("pivot")) continue;
                int open = NextSig(t, i + 1);
                if (open >= t.Count || !t[open].IsSym("(")) continue;
                int close = Close(t, open);
                // the source: ( subquery ) [as] alias
                int alias = PrevSig(t, i - 1);
                int srcEnd = PrevSig(t, alias - 1);
                if (srcEnd >= 0 && t[srcEnd].Is("as")) srcEnd = PrevSig(t, srcEnd - 1);
                if (alias < 0 || srcEnd < 0 || !t[srcEnd].IsSym(")")) continue;
                int srcOpen = srcEnd, depth = 0;
                for (; srcOpen >= 0; srcOpen--)
                {
                    if (t[srcOpen].IsSym(")")) depth++;
                    else if (t[srcOpen].IsSym("(") && --depth == 0) break;
                }
                if (srcOpen < 0) continue;
                List<Tok> source = t.GetRange(srcOpen + 1, srcEnd - srcOpen - 1);
                int sel = NextSig(source, 0);
                if (sel >= source.Count || !source[sel].Is("select")) continue;
                int sFrom = FindTop(source, sel + 1, "from");
                // the pivot: agg(col) FOR pcol IN (values)
                int forAt = FindTop(t, open + 1, "for");
                int inAt = FindTop(t, forAt + 1, "in");
                if (forAt >= close || inAt >= close) continue;
                List<Tok> agg = t.GetRange(open + 1, forAt - open - 1);
                int fn = NextSig(agg, 0);
                int aOpen = NextSig(agg, fn + 1);
                if (fn >= agg.Count || aOpen >= agg.Count || !agg[aOpen].IsSym("(")) continue;
                string valueCol = Text(agg.GetRange(aOpen + 1, Close(agg, aOpen) - aOpen - 1));
                string pivotCol = Text(t.GetRange(forAt + 1, inAt - forAt - 1));
                int vOpen = NextSig(t, inAt + 1);
                List<string> columns = new List<string>();
                foreach (List<Tok> item in Split(source, sel + 1, sFrom))
                {
                    int last = PrevSig(item, item.Count - 1);
                    if (last < 0) continue;
                    string name = item[last].Text.Trim('"');
                    if (name == "*") { columns = null; break; }
                    if (!name.Equals(valueCol, StringComparison.OrdinalIgnoreCase) && !name.Equals(pivotCol, StringComparison.OrdinalIgnoreCase)) columns.Add(name);
                }
                if (columns == null) continue;
                StringBuilder sb = new StringBuilder("(select ");
                foreach (string c in columns) sb.Append(c).Append(", ");
                bool first = true;
                foreach (List<Tok> v in Split(t, vOpen + 1, Close(t, vOpen)))
                {
                    string value = Text(v).Trim('"');
                    if (!first) sb.Append(", ");
                    first = false;
                    sb.Append(agg[fn].Text).Append("(case when ").Append(pivotCol).Append(" = '").Append(value.Replace("'", "''"))
                      .Append("' then ").Append(valueCol).Append(" end) as \"").Append(value.ToLowerInvariant()).Append('"');
                }
                sb.Append(" from (").Append(Text(source)).Append(") as ").Append(t[alias].Text);
                if (columns.Count > 0) sb.Append(" group by ").Append(string.Join(", ", columns.ToArray()));
                sb.Append(")");
                List<Tok> o = t.GetRange(0, srcOpen);
                o.Add(new Tok(K.Word, sb.ToString()));
                o.AddRange(t.GetRange(close + 1, t.Count - close - 1));
                t = o;
                i = srcOpen;
            }
            return t;
        }

        /// <summary>Index of the first of the words at depth 0 from start on, or t.Count.</summary>
        static int FindTop(List<Tok> t, int start, params string[] words)
        {
            int depth = 0;
            for (int i = start; i < t.Count; i++)
            {
                if (t[i].IsSym("(")) depth++;
                else if (t[i].IsSym(")")) depth--;
                else if (depth == 0) foreach (string w in words) if (t[i].Is(w)) return i;
            }
            return t.Count;
        }

        /// <summary>UPDATE t SET t.a = x.b FROM t [alias] JOIN x ON cond [WHERE w]  ->
        /// UPDATE t [alias] SET a = x.b FROM x WHERE cond AND (w). SET names lose their table prefix.</summary>
        static List<Tok> UpdateFrom(List<Tok> t, int f)
        {
            int target = NextSig(t, f + 1);
            int set = FindTop(t, target, "set");
            if (target >= t.Count || set >= t.Count) return t;
            int from = FindTop(t, set, "from");
            int where = FindTop(t, set, "where");
            // SET a.b = ...: PostgreSQL names the column alone
            int setEnd = Math.Min(from, where);
            bool assignStart = true;
            int depth = 0;
            for (int i = set + 1; i < setEnd; i++)
            {
                if (t[i].IsSym("(")) depth++;
                else if (t[i].IsSym(")")) depth--;
                else if (depth == 0 && t[i].IsSym(",")) { assignStart = true; continue; }
                if (t[i].Kind == K.Space) continue;
                if (assignStart && depth == 0 && (t[i].Kind == K.Word || t[i].Kind == K.Quoted) && i + 2 < setEnd && t[i + 1].IsSym("."))
                {
                    int eq = NextSig(t, i + 3);
                    if (eq < setEnd && t[eq].IsSym("=")) { t.RemoveRange(i, 2); setEnd -= 2; from -= 2; where -= 2; }
                }
                assignStart = false;
            }
            if (from >= t.Count) return t;
            string targetName = t[target].Text;
            int first = NextSig(t, from + 1);
            if (first >= t.Count || !string.Equals(t[first].Text, targetName, StringComparison.OrdinalIgnoreCase))
            {
                // FROM x, t ... or UPDATE alias ... FROM t alias: the target named by its alias
                if (first < t.Count)
                {
                    int al = NextSig(t, first + 1);
                    if (al < t.Count && al < where && t[al].Is("as")) al = NextSig(t, al + 1);
                    if (!(al < where && al < t.Count && string.Equals(t[al].Text, targetName, StringComparison.OrdinalIgnoreCase))) return t;
                }
                else return t;
            }
            // the first FROM item is the target itself: it leaves the FROM list
            int afterFirst = NextSig(t, first + 1);
            string alias = null;
            if (afterFirst < t.Count && afterFirst < where && t[afterFirst].Is("as")) afterFirst = NextSig(t, afterFirst + 1);
            if (afterFirst < t.Count && afterFirst < where && t[afterFirst].Kind == K.Word && !IsJoinWord(t[afterFirst]))
            {
                alias = t[afterFirst].Text;
                afterFirst = NextSig(t, afterFirst + 1);
            }
            List<Tok> o = new List<Tok>();
            o.Add(new Tok(K.Word, "update " + t[first].Text + (alias != null && !alias.Equals(t[first].Text, StringComparison.OrdinalIgnoreCase) ? " " + alias : "") + " "));
            o.AddRange(t.GetRange(set, from - set));
            List<Tok> cond = new List<Tok>();
            int j = afterFirst;
            if (j < where && t[j].Is("cross")) j = NextSig(t, j + 1);
            else while (j < where && (t[j].Is("inner") || t[j].Is("left") || t[j].Is("right") || t[j].Is("outer") || t[j].Is("full"))) j = NextSig(t, j + 1);
            if (j < where && t[j].Is("join"))
            {
                int on = FindTop(t, j + 1, "on");
                int next = FindTop(t, j + 1, "join", "inner", "left", "right", "full", "cross", "where");
                o.Add(new Tok(K.Word, "from "));
                if (on < next)
                {
                    o.AddRange(t.GetRange(j + 1, on - j - 1));
                    cond.AddRange(t.GetRange(on + 1, next - on - 1));
                }
                else o.AddRange(t.GetRange(j + 1, next - j - 1));
                o.AddRange(t.GetRange(next, where - next));
            }
            else if (j < where && t[j].IsSym(","))
            {
                o.Add(new Tok(K.Word, "from "));
                o.AddRange(t.GetRange(j + 1, where - j - 1));
            }
            if (cond.Count > 0)
            {
                o.Add(new Tok(K.Word, " where (" + Text(cond) + ")"));
                if (where < t.Count)
                {
                    o.Add(new Tok(K.Word, " and ("));
                    o.AddRange(t.GetRange(where + 1, t.Count - where - 1));
                    o.Add(new Tok(K.Sym, ")"));
                }
            }
            else if (where < t.Count) o.AddRange(t.GetRange(where, t.Count - where));
            return o;
        }

        static bool IsJoinWord(Tok x)
        {
            return x.Is("join") || x.Is("inner") || x.Is("left") || x.Is("right") || x.Is("full") || x.Is("cross") || x.Is("outer") || x.Is("where") || x.Is("on");
        }

        /// <summary>TOP, CONVERT and CAST type names, at every depth.</summary>
        static List<Tok> Rewrite(List<Tok> t)
        {
            List<Tok> o = new List<Tok>();
            // one frame per paren level: a pending LIMIT from a TOP at that level
            Stack<string> limits = new Stack<string>();
            limits.Push(null);
            for (int i = 0; i < t.Count; i++)
            {
                Tok x = t[i];
                if (x.IsSym("(")) { limits.Push(null); o.Add(x); continue; }
                if (x.IsSym(")"))
                {
                    string lim = limits.Count > 1 ? limits.Pop() : null;
                    if (lim != null) o.Add(new Tok(K.Word, " limit " + lim));
                    o.Add(x);
                    continue;
                }
                if (x.Is("select") || x.Is("distinct") || x.Is("all"))
                {
                    o.Add(x);
                    int n = NextSig(t, i + 1);
                    if (n < t.Count && t[n].Is("top"))
                    {
                        int v = NextSig(t, n + 1);
                        string count;
                        if (v < t.Count && t[v].IsSym("("))
                        {
                            int c = Close(t, v);
                            StringBuilder sb = new StringBuilder();
                            foreach (Tok y in Rewrite(t.GetRange(v + 1, c - v - 1))) sb.Append(y.Text);
                            count = sb.ToString();
                            v = c;
                        }
                        else count = t[v].Text;
                        // Any PERCENT count is dropped, so TOP 10 PERCENT returns every row. WITH
                        // TIES is skipped, so rows tied with the last one are cut at the limit.
                        // SQL Server returns 10 percent of the rows and, with WITH TIES, the tied
                        // rows past the count as well.
                        int after = NextSig(t, v + 1);
                        if (after < t.Count && t[after].Is("percent"))
                        {
                            count = null;       // TOP 100 PERCENT: all rows
                            v = after;
                        }
                        else if (after < t.Count && t[after].Is("with") && NextIs(t, after, "ties"))
                            v = NextSig(t, after + 1);
                        limits.Pop();
                        limits.Push(count);
                        i = v;
                    }
                    continue;
                }
                if ((x.Is("convert") || x.Is("cast")) && NextSig(t, i + 1) < t.Count && t[NextSig(t, i + 1)].IsSym("("))
                {
                    int open = NextSig(t, i + 1);
                    int close = Close(t, open);
                    List<List<Tok>> args = Args(t, open, close);
                    o.AddRange(x.Is("convert") ? Convert(args) : Cast(args));
                    i = close;
                    continue;
                }
                o.Add(x);
            }
            string last = limits.Pop();
            if (last != null) o.Add(new Tok(K.Word, " limit " + last));
            return o;
        }

        static string Text(List<Tok> t)
        {
            StringBuilder sb = new StringBuilder();
            foreach (Tok x in t) sb.Append(x.Text);
            return sb.ToString().Trim();
        }

        /// <summary>A T-SQL type (name and optional length) as PostgreSQL's type name; the base name is returned too.</summary>
        static string MapType(List<Tok> type, out string baseName, out string length)
        {
            int f = NextSig(type, 0);
            baseName = f < type.Count ? type[f].Text.ToLowerInvariant() : "";
            length = null;
            int open = NextSig(type, f + 1);
            if (open < type.Count && type[open].IsSym("("))
            {
                int close = Close(type, open);
                length = Text(type.GetRange(open + 1, close - open - 1));
            }
            string pg;
            if (!types.TryGetValue(baseName, out pg)) return Text(type);
            if (length != null && (pg == "varchar" || pg == "char" || pg == "numeric") && !length.Equals("max", StringComparison.OrdinalIgnoreCase))
                return pg + "(" + length + ")";
            return pg;
        }

        static List<Tok> Cast(List<List<Tok>> args)
        {
            // CAST(expr AS type): map the type name
            List<Tok> a = args[0];
            int asAt = -1, depth = 0;
            for (int i = 0; i < a.Count; i++)
            {
                if (a[i].IsSym("(")) depth++;
                else if (a[i].IsSym(")")) depth--;
                else if (depth == 0 && a[i].Is("as")) asAt = i;
            }
            List<Tok> o = new List<Tok>();
            if (asAt < 0)
            {
                o.Add(new Tok(K.Word, "cast("));
                o.AddRange(Rewrite(a));
                o.Add(new Tok(K.Sym, ")"));
                return o;
            }
            string b, len;
            // A varchar or nvarchar named without a length maps to an unbounded varchar here, so
            // CAST(x AS varchar) keeps a 40-character value whole; SQL Server gives it a length of
            // 30 and cuts the value to 30 characters.
            string type = MapType(a.GetRange(asAt + 1, a.Count - asAt - 1), out b, out len);
            o.Add(new Tok(K.Word, "cast("));
            o.AddRange(Rewrite(a.GetRange(0, asAt)));
            o.Add(new Tok(K.Word, " as " + type + ")"));
            return o;
        }

        static List<Tok> Convert(List<List<Tok>> args)
        {
            // CONVERT(type, expr[, style])
            List<Tok> o = new List<Tok>();
            string b, len;
            string type = MapType(args[0], out b, out len);
            List<Tok> expr = args.Count > 1 ? Rewrite(args[1]) : new List<Tok>();
            string style = args.Count > 2 ? Text(args[2]) : "0";
            if (b == "varchar" || b == "nvarchar" || b == "char" || b == "nchar" || b == "text" || b == "ntext")
            {
                // Without a length, CONVERT to a text type cuts nothing here, so a 40-character
                // value stays whole; SQL Server gives varchar without a length in CONVERT a length
                // of 30 and cuts the value to 30 characters.
                bool cut = len != null && !len.Equals("max", StringComparison.OrdinalIgnoreCase);
                o.Add(new Tok(K.Word, (cut ? "left(" : "") + "tsql_text(("));
                o.AddRange(expr);
                o.Add(new Tok(K.Word, "), " + style + ")" + (cut ? ", " + len + ")" : "")));
            }
            else if (b == "binary" || b == "varbinary" || b == "image")
            {
                // For a binary target, the type, its length and the style are ignored and the
                // expression goes through unchanged, so CONVERT(varbinary, 'abc') stays text here;
                // SQL Server turns it into the bytes of the string.
                o.Add(new Tok(K.Sym, "("));
                o.AddRange(expr);
                o.Add(new Tok(K.Sym, ")"));
            }
            else
            {
                o.Add(new Tok(K.Word, "cast(("));
                o.AddRange(expr);
                o.Add(new Tok(K.Word, ") as " + type + ")"));
            }
            return o;
        }
    }
}
