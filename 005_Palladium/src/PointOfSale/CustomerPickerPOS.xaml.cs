/*
 * Customer search-and-pick dialog bound to a CustomerPickViewModel. The window passes search text
 * and grid double-clicks to the view model, and it answers the view model's events by closing with
 * a result, opening the add/edit customer dialog or showing an authorization dialog. The three
 * handlers are attached in the constructor and detached in OnClosing. A row double-click starts a
 * 250 ms timer whose tick calls PickCustomer(true), and the window size follows the primary screen
 * width.
 */
using System;
using System.ComponentModel;
using System.IO;
using System.Windows;
using System.Windows.Forms;
using System.Windows.Threading;
using DevExpress.Xpf.Editors;
using DevExpress.Xpf.Grid;
using Palladium.Entities;
using Palladium.ViewModels;
using Application = System.Windows.Application;
using Keyboard = Palladium.CustomControls.Keyboard.Keyboard;

namespace Palladium.PointOfSale
{
    public partial class CustomerPickerPOS
    {
        private readonly CustomerPickViewModel _customerPickViewModel;
        /// <summary>
        /// Created in ManageDispatcher, started by a row double-click and stopped on its first
        /// tick, so it fires once per run rather than repeating.
        /// </summary>
        private DispatcherTimer dispatcherItemDoubleclick;

        public CustomerPickerPOS(CustomerPickViewModel customerPickViewModel)
        {
            InitializeComponent();
            _customerPickViewModel = customerPickViewModel;
            DataContext = customerPickViewModel;
            _customerPickViewModel.eventPickCustomer += customerPickViewModel_eventPickCustomer;
            _customerPickViewModel.EventOpenAddEditCustomerForm += _customerPickViewModel_EventOpenAddEditCustomerForm;
            _customerPickViewModel.EventOpenAuthorization += _customerPickViewModel_EventOpenAuthorization;
            FontSize = ViewModels.HelperClasses.CommonFunction.SetWindowResolutionFontStyle();
            SetWindowStyle();
            SearchByNum.Focus();
            ManageDispatcher();
            ReSizeDialog();
        }

        private bool IsFromCustPicker = true;

        private void ManageDispatcher()
        {
            dispatcherItemDoubleclick = new DispatcherTimer();
            dispatcherItemDoubleclick.Interval = new TimeSpan(0, 0, 0, 0, 250);
            dispatcherItemDoubleclick.Tick += dispatcherItemDoubleclick_Tick;
        }

        void dispatcherItemDoubleclick_Tick(object sender, EventArgs e)
        {
            try
            {
                dispatcherItemDoubleclick.Stop();
                // Stopping the timer first keeps it from firing again every 250 ms while the pick
                // runs.
                _customerPickViewModel.PickCustomer(true);
            }
            catch (Exception ex)
            {
            }
        }
        /// <summary>
        /// Returns true only when the authorization dialog closes with DialogResult true; a false
        /// or null result (closed without a result) both give false.
        /// </summary>
        private bool _customerPickViewModel_EventOpenAuthorization(AuthorizationViewModel authorizationViewModel)
        {
            var dlgAuthorization = new AuthorizationPOS(authorizationViewModel);
            dlgAuthorization.Owner = this;
            return dlgAuthorization.ShowDialog() == true;
        }
        public void customerPickViewModel_eventPickCustomer(bool isOk)
        {
            // Setting DialogResult on a modal WPF window ends it, and the value becomes the
            // ShowDialog result for whoever opened this picker.
            DialogResult = isOk;
            Close();
        }
        private void _customerPickViewModel_EventOpenAddEditCustomerForm(ViewModels.AccountsReceivable.CustomersViewModel _customersViewModel)
        {
            var dlgCustomers = new CustomerAddEditPOS(_customersViewModel);
            dlgCustomers.Owner = this;
            dlgCustomers.ShowDialog();
            // PreCustomerLoad is called whatever the add/edit dialog returned.
            _customerPickViewModel.PreCustomerLoad();
        }

        /// <summary>
        /// Checks whether the setup of Terminal station are complete
        /// </summary>
        /// <returns></returns>
        public bool IsTerminal()
        {
            bool test = false;

            if (File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\TerminalSetup.xml"))
            {
                test = true;
            }
            return test;
        }

        /// <summary>
        /// Detaching the three handlers stops the view model from raising events into this window
        /// after it closes and releases its reference to the window.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _customerPickViewModel.eventPickCustomer -= customerPickViewModel_eventPickCustomer;
            _customerPickViewModel.EventOpenAddEditCustomerForm -= _customerPickViewModel_EventOpenAddEditCustomerForm;
            _customerPickViewModel.EventOpenAuthorization -= _customerPickViewModel_EventOpenAuthorization;
            base.OnClosing(e);
        }

        private void TableView_OnCustomCellAppearance(object sender, CustomCellAppearanceEventArgs e)
        {
            if (e.RowSelectionState != SelectionState.None)
            {
                // For selected rows the grid shows the conditional-formatting value instead of its
                // normal selection appearance.
                e.Result = e.ConditionalValue;
                e.Handled = true;
            }
        }

        private void ComboBoxEdit_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            // Convert.ToString turns a null value into an empty string, so this path never sets
            // SearchText to null.
            _customerPickViewModel.SearchText = Convert.ToString(e.NewValue);
        }

        private void SpinEdit_LostFocus(object sender, RoutedEventArgs e)
        {
            // Unlike GotFocus, this collapses the keyboard even when touchscreen mode is off.
            Keyboard.Visibility = Visibility.Collapsed;
        }

        private void SpinEdit_GotFocus(object sender, RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Visible;
            }
        }
        
        public void SetWindowStyle()
        {
            // Example: a 1366-pixel-wide primary screen falls in the middle band and gives an 800
            // x 550 window, 1920 gives 800 x 600 and 1024 gives 780 x 500; the three bands cover
            // every width.
            var screenWidth = Screen.PrimaryScreen.Bounds.Width;
            if (screenWidth >= 1400)
            {
                this.Width = 800;
                this.Height = 600;
            }
            else if (screenWidth < 1400 & screenWidth >= 1280)
            {
                this.Width = 800;
                this.Height = 550;
            }
            else if (screenWidth < 1280)
            {
                this.Width = 780;
                this.Height = 500;
            }
        }
        private void TableView_RowDoubleClick(object sender, RowDoubleClickEventArgs e)
        {
            // The pick runs on the timer tick 250 ms later instead of inside the grid's
            // double-click handler.
            dispatcherItemDoubleclick.Start();
        }
    }
}
