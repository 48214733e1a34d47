// Stand-in for DevExpress.Data.Filtering: evaluates criteria operators against objects in memory
// (properties by reflection, collections for aggregates, free joins through a resolver that the
// object store hands in).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.Linq;
using System.Text.RegularExpressions;
using DevExpress.Data.Filtering.Exceptions;

namespace DevExpress.Data.Filtering
{
    /// <summary>
    /// Evaluates a criteria tree against objects in memory: Evaluate pushes the given object onto a
    /// stack of contexts, and each node's Accept dispatches back into one of the Visit overloads
    /// here. Property paths are read through dictionaries, TypeDescriptor, plain reflection or a
    /// GetMemberValue(string) method, and each leading "^." moves one context up the stack.
    /// Aggregates over a collection property, and joins over the objects that the constructor's
    /// resolver supplies, push each item as a new context through Nested, so their conditions and
    /// expressions read that item. Compare sorts nulls first, then compares enums, booleans and
    /// numbers by value, and text without regard to case.
    /// </summary>
    public class CriteriaEvaluator
    {
        readonly Func<string, IEnumerable> joinResolver;
        readonly Stack<object> contexts = new Stack<object>();

        /// <param name="joinResolver">Gives all objects of a type named in [&lt;Type&gt;]; null where no store is at hand.</param>
        public CriteriaEvaluator(Func<string, IEnumerable> joinResolver = null) { this.joinResolver = joinResolver; }

        public object Evaluate(object context, CriteriaOperator criteria)
        {
            if (ReferenceEquals(criteria, null)) return null;
            contexts.Push(context);
            try { return criteria.Accept(this); }
            finally { contexts.Pop(); }
        }

        public bool Fit(object context, CriteriaOperator criteria) => ReferenceEquals(criteria, null) || IsTrue(Evaluate(context, criteria));

        static bool IsTrue(object v) => v is bool b ? b : v != null && !(v is DBNull) && Convert.ToBoolean(v, CultureInfo.InvariantCulture);

        internal object Visit(OperandProperty p)
        {
            string path = p.PropertyName;
            var stack = contexts.ToArray();
            int level = 0;
            while (path.StartsWith("^."))
            {
                path = path.Substring(2);
                level++;
            }
            if (level >= stack.Length) throw new InvalidPropertyPathException(p.PropertyName);
            object current = stack[level];
            if (path == "This" || path == "this") return current;
            return GetValue(current, path);
        }

        public static object GetValue(object target, string path)
        {
            object current = target;
            foreach (var part in path.Split('.'))
            {
                if (current == null) return null;
                if (current is IDictionary dict) { current = dict.Contains(part) ? dict[part] : null; continue; }
                var prop = TypeDescriptor.GetProperties(current).Find(part, true);
                if (prop == null)
                {
                    var pi = current.GetType().GetProperty(part);
                    // Objects with members beyond their properties (an XPO object's members made at run time) answer GetMemberValue.
                    var memberValue = pi == null ? current.GetType().GetMethod("GetMemberValue", new[] { typeof(string) }) : null;
                    if (pi == null && memberValue == null) throw new InvalidPropertyPathException("Property '" + part + "' not found on " + current.GetType().Name);
                    try { current = pi != null ? pi.GetValue(current) : memberValue.Invoke(current, new object[] { part }); }
                    catch (System.Reflection.TargetInvocationException e) { throw new InvalidPropertyPathException("Property '" + part + "' not found on " + current.GetType().Name + ": " + e.InnerException?.Message); }
                }
                else current = prop.GetValue(current);
            }
            return current is DBNull ? null : current;
        }

        internal object Visit(UnaryOperator u)
        {
            var v = u.Operand.Accept(this);
            switch (u.OperatorType)
            {
                case UnaryOperatorType.Not: return v == null ? (object)null : !IsTrue(v);
                case UnaryOperatorType.IsNull: return v == null;
                case UnaryOperatorType.Minus: return v == null ? null : Arithmetic(0, v, BinaryOperatorType.Minus);
                default: return v;
            }
        }

        internal object Visit(GroupOperator g)
        {
            if (g.OperatorType == GroupOperatorType.And)
                return g.Operands.Where(o => !ReferenceEquals(o, null)).All(o => IsTrue(o.Accept(this)));
            return g.Operands.Where(o => !ReferenceEquals(o, null)).Any(o => IsTrue(o.Accept(this)));
        }

        internal object Visit(InOperator i)
        {
            var left = i.LeftOperand.Accept(this);
            return i.Operands.Any(o => Compare(left, o.Accept(this)) == 0);
        }

        internal object Visit(BetweenOperator b)
        {
            var v = b.TestExpression.Accept(this);
            if (v == null) return false;
            return Compare(v, b.BeginExpression.Accept(this)) >= 0 && Compare(v, b.EndExpression.Accept(this)) <= 0;
        }

        internal object Visit(BinaryOperator b)
        {
            var l = b.LeftOperand.Accept(this);
            var r = b.RightOperand.Accept(this);
            switch (b.OperatorType)
            {
                case BinaryOperatorType.Equal: return Compare(l, r) == 0;
                case BinaryOperatorType.NotEqual: return Compare(l, r) != 0;
                case BinaryOperatorType.Greater: return l != null && r != null && Compare(l, r) > 0;
                case BinaryOperatorType.Less: return l != null && r != null && Compare(l, r) < 0;
                case BinaryOperatorType.GreaterOrEqual: return l != null && r != null && Compare(l, r) >= 0;
                case BinaryOperatorType.LessOrEqual: return l != null && r != null && Compare(l, r) <= 0;
                case BinaryOperatorType.Like: return l != null && r != null && LikeMatch(l.ToString(), r.ToString());
                default: return Arithmetic(l, r, b.OperatorType);
            }
        }

        static bool LikeMatch(string value, string pattern)
        {
            var regex = "^" + Regex.Escape(pattern).Replace("%", ".*").Replace("_", ".") + "$";
            return Regex.IsMatch(value, regex, RegexOptions.IgnoreCase | RegexOptions.Singleline);
        }

        static object Arithmetic(object l, object r, BinaryOperatorType t)
        {
            if (l == null || r == null) return null;
            if (t == BinaryOperatorType.Plus && (l is string || r is string)) return Convert.ToString(l, CultureInfo.InvariantCulture) + Convert.ToString(r, CultureInfo.InvariantCulture);
            if (l is DateTime dl && r is TimeSpan tr) return t == BinaryOperatorType.Minus ? dl - tr : dl + tr;
            if (l is DateTime d1 && r is DateTime d2 && t == BinaryOperatorType.Minus) return d1 - d2;
            if (l is TimeSpan t1 && r is TimeSpan t2) return t == BinaryOperatorType.Minus ? t1 - t2 : t1 + t2;
            // Every numeric result here is a decimal, whatever the operand types; for example, int
            // 2 plus int 3 gives decimal 5. The library's evaluator keeps the promoted operand
            // type instead, so int plus int stays int.
            decimal a = Convert.ToDecimal(l, CultureInfo.InvariantCulture), b = Convert.ToDecimal(r, CultureInfo.InvariantCulture);
            switch (t)
            {
                case BinaryOperatorType.Plus: return a + b;
                case BinaryOperatorType.Minus: return a - b;
                case BinaryOperatorType.Multiply: return a * b;
                case BinaryOperatorType.Divide: return a / b;
                case BinaryOperatorType.Modulo: return a % b;
                case BinaryOperatorType.BitwiseAnd: return (long)a & (long)b;
                case BinaryOperatorType.BitwiseOr: return (long)a | (long)b;
                default: return (long)a ^ (long)b;
            }
        }

        static bool IsNumber(object v) => v is byte || v is sbyte || v is short || v is ushort || v is int || v is uint || v is long || v is ulong || v is float || v is double || v is decimal;

        /// <summary>Orders two values as the store does: numbers by value, enums by name or number, text without regard to case.</summary>
        public static int Compare(object l, object r)
        {
            if (l is DBNull) l = null;
            if (r is DBNull) r = null;
            if (l == null || r == null) return l == null && r == null ? 0 : (l == null ? -1 : 1);
            if (l is Enum && r is string) l = l.ToString();
            else if (r is Enum && l is string) r = r.ToString();
            if (l is Enum) l = Convert.ToInt64(l);
            if (r is Enum) r = Convert.ToInt64(r);
            if (l is bool lb && IsNumber(r)) l = lb ? 1 : 0;
            if (r is bool rb && IsNumber(l)) r = rb ? 1 : 0;
            if (IsNumber(l) && IsNumber(r)) return Convert.ToDecimal(l, CultureInfo.InvariantCulture).CompareTo(Convert.ToDecimal(r, CultureInfo.InvariantCulture));
            if (l is string ls && r is string rs) return string.Compare(ls, rs, StringComparison.OrdinalIgnoreCase);
            if (l.GetType() == r.GetType() && l is IComparable c) return c.CompareTo(r);
            if (l is DateTime && r is string sd && DateTime.TryParse(sd, CultureInfo.InvariantCulture, DateTimeStyles.None, out var pd)) return ((DateTime)l).CompareTo(pd);
            if (IsNumber(l) && r is string sn && decimal.TryParse(sn, NumberStyles.Any, CultureInfo.InvariantCulture, out var pn)) return Convert.ToDecimal(l).CompareTo(pn);
            if (IsNumber(r) && l is string sl && decimal.TryParse(sl, NumberStyles.Any, CultureInfo.InvariantCulture, out var pl)) return pl.CompareTo(Convert.ToDecimal(r));
            return string.Compare(Convert.ToString(l, CultureInfo.InvariantCulture), Convert.ToString(r, CultureInfo.InvariantCulture), StringComparison.OrdinalIgnoreCase);
        }

        internal object Visit(FunctionOperator f)
        {
            if (f.OperatorType == FunctionOperatorType.Iif)
            {
                int i = 0;
                for (; i + 1 < f.Operands.Count; i += 2)
                    if (IsTrue(f.Operands[i].Accept(this))) return f.Operands[i + 1].Accept(this);
                return i < f.Operands.Count ? f.Operands[i].Accept(this) : null;
            }
            var args = f.Operands.Select(o => o.Accept(this)).ToArray();
            string S(int i) => args[i] == null ? null : Convert.ToString(args[i], CultureInfo.InvariantCulture);
            switch (f.OperatorType)
            {
                case FunctionOperatorType.Custom:
                    var name = (string)args[0];
                    var fn = CriteriaOperator.GetCustomFunction(name) ?? throw new InvalidOperationException("Unknown function " + name);
                    return fn.Evaluate(args.Skip(1).ToArray());
                case FunctionOperatorType.IsNull: return args.Length == 1 ? args[0] == null : args[0] ?? args[1];
                case FunctionOperatorType.IsNullOrEmpty: return string.IsNullOrEmpty(S(0));
                case FunctionOperatorType.Trim: return S(0)?.Trim();
                case FunctionOperatorType.Len: return S(0)?.Length;
                case FunctionOperatorType.Upper: return S(0)?.ToUpper();
                case FunctionOperatorType.Lower: return S(0)?.ToLower();
                case FunctionOperatorType.ToStr: return S(0);
                case FunctionOperatorType.Concat: return string.Concat(args.Select((a, i) => S(i)));
                case FunctionOperatorType.Replace: return S(0)?.Replace(S(1), S(2) ?? "");
                case FunctionOperatorType.Char: return ((char)Convert.ToInt32(args[0])).ToString();
                case FunctionOperatorType.Substring:
                    return S(0) == null ? null : args.Length > 2 ? S(0).Substring(Convert.ToInt32(args[1]), Convert.ToInt32(args[2])) : S(0).Substring(Convert.ToInt32(args[1]));
                case FunctionOperatorType.Contains: return S(0) != null && S(1) != null && S(0).IndexOf(S(1), StringComparison.OrdinalIgnoreCase) >= 0;
                case FunctionOperatorType.StartsWith: return S(0) != null && S(1) != null && S(0).StartsWith(S(1), StringComparison.OrdinalIgnoreCase);
                case FunctionOperatorType.EndsWith: return S(0) != null && S(1) != null && S(0).EndsWith(S(1), StringComparison.OrdinalIgnoreCase);
                case FunctionOperatorType.Abs: return args[0] == null ? null : (object)Math.Abs(Convert.ToDecimal(args[0]));
                case FunctionOperatorType.Round: return args[0] == null ? null : (object)Math.Round(Convert.ToDecimal(args[0]), args.Length > 1 ? Convert.ToInt32(args[1]) : 0);
                case FunctionOperatorType.LocalDateTimeToday:
                case FunctionOperatorType.Today: return DateTime.Today;
                case FunctionOperatorType.LocalDateTimeNow:
                case FunctionOperatorType.GetDate:
                case FunctionOperatorType.Now: return DateTime.Now;
                case FunctionOperatorType.AddDays: return args[0] == null ? null : (object)Convert.ToDateTime(args[0]).AddDays(Convert.ToDouble(args[1]));
            }
            throw new NotSupportedException("Function " + f.OperatorType);
        }

        internal object Visit(AggregateOperand a)
        {
            if (a.CollectionProperty == null) throw new NotSupportedException("Top-level aggregate " + a.AggregateType + " outside a view");
            var source = a.CollectionProperty.Accept(this) as IEnumerable;
            return Aggregate(source?.Cast<object>() ?? Enumerable.Empty<object>(), a.Condition, a.AggregateType, a.AggregatedExpression);
        }

        internal object Visit(JoinOperand j)
        {
            if (joinResolver == null) throw new NotSupportedException("[<" + j.JoinTypeName + ">] needs an object store");
            var source = joinResolver(j.JoinTypeName) ?? Enumerable.Empty<object>();
            return Aggregate(source.Cast<object>(), j.Condition, j.AggregateType, j.AggregatedExpression);
        }

        object Aggregate(IEnumerable<object> source, CriteriaOperator condition, Aggregate type, CriteriaOperator expression)
        {
            var items = source.Where(item => ReferenceEquals(condition, null) || Nested(item, condition, true) is bool b && b).ToList();
            switch (type)
            {
                case Filtering.Aggregate.Exists: return items.Count > 0;
                case Filtering.Aggregate.Count: return items.Count;
                case Filtering.Aggregate.Single: return items.SingleOrDefault();
            }
            var values = items.Select(item => Nested(item, expression, false)).Where(v => v != null).ToList();
            if (values.Count == 0) return null;
            switch (type)
            {
                case Filtering.Aggregate.Min: return values.Aggregate((x, y) => Compare(x, y) <= 0 ? x : y);
                case Filtering.Aggregate.Max: return values.Aggregate((x, y) => Compare(x, y) >= 0 ? x : y);
                case Filtering.Aggregate.Sum:
                    if (values[0] is TimeSpan) return values.Aggregate((x, y) => (TimeSpan)x + (TimeSpan)y);
                    return values.Aggregate((x, y) => Arithmetic(x, y, BinaryOperatorType.Plus));
                default:
                    if (values[0] is TimeSpan) return TimeSpan.FromTicks((long)values.Average(v => ((TimeSpan)v).Ticks));
                    return values.Average(v => Convert.ToDecimal(v, CultureInfo.InvariantCulture));
            }
        }

        object Nested(object item, CriteriaOperator op, bool asCondition)
        {
            contexts.Push(item);
            try
            {
                var v = op.Accept(this);
                return asCondition ? (object)IsTrue(v) : v;
            }
            finally { contexts.Pop(); }
        }
    }
}
