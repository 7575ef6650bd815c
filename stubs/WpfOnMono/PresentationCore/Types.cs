// The further PresentationCore types that classes of the program derive from or hold: types only, so
// those classes load under Mono (see the other file here).

namespace System.Windows
{
    public class ContentElement : global::System.Windows.DependencyObject
    {
    }

    public struct FontWeight
    {
    }

    public enum TextWrapping
    {
    }

    public enum Visibility
    {
    }
}

namespace System.Windows.Ink
{
    public class Stroke
    {
    }

    public class StrokeCollection : global::System.Collections.ObjectModel.Collection<Stroke>
    {
    }
}

namespace System.Windows.Input
{
    // The argument of a command binding's Executed handler (ucBankManager's commands).
    public sealed class ExecutedRoutedEventArgs : global::System.Windows.RoutedEventArgs
    {
    }

    public class InputGesture
    {
    }

    public class KeyEventArgs : global::System.Windows.RoutedEventArgs
    {
    }

    public delegate void KeyEventHandler(object sender, KeyEventArgs e);

    public class KeyGesture : global::System.Windows.Input.InputGesture
    {
    }

    public class RoutedCommand
    {
    }

    public class RoutedUICommand : global::System.Windows.Input.RoutedCommand
    {
        // frmBankManager's and frmBankManagerMappings' shared commands are made with it.
        public RoutedUICommand(string text, string name, Type ownerType)
        {
            Text = text;
        }

        public string Text { get; set; }
    }

    public delegate void TextCompositionEventHandler(object sender, EventArgs e);
}

namespace System.Windows.Media
{
    public abstract class Brush : global::System.Windows.Media.Animation.Animatable
    {
    }

    public abstract class ImageSource : global::System.Windows.Media.Animation.Animatable
    {
    }
}

namespace System.Windows.Media.Animation
{
    public abstract class Animatable : global::System.Windows.Freezable
    {
    }
}

namespace System.Windows.Media.Composition
{
    public class DUCE
    {
    }
}

namespace System.Windows.Media.Imaging
{
    public class BitmapImage : global::System.Windows.Media.Imaging.BitmapSource
    {
        protected override global::System.Windows.Freezable CreateInstanceCore() => new BitmapImage();
    }

    public abstract class BitmapSource : global::System.Windows.Media.ImageSource
    {
    }
}

namespace System.Windows.Resources
{
    // The build marks App.exe with the loose content files of its WPF pages; Mono reads the mark when
    // it loads the assembly's attributes.
    [AttributeUsage(AttributeTargets.Assembly, AllowMultiple = true)]
    public sealed class AssemblyAssociatedContentFileAttribute : Attribute
    {
        public AssemblyAssociatedContentFileAttribute(string relativeContentFilePath)
        {
            RelativeContentFilePath = relativeContentFilePath;
        }

        public string RelativeContentFilePath { get; }
    }
}
