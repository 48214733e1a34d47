// Stand-in for DevExpress.Data.Filtering: the criteria operators, the criteria text parser and
// printer, and custom function registration. Written from the project's callers.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;

namespace DevExpress.Data.Filtering
{
    /// <summary>
    /// Builds the tree of criteria nodes that the project's filters use, keeps a process-wide
    /// registry of custom functions, and connects the tree to text and to in-memory evaluation. The
    /// registry is a single static dictionary keyed by function name without regard to case, and
    /// every access to it is taken under a lock on that dictionary. Parse hands non-blank text to
    /// CriteriaParser, ToString hands the node to CriteriaFormatter, and Fit builds a fresh
    /// CriteriaEvaluator. Each node's Accept calls back into the matching Visit overload of that
    /// evaluator, except OperandValue, which returns its Value as is.
    /// </summary>
    public enum FunctionCategory { DateTime, Logical, Math, String, All }

    public interface ICustomFunctionOperator
    {
        string Name { get; }
        object Evaluate(params object[] operands);
        Type ResultType(params Type[] operands);
        int MinOperandCount { get; }
        int MaxOperandCount { get; }
        string Description { get; }
        FunctionCategory Category { get; }
        bool IsValidOperandCount(int count);
        bool IsValidOperandType(int operandIndex, int operandCount, Type type);
    }

    public interface ICustomFunctionDisplayAttributes : ICustomFunctionOperator
    {
        string DisplayName { get; }
        object Image { get; }
    }

    public interface ICustomFunctionOperatorFormattable : ICustomFunctionOperator
    {
        string Format(Type providerType, params string[] operands);
    }

    public enum BinaryOperatorType { Equal, NotEqual, Greater, Less, LessOrEqual, GreaterOrEqual, Like, BitwiseAnd, BitwiseOr, BitwiseXor, Divide, Modulo, Multiply, Plus, Minus }
    public enum UnaryOperatorType { BitwiseNot, Plus, Minus, Not, IsNull }
    public enum GroupOperatorType { And, Or }
    public enum Aggregate { Exists, Count, Max, Min, Avg, Sum, Single }
    /// <summary>
    /// Lists only a subset of the library's FunctionOperatorType members; the library also has
    /// date-part functions such as GetYear and further math functions such as Sqrt, none of which
    /// exist in this stub.
    /// </summary>
    public enum FunctionOperatorType
    {
        None, Custom, Iif, IsNull, IsNullOrEmpty, Trim, Len, Substring, Upper, Lower, Concat, Replace, Char,
        Contains, StartsWith, EndsWith, ToStr, Abs, Round, LocalDateTimeToday, LocalDateTimeNow, Now, Today, AddDays, GetDate
    }

    public abstract class CriteriaOperator
    {
        static readonly Dictionary<string, ICustomFunctionOperator> customFunctions = new Dictionary<string, ICustomFunctionOperator>(StringComparer.OrdinalIgnoreCase);

        public static CriteriaOperator Parse(string criteria, params object[] parameters)
        {
            if (criteria == null || criteria.Trim().Length == 0) return null;
            return new CriteriaParser(criteria, parameters).ParseAll();
        }

        public static bool RegisterCustomFunction(ICustomFunctionOperator customFunction)
        {
            lock (customFunctions)
            {
                if (customFunctions.ContainsKey(customFunction.Name)) return false;
                customFunctions[customFunction.Name] = customFunction;
                return true;
            }
        }

        public static bool UnregisterCustomFunction(ICustomFunctionOperator customFunction)
        {
            lock (customFunctions)
            {
                if (!customFunctions.TryGetValue(customFunction.Name, out var f) || f != customFunction) return false;
                return customFunctions.Remove(customFunction.Name);
            }
        }

        public static ICustomFunctionOperator GetCustomFunction(string functionName)
        {
            lock (customFunctions) return customFunctions.TryGetValue(functionName, out var f) ? f : null;
        }

        public static string ToString(CriteriaOperator criteria) => ReferenceEquals(criteria, null) ? string.Empty : criteria.ToString();

        public override string ToString() => CriteriaFormatter.Format(this);

        /// <summary>True when the object fits this criteria, evaluated in memory.</summary>
        public bool Fit(object theObject) => new CriteriaEvaluator().Fit(theObject, this);

        internal abstract object Accept(CriteriaEvaluator evaluator);
    }

    public class OperandProperty : CriteriaOperator
    {
        public OperandProperty() { }
        public OperandProperty(string propertyName) { PropertyName = propertyName; }
        public string PropertyName { get; set; }
        internal override object Accept(CriteriaEvaluator e) => e.Visit(this);
    }

    public class OperandValue : CriteriaOperator
    {
        public OperandValue() { }
        public OperandValue(object value) { Value = value; }
        public object Value { get; set; }
        internal override object Accept(CriteriaEvaluator e) => Value;
    }

    public class ConstantValue : OperandValue
    {
        public ConstantValue() { }
        public ConstantValue(object value) : base(value) { }
    }

    public class BinaryOperator : CriteriaOperator
    {
        public BinaryOperator() { }
        public BinaryOperator(CriteriaOperator leftOperand, CriteriaOperator rightOperand, BinaryOperatorType type)
        { LeftOperand = leftOperand; RightOperand = rightOperand; OperatorType = type; }
        public BinaryOperator(string propertyName, object value, BinaryOperatorType type = BinaryOperatorType.Equal)
            : this(new OperandProperty(propertyName), new OperandValue(value), type) { }
        public CriteriaOperator LeftOperand { get; set; }
        public CriteriaOperator RightOperand { get; set; }
        public BinaryOperatorType OperatorType { get; set; }
        internal override object Accept(CriteriaEvaluator e) => e.Visit(this);
    }

    public class UnaryOperator : CriteriaOperator
    {
        public UnaryOperator() { }
        public UnaryOperator(UnaryOperatorType operatorType, CriteriaOperator operand) { OperatorType = operatorType; Operand = operand; }
        public UnaryOperatorType OperatorType { get; set; }
        public CriteriaOperator Operand { get; set; }
        internal override object Accept(CriteriaEvaluator e) => e.Visit(this);
    }

    public class GroupOperator : CriteriaOperator
    {
        public GroupOperator() { }
        public GroupOperator(GroupOperatorType type, params CriteriaOperator[] operands) { OperatorType = type; Operands.AddRange(operands); }
        public GroupOperator(params CriteriaOperator[] operands) : this(GroupOperatorType.And, operands) { }
        public GroupOperatorType OperatorType { get; set; }
        public List<CriteriaOperator> Operands { get; } = new List<CriteriaOperator>();
        internal override object Accept(CriteriaEvaluator e) => e.Visit(this);
    }

    public class InOperator : CriteriaOperator
    {
        public InOperator() { }
        public InOperator(CriteriaOperator leftOperand, params CriteriaOperator[] operands) { LeftOperand = leftOperand; Operands.AddRange(operands); }
        public InOperator(string propertyName, IEnumerable values)
        {
            LeftOperand = new OperandProperty(propertyName);
            foreach (var v in values) Operands.Add(new OperandValue(v));
        }
        public CriteriaOperator LeftOperand { get; set; }
        public List<CriteriaOperator> Operands { get; } = new List<CriteriaOperator>();
        internal override object Accept(CriteriaEvaluator e) => e.Visit(this);
    }

    public class BetweenOperator : CriteriaOperator
    {
        public BetweenOperator() { }
        public BetweenOperator(CriteriaOperator testExpression, CriteriaOperator beginExpression, CriteriaOperator endExpression)
        { TestExpression = testExpression; BeginExpression = beginExpression; EndExpression = endExpression; }
        public CriteriaOperator TestExpression { get; set; }
        public CriteriaOperator BeginExpression { get; set; }
        public CriteriaOperator EndExpression { get; set; }
        internal override object Accept(CriteriaEvaluator e) => e.Visit(this);
    }

    public class FunctionOperator : CriteriaOperator
    {
        public FunctionOperator() { }
        public FunctionOperator(FunctionOperatorType type, params CriteriaOperator[] operands) { OperatorType = type; Operands.AddRange(operands); }
        public FunctionOperator(string customFunctionName, params CriteriaOperator[] operands)
        { OperatorType = FunctionOperatorType.Custom; Operands.Add(new OperandValue(customFunctionName)); Operands.AddRange(operands); }
        public FunctionOperatorType OperatorType { get; set; }
        public List<CriteriaOperator> Operands { get; } = new List<CriteriaOperator>();
        internal override object Accept(CriteriaEvaluator e) => e.Visit(this);
    }

    /// <summary>[Collection][Condition].Aggregate(Expression); a null collection property is the top-level form "Count()".</summary>
    public class AggregateOperand : CriteriaOperator
    {
        public AggregateOperand() { }
        public AggregateOperand(OperandProperty collectionProperty, CriteriaOperator aggregatedExpression, Aggregate type, CriteriaOperator condition)
        { CollectionProperty = collectionProperty; AggregatedExpression = aggregatedExpression; AggregateType = type; Condition = condition; }
        public OperandProperty CollectionProperty { get; set; }
        public CriteriaOperator AggregatedExpression { get; set; }
        public Aggregate AggregateType { get; set; }
        public CriteriaOperator Condition { get; set; }
        internal override object Accept(CriteriaEvaluator e) => e.Visit(this);
    }

    /// <summary>[&lt;Type&gt;][Condition].Aggregate(Expression): a free join over all objects of a persistent type.</summary>
    public class JoinOperand : CriteriaOperator
    {
        public JoinOperand() { }
        public JoinOperand(string joinTypeName, CriteriaOperator condition, Aggregate type, CriteriaOperator aggregatedExpression)
        { JoinTypeName = joinTypeName; Condition = condition; AggregateType = type; AggregatedExpression = aggregatedExpression; }
        public string JoinTypeName { get; set; }
        public CriteriaOperator Condition { get; set; }
        public Aggregate AggregateType { get; set; }
        public CriteriaOperator AggregatedExpression { get; set; }
        internal override object Accept(CriteriaEvaluator e) => e.Visit(this);
    }
}

namespace DevExpress.Data.Filtering.Exceptions
{
    public class CriteriaParserException : Exception
    {
        public CriteriaParserException(string message) : base(message) { }
    }

    public class InvalidPropertyPathException : Exception
    {
        public InvalidPropertyPathException(string message) : base(message) { }
    }
}
