/*
 * Shows a tax authority add or edit form over a SalesTaxesVATViewModel passed in by the caller.
 * The view model is switched into edit or add mode and then becomes the DataContext. It asks this
 * window to pick a GL account, and the chosen number and description go into its sales or purchase
 * fields. A second event asks the window to close. Both subscriptions are removed in OnClosing, so
 * the shared view model stops calling these handlers after the window closes.
 */
using System.Windows;
using System.Windows.Controls;
using Palladium.Common.Helpers;
using Palladium.ViewModels.ControlPanel;
using Palladium.Common.Enums;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for TaxAuthorities.xaml
    /// </summary>
    public partial class TaxAuthorities : ViewBase
    {
        #region Fields
        SalesTaxesVATViewModel _taxViewModel;
        #endregion

        #region Constructor
        public TaxAuthorities(SalesTaxesVATViewModel taxesViewModel, bool isEdit)
        {
            InitializeComponent();

            // Caps the window at the primary screen's maximized height, so a tall form does not
            // run past the work area.
            this.MaxHeight = System.Windows.SystemParameters.MaximizedPrimaryScreenHeight;
            _taxViewModel = taxesViewModel;
            _taxViewModel.isEditMode = isEdit;
            _taxViewModel.eventOpenAccountPicker += SalesTaxesVATViewModel_eventOpenAccpuntPicker;
            _taxViewModel.eventCloseAddDefForm += SalesTaxesVATViewModel_eventCloseAddDefForm;
            this.DataContext = _taxViewModel;
            this.Loaded += WindowLoaded;
        }
        #endregion

        #region SalesTaxesVATViewModel_eventOpenAccpuntPicker
        private void SalesTaxesVATViewModel_eventOpenAccpuntPicker(bool IsSalesAccount)
        {
            AccountPickerViewModel accountPickerViewModel = new AccountPickerViewModel(AcctToFind.GLSales, false, false, "", "");
            AccountPicker accountPicker = new AccountPicker(accountPickerViewModel);
            accountPicker.ShowDialog();

            // DialogResult is a nullable bool. Cancelling or closing the picker leaves it false or
            // null, and both fields stay unchanged.
            if (accountPicker.DialogResult == true)
            {
                // IsSalesAccount decides only which pair of view-model properties receives the
                // picked account.
                if (IsSalesAccount)
                {
                    _taxViewModel.SalesAccountNo = accountPickerViewModel.PickedAcctDeptString;
                    _taxViewModel.SalesAccountName = accountPickerViewModel.PickedAccountDesc;
                }
                else
                {
                    _taxViewModel.PurchaseAccountNo = accountPickerViewModel.PickedAcctDeptString;
                    _taxViewModel.PurchaseAccountName = accountPickerViewModel.PickedAccountDesc;
                }
            }
        }
        #endregion

        #region SalesTaxesVATViewModel_eventCloseAddDefForm
        private void SalesTaxesVATViewModel_eventCloseAddDefForm()
        {
            this.Close();
        }
        #endregion

        #region OnClosing
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _taxViewModel.eventOpenAccountPicker -= SalesTaxesVATViewModel_eventOpenAccpuntPicker;
            _taxViewModel.eventCloseAddDefForm -= SalesTaxesVATViewModel_eventCloseAddDefForm;
            base.OnClosing(e);
        }
        #endregion
    }
}
