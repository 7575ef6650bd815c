namespace Controls.Framework
{
    /// <summary>
    /// TextCell continued: horizontal alignment of one line of items, which AlignLines calls for
    /// each line that is not left (Near) aligned.
    /// </summary>
    internal partial class TextCell
    {
        /// <summary>
        /// Moves the count items from start within bounds: Center and Far shift the line by half or
        /// all of the free width; Justify spreads the free width over the gaps between items.
        /// </summary>
        private void AlignLine(System.Drawing.Rectangle bounds, TextAlignMode alignment, int start, int count)
        {
            if (count <= 0)
            {
                return;
            }
            int right = Items[start + count - 1].Bounds.Right;
            int extra = bounds.Right - right;
            if (extra <= 0)
            {
                return;
            }
            switch (alignment)
            {
                case TextAlignMode.Center:
                    for (int index = start; index < start + count; index++)
                    {
                        Items[index].Offset(extra / 2, 0);
                    }
                    break;
                case TextAlignMode.Far:
                    for (int index = start; index < start + count; index++)
                    {
                        Items[index].Offset(extra, 0);
                    }
                    break;
                case TextAlignMode.Justify:
                    if (count > 1)
                    {
                        for (int index = start + 1; index < start + count; index++)
                        {
                            Items[index].Offset(extra * (index - start) / (count - 1), 0);
                        }
                    }
                    break;
            }
        }
    }
}
