// Stand-in for DevExpress.XtraGrid.GridControl (DevExpress.XtraGrid.v18.1): a WinForms control that
// shows its DataSource through its main GridView, drawn by a DataGridView inside it.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;
using DevExpress.XtraGrid.Views.Base;

namespace DevExpress.XtraGrid
{
    public class ViewRepositoryCollection : CollectionBase
    {
        readonly GridControl owner;
        internal ViewRepositoryCollection(GridControl owner) { this.owner = owner; }
        public BaseView this[int index] => (BaseView)List[index];
        public void Add(BaseView view) { if (!List.Contains(view)) List.Add(view); view.SetGridControl(owner); }
        public void AddRange(BaseView[] views) { foreach (var v in views) Add(v); }
    }

    /// <summary>The record navigator under the grid; the stand-in keeps it hidden.</summary>
    public class ControlNavigator : Control
    {
        public ControlNavigator() { Visible = false; }
    }

    public class GridControl : UserControl, ISupportInitialize
    {
        object dataSource;
        BaseView mainView;
        internal readonly DataGridView Table;

        public GridControl()
        {
            ViewCollection = new ViewRepositoryCollection(this);
            Table = new DataGridView
            {
                Dock = DockStyle.Fill,
                AutoGenerateColumns = false,
                AllowUserToAddRows = false,
                AllowUserToDeleteRows = false,
                RowHeadersWidth = 24,
                SelectionMode = DataGridViewSelectionMode.FullRowSelect,
                BackgroundColor = System.Drawing.SystemColors.Window,
                BorderStyle = BorderStyle.None,
            };
            Controls.Add(Table);
            EmbeddedNavigator = new ControlNavigator();
            // Keyboard and mouse reach the inner table; the grid raises them as its own, as callers listen on it.
            Table.PreviewKeyDown += (s, e) => OnPreviewKeyDown(e);
            Table.KeyDown += (s, e) => OnKeyDown(e);
            Table.KeyUp += (s, e) => OnKeyUp(e);
            Table.KeyPress += (s, e) => OnKeyPress(e);
            Table.MouseDown += (s, e) => OnMouseDown(e);
            Table.MouseUp += (s, e) => OnMouseUp(e);
            Table.Click += (s, e) => OnClick(e);
            Table.DoubleClick += (s, e) => OnDoubleClick(e);
            Table.MouseDoubleClick += (s, e) => OnMouseDoubleClick(e);
            Table.Enter += (s, e) => OnEnter(e);
            Table.Leave += (s, e) => OnLeave(e);
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public ViewRepositoryCollection ViewCollection { get; }
        public ControlNavigator EmbeddedNavigator { get; }
        /// <summary>
        /// UseEmbeddedNavigator is only stored in this stub, so the navigator stays hidden, unlike
        /// DevExpress, which shows it under the grid when this is true.
        /// </summary>
        public bool UseEmbeddedNavigator { get; set; }
        public string DataMember { get; set; } = string.Empty;
        public System.Collections.Generic.List<DevExpress.XtraEditors.Repository.RepositoryItem> RepositoryItems { get; } = new System.Collections.Generic.List<DevExpress.XtraEditors.Repository.RepositoryItem>();

        public BaseView MainView
        {
            get => mainView;
            set
            {
                if (mainView == value) return;
                mainView?.Detach();
                mainView = value;
                if (value != null)
                {
                    ViewCollection.Add(value);
                    value.Attach(Table);
                    if (dataSource != null) value.OnDataSourceChanged();
                }
            }
        }

        public BaseView DefaultView => mainView;

        public object DataSource
        {
            get => dataSource;
            set
            {
                dataSource = value;
                if (mainView == null) MainView = new Views.Grid.GridView();
                mainView.OnDataSourceChanged();
                DataSourceChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        public event EventHandler DataSourceChanged;

        /// <summary>The rows behind DataSource (a DataTable is shown through its DefaultView).</summary>
        internal IList GetList()
        {
            object source = dataSource;
            if (source is System.Data.DataSet ds)
                source = string.IsNullOrEmpty(DataMember) ? (ds.Tables.Count > 0 ? ds.Tables[0] : null) : ds.Tables[DataMember];
            if (source is System.Data.DataTable table) return table.DefaultView;
            if (source is IListSource listSource) return listSource.GetList();
            if (source is IList list) return list;
            if (source is IEnumerable items) { var copy = new ArrayList(); foreach (var i in items) copy.Add(i); return copy; }
            return null;
        }

        /// <summary>
        /// BeginUpdate only suspends layout of the inner table here, so the grid still repaints
        /// between the two calls, unlike DevExpress, which holds back repaints until EndUpdate.
        /// </summary>
        public void BeginUpdate() => Table.SuspendLayout();
        public void EndUpdate() { Table.ResumeLayout(); Table.Invalidate(); }

        /// <summary>
        /// BeginInit and EndInit do nothing in this stub, so settings made between them take effect
        /// at once, unlike DevExpress, which defers initialization until EndInit.
        /// </summary>
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }
}
