// Stand-in for DevExpress.Data.Filtering (DevExpress.Data.v18.1): reads the criteria text the grids
// keep ([Field] = 'x' And Contains([Name], 'ab'), Is Null, In (...), Between(...), ? parameters).
using System;
using System.Collections.Generic;
using System.Globalization;

namespace DevExpress.Data.Filtering
{
    public class CriteriaParserException : Exception
    {
        public CriteriaParserException(string message) : base(message) { }
    }

    internal class CriteriaParser
    {
        readonly string text;
        readonly object[] parameters;
        int pos, paramIndex;

        public CriteriaParser(string text, object[] parameters) { this.text = text; this.parameters = parameters ?? new object[0]; }

        public CriteriaOperator ParseAll()
        {
            var result = ParseOr();
            SkipSpace();
            if (pos < text.Length) throw new CriteriaParserException("Unexpected '" + text.Substring(pos) + "' in criteria: " + text);
            return result;
        }

        void SkipSpace() { while (pos < text.Length && char.IsWhiteSpace(text[pos])) pos++; }

        bool Keyword(string word)
        {
            SkipSpace();
            if (string.Compare(text, pos, word, 0, word.Length, StringComparison.OrdinalIgnoreCase) != 0) return false;
            int end = pos + word.Length;
            if (char.IsLetter(word[0]) && end < text.Length && (char.IsLetterOrDigit(text[end]) || text[end] == '_')) return false;
            pos = end;
            return true;
        }

        void Expect(string token) { if (!Keyword(token)) throw new CriteriaParserException("'" + token + "' expected in criteria: " + text); }

        CriteriaOperator ParseOr()
        {
            var left = ParseAnd();
            while (Keyword("Or") || Keyword("||")) left = GroupOperator.Combine(GroupOperatorType.Or, left, ParseAnd());
            return left;
        }

        CriteriaOperator ParseAnd()
        {
            var left = ParseNot();
            while (Keyword("And") || Keyword("&&")) left = GroupOperator.Combine(GroupOperatorType.And, left, ParseNot());
            return left;
        }

        CriteriaOperator ParseNot()
        {
            if (Keyword("Not") || Keyword("!")) return new UnaryOperator(UnaryOperatorType.Not, ParseNot());
            return ParseComparison();
        }

        CriteriaOperator ParseComparison()
        {
            var left = ParseOperand();
            SkipSpace();
            if (Keyword("Is"))
            {
                bool not = Keyword("Not");
                Expect("Null");
                CriteriaOperator isNull = new UnaryOperator(UnaryOperatorType.IsNull, left);
                return not ? new UnaryOperator(UnaryOperatorType.Not, isNull) : isNull;
            }
            if (Keyword("In"))
            {
                Expect("(");
                var items = new List<CriteriaOperator>();
                if (!Keyword(")"))
                {
                    do items.Add(ParseOperand()); while (Keyword(","));
                    Expect(")");
                }
                return new InOperator(left, items);
            }
            if (Keyword("Between"))
            {
                Expect("(");
                var begin = ParseOperand(); Expect(",");
                var end = ParseOperand(); Expect(")");
                return new BetweenOperator(left, begin, end);
            }
            BinaryOperatorType? type = null;
            if (Keyword("==") || Keyword("=")) type = BinaryOperatorType.Equal;
            else if (Keyword("<>") || Keyword("!=")) type = BinaryOperatorType.NotEqual;
            else if (Keyword("<=")) type = BinaryOperatorType.LessOrEqual;
            else if (Keyword(">=")) type = BinaryOperatorType.GreaterOrEqual;
            else if (Keyword("<")) type = BinaryOperatorType.Less;
            else if (Keyword(">")) type = BinaryOperatorType.Greater;
            else if (Keyword("Like")) type = BinaryOperatorType.Like;
            if (type == null) return left;
            return new BinaryOperator(left, ParseOperand(), type.Value);
        }

        CriteriaOperator ParseOperand()
        {
            SkipSpace();
            if (pos >= text.Length) throw new CriteriaParserException("Operand expected in criteria: " + text);
            char c = text[pos];
            if (c == '(')
            {
                pos++;
                var inner = ParseOr();
                Expect(")");
                return inner;
            }
            if (c == '[')
            {
                int end = text.IndexOf(']', pos);
                if (end < 0) throw new CriteriaParserException("']' expected in criteria: " + text);
                var prop = new OperandProperty(text.Substring(pos + 1, end - pos - 1));
                pos = end + 1;
                return prop;
            }
            if (c == '\'')
            {
                var sb = new System.Text.StringBuilder();
                pos++;
                while (true)
                {
                    if (pos >= text.Length) throw new CriteriaParserException("Unclosed string in criteria: " + text);
                    if (text[pos] == '\'')
                    {
                        if (pos + 1 < text.Length && text[pos + 1] == '\'') { sb.Append('\''); pos += 2; continue; }
                        pos++;
                        break;
                    }
                    sb.Append(text[pos++]);
                }
                return new OperandValue(sb.ToString());
            }
            if (c == '#')
            {
                int end = text.IndexOf('#', pos + 1);
                if (end < 0) throw new CriteriaParserException("Unclosed date in criteria: " + text);
                var date = DateTime.Parse(text.Substring(pos + 1, end - pos - 1), CultureInfo.InvariantCulture);
                pos = end + 1;
                return new OperandValue(date);
            }
            if (c == '?')
            {
                pos++;
                return new OperandValue(paramIndex < parameters.Length ? parameters[paramIndex++] : null);
            }
            if (char.IsDigit(c) || ((c == '-' || c == '.') && pos + 1 < text.Length && char.IsDigit(text[pos + 1])))
            {
                int start = pos++;
                while (pos < text.Length && (char.IsDigit(text[pos]) || text[pos] == '.')) pos++;
                string number = text.Substring(start, pos - start);
                // The number type here differs from DevExpress. A number with a point always
                // becomes a decimal, and an m, l or f suffix is skipped with no effect on the
                // type. In DevExpress, a plain fractional number is a double, and the m, f or l
                // suffix picks decimal, float or long. For example, 1.5 gives decimal 1.5 here,
                // but a double in DevExpress.
                if (pos < text.Length && "mMlLfF".IndexOf(text[pos]) >= 0) pos++;
                if (number.Contains(".")) return new OperandValue(decimal.Parse(number, CultureInfo.InvariantCulture));
                long l = long.Parse(number, CultureInfo.InvariantCulture);
                return new OperandValue(l >= int.MinValue && l <= int.MaxValue ? (object)(int)l : l);
            }
            if (char.IsLetter(c) || c == '_')
            {
                int start = pos;
                while (pos < text.Length && (char.IsLetterOrDigit(text[pos]) || text[pos] == '_' || text[pos] == '.')) pos++;
                string name = text.Substring(start, pos - start);
                if (name.Equals("True", StringComparison.OrdinalIgnoreCase)) return new OperandValue(true);
                if (name.Equals("False", StringComparison.OrdinalIgnoreCase)) return new OperandValue(false);
                if (name.Equals("Null", StringComparison.OrdinalIgnoreCase)) return new OperandValue(null);
                SkipSpace();
                if (pos < text.Length && text[pos] == '(' && Enum.TryParse(name, true, out FunctionOperatorType function))
                {
                    pos++;
                    var args = new List<CriteriaOperator>();
                    if (!Keyword(")"))
                    {
                        do args.Add(ParseOr()); while (Keyword(","));
                        Expect(")");
                    }
                    return new FunctionOperator(function, args.ToArray());
                }
                return new OperandProperty(name);
            }
            throw new CriteriaParserException("Unexpected '" + c + "' in criteria: " + text);
        }
    }
}
