// Stand-in for DevComponents DotNetBar's virtual keyboards (DevComponents.DotNetBar.Keyboard): a keyboard
// control drawn as rows of keys that types into the focused control with SendKeys, and TouchKeyboard,
// which shows a floating keyboard while a control it is set on has the focus. Written from the callers.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevComponents.DotNetBar.Keyboard
{
    public enum TouchKeyboardStyle { No, Inline, Floating }

    public class VirtualKeyboardColorTable
    {
        public Color BackgroundColor { get; set; } = Color.FromArgb(33, 33, 33);
        public Color DarkKeysColor { get; set; } = Color.FromArgb(21, 21, 21);
        public Color LightKeysColor { get; set; } = Color.FromArgb(56, 56, 56);
        public Color PressedKeysColor { get; set; } = Color.FromArgb(51, 153, 255);
        public Color DownKeysColor { get; set; } = Color.FromArgb(51, 153, 255);
        public Color KeysColor { get; set; } = Color.FromArgb(56, 56, 56);
        public Color TextColor { get; set; } = Color.White;
        public Color DownTextColor { get; set; } = Color.White;
        public Color ToggleTextColor { get; set; } = Color.Green;
        public Color TopBarTextColor { get; set; } = Color.White;
    }

    public class FlatStyleRenderer
    {
        public VirtualKeyboardColorTable ColorTable { get; set; }
        public bool ForceAntiAlias { get; set; }
    }

    /// <summary>One key: its caption, what it types (SendKeys syntax) and its size in tenths of a key.</summary>
    public class Key
    {
        internal Key(string caption, string info, int width, int height, int changeToLayout)
        {
            Caption = caption; Info = info ?? caption; Width = width; Height = height; ChangeToLayout = changeToLayout;
        }
        public string Caption { get; }
        public string Info { get; }
        public int Width { get; }
        public int Height { get; }
        public int ChangeToLayout { get; }
        internal RectangleF Bounds;
    }

    public abstract class KeyboardLayout
    {
        internal abstract List<Key> Keys { get; }
    }

    /// <summary>Keys laid out left to right in lines; a tall key (height 21) spans two lines.</summary>
    public class LinearKeyboardLayout : KeyboardLayout
    {
        private readonly List<Key> _keys = new List<Key>();
        private float _x, _y;
        private readonly List<RectangleF> _tall = new List<RectangleF>();

        internal override List<Key> Keys => _keys;

        /// <summary>
        /// In this stub hint and style are accepted but ignored, and a key's colour comes from its
        /// caption length instead, whereas the library uses them for the key's hint text and key
        /// style.
        /// </summary>
        public Key AddKey(string caption, string info = null, string hint = null, int width = 10, int height = 10, int style = 0, int layout = -1)
        {
            var k = new Key(caption, info, width, height, layout);
            while (_tall.Exists(r => r.Contains(_x + 0.5f, _y + 0.5f))) _x += 11;
            k.Bounds = new RectangleF(_x, _y, width, height);
            if (height > 11) _tall.Add(k.Bounds);
            _x += width + 1;
            _keys.Add(k);
            return k;
        }

        public void AddLine()
        {
            _x = 0;
            _y += 11;
        }
    }

    public class Keyboard
    {
        public List<KeyboardLayout> Layouts { get; } = new List<KeyboardLayout>();
        public int CurrentLayoutIndex { get; set; }

        internal KeyboardLayout CurrentLayout => Layouts.Count == 0 ? null : Layouts[Math.Min(CurrentLayoutIndex, Layouts.Count - 1)];

        /// <summary>A plain QWERTY keyboard, the one TouchKeyboard shows.</summary>
        internal static Keyboard Qwerty()
        {
            var l = new LinearKeyboardLayout();
            foreach (var c in "1234567890") l.AddKey(c.ToString());
            l.AddKey("Bksp", "{BACKSPACE}", null, 21);
            l.AddLine();
            foreach (var c in "qwertyuiop") l.AddKey(c.ToString());
            l.AddKey("-");
            l.AddLine();
            foreach (var c in "asdfghjkl") l.AddKey(c.ToString());
            l.AddKey("Enter", "{ENTER}", null, 21);
            l.AddLine();
            foreach (var c in "zxcvbnm,./") l.AddKey(c.ToString());
            l.AddLine();
            l.AddKey("Space", " ", null, 76);
            var kb = new Keyboard();
            kb.Layouts.Add(l);
            return kb;
        }
    }

    /// <summary>Draws the keyboard's current layout and types the key clicked into the focused control.</summary>
    public class KeyboardControl : Control
    {
        private Keyboard _keyboard = Keyboard.Qwerty();
        private Key _pressed;

        public KeyboardControl()
        {
            SetStyle(ControlStyles.Selectable, false);
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.UserPaint | ControlStyles.ResizeRedraw, true);
        }

        public Keyboard Keyboard { get => _keyboard; set { _keyboard = value; Invalidate(); } }
        public VirtualKeyboardColorTable ColorTable { get; set; } = new VirtualKeyboardColorTable();
        /// <summary>
        /// Renderer is stored but never read in this stub: OnPaint draws every key from ColorTable
        /// alone, while the library draws the keyboard through its renderer.
        /// </summary>
        public FlatStyleRenderer Renderer { get; set; }
        public bool IsTopBarVisible { get; set; } = true;
        public int CaptionHeight { get; set; } = 20;

        private float TopBar => IsTopBarVisible ? CaptionHeight : 0;

        private RectangleF Place(Key k, List<Key> keys)
        {
            float w = 1, h = 1;
            foreach (var x in keys) { w = Math.Max(w, x.Bounds.Right); h = Math.Max(h, x.Bounds.Bottom); }
            float sx = (Width - 4) / w, sy = (Height - 4 - TopBar) / h;
            return new RectangleF(2 + k.Bounds.X * sx, 2 + TopBar + k.Bounds.Y * sy, k.Bounds.Width * sx, k.Bounds.Height * sy);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            var ct = ColorTable ?? new VirtualKeyboardColorTable();
            e.Graphics.Clear(ct.BackgroundColor);
            if (IsTopBarVisible && !string.IsNullOrEmpty(Text))
                using (var b = new SolidBrush(ct.TopBarTextColor)) e.Graphics.DrawString(Text, Font, b, 4, 2);
            var keys = _keyboard?.CurrentLayout?.Keys;
            if (keys == null) return;
            using (var sf = new StringFormat { Alignment = StringAlignment.Center, LineAlignment = StringAlignment.Center })
                foreach (var k in keys)
                {
                    var r = Place(k, keys);
                    using (var b = new SolidBrush(k == _pressed ? ct.PressedKeysColor : k.Caption.Length > 1 ? ct.DarkKeysColor : ct.KeysColor))
                        e.Graphics.FillRectangle(b, r);
                    using (var t = new SolidBrush(k == _pressed ? ct.DownTextColor : ct.TextColor))
                        e.Graphics.DrawString(k.Caption, Font, t, r, sf);
                }
        }

        private Key KeyAt(Point p)
        {
            var keys = _keyboard?.CurrentLayout?.Keys;
            return keys?.Find(k => Place(k, keys).Contains(p));
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            _pressed = KeyAt(e.Location);
            Invalidate();
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            var k = _pressed;
            _pressed = null;
            Invalidate();
            if (k == null || k != KeyAt(e.Location)) return;
            if (k.ChangeToLayout >= 0) { _keyboard.CurrentLayoutIndex = k.ChangeToLayout; return; }
            if (string.IsNullOrEmpty(k.Info)) return;
            SendKeys.Send(k.Info.Length == 1 && "+^%~(){}[]".IndexOf(k.Info[0]) >= 0 ? "{" + k.Info + "}" : k.Info);
        }
    }

    /// <summary>Shows a floating keyboard while a control set to Floating has the focus.</summary>
    public class TouchKeyboard : Component
    {
        private readonly Dictionary<Control, TouchKeyboardStyle> _styles = new Dictionary<Control, TouchKeyboardStyle>();
        private Form _floating;
        private KeyboardControl _keys;

        public Point FloatingLocation { get; set; }
        public Size FloatingSize { get; set; } = new Size(740, 250);
        public Point Location { get; set; }
        public Size Size { get; set; }
        public string Text { get; set; } = "";
        public VirtualKeyboardColorTable ColorTable { get; set; } = new VirtualKeyboardColorTable();

        public void SetShowTouchKeyboard(Control control, TouchKeyboardStyle style)
        {
            if (!_styles.ContainsKey(control))
            {
                // Only Floating shows anything in this stub, so a control set to Inline gets no
                // keyboard, whereas the library shows an inline keyboard on the control's form for
                // it.
                control.Enter += (s, e) => { if (_styles[control] == TouchKeyboardStyle.Floating) ShowFor(control); };
                control.Leave += (s, e) => HideKeyboard();
            }
            _styles[control] = style;
            if (style == TouchKeyboardStyle.No && control.Focused) HideKeyboard();
        }

        public TouchKeyboardStyle GetShowTouchKeyboard(Control control) => _styles.TryGetValue(control, out var s) ? s : TouchKeyboardStyle.No;

        private void ShowFor(Control control)
        {
            if (_floating == null || _floating.IsDisposed)
            {
                _floating = new Form { FormBorderStyle = FormBorderStyle.None, ShowInTaskbar = false, StartPosition = FormStartPosition.Manual, TopMost = true };
                _keys = new KeyboardControl { Dock = DockStyle.Fill, IsTopBarVisible = false };
                _floating.Controls.Add(_keys);
            }
            _keys.ColorTable = ColorTable;
            _floating.Size = FloatingSize;
            _floating.Location = FloatingLocation;
            if (!_floating.Visible) _floating.Show(control.FindForm());
            control.Focus();
        }

        private void HideKeyboard()
        {
            if (_floating != null && !_floating.IsDisposed && _floating.Visible && !_floating.ContainsFocus) _floating.Hide();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) _floating?.Dispose();
            base.Dispose(disposing);
        }
    }
}
