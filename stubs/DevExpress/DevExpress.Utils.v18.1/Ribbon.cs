// Stand-in for DevExpress.XtraBars.Ribbon.RibbonControl (DevExpress.XtraBars.v18.1): the ribbon as the
// dashboard designer form sets it up, a strip at the top of the form that holds the bar items.
using System.Windows.Forms;

namespace DevExpress.XtraBars.Ribbon
{
    public class RibbonControl : Control
    {
        public RibbonControl() { Dock = DockStyle.Top; }

        public BarItemsList Items { get; } = new BarItemsList();
    }
}
