/*
 * Modal text prompt that shows a caller-supplied message and title and hands the typed text back
 * through ReturnValue, with DialogResult telling the caller whether OK or Cancel ended it; on
 * touchscreen setups the Keyboard element is shown while the input has focus and hidden when it
 * loses focus.
 */
using DevExpress.Xpf.Editors;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Application = System.Windows.Application;
using FrameworkElement = System.Windows.FrameworkElement;
using Keyboard = Palladium.CustomControls.Keyboard.Keyboard;

namespace Palladium.PointOfSale
{
    public partial class CustomInputBoxPOS
    {
        /// <summary>
        /// Holds the text of txtInput when OK was pressed and an empty string after Cancel; it
        /// stays null if the window is closed any other way, such as from the title bar.
        /// </summary>
        public string ReturnValue;

        public CustomInputBoxPOS(string prompt, string title = "")
        {
            InitializeComponent();
            lblPrompt.Text = prompt;
            Title = title;
            FontSize = CommonFunction.SetWindowResolutionFontStyle();
        }

        void OKButton_Click(object sender, System.Windows.RoutedEventArgs e)
        {
            DialogResult = true;
            ReturnValue = txtInput.Text;
            Close();
        }

        void CancelButton_Click(object sender, System.Windows.RoutedEventArgs e)
        {
            DialogResult = false;
            ReturnValue = "";
            Close();
        }

        private void txtInput_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            // Enables OK whenever the input holds text and disables it as soon as the input is
            // emptied.
            BtnOk.IsEnabled = (!string.IsNullOrEmpty(txtInput.Text));
        }

        private void SpinEdit_LostFocus(object sender, System.Windows.RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = System.Windows.Visibility.Hidden;
                // Height is recomputed with false here and with true in GotFocus, so the two
                // handlers keep the keyboard's size and visibility in step.
                Keyboard.Height = CommonFunction.KeyboardHeight(false);
            }
        }

        private void SpinEdit_GotFocus(object sender, System.Windows.RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = System.Windows.Visibility.Visible;
                Keyboard.Height = CommonFunction.KeyboardHeight(true); 
            }
        }
    }
}
