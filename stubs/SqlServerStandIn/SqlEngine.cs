// Part of the SQL Server stand-in (see TdsServer.cs): runs the T-SQL that the JTL Connector sends over the
// tables of the data file. It is not SQL Server's query processor, only the subset those statements use:
// SELECT [DISTINCT] [TOP n] with WITH (common table expressions), FROM with [INNER] / LEFT [OUTER] / CROSS JOIN,
// CROSS / OUTER APPLY and derived tables, WHERE, GROUP BY, HAVING, ORDER BY, subqueries (scalar, IN, EXISTS,
// correlated), CASE, CAST / CONVERT, parameters (@Name) and the built-in functions listed in CallFunction;
// SET and USE statements are accepted and do nothing. Names compare case-insensitively, strings as the
// collation SQL_Latin1_General_CP1_CI_AS does (case-insensitive, trailing blanks ignored).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;

namespace SqlServerStandIn
{
    #region Syntax tree

    internal abstract class Expr { }
    internal sealed class Literal : Expr { public object Value; }
    internal sealed class ColumnRef : Expr { public string Qualifier, Name; }
    internal sealed class Variable : Expr { public string Name; }
    internal sealed class Unary : Expr { public string Op; public Expr Operand; }
    internal sealed class Binary : Expr { public string Op; public Expr Left, Right; }
    internal sealed class CaseExpr : Expr { public Expr Operand, Else; public List<KeyValuePair<Expr, Expr>> Whens = new List<KeyValuePair<Expr, Expr>>(); }
    internal sealed class Function : Expr { public string Name; public List<Expr> Args = new List<Expr>(); public bool Star, Distinct; public List<OrderItem> WithinGroup; }
    internal sealed class ConvertExpr : Expr { public string Type; public int? Scale; public Expr Operand; }
    internal sealed class IsNullExpr : Expr { public Expr Operand; public bool Not; }
    internal sealed class InExpr : Expr { public Expr Operand; public List<Expr> List; public Query Subquery; public bool Not; }
    internal sealed class BetweenExpr : Expr { public Expr Operand, Low, High; public bool Not; }
    internal sealed class LikeExpr : Expr { public Expr Operand, Pattern; public bool Not; }
    internal sealed class ExistsExpr : Expr { public Query Subquery; }
    internal sealed class SubqueryExpr : Expr { public Query Subquery; }

    internal sealed class SelectItem { public Expr Expr; public string Alias; public bool Star; public string StarQualifier; }
    internal sealed class OrderItem { public Expr Expr; public bool Descending; }
    internal sealed class Source { public string[] Table; public Query Derived; public string Alias; }
    internal sealed class Join { public string Kind; public Source Source; public Expr On; }

    internal sealed class Query
    {
        public List<KeyValuePair<string, Query>> Ctes;
        public bool Distinct;
        public Expr Top;
        public List<SelectItem> Items = new List<SelectItem>();
        public Source From;
        public List<Join> Joins = new List<Join>();
        public Expr Where, Having;
        public List<Expr> GroupBy;
        public List<OrderItem> OrderBy;
    }

    /// <summary>One statement of a batch: a query, or (Query null) a SET / USE statement.</summary>
    internal sealed class Statement { public Query Query; }

    #endregion

    #region Lexer and parser

    internal enum TokenKind { Identifier, QuotedIdentifier, Number, String, Variable, Symbol, End }

    internal sealed class Token
    {
        public TokenKind Kind;
        public string Text;
        public object Value;
    }

    internal sealed class Parser
    {
        private static readonly HashSet<string> Reserved = new HashSet<string>(StringComparer.OrdinalIgnoreCase)
        {
            "SELECT", "FROM", "WHERE", "GROUP", "ORDER", "BY", "HAVING", "JOIN", "LEFT", "RIGHT", "INNER", "OUTER", "FULL",
            "CROSS", "APPLY", "ON", "AS", "AND", "OR", "NOT", "IN", "IS", "NULL", "LIKE", "BETWEEN", "CASE", "WHEN", "THEN",
            "ELSE", "END", "UNION", "DISTINCT", "TOP", "WITH", "SET", "USE", "EXISTS", "ASC", "DESC", "ALL", "ESCAPE",
        };

        private readonly List<Token> _tokens;
        private int _i;

        internal Parser(string sql) { _tokens = Lex(sql); }

        internal List<Statement> ParseBatch()
        {
            var statements = new List<Statement>();
            while (Peek().Kind != TokenKind.End)
            {
                if (AcceptSymbol(";")) continue;
                if (IsKeyword("SELECT") || IsKeyword("WITH"))
                    statements.Add(new Statement { Query = ParseQuery() });
                else if (AcceptKeyword("SET"))
                {
                    while (Peek().Kind != TokenKind.End && !IsSymbol(";") && !IsKeyword("SELECT") && !IsKeyword("WITH") && !IsKeyword("SET") && !IsKeyword("USE")) _i++;
                    statements.Add(new Statement());
                }
                else if (AcceptKeyword("USE"))
                {
                    Identifier();
                    statements.Add(new Statement());
                }
                else throw SyntaxError();
            }
            return statements;
        }

        #region Lexer

        private static List<Token> Lex(string sql)
        {
            var tokens = new List<Token>();
            int i = 0, n = sql.Length;
            while (true)
            {
                while (i < n && char.IsWhiteSpace(sql[i])) i++;
                if (i >= n) break;
                char c = sql[i];
                if (c == '-' && i + 1 < n && sql[i + 1] == '-')
                {
                    while (i < n && sql[i] != '\n') i++;
                    continue;
                }
                if (c == '/' && i + 1 < n && sql[i + 1] == '*')
                {
                    int end = sql.IndexOf("*/", i + 2, StringComparison.Ordinal);
                    i = end < 0 ? n : end + 2;
                    continue;
                }
                if ((c == 'N' || c == 'n') && i + 1 < n && sql[i + 1] == '\'')
                {
                    i++;
                    c = '\'';
                }
                if (c == '\'')
                {
                    var sb = new StringBuilder();
                    i++;
                    while (true)
                    {
                        if (i >= n) throw new SqlError(105, 15, "Unclosed quotation mark after the character string '" + sb + "'.");
                        if (sql[i] == '\'')
                        {
                            if (i + 1 < n && sql[i + 1] == '\'') { sb.Append('\''); i += 2; continue; }
                            i++;
                            break;
                        }
                        sb.Append(sql[i++]);
                    }
                    tokens.Add(new Token { Kind = TokenKind.String, Text = sb.ToString(), Value = sb.ToString() });
                    continue;
                }
                if (char.IsDigit(c) || (c == '.' && i + 1 < n && char.IsDigit(sql[i + 1])))
                {
                    int start = i;
                    while (i < n && char.IsDigit(sql[i])) i++;
                    bool isDecimal = false;
                    if (i < n && sql[i] == '.') { isDecimal = true; i++; while (i < n && char.IsDigit(sql[i])) i++; }
                    string text = sql.Substring(start, i - start);
                    object value;
                    if (isDecimal) value = decimal.Parse(text, CultureInfo.InvariantCulture);
                    else if (int.TryParse(text, NumberStyles.None, CultureInfo.InvariantCulture, out int small)) value = small;
                    else value = decimal.Parse(text, CultureInfo.InvariantCulture);
                    tokens.Add(new Token { Kind = TokenKind.Number, Text = text, Value = value });
                    continue;
                }
                if (c == '[' || c == '"')
                {
                    char close = c == '[' ? ']' : '"';
                    // A bracketed name ends at the first ']', so SQL Server's doubled "]]" for a
                    // literal ']' inside brackets is not recognized here. [a]]b] lexes as the name
                    // a followed by stray tokens.
                    int end = sql.IndexOf(close, i + 1);
                    if (end < 0) throw new SqlError(105, 15, "Unclosed quotation mark.");
                    tokens.Add(new Token { Kind = TokenKind.QuotedIdentifier, Text = sql.Substring(i + 1, end - i - 1) });
                    i = end + 1;
                    continue;
                }
                if (char.IsLetter(c) || c == '_' || c == '#' || c == '@')
                {
                    int start = i;
                    i++;
                    while (i < n && (char.IsLetterOrDigit(sql[i]) || sql[i] == '_' || sql[i] == '#' || sql[i] == '@' || sql[i] == '$')) i++;
                    string text = sql.Substring(start, i - start);
                    tokens.Add(new Token { Kind = c == '@' ? TokenKind.Variable : TokenKind.Identifier, Text = text });
                    continue;
                }
                string two = i + 1 < n ? sql.Substring(i, 2) : "";
                if (two == "<>" || two == "!=" || two == "<=" || two == ">=" || two == "!<" || two == "!>")
                {
                    tokens.Add(new Token { Kind = TokenKind.Symbol, Text = two });
                    i += 2;
                    continue;
                }
                if ("(),.*+-/%=<>;{}~".IndexOf(c) >= 0)
                {
                    tokens.Add(new Token { Kind = TokenKind.Symbol, Text = c.ToString() });
                    i++;
                    continue;
                }
                throw new SqlError(102, 15, "Incorrect syntax near '" + c + "'.");
            }
            tokens.Add(new Token { Kind = TokenKind.End, Text = "" });
            return tokens;
        }

        #endregion

        #region Helpers

        private Token Peek(int k = 0) => _tokens[Math.Min(_i + k, _tokens.Count - 1)];
        private bool IsKeyword(string keyword, int k = 0) => Peek(k).Kind == TokenKind.Identifier && string.Equals(Peek(k).Text, keyword, StringComparison.OrdinalIgnoreCase);
        private bool IsSymbol(string symbol, int k = 0) => Peek(k).Kind == TokenKind.Symbol && Peek(k).Text == symbol;
        private bool AcceptKeyword(string keyword) { if (!IsKeyword(keyword)) return false; _i++; return true; }
        private bool AcceptSymbol(string symbol) { if (!IsSymbol(symbol)) return false; _i++; return true; }
        private void ExpectKeyword(string keyword) { if (!AcceptKeyword(keyword)) throw SyntaxError(); }
        private void ExpectSymbol(string symbol) { if (!AcceptSymbol(symbol)) throw SyntaxError(); }

        private SqlError SyntaxError()
        {
            var t = Peek();
            return t.Kind == TokenKind.End
                ? new SqlError(102, 15, "Incorrect syntax near the end of the statement.")
                : new SqlError(102, 15, "Incorrect syntax near '" + t.Text + "'.");
        }

        private bool IsName(int k = 0) =>
            Peek(k).Kind == TokenKind.QuotedIdentifier || (Peek(k).Kind == TokenKind.Identifier && !Reserved.Contains(Peek(k).Text));

        private string Identifier()
        {
            if (!IsName()) throw SyntaxError();
            return _tokens[_i++].Text;
        }

        private string OptionalAlias()
        {
            if (AcceptKeyword("AS"))
            {
                if (Peek().Kind == TokenKind.String) return (string)_tokens[_i++].Value;
                return Identifier();
            }
            return IsName() ? _tokens[_i++].Text : null;
        }

        #endregion

        #region Queries

        private Query ParseQuery()
        {
            List<KeyValuePair<string, Query>> ctes = null;
            if (AcceptKeyword("WITH"))
            {
                ctes = new List<KeyValuePair<string, Query>>();
                do
                {
                    // A column list after the CTE name, as in WITH x (a, b) AS (...), which SQL
                    // Server accepts, fails here at ExpectKeyword("AS"). The CTE's columns are
                    // always those of its select list.
                    string name = Identifier();
                    ExpectKeyword("AS");
                    ExpectSymbol("(");
                    ctes.Add(new KeyValuePair<string, Query>(name, ParseQuery()));
                    ExpectSymbol(")");
                } while (AcceptSymbol(","));
            }
            var query = ParseSelect();
            query.Ctes = ctes;
            return query;
        }

        private Query ParseSelect()
        {
            var q = new Query();
            ExpectKeyword("SELECT");
            if (AcceptKeyword("DISTINCT")) q.Distinct = true;
            else AcceptKeyword("ALL");
            // Only the bare count is read. TOP n PERCENT and TOP n WITH TIES, which SQL Server
            // accepts, are not recognized after it.
            if (AcceptKeyword("TOP"))
            {
                if (AcceptSymbol("(")) { q.Top = ParseExpr(); ExpectSymbol(")"); }
                else q.Top = ParsePrimary();
            }
            do q.Items.Add(ParseSelectItem()); while (AcceptSymbol(","));

            if (AcceptKeyword("FROM"))
            {
                q.From = ParseSource();
                while (true)
                {
                    // RIGHT and FULL OUTER JOIN, UNION, and OFFSET ... FETCH have no branch here.
                    // They fall out of the loop and end in a syntax error wherever the statement
                    // continues. SQL Server supports all of them.
                    string kind;
                    if (AcceptSymbol(",")) kind = "CROSS";
                    else if (AcceptKeyword("JOIN")) kind = "INNER";
                    else if (IsKeyword("INNER") && IsKeyword("JOIN", 1)) { _i += 2; kind = "INNER"; }
                    else if (IsKeyword("LEFT"))
                    {
                        _i++;
                        AcceptKeyword("OUTER");
                        ExpectKeyword("JOIN");
                        kind = "LEFT";
                    }
                    else if (IsKeyword("CROSS") && IsKeyword("JOIN", 1)) { _i += 2; kind = "CROSS"; }
                    else if (IsKeyword("CROSS") && IsKeyword("APPLY", 1)) { _i += 2; kind = "CROSS APPLY"; }
                    else if (IsKeyword("OUTER") && IsKeyword("APPLY", 1)) { _i += 2; kind = "OUTER APPLY"; }
                    else break;
                    var join = new Join { Kind = kind, Source = ParseSource() };
                    if (kind == "INNER" || kind == "LEFT")
                    {
                        ExpectKeyword("ON");
                        join.On = ParseExpr();
                    }
                    q.Joins.Add(join);
                }
            }
            if (AcceptKeyword("WHERE")) q.Where = ParseExpr();
            if (IsKeyword("GROUP"))
            {
                _i++;
                ExpectKeyword("BY");
                q.GroupBy = new List<Expr>();
                do q.GroupBy.Add(ParseExpr()); while (AcceptSymbol(","));
            }
            if (AcceptKeyword("HAVING")) q.Having = ParseExpr();
            if (IsKeyword("ORDER"))
            {
                _i++;
                ExpectKeyword("BY");
                q.OrderBy = ParseOrderList();
            }
            return q;
        }

        private List<OrderItem> ParseOrderList()
        {
            var list = new List<OrderItem>();
            do
            {
                var item = new OrderItem { Expr = ParseExpr() };
                if (AcceptKeyword("DESC")) item.Descending = true;
                else AcceptKeyword("ASC");
                list.Add(item);
            } while (AcceptSymbol(","));
            return list;
        }

        private SelectItem ParseSelectItem()
        {
            if (AcceptSymbol("*")) return new SelectItem { Star = true };
            // qualifier.* (with any number of name parts before the star)
            int k = 0;
            while (IsName(k) && IsSymbol(".", k + 1)) k += 2;
            if (k > 0 && IsSymbol("*", k))
            {
                string qualifier = Peek(k - 2).Text;
                _i += k + 1;
                return new SelectItem { Star = true, StarQualifier = qualifier };
            }
            // SQL Server's "alias = expression" select item is not recognized. SELECT n = cKey
            // parses as the comparison n = cKey, giving a bit column with no name.
            var item = new SelectItem { Expr = ParseExpr() };
            item.Alias = OptionalAlias();
            if (item.Alias == null && Peek().Kind == TokenKind.String) item.Alias = (string)_tokens[_i++].Value;
            return item;
        }

        private Source ParseSource()
        {
            var source = new Source();
            if (AcceptSymbol("("))
            {
                source.Derived = ParseQuery();
                ExpectSymbol(")");
                source.Alias = OptionalAlias() ?? throw SyntaxError();
                return source;
            }
            var parts = new List<string> { Identifier() };
            while (AcceptSymbol(".")) parts.Add(Identifier());
            source.Table = parts.ToArray();
            source.Alias = OptionalAlias() ?? parts[parts.Count - 1];
            if (IsKeyword("WITH") && IsSymbol("(", 1))
            {
                // table hints such as WITH (NOLOCK) change nothing here
                _i += 2;
                while (!AcceptSymbol(")")) { if (Peek().Kind == TokenKind.End) throw SyntaxError(); _i++; }
            }
            return source;
        }

        #endregion

        #region Expressions

        internal Expr ParseExpr()
        {
            var left = ParseAnd();
            while (AcceptKeyword("OR")) left = new Binary { Op = "OR", Left = left, Right = ParseAnd() };
            return left;
        }

        private Expr ParseAnd()
        {
            var left = ParseNot();
            while (AcceptKeyword("AND")) left = new Binary { Op = "AND", Left = left, Right = ParseNot() };
            return left;
        }

        private Expr ParseNot()
        {
            if (AcceptKeyword("NOT")) return new Unary { Op = "NOT", Operand = ParseNot() };
            return ParsePredicate();
        }

        private Expr ParsePredicate()
        {
            if (AcceptKeyword("EXISTS"))
            {
                ExpectSymbol("(");
                var sub = ParseQuery();
                ExpectSymbol(")");
                return new ExistsExpr { Subquery = sub };
            }
            var left = ParseAdditive();
            var t = Peek();
            if (t.Kind == TokenKind.Symbol && (t.Text == "=" || t.Text == "<>" || t.Text == "!=" || t.Text == "<" || t.Text == ">" || t.Text == "<=" || t.Text == ">=" || t.Text == "!<" || t.Text == "!>"))
            {
                _i++;
                string op = t.Text == "!=" ? "<>" : t.Text == "!<" ? ">=" : t.Text == "!>" ? "<=" : t.Text;
                return new Binary { Op = op, Left = left, Right = ParseAdditive() };
            }
            if (AcceptKeyword("IS"))
            {
                bool not = AcceptKeyword("NOT");
                ExpectKeyword("NULL");
                return new IsNullExpr { Operand = left, Not = not };
            }
            bool negated = false;
            if (IsKeyword("NOT") && (IsKeyword("IN", 1) || IsKeyword("BETWEEN", 1) || IsKeyword("LIKE", 1)))
            {
                _i++;
                negated = true;
            }
            if (AcceptKeyword("IN"))
            {
                ExpectSymbol("(");
                var expr = new InExpr { Operand = left, Not = negated };
                if (IsKeyword("SELECT") || IsKeyword("WITH")) expr.Subquery = ParseQuery();
                else
                {
                    expr.List = new List<Expr>();
                    do expr.List.Add(ParseExpr()); while (AcceptSymbol(","));
                }
                ExpectSymbol(")");
                return expr;
            }
            if (AcceptKeyword("BETWEEN"))
            {
                var low = ParseAdditive();
                ExpectKeyword("AND");
                return new BetweenExpr { Operand = left, Low = low, High = ParseAdditive(), Not = negated };
            }
            // SQL Server's ESCAPE clause is not read. In LIKE 'a!%' ESCAPE '!' the word ESCAPE is
            // left over and ends in a syntax error, and '!' gets no special meaning.
            if (AcceptKeyword("LIKE"))
                return new LikeExpr { Operand = left, Pattern = ParseAdditive(), Not = negated };
            if (negated) throw SyntaxError();
            return left;
        }

        private Expr ParseAdditive()
        {
            var left = ParseMultiplicative();
            while (IsSymbol("+") || IsSymbol("-"))
            {
                string op = _tokens[_i++].Text;
                left = new Binary { Op = op, Left = left, Right = ParseMultiplicative() };
            }
            return left;
        }

        private Expr ParseMultiplicative()
        {
            var left = ParseUnary();
            while (IsSymbol("*") || IsSymbol("/") || IsSymbol("%"))
            {
                string op = _tokens[_i++].Text;
                left = new Binary { Op = op, Left = left, Right = ParseUnary() };
            }
            return left;
        }

        private Expr ParseUnary()
        {
            if (AcceptSymbol("-")) return new Unary { Op = "-", Operand = ParseUnary() };
            if (AcceptSymbol("+")) return ParseUnary();
            return ParsePrimary();
        }

        private Expr ParsePrimary()
        {
            var t = Peek();
            switch (t.Kind)
            {
                case TokenKind.Number:
                case TokenKind.String:
                    _i++;
                    return new Literal { Value = t.Value };
                case TokenKind.Variable:
                    _i++;
                    if (t.Text.StartsWith("@@")) return new Function { Name = t.Text.ToUpperInvariant() };
                    return new Variable { Name = t.Text };
                case TokenKind.Symbol:
                    if (AcceptSymbol("("))
                    {
                        Expr inner;
                        if (IsKeyword("SELECT") || IsKeyword("WITH")) inner = new SubqueryExpr { Subquery = ParseQuery() };
                        else inner = ParseExpr();
                        ExpectSymbol(")");
                        return inner;
                    }
                    if (AcceptSymbol("{"))
                    {
                        // ODBC literal {d'yyyy-MM-dd'}, {ts'yyyy-MM-dd HH:mm:ss'}
                        Identifier();
                        if (Peek().Kind != TokenKind.String) throw SyntaxError();
                        string text = (string)_tokens[_i++].Value;
                        ExpectSymbol("}");
                        return new Literal { Value = SqlEngine.ParseDate(text) };
                    }
                    throw SyntaxError();
                case TokenKind.QuotedIdentifier:
                    return ParseColumnRef();
                case TokenKind.Identifier:
                    if (AcceptKeyword("NULL")) return new Literal { Value = null };
                    if (IsKeyword("CASE")) return ParseCase();
                    if (IsKeyword("CAST") && IsSymbol("(", 1))
                    {
                        _i += 2;
                        var operand = ParseExpr();
                        ExpectKeyword("AS");
                        var convert = ParseType();
                        convert.Operand = operand;
                        ExpectSymbol(")");
                        return convert;
                    }
                    // TRY_CONVERT is handled exactly like CONVERT. A value that cannot be
                    // converted raises error 245 from ConvertTo, whereas SQL Server's TRY_CONVERT
                    // returns NULL.
                    if ((IsKeyword("CONVERT") || IsKeyword("TRY_CONVERT")) && IsSymbol("(", 1))
                    {
                        _i += 2;
                        var convert = ParseType();
                        ExpectSymbol(",");
                        convert.Operand = ParseExpr();
                        if (AcceptSymbol(",")) ParseExpr(); // style: only the default styles are produced
                        ExpectSymbol(")");
                        return convert;
                    }
                    if (IsSymbol("(", 1) && !Reserved.Contains(t.Text))
                    {
                        var f = new Function { Name = t.Text.ToUpperInvariant() };
                        _i += 2;
                        if (!AcceptSymbol(")"))
                        {
                            if (AcceptSymbol("*")) f.Star = true;
                            else
                            {
                                if (AcceptKeyword("DISTINCT")) f.Distinct = true;
                                do f.Args.Add(ParseExpr()); while (AcceptSymbol(","));
                            }
                            ExpectSymbol(")");
                        }
                        if (IsKeyword("WITHIN") && IsKeyword("GROUP", 1))
                        {
                            _i += 2;
                            ExpectSymbol("(");
                            ExpectKeyword("ORDER");
                            ExpectKeyword("BY");
                            f.WithinGroup = ParseOrderList();
                            ExpectSymbol(")");
                        }
                        return f;
                    }
                    if (Reserved.Contains(t.Text)) throw SyntaxError();
                    return ParseColumnRef();
                default:
                    throw SyntaxError();
            }
        }

        private Expr ParseColumnRef()
        {
            var parts = new List<string> { Identifier() };
            while (IsSymbol(".") && IsName(1))
            {
                _i++;
                parts.Add(Identifier());
            }
            return new ColumnRef { Name = parts[parts.Count - 1], Qualifier = parts.Count > 1 ? parts[parts.Count - 2] : null };
        }

        private ConvertExpr ParseType()
        {
            var convert = new ConvertExpr { Type = JtlDatabase.NormalType(Identifier()) };
            if (AcceptSymbol("("))
            {
                // The length or precision is parsed and dropped, and only a scale after a comma is
                // kept. CAST('abcdef' AS nvarchar(3)) stays 'abcdef', and CAST(1234 AS
                // decimal(3,0)) gives 1234. SQL Server truncates the text and raises an arithmetic
                // overflow.
                if (!AcceptKeyword("MAX"))
                {
                    ParseExpr();
                    if (AcceptSymbol(",")) convert.Scale = Convert.ToInt32(((Literal)ParsePrimary()).Value);
                }
                ExpectSymbol(")");
            }
            return convert;
        }

        private Expr ParseCase()
        {
            ExpectKeyword("CASE");
            var c = new CaseExpr();
            if (!IsKeyword("WHEN")) c.Operand = ParseExpr();
            while (AcceptKeyword("WHEN"))
            {
                var when = ParseExpr();
                ExpectKeyword("THEN");
                c.Whens.Add(new KeyValuePair<Expr, Expr>(when, ParseExpr()));
            }
            if (c.Whens.Count == 0) throw SyntaxError();
            if (AcceptKeyword("ELSE")) c.Else = ParseExpr();
            ExpectKeyword("END");
            return c;
        }

        #endregion
    }

    #endregion

    #region Execution

    /// <summary>The row of one table source; Values null is the NULL row of an outer join without a match.</summary>
    internal sealed class Binding
    {
        public string Alias;
        public List<Column> Columns;
        public object[] Values;

        public int IndexOf(string name) => Columns.FindIndex(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase));
    }

    /// <summary>What an expression sees: the bindings of the current row, the enclosing query's row (for
    /// correlated subqueries), the output row (ORDER BY may name select-list aliases) and, after GROUP BY,
    /// the rows of the group.</summary>
    internal sealed class Context
    {
        public readonly List<Binding> Bindings;
        public readonly Context Outer;
        public Binding Output;
        public List<Context> Group;

        public Context(List<Binding> bindings, Context outer)
        {
            Bindings = bindings;
            Outer = outer;
        }
    }

    public sealed class SqlEngine
    {
        private static readonly string[] Aggregates = { "MIN", "MAX", "SUM", "COUNT", "COUNT_BIG", "AVG", "STRING_AGG" };
        private static readonly string[] TypeOrder = { "nvarchar", "bit", "tinyint", "smallint", "int", "bigint", "money", "decimal", "real", "float", "date", "datetime", "datetime2" };
        private static readonly CompareInfo Collation = CultureInfo.InvariantCulture.CompareInfo;

        private readonly JtlDatabase _db;
        private readonly IDictionary<string, SqlValue> _parameters;
        private readonly List<Dictionary<string, ResultSet>> _ctes = new List<Dictionary<string, ResultSet>>();

        public SqlEngine(JtlDatabase db, IDictionary<string, SqlValue> parameters)
        {
            _db = db;
            _parameters = parameters;
        }

        internal List<Statement> Parse(string sql) => new Parser(sql).ParseBatch();

        /// <summary>The rows of a query, or null for a statement without result.</summary>
        internal ResultSet Execute(Statement statement) => statement.Query == null ? null : Run(statement.Query, null);

        #region Queries

        private ResultSet Run(Query q, Context outer)
        {
            if (q.Ctes != null)
            {
                var scope = new Dictionary<string, ResultSet>(StringComparer.OrdinalIgnoreCase);
                _ctes.Add(scope);
                try
                {
                    // Each CTE runs once, in order, before the main query, and sees only the CTEs
                    // already in scope. A CTE that names itself does not recurse as in SQL Server.
                    // It ends in error 208 unless a table of that name exists.
                    foreach (var cte in q.Ctes) scope[cte.Key] = Run(cte.Value, null);
                    return RunSelect(q, outer);
                }
                finally { _ctes.Remove(scope); }
            }
            return RunSelect(q, outer);
        }

        private ResultSet RunSelect(Query q, Context outer)
        {
            // FROM and joins: every row is one binding per table source; the shape holds the sources' columns.
            var shape = new List<Binding>();
            var rows = new List<List<Binding>> { new List<Binding>() };
            if (q.From != null)
            {
                var first = Materialize(q.From, outer);
                shape.Add(new Binding { Alias = q.From.Alias, Columns = first.Columns });
                rows = first.Rows.Select(r => new List<Binding> { new Binding { Alias = q.From.Alias, Columns = first.Columns, Values = r } }).ToList();
                foreach (var join in q.Joins)
                {
                    var joined = new List<List<Binding>>();
                    if (join.Kind.EndsWith("APPLY"))
                    {
                        if (join.Source.Derived == null) throw new SqlError(102, 15, "Incorrect syntax near '" + join.Source.Alias + "'.");
                        var columns = Run(join.Source.Derived, new Context(shape.ToList(), outer)).Columns;
                        foreach (var row in rows)
                        {
                            var applied = Run(join.Source.Derived, new Context(row, outer));
                            foreach (var r in applied.Rows) joined.Add(With(row, join.Source.Alias, columns, r));
                            if (applied.Rows.Count == 0 && join.Kind == "OUTER APPLY") joined.Add(With(row, join.Source.Alias, columns, null));
                        }
                        shape.Add(new Binding { Alias = join.Source.Alias, Columns = columns });
                    }
                    else
                    {
                        var right = Materialize(join.Source, outer);
                        foreach (var row in rows)
                        {
                            bool matched = false;
                            foreach (var r in right.Rows)
                            {
                                var candidate = With(row, join.Source.Alias, right.Columns, r);
                                if (join.On == null || IsTrue(Eval(join.On, new Context(candidate, outer))))
                                {
                                    joined.Add(candidate);
                                    matched = true;
                                }
                            }
                            if (!matched && join.Kind == "LEFT") joined.Add(With(row, join.Source.Alias, right.Columns, null));
                        }
                        shape.Add(new Binding { Alias = join.Source.Alias, Columns = right.Columns });
                    }
                    rows = joined;
                }
            }
            var shapeContext = new Context(shape, outer);

            var contexts = rows.Select(r => new Context(r, outer)).ToList();
            if (q.Where != null) contexts = contexts.Where(c => IsTrue(Eval(q.Where, c))).ToList();

            // GROUP BY, or one group over all rows when the select list aggregates.
            if (q.GroupBy != null || q.Items.Any(i => i.Expr != null && HasAggregate(i.Expr)))
            {
                // Grouping starts only with GROUP BY or an aggregate in the select list. HAVING
                // COUNT(*) > 0 without either is never evaluated, so every row passes. SQL Server
                // treats the rows as one group.
                var groups = new List<Context>();
                if (q.GroupBy == null)
                {
                    var context = contexts.Count > 0 ? new Context(contexts[0].Bindings, outer) : new Context(shape, outer);
                    context.Group = contexts;
                    groups.Add(context);
                }
                else
                {
                    var index = new Dictionary<string, Context>();
                    foreach (var c in contexts)
                    {
                        string key = string.Join("\u0001", q.GroupBy.Select(g => Key(Eval(g, c))));
                        if (!index.TryGetValue(key, out var group))
                        {
                            // The group's context keeps the bindings of its first row. A column
                            // that is neither grouped nor aggregated reads that row's value,
                            // whereas SQL Server rejects such a column with error 8120.
                            group = new Context(c.Bindings, outer) { Group = new List<Context>() };
                            index[key] = group;
                            groups.Add(group);
                        }
                        group.Group.Add(c);
                    }
                }
                contexts = q.Having == null ? groups : groups.Where(g => IsTrue(Eval(q.Having, g))).ToList();
            }

            // Select list: the columns' types from the expressions, then the values of every row.
            var result = new ResultSet();
            foreach (var item in q.Items)
            {
                if (item.Star)
                    foreach (var b in StarBindings(shape, item)) result.Columns.AddRange(b.Columns);
                else
                    result.Columns.Add(new Column(item.Alias ?? (item.Expr as ColumnRef)?.Name ?? "", TypeOf(item.Expr, shapeContext) ?? "int"));
            }
            var output = new List<KeyValuePair<object[], Context>>();
            foreach (var c in contexts)
            {
                var values = new List<object>();
                foreach (var item in q.Items)
                {
                    if (item.Star)
                        foreach (var b in StarBindings(c.Bindings, item))
                            values.AddRange(b.Values ?? new object[b.Columns.Count]);
                    else values.Add(Eval(item.Expr, c));
                }
                var row = values.Select((v, i) => Coerce(v, result.Columns[i].Type)).ToArray();
                output.Add(new KeyValuePair<object[], Context>(row, c));
            }

            if (q.Distinct)
            {
                var seen = new HashSet<string>();
                output = output.Where(o => seen.Add(string.Join("\u0001", o.Key.Select(Key)))).ToList();
            }
            if (q.OrderBy != null)
            {
                // A number in ORDER BY is an ordinary constant here, so ORDER BY 1 gives every row
                // the same key and leaves the order unchanged. SQL Server reads it as the position
                // of a select-list column.
                var keyed = output.Select(o =>
                {
                    var c = new Context(o.Value.Bindings, o.Value.Outer) { Group = o.Value.Group, Output = new Binding { Columns = result.Columns, Values = o.Key } };
                    return new { Row = o, Keys = q.OrderBy.Select(item => Eval(item.Expr, c)).ToArray() };
                }).ToList();
                var comparer = Comparer<object[]>.Create((x, y) =>
                {
                    for (int i = 0; i < q.OrderBy.Count; i++)
                    {
                        int c = CompareForSort(x[i], y[i]);
                        if (c != 0) return q.OrderBy[i].Descending ? -c : c;
                    }
                    return 0;
                });
                output = keyed.OrderBy(k => k.Keys, comparer).Select(k => k.Row).ToList();
            }
            if (q.Top != null)
            {
                int top = Convert.ToInt32(Eval(q.Top, shapeContext), CultureInfo.InvariantCulture);
                output = output.Take(top).ToList();
            }
            result.Rows.AddRange(output.Select(o => o.Key));
            return result;
        }

        private static IEnumerable<Binding> StarBindings(List<Binding> bindings, SelectItem item)
        {
            var selected = item.StarQualifier == null ? bindings : bindings.Where(b => string.Equals(b.Alias, item.StarQualifier, StringComparison.OrdinalIgnoreCase)).ToList();
            if (item.StarQualifier != null && selected.Count == 0)
                throw new SqlError(4104, 16, "The multi-part identifier \"" + item.StarQualifier + "\" could not be bound.");
            return selected;
        }

        private static List<Binding> With(List<Binding> row, string alias, List<Column> columns, object[] values)
        {
            var list = new List<Binding>(row) { new Binding { Alias = alias, Columns = columns, Values = values } };
            return list;
        }

        /// <summary>The rows of a table, common table expression or derived table.</summary>
        private ResultSet Materialize(Source source, Context outer)
        {
            if (source.Derived != null) return Run(source.Derived, outer);
            if (source.Table.Length == 1)
                for (int i = _ctes.Count - 1; i >= 0; i--)
                    if (_ctes[i].TryGetValue(source.Table[0], out var cte)) return cte;
            return _db.Find(source.Table) ?? throw new SqlError(208, 16, "Invalid object name '" + string.Join(".", source.Table) + "'.");
        }

        private static bool HasAggregate(Expr e)
        {
            switch (e)
            {
                case Function f: return Aggregates.Contains(f.Name) || f.Args.Any(HasAggregate);
                case Unary u: return HasAggregate(u.Operand);
                case Binary b: return HasAggregate(b.Left) || HasAggregate(b.Right);
                case CaseExpr c: return (c.Operand != null && HasAggregate(c.Operand)) || c.Whens.Any(w => HasAggregate(w.Key) || HasAggregate(w.Value)) || (c.Else != null && HasAggregate(c.Else));
                case ConvertExpr cv: return HasAggregate(cv.Operand);
                case IsNullExpr n: return HasAggregate(n.Operand);
                default: return false;
            }
        }

        #endregion

        #region Expressions

        private object Eval(Expr e, Context c)
        {
            switch (e)
            {
                case Literal l: return l.Value;
                case Variable v:
                    if (_parameters != null && _parameters.TryGetValue(v.Name, out var p)) return p.Value;
                    throw new SqlError(137, 15, "Must declare the scalar variable \"" + v.Name + "\".");
                case ColumnRef r:
                    {
                        var (binding, index) = Resolve(r, c);
                        return binding.Values?[index];
                    }
                case Unary u:
                    {
                        object value = Eval(u.Operand, c);
                        if (u.Op == "NOT") return value == null ? null : (object)!(bool)value;
                        return Negate(value);
                    }
                case Binary b: return EvalBinary(b, c);
                case CaseExpr k:
                    {
                        object operand = k.Operand == null ? null : Eval(k.Operand, c);
                        foreach (var when in k.Whens)
                        {
                            bool hit = k.Operand == null ? IsTrue(Eval(when.Key, c)) : Compare(operand, Eval(when.Key, c)) == 0;
                            if (hit) return Eval(when.Value, c);
                        }
                        return k.Else == null ? null : Eval(k.Else, c);
                    }
                case Function f: return CallFunction(f, c);
                case ConvertExpr cv: return ConvertTo(Eval(cv.Operand, c), cv.Type, cv.Scale);
                case IsNullExpr n: return (Eval(n.Operand, c) == null) != n.Not;
                case InExpr i:
                    {
                        object value = Eval(i.Operand, c);
                        if (value == null) return null;
                        var candidates = i.Subquery != null
                            ? Run(i.Subquery, c).Rows.Select(r => r[0]).ToList()
                            : i.List.Select(x => Eval(x, c)).ToList();
                        bool? found = false;
                        foreach (var candidate in candidates)
                        {
                            int? cmp = Compare(value, candidate);
                            if (cmp == 0) { found = true; break; }
                            if (cmp == null) found = null;
                        }
                        return found == null ? null : (object)(found.Value != i.Not);
                    }
                case BetweenExpr be:
                    {
                        object value = Eval(be.Operand, c);
                        int? low = Compare(value, Eval(be.Low, c)), high = Compare(value, Eval(be.High, c));
                        object inside = And(low == null ? null : (object)(low >= 0), high == null ? null : (object)(high <= 0));
                        return inside == null ? null : (object)((bool)inside != be.Not);
                    }
                case LikeExpr le:
                    {
                        object value = Eval(le.Operand, c), pattern = Eval(le.Pattern, c);
                        if (value == null || pattern == null) return null;
                        return Like(ToText(value), ToText(pattern)) != le.Not;
                    }
                case ExistsExpr ex: return Run(ex.Subquery, c).Rows.Count > 0;
                case SubqueryExpr s:
                    {
                        var result = Run(s.Subquery, c);
                        if (result.Rows.Count > 1)
                            throw new SqlError(512, 16, "Subquery returned more than 1 value. This is not permitted when the subquery follows =, !=, <, <= , >, >= or when the subquery is used as an expression.");
                        return result.Rows.Count == 0 ? null : result.Rows[0][0];
                    }
                default: throw new SqlError(50000, 16, "Ausdruck wird vom Stand-in nicht unterstützt: " + e.GetType().Name);
            }
        }

        private static (Binding, int) Resolve(ColumnRef r, Context c)
        {
            for (var scope = c; scope != null; scope = scope.Outer)
            {
                if (r.Qualifier == null && scope.Output != null)
                {
                    int i = scope.Output.IndexOf(r.Name);
                    if (i >= 0) return (scope.Output, i);
                }
                // The first binding that has the column wins. An unqualified name present in two
                // joined sources reads the earlier source, where SQL Server rejects it as
                // ambiguous with error 209.
                foreach (var b in scope.Bindings)
                {
                    if (r.Qualifier != null && !string.Equals(b.Alias, r.Qualifier, StringComparison.OrdinalIgnoreCase)) continue;
                    int i = b.IndexOf(r.Name);
                    if (i >= 0) return (b, i);
                    if (r.Qualifier != null) throw new SqlError(207, 16, "Invalid column name '" + r.Name + "'.");
                }
            }
            if (r.Qualifier != null) throw new SqlError(4104, 16, "The multi-part identifier \"" + r.Qualifier + "." + r.Name + "\" could not be bound.");
            throw new SqlError(207, 16, "Invalid column name '" + r.Name + "'.");
        }

        private object EvalBinary(Binary b, Context c)
        {
            switch (b.Op)
            {
                case "AND":
                    {
                        object left = Eval(b.Left, c);
                        if (left is bool l && !l) return false;
                        return And(left, Eval(b.Right, c));
                    }
                case "OR":
                    {
                        object left = Eval(b.Left, c);
                        if (left is bool l && l) return true;
                        object right = Eval(b.Right, c);
                        if (right is bool r && r) return true;
                        return left == null || right == null ? null : (object)false;
                    }
                case "=":
                case "<>":
                case "<":
                case ">":
                case "<=":
                case ">=":
                    {
                        int? cmp = Compare(Eval(b.Left, c), Eval(b.Right, c));
                        if (cmp == null) return null;
                        switch (b.Op)
                        {
                            case "=": return cmp == 0;
                            case "<>": return cmp != 0;
                            case "<": return cmp < 0;
                            case ">": return cmp > 0;
                            case "<=": return cmp <= 0;
                            default: return cmp >= 0;
                        }
                    }
                default: return Arithmetic(b.Op, Eval(b.Left, c), Eval(b.Right, c));
            }
        }

        private static object And(object left, object right)
        {
            if (left is bool l && !l) return false;
            if (right is bool r && !r) return false;
            return left == null || right == null ? null : (object)true;
        }

        private static bool IsTrue(object value) => value is bool b && b;

        private static object Negate(object value)
        {
            switch (value)
            {
                case null: return null;
                case int i: return -i;
                case long l: return -l;
                case decimal d: return -d;
                case double f: return -f;
                case bool bit: return bit ? -1 : 0;
                default: throw new SqlError(8117, 16, "Operand data type nvarchar is invalid for minus operator.");
            }
        }

        private static int NumericRank(object v) => v is double ? 4 : v is decimal ? 3 : v is long ? 2 : 1;

        private static object Arithmetic(string op, object a, object b)
        {
            if (a == null || b == null) return null;
            if (op == "+" && a is string sa && b is string sb) return sa + sb;
            if (a is DateTime da && (op == "+" || op == "-") && !(b is DateTime)) return da.AddDays((op == "+" ? 1 : -1) * Convert.ToDouble(ToNumber(b)));
            a = ToNumber(a);
            b = ToNumber(b);
            int rank = Math.Max(NumericRank(a), NumericRank(b));
            try
            {
                switch (rank)
                {
                    case 4:
                        {
                            double x = Convert.ToDouble(a), y = Convert.ToDouble(b);
                            if ((op == "/" || op == "%") && y == 0) throw DivideByZero();
                            return op == "+" ? x + y : op == "-" ? x - y : op == "*" ? x * y : op == "/" ? x / y : x % y;
                        }
                    case 3:
                        {
                            // Decimal results keep C# decimal's precision of up to 28 digits, not
                            // SQL Server's precision and scale rules. 1.0 / 3 gives
                            // 0.3333333333333333333333333333 here, where SQL Server gives
                            // 0.333333.
                            decimal x = Convert.ToDecimal(a), y = Convert.ToDecimal(b);
                            if ((op == "/" || op == "%") && y == 0) throw DivideByZero();
                            return op == "+" ? x + y : op == "-" ? x - y : op == "*" ? x * y : op == "/" ? x / y : x % y;
                        }
                    default:
                        {
                            long x = Convert.ToInt64(a), y = Convert.ToInt64(b);
                            if ((op == "/" || op == "%") && y == 0) throw DivideByZero();
                            long r = checked(op == "+" ? x + y : op == "-" ? x - y : op == "*" ? x * y : op == "/" ? x / y : x % y);
                            if (rank == 2) return r;
                            if (r < int.MinValue || r > int.MaxValue) throw new OverflowException();
                            return (int)r;
                        }
                }
            }
            catch (OverflowException)
            {
                throw new SqlError(8115, 16, "Arithmetic overflow error converting expression to data type " + (rank == 1 ? "int" : rank == 2 ? "bigint" : "numeric") + ".");
            }
        }

        private static SqlError DivideByZero() => new SqlError(8134, 16, "Divide by zero error encountered.");

        /// <summary>bit as 0/1 and text as a number, as SQL Server converts for arithmetic and comparisons.</summary>
        private static object ToNumber(object v)
        {
            switch (v)
            {
                case bool b: return b ? 1 : 0;
                case string s:
                    if (int.TryParse(s.Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, out int i)) return i;
                    // Text that reads as a decimal, such as '1.5', becomes a decimal even when the
                    // other operand is an int. '1.5' = 1 is false here. SQL Server converts the
                    // text to the int operand's type and fails with error 245.
                    if (decimal.TryParse(s.Trim(), NumberStyles.Number, CultureInfo.InvariantCulture, out decimal d)) return d;
                    throw new SqlError(245, 16, "Conversion failed when converting the nvarchar value '" + s + "' to data type int.");
                case DateTime _: throw new SqlError(206, 16, "Operand type clash: datetime is incompatible with int");
                default: return v;
            }
        }

        /// <summary>SQL comparison: null when either side is NULL.</summary>
        private static int? Compare(object a, object b)
        {
            if (a == null || b == null) return null;
            if (a is string sa && b is string sb) return Math.Sign(Collation.Compare(sa.TrimEnd(' '), sb.TrimEnd(' '), CompareOptions.IgnoreCase));
            if (a is DateTime || b is DateTime)
            {
                DateTime x = a is DateTime ax ? ax : ParseDate(ToText(a)), y = b is DateTime by ? by : ParseDate(ToText(b));
                return x.CompareTo(y);
            }
            a = ToNumber(a);
            b = ToNumber(b);
            if (a is double || b is double) return Convert.ToDouble(a).CompareTo(Convert.ToDouble(b));
            return Convert.ToDecimal(a).CompareTo(Convert.ToDecimal(b));
        }

        /// <summary>ORDER BY: NULL first, as SQL Server sorts ascending.</summary>
        private static int CompareForSort(object a, object b)
        {
            if (a == null) return b == null ? 0 : -1;
            if (b == null) return 1;
            return Compare(a, b) ?? 0;
        }

        /// <summary>A text key under which equal values (as the collation compares them) are equal.</summary>
        private static string Key(object v)
        {
            switch (v)
            {
                case null: return "\u0000";
                case string s: return "s" + s.TrimEnd(' ').ToUpperInvariant();
                case DateTime d: return "d" + d.Ticks;
                case double f: return "n" + f.ToString("R", CultureInfo.InvariantCulture);
                default: return "n" + Convert.ToDecimal(ToNumber(v)).ToString("0.############################", CultureInfo.InvariantCulture);
            }
        }

        private static readonly Dictionary<string, Regex> LikePatterns = new Dictionary<string, Regex>();

        private static bool Like(string value, string pattern)
        {
            Regex regex;
            lock (LikePatterns)
            {
                if (!LikePatterns.TryGetValue(pattern, out regex))
                {
                    var sb = new StringBuilder("^");
                    for (int i = 0; i < pattern.Length; i++)
                    {
                        char ch = pattern[i];
                        if (ch == '%') sb.Append(".*");
                        else if (ch == '_') sb.Append('.');
                        else if (ch == '[')
                        {
                            int end = pattern.IndexOf(']', i + 1);
                            if (end < 0) { sb.Append("\\["); continue; }
                            string set = pattern.Substring(i + 1, end - i - 1);
                            sb.Append('[').Append(set.StartsWith("^") ? "^" + Regex.Escape(set.Substring(1)) : Regex.Escape(set)).Append(']');
                            i = end;
                        }
                        else sb.Append(Regex.Escape(ch.ToString()));
                    }
                    sb.Append(" *$");
                    regex = new Regex(sb.ToString(), RegexOptions.IgnoreCase | RegexOptions.Singleline | RegexOptions.CultureInvariant);
                    LikePatterns[pattern] = regex;
                }
            }
            return regex.IsMatch(value);
        }

        #endregion

        #region Functions

        private object CallFunction(Function f, Context c)
        {
            if (Aggregates.Contains(f.Name)) return Aggregate(f, c);
            object Arg(int i) => i < f.Args.Count ? Eval(f.Args[i], c) : null;
            switch (f.Name)
            {
                case "ISNULL": return Arg(0) ?? Arg(1);
                case "COALESCE": return f.Args.Select(a => Eval(a, c)).FirstOrDefault(v => v != null);
                case "NULLIF": { object a = Arg(0); return Compare(a, Arg(1)) == 0 ? null : a; }
                case "IIF": return IsTrue(Arg(0)) ? Arg(1) : Arg(2);
                case "ROUND":
                    {
                        object v = ToNumberOrNull(Arg(0));
                        if (v == null) return null;
                        // With only one argument, Arg(1) is null and Convert.ToInt32(null) gives
                        // 0, so ROUND(x) rounds to a whole number. SQL Server rejects ROUND with
                        // fewer than two arguments.
                        int digits = Convert.ToInt32(Arg(1));
                        bool truncate = f.Args.Count > 2 && Convert.ToInt32(Arg(2)) != 0;
                        switch (v)
                        {
                            case decimal d: return RoundDecimal(d, digits, truncate);
                            case double x:
                                {
                                    double factor = Math.Pow(10, digits);
                                    return truncate ? Math.Truncate(x * factor) / factor : Math.Round(x * factor, MidpointRounding.AwayFromZero) / factor;
                                }
                            default:
                                {
                                    if (digits >= 0) return v;
                                    decimal r = RoundDecimal(Convert.ToDecimal(v), digits, truncate);
                                    return v is long ? (object)(long)r : (int)r;
                                }
                        }
                    }
                case "ABS":
                    {
                        object v = ToNumberOrNull(Arg(0));
                        switch (v)
                        {
                            case null: return null;
                            case int i: return Math.Abs(i);
                            case long l: return Math.Abs(l);
                            case decimal d: return Math.Abs(d);
                            default: return Math.Abs(Convert.ToDouble(v));
                        }
                    }
                case "UPPER": return Text(Arg(0))?.ToUpperInvariant();
                case "LOWER": return Text(Arg(0))?.ToLowerInvariant();
                case "LTRIM": return Text(Arg(0))?.TrimStart(' ');
                case "RTRIM": return Text(Arg(0))?.TrimEnd(' ');
                case "TRIM": return Text(Arg(0))?.Trim(' ');
                case "LEN": { string s = Text(Arg(0)); return s?.TrimEnd(' ').Length; }
                case "LEFT": { string s = Text(Arg(0)); return s?.Substring(0, Math.Min(s.Length, Convert.ToInt32(Arg(1)))); }
                case "RIGHT": { string s = Text(Arg(0)); int n = Convert.ToInt32(Arg(1)); return s?.Substring(Math.Max(0, s.Length - n)); }
                case "SUBSTRING":
                    {
                        string s = Text(Arg(0));
                        if (s == null) return null;
                        int start = Convert.ToInt32(Arg(1)) - 1, length = Convert.ToInt32(Arg(2));
                        int from = Math.Max(0, start), to = Math.Min(s.Length, start + length);
                        return to > from ? s.Substring(from, to - from) : "";
                    }
                case "REPLACE":
                    {
                        string s = Text(Arg(0)), find = Text(Arg(1)), with = Text(Arg(2));
                        if (s == null || find == null || with == null) return null;
                        if (find.Length == 0) return s;
                        return Regex.Replace(s, Regex.Escape(find), with.Replace("$", "$$"), RegexOptions.IgnoreCase | RegexOptions.CultureInvariant);
                    }
                case "CONCAT": return string.Concat(f.Args.Select(a => Text(Eval(a, c)) ?? ""));
                case "FORMAT":
                    {
                        object v = Arg(0);
                        string format = Text(Arg(1));
                        if (v == null || format == null) return null;
                        var culture = f.Args.Count > 2 ? CultureInfo.GetCultureInfo(Text(Arg(2))) : CultureInfo.GetCultureInfo("en-US");
                        return v is IFormattable formattable ? formattable.ToString(format, culture) : v.ToString();
                    }
                // Only a DateTime value passes the cast, so a date given as text yields NULL for
                // YEAR, MONTH and DAY. SQL Server converts the text to a date first and returns
                // its part.
                case "YEAR": return (Arg(0) as DateTime?)?.Year;
                case "MONTH": return (Arg(0) as DateTime?)?.Month;
                case "DAY": return (Arg(0) as DateTime?)?.Day;
                case "GETDATE":
                case "SYSDATETIME":
                case "CURRENT_TIMESTAMP": return DateTime.Now;
                case "GETUTCDATE":
                case "SYSUTCDATETIME": return DateTime.UtcNow;
                case "DB_NAME": return _db.Name;
                case "@@VERSION": return "Microsoft SQL Server stand-in " + _db.ProductVersion + " (TDS 7.4, JTL-Wawi data file)";
                case "@@SERVERNAME": return "127.0.0.1";
                case "@@SPID": return 53;
                // @@ROWCOUNT is always 0 here. In SQL Server it is the number of rows the previous
                // statement affected or returned.
                case "@@ROWCOUNT": return 0;
                case "@@TRANCOUNT": return 0;
                case "SERVERPROPERTY":
                    {
                        string property = Text(Arg(0)) ?? "";
                        switch (property.ToUpperInvariant())
                        {
                            case "PRODUCTVERSION": return _db.ProductVersion;
                            case "PRODUCTMAJORVERSION": return _db.Version.Major.ToString(CultureInfo.InvariantCulture);
                            case "PRODUCTMINORVERSION": return _db.Version.Minor.ToString(CultureInfo.InvariantCulture);
                            case "EDITION": return "Express Edition (64-bit)";
                            case "ENGINEEDITION": return 4;
                            case "SERVERNAME":
                            case "MACHINENAME": return "127.0.0.1";
                            case "COLLATION": return "SQL_Latin1_General_CP1_CI_AS";
                            default: return null;
                        }
                    }
                default:
                    throw new SqlError(195, 15, "'" + f.Name + "' is not a recognized built-in function name.");
            }
        }

        private object Aggregate(Function f, Context c)
        {
            if (c.Group == null) throw new SqlError(147, 15, "An aggregate may not appear outside a SELECT list or HAVING clause of a query with GROUP BY.");
            if (f.Star) return f.Name == "COUNT_BIG" ? (object)(long)c.Group.Count : c.Group.Count;
            var pairs = c.Group.Select(g => new { Value = Eval(f.Args[0], g), Row = g }).Where(p => p.Value != null).ToList();
            var values = pairs.Select(p => p.Value).ToList();
            if (f.Distinct)
            {
                var seen = new HashSet<string>();
                values = values.Where(v => seen.Add(Key(v))).ToList();
            }
            switch (f.Name)
            {
                case "COUNT": return values.Count;
                case "COUNT_BIG": return (long)values.Count;
                case "MIN": return values.Count == 0 ? null : values.Aggregate((a, b) => Compare(b, a) < 0 ? b : a);
                case "MAX": return values.Count == 0 ? null : values.Aggregate((a, b) => Compare(b, a) > 0 ? b : a);
                case "SUM": return values.Count == 0 ? null : values.Aggregate((a, b) => Arithmetic("+", a, b));
                case "AVG":
                    {
                        if (values.Count == 0) return null;
                        object sum = values.Aggregate((a, b) => Arithmetic("+", a, b));
                        return Arithmetic("/", sum, values.Count);
                    }
                default: // STRING_AGG(expression, separator) [WITHIN GROUP (ORDER BY ...)]
                    {
                        if (pairs.Count == 0) return null;
                        string separator = Text(Eval(f.Args[1], c)) ?? "";
                        if (f.WithinGroup != null)
                        {
                            var comparer = Comparer<object[]>.Create((x, y) =>
                            {
                                for (int i = 0; i < f.WithinGroup.Count; i++)
                                {
                                    int cmp = CompareForSort(x[i], y[i]);
                                    if (cmp != 0) return f.WithinGroup[i].Descending ? -cmp : cmp;
                                }
                                return 0;
                            });
                            pairs = pairs.OrderBy(p => f.WithinGroup.Select(o => Eval(o.Expr, p.Row)).ToArray(), comparer).ToList();
                        }
                        return string.Join(separator, pairs.Select(p => ToText(p.Value)));
                    }
            }
        }

        private static decimal RoundDecimal(decimal d, int digits, bool truncate)
        {
            if (digits >= 0)
            {
                if (digits > 28) return d;
                if (truncate)
                {
                    decimal factor = 1;
                    for (int i = 0; i < digits; i++) factor *= 10;
                    return decimal.Truncate(d * factor) / factor;
                }
                return decimal.Round(d, digits, MidpointRounding.AwayFromZero);
            }
            decimal power = 1;
            for (int i = 0; i < -digits; i++) power *= 10;
            return (truncate ? decimal.Truncate(d / power) : decimal.Round(d / power, 0, MidpointRounding.AwayFromZero)) * power;
        }

        private static object ToNumberOrNull(object v) => v == null ? null : ToNumber(v);

        private static string Text(object v) => v == null ? null : ToText(v);

        /// <summary>A value as SQL Server converts it to nvarchar.</summary>
        private static string ToText(object v)
        {
            switch (v)
            {
                case string s: return s;
                case bool b: return b ? "1" : "0";
                case DateTime d:
                    // style 0: "mon dd yyyy hh:miAM"
                    return d.ToString("MMM", CultureInfo.InvariantCulture) + " " + d.Day.ToString(CultureInfo.InvariantCulture).PadLeft(2) + " "
                           + d.ToString("yyyy h:mmtt", CultureInfo.InvariantCulture).PadLeft(12);
                // A float becomes text with up to 15 significant digits, so 1234567 stays
                // "1234567". SQL Server's default style 0 keeps at most 6 digits and switches to
                // scientific notation, giving "1.23457e+006".
                case double f: return f.ToString("G15", CultureInfo.InvariantCulture);
                default: return Convert.ToString(v, CultureInfo.InvariantCulture);
            }
        }

        internal static DateTime ParseDate(string text)
        {
            if (DateTime.TryParse(text.Trim(), CultureInfo.InvariantCulture, DateTimeStyles.None, out var d)) return d;
            if (DateTime.TryParseExact(text.Trim(), "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, out d)) return d;
            throw new SqlError(241, 16, "Conversion failed when converting date and/or time from character string.");
        }

        private static object ConvertTo(object v, string type, int? scale)
        {
            if (v == null) return null;
            try
            {
                switch (type)
                {
                    case "nvarchar": return ToText(v);
                    case "int":
                    case "smallint":
                    case "tinyint":
                    case "bigint":
                        {
                            // Text goes through ToNumber and a decimal is then truncated.
                            // CAST('1.5' AS int) gives 1 here, where SQL Server fails to convert
                            // text that is not a whole number.
                            object n = ToNumber(v is string s ? s.Trim() : v);
                            long l = n is decimal d ? (long)decimal.Truncate(d) : n is double x ? (long)Math.Truncate(x) : Convert.ToInt64(n);
                            // Only the int range is checked, so smallint and tinyint accept any
                            // int. CAST(300 AS tinyint) gives 300 here, where SQL Server raises an
                            // arithmetic overflow.
                            return type == "bigint" ? (object)l : checked((int)l);
                        }
                    case "bit":
                        if (v is string text)
                        {
                            if (string.Equals(text, "true", StringComparison.OrdinalIgnoreCase)) return true;
                            if (string.Equals(text, "false", StringComparison.OrdinalIgnoreCase)) return false;
                        }
                        return Convert.ToDecimal(ToNumber(v)) != 0;
                    case "decimal":
                    case "money":
                        {
                            decimal d = Convert.ToDecimal(ToNumber(v));
                            int digits = type == "money" ? 4 : scale ?? 0;
                            return decimal.Round(d, digits, MidpointRounding.AwayFromZero);
                        }
                    case "float":
                    case "real": return Convert.ToDouble(ToNumber(v));
                    case "date": return (v is DateTime dt ? dt : ParseDate(ToText(v))).Date;
                    case "datetime":
                    // The value keeps DateTime's full precision. SQL Server's datetime rounds to
                    // .000, .003 or .007 seconds, and the types differ only in their column type
                    // name here.
                    case "datetime2": return v is DateTime dt2 ? dt2 : ParseDate(ToText(v));
                    default: throw new SqlError(243, 16, "Type " + type + " is not a defined system type.");
                }
            }
            catch (Exception ex) when (ex is OverflowException || ex is FormatException || ex is InvalidCastException)
            {
                throw new SqlError(245, 16, "Conversion failed when converting the value '" + ToText(v) + "' to data type " + type + ".");
            }
        }

        /// <summary>A row value in the type of its result column.</summary>
        private static object Coerce(object v, string type)
        {
            if (v == null) return null;
            switch (type)
            {
                case "int":
                case "smallint":
                case "tinyint": return v is int ? v : ConvertTo(v, "int", null);
                case "bigint": return v is long ? v : ConvertTo(v, "bigint", null);
                case "decimal":
                case "money": return v is decimal ? v : Convert.ToDecimal(ToNumber(v));
                case "float":
                case "real": return v is double ? v : ConvertTo(v, "float", null);
                case "bit": return v is bool ? v : ConvertTo(v, "bit", null);
                case "date":
                case "datetime":
                case "datetime2": return v is DateTime ? v : ConvertTo(v, "datetime", null);
                default: return v is string ? v : ToText(v);
            }
        }

        #endregion

        #region Types

        /// <summary>The SQL type of an expression, as SQL Server derives it (null: unknown, e.g. the NULL literal).</summary>
        private string TypeOf(Expr e, Context c)
        {
            switch (e)
            {
                case Literal l: return ValueType(l.Value);
                case Variable v: return _parameters != null && _parameters.TryGetValue(v.Name, out var p) ? p.Type : null;
                case ColumnRef r:
                    {
                        var (binding, index) = Resolve(r, c);
                        return binding.Columns[index].Type;
                    }
                case Unary u: return u.Op == "NOT" ? "bit" : TypeOf(u.Operand, c);
                case Binary b:
                    {
                        // Comparisons and AND/OR are typed as bit, so a select item such as cPreis
                        // > 1 yields a bit column of true, false or NULL. SQL Server does not
                        // accept a predicate as a select-list expression.
                        if (b.Op == "AND" || b.Op == "OR" || b.Op.IndexOfAny(new[] { '=', '<', '>' }) >= 0) return "bit";
                        string left = TypeOf(b.Left, c), right = TypeOf(b.Right, c);
                        if (b.Op == "+" && (left ?? "nvarchar") == "nvarchar" && (right ?? "nvarchar") == "nvarchar") return "nvarchar";
                        if (left == "datetime" || left == "datetime2" || left == "date") return left;
                        string t = Highest(left, right);
                        return t == "bit" || t == "nvarchar" ? "int" : t;
                    }
                case CaseExpr k: return Highest(k.Whens.Select(w => TypeOf(w.Value, c)).Concat(new[] { k.Else == null ? null : TypeOf(k.Else, c) }).ToArray());
                case ConvertExpr cv: return cv.Type;
                case Function f:
                    switch (f.Name)
                    {
                        case "ISNULL": return TypeOf(f.Args[0], c) ?? TypeOf(f.Args[1], c);
                        case "COALESCE":
                        case "IIF": return Highest(f.Args.Skip(f.Name == "IIF" ? 1 : 0).Select(a => TypeOf(a, c)).ToArray());
                        case "NULLIF":
                        case "ROUND":
                        case "ABS":
                        case "MIN":
                        case "MAX": return TypeOf(f.Args[0], c);
                        case "SUM":
                        case "AVG": { string t = TypeOf(f.Args[0], c); return t == "tinyint" || t == "smallint" || t == "bit" ? "int" : t; }
                        case "COUNT":
                        case "LEN":
                        case "YEAR":
                        case "MONTH":
                        case "DAY":
                        case "@@SPID":
                        case "@@ROWCOUNT":
                        case "@@TRANCOUNT": return "int";
                        case "COUNT_BIG": return "bigint";
                        case "GETDATE":
                        case "GETUTCDATE":
                        case "CURRENT_TIMESTAMP": return "datetime";
                        case "SYSDATETIME":
                        case "SYSUTCDATETIME": return "datetime2";
                        default: return "nvarchar";
                    }
                case SubqueryExpr s: return Run(s.Subquery, c).Columns[0].Type;
                default: return "bit";
            }
        }

        private static string ValueType(object v)
        {
            switch (v)
            {
                case null: return null;
                case int _: return "int";
                case long _: return "bigint";
                case decimal _: return "decimal";
                case double _: return "float";
                case bool _: return "bit";
                case DateTime _: return "datetime";
                default: return "nvarchar";
            }
        }

        /// <summary>The type of highest precedence among the given ones (NULLs ignored).</summary>
        private static string Highest(params string[] types)
        {
            string best = null;
            foreach (var t in types)
                if (t != null && (best == null || Array.IndexOf(TypeOrder, t) > Array.IndexOf(TypeOrder, best))) best = t;
            return best;
        }

        #endregion
    }

    #endregion
}
