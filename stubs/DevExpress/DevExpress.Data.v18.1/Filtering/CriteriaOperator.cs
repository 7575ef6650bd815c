// Stand-in for DevExpress.Data.Filtering (DevExpress.Data.v18.1): the criteria tree the grids keep as
// their filter, its text form, Parse, and the translation into a DataView RowFilter expression.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;

namespace DevExpress.Data.Filtering
{
    /// <summary>
    /// Only comparisons and Like are defined here; the library's BinaryOperatorType also has
    /// bitwise and arithmetic operators after these.
    /// </summary>
    public enum BinaryOperatorType { Equal, NotEqual, Greater, Less, LessOrEqual, GreaterOrEqual, Like }
    public enum GroupOperatorType { And, Or }
    /// <summary>
    /// The library's enum has BitwiseNot, Plus and Minus ahead of Not, so the numeric values here
    /// differ from DevExpress's.
    /// </summary>
    public enum UnaryOperatorType { Not, IsNull }
    /// <summary>
    /// Only four functions are defined here; the library's FunctionOperatorType has many more, so
    /// these numeric values differ from DevExpress's.
    /// </summary>
    public enum FunctionOperatorType { Contains, StartsWith, EndsWith, IsNullOrEmpty }

    /// <summary>A filter condition; ToString gives the criteria text that Parse reads back.</summary>
    public abstract class CriteriaOperator
    {
        public static CriteriaOperator Parse(string criteria, params object[] parameters)
        {
            if (string.IsNullOrWhiteSpace(criteria)) return null;
            return new CriteriaParser(criteria, parameters).ParseAll();
        }

        public static string ToString(CriteriaOperator criteria) => ReferenceEquals(criteria, null) ? string.Empty : criteria.ToString();

        public static implicit operator CriteriaOperator(string value) => new OperandValue(value);
        public static implicit operator CriteriaOperator(int value) => new OperandValue(value);
        public static implicit operator CriteriaOperator(bool value) => new OperandValue(value);
        public static implicit operator CriteriaOperator(decimal value) => new OperandValue(value);
        public static implicit operator CriteriaOperator(DateTime value) => new OperandValue(value);

        public static CriteriaOperator operator &(CriteriaOperator left, CriteriaOperator right) => GroupOperator.Combine(GroupOperatorType.And, left, right);
        public static CriteriaOperator operator |(CriteriaOperator left, CriteriaOperator right) => GroupOperator.Combine(GroupOperatorType.Or, left, right);
        public static CriteriaOperator operator !(CriteriaOperator operand) => new UnaryOperator(UnaryOperatorType.Not, operand);

        /// <summary>True for no criteria and for an empty constant (what the forms assign to clear a filter).</summary>
        internal static bool IsEmpty(CriteriaOperator c)
        {
            if (ReferenceEquals(c, null)) return true;
            var v = c as OperandValue;
            return v != null && (v.Value == null || (v.Value is string s && s.Length == 0));
        }

        internal abstract string ToText(bool dataSet);

        public override string ToString() => ToText(false);

        internal static string Literal(object value, bool dataSet)
        {
            switch (value)
            {
                case null: return dataSet ? "NULL" : "?";
                case string s: return "'" + s.Replace("'", "''") + "'";
                case bool b: return dataSet ? (b ? "True" : "False") : (b ? "True" : "False");
                case DateTime d: return "#" + d.ToString(d.TimeOfDay == TimeSpan.Zero ? "yyyy-MM-dd" : "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) + "#";
                case Guid g: return "'" + g + "'";
                case char ch: return "'" + (ch == '\'' ? "''" : ch.ToString()) + "'";
                case IFormattable f: return f.ToString(null, CultureInfo.InvariantCulture);
                default: return "'" + value.ToString().Replace("'", "''") + "'";
            }
        }
    }

    public class OperandProperty : CriteriaOperator
    {
        public OperandProperty() { }
        public OperandProperty(string propertyName) { PropertyName = propertyName; }
        public string PropertyName { get; set; }
        internal override string ToText(bool dataSet) => "[" + PropertyName + "]";
    }

    public class OperandValue : CriteriaOperator
    {
        public OperandValue() { }
        public OperandValue(object value) { Value = value; }
        public object Value { get; set; }
        internal override string ToText(bool dataSet) => Literal(Value, dataSet);
    }

    public class BinaryOperator : CriteriaOperator
    {
        public BinaryOperator() { }
        public BinaryOperator(CriteriaOperator leftOperand, CriteriaOperator rightOperand, BinaryOperatorType type)
        { LeftOperand = leftOperand; RightOperand = rightOperand; OperatorType = type; }
        public BinaryOperator(string propertyName, object value, BinaryOperatorType type)
            : this(new OperandProperty(propertyName), new OperandValue(value), type) { }
        public BinaryOperator(string propertyName, string value, BinaryOperatorType type) : this(propertyName, (object)value, type) { }
        public BinaryOperator(string propertyName, object value) : this(propertyName, value, BinaryOperatorType.Equal) { }

        public CriteriaOperator LeftOperand { get; set; }
        public CriteriaOperator RightOperand { get; set; }
        public BinaryOperatorType OperatorType { get; set; }

        internal override string ToText(bool dataSet)
        {
            string op;
            switch (OperatorType)
            {
                case BinaryOperatorType.Equal: op = "="; break;
                case BinaryOperatorType.NotEqual: op = "<>"; break;
                case BinaryOperatorType.Greater: op = ">"; break;
                case BinaryOperatorType.Less: op = "<"; break;
                case BinaryOperatorType.LessOrEqual: op = "<="; break;
                case BinaryOperatorType.GreaterOrEqual: op = ">="; break;
                default: op = dataSet ? "LIKE" : "Like"; break;
            }
            return LeftOperand.ToText(dataSet) + " " + op + " " + RightOperand.ToText(dataSet);
        }
    }

    public class GroupOperator : CriteriaOperator
    {
        public GroupOperator() { }
        public GroupOperator(GroupOperatorType type, params CriteriaOperator[] operands)
        { OperatorType = type; Operands.AddRange(operands.Where(o => !ReferenceEquals(o, null))); }
        public GroupOperator(params CriteriaOperator[] operands) : this(GroupOperatorType.And, operands) { }

        public GroupOperatorType OperatorType { get; set; }
        public List<CriteriaOperator> Operands { get; } = new List<CriteriaOperator>();

        public static CriteriaOperator Combine(GroupOperatorType type, params CriteriaOperator[] operands)
        {
            var parts = operands.Where(o => !IsEmpty(o)).ToArray();
            if (parts.Length == 0) return null;
            return parts.Length == 1 ? parts[0] : new GroupOperator(type, parts);
        }

        internal override string ToText(bool dataSet)
        {
            if (Operands.Count == 0) return string.Empty;
            string sep = OperatorType == GroupOperatorType.And ? (dataSet ? " AND " : " And ") : (dataSet ? " OR " : " Or ");
            if (Operands.Count == 1) return Operands[0].ToText(dataSet);
            return string.Join(sep, Operands.Select(o => "(" + o.ToText(dataSet) + ")"));
        }
    }

    public class UnaryOperator : CriteriaOperator
    {
        public UnaryOperator() { }
        public UnaryOperator(UnaryOperatorType type, CriteriaOperator operand) { OperatorType = type; Operand = operand; }
        public UnaryOperator(UnaryOperatorType type, string propertyName) : this(type, new OperandProperty(propertyName)) { }
        public UnaryOperatorType OperatorType { get; set; }
        public CriteriaOperator Operand { get; set; }

        internal override string ToText(bool dataSet)
        {
            if (OperatorType == UnaryOperatorType.IsNull)
                return Operand.ToText(dataSet) + (dataSet ? " IS NULL" : " Is Null");
            return (dataSet ? "NOT (" : "Not (") + Operand.ToText(dataSet) + ")";
        }
    }

    public class InOperator : CriteriaOperator
    {
        public InOperator() { }
        public InOperator(CriteriaOperator leftOperand, IEnumerable<CriteriaOperator> operands)
        { LeftOperand = leftOperand; Operands.AddRange(operands); }
        public InOperator(string propertyName, System.Collections.IEnumerable values)
        { LeftOperand = new OperandProperty(propertyName); foreach (var v in values) Operands.Add(new OperandValue(v)); }
        public CriteriaOperator LeftOperand { get; set; }
        public List<CriteriaOperator> Operands { get; } = new List<CriteriaOperator>();

        internal override string ToText(bool dataSet) =>
            LeftOperand.ToText(dataSet) + (dataSet ? " IN (" : " In (") + string.Join(", ", Operands.Select(o => o.ToText(dataSet))) + ")";
    }

    public class BetweenOperator : CriteriaOperator
    {
        public BetweenOperator() { }
        public BetweenOperator(CriteriaOperator testExpression, CriteriaOperator beginExpression, CriteriaOperator endExpression)
        { TestExpression = testExpression; BeginExpression = beginExpression; EndExpression = endExpression; }
        public CriteriaOperator TestExpression { get; set; }
        public CriteriaOperator BeginExpression { get; set; }
        public CriteriaOperator EndExpression { get; set; }

        internal override string ToText(bool dataSet)
        {
            if (!dataSet)
                return TestExpression.ToText(false) + " Between(" + BeginExpression.ToText(false) + ", " + EndExpression.ToText(false) + ")";
            string t = TestExpression.ToText(true);
            return t + " >= " + BeginExpression.ToText(true) + " AND " + t + " <= " + EndExpression.ToText(true);
        }
    }

    public class FunctionOperator : CriteriaOperator
    {
        public FunctionOperator() { }
        public FunctionOperator(FunctionOperatorType type, params CriteriaOperator[] operands)
        { OperatorType = type; Operands.AddRange(operands); }
        public FunctionOperatorType OperatorType { get; set; }
        public List<CriteriaOperator> Operands { get; } = new List<CriteriaOperator>();

        internal override string ToText(bool dataSet)
        {
            if (!dataSet)
                return OperatorType + "(" + string.Join(", ", Operands.Select(o => o.ToText(false))) + ")";
            string field = Operands[0].ToText(true);
            if (OperatorType == FunctionOperatorType.IsNullOrEmpty)
                return "(" + field + " IS NULL OR " + field + " = '')";
            string text = (Operands[1] as OperandValue)?.Value?.ToString() ?? string.Empty;
            text = EscapeLike(text);
            switch (OperatorType)
            {
                case FunctionOperatorType.StartsWith: return field + " LIKE '" + text + "*'";
                case FunctionOperatorType.EndsWith: return field + " LIKE '*" + text + "'";
                default: return field + " LIKE '*" + text + "*'";
            }
        }

        static string EscapeLike(string text)
        {
            var sb = new StringBuilder();
            foreach (char c in text)
            {
                if (c == '*' || c == '%' || c == '[' || c == ']') sb.Append('[').Append(c).Append(']');
                else if (c == '\'') sb.Append("''");
                else sb.Append(c);
            }
            return sb.ToString();
        }
    }

    /// <summary>Turns criteria into the WHERE text of a DataView/DataTable.Select.</summary>
    public static class CriteriaToWhereClauseHelper
    {
        public static string GetDataSetWhere(CriteriaOperator criteria)
            => CriteriaOperator.IsEmpty(criteria) ? string.Empty : criteria.ToText(true);
    }
}
