/*
 * Implements a scroll bar as a LayoutPanel of five child elements in a fixed order: decrement
 * arrow, decrement track, thumb, increment track, increment arrow. Each child's index equals its
 * ScrollPart value. Value always stays clamped to Minimum..Maximum, and each change invalidates
 * layout. LayoutParts then calls GetTrackSizes, which splits the bar's length among the parts and
 * stores the ranges that clicks and drags use. Arrow and track clicks go to ScrollForPart, and
 * thumb mouse handlers call BeginThumbDrag and DragThumb, so a drag relies on a layout having run.
 * Parts without a background image are painted by the parent, through visual styles or
 * ControlPaint.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Windows.Forms.VisualStyles;

namespace Controls.Framework
{
    #region class ScrollBar
    internal class ScrollBar : LayoutPanel
    {
        int _minimum;
        int _maximum;
        int _value;
        /// <summary>
        /// -1 in either change field means the step is derived from the page size in ScrollForPart.
        /// </summary>
        int _smallChg;
        int _largeChg;
        /// <summary>
        /// Bar length in pixels from the last GetTrackSizes call; it doubles as the default large
        /// change.
        /// </summary>
        int _pageSize;
        /// <summary>
        /// Pixel and value spans from the last layout; DragThumb divides one by the other to turn
        /// mouse movement into value.
        /// </summary>
        int _pixelRange;
        int _valueRange;
        bool _proportionalThumb;
        Point _lastMouse;
        int _lastValue;
        bool _smoothScroll;
        EventHandler _valueChanged;
        EventHandler _stateChanged;
        /// <summary>
        /// Any value above zero replaces the arrow-button length in GetTrackSizes.
        /// </summary>
        int _hotPart = -1;
        /// <summary>
        /// Holds the part driving the current value change, and returns to None in a finally block
        /// after each click or drag step.
        /// </summary>
        ScrollPart _type = ScrollPart.None;

        #region ctor
        public ScrollBar(ElementContainer parent, bool horz)
            : base(parent)
        {
            // set direction
            SetOrientation(horz ? Orientation.Horizontal : Orientation.Vertical);
            // The range starts at 0 to 100 with Value 0, and both change steps are derived.
            _maximum = 100;
            _smallChg = _largeChg = -1;
            _proportionalThumb = true;

            // setup buttons, tracks and thumb
            Children.Add(new ArrowButton());
            Children.Add(new TrackSegment());
            Children.Add(new ThumbButton());
            Children.Add(new TrackSegment());
            Children.Add(new ArrowButton());

            foreach (SurfaceElement child in Children)
                child.SetProperty(SurfaceElement.CellProperty.Focusable, false);
        }
        public ScrollBar(ElementContainer parent)
            : this(parent, false)
        {
        }
        public ScrollBar(bool horz)
            : this(null, horz)
        {
        }
        public ScrollBar()
            : this(null, false)
        {
        }
        #endregion

        #region public
        public int Minimum
        {
            get { return _minimum; }
            // Clamped so it never exceeds Maximum, so Minimum <= Maximum always holds. Value is
            // then re-clamped through its setter, which may raise ValueChanged. Example: with
            // Maximum 100, assigning 150 stores 100 and pulls Value up to 100.
            set
            {
                value = Math.Min(_maximum, value);
                if (value != _minimum)
                {
                    _minimum = value;
                    InvalidateLayout();
                    Invalidate();
                    Value = Math.Max(Value, Minimum);
                }
            }
        }
        public int Maximum
        {
            get { return _maximum; }
            // Mirrors Minimum: it is kept at or above Minimum, and Value is pulled down if needed.
            set
            {
                value = Math.Max(_minimum, value);
                if (value != _maximum)
                {
                    _maximum = value;
                    InvalidateLayout();
                    Invalidate();
                    Value = Math.Min(Value, Maximum);
                }
            }
        }
        public int Value
        {
            get { return _value; }
            // Out-of-range values are clamped, not rejected. Layout is invalidated and
            // ValueChanged raised only when the stored value actually changes.
            set
            {
                value = Math.Min(_maximum, Math.Max(_minimum, value));
                if (value != _value)
                {
                    _value = value;
                    InvalidateLayout();
                    Invalidate();
                    OnValueChanged(EventArgs.Empty);
                }
            }
        }
        public int SmallChange
        {
            get { return _smallChg; }
            set { _smallChg = value; }
        }
        public int LargeChange
        {
            get { return _largeChg; }
            set { _largeChg = value; }
        }
        public bool ProportionalThumb
        {
            get { return _proportionalThumb; }
            set
            {
                if (value != _proportionalThumb)
                {
                    _proportionalThumb = value;
                    InvalidateLayout();
                    Invalidate();
                }
            }
        }
        /// <summary>
        /// These read children by position, so they depend on the order set in the constructor.
        /// </summary>
        public ArrowButton DecrementButton
        {
            get { return Children.ItemAt(0) as ArrowButton; }
        }
        public TrackSegment DecrementTrack
        {
            get { return Children.ItemAt(1) as TrackSegment; }
        }
        public ThumbButton Thumb
        {
            get { return Children.ItemAt(2) as ThumbButton; }
        }
        public TrackSegment IncrementTrack
        {
            get { return Children.ItemAt(3) as TrackSegment; }
        }
        public ArrowButton IncrementButton
        {
            get { return Children.ItemAt(4) as ArrowButton; }
        }
        /// <summary>
        /// Invalidates layout only, since this value changes arrow sizes in GetTrackSizes.
        /// </summary>
        public int HotPart
        {
            get { return _hotPart; }
            set
            {
                if (_hotPart != value)
                {
                    _hotPart = value;
                    InvalidateLayout();
                }
            }
        }
        public bool SmoothScroll
        {
            get { return _smoothScroll; }
            set { _smoothScroll = value; }
        }

        public event EventHandler ValueChanged
        {
            // Compare-and-swap loop. It builds the combined delegate and retries if another thread
            // replaced the field meanwhile, so concurrent subscriptions are not lost. remove and
            // the StateChanged accessors use the same pattern.
            add
            {
                EventHandler prev, curr = _valueChanged;
                do
                {
                    prev = curr;
                    EventHandler next = (EventHandler)
                        Delegate.Combine(prev, value);
                    curr = System.Threading.Interlocked.CompareExchange(
                        ref _valueChanged, next, prev);
                }
                while (curr != prev);
            }
            remove
            {
                EventHandler prev, curr = _valueChanged;
                do
                {
                    prev = curr;
                    EventHandler next = (EventHandler)
                        Delegate.Remove(prev, value);
                    curr = System.Threading.Interlocked.CompareExchange(
                        ref _valueChanged, next, prev);
                }
                while (curr != prev);
            }
        }

        protected void OnValueChanged(EventArgs e)
        {
            if (_valueChanged != null)
                _valueChanged(this, e);
        }

        public event EventHandler StateChanged
        {
            add
            {
                EventHandler prev, curr = _stateChanged;
                do
                {
                    prev = curr;
                    EventHandler next = (EventHandler)
                        Delegate.Combine(prev, value);
                    curr = System.Threading.Interlocked.CompareExchange(
                        ref _stateChanged, next, prev);
                }
                while (curr != prev);
            }
            remove
            {
                EventHandler prev, curr = _stateChanged;
                do
                {
                    prev = curr;
                    EventHandler next = (EventHandler)
                        Delegate.Remove(prev, value);
                    curr = System.Threading.Interlocked.CompareExchange(
                        ref _stateChanged, next, prev);
                }
                while (curr != prev);
            }
        }

        protected void OnStateChanged(EventArgs e)
        {
            if (_stateChanged != null)
                _stateChanged(this, e);
        }

        #endregion        

        #region overrides
        /// <summary>
        /// The bar's thickness comes from the system scroll bar metric plus host padding. Its
        /// length is requested as 100, and the five parts are then placed end to end along the
        /// scroll axis inside ChildrenArea. Each part gets the length GetTrackSizes assigns to its
        /// index.
        /// </summary>
        public override void LayoutParts(Graphics g)
        {
            if (!RequireRender())
                return;

            // get scrollbar size from the system settings
            bool horz = Orientation == Orientation.Horizontal;
            int barSize = horz
                ? SystemInformation.HorizontalScrollBarHeight
                : SystemInformation.VerticalScrollBarWidth;
            Rectangle barRect = new Rectangle(0, 0, barSize, barSize);
            barRect = Host.AddPadding(barRect);
            
            // layout buttons, tracks and thumb
            if (horz)
            {
                SetSize(100, barRect.Height);
                Rectangle rcArea = ChildrenArea;
                int[] widths = GetTrackSizes(rcArea.Width, barSize);
                for (int i = 0; i < 5; i++)
                {
                    rcArea.Width = widths[i];
                    Children.ItemAt(i).Bounds = rcArea;
                    rcArea.X = rcArea.Right;
                }
            }
            else
            {
                SetSize(barRect.Width, 100);
                Rectangle rcArea = ChildrenArea;
                int[] heights = GetTrackSizes(rcArea.Height, barSize);
                for (int i = 0; i < 5; i++)
                {
                    rcArea.Height = heights[i];
                    Children.ItemAt(i).Bounds = rcArea;
                    rcArea.Y = rcArea.Bottom;
                }
            }

            // render buttons, tracks, thumb
            foreach (SurfaceElement child in Children)
            {
                child.Invalidate(false);
            }

            // done with this
            Invalidate(false);
        }

        protected override void OnPropertyChanged(SurfaceElement.CellProperty chg)
        {
            base.OnPropertyChanged(chg);

            // == binds tighter than ^. StateChanged is raised when the mouse-over state is on and
            // the change does not include MouseOver. It is also raised when the change includes
            // MouseOver and the state is now off, which is when the mouse leaves.
            if (IsMouseOver ^ ((short)chg & (short)SurfaceElement.CellProperty.MouseOver) == (short)SurfaceElement.CellProperty.MouseOver)
                OnStateChanged(EventArgs.Empty);
        }
        #endregion

        #region rendering

        /// <summary>
        /// The large step is LargeChange, or the bar's pixel length when that is negative. The
        /// small step is SmallChange, or a tenth of the large step but at least 1. Example: both
        /// unset and a 200 pixel bar give 200 and 20. The thumb and any other index match no case
        /// and do not scroll.
        /// </summary>
        internal void ScrollForPart(SurfaceElement part)
        {
            int change = _largeChg >= 0 ? _largeChg : _pageSize;
            int smallChange = _smallChg >= 0 ? _smallChg : Math.Max(1, change / 10);
           
            _type = (ScrollPart)Children.IndexOf(part);
            try
            {
                switch (_type)
                {
                    case ScrollPart.LineDecrement:
                        ScrollTo(Value - smallChange);
                        break;
                    case ScrollPart.PageDecrement:
                        ScrollTo(Value - change);
                        break;
                    case ScrollPart.PageIncrement:
                        ScrollTo(Value + change);
                        break;
                    case ScrollPart.LineIncrement:
                        ScrollTo(Value + smallChange);
                        break;
                }
            }
            finally
            {
                _type = ScrollPart.None;
            }
        }
        
        /// <summary>
        /// With smooth scrolling, Value moves through intermediate positions along u = 3f² − 2f³,
        /// for f stepping by 0.05 below 1. Each step repaints at once through ParentControl.Update.
        /// From 0 to 100, f = 0.25 gives 15 and f = 0.5 gives 50. The final assignment lands
        /// exactly on the clamped target in both modes.
        /// </summary>
        internal void ScrollTo(int v)
        {
            if (SmoothScroll)
            {
                int cur = Value;
                int new_ = v;
                for (float f = .05f; f < 1; f += 0.05f)
                {
                    float u = 1.5f * (2 * f * f - 4 / 3f * f * f * f);
                    int i = (int)(cur + (new_ - cur) * u);
                    if (i != Value)
                    {
                        Value = i;
                        ParentControl.Update();
                    }
                }
            }
            Value = v;
        }

        internal void BeginThumbDrag()
        {
            _lastMouse = System.Windows.Forms.Control.MousePosition;
            _lastValue = Value;
        }

        /// <summary>
        /// The offset is measured from the mouse position recorded at BeginThumbDrag, not the last
        /// move, so rounding does not build up. It is then scaled by _valueRange/_pixelRange. With
        /// the ranges from the example in GetTrackSizes, a 50 pixel drag adds 50 × 300 / 166 ≈ 90.
        /// </summary>
        internal void DragThumb()
        {
            Point pt = System.Windows.Forms.Control.MousePosition;
            int diff = Orientation == Orientation.Horizontal
                ? pt.X - _lastMouse.X
                : pt.Y - _lastMouse.Y;

            _type = ScrollPart.Thumb;
            try
            {
                Value = _lastValue + (int)((float)(diff * _valueRange) / (float)_pixelRange);
            }
            finally
            {
                _type = ScrollPart.None;
            }
        }

        internal void EndThumbDrag()
        {
        }

        internal void DrawArrowButton(Graphics g, Rectangle rc, ArrowButton btn)
        {
            if (Application.RenderWithVisualStyles)
            {
                // GetElementState returns Normal, Hot, Pressed or Disabled, values 1 to 4.
                // Subtracting 1 gives an offset from the direction's Normal member, because each
                // direction's four arrow states follow in that same order. A pressed left arrow
                // gives 2 + LeftNormal = LeftPressed.
                int state = (int)GetElementState(btn) - 1;
                if (Orientation == Orientation.Horizontal)
                {
                    state += btn == DecrementButton
                        ? (int)ScrollBarArrowButtonState.LeftNormal
                        : (int)ScrollBarArrowButtonState.RightNormal;
                }
                else
                {
                    state += btn == DecrementButton
                        ? (int)ScrollBarArrowButtonState.UpNormal
                        : (int)ScrollBarArrowButtonState.DownNormal;
                }
                ScrollBarRenderer.DrawArrowButton(g, rc, (ScrollBarArrowButtonState)state);
                return;
            }

            ScrollButton button = Orientation == Orientation.Horizontal
                ? (btn == DecrementButton ? ScrollButton.Left : ScrollButton.Right)
                : (btn == DecrementButton ? ScrollButton.Up : ScrollButton.Down);
            // Without visual styles, a disabled arrow draws as inactive; otherwise it draws pushed
            // or normal depending on whether it is pressed.
            ButtonState buttonState = btn.Enabled
                ? (btn.IsPressed ? ButtonState.Pushed : ButtonState.Normal)
                : ButtonState.Inactive;
            ControlPaint.DrawScrollButton(g, rc, button, buttonState);
        }

        internal void DrawTrack(Graphics g, Rectangle rc, TrackSegment track)
        {
            if (Application.RenderWithVisualStyles)
            {
                ScrollBarState state = GetElementState(track);
                if (Orientation == Orientation.Horizontal)
                {
                    if (track == DecrementTrack)
                    {
                        ScrollBarRenderer.DrawLeftHorizontalTrack(g, rc, state);
                    }
                    else
                    {
                        ScrollBarRenderer.DrawRightHorizontalTrack(g, rc, state);
                    }
                }
                else
                {
                    if (track == DecrementTrack)
                    {
                        ScrollBarRenderer.DrawUpperVerticalTrack(g, rc, state);
                    }
                    else
                    {
                        ScrollBarRenderer.DrawLowerVerticalTrack(g, rc, state);
                    }
                }
            }
            else
            {
                // fill with control dark if pressed, else control
                Brush brush = track.IsPressed
                    ? SystemBrushes.ControlDark
                    : SystemBrushes.Control;
                g.FillRectangle(brush, rc);
            }
        }

        internal void DrawThumb(Graphics g, Rectangle rc, ThumbButton thumb)
        {
            if (Application.RenderWithVisualStyles)
            {
                ScrollBarState state = GetElementState(thumb);
                if (Orientation == Orientation.Horizontal)
                {
                    // A thumb of 4 pixels or less is not drawn, and the grip appears only above 9
                    // pixels. The vertical branch does the same on height.
                    if (rc.Width > 4)
                    {
                        ScrollBarRenderer.DrawHorizontalThumb(g, rc, state);
                        if (rc.Width > 9)
                            ScrollBarRenderer.DrawHorizontalThumbGrip(g, rc, state);
                    }
                }
                else
                {
                    if (rc.Height > 4)
                    {
                        ScrollBarRenderer.DrawVerticalThumb(g, rc, state);
                        if (rc.Height > 9)
                            ScrollBarRenderer.DrawVerticalThumbGrip(g, rc, state);
                    }
                }
            }
            else
            {
                // draw the thumb
                ControlPaint.DrawButton(g, rc, ButtonState.Normal);
            }
        }
        #endregion

        #region internal
        /// <summary>
        /// Returns the lengths of the five parts in child order. As a side effect it sets
        /// _pageSize, _valueRange and _pixelRange, which ScrollForPart and DragThumb read later.
        /// </summary>
        int[] GetTrackSizes(int area, int barSize)
        {
            // adjust button size
            if (HotPart > 0)
                barSize = HotPart;
            // Arrows shrink to half the bar when the bar cannot hold two full arrows. A 20 pixel
            // bar with 17 pixel arrows gets 10 pixel arrows.
            if (area < 2 * barSize)
                barSize = area / 2;

            _pageSize = area;

            // calculate thumb size
            int pixSiz = barSize;
            // An inactive bar gets no thumb, and its value-to-pixel ranges keep their previous
            // values.
            if (!Active)
            {
                pixSiz = 0;
            }
            else if (_proportionalThumb)
            {
                // The thumb's share of the space between the arrows equals the page's share of
                // range plus page. Example: range 0 to 100, a 200 pixel bar and 17 pixel arrows
                // give 166 pixels and a value span of 300. The thumb is then 166 × 200 / 300 =
                // 110. Before clamping, pixels per value unit equal the thumb's travel divided by
                // the range.
                _valueRange = _maximum - _minimum + _pageSize;
                _pixelRange = area - 2 * barSize;

                pixSiz = _pixelRange * _pageSize / _valueRange;

                // make sure it is at least as big as the system thumb
                int minThumb = Orientation == Orientation.Horizontal
                    ? SystemInformation.HorizontalScrollBarThumbWidth
                    : SystemInformation.VerticalScrollBarThumbHeight;
                // The thumb grows to the system minimum size, capped at the space between the
                // arrows. If it still ends up below 4 pixels it is dropped entirely.
                if (pixSiz < minThumb)
                {
                    pixSiz = Math.Min(minThumb, _pixelRange);

                    if (pixSiz < 4)
                        pixSiz = 0;
                }
            }
            else
            {
                // Here the thumb has a fixed size: the background image's length along the axis,
                // or the arrow length when there is no image. The pixel span is the space left for
                // the thumb to travel.
                _valueRange = _maximum - _minimum;

                // use the size of the thumb image if there is one
                if (Thumb.Background != null)
                {
                    Image thmb = Thumb.Background.Image;
                    if (thmb != null)
                    {
                        pixSiz = Orientation == Orientation.Horizontal
                            ? thmb.Width : thmb.Height;
                    }
                }

                _pixelRange = area - 2 * barSize - pixSiz;
            }

            // layout buttons and tracks
            int[] gap = new int[5];
            // The decrement track takes the value's share of the free space, and the increment
            // track takes the rest. Continuing the 200 pixel example, the free space is 200 − 34 −
            // 110 = 56. A value of 50 gives tracks of 28 and 28. Max(1, …) avoids dividing by zero
            // when Minimum equals Maximum.
            gap[0] = gap[4] = barSize;
            gap[2] = pixSiz;
            int avail = area - 2 * barSize - pixSiz;
            gap[1] = avail * (_value - _minimum) / Math.Max(1, _maximum - _minimum);
            gap[3] = avail - gap[1];

            int total = 0;
            for (int i = 0; i < 5; i++)
                total += gap[i];
            gap[3] += area - total;

            // done
            return gap;
        }

        /// <summary>
        /// Checked in priority order: pressed wins over hover, and hover wins over disabled.
        /// </summary>
        ScrollBarState GetElementState(SurfaceElement element)
        {
            // get status from element
            if (element.IsPressed)
                return ScrollBarState.Pressed;
            else if (element.IsMouseOver)
                return ScrollBarState.Hot;
            else if (!element.Enabled)
                return ScrollBarState.Disabled;
            else
                return ScrollBarState.Normal;
        }
        #endregion

        #region object model

        // scroll arrow button
        public class ArrowButton : ScrollButtonBase
        {
            // ctor
            public ArrowButton()
            {
                // This initial height is replaced by the bounds set in LayoutParts.
                Height = 50;
            }

            // methods
            public override void Render(Graphics g, Rectangle clipRect)
            {
                // A part with a Background is drawn by its base class; otherwise the parent
                // ScrollBar paints it. The tracks and thumb follow the same rule.
                if (Background != null)
                {
                    base.Render(g, clipRect);
                    return;
                }
                ScrollBar t = ParentElement as ScrollBar;
                t.DrawArrowButton(g, clipRect, this);
            }

            /// <summary>
            /// Any property change, such as hover or press, repaints the part so its drawn state
            /// stays current.
            /// </summary>
            protected override void OnPropertyChanged(SurfaceElement.CellProperty chg)
            {
                base.OnPropertyChanged(chg);
                Invalidate();
            }

            /// <summary>
            /// Scrolls by this part's step before the base click handling runs.
            /// </summary>
            protected override void DoClick()
            {
                ScrollBar t = ParentElement as ScrollBar;
                t.ScrollForPart(this);
                base.DoClick();
            }
        }

        // track area
        public class TrackSegment : ScrollButtonBase
        {
            // ctor
            public TrackSegment()
            {
            }

            // methods
            public override void Render(Graphics g, Rectangle clipRect)
            {
                if (Background != null)
                {
                    base.Render(g, clipRect);
                    return;
                }
                ScrollBar t = ParentElement as ScrollBar;
                t.DrawTrack(g, clipRect, this);
            }

            protected override void OnPropertyChanged(SurfaceElement.CellProperty chg)
            {
                base.OnPropertyChanged(chg);
                Invalidate();
            }

            protected override void DoClick()
            {
                ScrollBar t = ParentElement as ScrollBar;
                t.ScrollForPart(this);
                base.DoClick();
            }
        }

        // the draggable thumb
        public class ThumbButton : ImageCell
        {
            // ctor
            public ThumbButton()
            {
                StretchImage = true;
            }

            /// <summary>
            /// Left mouse down records the drag start. Each move with the left button held
            /// recomputes Value from that start, and left button up ends the drag.
            /// </summary>
            public override void OnMouseDown(MouseEventArgs e)
            {
                if (e.Button == MouseButtons.Left)
                {
                    ScrollBar t = ParentElement as ScrollBar;
                    t.BeginThumbDrag();
                }
                base.OnMouseDown(e);
            }
            public override void OnMouseUp(MouseEventArgs e)
            {
                if (e.Button == MouseButtons.Left)
                {
                    ScrollBar t = ParentElement as ScrollBar;
                    t.EndThumbDrag();
                }
                base.OnMouseUp(e);
            }
            public override void OnMouseMove(MouseEventArgs e)
            {
                if ((e.Button & MouseButtons.Left) != 0)
                {
                    ScrollBar t = ParentElement as ScrollBar;
                    t.DragThumb();
                }
                base.OnMouseMove(e);
            }

            public override void Render(Graphics g, Rectangle clipRect)
            {
                if (Background != null)
                {
                    base.Render(g, clipRect);
                    return;
                }
                ScrollBar t = ParentElement as ScrollBar;
                t.DrawThumb(g, clipRect, this);
            }

            protected override void OnPropertyChanged(SurfaceElement.CellProperty chg)
            {
                base.OnPropertyChanged(chg);
                Invalidate();
            }
        }

        #endregion

        #region parts
        /// <summary>
        /// Each non-negative value equals the index of the matching child, which is what allows
        /// ScrollForPart to cast IndexOf directly. None marks that no part is driving a change.
        /// </summary>
        internal enum ScrollPart
        {
            None            = -1,
            LineDecrement   = 0,
            PageDecrement   = 1,
            Thumb           = 2,
            PageIncrement   = 3,
            LineIncrement   = 4
        }
        #endregion
    }
    #endregion
}
