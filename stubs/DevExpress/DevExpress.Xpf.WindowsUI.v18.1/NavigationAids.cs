// Stand-in for DevExpress.Xpf.WindowsUI.NavigationAids (DevExpress.Xpf.WindowsUI.v18.1; WPF, compile
// only): the tile control, its sources, groups and square tiles as the views declare them.
using System.Collections.ObjectModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Markup;

namespace DevExpress.Xpf.WindowsUI.NavigationAids
{
    [ContentProperty("Items")]
    public class TileSource : DependencyObject
    {
        public ObservableCollection<TileGroup> Items { get; } = new ObservableCollection<TileGroup>();
    }

    [ContentProperty("Items")]
    public class TileGroup : DependencyObject
    {
        public ObservableCollection<SquareTile> Items { get; } = new ObservableCollection<SquareTile>();
        public object Header { get; set; }
    }

    [ContentProperty("ItemsSource")]
    public class DXTileControl : Control
    {
        /// <summary>
        /// Nothing reads ItemsSource in this stub, so no tiles are shown, unlike DevExpress, which
        /// builds its tiles from the source.
        /// </summary>
        public object ItemsSource { get; set; }
    }

    public class SquareTile : Button
    {
        public object Header { get; set; }
        public object SmallContent { get; set; }
        public object HorizontalHeaderAlignment { get; set; }
        public object VerticalHeaderAlignment { get; set; }
        public HorizontalAlignment HorizontalHeaderContentAlignment { get; set; }
        public VerticalAlignment VerticalHeaderContentAlignment { get; set; }
    }
}
