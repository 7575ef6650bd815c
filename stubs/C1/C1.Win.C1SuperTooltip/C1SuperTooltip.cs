// Stand-in for ComponentOne C1.Win.C1SuperTooltip (C1SuperTooltip), written from 001's calls:
// SetToolTip(control, text) and Font. It hands the texts on to a WinForms ToolTip.
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace C1.Win.C1SuperTooltip
{
    public class C1SuperTooltip : Component
    {
        private readonly ToolTip _tip = new ToolTip();

        public C1SuperTooltip() { }
        public C1SuperTooltip(IContainer container) : this() { container?.Add(this); }

        public Font Font { get; set; }

        public void SetToolTip(Control control, string text) => _tip.SetToolTip(control, text);

        protected override void Dispose(bool disposing)
        {
            if (disposing) _tip.Dispose();
            base.Dispose(disposing);
        }
    }
}
