// Stand-in for DevExpress.Xpf.Gauges (DevExpress.Xpf.Gauges.v18.1; WPF, compile only).
using System.Windows.Controls;
using System.Windows.Markup;

[assembly: XmlnsDefinition("http://schemas.devexpress.com/winfx/2008/xaml/gauges", "DevExpress.Xpf.Gauges")]
[assembly: XmlnsDefinition("http://schemas.devexpress.com/winfx/2008/xaml/gauges/themekeys", "DevExpress.Xpf.Gauges")]

namespace DevExpress.Xpf.Gauges
{
    /// <summary>
    /// Empty control; the library's draws a gauge.
    /// </summary>
    public class CircularGaugeControl : Control { }
}
