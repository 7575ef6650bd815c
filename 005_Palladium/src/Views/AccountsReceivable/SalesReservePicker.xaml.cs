/*
 * Modal picker window bound to SalesReserveViewModel that closes when the view model raises
 * EventCloseSalesReservePicker, and reports that event's flag as the dialog result. The handler is
 * attached in the constructor and detached in OnClosing.
 */
using Palladium.ViewModels.AccountsReceivable;
using System.ComponentModel;
using System.Windows;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for SalesReservePicker
    /// </summary>
    public partial class SalesReservePicker : ViewBase
    {
        SalesReserveViewModel _salesReserveViewModel;

        #region Constructors

        public SalesReservePicker(SalesReserveViewModel salesReserveViewModel)
        {
            InitializeComponent();
            _salesReserveViewModel = salesReserveViewModel;
            DataContext = _salesReserveViewModel;
            _salesReserveViewModel.EventCloseSalesReservePicker += SalesReserveViewModel_EventCloseSalesReservePicker;
        }

        #endregion //Constructors

        #region Methods

        //-----------------------------------------------------------------------------------
        private void SalesReserveViewModel_EventCloseSalesReservePicker(bool isOk)
        {
            // This value is what the caller's ShowDialog returns, and setting it requires the
            // window to have been opened with ShowDialog.
            DialogResult = isOk;
            Close();
        }
        #endregion //Methods

        protected override void OnClosing(CancelEventArgs e)
        {
            // Detaching here means a later close event from the same view model no longer reaches
            // this window.
            _salesReserveViewModel.EventCloseSalesReservePicker -= SalesReserveViewModel_EventCloseSalesReservePicker;
            base.OnClosing(e);
        }
    }
}
