/*
 * Asks the user to pick one of four actions (cash, account, finish session or close day) and
 * writes the choice into the shared POSDashboardViewModel as a CustomerPaymentMode string before
 * closing. The mode is reset to empty in the constructor, so closing the window by any other route
 * leaves it empty. On load the system menu is removed to hide the title-bar close button, and the
 * window size is taken from the view model. Each button also has a KeyDown handler that maps Enter
 * to the same click logic.
 */
namespace Palladium.PointOfSale
{
    using Palladium.CustomControls.Keyboard;
    using Palladium.ViewModels.HelperClasses;
    using Palladium.ViewModels.PointOfSale;
    using System;
    using System.Runtime.InteropServices;
    using System.Windows;
    using System.Windows.Input;
    using System.Windows.Interop;

    /// <summary>
    /// This class represents POSCashOrAccount.
    /// </summary>
    public partial class POSCashOrAccount : Palladium.Views.ViewBase
    {
        #region Fields
        /// <summary>
        /// Same instance as the DataContext; CustomerPaymentMode on it is the only value this
        /// window writes back.
        /// </summary>
        private POSDashboardViewModel _posDashboardViewModel;
        #endregion

        #region External Methods

        [DllImport("User32.dll", SetLastError = true)]
        private static extern Int32 GetWindowLong(IntPtr hWnd, Int32 nIndex);

        [DllImport("User32.dll")]
        private static extern Int32 SetWindowLong(IntPtr hWnd, Int32 nIndex, Int32 dwNewLong);

        private const Int32 GWL_STYLE = -16;

        private const Int32 WS_SYSMENU = 0x00080000;

        #endregion External Methods

        #region Constructor

        /// <summary>
        /// Initializes a new instance of the <see cref="POSCashOrAccount"/> class.
        /// </summary>
        public POSCashOrAccount(POSDashboardViewModel posDashboardViewModel)
        {
            this.InitializeComponent();
            this._posDashboardViewModel = posDashboardViewModel;
            this.DataContext = this._posDashboardViewModel;
            // Reset before the dialog is used so a value left by an earlier use cannot be read as
            // this choice.
            this._posDashboardViewModel.CustomerPaymentMode = string.Empty;
            this.Loaded += new RoutedEventHandler(this.POSCashOrAccount_Loaded);
            this.FontSize = CommonFunction.SetWindowResolutionFontStyle();
        }

        private void POSCashOrAccount_Loaded(object sender, RoutedEventArgs e)
        {            
            // This code hides close button on the current window
            // Get this window's handle
            IntPtr hwnd = new WindowInteropHelper(this).Handle;

            // Change the window style to exclude the system menu
            SetWindowLong(hwnd, GWL_STYLE, GetWindowLong(hwnd, GWL_STYLE) & ~WS_SYSMENU);
            // The size comes from the view model rather than the markup and is applied after the
            // style change.
            this.Height = _posDashboardViewModel.POSCashOrAccountHeight;
            this.Width = _posDashboardViewModel.POSCashOrAccountWidth;
        }

        #endregion

        #region Methods
        /// <summary>
        /// The parameter is typed EventArgs rather than RoutedEventArgs so the KeyDown handlers
        /// below can pass their KeyEventArgs straight through.
        /// </summary>
        private void btnCash_Click(object sender, EventArgs e)
        {
            this._posDashboardViewModel.CustomerPaymentMode = "cash";
            this.Close();
        }        

        private void btnAccount_Click(object sender, EventArgs e)
        {
            this._posDashboardViewModel.CustomerPaymentMode = "account";
            this.Close();
        }

        private void btnFinishSession_Click(object sender, EventArgs e)
        {
            this._posDashboardViewModel.CustomerPaymentMode = "finishsession";
            this.Close();
        }

        private void btnCloseDay_Click(object sender, EventArgs e)
        {
            this._posDashboardViewModel.CustomerPaymentMode = "closeday";
            this.Close();
        }

        #endregion

        private void btnCash_Click_KeyDown(object sender, KeyEventArgs e)
        {
            // Only Enter triggers the choice, and Handled stops the key from routing further once
            // the window has been asked to close.
            if (e.Key == Key.Enter)
            {
                btnCash_Click(sender, e);
                e.Handled = true;
            }
        }

        private void btnAccount_Click_kKeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Enter)
            {
                btnAccount_Click(sender, e);
                e.Handled = true;
            }
        }

        private void btnFinishSession_Click_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Enter)
            {
                btnFinishSession_Click(sender, e);
                e.Handled = true;
            }
        }

        private void btnCloseDay_Click_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Enter)
            {
                btnCloseDay_Click(sender, e);
                e.Handled = true;
            }
        }
    }
}
