/*
 * Arranges child cells in rows and columns, with a Spacing gap between and around them. Measure
 * sizes the columns first, then the rows at those widths, and either equalizes or scales each to
 * the space available. It then positions rows and columns, sets the grid's own size, arranges each
 * cell over any row and column span, and hides cells covered by spans. Paint measures on demand
 * and draws only rows that cross the clip, using a binary search that relies on row positions and
 * maxSpan from the last Measure. Reading the indexer appends rows and columns as needed.
 */
using System.Collections;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace Controls.Framework
{
    internal class Grid : LayoutElement
    {
        protected RowCollection rows;
        protected ColumnCollection columns;
        protected int spacing;
        /// <summary>
        /// Both are set during Measure: hasSpans lets UpdateSpannedCells skip span handling, and
        /// maxSpan is how many rows FindFirstRow backs up so that a spanning cell starting above
        /// the clip still paints.
        /// </summary>
        protected int maxSpan;
        protected bool hasSpans;
        protected bool autoSize;
        protected bool fillAvailable;
        /// <summary>
        /// Creates the requested number of empty rows and columns; the row collection is also
        /// assigned to items, the base element's child list, while columns are kept only in their
        /// own collection.
        /// </summary>
        public Grid(Container container, int rowCount, int columnCount) : base()
        {
            this.Style = container;
            rows = new RowCollection(this);
            columns = new ColumnCollection(this);
            int row = 0;
            while (row < rowCount)
            {
                rows.AddNewRow();
                row++;
            }
            int column = 0;
            while (column < columnCount)
            {
                columns.AddNewColumn();
                column++;
            }
            items = rows;
        }

        public Grid(Container container) : this(container, 0, 0)
        {
        }

        public Grid(int rowCount, int columnCount) : this(null, rowCount, columnCount)
        {
        }

        public Grid() : this(null, 0, 0)
        {
        }

        public RowCollection Rows
        {
            get
            {
                return rows;
            }
        }

        public ColumnCollection Columns
        {
            get
            {
                return columns;
            }
        }

        /// <summary>
        /// Reading grows the grid: missing rows and columns are appended first, so grid[2, 1] on an
        /// empty grid adds three rows and two columns. The layout methods read only indices already
        /// inside the grid, so they never grow it.
        /// </summary>
        public CellRange this[int row, int column]
        {
            get
            {
                while (row >= Rows.Count)
                {
                    Rows.AddNewRow();
                }
                while (column >= Columns.Count)
                {
                    Columns.AddNewColumn();
                }
                return new CellRange(this, row, column);
            }
        }

        public int Spacing
        {
            get
            {
                return spacing;
            }
            set
            {
                // An equal value changes nothing; any change forces a new layout because the gap
                // enters every position computation.
                if (value != spacing)
                {
                    spacing = value;
                    InvalidateLayout();
                }
            }
        }

        public bool FillAvailable
        {
            get
            {
                return fillAvailable;
            }
            set
            {
                // Decides whether MeasureColumns finishes with EqualizeColumns (true) or
                // ScaleColumns (false).
                if (fillAvailable != value)
                {
                    fillAvailable = value;
                    InvalidateLayout();
                }
            }
        }

        public bool AutoSize
        {
            get
            {
                return autoSize;
            }
            set
            {
                // Decides whether MeasureRows finishes with EqualizeRows (true) or ScaleRows
                // (false).
                if (autoSize != value)
                {
                    autoSize = value;
                    InvalidateLayout();
                }
            }
        }

        /// <summary>
        /// Runs only when the layout is stale. Columns are measured before rows because wrapping
        /// cells need their final column widths to report a height, and ArrangeItems must run
        /// before the size and per-cell steps, which read the row and column bounds it sets.
        /// </summary>
        public override void Measure(Graphics graphics)
        {
            if (NeedsLayout)
            {
                MeasureColumns(graphics);
                MeasureRows(graphics);
                ArrangeItems();
                // The size runs from the content origin to the last row's bottom and right edges,
                // plus one trailing Spacing gap, and is passed through Style.GetOuterBounds;
                // content Y 10, last row bottom 110 and spacing 4 give a height of 104.
                Rectangle bounds = ContentBounds;
                bounds.Size = Size.Empty;
                if (Rows.Count > 0)
                {
                    Rectangle lastRow = Rows.Last.Bounds;
                    bounds.Height = lastRow.Bottom - bounds.Y + Spacing;
                }
                if (Columns.Count > 0 && Rows.Count > 0)
                {
                    Rectangle lastRowBounds = Rows.Last.Bounds;
                    // The last row's right edge is the last column's right edge, because
                    // ArrangeItems gives every row that width.
                    bounds.Width = lastRowBounds.Right - bounds.X + Spacing;
                }
                bounds = Style.GetOuterBounds(bounds);
                base.SetSize(bounds.Size);
                hasSpans = false;
                maxSpan = 1;
                for (int rowIndex = 0; rowIndex < Rows.Count; rowIndex++)
                {
                    Row row = Rows[rowIndex];
                    // -1 clears a height override left by the previous pass before spanning cells
                    // in this row raise it again.
                    row.Height = -1;
                    for (int columnIndex = 0; columnIndex < row.Items.Count; columnIndex++)
                    {
                        Cell cell = row.Items[columnIndex];
                        if (cell != null)
                        {
                            Column column = Columns[columnIndex];
                            // Cell positions are relative to their row; Row.Paint adds the row's
                            // on-screen location when drawing.
                            cell.Location = new Point(column.Left, 0);
                            Rectangle cellBounds = new Rectangle(column.Left, 0, column.ActualWidth, row.ActualHeight);
                            int rowSpan = row.GetSpan(columnIndex, true);
                            if (rowSpan > 1)
                            {
                                // The span is clamped to the last row: rowIndex 1 with a span of 3
                                // in a three-row grid ends at row 2, and the cell height runs from
                                // this row's top to that row's bottom. Row.Height keeps that
                                // taller extent so Row.Paint does not clip the cell.
                                int lastSpannedRow = System.Math.Min(rowIndex + rowSpan - 1, Rows.Count - 1);
                                Rectangle spannedBounds = Rows[lastSpannedRow].Bounds;
                                cellBounds.Height = spannedBounds.Bottom - row.Top;
                                hasSpans = true;
                                maxSpan = System.Math.Max(maxSpan, rowSpan);
                                row.Height = System.Math.Max(row.Height, cellBounds.Height);
                            }
                            int columnSpan = row.GetSpan(columnIndex, false);
                            if (columnSpan > 1)
                            {
                                // A column span is clamped the same way, and the width runs from
                                // this column's left edge to the right edge of the last spanned
                                // column.
                                int lastSpannedColumn = System.Math.Min(columnIndex + columnSpan - 1, Columns.Count - 1);
                                cellBounds.Width = Columns[lastSpannedColumn].Bounds.Right - column.Left;
                                hasSpans = true;
                            }
                            cell.Arrange(graphics, cellBounds);
                        }
                    }
                    row.NeedsLayout = false;
                }
                // Covered cells are hidden only after all cells are arranged, and NeedsLayout is
                // cleared last so that Paint does not measure again.
                UpdateSpannedCells();
                NeedsLayout = false;
            }
        }

        /// <summary>
        /// Nothing is drawn for empty, invisible or fully clipped bounds. A stale layout is
        /// measured first because the row search below depends on it, and the background is painted
        /// even when the content is hidden.
        /// </summary>
        public override void Paint(Graphics graphics, Rectangle bounds)
        {
            if (bounds.Width <= 0 || bounds.Height <= 0 || !Visible || !graphics.IsVisible(bounds))
            {
                return;
            }
            if (NeedsLayout)
            {
                Measure(graphics);
            }
            PaintBackground(graphics, bounds);
            if (!IsContentVisible)
            {
                return ;
            }
            Rectangle content = Style.GetContentBounds(bounds);
            if (!graphics.IsVisible(content))
            {
                return;
            }
            // Rows above the clip are skipped by a binary search on row tops, taken relative to
            // the grid, and the loop stops at the first visible row whose top lies past the clip
            // bottom.
            Rectangle clip = Rectangle.Ceiling(graphics.ClipBounds);
            int firstRow = FindFirstRow(clip.Top - bounds.Y);
            int rowIndex;
            for (rowIndex = firstRow; rowIndex < Rows.Count; rowIndex++)
            {
                Row row = Rows[rowIndex];
                if (row.Visible)
                {
                    Rectangle rowBounds = row.Bounds;
                    // Row bounds are relative to the grid; offsetting them by bounds.Location and
                    // intersecting with the content area gives the rectangle passed to the row.
                    rowBounds.Offset(bounds.Location);
                    rowBounds.Intersect(content);
                    if (rowBounds.Top > clip.Bottom)
                    {
                        break;
                    }
                    row.Paint(graphics, rowBounds);
                }
            }
        }

        /// <summary>
        /// MemberwiseClone shares the rows and columns collections, so the clone gets new
        /// collections that it owns, filled with clones of each row and column. items is pointed at
        /// the clone's own rows, and parent is cleared so the clone starts detached.
        /// </summary>
        public override Cell Clone()
        {
            Grid clone = (Grid)MemberwiseClone();
            clone.parent = null;
            clone.rows = new RowCollection(clone);
            clone.items = clone.rows;
            foreach (Row row in Rows)
            {
                clone.rows.Add(row.Clone());
            }
            clone.columns = new ColumnCollection(clone);
            foreach (Column column in Columns)
            {
                clone.columns.Add(column.Clone());
            }
            return clone;
        }

        /// <summary>
        /// A row can hold fewer cells than the grid has columns; an index past its cells yields
        /// null instead of reading out of range.
        /// </summary>
        private Cell GetCell(int rowIndex, int columnIndex)
        {
            Row row = Rows[rowIndex];
            if (columnIndex >= row.Items.Count)
            {
                return null;
            }
            return row.Items[columnIndex];
        }

        /// <summary>
        /// Every non-null cell is first made visible, so cells no longer covered after a span
        /// shrinks show again. Then, only if Measure saw a span, every cell inside a span's area
        /// except its top-left cell is hidden. MeasureColumns and MeasureRows run before this, so
        /// they see the visibility left by the previous pass.
        /// </summary>
        private void UpdateSpannedCells()
        {
            for (int rowIndex = 0; rowIndex < Rows.Count; rowIndex++)
            {
                IEnumerator enumerator = Rows[rowIndex].Items.GetEnumerator();
                while (enumerator.MoveNext())
                {
                    Cell cell = (Cell)enumerator.Current;
                    if (cell != null)
                    {
                        cell.SetVisible(true);
                    }
                }
            }
            if (!hasSpans)
            {
                return;
            }
            int spanRow;
            for (spanRow = 0; spanRow < Rows.Count; spanRow++)
            {
                Row row = Rows[spanRow];
                if (row.HasSpans)
                {
                    int spanColumn;
                    for (spanColumn = 0; spanColumn < Columns.Count; spanColumn++)
                    {
                        int rowSpan = row.GetSpan(spanColumn, true);
                        int columnSpan = row.GetSpan(spanColumn, false);
                        if (rowSpan > 1 || columnSpan > 1)
                        {
                            // Clamping keeps a span inside the grid, and a span that still covers
                            // only its own cell after clamping hides nothing; the inner loop also
                            // stops at the end of shorter rows.
                            int lastRow = System.Math.Min(spanRow + rowSpan - 1, Rows.Count - 1);
                            int lastColumn = System.Math.Min(spanColumn + columnSpan - 1, Columns.Count - 1);
                            if (lastRow > spanRow || lastColumn > spanColumn)
                            {
                                int coveredRow;
                                for (coveredRow = spanRow; coveredRow <= lastRow; coveredRow++)
                                {
                                    ItemCollection cells = Rows[coveredRow].Items;
                                    int coveredColumn;
                                    for (coveredColumn = spanColumn; coveredColumn <= lastColumn && coveredColumn < cells.Count; coveredColumn++)
                                    {
                                        if (spanRow != coveredRow || spanColumn != coveredColumn)
                                        {
                                            Cell covered = cells[coveredColumn];
                                            if (covered != null)
                                            {
                                                covered.SetVisible(false);
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
        }

        private void MeasureColumns(Graphics graphics)
        {
            foreach (Row row in Rows)
            {
                if (row.Visible && row.IsAutoSized)
                {
                    row.SetWidth(-1);
                }
            }
            bool measured = false;
            // Each visible auto-width column takes the largest share among its visible cells,
            // where a cell spanning several columns contributes its width divided by its span: a
            // 120-pixel cell spanning two columns asks for 60. Auto-width cells are measured first
            // so that ActualWidth is current.
            for (int columnIndex = 0; columnIndex < Columns.Count; columnIndex++)
            {
                Column column = Columns[columnIndex];
                if (column.Visible && column.AutoWidth)
                {
                    int width = 0;
                    for (int rowIndex = 0; rowIndex < Rows.Count; rowIndex++)
                    {
                        CellRange range = this[rowIndex, columnIndex];
                        Cell cell = range.Cell;
                        if (cell != null && cell.Visible)
                        {
                            if (cell.AutoWidth)
                            {
                                cell.Measure(graphics);
                            }
                            width = System.Math.Max(width, cell.ActualWidth / range.ColumnSpan);
                        }
                    }
                    column.SetActualWidth(width);
                    measured = true;
                }
            }
            // The fit step runs only when at least one column was measured, which also guarantees
            // that Columns.Count is positive for the division in ScaleColumns.
            if (measured)
            {
                if (FillAvailable)
                {
                    EqualizeColumns();
                }
                else
                {
                    ScaleColumns();
                }
            }
        }

        /// <summary>
        /// In an auto-width grid, every visible auto column is widened to the widest one. Otherwise
        /// the content width, less (visible columns + 1) gaps and the fixed columns, is split
        /// evenly: width 400, spacing 5 and three visible columns with one fixed at 100 leave 400 -
        /// 20 - 100 = 280, so the two auto columns get 140 each. With no auto columns nothing
        /// changes.
        /// </summary>
        private void EqualizeColumns()
        {
            if (AutoWidth)
            {
                int maxWidth = 0;
                IEnumerator widest = Columns.GetEnumerator();
                while (widest.MoveNext())
                {
                    Column column = (Column)widest.Current;
                    if (column.Visible && column.AutoWidth && column.ActualWidth > maxWidth)
                    {
                        maxWidth = column.ActualWidth;
                    }
                }
                IEnumerator apply = Columns.GetEnumerator();
                while (apply.MoveNext())
                {
                    Column column = (Column)apply.Current;
                    if (column.Visible && column.AutoWidth)
                    {
                        column.SetWidth(maxWidth);
                    }
                }
            }
            else
            {
                int visibleCount = 0;
                IEnumerator counter = Columns.GetEnumerator();
                while (counter.MoveNext())
                {
                    Column column = (Column)counter.Current;
                    if (column.Visible)
                    {
                        visibleCount++;
                    }
                }
                int autoCount = visibleCount;
                int available = ContentBounds.Width;
                available -= (visibleCount + 1) * Spacing;
                IEnumerator fixedColumns = Columns.GetEnumerator();
                while (fixedColumns.MoveNext())
                {
                    Column column = (Column)fixedColumns.Current;
                    if (column.Visible && !column.AutoWidth)
                    {
                        available -= column.ActualWidth;
                        autoCount--;
                    }
                }
                if (autoCount > 0)
                {
                    available /= autoCount;
                    IEnumerator apply = Columns.GetEnumerator();
                    while (apply.MoveNext())
                    {
                        Column column = (Column)apply.Current;
                        if (column.Visible && column.AutoWidth)
                        {
                            column.SetWidth(available);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// For an auto-width grid with a parent, the room is the parent's content width less the
        /// gaps and the style's horizontal margins. Auto columns at or above the average share are
        /// shrunk, never grown, so that they fit beside the rest: room 300 and columns 200, 150 and
        /// 50 give an average of 100, wide 350, narrow 50 and scale 250/350, giving widths 142 and
        /// 107. A grid that is not auto-width scales every visible auto column up or down to fill
        /// its content width less the gaps and fixed columns.
        /// </summary>
        private void ScaleColumns()
        {
            if (AutoWidth)
            {
                if (Parent != null)
                {
                    int available = Parent.ContentBounds.Width;
                    available -= (Columns.Count + 1) * Spacing;
                    available -= Style.Margins.Horizontal;
                    int average = available / Columns.Count;
                    int wideWidth = 0;
                    int narrowWidth = 0;
                    IEnumerator sum = Columns.GetEnumerator();
                    while (sum.MoveNext())
                    {
                        Column column = (Column)sum.Current;
                        if (column.Visible)
                        {
                            if (column.AutoWidth && column.ActualWidth >= average)
                            {
                                wideWidth += column.ActualWidth;
                            }
                            else
                            {
                                narrowWidth += column.ActualWidth;
                            }
                        }
                    }
                    if (available > 0 && wideWidth > 0)
                    {
                        float scale = (float)(available - narrowWidth) / (float)wideWidth;
                        if (scale < 1f)
                        {
                            IEnumerator apply = Columns.GetEnumerator();
                            while (apply.MoveNext())
                            {
                                Column column = (Column)apply.Current;
                                if (column.Visible && column.AutoWidth && column.ActualWidth >= average)
                                {
                                    column.SetActualWidth((int)(column.ActualWidth * scale));
                                }
                            }
                        }
                    }
                }
            }
            else
            {
                int available = ContentBounds.Width;
                available -= (Columns.Count + 1) * Spacing;
                int autoWidth = 0;
                int fixedWidth = 0;
                IEnumerator sum = Columns.GetEnumerator();
                while (sum.MoveNext())
                {
                    Column column = (Column)sum.Current;
                    if (column.Visible)
                    {
                        if (column.AutoWidth)
                        {
                            autoWidth += column.ActualWidth;
                        }
                        else
                        {
                            fixedWidth += column.ActualWidth;
                        }
                    }
                }
                // Nothing changes when no room remains or no auto column has any width, which also
                // avoids dividing by zero.
                if (available > 0 && autoWidth > 0)
                {
                    float scale = (float)(available - fixedWidth) / (float)autoWidth;
                    IEnumerator apply = Columns.GetEnumerator();
                    while (apply.MoveNext())
                    {
                        Column column = (Column)apply.Current;
                        if (column.Visible && column.AutoWidth)
                        {
                            column.SetActualWidth((int)(column.ActualWidth * scale));
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Each visible auto-height row takes the tallest share among its visible cells in visible
        /// columns, dividing each cell's height by its row span, so a 90-pixel cell spanning three
        /// rows asks for 30.
        /// </summary>
        private void MeasureRows(Graphics graphics)
        {
            bool measured = false;
            for (int rowIndex = 0; rowIndex < Rows.Count; rowIndex++)
            {
                Row row = Rows[rowIndex];
                if (row.Visible && row.AutoHeight)
                {
                    int height = 0;
                    for (int columnIndex = 0; columnIndex < Columns.Count; columnIndex++)
                    {
                        CellRange range = this[rowIndex, columnIndex];
                        Cell cell = range.Cell;
                        if (cell != null && cell.Visible && Columns[columnIndex].Visible)
                        {
                            // An auto-height cell is measured at the combined width of the columns
                            // it spans, clamped to the grid. Its previous width and AutoWidth flag
                            // are put back afterwards, so this pass only updates its height.
                            int width = Columns[columnIndex].ActualWidth;
                            if (cell.AutoHeight && width > 0)
                            {
                                int spanned = 0;
                                for (spanned = columnIndex + 1; spanned < columnIndex + range.ColumnSpan && spanned < Columns.Count; spanned++)
                                {
                                    width += Columns[spanned].ActualWidth;
                                }
                                bool autoWidth = cell.AutoWidth;
                                int oldWidth = cell.ActualWidth;
                                cell.SetWidth(width);
                                cell.Measure(graphics);
                                cell.SetWidth(oldWidth);
                                cell.SetProperty(Cell.CellProperty.AutoWidth, autoWidth);
                            }
                            height = System.Math.Max(height, cell.ActualHeight / range.RowSpan);
                        }
                    }
                    row.SetActualHeight(height);
                    measured = true;
                }
            }
            // As with columns, the fit step runs only if some row was measured.
            if (measured)
            {
                if (AutoSize)
                {
                    EqualizeRows();
                }
                else
                {
                    ScaleRows();
                }
            }
        }

        /// <summary>
        /// Mirrors EqualizeColumns for heights: an auto-height grid gives every visible auto row
        /// the tallest height, and otherwise the content height, less the gaps and fixed rows, is
        /// split evenly among the auto rows.
        /// </summary>
        private void EqualizeRows()
        {
            if (AutoHeight)
            {
                int maxHeight = 0;
                IEnumerator tallest = Rows.GetEnumerator();
                while (tallest.MoveNext())
                {
                    Row row = (Row)tallest.Current;
                    if (row.Visible && row.AutoHeight && row.ActualHeight > maxHeight)
                    {
                        maxHeight = row.ActualHeight;
                    }
                }
                IEnumerator apply = Rows.GetEnumerator();
                while (apply.MoveNext())
                {
                    Row row = (Row)apply.Current;
                    if (row.Visible && row.AutoHeight)
                    {
                        row.SetHeight(maxHeight);
                    }
                }
            }
            else
            {
                int visibleCount = 0;
                IEnumerator counter = Rows.GetEnumerator();
                while (counter.MoveNext())
                {
                    Row row = (Row)counter.Current;
                    if (row.Visible)
                    {
                        visibleCount++;
                    }
                }
                int autoCount = visibleCount;
                int available = ContentBounds.Height;
                available -= (visibleCount + 1) * Spacing;
                IEnumerator fixedRows = Rows.GetEnumerator();
                while (fixedRows.MoveNext())
                {
                    Row row = (Row)fixedRows.Current;
                    if (row.Visible && !row.AutoHeight)
                    {
                        available -= row.ActualHeight;
                        autoCount--;
                    }
                }
                if (autoCount > 0)
                {
                    available /= autoCount;
                    IEnumerator apply = Rows.GetEnumerator();
                    while (apply.MoveNext())
                    {
                        Row row = (Row)apply.Current;
                        if (row.Visible && row.AutoHeight)
                        {
                            row.SetHeight(available);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Only a grid whose height is not automatic scales its rows. Auto rows are scaled up or
        /// down by (available - fixed) / auto total: room 300, one fixed 60-pixel row and two auto
        /// rows of 80 give a scale of 1.5, so each auto row becomes 120 and the total fills 300.
        /// </summary>
        private void ScaleRows()
        {
            if (!AutoHeight)
            {
                int available = ContentBounds.Height;
                available -= (Rows.Count + 1) * Spacing;
                int autoHeight = 0;
                int fixedHeight = 0;
                IEnumerator sum = Rows.GetEnumerator();
                while (sum.MoveNext())
                {
                    Row row = (Row)sum.Current;
                    if (row.Visible)
                    {
                        if (row.AutoHeight)
                        {
                            autoHeight += row.ActualHeight;
                        }
                        else
                        {
                            fixedHeight += row.ActualHeight;
                        }
                    }
                }
                if (available > 0 && autoHeight > 0)
                {
                    float scale = (float)(available - fixedHeight) / (float)autoHeight;
                    IEnumerator apply = Rows.GetEnumerator();
                    while (apply.MoveNext())
                    {
                        Row row = (Row)apply.Current;
                        if (row.Visible && row.AutoHeight)
                        {
                            row.SetActualHeight((int)(row.ActualHeight * scale));
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Columns are placed from x = 0 with a Spacing gap before each one. Hidden columns still
        /// get a location and a gap but add no width. Spacing 4 and widths 50 and 60 put the
        /// columns at 4 and 58 with a right edge of 118, which becomes every row's width. Rows
        /// start at the content origin, each after a gap, and advance by their height only when
        /// visible.
        /// </summary>
        private void ArrangeItems()
        {
            int gap = Spacing;
            Point location = Point.Empty;
            foreach (Column column in Columns)
            {
                location.Offset(gap, 0);
                column.Location = location;
                if (column.Visible)
                {
                    location.Offset(column.ActualWidth, 0);
                }
            }
            Rectangle content = ContentBounds;
            location = content.Location;
            int rowWidth = Columns.Count > 0 ? Columns.Last.Bounds.Right : 0;
            foreach (Row row in Rows)
            {
                location.Offset(0, gap);
                row.Location = location;
                row.SetActualWidth(rowWidth);
                if (row.Visible)
                {
                    location.Offset(0, row.ActualHeight);
                }
            }
        }

        /// <summary>
        /// Binary search for the row containing y, an offset from the grid top, narrowing low and
        /// high until they are adjacent and returning low. Ten rows with tops 0, 20, ..., 180 and y
        /// = 65 narrow to low 3, the row starting at 60.
        /// </summary>
        private int FindFirstRow(int y)
        {
            int low = 0;
            int high = Rows.Count - 1;
            // With no rows there is nothing to search, so index 0 is returned.
            if (Rows.Count == 0)
            {
                return 0;
            }
            do
            {
                int middle = (low + high) / 2;
                int top = Rows[middle].Top;
                if (top < y)
                {
                    low = middle;
                }
                else
                {
                    high = middle;
                }
            }
            while (high - low > 1);
            // After a pass with row spans, the result moves back by maxSpan rows, floored at 0, so
            // a spanning cell that starts above the clip is still painted.
            if (maxSpan > 1)
            {
                low -= maxSpan;
                if (low < 0)
                {
                    low = 0;
                }
            }
            return low;
        }
    }
}
