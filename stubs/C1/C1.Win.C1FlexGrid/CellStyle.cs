// Stand-in for ComponentOne C1.Win.C1FlexGrid: CellStyle and CellStyleCollection (grid.Styles).
// A style holds only what was set on it and takes the rest from the style it is based on (Normal
// at the root). StyleInfo strings (Styles.ParseString / BuildString and the grid's StyleInfo) are
// "Name{Key:Value;Key:Value;}" entries separated by tabs, the same Key:Value form the forms'
// ColumnInfo strings use inside Style:"…".
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Text;
using System.Windows.Forms;

namespace C1.Win.C1FlexGrid
{
    public class CellStyle
    {
        private readonly Dictionary<string, object> _values = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
        internal CellStyleCollection Owner;

        internal CellStyle(string name, CellStyle basedOn) { Name = name; BasedOn = basedOn; }

        public string Name { get; set; }
        public CellStyle BasedOn { get; set; }

        private T Get<T>(string key, T fallback)
        {
            for (var s = this; s != null; s = s.BasedOn)
                if (s._values.TryGetValue(key, out var v)) return (T)v;
            return fallback;
        }

        private void Set(string key, object value)
        {
            _values[key] = value;
            Owner?.Grid?.Invalidate();
        }

        public Color BackColor { get => Get("BackColor", SystemColors.Window); set => Set("BackColor", value); }
        public Color ForeColor { get => Get("ForeColor", SystemColors.WindowText); set => Set("ForeColor", value); }
        public Font Font { get => Get<Font>("Font", Owner?.Grid?.Font ?? Control.DefaultFont); set => Set("Font", value); }
        public string Format { get => Get<string>("Format", null); set => Set("Format", value); }
        public TextAlignEnum TextAlign { get => Get("TextAlign", TextAlignEnum.GeneralCenter); set => Set("TextAlign", value); }
        public ImageAlignEnum ImageAlign { get => Get("ImageAlign", ImageAlignEnum.LeftCenter); set => Set("ImageAlign", value); }
        public bool WordWrap { get => Get("WordWrap", false); set => Set("WordWrap", value); }
        public Type DataType { get => Get<Type>("DataType", null); set => Set("DataType", value); }
        public string ComboList { get => Get<string>("ComboList", null); set => Set("ComboList", value); }
        public IDictionary DataMap { get => Get<IDictionary>("DataMap", null); set => Set("DataMap", value); }

        internal bool Has(string key) => _values.ContainsKey(key);

        /// <summary>Sets the values named in a "Key:Value;Key:Value;" string.</summary>
        public void ParseString(string s)
        {
            foreach (var (key, value) in Pairs(s))
            {
                // Only the nine keys below are read, and any other key, such as Border or Margins,
                // is dropped without error in this stub, while ComponentOne's style strings also
                // carry and apply those keys.
                switch (key.ToLowerInvariant())
                {
                    case "backcolor": Set("BackColor", ParseColor(value)); break;
                    case "forecolor": Set("ForeColor", ParseColor(value)); break;
                    case "font": Set("Font", (Font)new FontConverter().ConvertFromInvariantString(value)); break;
                    case "format": Set("Format", value); break;
                    case "textalign":
                        if (Enum.TryParse(value, true, out TextAlignEnum ta)) Set("TextAlign", ta);
                        else if (value.StartsWith("General", StringComparison.OrdinalIgnoreCase)) Set("TextAlign", TextAlignEnum.GeneralCenter);
                        break;
                    case "imagealign": if (Enum.TryParse(value, true, out ImageAlignEnum ia)) Set("ImageAlign", ia); break;
                    case "wordwrap": Set("WordWrap", bool.Parse(value)); break;
                    case "datatype": Set("DataType", Type.GetType(value, false, true)); break;
                    case "combolist": Set("ComboList", value); break;
                }
            }
        }

        /// <summary>The values set on this style as a "Key:Value;" string.</summary>
        public string BuildString()
        {
            var sb = new StringBuilder();
            foreach (var kv in _values)
            {
                string v;
                switch (kv.Value)
                {
                    case Color c: v = ColorName(c); break;
                    case Font f: v = new FontConverter().ConvertToInvariantString(f); break;
                    case Type t: v = t.FullName; break;
                    case null: continue;
                    default: v = Convert.ToString(kv.Value, CultureInfo.InvariantCulture); break;
                }
                if (kv.Value is IDictionary) continue;
                sb.Append(kv.Key).Append(':').Append(v).Append(';');
            }
            return sb.ToString();
        }

        internal static IEnumerable<(string, string)> Pairs(string s)
        {
            if (string.IsNullOrEmpty(s)) yield break;
            foreach (var part in s.Split(';'))
            {
                int i = part.IndexOf(':');
                if (i <= 0) continue;
                yield return (part.Substring(0, i).Trim(), part.Substring(i + 1).Trim().Trim('"'));
            }
        }

        internal static Color ParseColor(string v)
        {
            var parts = v.Split(',');
            if (parts.Length >= 3 && parts.All(p => int.TryParse(p.Trim(), out _)))
            {
                var n = parts.Select(p => int.Parse(p.Trim())).ToArray();
                return n.Length == 4 ? Color.FromArgb(n[0], n[1], n[2], n[3]) : Color.FromArgb(n[0], n[1], n[2]);
            }
            return Color.FromName(v.Trim());
        }

        private static string ColorName(Color c) =>
            c.IsNamedColor ? c.Name : c.A == 255 ? $"{c.R}, {c.G}, {c.B}" : $"{c.A}, {c.R}, {c.G}, {c.B}";

        internal void CopyFrom(CellStyle other)
        {
            foreach (var kv in other._values) _values[kv.Key] = kv.Value;
        }
    }

    public class CellStyleCollection : IEnumerable
    {
        private readonly List<CellStyle> _styles = new List<CellStyle>();
        internal readonly C1FlexGrid Grid;

        internal CellStyleCollection(C1FlexGrid grid)
        {
            Grid = grid;
            var normal = Add("Normal", (CellStyle)null);
            Add("Alternate", normal);
            var fixedStyle = Add("Fixed", normal);
            fixedStyle.BackColor = SystemColors.Control;
            fixedStyle.ForeColor = SystemColors.ControlText;
            var hl = Add("Highlight", normal);
            hl.BackColor = SystemColors.Highlight;
            hl.ForeColor = SystemColors.HighlightText;
            Add("Focus", normal);
            Add("Editor", normal);
            Add("Search", hl);
            Add("Frozen", normal);
            Add("NewRow", normal);
            var empty = Add("EmptyArea", normal);
            empty.BackColor = SystemColors.AppWorkspace;
            Add("SelectedColumnHeader", fixedStyle);
            Add("SelectedRowHeader", fixedStyle);
            var gt = Add("GrandTotal", normal);
            gt.BackColor = Color.Black; gt.ForeColor = Color.White;
            var subColors = new[] { Color.DarkGray, Color.LightGray, Color.Gainsboro, Color.WhiteSmoke, Color.WhiteSmoke, Color.WhiteSmoke };
            for (int i = 0; i < 6; i++)
            {
                var st = Add("Subtotal" + i, normal);
                st.BackColor = subColors[i];
                st.ForeColor = i == 0 ? Color.White : Color.Black;
            }
            foreach (var s in _styles) s.Owner = this;
        }

        public CellStyle Normal => this["Normal"];
        public CellStyle Alternate => this["Alternate"];
        public CellStyle Fixed => this["Fixed"];
        public CellStyle Highlight => this["Highlight"];
        public CellStyle Focus => this["Focus"];
        public CellStyle EmptyArea => this["EmptyArea"];

        public int Count => _styles.Count;

        public CellStyle this[string name] => _styles.FirstOrDefault(s => string.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase));
        public CellStyle this[CellStyleEnum style] => this[style.ToString()];
        public CellStyle this[int index] => _styles[index];

        public bool Contains(string name) => this[name] != null;

        public CellStyle Add(string name) => Add(name, Normal);

        public CellStyle Add(string name, CellStyle basedOn)
        {
            var s = this[name];
            if (s == null)
            {
                s = new CellStyle(name, basedOn) { Owner = this };
                _styles.Add(s);
            }
            return s;
        }

        public CellStyle Add(string name, CellStyleEnum basedOn) => Add(name, this[basedOn]);

        public void Remove(string name) => _styles.RemoveAll(s => s.Name == name);

        /// <summary>A nameless style for one cell, row or column, based on Normal.</summary>
        internal CellStyle NewAnonymous(CellStyle basedOn) => new CellStyle(null, basedOn ?? Normal) { Owner = this };

        public void ParseString(string info)
        {
            foreach (var entry in (info ?? "").Split('\t', '\r', '\n'))
            {
                int b = entry.IndexOf('{');
                if (b <= 0 || !entry.TrimEnd().EndsWith("}")) continue;
                var name = entry.Substring(0, b).Trim();
                var body = entry.Substring(b + 1, entry.TrimEnd().Length - b - 2);
                var st = this[name] ?? Add(name);
                st.ParseString(body);
            }
            Grid?.Invalidate();
        }

        public string BuildString() =>
            string.Join("\t", _styles.Where(s => s.Name != null).Select(s => s.Name + "{" + s.BuildString() + "}"));

        public IEnumerator GetEnumerator() => _styles.GetEnumerator();
    }
}
