// Stand-in for the cell layout part of the ComponentOne element framework that 015's
// Controls/Framework sources (Grid, Row, TextCell, ImageCell, the scroll bar's thumb) build on:
// Cell, ValueCell, LayoutElement with its ItemCollection, Column, CellRange, CellSpan, the style
// Container and TextFragment. Written from what those sources call. A cell has bounds relative
// to its parent, a style that gives its margins, colours and font, and measures, arranges and
// paints itself; a layout element holds cells as items.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Controls.Framework
{
    /// <summary>The look of a cell: margins, colours, font, text layout.</summary>
    public class Container
    {
        internal static readonly Container Default = new Container();

        public Padding Margins { get; set; } = Padding.Empty;
        public Padding Padding { get; set; } = Padding.Empty;
        public Color BackColor { get; set; } = Color.Empty;
        public Color ForeColor { get; set; } = SystemColors.ControlText;
        public Font Font { get; set; }
        public bool WordWrap { get; set; } = true;
        public int Indent { get; set; }
        public TextAlignMode HorizontalAlignment { get; set; } = TextAlignMode.Near;
        public TextAlignMode VerticalAlignment { get; set; } = TextAlignMode.Near;

        /// <summary>The inside of bounds: less margins and padding.</summary>
        public Rectangle GetContentBounds(Rectangle bounds) =>
            new Rectangle(bounds.Left + Margins.Left + Padding.Left, bounds.Top + Margins.Top + Padding.Top,
                Math.Max(0, bounds.Width - Margins.Horizontal - Padding.Horizontal), Math.Max(0, bounds.Height - Margins.Vertical - Padding.Vertical));

        /// <summary>The outside of a content rectangle: plus margins and padding.</summary>
        public Rectangle GetOuterBounds(Rectangle content) =>
            new Rectangle(content.Left - Margins.Left - Padding.Left, content.Top - Margins.Top - Padding.Top,
                content.Width + Margins.Horizontal + Padding.Horizontal, content.Height + Margins.Vertical + Padding.Vertical);

        internal Font FontOr(Font fallback) => Font ?? fallback ?? Control.DefaultFont;
    }

    public struct CellSpan
    {
        public int Rows;
        public int Columns;
    }

    /// <summary>A cell: a rectangle (relative to its parent) that measures and paints itself.</summary>
    public class Cell : SurfaceElement
    {
        private Container _style;
        protected internal LayoutElement parent;
        private bool _needsLayout = true;

        public Container Style { get => _style ?? Container.Default; set { _style = value; InvalidateLayout(); } }
        public LayoutElement Parent => parent;

        public int ActualWidth => Bounds.Width;
        public int ActualHeight => Bounds.Height;
        public bool AutoWidth => GetProperty(CellProperty.AutoWidth);
        public bool AutoHeight => GetProperty(CellProperty.AutoHeight);
        public bool IsAutoSized => AutoWidth || AutoHeight;

        public bool NeedsLayout { get => _needsLayout; set => _needsLayout = value; }

        public override void InvalidateLayout()
        {
            for (Cell c = this; c != null; c = c.parent) c._needsLayout = true;
            Invalidate(false);
        }

        /// <summary>Sets a fixed width; -1 makes the width automatic again.</summary>
        public void SetWidth(int width)
        {
            SetProperty(CellProperty.AutoWidth, width < 0);
            if (width >= 0) SetActualWidth(width);
            InvalidateLayout();
        }

        public void SetHeight(int height)
        {
            SetProperty(CellProperty.AutoHeight, height < 0);
            if (height >= 0) SetActualHeight(height);
            InvalidateLayout();
        }

        public void SetActualWidth(int width) => Bounds = new Rectangle(Bounds.Location, new Size(Math.Max(0, width), Bounds.Height));
        public void SetActualHeight(int height) => Bounds = new Rectangle(Bounds.Location, new Size(Bounds.Width, Math.Max(0, height)));
        public void SetActualSize(Size size) => Bounds = new Rectangle(Bounds.Location, size);

        /// <summary>The inside of the cell, in its own coordinates.</summary>
        public Rectangle ContentBounds => Style.GetContentBounds(new Rectangle(Point.Empty, Bounds.Size));

        public bool IsContentVisible => Visible && ActualWidth > 0 && ActualHeight > 0;

        /// <summary>The part below the text baseline (0 for most cells).</summary>
        public virtual int Descent => 0;

        public void Offset(int dx, int dy) => Location = new Point(Location.X + dx, Location.Y + dy);

        public virtual void Measure(Graphics graphics) { NeedsLayout = false; }

        /// <summary>Places the cell in bounds and lays it out there.</summary>
        public virtual void Arrange(Graphics graphics, Rectangle bounds)
        {
            Location = bounds.Location;
            if (AutoWidth || AutoHeight) Measure(graphics);
            SetActualSize(bounds.Size);
            NeedsLayout = false;
        }

        public void PaintBackground(Graphics graphics, Rectangle bounds)
        {
            if (!Style.BackColor.IsEmpty)
                using (var b = new SolidBrush(Style.BackColor)) graphics.FillRectangle(b, bounds);
        }

        public override void Paint(Graphics graphics, Rectangle bounds)
        {
            if (!Visible) return;
            PaintBackground(graphics, bounds);
            Render(graphics, bounds);
        }

        public new virtual Cell Clone()
        {
            var c = (Cell)MemberwiseClone();
            c.parent = null;
            c._parentElement = null;
            return c;
        }
    }

    /// <summary>A cell that shows a value (an image is drawn, other values as text).</summary>
    public class ValueCell : Cell
    {
        public bool StretchImage { get; set; }

        public virtual object GetValue() => null;

        public override void Measure(Graphics graphics)
        {
            if (GetValue() is Image img && IsAutoSized)
                SetActualSize(Style.GetOuterBounds(new Rectangle(Point.Empty, img.Size)).Size);
            NeedsLayout = false;
        }

        public override void Render(Graphics g, Rectangle clipRect)
        {
            base.Render(g, clipRect);
            var v = GetValue();
            var content = Style.GetContentBounds(clipRect);
            if (v is Image img)
            {
                if (StretchImage) g.DrawImage(img, content);
                else g.DrawImage(img, content.Left, content.Top, img.Width, img.Height);
            }
            else if (v != null)
                TextRenderer.DrawText(g, Convert.ToString(v), Style.FontOr(View?.Font), content, Style.ForeColor, TextFormatFlags.NoPrefix);
        }
    }

    /// <summary>A cell whose items are cells laid out inside it.</summary>
    public class LayoutElement : Cell
    {
        protected ItemCollection items;

        public ItemCollection Items => items ?? (items = new ItemCollection(this));

        public override void Render(Graphics g, Rectangle clipRect)
        {
            foreach (Cell c in Items)
            {
                if (c == null || !c.Visible) continue;
                var b = c.Bounds;
                b.Offset(clipRect.Location);
                c.Paint(g, b);
            }
        }
    }

    /// <summary>The items of a layout element.</summary>
    public class ItemCollection : IEnumerable
    {
        private readonly List<Cell> _items = new List<Cell>();

        public ItemCollection(LayoutElement owner) { OwnerElement = owner; }

        public LayoutElement OwnerElement { get; }
        public int Count => _items.Count;
        public Cell Last => _items.Count == 0 ? null : _items[_items.Count - 1];

        public Cell this[int index]
        {
            get => _items[index];
            set
            {
                _items[index] = value;
                if (value != null) { value.parent = OwnerElement; value._parentElement = OwnerElement; }
                OwnerElement.InvalidateLayout();
            }
        }

        public int Add(Cell cell)
        {
            if (cell != null) { cell.parent = OwnerElement; cell._parentElement = OwnerElement; }
            _items.Add(cell);
            OwnerElement.InvalidateLayout();
            return _items.Count - 1;
        }

        /// <summary>Moves every item by dx, dy.</summary>
        public void Offset(int dx, int dy) { foreach (var c in _items) c?.Offset(dx, dy); }

        public IEnumerator GetEnumerator() => _items.GetEnumerator();
    }

    /// <summary>A grid column: its left edge and width.</summary>
    public class Column : Cell
    {
        public Column() { }
        public new Column Clone() => (Column)base.Clone();
    }

    /// <summary>A word (or other run of text) inside a text cell.</summary>
    public class TextFragment : Cell
    {
        private readonly string _text;
        private int _descent;

        public TextFragment(Container container, string text)
        {
            Style = container;
            _text = text ?? "";
            if (_text.EndsWith("\n")) Flags |= CellFlags.BreakAfter;
        }

        public string Text => _text;
        public override int Descent => _descent;

        public override void Measure(Graphics graphics)
        {
            var font = Style.FontOr(View?.Font);
            var size = TextRenderer.MeasureText(graphics, _text.TrimEnd('\n'), font, new Size(int.MaxValue, int.MaxValue), TextFormatFlags.NoPadding | TextFormatFlags.NoPrefix);
            var ff = font.FontFamily;
            _descent = (int)Math.Ceiling(font.Size * ff.GetCellDescent(font.Style) / ff.GetEmHeight(font.Style));
            SetActualSize(size);
            NeedsLayout = false;
        }

        public override void Render(Graphics g, Rectangle clipRect) =>
            TextRenderer.DrawText(g, _text.TrimEnd('\n'), Style.FontOr(View?.Font), clipRect.Location, Style.ForeColor, TextFormatFlags.NoPadding | TextFormatFlags.NoPrefix);
    }
}

namespace Controls.Framework
{
    /// <summary>A cell of a grid, addressed by row and column, with its spans.</summary>
    internal class CellRange
    {
        private readonly Row _row;
        private readonly int _column;

        public CellRange(Row row, int column) { _row = row; _column = column; }
        public CellRange(Grid grid, int row, int column) : this(grid.Rows[row], column) { }

        /// <summary>The cell there, or null where the row has no cell for the column.</summary>
        public Cell Cell => _column < _row.Items.Count ? _row.Items[_column] : null;
        public int RowSpan => _row.GetSpan(_column, true);
        public int ColumnSpan => _row.GetSpan(_column, false);
    }
}
