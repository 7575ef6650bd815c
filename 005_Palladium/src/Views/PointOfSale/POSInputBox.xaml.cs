/*
 * Code-behind for a modal single-field input box over a POSInputBoxViewModel. When it loads, it
 * clears the window's system-menu style through Win32 calls, which leaves OK and Cancel as its
 * exits. OK sets DialogResult to true, while Cancel empties the view model's InputString and sets
 * it to false. Typed characters are filtered according to the view model's InputType. On
 * touchscreen setups, an on-screen keyboard is shown and sized while the text box has focus and
 * hidden when it loses focus.
 */
using System;

using System.Linq;

using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Interop;
using Palladium.ViewModels;
using Palladium.ViewModels.ViewModels.PointOfSale;
using Palladium.ViewModels.HelperClasses;
using DevExpress.Xpf.Editors;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Common.Enums;
using System.Runtime.InteropServices;
using Palladium.Common;

namespace Palladium.Views.PointOfSale
{
    /// <summary>
    /// Interaction logic for POSInputBox.xaml
    /// </summary>
    public partial class POSInputBox :ViewBase
    {
        POSInputBoxViewModel posInputBoxViewModel;
        /// <summary>
        /// These Win32 imports read and write a window's style word. GWL_STYLE selects the style
        /// slot, and WS_SYSMENU is the system-menu bit that carries the title-bar close button.
        /// </summary>
        [DllImport("user32.dll", SetLastError = true)]
        private static extern int GetWindowLong(IntPtr hWnd, int nIndex);

        [DllImport("user32.dll")]
        static extern int SetWindowLong(IntPtr hWnd, int nIndex, int dwNewLong);
        const int GWL_STYLE = -16;
        const int WS_SYSMENU = 0x00080000;
        public POSInputBox( POSInputBoxViewModel POSInputBoxViewModel)
        {
            InitializeComponent();
            this.posInputBoxViewModel = POSInputBoxViewModel;
            this.DataContext = posInputBoxViewModel;
            this.Loaded += POSAddLPO_Loaded;
            // The font size comes from CommonFunction.SetWindowResolutionFontStyle, so the text
            // scales with that helper's result.
            this.FontSize = CommonFunction.SetWindowResolutionFontStyle();
        }

        private void POSAddLPO_Loaded(object sender, RoutedEventArgs e)
        {
            // This runs on Loaded because the native handle exists by then. The expression style &
            // ~WS_SYSMENU clears only that one bit and keeps every other style bit as it was.
            var hwnd = new WindowInteropHelper(this).Handle;
            var style = GetWindowLong(hwnd, GWL_STYLE);
            var styleWithoutClosebutton = style & ~WS_SYSMENU;
            SetWindowLong(hwnd, GWL_STYLE, styleWithoutClosebutton);
        }

        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            // InputString is emptied before closing, so a caller reading it after a false
            // DialogResult gets an empty string rather than whatever was typed.
            posInputBoxViewModel.InputString = string.Empty;
            this.DialogResult = false;
            this.Close();
        }

        private void BtnOK_Click(object sender, RoutedEventArgs e)
        {
            this.DialogResult = true;
            this.Close();
        }

        private void txtLPO_GotFocus(object sender, RoutedEventArgs e)
        {
            // The keyboard height comes from CommonFunction.KeyboardHeight, with true here and
            // false on lost focus.
            if (MSysVariablesEntity.PL_POSTouchscreen == true)
            {
                Keyboard.Visibility = Visibility.Visible;
                Keyboard.Height = CommonFunction.KeyboardHeight(true);
            }
        }

        private void txtLPO_LostFocus(object sender, RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen == true)
            {
                Keyboard.Visibility = Visibility.Hidden;
                Keyboard.Height = CommonFunction.KeyboardHeight(false);
            }
        }



        private void TxtLPO_PreviewTextInput(object sender, TextCompositionEventArgs e)
        {

            // e.Text holds the characters being typed, and setting Handled to true rejects them.
            // With IntegerOnly, typing a is dropped and 5 goes through. Any other InputType leaves
            // typed input unfiltered.
            if (posInputBoxViewModel.InputType == CharactersValidationEnum.AlphabetOnly)
            {
                e.Handled = !(e.Text.All(char.IsLetter));
            }
            else if (posInputBoxViewModel.InputType == CharactersValidationEnum.IntegerOnly)
            {
                e.Handled = !(e.Text.All(char.IsDigit));
            }
            else if (posInputBoxViewModel.InputType == CharactersValidationEnum.AlphabetOrIntegerOnly)
            {
                e.Handled = !(e.Text.All(char.IsLetterOrDigit));
            }

            
        }
    }
}
