/*
 * Hosts the sales taxes and VAT window and turns three view model events into modal dialogs: a tax
 * authority form and a tax code form, both given this window's view model and an edit flag, and an
 * update form that gets no view model. Each dialog is owned by this window and blocks it until
 * closed, and all three handlers are detached on closing.
 */
using System.ComponentModel;
using System.Windows;

using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for SalesTaxesVAT.xaml
    /// </summary>
    public partial class SalesTaxesVAT : ViewBase
    {
        #region Variable Declaration

        private SalesTaxesVATViewModel _taxesViewModel;

        #endregion

        #region Constructor

        public SalesTaxesVAT()
        {
            InitializeComponent();

            _taxesViewModel = new SalesTaxesVATViewModel();
            _taxesViewModel.eventOpenAddDefForm += new SalesTaxesVATViewModel.dlgtOpenAddDefForm(SalesTaxesVATViewModel_eventOpenAddDefForm);
            _taxesViewModel.eventOpenAddCodeForm += new SalesTaxesVATViewModel.dlgtOpenAddCodeForm(SalesTaxesVATViewModel_eventOpenAddCodeForm);
            _taxesViewModel.EventOpenSalesTaxesUpdateForm += new SalesTaxesVATViewModel.DlgtOpenSalesTaxesUpdateForm(_taxesViewModel_EventOpenSalesTaxesUpdateForm);
            this.DataContext = _taxesViewModel;
        }

        #endregion

        #region Methods

        private void _taxesViewModel_EventOpenSalesTaxesUpdateForm()
        {
            // This form is built without the shared view model, unlike the other two dialogs.
            new SalesTaxesUpdate() { Owner = this }.ShowDialog();
        }

        private void SalesTaxesVATViewModel_eventOpenAddDefForm(bool isEdit)
        {
            new TaxAuthorities(_taxesViewModel, isEdit) { Owner = this }.ShowDialog();
        }

        private void SalesTaxesVATViewModel_eventOpenAddCodeForm(bool isEdit)
        {
            // TaxCode stores the edit flag on the shared view model and can open a further
            // sub-form of its own from it.
            new TaxCode(_taxesViewModel, isEdit) { Owner = this }.ShowDialog();
        }

        #endregion

        protected override void OnClosing(CancelEventArgs e)
        {
            _taxesViewModel.eventOpenAddDefForm -= new SalesTaxesVATViewModel.dlgtOpenAddDefForm(SalesTaxesVATViewModel_eventOpenAddDefForm);
            _taxesViewModel.eventOpenAddCodeForm -= new SalesTaxesVATViewModel.dlgtOpenAddCodeForm(SalesTaxesVATViewModel_eventOpenAddCodeForm);
            _taxesViewModel.EventOpenSalesTaxesUpdateForm -= new SalesTaxesVATViewModel.DlgtOpenSalesTaxesUpdateForm(_taxesViewModel_EventOpenSalesTaxesUpdateForm);

            base.OnClosing(e);
        }
    }
}
