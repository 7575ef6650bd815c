/*
 * Hosts the sales taxes update window: it builds a SalesTaxesUpdateViewModel after
 * InitializeComponent, binds it as DataContext, closes when the view model raises
 * EventCloseSalesTaxesUpdateForm, and detaches that handler in OnClosing.
 */
using Palladium.ViewModels.ControlPanel;
using System.ComponentModel;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for SalesTaxesUpdate.xaml
    /// </summary>
    public partial class SalesTaxesUpdate : ViewBase
    {
        private SalesTaxesUpdateViewModel _salesTaxesUpdateViewModel;
        public SalesTaxesUpdate()
        {
            InitializeComponent();
            _salesTaxesUpdateViewModel = new SalesTaxesUpdateViewModel();
            DataContext = _salesTaxesUpdateViewModel;
            _salesTaxesUpdateViewModel.EventCloseSalesTaxesUpdateForm += _salesTaxesUpdateViewModel_EventCloseSalesTaxesUpdateForm;
        }

        private void _salesTaxesUpdateViewModel_EventCloseSalesTaxesUpdateForm()
        {
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Detaching here runs whether the view model or the user closed the window, so the
            // view model keeps no handler pointing at it.
            _salesTaxesUpdateViewModel.EventCloseSalesTaxesUpdateForm -= _salesTaxesUpdateViewModel_EventCloseSalesTaxesUpdateForm;

            base.OnClosing(e);
        }
    }
}
