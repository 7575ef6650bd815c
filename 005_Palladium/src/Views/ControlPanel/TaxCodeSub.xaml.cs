/*
 * Shows the tax code sub-form on the same view model as the tax code dialog, storing its own edit
 * flag there in isEditTaxCodeExtMode so the parent's isEditMode stays untouched, and closes when
 * the view model raises its close event.
 */
using System.Windows;

using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for TaxCodeSub.xaml
    /// </summary>
    public partial class TaxCodeSub : ViewBase
    {
        #region Variable Declaration

        private SalesTaxesVATViewModel _taxViewModel;

        #endregion

        #region Constructor

        public TaxCodeSub(SalesTaxesVATViewModel taxesViewModel, bool isEdit)
        {
            InitializeComponent();
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            _taxViewModel = taxesViewModel;
            _taxViewModel.isEditTaxCodeExtMode = isEdit;
            _taxViewModel.eventCloseAddCodeExtForm += new SalesTaxesVATViewModel.dlgtCloseAddCodeExtForm(SalesTaxesVATViewModel_eventCloseAddCodeExtForm);
            this.DataContext = _taxViewModel;
        }

        #endregion

        #region Methods

        private void SalesTaxesVATViewModel_eventCloseAddCodeExtForm()
        {
            this.Close();
        }

        #endregion

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Detached on close because the shared view model outlives this dialog and would
            // otherwise keep raising the event to a closed window.
            _taxViewModel.eventCloseAddCodeExtForm -= new SalesTaxesVATViewModel.dlgtCloseAddCodeExtForm(SalesTaxesVATViewModel_eventCloseAddCodeExtForm);
            base.OnClosing(e);
        }
    }
}
