// More PresentationFramework types held by the landing page (005 Views/Home/LandingPage: its menu,
// calendar and calendar icon): types only, so that the class loads under Mono (see Window.cs).

namespace System.Windows.Controls
{
    public class Calendar : global::System.Windows.Controls.Control
    {
    }

    public class Menu : global::System.Windows.Controls.Primitives.MenuBase
    {
    }
}

namespace System.Windows.Shapes
{
    public abstract class Shape : global::System.Windows.FrameworkElement
    {
    }

    public sealed class Path : global::System.Windows.Shapes.Shape
    {
    }
}
