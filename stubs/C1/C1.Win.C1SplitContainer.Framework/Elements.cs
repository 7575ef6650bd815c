// Stand-in for the ComponentOne element framework under 015's Controls/Framework sources
// (SurfaceElement, ElementContainer, ContainerElement, ElementCollection, LayoutPanel,
// ScrollButtonBase, TabBase, TabItemBase, TextBoxHostBase, and the cell layout types Cell,
// ValueCell, LayoutElement, ItemCollection, Column, CellRange, CellSpan, Container, TextFragment,
// TextAlignMode), written from what those sources and C1SplitContainer.cs call. Elements are
// rectangles inside an XView: they paint themselves, hold children, take the mouse, and cells
// measure and arrange their items.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Controls.Framework
{
    public enum TextAlignMode { Inherit = 0, Near, Center, Far, Justify }

    /// <summary>An element of an XView surface.</summary>
    public class SurfaceElement
    {
        [Flags]
        public enum CellProperty : short
        {
            None = 0, Focusable = 1, MouseOver = 2, Pressed = 4, AutoWidth = 8, AutoHeight = 16, Visible = 32, Enabled = 64, Selected = 128
        }

        [Flags]
        public enum CellFlags { None = 0, BreakBefore = 1, BreakAfter = 2 }

        private CellProperty _props = CellProperty.Focusable | CellProperty.Visible | CellProperty.Enabled | CellProperty.AutoWidth | CellProperty.AutoHeight;
        private Rectangle _bounds;
        private XView _view;
        internal SurfaceElement _parentElement;

        public SurfaceElement() { }
        public SurfaceElement(ElementContainer parent) { parent?.Children.Add(this); }

        public XView View { get => _view ?? _parentElement?.View; internal set => _view = value; }
        public Control ParentControl => View;
        public SurfaceElement ParentElement => _parentElement;

        /// <summary>The nearest container holding this element (text and padding settings).</summary>
        public ElementContainer Host
        {
            get
            {
                for (var p = this; p != null; p = p._parentElement) if (p is ElementContainer c) return c;
                return null;
            }
        }

        public CellFlags Flags { get; set; }
        public ImageBackground Background { get; set; }

        public virtual Rectangle Bounds { get => _bounds; set { _bounds = value; } }
        public Point Location { get => _bounds.Location; set => _bounds.Location = value; }
        public int Left => _bounds.Left;
        public int Top => _bounds.Top;
        public int Height { get => _bounds.Height; set => _bounds.Height = value; }
        public int Width { get => _bounds.Width; set => _bounds.Width = value; }

        public bool GetProperty(CellProperty p) => (_props & p) == p;

        public void SetProperty(CellProperty p, bool on)
        {
            var old = _props;
            _props = on ? _props | p : _props & ~p;
            if (old != _props) OnPropertyChanged(p);
        }

        protected virtual void OnPropertyChanged(CellProperty chg) { }

        public bool Visible { get => GetProperty(CellProperty.Visible); set => SetProperty(CellProperty.Visible, value); }
        public bool Enabled { get => GetProperty(CellProperty.Enabled); set => SetProperty(CellProperty.Enabled, value); }
        public bool IsMouseOver => GetProperty(CellProperty.MouseOver);
        public bool IsPressed => GetProperty(CellProperty.Pressed);
        public void SetVisible(bool visible) => Visible = visible;

        public void SetSize(Size size) => _bounds.Size = size;
        public void SetSize(int width, int height) => _bounds.Size = new Size(width, height);

        /// <summary>The element's layout is out of date: it is laid out again when next drawn.</summary>
        public virtual void InvalidateLayout() => Invalidate(false);

        /// <summary>Asks the view to repaint this element.</summary>
        public void Invalidate() => Invalidate(true);
        public void Invalidate(bool layout) { View?.Invalidate(); }

        /// <summary>True when the element can be drawn (it is visible and sits in a view).</summary>
        protected bool RequireRender() => Visible;

        public bool IsContainedBy(SurfaceElement other)
        {
            for (var p = this; p != null; p = p._parentElement) if (p == other) return true;
            return false;
        }

        public SurfaceElement FindParent(Type type)
        {
            for (var p = _parentElement; p != null; p = p._parentElement) if (type.IsInstanceOfType(p)) return p;
            return null;
        }

        public virtual SurfaceElement Clone()
        {
            var c = (SurfaceElement)MemberwiseClone();
            c._parentElement = null;
            return c;
        }

        public virtual void LayoutParts(Graphics g) { }

        /// <summary>Draws the element (its background picture, if any).</summary>
        public virtual void Render(Graphics g, Rectangle clipRect)
        {
            if (Background?.Image != null) g.DrawImage(Background.Image, Bounds);
        }

        public virtual void Paint(Graphics g, Rectangle clip) => Render(g, clip);

        public virtual void OnMouseDown(MouseEventArgs e) { SetProperty(CellProperty.Pressed, true); }
        public virtual void OnMouseUp(MouseEventArgs e)
        {
            bool click = IsPressed && Bounds.Contains(e.Location);
            SetProperty(CellProperty.Pressed, false);
            if (click) DoClick();
        }
        public virtual void OnMouseMove(MouseEventArgs e) { SetProperty(CellProperty.MouseOver, Bounds.Contains(e.Location)); }
        public virtual void OnMouseLeave() { SetProperty(CellProperty.MouseOver, false); }
        public virtual void OnMouseDoubleClick(MouseEventArgs e) { }
        public virtual string GetToolTip(Point p) => null;
        public virtual void OnGotFocus(EventArgs e) { }
        public virtual void OnKeyDown(KeyEventArgs e) { }
        public virtual void OnKeyPress(KeyPressEventArgs e) { }
        public virtual void OnKeyUp(KeyEventArgs e) { }
        public void InvokeKeyDown(KeyEventArgs e) => OnKeyDown(e);
        public event EventHandler Click;
        protected virtual void DoClick() => Click?.Invoke(this, EventArgs.Empty);
    }

    /// <summary>A picture behind an element.</summary>
    public class ImageBackground
    {
        public Image Image { get; set; }
    }

    /// <summary>The children of a container element.</summary>
    public class ElementCollection : IEnumerable
    {
        private readonly List<SurfaceElement> _items = new List<SurfaceElement>();
        private readonly SurfaceElement _owner;
        internal ElementCollection(SurfaceElement owner) { _owner = owner; }

        public int Count => _items.Count;
        public SurfaceElement ItemAt(int index) => _items[index];
        public bool Contains(SurfaceElement e) => _items.Contains(e);
        public int IndexOf(SurfaceElement e) => _items.IndexOf(e);

        public void Add(SurfaceElement e)
        {
            if (e == null || _items.Contains(e)) return;
            e._parentElement = _owner;
            _items.Add(e);
        }

        public void Remove(SurfaceElement e) { if (_items.Remove(e)) e._parentElement = null; }

        public void Clear()
        {
            foreach (var e in _items) e._parentElement = null;
            _items.Clear();
        }

        public IEnumerator GetEnumerator() => _items.ToArray().GetEnumerator();
    }

    /// <summary>An element holding child elements, with the text settings they use.</summary>
    public class ElementContainer : SurfaceElement
    {
        public ElementContainer() { Children = new ElementCollection(this); }
        public ElementContainer(ElementContainer parent) : this() { parent?.Children.Add(this); }

        public ElementCollection Children { get; }
        public Padding Padding { get; set; } = new Padding(2);
        public bool Multiline { get; set; }
        public TextAlignMode HorizontalAlignment { get; set; } = TextAlignMode.Near;
        public TextAlignMode VerticalAlignment { get; set; } = TextAlignMode.Center;
        public Font Font { get; set; }

        /// <summary>The area the children share: the bounds less the padding.</summary>
        public Rectangle ChildrenArea => new Rectangle(Bounds.Left + Padding.Left, Bounds.Top + Padding.Top,
            Math.Max(0, Bounds.Width - Padding.Horizontal), Math.Max(0, Bounds.Height - Padding.Vertical));

        public Rectangle AddPadding(Rectangle r) =>
            new Rectangle(r.Left - Padding.Left, r.Top - Padding.Top, r.Width + Padding.Horizontal, r.Height + Padding.Vertical);

        /// <summary>The size text takes in this container's font (wrapped at width unless -1).</summary>
        public Size Measure(SurfaceElement element, Graphics g, string text, int width)
        {
            var font = Font ?? View?.Font ?? Control.DefaultFont;
            return width < 0 ? TextRenderer.MeasureText(g, text, font)
                             : TextRenderer.MeasureText(g, text, font, new Size(width, int.MaxValue), TextFormatFlags.WordBreak);
        }

        /// <summary>Adds a child placed along one side of the container.</summary>
        public void AddChildElement(SurfaceElement e, DockStyle dock)
        {
            Children.Add(e);
            _docks[e] = dock;
        }

        private readonly Dictionary<SurfaceElement, DockStyle> _docks = new Dictionary<SurfaceElement, DockStyle>();

        public override void LayoutParts(Graphics g)
        {
            var area = ChildrenArea;
            foreach (SurfaceElement c in Children)
            {
                if (!c.Visible) continue;
                _docks.TryGetValue(c, out var dock);
                switch (dock)
                {
                    case DockStyle.Top: c.Bounds = new Rectangle(area.Left, area.Top, area.Width, c.Height); area = Rectangle.FromLTRB(area.Left, area.Top + c.Height, area.Right, area.Bottom); break;
                    case DockStyle.Bottom: c.Bounds = new Rectangle(area.Left, area.Bottom - c.Height, area.Width, c.Height); area = Rectangle.FromLTRB(area.Left, area.Top, area.Right, area.Bottom - c.Height); break;
                    case DockStyle.Left: c.Bounds = new Rectangle(area.Left, area.Top, c.Width, area.Height); area = Rectangle.FromLTRB(area.Left + c.Width, area.Top, area.Right, area.Bottom); break;
                    case DockStyle.Right: c.Bounds = new Rectangle(area.Right - c.Width, area.Top, c.Width, area.Height); area = Rectangle.FromLTRB(area.Left, area.Top, area.Right - c.Width, area.Bottom); break;
                    default: c.Bounds = area; break;
                }
                c.LayoutParts(g);
            }
        }

        public override void Render(Graphics g, Rectangle clipRect)
        {
            base.Render(g, clipRect);
            foreach (SurfaceElement c in Children)
                if (c.Visible && c.Bounds.IntersectsWith(clipRect)) c.Render(g, Rectangle.Intersect(c.Bounds, clipRect));
        }

        private SurfaceElement _mouseChild;

        private SurfaceElement ChildAt(Point p)
        {
            foreach (SurfaceElement c in Children) if (c.Visible && c.Bounds.Contains(p)) return c;
            return null;
        }

        public override void OnMouseDown(MouseEventArgs e) { _mouseChild = ChildAt(e.Location); _mouseChild?.OnMouseDown(e); }
        public override void OnMouseUp(MouseEventArgs e) { (_mouseChild ?? ChildAt(e.Location))?.OnMouseUp(e); _mouseChild = null; }
        public override void OnMouseMove(MouseEventArgs e)
        {
            foreach (SurfaceElement c in Children) if (c != _mouseChild && c.IsMouseOver && !c.Bounds.Contains(e.Location)) c.OnMouseLeave();
            (_mouseChild ?? ChildAt(e.Location))?.OnMouseMove(e);
        }
    }

    /// <summary>A plain container element.</summary>
    public class ContainerElement : ElementContainer
    {
        public ContainerElement() { }
        public ContainerElement(ElementContainer parent) : base(parent) { }
    }

    /// <summary>A container that lays its children out along an orientation.</summary>
    public class LayoutPanel : ElementContainer
    {
        public LayoutPanel(ElementContainer parent) : base(parent) { }
        public Orientation Orientation { get; private set; } = Orientation.Horizontal;
        public void SetOrientation(Orientation o) => Orientation = o;
        /// <summary>True when the panel is enabled and shown.</summary>
        public bool Active => Enabled && Visible;
    }

    /// <summary>A clickable part of a scroll bar.</summary>
    public class ScrollButtonBase : SurfaceElement
    {
    }

    /// <summary>A panel with tabs.</summary>
    public class TabBase : LayoutPanel
    {
        public TabBase(ElementContainer parent) : base(parent) { }
    }

    /// <summary>One tab: its header content and whether it is the selected one.</summary>
    public class TabItemBase : ElementContainer
    {
        private bool _selected;
        public TabItemBase(ElementContainer parent, object[] content) : base(parent) { Content0 = content; }
        internal object[] Content0 { get; }

        public bool Selected
        {
            get => _selected;
            set
            {
                if (_selected == value) return;
                if (value && _parentElement is ElementContainer owner)
                    foreach (SurfaceElement e in owner.Children)
                        if (e is TabItemBase t && t != this && t._selected) { t._selected = false; t.OnSelectedChanged(); }
                _selected = value;
                OnSelectedChanged();
            }
        }

        protected virtual void OnSelectedChanged() => Invalidate();

        public override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (Bounds.Contains(e.Location)) Selected = true;
        }

        public override void Render(Graphics g, Rectangle clipRect)
        {
            base.Render(g, clipRect);
            var text = Content0 != null && Content0.Length > 0 ? Convert.ToString(Content0[0]) : "";
            ControlPaint.DrawBorder(g, Bounds, _selected ? SystemColors.ControlDark : SystemColors.ControlLight, ButtonBorderStyle.Solid);
            TextRenderer.DrawText(g, text, Font ?? View?.Font ?? Control.DefaultFont, Bounds, SystemColors.ControlText, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
        }
    }

    /// <summary>An element that hosts a WinForms control (an editor) over its bounds.</summary>
    public class TextBoxHostBase : SurfaceElement
    {
        private Control _inner;
        public TextBoxHostBase(ElementContainer parent) : base(parent) { }

        public Control InnerControl
        {
            get => _inner;
            set { _inner = value; if (value != null) value.Tag = this; }
        }

        /// <summary>True when the element takes the size its text needs.</summary>
        public bool NaturalSize { get; set; } = true;
        public bool AutoSizeWidth { get; set; } = true;

        /// <summary>Puts the editor into the view, shown over this element.</summary>
        public virtual void SyncEditor()
        {
            if (_inner == null || View == null) return;
            if (_inner.Parent != View) View.Controls.Add(_inner);
            _inner.Visible = Visible;
        }

        public void UpdateEditorBounds()
        {
            if (_inner != null) _inner.Bounds = Rectangle.Inflate(Bounds, -1, -1);
        }

        public override void OnGotFocus(EventArgs e) => _inner?.Focus();
    }
}
