/*
 * A modal text-input dialog. The constructor shows the prompt and title, and the edit handler
 * enables OK only while the input holds text. Each button sets DialogResult and ReturnValue before
 * closing, so callers check ShowDialog's result and then read ReturnValue.
 */
using System.Windows;

using Palladium.ViewModels;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for CustomInputBox.xaml
    /// </summary>
    public partial class CustomInputBox : ViewBase
    {
        public string ReturnValue;
        public CustomInputBox(string prompt, string title = "")
        {
            InitializeComponent();

            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            lblPrompt.Text = prompt;
            this.Title = title;
            
        }

        private void OKButton_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = true;
            ReturnValue = txtInput.Text;
            Close();
        }

        private void CancelButton_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = false;
            // Cancel leaves an empty string, not null, in ReturnValue.
            ReturnValue = "";
            Close();
        }

        private void txtInput_EditValueChanged(object sender, DevExpress.Xpf.Editors.EditValueChangedEventArgs e)
        {
            if (string.IsNullOrEmpty(txtInput.Text))
				BtnOk.IsEnabled = false;
            else
                BtnOk.IsEnabled = true;
        }
    }
}
