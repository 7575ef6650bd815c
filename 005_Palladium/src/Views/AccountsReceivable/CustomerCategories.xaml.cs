/*
 * Maintains customer categories. The window creates and binds its own view model, and opens a
 * modal CustomerCategoryAddEdit whenever that view model raises its open-form event. The dialog
 * receives this same view model, so its changes land directly in the list's state without copying
 * back.
 */
using Palladium.Common.Helpers;
using Palladium.ViewModels.AccountsReceivable;
using System.ComponentModel;
using System.Windows;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for CustomerCategories.xaml
    /// </summary>
    public partial class CustomerCategories : ViewBase
    {
        private CustomerCategoriesViewModel _customerCategoriesViewModel;
        private CustomerCategoryAddEdit _customerCategoryAddEdit;
        public CustomerCategories()
        {
            InitializeComponent();
            _customerCategoriesViewModel = new CustomerCategoriesViewModel();            
            DataContext = _customerCategoriesViewModel;            
            _customerCategoriesViewModel.EventOpenAddEditCategoriesForm += _customerCategoriesViewModel_EventOpenAddEditCategoriesForm;
        }

        private void _customerCategoriesViewModel_EventOpenAddEditCategoriesForm(bool isEdit)
        {
            _customerCategoryAddEdit = new CustomerCategoryAddEdit(_customerCategoriesViewModel);
            _customerCategoryAddEdit.ShowDialog();
        }

        /// <summary>
        /// Detaching the handler means a closed window is no longer asked to open further dialogs
        /// by the view model.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _customerCategoriesViewModel.EventOpenAddEditCategoriesForm -= _customerCategoriesViewModel_EventOpenAddEditCategoriesForm;
            base.OnClosing(e);
        }
        
        private void btnHomeClick_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
    }
}
