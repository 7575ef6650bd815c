// Stand-in for ComponentOne C1.Win.C1FlexGrid: the C1FlexGrid control's view, written from 001's
// calls: layout and painting with scroll bars, the cursor and selection (Row, Col, RowSel, ColSel,
// Select, Selection, ShowCell, TopRow, MouseRow), keys (KeyActionEnter/Tab, Delete with
// AllowDelete, F2, typing), header-click sorting, tree nodes, and in-cell editing with a text box,
// a drop-down (ComboList "a|b", "|editable", DataMap), a date picker, check boxes for Boolean
// columns and the "..." cell button; with the events the forms handle.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;

namespace C1.Win.C1FlexGrid
{
    public partial class C1FlexGrid
    {
        private bool _initializing, _redraw = true, _layoutDirty = true;
        private int _row = -1, _col = -1, _rowSel = -1, _colSel = -1;
        private int _mouseRow = -1, _mouseCol = -1;
        private int _sortCol = -1;
        private SortFlags _sortOrder;
        private int[] _rowTop, _colLeft;           // position of each row/column in the scrollable area (-1: hidden)
        private int _fixedHeight, _fixedWidth, _totalHeight, _totalWidth;
        private VScrollBar _vs;
        private HScrollBar _hs;
        private Control _editor;
        private int _editRow = -1, _editCol = -1;
        private bool _editCommitting;
        private int _resizeCol = -1, _resizeStartX, _resizeStartW;

        #region events

        public event RowColEventHandler BeforeEdit, StartEdit, AfterEdit, SetupEditor, CellButtonClick, CellChanged, CellChecked;
        public event ValidateEditEventHandler ValidateEdit;
        public event EventHandler ChangeEdit, RowColChange, SelChange, EnterCell, LeaveCell, AfterFilter, BeforeFilter;
        public event RangeEventHandler BeforeRowColChange, AfterRowColChange, BeforeSelChange, AfterSelChange, BeforeScroll, AfterScroll;
        public event RowColEventHandler BeforeDeleteRow, AfterDeleteRow, BeforeAddRow, AfterAddRow, RowValidating, RowValidated;
        public event RowColEventHandler MouseEnterCell, MouseLeaveCell, AfterResizeColumn, AfterResizeRow, BeforeResizeColumn, BeforeResizeRow;
        public event RowColEventHandler BeforeCollapse, AfterCollapse, AfterDragColumn, AfterDragRow;
        public event SortColEventHandler BeforeSort, AfterSort;
        public event KeyEditEventHandler KeyDownEdit, KeyUpEdit;
        public event KeyPressEditEventHandler KeyPressEdit;
        public event OwnerDrawCellEventHandler OwnerDrawCell;
        public event GridChangedEventHandler GridChanged;
        public event BeforeMouseDownEventHandler BeforeMouseDown, BeforeDoubleClick;

        protected virtual void OnCellChanged(RowColEventArgs e) => CellChanged?.Invoke(this, e);

        #endregion

        private void InitView()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw |
                     ControlStyles.UserPaint | ControlStyles.Selectable, true);
            BackColor = SystemColors.Window;
            _vs = new VScrollBar { Dock = DockStyle.Right, Visible = false, SmallChange = 20 };
            _hs = new HScrollBar { Dock = DockStyle.Bottom, Visible = false, SmallChange = 20 };
            // Scrolling here never raises BeforeScroll or AfterScroll. C1FlexGrid raises both when
            // the grid scrolls.
            _vs.Scroll += (s, e) => { EndEditing(false); Invalidate(); };
            _hs.Scroll += (s, e) => { EndEditing(false); Invalidate(); };
            Controls.Add(_vs);
            Controls.Add(_hs);
        }

        public bool Redraw
        {
            get => _redraw;
            set { _redraw = value; if (value) LayoutChanged(); }
        }

        internal void LayoutChanged()
        {
            _layoutDirty = true;
            if (_redraw && !_initializing) Invalidate();
        }

        internal void StructureChanged()
        {
            if (_row >= Rows.Count) _row = Rows.Count - 1;
            if (_rowSel >= Rows.Count) _rowSel = _row;
            if (_col >= Cols.Count) _col = Cols.Count - 1;
            if (_colSel >= Cols.Count) _colSel = _col;
            LayoutChanged();
            if (!_binding) GridChanged?.Invoke(this, new GridChangedEventArgs(GridChangedTypeEnum.GridChanged, -1, -1, -1, -1));
        }

        public new void Invalidate()
        {
            if (_redraw && !_initializing) base.Invalidate();
        }

        #region layout

        private void EnsureLayout()
        {
            if (!_layoutDirty && _rowTop != null && _rowTop.Length == Rows.Count && _colLeft.Length == Cols.Count) return;
            _layoutDirty = false;
            _rowTop = new int[Rows.Count];
            int? collapsedLevel = null;
            int y = 0;
            _fixedHeight = 0;
            for (int i = 0; i < Rows.Count; i++)
            {
                var r = Rows[i];
                bool shown = r.Visible;
                if (i >= Rows.Fixed)
                {
                    if (r._isNode)
                    {
                        if (collapsedLevel != null && r._level > collapsedLevel) shown = false;
                        else collapsedLevel = r._collapsed ? r._level : (int?)null;
                    }
                    else if (collapsedLevel != null) shown = false;
                }
                if (!shown) { _rowTop[i] = -1; continue; }
                if (i < Rows.Fixed) { _rowTop[i] = _fixedHeight; _fixedHeight += r.HeightDisplay; }
                else { _rowTop[i] = y; y += r.HeightDisplay; }
            }
            _totalHeight = y;
            _colLeft = new int[Cols.Count];
            int x = 0;
            _fixedWidth = 0;
            for (int i = 0; i < Cols.Count; i++)
            {
                var c = Cols[i];
                if (!c.Visible) { _colLeft[i] = -1; continue; }
                if (i < Cols.Fixed) { _colLeft[i] = _fixedWidth; _fixedWidth += c.WidthDisplay; }
                else { _colLeft[i] = x; x += c.WidthDisplay; }
            }
            _totalWidth = x;
            UpdateScrollBars();
        }

        private void UpdateScrollBars()
        {
            int viewH = ClientSize.Height - _fixedHeight, viewW = ClientSize.Width - _fixedWidth;
            bool needH = (ScrollBars & ScrollBars.Horizontal) != 0 && _totalWidth > viewW;
            if (needH) viewH -= _hs.Height;
            bool needV = (ScrollBars & ScrollBars.Vertical) != 0 && _totalHeight > viewH;
            if (needV) { viewW -= _vs.Width; if (!needH && (ScrollBars & ScrollBars.Horizontal) != 0 && _totalWidth > viewW) { needH = true; viewH -= _hs.Height; } }
            SetBar(_vs, needV, _totalHeight, Math.Max(1, viewH));
            SetBar(_hs, needH, _totalWidth, Math.Max(1, viewW));
        }

        private static void SetBar(ScrollBar sb, bool need, int total, int view)
        {
            if (sb.Visible != need) sb.Visible = need;
            if (!need) { sb.Value = 0; return; }
            sb.Minimum = 0;
            sb.Maximum = Math.Max(0, total - 1);
            sb.LargeChange = view;
            int max = Math.Max(0, total - view);
            if (sb.Value > max) sb.Value = max;
        }

        private int ScrollY => _vs.Visible ? _vs.Value : 0;
        private int ScrollX => _hs.Visible ? _hs.Value : 0;
        private int ViewWidth => ClientSize.Width - (_vs.Visible ? _vs.Width : 0);
        private int ViewHeight => ClientSize.Height - (_hs.Visible ? _hs.Height : 0);

        /// <summary>The cell's rectangle in client coordinates (empty when hidden).</summary>
        private Rectangle CellRect(int row, int col)
        {
            EnsureLayout();
            if (row < 0 || col < 0 || row >= Rows.Count || col >= Cols.Count || _rowTop[row] < 0 || _colLeft[col] < 0) return Rectangle.Empty;
            int y = row < Rows.Fixed ? _rowTop[row] : _fixedHeight + _rowTop[row] - ScrollY;
            int x = col < Cols.Fixed ? _colLeft[col] : _fixedWidth + _colLeft[col] - ScrollX;
            int w = Cols[col].WidthDisplay;
            if (ExtendLastCol && col == LastVisibleCol()) w = Math.Max(w, ViewWidth - x);
            return new Rectangle(x, y, w, Rows[row].HeightDisplay);
        }

        private int LastVisibleCol()
        {
            for (int c = Cols.Count - 1; c >= 0; c--) if (Cols[c].Visible) return c;
            return -1;
        }

        public Rectangle GetCellRect(int row, int col) => CellRect(row, col);

        private (int row, int col) HitTest(Point p)
        {
            EnsureLayout();
            int row = -1, col = -1;
            for (int r = 0; r < Rows.Count; r++)
            {
                if (_rowTop[r] < 0) continue;
                int y = r < Rows.Fixed ? _rowTop[r] : _fixedHeight + _rowTop[r] - ScrollY;
                if (r >= Rows.Fixed && y + Rows[r].HeightDisplay <= _fixedHeight) continue;
                if (p.Y >= y && p.Y < y + Rows[r].HeightDisplay) { row = r; break; }
            }
            for (int c = 0; c < Cols.Count; c++)
            {
                var rc = CellRect(Math.Max(0, Math.Min(row, Rows.Count - 1)), c);
                if (_colLeft[c] < 0) continue;
                int x = c < Cols.Fixed ? _colLeft[c] : _fixedWidth + _colLeft[c] - ScrollX;
                int w = rc.Width > 0 ? rc.Width : Cols[c].WidthDisplay;
                if (c >= Cols.Fixed && x + w <= _fixedWidth) continue;
                if (p.X >= x && p.X < x + w) { col = c; break; }
            }
            return (row, col);
        }

        public int MouseRow => _mouseRow;
        public int MouseCol => _mouseCol;

        public int TopRow
        {
            get
            {
                EnsureLayout();
                for (int r = Rows.Fixed; r < Rows.Count; r++) if (_rowTop[r] >= 0 && _rowTop[r] + Rows[r].HeightDisplay > ScrollY) return r;
                return -1;
            }
            set
            {
                EnsureLayout();
                if (value >= Rows.Fixed && value < Rows.Count && _rowTop[value] >= 0 && _vs.Visible)
                    _vs.Value = Math.Min(Math.Max(0, _vs.Maximum - _vs.LargeChange + 1), _rowTop[value]);
                Invalidate();
            }
        }

        public int BottomRow
        {
            get
            {
                EnsureLayout();
                int last = -1;
                for (int r = Rows.Fixed; r < Rows.Count; r++) if (_rowTop[r] >= 0 && _rowTop[r] < ScrollY + ViewHeight - _fixedHeight) last = r;
                return last;
            }
        }

        /// <summary>
        /// This stub always returns Cols.Fixed and ignores the horizontal scroll position, and the
        /// property cannot be set. In C1FlexGrid, LeftCol gives the leftmost scrollable column
        /// currently in view and can be set to scroll the grid.
        /// </summary>
        public int LeftCol => Cols.Fixed;

        public void ShowCell(int row, int col)
        {
            EnsureLayout();
            if (row >= Rows.Fixed && row < Rows.Count && _rowTop[row] >= 0 && _vs.Visible)
            {
                int top = _rowTop[row], bottom = top + Rows[row].HeightDisplay, view = ViewHeight - _fixedHeight;
                if (top < _vs.Value) _vs.Value = top;
                else if (bottom > _vs.Value + view) _vs.Value = Math.Min(Math.Max(0, _vs.Maximum - _vs.LargeChange + 1), bottom - view);
            }
            if (col >= Cols.Fixed && col < Cols.Count && _colLeft[col] >= 0 && _hs.Visible)
            {
                int left = _colLeft[col], right = left + Cols[col].WidthDisplay, view = ViewWidth - _fixedWidth;
                if (left < _hs.Value) _hs.Value = left;
                else if (right > _hs.Value + view) _hs.Value = Math.Min(Math.Max(0, _hs.Maximum - _hs.LargeChange + 1), right - view);
            }
            Invalidate();
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            _layoutDirty = true;
            EnsureLayout();
        }

        #endregion

        #region selection

        public int Row { get => _row; set => Select(value, _col); }
        public int Col { get => _col; set => Select(_row, value); }
        public int RowSel { get => _rowSel; set => Select(_row, _col, value, _colSel); }
        public int ColSel { get => _colSel; set => Select(_row, _col, _rowSel, value); }

        public CellRange Selection => new CellRange(this, _row, _col, _rowSel, _colSel);

        public void Select(int row, int col) => Select(row, col, row, col, true);
        public void Select(int row, int col, bool show) => Select(row, col, row, col, show);
        public void Select(int row1, int col1, int row2, int col2) => Select(row1, col1, row2, col2, true);
        public void Select(CellRange rg) => Select(rg.r1, rg.c1, rg.r2, rg.c2, true);
        public void Select(CellRange rg, bool show) => Select(rg.r1, rg.c1, rg.r2, rg.c2, show);

        public void Select(int row1, int col1, int row2, int col2, bool show)
        {
            row1 = Clamp(row1, Rows.Count); row2 = Clamp(row2, Rows.Count);
            col1 = Clamp(col1, Cols.Count); col2 = Clamp(col2, Cols.Count);
            bool cursorMoves = row1 != _row || col1 != _col;
            bool selMoves = cursorMoves || row2 != _rowSel || col2 != _colSel;
            if (!selMoves) { if (show && row1 >= 0 && col1 >= 0) ShowCell(row1, col1); return; }
            var oldRange = new CellRange(this, _row, _col, _rowSel, _colSel);
            var newRange = new CellRange(this, row1, col1, row2, col2);
            if (cursorMoves)
            {
                if (_editor != null && !EndEditing(false)) return;
                var e = new RangeEventArgs(oldRange, newRange);
                BeforeRowColChange?.Invoke(this, e);
                if (e.Cancel) return;
                if (_row >= 0 && _row != row1 && _row < Rows.Count && _row >= Rows.Fixed)
                {
                    var rv = new RowColEventArgs(_row, _col);
                    RowValidating?.Invoke(this, rv);
                    if (rv.Cancel) return;
                    RowValidated?.Invoke(this, new RowColEventArgs(_row, _col));
                }
                if (_row >= 0 && _col >= 0) LeaveCell?.Invoke(this, EventArgs.Empty);
            }
            var se = new RangeEventArgs(oldRange, newRange);
            BeforeSelChange?.Invoke(this, se);
            if (se.Cancel) return;
            if (cursorMoves) ComboList = null;
            _row = row1; _col = col1; _rowSel = row2; _colSel = col2;
            if (show && _row >= 0 && _col >= 0) ShowCell(_row, _col);
            Invalidate();
            if (cursorMoves)
            {
                RowColChange?.Invoke(this, EventArgs.Empty);
                AfterRowColChange?.Invoke(this, new RangeEventArgs(oldRange, newRange));
                if (_row >= 0 && _col >= 0) EnterCell?.Invoke(this, EventArgs.Empty);
            }
            SelChange?.Invoke(this, EventArgs.Empty);
            AfterSelChange?.Invoke(this, new RangeEventArgs(oldRange, newRange));
        }

        private static int Clamp(int v, int count) => count == 0 ? -1 : Math.Max(-1, Math.Min(v, count - 1));

        private bool IsSelected(int row, int col)
        {
            if (_row < 0 || _col < 0) return false;
            var s = Selection;
            switch (SelectionMode)
            {
                case SelectionModeEnum.Row:
                case SelectionModeEnum.RowRange:
                case SelectionModeEnum.ListBox:
                    return s.ContainsRow(row);
                case SelectionModeEnum.Cell:
                    return row == _row && col == _col;
                default:
                    return s.Contains(row, col);
            }
        }

        #endregion

        #region painting

        protected override void OnPaint(PaintEventArgs e)
        {
            if (!_redraw) return;
            EnsureLayout();
            var g = e.Graphics;
            var view = new Rectangle(0, 0, ViewWidth, ViewHeight);
            using (var b = new SolidBrush(Styles.EmptyArea.BackColor)) g.FillRectangle(b, view);
            // scrollable cells first, then fixed rows/cols over them
            for (int pass = 0; pass < 2; pass++)
            {
                for (int r = 0; r < Rows.Count; r++)
                {
                    if (_rowTop[r] < 0) continue;
                    bool fixedRow = r < Rows.Fixed;
                    var rowRect = CellRect(r, Math.Max(0, Math.Min(Cols.Count - 1, Cols.Fixed)));
                    if (!fixedRow && (rowRect.Bottom < _fixedHeight || rowRect.Top > view.Bottom)) continue;
                    for (int c = 0; c < Cols.Count; c++)
                    {
                        bool fixedCell = fixedRow || c < Cols.Fixed;
                        if ((pass == 0) == fixedCell) continue;
                        var rc = CellRect(r, c);
                        if (rc.IsEmpty || rc.Right < 0 || rc.Left > view.Right) continue;
                        if (!fixedCell) g.SetClip(Rectangle.FromLTRB(_fixedWidth, _fixedHeight, view.Right, view.Bottom));
                        else if (!fixedRow) g.SetClip(Rectangle.FromLTRB(0, _fixedHeight, view.Right, view.Bottom));
                        else if (c >= Cols.Fixed) g.SetClip(Rectangle.FromLTRB(_fixedWidth, 0, view.Right, view.Bottom));
                        else g.ResetClip();
                        PaintCell(g, r, c, rc);
                    }
                }
            }
            g.ResetClip();
            if (BorderStyle != Util.BaseControls.BorderStyleEnum.None)
                ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid);
        }

        /// <summary>The style a cell is drawn with: cell, row, column, then the grid's own styles.</summary>
        internal CellStyle StyleOf(int row, int col)
        {
            var r = Rows[row];
            var c = Cols[col];
            if (r.IsFixed || c.IsFixed) return GetCellStyle(row, col) ?? Styles.Fixed;
            return GetCellStyle(row, col) ?? r.Style ?? c.Style ?? Styles.Normal;
        }

        private void PaintCell(Graphics g, int row, int col, Rectangle rc)
        {
            var style = StyleOf(row, col);
            string text = GetDataDisplay(row, col);
            var v = GetData(row, col);
            Image img = v as Image;
            if (img != null) text = "";
            if (DrawMode == DrawModeEnum.OwnerDraw && OwnerDrawCell != null)
            {
                var e = new OwnerDrawCellEventArgs(this, g, row, col, rc, style, text, img);
                OwnerDrawCell(this, e);
                if (e.Handled) return;
                style = e.Style ?? style; text = e.Text; img = e.Image;
            }
            DrawCellCore(g, row, col, rc, style, text, img);
        }

        internal void DrawCellCore(Graphics g, int row, int col, Rectangle rc, CellStyle style, string text, Image img)
        {
            var r = Rows[row];
            var c = Cols[col];
            bool fixedCell = r.IsFixed || c.IsFixed;
            bool hl = !fixedCell && IsSelected(row, col) && !(row == _row && col == _col && SelectionMode != SelectionModeEnum.Row && SelectionMode != SelectionModeEnum.RowRange && SelectionMode != SelectionModeEnum.ListBox)
                      && (HighLight == HighLightEnum.Always || (HighLight == HighLightEnum.WithFocus && ContainsFocus));
            Color back = hl ? Styles.Highlight.BackColor : style.BackColor;
            Color fore = hl ? Styles.Highlight.ForeColor : style.ForeColor;
            using (var b = new SolidBrush(back)) g.FillRectangle(b, rc);
            using (var pen = new Pen(fixedCell ? SystemColors.ControlDark : Color.FromArgb(218, 220, 221)))
            {
                g.DrawLine(pen, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1);
                g.DrawLine(pen, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1);
            }
            var inner = Rectangle.FromLTRB(rc.Left + 2, rc.Top, rc.Right - 3, rc.Bottom - 1);

            // outline symbol in the tree column
            if (r._isNode && col == Tree.Column && !fixedCell)
            {
                int indent = Math.Max(0, r._level) * Tree.Indent;
                if ((Tree.Style & TreeStyleFlags.Symbols) != 0)
                {
                    var box = new Rectangle(inner.Left + indent, rc.Top + (rc.Height - 9) / 2, 9, 9);
                    g.FillRectangle(Brushes.White, box);
                    using (var pen = new Pen(Tree.LineColor)) g.DrawRectangle(pen, box);
                    g.DrawLine(Pens.Black, box.Left + 2, box.Top + 4, box.Right - 2, box.Top + 4);
                    if (r._collapsed) g.DrawLine(Pens.Black, box.Left + 4, box.Top + 2, box.Left + 4, box.Bottom - 2);
                }
                inner = Rectangle.FromLTRB(inner.Left + indent + 13, inner.Top, inner.Right, inner.Bottom);
            }

            var v = fixedCell ? null : GetData(row, col);
            var type = c.DataType ?? v?.GetType();
            if (!fixedCell && !r._subtotal && (type == typeof(bool) || v is bool))
            {
                var state = v is bool bv && bv ? ButtonState.Checked : ButtonState.Normal;
                var box = new Rectangle(rc.Left + (rc.Width - 13) / 2, rc.Top + (rc.Height - 13) / 2, 13, 13);
                ControlPaint.DrawCheckBox(g, box, state | ButtonState.Flat);
                return;
            }
            if (img != null)
            {
                var ir = ImageRect(img, inner, style.ImageAlign);
                g.DrawImage(img, ir);
            }
            if (!fixedCell && row == _row && col == _col && _editor == null && HasCellButton(row, col))
            {
                var br = CellButtonRect(rc);
                ControlPaint.DrawButton(g, br, ButtonState.Normal);
                if (CellButtonImage != null) g.DrawImage(CellButtonImage, br.Left + (br.Width - CellButtonImage.Width) / 2, br.Top + (br.Height - CellButtonImage.Height) / 2);
                else TextRenderer.DrawText(g, "...", Font, br, SystemColors.ControlText, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
                inner.Width -= br.Width;
            }
            if (!string.IsNullOrEmpty(text))
            {
                var align = fixedCell ? (c.HasTextAlignFixed ? c.TextAlignFixed : style.TextAlign) : (style.Has("TextAlign") || !c.HasTextAlign ? style.TextAlign : c.TextAlign);
                if (!fixedCell && c.HasTextAlign && !(GetCellStyle(row, col)?.Has("TextAlign") ?? false) && !(r.Style?.Has("TextAlign") ?? false)) align = c.TextAlign;
                TextRenderer.DrawText(g, text, style.Font ?? Font, inner, fore, Flags(align, v, style.WordWrap));
            }
            if (!fixedCell && row == _row && col == _col && Focused && _editor == null)
                ControlPaint.DrawFocusRectangle(g, Rectangle.FromLTRB(rc.Left + 1, rc.Top + 1, rc.Right - 2, rc.Bottom - 2));
        }

        private static Rectangle ImageRect(Image img, Rectangle r, ImageAlignEnum a)
        {
            if (a == ImageAlignEnum.Stretch || a == ImageAlignEnum.Scale) return r;
            int x = a.ToString().StartsWith("Left") ? r.Left : a.ToString().StartsWith("Right") ? r.Right - img.Width : r.Left + (r.Width - img.Width) / 2;
            int y = r.Top + (r.Height - img.Height) / 2;
            return new Rectangle(x, y, Math.Min(img.Width, r.Width), Math.Min(img.Height, r.Height));
        }

        private static TextFormatFlags Flags(TextAlignEnum a, object v, bool wrap)
        {
            var f = TextFormatFlags.NoPrefix | TextFormatFlags.EndEllipsis | (wrap ? TextFormatFlags.WordBreak : TextFormatFlags.SingleLine);
            string s = a.ToString();
            if (s.StartsWith("General")) f |= IsNumber(v) ? TextFormatFlags.Right : TextFormatFlags.Left;
            else if (s.StartsWith("Right")) f |= TextFormatFlags.Right;
            else if (s.StartsWith("Center")) f |= TextFormatFlags.HorizontalCenter;
            if (s.EndsWith("Top")) f |= TextFormatFlags.Top;
            else if (s.EndsWith("Bottom")) f |= TextFormatFlags.Bottom;
            else f |= TextFormatFlags.VerticalCenter;
            return f;
        }

        private string ComboListOf(int row, int col) => (row == _row && col == _col ? ComboList : null) ?? GetCellStyle(row, col)?.ComboList ?? Cols[col].ComboList;

        private bool HasCellButton(int row, int col)
        {
            var cl = ComboListOf(row, col);
            return cl != null && (cl == "..." || cl == "|...");
        }

        private static Rectangle CellButtonRect(Rectangle rc) => Rectangle.FromLTRB(rc.Right - 18, rc.Top + 1, rc.Right - 1, rc.Bottom - 1);

        /// <summary>A picture of a range of cells (for printing / PDF).</summary>
        public Image CreateImage(int row1, int col1, int row2, int col2)
        {
            EnsureLayout();
            int w = 0, h = 0;
            for (int c = col1; c <= col2; c++) if (Cols[c].Visible) w += Cols[c].WidthDisplay;
            for (int r = row1; r <= row2; r++) if (_rowTop[r] >= 0) h += Rows[r].HeightDisplay;
            var bmp = new Bitmap(Math.Max(1, w), Math.Max(1, h));
            using (var g = Graphics.FromImage(bmp))
            {
                g.Clear(Styles.Normal.BackColor);
                int y = 0;
                for (int r = row1; r <= row2; r++)
                {
                    if (_rowTop[r] < 0) continue;
                    int x = 0;
                    for (int c = col1; c <= col2; c++)
                    {
                        if (!Cols[c].Visible) continue;
                        var rc = new Rectangle(x, y, Cols[c].WidthDisplay, Rows[r].HeightDisplay);
                        DrawCellCore(g, r, c, rc, StyleOf(r, c), GetDataDisplay(r, c), GetData(r, c) as Image);
                        x += rc.Width;
                    }
                    y += Rows[r].HeightDisplay;
                }
            }
            return bmp;
        }

        public Image CreateImage() => CreateImage(0, 0, Rows.Count - 1, Cols.Count - 1);

        #endregion

        #region sizing

        public void AutoSizeCols() => AutoSizeCols(0, 0, Rows.Count - 1, Cols.Count - 1, 0, AutoSizeFlags.None);
        public void AutoSizeCols(int extraSpace) => AutoSizeCols(0, 0, Rows.Count - 1, Cols.Count - 1, extraSpace, AutoSizeFlags.None);
        public void AutoSizeCol(int col) => AutoSizeCols(0, col, Rows.Count - 1, col, 0, AutoSizeFlags.None);

        public void AutoSizeCols(int row1, int col1, int row2, int col2, int extraSpace, AutoSizeFlags flags)
        {
            using (var g = CreateGraphics())
            {
                for (int c = Math.Max(0, col1); c <= col2 && c < Cols.Count; c++)
                {
                    if ((flags & AutoSizeFlags.IgnoreHidden) != 0 && !Cols[c].Visible) continue;
                    int w = 10;
                    for (int r = Math.Max(0, row1); r <= row2 && r < Rows.Count; r++)
                    {
                        var s = GetDataDisplay(r, c);
                        if (s.Length == 0) continue;
                        w = Math.Max(w, TextRenderer.MeasureText(g, s, StyleOf(r, c).Font ?? Font).Width + 6);
                    }
                    Cols[c].Width = w + extraSpace;
                }
            }
        }

        public void AutoSizeRows() => AutoSizeRows(0, 0, Rows.Count - 1, Cols.Count - 1, 0, AutoSizeFlags.None);
        public void AutoSizeRow(int row) => AutoSizeRows(row, 0, row, Cols.Count - 1, 0, AutoSizeFlags.None);

        public void AutoSizeRows(int row1, int col1, int row2, int col2, int extraSpace, AutoSizeFlags flags)
        {
            using (var g = CreateGraphics())
            {
                for (int r = Math.Max(0, row1); r <= row2 && r < Rows.Count; r++)
                {
                    int h = Rows.DefaultSize;
                    for (int c = Math.Max(0, col1); c <= col2 && c < Cols.Count; c++)
                    {
                        if (!Cols[c].Visible) continue;
                        var st = StyleOf(r, c);
                        var s = GetDataDisplay(r, c);
                        if (s.Length == 0) continue;
                        var size = st.WordWrap
                            ? TextRenderer.MeasureText(g, s, st.Font ?? Font, new Size(Cols[c].WidthDisplay - 5, 0), TextFormatFlags.WordBreak)
                            : TextRenderer.MeasureText(g, s, st.Font ?? Font);
                        h = Math.Max(h, size.Height + 4);
                    }
                    Rows[r].Height = h + extraSpace;
                }
            }
        }

        #endregion

        #region mouse and keys

        protected override bool IsInputKey(Keys keyData)
        {
            switch (keyData & Keys.KeyCode)
            {
                case Keys.Up: case Keys.Down: case Keys.Left: case Keys.Right:
                case Keys.PageUp: case Keys.PageDown: case Keys.Home: case Keys.End:
                case Keys.Enter: case Keys.Escape:
                    return true;
                case Keys.Tab:
                    return KeyActionTab != KeyActionEnum.None && (keyData & (Keys.Control | Keys.Alt)) == 0;
            }
            return base.IsInputKey(keyData);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            var bm = new BeforeMouseDownEventArgs(e.Button, e.Clicks, e.X, e.Y);
            BeforeMouseDown?.Invoke(this, bm);
            if (bm.Cancel) return;
            if (e.Clicks == 2)
            {
                BeforeDoubleClick?.Invoke(this, bm);
                if (bm.Cancel) return;
            }
            Focus();
            base.OnMouseDown(e);
            if (e.Button != MouseButtons.Left) return;
            var (row, col) = HitTest(e.Location);
            if (row < 0 || col < 0) return;
            // column resizing at a header's right edge
            if (row < Rows.Fixed && AllowResizing != AllowResizingEnum.None && AllowResizing != AllowResizingEnum.Rows)
            {
                var rc = CellRect(row, col);
                int edge = e.X >= rc.Right - 4 ? col : (e.X <= rc.Left + 3 ? PrevVisibleCol(col) : -1);
                if (edge >= 0 && Cols[edge].AllowResizing) { _resizeCol = edge; _resizeStartX = e.X; _resizeStartW = Cols[edge].WidthDisplay; Capture = true; return; }
            }
            if (row < Rows.Fixed)
            {
                // A header click can only sort or end here. Columns cannot be dragged to a new
                // place, so AfterDragColumn is never raised. C1FlexGrid lets users move columns by
                // dragging their headers when AllowDragging permits it.
                if (col >= Cols.Fixed && AllowSorting != AllowSortingEnum.None && Cols[col].AllowSorting && e.Clicks == 1) SortByHeader(col);
                return;
            }
            if (col < Cols.Fixed) { Select(row, Cols.Fixed, row, Cols.Count - 1); return; }
            var cell = CellRect(row, col);
            if (Rows[row]._isNode && col == Tree.Column && e.X < cell.Left + 2 + Math.Max(0, Rows[row]._level) * Tree.Indent + 12)
            {
                ToggleNode(Rows[row]);
                return;
            }
            if ((ModifierKeys & Keys.Shift) != 0 && _row >= 0) Select(_row, _col, row, col);
            else Select(row, col);
            if (_row != row || _col != col) return;
            if (HasCellButton(row, col) && CellButtonRect(cell).Contains(e.Location))
            {
                CellButtonClick?.Invoke(this, new RowColEventArgs(row, col));
                return;
            }
            var t = Cols[col].DataType ?? GetData(row, col)?.GetType();
            if (t == typeof(bool)) { ToggleCheck(row, col); return; }
            if (e.Clicks == 2 || ComboListOf(row, col) != null || Cols[col].DataMap != null) StartEditing(row, col);
        }

        private int PrevVisibleCol(int col)
        {
            for (int c = col - 1; c >= 0; c--) if (Cols[c].Visible) return c;
            return -1;
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (_resizeCol >= 0)
            {
                Cols[_resizeCol].Width = Math.Max(4, _resizeStartW + e.X - _resizeStartX);
                return;
            }
            var (row, col) = HitTest(e.Location);
            if (row != _mouseRow || col != _mouseCol)
            {
                if (_mouseRow >= 0 && _mouseCol >= 0) MouseLeaveCell?.Invoke(this, new RowColEventArgs(_mouseRow, _mouseCol));
                _mouseRow = row; _mouseCol = col;
                if (row >= 0 && col >= 0) MouseEnterCell?.Invoke(this, new RowColEventArgs(row, col));
            }
            var rc = row >= 0 && row < Rows.Fixed && col >= 0 ? CellRect(row, col) : Rectangle.Empty;
            Cursor = !rc.IsEmpty && AllowResizing != AllowResizingEnum.None && e.X >= rc.Right - 4 ? Cursors.VSplit : Cursors.Default;
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (_resizeCol >= 0)
            {
                int c = _resizeCol;
                _resizeCol = -1;
                Capture = false;
                AfterResizeColumn?.Invoke(this, new RowColEventArgs(-1, c));
            }
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            if (_mouseRow >= 0 && _mouseCol >= 0) MouseLeaveCell?.Invoke(this, new RowColEventArgs(_mouseRow, _mouseCol));
            _mouseRow = _mouseCol = -1;
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);
            if (!_vs.Visible) return;
            int max = Math.Max(0, _vs.Maximum - _vs.LargeChange + 1);
            _vs.Value = Math.Max(0, Math.Min(max, _vs.Value - e.Delta / 120 * Rows.DefaultSize * 3));
            Invalidate();
        }

        protected override void OnGotFocus(EventArgs e) { base.OnGotFocus(e); Invalidate(); }
        protected override void OnLostFocus(EventArgs e) { base.OnLostFocus(e); Invalidate(); }

        private void SortByHeader(int col)
        {
            var order = _sortCol == col && (_sortOrder & SortFlags.Ascending) != 0 ? SortFlags.Descending : SortFlags.Ascending;
            var e = new SortColEventArgs(col, order);
            BeforeSort?.Invoke(this, e);
            if (e.Cancel) return;
            if (!e.Handled) Sort(e.Order, col);
            _sortCol = col; _sortOrder = e.Order;
            AfterSort?.Invoke(this, new SortColEventArgs(col, e.Order));
        }

        private void ToggleNode(Row r)
        {
            var e = new RowColEventArgs(r.Index, Tree.Column);
            BeforeCollapse?.Invoke(this, e);
            if (e.Cancel) return;
            r._collapsed = !r._collapsed;
            LayoutChanged();
            AfterCollapse?.Invoke(this, new RowColEventArgs(r.Index, Tree.Column));
        }

        private void ToggleCheck(int row, int col)
        {
            if (!CanEdit(row, col)) return;
            var be = new RowColEventArgs(row, col);
            BeforeEdit?.Invoke(this, be);
            if (be.Cancel) return;
            var v = GetData(row, col);
            var nv = !(v is bool b && b);
            var ve = new ValidateEditEventArgs(row, col, nv);
            ValidateEdit?.Invoke(this, ve);
            if (ve.Cancel) return;
            SetData(row, col, nv);
            CellChecked?.Invoke(this, new RowColEventArgs(row, col));
            AfterEdit?.Invoke(this, new RowColEventArgs(row, col));
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.Handled) return;
            int row = _row, col = _col;
            if (Rows.Count <= Rows.Fixed || Cols.Count <= Cols.Fixed) return;
            bool shift = e.Shift;
            switch (e.KeyCode)
            {
                case Keys.Up: MoveTo(PrevRow(row), col, shift); break;
                case Keys.Down: MoveTo(NextRow(row), col, shift); break;
                case Keys.Left: MoveTo(row, PrevCol(col), shift); break;
                case Keys.Right: MoveTo(row, NextCol(col), shift); break;
                case Keys.Home: MoveTo(row, NextCol(Cols.Fixed - 1), shift); break;
                case Keys.End: MoveTo(row, PrevCol(Cols.Count), shift); break;
                case Keys.PageDown: MoveTo(Math.Min(Rows.Count - 1, Math.Max(BottomRow, NextRow(row))), col, shift); break;
                case Keys.PageUp: MoveTo(Math.Max(Rows.Fixed, row - Math.Max(1, BottomRow - TopRow)), col, shift); break;
                case Keys.F2: if (row >= Rows.Fixed && col >= Cols.Fixed) StartEditing(row, col); break;
                case Keys.Enter: KeyAction(KeyActionEnter, false); break;
                case Keys.Tab: KeyAction(KeyActionTab, shift); break;
                case Keys.Space:
                    if (row >= Rows.Fixed && col >= Cols.Fixed && (Cols[col].DataType ?? GetData(row, col)?.GetType()) == typeof(bool)) ToggleCheck(row, col);
                    break;
                case Keys.Delete:
                    if (AllowDelete) DeleteSelectedRows();
                    break;
                case Keys.C:
                    if (e.Control && AutoClipboard && row >= 0) Clipboard.SetText(Selection.Clip);
                    break;
                case Keys.V:
                    if (e.Control && AutoClipboard && row >= Rows.Fixed && Clipboard.ContainsText())
                    {
                        var s = Selection;
                        var target = GetCellRange(s.TopRow, s.LeftCol, Math.Max(s.BottomRow, Rows.Count - 1), Cols.Count - 1);
                        target.Clip = Clipboard.GetText();
                    }
                    break;
                default: return;
            }
            e.Handled = true;
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            base.OnKeyPress(e);
            if (e.Handled || char.IsControl(e.KeyChar) || e.KeyChar == ' ' && (Cols.Count > _col && _col >= 0 && Cols[_col].DataType == typeof(bool))) return;
            if (_row >= Rows.Fixed && _col >= Cols.Fixed && StartEditing(_row, _col) && _editor is TextBox tb)
            {
                tb.Text = e.KeyChar.ToString();
                tb.SelectionStart = tb.Text.Length;
                e.Handled = true;
            }
        }

        private void MoveTo(int row, int col, bool extend)
        {
            if (row < 0 || col < 0) return;
            if (extend) Select(_row, _col, row, col);
            else Select(row, col);
        }

        private int NextRow(int r) { for (int i = Math.Max(r, Rows.Fixed - 1) + 1; i < Rows.Count; i++) if (RowShown(i)) return i; return r; }
        private int PrevRow(int r) { for (int i = r - 1; i >= Rows.Fixed; i--) if (RowShown(i)) return i; return r; }
        private int NextCol(int c) { for (int i = Math.Max(c, Cols.Fixed - 1) + 1; i < Cols.Count; i++) if (Cols[i].Visible) return i; return c; }
        private int PrevCol(int c) { for (int i = c - 1; i >= Cols.Fixed; i--) if (Cols[i].Visible) return i; return c; }
        private bool RowShown(int r) { EnsureLayout(); return _rowTop[r] >= 0; }

        /// <summary>What Enter/Tab do: move down, move across (wrapping to the next row), or
        /// move across and leave the grid after its last cell.</summary>
        private void KeyAction(KeyActionEnum action, bool back)
        {
            int row = _row, col = _col;
            switch (action)
            {
                case KeyActionEnum.MoveDown:
                    MoveTo(NextRow(row), col, false);
                    break;
                case KeyActionEnum.MoveAcross:
                case KeyActionEnum.MoveAcrossOut:
                    int nc = back ? PrevCol(col) : NextCol(col);
                    if (nc != col) { MoveTo(row, nc, false); break; }
                    int nr = back ? PrevRow(row) : NextRow(row);
                    if (nr != row) { MoveTo(nr, back ? PrevCol(Cols.Count) : NextCol(Cols.Fixed - 1), false); break; }
                    if (action == KeyActionEnum.MoveAcrossOut) Parent?.SelectNextControl(this, !back, true, true, true);
                    break;
                case KeyActionEnum.None:
                    if (action == KeyActionTab) Parent?.SelectNextControl(this, !back, true, true, true);
                    break;
            }
        }

        private void DeleteSelectedRows()
        {
            if (_row < Rows.Fixed) return;
            var s = Selection;
            for (int r = s.BottomRow; r >= Math.Max(Rows.Fixed, s.TopRow); r--)
            {
                var e = new RowColEventArgs(r, -1);
                BeforeDeleteRow?.Invoke(this, e);
                if (e.Cancel) continue;
                if (Rows[r].DataSource is System.Data.DataRow dr) { _binding = true; try { dr.Delete(); } finally { _binding = false; } Rows.Remove(r); }
                else Rows.Remove(r);
                AfterDeleteRow?.Invoke(this, new RowColEventArgs(r, -1));
            }
            Select(Math.Min(s.TopRow, Rows.Count - 1), _col);
        }

        #endregion

        #region editing

        /// <summary>The editor control while a cell is being edited, else null.</summary>
        public Control Editor
        {
            get => _editor;
            set => _editor = value;
        }

        private bool CanEdit(int row, int col) =>
            AllowEditing && row >= Rows.Fixed && col >= Cols.Fixed && row < Rows.Count && col < Cols.Count &&
            Rows[row].AllowEditing && Cols[col].AllowEditing && !Rows[row]._subtotal;

        public bool StartEditing() => StartEditing(_row, _col);

        public bool StartEditing(int row, int col)
        {
            if (!CanEdit(row, col)) return false;
            if (_editor != null && !EndEditing(false)) return false;
            if (row != _row || col != _col) Select(row, col);
            if (_row != row || _col != col) return false;
            var be = new RowColEventArgs(row, col);
            BeforeEdit?.Invoke(this, be);
            if (be.Cancel) return false;
            var colObj = Cols[col];
            var value = GetData(row, col);
            var type = colObj.DataType ?? value?.GetType();
            string list = ComboListOf(row, col);
            IDictionary map = GetCellStyle(row, col)?.DataMap ?? colObj.DataMap;
            Control ed;
            if (colObj.Editor != null) { ed = colObj.Editor; ed.Text = GetDataDisplay(row, col); }
            else if (map != null)
            {
                var cb = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList };
                foreach (DictionaryEntry de in map) cb.Items.Add(new MapItem(de.Key, Convert.ToString(de.Value, CultureInfo.CurrentCulture)));
                cb.SelectedIndex = cb.Items.Cast<MapItem>().ToList().FindIndex(m => CompareValues(m.Key, value, false) == 0);
                ed = cb;
            }
            else if (!string.IsNullOrEmpty(list) && list != "..." && list != "|...")
            {
                bool editable = list.StartsWith("|");
                var cb = new ComboBox { DropDownStyle = editable ? ComboBoxStyle.DropDown : ComboBoxStyle.DropDownList };
                foreach (var item in list.Split('|').Where(s => s.Length > 0 && s != "...")) cb.Items.Add(item);
                var cur = GetDataDisplay(row, col);
                if (editable) cb.Text = cur; else cb.SelectedItem = cb.Items.Cast<string>().FirstOrDefault(i => i == cur);
                ed = cb;
            }
            else if (type == typeof(DateTime))
            {
                var dp = new DateTimePicker { Format = DateTimePickerFormat.Short };
                if (value is DateTime d && d >= dp.MinDate && d <= dp.MaxDate) dp.Value = d;
                ed = dp;
            }
            else
            {
                ed = new TextBox { BorderStyle = System.Windows.Forms.BorderStyle.None, Text = value == null ? "" : (IsNumber(value) ? Convert.ToString(value, CultureInfo.CurrentCulture) : GetDataDisplay(row, col)) };
            }
            var rc = CellRect(row, col);
            if (list == "|..." || (list != null && list.EndsWith("|...")) ) rc.Width -= 18;
            ed.Font = StyleOf(row, col).Font ?? Font;
            ed.Bounds = Rectangle.FromLTRB(rc.Left + 1, rc.Top + 1, rc.Right - 1, rc.Bottom - 1);
            _editor = ed;
            _editRow = row; _editCol = col;
            SetupEditor?.Invoke(this, new RowColEventArgs(row, col));
            ed.KeyDown += EditorKeyDown;
            ed.KeyPress += EditorKeyPress;
            ed.KeyUp += EditorKeyUp;
            ed.TextChanged += EditorChanged;
            ed.Leave += EditorLeave;
            if (ed is ComboBox combo) combo.SelectionChangeCommitted += EditorChanged;
            Controls.Add(ed);
            ed.BringToFront();
            ed.Focus();
            if (ed is TextBox t) t.SelectAll();
            StartEdit?.Invoke(this, new RowColEventArgs(row, col));
            if (ed is ComboBox dd && dd.DropDownStyle == ComboBoxStyle.DropDownList && IsHandleCreated) BeginInvoke((MethodInvoker)(() => { if (_editor == dd) dd.DroppedDown = true; }));
            Invalidate();
            return true;
        }

        private sealed class MapItem
        {
            public MapItem(object key, string text) { Key = key; Text = text; }
            public object Key { get; }
            public string Text { get; }
            public override string ToString() => Text;
        }

        /// <summary>Ends editing: keeps the edited value unless cancel, raising ValidateEdit and AfterEdit.</summary>
        public bool FinishEditing(bool cancel) => EndEditing(cancel);
        public bool FinishEditing() => EndEditing(false);

        private bool EndEditing(bool cancel)
        {
            if (_editor == null || _editCommitting) return true;
            _editCommitting = true;
            try
            {
                var ed = _editor;
                int row = _editRow, col = _editCol;
                if (!cancel)
                {
                    object value = EditorValue(ed);
                    var ve = new ValidateEditEventArgs(row, col, value);
                    ValidateEdit?.Invoke(this, ve);
                    if (ve.Cancel) { ed.Focus(); return false; }
                    SetData(row, col, value);
                }
                CloseEditor();
                if (!cancel) AfterEdit?.Invoke(this, new RowColEventArgs(row, col));
                return true;
            }
            finally { _editCommitting = false; }
        }

        private object EditorValue(Control ed)
        {
            switch (ed)
            {
                case ComboBox cb when cb.SelectedItem is MapItem m: return m.Key;
                case ComboBox cb when cb.DropDownStyle == ComboBoxStyle.DropDownList: return cb.SelectedItem?.ToString() ?? GetData(_editRow, _editCol);
                case DateTimePicker dp: return dp.Value.Date;
                default: return ed.Text;
            }
        }

        private void CloseEditor()
        {
            var ed = _editor;
            _editor = null;
            _editRow = _editCol = -1;
            if (ed == null) return;
            ed.KeyDown -= EditorKeyDown;
            ed.KeyPress -= EditorKeyPress;
            ed.KeyUp -= EditorKeyUp;
            ed.TextChanged -= EditorChanged;
            ed.Leave -= EditorLeave;
            if (ed is ComboBox cb) cb.SelectionChangeCommitted -= EditorChanged;
            bool hadFocus = ed.ContainsFocus;
            Controls.Remove(ed);
            if (ed != Cols.Items.FirstOrDefault(c => c.Editor == ed)?.Editor) ed.Dispose();
            if (hadFocus) Focus();
            Invalidate();
        }

        private void EditorChanged(object sender, EventArgs e) => ChangeEdit?.Invoke(this, EventArgs.Empty);

        private void EditorLeave(object sender, EventArgs e)
        {
            if (_editor != null && !_editCommitting && IsHandleCreated) BeginInvoke((MethodInvoker)(() => { if (_editor == sender) EndEditing(false); }));
        }

        private void EditorKeyPress(object sender, KeyPressEventArgs e)
        {
            var ke = new KeyPressEditEventArgs(_editRow, _editCol, e.KeyChar);
            KeyPressEdit?.Invoke(this, ke);
            e.Handled = ke.Handled;
        }

        private void EditorKeyUp(object sender, KeyEventArgs e) => KeyUpEdit?.Invoke(this, new KeyEditEventArgs(_editRow, _editCol, e.KeyData));

        private void EditorKeyDown(object sender, KeyEventArgs e)
        {
            var ke = new KeyEditEventArgs(_editRow, _editCol, e.KeyData);
            KeyDownEdit?.Invoke(this, ke);
            if (ke.Handled || ke.SuppressKeyPress) { e.Handled = true; e.SuppressKeyPress = ke.SuppressKeyPress; return; }
            switch (e.KeyCode)
            {
                case Keys.Escape:
                    EndEditing(true); e.Handled = e.SuppressKeyPress = true; break;
                case Keys.Enter:
                    if (EndEditing(false)) KeyAction(KeyActionEnter, false);
                    e.Handled = e.SuppressKeyPress = true; break;
                case Keys.Tab:
                    if (EndEditing(false)) KeyAction(KeyActionTab, e.Shift);
                    e.Handled = e.SuppressKeyPress = true; break;
                case Keys.Up:
                case Keys.Down:
                    if (sender is ComboBox) break;
                    if (EndEditing(false)) MoveTo(e.KeyCode == Keys.Up ? PrevRow(_row) : NextRow(_row), _col, false);
                    e.Handled = true; break;
            }
        }

        /// <summary>True when the cell's value suits its column's data type.</summary>
        public bool IsCellValid(int row, int col)
        {
            var v = GetData(row, col);
            var t = Cols[col].DataType;
            if (v == null || t == null) return true;
            var map = Cols[col].DataMap;
            if (map != null && !map.Contains(v)) return false;
            return TryConvert(v, t, out _);
        }

        #endregion
    }
}
