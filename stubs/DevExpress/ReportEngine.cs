// Stands in for DevExpress.XtraReports' document engine (commercial reporting suite): data navigation, the
// expression language of ExpressionBindings, and the layout of bands into pages of bricks.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.Linq;
using DevExpress.Drawing;
using DevExpress.XtraPrinting;
using DevExpress.XtraReports.Parameters;

namespace DevExpress.XtraReports.UI.ReportEngine
{
    /// <summary>The rows a report (or detail report) iterates and the current one.</summary>
    internal class DataScope
    {
        public IList Rows = new List<object>();
        public int Index;
        public DataScope Parent;
        public object Root;
        public string Member = "";
        public int GroupStart, GroupEnd = int.MaxValue;
        public object Current => Index >= 0 && Index < Rows.Count ? Rows[Index] : null;
        public IEnumerable<object> GroupRows
        {
            get { for (int i = Math.Max(0, GroupStart); i < Math.Min(GroupEnd, Rows.Count); i++) yield return Rows[i]; }
        }
        public DataScope At(int index) => new DataScope { Rows = Rows, Index = index, Parent = Parent, Root = Root, Member = Member, GroupStart = GroupStart, GroupEnd = GroupEnd };
    }

    internal static class DataNav
    {
        public static object Unwrap(object o) => o is DevExpress.DataAccess.ObjectBinding.ObjectDataSource ods ? ods.Resolve() : o;

        public static IList ToList(object o)
        {
            o = Unwrap(o);
            switch (o)
            {
                case null: return new List<object>();
                case string s: return new List<object> { s };
                case DataSet ds: return ds.Tables.Count > 0 ? (IList)ds.Tables[0].DefaultView : new List<object>();
                case DataTable dt: return dt.DefaultView;
                case DataView dv: return dv;
                case System.Windows.Forms.BindingSource bs: return bs.List;
                case IListSource ls: return ls.GetList();
                case IList l: return l;
                case IEnumerable e: return e.Cast<object>().ToList();
                default: return new List<object> { o };
            }
        }

        static bool IsList(object o) => o != null && !(o is string) && (o is IList || o is IListSource || o is DataTable || o is DataView || (o is IEnumerable && !(o is DataRowView) && !(o is byte[])));

        /// <summary>A named member of an object: column, child relation, table, dictionary key or property.</summary>
        public static object Member(object obj, string name, out bool found)
        {
            found = false;
            obj = Unwrap(obj);
            if (obj == null || string.IsNullOrEmpty(name)) return null;
            switch (obj)
            {
                case DataRowView rv:
                    if (rv.Row.Table.Columns.Contains(name)) { found = true; return rv[name]; }
                    if (rv.Row.Table.ChildRelations.Contains(name)) { found = true; return rv.CreateChildView(name); }
                    return null;
                case DataRow row:
                    if (row.Table.Columns.Contains(name)) { found = true; return row[name]; }
                    if (row.Table.ChildRelations.Contains(name)) { found = true; return row.GetChildRows(name); }
                    return null;
                case DataSet ds:
                    if (ds.Tables.Contains(name)) { found = true; return ds.Tables[name].DefaultView; }
                    return null;
                case DataTable dt:
                    if (dt.Columns.Contains(name)) { found = true; return dt.Rows.Count > 0 ? dt.Rows[0][name] : null; }
                    return null;
                case IDictionary d:
                    if (d.Contains(name)) { found = true; return d[name]; }
                    return null;
            }
            var prop = TypeDescriptor.GetProperties(obj).Find(name, true);
            if (prop != null) { found = true; return prop.GetValue(obj); }
            var field = obj.GetType().GetField(name, System.Reflection.BindingFlags.Public | System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.IgnoreCase);
            if (field != null) { found = true; return field.GetValue(obj); }
            if (IsList(obj))
            {
                var l = ToList(obj);
                if (l.Count > 0) return Member(l[0], name, out found);
            }
            return null;
        }

        public static object Path(object obj, string path, out bool found)
        {
            found = true;
            object cur = obj;
            foreach (var part in path.Split('.'))
            {
                if (part.Length == 0) continue;
                if (cur is IList l && !(Unwrap(cur) is DataRowView) && !TypeDescriptor.GetProperties(cur).Cast<PropertyDescriptor>().Any(p => string.Equals(p.Name, part, StringComparison.OrdinalIgnoreCase)))
                {
                    // a list in the middle of a path stands for its first item
                    if (l.Count == 0) { found = true; return null; }
                    cur = l[0];
                }
                cur = Member(cur, part, out found);
                if (!found) return null;
            }
            return cur;
        }

        public static string Normalize(string field) => (field ?? "").Replace("].[", ".").Trim('[', ']', ' ');

        /// <summary>Value of a field for the current row of a scope, looked up in outer scopes and the root too.</summary>
        public static object GetField(DataScope scope, string field)
        {
            field = Normalize(field);
            if (field.Equals("DataSource.RowCount", StringComparison.OrdinalIgnoreCase)) return scope?.Rows.Count ?? 0;
            if (field.Equals("DataSource.CurrentRowIndex", StringComparison.OrdinalIgnoreCase)) return scope?.Index ?? -1;
            for (var s = scope; s != null; s = s.Parent)
            {
                var rel = StripMember(field, s.Member);
                var v = Path(s.Current, rel, out var found);
                if (found) return v;
                if (rel != field) { v = Path(s.Current, field, out found); if (found) return v; }
            }
            for (var s = scope; s != null; s = s.Parent)
            {
                if (s.Root == null) continue;
                var v = Path(s.Root, field, out var found);
                if (found) return v;
            }
            return null;
        }

        static string StripMember(string field, string member)
        {
            if (string.IsNullOrEmpty(member)) return field;
            if (field.StartsWith(member + ".", StringComparison.OrdinalIgnoreCase)) return field.Substring(member.Length + 1);
            int dot = member.LastIndexOf('.');
            return dot >= 0 ? StripMember(field, member.Substring(0, dot)) : field;
        }

        public static object GetNextField(DataScope s, string field) => s.Index + 1 < s.Rows.Count ? GetField(s.At(s.Index + 1), field) : null;
        public static object GetPreviousField(DataScope s, string field) => s.Index > 0 ? GetField(s.At(s.Index - 1), field) : null;

        /// <summary>Rows of a report's data source and member.</summary>
        public static IList Rows(object source, string member)
        {
            source = Unwrap(source);
            if (string.IsNullOrEmpty(member)) return ToList(source);
            var v = Path(source, member, out var found);
            return found ? ToList(v) : ToList(source);
        }

        /// <summary>Rows of a detail report band under the current row of its parent.</summary>
        public static DataScope DetailScope(DetailReportBand band, DataScope parent) => ChildScope(band.DataSource, band.DataMember, parent);

        /// <summary>
        /// Rows for a nested data member: with no own data source, the member is looked up from the parent's
        /// current row outward (a relation or list property); with no member either, the parent's current row
        /// is printed once.
        /// </summary>
        public static DataScope ChildScope(object dataSource, string dataMember, DataScope parent)
        {
            var member = dataMember ?? "";
            var scope = new DataScope { Parent = parent, Member = member };
            var source = Unwrap(dataSource);
            var parentRoot = parent?.Root;
            if (source == null || ReferenceEquals(source, parentRoot))
            {
                scope.Root = parentRoot;
                if (member.Length == 0)
                {
                    scope.Rows = new List<object> { parent?.Current };
                    scope.Member = parent?.Member ?? "";
                    return scope;
                }
                for (var p = parent; p != null; p = p.Parent)
                {
                    var rel = StripMember(member, p.Member);
                    if (rel.Length == 0) continue;
                    var v = Path(p.Current, rel, out var found);
                    if (found) { scope.Rows = ToList(v); return scope; }
                }
                scope.Rows = parentRoot == null ? new List<object>() : Rows(parentRoot, member);
            }
            else
            {
                scope.Root = source;
                scope.Rows = Rows(source, member);
            }
            return scope;
        }
    }

    // ---------------- expressions ----------------
    internal class EvalContext
    {
        public DataScope Scope;
        public XtraReport Report;
        public object CurrentValue;
        public Parameter FindParameter(string name)
        {
            for (XRControl r = Report; r != null; r = r.Parent)
                if (r is XtraReport rep) { var p = rep.Parameters[name]; if (p != null) return p; }
            return OuterReports?.Select(o => o.Parameters[name]).FirstOrDefault(p => p != null);
        }
        public List<XtraReport> OuterReports;
        public Dictionary<string, object> Extra;
    }

    internal abstract class Node { public abstract object Eval(EvalContext c); }

    internal class Const : Node { public object V; public override object Eval(EvalContext c) => V; }
    internal class Field : Node { public string Name; public override object Eval(EvalContext c) => DataNav.GetField(c.Scope, Name); }
    internal class Param : Node
    {
        public string Name;
        public override object Eval(EvalContext c)
        {
            if (Name.Length == 0) return c.CurrentValue;
            if (c.Extra != null && c.Extra.TryGetValue(Name, out var v)) return v;
            return c.FindParameter(Name)?.Value;
        }
    }
    internal class Unary : Node
    {
        public string Op; public Node A;
        public override object Eval(EvalContext c)
        {
            var v = A.Eval(c);
            if (Op == "not") return !Ops.Bool(v);
            if (Op == "-") return -Ops.Num(v);
            return v;
        }
    }
    internal class Binary : Node
    {
        public string Op; public Node A, B;
        public override object Eval(EvalContext c)
        {
            if (Op == "and") return Ops.Bool(A.Eval(c)) && Ops.Bool(B.Eval(c));
            if (Op == "or") return Ops.Bool(A.Eval(c)) || Ops.Bool(B.Eval(c));
            var a = A.Eval(c); var b = B.Eval(c);
            switch (Op)
            {
                // All arithmetic here runs in double through Ops.Num, so decimal or integer
                // operands give a double result. The DevExpress criteria evaluator keeps the
                // operand type, for example decimal plus decimal stays decimal.
                case "+":
                    if (a is string || b is string) return Ops.Str(a) + Ops.Str(b);
                    if (Ops.IsNull(a) || Ops.IsNull(b)) return null;
                    return Ops.Num(a) + Ops.Num(b);
                case "-": return Ops.IsNull(a) || Ops.IsNull(b) ? null : (object)(Ops.Num(a) - Ops.Num(b));
                case "*": return Ops.IsNull(a) || Ops.IsNull(b) ? null : (object)(Ops.Num(a) * Ops.Num(b));
                case "/": return Ops.IsNull(a) || Ops.IsNull(b) ? null : (object)(Ops.Num(a) / Ops.Num(b));
                case "%": return Ops.IsNull(a) || Ops.IsNull(b) ? null : (object)(Ops.Num(a) % Ops.Num(b));
                case "==": return Ops.Compare(a, b) == 0;
                case "!=": return Ops.Compare(a, b) != 0;
                case "<": return Ops.Compare(a, b) < 0;
                case ">": return Ops.Compare(a, b) > 0;
                case "<=": return Ops.Compare(a, b) <= 0;
                case ">=": return Ops.Compare(a, b) >= 0;
            }
            throw new InvalidOperationException("Operator " + Op);
        }
    }
    internal class Call : Node
    {
        public string Name; public List<Node> Args = new List<Node>();
        object Arg(EvalContext c, int i) => i < Args.Count ? Args[i].Eval(c) : null;
        public override object Eval(EvalContext c)
        {
            switch (Name.ToLowerInvariant())
            {
                case "iif":
                    for (int i = 0; i + 1 < Args.Count; i += 2) if (Ops.Bool(Args[i].Eval(c))) return Args[i + 1].Eval(c);
                    return Args.Count % 2 == 1 ? Args[Args.Count - 1].Eval(c) : null;
                case "isnull": return Args.Count == 1 ? (object)Ops.IsNull(Arg(c, 0)) : (Ops.IsNull(Arg(c, 0)) ? Arg(c, 1) : Arg(c, 0));
                case "isnullorempty": { var v = Arg(c, 0); return Ops.IsNull(v) || Ops.Str(v).Length == 0; }
                case "len": { var v = Arg(c, 0); return Ops.IsNull(v) ? null : (object)Ops.Str(v).Length; }
                case "substring":
                    {
                        var s = Ops.Str(Arg(c, 0)); int start = (int)Ops.Num(Arg(c, 1));
                        if (start >= s.Length) return "";
                        if (Args.Count < 3) return s.Substring(Math.Max(0, start));
                        int len = (int)Ops.Num(Arg(c, 2));
                        return s.Substring(Math.Max(0, start), Math.Max(0, Math.Min(len, s.Length - start)));
                    }
                case "tostr": return Ops.Str(Arg(c, 0));
                case "trim": return Ops.Str(Arg(c, 0)).Trim();
                case "upper": return Ops.Str(Arg(c, 0)).ToUpper();
                case "lower": return Ops.Str(Arg(c, 0)).ToLower();
                case "concat": return string.Concat(Args.Select(a => Ops.Str(a.Eval(c))));
                case "contains": return Ops.Str(Arg(c, 0)).Contains(Ops.Str(Arg(c, 1)));
                case "startswith": return Ops.Str(Arg(c, 0)).StartsWith(Ops.Str(Arg(c, 1)));
                case "endswith": return Ops.Str(Arg(c, 0)).EndsWith(Ops.Str(Arg(c, 1)));
                case "replace": return Ops.Str(Arg(c, 0)).Replace(Ops.Str(Arg(c, 1)), Ops.Str(Arg(c, 2)));
                case "formatstring": return string.Format(Ops.Str(Arg(c, 0)), Args.Skip(1).Select(a => a.Eval(c)).ToArray());
                case "now": return DateTime.Now;
                case "today": return DateTime.Today;
                case "abs": return Math.Abs(Ops.Num(Arg(c, 0)));
                case "round": return Math.Round(Ops.Num(Arg(c, 0)), Args.Count > 1 ? (int)Ops.Num(Arg(c, 1)) : 0);
                case "todouble": case "todecimal": case "tofloat": return Ops.Num(Arg(c, 0));
                // ToInt gives a long here, the same as ToLong. In DevExpress, ToInt gives an int.
                case "toint": case "tolong": return (long)Ops.Num(Arg(c, 0));
                case "sumsum": case "sumcount": case "sumavg": case "summax": case "summin":
                case "sum": case "count": case "avg": case "max": case "min":
                    return Aggregate(Name.ToLowerInvariant().Replace("sum", "") is var f && f.Length == 0 ? "sum" : f, c);
            }
            // Only the functions named in the cases above are known. Other functions of the
            // DevExpress criteria language, such as GetYear or AddDays, throw here, and
            // ApplyBindings then leaves the property unchanged.
            throw new InvalidOperationException("Unknown function " + Name);
        }
        object Aggregate(string func, EvalContext c)
        {
            var scope = c.Scope;
            if (scope == null) return null;
            var vals = new List<object>();
            int i = Math.Max(0, scope.GroupStart);
            foreach (var _ in scope.GroupRows)
            {
                var sub = new EvalContext { Scope = scope.At(i++), Report = c.Report, OuterReports = c.OuterReports };
                vals.Add(Args.Count > 0 ? Args[0].Eval(sub) : null);
            }
            var nums = vals.Where(v => !Ops.IsNull(v)).Select(Ops.Num).ToList();
            switch (func)
            {
                case "count": return vals.Count;
                case "avg": return nums.Count == 0 ? null : (object)nums.Average();
                case "max": return nums.Count == 0 ? null : (object)nums.Max();
                case "min": return nums.Count == 0 ? null : (object)nums.Min();
                default: return nums.Sum();
            }
        }
    }

    internal static class Ops
    {
        public static bool IsNull(object v) => v == null || v is DBNull;
        public static string Str(object v) => IsNull(v) ? "" : Convert.ToString(v, CultureInfo.CurrentCulture);
        public static double Num(object v)
        {
            if (IsNull(v)) return 0;
            if (v is bool b) return b ? 1 : 0;
            if (v is string s) return double.TryParse(s, NumberStyles.Any, CultureInfo.CurrentCulture, out var d) || double.TryParse(s, NumberStyles.Any, CultureInfo.InvariantCulture, out d) ? d : 0;
            try { return Convert.ToDouble(v, CultureInfo.CurrentCulture); } catch (Exception) { return 0; }
        }
        public static bool Bool(object v)
        {
            if (IsNull(v)) return false;
            if (v is bool b) return b;
            if (v is string s) return bool.TryParse(s, out var r) ? r : s.Length > 0 && s != "0";
            try { return Convert.ToDouble(v) != 0; } catch (Exception) { return true; }
        }
        static bool IsNumber(object v) => v is byte || v is short || v is int || v is long || v is float || v is double || v is decimal || v is sbyte || v is ushort || v is uint || v is ulong;
        public static int Compare(object a, object b)
        {
            bool na = IsNull(a), nb = IsNull(b);
            if (na || nb)
            {
                // null equals null and the empty string
                if (na && nb) return 0;
                var other = na ? b : a;
                if (other is string s && s.Length == 0) return 0;
                return na ? -1 : 1;
            }
            if (a is bool || b is bool) return Bool(a).CompareTo(Bool(b));
            if (IsNumber(a) || IsNumber(b)) return Num(a).CompareTo(Num(b));
            if (a is DateTime da && b is DateTime db) return da.CompareTo(db);
            return string.Compare(Str(a), Str(b), StringComparison.CurrentCulture);
        }
    }

    internal class Parser
    {
        static readonly Dictionary<string, Node> cache = new Dictionary<string, Node>();
        readonly string s; int p;
        Parser(string s) { this.s = s; }

        public static Node Parse(string expr)
        {
            lock (cache)
            {
                if (cache.TryGetValue(expr, out var n)) return n;
                var parser = new Parser(expr);
                n = parser.ParseOr();
                parser.Ws();
                // The In, Between, Like and Is Null operators of the DevExpress criteria language
                // are not parsed here. An expression using them stops after its first operand and
                // throws FormatException.
                if (parser.p < expr.Length) throw new FormatException("Unexpected '" + expr.Substring(parser.p) + "' in " + expr);
                cache[expr] = n;
                return n;
            }
        }

        void Ws() { while (p < s.Length && char.IsWhiteSpace(s[p])) p++; }
        bool Take(string tok, bool word = false)
        {
            Ws();
            if (string.Compare(s, p, tok, 0, tok.Length, StringComparison.OrdinalIgnoreCase) != 0) return false;
            if (word && p + tok.Length < s.Length && (char.IsLetterOrDigit(s[p + tok.Length]) || s[p + tok.Length] == '_')) return false;
            p += tok.Length; return true;
        }
        Node ParseOr()
        {
            var a = ParseAnd();
            while (Take("||") || Take("or", true)) a = new Binary { Op = "or", A = a, B = ParseAnd() };
            return a;
        }
        Node ParseAnd()
        {
            var a = ParseNot();
            while (Take("&&") || Take("and", true)) a = new Binary { Op = "and", A = a, B = ParseNot() };
            return a;
        }
        Node ParseNot()
        {
            if (Take("not", true) || (Peek('!') && !PeekStr("!="))) { if (s[p] == '!') p++; return new Unary { Op = "not", A = ParseNot() }; }
            return ParseCmp();
        }
        bool Peek(char ch) { Ws(); return p < s.Length && s[p] == ch; }
        bool PeekStr(string t) { Ws(); return string.Compare(s, p, t, 0, t.Length, StringComparison.Ordinal) == 0; }
        Node ParseCmp()
        {
            var a = ParseAdd();
            while (true)
            {
                string op = Take("==") ? "==" : Take("!=") ? "!=" : Take("<>") ? "!=" : Take("<=") ? "<=" : Take(">=") ? ">=" :
                            Take("<") ? "<" : Take(">") ? ">" : Take("=") ? "==" : null;
                if (op == null) return a;
                a = new Binary { Op = op, A = a, B = ParseAdd() };
            }
        }
        Node ParseAdd()
        {
            var a = ParseMul();
            while (true)
            {
                string op = Take("+") ? "+" : Take("-") ? "-" : null;
                if (op == null) return a;
                a = new Binary { Op = op, A = a, B = ParseMul() };
            }
        }
        Node ParseMul()
        {
            var a = ParseUnary();
            while (true)
            {
                string op = Take("*") ? "*" : Take("/") ? "/" : Take("%") ? "%" : null;
                if (op == null) return a;
                a = new Binary { Op = op, A = a, B = ParseUnary() };
            }
        }
        Node ParseUnary()
        {
            if (Take("-")) return new Unary { Op = "-", A = ParseUnary() };
            if (Take("+")) return ParseUnary();
            return ParsePrimary();
        }
        Node ParsePrimary()
        {
            Ws();
            if (p >= s.Length) throw new FormatException("Unexpected end of " + s);
            char ch = s[p];
            if (ch == '(') { p++; var n = ParseOr(); if (!Take(")")) throw new FormatException("Missing ) in " + s); return n; }
            if (ch == '\'')
            {
                var sb = new System.Text.StringBuilder(); p++;
                while (p < s.Length)
                {
                    if (s[p] == '\'') { if (p + 1 < s.Length && s[p + 1] == '\'') { sb.Append('\''); p += 2; continue; } p++; break; }
                    sb.Append(s[p++]);
                }
                return new Const { V = sb.ToString() };
            }
            if (ch == '#')
            {
                int end = s.IndexOf('#', p + 1);
                var d = DateTime.Parse(s.Substring(p + 1, end - p - 1), CultureInfo.InvariantCulture); p = end + 1;
                return new Const { V = d };
            }
            if (ch == '[')
            {
                var name = new System.Text.StringBuilder();
                while (Peek('['))
                {
                    int end = s.IndexOf(']', p);
                    if (name.Length > 0) name.Append('.');
                    name.Append(s.Substring(p + 1, end - p - 1)); p = end + 1;
                    if (PeekStr(".[")) { Ws(); p++; continue; }
                    break;
                }
                // A field written as [Parameters.Name] stays a plain field lookup here and usually
                // gives null. DevExpress reports read that form as the report parameter of that
                // name.
                return new Field { Name = name.ToString() };
            }
            if (ch == '?')
            {
                p++; int st = p;
                while (p < s.Length && (char.IsLetterOrDigit(s[p]) || s[p] == '_' || s[p] == '.')) p++;
                return new Param { Name = s.Substring(st, p - st) };
            }
            if (char.IsDigit(ch) || ch == '.')
            {
                int st = p;
                while (p < s.Length && (char.IsDigit(s[p]) || s[p] == '.')) p++;
                var txt = s.Substring(st, p - st);
                while (p < s.Length && char.IsLetter(s[p])) p++; // type suffixes (m, f, d)
                if (txt.Contains('.')) return new Const { V = double.Parse(txt, CultureInfo.InvariantCulture) };
                return new Const { V = long.Parse(txt, CultureInfo.InvariantCulture) is long l && l <= int.MaxValue ? (object)(int)l : l };
            }
            if (char.IsLetter(ch) || ch == '_')
            {
                int st = p;
                while (p < s.Length && (char.IsLetterOrDigit(s[p]) || s[p] == '_')) p++;
                var id = s.Substring(st, p - st);
                if (id.Equals("true", StringComparison.OrdinalIgnoreCase)) return new Const { V = true };
                if (id.Equals("false", StringComparison.OrdinalIgnoreCase)) return new Const { V = false };
                if (id.Equals("null", StringComparison.OrdinalIgnoreCase)) return new Const { V = null };
                if (Take("("))
                {
                    var call = new Call { Name = id };
                    if (!Take(")"))
                    {
                        do call.Args.Add(ParseOr()); while (Take(","));
                        if (!Take(")")) throw new FormatException("Missing ) in " + s);
                    }
                    return call;
                }
                return new Field { Name = id };
            }
            throw new FormatException("Unexpected '" + ch + "' in " + s);
        }
    }

    // ---------------- layout ----------------
    /// <summary>A horizontal slice of output: bricks relative to its own top, and its height (points).</summary>
    internal class Chunk
    {
        public float Height;
        public List<Brick> Bricks = new List<Brick>();
        public bool BreakBefore, BreakAfter;
        public Band RepeatBand; public DataScope RepeatScope;
    }

    internal static class Layout
    {
        public static void CreateDocument(XtraReport report)
        {
            var ps = report.PrintingSystem;
            ps.ClearContent();
            var pager = new Pager(report);
            pager.Run();
            int i = 0;
            foreach (var pg in ps.Pages) { pg.Origin = ps.Pages; pg.OriginIndex = i++; pg.OriginCount = ps.Pages.Count; pg.AssignWatermarkFrom(report.Watermark); }
        }

        /// <summary>Applies expression bindings and data bindings of a control for the current row.</summary>
        public static void ApplyBindings(XRControl c, EvalContext ctx)
        {
            foreach (var b in c.ExpressionBindings)
            {
                // Only bindings for the BeforePrint event (or with no event name) are evaluated.
                // DevExpress also evaluates PrintOnPage bindings once the page is known; here
                // those are skipped and the property keeps its value.
                if (string.IsNullOrEmpty(b.Expression) || !string.Equals(b.EventName ?? "BeforePrint", "BeforePrint", StringComparison.OrdinalIgnoreCase)) continue;
                object v;
                ctx.CurrentValue = GetProperty(c, b.PropertyName);
                // Any running summary, Page included, is taken over the current scope's GroupRows.
                // DevExpress resets a Page summary on each page, which this stub does not do.
                if (c is XRLabel lbl && lbl.Summary != null && lbl.Summary.Running != SummaryRunning.None && string.Equals(b.PropertyName, "Text", StringComparison.OrdinalIgnoreCase))
                {
                    var agg = new Call { Name = lbl.Summary.Func == SummaryFunc.Count ? "count" : lbl.Summary.Func == SummaryFunc.Avg ? "avg" : lbl.Summary.Func == SummaryFunc.Max ? "max" : lbl.Summary.Func == SummaryFunc.Min ? "min" : "sum" };
                    agg.Args.Add(Parser.Parse(b.Expression));
                    v = agg.Eval(ctx);
                }
                else
                {
                    try { v = Parser.Parse(b.Expression).Eval(ctx); }
                    catch (Exception ex) when (ex is FormatException || ex is InvalidOperationException)
                    {
                        // an expression this engine cannot read leaves the property as it is
                        System.Diagnostics.Debug.WriteLine("Expression '" + b.Expression + "' of " + c.Name + ": " + ex.Message);
                        continue;
                    }
                }
                SetProperty(c, b.PropertyName, v, c.TextFormatString);
            }
            foreach (var b in c.DataBindings)
            {
                object v = b.Parameter != null ? b.Parameter.Value
                    : b.DataSource != null ? DataNav.Path(DataNav.ToList(b.DataSource).Cast<object>().Skip(ctx.Scope?.Index ?? 0).FirstOrDefault(), b.DataMember, out _)
                    : DataNav.GetField(ctx.Scope, b.DataMember);
                SetProperty(c, b.PropertyName, v, b.FormatString ?? c.TextFormatString);
            }
        }

        static object GetProperty(XRControl c, string name)
        {
            var p = TypeDescriptor.GetProperties(c).Find(name ?? "", true);
            try { return p?.GetValue(c); } catch (Exception) { return null; }
        }

        public static string FormatValue(object v, string format)
        {
            if (Ops.IsNull(v)) return "";
            if (string.IsNullOrEmpty(format)) return Convert.ToString(v, CultureInfo.CurrentCulture);
            if (format.Contains("{0")) { try { return string.Format(CultureInfo.CurrentCulture, format, v); } catch (FormatException) { return Convert.ToString(v); } }
            return v is IFormattable f ? f.ToString(format, CultureInfo.CurrentCulture) : Convert.ToString(v);
        }

        public static void SetProperty(XRControl c, string name, object v, string format)
        {
            switch ((name ?? "").ToLowerInvariant())
            {
                case "text":
                    if (c is XRLabel l) l.Value = v;
                    c.Text = FormatValue(v, format); return;
                case "visible": c.Visible = Ops.Bool(v); return;
                case "imagesource":
                case "image":
                    var img = ToImage(v);
                    if (c is XRPictureBox pb) pb.Image = img; else if (c is XRLabel lb) lb.Image = img;
                    return;
                case "checkboxstate":
                case "checked":
                    if (c is XRCheckBox cb) cb.CheckState = Ops.IsNull(v) ? System.Windows.Forms.CheckState.Indeterminate : v is System.Windows.Forms.CheckState cs ? cs : Ops.Bool(v) ? System.Windows.Forms.CheckState.Checked : System.Windows.Forms.CheckState.Unchecked;
                    return;
                case "forecolor": c.ForeColor = ToColor(v, c.ForeColor); return;
                case "backcolor": c.BackColor = ToColor(v, c.BackColor); return;
                case "bordercolor": c.BorderColor = ToColor(v, c.BorderColor); return;
                case "tag": c.Tag = v; return;
            }
            var p = TypeDescriptor.GetProperties(c).Find(name ?? "", true);
            if (p == null || p.IsReadOnly) return;
            try { p.SetValue(c, v == null || p.PropertyType.IsInstanceOfType(v) ? v : Convert.ChangeType(v, p.PropertyType, CultureInfo.CurrentCulture)); } catch (Exception) { }
        }

        static Color ToColor(object v, Color fallback)
        {
            if (v is Color col) return col;
            var s = Ops.Str(v);
            if (s.Length == 0) return fallback;
            try { return ColorTranslator.FromHtml(s); } catch (Exception) { return Color.FromName(s); }
        }

        public static Image ToImage(object v)
        {
            switch (v)
            {
                case null: return null;
                case DBNull _: return null;
                case Image i: return i;
                case DevExpress.XtraPrinting.Drawing.ImageSource src: return src.Image;
                case byte[] bytes: try { return Image.FromStream(new System.IO.MemoryStream(bytes)); } catch (Exception) { return null; }
                case string path: try { return System.IO.File.Exists(path) ? Image.FromFile(path) : null; } catch (Exception) { return null; }
            }
            return null;
        }
    }

    /// <summary>Turns one report (or detail report / subreport) into chunks, row by row and band by band.</summary>
    internal class Flow
    {
        readonly XtraReport report;
        readonly float k; // points per report unit
        readonly float originX;
        readonly Action<Chunk> emit;
        readonly List<XtraReport> outer;
        public Flow(XtraReport report, float originX, Action<Chunk> emit, List<XtraReport> outerReports)
        {
            this.report = report; k = 72f / report.Dpi; this.originX = originX; this.emit = emit; outer = outerReports ?? new List<XtraReport>();
        }
        public float K => k;

        EvalContext Ctx(DataScope s) => new EvalContext { Scope = s, Report = report, OuterReports = outer };

        public DataScope RootScope()
        {
            var root = DataNav.Unwrap(report.DataSource);
            var scope = new DataScope { Root = root, Member = report.DataMember ?? "" };
            scope.Rows = root == null ? new List<object> { null } : DataNav.Rows(root, report.DataMember);
            return scope;
        }

        public void RunBody(XtraReportBase rb, DataScope scope)
        {
            rb.CurrentScope = scope;
            var bands = rb.Bands.OfType<Band>().ToList();
            var headers = bands.OfType<GroupHeaderBand>().OrderBy(b => b.Level).ToList();
            var footers = bands.OfType<GroupFooterBand>().OrderBy(b => b.Level).ToList();
            var detail = bands.OfType<DetailBand>().FirstOrDefault();
            var details = bands.OfType<DetailReportBand>().OrderBy(b => b.Level).ToList();

            // sort rows by group fields, then by the detail's sort fields
            var keys = headers.SelectMany(h => h.GroupFields).Concat(detail?.SortFields ?? Enumerable.Empty<GroupField>())
                .Where(g => g.SortOrder != XRColumnSortOrder.None).ToList();
            if (keys.Count > 0 && scope.Rows.Count > 1)
            {
                var order = Enumerable.Range(0, scope.Rows.Count).ToList();
                order.Sort((x, y) =>
                {
                    foreach (var g in keys)
                    {
                        int c = Ops.Compare(DataNav.GetField(scope.At(x), g.FieldName), DataNav.GetField(scope.At(y), g.FieldName));
                        if (c != 0) return g.SortOrder == XRColumnSortOrder.Descending ? -c : c;
                    }
                    return x.CompareTo(y);
                });
                var sorted = order.Select(i => scope.Rows[i]).ToList();
                scope.Rows = sorted;
            }

            scope.Index = 0; scope.GroupStart = 0; scope.GroupEnd = scope.Rows.Count;
            PrintBand(bands.OfType<ReportHeaderBand>().FirstOrDefault(), scope);
            int n = scope.Rows.Count;
            var groupStarts = new int[headers.Count];
            for (int i = 0; i < n; i++)
            {
                scope.Index = i;
                int changed = headers.Count;
                for (int h = 0; h < headers.Count; h++)
                    if (i == 0 || !SameGroup(scope, i - 1, i, headers, h)) { changed = h; break; }
                for (int h = changed; h < headers.Count; h++)
                {
                    groupStarts[h] = i;
                    var gs = scope.At(i); gs.GroupStart = i; gs.GroupEnd = GroupEnd(scope, i, headers, h);
                    rb.CurrentScope = gs;
                    PrintBand(headers[h], gs, headers[h].RepeatEveryPage);
                }
                rb.CurrentScope = scope;
                PrintBand(detail, scope);
                foreach (var d in details)
                {
                    var ds = DataNav.DetailScope(d, scope);
                    if (!d.Visible || !RaiseBefore(d, ds)) continue;
                    if (d.PageBreak == PageBreak.BeforeBand || (d.PageBreak == PageBreak.BeforeBandExceptFirstEntry && i > 0)) emit(new Chunk { BreakBefore = true });
                    RunBody(d, ds);
                    if (d.PageBreak == PageBreak.AfterBand) emit(new Chunk { BreakAfter = true });
                    d.OnAfterPrint(EventArgs.Empty);
                    rb.CurrentScope = scope;
                }
                for (int h = headers.Count - 1; h >= 0; h--)
                {
                    bool last = i == n - 1 || !SameGroup(scope, i, i + 1, headers, h);
                    if (!last) continue;
                    var footer = footers.FirstOrDefault(f => f.Level == headers[h].Level) ?? (footers.Count == headers.Count ? footers[h] : null);
                    var gs = scope.At(i); gs.GroupStart = groupStarts[h]; gs.GroupEnd = i + 1;
                    rb.CurrentScope = gs;
                    PrintBand(footer, gs);
                    rb.CurrentScope = scope;
                }
            }
            if (headers.Count == 0 && footers.Count > 0 && n > 0)
            {
                var gs = scope.At(n - 1); gs.GroupStart = 0; gs.GroupEnd = n;
                foreach (var f in footers) PrintBand(f, gs);
            }
            scope.Index = Math.Max(0, n - 1); scope.GroupStart = 0; scope.GroupEnd = n;
            PrintBand(bands.OfType<ReportFooterBand>().FirstOrDefault(), scope);
        }

        bool SameGroup(DataScope s, int a, int b, List<GroupHeaderBand> headers, int upTo)
        {
            for (int h = 0; h <= upTo; h++)
                foreach (var g in headers[h].GroupFields)
                    if (Ops.Compare(DataNav.GetField(s.At(a), g.FieldName), DataNav.GetField(s.At(b), g.FieldName)) != 0) return false;
            return true;
        }
        int GroupEnd(DataScope s, int start, List<GroupHeaderBand> headers, int h)
        {
            int e = start + 1;
            while (e < s.Rows.Count && SameGroup(s, start, e, headers, h)) e++;
            return e;
        }

        bool RaiseBefore(XRControl c, DataScope scope)
        {
            Layout.ApplyBindings(c, Ctx(scope));
            if (c.FormattingRules.Count > 0) ApplyRules(c, scope);
            var e = new PrintOnPageEventArgs();
            c.OnBeforePrint(e);
            return !e.Cancel && c.Visible;
        }

        /// <summary>Formatting rules: a rule whose condition holds sets its formatting; otherwise the control's own values come back.</summary>
        void ApplyRules(XRControl c, DataScope scope)
        {
            if (c.RuleOriginals == null)
                c.RuleOriginals = new Dictionary<string, object> { { "BackColor", c.BackColor }, { "ForeColor", c.ForeColor }, { "Font", c.Font }, { "Visible", c.Visible } };
            c.BackColor = (Color)c.RuleOriginals["BackColor"]; c.ForeColor = (Color)c.RuleOriginals["ForeColor"];
            c.Font = (DevExpress.Drawing.DXFont)c.RuleOriginals["Font"]; c.Visible = (bool)c.RuleOriginals["Visible"];
            foreach (var rule in c.FormattingRules)
            {
                if (string.IsNullOrWhiteSpace(rule.Condition)) continue;
                var ruleScope = scope;
                if (!string.IsNullOrEmpty(rule.DataMember) && rule.DataMember != scope.Member)
                {
                    var rows = DataNav.Path(scope.Current, rule.DataMember.Substring(rule.DataMember.LastIndexOf('.') + 1), out var found);
                    if (found && rows != null && !(rows is string) && rows is System.Collections.IEnumerable) ruleScope = new DataScope { Rows = DataNav.ToList(rows), Parent = scope, Root = scope.Root, Member = rule.DataMember, GroupEnd = int.MaxValue };
                }
                bool hit;
                try { hit = Ops.Bool(Parser.Parse(rule.Condition).Eval(Ctx(ruleScope))); } catch (Exception) { hit = false; }
                if (!hit) continue;
                var f = rule.Formatting;
                if (!f.BackColor.IsEmpty) c.BackColor = f.BackColor;
                if (!f.ForeColor.IsEmpty) c.ForeColor = f.ForeColor;
                if (f.Font != null) c.Font = f.Font;
                if (f.Visible != DevExpress.Utils.DefaultBoolean.Default) c.Visible = f.Visible == DevExpress.Utils.DefaultBoolean.True;
            }
        }

        public void PrintBand(Band band, DataScope scope, bool repeat = false)
        {
            if (band == null || !band.Visible) return;
            if (!RaiseBefore(band, scope)) return;
            var chunks = RenderBand(band, scope);
            var styleName = scope.Index % 2 == 0 ? band.OddStyleName : band.EvenStyleName;
            var style = string.IsNullOrEmpty(styleName) ? null : report.StyleSheet[styleName];
            var back = style != null && !style.BackColor.IsEmpty ? style.BackColor : band.BackColor;
            if (back.A > 0)
                foreach (var ch in chunks)
                    ch.Bricks.Insert(0, new VisualBrick { BackColor = back, Rect = new RectangleF(originX, 0, (report.PageWidth - report.Margins.Left - report.Margins.Right) * k, ch.Height) });
            if (chunks.Count > 0)
            {
                chunks[0].BreakBefore = band.PageBreak == PageBreak.BeforeBand || (band.PageBreak == PageBreak.BeforeBandExceptFirstEntry && scope.Index > 0);
                chunks[chunks.Count - 1].BreakAfter = band.PageBreak == PageBreak.AfterBand || (band.PageBreak == PageBreak.AfterBandExceptLastEntry && scope.Index < scope.Rows.Count - 1);
                if (repeat) { chunks[0].RepeatBand = band; chunks[0].RepeatScope = scope.At(scope.Index); }
            }
            foreach (var c in chunks) emit(c);
            band.OnAfterPrint(EventArgs.Empty);
        }

        /// <summary>A band's output: its controls, with subreports printed in place between the slices above and below them.</summary>
        public List<Chunk> RenderBand(Band band, DataScope scope)
        {
            var result = new List<Chunk>();
            var subs = band.Controls.OfType<XRSubreport>().OrderBy(s => s.TopF).ToList();
            if (subs.Count == 0)
            {
                var ch = new Chunk();
                ch.Height = RenderControls(band.Controls.ToList(), originX, 0, band.HeightF * k, scope, ch.Bricks);
                result.Add(ch);
                return result;
            }
            float cut = 0;
            var rest = band.Controls.Where(c => !(c is XRSubreport)).ToList();
            foreach (var sr in subs)
            {
                var above = rest.Where(c => c.TopF < sr.TopF).ToList();
                rest = rest.Except(above).ToList();
                var ch = new Chunk();
                var moved = above.Select(c => c).ToList();
                ch.Height = RenderControls(moved, originX, -cut * k, (sr.TopF - cut) * k, scope, ch.Bricks);
                if (ch.Height > 0 || ch.Bricks.Count > 0) result.Add(ch);
                result.AddRange(RenderSubreport(sr, scope));
                cut = sr.BottomF;
            }
            var tail = new Chunk();
            tail.Height = RenderControls(rest, originX, -cut * k, Math.Max(0, band.HeightF - cut) * k, scope, tail.Bricks);
            if (tail.Height > 0 || tail.Bricks.Count > 0) result.Add(tail);
            return result;
        }

        List<Chunk> RenderSubreport(XRSubreport sr, DataScope scope)
        {
            var list = new List<Chunk>();
            if (!RaiseBefore(sr, scope) || sr.ReportSource == null) return list;
            var sub = sr.ReportSource;
            foreach (var pb in sr.ParameterBindings)
            {
                var p = sub.Parameters[pb.ParameterName];
                if (p == null) continue;
                p.Value = pb.Parameter != null ? pb.Parameter.Value : DataNav.GetField(scope, pb.DataMember);
            }
            var outerList = new List<XtraReport>(outer) { report };
            var flow = new Flow(sub, originX + sr.LeftF * k, list.Add, outerList);
            var subScope = sub.DataSource == null ? DataNav.ChildScope(null, sub.DataMember, scope) : flow.RootScope();
            if (sub.DataSource != null) subScope.Parent = scope;
            var e = new PrintOnPageEventArgs();
            sub.OnBeforePrint(e);
            if (e.Cancel) return list;
            flow.RunBody(sub, subScope);
            sub.OnAfterPrint(EventArgs.Empty);
            sr.OnAfterPrint(EventArgs.Empty);
            return list;
        }

        /// <summary>Renders controls laid out in a container; returns the container's grown height (points).</summary>
        public float RenderControls(List<XRControl> controls, float x0, float y0, float baseHeight, DataScope scope, List<Brick> output, float frameTop = 0)
        {
            var items = controls.OrderBy(c => c.TopF).ThenBy(c => c.LeftF).ToList();
            var shift = new Dictionary<XRControl, float>();
            var grown = new Dictionary<XRControl, float>();
            float maxBottom = frameTop + baseHeight;
            foreach (var c in items)
            {
                float top = y0 + c.TopF * k;
                float s = 0;
                foreach (var a in items)
                {
                    if (a == c || !grown.ContainsKey(a)) continue;
                    if (a.BottomF <= c.TopF + 0.01f) s = Math.Max(s, shift[a] + grown[a]);
                }
                shift[c] = s;
                var bricks = new List<Brick>();
                float h = RenderControl(c, x0 + c.LeftF * k, top + s, scope, bricks);
                float delta = h < 0 ? 0 : h - c.HeightF * k;
                if (h < 0) { delta = c.CanShrink ? -c.HeightF * k : 0; }
                grown[c] = delta;
                output.AddRange(bricks);
                if (delta > 0 || s > 0) maxBottom = Math.Max(maxBottom, top + s + c.HeightF * k + delta);
            }
            return maxBottom - frameTop;
        }

        /// <summary>Renders one control at (x, y) points; returns its height in points, or -1 when it printed nothing.</summary>
        float RenderControl(XRControl c, float x, float y, DataScope scope, List<Brick> output)
        {
            if (!c.Visible) return -1;
            if (!RaiseBefore(c, scope)) return -1;
            float w = c.WidthF * k, h = c.HeightF * k;
            var rect = new RectangleF(x, y, w, h);
            switch (c)
            {
                case XRTable t: return RenderTable(t, x, y, scope, output);
                case XRSubreport sr:
                    {
                        float yy = y;
                        foreach (var ch in RenderSubreport(sr, scope))
                        {
                            foreach (var b in ch.Bricks) output.Add(b.Offset(0, yy));
                            yy += ch.Height;
                        }
                        c.OnAfterPrint(EventArgs.Empty);
                        return Math.Max(h, yy - y);
                    }
                case XRPanel p:
                    {
                        var frame = Frame(c, rect);
                        output.Add(frame);
                        var inner = new List<Brick>();
                        float ph = RenderControls(p.Controls.ToList(), x, y, h, scope, inner, y);
                        if (!p.CanGrow) ph = h;
                        frame.Rect = new RectangleF(x, y, w, ph);
                        output.AddRange(inner);
                        c.OnAfterPrint(EventArgs.Empty);
                        return ph;
                    }
                case XRLine line:
                    {
                        var lb = new LineBrick { ForeColor = c.ForeColor, LineWidth = line.LineWidth, LineStyle = line.LineStyle, Rect = rect };
                        switch (line.LineDirection)
                        {
                            case LineDirection.Vertical: lb.P1 = new PointF(x + w / 2, y); lb.P2 = new PointF(x + w / 2, y + h); break;
                            case LineDirection.Slant: lb.P1 = new PointF(x, y + h); lb.P2 = new PointF(x + w, y); break;
                            case LineDirection.BackSlant: lb.P1 = new PointF(x, y); lb.P2 = new PointF(x + w, y + h); break;
                            default: lb.P1 = new PointF(x, y + h / 2); lb.P2 = new PointF(x + w, y + h / 2); break;
                        }
                        if (c.BackColor.A > 0) output.Add(new VisualBrick { BackColor = c.BackColor, Rect = rect });
                        output.Add(lb);
                        c.OnAfterPrint(EventArgs.Empty);
                        return h;
                    }
                case XRPictureBox pic:
                    output.Add(new ImageBrick { Image = pic.Image, SizeMode = pic.Sizing, Rect = rect, BackColor = c.BackColor, Sides = c.Borders, BorderColor = c.BorderColor, BorderWidth = c.BorderWidth });
                    c.OnAfterPrint(EventArgs.Empty);
                    return h;
                case XRShape shape:
                    output.Add(new ShapeBrick { Rect = rect, FillColor = shape.FillColor, ForeColor = c.ForeColor, LineWidth = shape.LineWidth, Ellipse = shape.Shape is XtraPrinting.Shape.ShapeEllipse });
                    c.OnAfterPrint(EventArgs.Empty);
                    return h;
                case XRCheckBox cb:
                    {
                        output.Add(Frame(c, rect));
                        float g = Math.Min(9.75f, h);
                        float gx = cb.GlyphOptions.Alignment == DevExpress.Utils.HorzAlignment.Center ? x + (w - g) / 2 : cb.GlyphOptions.Alignment == DevExpress.Utils.HorzAlignment.Far ? x + w - g - 2 : x + 2;
                        var box = new RectangleF(gx, y + (h - g) / 2, g, g);
                        output.Add(new VisualBrick { Rect = box, Sides = BorderSide.All, BorderColor = c.ForeColor, BorderWidth = 1 });
                        if (cb.CheckState == System.Windows.Forms.CheckState.Checked)
                        {
                            output.Add(new LineBrick { ForeColor = c.ForeColor, LineWidth = 1.5f, P1 = new PointF(box.Left + g * 0.2f, box.Top + g * 0.5f), P2 = new PointF(box.Left + g * 0.42f, box.Bottom - g * 0.2f), Rect = box });
                            output.Add(new LineBrick { ForeColor = c.ForeColor, LineWidth = 1.5f, P1 = new PointF(box.Left + g * 0.42f, box.Bottom - g * 0.2f), P2 = new PointF(box.Right - g * 0.15f, box.Top + g * 0.2f), Rect = box });
                        }
                        else if (cb.CheckState == System.Windows.Forms.CheckState.Indeterminate)
                            output.Add(new VisualBrick { Rect = RectangleF.Inflate(box, -g * 0.25f, -g * 0.25f), BackColor = c.ForeColor });
                        if (!string.IsNullOrEmpty(c.Text) && cb.GlyphOptions.Alignment != DevExpress.Utils.HorzAlignment.Center)
                        {
                            var tb = Text(c, c.Text, rect);
                            tb.Sides = BorderSide.None; tb.BackColor = Color.Transparent;
                            var pad = tb.PaddingPt; tb.PaddingPt = new RectangleF(pad.Left + g + 4, pad.Top, pad.Width, pad.Height);
                            output.Add(tb);
                        }
                        c.OnAfterPrint(EventArgs.Empty);
                        return h;
                    }
                case XRPageInfo pi:
                    {
                        var b = new PageInfoTextBrick { PageInfo = pi.PageInfo, Format = pi.TextFormatString, StartPageNumber = pi.StartPageNumber };
                        Fill(b, c, rect);
                        output.Add(b);
                        c.OnAfterPrint(EventArgs.Empty);
                        return h;
                    }
                case IReportDrawnControl drawn:
                    {
                        var img = drawn.Draw(new Size(Math.Max(1, (int)(w / 72f * 150)), Math.Max(1, (int)(h / 72f * 150))), scope.Root, scope);
                        output.Add(new ImageBrick { Image = img, SizeMode = ImageSizeMode.StretchImage, Rect = rect, Sides = c.Borders, BorderColor = c.BorderColor, BorderWidth = c.BorderWidth });
                        c.OnAfterPrint(EventArgs.Empty);
                        return h;
                    }
                default:
                    {
                        var text = c.Text;
                        // Rich text is printed as a single text brick in the control's one font.
                        // DevExpress renders the RTF formatting of an XRRichText.
                        if (c is XRRichText rt) text = rt.Text;
                        var tb = Text(c, text, rect);
                        float needed = h;
                        if ((c.CanGrow || c.CanShrink) && !string.IsNullOrEmpty(text))
                        {
                            var pad = tb.PaddingPt;
                            float th = TextLayout.MeasureHeight(text, tb.Font, w - pad.Left - pad.Width, tb.WordWrap) + pad.Top + pad.Height + 1;
                            if (c.CanGrow && th > h) needed = th;
                            if (c.CanShrink && th < h) needed = th;
                        }
                        tb.Rect = new RectangleF(x, y, w, needed);
                        if (c is XRLabel lab && lab.Image != null && string.IsNullOrEmpty(text))
                            output.Add(new ImageBrick { Image = lab.Image, SizeMode = ImageSizeMode.ZoomImage, Rect = tb.Rect });
                        output.Add(tb);
                        c.OnAfterPrint(EventArgs.Empty);
                        return needed;
                    }
            }
        }

        float RenderTable(XRTable t, float x, float y, DataScope scope, List<Brick> output)
        {
            float w = t.WidthF * k, h = t.HeightF * k;
            var rows = t.Rows.OfType<XRTableRow>().ToList();
            double total = rows.Sum(r => r.Weight <= 0 ? 1 : r.Weight);
            float yy = y;
            var frame = Frame(t, new RectangleF(x, y, w, h));
            frame.Sides = BorderSide.None;
            output.Add(frame);
            foreach (var row in rows)
            {
                float rh = (float)(h * (row.Weight <= 0 ? 1 : row.Weight) / total);
                if (!row.Visible || !RaiseBefore(row, scope)) continue;
                var cells = row.Cells.OfType<XRTableCell>().ToList();
                double cw = cells.Sum(c => c.Weight <= 0 ? 1 : c.Weight);
                float xx = x;
                float need = rh;
                var cellBricks = new List<Tuple<TextBrick, List<Brick>>>();
                foreach (var cell in cells)
                {
                    float cwid = (float)(w * (cell.Weight <= 0 ? 1 : cell.Weight) / cw);
                    var bricks = new List<Brick>();
                    if (cell.Visible && RaiseBefore(cell, scope))
                    {
                        var rect = new RectangleF(xx, yy, cwid, rh);
                        var tb = Text(cell, cell.Text, rect);
                        InheritTableSides(tb, cell, t);
                        if (cell.Controls.Count > 0) need = Math.Max(need, RenderControls(cell.Controls.ToList(), xx, yy, rh, scope, bricks, yy));
                        if (cell.CanGrow && !string.IsNullOrEmpty(cell.Text))
                        {
                            var pad = tb.PaddingPt;
                            need = Math.Max(need, TextLayout.MeasureHeight(cell.Text, tb.Font, cwid - pad.Left - pad.Width, tb.WordWrap) + pad.Top + pad.Height + 1);
                        }
                        cellBricks.Add(Tuple.Create(tb, bricks));
                        cell.OnAfterPrint(EventArgs.Empty);
                    }
                    xx += cwid;
                }
                foreach (var cb in cellBricks)
                {
                    cb.Item1.Rect = new RectangleF(cb.Item1.Rect.X, yy, cb.Item1.Rect.Width, need);
                    output.Add(cb.Item1);
                    output.AddRange(cb.Item2);
                }
                yy += need;
                row.OnAfterPrint(EventArgs.Empty);
            }
            t.OnAfterPrint(EventArgs.Empty);
            frame.Rect = new RectangleF(x, y, w, yy - y);
            return Math.Max(yy - y, 0);
        }

        static void InheritTableSides(TextBrick tb, XRTableCell cell, XRTable table)
        {
            // a cell without its own borders takes the table's and row's
            if (tb.Sides == BorderSide.None)
            {
                var row = cell.Row;
                tb.Sides = row != null && row.Borders != BorderSide.None ? row.Borders : table.Borders;
            }
        }

        VisualBrick Frame(XRControl c, RectangleF r) =>
            new VisualBrick { Rect = r, BackColor = c.BackColor, Sides = c.Borders, BorderColor = c.BorderColor, BorderWidth = c.BorderWidth, BorderDashStyle = c.BorderDashStyle, Value = c.Tag };

        TextBrick Text(XRControl c, string text, RectangleF r)
        {
            var b = new TextBrick();
            Fill(b, c, r);
            b.Text = text;
            if (c is XRLabel l) b.Angle = l.Angle;
            return b;
        }

        void Fill(TextBrick b, XRControl c, RectangleF r)
        {
            var pad = c.Padding;
            b.Rect = r;
            b.Value = c.Tag;
            b.Font = c.Font;
            b.ForeColor = c.ForeColor;
            b.BackColor = c.BackColor;
            b.Sides = c.Borders;
            b.BorderColor = c.BorderColor;
            b.BorderWidth = c.BorderWidth;
            b.BorderDashStyle = c.BorderDashStyle;
            b.Alignment = c.TextAlignment;
            b.WordWrap = c.WordWrap || c.Multiline;
            b.PaddingPt = new RectangleF(pad.LeftPt, pad.TopPt, pad.RightPt, pad.BottomPt);
        }
    }

    /// <summary>A control that draws itself as a picture (charts).</summary>
    internal interface IReportDrawnControl
    {
        Image Draw(Size pixels, object reportData, DataScope scope);
    }

    /// <summary>Places chunks on pages: margins, page header and footer, page breaks and repeated group headers.</summary>
    internal class Pager
    {
        readonly XtraReport report;
        readonly Flow flow;
        readonly float k;
        readonly SizeF pageSize;
        readonly float left, top, bottom;
        readonly List<Band> pageHeaders, pageFooters;
        readonly Band topMargin, bottomMargin;
        Page page;
        float y, contentBottom;
        bool breakPending;
        DataScope rootScope;
        readonly List<Chunk> repeating = new List<Chunk>();

        public Pager(XtraReport report)
        {
            this.report = report;
            flow = new Flow(report, report.Margins.Left * 72f / report.Dpi, Place, null);
            k = flow.K;
            pageSize = new SizeF(report.PageWidth * k, report.PageHeight * k);
            left = report.Margins.Left * k;
            top = report.Margins.Top * k;
            bottom = pageSize.Height - report.Margins.Bottom * k;
            var bands = report.Bands.OfType<Band>().ToList();
            pageHeaders = bands.OfType<PageHeaderBand>().Cast<Band>().ToList();
            pageFooters = bands.OfType<PageFooterBand>().Cast<Band>().ToList();
            topMargin = bands.OfType<TopMarginBand>().FirstOrDefault();
            bottomMargin = bands.OfType<BottomMarginBand>().FirstOrDefault();
        }

        public void Run()
        {
            rootScope = flow.RootScope();
            report.CurrentScope = rootScope;
            var e = new PrintOnPageEventArgs();
            Layout.ApplyBindings(report, new EvalContext { Scope = rootScope, Report = report });
            report.OnBeforePrint(e);
            NewPage();
            if (!e.Cancel) flow.RunBody(report, rootScope);
            FinishPage();
            report.OnAfterPrint(EventArgs.Empty);
        }

        void NewPage()
        {
            if (page != null) FinishPage();
            page = new Page(pageSize) { Landscape = report.Landscape };
            report.PrintingSystem.Pages.Add(page);
            if (topMargin != null && topMargin.Visible)
                foreach (var ch in flow.RenderBand(topMargin, report.CurrentScope ?? rootScope))
                    foreach (var b in ch.Bricks) page.InnerBricks.Add(b);
            y = top;
            foreach (var ph in pageHeaders)
                if (ph.Visible)
                    foreach (var ch in flow.RenderBand(ph, report.CurrentScope ?? rootScope)) PutOnPage(ch);
            float footerHeight = pageFooters.Where(f => f.Visible).Sum(f => f.HeightF * k);
            contentBottom = bottom - footerHeight;
            foreach (var r in repeating.ToList())
                foreach (var ch in flow.RenderBand(r.RepeatBand, r.RepeatScope)) PutOnPage(ch);
        }

        void FinishPage()
        {
            float fy = contentBottom;
            foreach (var pf in pageFooters)
                if (pf.Visible)
                    foreach (var ch in flow.RenderBand(pf, report.CurrentScope ?? rootScope))
                    {
                        foreach (var b in ch.Bricks) page.InnerBricks.Add(b.Offset(0, fy));
                        fy += ch.Height;
                    }
            if (bottomMargin != null && bottomMargin.Visible)
                foreach (var ch in flow.RenderBand(bottomMargin, report.CurrentScope ?? rootScope))
                    foreach (var b in ch.Bricks) page.InnerBricks.Add(b.Offset(0, bottom));
        }

        void PutOnPage(Chunk ch)
        {
            foreach (var b in ch.Bricks) page.InnerBricks.Add(b.Offset(0, y));
            y += ch.Height;
        }

        void Place(Chunk ch)
        {
            if ((breakPending || ch.BreakBefore) && y > top + 0.5f + HeaderHeight()) NewPage();
            breakPending = false;
            if (y + ch.Height > contentBottom + 0.01f && y > top + HeaderHeight() + 0.5f && ch.Height <= contentBottom - top - HeaderHeight()) NewPage();
            if (ch.RepeatBand != null)
            {
                repeating.RemoveAll(r => r.RepeatBand is GroupHeaderBand g && ch.RepeatBand is GroupHeaderBand g2 && g.Level >= g2.Level);
                repeating.Add(ch);
            }
            // a chunk taller than the room left is split between pages where no brick is cut
            int guard = 0;
            while (y + ch.Height > contentBottom + 0.01f && guard++ < 1000)
            {
                float avail = contentBottom - y;
                float cut = avail;
                foreach (var b in ch.Bricks)
                    if (b.GetType() != typeof(VisualBrick) && b.Rect.Top < cut - 0.01f && b.Rect.Bottom > cut + 0.01f && b.Rect.Top > 0.01f) cut = Math.Min(cut, b.Rect.Top);
                if (cut <= 0.5f)
                {
                    if (y > top + HeaderHeight() + 0.5f) { NewPage(); continue; }
                    cut = avail; // a brick taller than a page: it stays whole on this page
                }
                var here = new List<Brick>(); var rest = new List<Brick>();
                foreach (var b in ch.Bricks)
                {
                    if (b.Rect.Bottom <= cut + 0.01f || b.Rect.Top < 0.01f && b.GetType() != typeof(VisualBrick)) here.Add(b);
                    else if (b.Rect.Top >= cut - 0.01f) rest.Add(b);
                    else if (b.GetType() == typeof(VisualBrick))
                    {
                        var vb = (VisualBrick)b; var r = vb.Rect;
                        here.Add(new VisualBrick { Rect = RectangleF.FromLTRB(r.Left, r.Top, r.Right, cut), BackColor = vb.BackColor, BorderColor = vb.BorderColor, BorderWidth = vb.BorderWidth, BorderDashStyle = vb.BorderDashStyle, Sides = vb.Sides & ~BorderSide.Bottom });
                        rest.Add(new VisualBrick { Rect = RectangleF.FromLTRB(r.Left, cut, r.Right, r.Bottom), BackColor = vb.BackColor, BorderColor = vb.BorderColor, BorderWidth = vb.BorderWidth, BorderDashStyle = vb.BorderDashStyle, Sides = vb.Sides & ~BorderSide.Top });
                    }
                    else here.Add(b);
                }
                PutOnPage(new Chunk { Bricks = here, Height = cut });
                NewPage();
                foreach (var b in rest) b.Offset(0, -cut);
                ch = new Chunk { Bricks = rest, Height = ch.Height - cut, BreakAfter = ch.BreakAfter };
            }
            PutOnPage(ch);
            if (ch.BreakAfter) breakPending = true;
        }

        float headerHeightCache = -1;
        float HeaderHeight()
        {
            if (headerHeightCache < 0) headerHeightCache = pageHeaders.Where(p => p.Visible).Sum(p => p.HeightF * k);
            return headerHeightCache;
        }
    }
}
