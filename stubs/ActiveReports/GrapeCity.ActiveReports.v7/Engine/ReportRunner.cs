// Stand-in for GrapeCity ActiveReports 7: the run of a section report. It raises the report's events in
// order (ReportStart, DataInitialize, FetchData per row, PageStart/PageEnd per page, each section's
// Format, BeforePrint and AfterPrint, NoData, ReportEnd), fills the bound fields and controls from the
// data source, keeps the summaries that controls ask for and lays the sections out on pages.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.SectionReportModel;

namespace GrapeCity.ActiveReports.Engine
{
    internal sealed class ReportRunner
    {
        private readonly SectionReport _r;
        private readonly bool _embedded;
        private readonly float _embeddedWidth;
        private readonly List<GroupHeader> _headers = new List<GroupHeader>();
        private readonly List<GroupFooter> _footers = new List<GroupFooter>();
        private readonly Dictionary<TextBox, Summary> _summaries = new Dictionary<TextBox, Summary>();
        private Detail _detail;
        private PageHeader _pageHeader;
        private PageFooter _pageFooter;
        private ReportHeader _reportHeader;
        private ReportFooter _reportFooter;
        private string _normalCss;
        private Page _page;
        private float _y, _bottom;
        private int _openGroups;
        private readonly DateTime _runAt = DateTime.Now;

        public ReportRunner(SectionReport report) : this(report, false, 0f) { }

        private ReportRunner(SectionReport report, bool embedded, float width)
        {
            _r = report;
            _embedded = embedded;
            _embeddedWidth = width;
        }

        public void Run()
        {
            _r.Stopped = false;
            _r.Document.Pages.Clear();
            foreach (var cf in _r.CalculatedFields) if (string.IsNullOrWhiteSpace(cf.Formula)) cf.Value = cf.DefaultValue;
            _r.OnReportStart();
            Prepare();
            var rows = OpenData();
            _r.OnDataInitialize();

            if (!_embedded) StartPage(first: true);
            else _page = new Page(_embeddedWidth, float.MaxValue);

            if (_reportHeader != null) PrintSection(_reportHeader);
            if (!_embedded && _pageHeader != null && _r.Document.Pages.Count == 1 && _headerPending) { _headerPending = false; PrintSection(_pageHeader); }

            int count = 0;
            object[] prevKeys = null;
            Dictionary<string, object> prevRow = null;
            foreach (var row in rows)
            {
                if (_r.Stopped) break;
                count++;
                Load(row);
                var keys = _headers.Select(h => GroupKey(h)).ToArray();
                int level = 0;
                if (prevKeys != null)
                {
                    level = -1;
                    for (int i = 0; i < keys.Length; i++)
                        if (!Equals(keys[i], prevKeys[i])) { level = i; break; }
                }
                if (level >= 0)
                {
                    if (prevRow != null)
                    {
                        Load(prevRow);
                        CloseGroups(level);
                        Load(row);
                    }
                    OpenGroups(level);
                }
                Accumulate();
                if (_detail != null) PrintSection(_detail);
                prevKeys = keys;
                prevRow = row;
            }
            if (count == 0) _r.OnNoData();
            else CloseGroups(0);

            if (_reportFooter != null) PrintSection(_reportFooter);
            if (!_embedded) EndPage();
            FinishPageInfo();
            _r.OnReportEnd();
        }

        // ---- sections ----

        private bool _headerPending;
        private bool _breakPending;

        private void Prepare()
        {
            _normalCss = _r.StyleSheet.Where(s => s.Name == "Normal").Select(s => s.CssText).FirstOrDefault() ?? "";
            foreach (var s in _r.Sections)
            {
                switch (s)
                {
                    case ReportHeader rh: _reportHeader = rh; break;
                    case ReportFooter rf: _reportFooter = rf; break;
                    case PageHeader ph: _pageHeader = ph; break;
                    case PageFooter pf: _pageFooter = pf; break;
                    case GroupHeader gh: _headers.Add(gh); break;
                    case GroupFooter gf: _footers.Insert(0, gf); break;
                    case Detail d: _detail = d; break;
                }
            }
            foreach (var s in _r.Sections)
                foreach (var c in s.Controls)
                    if (c is TextBox t && t.SummaryType != SummaryType.None)
                        _summaries[t] = new Summary(t, SummaryLevel(t, s));
        }

        private int SummaryLevel(TextBox t, Section s)
        {
            if (!string.IsNullOrEmpty(t.SummaryGroup))
                return _headers.FindIndex(h => string.Equals(h.Name, t.SummaryGroup, StringComparison.OrdinalIgnoreCase));
            if (s is GroupFooter gf) return _footers.IndexOf(gf);
            if (s is GroupHeader gh) return _headers.IndexOf(gh);
            return s is Detail ? _headers.Count - 1 : -1;
        }

        private GroupFooter FooterOf(int level) => level < _footers.Count ? _footers[level] : null;

        private void OpenGroups(int level)
        {
            for (int i = level; i < _headers.Count; i++)
            {
                foreach (var s in _summaries.Values)
                    if (s.Control.SummaryType == SummaryType.SubTotal && s.Control.SummaryRunning != SummaryRunning.All && s.Level >= i) s.Reset();
                var h = _headers[i];
                if (h.NewPage == NewPage.Before || h.NewPage == NewPage.BeforeAfter) BreakPage();
                PrintSection(h);
                if (h.NewPage == NewPage.After || h.NewPage == NewPage.BeforeAfter) BreakPage();
                _openGroups = i + 1;
            }
        }

        private void CloseGroups(int level)
        {
            for (int i = _headers.Count - 1; i >= level; i--)
            {
                var f = FooterOf(i);
                _openGroups = i;
                if (f == null) continue;
                if (f.NewPage == NewPage.Before || f.NewPage == NewPage.BeforeAfter) BreakPage();
                PrintSection(f);
                if (f.NewPage == NewPage.After || f.NewPage == NewPage.BeforeAfter) BreakPage();
            }
        }

        private object GroupKey(GroupHeader h) => string.IsNullOrEmpty(h.DataField) ? null : Normalize(Eval(h.DataField));

        private static object Normalize(object v) => v is DBNull ? null : v;

        // ---- data ----

        private IEnumerable<Dictionary<string, object>> OpenData()
        {
            var src = _r.DataSource;
            if (src is IListSource ls && !(src is DataSet) && !(src is DataTable)) src = ls.GetList();
            if (src is DataSet ds)
            {
                DataTable t = null;
                if (!string.IsNullOrEmpty(_r.DataMember) && ds.Tables.Contains(_r.DataMember)) t = ds.Tables[_r.DataMember];
                else if (ds.Tables.Count > 0) t = ds.Tables[0];
                src = t;
            }
            if (src is DataTable dt) src = dt.DefaultView;
            if (src is DataView dv)
            {
                foreach (DataColumn c in dv.Table.Columns) _r.Fields.GetOrAdd(c.ColumnName);
                return Rows(dv);
            }
            if (src is IEnumerable list) return Objects(list);
            if (src == null && _r.HasFetchData) return Fetched();
            return Enumerable.Empty<Dictionary<string, object>>();
        }

        private static IEnumerable<Dictionary<string, object>> Rows(DataView dv)
        {
            var cols = dv.Table.Columns.Cast<DataColumn>().ToList();
            foreach (DataRowView rv in dv)
            {
                var d = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
                foreach (var c in cols) d[c.ColumnName] = rv.Row[c];
                yield return d;
            }
        }

        private static IEnumerable<Dictionary<string, object>> Objects(IEnumerable list)
        {
            foreach (var o in list)
            {
                var d = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
                if (o is DataRowView rv) foreach (DataColumn c in rv.Row.Table.Columns) d[c.ColumnName] = rv.Row[c];
                else if (o != null) foreach (PropertyDescriptor p in TypeDescriptor.GetProperties(o)) d[p.Name] = p.GetValue(o);
                yield return d;
            }
        }

        /// <summary>Unbound report: the FetchData handler fills Fields until it sets EOF.</summary>
        private IEnumerable<Dictionary<string, object>> Fetched()
        {
            while (true)
            {
                var e = new FetchEventArgs { EOF = true };
                _r.OnFetchData(e);
                if (e.EOF) yield break;
                var d = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
                foreach (var f in _r.Fields) d[f.Name] = f.Value;
                yield return d;
            }
        }

        private void Load(Dictionary<string, object> row)
        {
            foreach (var kv in row) _r.Fields.GetOrAdd(kv.Key).Value = kv.Value;
            if (_r.DataSource != null && _r.HasFetchData) _r.OnFetchData(new FetchEventArgs());
            foreach (var cf in _r.CalculatedFields)
            {
                // A field without a formula is the report code's own: it keeps what the code set, row to row.
                if (string.IsNullOrWhiteSpace(cf.Formula)) continue;
                object v = cf.DefaultValue;
                if (!string.IsNullOrWhiteSpace(cf.Formula))
                {
                    var formula = cf.Formula.Trim();
                    if (formula.StartsWith("=")) formula = formula.Substring(1);
                    try { v = Expression.Evaluate(formula, FieldValue, ParamValue); }
                    catch (Exception ex) when (ex is FormatException || ex is InvalidCastException || ex is OverflowException || ex is DivideByZeroException) { v = cf.DefaultValue; }
                }
                cf.Value = v;
                _r.Fields.GetOrAdd(cf.Name).Value = v;
            }
        }

        private object FieldValue(string name)
        {
            var f = _r.Fields.Find(name) ?? _r.CalculatedFields.Find(name);
            return f?.Value;
        }

        private object ParamValue(string key) => _r.Parameters[key]?.Value;

        /// <summary>A DataField: a field name, "param:Key", or an expression after "=".</summary>
        private object Eval(string dataField)
        {
            var s = dataField.Trim();
            if (s.StartsWith("="))
            {
                s = s.Substring(1);
                if (s.Trim().Length == 0) return null;
                try { return Expression.Evaluate(s, FieldValue, ParamValue); }
                catch (Exception ex) when (ex is FormatException || ex is InvalidCastException || ex is OverflowException || ex is DivideByZeroException) { return null; }
            }
            if (s.StartsWith("param:", StringComparison.OrdinalIgnoreCase)) return ParamValue(s.Substring(6));
            return FieldValue(s);
        }

        private bool IsBound(string dataField)
        {
            if (string.IsNullOrWhiteSpace(dataField) || dataField.StartsWith("'")) return false;
            var s = dataField.Trim();
            return s.StartsWith("=") || s.StartsWith("param:", StringComparison.OrdinalIgnoreCase) || FieldValue(s) != null || _r.Fields.Find(s) != null;
        }

        private void Accumulate()
        {
            foreach (var s in _summaries.Values)
            {
                var t = s.Control;
                object v = string.IsNullOrWhiteSpace(t.DataField) ? null : Eval(t.DataField);
                object key = string.IsNullOrEmpty(t.DistinctField) ? null : Normalize(FieldValue(t.DistinctField));
                s.Add(Normalize(v), key);
            }
        }

        // ---- pages ----

        private void StartPage(bool first)
        {
            var ps = _r.PageSettings;
            _page = new Page(ps.PageWidth, ps.PageHeight);
            _r.Document.Pages.Add(_page);
            foreach (var s in _summaries.Values)
                if (s.Control.SummaryType == SummaryType.PageTotal || s.Control.SummaryType == SummaryType.PageCount) s.Reset();
            _r.OnPageStart();
            _y = ps.Margins.Top;
            _bottom = ps.PageHeight - ps.Margins.Bottom - (_pageFooter != null && _pageFooter.Visible ? _pageFooter.Height : 0f);
            if (first && _reportHeader != null) { _headerPending = true; return; }
            if (_pageHeader != null) PrintSection(_pageHeader);
            for (int i = 0; i < _openGroups && !first; i++)
                if (_headers[i].RepeatStyle != RepeatStyle.None) PrintSection(_headers[i], repeat: true);
        }

        private void EndPage()
        {
            if (_pageFooter != null)
            {
                _y = _r.PageSettings.PageHeight - _r.PageSettings.Margins.Bottom - _pageFooter.Height;
                PrintSection(_pageFooter, footer: true);
            }
            _r.OnPageEnd();
        }

        /// <summary>A NewPage break: the next section that prints starts a new page.</summary>
        private void BreakPage()
        {
            if (!_embedded) _breakPending = true;
        }

        private void FinishPageInfo()
        {
            int total = _r.Document.Pages.Count;
            for (int i = 0; i < total; i++)
                foreach (var item in _r.Document.Pages[i].Items.OfType<TextItem>())
                    if (item.PageInfo != null) item.Text = item.PageInfo.Resolve(i + 1, total, _runAt);
        }

        // ---- one section ----

        private void PrintSection(Section s, bool footer = false, bool repeat = false)
        {
            if (!repeat) Bind(s);
            s.OnFormat();
            if (!s.Visible) return;
            var items = new List<PageItem>();
            float height = Render(s, items);
            s.OnBeforePrint();
            if (_breakPending && !footer && !(s is PageHeader))
            {
                _breakPending = false;
                EndPage();
                StartPage(first: false);
                if (_headerPending && _pageHeader != null) { _headerPending = false; PrintSection(_pageHeader); }
            }
            else if (!footer && !_embedded && _y + height > _bottom + 0.001f && _y > _r.PageSettings.Margins.Top + 0.001f && !(s is PageHeader))
            {
                // A section that does not fit moves whole to the next page and is never split,
                // unlike ActiveReports, where a section without KeepTogether can break across
                // pages.
                EndPage();
                StartPage(first: false);
                if (_headerPending && _pageHeader != null) { _headerPending = false; PrintSection(_pageHeader); }
            }
            float left = _embedded ? 0f : _r.PageSettings.Margins.Left;
            foreach (var it in items) _page.Items.Add(it.Moved(left, _y));
            _y += height;
            if (_headerPending && s is ReportHeader && _pageHeader != null) { _headerPending = false; PrintSection(_pageHeader); }
            s.OnAfterPrint();
        }

        /// <summary>Fills bound controls and summaries from the current row before Format.</summary>
        private void Bind(Section s)
        {
            foreach (var c in s.Controls)
            {
                if (c is TextBox t && _summaries.TryGetValue(t, out var sum)) { t.Value = sum.Result; continue; }
                if (c is ReportInfo) continue;
                if (!IsBound(c.DataField)) continue;
                var v = Eval(c.DataField);
                switch (c)
                {
                    case TextControlBase tc: tc.Value = v; break;
                    case Picture p:
                        if (v is byte[] bytes && bytes.Length > 0)
                        {
                            try { p.Image = Image.FromStream(new System.IO.MemoryStream(bytes)); } catch (ArgumentException) { p.Image = null; }
                        }
                        else if (v is Image img) p.Image = img;
                        else p.Image = null;
                        break;
                }
            }
        }

        /// <summary>Turns the visible controls into page items relative to the section; returns its height.</summary>
        private float Render(Section s, List<PageItem> items)
        {
            float height = s.Height;
            float grow = 0f;
            if (s.BackColor.A > 0) items.Add(new BoxItem { Bounds = new RectangleF(0, 0, _r.PrintWidth, s.Height), Fill = s.BackColor, Weight = 0 });
            foreach (var c in s.Controls)
            {
                if (!c.Visible) continue;
                var r = new RectangleF(c.Left, c.Top, c.Width, c.Height);
                switch (c)
                {
                    case TextControlBase t:
                        var style = StyleParser.Resolve(_normalCss, t.Style);
                        if (t.BackColor.A > 0) style.BackColor = t.BackColor;
                        if (t.WrapMode == WrapMode.NoWrap || !t.MultiLine) style.Wrap = false;
                        if (t.Alignment != TextAlignment.Left && style.Align == StringAlignment.Near)
                            style.Align = t.Alignment == TextAlignment.Right ? StringAlignment.Far : StringAlignment.Center;
                        var text = t.Text;
                        if (t is TextBox tb && tb.CanGrow && style.Wrap && !string.IsNullOrEmpty(text))
                        {
                            float need = Measure.TextHeight(text, style, r.Width);
                            if (need > r.Height) { grow = Math.Max(grow, r.Top + need - height); r.Height = need; }
                        }
                        items.Add(new TextItem { Bounds = r, Text = text, Style = style, Border = t.Border, HyperLink = t.HyperLink, PageInfo = t as ReportInfo });
                        break;
                    case Line l:
                        items.Add(new LineItem { From = new PointF(l.X1, l.Y1), To = new PointF(l.X2, l.Y2), Weight = l.LineWeight, Color = l.LineColor, Dashed = l.LineStyle == LineStyle.Dash || l.LineStyle == LineStyle.Dot, Bounds = r });
                        break;
                    case CrossSectionLine xl:
                        // The line runs only from its own Top to the bottom of the section it sits
                        // in, unlike ActiveReports, where a cross-section line runs from its
                        // header section down to the matching footer.
                        items.Add(new LineItem { From = new PointF(xl.Left, xl.Top), To = new PointF(xl.Left, Math.Max(xl.Top, s.Height)), Weight = xl.LineWeight, Color = xl.LineColor, Bounds = r });
                        break;
                    case CrossSectionBox xb:
                        // The box is likewise cut off at the bottom of its own section, unlike an
                        // ActiveReports cross-section box, which spans from its header section to
                        // the matching footer.
                        items.Add(new BoxItem { Bounds = new RectangleF(xb.Left, xb.Top, xb.Right - xb.Left, Math.Max(0, s.Height - xb.Top)), Weight = xb.LineWeight });
                        break;
                    case Shape sh:
                        items.Add(new BoxItem { Bounds = r, Fill = sh.BackColor, Radius = sh.RoundingRadius, Weight = sh.LineStyle == LineStyle.Transparent ? 0 : 1 });
                        break;
                    case Picture p:
                        if (p.Image != null) items.Add(new ImageItem { Bounds = r, Image = p.Image, Stretch = p.SizeMode == SizeModes.Stretch, HyperLink = p.HyperLink });
                        break;
                    case ChartControl chart:
                        items.Add(new ImageItem { Bounds = r, Image = chart.Render(), Stretch = true });
                        break;
                    case SubReport sr:
                        if (sr.Report != null)
                        {
                            // The subreport is laid out on one page of unlimited height, and its
                            // items join this section as a single block, so it never continues on
                            // the next page, unlike ActiveReports subreports, which can break
                            // across pages.
                            var sub = new ReportRunner(sr.Report, true, sr.Width);
                            sub.Run();
                            float subHeight = 0f;
                            foreach (var it in sub._page.Items)
                            {
                                items.Add(it.Moved(sr.Left, sr.Top));
                                subHeight = Math.Max(subHeight, it.Bounds.Bottom);
                            }
                            if (subHeight > sr.Height) grow = Math.Max(grow, sr.Top + subHeight - height);
                        }
                        break;
                }
            }
            return height + Math.Max(0f, s.CanGrow ? grow : 0f);
        }
    }

    /// <summary>The running value of a summary text box.</summary>
    internal sealed class Summary
    {
        private readonly List<decimal> _values = new List<decimal>();
        private readonly HashSet<object> _keys = new HashSet<object>();
        private int _count;
        public readonly TextBox Control;
        public readonly int Level;

        public Summary(TextBox control, int level) { Control = control; Level = level; }

        public void Reset() { _values.Clear(); _keys.Clear(); _count = 0; }

        public void Add(object value, object distinctKey)
        {
            bool distinct = Control.SummaryFunc >= SummaryFunc.DSum;
            if (distinct && distinctKey != null && !_keys.Add(distinctKey)) return;
            // A PageCount summary is reset at each page start and counts one per accumulated row,
            // so it gives the rows on the current page, unlike ActiveReports, where a PageCount
            // summary counts pages.
            if (Control.SummaryType == SummaryType.PageCount) { _count++; return; }
            if (value == null) return;
            _count++;
            try { _values.Add(Expression.Num(value)); } catch (FormatException) { }
        }

        public object Result
        {
            get
            {
                if (Control.SummaryType == SummaryType.PageCount) return _count;
                var f = Control.SummaryFunc >= SummaryFunc.DSum ? (SummaryFunc)(Control.SummaryFunc - SummaryFunc.DSum) : Control.SummaryFunc;
                int n = _values.Count;
                switch (f)
                {
                    case SummaryFunc.Count: return _count;
                    case SummaryFunc.Avg: return n == 0 ? 0m : _values.Average();
                    case SummaryFunc.Min: return n == 0 ? (object)null : _values.Min();
                    case SummaryFunc.Max: return n == 0 ? (object)null : _values.Max();
                    case SummaryFunc.Var: return Variance(1);
                    case SummaryFunc.VarP: return Variance(0);
                    case SummaryFunc.StdDev: return (decimal)Math.Sqrt((double)Variance(1));
                    case SummaryFunc.StdDevP: return (decimal)Math.Sqrt((double)Variance(0));
                    default: return _values.Sum();
                }
            }
        }

        private decimal Variance(int ddof)
        {
            int n = _values.Count;
            if (n - ddof <= 0) return 0m;
            var mean = _values.Average();
            return _values.Sum(v => (v - mean) * (v - mean)) / (n - ddof);
        }
    }

    internal static class Measure
    {
        private static readonly Bitmap Surface = new Bitmap(1, 1);

        /// <summary>Height in inches that the text needs when wrapped to width inches.</summary>
        public static float TextHeight(string text, TextStyle style, float width)
        {
            lock (Surface)
            {
                using (var g = Graphics.FromImage(Surface))
                using (var font = new Font(style.FontFamily, style.FontSize * 100f / 72f, style.FontStyle, GraphicsUnit.Pixel))
                {
                    var size = g.MeasureString(text, font, (int)Math.Max(1, width * 100f));
                    return size.Height / 100f;
                }
            }
        }
    }
}
