// Stand-in for the C1.Win.C1SplitContainer surface that 015's C1SplitContainer hands its layout,
// painting and mouse work to (its "controller"). Written from what C1SplitContainer.cs and
// C1SplitterPanel.cs call and keep (Dock, SizeRatio, KeepRelativeSize, Width/Height, MinWidth/
// MinHeight, Resizable, Collapsible, caption, header colours, LastFullSize): panels are docked in
// collection order to a side of the room that is left, each followed by a splitter; the last
// visible panel fills what remains. A relatively sized panel takes SizeRatio percent of the room
// it is given (less its splitter); dragging a splitter resizes the panel, clicking the handle of a
// collapsible panel collapses or expands it.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Controls.Framework;

namespace C1.Win.C1SplitContainer
{
    internal class SplitSurface : SurfaceElement
    {
        private readonly C1SplitContainer _owner;
        private readonly Dictionary<C1SplitterPanel, Rectangle> _splitters = new Dictionary<C1SplitterPanel, Rectangle>();
        private readonly Dictionary<C1SplitterPanel, Rectangle> _headers = new Dictionary<C1SplitterPanel, Rectangle>();
        private readonly Dictionary<C1SplitterPanel, Rectangle> _rooms = new Dictionary<C1SplitterPanel, Rectangle>();
        private readonly HashSet<C1SplitterPanel> _collapsed = new HashSet<C1SplitterPanel>();
        private bool _layoutValid;
        private C1SplitterPanel _drag;
        private Point _dragStart;
        private int _dragSize;

        internal SplitSurface(C1SplitContainer owner) { _owner = owner; }

        internal ContentBounds ContentSize { get; } = new ContentBounds();

        internal void InvalidateLayout() => _layoutValid = false;
        internal void InvalidateStyle() { }
        internal void OnControlEnabled(bool enabled) { foreach (C1SplitterPanel p in _owner.Panels) p.Enabled = enabled; }

        internal void UpdateSize(Size size)
        {
            ContentSize.Update(size.Width, size.Height);
            Layout();
        }

        internal void ApplyStyle(Graphics g) => _owner.Invalidate();

        private int HandleLength => _owner.EnlargeCollapsingHandle ? 40 : 24;

        /// <summary>Places every panel.</summary>
        private void Layout()
        {
            _splitters.Clear();
            _headers.Clear();
            _rooms.Clear();
            var room = _owner.ClientRectangle;
            int bw = _owner.BorderWidth;
            if (bw > 0) room.Inflate(-bw, -bw);
            // before the container is shown no panel reports Visible, so all are placed then
            var visible = _owner.Panels.Cast<C1SplitterPanel>().Where(p => p.Visible || !_owner.Visible).ToList();
            int sw = _owner.SplitterWidth;
            for (int i = 0; i < visible.Count; i++)
            {
                var p = visible[i];
                Rectangle rc, split = Rectangle.Empty;
                bool last = i == visible.Count - 1;
                if (last)
                {
                    rc = room;
                }
                else if (p.LeftRightDocked)
                {
                    int full = Math.Max(0, room.Width - sw);
                    p.LastFullSize = full;
                    int w = _collapsed.Contains(p) ? 0 : Math.Min(full, Math.Max(0, p.Width));
                    bool left = p.EffectiveDock == PanelDockStyle.Left;
                    rc = new Rectangle(left ? room.Left : room.Right - w, room.Top, w, room.Height);
                    split = new Rectangle(left ? rc.Right : rc.Left - sw, room.Top, sw, room.Height);
                    room = left ? Rectangle.FromLTRB(split.Right, room.Top, room.Right, room.Bottom)
                                : Rectangle.FromLTRB(room.Left, room.Top, split.Left, room.Bottom);
                }
                else
                {
                    int full = Math.Max(0, room.Height - sw);
                    p.LastFullSize = full;
                    int h = _collapsed.Contains(p) ? 0 : Math.Min(full, Math.Max(0, p.Height));
                    bool top = p.EffectiveDock == PanelDockStyle.Top;
                    rc = new Rectangle(room.Left, top ? room.Top : room.Bottom - h, room.Width, h);
                    split = new Rectangle(room.Left, top ? rc.Bottom : rc.Top - sw, room.Width, sw);
                    room = top ? Rectangle.FromLTRB(room.Left, split.Bottom, room.Right, room.Bottom)
                               : Rectangle.FromLTRB(room.Left, room.Top, room.Right, split.Top);
                }
                if (!split.IsEmpty) _splitters[p] = split;
                _rooms[p] = rc;
                var body = rc;
                if (p.HasCaption && rc.Height > 0 && rc.Width > 0)
                {
                    int hh = Math.Min(rc.Height, _owner.HeaderHeight);
                    _headers[p] = new Rectangle(rc.Left, rc.Top, rc.Width, hh);
                    body = Rectangle.FromLTRB(rc.Left, rc.Top + hh, rc.Right, rc.Bottom);
                }
                ((Control)p).SetBounds(body.X, body.Y, Math.Max(0, body.Width), Math.Max(0, body.Height));
            }
            _layoutValid = true;
            _owner.Invalidate();
        }

        public override void Paint(Graphics g, Rectangle clip)
        {
            if (!_layoutValid) Layout();
            foreach (var kv in _splitters)
            {
                var p = kv.Key;
                var e = new DrawSplitterEventArgs(g, kv.Value);
                p.RaiseDrawSplitter(e);
                if (e.Handled) continue;
                using (var b = new SolidBrush(_owner.SplitterColor)) g.FillRectangle(b, kv.Value);
                if (p.Collapsible) DrawHandle(g, p, kv.Value);
            }
            foreach (var kv in _headers)
            {
                var p = kv.Key;
                var e = new DrawHeaderEventArgs(g, kv.Value);
                p.RaiseDrawHeader(e);
                if (e.Handled) continue;
                var back = p.GetEffectiveHeaderBackColor();
                using (var b = new SolidBrush(back.IsEmpty ? SystemColors.Control : back)) g.FillRectangle(b, kv.Value);
                var fore = p.GetEffectiveHeaderForeColor();
                var text = Rectangle.FromLTRB(kv.Value.Left + _owner.HeaderTextOffset, kv.Value.Top, kv.Value.Right - _owner.HeaderTextOffset, kv.Value.Bottom);
                var flags = TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis | TextFormatFlags.SingleLine |
                            (p.HeaderTextAlign == PanelTextAlign.Center ? TextFormatFlags.HorizontalCenter : p.HeaderTextAlign == PanelTextAlign.Right ? TextFormatFlags.Right : TextFormatFlags.Left);
                using (var f = _owner.BoldHeaderFont ? new Font(_owner.Font, FontStyle.Bold) : (Font)_owner.Font.Clone())
                    TextRenderer.DrawText(g, p.Text, f, text, fore.IsEmpty ? _owner.ForeColor : fore, flags);
                if (_owner.LineBelowHeader)
                {
                    int lw = _owner.HeaderLineWidth > 0 ? _owner.HeaderLineWidth : _owner.FixedLineWidth;
                    using (var b = new SolidBrush(p.GetEffectiveHeaderLineColor()))
                        g.FillRectangle(b, kv.Value.Left, kv.Value.Bottom - lw, kv.Value.Width, lw);
                }
            }
            if (_owner.BorderWidth > 0)
                using (var pen = new Pen(_owner.BorderColor.IsEmpty ? _owner.FixedLineColor : _owner.BorderColor, _owner.BorderWidth))
                    g.DrawRectangle(pen, Rectangle.Inflate(_owner.ClientRectangle, -(_owner.BorderWidth + 1) / 2, -(_owner.BorderWidth + 1) / 2));
        }

        private Rectangle HandleRect(C1SplitterPanel p, Rectangle split)
        {
            int len = Math.Min(HandleLength, p.LeftRightDocked ? split.Height : split.Width);
            return p.LeftRightDocked
                ? new Rectangle(split.Left, split.Top + (split.Height - len) / 2, split.Width, len)
                : new Rectangle(split.Left + (split.Width - len) / 2, split.Top, len, split.Height);
        }

        private void DrawHandle(Graphics g, C1SplitterPanel p, Rectangle split)
        {
            var h = HandleRect(p, split);
            using (var b = new SolidBrush(_owner.CollapsingAreaColor)) g.FillRectangle(b, h);
            bool collapsed = _collapsed.Contains(p);
            Image img;
            switch (p.EffectiveDock)
            {
                case PanelDockStyle.Left: img = collapsed ? _owner.LeftCollapsed : _owner.LeftExpanded; break;
                case PanelDockStyle.Right: img = collapsed ? _owner.RightCollapsed : _owner.RightExpanded; break;
                case PanelDockStyle.Top: img = collapsed ? _owner.TopCollapsed : _owner.TopExpanded; break;
                default: img = collapsed ? _owner.BottomCollapsed : _owner.BottomExpanded; break;
            }
            if (img != null) g.DrawImage(img, h.Left + (h.Width - img.Width) / 2, h.Top + (h.Height - img.Height) / 2, img.Width, img.Height);
        }

        private C1SplitterPanel SplitterAt(Point pt) => _splitters.FirstOrDefault(kv => kv.Value.Contains(pt)).Key;

        public override void OnMouseDown(MouseEventArgs e)
        {
            if (e.Button != MouseButtons.Left) return;
            var p = SplitterAt(e.Location);
            if (p != null)
            {
                if (p.Collapsible && HandleRect(p, _splitters[p]).Contains(e.Location))
                {
                    if (!_collapsed.Remove(p)) _collapsed.Add(p);
                    Layout();
                    return;
                }
                if (p.Resizable && !_collapsed.Contains(p))
                {
                    _drag = p;
                    _dragStart = e.Location;
                    _dragSize = p.LeftRightDocked ? _rooms[p].Width : _rooms[p].Height;
                    _owner.Capture = true;
                }
                return;
            }
            var h = _headers.FirstOrDefault(kv => kv.Value.Contains(e.Location)).Key;
            h?.RaiseHeaderClick();
        }

        public override void OnMouseDoubleClick(MouseEventArgs e)
        {
            var h = _headers.FirstOrDefault(kv => kv.Value.Contains(e.Location)).Key;
            h?.RaiseHeaderDoubleClick();
        }

        public override void OnMouseMove(MouseEventArgs e)
        {
            if (_drag != null)
            {
                int delta;
                switch (_drag.EffectiveDock)
                {
                    case PanelDockStyle.Left: delta = e.X - _dragStart.X; break;
                    case PanelDockStyle.Right: delta = _dragStart.X - e.X; break;
                    case PanelDockStyle.Top: delta = e.Y - _dragStart.Y; break;
                    default: delta = _dragStart.Y - e.Y; break;
                }
                int size = Math.Max(0, Math.Min(_drag.LastFullSize, _dragSize + delta));
                if (_drag.LeftRightDocked) _drag.Width = size; else _drag.Height = size;
                return;
            }
            var p = SplitterAt(e.Location);
            Cursor c = Cursors.Default;
            if (p != null && p.Resizable && _owner.UseSizingCursor && !(p.Collapsible && HandleRect(p, _splitters[p]).Contains(e.Location)))
                c = p.LeftRightDocked ? Cursors.VSplit : Cursors.HSplit;
            else if (p != null && p.Collapsible) c = Cursors.Hand;
            if (_owner.Cursor != c) _owner.Cursor = c;
        }

        public override void OnMouseUp(MouseEventArgs e)
        {
            if (_drag == null) return;
            _drag = null;
            _owner.Capture = false;
        }

        public override void OnMouseLeave()
        {
            if (_drag == null && _owner.Cursor != Cursors.Default) _owner.Cursor = Cursors.Default;
        }

        public override string GetToolTip(Point pt)
        {
            var p = SplitterAt(pt);
            if (p == null || !p.Collapsible || !HandleRect(p, _splitters[p]).Contains(pt)) return null;
            bool collapsed = _collapsed.Contains(p);
            string own = collapsed ? p.CollapsedToolTip : p.CollapsingToolTip;
            return string.IsNullOrEmpty(own) ? (collapsed ? _owner.CollapsedToolTip : _owner.CollapsingToolTip) : own;
        }
    }
}
