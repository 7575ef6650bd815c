// Stand-in for DevExpress.XtraGrid.Views (DevExpress.XtraGrid.v18.1): BaseView, ColumnView and
// GridView over the DataGridView inside GridControl: columns, row handles (= visible row
// positions), cell values, filters (criteria and find text), layout files and the view events.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using DevExpress.Data.Filtering;
using DevExpress.Utils;
using DevExpress.Utils.Drawing;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;

namespace DevExpress.XtraGrid.Views.Base
{
    public class ColumnViewOptionsBehavior
    {
        public bool AutoPopulateColumns { get; set; } = true;
        public bool Editable { get; set; } = true;
        public bool ReadOnly { get; set; }
    }

    public class ViewFilter
    {
        readonly ColumnView view;
        internal ViewFilter(ColumnView view) { this.view = view; }
        public void Clear() => view.ActiveFilterCriteria = null;
        public string Expression => view.ActiveFilterString;
        public bool IsEmpty => CriteriaOperator.IsEmpty(view.ActiveFilterCriteria);
    }

    public abstract class BaseView : Component, ISupportInitialize
    {
        GridControl gridControl;

        public string Name { get; set; } = string.Empty;
        public object Tag { get; set; }

        public GridControl GridControl
        {
            get => gridControl;
            set { if (gridControl != value) { gridControl = value; value?.ViewCollection.Add(this); } }
        }

        internal void SetGridControl(GridControl grid) => gridControl = grid;
        internal abstract void Attach(DataGridView table);
        internal abstract void Detach();
        internal abstract void OnDataSourceChanged();

        public virtual void RefreshData() => OnDataSourceChanged();
        public void BeginUpdate() => gridControl?.BeginUpdate();
        public void EndUpdate() => gridControl?.EndUpdate();
        /// <summary>
        /// In this stub the body is empty, so the call has no effect; DevExpress recalculates and
        /// redraws the view when LayoutChanged is called.
        /// </summary>
        public virtual void LayoutChanged() { }

        public event EventHandler Layout;
        protected void RaiseLayout() => Layout?.Invoke(this, EventArgs.Empty);

        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    public class CellValueChangedEventArgs : EventArgs
    {
        public CellValueChangedEventArgs(int rowHandle, GridColumn column, object value) { RowHandle = rowHandle; Column = column; Value = value; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public object Value { get; }
    }
    public delegate void CellValueChangedEventHandler(object sender, CellValueChangedEventArgs e);

    public class FocusedRowChangedEventArgs : EventArgs
    {
        public FocusedRowChangedEventArgs(int prevFocusedRowHandle, int focusedRowHandle) { PrevFocusedRowHandle = prevFocusedRowHandle; FocusedRowHandle = focusedRowHandle; }
        public int PrevFocusedRowHandle { get; }
        public int FocusedRowHandle { get; }
    }
    public delegate void FocusedRowChangedEventHandler(object sender, FocusedRowChangedEventArgs e);

    public class CustomColumnSortEventArgs : EventArgs
    {
        public CustomColumnSortEventArgs(GridColumn column, object value1, object value2, int listSourceRowIndex1, int listSourceRowIndex2)
        { Column = column; Value1 = value1; Value2 = value2; ListSourceRowIndex1 = listSourceRowIndex1; ListSourceRowIndex2 = listSourceRowIndex2; }
        public GridColumn Column { get; }
        public object Value1 { get; }
        public object Value2 { get; }
        public int ListSourceRowIndex1 { get; }
        public int ListSourceRowIndex2 { get; }
        public int Result { get; set; }
        public bool Handled { get; set; }
    }
    public delegate void CustomColumnSortEventHandler(object sender, CustomColumnSortEventArgs e);

    public class RowCellCustomDrawEventArgs : EventArgs
    {
        public RowCellCustomDrawEventArgs(GraphicsCache cache, Rectangle bounds, AppearanceObject appearance, int rowHandle, GridColumn column, object cellValue, string displayText, GridCellInfo cell)
        { Cache = cache; Bounds = bounds; Appearance = appearance; RowHandle = rowHandle; Column = column; CellValue = cellValue; DisplayText = displayText; Cell = cell; }
        public GraphicsCache Cache { get; }
        public Graphics Graphics => Cache.Graphics;
        public Rectangle Bounds { get; }
        public AppearanceObject Appearance { get; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public object CellValue { get; }
        public string DisplayText { get; set; }
        public object Cell { get; }
        public bool Handled { get; set; }
    }
    public delegate void RowCellCustomDrawEventHandler(object sender, RowCellCustomDrawEventArgs e);

    /// <summary>A view that shows columns of the data source: the grid logic of the stand-in.</summary>
    public abstract class ColumnView : BaseView
    {
        public const int InvalidRowHandle = int.MinValue;

        protected DataGridView Table;
        CriteriaOperator activeFilter;
        string findFilterText = string.Empty;
        DataView filteredView;
        IList list;
        bool rebuilding;
        int lastFocusedHandle = InvalidRowHandle;

        protected ColumnView()
        {
            Columns = new GridColumnCollection(this);
            ActiveFilter = new ViewFilter(this);
        }

        public GridColumnCollection Columns { get; }
        public ViewFilter ActiveFilter { get; }

        public GridColumnReadOnlyCollection VisibleColumns =>
            new GridColumnReadOnlyCollection(Columns.Where(c => c.Visible).OrderBy(c => c.VisibleIndex).ThenBy(c => Columns.IndexOf(c)));

        public abstract bool IsEditable { get; }
        internal abstract bool AutoPopulateColumns { get; }

        // ---- binding -------------------------------------------------------------------------

        internal override void Attach(DataGridView table)
        {
            Table = table;
            table.CellFormatting += Table_CellFormatting;
            table.CellPainting += Table_CellPainting;
            table.CurrentCellChanged += Table_CurrentCellChanged;
            table.CellValueChanged += Table_CellValueChanged;
            table.CurrentCellDirtyStateChanged += Table_CurrentCellDirtyStateChanged;
            table.ColumnWidthChanged += Table_ColumnLayoutChanged;
            table.ColumnDisplayIndexChanged += Table_ColumnLayoutChanged;
            table.DoubleClick += Table_DoubleClick;
            table.DataError += Table_DataError;
            table.Sorted += Table_Sorted;
            OnAttached(table);
            RebuildTableColumns();
        }

        internal override void Detach()
        {
            if (Table == null) return;
            Table.CellFormatting -= Table_CellFormatting;
            Table.CellPainting -= Table_CellPainting;
            Table.CurrentCellChanged -= Table_CurrentCellChanged;
            Table.CellValueChanged -= Table_CellValueChanged;
            Table.CurrentCellDirtyStateChanged -= Table_CurrentCellDirtyStateChanged;
            Table.ColumnWidthChanged -= Table_ColumnLayoutChanged;
            Table.ColumnDisplayIndexChanged -= Table_ColumnLayoutChanged;
            Table.DoubleClick -= Table_DoubleClick;
            Table.DataError -= Table_DataError;
            Table.Sorted -= Table_Sorted;
            Table = null;
        }

        protected virtual void OnAttached(DataGridView table) { }

        internal override void OnDataSourceChanged()
        {
            list = GridControl?.GetList();
            if (AutoPopulateColumns && Columns.Count == 0) PopulateColumns();
            ApplyFilter();
        }

        void PopulateColumns()
        {
            var props = GetItemProperties();
            if (props == null) return;
            rebuilding = true;
            try
            {
                int i = 0;
                foreach (PropertyDescriptor p in props)
                {
                    if (Columns.ColumnByFieldName(p.Name) != null) continue;
                    var c = new GridColumn { FieldName = p.Name, Name = "col" + p.Name };
                    Columns.Add(c);
                    c.VisibleIndex = i++;
                }
            }
            finally { rebuilding = false; }
            RebuildTableColumns();
        }

        PropertyDescriptorCollection GetItemProperties()
        {
            if (list is ITypedList typed) return typed.GetItemProperties(null);
            if (list != null && list.Count > 0 && list[0] != null) return TypeDescriptor.GetProperties(list[0]);
            var itemType = list?.GetType().GetInterfaces().FirstOrDefault(t => t.IsGenericType && t.GetGenericTypeDefinition() == typeof(IList<>))?.GetGenericArguments()[0];
            return itemType == null ? null : TypeDescriptor.GetProperties(itemType);
        }

        internal Type GetFieldType(string fieldName)
        {
            var p = GetItemProperties()?.Find(fieldName, false);
            if (p == null) return null;
            return Nullable.GetUnderlyingType(p.PropertyType) ?? p.PropertyType;
        }

        /// <summary>Binds the table to the rows that pass the view's filter and its find text.</summary>
        void ApplyFilter()
        {
            if (Table == null) return;
            string where = CombinedWhere();
            object shown = list;
            if (list is DataView source)
            {
                filteredView = new DataView(source.Table, source.RowFilter, source.Sort, source.RowStateFilter);
                if (!string.IsNullOrEmpty(where))
                    filteredView.RowFilter = string.IsNullOrEmpty(source.RowFilter) ? where : "(" + source.RowFilter + ") AND (" + where + ")";
                shown = filteredView;
            }
            else
            {
                filteredView = null;
                if (list is IBindingListView blv && blv.SupportsFiltering) blv.Filter = where;
            }
            int prev = FocusedRowHandle;
            Table.DataSource = null;
            RebuildTableColumns();
            Table.DataSource = shown;
            if (Table.Rows.Count == 0) lastFocusedHandle = InvalidRowHandle;
            if (FocusedRowHandle != prev) RaiseFocusedRowChanged(prev, FocusedRowHandle);
        }

        string CombinedWhere()
        {
            var parts = new List<string>();
            string filter = CriteriaToWhereClauseHelper.GetDataSetWhere(activeFilter);
            if (filter.Length > 0) parts.Add(filter);
            if (!string.IsNullOrWhiteSpace(findFilterText))
            {
                string text = findFilterText.Trim().Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]");
                var any = VisibleColumns.Where(c => c.FieldName.Length > 0)
                    .Select(c => "CONVERT([" + c.FieldName + "], 'System.String') LIKE '*" + text + "*'").ToList();
                if (any.Count > 0) parts.Add(string.Join(" OR ", any));
            }
            return string.Join(" AND ", parts.Select(p => parts.Count > 1 ? "(" + p + ")" : p));
        }

        internal void OnColumnsChanged() { if (!rebuilding) RebuildTableColumns(); }
        internal void OnColumnChanged(GridColumn column) { if (!rebuilding) RebuildTableColumns(); }

        protected void RebuildTableColumns()
        {
            if (Table == null || rebuilding) return;
            rebuilding = true;
            try
            {
                Table.Columns.Clear();
                foreach (var c in VisibleColumns)
                {
                    var type = GetFieldType(c.FieldName);
                    DataGridViewColumn tc = type == typeof(bool) ? (DataGridViewColumn)new DataGridViewCheckBoxColumn() : new DataGridViewTextBoxColumn();
                    tc.DataPropertyName = c.FieldName;
                    tc.Name = string.IsNullOrEmpty(c.Name) ? c.FieldName : c.Name;
                    tc.HeaderText = c.Caption;
                    tc.Width = c.Width;
                    tc.Tag = c;
                    tc.ReadOnly = !IsEditable || !c.OptionsColumn.AllowEdit || c.OptionsColumn.ReadOnly;
                    tc.SortMode = c.OptionsColumn.AllowSort ? DataGridViewColumnSortMode.Automatic : DataGridViewColumnSortMode.NotSortable;
                    tc.HeaderCell.Style.Alignment = ToAlignment(c.AppearanceHeader);
                    tc.DefaultCellStyle.Alignment = ToAlignment(c.AppearanceCell);
                    if (c.AppearanceCell.Options.UseBackColor) tc.DefaultCellStyle.BackColor = c.AppearanceCell.BackColor;
                    if (c.AppearanceCell.Options.UseForeColor) tc.DefaultCellStyle.ForeColor = c.AppearanceCell.ForeColor;
                    Table.Columns.Add(tc);
                }
                ApplyAppearance(Table);
            }
            finally { rebuilding = false; }
        }

        protected virtual void ApplyAppearance(DataGridView table) { }

        static DataGridViewContentAlignment ToAlignment(AppearanceObject a)
        {
            if (!a.Options.UseTextOptions) return DataGridViewContentAlignment.NotSet;
            var h = a.TextOptions.HAlignment;
            var v = a.TextOptions.VAlignment;
            int col = h == HorzAlignment.Center ? 1 : h == HorzAlignment.Far ? 2 : 0;
            int row = v == VertAlignment.Top ? 0 : v == VertAlignment.Bottom ? 2 : 1;
            return (DataGridViewContentAlignment)(1 << (row * 4 + col));
        }

        internal GridColumn ColumnOf(int tableColumnIndex) =>
            Table != null && tableColumnIndex >= 0 && tableColumnIndex < Table.Columns.Count ? Table.Columns[tableColumnIndex].Tag as GridColumn : null;

        int TableColumnIndex(GridColumn column)
        {
            if (Table == null || column == null) return -1;
            foreach (DataGridViewColumn tc in Table.Columns) if (tc.Tag == column) return tc.Index;
            return -1;
        }

        // ---- rows and cells ----------------------------------------------------------------

        public int RowCount => Table?.Rows.Count ?? 0;

        bool IsValidRowHandle(int rowHandle) => rowHandle >= 0 && rowHandle < RowCount;

        public object GetRow(int rowHandle) => IsValidRowHandle(rowHandle) ? Table.Rows[rowHandle].DataBoundItem : null;

        public DataRow GetDataRow(int rowHandle) => (GetRow(rowHandle) as DataRowView)?.Row;
        public object GetFocusedRow() => GetRow(FocusedRowHandle);

        public object GetRowCellValue(int rowHandle, string fieldName)
        {
            var item = GetRow(rowHandle);
            if (item == null) return null;
            if (item is DataRowView drv) return drv.Row.Table.Columns.Contains(fieldName) ? drv[fieldName] : null;
            return TypeDescriptor.GetProperties(item).Find(fieldName, false)?.GetValue(item);
        }

        public object GetRowCellValue(int rowHandle, GridColumn column) => column == null ? null : GetRowCellValue(rowHandle, column.FieldName);
        public object GetFocusedRowCellValue(string fieldName) => GetRowCellValue(FocusedRowHandle, fieldName);
        public object GetFocusedRowCellValue(GridColumn column) => GetRowCellValue(FocusedRowHandle, column);

        public void SetRowCellValue(int rowHandle, string fieldName, object value)
        {
            var item = GetRow(rowHandle);
            if (item == null) return;
            if (item is DataRowView drv) drv[fieldName] = value ?? DBNull.Value;
            else TypeDescriptor.GetProperties(item).Find(fieldName, false)?.SetValue(item, value);
            Table.InvalidateRow(rowHandle);
            CellValueChanged?.Invoke(this, new CellValueChangedEventArgs(rowHandle, Columns.ColumnByFieldName(fieldName), value));
        }

        public void SetRowCellValue(int rowHandle, GridColumn column, object value) { if (column != null) SetRowCellValue(rowHandle, column.FieldName, value); }
        public void SetFocusedRowCellValue(string fieldName, object value) => SetRowCellValue(FocusedRowHandle, fieldName, value);
        public void SetFocusedRowCellValue(GridColumn column, object value) => SetRowCellValue(FocusedRowHandle, column, value);

        public int FocusedRowHandle
        {
            get => Table?.CurrentCell != null ? Table.CurrentCell.RowIndex : (RowCount > 0 && Table.SelectedRows.Count > 0 ? Table.SelectedRows[0].Index : InvalidRowHandle);
            set
            {
                if (!IsValidRowHandle(value) || Table.Columns.Count == 0) return;
                int col = Table.CurrentCell?.ColumnIndex ?? Table.Columns.Cast<DataGridViewColumn>().First(c => c.Visible).Index;
                Table.CurrentCell = Table.Rows[value].Cells[col];
            }
        }

        public GridColumn FocusedColumn
        {
            get => Table?.CurrentCell == null ? null : ColumnOf(Table.CurrentCell.ColumnIndex);
            set
            {
                int c = TableColumnIndex(value), r = FocusedRowHandle;
                if (c >= 0 && IsValidRowHandle(r)) Table.CurrentCell = Table.Rows[r].Cells[c];
            }
        }

        public int[] GetSelectedRows()
        {
            if (Table == null) return new int[0];
            var rows = new SortedSet<int>();
            foreach (DataGridViewRow r in Table.SelectedRows) rows.Add(r.Index);
            foreach (DataGridViewCell c in Table.SelectedCells) rows.Add(c.RowIndex);
            return rows.ToArray();
        }

        public int SelectedRowsCount => GetSelectedRows().Length;

        public void SelectRow(int rowHandle) { if (IsValidRowHandle(rowHandle)) Table.Rows[rowHandle].Selected = true; }
        public void UnselectRow(int rowHandle) { if (IsValidRowHandle(rowHandle)) Table.Rows[rowHandle].Selected = false; }
        public void SelectAll() => Table?.SelectAll();

        public void DeleteRow(int rowHandle)
        {
            var item = GetRow(rowHandle);
            if (item is DataRowView drv) drv.Delete();
            else if (item != null && list != null && !list.IsReadOnly && !list.IsFixedSize) { list.Remove(item); RefreshData(); }
        }

        public void DeleteSelectedRows()
        {
            foreach (int handle in GetSelectedRows().OrderByDescending(h => h)) DeleteRow(handle);
        }

        public void CloseEditor() => Table?.EndEdit();

        /// <summary>
        /// This stub runs no row validation, so once a table is attached the method always returns
        /// true; DevExpress returns false when the row fails to update.
        /// </summary>
        public bool UpdateCurrentRow()
        {
            if (Table == null) return false;
            Table.EndEdit();
            (GetFocusedRow() as IEditableObject)?.EndEdit();
            return true;
        }

        public void BestFitColumns() => Table?.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
        internal void BestFitColumn(GridColumn column)
        {
            int i = TableColumnIndex(column);
            if (i >= 0) Table.AutoResizeColumn(i, DataGridViewAutoSizeColumnMode.AllCells);
        }

        public override void RefreshData()
        {
            list = GridControl?.GetList();
            ApplyFilter();
        }

        // ---- filters ---------------------------------------------------------------------------

        public CriteriaOperator ActiveFilterCriteria
        {
            get => activeFilter;
            set
            {
                activeFilter = CriteriaOperator.IsEmpty(value) ? null : value;
                ApplyFilter();
            }
        }

        public string ActiveFilterString
        {
            get => CriteriaOperator.ToString(activeFilter);
            set => ActiveFilterCriteria = CriteriaOperator.Parse(value);
        }

        /// <summary>
        /// ApplyFilter never reads this flag, so setting it to false leaves the filter applied in
        /// this stub; in DevExpress, false turns the active filter off.
        /// </summary>
        public bool ActiveFilterEnabled { get; set; } = true;

        internal void ClearColumnFilter(GridColumn column)
        {
            if (activeFilter == null) return;
            string field = "[" + column.FieldName + "]";
            if (activeFilter is GroupOperator g && g.OperatorType == GroupOperatorType.And)
            {
                var kept = g.Operands.Where(o => !o.ToString().Contains(field)).ToArray();
                if (kept.Length != g.Operands.Count) ActiveFilterCriteria = GroupOperator.Combine(GroupOperatorType.And, kept);
            }
            else if (activeFilter.ToString().Contains(field))
                ActiveFilterCriteria = null;
        }

        public string FindFilterText
        {
            get => findFilterText;
            set => ApplyFindFilter(value);
        }

        /// <summary>Shows only rows where some visible column contains the text.</summary>
        public void ApplyFindFilter(string text)
        {
            text = text ?? string.Empty;
            if (text == findFilterText) return;
            findFilterText = text;
            ApplyFilter();
        }

        // ---- layout files ----------------------------------------------------------------------

        /// <summary>Writes the columns' order, visibility and widths and the filter to an XML file.</summary>
        public void SaveLayoutToXml(string xmlFile)
        {
            SyncFromTable();
            var root = new XElement("GridLayout", new XAttribute("View", Name ?? string.Empty),
                new XAttribute("ActiveFilterString", ActiveFilterString));
            foreach (var c in Columns)
                root.Add(new XElement("Column",
                    new XAttribute("Name", c.Name ?? string.Empty),
                    new XAttribute("FieldName", c.FieldName),
                    new XAttribute("Visible", c.Visible),
                    new XAttribute("VisibleIndex", c.VisibleIndex),
                    new XAttribute("Width", c.Width)));
            new XDocument(root).Save(xmlFile);
        }

        /// <summary>Reads back what SaveLayoutToXml wrote; columns the file does not name keep their settings.</summary>
        public void RestoreLayoutFromXml(string xmlFile)
        {
            XElement root;
            // Read as a file (as Save wrote it), not as a URI, so the path means the same file.
            using (var stream = System.IO.File.OpenRead(xmlFile)) root = XDocument.Load(stream).Root;
            rebuilding = true;
            try
            {
                foreach (var e in root.Elements("Column"))
                {
                    string name = (string)e.Attribute("Name"), field = (string)e.Attribute("FieldName");
                    var c = (!string.IsNullOrEmpty(name) ? Columns.ColumnByName(name) : null) ?? Columns.ColumnByFieldName(field);
                    if (c == null) continue;
                    c.Width = (int?)e.Attribute("Width") ?? c.Width;
                    c.VisibleIndex = (bool?)e.Attribute("Visible") == false ? -1 : ((int?)e.Attribute("VisibleIndex") ?? c.VisibleIndex);
                }
            }
            finally { rebuilding = false; }
            string filter = (string)root.Attribute("ActiveFilterString");
            activeFilter = CriteriaOperator.Parse(filter);
            ApplyFilter();
        }

        /// <summary>Copies the user's column moves and widths from the table back to the columns.</summary>
        void SyncFromTable()
        {
            if (Table == null) return;
            rebuilding = true;
            try
            {
                foreach (DataGridViewColumn tc in Table.Columns)
                    if (tc.Tag is GridColumn c) { c.Width = tc.Width; c.VisibleIndex = tc.DisplayIndex; }
            }
            finally { rebuilding = false; }
        }

        // ---- events ----------------------------------------------------------------------------

        public event CellValueChangedEventHandler CellValueChanged;
        public event CellValueChangedEventHandler CellValueChanging;
        public event FocusedRowChangedEventHandler FocusedRowChanged;
        public event RowCellCustomDrawEventHandler CustomDrawCell;
        public event EventHandler DoubleClick;
        public event EventHandler EndSorting;

        void RaiseFocusedRowChanged(int prev, int now)
        {
            lastFocusedHandle = now;
            FocusedRowChanged?.Invoke(this, new FocusedRowChangedEventArgs(prev, now));
        }

        void Table_CurrentCellChanged(object sender, EventArgs e)
        {
            int now = FocusedRowHandle;
            if (now != lastFocusedHandle) RaiseFocusedRowChanged(lastFocusedHandle, now);
        }

        void Table_CellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex < 0 || rebuilding) return;
            var c = ColumnOf(e.ColumnIndex);
            CellValueChanged?.Invoke(this, new CellValueChangedEventArgs(e.RowIndex, c, GetRowCellValue(e.RowIndex, c)));
        }

        void Table_CurrentCellDirtyStateChanged(object sender, EventArgs e)
        {
            var cell = Table.CurrentCell;
            if (cell == null || !Table.IsCurrentCellDirty) return;
            CellValueChanging?.Invoke(this, new CellValueChangedEventArgs(cell.RowIndex, ColumnOf(cell.ColumnIndex), cell.EditedFormattedValue));
            // A check box commits at once, so CellValueChanged follows the click as it does in a grid.
            if (cell is DataGridViewCheckBoxCell) Table.CommitEdit(DataGridViewDataErrorContexts.Commit);
        }

        void Table_ColumnLayoutChanged(object sender, DataGridViewColumnEventArgs e)
        {
            if (rebuilding) return;
            SyncFromTable();
            RaiseLayout();
        }

        void Table_DoubleClick(object sender, EventArgs e) => DoubleClick?.Invoke(this, e);

        void Table_Sorted(object sender, EventArgs e) => EndSorting?.Invoke(this, e);

        void Table_DataError(object sender, DataGridViewDataErrorEventArgs e) => e.ThrowException = false;

        void Table_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            var c = ColumnOf(e.ColumnIndex);
            if (c == null || e.RowIndex < 0 || c.DisplayFormat.FormatType == FormatType.None || e.Value is bool) return;
            e.Value = c.DisplayFormat.GetDisplayText(e.Value);
            e.FormattingApplied = true;
        }

        void Table_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            if (CustomDrawCell == null || e.RowIndex < 0 || e.ColumnIndex < 0) return;
            var c = ColumnOf(e.ColumnIndex);
            if (c == null) return;
            var appearance = new AppearanceObject();
            appearance.Assign(c.AppearanceCell);
            bool selected = (e.State & DataGridViewElementStates.Selected) != 0;
            appearance.BackColor = selected ? e.CellStyle.SelectionBackColor : e.CellStyle.BackColor;
            appearance.ForeColor = selected ? e.CellStyle.SelectionForeColor : e.CellStyle.ForeColor;
            appearance.Font = e.CellStyle.Font;
            string text = e.FormattedValue is string s ? s : e.Value is bool b ? (b ? "Checked" : "Unchecked") : Convert.ToString(e.FormattedValue);
            var info = new DevExpress.XtraEditors.ViewInfo.TextEditViewInfo { EditValue = e.Value, DisplayText = text, Bounds = e.CellBounds };
            info.PaintAppearance.Assign(appearance);
            e.PaintBackground(e.CellBounds, selected);
            using (var cache = new GraphicsCache(e.Graphics))
            {
                var args = new RowCellCustomDrawEventArgs(cache, e.CellBounds, appearance, e.RowIndex, c, e.Value, text, new GridCellInfo(c, e.RowIndex, info));
                CustomDrawCell(this, args);
                if (args.Handled) e.Paint(e.CellBounds, DataGridViewPaintParts.Border);
                else e.Paint(e.CellBounds, DataGridViewPaintParts.All & ~DataGridViewPaintParts.Background);
                e.Handled = true;
            }
        }
    }
}
