/*
 * Code-behind for a receipts picker window over a POSReceiptsViewModel. The constructor binds the
 * view model, subscribes to its customer-picker and close events, and sizes the window from the
 * primary screen's width. Once the window has loaded, focus is moved to the search box through the
 * main window's dispatcher. When the view model asks for a customer, a CustomerPicker dialog runs;
 * on OK, the picked name is written back and the receipt list is refreshed. The close event sets
 * DialogResult from its flag, and OnClosing removes both subscriptions.
 */
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Threading;
using Palladium.ViewModels;
using Palladium.ViewModels.PointOfSale;
using Palladium.Common;
using System.Windows.Forms;
using Palladium.Common.Helpers;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.CustomControls;


namespace Palladium.Views.PointOfSale
{
    /// <summary>
    /// Interaction logic for ReceiptsPickerPOS.xaml
    /// </summary>
    public partial class ReceiptsPickerPOS : ViewBase
    {
        POSReceiptsViewModel _posReceiptsViewModel;
         #region Constructor & Loaded Event

        public ReceiptsPickerPOS(POSReceiptsViewModel posReceiptsViewModel)
        {
            InitializeComponent();

             this._posReceiptsViewModel= posReceiptsViewModel;
             this.DataContext = _posReceiptsViewModel;

             _posReceiptsViewModel.EventOpenCustPickerForm += ReceiptsViewModel_EventOpenCustPickerForm;
             // Both subscriptions are removed in OnClosing.
             _posReceiptsViewModel.EventCloseReceiptPickerForm += _posReceiptsViewModel_EventCloseReceiptPickerForm;
                          
             this.Loaded += ReceiptsPicker_Loaded;

             // The size is set in the constructor, before the window is first shown.
             SetWindowStyle();
        }

        void ReceiptsPicker_Loaded(object sender, RoutedEventArgs e)
        {
            // Set focus to Text Box 
            Dispatcher dispatcher = System.Windows.Application.Current.MainWindow.Dispatcher;

            // The focus call is not made directly but queued twice: the outer item runs at Send
            // priority and then queues the inner one at the default priority. As a result,
            // txtSearch.Focus runs after the Loaded handler has returned.
            dispatcher.BeginInvoke((Action)(() =>
            {
                dispatcher.BeginInvoke((Action)(SetFocusIntoNodeEditor), new object[] { });
            }), System.Windows.Threading.DispatcherPriority.Send);
        }

        private void SetFocusIntoNodeEditor()
        {
            txtSearch.Focus();
        }

        #endregion

        #region ViewModel Event Handler
         private bool ReceiptsViewModel_EventOpenCustPickerForm()
         {
             ViewModels.CustomerPickViewModel customerPickViewModel = new ViewModels.CustomerPickViewModel(true, "", false, "","",false,false,false,false);
             CustomerPicker posCustomerPicker = new CustomerPicker(customerPickViewModel);
             // IsInActiveVisible is set after the picker window is built but before ShowDialog
             // displays it.
             customerPickViewModel.IsInActiveVisible = true;
             // ShowDialog returns a nullable bool, so only an explicit true counts as a pick; both
             // false and null return false and leave the view model unchanged. On a pick,
             // PickedCustomer takes CustName before the refresh, so the refresh can use the new
             // customer.
             if (posCustomerPicker.ShowDialog() == true)
             {
                 _posReceiptsViewModel.PickedCustomer = customerPickViewModel.CustName;
                 _posReceiptsViewModel.RefreshReceiptsPickerForm();
                 return true;
             }
             return false;
         }
     
        #endregion
         

          void _posReceiptsViewModel_EventCloseReceiptPickerForm(bool isOk)
        {
            // isOk becomes the value that the opener's ShowDialog call returns.
            this.DialogResult = isOk;
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _posReceiptsViewModel.EventOpenCustPickerForm -= ReceiptsViewModel_EventOpenCustPickerForm;

            _posReceiptsViewModel.EventCloseReceiptPickerForm -= _posReceiptsViewModel_EventCloseReceiptPickerForm;
            
            base.OnClosing(e);
        }

        #region Event Handler

        

        private void TableView_CustomCellAppearance(object sender, DevExpress.Xpf.Grid.CustomCellAppearanceEventArgs e)
        {
            // For any selected row, the cell takes its conditional-formatting value. Setting
            // Handled stops the grid from applying its own selection appearance over it.
            if (e.RowSelectionState != DevExpress.Xpf.Grid.SelectionState.None)
            {
                e.Result = e.ConditionalValue;
                e.Handled = true;
            }
        }

        private void TableView_RowDoubleClick(object sender, DevExpress.Xpf.Grid.RowDoubleClickEventArgs e)
        {

        }

        #endregion

        private void SpinEdit_LostFocus(object sender, RoutedEventArgs e)
        {
            // The keyboard is collapsed on every loss of focus, whatever the touchscreen setting,
            // while GotFocus shows it only on touchscreen setups.
            Keyboard.Visibility = Visibility.Collapsed;
        }

        private void SpinEdit_GotFocus(object sender, RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen == true)
            {
                Keyboard.Visibility = Visibility.Visible;
            }
        }

        //Setting the window style, height and width
        public void SetWindowStyle()
        {
            // Screen width is in pixels and picks one of three size bands: 1400 and wider gives
            // 1100 by 681, 1280 to 1399 gives 1000 by 550, and below 1280 gives 780 by 500. For
            // example, a screen 1366 wide falls in the middle band.
            var width = Screen.PrimaryScreen.Bounds.Width;
            
            if (width >= 1400)
            {
                Width = 1100;
                Height = 681;
                
            } else if (width < 1400 && width >= 1280)
            {
                Width = 1000;
                Height = 550;
                
            } else if (width < 1280)
            {
                Width = 780;
                Height = 500;
                
            }

        }
    }
}
