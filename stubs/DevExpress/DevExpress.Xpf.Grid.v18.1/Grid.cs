// Stand-in for DevExpress.Xpf.Grid (DevExpress.Xpf.Grid.v18.1; WPF, compile only): GridControl, its
// columns, views, summaries and event data as the views declare and call them. Row handles are
// positions in ItemsSource; cell values are read and written through the items' properties.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Markup;
using DevExpress.Data;
using DevExpress.Data.Filtering;
using DevExpress.Xpf.Editors.Settings;

[assembly: XmlnsDefinition("http://schemas.devexpress.com/winfx/2008/xaml/grid", "DevExpress.Xpf.Grid")]
[assembly: XmlnsDefinition("http://schemas.devexpress.com/winfx/2008/xaml/grid", "DevExpress.Xpf.Grid.LookUp")]
[assembly: XmlnsDefinition("http://schemas.devexpress.com/winfx/2008/xaml/grid/themekeys", "DevExpress.Xpf.Grid.Themes")]
[assembly: XmlnsDefinition("http://schemas.devexpress.com/winfx/2008/xaml/tree", "DevExpress.Xpf.Grid")]

namespace DevExpress.Xpf.Grid
{
    /// <summary>
    /// Keeps the grid's columns, summaries, selection and filter as plain state over the bound
    /// items. Rows are read straight from ItemsSource on each access (a DataTable through its
    /// default view, an IListSource through its list, any other sequence copied into a new list),
    /// so sorting, grouping and FilterCriteria never change which item a handle reaches or how many
    /// rows are counted, unlike the library, where handles follow the sorted, grouped and filtered
    /// view. Of the events declared here, only ItemsSourceChanged and FilterChanged are raised.
    /// </summary>
    public enum AutoGenerateColumnsMode { None, AddNew, KeepOld, RemoveOld }
    public enum MultiSelectMode { None, Row, Cell, MultipleRow, Multiple }
    public enum NavigationStyle { None, Row, Cell }
    public enum NewItemRowPosition { None, Top, Bottom }
    public enum GridViewNavigationStyle { None, Row, Cell }
    public enum ColumnFilterPopupMode { Default, List, CheckedList, Excel, Custom }
    public enum ClipboardCopyMode { None, Default, ExcludeHeader, IncludeHeader }
    public enum BestFitArea { None, Header, Rows, All }
    public enum FixedStyle { None, Left, Right }
    public enum AutoFilterCondition { Default, Like, Equals, Contains }

    public class BaseColumn : FrameworkContentElement
    {
        public static readonly DependencyProperty VisibleProperty =
            DependencyProperty.Register("Visible", typeof(bool), typeof(BaseColumn), new PropertyMetadata(true));
        public static readonly DependencyProperty HeaderProperty =
            DependencyProperty.Register("Header", typeof(object), typeof(BaseColumn));

        public bool Visible { get => (bool)GetValue(VisibleProperty); set => SetValue(VisibleProperty, value); }
        public object Header { get => GetValue(HeaderProperty); set => SetValue(HeaderProperty, value); }
        public int VisibleIndex { get; set; } = -1;
        public GridColumnWidth Width { get; set; } = new GridColumnWidth(double.NaN);
        public double MinWidth { get; set; }
        /// <summary>
        /// Gives the set Width, 0 for Auto (NaN) and the star factor as if it were pixels, so "2*"
        /// gives 2; the library's ActualWidth is the width the column was laid out at.
        /// </summary>
        public double ActualWidth => double.IsNaN(Width.Value) ? 0 : Width.Value;
        public FixedStyle Fixed { get; set; }
        public bool AllowResizing { get; set; } = true;
        public bool AllowBestFit { get; set; } = true;
        public object HeaderContent { get => Header; set => Header = value; }
        public HorizontalAlignment HorizontalHeaderContentAlignment { get; set; }
        public HorizontalAlignment HeaderHorizontalContentAlignment { get => HorizontalHeaderContentAlignment; set => HorizontalHeaderContentAlignment = value; }
        public Style CellStyle { get; set; }
        public DataTemplate CellTemplate { get; set; }
        public DataTemplate HeaderTemplate { get; set; }
        public bool ShowInColumnChooser { get; set; } = true;
        public bool ShowInColumnCustomization { get => ShowInColumnChooser; set => ShowInColumnChooser = value; }
        public event RoutedEventHandler Loaded;
    }

    /// <summary>A column width in pixels, or a share of the free width ("*", "2*") when IsStar.</summary>
    [TypeConverter(typeof(GridColumnWidthConverter))]
    public struct GridColumnWidth
    {
        public GridColumnWidth(double value, bool isStar = false) { Value = value; IsStar = isStar; }
        public double Value { get; }
        public bool IsStar { get; }
        public static implicit operator GridColumnWidth(double value) => new GridColumnWidth(value);
        public static implicit operator double(GridColumnWidth width) => width.Value;
        public override string ToString() => IsStar ? (Value == 1 ? "*" : Value + "*") : Value.ToString(System.Globalization.CultureInfo.InvariantCulture);
    }

    public class GridColumnWidthConverter : TypeConverter
    {
        public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType) => sourceType == typeof(string) || base.CanConvertFrom(context, sourceType);

        public override object ConvertFrom(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
        {
            if (!(value is string s)) return base.ConvertFrom(context, culture, value);
            s = s.Trim();
            if (s.EndsWith("*")) return new GridColumnWidth(s.Length == 1 ? 1 : double.Parse(s.TrimEnd('*'), System.Globalization.CultureInfo.InvariantCulture), true);
            if (s.Equals("Auto", StringComparison.OrdinalIgnoreCase)) return new GridColumnWidth(double.NaN);
            return new GridColumnWidth(double.Parse(s, System.Globalization.CultureInfo.InvariantCulture));
        }
    }

    public class ColumnBase : BaseColumn
    {
        public string FieldName { get; set; }
        public string FieldNameSortGroup { get; set; }
        public BaseEditSettings EditSettings { get; set; }
        public DevExpress.Utils.DefaultBoolean AllowEditing { get; set; } = DevExpress.Utils.DefaultBoolean.Default;
        public bool ReadOnly { get; set; }
        public bool IsReadOnly { get => ReadOnly; set => ReadOnly = value; }
        public bool AllowFocus { get; set; } = true;
        public bool AllowSorting { get; set; } = true;
        public bool AllowAutoFilter { get; set; } = true;
        public bool AllowColumnFiltering { get; set; } = true;
        public AutoFilterCondition AutoFilterCondition { get; set; }
        public ColumnFilterMode ColumnFilterMode { get; set; }
        public ColumnFilterMode FilterMode { get => ColumnFilterMode; set => ColumnFilterMode = value; }
        public ColumnFilterPopupMode ColumnFilterPopupMode { get; set; }
        public ColumnFilterPopupMode FilterPopupMode { get => ColumnFilterPopupMode; set => ColumnFilterPopupMode = value; }
        public ColumnSortMode SortMode { get; set; }
        public ColumnSortOrder SortOrder { get; set; }
        public int SortIndex { get; set; } = -1;
        public UnboundColumnType UnboundType { get; set; }
        public string UnboundExpression { get; set; }
        public string EditFormat { get; set; }
        public HorizontalAlignment HorizontalContentAlignment { get; set; }
        public int BestFitMaxRowCount { get; set; } = -1;
        public object TotalSummaryContent { get; set; }
        public DataControlBase OwnerControl { get; internal set; }
        public DataViewBase View => OwnerControl?.View;
        public string ActualColumnChooserHeaderCaption => Convert.ToString(Header ?? FieldName);
        public object HeaderCaption => Header ?? FieldName;
        public BaseEditSettings ActualEditSettings => EditSettings ?? (EditSettings = new DevExpress.Xpf.Editors.Settings.TextEditSettings());
        public FontWeight FontWeight { get; set; }
        public string GetCaption() => ActualColumnChooserHeaderCaption;

        /// <summary>The type of the bound property, read from the first item of the grid's source.</summary>
        public Type FieldType
        {
            get
            {
                var item = OwnerControl?.GetRow(0);
                var p = item == null || FieldName == null ? null : TypeDescriptor.GetProperties(item).Find(FieldName, false);
                return p?.PropertyType ?? typeof(object);
            }
        }

        public event GridCellValidationEventHandler Validate;
    }

    public enum ColumnFilterMode { Value, DisplayText, Smart }
    public enum ColumnSortMode { Default, Value, DisplayText, Custom }

    [ContentProperty("Fields")]
    public class GridColumn : ColumnBase
    {
        public int GroupIndex { get; set; } = -1;
        public ObservableCollection<UnboundColumnField> Fields { get; } = new ObservableCollection<UnboundColumnField>();
    }

    /// <summary>A field an unbound column is built from.</summary>
    public class UnboundColumnField : DependencyObject
    {
        public string FieldName { get; set; }
    }

    public class GridColumnCollection : ObservableCollection<GridColumn>
    {
        readonly DataControlBase owner;
        public GridColumnCollection(DataControlBase owner) { this.owner = owner; }

        public GridColumn this[string fieldName] => this.FirstOrDefault(c => c.FieldName == fieldName) ?? this.FirstOrDefault(c => c.Name == fieldName);
        public GridColumn GetColumnByFieldName(string fieldName) => this.FirstOrDefault(c => c.FieldName == fieldName);
        public GridColumn GetColumnByName(string name) => this.FirstOrDefault(c => c.Name == name);

        protected override void InsertItem(int index, GridColumn item) { item.OwnerControl = owner; base.InsertItem(index, item); }
    }

    public enum GridSummaryItemAlignment { Default, Left, Right }

    public class SummaryItemBase : DependencyObject
    {
        public GridSummaryItemAlignment Alignment { get; set; }
        public string FieldName { get; set; }
        public SummaryItemType SummaryType { get; set; }
        public string DisplayFormat { get; set; }
        public string ShowInColumn { get; set; }
        public string ShowInGroupColumnFooter { get; set; }
        public object Tag { get; set; }
    }

    public class GridSummaryItem : SummaryItemBase { }

    public class GridSummaryItemCollection : ObservableCollection<GridSummaryItem>
    {
        public GridSummaryItem Add(SummaryItemType summaryType, string fieldName)
        {
            var item = new GridSummaryItem { SummaryType = summaryType, FieldName = fieldName };
            Add(item);
            return item;
        }
    }

    /// <summary>Rows and cells of a data grid as the code-behind reads and writes them.</summary>
    public class DataControlBase : Control
    {
        object itemsSource;
        CriteriaOperator filterCriteria;

        public DataControlBase() { Columns = new GridColumnCollection(this); }

        public GridColumnCollection Columns { get; }
        public GridSummaryItemCollection TotalSummary { get; } = new GridSummaryItemCollection();
        public GridSummaryItemCollection GroupSummary { get; } = new GridSummaryItemCollection();

        public object ItemsSource
        {
            get => itemsSource;
            set { var old = itemsSource; itemsSource = value; ItemsSourceChanged?.Invoke(this, new ItemsSourceChangedEventArgs(old, value)); }
        }

        DataViewBase view;
        public DataViewBase View { get => view; set { view = value; if (value != null) value.DataControl = this; } }
        public AutoGenerateColumnsMode AutoGenerateColumns { get; set; } = AutoGenerateColumnsMode.AddNew;
        public bool AutoPopulateColumns { get; set; }
        public bool EnableSmartColumnsGeneration { get; set; }
        public MultiSelectMode SelectionMode { get; set; }
        public ClipboardCopyMode ClipboardCopyMode { get; set; }
        public bool ShowLoadingPanel { get; set; }
        public bool AllowLiveDataShaping { get; set; }
        public bool AutoExpandAllGroups { get; set; }
        public bool IsReadOnly { get; set; }
        /// <summary>
        /// Setting CurrentItem or SelectedItem moves no focus and raises no change event here,
        /// unlike the library's grid.
        /// </summary>
        public object CurrentItem { get; set; }
        public object SelectedItem { get; set; }
        public IList SelectedItems { get; set; } = new ObservableCollection<object>();
        public ColumnBase CurrentColumn { get; set; }
        public int FocusedRowHandle
        {
            get => View?.FocusedRowHandle ?? InvalidRowHandle;
            set { if (View != null) View.FocusedRowHandle = value; }
        }
        public CriteriaOperator FixedFilter { get; set; }
        public static bool AllowInfiniteGridSize { get; set; }
        public object CurrentCellValue
        {
            get => GetCellValue(View?.FocusedRowHandle ?? InvalidRowHandle, CurrentColumn?.FieldName);
            set => SetCellValue(View?.FocusedRowHandle ?? InvalidRowHandle, CurrentColumn?.FieldName, value);
        }
        public string GetFocusedRowCellDisplayText(string fieldName) => Convert.ToString(GetFocusedRowCellValue(fieldName));
        public string GetFocusedRowCellDisplayText(ColumnBase column) => GetFocusedRowCellDisplayText(column?.FieldName);

        public CriteriaOperator FilterCriteria
        {
            get => filterCriteria;
            set { filterCriteria = value; FilterChanged?.Invoke(this, new RoutedEventArgs()); }
        }

        public string FilterString
        {
            get => CriteriaOperator.ToString(filterCriteria);
            set => FilterCriteria = CriteriaOperator.Parse(value);
        }

        IList Rows
        {
            get
            {
                var source = itemsSource is System.Data.DataTable t ? t.DefaultView : itemsSource is IListSource ls ? ls.GetList() : itemsSource;
                if (source is IList list) return list;
                return source is IEnumerable e ? e.Cast<object>().ToList() : (IList)new object[0];
            }
        }

        public int VisibleRowCount => Rows.Count;
        internal bool IsValidRowHandle(int rowHandle) => rowHandle >= 0 && rowHandle < Rows.Count;
        public object GetRow(int rowHandle) => IsValidRowHandle(rowHandle) ? Rows[rowHandle] : null;
        public int GetListIndexByRowHandle(int rowHandle) => IsValidRowHandle(rowHandle) ? rowHandle : -1;
        public int GetRowHandleByListIndex(int listIndex) => IsValidRowHandle(listIndex) ? listIndex : InvalidRowHandle;
        public int FindRowByValue(string fieldName, object value)
        {
            for (int i = 0; i < Rows.Count; i++) if (Equals(GetCellValue(i, fieldName), value)) return i;
            return DataControlBase.InvalidRowHandle;
        }

        public const int InvalidRowHandle = int.MinValue;
        public const int NewItemRowHandle = -2147483647;
        public const int AutoFilterRowHandle = -2147483646;

        public object GetCellValue(int rowHandle, string fieldName)
        {
            var item = GetRow(rowHandle);
            if (item == null || fieldName == null) return null;
            if (item is System.Data.DataRowView drv) return drv.Row.Table.Columns.Contains(fieldName) ? drv[fieldName] : null;
            return TypeDescriptor.GetProperties(item).Find(fieldName, false)?.GetValue(item);
        }

        public object GetCellValue(int rowHandle, ColumnBase column) => GetCellValue(rowHandle, column?.FieldName);

        public void SetCellValue(int rowHandle, string fieldName, object value)
        {
            var item = GetRow(rowHandle);
            if (item == null || fieldName == null) return;
            if (item is System.Data.DataRowView drv) drv[fieldName] = value ?? DBNull.Value;
            else TypeDescriptor.GetProperties(item).Find(fieldName, false)?.SetValue(item, value);
        }

        public void SetCellValue(int rowHandle, ColumnBase column, object value) => SetCellValue(rowHandle, column?.FieldName, value);

        public object GetFocusedRowCellValue(string fieldName) => GetCellValue(View?.FocusedRowHandle ?? InvalidRowHandle, fieldName);
        public object GetFocusedRowCellValue(ColumnBase column) => GetFocusedRowCellValue(column?.FieldName);
        public void SetFocusedRowCellValue(string fieldName, object value) => SetCellValue(View?.FocusedRowHandle ?? InvalidRowHandle, fieldName, value);
        public void SetFocusedRowCellValue(ColumnBase column, object value) => SetFocusedRowCellValue(column?.FieldName, value);
        public object GetFocusedRow() => GetRow(View?.FocusedRowHandle ?? InvalidRowHandle);

        public int[] GetSelectedRowHandles()
        {
            var rows = Rows;
            return SelectedItems.Cast<object>().Select(i => rows.IndexOf(i)).Where(i => i >= 0).ToArray();
        }

        public void SelectItem(int rowHandle) { var r = GetRow(rowHandle); if (r != null && !SelectedItems.Contains(r)) SelectedItems.Add(r); }
        public void SelectAll() { SelectedItems.Clear(); foreach (var r in Rows) SelectedItems.Add(r); }
        public void UnselectAll() => SelectedItems.Clear();
        public void SelectRange(int startRowHandle, int endRowHandle) { for (int i = startRowHandle; i <= endRowHandle; i++) SelectItem(i); }

        public void RefreshData() { }
        public void RefreshRow(int rowHandle) { }
        public void BeginDataUpdate() { }
        public void EndDataUpdate() { }
        public void BeginInit() { }
        public void EndInit() { }
        /// <summary>
        /// Adds no columns, and none are generated when ItemsSource is set; the library's
        /// PopulateColumns builds columns from the source's fields.
        /// </summary>
        public void PopulateColumns() { }
        /// <summary>
        /// Sets only SortOrder: rows keep their source order and SortIndex stays as it is, while
        /// the library sorts the rows and reorders their handles.
        /// </summary>
        public void SortBy(ColumnBase column, ColumnSortOrder order) => column.SortOrder = order;
        public void SortBy(ColumnBase column) => column.SortOrder = ColumnSortOrder.Ascending;

        /// <summary>Writes and reads the columns' visibility, order and widths.</summary>
        public void SaveLayoutToXml(string path)
        {
            new System.Xml.Linq.XElement("GridLayout", Columns.Select(c => new System.Xml.Linq.XElement("Column",
                new System.Xml.Linq.XAttribute("FieldName", c.FieldName ?? string.Empty),
                new System.Xml.Linq.XAttribute("Visible", c.Visible),
                new System.Xml.Linq.XAttribute("VisibleIndex", c.VisibleIndex),
                new System.Xml.Linq.XAttribute("Width", c.ActualWidth)))).Save(path);
        }

        public void RestoreLayoutFromXml(string path)
        {
            foreach (var e in System.Xml.Linq.XElement.Load(path).Elements("Column"))
            {
                var c = Columns.GetColumnByFieldName((string)e.Attribute("FieldName"));
                if (c == null) continue;
                c.Visible = (bool?)e.Attribute("Visible") ?? c.Visible;
                c.VisibleIndex = (int?)e.Attribute("VisibleIndex") ?? c.VisibleIndex;
                double w = (double?)e.Attribute("Width") ?? 0;
                if (w > 0) c.Width = w;
            }
        }

        /// <summary>The total of a summary item over the rows (Sum, Count, Min, Max, Average).</summary>
        public object GetTotalSummaryValue(SummaryItemBase item)
        {
            // Runs over every source item, filtered or not, where the library's total covers only
            // rows that pass the filter; for values 2, 3 and null, Sum gives 5m and Count gives 2.
            var values = Enumerable.Range(0, Rows.Count).Select(i => GetCellValue(i, item.FieldName)).Where(v => v != null && !(v is DBNull)).ToList();
            switch (item.SummaryType)
            {
                case SummaryItemType.Count: return values.Count;
                case SummaryItemType.Sum: return values.Sum(v => Convert.ToDecimal(v));
                case SummaryItemType.Min: return values.Count == 0 ? null : values.Min();
                case SummaryItemType.Max: return values.Count == 0 ? null : values.Max();
                case SummaryItemType.Average: return values.Count == 0 ? (object)null : values.Average(v => Convert.ToDecimal(v));
                default: return null;
            }
        }

        /// <summary>
        /// Both have empty bodies, so nothing is written to or read from the stream, unlike the
        /// library's layout methods.
        /// </summary>
        public void SaveLayoutToStream(System.IO.Stream stream) { }
        public void RestoreLayoutFromStream(System.IO.Stream stream) { }

        public event ItemsSourceChangedEventHandler ItemsSourceChanged;
        public event AutoGeneratingColumnEventHandler AutoGeneratingColumn;
        public event RowAllowEventHandler MasterRowExpanding;
        public event RoutedEventHandler FilterChanged;
        public event CurrentItemChangedEventHandler CurrentItemChanged;
        public event SelectedItemChangedEventHandler SelectedItemChanged;
        public event GridSelectionChangedEventHandler SelectionChanged;
    }

    [ContentProperty("Columns")]
    public class GridControl : DataControlBase
    {
        /// <summary>A new grid shows its data in a TableView until another view is given.</summary>
        public GridControl() { View = new TableView(); }

        public bool ShowBorder { get; set; } = true;
        public DataControlDetailDescriptor DetailDescriptor { get; set; }
        public ContextMenu GridContextMenu { get; set; }

        public void GroupBy(string fieldName) => GroupBy(Columns[fieldName]);

        /// <summary>Adds the column as the next grouping level; the stand-in does not use the flag.</summary>
        public void GroupBy(string fieldName, bool flag) => GroupBy(Columns[fieldName]);
        /// <summary>
        /// Only numbers the column as the next level, so with two columns already grouped it gets
        /// GroupIndex 2; rows are not grouped, and ExpandAllGroups and CollapseAllGroups do
        /// nothing, unlike the library.
        /// </summary>
        public void GroupBy(GridColumn column) { if (column != null && column.GroupIndex < 0) column.GroupIndex = Columns.Count(c => c.GroupIndex >= 0); }
        public void ClearGrouping() { foreach (var c in Columns) c.GroupIndex = -1; }
        public void ExpandAllGroups() { }
        public void CollapseAllGroups() { }

        public event CustomColumnDisplayTextEventHandler CustomColumnDisplayText;
        public event CustomGroupDisplayTextEventHandler CustomGroupDisplayText;
        public event RowFilterEventHandler CustomRowFilter;
        public event CustomSummaryEventHandler CustomSummary;
        public event GridColumnDataEventHandler CustomUnboundColumnData;
        public event RoutedEventHandler EndGrouping;
        public event RoutedEventHandler AddNewRow;
        public event InvalidRowExceptionEventHandler InvalidRowException;
        public event GridRowValidationEventHandler ValidateRow;
        public event RoutedEventHandler StateRestoring;
        public event RoutedEventHandler StateSaved;
    }
}
