// Stand-in for DevComponents DotNetBar's TextBoxX (DevComponents.DotNetBar.Controls): a TextBox with the
// border settings the designer sets, a watermark and PreventEnterBeep. Written from the callers.
using System.Drawing;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    public enum eCornerType { Inherit, Square, Rounded, Diagonal }

    public class ElementStyle
    {
        public string Class { get; set; } = "";
        public eCornerType CornerType { get; set; }
    }
}

namespace DevComponents.DotNetBar.Controls
{
    public class TextBoxX : TextBox
    {
        private string _watermark = "";
        private bool _showingWatermark;

        public ElementStyle Border { get; } = new ElementStyle();
        public bool PreventEnterBeep { get; set; }

        /// <summary>Grey text shown while the box is empty and has no focus.</summary>
        public string WatermarkText
        {
            get => _watermark;
            set { _watermark = value ?? ""; ShowWatermark(); }
        }

        public override string Text
        {
            get => _showingWatermark ? "" : base.Text;
            set { HideWatermark(); base.Text = value; ShowWatermark(); }
        }

        private void ShowWatermark()
        {
            if (_showingWatermark || Focused || base.Text.Length > 0 || _watermark.Length == 0) return;
            _showingWatermark = true;
            ForeColor = SystemColors.GrayText;
            // Unlike the library, which paints the watermark over an empty box, this stub puts it
            // into the box's own text and overwrites ForeColor, and HideWatermark then resets
            // ForeColor to WindowText whatever the caller set.
            base.Text = _watermark;
        }

        private void HideWatermark()
        {
            if (!_showingWatermark) return;
            base.Text = "";
            _showingWatermark = false;
            ForeColor = SystemColors.WindowText;
        }

        protected override void OnEnter(System.EventArgs e) { HideWatermark(); base.OnEnter(e); }
        protected override void OnLeave(System.EventArgs e) { base.OnLeave(e); ShowWatermark(); }

        protected override void OnTextChanged(System.EventArgs e)
        {
            if (!_showingWatermark) base.OnTextChanged(e);
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            if (PreventEnterBeep && e.KeyChar == (char)Keys.Enter) e.Handled = true;
            base.OnKeyPress(e);
        }
    }
}
