// Stand-in for DevExpress XPO's CriteriaToWhereClauseHelper: criteria written as the filter
// expression of a DataTable (DataTable.Select, DataView.RowFilter).
using System;
using System.Globalization;
using System.Linq;
using DevExpress.Data.Filtering;

namespace DevExpress.Xpo.DB.Helpers
{
    public static class CriteriaToWhereClauseHelper
    {
        public static string GetDataSetWhere(CriteriaOperator op)
        {
            switch (op)
            {
                case null: return string.Empty;
                case OperandProperty p: return "[" + p.PropertyName + "]";
                case OperandValue v: return Value(v.Value);
                case GroupOperator g:
                    return "(" + string.Join(g.OperatorType == GroupOperatorType.And ? " AND " : " OR ", g.Operands.Select(GetDataSetWhere)) + ")";
                case UnaryOperator u:
                    switch (u.OperatorType)
                    {
                        case UnaryOperatorType.Not: return "NOT (" + GetDataSetWhere(u.Operand) + ")";
                        case UnaryOperatorType.IsNull: return GetDataSetWhere(u.Operand) + " IS NULL";
                        case UnaryOperatorType.Minus: return "-(" + GetDataSetWhere(u.Operand) + ")";
                        default: return GetDataSetWhere(u.Operand);
                    }
                case BinaryOperator b: return "(" + GetDataSetWhere(b.LeftOperand) + " " + Symbol(b.OperatorType) + " " + GetDataSetWhere(b.RightOperand) + ")";
                case InOperator i: return GetDataSetWhere(i.LeftOperand) + " IN (" + string.Join(", ", i.Operands.Select(GetDataSetWhere)) + ")";
                case BetweenOperator bt:
                    return "(" + GetDataSetWhere(bt.TestExpression) + " >= " + GetDataSetWhere(bt.BeginExpression) + " AND " + GetDataSetWhere(bt.TestExpression) + " <= " + GetDataSetWhere(bt.EndExpression) + ")";
                case FunctionOperator f: return Function(f);
            }
            throw new NotSupportedException("Not expressible as a DataSet filter: " + op);
        }

        static string Function(FunctionOperator f)
        {
            var a = f.Operands.Select(GetDataSetWhere).ToArray();
            string Pattern(int i, string before, string after) =>
                f.Operands[i] is OperandValue v ? Value(before + Convert.ToString(v.Value, CultureInfo.InvariantCulture).Replace("[", "[[]").Replace("%", "[%]").Replace("*", "[*]") + after) : throw new NotSupportedException("pattern must be a value");
            switch (f.OperatorType)
            {
                case FunctionOperatorType.IsNullOrEmpty: return "(ISNULL(" + a[0] + ", '') = '')";
                case FunctionOperatorType.IsNull: return a.Length == 1 ? a[0] + " IS NULL" : "ISNULL(" + a[0] + ", " + a[1] + ")";
                case FunctionOperatorType.Iif: return "IIF(" + string.Join(", ", a) + ")";
                case FunctionOperatorType.Len: return "LEN(" + a[0] + ")";
                case FunctionOperatorType.Trim: return "TRIM(" + a[0] + ")";
                case FunctionOperatorType.Contains: return a[0] + " LIKE " + Pattern(1, "%", "%");
                case FunctionOperatorType.StartsWith: return a[0] + " LIKE " + Pattern(1, "", "%");
                case FunctionOperatorType.EndsWith: return a[0] + " LIKE " + Pattern(1, "%", "");
            }
            throw new NotSupportedException("Not expressible as a DataSet filter: " + f.OperatorType);
        }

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
                case BinaryOperatorType.Like: return "LIKE";
                case BinaryOperatorType.Plus: return "+";
                case BinaryOperatorType.Minus: return "-";
                case BinaryOperatorType.Multiply: return "*";
                case BinaryOperatorType.Divide: return "/";
                case BinaryOperatorType.Modulo: return "%";
            }
            throw new NotSupportedException("Not expressible as a DataSet filter: " + t);
        }

        static string Value(object v)
        {
            switch (v)
            {
                case null: return "NULL";
                case string s: return "'" + s.Replace("'", "''") + "'";
                case bool b: return b ? "TRUE" : "FALSE";
                case DateTime d: return "#" + d.ToString("MM/dd/yyyy HH:mm:ss", CultureInfo.InvariantCulture) + "#";
                case Enum e: return Convert.ToInt64(e).ToString(CultureInfo.InvariantCulture);
                case IFormattable n: return n.ToString(null, CultureInfo.InvariantCulture);
                default: return "'" + v.ToString().Replace("'", "''") + "'";
            }
        }
    }
}
