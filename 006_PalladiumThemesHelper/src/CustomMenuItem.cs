/*
 * Defines a menu item that carries two extra bindable values, a title string and an icon geometry,
 * for templates to bind to; the class adds no behavior beyond storing them.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;

namespace Palladium.Themes.Helper
{
    public class CustomMenuItem : MenuItem
    {
        /// <summary>
        /// Defaults to an empty string, not null.
        /// </summary>
        public static readonly DependencyProperty MenuItemTitleProperty = DependencyProperty.Register(nameof(MenuItemTitle), typeof(string), typeof(MenuItem), new PropertyMetadata(string.Empty));
        public string MenuItemTitle {
            get { return (string)GetValue(MenuItemTitleProperty); }
            set { SetValue(MenuItemTitleProperty, value); }
        }

        /// <summary>
        /// Defaults to null when no icon geometry is set.
        /// </summary>
        public static readonly DependencyProperty PathStyleForMenuItemIconProperty = DependencyProperty.Register(nameof(PathStyleForMenuItemIcon), typeof(StreamGeometry), typeof(MenuItem), new PropertyMetadata(null));
        public Geometry PathStyleForMenuItemIcon {
            get { return (Geometry)GetValue(PathStyleForMenuItemIconProperty); }
            set { SetValue(PathStyleForMenuItemIconProperty, value); }
        }
    }
}
