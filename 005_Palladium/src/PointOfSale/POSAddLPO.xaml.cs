/*
 * Collects an LPO entry in a dialog whose text box rules come from the view model's taxCodeEntity.
 * On load it may cap the text length, and as text is typed it filters characters by
 * ValidationCharacterType. Loading also strips the window's system menu so the title bar shows no
 * close button, which leaves the two buttons as the way out. Cancel clears the view model's LPO
 * before closing, while OK closes and keeps whatever was typed. On a touchscreen station the
 * on-screen keyboard appears only while the text box has focus.
 */
namespace Palladium.PointOfSale
{
    using DevExpress.Xpf.Editors;
    using Palladium.CustomControls.Keyboard;
    using Palladium.Entities;
    using Palladium.ViewModels.HelperClasses;
    using Palladium.ViewModels.ViewModels.PointOfSale;
    using System;
    using System.Linq;
    using System.Runtime.InteropServices;
    using System.Windows;
    using System.Windows.Input;
    using System.Windows.Interop;

    /// <summary>
    /// This class represents POSAddLPO.
    /// </summary>
    public partial class POSAddLPO : Palladium.Views.ViewBase
    {
        #region Fields

        /// <summary>
        /// Set once in the constructor and also used as DataContext, so the bindings and these
        /// handlers work on the same instance.
        /// </summary>
        private POSAddLPOViewModel posAddLPOViewModel;

        #endregion

        #region External Methods

        [DllImport("User32.dll", SetLastError = true)]
        private static extern Int32 GetWindowLong(IntPtr hWnd, Int32 nIndex);

        [DllImport("User32.dll")]
        private static extern Int32 SetWindowLong(IntPtr hWnd, Int32 nIndex, Int32 dwNewLong);

        /// <summary>
        /// Win32 index passed to GetWindowLong and SetWindowLong to read or write the window's
        /// style bits.
        /// </summary>
        private const Int32 GWL_STYLE = -16;

        private const Int32 WS_SYSMENU = 0x00080000;

        #endregion External Methods

        #region Constructor

        /// <summary>
        /// Initializes a new instance of the <see cref="POSAddLPO"/> class.
        /// </summary>
        /// <param name="POSAddLPOViewModel"></param>
        public POSAddLPO(POSAddLPOViewModel POSAddLPOViewModel)
        {
            this.InitializeComponent();
            this.posAddLPOViewModel = POSAddLPOViewModel;
            this.DataContext = this.posAddLPOViewModel;
            this.Loaded += new RoutedEventHandler(this.POSAddLPO_Loaded);
            this.FontSize = CommonFunction.SetWindowResolutionFontStyle();
        }

        #endregion Constructor

        #region events

        /// <summary>
        /// Handled on Loaded rather than in the constructor because the window handle used below
        /// only exists once the window has been created.
        /// </summary>
        private void POSAddLPO_Loaded(object sender, RoutedEventArgs e)
        {
            // MaxLength is applied only when IsSetLength is true; otherwise the text box keeps
            // whatever limit its markup gives it.
            if (this.posAddLPOViewModel.taxCodeEntity.IsSetLength == true)
            {
                this.txtLPO.MaxLength = this.posAddLPOViewModel.taxCodeEntity.MaxLength;
            }

            // This code hides close button on the current window
            // Get this window's handle
            IntPtr hwnd = new WindowInteropHelper(this).Handle;

            // Change the window style to exclude the system menu
            SetWindowLong(hwnd, GWL_STYLE, GetWindowLong(hwnd, GWL_STYLE) & ~WS_SYSMENU);
        }

        #endregion events

        /// <summary>
        /// Whenever user click close button is done
        /// </summary>
        /// <param name="sender">Event sent object</param>
        /// <param name="e">Event arguments</param>
        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            // Clearing LPO makes a cancelled entry read as empty, unlike OK, which leaves the
            // typed value in place.
            this.posAddLPOViewModel.LPO = string.Empty;
            this.Close();
        }

        /// <summary>
        /// btnOK_Click
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void BtnOK_Click(object sender, RoutedEventArgs e)
        {
            this.Close();
        }

        private void txtLPO_GotFocus(object sender, RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                this.Keyboard.Visibility = Visibility.Visible;
                this.Keyboard.Height = CommonFunction.KeyboardHeight(true);
            }
        }

        private void txtLPO_LostFocus(object sender, RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                this.Keyboard.Visibility = Visibility.Hidden;
                this.Keyboard.Height = CommonFunction.KeyboardHeight(false);
            }
        }

        /// <summary>
        /// Setting e.Handled to true cancels the typed text before it reaches the box. For example,
        /// with type 1, typing "7" passes IsDigit and is kept, while "a" sets Handled and is
        /// dropped. Any type other than 0, 1 or 2 leaves input unfiltered.
        /// </summary>
        private void TxtLPO_PreviewTextInput(object sender, TextCompositionEventArgs e)
        {
            if (this.posAddLPOViewModel.taxCodeEntity.ValidationCharacterType == 0)
            {
                e.Handled = !e.Text.All(char.IsLetter);
            }
            else
            if (this.posAddLPOViewModel.taxCodeEntity.ValidationCharacterType == 1)
            {
                e.Handled = !e.Text.All(char.IsDigit);
            }
            else
            if (this.posAddLPOViewModel.taxCodeEntity.ValidationCharacterType == 2)
            {
                e.Handled = !e.Text.All(char.IsLetterOrDigit);
            }
        }
    }
}
