// Stand-in for DevExpress.Xpf.Core (DevExpress.Xpf.Core.v18.1; WPF, compile only): windows, tab
// control, theme manager, loading decorator, image extension, serialization event data.
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Markup;
using System.Windows.Media;

namespace DevExpress.Xpf.Core
{
    public class DXWindow : Window { }

    /// <summary>A named theme; registered themes are listed in Themes.</summary>
    public class Theme
    {
        static readonly System.Collections.Generic.List<Theme> themes = new System.Collections.Generic.List<Theme>();

        public Theme(string name) { Name = name; }
        public Theme(string name, string fullName, string category, Uri smallGlyph, Uri largeGlyph, Uri svgGlyph)
        { Name = name; FullName = fullName; Category = category; }
        public string Name { get; }
        public string FullName { get; }
        public string Category { get; }
        public string AssemblyName { get; set; }
        /// <summary>
        /// Themes holds only what RegisterTheme adds, so Office2013 is not listed, while the
        /// library lists its built-in themes.
        /// </summary>
        public static System.Collections.Generic.IEnumerable<Theme> Themes => themes;
        public static Theme Office2013 { get; } = new Theme("Office2013");
        public static void RegisterTheme(Theme theme) { if (!themes.Contains(theme)) themes.Add(theme); }
    }

    /// <summary>Clears UI automation peers kept by the controls; nothing is kept here.</summary>
    public static class ClearAutomationEventsHelper
    {
        public static bool IsEnabled { get; set; }
        public static void ClearAutomationEvents() { }
    }
    public class ThemedWindow : Window { }

    public class DXTabItem : TabItem { }

    public class DXTabControl : TabControl
    {
        public void RemoveTabItem(DXTabItem item) => Items.Remove(item);
        /// <summary>
        /// Never raised in this stub, while the library raises it when the selected tab changes.
        /// </summary>
        public event TabControlSelectionChangedEventHandler SelectionChanged;
    }

    public class TabControlSelectionChangedEventArgs : RoutedEventArgs
    {
        public int NewSelectedIndex { get; set; }
        public int OldSelectedIndex { get; set; }
        public object NewSelectedItem { get; set; }
        public object OldSelectedItem { get; set; }
    }
    public delegate void TabControlSelectionChangedEventHandler(object sender, TabControlSelectionChangedEventArgs e);

    /// <summary>The theme name given to an element (attached property).</summary>
    public static class ThemeManager
    {
        public static readonly DependencyProperty ThemeNameProperty =
            DependencyProperty.RegisterAttached("ThemeName", typeof(string), typeof(ThemeManager), new FrameworkPropertyMetadata(null, FrameworkPropertyMetadataOptions.Inherits));
        public static string GetThemeName(DependencyObject obj) => (string)obj.GetValue(ThemeNameProperty);
        public static void SetThemeName(DependencyObject obj, string value) => obj.SetValue(ThemeNameProperty, value);
        /// <summary>
        /// Only stored here, while in the library setting it applies the theme to the application's
        /// windows.
        /// </summary>
        public static string ApplicationThemeName { get; set; }
        public static void SetTheme(DependencyObject obj, Theme theme) => SetThemeName(obj, theme?.Name);
    }

    public class LoadingDecorator : ContentControl
    {
        public bool IsSplashScreenShown { get; set; }
        public object SplashScreenTemplate { get; set; }
    }


    /// <summary>{dx:DXImageOffice2013 Image=Name_16x16.png}: a stock image (none is shipped here).</summary>
    public class DXImageOffice2013Extension : MarkupExtension
    {
        public DXImageOffice2013Extension() { }
        public DXImageOffice2013Extension(string image) { Image = image; }
        public string Image { get; set; }
        /// <summary>
        /// Gives null here, while the library gives the named stock image.
        /// </summary>
        public override object ProvideValue(IServiceProvider serviceProvider) => null;
    }

    public class DialogService : FrameworkElement
    {
        public DataTemplate ViewTemplate { get; set; }
        public Style DialogStyle { get; set; }
    }
}

namespace DevExpress.Xpf.Core.Serialization
{
    public class AllowPropertyEventArgs : RoutedEventArgs
    {
        public DependencyProperty DependencyProperty { get; set; }
        public bool Allow { get; set; }
    }
    public delegate void AllowPropertyEventHandler(object sender, AllowPropertyEventArgs e);
}

namespace DevExpress.Xpf.Core.ConditionalFormatting { internal static class NamespaceAnchor { } }
