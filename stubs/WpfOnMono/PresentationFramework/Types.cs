// The further PresentationFramework types that classes of the program derive from or hold: types only, so
// those classes load under Mono (see the other file here).

namespace System.Windows
{
    public struct CornerRadius
    {
    }

    public class DataTemplate : global::System.Windows.FrameworkTemplate
    {
    }

    public class FrameworkContentElement : global::System.Windows.ContentElement
    {
    }

    public class FrameworkTemplate : global::System.Windows.Threading.DispatcherObject
    {
    }

    public enum HorizontalAlignment
    {
    }

    /// <summary>
    /// Empty in this stub, unlike WPF, which names None, OK, Cancel, Yes and No as 0, 1, 2, 6 and
    /// 7; the WinForms results the MessageBox stub casts to it carry those same numbers.
    /// </summary>
    public enum MessageBoxResult
    {
    }

    public class Style : global::System.Windows.Threading.DispatcherObject
    {
    }
}

namespace System.Windows.Controls
{
    public class Button : global::System.Windows.Controls.Primitives.ButtonBase
    {
    }

    public class Border : global::System.Windows.Controls.Decorator
    {
    }

    public enum CharacterCasing
    {
    }

    public class CheckBox : global::System.Windows.Controls.Primitives.ToggleButton
    {
    }

    public enum ClickMode
    {
    }

    public class ColumnDefinition : global::System.Windows.Controls.DefinitionBase
    {
    }

    public class ComboBox : global::System.Windows.Controls.Primitives.Selector
    {
        /// <summary>
        /// Never assigned, so it is null in this stub, unlike WPF, where it is a registered
        /// dependency property.
        /// </summary>
        public static readonly global::System.Windows.DependencyProperty TextProperty;

        public bool IsEditable { get; set; }
        public string Text { get; set; }
    }

    public class ContextMenu : global::System.Windows.Controls.Primitives.MenuBase
    {
    }

    public class ControlTemplate : global::System.Windows.FrameworkTemplate
    {
    }

    public class DataGrid : global::System.Windows.Controls.Primitives.MultiSelector
    {
    }

    public class DatePicker : global::System.Windows.Controls.Control
    {
    }

    public class Decorator : global::System.Windows.FrameworkElement
    {
    }

    public class DefinitionBase : global::System.Windows.FrameworkContentElement
    {
    }

    public class Expander : global::System.Windows.Controls.HeaderedContentControl
    {
    }

    public class Grid : global::System.Windows.Controls.Panel
    {
    }

    public class GridViewColumn : global::System.Windows.DependencyObject
    {
    }

    public class GroupBox : global::System.Windows.Controls.HeaderedContentControl
    {
    }

    public class HeaderedContentControl : global::System.Windows.Controls.ContentControl
    {
    }

    public class HeaderedItemsControl : global::System.Windows.Controls.ItemsControl
    {
        public object Header { get; set; }
    }

    public class Image : global::System.Windows.FrameworkElement
    {
        public global::System.Windows.Media.ImageSource Source { get; set; }
    }

    public class InkCanvas : global::System.Windows.FrameworkElement
    {
    }

    public class ItemsControl : global::System.Windows.Controls.Control
    {
        public global::System.Collections.IEnumerable ItemsSource { get; set; }
    }

    public class ItemsPanelTemplate : global::System.Windows.FrameworkTemplate
    {
    }

    public class Label : global::System.Windows.Controls.ContentControl
    {
    }

    public class ListBox : global::System.Windows.Controls.Primitives.Selector
    {
    }

    public class ListView : global::System.Windows.Controls.ListBox
    {
    }

    public class MenuItem : global::System.Windows.Controls.HeaderedItemsControl
    {
    }

    public class Panel : global::System.Windows.FrameworkElement
    {
        public UIElementCollection Children { get; } = new UIElementCollection();
    }

    public class UIElementCollection : global::System.Collections.ObjectModel.Collection<global::System.Windows.UIElement>
    {
        public new int Add(global::System.Windows.UIElement element)
        {
            base.Add(element);
            return Count - 1;
        }
    }

    public class ProgressBar : global::System.Windows.Controls.Primitives.RangeBase
    {
    }

    public class RadioButton : global::System.Windows.Controls.Primitives.ToggleButton
    {
    }

    public class RowDefinition : global::System.Windows.Controls.DefinitionBase
    {
    }

    public enum ScrollBarVisibility
    {
    }

    public enum SelectionMode
    {
    }

    public class StackPanel : global::System.Windows.Controls.Panel
    {
        /// <summary>
        /// Starts as Horizontal in this stub, whereas WPF's StackPanel starts Vertical.
        /// </summary>
        public Orientation Orientation { get; set; }
    }

    public class TabControl : global::System.Windows.Controls.Primitives.Selector
    {
    }

    public class TabItem : global::System.Windows.Controls.HeaderedContentControl
    {
    }

    public enum Orientation
    {
        Horizontal = 0,
        Vertical = 1,
    }

    public class TextBlock : global::System.Windows.FrameworkElement
    {
        /// <summary>
        /// Starts null in this stub, as do the Text properties of TextBox and ComboBox; in WPF each
        /// of them starts as an empty string.
        /// </summary>
        public string Text { get; set; }
    }

    public class TextBox : global::System.Windows.Controls.Primitives.TextBoxBase
    {
        public string Text { get; set; }
    }

    public class ToolBar : global::System.Windows.Controls.HeaderedItemsControl
    {
    }

    public class ToolBarTray : global::System.Windows.FrameworkElement
    {
    }

    public class UserControl : global::System.Windows.Controls.ContentControl
    {
    }
}

namespace System.Windows.Controls.Primitives
{
    public class ButtonBase : global::System.Windows.Controls.ContentControl
    {
    }

    public class MenuBase : global::System.Windows.Controls.ItemsControl
    {
    }

    public class MultiSelector : global::System.Windows.Controls.Primitives.Selector
    {
    }

    public class RangeBase : global::System.Windows.Controls.Control
    {
    }

    public class Selector : global::System.Windows.Controls.ItemsControl
    {
    }

    public class StatusBar : global::System.Windows.Controls.ItemsControl
    {
    }

    public class StatusBarItem : global::System.Windows.Controls.ContentControl
    {
    }

    public class TextBoxBase : global::System.Windows.Controls.Control
    {
    }

    public class ToggleButton : global::System.Windows.Controls.Primitives.ButtonBase
    {
        /// <summary>
        /// Starts null in this stub, whereas WPF starts it as false.
        /// </summary>
        public bool? IsChecked { get; set; }
    }
}

namespace System.Windows.Interop
{
    public class HwndHost : global::System.Windows.FrameworkElement
    {
    }
}

namespace Microsoft.Win32
{
    public class OpenFileDialog
    {
    }
}
