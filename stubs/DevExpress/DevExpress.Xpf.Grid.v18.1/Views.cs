// Stand-in for the DevExpress.Xpf.Grid views and event data (DevExpress.Xpf.Grid.v18.1; WPF,
// compile only): TableView, TreeListView, the view events and their argument classes.
using System;
using System.Linq;
using System.Collections.ObjectModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Markup;
using System.Windows.Media;
using DevExpress.Xpf.Editors;

namespace DevExpress.Xpf.Grid
{
    public class DataViewBase : Control
    {
        int focusedRowHandle = DataControlBase.InvalidRowHandle;

        public DataControlBase DataControl { get; internal set; }
        public int FocusedRowHandle
        {
            get => focusedRowHandle;
            // Unlike DevExpress, where FocusedRowHandle is a dependency property and moving focus
            // also raises FocusedRowChanged, this setter only stores the value and raises
            // FocusedRowHandleChanged. It also does not check that the handle names an existing
            // row.
            set
            {
                if (focusedRowHandle == value) return;
                var old = focusedRowHandle;
                focusedRowHandle = value;
                FocusedRowHandleChanged?.Invoke(this, new FocusedRowHandleChangedEventArgs(old, value));
            }
        }
        public ColumnBase FocusedColumn { get; set; }
        public object FocusedRow { get; set; }
        public bool AllowEditing { get; set; } = true;
        public bool AllowSorting { get; set; } = true;
        public bool AllowGrouping { get; set; } = true;
        public bool AllowColumnFiltering { get; set; } = true;
        public bool AllowColumnMoving { get; set; } = true;
        public bool AllowDragDrop { get; set; }
        public bool AllowPerPixelScrolling { get; set; }
        public bool AllowCascadeUpdate { get; set; }
        public bool AllowFixedColumnMenu { get; set; }
        public bool AllowConditionalFormattingManager { get; set; }
        public bool AllowHorizontalScrollingVirtualization { get; set; }
        public bool ShowGroupPanel { get; set; } = true;
        public bool ShowColumnHeaders { get; set; } = true;
        public bool ShowTotalSummary { get; set; }
        public bool ShowFixedTotalSummary { get; set; }
        public ShowSearchPanelMode ShowSearchPanelMode { get; set; }
        public ShowFilterPanelMode ShowFilterPanelMode { get; set; }
        public bool ShowAutoFilterRow { get; set; }
        public bool ShowIndicator { get; set; } = true;
        public bool ShowHorizontalLines { get; set; } = true;
        public bool ShowVerticalLines { get; set; } = true;
        public bool IsColumnMenuEnabled { get; set; } = true;
        public bool IsRowCellMenuEnabled { get; set; } = true;
        public string SearchString { get; set; }
        public GridViewNavigationStyle NavigationStyle { get; set; }
        public ClipboardCopyMode ClipboardCopyMode { get; set; }
        public BaseEdit ActiveEditor { get; set; }
        public ObservableCollection<object> RowCellMenuCustomizations { get; } = new ObservableCollection<object>();
        public ObservableCollection<object> GridMenuItems { get; } = new ObservableCollection<object>();
        public ObservableCollection<object> ColumnMenuCustomizations { get; } = new ObservableCollection<object>();
        public ControlTemplate FindPanelTemplate { get; set; }
        public DataControlPopupMenu GridMenu { get; } = new DataControlPopupMenu();
        public ScrollBarVisibility HorizontalScrollbarVisibility { get; set; }
        public object HeaderMenuItemVisibility { get; set; }

        /// <summary>
        /// In this stub, committing, cancelling or closing an edit only clears ActiveEditor.
        /// DevExpress posts the edited value to the data source, or reverts the row for
        /// CancelRowEdit, and closes the in-place editor.
        /// </summary>
        public void CommitEditing() => ActiveEditor = null;
        public void CommitEditing(bool forceCommit, bool cleanError) => ActiveEditor = null;
        public void CancelRowEdit() => ActiveEditor = null;
        public void CloseEditor() => ActiveEditor = null;
        /// <summary>
        /// ShowEditor, PostEditor, MoveNextCell and MovePrevCell do nothing here. DevExpress opens
        /// or posts the focused cell's editor and moves focus between cells.
        /// </summary>
        public void ShowEditor() { }
        public void PostEditor() { }
        /// <summary>
        /// This adds one to the handle with no upper bound, so calling it on the last row leaves
        /// focus on a handle with no row. DevExpress moves focus to the next visible row.
        /// </summary>
        public void MoveNextRow() => FocusedRowHandle++;
        public void MoveNextCell() { }
        public void MovePrevCell() { }
        public bool IsEditing => ActiveEditor != null;
        public double IndicatorWidth { get; set; }
        public bool ShowGroupSummary { get; set; }
        public bool ShowBorder { get; set; } = true;
        public bool WordWrap { get; set; }
        public bool ShowSearchPanelNavigationButtons { get; set; }
        public bool ShowSearchPanelFindButton { get; set; }
        public bool ShowSearchPanelCloseButton { get; set; } = true;
        public bool ShowColumnMoveIndicator { get; set; }
        public string SearchPanelFindFilterColumns { get; set; }
        public bool IsGroupPanelMenuEnabled { get; set; } = true;
        public bool IsFailedRowErrorShown { get; set; }
        /// <summary>
        /// With no DataControl, or with no visible rows, the handle becomes -1.
        /// </summary>
        public void MoveLastRow() => FocusedRowHandle = (DataControl?.VisibleRowCount ?? 0) - 1;
        /// <summary>
        /// ScrollIntoView, BestFitColumns, the export methods, Print and ShowPrintPreview have
        /// empty bodies here. DevExpress scrolls, sizes the columns, writes the export file, prints
        /// or opens a preview.
        /// </summary>
        public void ScrollIntoView(int rowHandle) { }
        public void BestFitColumns() { }
        public void ExportToXls(string path) { }
        public void ExportToXls(string path, DevExpress.XtraPrinting.XlsExportOptions options) { }
        public void ExportToXlsx(string path) { }
        public void ExportToXlsx(string path, DevExpress.XtraPrinting.XlsxExportOptions options) { }
        public void ExportToPdf(string path) { }
        public void Print() { }
        public void ShowPrintPreview(Window owner) { }
        /// <summary>
        /// This always returns null in this stub, whereas DevExpress returns the row element under
        /// the mouse.
        /// </summary>
        public FrameworkElement GetRowElementByMouseEventArgs(MouseEventArgs e) => null;

        /// <summary>
        /// Of the events declared here, only FocusedRowHandleChanged is ever raised in this stub.
        /// </summary>
        public event RoutedEventHandler HiddenColumnChooser;
        public event FocusedRowChangedEventHandler FocusedRowChanged;
        public event FocusedRowHandleChangedEventHandler FocusedRowHandleChanged;
        public event FocusedColumnChangedEventHandler FocusedColumnChanged;
        public event CellValueChangedEventHandler CellValueChanged;
        public event CellValueChangedEventHandler CellValueChanging;
        public event ShowingEditorEventHandler ShowingEditor;
        public event EditorEventHandler ShownEditor;
        public event EditorEventHandler HiddenEditor;
        public event RowDoubleClickEventHandler RowDoubleClick;
        public event GridRowValidationEventHandler ValidateRow;
        public event InvalidRowExceptionEventHandler InvalidRowException;
        public event InitNewRowEventHandler InitNewRow;
    }

    public enum ShowSearchPanelMode { Default, Always, Never }
    public enum ShowFilterPanelMode { Default, ShowAlways, Never }
    public enum AutoShowInplaceEditorMode { Default, None, Always }

    public class GridViewBase : DataViewBase { }

    [ContentProperty("FormatConditions")]
    public class TableView : GridViewBase, DevExpress.Xpf.Printing.IPrintableControl
    {
        public System.Collections.Generic.IList<GridColumn> VisibleColumns =>
            (DataControl?.Columns ?? new GridColumnCollection(null)).Where(c => c.Visible).OrderBy(c => c.VisibleIndex).ToList();
        public bool ShowFocusedRectangle { get; set; }
        public void HideEditForm() => ActiveEditor = null;
        /// <summary>
        /// Both overloads ignore their argument and report the focused row and column. DevExpress
        /// instead computes what lies at the given element or point.
        /// </summary>
        public TableViewHitInfo CalcHitInfo(DependencyObject d) => new TableViewHitInfo(FocusedRowHandle, FocusedColumn as GridColumn);
        public TableViewHitInfo CalcHitInfo(Point p) => new TableViewHitInfo(FocusedRowHandle, FocusedColumn as GridColumn);
        public GridControl Grid => DataControl as GridControl;
        public bool AutoWidth { get; set; }
        public NewItemRowPosition NewItemRowPosition { get; set; }
        public string NewItemRowText { get; set; }
        public bool AllowBestFit { get; set; } = true;
        public BestFitArea BestFitArea { get; set; }
        public Brush AlternateRowBackground { get; set; }
        public int AlternationCount { get; set; }
        public AutoShowInplaceEditorMode AutoShowInplaceEditorMode { get; set; }
        public bool DefaultDragDropSelectRows { get; set; }
        public double FixedLineWidth { get; set; }
        public CornerRadius CornerRadius { get; set; }
        public bool ShowCheckBoxSelectorColumn { get; set; }
        public ObservableCollection<FormatConditionBase> FormatConditions { get; } = new ObservableCollection<FormatConditionBase>();

        /// <summary>
        /// This only moves focus to the new-item row handle. Nothing is added to the source and
        /// InitNewRow is not raised.
        /// </summary>
        public void AddNewRow() => FocusedRowHandle = DataControlBase.NewItemRowHandle;
        /// <summary>
        /// Only a DataRowView, or an item in a writable and resizable IList source, is deleted. For
        /// any other source the call does nothing, whereas DevExpress deletes the row through its
        /// data controller.
        /// </summary>
        public void DeleteRow(int rowHandle)
        {
            var item = DataControl?.GetRow(rowHandle);
            if (item is System.Data.DataRowView drv) drv.Delete();
            else if (item != null && DataControl.ItemsSource is System.Collections.IList list && !list.IsReadOnly && !list.IsFixedSize) list.Remove(item);
        }
        public void SelectCell(int rowHandle, GridColumn column) { }

        public event CustomCellAppearanceEventHandler CustomCellAppearance;
    }

    public class TreeListView : DataViewBase
    {
        public string KeyFieldName { get; set; }
        public string ParentFieldName { get; set; }
        public bool AutoWidth { get; set; }
    }

    public class SelectionView : TableView { }

    [ContentProperty("Style")]
    public class FormatConditionBase : DependencyObject
    {
        public Style Style { get; set; }
        public string FieldName { get; set; }
        public string Expression { get; set; }
        public bool ApplyToRow { get; set; }
        public object Format { get; set; }
        public string PredefinedFormatName { get; set; }
    }

    public class FormatCondition : FormatConditionBase
    {
        public object Value1 { get; set; }
        public object Value2 { get; set; }
    }

    /// <summary>Attached flags of the grid's in-place editors.</summary>
    public static class EditorBindingHelper
    {
        public static readonly DependencyProperty IgnoreTemplatesProperty =
            DependencyProperty.RegisterAttached("IgnoreTemplates", typeof(bool), typeof(EditorBindingHelper));
        public static bool GetIgnoreTemplates(DependencyObject obj) => (bool)obj.GetValue(IgnoreTemplatesProperty);
        public static void SetIgnoreTemplates(DependencyObject obj, bool value) => obj.SetValue(IgnoreTemplatesProperty, value);
    }

    // ---- event data ------------------------------------------------------------------------------

    public class RowEventArgs : RoutedEventArgs
    {
        public RowEventArgs() { }
        public RowEventArgs(int rowHandle, object row) { RowHandle = rowHandle; Row = row; }
        public int RowHandle { get; set; }
        public object Row { get; set; }
    }

    public class CellValueEventArgs : RowEventArgs
    {
        public CellValueEventArgs() { }
        public CellValueEventArgs(int rowHandle, object row, ColumnBase column, object value) : base(rowHandle, row) { Column = column as GridColumn; Value = value; }
        public GridColumn Column { get; set; }
        public object Value { get; set; }
    }

    public class CellValueChangedEventArgs : CellValueEventArgs
    {
        public CellValueChangedEventArgs() { }
        public CellValueChangedEventArgs(int rowHandle, object row, ColumnBase column, object value, object oldValue) : base(rowHandle, row, column, value) { OldValue = oldValue; }
        public object OldValue { get; set; }
        public GridCellData Cell => new GridCellData { Column = Column, Value = Value, RowHandle = RowHandle };
    }
    public delegate void CellValueChangedEventHandler(object sender, CellValueChangedEventArgs e);

    public class GridCellData
    {
        public GridColumn Column { get; set; }
        public object Value { get; set; }
        public int RowHandle { get; set; }
    }

    public class FocusedRowChangedEventArgs : RoutedEventArgs
    {
        public FocusedRowChangedEventArgs(object oldRow, object newRow) { OldRow = oldRow; NewRow = newRow; }
        public object OldRow { get; }
        public object NewRow { get; }
    }
    public delegate void FocusedRowChangedEventHandler(object sender, FocusedRowChangedEventArgs e);

    public class FocusedRowHandleChangedEventArgs : RoutedEventArgs
    {
        public FocusedRowHandleChangedEventArgs(int oldRowHandle, int rowHandle) { OldRowHandle = oldRowHandle; RowHandle = rowHandle; }
        public int OldRowHandle { get; }
        public int RowHandle { get; }
    }
    public delegate void FocusedRowHandleChangedEventHandler(object sender, FocusedRowHandleChangedEventArgs e);

    public class FocusedColumnChangedEventArgs : RoutedEventArgs
    {
        public ColumnBase OldColumn { get; set; }
        public ColumnBase NewColumn { get; set; }
    }
    public delegate void FocusedColumnChangedEventHandler(object sender, FocusedColumnChangedEventArgs e);

    public class CurrentItemChangedEventArgs : RoutedEventArgs
    {
        public CurrentItemChangedEventArgs(object oldItem, object newItem) { OldItem = oldItem; NewItem = newItem; }
        public object OldItem { get; }
        public object NewItem { get; }
    }
    public delegate void CurrentItemChangedEventHandler(object sender, CurrentItemChangedEventArgs e);

    public class SelectedItemChangedEventArgs : RoutedEventArgs
    {
        public SelectedItemChangedEventArgs(object oldItem, object newItem) { OldItem = oldItem; NewItem = newItem; }
        public object OldItem { get; }
        public object NewItem { get; }
    }
    public delegate void SelectedItemChangedEventHandler(object sender, SelectedItemChangedEventArgs e);

    public class GridSelectionChangedEventArgs : RoutedEventArgs
    {
        public int ControllerRow { get; set; }
        public System.ComponentModel.CollectionChangeAction Action { get; set; }
    }
    public delegate void GridSelectionChangedEventHandler(object sender, GridSelectionChangedEventArgs e);

    public class CurrentColumnChangedEventArgs : RoutedEventArgs
    {
        public GridColumn OldColumn { get; set; }
        public GridColumn NewColumn { get; set; }
    }

    public class ItemsSourceChangedEventArgs : RoutedEventArgs
    {
        public ItemsSourceChangedEventArgs(object oldItemsSource, object newItemsSource) { OldItemsSource = oldItemsSource; NewItemsSource = newItemsSource; }
        public object OldItemsSource { get; }
        public object NewItemsSource { get; }
    }
    public delegate void ItemsSourceChangedEventHandler(object sender, ItemsSourceChangedEventArgs e);

    public class CustomColumnDisplayTextEventArgs : EventArgs
    {
        public GridColumn Column { get; set; }
        public object Value { get; set; }
        public string DisplayText { get; set; }
        public int RowHandle { get; set; }
        public int ListSourceIndex { get; set; }
        public object Row { get; set; }
        public bool ShowAsNullText { get; set; }
    }
    public delegate void CustomColumnDisplayTextEventHandler(object sender, CustomColumnDisplayTextEventArgs e);

    public class CustomGroupDisplayTextEventArgs : CustomColumnDisplayTextEventArgs { }
    public delegate void CustomGroupDisplayTextEventHandler(object sender, CustomGroupDisplayTextEventArgs e);

    public enum SelectionState { Default, None, Focused, Selected, FocusedAndSelected, Highlighted }

    public class TableViewHitInfo
    {
        public TableViewHitInfo(int rowHandle, GridColumn column) { RowHandle = rowHandle; Column = column; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public bool InRow => RowHandle != DataControlBase.InvalidRowHandle;
        public bool InRowCell => InRow && Column != null;
        public bool InColumnHeader { get; set; }
    }

    public class AutoGeneratingColumnEventArgs : RoutedEventArgs
    {
        public AutoGeneratingColumnEventArgs(GridColumn column) { Column = column; }
        public GridColumn Column { get; }
        public bool Cancel { get; set; }
    }
    public delegate void AutoGeneratingColumnEventHandler(object sender, AutoGeneratingColumnEventArgs e);

    public class RowAllowEventArgs : RoutedEventArgs
    {
        public int RowHandle { get; set; }
        public bool Allow { get; set; } = true;
    }
    public delegate void RowAllowEventHandler(object sender, RowAllowEventArgs e);

    public class GridColumnHeader : ContentControl { }
    public class RowControl : Control { }
    public class GridRowContent : ContentControl { }
    public class GridCell : ContentControl { }
    public class LightweightCellEditor : ContentControl { }

    public class GridMenuInfo { }

    public class RowHandle
    {
        public RowHandle(int value) { Value = value; }
        public int Value { get; }
    }

    public class RowData
    {
        public RowHandle RowHandle { get; set; }
        public object Row { get; set; }
    }

    public class GridCellMenuInfo : GridMenuInfo
    {
        public RowData Row { get; set; }
        public GridColumn Column { get; set; }
    }

    public class DataControlPopupMenu : DevExpress.Xpf.Bars.PopupMenu
    {
        public GridMenuInfo MenuInfo { get; set; }
    }

    public class DataControlDetailDescriptor : DependencyObject
    {
        public DataControlBase DataControl { get; set; }
        public System.Windows.Data.BindingBase ItemsSourceBinding { get; set; }
    }

    public class EditFormShowingEventArgs : RoutedEventArgs
    {
        public int RowHandle { get; set; }
        public bool Allow { get; set; } = true;
    }

    public class RowFilterEventArgs : EventArgs
    {
        public int ListSourceRowIndex { get; set; }
        public bool Visible { get; set; } = true;
        public bool Handled { get; set; }
    }
    public delegate void RowFilterEventHandler(object sender, RowFilterEventArgs e);

    public class GridColumnDataEventArgs : EventArgs
    {
        public GridColumn Column { get; set; }
        public int ListSourceRowIndex { get; set; }
        public object Value { get; set; }
        public bool IsGetData { get; set; }
        internal DataControlBase Source { get; set; }
        public object GetListSourceFieldValue(string fieldName) => Source?.GetCellValue(ListSourceRowIndex, fieldName);
        public bool IsSetData => !IsGetData;
    }
    public delegate void GridColumnDataEventHandler(object sender, GridColumnDataEventArgs e);

    public class EditorEventArgs : CellValueEventArgs
    {
        public BaseEdit Editor { get; set; }
    }
    public delegate void EditorEventHandler(object sender, EditorEventArgs e);

    public class ShowingEditorEventArgs : CellValueEventArgs
    {
        public bool Cancel { get; set; }
    }
    public delegate void ShowingEditorEventHandler(object sender, ShowingEditorEventArgs e);

    public class RowDoubleClickEventArgs : RoutedEventArgs
    {
        public RowDoubleClickEventArgs(int rowHandle, MouseButton button) { HitInfo = new GridRowHitInfo(rowHandle); ChangedButton = button; }
        public GridRowHitInfo HitInfo { get; }
        public MouseButton ChangedButton { get; }
    }
    public delegate void RowDoubleClickEventHandler(object sender, RowDoubleClickEventArgs e);

    public class GridRowHitInfo
    {
        public GridRowHitInfo(int rowHandle) { RowHandle = rowHandle; }
        public int RowHandle { get; }
        public bool InRow => RowHandle != DataControlBase.InvalidRowHandle;
        public GridColumn Column { get; set; }
    }

    public class GridRowValidationEventArgs : RowEventArgs
    {
        public bool IsValid { get; set; } = true;
        public object ErrorContent { get; set; }
        public DevExpress.XtraEditors.DXErrorProvider.ErrorType ErrorType { get; set; }
        public object Value => Row;
    }
    public delegate void GridRowValidationEventHandler(object sender, GridRowValidationEventArgs e);

    public class GridCellValidationEventArgs : CellValueEventArgs
    {
        public object CellValue => Value;
        public bool IsValid { get; set; } = true;
        public object ErrorContent { get; set; }
        public DevExpress.XtraEditors.DXErrorProvider.ErrorType ErrorType { get; set; }
        public void SetError(object errorContent) { IsValid = false; ErrorContent = errorContent; }
    }
    public delegate void GridCellValidationEventHandler(object sender, GridCellValidationEventArgs e);

    public enum ExceptionMode { DisplayError, ThrowException, NoAction, Ignore }

    public class InvalidRowExceptionEventArgs : RowEventArgs
    {
        public Exception Exception { get; set; }
        public string ErrorText { get; set; }
        public string WindowCaption { get; set; }
        public ExceptionMode ExceptionMode { get; set; }
    }
    public delegate void InvalidRowExceptionEventHandler(object sender, InvalidRowExceptionEventArgs e);

    public class InitNewRowEventArgs : RoutedEventArgs
    {
        public InitNewRowEventArgs(int rowHandle) { RowHandle = rowHandle; }
        public int RowHandle { get; }
    }
    public delegate void InitNewRowEventHandler(object sender, InitNewRowEventArgs e);

    public class CustomCellAppearanceEventArgs : RoutedEventArgs
    {
        public int RowHandle { get; set; }
        public string Property { get; set; }
        public object Result { get; set; }
        public object ConditionalValue { get; set; }
        public object OriginalValue { get; set; }
        public bool IsSelected { get; set; }
        public SelectionState RowSelectionState { get; set; }
    }
    public delegate void CustomCellAppearanceEventHandler(object sender, CustomCellAppearanceEventArgs e);
}

namespace DevExpress.Xpf.Grid.LookUp
{
    public class LookUpEdit : DevExpress.Xpf.Editors.LookUpEditBase
    {
        public DevExpress.Xpf.Editors.PopupFooterButtons PopupFooterButtons { get; set; }
        /// <summary>
        /// This always returns null in this stub, whereas DevExpress returns the grid shown in the
        /// editor's popup.
        /// </summary>
        public GridControl GetGridControl() => null;
        public bool AutoPopulateColumns { get; set; } = true;
    }

    public class LookUpEditSettings : DevExpress.Xpf.Editors.Settings.LookUpEditSettingsBase
    {
        public bool AutoPopulateColumns { get; set; } = true;
    }
}

namespace DevExpress.Xpf.Grid.Themes { internal static class NamespaceAnchor { } }
