// Stand-in for GrapeCity ActiveReports 7: evaluates the expressions that designers put in DataField
// ("=param:Key + \" to \" + Field") and in calculated fields' Formula ("Balance - Budget",
// "IIF(a <> 0, b, 0)", "(a > 0) ? b : c"). Written from the expressions found in this repository.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text;

namespace GrapeCity.ActiveReports.Engine
{
    internal sealed class Expression
    {
        private readonly string _s;
        private int _p;
        private readonly Func<string, object> _field;
        private readonly Func<string, object> _param;

        private Expression(string s, Func<string, object> field, Func<string, object> param) { _s = s; _field = field; _param = param; }

        public static object Evaluate(string text, Func<string, object> field, Func<string, object> param)
        {
            var e = new Expression(text, field, param);
            var v = e.Ternary();
            e.Skip();
            if (e._p < e._s.Length) throw new FormatException("Unexpected '" + e._s.Substring(e._p) + "' in expression " + text);
            return v;
        }

        private void Skip() { while (_p < _s.Length && char.IsWhiteSpace(_s[_p])) _p++; }

        private bool Take(string op)
        {
            Skip();
            if (string.Compare(_s, _p, op, 0, op.Length, StringComparison.OrdinalIgnoreCase) != 0) return false;
            if (char.IsLetter(op[0]) && _p + op.Length < _s.Length && char.IsLetterOrDigit(_s[_p + op.Length])) return false;
            _p += op.Length;
            return true;
        }

        private object Ternary()
        {
            var c = Or();
            if (Take("?"))
            {
                var a = Ternary();
                if (!Take(":")) throw new FormatException("':' expected in " + _s);
                var b = Ternary();
                return Truth(c) ? a : b;
            }
            return c;
        }

        private object Or()
        {
            var a = And();
            while (Take("||") || Take("Or")) { var b = And(); a = Truth(a) || Truth(b); }
            return a;
        }

        private object And()
        {
            var a = Compare();
            while (Take("&&") || Take("And")) { var b = Compare(); a = Truth(a) && Truth(b); }
            return a;
        }

        private object Compare()
        {
            var a = Concat();
            while (true)
            {
                string op = null;
                foreach (var o in new[] { "<>", "!=", "<=", ">=", "==", "=", "<", ">" })
                    if (Take(o)) { op = o; break; }
                if (op == null) return a;
                var b = Concat();
                int c = CompareValues(a, b);
                switch (op)
                {
                    case "<>": case "!=": a = c != 0; break;
                    case "<=": a = c <= 0; break;
                    case ">=": a = c >= 0; break;
                    case "<": a = c < 0; break;
                    case ">": a = c > 0; break;
                    default: a = c == 0; break;
                }
            }
        }

        private object Concat()
        {
            var a = Sum();
            while (Take("&")) { var b = Sum(); a = Text(a) + Text(b); }
            return a;
        }

        private object Sum()
        {
            var a = Product();
            while (true)
            {
                if (Take("+"))
                {
                    var b = Product();
                    a = IsNumber(a) && IsNumber(b) ? (object)(Num(a) + Num(b)) : Text(a) + Text(b);
                }
                else if (Take("-")) { var b = Product(); a = Num(a) - Num(b); }
                else return a;
            }
        }

        private object Product()
        {
            var a = Unary();
            while (true)
            {
                if (Take("*")) a = Num(a) * Num(Unary());
                else if (Take("/")) a = Num(a) / Num(Unary());
                else return a;
            }
        }

        private object Unary()
        {
            if (Take("-")) return -Num(Unary());
            if (Take("+")) return Unary();
            if (Take("!") || Take("Not")) return !Truth(Unary());
            return Postfix(Primary());
        }

        private object Postfix(object v)
        {
            while (true)
            {
                Skip();
                if (_p < _s.Length && _s[_p] == '.' && _p + 1 < _s.Length && char.IsLetter(_s[_p + 1]))
                {
                    _p++;
                    var name = Identifier();
                    var args = new List<object>();
                    if (Take("("))
                    {
                        if (!Take(")"))
                        {
                            do args.Add(Ternary()); while (Take(","));
                            if (!Take(")")) throw new FormatException("')' expected in " + _s);
                        }
                    }
                    v = Call(v, name, args);
                }
                else return v;
            }
        }

        private static object Call(object target, string name, List<object> args)
        {
            if (target == null || target is DBNull) return null;
            var argv = args.ToArray();
            foreach (var m in target.GetType().GetMethods())
            {
                if (!string.Equals(m.Name, name, StringComparison.OrdinalIgnoreCase)) continue;
                var ps = m.GetParameters();
                if (ps.Length != argv.Length) continue;
                try
                {
                    var conv = new object[argv.Length];
                    for (int i = 0; i < argv.Length; i++) conv[i] = Convert.ChangeType(argv[i], ps[i].ParameterType, CultureInfo.InvariantCulture);
                    return m.Invoke(target, conv);
                }
                catch (InvalidCastException) { }
                catch (FormatException) { }
            }
            var prop = target.GetType().GetProperty(name);
            if (prop != null && argv.Length == 0) return prop.GetValue(target, null);
            throw new MissingMethodException(target.GetType().Name, name);
        }

        private string Identifier()
        {
            Skip();
            int start = _p;
            while (_p < _s.Length && (char.IsLetterOrDigit(_s[_p]) || _s[_p] == '_')) _p++;
            return _s.Substring(start, _p - start);
        }

        private object Primary()
        {
            Skip();
            if (_p >= _s.Length) return "";
            char ch = _s[_p];
            if (ch == '(')
            {
                _p++;
                var v = Ternary();
                if (!Take(")")) throw new FormatException("')' expected in " + _s);
                return v;
            }
            if (ch == '"' || ch == '\'')
            {
                var sb = new StringBuilder();
                _p++;
                while (_p < _s.Length)
                {
                    if (_s[_p] == ch)
                    {
                        if (_p + 1 < _s.Length && _s[_p + 1] == ch) { sb.Append(ch); _p += 2; continue; }
                        _p++;
                        return sb.ToString();
                    }
                    sb.Append(_s[_p++]);
                }
                return sb.ToString();
            }
            if (ch == '[' || ch == '{')
            {
                char close = ch == '[' ? ']' : '}';
                int end = _s.IndexOf(close, _p);
                if (end < 0) end = _s.Length;
                var name = _s.Substring(_p + 1, end - _p - 1);
                _p = Math.Min(end + 1, _s.Length);
                return _field(name);
            }
            if (char.IsDigit(ch) || ch == '.')
            {
                int start = _p;
                while (_p < _s.Length && (char.IsDigit(_s[_p]) || _s[_p] == '.')) _p++;
                return decimal.Parse(_s.Substring(start, _p - start), CultureInfo.InvariantCulture);
            }
            var id = Identifier();
            if (id.Length == 0) throw new FormatException("Unexpected '" + _s.Substring(_p) + "' in expression " + _s);
            if (string.Equals(id, "param", StringComparison.OrdinalIgnoreCase) && Take(":")) return _param(Identifier());
            if (string.Equals(id, "true", StringComparison.OrdinalIgnoreCase)) return true;
            if (string.Equals(id, "false", StringComparison.OrdinalIgnoreCase)) return false;
            if (string.Equals(id, "IIF", StringComparison.OrdinalIgnoreCase) && Take("("))
            {
                var c = Ternary(); Take(",");
                var a = Ternary(); Take(",");
                var b = Ternary();
                Take(")");
                return Truth(c) ? a : b;
            }
            if (string.Equals(id, "IF", StringComparison.OrdinalIgnoreCase))
            {
                var c = Ternary();
                if (!Take("THEN")) throw new FormatException("THEN expected in " + _s);
                var a = Ternary();
                object b = null;
                if (Take("ELSE")) b = Ternary();
                return Truth(c) ? a : b;
            }
            if (Take("("))
            {
                var arg = Ternary();
                Take(")");
                switch (id.ToUpperInvariant())
                {
                    case "CBOOL": return Truth(arg);
                    case "CSTR": return Text(arg);
                    case "CDBL": case "CDEC": return Num(arg);
                    case "CINT": return (int)Math.Round(Num(arg));
                    default: throw new FormatException("Unknown function " + id + " in " + _s);
                }
            }
            return _field(id);
        }

        internal static bool IsNumber(object v) =>
            v is decimal || v is double || v is float || v is int || v is long || v is short || v is byte || v is bool;

        internal static decimal Num(object v)
        {
            if (v == null || v is DBNull) return 0m;
            if (v is bool b) return b ? 1m : 0m;
            if (v is string s) return s.Trim().Length == 0 ? 0m : decimal.Parse(s, NumberStyles.Any, CultureInfo.CurrentCulture);
            if (v is double d) return (decimal)d;
            if (v is float f) return (decimal)f;
            return Convert.ToDecimal(v, CultureInfo.InvariantCulture);
        }

        private static string Text(object v) => v == null || v is DBNull ? "" : Convert.ToString(v, CultureInfo.CurrentCulture);

        private static bool Truth(object v)
        {
            if (v is bool b) return b;
            if (v == null || v is DBNull) return false;
            if (v is string s) return bool.TryParse(s, out var r) ? r : s.Length > 0;
            return Num(v) != 0;
        }

        private static int CompareValues(object a, object b)
        {
            if ((IsNumber(a) || IsNumber(b)) && !(a is string) && !(b is string)) return Num(a).CompareTo(Num(b));
            if (IsNumber(a) || IsNumber(b))
            {
                try { return Num(a).CompareTo(Num(b)); } catch (FormatException) { }
            }
            if (a is DateTime da && b is DateTime db) return da.CompareTo(db);
            return string.Compare(Text(a), Text(b), StringComparison.CurrentCulture);
        }
    }
}
