// Stand-in for DevExpress.Mvvm (DevExpress.Mvvm.v18.1; WPF, compile only): the behaviours the views
// attach in XAML (Interaction.Behaviors with EventToCommand).
using System.Collections.ObjectModel;
using System.Windows;
using System.Windows.Input;
using System.Windows.Markup;

[assembly: XmlnsDefinition("http://schemas.devexpress.com/winfx/2008/xaml/mvvm", "DevExpress.Mvvm.UI")]
[assembly: XmlnsDefinition("http://schemas.devexpress.com/winfx/2008/xaml/mvvm", "DevExpress.Mvvm.UI.Interactivity")]

namespace DevExpress.Mvvm.UI.Interactivity
{
    public class Behavior : Freezable
    {
        public DependencyObject AssociatedObject { get; internal set; }
        protected override Freezable CreateInstanceCore() => (Freezable)System.Activator.CreateInstance(GetType());
    }

    public class BehaviorCollection : FreezableCollection<Behavior> { }

    /// <summary>Interaction.Behaviors: the behaviours attached to an element.</summary>
    public static class Interaction
    {
        public static readonly DependencyProperty BehaviorsProperty =
            DependencyProperty.RegisterAttached("BehaviorsInternal", typeof(BehaviorCollection), typeof(Interaction));

        public static BehaviorCollection GetBehaviors(DependencyObject d)
        {
            var behaviors = (BehaviorCollection)d.GetValue(BehaviorsProperty);
            if (behaviors == null) d.SetValue(BehaviorsProperty, behaviors = new BehaviorCollection());
            return behaviors;
        }
    }
}

namespace DevExpress.Mvvm.UI
{
    public class EventToCommand : DevExpress.Mvvm.UI.Interactivity.Behavior
    {
        public string EventName { get; set; }
        public ICommand Command { get; set; }
        public object CommandParameter { get; set; }
        public bool PassEventArgsToCommand { get; set; }
    }
}

namespace DevExpress.Mvvm.UI.Native.ViewGenerator
{
    /// <summary>Named by a using alias in a view model; no member is used.</summary>
    public class Binding { }
}
