// Stand-in for DevExpress.Data.Filtering: reads the criteria language ([Prop] = 'x' And Iif(...),
// [Collection][cond].Count(), [<Type>][cond].Sum([X]), ? parameters, #dates#) into operators,
// and prints operators back as criteria text.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;
using DevExpress.Data.Filtering.Exceptions;

namespace DevExpress.Data.Filtering
{
    class CriteriaParser
    {
        readonly string text;
        readonly object[] parameters;
        int pos, paramIndex;

        public CriteriaParser(string text, object[] parameters) { this.text = text; this.parameters = parameters ?? new object[0]; }

        public CriteriaOperator ParseAll()
        {
            var result = ParseOr();
            SkipWs();
            if (pos < text.Length) throw Error("unexpected '" + text.Substring(pos) + "'");
            return result;
        }

        CriteriaParserException Error(string what) => new CriteriaParserException("Criteria \"" + text + "\": " + what);

        void SkipWs() { while (pos < text.Length && char.IsWhiteSpace(text[pos])) pos++; }

        bool Peek(string s)
        {
            SkipWs();
            return string.Compare(text, pos, s, 0, s.Length, StringComparison.Ordinal) == 0;
        }

        bool Accept(string s)
        {
            if (!Peek(s)) return false;
            pos += s.Length;
            return true;
        }

        bool AcceptWord(string word)
        {
            SkipWs();
            if (string.Compare(text, pos, word, 0, word.Length, StringComparison.OrdinalIgnoreCase) != 0) return false;
            int end = pos + word.Length;
            if (end < text.Length && (char.IsLetterOrDigit(text[end]) || text[end] == '_')) return false;
            pos = end;
            return true;
        }

        void Expect(string s) { if (!Accept(s)) throw Error("'" + s + "' expected at " + pos); }

        CriteriaOperator ParseOr()
        {
            var left = ParseAnd();
            var ops = new List<CriteriaOperator> { left };
            while (AcceptWord("Or") || Accept("||")) ops.Add(ParseAnd());
            return ops.Count == 1 ? left : new GroupOperator(GroupOperatorType.Or, ops.ToArray());
        }

        CriteriaOperator ParseAnd()
        {
            var left = ParseNot();
            var ops = new List<CriteriaOperator> { left };
            while (AcceptWord("And") || Accept("&&")) ops.Add(ParseNot());
            return ops.Count == 1 ? left : new GroupOperator(GroupOperatorType.And, ops.ToArray());
        }

        CriteriaOperator ParseNot()
        {
            if (AcceptWord("Not") || (Peek("!") && !Peek("!=") && Accept("!"))) return new UnaryOperator(UnaryOperatorType.Not, ParseNot());
            return ParseComparison();
        }

        CriteriaOperator ParseComparison()
        {
            var left = ParseAdditive();
            if (Accept("==") || Accept("=")) return new BinaryOperator(left, ParseAdditive(), BinaryOperatorType.Equal);
            if (Accept("!=") || Accept("<>")) return new BinaryOperator(left, ParseAdditive(), BinaryOperatorType.NotEqual);
            if (Accept("<=")) return new BinaryOperator(left, ParseAdditive(), BinaryOperatorType.LessOrEqual);
            if (Accept(">=")) return new BinaryOperator(left, ParseAdditive(), BinaryOperatorType.GreaterOrEqual);
            if (Accept("<")) return new BinaryOperator(left, ParseAdditive(), BinaryOperatorType.Less);
            if (Accept(">")) return new BinaryOperator(left, ParseAdditive(), BinaryOperatorType.Greater);
            if (AcceptWord("Like")) return new BinaryOperator(left, ParseAdditive(), BinaryOperatorType.Like);
            if (AcceptWord("Is"))
            {
                bool not = AcceptWord("Not");
                if (!AcceptWord("Null")) throw Error("Null expected");
                CriteriaOperator isNull = new UnaryOperator(UnaryOperatorType.IsNull, left);
                return not ? new UnaryOperator(UnaryOperatorType.Not, isNull) : isNull;
            }
            int save = pos;
            bool negate = AcceptWord("Not");
            if (AcceptWord("In"))
            {
                Expect("(");
                var items = new List<CriteriaOperator>();
                if (!Accept(")")) { do items.Add(ParseOr()); while (Accept(",")); Expect(")"); }
                CriteriaOperator inOp = new InOperator(left, items.ToArray());
                return negate ? new UnaryOperator(UnaryOperatorType.Not, inOp) : inOp;
            }
            if (AcceptWord("Between"))
            {
                Expect("(");
                var begin = ParseOr(); Expect(","); var end = ParseOr(); Expect(")");
                CriteriaOperator b = new BetweenOperator(left, begin, end);
                return negate ? new UnaryOperator(UnaryOperatorType.Not, b) : b;
            }
            pos = save;
            return left;
        }

        CriteriaOperator ParseAdditive()
        {
            var left = ParseMultiplicative();
            while (true)
            {
                if (Accept("+")) left = new BinaryOperator(left, ParseMultiplicative(), BinaryOperatorType.Plus);
                else if (Accept("-")) left = new BinaryOperator(left, ParseMultiplicative(), BinaryOperatorType.Minus);
                else return left;
            }
        }

        CriteriaOperator ParseMultiplicative()
        {
            var left = ParseUnary();
            while (true)
            {
                if (Accept("*")) left = new BinaryOperator(left, ParseUnary(), BinaryOperatorType.Multiply);
                else if (Accept("/")) left = new BinaryOperator(left, ParseUnary(), BinaryOperatorType.Divide);
                else if (Accept("%")) left = new BinaryOperator(left, ParseUnary(), BinaryOperatorType.Modulo);
                else return left;
            }
        }

        CriteriaOperator ParseUnary()
        {
            if (Accept("-")) return new UnaryOperator(UnaryOperatorType.Minus, ParseUnary());
            if (Accept("+")) return ParseUnary();
            return ParsePostfix(ParsePrimary());
        }

        // [Collection][Condition].Aggregate(expr) and [Collection][Condition] (Exists)
        CriteriaOperator ParsePostfix(CriteriaOperator primary)
        {
            bool isJoin = primary is JoinOperand;
            if (!(primary is OperandProperty) && !isJoin) return primary;
            CriteriaOperator condition = null;
            bool hasCondition = false;
            if (Peek("[") && !Peek("[<"))
            {
                int save = pos;
                Accept("[");
                if (Accept("]")) hasCondition = true;
                else
                {
                    condition = ParseOr();
                    if (!Accept("]")) { pos = save; return primary; }
                    hasCondition = true;
                }
            }
            if (Peek("."))
            {
                int save = pos;
                Accept(".");
                string name = ReadIdentifier();
                if (name != null && Enum.TryParse(name, true, out Aggregate agg))
                {
                    if (Accept("(")) return MakeAggregate(primary, condition, agg, Accept(")") ? null : ParseOrThenClose());
                    if (agg == Aggregate.Exists || agg == Aggregate.Count) return MakeAggregate(primary, condition, agg, null);
                }
                pos = save;
            }
            if (hasCondition || isJoin) return MakeAggregate(primary, condition, Aggregate.Exists, null);
            return primary;
        }

        CriteriaOperator ParseOrThenClose() { var e = ParseOr(); Expect(")"); return e; }

        static CriteriaOperator MakeAggregate(CriteriaOperator source, CriteriaOperator condition, Aggregate agg, CriteriaOperator expr)
        {
            if (source is JoinOperand j) return new JoinOperand(j.JoinTypeName, condition, agg, expr);
            return new AggregateOperand((OperandProperty)source, expr, agg, condition);
        }

        string ReadIdentifier()
        {
            SkipWs();
            int start = pos;
            while (pos < text.Length && (char.IsLetterOrDigit(text[pos]) || text[pos] == '_' || (text[pos] == '.' && pos > start && pos + 1 < text.Length && char.IsLetter(text[pos + 1]) && !IsAggregateAhead(pos + 1))))
                pos++;
            return pos > start ? text.Substring(start, pos - start) : null;
        }

        bool IsAggregateAhead(int at)
        {
            int end = at;
            while (end < text.Length && char.IsLetter(text[end])) end++;
            int p = end;
            while (p < text.Length && char.IsWhiteSpace(text[p])) p++;
            return p < text.Length && text[p] == '(' && Enum.TryParse(text.Substring(at, end - at), true, out Aggregate _);
        }

        CriteriaOperator ParsePrimary()
        {
            SkipWs();
            if (pos >= text.Length) throw Error("unexpected end");
            char c = text[pos];
            if (c == '(') { pos++; return ParseOrThenClose(); }
            if (c == '?')
            {
                pos++;
                if (paramIndex >= parameters.Length) throw Error("too few parameters");
                return new OperandValue(parameters[paramIndex++]);
            }
            if (c == '\'') return new OperandValue(ReadString());
            if (c == '#') return new OperandValue(ReadDate());
            if (char.IsDigit(c) || (c == '.' && pos + 1 < text.Length && char.IsDigit(text[pos + 1]))) return new OperandValue(ReadNumber());
            if (c == '[')
            {
                pos++;
                if (text[pos] == '<')
                {
                    int close = text.IndexOf(">]", pos, StringComparison.Ordinal);
                    if (close < 0) throw Error("'>]' expected");
                    string typeName = text.Substring(pos + 1, close - pos - 1);
                    pos = close + 2;
                    return new JoinOperand(typeName, null, Aggregate.Exists, null);
                }
                int end = text.IndexOf(']', pos);
                if (end < 0) throw Error("']' expected");
                string name = text.Substring(pos, end - pos);
                pos = end + 1;
                return new OperandProperty(name);
            }
            if (c == '^' && pos + 1 < text.Length && text[pos + 1] == '.')
            {
                pos += 2;
                return new OperandProperty("^." + ReadIdentifier());
            }
            string ident = ReadIdentifier();
            if (ident == null) throw Error("unexpected '" + c + "' at " + pos);
            if (ident.Equals("True", StringComparison.OrdinalIgnoreCase)) return new OperandValue(true);
            if (ident.Equals("False", StringComparison.OrdinalIgnoreCase)) return new OperandValue(false);
            if (ident.Equals("Null", StringComparison.OrdinalIgnoreCase)) return new OperandValue(null);
            if (Accept("("))
            {
                var args = new List<CriteriaOperator>();
                if (!Accept(")")) { do args.Add(ParseOr()); while (Accept(",")); Expect(")"); }
                if (Enum.TryParse(ident, true, out Aggregate topAgg) && topAgg != Aggregate.Single && GetFunctionType(ident) == FunctionOperatorType.None)
                    return new AggregateOperand(null, args.FirstOrDefault(), topAgg, null);
                var type = GetFunctionType(ident);
                if (type == FunctionOperatorType.None)
                {
                    args.Insert(0, new OperandValue(ident));
                    return new FunctionOperator(FunctionOperatorType.Custom, args.ToArray());
                }
                return new FunctionOperator(type, args.ToArray());
            }
            return new OperandProperty(ident);
        }

        static FunctionOperatorType GetFunctionType(string name)
        {
            if (name.Equals("Custom", StringComparison.OrdinalIgnoreCase) || name.Equals("None", StringComparison.OrdinalIgnoreCase)) return FunctionOperatorType.None;
            return Enum.TryParse(name, true, out FunctionOperatorType t) ? t : FunctionOperatorType.None;
        }

        string ReadString()
        {
            var sb = new StringBuilder();
            pos++;
            while (true)
            {
                if (pos >= text.Length) throw Error("unterminated string");
                if (text[pos] == '\'')
                {
                    if (pos + 1 < text.Length && text[pos + 1] == '\'') { sb.Append('\''); pos += 2; continue; }
                    pos++;
                    return sb.ToString();
                }
                sb.Append(text[pos++]);
            }
        }

        DateTime ReadDate()
        {
            int end = text.IndexOf('#', pos + 1);
            if (end < 0) throw Error("'#' expected");
            string s = text.Substring(pos + 1, end - pos - 1);
            pos = end + 1;
            return DateTime.Parse(s, CultureInfo.InvariantCulture);
        }

        object ReadNumber()
        {
            int start = pos;
            while (pos < text.Length && (char.IsDigit(text[pos]) || text[pos] == '.')) pos++;
            string s = text.Substring(start, pos - start);
            char suffix = pos < text.Length ? char.ToLowerInvariant(text[pos]) : ' ';
            if ("mdfl".IndexOf(suffix) >= 0 && suffix != ' ') pos++;
            switch (suffix)
            {
                case 'm': return decimal.Parse(s, CultureInfo.InvariantCulture);
                case 'd': return double.Parse(s, CultureInfo.InvariantCulture);
                case 'f': return float.Parse(s, CultureInfo.InvariantCulture);
                case 'l': return long.Parse(s, CultureInfo.InvariantCulture);
            }
            if (s.Contains(".")) return double.Parse(s, CultureInfo.InvariantCulture);
            return long.TryParse(s, out var l) && l >= int.MinValue && l <= int.MaxValue ? (object)(int)l : l;
        }
    }

    static class CriteriaFormatter
    {
        public static string Format(CriteriaOperator op)
        {
            switch (op)
            {
                case null: return "";
                case OperandProperty p: return p.PropertyName.StartsWith("^.") ? p.PropertyName : "[" + p.PropertyName + "]";
                case OperandValue v: return FormatValue(v.Value);
                case GroupOperator g:
                    return "(" + string.Join(g.OperatorType == GroupOperatorType.And ? " And " : " Or ", g.Operands.Select(Format)) + ")";
                case UnaryOperator u:
                    switch (u.OperatorType)
                    {
                        case UnaryOperatorType.Not: return "Not " + Format(u.Operand);
                        case UnaryOperatorType.IsNull: return Format(u.Operand) + " Is Null";
                        case UnaryOperatorType.Minus: return "-" + Operand(u.Operand);
                        default: return Format(u.Operand);
                    }
                case BinaryOperator b: return Operand(b.LeftOperand) + " " + Symbol(b.OperatorType) + " " + Operand(b.RightOperand);
                case InOperator i: return Format(i.LeftOperand) + " In (" + string.Join(", ", i.Operands.Select(Format)) + ")";
                case BetweenOperator bt: return Format(bt.TestExpression) + " Between(" + Format(bt.BeginExpression) + ", " + Format(bt.EndExpression) + ")";
                case FunctionOperator f:
                    if (f.OperatorType == FunctionOperatorType.Custom)
                        return ((OperandValue)f.Operands[0]).Value + "(" + string.Join(", ", f.Operands.Skip(1).Select(Format)) + ")";
                    return f.OperatorType + "(" + string.Join(", ", f.Operands.Select(Format)) + ")";
                case AggregateOperand a:
                    string tail = a.AggregateType + "(" + Format(a.AggregatedExpression) + ")";
                    if (a.CollectionProperty == null) return tail;
                    return Format(a.CollectionProperty) + "[" + Format(a.Condition) + "]." + tail;
                case JoinOperand j:
                    return "[<" + j.JoinTypeName + ">][" + Format(j.Condition) + "]." + j.AggregateType + "(" + Format(j.AggregatedExpression) + ")";
            }
            return op.GetType().Name;
        }

        /// <summary>A nested binary operator keeps its own parentheses, so ([A] + 1) * 2 prints as it reads.</summary>
        static string Operand(CriteriaOperator op) => op is BinaryOperator ? "(" + Format(op) + ")" : Format(op);

        static string Symbol(BinaryOperatorType t)
        {
            switch (t)
            {
                case BinaryOperatorType.Equal: return "=";
                case BinaryOperatorType.NotEqual: return "<>";
                case BinaryOperatorType.Greater: return ">";
                case BinaryOperatorType.Less: return "<";
                case BinaryOperatorType.LessOrEqual: return "<=";
                case BinaryOperatorType.GreaterOrEqual: return ">=";
                case BinaryOperatorType.Like: return "Like";
                case BinaryOperatorType.Plus: return "+";
                case BinaryOperatorType.Minus: return "-";
                case BinaryOperatorType.Multiply: return "*";
                case BinaryOperatorType.Divide: return "/";
                case BinaryOperatorType.Modulo: return "%";
                default: return t.ToString();
            }
        }

        static string FormatValue(object v)
        {
            switch (v)
            {
                case null: return "Null";
                case string s: return "'" + s.Replace("'", "''") + "'";
                case bool b: return b ? "True" : "False";
                case DateTime d: return "#" + d.ToString(d.TimeOfDay == TimeSpan.Zero ? "yyyy-MM-dd" : "yyyy-MM-dd HH:mm:ss.FFFFFFF", CultureInfo.InvariantCulture) + "#";
                case Enum e: return Convert.ToInt64(e).ToString(CultureInfo.InvariantCulture);
                case decimal m: return m.ToString(CultureInfo.InvariantCulture) + "m";
                case double db: return db.ToString("R", CultureInfo.InvariantCulture) + (db % 1 == 0 ? "d" : "");
                case float f: return f.ToString("R", CultureInfo.InvariantCulture) + "f";
                case long l: return l.ToString(CultureInfo.InvariantCulture) + "L";
                case IFormattable n when v.GetType().IsPrimitive: return n.ToString(null, CultureInfo.InvariantCulture);
                // A Guid value reaches this branch and prints as a quoted string, and ParsePrimary
                // reads no brace literal, whereas DevExpress's criteria language writes and reads
                // Guid values in braces.
                default: return "'" + v.ToString().Replace("'", "''") + "'";
            }
        }
    }
}
