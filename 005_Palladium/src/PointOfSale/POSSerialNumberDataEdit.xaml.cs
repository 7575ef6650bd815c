using Palladium.Entities;
using Palladium.ViewModels;
using System.Windows;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.PointOfSale
{
    /// <summary>
    /// Interaction logic for POSSerialNumberDataEdit.xaml
    /// </summary>
    public partial class POSSerialNumberDataEdit
    {
        /// <summary>
        /// The outcome is passed back through EditAction plus DialogResult; the caller should read
        /// EditAction only when the dialog returns true.
        /// </summary>
        SerialNumbersPickersViewModel _serialNumbersPickersViewModel;
        public POSSerialNumberDataEdit(SerialNumbersPickersViewModel serialNumbersPickersViewModel)
        {
            // Here InitializeComponent runs before DataContext is set, so bindings resolve only
            // when the context arrives.
            InitializeComponent();
            _serialNumbersPickersViewModel = serialNumbersPickersViewModel;
            DataContext = _serialNumbersPickersViewModel;

            this.FontSize = CommonFunction.SetWindowResolutionFontStyle();
        }

        #region Method

        /// <summary>
        /// Cancel button click
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            // Cancel leaves EditAction as it was and sets no DialogResult, so ShowDialog returns
            // false.
            Close();
        }

        /// <summary>
        /// Delete button click
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnDelete_Click(object sender, RoutedEventArgs e)
        {
            // Setting DialogResult on a modal window closes it, so no explicit Close is needed;
            // the value must be exactly "delete" for the caller to match it.
            _serialNumbersPickersViewModel.EditAction = "delete";
            DialogResult = true;
        }

        /// <summary>
        /// Edit button click
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void Button_Click(object sender, RoutedEventArgs e)
        {
            // Handler for the Edit button; it records "edit" and closes the dialog through
            // DialogResult.
            _serialNumbersPickersViewModel.EditAction = "edit";
            DialogResult = true;
        }

        /// <summary>
        /// Spin Edit Lost Focus
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void SpinEdit_LostFocus(object sender, RoutedEventArgs e)
        {
            // Shared by the text, quantity and date editors, so the keyboard hides whenever any of
            // them loses focus.
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Collapsed;
                Keyboard.Height = CommonFunction.KeyboardHeight(false);
            }
        }

        /// <summary>
        /// Spin Edit Got Focus
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void SpinEdit_GotFocus(object sender, RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Visible;
                Keyboard.Height = CommonFunction.KeyboardHeight(true);
            }
        }
        #endregion
    }
}
