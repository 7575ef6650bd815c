using System.Collections.ObjectModel;
using System.Windows.Controls;
using System.Windows.Data;
using Palladium.Entities;

namespace Palladium.CustomControls.Inventory
{
    /// <summary>
    /// The item card's web-store attributes: one row per optional field (its caption, and its value
    /// edited in place; a field with ListValues offers them). The values are edited in the
    /// collection the card passes in, which the card checks and saves.
    /// </summary>
    public class InvWebstoreAttributes : UserControl
    {
        public InvWebstoreAttributes(ObservableCollection<OptFieldValueEntity> fields)
        {
            var panel = new StackPanel();
            foreach (var field in fields)
            {
                var row = new StackPanel { Orientation = Orientation.Horizontal, DataContext = field };
                row.Children.Add(new TextBlock { Width = 160, Text = field.IsMandatory ? field.Caption + " *" : field.Caption });
                var value = new ComboBox { Width = 220, IsEditable = true, ItemsSource = field.ListValues };
                value.SetBinding(ComboBox.TextProperty, new Binding(nameof(OptFieldValueEntity.Value)) { Mode = BindingMode.TwoWay, UpdateSourceTrigger = UpdateSourceTrigger.LostFocus });
                row.Children.Add(value);
                panel.Children.Add(row);
            }
            Content = new ScrollViewer { Content = panel };
        }
    }
}
