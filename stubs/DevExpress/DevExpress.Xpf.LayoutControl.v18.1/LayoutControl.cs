// Stand-in for DevExpress.Xpf.LayoutControl (DevExpress.Xpf.LayoutControl.v18.1; WPF, compile only):
// layout panels, items, group boxes and tiles. The panels arrange children as a StackPanel does.
using System.Windows;
using System.Windows.Controls;
using System.Windows.Markup;

[assembly: XmlnsDefinition("http://schemas.devexpress.com/winfx/2008/xaml/layoutcontrol", "DevExpress.Xpf.LayoutControl")]
[assembly: XmlnsDefinition("http://schemas.devexpress.com/winfx/2008/xaml/windowsui", "DevExpress.Xpf.LayoutControl")]

namespace DevExpress.Xpf.LayoutControl
{
    public enum LayoutGroupView { Group, GroupBox, Tabs }
    public enum ScrollBars { None, Auto }

    /// <summary>
    /// ItemSpace and Padding are plain properties that layout never reads in this stub, so children
    /// sit edge to edge as in a bare StackPanel, unlike DevExpress, where they set the gap between
    /// items and the inner margin.
    /// </summary>
    public class LayoutControlBase : StackPanel
    {
        public double ItemSpace { get; set; }
        public Thickness Padding { get; set; }
    }

    public class LayoutGroup : LayoutControlBase
    {
        public LayoutGroupView View { get; set; }
        public object Header { get; set; }
        public bool ShowBorder { get; set; } = true;
        public ScrollBars ScrollBars { get; set; }
    }

    public class LayoutControl : LayoutGroup
    {
        public static readonly DependencyProperty AllowHorizontalSizingProperty =
            DependencyProperty.RegisterAttached("AllowHorizontalSizing", typeof(bool), typeof(LayoutControl));
        public static bool GetAllowHorizontalSizing(DependencyObject element) => (bool)element.GetValue(AllowHorizontalSizingProperty);
        public static void SetAllowHorizontalSizing(DependencyObject element, bool value) => element.SetValue(AllowHorizontalSizingProperty, value);
    }

    public class FlowLayoutControl : LayoutControlBase
    {
        public HorizontalAlignment HorizontalContentAlignment { get; set; }
        public VerticalAlignment VerticalContentAlignment { get; set; }
        /// <summary>Writes the order of the named children.</summary>
        public void WriteToXML(System.Xml.XmlWriter xml)
        {
            xml.WriteStartElement("FlowLayoutControl");
            foreach (FrameworkElement child in Children)
            {
                if (string.IsNullOrEmpty(child.Name)) continue;
                xml.WriteStartElement("Element");
                xml.WriteAttributeString("ID", child.Name);
                xml.WriteEndElement();
            }
            xml.WriteEndElement();
        }

        /// <summary>Puts the named children back in the order WriteToXML wrote.</summary>
        public void ReadFromXML(System.Xml.XmlReader xml)
        {
            int index = 0;
            while (xml.Read())
            {
                if (xml.NodeType != System.Xml.XmlNodeType.Element || xml.Name != "Element") continue;
                string id = xml.GetAttribute("ID");
                FrameworkElement child = null;
                foreach (FrameworkElement c in Children) if (c.Name == id) { child = c; break; }
                if (child == null) continue;
                Children.Remove(child);
                Children.Insert(System.Math.Min(index++, Children.Count), child);
            }
        }
        /// <summary>
        /// AllowAnimation and AllowItemMoving are only stored in this stub, so items neither
        /// animate nor can be dragged to a new place, unlike DevExpress, which allows both when
        /// they are set.
        /// </summary>
        public bool AllowAnimation { get; set; }
        public bool AllowItemMoving { get; set; }
    }

    public class LayoutItem : ContentControl
    {
        public object Label { get; set; }
    }

    public enum GroupBoxButtonKind { None, Minimize, Maximize, Close, Pin, CustomNormal, CustomMaximized }
    public class GroupBoxButton : Button
    {
        public GroupBoxButtonKind Kind { get; set; }
    }
    public class GroupBox : HeaderedContentControl
    {
        public Visibility MinimizeElementVisibility { get; set; }
        public Visibility MaximizeElementVisibility { get; set; }
    }

    public class Tile : ContentControl
    {
        public object Header { get; set; }
        public System.Windows.Input.ICommand Command { get; set; }
        public object CommandParameter { get; set; }
        /// <summary>
        /// Click is never raised in this stub, and Command is never run, unlike the DevExpress
        /// tile, which raises Click and runs Command when it is clicked.
        /// </summary>
        public event System.EventHandler Click;

        /// <summary>The background a tile takes when none is set; a subclass may supply none.</summary>
        protected virtual System.Windows.Media.Brush GetCalculatedBackground() => Background;
    }

    public class TileLayoutControl : FlowLayoutControl { }
}
