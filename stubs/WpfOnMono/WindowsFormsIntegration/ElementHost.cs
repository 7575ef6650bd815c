// Stand-in for WindowsFormsIntegration under Mono, which has no WPF: ElementHost is a plain
// WinForms control that keeps the WPF element given to it without showing it.
namespace System.Windows.Forms.Integration
{
    public class ElementHost : Control
    {
        public UIElement Child { get; set; }

        // A WPF window never opens here, so there is no keyboard input to pass on to it.
        public static void EnableModelessKeyboardInterop(Window window)
        {
        }
    }
}
