// Stand-in for ComponentOne C1.Win.C1List (C1Combo in AddItem mode and the enums the designer
// sets), written from 001's calls: rows are added as text split by AddItemSeparator into
// columns, the drop-down lists the columns side by side (widths from Splits(0).DisplayColumns),
// Text is the first column of the picked row and Columns(i).Value reads that row's column i.
// The appearance settings the designer writes are kept as settings; PropBag (the saved layout) is
// kept as text.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace C1.Win.C1List
{
    public enum DataModeEnum { Normal, AddItem }
    public enum LineStyleEnum { None, Single, Raised, Inset }

    public class C1Combo : ComboBox, ISupportInitialize
    {
        private readonly List<string[]> _rows = new List<string[]>();

        public C1Combo()
        {
            DrawMode = DrawMode.OwnerDrawFixed;
            Splits = new SplitCollection(this);
            Columns = new C1DataColumnCollection(this);
            RowDivider = new RowDividerStyle();
        }

        public DataModeEnum DataMode { get; set; }
        public char AddItemSeparator { get; set; } = ';';
        public string PropBag { get; set; }
        /// <summary>
        /// AutoCompletion is only stored in this stub, so typing does not fill in a matching entry
        /// from the list as the ComponentOne combo does.
        /// </summary>
        public bool AutoCompletion { get; set; }
        public string Caption { get; set; }
        public int CaptionHeight { get; set; }
        public int ColumnCaptionHeight { get; set; }
        public int ColumnFooterHeight { get; set; }
        public int ContentHeight { get; set; }
        public Color DeadAreaBackColor { get; set; }
        public Color EditorBackColor { get => BackColor; set => BackColor = value; }
        public Color EditorForeColor { get => ForeColor; set => ForeColor = value; }
        public Font EditorFont { get => Font; set => Font = value; }
        public int EditorHeight { get; set; }
        public bool ExtendRightColumn { get; set; }
        public List<Image> Images { get; } = new List<Image>();
        /// <summary>
        /// LimitToList is only stored here, so typed text is not checked against the rows, unlike
        /// C1Combo, which keeps the entry to items in its list.
        /// </summary>
        public bool LimitToList { get; set; }
        public long MatchEntryTimeout { get; set; }
        public new short MaxDropDownItems { get => (short)base.MaxDropDownItems; set => base.MaxDropDownItems = Math.Max((short)1, value); }
        public CharacterCasing CharacterCasing { get; set; }
        public Cursor MouseCursor { get => Cursor; set => Cursor = value; }
        public RowDividerStyle RowDivider { get; }
        public Color RowSubDividerColor { get; set; }
        public bool SuperBack { get; set; }

        public SplitCollection Splits { get; }
        public C1DataColumnCollection Columns { get; }

        internal IList<string[]> Rows => _rows;

        public void AddItem(string item)
        {
            var cols = (item ?? "").Split(AddItemSeparator);
            _rows.Add(cols);
            Columns.EnsureCount(cols.Length);
            Items.Add(cols.Length > 0 ? cols[0] : "");
        }

        public void ClearItems()
        {
            _rows.Clear();
            Items.Clear();
        }

        /// <summary>
        /// Every column of a row is drawn, and a C1DisplayColumn with Visible false still takes its
        /// width, whereas C1Combo leaves hidden columns out of the drop-down.
        /// </summary>
        protected override void OnDrawItem(DrawItemEventArgs e)
        {
            e.DrawBackground();
            if (e.Index < 0 || e.Index >= _rows.Count) return;
            var cols = _rows[e.Index];
            int x = e.Bounds.Left;
            for (int i = 0; i < cols.Length; i++)
            {
                int w = i < Splits[0].DisplayColumns.Count ? Splits[0].DisplayColumns[i].Width : 100;
                if (ExtendRightColumn && i == cols.Length - 1) w = Math.Max(w, e.Bounds.Right - x);
                TextRenderer.DrawText(e.Graphics, cols[i], e.Font, new Rectangle(x + 2, e.Bounds.Top, w - 4, e.Bounds.Height), e.ForeColor,
                    TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis | TextFormatFlags.SingleLine);
                x += w;
            }
        }

        public void BeginInit() { }
        public void EndInit() { }
    }

    public class RowDividerStyle
    {
        public LineStyleEnum Style { get; set; }
        public Color Color { get; set; }
    }

    public class C1DisplayColumn
    {
        public int Width { get; set; } = 100;
        public bool Visible { get; set; } = true;
    }

    public class Split
    {
        private readonly List<C1DisplayColumn> _cols = new List<C1DisplayColumn>();
        internal Split() { DisplayColumns = new C1DisplayColumnCollection(_cols); }
        public C1DisplayColumnCollection DisplayColumns { get; }
    }

    public class C1DisplayColumnCollection : IEnumerable
    {
        private readonly List<C1DisplayColumn> _cols;
        internal C1DisplayColumnCollection(List<C1DisplayColumn> cols) { _cols = cols; }
        public int Count => _cols.Count;
        /// <summary>The display settings of column index (made on first use).</summary>
        public C1DisplayColumn this[int index]
        {
            get
            {
                while (_cols.Count <= index) _cols.Add(new C1DisplayColumn());
                return _cols[index];
            }
        }
        public IEnumerator GetEnumerator() => _cols.GetEnumerator();
    }

    public class SplitCollection
    {
        private readonly Split _split = new Split();
        internal SplitCollection(C1Combo owner) { }
        public int Count => 1;
        public Split this[int index] => index == 0 ? _split : throw new ArgumentOutOfRangeException(nameof(index));
    }

    public class C1DataColumn
    {
        private readonly C1Combo _owner;
        private readonly int _index;
        internal C1DataColumn(C1Combo owner, int index) { _owner = owner; _index = index; }

        /// <summary>This column's text in the picked row ("" when none is picked).</summary>
        public object Value
        {
            get
            {
                int r = _owner.SelectedIndex;
                if (r < 0) r = _owner.FindStringExact(_owner.Text);
                if (r < 0 || r >= _owner.Rows.Count) return "";
                var cols = _owner.Rows[r];
                return _index < cols.Length ? cols[_index] : "";
            }
        }
    }

    public class C1DataColumnCollection
    {
        private readonly C1Combo _owner;
        private readonly List<C1DataColumn> _cols = new List<C1DataColumn>();
        internal C1DataColumnCollection(C1Combo owner) { _owner = owner; }
        public int Count => _cols.Count;
        public C1DataColumn this[int index] { get { EnsureCount(index + 1); return _cols[index]; } }
        internal void EnsureCount(int n) { while (_cols.Count < n) _cols.Add(new C1DataColumn(_owner, _cols.Count)); }
    }
}
