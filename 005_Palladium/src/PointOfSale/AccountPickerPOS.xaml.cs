/*
 * Code-behind for an account picker window driven by an AccountPickerViewModel. The view model
 * asks the window to close through eventCloseListForm, passing the dialog result, and OnClosing
 * removes that subscription. Each edit in the search text box runs a search on the view model. On
 * touchscreen setups, focus on the spin editor shows or collapses the on-screen keyboard and grows
 * or shrinks the window to make room. The window's size is also picked from the primary screen's
 * width.
 */
using System.ComponentModel;
using System.Windows;
using Palladium.Entities;
using Palladium.ViewModels.ControlPanel;
using System.Windows.Forms;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.PointOfSale
{
    /// <summary>
    /// Interaction logic for AccountPickerPOS.xaml
    /// </summary>
    public partial class AccountPickerPOS : Views.ViewBase
    {
        AccountPickerViewModel _accountPickerViewModel = null;
        public AccountPickerPOS(AccountPickerViewModel accountPickerViewModel)
        {
            InitializeComponent();
            _accountPickerViewModel = accountPickerViewModel;
            this.DataContext = _accountPickerViewModel;
            // The view model can outlive this window, so this handler is detached in OnClosing.
            _accountPickerViewModel.eventCloseListForm += AccountPickerViewModel_eventCloseListForm;
            if (_accountPickerViewModel.ShowDepartments == false)
            {
                // SetWindowStyle runs later in the constructor and sets Width again, so only
                // MinWidth keeps the value 522.
                this.MinWidth = 522;
                this.Width = 522;
            }
            this.FontSize = CommonFunction.SetWindowResolutionFontStyle();
            SetWindowStyle();
        }

        private void AccountPickerViewModel_eventCloseListForm(bool pDialogResult)
        {
            DialogResult = pDialogResult;
            Close();
        }

        private void SelectedCustomerChange_EditValueChanged(object sender, DevExpress.Xpf.Editors.EditValueChangedEventArgs e)
        {
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _accountPickerViewModel.eventCloseListForm -= AccountPickerViewModel_eventCloseListForm;
            base.OnClosing(e);
        }

        private void TextEdit_EditValueChanged(object sender, DevExpress.Xpf.Editors.EditValueChangedEventArgs e)
        {
            // Runs a search on every change to the text, not once on confirm.
            _accountPickerViewModel.Search();
        }

        private void SpinEdit_LostFocus(object sender, RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                // Collapsed takes the keyboard out of layout, and the height drops back to the 500
                // used when it is hidden.
                Keyboard.Visibility = Visibility.Collapsed;
                this.Height = 500;
            }
        }

        private void SpinEdit_GotFocus(object sender, RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Visible;
                // The height goes up to 700, the extra 200 above the base 500 making room for the
                // visible keyboard.
                this.Height = 700;
            }
        }
        public void SetWindowStyle()
        {
            // Screens 1280 wide or more get 1080×500, and narrower ones get 900×500. For example,
            // 1366 gives 1080×500 and 1024 gives 900×500.
            int windowWidth = Screen.PrimaryScreen.Bounds.Width;
            if (windowWidth >= 1400)
            {
                this.Width = 1080;
                this.Height = 500;
            }
            else if (windowWidth < 1400 && windowWidth >= 1280)
            {
                this.Width = 1080;
                this.Height = 500;
            }
            else if (windowWidth < 1280)
            {
                this.Width = 900;
                this.Height = 500;
            }
        }
    }
}
