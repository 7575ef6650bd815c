namespace Palladium.Views.AccountsReceivable
{
    using DevExpress.Xpf.Grid;
    using Palladium.ViewModels.AccountsReceivable;
    using System.Windows;
    using System.Windows.Input;

    /// <summary>
    /// Interaction logic for CustomerAddLinked.xaml
    /// </summary>
    public partial class CustomerAddLinked : ViewBase
    {
        /// <summary>
        /// Customer add linke view model.
        /// </summary>
        CustomerAddLinkedViewModel _customerAddLinkedViewModel;

        /// <summary>
        /// To create a new object from CustomerAddLinked Class
        /// </summary>
        /// <param name="customerAddLinkedViewModel"></param>
        public CustomerAddLinked(CustomerAddLinkedViewModel customerAddLinkedViewModel)
        {
            // Binds this dialog to the given view model, which decides when the dialog closes and
            // with what result.
            this.InitializeComponent();

            _customerAddLinkedViewModel = customerAddLinkedViewModel;
            this.DataContext = customerAddLinkedViewModel;
            // The close handler sets DialogResult, so this window must be opened with ShowDialog;
            // on a window shown modelessly, setting it throws.
            _customerAddLinkedViewModel.eventCloseCustomerAddLinkedForm += new CustomerAddLinkedViewModel.dlgtCloseCustomerAddLinkedForm(CustomerAddLinkedViewModel_eventCloseCustomerAddLinkedForm);
        }

        /// <summary>
        /// Sets the dialog result and closes the window.
        /// </summary>
        /// <param name="isOk"></param>
        private void CustomerAddLinkedViewModel_eventCloseCustomerAddLinkedForm(bool isOk)
        {
            // True reports the selection as accepted to the caller of ShowDialog.
            this.DialogResult = isOk;
            this.Close();
        }

        /// <summary>
        /// Handle the MouseDoubleClick event in Linked customer data.
        /// </summary>
        /// <param name="sender">The object in which the Routed Event occurs</param>
        /// <param name="e">Event data</param>
        private void LinkedCustomerData_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            // The hit test finds which part of the grid was double-clicked.
            TableView tableView = LinkedCustomerGrid.View as DevExpress.Xpf.Grid.TableView;
            DevExpress.Xpf.Grid.TableViewHitInfo hitInfo = tableView.CalcHitInfo(e.OriginalSource as DependencyObject);
            string fieldname = hitInfo.Column != null ? hitInfo.Column.FieldName : null;

            // Only a double-click on a data column runs the add command; clicks on headers or
            // empty space have no column and are ignored.
            if (!string.IsNullOrWhiteSpace(fieldname))
            {
                // CanExecute is checked first so a double-click never runs the command while the
                // view model has it disabled.
                if (_customerAddLinkedViewModel.AddCustomerLinkedFormCommand.CanExecute(true))
                {
                    _customerAddLinkedViewModel.AddCustomerLinkedFormCommand.Execute(true);
                }
            }
        }

        /// <summary>
        /// Change the enability of the button ok.
        /// </summary>
        /// <param name="sender">The object in which the Routed Event occurs</param>
        /// <param name="e">Event data</param>
        private void CheckSelection_Checked(object sender, RoutedEventArgs e)
        {
            // Both Checked and Unchecked use this handler, so the OK button state is rechecked
            // after every tick change.
            _customerAddLinkedViewModel.ManageOkButton();
        }
    }
}
