// Stand-in for PresentationFramework (WPF) under Mono, which has no WPF: the types that classes of
// the program derive from or hold, and the members its WinForms code calls. No WPF application
// runs here: Application.Current stays as the program sets it, its window list is empty, and a
// WPF window cannot be shown (Show and ShowDialog throw, as the program's own error handling expects of a
// failing window).
using System.Collections;

namespace System.Windows
{
    public class FrameworkElement : UIElement
    {
        public static readonly RoutedEvent LoadedEvent = new RoutedEvent("Loaded");

        public string Name { get; set; }

        public object DataContext { get; set; }
    }

    public class Window : Controls.ContentControl
    {
        public bool Topmost { get; set; }

        public void Hide()
        {
        }

        public void Show()
        {
            throw new PlatformNotSupportedException("WPF windows cannot be shown under Mono.");
        }

        public bool? ShowDialog()
        {
            throw new PlatformNotSupportedException("WPF windows cannot be shown under Mono.");
        }
    }

    public enum ShutdownMode
    {
        OnLastWindowClose = 0,
        OnMainWindowClose = 1,
        OnExplicitShutdown = 2,
    }

    public class Application
    {
        public Application()
        {
            Current = this;
        }

        public static Application Current { get; private set; }

        public ShutdownMode ShutdownMode { get; set; }

        public WindowCollection Windows { get; } = new WindowCollection();
    }

    public sealed class WindowCollection : ICollection
    {
        readonly ArrayList _windows = new ArrayList();

        public int Count => _windows.Count;
        public bool IsSynchronized => false;
        public object SyncRoot => _windows.SyncRoot;
        public void CopyTo(Array array, int index) => _windows.CopyTo(array, index);
        public IEnumerator GetEnumerator() => _windows.GetEnumerator();
    }
}

namespace System.Windows.Controls
{
    public class Control : FrameworkElement
    {
    }

    public class ContentControl : Control
    {
    }
}

namespace System.Windows.Markup
{
    // Classes built from XAML with styles that name events implement it.
    public interface IStyleConnector
    {
        void Connect(int connectionId, object target);
    }
}

namespace System.Windows.Data
{
    // Converters of the program's bindings implement these; no binding runs here.
    public interface IValueConverter
    {
    }

    public interface IMultiValueConverter
    {
    }
}
