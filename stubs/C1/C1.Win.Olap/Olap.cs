// Stand-in for ComponentOne C1.Win.Olap / C1.Olap (C1OlapPanel, C1OlapEngine, C1OlapField,
// C1OlapFilter, C1OlapGrid, C1OlapChart, C1OlapPrintDocument, C1OlapPrintPreviewDialog and their enums), written from 001's
// pivot form (frmBusinessIntelligence) and clExportReports. The engine takes the panel's
// DataTable, keeps the rows its field filters show, groups them by the row fields and column
// fields and sums the value fields; the grid (a C1FlexGrid) and the chart (a C1Chart) show that
// pivot. ViewDefinition is the layout as XML (C1OlapEngine/Fields/Field[@name,@format,@subtotal]
// with Filter/ShowValues/ShowValue[@value], RowFields/ColumnFields/ValueFields/FilterFields/
// Field[@name]), the form stores and reads it.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using C1.Olap;

namespace C1.Olap
{
    /// <summary>
    /// Imitates the ComponentOne pivot classes over one DataTable. Setting the panel's DataSource
    /// (a DataView is copied with ToTable) makes the engine rebuild its fields, keeping by column
    /// name the format, subtotal, filter and placement of fields that still exist. Each change to
    /// field lists or filters calls Changed, which is held back while a BeginUpdate is open. The
    /// engine's Updated event refills the panel's list and raises the panel's Updated, and the grid
    /// and chart rebuild from GetPivot on it. GetPivot groups the filtered rows by row fields and
    /// adds a decimal column per column key and value field. It drops all-zero rows unless
    /// ShowZeros is set.
    /// </summary>
    public enum ShowTotals { GrandTotals, Subtotals, None }
    public enum Subtotal { None, Sum, Count, Average, Maximum, Minimum }
    public enum ConditionType { None, Absolute, Percentage, Percentile }

    public class C1OlapFilter
    {
        private object[] _show;
        internal C1OlapField Field;

        /// <summary>The values shown; null shows all.</summary>
        public object[] ShowValues
        {
            get => _show;
            set { _show = value; Field?.Engine?.Changed(); }
        }

        public bool IsActive => _show != null;
        public void Clear() { _show = null; Field?.Engine?.Changed(); }

        internal bool Apply(object v) =>
            _show == null || _show.Any(s => string.Equals(Convert.ToString(s, CultureInfo.InvariantCulture), Convert.ToString(v, CultureInfo.InvariantCulture), StringComparison.CurrentCultureIgnoreCase));
    }

    public class C1OlapFieldStyle
    {
        public Color BackColor { get; set; }
        public Color ForeColor { get; set; }
        public bool FontBold { get; set; }
        public ConditionType ConditionType { get; set; }
        public double Value { get; set; }
    }

    public class C1OlapField
    {
        internal C1OlapEngine Engine;
        internal C1OlapField(C1OlapEngine engine, string name, Type type)
        {
            Engine = engine; Name = name; Caption = name; DataType = type;
            Filter = new C1OlapFilter { Field = this };
            Subtotal = Subtotal.Sum;
        }

        public string Name { get; }
        public string Caption { get; set; }
        public Type DataType { get; }
        public string Format { get; set; }
        public Subtotal Subtotal { get; set; }
        public C1OlapFilter Filter { get; }
        public C1OlapFieldStyle StyleLow { get; } = new C1OlapFieldStyle();
        public C1OlapFieldStyle StyleHigh { get; } = new C1OlapFieldStyle();

        /// <summary>True when the field takes part in the view (row, column, value or filter field, or filtered).</summary>
        public bool IsActive => Engine.RowFields.Contains(this) || Engine.ColumnFields.Contains(this) || Engine.ValueFields.Contains(this) || Engine.FilterFields.Contains(this) || Filter.IsActive;
    }

    public class C1OlapFieldCollection : IEnumerable<C1OlapField>
    {
        private readonly List<C1OlapField> _items = new List<C1OlapField>();
        private readonly C1OlapEngine _engine;
        private readonly bool _all;
        internal C1OlapFieldCollection(C1OlapEngine engine, bool all) { _engine = engine; _all = all; }

        public bool AllowEdit { get; set; } = true;
        public bool AllowNew { get; set; } = true;
        public int MaxItems { get; set; } = -1;
        public int Count => _items.Count;

        public C1OlapField this[int index] => _items[index];
        public C1OlapField this[string name] => _items.FirstOrDefault(f => f.Name == name) ?? throw new ArgumentException("No field named '" + name + "'.");

        public bool Contains(C1OlapField f) => _items.Contains(f);

        /// <summary>Adds the engine's fields with these names to this list.</summary>
        public void Add(params string[] names)
        {
            foreach (var n in names)
            {
                var f = _engine.Fields[n];
                if (!_items.Contains(f) && (MaxItems < 0 || _items.Count < MaxItems)) _items.Add(f);
            }
            _engine.Changed();
        }

        public void Remove(C1OlapField f) { _items.Remove(f); _engine.Changed(); }
        public void Clear() { _items.Clear(); if (!_all) _engine.Changed(); }
        internal void AddField(C1OlapField f) => _items.Add(f);

        public IEnumerator<C1OlapField> GetEnumerator() => _items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class C1OlapEngine
    {
        private int _updating;
        internal event EventHandler Updated;

        public C1OlapEngine()
        {
            Fields = new C1OlapFieldCollection(this, true);
            RowFields = new C1OlapFieldCollection(this, false);
            ColumnFields = new C1OlapFieldCollection(this, false);
            ValueFields = new C1OlapFieldCollection(this, false);
            FilterFields = new C1OlapFieldCollection(this, false);
        }

        public C1OlapFieldCollection Fields { get; }
        public C1OlapFieldCollection RowFields { get; }
        public C1OlapFieldCollection ColumnFields { get; }
        public C1OlapFieldCollection ValueFields { get; }
        public C1OlapFieldCollection FilterFields { get; }
        public DataTable DataSource { get; private set; }

        public void BeginUpdate() => _updating++;
        public void EndUpdate() { if (--_updating <= 0) { _updating = 0; Changed(); } }

        internal void Changed() { if (_updating == 0) Updated?.Invoke(this, EventArgs.Empty); }

        internal void SetData(DataTable table)
        {
            DataSource = table;
            var keep = Fields.ToDictionary(f => f.Name);
            var rows = RowFields.Select(f => f.Name).ToList();
            var cols = ColumnFields.Select(f => f.Name).ToList();
            var vals = ValueFields.Select(f => f.Name).ToList();
            var filters = FilterFields.Select(f => f.Name).ToList();
            Fields.Clear(); RowFields.Clear(); ColumnFields.Clear(); ValueFields.Clear(); FilterFields.Clear();
            if (table != null)
                foreach (DataColumn c in table.Columns)
                {
                    var f = new C1OlapField(this, c.ColumnName, c.DataType) { Caption = string.IsNullOrEmpty(c.Caption) ? c.ColumnName : c.Caption };
                    if (keep.TryGetValue(c.ColumnName, out var old)) { f.Format = old.Format; f.Subtotal = old.Subtotal; f.Filter.ShowValues = old.Filter.ShowValues; }
                    Fields.AddField(f);
                }
            void Restore(C1OlapFieldCollection coll, List<string> names) { foreach (var n in names) if (Fields.Any(f => f.Name == n)) coll.AddField(Fields[n]); }
            Restore(RowFields, rows); Restore(ColumnFields, cols); Restore(ValueFields, vals); Restore(FilterFields, filters);
            Changed();
        }

        /// <summary>The pivot: one row per row-field key, one column per column key and value field.</summary>
        public DataTable GetPivot(bool showZeros)
        {
            var result = new DataTable("Pivot");
            if (DataSource == null) return result;
            foreach (var f in RowFields) result.Columns.Add(f.Caption, typeof(object));
            var data = DataSource.Rows.Cast<DataRow>().Where(r => r.RowState != DataRowState.Deleted && Fields.All(f => f.Filter.Apply(r[f.Name]))).ToList();
            string Key(DataRow r, C1OlapFieldCollection fs) => string.Join(" / ", fs.Select(f => Fmt(f, r[f.Name])));
            var colKeys = data.Select(r => Key(r, ColumnFields)).Distinct().OrderBy(k => k).ToList();
            if (colKeys.Count == 0) colKeys.Add("");
            var valueCols = new Dictionary<(string, string), DataColumn>();
            foreach (var ck in colKeys)
                foreach (var v in ValueFields.DefaultIfEmpty())
                {
                    if (v == null) continue;
                    string name = ck.Length == 0 ? v.Caption : (ValueFields.Count > 1 ? ck + " - " + v.Caption : ck);
                    while (result.Columns.Contains(name)) name += " ";
                    valueCols[(ck, v.Name)] = result.Columns.Add(name, typeof(decimal));
                }
            foreach (var g in data.GroupBy(r => string.Join("\u0001", RowFields.Select(f => Convert.ToString(r[f.Name], CultureInfo.InvariantCulture)))).OrderBy(g => g.Key))
            {
                var row = result.NewRow();
                var first = g.First();
                int i = 0;
                foreach (var f in RowFields) row[i++] = first[f.Name] is DBNull ? null : (object)Fmt(f, first[f.Name]);
                bool any = false;
                foreach (var kv in valueCols)
                {
                    var field = Fields[kv.Key.Item2];
                    var cells = g.Where(r => Key(r, ColumnFields) == kv.Key.Item1 || colKeys.Count == 1 && kv.Key.Item1 == "").Select(r => r[field.Name]).Where(o => !(o is DBNull)).ToList();
                    var nums = cells.Where(o => o is IConvertible && decimal.TryParse(Convert.ToString(o, CultureInfo.InvariantCulture), NumberStyles.Any, CultureInfo.InvariantCulture, out _))
                                    .Select(o => Convert.ToDecimal(o, CultureInfo.InvariantCulture)).ToList();
                    object val;
                    switch (field.Subtotal)
                    {
                        case Subtotal.Count: val = (decimal)cells.Count; break;
                        case Subtotal.Average: val = nums.Count == 0 ? (object)DBNull.Value : nums.Average(); break;
                        case Subtotal.Maximum: val = nums.Count == 0 ? (object)DBNull.Value : nums.Max(); break;
                        case Subtotal.Minimum: val = nums.Count == 0 ? (object)DBNull.Value : nums.Min(); break;
                        default: val = cells.Count == 0 ? (object)DBNull.Value : nums.Sum(); break;
                    }
                    row[kv.Value] = val;
                    if (val is decimal d && d != 0) any = true;
                }
                if (any || showZeros || valueCols.Count == 0) result.Rows.Add(row);
            }
            return result;
        }

        private static string Fmt(C1OlapField f, object v)
        {
            if (v == null || v is DBNull) return "";
            if (!string.IsNullOrEmpty(f.Format) && v is IFormattable fm) return fm.ToString(f.Format, CultureInfo.CurrentCulture);
            return Convert.ToString(v, CultureInfo.CurrentCulture);
        }

        internal string ToXml()
        {
            XElement List(string name, C1OlapFieldCollection c) => new XElement(name, c.Select(f => new XElement("Field", new XAttribute("name", f.Name))));
            return new XElement("C1OlapEngine",
                new XElement("Fields", Fields.Select(f => new XElement("Field",
                    new XAttribute("name", f.Name), new XAttribute("subtotal", f.Subtotal),
                    f.Format == null ? null : new XAttribute("format", f.Format),
                    new XElement("Filter", f.Filter.IsActive ? new XElement("ShowValues", f.Filter.ShowValues.Select(v => new XElement("ShowValue", new XAttribute("value", Convert.ToString(v, CultureInfo.InvariantCulture))))) : null)))),
                List("RowFields", RowFields), List("ColumnFields", ColumnFields), List("ValueFields", ValueFields), List("FilterFields", FilterFields)).ToString(SaveOptions.DisableFormatting);
        }

        internal void FromXml(string xml)
        {
            var root = XDocument.Parse(xml).Root;
            var engine = root.Name.LocalName == "C1OlapEngine" ? root : root.Element("C1OlapEngine") ?? root;
            BeginUpdate();
            try
            {
                foreach (var fe in engine.Element("Fields")?.Elements("Field") ?? Enumerable.Empty<XElement>())
                {
                    var f = Fields.FirstOrDefault(x => x.Name == (string)fe.Attribute("name"));
                    if (f == null) continue;
                    if (fe.Attribute("format") != null) f.Format = (string)fe.Attribute("format");
                    if (fe.Attribute("subtotal") != null && Enum.TryParse((string)fe.Attribute("subtotal"), out Subtotal st)) f.Subtotal = st;
                    var sv = fe.Element("Filter")?.Element("ShowValues");
                    f.Filter.ShowValues = sv?.Elements("ShowValue").Select(x => (object)(string)x.Attribute("value")).ToArray();
                }
                foreach (var (name, coll) in new[] { ("RowFields", RowFields), ("ColumnFields", ColumnFields), ("ValueFields", ValueFields), ("FilterFields", FilterFields) })
                {
                    coll.Clear();
                    foreach (var fe in engine.Element(name)?.Elements("Field") ?? Enumerable.Empty<XElement>())
                        if (Fields.Any(x => x.Name == (string)fe.Attribute("name"))) coll.Add((string)fe.Attribute("name"));
                }
            }
            finally { EndUpdate(); }
        }
    }
}

namespace C1.Win.Olap
{
    public enum ChartType { Bar, Column, Area, Line, Scatter, Pie }
    public enum ShowLegend { Auto, Always, Never }

    /// <summary>The pivot panel: the field list (check a field to show it: numbers as values,
    /// others as rows) over the engine that the grid and chart show.</summary>
    public class C1OlapPanel : Control, ISupportInitialize
    {
        /// <summary>
        /// The field list is one CheckedListBox, and a checked field is placed only by its type.
        /// The ComponentOne panel instead has separate drag areas for filter, column, row and value
        /// fields.
        /// </summary>
        private readonly CheckedListBox _list = new CheckedListBox { Dock = DockStyle.Fill, CheckOnClick = true, IntegralHeight = false };
        private object _dataSource;
        private bool _filling;
        private ShowTotals _rows = ShowTotals.GrandTotals, _cols = ShowTotals.GrandTotals;
        private bool _showZeros = true;

        public void BeginInit() { }
        public void EndInit() { }

        public C1OlapPanel()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            OlapEngine = new C1OlapEngine();
            OlapEngine.Updated += (s, e) => { FillList(); ViewDefinitionChanged?.Invoke(this, EventArgs.Empty); Updated?.Invoke(this, EventArgs.Empty); };
            _list.ItemCheck += ListItemCheck;
            Controls.Add(_list);
        }

        public C1OlapEngine OlapEngine { get; }
        public event EventHandler ViewDefinitionChanged;
        internal event EventHandler Updated;

        public object DataSource
        {
            get => _dataSource;
            set
            {
                _dataSource = value;
                OlapEngine.SetData(value is DataView dv ? dv.ToTable() : value as DataTable);
            }
        }

        public string ViewDefinition
        {
            get => OlapEngine.ToXml();
            set { if (!string.IsNullOrEmpty(value)) OlapEngine.FromXml(value); }
        }

        public ShowTotals ShowTotalsRows { get => _rows; set { _rows = value; Updated?.Invoke(this, EventArgs.Empty); } }
        public ShowTotals ShowTotalsColumns { get => _cols; set { _cols = value; Updated?.Invoke(this, EventArgs.Empty); } }
        public bool ShowZeros { get => _showZeros; set { _showZeros = value; Updated?.Invoke(this, EventArgs.Empty); } }

        private void FillList()
        {
            _filling = true;
            _list.Items.Clear();
            foreach (var f in OlapEngine.Fields) _list.Items.Add(f.Caption, f.IsActive);
            _filling = false;
        }

        private void ListItemCheck(object sender, ItemCheckEventArgs e)
        {
            if (_filling) return;
            var f = OlapEngine.Fields[e.Index];
            BeginInvoke((MethodInvoker)(() =>
            {
                if (e.NewValue == CheckState.Checked)
                    (C1FlexGridNumbers.IsNumeric(f.DataType) ? OlapEngine.ValueFields : OlapEngine.RowFields).Add(f.Name);
                else
                {
                    OlapEngine.BeginUpdate();
                    foreach (var c in new[] { OlapEngine.RowFields, OlapEngine.ColumnFields, OlapEngine.ValueFields, OlapEngine.FilterFields }) if (c.Contains(f)) c.Remove(f);
                    OlapEngine.EndUpdate();
                }
            }));
        }
    }

    internal static class C1FlexGridNumbers
    {
        internal static bool IsNumeric(Type t) =>
            t == typeof(decimal) || t == typeof(double) || t == typeof(float) || t == typeof(int) || t == typeof(long) || t == typeof(short);
    }

    /// <summary>A grid that shows the pivot of the panel it is bound to (DataSource = panel).</summary>
    public class C1OlapGrid : C1.Win.C1FlexGrid.C1FlexGrid
    {
        private C1OlapPanel _panel;
        public Color SubtotalBackground { get; set; }
        public C1.Win.C1FlexGrid.AllowMergingEnum AllowMergingFixed { get; set; }

        public new object DataSource
        {
            get => (object)_panel ?? base.DataSource;
            set
            {
                if (_panel != null) _panel.Updated -= PanelUpdated;
                _panel = value as C1OlapPanel;
                if (_panel != null) { _panel.Updated += PanelUpdated; PanelUpdated(this, EventArgs.Empty); }
                else base.DataSource = value;
            }
        }

        private void PanelUpdated(object sender, EventArgs e)
        {
            var pivot = _panel.OlapEngine.GetPivot(_panel.ShowZeros);
            Redraw = false;
            try
            {
                Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Clear);
                Cols.Fixed = 0;
                base.DataSource = pivot;
                for (int c = 0; c < pivot.Columns.Count; c++)
                    if (pivot.Columns[c].DataType == typeof(decimal)) Cols[c].Format = "N2";
                // Only a grand-total row is added, for Subtotals as for GrandTotals, and
                // ShowTotalsColumns is never read. The ComponentOne grid also shows group
                // subtotals and column totals.
                if (_panel.ShowTotalsRows != ShowTotals.None && Rows.Count > Rows.Fixed)
                    for (int c = _panel.OlapEngine.RowFields.Count; c < Cols.Count; c++)
                        Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, -1, -1, c, "Grand Total");
            }
            finally { Redraw = true; }
        }
    }

    /// <summary>A chart of the pivot of the panel it is bound to: a series per value column, a
    /// point per pivot row.</summary>
    public class C1OlapChart : C1.Win.C1Chart.C1Chart
    {
        private C1OlapPanel _panel;
        private ChartType _type = ChartType.Column;

        public ChartType ChartType { get => _type; set { _type = value; Rebuild(); } }
        public C1.Win.C1Chart.ColorGeneration ColorGeneration { get; set; }
        public bool ShowTitle { get => Header.Visible; set => Header.Visible = value; }
        public ShowLegend ShowLegend { get; set; }
        public bool ShowGridLines { get; set; }
        public bool Stacked { get; set; }
        public bool ChartTotals { get; set; }

        public object DataSource
        {
            get => _panel;
            set
            {
                if (_panel != null) _panel.Updated -= Panel_Updated;
                _panel = value as C1OlapPanel;
                if (_panel != null) _panel.Updated += Panel_Updated;
                Rebuild();
            }
        }

        private void Panel_Updated(object sender, EventArgs e) => Rebuild();

        private void Rebuild()
        {
            var list = ChartGroups[0].ChartData.SeriesList;
            list.Clear();
            ChartGroups[0].ChartType = _type == ChartType.Line || _type == ChartType.Scatter ? C1.Win.C1Chart.Chart2DTypeEnum.XYPlot : C1.Win.C1Chart.Chart2DTypeEnum.Bar;
            if (_panel == null) return;
            var pivot = _panel.OlapEngine.GetPivot(_panel.ShowZeros);
            int keys = _panel.OlapEngine.RowFields.Count;
            Legend.Visible = ShowLegend != ShowLegend.Never;
            for (int c = keys; c < pivot.Columns.Count; c++)
            {
                var s = list.AddNewSeries();
                s.Label = pivot.Columns[c].ColumnName;
                s.PointData.Length = pivot.Rows.Count;
                for (int r = 0; r < pivot.Rows.Count; r++)
                {
                    s.X[r] = keys == 0 ? (object)r : string.Join(" / ", Enumerable.Range(0, keys).Select(k => Convert.ToString(pivot.Rows[r][k], CultureInfo.CurrentCulture)));
                    s.Y[r] = pivot.Rows[r][c] is DBNull ? null : pivot.Rows[r][c];
                }
            }
        }
    }

    /// <summary>Prints the pivot grid (and chart) as pages: header, picture, footer.</summary>
    /// <summary>The print preview of a C1OlapPrintDocument.</summary>
    public class C1OlapPrintPreviewDialog : PrintPreviewDialog { }

    public class C1OlapPrintDocument : PrintDocument
    {
        private int _page;
        public C1OlapGrid OlapGrid { get; set; }
        public C1OlapChart OlapChart { get; set; }
        public string HeaderText { get; set; }
        public string FooterText { get; set; }
        public bool FooterSeparator { get; set; }
        public C1.Win.C1FlexGrid.PrintGridFlags GridOptions { get; set; }

        protected override void OnBeginPrint(PrintEventArgs e) { _page = 0; base.OnBeginPrint(e); }

        protected override void OnPrintPage(PrintPageEventArgs e)
        {
            base.OnPrintPage(e);
            var r = e.MarginBounds;
            var font = SystemFonts.DefaultFont;
            _page++;
            string Expand(string s) => (s ?? "").Replace("&[Page]", _page.ToString(CultureInfo.CurrentCulture)).Replace("&[ViewTitle]", DocumentName);
            e.Graphics.DrawString(Expand(HeaderText), font, Brushes.Black, r.Left, r.Top - font.Height * 2);
            Image img = _page == 1 ? OlapGrid?.CreateImage() : OlapChart?.GetImage(new Size(r.Width, r.Height / 2));
            if (img != null)
            {
                float z = Math.Min(1f, Math.Min(r.Width / (float)img.Width, r.Height / (float)img.Height));
                e.Graphics.DrawImage(img, r.Left, r.Top, img.Width * z, img.Height * z);
            }
            if (FooterSeparator) e.Graphics.DrawLine(Pens.Black, r.Left, r.Bottom + 4, r.Right, r.Bottom + 4);
            e.Graphics.DrawString(Expand(FooterText), font, Brushes.Black, r.Left, r.Bottom + 8);
            e.HasMorePages = _page == 1 && OlapChart != null && OlapChart.ChartGroups[0].ChartData.SeriesList.Count > 0;
        }
    }
}
