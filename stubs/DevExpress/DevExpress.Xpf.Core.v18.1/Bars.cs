// Stand-in for DevExpress.Xpf.Bars (DevExpress.Xpf.Core.v18.1; WPF, compile only): bar manager,
// bars, bar items and their links, tool bars and menus as the views declare them.
using System;
using System.Collections.ObjectModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Markup;
using System.Windows.Media;
using DevExpress.Xpf.Editors.Settings;

namespace DevExpress.Xpf.Bars
{
    public enum BarContainerType { None, Top, Bottom, Left, Right, Floating }
    public enum BarItemAlignment { Default, Near, Far }
    public enum BarItemDisplayMode { Default, Content, ContentAndGlyph }

    public class ItemClickEventArgs : RoutedEventArgs
    {
        public ItemClickEventArgs(BarItem item, BarItemLinkBase link) { Item = item; Link = link; }
        public BarItem Item { get; }
        public BarItemLinkBase Link { get; }
    }
    public delegate void ItemClickEventHandler(object sender, ItemClickEventArgs e);

    public class BarItemLinkBase : FrameworkContentElement { }

    public class BarItemLink : BarItemLinkBase
    {
        public string BarItemName { get; set; }
        public BarItem Item { get; set; }
    }

    public class BarButtonItemLink : BarItemLink { }
    public class BarCheckItemLink : BarItemLink { }
    public class BarEditItemLink : BarItemLink
    {
        public DevExpress.Xpf.Editors.BaseEdit Editor { get; set; }
    }
    public class BarSubItemLink : BarItemLink { }
    public class BarSplitButtonItemLink : BarItemLink { }
    public class BarSplitButtonEditItemLink : BarItemLink { }
    public class BarStaticItemLink : BarItemLink { }

    /// <summary>
    /// These are plain CLR properties, not dependency properties as in DevExpress, so a XAML
    /// Binding cannot target them.
    /// </summary>
    public class BarItem : FrameworkContentElement
    {
        public object Content { get; set; }
        public ImageSource Glyph { get; set; }
        public ImageSource LargeGlyph { get; set; }
        public object Hint { get; set; }
        public ICommand Command { get; set; }
        public object CommandParameter { get; set; }
        public bool IsEnabled { get; set; } = true;
        public bool IsVisible { get; set; } = true;
        public BarItemAlignment Alignment { get; set; }
        public BarItemDisplayMode BarItemDisplayMode { get; set; }
        public string CategoryName { get; set; }
        public KeyGesture KeyGesture { get; set; }
        public ObservableCollection<BarItemLinkBase> Links { get; } = new ObservableCollection<BarItemLinkBase>();
        public event ItemClickEventHandler ItemClick;

        /// <summary>Raises ItemClick as a click on the item does.</summary>
        public void PerformClick() => ItemClick?.Invoke(this, new ItemClickEventArgs(this, null));
    }

    public class BarButtonItem : BarItem
    {
        public event RoutedEventHandler Click;
    }

    public class BarCheckItem : BarItem
    {
        public bool? IsChecked { get; set; }
        public string GroupIndex { get; set; }
        public event ItemClickEventHandler CheckedChanged;
    }

    public class BarEditItem : BarItem
    {
        public object EditValue { get; set; }
        public double EditWidth { get; set; }
        public double EditHeight { get; set; }
        public BaseEditSettings EditSettings { get; set; }
        public event RoutedEventHandler EditValueChanged;
    }

    public class BarStaticItem : BarItem { }

    [ContentProperty("ItemLinks")]
    public class BarSubItem : BarItem
    {
        public ObservableCollection<object> ItemLinks { get; } = new ObservableCollection<object>();
        public ObservableCollection<object> Items { get; } = new ObservableCollection<object>();
    }

    public class BarSplitButtonItem : BarItem
    {
        public object PopupControl { get; set; }
    }

    public class BarDockInfo : DependencyObject
    {
        public BarContainerType ContainerType { get; set; }
        public int Row { get; set; }
        public int Column { get; set; }
    }

    [ContentProperty("ItemLinks")]
    public class Bar : FrameworkContentElement
    {
        public string Caption { get; set; }
        public BarDockInfo DockInfo { get; set; } = new BarDockInfo();
        public ObservableCollection<object> ItemLinks { get; } = new ObservableCollection<object>();
        public bool IsMainMenu { get; set; }
        public bool IsStatusBar { get; set; }
        public bool UseWholeRow { get; set; }
        public bool AllowQuickCustomization { get; set; }
    }

    [ContentProperty("Child")]
    public class BarManager : Decorator
    {
        public ObservableCollection<Bar> Bars { get; } = new ObservableCollection<Bar>();
        public ObservableCollection<object> Items { get; } = new ObservableCollection<object>();
        public bool AllowCustomization { get; set; } = true;
        public bool DisableCustomization { get; set; }
        public string CategoryName { get; set; }
    }

    [ContentProperty("Items")]
    public class ToolBarControl : ItemsControl
    {
        public string Caption { get; set; }
        public bool AllowQuickCustomization { get; set; }
        public bool ShowDragWidget { get; set; } = true;
        public bool UseWholeRow { get; set; }
    }

    public class MainMenuControl : ToolBarControl { }
    public class StatusBarControl : ToolBarControl { }

    public class BarContainerControl : ItemsControl
    {
        public BarContainerType ContainerType { get; set; }
    }

    [ContentProperty("Items")]
    public class PopupMenu : FrameworkContentElement
    {
        public ObservableCollection<object> Items { get; } = new ObservableCollection<object>();
        public ObservableCollection<object> ItemLinks { get; } = new ObservableCollection<object>();
        public bool IsOpen { get; set; }
        /// <summary>
        /// ShowPopup and ClosePopup only set IsOpen and nothing is shown, while the DevExpress
        /// PopupMenu opens at the placement target.
        /// </summary>
        public void ShowPopup(UIElement placementTarget) => IsOpen = true;
        public void ClosePopup() => IsOpen = false;
    }

    public class PopupControlContainer : ContentControl { }
}
