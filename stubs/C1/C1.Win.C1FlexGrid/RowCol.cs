// Stand-in for ComponentOne C1.Win.C1FlexGrid: RowCol, Row, Column, Node and the RowCollection /
// ColumnCollection (grid.Rows, grid.Cols), written from 001's calls. Cells live in the rows, keyed
// by column, so inserting, moving and removing columns keeps each value with its column. A bound
// grid (DataSource) reads and writes the DataRow behind a row through the column's field name.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Linq;

namespace C1.Win.C1FlexGrid
{
    public abstract class RowCol
    {
        internal int _index = -1;
        internal C1FlexGrid Grid;
        private bool _visible = true;
        private CellStyle _style;

        public int Index => _index;
        /// <summary>The index, or -1 when the row/column is no longer in the grid.</summary>
        public int SafeIndex => Grid == null ? -1 : _index;

        public virtual bool Visible
        {
            get => _visible;
            set { _visible = value; Grid?.LayoutChanged(); }
        }

        public bool AllowEditing { get; set; } = true;
        public bool AllowDragging { get; set; } = true;
        public bool AllowResizing { get; set; } = true;
        public object UserData { get; set; }
        /// <summary>The control that edits this column's cells instead of the grid's own editor.</summary>
        public System.Windows.Forms.Control Editor { get; set; }
        // A column's data type, format, data map and alignments, reached through RowCol as callers
        // cast columns to it; they live in the Column.
        public Type DataType { get => (this as Column)?.DataType; set { if (this is Column c) c.DataType = value; } }
        /// <summary>
        /// On a Row, these members read as null and drop any value set in this stub, while in the
        /// ComponentOne grid a row keeps its own data type, format, data map, combo list and edit
        /// mask.
        /// </summary>
        public string Format { get => (this as Column)?.Format; set { if (this is Column c) c.Format = value; } }
        public IDictionary DataMap { get => (this as Column)?.DataMap; set { if (this is Column c) c.DataMap = value; } }
        public string ComboList { get => (this as Column)?.ComboList; set { if (this is Column c) c.ComboList = value; } }
        public string EditMask { get => (this as Column)?.EditMask; set { if (this is Column c) c.EditMask = value; } }
        public TextAlignEnum TextAlign { get => (this as Column)?.TextAlign ?? TextAlignEnum.GeneralCenter; set { if (this is Column c) c.TextAlign = value; } }
        public TextAlignEnum TextAlignFixed { get => (this as Column)?.TextAlignFixed ?? TextAlignEnum.GeneralCenter; set { if (this is Column c) c.TextAlignFixed = value; } }

        public CellStyle Style
        {
            get => _style;
            set { _style = value; Grid?.Invalidate(); }
        }

        /// <summary>The row's/column's own style, made on first use.</summary>
        public CellStyle StyleNew => _style ?? (_style = Grid.Styles.NewAnonymous(null));

        public abstract bool IsFixed { get; }
    }

    public class Node
    {
        private readonly Row _row;
        internal Node(Row row) { _row = row; }

        public Row Row => _row;
        public int Level { get => _row._level; set { _row._level = value; _row.Grid?.LayoutChanged(); } }
        public object Data { get => _row.Grid?[_row.Index, _row.Grid.Tree.Column]; set { if (_row.Grid != null) _row.Grid[_row.Index, _row.Grid.Tree.Column] = value; } }
        public object Key { get; set; }

        public bool Collapsed
        {
            get => _row._collapsed;
            set { _row._collapsed = value; _row.Grid?.LayoutChanged(); }
        }

        public bool Expanded { get => !Collapsed; set => Collapsed = !value; }

        /// <summary>The rows this node holds: those after it until a node of the same or a higher level.</summary>
        internal IEnumerable<Row> Children()
        {
            var rows = _row.Grid.Rows;
            for (int i = _row.Index + 1; i < rows.Count; i++)
            {
                var r = rows[i];
                if (r.IsNode && r._level <= _row._level) yield break;
                yield return r;
            }
        }
    }

    public class Row : RowCol
    {
        internal readonly Dictionary<Column, object> Cells = new Dictionary<Column, object>();
        internal Dictionary<Column, CellStyle> CellStyles;
        internal Dictionary<Column, object> CellUserData;
        internal bool _isNode, _collapsed, _subtotal;
        internal int _level;
        private int _height = -1;
        private Node _node;

        /// <summary>The data row behind this row when the grid is bound.</summary>
        public object DataSource { get; internal set; }

        public override bool IsFixed => Grid != null && _index < Grid.Rows.Fixed;

        public int Height { get => _height; set { _height = value; Grid?.LayoutChanged(); } }
        public int HeightDisplay
        {
            get => Height >= 0 ? Height : Grid?.Rows.DefaultSize ?? 20;
            set => Height = value;
        }

        /// <summary>The alignment of the row's cells (kept in the row's own style).</summary>
        public TextAlignEnum TextAlign
        {
            get => Style?.TextAlign ?? TextAlignEnum.GeneralCenter;
            set => StyleNew.TextAlign = value;
        }

        public bool IsNode
        {
            get => _isNode;
            set { _isNode = value; Grid?.LayoutChanged(); }
        }

        public Node Node => _isNode ? (_node ?? (_node = new Node(this))) : null;

        public object this[int col]
        {
            get => Grid[_index, col];
            set => Grid[_index, col] = value;
        }

        public object this[string colName]
        {
            get => Grid[_index, colName];
            set => Grid[_index, colName] = value;
        }

        public void Clear(ClearFlags flags)
        {
            if ((flags & ClearFlags.Content) != 0)
            {
                if (DataSource is DataRow dr)
                    foreach (var c in Grid.Cols.Cast<Column>().Where(c => c.BoundField != null)) dr[c.BoundField] = DBNull.Value;
                Cells.Clear();
            }
            if ((flags & ClearFlags.Style) != 0) { CellStyles = null; Style = null; }
            if ((flags & ClearFlags.UserData) != 0) { CellUserData = null; UserData = null; }
            Grid?.Invalidate();
        }
    }

    public class Column : RowCol
    {
        private int _width = -1;
        private string _name;
        private Type _dataType;
        private string _format, _comboList;
        private IDictionary _dataMap;
        private TextAlignEnum? _textAlign, _textAlignFixed;

        /// <summary>The data field this column shows when the grid is bound.</summary>
        internal string BoundField;

        public override bool IsFixed => Grid != null && _index < Grid.Cols.Fixed;

        /// <summary>The row's or column's name; an empty string when it has none, as the grids' callers compare it.</summary>
        public string Name { get => _name ?? string.Empty; set => _name = value; }

        /// <summary>The text of the column's first fixed row.</summary>
        public string Caption
        {
            get => Grid != null && Grid.Rows.Fixed > 0 ? Convert.ToString(Grid.GetData(0, _index)) : _name;
            set { if (Grid != null && Grid.Rows.Fixed > 0) Grid.SetData(0, _index, value); }
        }

        public int Width { get => _width; set { _width = value; Grid?.LayoutChanged(); } }
        public int WidthDisplay
        {
            get => _width >= 0 ? _width : Grid?.Cols.DefaultSize ?? 75;
            set => Width = value;
        }

        public Type DataType { get => _dataType; set { _dataType = value; Grid?.Invalidate(); } }
        public string Format { get => _format; set { _format = value; Grid?.Invalidate(); } }
        public new string EditMask { get; set; }
        public new string ComboList { get => _comboList; set => _comboList = value; }
        public IDictionary DataMap { get => _dataMap; set { _dataMap = value; Grid?.Invalidate(); } }
        public bool AllowSorting { get; set; } = true;
        public bool AllowFiltering { get; set; } = true;
        public SortFlags Sort { get; set; }
        public ImageAlignEnum ImageAlign { get; set; }
        public Hashtable ExtendedProperties { get; } = new Hashtable();

        public TextAlignEnum TextAlign
        {
            get => _textAlign ?? TextAlignEnum.GeneralCenter;
            set { _textAlign = value; Grid?.Invalidate(); }
        }

        public TextAlignEnum TextAlignFixed
        {
            get => _textAlignFixed ?? TextAlignEnum.GeneralCenter;
            set { _textAlignFixed = value; Grid?.Invalidate(); }
        }

        internal bool HasTextAlign => _textAlign.HasValue;
        internal bool HasTextAlignFixed => _textAlignFixed.HasValue;

        public object this[int row]
        {
            get => Grid[row, _index];
            set => Grid[row, _index] = value;
        }

        public void Move(int index) => Grid.Cols.Move(_index, index);

        public void Clear(ClearFlags flags)
        {
            foreach (Row r in Grid.Rows)
            {
                if ((flags & ClearFlags.Content) != 0) r.Cells.Remove(this);
                if ((flags & ClearFlags.Style) != 0) r.CellStyles?.Remove(this);
                if ((flags & ClearFlags.UserData) != 0) r.CellUserData?.Remove(this);
            }
            if ((flags & ClearFlags.Style) != 0) Style = null;
            Grid.Invalidate();
        }
    }

    public abstract class RowColCollection<T> : IEnumerable where T : RowCol
    {
        internal readonly List<T> Items = new List<T>();
        internal readonly C1FlexGrid Grid;
        private int _fixed;

        internal RowColCollection(C1FlexGrid grid) { Grid = grid; }

        internal abstract T Create();

        public int Count
        {
            get => Items.Count;
            set
            {
                if (value < 0) throw new ArgumentOutOfRangeException(nameof(value));
                while (Items.Count > value) RemoveCore(Items.Count - 1);
                while (Items.Count < value) InsertCore(Items.Count, Create());
                Renumber();
                Grid.LayoutChanged();
            }
        }

        public int Fixed
        {
            get => _fixed;
            set
            {
                _fixed = Math.Max(0, value);
                if (Count < _fixed) Count = _fixed;
                Grid.LayoutChanged();
            }
        }

        public int Frozen { get; set; }
        public int DefaultSize { get; set; }
        public int MinSize { get; set; }
        public int MaxSize { get; set; }

        public T this[int index] => Items[index];

        public int IndexOf(T item) => item?.Grid == Grid ? item._index : -1;

        public bool Contains(T item) => IndexOf(item) >= 0;

        public T Add()
        {
            var item = Create();
            InsertCore(Items.Count, item);
            item._index = Items.Count - 1;
            Grid.StructureChanged();
            return item;
        }

        public T Insert(int index)
        {
            var item = Create();
            InsertCore(index, item);
            Renumber();
            Grid.StructureChanged();
            return item;
        }

        public void Remove(int index)
        {
            RemoveCore(index);
            Renumber();
            Grid.StructureChanged();
        }

        public void Remove(T item) { if (item?.Grid == Grid) Remove(item._index); }

        public void RemoveRange(int index, int count)
        {
            for (int i = 0; i < count; i++) RemoveCore(index);
            Renumber();
            Grid.StructureChanged();
        }

        public void Move(int from, int to)
        {
            var item = Items[from];
            Items.RemoveAt(from);
            Items.Insert(Math.Min(to, Items.Count), item);
            Renumber();
            Grid.StructureChanged();
        }

        internal virtual void InsertCore(int index, T item)
        {
            item.Grid = Grid;
            Items.Insert(index, item);
        }

        internal virtual void RemoveCore(int index)
        {
            var item = Items[index];
            Items.RemoveAt(index);
            item.Grid = null;
            item._index = -1;
        }

        internal void Renumber()
        {
            for (int i = 0; i < Items.Count; i++) Items[i]._index = i;
        }

        public IEnumerator GetEnumerator() => Items.GetEnumerator();
    }

    public class RowCollection : RowColCollection<Row>
    {
        internal RowCollection(C1FlexGrid grid) : base(grid) { DefaultSize = 20; }
        internal override Row Create() => new Row();
        public void Add(int count) { for (int i = 0; i < count; i++) Add(); }

        public Row InsertNode(int index, int level)
        {
            var r = Insert(index);
            r._isNode = true;
            r._level = level;
            Grid.LayoutChanged();
            return r;
        }

        /// <summary>Rows that hold data (not fixed, not subtotal nodes made by Subtotal).</summary>
        internal IEnumerable<Row> DataRows() => Items.Skip(Fixed);
    }

    public class ColumnCollection : RowColCollection<Column>
    {
        internal ColumnCollection(C1FlexGrid grid) : base(grid) { DefaultSize = 75; }
        internal override Column Create() => new Column();

        /// <summary>Appends count columns.</summary>
        public void Add(int count) { for (int i = 0; i < count; i++) Add(); }

        public Column this[string name] =>
            Items.FirstOrDefault(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase))
            ?? throw new ArgumentException("No column named '" + name + "'.", nameof(name));

        public bool Contains(string name) => Items.Any(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase));

        public int IndexOf(string name)
        {
            var c = Items.FirstOrDefault(x => string.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase));
            return c == null ? -1 : c._index;
        }

        internal override void RemoveCore(int index)
        {
            var col = Items[index];
            foreach (var r in Grid.Rows.Items) { r.Cells.Remove(col); r.CellStyles?.Remove(col); r.CellUserData?.Remove(col); }
            base.RemoveCore(index);
        }
    }
}
