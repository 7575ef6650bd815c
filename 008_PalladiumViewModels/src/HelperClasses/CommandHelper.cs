/*
 * Provides an attached boolean property that, when set to true on a DevExpress grid TableView,
 * subscribes to that view's cell-editing events. While a cell changes, the edit is committed at
 * once. When a value has changed, a change in a default-document column is passed to a command on
 * the view's FormSetupViewModel. The view's Name decides which command runs.
 */
using DevExpress.Xpf.Grid;
using Palladium.ViewModels.ControlPanel;
using System.Windows;

namespace Palladium.ViewModels.HelperClasses
{
    public class CommandHelper
    {
        /// <summary>
        /// The metadata routes every change of the attached value to IsEnabledPropertyChanged,
        /// which is where the grid events get wired.
        /// </summary>
        public static readonly DependencyProperty IsEnabledProperty = DependencyProperty.RegisterAttached
        ("IsEnabled", typeof(bool), typeof(CommandHelper), new FrameworkPropertyMetadata(IsEnabledPropertyChanged));

        public static void SetIsEnabled(UIElement element, bool value)
        {
            element.SetValue(IsEnabledProperty, value);
        }
        public static bool GetIsEnabled(UIElement element)
        {
            return (bool)element.GetValue(IsEnabledProperty);
        }

        private static void IsEnabledPropertyChanged(DependencyObject source, DependencyPropertyChangedEventArgs e)
        {
            // Only a change to true subscribes the handlers; setting the property to false returns
            // here and leaves any earlier subscriptions in place.
            if ((bool)e.NewValue == false)
                return;

            TableView _view = source as TableView;

            // CellValueChanging commits the in-progress edit on each change, so the new value is
            // posted to the row without waiting for the editor to close.
            _view.CellValueChanging += new DevExpress.Xpf.Grid.CellValueChangedEventHandler(view_CellValueChanging);
            _view.CellValueChanged += view_CellValueChanged;
        }

        static void view_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            TableView View = sender as TableView;
            FormSetupViewModel VM = View.DataContext as FormSetupViewModel;

            if (VM != null)
            {
                // For example, a DocDefault edit in flxLabelDocView runs
                // LabelDefaultDocSelectionChange with the new bool, while any view name not listed
                // falls through to the sales-order command.
                if ((e.Column as ColumnBase).FieldName == "DocDefault")
                {
                    if (View.Name == "flxInvDocView")
                        VM.InvoiceDefaultDocSelectionChange.Execute((bool)e.Value);
                    else if (View.Name == "flxLabelDocView")
                        VM.LabelDefaultDocSelectionChange.Execute((bool)e.Value);
                    else if (View.Name == "flxReceiptDocView")
                        VM.ReceiptDefaultDocSelectionChange.Execute((bool)e.Value);
                    else
                        VM.SalesORderDefaultDocSelectionChange.Execute((bool)e.Value);
                }

                // This check uses the column's Name rather than its FieldName, and it runs
                // separately from the DocDefault branch above.
                if (e.Column.Name == "LabelDocDefault")
                {
                    VM.LabelDefaultDocSelectionChange.Execute((bool)e.Value);
                }
            }
        }

        static void view_CellValueChanging(object sender, CellValueChangedEventArgs e)
        {
            TableView View = sender as TableView;
            View.CommitEditing();
        }
    }
}
