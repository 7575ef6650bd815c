/*
 * Provides a DevExpress tile with bindable text, image, size, selection and icon values for
 * templates to display, and drops the tile's calculated background. Each value is a dependency
 * property with a default in its metadata, so bindings and styles can set it and templates can
 * read it without any code here. The only overridden behavior is the background calculation.
 */
using DevExpress.Xpf.LayoutControl;
using System.Windows;
using System.Windows.Media;

namespace Palladium.Themes.Helper.CustomPOSTile
{
    /// <summary>
    /// Derives from the DevExpress Tile, so it keeps the base tile's layout behavior and adds only
    /// the properties below.
    /// </summary>
    public class CustomPOSTile : Tile
    {
        /// <summary>
        /// Text values default to an empty string, so a template bound to an unset one receives an
        /// empty string instead of null.
        /// </summary>
        public static readonly DependencyProperty TitleProperty = DependencyProperty.Register(nameof(Title), typeof(string), typeof(CustomPOSTile), new PropertyMetadata(string.Empty));
        public string Title {
            get { return (string)GetValue(TitleProperty); }
            set { SetValue(TitleProperty, value); }
        }
        public static readonly DependencyProperty KeyTitleProperty = DependencyProperty.Register(nameof(KeyTitle), typeof(string), typeof(CustomPOSTile), new PropertyMetadata(string.Empty));
        public string KeyTitle {
            get { return (string)GetValue(KeyTitleProperty); }
            set { SetValue(KeyTitleProperty, value); }
        }
        public static readonly DependencyProperty SubTitleProperty = DependencyProperty.Register(nameof(SubTitle), typeof(string), typeof(CustomPOSTile), new PropertyMetadata(string.Empty));
        public string SubTitle {
            get { return (string)GetValue(SubTitleProperty); }
            set { SetValue(SubTitleProperty, value); }
        }

        public static readonly DependencyProperty LineBreakSubTitleProperty = DependencyProperty.Register(nameof(LineBreakSubTitle), typeof(string), typeof(CustomPOSTile), new PropertyMetadata(string.Empty));
        public string LineBreakSubTitle {
            get { return (string)GetValue(LineBreakSubTitleProperty); }
            set { SetValue(LineBreakSubTitleProperty, value); }
        }

        /// <summary>
        /// Null by default until an image is bound or set.
        /// </summary>
        public static readonly DependencyProperty ImageSourceDataProperty = DependencyProperty.Register(nameof(ImageSourceData), typeof(ImageSource), typeof(CustomPOSTile), new PropertyMetadata(null));
        public ImageSource ImageSourceData {
            get { return (ImageSource)GetValue(ImageSourceDataProperty); }
            set { SetValue(ImageSourceDataProperty, value); }
        }

        /// <summary>
        /// Image height, image width and title width each default to 50.0.
        /// </summary>
        public static readonly DependencyProperty ImageHeightProperty = DependencyProperty.Register(nameof(ImageHeight), typeof(double), typeof(CustomPOSTile), new PropertyMetadata(50.0));
        public double ImageHeight {
            get { return (double)GetValue(ImageHeightProperty); }
            set { SetValue(ImageHeightProperty, value); }
        }

        public static readonly DependencyProperty ImageWidthProperty = DependencyProperty.Register(nameof(ImageWidth), typeof(double), typeof(CustomPOSTile), new PropertyMetadata(50.0));
        public double ImageWidth {
            get { return (double)GetValue(ImageWidthProperty); }
            set { SetValue(ImageWidthProperty, value); }
        }

        public static readonly DependencyProperty TitleWidthProperty = DependencyProperty.Register(nameof(TitleWidth), typeof(double), typeof(CustomPOSTile), new PropertyMetadata(50.0));
        public double TitleWidth {
            get { return (double)GetValue(TitleWidthProperty); }
            set { SetValue(TitleWidthProperty, value); }
        }
        //Tile IsSelected
        public static readonly DependencyProperty IsSelectedDataProperty = DependencyProperty.Register(nameof(IsSelected), typeof(bool), typeof(CustomPOSTile), new PropertyMetadata(false));
        /// <summary>
        /// Registered under the name IsSelected, the name bindings and styles must use, even though
        /// the field is named IsSelectedDataProperty; it starts false.
        /// </summary>
        public bool IsSelected {
            get { return (bool)GetValue(IsSelectedDataProperty); }
            set { SetValue(IsSelectedDataProperty, value); }
        }

        /// <summary>
        /// Icon shape as a geometry; null by default, leaving no icon shape.
        /// </summary>
        public static readonly DependencyProperty PathStyleForIconProperty = DependencyProperty.Register(nameof(PathStyleForIcon), typeof(Geometry), typeof(CustomPOSTile), new PropertyMetadata(null));
        public Geometry PathStyleForIcon {
            get { return (Geometry)GetValue(PathStyleForIconProperty); }
            set { SetValue(PathStyleForIconProperty, value); }
        }

        /// <summary>
        /// Returns null in place of the brush the base tile would calculate, so the base tile's
        /// computed background brush is not used by this class.
        /// </summary>
        protected override Brush GetCalculatedBackground()
        {
            return null;
        }
    }
}
