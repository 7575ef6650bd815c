/*
 * Modal picker window bound to SalesReserveUseViewModel, which decides when the window closes and
 * with what result by raising EventCloseSalesReserveUsePicker.
 */
using System.ComponentModel;
using System.Windows;
using Palladium.ViewModels.AccountsReceivable;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for SalesReserveUsePicker
    /// </summary>
    public partial class SalesReserveUsePicker : ViewBase
    {
        SalesReserveUseViewModel _salesReserveUseViewModel;

        #region Constructors

        public SalesReserveUsePicker(SalesReserveUseViewModel salesReserveUseViewModel)
        {
            InitializeComponent();
            _salesReserveUseViewModel = salesReserveUseViewModel;
            DataContext = _salesReserveUseViewModel;
            _salesReserveUseViewModel.EventCloseSalesReserveUsePicker += SalesReserveUseViewModel_EventCloseSalesReserveUsePicker;
        }

        #endregion //Constructors

        #region Methods

        //-----------------------------------------------------------------------------------
        private void SalesReserveUseViewModel_EventCloseSalesReserveUsePicker(bool isOk)
        {
            // The flag becomes the caller's ShowDialog result, and WPF only allows setting
            // DialogResult on a window opened with ShowDialog.
            DialogResult = isOk;
            Close();
        }

        #endregion //Methods

        protected override void OnClosing(CancelEventArgs e)
        {
            // The view model is passed in from outside, so detaching here leaves it holding no
            // handler that points at this window and keeps it from calling Close on the window
            // again.
            _salesReserveUseViewModel.EventCloseSalesReserveUsePicker -= SalesReserveUseViewModel_EventCloseSalesReserveUsePicker;
            base.OnClosing(e);
        }
    }
}
