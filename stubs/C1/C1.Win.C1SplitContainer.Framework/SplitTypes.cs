// Stand-in for the C1.Win.C1SplitContainer support types that 015's copy names but does not hold:
// the enums (PanelDockStyle, PanelTextAlign, ChangeKind, VisualStyle), the defaults (DefaultColors,
// DefaultTexts), ScUtil's image helpers, the DrawHeader/DrawSplitter event arguments, the panel
// collection, and "n", the panel's size helper. Written from what C1SplitContainer.cs and
// C1SplitterPanel.cs call.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.Windows.Forms;

namespace C1.Win.C1SplitContainer
{
    public enum PanelDockStyle { Left, Top, Right, Bottom }

    public enum PanelTextAlign { Left, Center, Right }

    public enum VisualStyle { Custom, System, Office2007Blue, Office2007Silver, Office2007Black, Office2010Blue, Office2010Silver, Office2010Black }

    /// <summary>Which setting of the container changed (handed to panels and nested containers).</summary>
    [Flags]
    public enum ChangeKind
    {
        None = 0,
        BackColor = 1 << 0, ForeColor = 1 << 1, Font = 1 << 2, BorderColor = 1 << 3,
        FixedLineColor = 1 << 4, FixedLineWidth = 1 << 5, CollapsingAreaColor = 1 << 6, CollapsingCueColor = 1 << 7,
        CollapsedToolTip = 1 << 8, CollapsingToolTip = 1 << 9, EnlargeCollapsingHandle = 1 << 10,
        HeaderBackColor = 1 << 11, HeaderForeColor = 1 << 12, HeaderHeight = 1 << 13, HeaderLineWidth = 1 << 14,
        HeaderTextOffset = 1 << 15, BoldHeaderFont = 1 << 16, LineBelowHeader = 1 << 17,
        SplitterColor = 1 << 18, SplitterMovingColor = 1 << 19, SplitterMovingOpacity = 1 << 20, SplitterWidth = 1 << 21,
        ToolTipGradient = 1 << 22, UseSizingCursor = 1 << 23, InnerVisualStyle = 1 << 24,
        All = (1 << 25) - 1
    }

    internal static class DefaultColors
    {
        internal static readonly Color DefaultCollapsingAreaColor = Color.FromArgb(225, 228, 232);
        internal static readonly Color DefaultSplitterColor = SystemColors.Control;
        internal static readonly Color DefaultSplitterMovingColor = Color.Black;
        internal static readonly Color DefaultFixedLineColor = Color.FromArgb(160, 160, 160);

        // Arrow strips of four frames (collapsed, expanded, expanded, collapsed) drawn in the two
        // marker colours ScUtil.Replace2Colors swaps for the line and cue colours.
        internal static Image LeftCollapsedV => ArrowStrip(true, 9);
        internal static Image LeftCollapsedVSmall => ArrowStrip(true, 5);
        internal static Image TopCollapsedH => ArrowStrip(false, 9);
        internal static Image TopCollapsedHSmall => ArrowStrip(false, 5);

        internal static readonly Color Marker1 = Color.FromArgb(255, 0, 0, 1);
        internal static readonly Color Marker2 = Color.FromArgb(255, 0, 0, 2);

        private static Image ArrowStrip(bool vertical, int size)
        {
            // vertical: frames side by side, each an arrow pointing right/left; horizontal: frames stacked, down/up
            int frame = size + 2, len = size * 3;
            var bmp = vertical ? new Bitmap(frame * 4, len) : new Bitmap(len, frame * 4);
            using (var g = Graphics.FromImage(bmp))
            using (var line = new SolidBrush(Marker1))
            using (var cue = new SolidBrush(Marker2))
            {
                for (int i = 0; i < 4; i++)
                {
                    bool pointsForward = i == 0 || i == 2; // right/down for frames 0 and 2
                    PointF[] tri;
                    if (vertical)
                    {
                        float x0 = i * frame + 1, y0 = len / 2f - size / 2f;
                        tri = pointsForward
                            ? new[] { new PointF(x0, y0), new PointF(x0 + size / 2f + 1, y0 + size / 2f), new PointF(x0, y0 + size) }
                            : new[] { new PointF(x0 + size / 2f + 1, y0), new PointF(x0, y0 + size / 2f), new PointF(x0 + size / 2f + 1, y0 + size) };
                    }
                    else
                    {
                        float y0 = i * frame + 1, x0 = len / 2f - size / 2f;
                        tri = pointsForward
                            ? new[] { new PointF(x0, y0), new PointF(x0 + size, y0), new PointF(x0 + size / 2f, y0 + size / 2f + 1) }
                            : new[] { new PointF(x0, y0 + size / 2f + 1), new PointF(x0 + size, y0 + size / 2f + 1), new PointF(x0 + size / 2f, y0) };
                    }
                    g.FillPolygon(i % 3 == 0 ? cue : line, tri);
                }
            }
            return bmp;
        }
    }

    internal static class DefaultTexts
    {
        internal const string PanelCollapsedToolTip = "Click to expand";
        internal const string PanelCollapsingToolTip = "Click to collapse";
    }

    internal static class ScUtil
    {
        /// <summary>The screen's DPI, as AutoScaleDimensions.</summary>
        internal static SizeF DpiScaleDimensions
        {
            get
            {
                using (var g = Graphics.FromHwnd(IntPtr.Zero)) return new SizeF(g.DpiX, g.DpiY);
            }
        }

        /// <summary>A copy of the image with the two marker colours replaced.</summary>
        internal static Image Replace2Colors(Image image, Color color1, Color color2)
        {
            var src = (Bitmap)image;
            var bmp = new Bitmap(src.Width, src.Height);
            for (int y = 0; y < src.Height; y++)
                for (int x = 0; x < src.Width; x++)
                {
                    var c = src.GetPixel(x, y);
                    if (c.A == 0) continue;
                    var to = c.B == DefaultColors.Marker2.B ? color2 : color1;
                    bmp.SetPixel(x, y, Color.FromArgb(c.A, to.R, to.G, to.B));
                }
            image.Dispose();
            return bmp;
        }

        /// <summary>Frame index of count frames laid side by side.</summary>
        internal static Image ExtractImageH(Image strip, int index, int count)
        {
            int w = strip.Width / count;
            return ((Bitmap)strip).Clone(new Rectangle(index * w, 0, w, strip.Height), PixelFormat.Format32bppArgb);
        }

        /// <summary>Frame index of count frames stacked top to bottom.</summary>
        internal static Image ExtractImageV(Image strip, int index, int count)
        {
            int h = strip.Height / count;
            return ((Bitmap)strip).Clone(new Rectangle(0, index * h, strip.Width, h), PixelFormat.Format32bppArgb);
        }
    }

    public class DrawHeaderEventArgs : EventArgs
    {
        public DrawHeaderEventArgs(Graphics graphics, Rectangle bounds) { Graphics = graphics; Bounds = bounds; }
        public Graphics Graphics { get; }
        public Rectangle Bounds { get; }
        /// <summary>Set when the handler drew the header itself.</summary>
        public bool Handled { get; set; }
    }

    public class DrawSplitterEventArgs : EventArgs
    {
        public DrawSplitterEventArgs(Graphics graphics, Rectangle bounds) { Graphics = graphics; Bounds = bounds; }
        public Graphics Graphics { get; }
        public Rectangle Bounds { get; }
        public bool Handled { get; set; }
    }

    public delegate void DrawHeaderEventHandler(object sender, DrawHeaderEventArgs e);
    public delegate void DrawSplitterEventHandler(object sender, DrawSplitterEventArgs e);

    /// <summary>The panels of a C1SplitContainer, in docking order.</summary>
    public class PanelCollection : IList
    {
        private readonly C1SplitContainer _owner;
        private readonly List<C1SplitterPanel> _items = new List<C1SplitterPanel>();

        public PanelCollection(C1SplitContainer owner) { _owner = owner; }

        public int Count => _items.Count;
        public C1SplitterPanel this[int index] => _items[index];

        public void Add(C1SplitterPanel panel) => Insert(_items.Count, panel);

        public void AddRange(C1SplitterPanel[] panels) { foreach (var p in panels) Add(p); }

        public void Insert(int index, C1SplitterPanel panel)
        {
            if (panel == null || _items.Contains(panel)) return;
            _items.Insert(index, panel);
            panel.AttachToContainer(_owner);
            if (!_owner.Initializing) _owner.RefreshLayout();
        }

        public void Remove(C1SplitterPanel panel)
        {
            if (!_items.Remove(panel)) return;
            if (panel.Parent == _owner) _owner.Controls.Remove(panel);
            if (!_owner.Initializing && !_owner.IsDisposed) _owner.RefreshLayout();
        }

        public void RemoveAt(int index) => Remove(_items[index]);

        public bool Contains(C1SplitterPanel panel) => _items.Contains(panel);
        public int IndexOf(C1SplitterPanel panel) => _items.IndexOf(panel);

        /// <summary>Removes every panel; with dispose the panels are disposed too.</summary>
        public void Clear(bool dispose)
        {
            var all = _items.ToArray();
            _items.Clear();
            foreach (var p in all)
            {
                if (dispose) p.Dispose();
                else if (p.Parent == _owner) _owner.Controls.Remove(p);
            }
        }

        public void Clear() => Clear(false);

        public IEnumerator GetEnumerator() => _items.ToArray().GetEnumerator();

        object IList.this[int index] { get => _items[index]; set => throw new NotSupportedException(); }
        int IList.Add(object value) { Add((C1SplitterPanel)value); return _items.Count - 1; }
        bool IList.Contains(object value) => value is C1SplitterPanel p && Contains(p);
        int IList.IndexOf(object value) => value is C1SplitterPanel p ? IndexOf(p) : -1;
        void IList.Insert(int index, object value) => Insert(index, (C1SplitterPanel)value);
        void IList.Remove(object value) => Remove(value as C1SplitterPanel);
        bool IList.IsReadOnly => false;
        bool IList.IsFixedSize => false;
        void ICollection.CopyTo(Array array, int index) => ((ICollection)_items).CopyTo(array, index);
        object ICollection.SyncRoot => this;
        bool ICollection.IsSynchronized => false;
    }

    /// <summary>
    /// The panel's size helper: the size a relatively sized panel takes, its SizeRatio percent of
    /// the room the layout last gave it (LastFullSize), not below its minimum.
    /// </summary>
    internal class n
    {
        private readonly C1SplitterPanel _panel;
        internal n(C1SplitterPanel panel) { _panel = panel; }

        internal int GetOptimalHeight() =>
            Math.Max(_panel.MinHeight, (int)Math.Round(_panel.SizeRatio * _panel.LastFullSize * 0.01));

        internal int GetOptimalWidth() =>
            Math.Max(_panel.MinWidth, (int)Math.Round(_panel.SizeRatio * _panel.LastFullSize * 0.01));
    }
}
