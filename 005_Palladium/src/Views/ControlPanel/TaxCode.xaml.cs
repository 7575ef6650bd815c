/*
 * Shows the tax code add or edit dialog on the view model shared with the sales taxes window,
 * storing the edit flag on that view model. It opens a further sub-form when the view model asks,
 * closes itself on the view model's close event, and detaches both handlers when closing so the
 * shared view model stops calling this window.
 */
using System.Windows;

using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for TaxCode.xaml
    /// </summary>
    public partial class TaxCode : ViewBase
    {
        #region Variable Declaration

        private SalesTaxesVATViewModel _taxViewModel;

        #endregion

        #region Constructor

        public TaxCode(SalesTaxesVATViewModel taxesViewModel, bool isEdit)
        {
            InitializeComponent();
            // Caps the height at the primary screen's maximized height so the dialog cannot grow
            // past the usable screen area.
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            _taxViewModel = taxesViewModel;
            _taxViewModel.isEditMode = isEdit;
            _taxViewModel.eventOpenAddCodeExtForm += new SalesTaxesVATViewModel.dlgtOpenAddCodeForm(SalesTaxesVATViewModel_eventOpenAddCodeExtForm);
            _taxViewModel.eventCloseAddCodeForm += new SalesTaxesVATViewModel.dlgtCloseAddCodeForm(SalesTaxesVATViewModel_eventCloseAddCodeForm);
            this.DataContext = _taxViewModel;
        }

        #endregion

        #region Methods

        private void SalesTaxesVATViewModel_eventOpenAddCodeExtForm(bool isEdit)
        {
            new TaxCodeSub(_taxViewModel, isEdit) { Owner = this }.ShowDialog();
        }

        private void SalesTaxesVATViewModel_eventCloseAddCodeForm()
        {
            this.Close();
        }

        #endregion

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _taxViewModel.eventOpenAddCodeExtForm -= new SalesTaxesVATViewModel.dlgtOpenAddCodeForm(SalesTaxesVATViewModel_eventOpenAddCodeExtForm);
            _taxViewModel.eventCloseAddCodeForm -= new SalesTaxesVATViewModel.dlgtCloseAddCodeForm(SalesTaxesVATViewModel_eventCloseAddCodeForm);
            base.OnClosing(e);
        }
    }
}
