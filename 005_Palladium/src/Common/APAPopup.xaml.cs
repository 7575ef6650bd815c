/*
 * Modal prompt for an LPO value bound to a POS view model. On load it applies the tax code's
 * length limit to the text box and strips the window's system menu. Typed characters are filtered
 * by the tax code's character type. OK closes the window as is, while Cancel first empties LPO.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Input;
using System.Linq;
using Palladium.Common;
using GalaSoft.MvvmLight.Messaging;
using Palladium.Common.Shared;
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.Editors;

namespace Palladium.Common
{
    /// <summary>
    /// Interaction logic for AddLPO.xaml
    /// </summary>
    public partial class AddLPO : Palladium.Views.ViewBase
    {
        #region "Variables"
        
        /// <summary>
        /// Shared with the caller: the LPO text and the tax code rules are read from and written to
        /// this same instance.
        /// </summary>
        private Palladium.ViewModels.ViewModels.PointOfSale.POSAddLPOViewModel posAddLPOViewModel;
        #endregion

        #region "Event Section"
        public AddLPO(Palladium.ViewModels.ViewModels.PointOfSale.POSAddLPOViewModel POSAddLPOViewModel)
        {
            InitializeComponent();
            posAddLPOViewModel = POSAddLPOViewModel;
            DataContext = posAddLPOViewModel;
            Loaded += POSAddLPO_Loaded;
            FontSize = Palladium.ViewModels.HelperClasses.CommonFunction.SetWindowResolutionFontStyle();
        }

        private void POSAddLPO_Loaded(object sender, RoutedEventArgs e)
        {
            // The length limit is applied only when the tax code asks for one; otherwise the text
            // box keeps whatever limit it already had.
            if (posAddLPOViewModel.taxCodeEntity.IsSetLength)
            {
                txtLPO.MaxLength = posAddLPOViewModel.taxCodeEntity.MaxLength;
            }

            // The native handle exists only once the window has been created, which is why this
            // runs in Loaded rather than in the constructor.
            IntPtr handle = new System.Windows.Interop.WindowInteropHelper(this).Handle;
            // Clears the WS_SYSMENU bit from the window style, removing the title-bar system menu
            // and close button so the dialog is left through OK or Cancel.
            SetWindowLong(handle, GWL_STYLE, GetWindowLong(handle, GWL_STYLE) & ~WS_SYSMENU);
        }
        #endregion
        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            // Emptying LPO before closing leaves the view model with no value, whereas OK keeps
            // whatever the binding wrote.
            posAddLPOViewModel.LPO = string.Empty;
            Close();
        }
        private void BtnOK_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }

        private const int GWL_STYLE = -16;
        private const int WS_SYSMENU = 0x00080000;
        [System.Runtime.InteropServices.DllImport("user32.dll", SetLastError = true)]
        private static extern int GetWindowLong(IntPtr hWnd, int nIndex);

        [System.Runtime.InteropServices.DllImport("user32.dll")]
        private static extern int SetWindowLong(IntPtr hWnd, int nIndex, int dwNewLong);

        private void TxtLPO_PreviewTextInput(object sender, TextCompositionEventArgs e)
        {
            // Type 0 accepts letters only, 1 digits only and 2 letters or digits; any other value
            // lets all input through. Marking the event handled drops the typed text, so typing
            // "7" under type 0 is rejected.
            if (posAddLPOViewModel.taxCodeEntity.ValidationCharacterType == 0)
            {
                e.Handled = !e.Text.All(char.IsLetter);
            }
            else if (posAddLPOViewModel.taxCodeEntity.ValidationCharacterType == 1)
            {
                e.Handled = !e.Text.All(char.IsDigit);
            }
            else if (posAddLPOViewModel.taxCodeEntity.ValidationCharacterType == 2)
            {
                e.Handled = !e.Text.All(char.IsLetterOrDigit);
            }
        }
    }
}
