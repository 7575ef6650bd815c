/*
 * Supplies two base classes for the program's views: ControlViewBase for user controls and
 * ViewBase for windows. Both register the custom black DevExpress theme once per process if no
 * theme of that name is listed yet, apply it to the element, and merge shared theme and control
 * resource dictionaries from the Palladium.Themes assembly. ViewBase also centres windows on
 * screen and closes them on Escape. It gives derived windows helpers to clamp their size to the
 * primary screen, move focus to the first control on load, and remove the icon or minimize button
 * once the window handle exists.
 */
using DevExpress.Xpf.Core;
using Palladium.Common.Helpers;
using System;
using System.Windows;
using System.Windows.Input;
using System.ComponentModel;

namespace Palladium.Views
{
    public class ControlViewBase : System.Windows.Controls.UserControl
    {
        public ControlViewBase()
        {
            Theme theme = new Theme("PalladiumDefaultBlack", "DevExpress.Xpf.Themes.PalladiumDefaultBlack.v18.1", "Standard Themes", null, null, null);
            theme.AssemblyName = "DevExpress.Xpf.Themes.PalladiumDefaultBlack.v18.1";

            bool themeFound = false;

            // The theme is matched by name alone, so the first view constructed registers it and
            // later views reuse the registered entry.
            foreach (Theme th in Theme.Themes)
            {
                if (th.Name == theme.Name)
                {
                    themeFound = true;
                    break;
                }
            }
            if (!themeFound)
            {
                Theme.RegisterTheme(theme);
            }
            ThemeManager.SetTheme(this, theme);

            ResourceDictionary dict = new ResourceDictionary();
            // Pack URIs resolve against the referenced Palladium.Themes assembly, so that assembly
            // must be deployed with the application.
            dict.Source = new Uri("pack://application:,,,/Palladium.Themes;Component/Themes/PalladiumDefaultBlack/PalladiumBlack.xaml", UriKind.RelativeOrAbsolute);
            this.Resources.MergedDictionaries.Add(dict);

            dict = new ResourceDictionary();
            dict.Source = new Uri("pack://application:,,,/Palladium.Themes;Component/Controls/Controls.xaml", UriKind.RelativeOrAbsolute);
            this.Resources.MergedDictionaries.Add(dict);
        }
    }

    /// <summary>
    ///  Defines the ViewBase custom window control.
    /// </summary>
    public class ViewBase : Window
    {
        public bool HideWindowIcon { get; set; }
        public bool DisableMinimizeOption { get; set; }
        public ViewBase()
        {
            Theme theme = new Theme("PalladiumDefaultBlack", "DevExpress.Xpf.Themes.PalladiumDefaultBlack.v18.1", "Standard Themes", null, null, null);
            theme.AssemblyName = "DevExpress.Xpf.Themes.PalladiumDefaultBlack.v18.1";

            bool themeFound = false;

            foreach (Theme th in Theme.Themes)
            {
                if (th.Name == theme.Name)
                {
                    themeFound = true;
                    break;
                }
            }
            if (!themeFound)
            {
                Theme.RegisterTheme(theme);
            }
            ThemeManager.SetTheme(this, theme);
            this.WindowStartupLocation = WindowStartupLocation.CenterScreen;
            this.ShowInTaskbar = true;
            // If loading any dictionary throws, the rest are skipped, including the Escape key
            // hookup, and the window is still created.
            try
            {
                ResourceDictionary dict = new ResourceDictionary();
                dict.Source = new Uri("pack://application:,,,/Palladium.Themes;Component/Themes/PalladiumDefaultBlack/PalladiumBlack.xaml", UriKind.RelativeOrAbsolute);
                this.Resources.MergedDictionaries.Add(dict);

                dict = new ResourceDictionary();
                dict.Source = new Uri("pack://application:,,,/Palladium.Themes;Component/Controls/Controls.xaml", UriKind.RelativeOrAbsolute);
                this.Resources.MergedDictionaries.Add(dict);

                dict = new ResourceDictionary();
                dict.Source = new Uri("pack://application:,,,/Palladium.Themes;Component/Themes/Icons.xaml", UriKind.RelativeOrAbsolute);
                this.Resources.MergedDictionaries.Add(dict); 

                this.PreviewKeyDown += ViewBase_PreviewKeyDown;
            }
            catch (Exception theEx)
            {

            }
        }

        /// <summary>
        /// Takes height first, then width. Example on a 1920×1080 primary screen: MaxHeight 1200
        /// gives Height 1050 (screen height less 30), and MaxWidth 1600 stays 1600. Only the height
        /// keeps a 30-pixel margin when clamped.
        /// </summary>
        protected void ReSizeForm(int MaxHeight, int MaxWidth)
        {
            int screenHeight = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height;
            int screenWidth = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width;
            if (MaxHeight > screenHeight)
            {
                this.Height = screenHeight - 30;
            }
            else
            {
                this.Height = MaxHeight;
            }

            if (MaxWidth > screenWidth)
            {
                this.Width = screenWidth;
            }
            else
            {
                this.Width = MaxWidth;
            }
        }

        protected void ReSizeDialog()
        {
            // The new width comes from the shared helper applied to the window's MinWidth, so
            // MinWidth must be set before this call.
            this.Width = Palladium.ViewModels.HelperClasses.CommonFunction.SetNewWidth(MinWidth);
        }

        /// <summary>
        /// PreviewKeyDown tunnels from the window down, so the window sees Escape before the
        /// focused child control does.
        /// </summary>
        private void ViewBase_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Escape)
            {
                this.Close();
            }
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
        }

        /// <summary>
        /// Meant to be wired to Loaded by derived windows. It moves focus to the next focusable
        /// element, normally the first input, and ignores any exception.
        /// </summary>
        protected void WindowLoaded(object sender, RoutedEventArgs e)
        {
            try
            {
                this.MoveFocus(new TraversalRequest(FocusNavigationDirection.Next));
            }
            catch (Exception theEx)
            {

                
            }
            
        }

        /// <summary>
        /// HideWindowIcon and DisableMinimizeOption must be set before the window's handle is
        /// created, that is, before Show or ShowDialog, because they are read only here.
        /// </summary>
        protected override void OnSourceInitialized(EventArgs e)
        {
            if (HideWindowIcon == true || DisableMinimizeOption == true)
            {
                if (HideWindowIcon == true)
                {
                    WindowIconHelper.RemoveIcon(this);
                }
                if (DisableMinimizeOption == true)
                {
                    WindowIconHelper.DisableMinimizeButton(this);
                }
                base.OnSourceInitialized(e);
            }
        }
    }

}
