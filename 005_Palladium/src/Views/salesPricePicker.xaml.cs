/*
 * Hosts a sales price picker dialog whose view model closes it through a single event, passing the
 * result the opener receives from ShowDialog. The handler is attached in the constructor and
 * detached in OnClosing.
 */
using Palladium.ViewModels;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for SalesPricePicker.xaml
    /// </summary>
    public partial class SalesPricePicker : ViewBase
    {
        #region Declarations
        SalesPricePickerViewModel _salesPricePickerViewModel;
        #endregion

        #region Constructor
        public SalesPricePicker(SalesPricePickerViewModel salesPricePickerViewModel)
        {
            InitializeComponent();
            DataContext = salesPricePickerViewModel;
            _salesPricePickerViewModel = salesPricePickerViewModel;
            _salesPricePickerViewModel.EventSalesPicker += new SalesPricePickerViewModel.DlgtSalesPicker(SalesPricePickerViewModel_EventSalesPicker);
        }
        /// <summary>
        /// Called by the view model to finish the dialog; isOk becomes the ShowDialog result.
        /// </summary>
        private void SalesPricePickerViewModel_EventSalesPicker(bool isOk)
        {
            this.DialogResult = isOk;
            this.Close();
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            // Detaching keeps the view model from holding this closed window through its event.
            _salesPricePickerViewModel.EventSalesPicker -= new SalesPricePickerViewModel.DlgtSalesPicker(SalesPricePickerViewModel_EventSalesPicker);
            base.OnClosing(e);
        }
        #endregion
        #region Functions
        #endregion

    }
}
