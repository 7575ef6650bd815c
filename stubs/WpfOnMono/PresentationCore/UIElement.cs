// Stand-in for PresentationCore (WPF) under Mono, which has no WPF: only the types that classes of
// the program derive from or hold, so those classes load and their WinForms code runs. WPF elements
// cannot be shown here; the program's own error handling takes over where it tries.
namespace System.Windows
{
    public class UIElement : Media.Visual
    {
        public bool IsEnabled { get; set; } = true;
        public Visibility Visibility { get; set; }

        // Nothing is shown here, so these are never raised; a hosted control's handlers are kept.
        public event Input.KeyEventHandler PreviewKeyDown;
        public event EventHandler LayoutUpdated;

        // Nothing is shown here, so nothing takes the keyboard focus.
        public bool Focus() => false;
    }
}

namespace System.Windows.Media
{
    public abstract class Visual : DependencyObject
    {
    }
}

namespace System.Windows
{
    public sealed class RoutedEvent
    {
        public RoutedEvent(string name)
        {
            Name = name;
        }

        public string Name { get; }
    }

    public class RoutedEventArgs : EventArgs
    {
    }

    public delegate void RoutedEventHandler(object sender, RoutedEventArgs e);

    public static class EventManager
    {
        // No WPF element is ever created here, so a class handler is never called.
        public static void RegisterClassHandler(Type classType, RoutedEvent routedEvent, Delegate handler, bool handledEventsToo)
        {
        }
    }
}

namespace System.Windows
{
    public abstract class PresentationSource : global::System.Windows.Threading.DispatcherObject
    {
        // Nothing is shown here, so no element is in a presentation source (ucBankManager's
        // Loaded handler looks for the ElementHost's form through it).
        public static PresentationSource FromVisual(Media.Visual visual) => null;
    }
}

namespace System.Windows.Interop
{
    public class HwndSource : PresentationSource
    {
        public IntPtr Handle { get; }
    }
}
