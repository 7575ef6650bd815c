// Stand-in for PresentationFramework (WPF) under Mono, which has no WPF: the types that classes of
// the program derive from or hold, and the members its WinForms code calls. No WPF application
// runs here: Application.Current stays as the program sets it, its window list is empty, and a
// WPF window cannot be shown (Show and ShowDialog throw, as the program's own error handling expects of a
// failing window). A WPF user control that a WinForms form builds gets its named elements as
// blank elements (LoadComponent).
using System.Collections;

namespace System.Windows
{
    public class FrameworkElement : UIElement
    {
        public static readonly RoutedEvent LoadedEvent = new RoutedEvent("Loaded");

        // Nothing is shown here, so Loaded and Unloaded are never raised; a hosted control's handlers are kept.
        public event RoutedEventHandler Loaded;
        public event RoutedEventHandler Unloaded;

        public object DataContext { get; set; }
        public double Width { get; set; }
        public double Height { get; set; }

        // No binding runs here.
        public Data.BindingExpressionBase SetBinding(DependencyProperty dp, Data.BindingBase binding) => null;

        public string Name { get; set; }
        public object Tag { get; set; }
    }

    public class Window : Controls.ContentControl
    {
        public bool Topmost { get; set; }
        public string Title { get; set; }

        // A window never opens here, so it never closes either.
        public event EventHandler Closed;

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

        // There is no XAML reader here. A WinForms form that hosts a WPF user control still builds
        // it: the control's named elements (its fields of WPF element types) are made as blank
        // elements, so its code-behind runs; nothing is ever shown. A field of the control's own
        // type names its root element, which is the control itself.
        public static void LoadComponent(object component, Uri resourceLocator)
        {
            const Reflection.BindingFlags flags = Reflection.BindingFlags.Instance | Reflection.BindingFlags.Public | Reflection.BindingFlags.NonPublic | Reflection.BindingFlags.DeclaredOnly;
            foreach (var f in component.GetType().GetFields(flags))
            {
                if (f.GetValue(component) == null && f.FieldType == component.GetType())
                    f.SetValue(component, component);
                else if (f.GetValue(component) == null && typeof(FrameworkElement).IsAssignableFrom(f.FieldType) && !f.FieldType.IsAbstract && f.FieldType.GetConstructor(Type.EmptyTypes) != null)
                    f.SetValue(component, Activator.CreateInstance(f.FieldType));
            }
        }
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
        public object Content { get; set; }
    }

    public class ScrollViewer : ContentControl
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

    public enum BindingMode { TwoWay = 0, OneWay = 1, OneTime = 2, OneWayToSource = 3, Default = 4 }

    public enum UpdateSourceTrigger { Default = 0, PropertyChanged = 1, LostFocus = 2, Explicit = 3 }

    public abstract class BindingBase
    {
    }

    public abstract class BindingExpressionBase
    {
    }

    public class Binding : BindingBase
    {
        public Binding(string path) { }
        public BindingMode Mode { get; set; }
        public UpdateSourceTrigger UpdateSourceTrigger { get; set; }
    }
}
