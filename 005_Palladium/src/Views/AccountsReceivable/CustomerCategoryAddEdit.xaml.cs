/*
 * Edits one customer category inside the view model owned by the category list window. The view
 * model drives the dialog through events. One event closes it, and another opens a modal inventory
 * picker whose chosen part number becomes the category's finance charge. Handlers are attached in
 * the constructor and removed in OnClosing.
 */
using Palladium.Common.Enums;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;
using System.ComponentModel;
using System.Windows;
using System.Windows.Input;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for CustomerCategoryAddEdit.xaml
    /// </summary>
    public partial class CustomerCategoryAddEdit : ViewBase
    {
        private CustomerCategoriesViewModel _customerCategoriesViewModel;
        private InventoryPicker inventoryPicker;
        public CustomerCategoryAddEdit(CustomerCategoriesViewModel customerCategoriesViewModel)
        {
            InitializeComponent();
            _customerCategoriesViewModel = customerCategoriesViewModel;            
            this.DataContext = _customerCategoriesViewModel;
            _customerCategoriesViewModel.EventCloseAddEditCustomerCategoriesForm += _customerCategoriesViewModel_EventCloseAddEditCustomerCategoriesForm;
            _customerCategoriesViewModel.EventOpenInventoryPickerForm += CustomerCategoriesViewModel_EventOpenInventoryPickerForm;
            Loaded += WindowLoaded;
        }

        private void CustomerCategoriesViewModel_EventOpenInventoryPickerForm()
        {
            // The picker gets its own view model filtered by InventoryTypeFind.FinanceCharge, and
            // that view model is initialised before the picker window is built on it.
            var view = new InventoryPickerViewModel(InventoryTypeFind.FinanceCharge, "", "",false,"REGULAR",  "", true, false, "", false, false);
            view.InitializeData(true);
            var inventorypicker = new InventoryPicker(view);
            var result = inventorypicker.ShowDialog();
            // Only an explicit true result writes back; a cancelled or null result leaves
            // FinanceCharge unchanged.
            if (result == true)
            {
                _customerCategoriesViewModel.FinanceCharge = view.SelectedInventoryItem.PartNumber;
            }
        }

        private void _customerCategoriesViewModel_EventCloseAddEditCustomerCategoriesForm()
        {
            this.Close();
        }

        /// <summary>
        /// The list window builds a new dialog on the same view model each time, so without this
        /// every earlier dialog would still react to close and picker events.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _customerCategoriesViewModel.EventOpenInventoryPickerForm -= CustomerCategoriesViewModel_EventOpenInventoryPickerForm;
            _customerCategoriesViewModel.EventCloseAddEditCustomerCategoriesForm -= _customerCategoriesViewModel_EventCloseAddEditCustomerCategoriesForm;
            base.OnClosing(e);
        }

        /// <summary>
        /// Marking the key handled in the preview phase stops the category text box from ever
        /// receiving a typed space.
        /// </summary>
        private void txtCategory_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Space)
            {
                e.Handled = true;
            }
        }
    }
}
