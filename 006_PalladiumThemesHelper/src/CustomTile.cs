/*
 * Defines a DevExpress tile that exposes bindable title, subtitle, image, selection and icon
 * values for templates to show. Unlike CustomPOSTile it has no size or key properties and keeps
 * the base background calculation.
 */
using DevExpress.Xpf.LayoutControl;
using System.Windows;
using System.Windows.Media;

namespace Palladium.Themes.Helper
{
    /// <summary>
    /// All state lives in dependency properties, so bindings, styles and triggers can set it
    /// without code-behind.
    /// </summary>
    public class CustomTile : Tile
    {
        // Tile Title
        public static readonly DependencyProperty TitleProperty = DependencyProperty.Register(nameof(Title), typeof(string), typeof(CustomTile), new PropertyMetadata(string.Empty));
        /// <summary>
        /// Title and both subtitle values default to an empty string rather than null.
        /// </summary>
        public string Title {
            get { return (string)GetValue(TitleProperty); }
            set { SetValue(TitleProperty, value); }
        }

        // Tile Subtitle
        public static readonly DependencyProperty SubTitleProperty = DependencyProperty.Register(nameof(SubTitle), typeof(string), typeof(CustomTile), new PropertyMetadata(string.Empty));
        public string SubTitle {
            get { return (string)GetValue(SubTitleProperty); }
            set { SetValue(SubTitleProperty, value); }
        }

        /// <summary>
        /// A second subtitle value kept apart from SubTitle, with its own binding.
        /// </summary>
        public static readonly DependencyProperty LineBreakSubTitleProperty = DependencyProperty.Register(nameof(LineBreakSubTitle), typeof(string), typeof(CustomTile), new PropertyMetadata(string.Empty));
        public string LineBreakSubTitle {
            get { return (string)GetValue(LineBreakSubTitleProperty); }
            set { SetValue(LineBreakSubTitleProperty, value); }
        }
        // Tile Image
        public static readonly DependencyProperty ImageSourceDataProperty = DependencyProperty.Register(nameof(ImageSourceData), typeof(ImageSource), typeof(CustomTile), new PropertyMetadata(null));
        /// <summary>
        /// Null until set or bound.
        /// </summary>
        public ImageSource ImageSourceData {
            get { return (ImageSource)GetValue(ImageSourceDataProperty); }
            set { SetValue(ImageSourceDataProperty, value); }
        }

        //Tile IsSelected
        public static readonly DependencyProperty IsSelectedDataProperty = DependencyProperty.Register(nameof(IsSelected), typeof(bool), typeof(CustomTile), new PropertyMetadata(false));
        /// <summary>
        /// The dependency property is registered as IsSelected, the name styles and bindings must
        /// use, while its static field is IsSelectedDataProperty; default false.
        /// </summary>
        public bool IsSelected {
            get { return (bool)GetValue(IsSelectedDataProperty); }
            set { SetValue(IsSelectedDataProperty, value); }
        }

        // Style path to show the path of icon specified in path
        public static readonly DependencyProperty PathStyleForIconProperty = DependencyProperty.Register(nameof(PathStyleForIcon), typeof(Geometry), typeof(CustomTile), new PropertyMetadata(null));
        /// <summary>
        /// Null by default; the geometry is stored as is and not parsed or checked here.
        /// </summary>
        public Geometry PathStyleForIcon {
            get { return (Geometry)GetValue(PathStyleForIconProperty); }
            set { SetValue(PathStyleForIconProperty, value); }
        }
    }
}
