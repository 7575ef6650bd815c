// Stand-in for DevExpress.XtraCharts (DevExpress.XtraCharts.v18.1): the WinForms chart control as
// the dashboard code meets it, with the axis-label drawing event.
using System;
using System.Windows.Forms;

namespace DevExpress.XtraCharts
{
    public class Axis { }
    public class AxisY : Axis { }
    public class SecondaryAxisY : AxisY { }

    public class AxisLabelItem
    {
        public Axis Axis { get; set; }
        public object AxisValue { get; set; }
        public string Text { get; set; }
    }

    public class CustomDrawAxisLabelEventArgs : EventArgs
    {
        public CustomDrawAxisLabelEventArgs(AxisLabelItem item) { Item = item; }
        public AxisLabelItem Item { get; }
    }
    public delegate void CustomDrawAxisLabelEventHandler(object sender, CustomDrawAxisLabelEventArgs e);

    public class ChartControl : Control
    {
        public event CustomDrawAxisLabelEventHandler CustomDrawAxisLabel;
    }
}
