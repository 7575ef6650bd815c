// Stand-in for the ComponentOne control framework base types that 015's C1SplitContainer copy
// builds on (XView, SurfaceElement, ContentBounds, StyleHolder<T>, StyleStore, the tooltip
// settings, DesignerGate, NativeMethods, ExtendedTypeDescriptionProvider), written from what
// C1SplitContainer.cs calls. XView is a WinForms control that hosts one surface element: it
// hands painting, mouse and size changes on to it.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Text;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace Controls.Framework
{
    public enum AutoSizeMode { None, Text, Element }

    public enum ToolTipHelper { None, Horizontal, Vertical, ForwardDiagonal, BackwardDiagonal }

    public enum ToolTipGradient { None, Horizontal, Vertical, ForwardDiagonal, BackwardDiagonal }

    /// <summary>How a view shows tooltips for its elements.</summary>
    public class ToolTipSettings
    {
        public ToolTipHelper Gradient { get; set; }
        public Color GradientColor { get; set; }
        public Font Font { get; set; }
    }

    /// <summary>A size kept by an element (the content size of its view).</summary>
    public class ContentBounds
    {
        public int Width { get; private set; }
        public int Height { get; private set; }
        public void Update(int width, int height) { Width = width; Height = height; }
        public Size Size => new Size(Width, Height);
    }

    public class XView : Control
    {
        private SurfaceElement _element;
        private readonly ToolTip _tip = new ToolTip();
        private string _tipText;

        public XView()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
        }

        public SurfaceElement Element
        {
            get => _element;
            set { _element = value; if (value != null) value.View = this; Invalidate(); }
        }

        public AutoSizeMode AutoSizeElement { get; set; }
        public virtual BorderStyle BorderStyle { get; set; }
        public virtual ScrollBars ScrollBars { get; set; }
        public virtual Point ScrollPosition { get; set; }
        public virtual Size ScrollSize { get; set; }
        public virtual bool ScrollTrack { get; set; }
        public bool ShowToolTips { get; set; }

        /// <summary>True when the view moves focus between its elements itself (Tab, Enter, Esc).</summary>
        public bool HandleElementFocus { get; set; }

        /// <summary>Whether a key pressed in a hosted editor is for the view's element navigation.</summary>
        public bool IsInputKey(Control editor, Keys keyData) => HandleElementFocus && IsInputKey(keyData);
        public ToolTipSettings ToolTip { get; } = new ToolTipSettings();
        public SmoothingMode SmoothingMode { get; set; } = SmoothingMode.AntiAlias;
        public TextRenderingHint TextRenderingHint { get; set; } = TextRenderingHint.SystemDefault;

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            using (var b = new SolidBrush(BackColor)) e.Graphics.FillRectangle(b, e.ClipRectangle);
            e.Graphics.SmoothingMode = SmoothingMode;
            e.Graphics.TextRenderingHint = TextRenderingHint;
            _element?.Paint(e.Graphics, e.ClipRectangle);
        }

        protected override void OnMouseDown(MouseEventArgs e) { base.OnMouseDown(e); _element?.OnMouseDown(e); }
        protected override void OnMouseUp(MouseEventArgs e) { base.OnMouseUp(e); _element?.OnMouseUp(e); }
        protected override void OnMouseDoubleClick(MouseEventArgs e) { base.OnMouseDoubleClick(e); _element?.OnMouseDoubleClick(e); }
        protected override void OnMouseLeave(EventArgs e) { base.OnMouseLeave(e); _element?.OnMouseLeave(); SetTip(null); }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            _element?.OnMouseMove(e);
            if (ShowToolTips) SetTip(_element?.GetToolTip(e.Location));
        }

        private void SetTip(string text)
        {
            if (text == _tipText) return;
            _tipText = text;
            _tip.SetToolTip(this, text);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) _tip.Dispose();
            base.Dispose(disposing);
        }
    }

    /// <summary>The ambient value of a style property: the nearest parent control that has the
    /// same property set gives its value, else the default.</summary>
    public class StyleHolder<T>
    {
        private readonly Control _owner;
        private readonly string _property;
        private readonly T _default;

        public StyleHolder(Control owner, string property, T defaultValue)
        {
            _owner = owner; _property = property; _default = defaultValue;
        }

        public T GetValue()
        {
            for (var p = _owner.Parent; p != null; p = p.Parent)
            {
                var pd = TypeDescriptor.GetProperties(p)[_property];
                if (pd != null && pd.PropertyType == typeof(T)) return (T)pd.GetValue(p);
            }
            return _default;
        }

        /// <summary>Tells the controls inside owner that the ambient property changed: those that
        /// take it from their parent pick it up through their OnAmbientChanged{property} method.</summary>
        public static void NotifyChanged(Control owner, string property)
        {
            foreach (Control c in owner.Controls) Notify(c, property);
        }

        private static void Notify(Control c, string property)
        {
            var m = c.GetType().GetMethod("OnAmbientChanged" + property, System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Public);
            m?.Invoke(c, null);
            foreach (Control child in c.Controls) Notify(child, property);
        }
    }

    /// <summary>Keeps each control's visual style.</summary>
    public static class StyleStore
    {
        private static readonly ConditionalWeakTable<Control, object> Styles = new ConditionalWeakTable<Control, object>();

        public static C1.Win.C1SplitContainer.VisualStyle GetVisualStyle(Control c) =>
            Styles.TryGetValue(c, out var v) ? (C1.Win.C1SplitContainer.VisualStyle)v : C1.Win.C1SplitContainer.VisualStyle.Custom;

        public static void SetVisualStyle(Control c, C1.Win.C1SplitContainer.VisualStyle style)
        {
            Styles.Remove(c);
            Styles.Add(c, style);
        }
    }

    /// <summary>The design-time designer of a control; at run time there is none.</summary>
    public abstract class DesignerGate
    {
        public abstract bool PrepareDesignMode();
    }

    /// <summary>
    /// Stand-in for the Win32 calls: ValidateRect only tells Windows that an area needs no more
    /// painting, which WinForms under Mono does not track, so it does nothing here.
    /// </summary>
    public static class NativeMethods
    {
        public static bool ValidateRect(IntPtr hWnd, IntPtr rect) => true;
    }

    /// <summary>
    /// A type description provider put over the one already in place; it describes every type as
    /// the wrapped provider does.
    /// </summary>
    public class ExtendedTypeDescriptionProvider : TypeDescriptionProvider
    {
        public ExtendedTypeDescriptionProvider(TypeDescriptionProvider parent) : base(parent) { }
    }
}
