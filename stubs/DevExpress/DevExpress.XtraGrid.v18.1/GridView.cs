// Stand-in for DevExpress.XtraGrid.Views.Grid (DevExpress.XtraGrid.v18.1): the table view with its
// options, appearances and hit test, shown by the DataGridView of the GridControl.
using System;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;

namespace DevExpress.XtraGrid.Views.Grid
{
    public enum GridMultiSelectMode { RowSelect, CellSelect, CheckBoxRowSelect }

    public class GridOptionsBehavior : DevExpress.XtraGrid.Views.Base.ColumnViewOptionsBehavior
    {
        public bool AllowIncrementalSearch { get; set; }
        public DefaultBoolean AllowAddRows { get; set; } = DefaultBoolean.Default;
        public DefaultBoolean AllowDeleteRows { get; set; } = DefaultBoolean.Default;
        /// <summary>A cell editor opens with its whole text selected.</summary>
        public bool AutoSelectAllInEditor { get; set; } = true;
    }

    public class GridOptionsView
    {
        public bool ShowGroupPanel { get; set; } = true;
        public bool ShowIndicator { get; set; } = true;
        public bool ShowAutoFilterRow { get; set; }
        public bool ShowFooter { get; set; }
        public bool ColumnAutoWidth { get; set; } = true;
        public bool EnableAppearanceEvenRow { get; set; }
        public bool EnableAppearanceOddRow { get; set; }
    }

    public class GridOptionsSelection
    {
        public bool MultiSelect { get; set; }
        public GridMultiSelectMode MultiSelectMode { get; set; }
        public bool EnableAppearanceFocusedCell { get; set; } = true;
        public bool EnableAppearanceFocusedRow { get; set; } = true;
    }

    public class GridViewAppearances
    {
        public AppearanceObject Row { get; } = new AppearanceObject();
        public AppearanceObject EvenRow { get; } = new AppearanceObject();
        public AppearanceObject OddRow { get; } = new AppearanceObject();
        public AppearanceObject FocusedRow { get; } = new AppearanceObject();
        public AppearanceObject FocusedCell { get; } = new AppearanceObject();
        public AppearanceObject SelectedRow { get; } = new AppearanceObject();
        public AppearanceObject HideSelectionRow { get; } = new AppearanceObject();
        public AppearanceObject HeaderPanel { get; } = new AppearanceObject();
        public AppearanceObject GroupPanel { get; } = new AppearanceObject();
        public AppearanceObject Empty { get; } = new AppearanceObject();
        public AppearanceObject ColumnFilterButton { get; } = new AppearanceObject();
    }

    public class GridView : ColumnView
    {
        public GridView() { }
        public GridView(GridControl grid) { GridControl = grid; }

        public GridOptionsBehavior OptionsBehavior { get; } = new GridOptionsBehavior();
        public GridOptionsView OptionsView { get; } = new GridOptionsView();
        public GridOptionsSelection OptionsSelection { get; } = new GridOptionsSelection();
        public GridViewAppearances Appearance { get; } = new GridViewAppearances();
        public string PaintStyleName { get; set; } = "Default";

        public override bool IsEditable => OptionsBehavior.Editable && !OptionsBehavior.ReadOnly;
        internal override bool AutoPopulateColumns => OptionsBehavior.AutoPopulateColumns;

        protected override void ApplyAppearance(DataGridView table)
        {
            table.RowHeadersVisible = OptionsView.ShowIndicator;
            table.MultiSelect = OptionsSelection.MultiSelect;
            // CheckBoxRowSelect falls to FullRowSelect here and adds no check box column, unlike
            // DevExpress, which shows a check box column for selecting rows in that mode.
            table.SelectionMode = OptionsSelection.MultiSelectMode == GridMultiSelectMode.CellSelect
                ? DataGridViewSelectionMode.CellSelect : DataGridViewSelectionMode.FullRowSelect;
            // ApplyAppearance reads neither ShowGroupPanel, ShowAutoFilterRow nor ShowFooter, so
            // no group panel, filter row or footer appears, unlike DevExpress, which shows them as
            // these flags say.
            table.AutoSizeColumnsMode = OptionsView.ColumnAutoWidth ? DataGridViewAutoSizeColumnsMode.Fill : DataGridViewAutoSizeColumnsMode.None;
            table.ReadOnly = !IsEditable;
            Style(table.DefaultCellStyle, Appearance.Row);
            // RowsDefaultCellStyle covers every row, so with only EnableAppearanceEvenRow set all
            // rows take the EvenRow look in this stub, whereas DevExpress paints only the even
            // rows with it.
            if (OptionsView.EnableAppearanceEvenRow) Style(table.RowsDefaultCellStyle, Appearance.EvenRow);
            if (OptionsView.EnableAppearanceOddRow) Style(table.AlternatingRowsDefaultCellStyle, Appearance.OddRow);
            // FocusedRow colors become the selection colors of the table, so every selected row
            // takes them when several rows are selected, and SelectedRow and FocusedCell are never
            // applied, unlike DevExpress, which gives the focused row, the focused cell and the
            // other selected rows their own appearances.
            if (Appearance.FocusedRow.Options.UseBackColor) table.DefaultCellStyle.SelectionBackColor = Appearance.FocusedRow.BackColor;
            if (Appearance.FocusedRow.Options.UseForeColor) table.DefaultCellStyle.SelectionForeColor = Appearance.FocusedRow.ForeColor;
            if (Appearance.Empty.Options.UseBackColor) table.BackgroundColor = Appearance.Empty.BackColor;
            table.EditingControlShowing -= SelectAllInEditor;
            table.EditingControlShowing += SelectAllInEditor;
        }

        void SelectAllInEditor(object sender, DataGridViewEditingControlShowingEventArgs e)
        {
            if (OptionsBehavior.AutoSelectAllInEditor && e.Control is TextBoxBase box) box.SelectAll();
        }

        public bool IsMultiSelect => OptionsSelection.MultiSelect;

        public bool IsRowSelected(int rowHandle) => Array.IndexOf(GetSelectedRows(), rowHandle) >= 0;

        /// <summary>Gives the keyboard focus to the grid control that shows the view.</summary>
        public void Focus() => GridControl?.Focus();

        /// <summary>Position in the bound list of the row a handle shows (-1 when none).</summary>
        public int GetDataSourceRowIndex(int rowHandle)
        {
            object item = GetRow(rowHandle);
            var source = GridControl?.GetList();
            if (item == null || source == null) return -1;
            if (item is System.Data.DataRowView shown)
            {
                for (int i = 0; i < source.Count; i++)
                    if ((source[i] as System.Data.DataRowView)?.Row == shown.Row) return i;
                return -1;
            }
            return source.IndexOf(item);
        }

        public int GetFocusedDataSourceRowIndex() => GetDataSourceRowIndex(FocusedRowHandle);

        static void Style(DataGridViewCellStyle style, AppearanceObject a)
        {
            if (a.Options.UseBackColor) style.BackColor = a.BackColor;
            if (a.Options.UseForeColor) style.ForeColor = a.ForeColor;
            if (a.Options.UseFont) style.Font = a.Font;
        }

        /// <summary>What lies at a point of the grid control (client coordinates).</summary>
        public GridHitInfo CalcHitInfo(Point pt)
        {
            var info = new GridHitInfo();
            if (Table == null) return info;
            var pt2 = Table.PointToClient(GridControl.PointToScreen(pt));
            var hit = Table.HitTest(pt2.X, pt2.Y);
            info.HitPoint = pt;
            info.Column = ColumnOf(hit.ColumnIndex);
            switch (hit.Type)
            {
                case DataGridViewHitTestType.Cell:
                    info.RowHandle = hit.RowIndex; info.HitTest = GridHitTest.RowCell; break;
                case DataGridViewHitTestType.RowHeader:
                    info.RowHandle = hit.RowIndex; info.HitTest = GridHitTest.RowIndicator; break;
                case DataGridViewHitTestType.ColumnHeader:
                    info.HitTest = GridHitTest.Column; break;
                default:
                    info.HitTest = GridHitTest.EmptyRow; break;
            }
            return info;
        }

        public GridHitInfo CalcHitInfo(int x, int y) => CalcHitInfo(new Point(x, y));

        /// <summary>The sort columns: the one the shown table is sorted by (its header clicked), else the
        /// columns given a SortOrder, by SortIndex.</summary>
        public GridColumnSortInfoCollection SortInfo
        {
            get
            {
                if (Table?.SortedColumn?.Tag is GridColumn sorted && Table.SortOrder != SortOrder.None)
                {
                    sorted.SortOrder = Table.SortOrder == SortOrder.Ascending ? DevExpress.Data.ColumnSortOrder.Ascending : DevExpress.Data.ColumnSortOrder.Descending;
                    return new GridColumnSortInfoCollection(new[] { new GridColumnSortInfo(sorted, sorted.SortOrder) });
                }
                var list = new System.Collections.Generic.List<GridColumnSortInfo>();
                foreach (GridColumn c in Columns)
                    if (c.SortOrder != DevExpress.Data.ColumnSortOrder.None) list.Add(new GridColumnSortInfo(c, c.SortOrder));
                list.Sort((a, b) => a.Column.SortIndex.CompareTo(b.Column.SortIndex));
                return new GridColumnSortInfoCollection(list);
            }
        }
    }
}

namespace DevExpress.XtraGrid.Views.Grid.ViewInfo
{
    public enum GridHitTest { None, RowCell, RowIndicator, Column, EmptyRow }

    public class GridHitInfo
    {
        public GridHitTest HitTest { get; internal set; }
        public int RowHandle { get; internal set; } = ColumnView.InvalidRowHandle;
        public GridColumn Column { get; internal set; }
        public Point HitPoint { get; internal set; }
        public bool InRow => HitTest == GridHitTest.RowCell || HitTest == GridHitTest.RowIndicator;
        public bool InRowCell => HitTest == GridHitTest.RowCell;
        public bool InColumn => HitTest == GridHitTest.Column;
        public bool InColumnPanel => InColumn;
        public bool IsValid => HitTest != GridHitTest.None;
    }

    public class GridCellInfo
    {
        public GridCellInfo(GridColumn column, int rowHandle, DevExpress.XtraEditors.ViewInfo.BaseEditViewInfo viewInfo)
        { Column = column; RowHandle = rowHandle; ViewInfo = viewInfo; }
        public GridColumn Column { get; }
        public int RowHandle { get; }
        public DevExpress.XtraEditors.ViewInfo.BaseEditViewInfo ViewInfo { get; }
    }
}

namespace DevExpress.XtraGrid.Views.Layout
{
    internal static class NamespaceAnchor { }
}
