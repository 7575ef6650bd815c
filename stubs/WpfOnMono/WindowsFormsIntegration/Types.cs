// The further WindowsFormsIntegration types that classes of the program derive from or hold: types only, so
// those classes load under Mono (see the other file here).

namespace System.Windows.Forms.Integration
{
    public class WindowsFormsHost : global::System.Windows.Interop.HwndHost
    {
    }
}
