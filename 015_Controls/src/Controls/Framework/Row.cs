/*
 * Represents one grid row whose items are its cells, indexed by column, plus an optional list of
 * per-column span records that Grid reads during layout and painting. Grid.Measure sets Height
 * when a row-spanning cell reaches below the row, and Paint then extends its content area to that
 * height. Index is cached and recomputed for all sibling rows at once when it is stale.
 */
using System.Collections;
using System.Drawing;

namespace Controls.Framework
{
    internal class Row : LayoutElement
    {
        private int index;
        private int height;
        private ArrayList spans;
        public Row() : base()
        {
        }

        public Grid Grid
        {
            get
            {
                return (Grid)Parent;
            }
        }

        public CellRange this[int column]
        {
            get
            {
                return new CellRange(this, column);
            }
        }

        public int Index
        {
            get
            {
                ItemCollection siblings = Parent.Items;
                // The cached index is used only if it is in range and still points at this row;
                // otherwise every sibling is renumbered in one pass, so their later lookups are
                // cheap too.
                if (index < 0 || index >= siblings.Count || siblings[index] != this)
                {
                    int position = 0;
                    IEnumerator enumerator = siblings.GetEnumerator();
                    while (enumerator.MoveNext())
                    {
                        Row row = (Row)enumerator.Current;
                        row.index = position++;
                    }
                }
                return index;
            }
        }

        /// <summary>
        /// -1 means no override; Grid.Measure resets it to -1 and then raises it to the height of
        /// the tallest row-spanning cell in this row.
        /// </summary>
        internal int Height
        {
            get
            {
                return height;
            }
            set
            {
                height = value;
            }
        }

        internal bool HasSpans
        {
            get
            {
                return spans != null && spans.Count > 0;
            }
        }

        /// <summary>
        /// A column with no record, or with a record value below 1, reports a span of 1.
        /// </summary>
        internal int GetSpan(int column, bool rows)
        {
            if (spans == null || column >= spans.Count)
            {
                return 1;
            }
            CellSpan span = (CellSpan)spans[column];
            int value = rows ? span.Rows : span.Columns;
            return System.Math.Max(1, value);
        }

        internal void SetSpan(int column, bool rows, int value)
        {
            if (spans == null)
            {
                spans = new ArrayList();
            }
            // The list is padded with default records so that the column index is valid; the
            // changed record is written back into the list and the layout is invalidated.
            while (column >= spans.Count)
            {
                spans.Add(new CellSpan());
            }
            CellSpan span = (CellSpan)spans[column];
            if (rows)
            {
                span.Rows = value;
            }
            else
            {
                span.Columns = value;
            }
            spans[column] = span;
            InvalidateLayout();
        }

        public override void Paint(Graphics graphics, Rectangle bounds)
        {
            Rectangle content = Style.GetContentBounds(bounds);
            if (Height > -1)
            {
                content.Height = Height;
            }
            if (!graphics.IsVisible(content))
            {
                return;
            }
            PaintBackground(graphics, bounds);
            // Only columns present in both the grid and this row are painted, and hidden cells and
            // cells in hidden columns are skipped.
            int count = System.Math.Min(Grid.Columns.Count, Items.Count);
            for (int column = 0; column < count; column++)
            {
                Cell cell = Items[column];
                if (cell != null && cell.Visible && Grid.Columns[column].Visible)
                {
                    Rectangle cellBounds = cell.Bounds;
                    cellBounds.Offset(bounds.Location);
                    cellBounds.Intersect(content);
                    if (graphics.IsVisible(cellBounds))
                    {
                        cell.Paint(graphics, cellBounds);
                    }
                }
            }
        }
    }
}
