// Stand-in for DevExpress.XtraGrid.Columns (DevExpress.XtraGrid.v18.1): the grid columns a GridView
// shows, each bound to a field of the data source.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using DevExpress.Utils;
using DevExpress.XtraGrid.Views.Base;

namespace DevExpress.XtraGrid.Columns
{
    public class OptionsColumn
    {
        public bool AllowEdit { get; set; } = true;
        public bool ReadOnly { get; set; }
        public bool AllowFocus { get; set; } = true;
        public bool AllowSort { get; set; } = true;
        public bool AllowSize { get; set; } = true;
        public bool AllowMove { get; set; } = true;
        public bool ShowInCustomizationForm { get; set; } = true;
        public bool FixedWidth { get; set; }
    }

    public class OptionsFilter
    {
        public bool AllowFilter { get; set; } = true;
        public bool AllowAutoFilter { get; set; } = true;
    }

    public class GridColumn : Component
    {
        string fieldName = string.Empty, caption, name = string.Empty;
        bool visible;
        int visibleIndex = -1, width = 75;

        public GridColumn() { }

        public ColumnView View { get; internal set; }

        public string FieldName { get => fieldName; set { fieldName = value ?? string.Empty; View?.OnColumnChanged(this); } }
        public string Name { get => name; set => name = value ?? string.Empty; }
        public string Caption { get => caption ?? fieldName; set { caption = value; View?.OnColumnChanged(this); } }
        public string CustomizationCaption { get; set; }
        public string ToolTip { get; set; }
        public object Tag { get; set; }
        public DevExpress.Data.UnboundColumnType UnboundType { get; set; }
        public DevExpress.Data.ColumnSortOrder SortOrder { get; set; }
        public int SortIndex { get; set; } = -1;
        public int GroupIndex { get; set; } = -1;
        public int MinWidth { get; set; } = 20;
        public int AbsoluteIndex => View == null ? -1 : View.Columns.IndexOf(this);

        public bool Visible
        {
            get => visible;
            set
            {
                if (visible == value) return;
                visible = value;
                if (visible && visibleIndex < 0 && View != null) visibleIndex = View.VisibleColumns.Count;
                if (!visible) visibleIndex = -1;
                View?.OnColumnChanged(this);
            }
        }

        /// <summary>Position among the shown columns; -1 hides the column.</summary>
        public int VisibleIndex
        {
            get => visible ? visibleIndex : -1;
            set
            {
                visibleIndex = value;
                visible = value >= 0;
                View?.OnColumnChanged(this);
            }
        }

        public int Width { get => width; set { width = value; View?.OnColumnChanged(this); } }

        /// <summary>The type of the bound field, read from the data source.</summary>
        public Type ColumnType => View?.GetFieldType(fieldName) ?? typeof(object);

        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public AppearanceObject AppearanceHeader { get; } = new AppearanceObject();
        public AppearanceObject AppearanceCell { get; } = new AppearanceObject();
        public OptionsColumn OptionsColumn { get; } = new OptionsColumn();
        public OptionsFilter OptionsFilter { get; } = new OptionsFilter();
        public DevExpress.XtraEditors.Repository.RepositoryItem ColumnEdit { get; set; }

        public void ClearFilter() => View?.ClearColumnFilter(this);
        public void BestFit() => View?.BestFitColumn(this);
        public string GetCaption() => Caption;
        public override string ToString() => Caption;
    }

    public class GridColumnCollection : CollectionBase, IEnumerable<GridColumn>
    {
        readonly ColumnView view;
        internal GridColumnCollection(ColumnView view) { this.view = view; }

        public GridColumn this[int index] => (GridColumn)List[index];

        /// <summary>The column with this Name, else with this FieldName; null when none.</summary>
        public GridColumn this[string name] =>
            this.FirstOrDefault(c => c.Name == name) ?? this.FirstOrDefault(c => c.FieldName == name);

        internal GridColumn ColumnByFieldName(string fieldName) => this.FirstOrDefault(c => c.FieldName == fieldName);
        internal GridColumn ColumnByName(string name) => this.FirstOrDefault(c => c.Name == name);

        public GridColumn Add() { var c = new GridColumn(); Add(c); return c; }

        public void Add(GridColumn column)
        {
            if (List.Contains(column)) return;
            List.Add(column);
        }

        public GridColumn AddField(string fieldName)
        {
            var c = new GridColumn { FieldName = fieldName, Name = "col" + fieldName };
            Add(c);
            return c;
        }


        public void AddRange(GridColumn[] columns) { foreach (var c in columns) Add(c); }
        public int IndexOf(GridColumn column) => List.IndexOf(column);
        public void Remove(GridColumn column) => List.Remove(column);

        protected override void OnInsertComplete(int index, object value)
        {
            var column = (GridColumn)value;
            column.View = view;
            if (column.Visible && column.VisibleIndex < 0) column.VisibleIndex = int.MaxValue;
            view.OnColumnsChanged();
        }

        protected override void OnRemoveComplete(int index, object value) { ((GridColumn)value).View = null; view.OnColumnsChanged(); }
        protected override void OnClearComplete() => view.OnColumnsChanged();

        public new IEnumerator<GridColumn> GetEnumerator() => InnerList.Cast<GridColumn>().GetEnumerator();
        IEnumerator<GridColumn> IEnumerable<GridColumn>.GetEnumerator() => GetEnumerator();
    }

    public class GridColumnReadOnlyCollection : IEnumerable<GridColumn>
    {
        readonly List<GridColumn> items;
        internal GridColumnReadOnlyCollection(IEnumerable<GridColumn> items) { this.items = items.ToList(); }
        public int Count => items.Count;
        public GridColumn this[int index] => items[index];
        public IEnumerator<GridColumn> GetEnumerator() => items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => items.GetEnumerator();
    }
}
