// Stand-in for ComponentOne C1.Win.C1FlexGrid: the C1FlexGrid control, written from 001's calls.
// This part holds the cell store and what the forms do with it: the default indexer flx(r, c)
// (column index or name), GetData/SetData/GetDataDisplay, user data and cell styles, AddItem/
// RemoveItem/FindRow/Clear, DataSource binding (DataTable, DataView, DataSet + DataMember),
// ColumnInfo and StyleInfo strings, Sort, Subtotal and the outline tree. Drawing, selection and
// editing are in C1FlexGrid.View.cs, Excel files in C1FlexGrid.Excel.cs.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Text;
using System.Windows.Forms;

namespace C1.Win.C1FlexGrid
{
    public partial class C1FlexGrid : Control, ISupportInitialize
    {
        /// <summary>
        /// Holds the grid's cells: plain values sit in each Row's dictionary keyed by Column, and
        /// columns bound to a DataRow field read and write that row directly. SetData converts
        /// values to the column's type first, and raises CellChanged and a repaint unless the
        /// _binding flag is set; bulk loads, binding and subtotal captions set that flag. Setting
        /// DataSource or DataMember calls Bind, which resolves a DataView, builds the columns,
        /// links one grid row to each view row and then follows the view's ListChanged events.
        /// ColumnInfo, Sort and Subtotal work on that same cell store, and Subtotal inserts flagged
        /// rows that later sorts leave in place.
        /// </summary>
        private object _dataSource;
        private string _dataMember;
        private DataView _boundView;
        private bool _binding;

        public C1FlexGrid()
        {
            Styles = new CellStyleCollection(this);
            Rows = new RowCollection(this);
            Cols = new ColumnCollection(this);
            Tree = new GridTree(this);
            Rows.Count = 50; Rows.Fixed = 1;
            Cols.Count = 10; Cols.Fixed = 1;
            InitView();
        }

        public RowCollection Rows { get; }
        public ColumnCollection Cols { get; }
        public CellStyleCollection Styles { get; }
        public GridTree Tree { get; }

        // settings the forms set; they shape the look or the keys as noted where they are used
        public VisualStyle VisualStyle { get; set; }
        public Util.BaseControls.BorderStyleEnum BorderStyle { get; set; } = Util.BaseControls.BorderStyleEnum.Fixed3D;
        public bool AllowEditing { get; set; } = true;
        public AllowDraggingEnum AllowDragging { get; set; } = AllowDraggingEnum.Columns;
        public AllowResizingEnum AllowResizing { get; set; } = AllowResizingEnum.Columns;
        public AllowSortingEnum AllowSorting { get; set; } = AllowSortingEnum.SingleColumn;
        public AllowMergingEnum AllowMerging { get; set; }
        public bool AllowDelete { get; set; }
        public bool AllowAddNew { get; set; }
        public bool AllowFiltering { get; set; }
        public bool AutoClipboard { get; set; }
        public ClipboardCopyModeEnum ClipboardCopyMode { get; set; }
        public bool AutoGenerateColumns { get; set; } = true;
        public bool AutoResize { get; set; }
        public bool ExtendLastCol { get; set; }
        public HighLightEnum HighLight { get; set; } = HighLightEnum.Always;
        public KeyActionEnum KeyActionTab { get; set; } = KeyActionEnum.None;
        public KeyActionEnum KeyActionEnter { get; set; } = KeyActionEnum.MoveDown;
        public SelectionModeEnum SelectionMode { get; set; }
        public ShowSortPositionEnum ShowSortPosition { get; set; } = ShowSortPositionEnum.Both;
        public SubtotalPositionEnum SubtotalPosition { get; set; } = SubtotalPositionEnum.AboveData;
        public DrawModeEnum DrawMode { get; set; }
        public bool ShowCursor { get; set; }
        public bool ShowCellLabels { get; set; }
        public ScrollBars ScrollBars { get; set; } = ScrollBars.Both;
        public ScrollFlags ScrollOptions { get; set; }
        public EditFlags EditOptions { get; set; } = EditFlags.All;
        public bool IgnoreDiacritics { get; set; }
        public Image CellButtonImage { get; set; }

        #region cell data

        public object this[int row, int col]
        {
            get => GetData(row, col);
            set => SetData(row, col, value);
        }

        public object this[int row, string colName]
        {
            get => GetData(row, Cols.IndexOf(NeedCol(colName)));
            set => SetData(row, Cols.IndexOf(NeedCol(colName)), value);
        }

        private Column NeedCol(string name) => Cols[name];

        public object GetData(int row, int col)
        {
            var r = Rows[row];
            var c = Cols[col];
            if (r.DataSource is DataRow dr && c.BoundField != null)
            {
                if (dr.RowState == DataRowState.Deleted || dr.RowState == DataRowState.Detached) return null;
                var v = dr[c.BoundField];
                return v is DBNull ? null : v;
            }
            return r.Cells.TryGetValue(c, out var o) ? o : null;
        }

        public object GetData(int row, string colName) => GetData(row, Cols.IndexOf(NeedCol(colName)));

        public bool SetData(int row, int col, object value) => SetData(row, col, value, true);

        public bool SetData(int row, int col, object value, bool coerce)
        {
            var r = Rows[row];
            var c = Cols[col];
            if (value is DBNull) value = null;
            bool ok = true;
            if (coerce && value != null && !r.IsFixed)
            {
                var t = c.DataType ?? (r.DataSource is DataRow && c.BoundField != null ? ((DataRow)r.DataSource).Table.Columns[c.BoundField].DataType : null);
                if (t != null && t != typeof(object)) ok = TryConvert(value, t, out value);
                if (!ok && r.DataSource is DataRow) return false;
            }
            if (r.DataSource is DataRow dr && c.BoundField != null && !r.IsFixed)
                dr[c.BoundField] = value ?? DBNull.Value;
            else if (value == null)
                r.Cells.Remove(c);
            else
                r.Cells[c] = value;
            if (!_binding)
            {
                OnCellChanged(new RowColEventArgs(row, col));
                Invalidate();
            }
            return ok;
        }

        public bool SetData(int row, string colName, object value) => SetData(row, Cols.IndexOf(NeedCol(colName)), value);

        internal static bool TryConvert(object value, Type t, out object result)
        {
            result = value;
            t = Nullable.GetUnderlyingType(t) ?? t;
            if (t.IsInstanceOfType(value)) return true;
            if (value is string s && s.Length == 0 && t != typeof(string)) { result = null; return true; }
            try
            {
                if (t == typeof(bool) && value is string bs)
                {
                    bs = bs.Trim();
                    result = bs == "1" || bs.Equals("true", StringComparison.OrdinalIgnoreCase) || bs.Equals("yes", StringComparison.OrdinalIgnoreCase);
                    return true;
                }
                if (t.IsEnum) { result = Enum.ToObject(t, Convert.ChangeType(value, Enum.GetUnderlyingType(t), CultureInfo.CurrentCulture)); return true; }
                if (value is string ns && (t == typeof(decimal) || t == typeof(double) || t == typeof(float) || t == typeof(int) || t == typeof(long) || t == typeof(short)))
                {
                    var d = decimal.Parse(ns.Trim(), NumberStyles.Any, CultureInfo.CurrentCulture);
                    result = Convert.ChangeType(d, t, CultureInfo.CurrentCulture);
                    return true;
                }
                result = Convert.ChangeType(value, t, CultureInfo.CurrentCulture);
                return true;
            }
            catch (Exception ex) when (ex is FormatException || ex is InvalidCastException || ex is OverflowException)
            {
                result = value;
                return false;
            }
        }

        /// <summary>The cell's value as shown: through the column's DataMap and Format.</summary>
        public string GetDataDisplay(int row, int col)
        {
            var v = GetData(row, col);
            if (v == null) return "";
            var r = Rows[row];
            var c = Cols[col];
            if (r.IsFixed || c.IsFixed) return Convert.ToString(v, CultureInfo.CurrentCulture);
            var map = GetCellStyle(row, col)?.DataMap ?? c.DataMap;
            if (map != null && map.Contains(v)) return Convert.ToString(map[v], CultureInfo.CurrentCulture);
            var fmt = GetCellStyle(row, col)?.Format ?? c.Format ?? r.Style?.Format;
            if (!string.IsNullOrEmpty(fmt) && v is IFormattable f)
            {
                try { return f.ToString(fmt, CultureInfo.CurrentCulture); }
                catch (FormatException) { }
            }
            if (v is DateTime dt && string.IsNullOrEmpty(fmt)) return dt.TimeOfDay == TimeSpan.Zero ? dt.ToShortDateString() : dt.ToString(CultureInfo.CurrentCulture);
            return Convert.ToString(v, CultureInfo.CurrentCulture);
        }

        public object GetUserData(int row, int col) =>
            Rows[row].CellUserData != null && Rows[row].CellUserData.TryGetValue(Cols[col], out var u) ? u : null;

        public void SetUserData(int row, int col, object value)
        {
            var r = Rows[row];
            if (r.CellUserData == null) r.CellUserData = new Dictionary<Column, object>();
            r.CellUserData[Cols[col]] = value;
        }

        public CellStyle GetCellStyle(int row, int col) =>
            Rows[row].CellStyles != null && Rows[row].CellStyles.TryGetValue(Cols[col], out var s) ? s : null;

        public void SetCellStyle(int row, int col, CellStyle style)
        {
            var r = Rows[row];
            if (style == null) { r.CellStyles?.Remove(Cols[col]); }
            else
            {
                if (r.CellStyles == null) r.CellStyles = new Dictionary<Column, CellStyle>();
                r.CellStyles[Cols[col]] = style;
            }
            Invalidate();
        }

        public void SetCellStyle(int row, int col, string styleName) => SetCellStyle(row, col, Styles[styleName]);

        public CellRange GetCellRange(int row, int col) => new CellRange(this, row, col, row, col);
        public CellRange GetCellRange(int row1, int col1, int row2, int col2) => new CellRange(this, row1, col1, row2, col2);

        /// <summary>Adds a row filled from a string whose cells are separated by tabs (or '|').</summary>
        public Row AddItem(string item) => AddItem(item, Rows.Count);

        public Row AddItem(string item, int index)
        {
            var r = Rows.Insert(index);
            var parts = (item ?? "").Split(item != null && item.IndexOf('\t') >= 0 ? '\t' : '|');
            for (int i = 0; i < parts.Length && i < Cols.Count; i++) SetData(r.Index, i, parts[i]);
            return r;
        }

        public Row AddItem(object[] items)
        {
            var r = Rows.Add();
            for (int i = 0; i < items.Length && i < Cols.Count; i++) SetData(r.Index, i, items[i]);
            return r;
        }

        public void RemoveItem(int index) => Rows.Remove(index);
        public void RemoveItem() => Rows.Remove(Rows.Count - 1);

        public void Clear(ClearFlags flags) => Clear(flags, 0, 0, Rows.Count - 1, Cols.Count - 1);

        public void Clear(ClearFlags flags, int row1, int col1, int row2, int col2)
        {
            if (Rows.Count == 0 || Cols.Count == 0) return;
            GetCellRange(row1, col1, row2, col2).Clear(flags);
            Invalidate();
        }

        public void Clear(ClearFlags flags, CellRange rg) => rg.Clear(flags);

        public void Clear() => Clear(ClearFlags.All);

        /// <summary>The first row from rowStart whose cell in col holds the value (or, for text,
        /// starts with it unless fullMatch), or -1.</summary>
        public int FindRow(object value, int rowStart, int col, bool caseSensitive, bool fullMatch, bool wrap)
        {
            int n = Rows.Count;
            string text = value as string;
            for (int k = 0; k < n; k++)
            {
                int r = rowStart + k;
                if (r >= n) { if (!wrap) break; r -= n; }
                if (r < 0) continue;
                var v = GetData(r, col);
                if (text == null) { if (Equals(v, value) || (v != null && value != null && v.ToString() == value.ToString())) return r; continue; }
                var s = v == null ? "" : Convert.ToString(v, CultureInfo.CurrentCulture);
                var cmp = caseSensitive ? StringComparison.CurrentCulture : StringComparison.CurrentCultureIgnoreCase;
                if (fullMatch ? string.Equals(s, text, cmp) : s.StartsWith(text, cmp)) return r;
            }
            return -1;
        }

        public int FindRow(string value, int rowStart, int col, bool wrap) => FindRow(value, rowStart, col, false, true, wrap);
        public int FindRow(object value, int rowStart, int col, bool wrap) => FindRow(value, rowStart, col, false, true, wrap);

        #endregion

        #region data binding

        public object DataSource
        {
            get => _dataSource;
            set { _dataSource = value; Bind(); }
        }

        public string DataMember
        {
            get => _dataMember;
            set { _dataMember = value; Bind(); }
        }

        public void SetDataBinding(object dataSource, string dataMember)
        {
            _dataSource = dataSource;
            _dataMember = dataMember;
            Bind();
        }

        private DataView ResolveView()
        {
            switch (_dataSource)
            {
                case DataView dv: return dv;
                case DataTable dt: return dt.DefaultView;
                case DataSet ds:
                    if (!string.IsNullOrEmpty(_dataMember) && ds.Tables.Contains(_dataMember)) return ds.Tables[_dataMember].DefaultView;
                    return ds.Tables.Count > 0 ? ds.Tables[0].DefaultView : null;
                case BindingSource bs: return bs.List as DataView;
                default: return null;
            }
        }

        private void Bind()
        {
            if (_boundView != null) _boundView.ListChanged -= BoundViewChanged;
            _boundView = ResolveView();
            if (_boundView == null)
            {
                foreach (var c in Cols.Items) c.BoundField = null;
                foreach (var r in Rows.Items) r.DataSource = null;
                if (_dataSource is IList list) BindList(list);
                return;
            }
            _boundView.ListChanged += BoundViewChanged;
            var table = _boundView.Table;
            _binding = true;
            try
            {
                EndEditing(true);
                if (AutoGenerateColumns)
                {
                    Cols.Count = Cols.Fixed + table.Columns.Count;
                    for (int i = 0; i < table.Columns.Count; i++)
                    {
                        var dc = table.Columns[i];
                        var col = Cols[Cols.Fixed + i];
                        col.Name = dc.ColumnName;
                        col.BoundField = dc.ColumnName;
                        col.DataType = dc.DataType;
                        if (Rows.Fixed > 0) Rows[0].Cells[col] = dc.Caption;
                    }
                }
                else
                {
                    foreach (var col in Cols.Items)
                        col.BoundField = col.Name.Length > 0 && table.Columns.Contains(col.Name) ? col.Name : null;
                }
                FillBoundRows();
            }
            finally { _binding = false; }
            StructureChanged();
            AfterDataRefresh?.Invoke(this, new ListChangedEventArgs(ListChangedType.Reset, -1));
        }

        /// <summary>Raised after the bound data has been (re)loaded into the rows.</summary>
        public event ListChangedEventHandler AfterDataRefresh;

        private void FillBoundRows()
        {
            Rows.Count = Rows.Fixed + _boundView.Count;
            for (int i = 0; i < _boundView.Count; i++) Rows[Rows.Fixed + i].DataSource = _boundView[i].Row;
        }

        /// <summary>
        /// In this stub a list of objects is copied into the cells once, so edits stay in the grid
        /// and later changes to the list are not seen; the real grid stays bound to the list's
        /// items and reads and writes them.
        /// </summary>
        private void BindList(IList list)
        {
            _binding = true;
            try
            {
                Rows.Count = Rows.Fixed + list.Count;
                int c0 = Cols.Fixed;
                for (int i = 0; i < list.Count; i++)
                {
                    var item = list[i];
                    if (item == null) continue;
                    var props = TypeDescriptor.GetProperties(item);
                    if (Cols.Count < c0 + props.Count) Cols.Count = c0 + props.Count;
                    for (int p = 0; p < props.Count; p++)
                    {
                        if (i == 0) { Cols[c0 + p].Name = props[p].Name; Cols[c0 + p].DataType = props[p].PropertyType; if (Rows.Fixed > 0) SetData(0, c0 + p, props[p].DisplayName); }
                        Rows[Rows.Fixed + i].Cells[Cols[c0 + p]] = props[p].GetValue(item);
                    }
                }
            }
            finally { _binding = false; }
            StructureChanged();
        }

        private void BoundViewChanged(object sender, ListChangedEventArgs e)
        {
            if (_binding || e.ListChangedType == ListChangedType.ItemChanged) { Invalidate(); return; }
            _binding = true;
            try { FillBoundRows(); }
            finally { _binding = false; }
            StructureChanged();
            AfterDataRefresh?.Invoke(this, e);
        }

        #endregion

        #region ColumnInfo / StyleInfo

        /// <summary>
        /// Column layout: "count,fixed,0,0,0,105,Columns:" then per column "index{Key:Value;…}"
        /// entries separated by tabs (Name, Caption, Width, Visible, AllowEditing, AllowSorting,
        /// AllowDragging, DataType, Format, ComboList, TextAlign, TextAlignFixed, Style, StyleFixed).
        /// </summary>
        public string ColumnInfo
        {
            get
            {
                var sb = new StringBuilder();
                sb.Append(Cols.Count).Append(',').Append(Cols.Fixed).Append(",0,0,0,105,Columns:");
                foreach (var c in Cols.Items)
                {
                    sb.Append(c.Index).Append('{');
                    if (c.Name.Length > 0) sb.Append("Name:\"").Append(c.Name).Append("\";");
                    if (Rows.Fixed > 0 && GetData(0, c.Index) != null) sb.Append("Caption:\"").Append(c.Caption).Append("\";");
                    if (c.Width >= 0) sb.Append("Width:").Append(c.Width).Append(';');
                    if (!c.Visible) sb.Append("Visible:False;");
                    if (!c.AllowEditing) sb.Append("AllowEditing:False;");
                    if (!c.AllowSorting) sb.Append("AllowSorting:False;");
                    if (!c.AllowDragging) sb.Append("AllowDragging:False;");
                    if (c.DataType != null) sb.Append("DataType:").Append(c.DataType.FullName).Append(';');
                    if (c.Format != null) sb.Append("Format:\"").Append(c.Format).Append("\";");
                    if (c.ComboList != null) sb.Append("ComboList:\"").Append(c.ComboList).Append("\";");
                    if (c.HasTextAlign) sb.Append("TextAlign:").Append(c.TextAlign).Append(';');
                    if (c.HasTextAlignFixed) sb.Append("TextAlignFixed:").Append(c.TextAlignFixed).Append(';');
                    if (c.Style != null) sb.Append("Style:\"").Append(c.Style.BuildString()).Append("\";");
                    sb.Append("}\t");
                }
                return sb.ToString();
            }
            set
            {
                if (string.IsNullOrEmpty(value)) return;
                int colon = value.IndexOf("Columns:", StringComparison.Ordinal);
                var head = (colon >= 0 ? value.Substring(0, colon) : value).Split(',');
                if (head.Length > 0 && int.TryParse(head[0], out var count)) Cols.Count = count;
                if (head.Length > 1 && int.TryParse(head[1], out var fix)) Cols.Fixed = fix;
                if (colon < 0) return;
                foreach (var entry in SplitEntries(value.Substring(colon + 8)))
                {
                    int b = entry.IndexOf('{');
                    if (b <= 0 || !int.TryParse(entry.Substring(0, b).Trim(), out var idx) || idx >= Cols.Count) continue;
                    var col = Cols[idx];
                    foreach (var (key, val) in InfoPairs(entry.Substring(b + 1, entry.LastIndexOf('}') - b - 1)))
                    {
                        switch (key.ToLowerInvariant())
                        {
                            case "name": col.Name = val; break;
                            case "caption": col.Caption = val; break;
                            case "width": if (int.TryParse(val, out var w)) col.Width = w; break;
                            case "visible": col.Visible = bool.Parse(val); break;
                            case "allowediting": col.AllowEditing = bool.Parse(val); break;
                            case "allowsorting": col.AllowSorting = bool.Parse(val); break;
                            case "allowdragging": col.AllowDragging = bool.Parse(val); break;
                            case "allowresizing": col.AllowResizing = bool.Parse(val); break;
                            case "datatype": col.DataType = Type.GetType(val, false, true); break;
                            case "format": col.Format = val; break;
                            case "combolist": col.ComboList = val; break;
                            case "textalign": if (Enum.TryParse(val, true, out TextAlignEnum ta)) col.TextAlign = ta; break;
                            case "textalignfixed": if (Enum.TryParse(val, true, out TextAlignEnum tf)) col.TextAlignFixed = tf; break;
                            case "style":
                                col.StyleNew.ParseString(val);
                                if (col.Style.Has("TextAlign")) col.TextAlign = col.Style.TextAlign;
                                break;
                        }
                    }
                }
                LayoutChanged();
            }
        }

        /// <summary>Splits "a{…}\tb{…}" at tabs that lie outside braces and quotes.</summary>
        private static IEnumerable<string> SplitEntries(string s)
        {
            int depth = 0, start = 0;
            bool quoted = false;
            for (int i = 0; i < s.Length; i++)
            {
                char ch = s[i];
                if (ch == '"') quoted = !quoted;
                else if (!quoted && ch == '{') depth++;
                else if (!quoted && ch == '}') { depth--; if (depth == 0) { yield return s.Substring(start, i - start + 1).Trim('\t', '\r', '\n', ' '); start = i + 1; } }
            }
        }

        /// <summary>"Key:Value;Key:\"quoted;value\";" pairs.</summary>
        private static IEnumerable<(string, string)> InfoPairs(string s)
        {
            int i = 0;
            while (i < s.Length)
            {
                int c = s.IndexOf(':', i);
                if (c < 0) yield break;
                var key = s.Substring(i, c - i).Trim();
                string val;
                int j = c + 1;
                if (j < s.Length && s[j] == '"')
                {
                    int e = s.IndexOf('"', j + 1);
                    if (e < 0) e = s.Length;
                    val = s.Substring(j + 1, e - j - 1);
                    j = s.IndexOf(';', Math.Min(e, s.Length));
                    if (j < 0) j = s.Length;
                }
                else
                {
                    int e = s.IndexOf(';', j);
                    if (e < 0) e = s.Length;
                    val = s.Substring(j, e - j).Trim();
                    j = e;
                }
                yield return (key, val);
                i = j + 1;
            }
        }

        public string StyleInfo
        {
            get => Styles.BuildString();
            set => Styles.ParseString(value);
        }

        #endregion

        #region sorting

        public void Sort(SortFlags order, int col) => Sort(order, col, col);

        public void Sort(SortFlags order, int col1, int col2)
        {
            var cols = new List<(int col, SortFlags flags)>();
            for (int c = Math.Min(col1, col2); c <= Math.Max(col1, col2); c++)
            {
                var f = (order & SortFlags.UseColSort) != 0 ? Cols[c].Sort : order;
                if ((f & (SortFlags.Ascending | SortFlags.Descending)) == 0) continue;
                cols.Add((c, f));
            }
            SortRows(Rows.Fixed, Rows.Count - 1, Comparer(cols));
            _sortCol = col1; _sortOrder = order;
        }

        public void Sort(SortFlags order, CellRange rg) => Sort(order, rg.LeftCol, rg.RightCol);

        public void Sort(IComparer comparer) => SortRows(Rows.Fixed, Rows.Count - 1, (a, b) => comparer.Compare(a, b));

        public void Sort(int rowStart, int rowEnd, IComparer comparer) => SortRows(rowStart, rowEnd, (a, b) => comparer.Compare(a, b));

        private Comparison<Row> Comparer(List<(int col, SortFlags flags)> cols) => (a, b) =>
        {
            foreach (var (c, f) in cols)
            {
                var va = GetData(a.Index, c);
                var vb = GetData(b.Index, c);
                if ((f & SortFlags.AsDisplayed) != 0) { va = GetDataDisplay(a.Index, c); vb = GetDataDisplay(b.Index, c); }
                int r = CompareValues(va, vb, (f & SortFlags.IgnoreCase) != 0);
                if (r != 0) return (f & SortFlags.Descending) != 0 ? -r : r;
            }
            return 0;
        };

        internal static int CompareValues(object a, object b, bool ignoreCase)
        {
            if (a == null) return b == null ? 0 : -1;
            if (b == null) return 1;
            if (a is string sa && b is string sb) return string.Compare(sa, sb, ignoreCase ? StringComparison.CurrentCultureIgnoreCase : StringComparison.CurrentCulture);
            if (IsNumber(a) && IsNumber(b)) return Convert.ToDecimal(a).CompareTo(Convert.ToDecimal(b));
            if (a.GetType() == b.GetType() && a is IComparable ca) return ca.CompareTo(b);
            return string.Compare(Convert.ToString(a, CultureInfo.CurrentCulture), Convert.ToString(b, CultureInfo.CurrentCulture), ignoreCase ? StringComparison.CurrentCultureIgnoreCase : StringComparison.CurrentCulture);
        }

        internal static bool IsNumber(object o) => o is decimal || o is double || o is float || o is int || o is long || o is short || o is byte;

        /// <summary>A stable sort of the rows between two indexes; subtotal rows stay out of it.</summary>
        private void SortRows(int from, int to, Comparison<Row> cmp)
        {
            if (to <= from) return;
            EndEditing(false);
            var items = Rows.Items;
            var seg = items.GetRange(from, to - from + 1);
            var data = seg.Where(r => !r._subtotal).ToList();
            var ordered = data.Select((r, i) => (r, i)).OrderBy(t => t.r, Comparer<Row>.Create(cmp)).ThenBy(t => t.i).Select(t => t.r).ToList();
            if (ordered.Count == seg.Count) { for (int i = 0; i < ordered.Count; i++) items[from + i] = ordered[i]; }
            else
            {
                // keep subtotal rows in place, order the data rows around them
                int k = 0;
                for (int i = 0; i < seg.Count; i++) if (!seg[i]._subtotal) items[from + i] = ordered[k++];
            }
            Rows.Renumber();
            StructureChanged();
        }

        #endregion

        #region subtotals and tree

        /// <summary>Removes the subtotal rows (AggregateEnum.Clear).</summary>
        public void Subtotal(AggregateEnum function)
        {
            if (function != AggregateEnum.Clear) { Subtotal(function, -1, -1, -1); return; }
            for (int i = Rows.Count - 1; i >= Rows.Fixed; i--)
                if (Rows[i]._subtotal) Rows.RemoveCore(i);
            Rows.Renumber();
            StructureChanged();
        }

        public void Subtotal(AggregateEnum function, int level, int groupOn, int totalOn) => Subtotal(function, level, groupOn, groupOn, totalOn, null);

        public void Subtotal(AggregateEnum function, int level, int groupOn, int totalOn, string caption) => Subtotal(function, level, groupOn, groupOn, totalOn, caption);

        /// <summary>
        /// Adds one subtotal row per group of consecutive rows that agree on the columns groupFrom..
        /// groupTo (the whole grid when groupFrom is -1) and puts the aggregate of column totalOn in
        /// it. A later call for the same level and grouping fills another column of the same rows.
        /// caption may hold {0} for the group's value.
        /// </summary>
        public void Subtotal(AggregateEnum function, int level, int groupFrom, int groupTo, int totalOn, string caption)
        {
            if (function == AggregateEnum.Clear) { Subtotal(function); return; }
            EndEditing(false);
            bool below = SubtotalPosition == SubtotalPositionEnum.BelowData;
            int capCol = groupFrom >= 0 ? groupFrom : (Tree.Column >= Cols.Fixed ? Tree.Column : Cols.Fixed);
            var style = Styles[level < 0 ? CellStyleEnum.GrandTotal : (CellStyleEnum)Math.Min((int)CellStyleEnum.Subtotal5, (int)CellStyleEnum.Subtotal0 + level)];

            // groups of data rows
            var groups = new List<List<Row>>();
            List<Row> cur = null;
            object[] key = null;
            foreach (var r in Rows.DataRows())
            {
                if (r._subtotal)
                {
                    if (r._level <= level || level < 0) { } // a higher subtotal does not split lower groups
                    continue;
                }
                var k = groupFrom < 0 ? new object[0] : Enumerable.Range(groupFrom, groupTo - groupFrom + 1).Select(c => GetData(r.Index, c)).ToArray();
                if (cur == null || !key.SequenceEqual(k, new ValueEq()))
                {
                    cur = new List<Row>();
                    groups.Add(cur);
                    key = k;
                }
                cur.Add(r);
            }

            foreach (var g in groups)
            {
                var node = FindSubtotalRow(g, level, below) ?? MakeSubtotalRow(g, level, below, style);
                if (groupFrom >= 0 || level < 0)
                {
                    var gv = groupFrom >= 0 ? GetData(g[0].Index, groupFrom) : null;
                    string cap = caption == null ? (level < 0 ? "Grand Total" : Convert.ToString(gv, CultureInfo.CurrentCulture))
                                                 : string.Format(CultureInfo.CurrentCulture, caption, gv);
                    _binding = true;
                    try { SetData(node.Index, capCol, cap, false); } finally { _binding = false; }
                }
                if (totalOn >= 0)
                {
                    var vals = g.Select(r => GetData(r.Index, totalOn)).Where(v => v != null && IsNumber(v) || v is string s && decimal.TryParse(s, out _))
                                .Select(v => Convert.ToDecimal(v, CultureInfo.CurrentCulture)).ToList();
                    object result;
                    switch (function)
                    {
                        case AggregateEnum.Sum: result = vals.Sum(); break;
                        case AggregateEnum.Count: result = g.Count(r => GetData(r.Index, totalOn) != null); break;
                        case AggregateEnum.Average: result = vals.Count == 0 ? 0m : vals.Average(); break;
                        case AggregateEnum.Max: result = vals.Count == 0 ? (object)null : vals.Max(); break;
                        case AggregateEnum.Min: result = vals.Count == 0 ? (object)null : vals.Min(); break;
                        default: result = null; break;
                    }
                    _binding = true;
                    try { node.Cells[Cols[totalOn]] = result; } finally { _binding = false; }
                }
            }
            StructureChanged();
        }

        private sealed class ValueEq : IEqualityComparer<object>
        {
            public new bool Equals(object a, object b) => CompareValues(a, b, false) == 0;
            public int GetHashCode(object o) => 0;
        }

        private Row FindSubtotalRow(List<Row> group, int level, bool below)
        {
            int i = below ? group[group.Count - 1].Index + 1 : group[0].Index - 1;
            while (i >= Rows.Fixed && i < Rows.Count && Rows[i]._subtotal)
            {
                if (Rows[i]._level == level) return Rows[i];
                i += below ? 1 : -1;
            }
            return null;
        }

        private Row MakeSubtotalRow(List<Row> group, int level, bool below, CellStyle style)
        {
            int at = below ? group[group.Count - 1].Index + 1 : group[0].Index;
            if (below) while (at < Rows.Count && Rows[at]._subtotal && Rows[at]._level > level) at++;
            else while (at - 1 >= Rows.Fixed && Rows[at - 1]._subtotal && Rows[at - 1]._level < level) at--;
            var r = new Row { _isNode = true, _subtotal = true, _level = level };
            r.Style = style;
            Rows.InsertCore(at, r);
            Rows.Renumber();
            return r;
        }

        #endregion

        public void BeginInit() { _initializing = true; }
        public void EndInit() { _initializing = false; LayoutChanged(); }

        public void BeginUpdate() { Redraw = false; }
        public void EndUpdate() { Redraw = true; }
    }

    /// <summary>The grid's outline tree (grid.Tree).</summary>
    public class GridTree
    {
        private readonly C1FlexGrid _grid;
        private int _column = -1;
        internal GridTree(C1FlexGrid grid) { _grid = grid; }

        public int Column { get => _column; set { _column = value; _grid.Invalidate(); } }
        public TreeStyleFlags Style { get; set; } = TreeStyleFlags.Complete;
        public Color LineColor { get; set; } = Color.DarkGray;
        public int Indent { get; set; } = 12;

        /// <summary>Shows the outline down to a level: nodes above it open, nodes at or below it closed.</summary>
        public void Show(int level)
        {
            foreach (Row r in _grid.Rows)
                if (r.IsNode) r._collapsed = r._level >= level;
            _grid.LayoutChanged();
        }
    }
}
