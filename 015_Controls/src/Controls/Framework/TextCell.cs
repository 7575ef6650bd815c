/*
 * Lays out a run of text as inline fragments. Text is split into parts at break positions, each
 * part becomes a TextFragment item, and Measure flows the items into lines, wrapping when the
 * style asks for it. After the flow, AlignLines applies horizontal alignment to each line, lines
 * up baselines within each line, and shifts lines for vertical alignment. The break tests, line
 * separation and part creation are virtual and can be overridden.
 */
using System.Collections;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace Controls.Framework
{
    internal partial class TextCell : LayoutElement
    {
        /// <summary>
        /// This is the width sentinel for unconstrained layout; Measure uses the same literal both
        /// to start an auto-width cell and to detect afterwards that no real width was given.
        /// </summary>
        internal const int UnlimitedWidth = 1000000;
        public TextCell(Container container, string text) : base()
        {
            this.Style = container;
            SetText(text);
        }

        public TextCell(Container container) : this(container, null)
        {
        }

        public TextCell(string text) : this(null, text)
        {
        }

        public TextCell() : this(null, null)
        {
        }

        public void SetText(string text)
        {
            AddTextParts(text, null);
        }

        /// <summary>
        /// Splits the text into parts that end just after each break position, keeping the break
        /// character with the part before it: "ab cd" gives "ab " and "cd", and "ab " gives only
        /// "ab ". Null or empty text adds nothing, and existing items are not cleared, so repeated
        /// calls append.
        /// </summary>
        public void AddTextParts(string text, Container container)
        {
            if (text == null || text.Length == 0)
            {
                return;
            }
            int start = 0;
            while (true)
            {
                int end = FindBreak(text, start);
                if (end < 0)
                {
                    if (start >= text.Length)
                    {
                        break;
                    }
                    AddPart(container, text.Substring(start));
                    return;
                }
                AddPart(container, text.Substring(start, end - start + 1));
                start = end + 1;
            }
        }

        protected virtual void AddPart(Container container, string text)
        {
            Items.Add(new TextFragment(container, text));
        }

        /// <summary>
        /// Returns the first position at or after start where a break may follow, or -1 if there is
        /// none. A break follows any break character, or a position next to a wide character,
        /// unless the current character may not end a line or the next may not start one. The last
        /// character sees '\0' as its next character, which never blocks a break.
        /// </summary>
        private int FindBreak(string text, int start)
        {
            int position = start;
            while (position < text.Length)
            {
                char current = text[position];
                char next = position < text.Length - 1 ? text[position + 1] : '\0';
                if (breakChars.IndexOf(current) > -1 || ((this.IsWideChar(current) || this.IsWideChar(next)) && noBreakAfter.IndexOf(current) <= -1 && (next <= '\0' || noBreakBefore.IndexOf(next) <= -1)))
                {
                    return position;
                }
                position++;
            }
            return -1;
        }

        /// <summary>
        /// Returns true for characters inside any of five fixed code ranges and false for all
        /// others.
        /// </summary>
        private bool IsWideChar(char value)
        {
            if ((value < 11904 || value > 55295) && (value < 63744 || value > 64255) && (value < 65072 || value > 65103) && (value < 65280 || value > 65519) && (value < 4352 || value > 4607))
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// A cell flagged BreakBefore always starts a new line; with word wrap on, so does a cell
        /// whose right edge would pass the content right edge. Measure asks only once the line
        /// already holds a cell, so a cell that is too wide still gets a line of its own.
        /// </summary>
        protected virtual bool ShouldBreak(Cell cell, int x, int right)
        {
            if ((cell.Flags & Cell.CellFlags.BreakBefore) != 0)
            {
                return true;
            }
            if (Style.WordWrap && x + cell.ActualWidth > right)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// A true result makes Measure start a new line before the next visible cell.
        /// </summary>
        protected virtual bool IsJoinedToNext(Cell cell)
        {
            return ((cell.Flags & Cell.CellFlags.BreakAfter) != 0);
        }

        /// <summary>
        /// Extra vertical gap between lines, zero here; Measure adds it whenever a new line starts.
        /// </summary>
        protected virtual int GetSeparation(Cell previous, Cell next)
        {
            return 0;
        }

        public override void Measure(Graphics graphics)
        {
            if (NeedsLayout)
            {
                // An auto-width cell lays out against its parent's content width when the parent
                // has a positive width other than the sentinel. Otherwise it uses the sentinel,
                // which later lets the width shrink to the widest line.
                if (AutoWidth)
                {
                    int width = 1000000;
                    if (Parent != null && Parent.ActualWidth != 1000000)
                    {
                        Rectangle parentBounds = Parent.ContentBounds;
                        if (parentBounds.Width > 0)
                        {
                            width = Parent.ContentBounds.Width;
                        }
                    }
                    SetActualWidth(width);
                }
                Rectangle bounds = ContentBounds;
                Point location = bounds.Location;
                // The indent moves only the first line; every wrapped line restarts at
                // bounds.Left.
                location.X += Style.Indent;
                int cellsInLine = 0;
                int x = location.X;
                int maxRight = 0;
                int ascent = 0;
                int descent = 0;
                Size size = new Size(bounds.Width, 0);
                ArrayList lineStarts = new ArrayList();
                lineStarts.Add(0);
                Cell previous = null;
                bool forceBreak = false;
                for (int index = 0; index < Items.Count; index++)
                {
                    Cell cell = Items[index];
                    if (cell.Visible)
                    {
                        if (cell.NeedsLayout)
                        {
                            // Children are measured before the break test because that test reads
                            // their widths.
                            cell.Measure(graphics);
                        }
                        if (forceBreak || (cellsInLine > 0 && this.ShouldBreak(cell, x, bounds.Right)))
                        {
                            location.X = bounds.Left;
                            // A new line starts below the previous line's ascent plus descent,
                            // plus any separation, and lineStarts records the item index where
                            // each line begins.
                            location.Y += ascent + descent;
                            if (lineStarts.Count > 0)
                            {
                                previous = Items[index - 1];
                            }
                            location.Y += this.GetSeparation(previous, cell);
                            cellsInLine = 0;
                            x = location.X;
                            ascent = descent = 0;
                            lineStarts.Add(index);
                        }
                        cellsInLine++;
                        cell.Location = location;
                        x += cell.ActualWidth;
                        maxRight = System.Math.Max(maxRight, x);
                        int cellDescent = cell.Descent;
                        // Ascent and descent are tracked separately, so a line is as tall as its
                        // largest ascent plus its deepest descent even when these come from
                        // different cells: heights 20 with descent 4 and 14 with descent 6 give a
                        // 22-pixel line.
                        ascent = System.Math.Max(ascent, cell.ActualHeight - cellDescent);
                        descent = System.Math.Max(descent, cellDescent);
                        location.Offset(cell.ActualWidth, 0);
                        forceBreak = this.IsJoinedToNext(cell);
                    }
                }
                // The width shrinks to the widest line only when it was never constrained; the
                // height runs from the content top to the bottom of the last line.
                if (ActualWidth == 1000000)
                {
                    size.Width = maxRight - bounds.X;
                }
                size.Height = location.Y + ascent + descent - bounds.Y;
                base.SetActualSize(size);
                AlignLines(lineStarts);
                NeedsLayout = false;
            }
        }

        /// <summary>
        /// Justify skips the last line and any line ending with a BreakAfter cell, while the other
        /// non-near alignments handle every line. Baselines are aligned on each line before the
        /// lines are moved vertically.
        /// </summary>
        private void AlignLines(ArrayList lineStarts)
        {
            Rectangle bounds = ContentBounds;
            Container style = Style;
            if (style.HorizontalAlignment != 0 && style.HorizontalAlignment != TextAlignMode.Near)
            {
                int lineCount = style.HorizontalAlignment == TextAlignMode.Justify ? lineStarts.Count - 1 : lineStarts.Count;
                for (int line = 0; line < lineCount; line++)
                {
                    int start = (int)lineStarts[line];
                    int end = line + 1 < lineStarts.Count ? (int)lineStarts[line + 1] : Items.Count;
                    if (style.HorizontalAlignment != TextAlignMode.Justify || (Items[end - 1].Flags & Cell.CellFlags.BreakAfter) == 0)
                    {
                        AlignLine(bounds, style.HorizontalAlignment, start, end - start);
                    }
                }
            }
            for (int line = 0; line < lineStarts.Count; line++)
            {
                int start = (int)lineStarts[line];
                int end = line + 1 < lineStarts.Count ? (int)lineStarts[line + 1] : Items.Count;
                AlignBaselines(start, end - start);
            }
            if (style.VerticalAlignment != 0 && style.VerticalAlignment != TextAlignMode.Near)
            {
                AlignVertically(bounds, style.VerticalAlignment, lineStarts);
            }
        }

        /// <summary>
        /// Each cell moves down by the line's largest ascent minus its own, so ascents of 16 and 8
        /// move the second cell down by 8 and their baselines meet.
        /// </summary>
        private void AlignBaselines(int start, int count)
        {
            int maxAscent = 0;
            for (int index = start; index < start + count; index++)
            {
                Cell cell = Items[index];
                maxAscent = System.Math.Max(maxAscent, cell.ActualHeight - cell.Descent);
            }
            for (int index = start; index < start + count; index++)
            {
                Cell cell = Items[index];
                int ascent = cell.ActualHeight - cell.Descent;
                cell.Offset(0, maxAscent - ascent);
            }
        }

        /// <summary>
        /// The leftover space is the content bottom minus the lowest cell of the last line, and if
        /// there is none nothing moves. Far shifts all items down by it, Center by half of it, and
        /// Justify spreads the lines so that line i moves extra * i / (n - 1): extra 30 over four
        /// lines gives 0, 10, 20 and 30. A single line is not moved.
        /// </summary>
        private void AlignVertically(Rectangle bounds, TextAlignMode alignment, ArrayList lineStarts)
        {
            if (alignment == 0 || alignment == TextAlignMode.Near)
            {
                return;
            }
            int bottom = 0;
            for (int index = (int)lineStarts[lineStarts.Count - 1]; index < Items.Count; index++)
            {
                bottom = System.Math.Max(bottom, Items[index].Bounds.Bottom);
            }
            int extra = bounds.Bottom - bottom;
            if (extra <= 0)
            {
                return;
            }
            switch (alignment)
            {
                case TextAlignMode.Far:
                    {
                        Items.Offset(0, extra);
                        return;
                    }
                case TextAlignMode.Center:
                    {
                        Items.Offset(0, extra / 2);
                        return;
                    }
                case TextAlignMode.Justify:
                    {
                        for (int line = 0; line < lineStarts.Count; line++)
                        {
                            int start = (int)lineStarts[line];
                            int end = line + 1 < lineStarts.Count ? (int)lineStarts[line + 1] : Items.Count;
                            for (int index = start; index < end; index++)
                            {
                                Cell cell = Items[index];
                                cell.Offset(0, lineStarts.Count > 1 ? extra * line / (lineStarts.Count - 1) : 0);
                            }
                        }
                        return;
                    }
            }
        }
        /// <summary>
        /// FindBreak always allows a break after any of these characters.
        /// </summary>
        private static string breakChars = " -\n";
        /// <summary>
        /// FindBreak does not break before any of these characters when applying the wide-character
        /// rule.
        /// </summary>
        private static string noBreakBefore = "!%),.:;>?]}¢¨°·ˇˉ―‖’”„‟†‡›℃∶、。〃〆〈《「『〕〗〞︵︹︽︿﹃﹘﹚﹜！＂％＇），．：；？］｀｜｝～·–— ’”•‥„‧ †╴ 、。〆〈《「『〕〞︰︱︲︳︵︷︹︻︽︿﹁﹃﹏﹐﹑﹒\uFE53﹔﹕﹖﹘﹚﹜！），．：；？］｜｝､)]｝〕〉》」』】〙〗〟’”｠»ヽヾーァィゥェォッャュョヮヵヶぁぃぅぇぉっゃゅょゎゕゖㇰㇱㇲㇳㇴㇵㇶㇷㇸㇹㇺㇻㇼㇽㇾㇿ々〻‐゠–〜 ?!‼⁇⁈⁉・、:;,。.!%),.:;?]}¢°’”†‡℃〆〈《「『〕！％），．：；？］｝";
        /// <summary>
        /// FindBreak does not break after any of these characters when applying the wide-character
        /// rule.
        /// </summary>
        private static string noBreakAfter = "$(*,£¥·‘“〈《「『【〔〖〝﹗﹙﹛＄（．［｛￡￥([{£¥‘“‵々〇〉》」〔〝︴︶︸︺︼︾﹀﹂﹗﹙﹛（｛([｛〔〈《「『【〘〖〝‘“｟«—…‥〳〴〵漢字$([\\{£¥‘“々〇〉》」〔＄（［｛｠￥￦ #";
    }
}
