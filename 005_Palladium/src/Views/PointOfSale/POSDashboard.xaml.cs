/*
 * Code-behind for the point-of-sale dashboard window: it makes a POSDashboardViewModel the
 * DataContext and subscribes to its many events. Each event is answered by opening a modal dialog,
 * calling a late-bound WinForms helper by reflection, or moving grid focus, and the outcome goes
 * back to the view model as a bool or a string. The main menu and the shortcut bar are built at
 * run time as grids of bordered shape tiles. Each tile's inner Grid carries a ProfileItemEntity
 * tag, which the click handlers pass back to SelectMenuItem. Keystrokes outside the search box are
 * buffered as barcode scans, and three DispatcherTimers time search filtering, row double-clicks
 * and single versus double clicks on the customer tile. OnClosing detaches the handlers it lists
 * and closes the CashGuard connection.
 */
using DevExpress.Utils;
using DevExpress.Xpf.Core;
using DevExpress.Xpf.Editors;
using DevExpress.Xpf.Grid;
using Palladium.Common.Enums;
using Palladium.Entities;
using Palladium.PointOfSale;
using Palladium.ViewModels;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.PointOfSale;
using Palladium.ViewModels.ReportViewer;
using Palladium.ViewModels.ViewModels.PointOfSale;
using Palladium.Views.ReportViewer;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using System.Windows.Shapes;
using System.Windows.Threading;
using Palladium.Common.Helpers;
using Debug = System.Diagnostics.Debug;
using Palladium.Common;
using Palladium.Entities.PointOfSale;
using System.Reflection;

namespace Palladium.Views.PointOfSale
{
    /// <summary>
    /// Interaction logic for POSDashboard.xaml
    /// </summary>
    public partial class POSDashboard : ViewBase
    {
        /// <summary>
        /// Set once in the constructor and also used as the DataContext, so XAML bindings and every
        /// handler here work on the same view-model state.
        /// </summary>
        private POSDashboardViewModel _posDashboardViewModel;

        /// <summary>
        /// The view model is stored and made the DataContext before any handler is attached. Each
        /// event below is answered by a private handler in this class, and OnClosing detaches the
        /// ones it lists. Loaded and ContentRendered are hooked here, then the timers are prepared.
        /// </summary>
        public POSDashboard(POSDashboardViewModel posOnlineOfflineViewModel)
        {
            InitializeComponent();
            _posDashboardViewModel = posOnlineOfflineViewModel;
            DataContext = _posDashboardViewModel;
            _posDashboardViewModel.EventCloseForm += POSOnlineOfflineViewModel_EventCloseForm;
            _posDashboardViewModel.EventOpenTransactionModeForm += _posDashboardViewModelViewModel_EventOpenTransactionModeForm;
            _posDashboardViewModel.EventOpenPromotionalItemsForm += _posDashboardViewModelViewModel_EventOpenPromotionalItemsForm;
            _posDashboardViewModel.EventOpenSplitPaymentForm += POSDashboardViewModel_EventOpenSplitPaymentForm;
            _posDashboardViewModel.EventOpenSplitPaymentFormLayBy += _posDashboardViewModel_EventOpenSplitPaymentFormLayBy;
            _posDashboardViewModel.EventOpenMandatoryFieldsForm += POSDashboardViewModel_EventOpenMandatoryFieldsForm;
            _posDashboardViewModel.EventOpenAuthorization += POSDashboardViewModelViewModel_EventOpenAuthorization;
            _posDashboardViewModel.EventFocussedGridCell += _posDashboardViewModelViewModel_EventFocussedGridCell;
            _posDashboardViewModel.EventOpenPriceCheckForm += _posDashboardViewModelViewModel_EventOpenPriceCheckForm;
            _posDashboardViewModel.EventLoadMenuScreen += _posDashboardViewModel_EventLoadMenuScreen;
            _posDashboardViewModel.EventOpenInvPickerNew += _posDashboardViewModel_EventOpenInvPickerNew;
            _posDashboardViewModel.EventOpenSalesPersonForm += _posDashboardViewModel_EventOpenSalesPersonForm;
            _posDashboardViewModel.EventOpenPOSSalesQtyForm += _posDashboardViewModel_EventOpenPOSSalesQtyForm;
            _posDashboardViewModel.EventOpenSalesDocPickerForm += _posDashboardViewModel_EventOpenSalesDocPickerForm;
            _posDashboardViewModel.EventOpenSalesDocPickerFormForReprintInvoice += _posDashboardViewModel_EventOpenSalesDocPickerFormForReprintInvoice;
            _posDashboardViewModel.EventOpenDiscountForm += _posDashboardViewModel_EventOpenDiscountForm;
            _posDashboardViewModel.EventOpenPOSLockStationForm += _posDashboardViewModel_EventOpenPOSLockStationForm;
            _posDashboardViewModel.EventOpenPOSCashOrAccountForm += _posDashboardViewModel_EventOpenPOSCashOrAccountForm;
            _posDashboardViewModel.EventCustomerPickerNewForm += _posDashboardViewModel_EventCustomerPickerNewForm;
            _posDashboardViewModel.EventReceiptsNewForm += _posDashboardViewModel_EventReceiptsNewForm;
            _posDashboardViewModel.EventOpenPickTicketsForm += _posDashboardViewModel_EventOpenPickTicketsForm;
            _posDashboardViewModel.EventPOSOpenDrawer += _posDashboardViewModel_EventPOSOpenDrawer;
            _posDashboardViewModel.EventOpenPOSSalesPrint += _posDashboardViewModel_EventOpenPOSSalesPrint;
            _posDashboardViewModel.EventOpenGridEditForm += _posDashboardViewModel_EventOpenGridEditForm;
            _posDashboardViewModel.EventOpenActiveReportView += _posDashboardViewModel_EventOpenActiveReportView;
            _posDashboardViewModel.EventOpenPOSOnScreenKeyboardLaunchForm += _posDashboardViewModel_EventOpenPOSOnScreenKeyboardLaunchForm;
            _posDashboardViewModel.EventFocussedAutoSearchTextbox += _posDashboardViewModel_EventFocussedAutoSearchTextbox;
            _posDashboardViewModel.EventDeleteGridCell += _posDashboardViewModel_EventDeleteGridCell;
            _posDashboardViewModel.EventOpenAccountPaymentFormForm += _posDashboardViewModel_EventOpenAccountPaymentFormForm;
            _posDashboardViewModel.EventOpenfrmCustomerPickerNewForm += _posDashboardViewModel_EventOpenfrmCustomerPickerNewForm;
            _posDashboardViewModel.EventOpenBuyoutCostForm += _posDashboardViewModel_EventOpenBuyoutCostForm;
            _posDashboardViewModel.EventOpenPayoutsForm += _posDashboardViewModel_EventOpenPayoutsForm;
            _posDashboardViewModel.EventOpenPOSOfflinePeriodForm += _posDashboardViewModel_EventOpenPOSOfflinePeriodForm;
            _posDashboardViewModel.EventOpenPOSBOMForm += _posDashboardViewModel_EventOpenPOSBOMForm;
            _posDashboardViewModel.EventOpenCashOnTenderItems += _posDashboardViewModel_EventOpenCashOnTenderItems;
            _posDashboardViewModel.EventCategoryFilter += _posDashboardViewModel_EventCategoryFilter;
            _posDashboardViewModel.EventOpenPOSReturnSelectionMessageBox += _posDashboardViewModel_EventOpenPOSReturnSelectionMessageBox;
            _posDashboardViewModel.EventOpenPrintOptionForms += _posDashboardViewModel_EventOpenPrintOptionForms;
            _posDashboardViewModel.EventOpenSerialNumbers += _posDashboardViewModel_EventOpenSerialNumbers;
            _posDashboardViewModel.EventSetUserData += _posDashboardViewModel_EventSetUserData1;
            _posDashboardViewModel.EventChangeUsersLockStation += _posDashboardViewModel_EventChangeUsersLockStation;
            _posDashboardViewModel.EventOpenPOSAddLPO += _posDashboardViewModel_EventOpenPOSAddLPO;
            _posDashboardViewModel.EventOpenoptionalFields += _posDashboardViewModel_EventOpenoptionalFields;
            _posDashboardViewModel.EventLoadShortcutMenuScreen += _posDashboardViewModel_EventLoadShortcutMenuScreen;
            _posDashboardViewModel.EventOpenImageViewer += _posDashboardViewModel_EventOpenImageViewer;
            _posDashboardViewModel.EventOpenChangeShipTo += _posDashboardViewModel_EventOpenChangeShipTo;
            _posDashboardViewModel.EventOpenCashguardSettings += _posDashboardViewModel_EventOpenCashguardSettings;
            _posDashboardViewModel.EventOpenCustomerTPIN += _posDashboardViewModel_EventPOSCustomerTPIN;
            Loaded += POSDashboard_Loaded;
            this.ContentRendered += POSDashboard_ContentRendered;
            // Creates the search-filter timer and the double-click timer. The customer-tile timer
            // is a field initialiser, so it already exists and only needs its interval and Tick
            // handler.
            ManageDispatcher();
            // A single click on the customer tile waits this long before Timer_Tick opens the
            // image viewer, which gives a double click time to stop the timer first.
            _timer.Interval = TimeSpan.FromSeconds(0.2);
            _timer.Tick += Timer_Tick;

        }

        /// <summary>
        /// Opens the cash-device settings dialog with the view model's helper, an empty string and
        /// the current inserted amount. No owner is set and nothing is returned.
        /// </summary>
        private void _posDashboardViewModel_EventOpenCashguardSettings()
        {
            CashGuardSettings cashGuardSettings = new CashGuardSettings(_posDashboardViewModel.cashGuardHelper, string.Empty, _posDashboardViewModel.CashGuardInsertedAmount);
            cashGuardSettings.ShowDialog();
        }

        /// <summary>
        /// Shows the image viewer modally over this window with the view model supplied by the
        /// event.
        /// </summary>
        private void _posDashboardViewModel_EventOpenImageViewer(CommonImageViewerViewModel commonImageViewerViewModel)
        {
            CommonImageViewerPOS commonImageViewerPOS = new CommonImageViewerPOS(commonImageViewerViewModel) { Owner = this };
            commonImageViewerPOS.ShowDialog();
        }

        /// <summary>
        /// Rebuilds the shortcut bar from ShortcutMenuEntity's row and column counts. When either
        /// count is zero nothing is touched, so the bar keeps whatever tiles it already has.
        /// </summary>
        private void _posDashboardViewModel_EventLoadShortcutMenuScreen()
        {
            if (_posDashboardViewModel.ShortcutMenuEntity.ScreenGridRow != 0 && _posDashboardViewModel.ShortcutMenuEntity.ScreenGridCol != 0)
            {
                int rowCount = _posDashboardViewModel.ShortcutMenuEntity.ScreenGridRow;
                int columnCount = _posDashboardViewModel.ShortcutMenuEntity.ScreenGridCol;
                // The grid's children, its row and column definitions and the view model's
                // shortcut button list are cleared together, so tiles from the previous layout are
                // never carried into the new one.
                ShotcutBarGrid.Children.Clear();
                ShotcutBarGrid.ColumnDefinitions.Clear();
                ShotcutBarGrid.RowDefinitions.Clear();
                _posDashboardViewModel.ShortcutButtonList.Clear();
                for (int i = 0; i < rowCount; i++)
                {
                    ShotcutBarGrid.RowDefinitions.Add(new RowDefinition());
                }
                for (int i = 0; i < columnCount; i++)
                {
                    ShotcutBarGrid.ColumnDefinitions.Add(new ColumnDefinition());
                }

                // Cells are filled column by column, all rows of column 0 first. Every cell gets
                // its own border, including cells that a neighbouring tile's span covers. Such a
                // border stays empty unless an item is also defined at that position.
                for (int columnIndex = 0; columnIndex < columnCount; columnIndex++)
                {
                    for (int rowIndex = 0; rowIndex < rowCount; rowIndex++)
                    {
                        // The Rect in each border's Tag holds its cell, with X as the column and Y
                        // as the row. That is how an existing tile is matched to this position
                        // before a new one is created and registered.
                        FrameworkElement button = _posDashboardViewModel.ShortcutButtonList.FirstOrDefault(a => ((Rect)a.Tag).Location.X == columnIndex && ((Rect)a.Tag).Location.Y == rowIndex);
                        if (button == null)
                        {
                            button = CreateShortButton(columnIndex, rowIndex);
                            _posDashboardViewModel.ShortcutButtonList.Add(button);
                        }
                        ShotcutBarGrid.Children.Add(button);

                    }
                }

            }
        }

        /// <summary>
        /// Opens the ship-to change dialog on the dashboard view model. No owner is set.
        /// </summary>
        private void _posDashboardViewModel_EventOpenChangeShipTo()
        {
            ChangeShipTo changeShipTo = new ChangeShipTo(_posDashboardViewModel);
            changeShipTo.ShowDialog();
        }

        /// <summary>
        /// Runs after the first render, later than Loaded. GetControlOptions is called before
        /// LoadPOSSalesForm.
        /// </summary>
        private void POSDashboard_ContentRendered(object sender, EventArgs e)
        {
            _posDashboardViewModel.GetControlOptions();
            _posDashboardViewModel.LoadPOSSalesForm();
        }

        /// <summary>
        /// Returns true only when the optional-fields dialog closes with DialogResult true. A
        /// cancelled dialog, or one closed without a result, gives false.
        /// </summary>
        private bool _posDashboardViewModel_EventOpenoptionalFields()
        {
            AROptionalFields aROptionalFields = new AROptionalFields(_posDashboardViewModel) { Owner = this };
            bool? result = aROptionalFields.ShowDialog();

            if (result == true)
            {
                return true;
            }

            return false;
        }

        #region REFACTORED CODE

        /// <summary>
        /// Times the search filter. Each qualifying key in the search box restarts it, and
        /// filtering happens on its second tick.
        /// </summary>
        DispatcherTimer dispatcherTimer;
        /// <summary>
        /// Delays the edit started by a row double click by 250 ms.
        /// </summary>
        DispatcherTimer dispatcherItemDoubleclick;

        /// <summary>
        /// Both timers use a 250 ms interval and start only on demand, from Searchtextchanged and
        /// InvData_RowDoubleClick.
        /// </summary>
        private void ManageDispatcher()
        {
            dispatcherTimer = new DispatcherTimer();
            dispatcherTimer.Interval = new TimeSpan(0, 0, 0, 0, 250);
            dispatcherTimer.Tick += dispatcherTimer_Tick;
            dispatcherItemDoubleclick = new DispatcherTimer();
            dispatcherItemDoubleclick.Interval = new TimeSpan(0, 0, 0, 0, 250);
            dispatcherItemDoubleclick.Tick += dispatcherItemDoubleclick_Tick;
        }
        /// <summary>
        /// Runs once per double click because it stops itself first. It then edits the row of the
        /// currently selected sales item and closes the grid's inline edit form. Any exception is
        /// swallowed silently.
        /// </summary>
        void dispatcherItemDoubleclick_Tick(object sender, EventArgs e)
        {
            try
            {
                dispatcherItemDoubleclick.Stop();
                // IndexOf returns -1 when SelectedSalesItem is null or not in SalesEntities, and
                // that -1 is passed to ChangeGridData unchanged.
                int intRow = _posDashboardViewModel.SalesEntities.IndexOf(_posDashboardViewModel.SelectedSalesItem);
                _posDashboardViewModel.ChangeGridData(intRow);
                InvData.HideEditForm();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Shows the customer TPIN dialog without an owner. It returns true only for DialogResult
        /// true, and false for cancel or no result.
        /// </summary>
        private bool _posDashboardViewModel_EventPOSCustomerTPIN(POSCustomerTPINViewModel pOSCustomerTPINViewModel)
        {
            POSCustomerTPIN pOSCustomerTPIN = new POSCustomerTPIN(pOSCustomerTPINViewModel);
            bool? result = pOSCustomerTPIN.ShowDialog();

            if (result == true)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// Shows the offline-period dialog over the dashboard. A null or false DialogResult both
        /// come back as false.
        /// </summary>
        private bool _posDashboardViewModel_EventOpenPOSOfflinePeriodForm()
        {
            POSOfflinePeriod pOSOfflinePeriod = new POSOfflinePeriod(_posDashboardViewModel) { Owner = this };
            bool? result = pOSOfflinePeriod.ShowDialog();

            if (result == true)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// Builds a fresh payout view model from the drawer session ID and the offline connection
        /// string, then shows the payouts dialog modally. Only DialogResult true gives true.
        /// </summary>
        private bool _posDashboardViewModel_EventOpenPayoutsForm(string POSDrawerSessionID, string keepOfflineConnectionString)
        {
            POSPayouts pOSPayouts = new POSPayouts(new POSPayoutViewModel(POSDrawerSessionID, keepOfflineConnectionString)) { Owner = this };
            bool? result = pOSPayouts.ShowDialog();

            if (result == true)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// The buyout-cost dialog works on the view model's BuyoutCostList together with the
        /// customer price list. The caller learns only whether it closed with true.
        /// </summary>
        private bool _posDashboardViewModel_EventOpenBuyoutCostForm()
        {
            BuyoutCostPOS buyoutCostPOS = new BuyoutCostPOS(_posDashboardViewModel.BuyoutCostList, _posDashboardViewModel.CustomerPricelist) { Owner = this };
            bool? result = buyoutCostPOS.ShowDialog();

            if (result == true)
            {
                return true;
            }

            return false;
        }
        /// <summary>
        /// Finds the clWPFOptions type through CommonFunction.GetPalladiumWinForm, creates an
        /// instance with its parameterless constructor and invokes OpenCustomerPickerNewForm with
        /// no arguments. When the type or the method is not found, the empty string is returned.
        /// Convert.ToString also turns a null result into an empty string.
        /// </summary>
        private string _posDashboardViewModel_EventOpenfrmCustomerPickerNewForm()
        {
            string returnValue = string.Empty;
            Type t = CommonFunction.GetPalladiumWinForm("clWPFOptions");
            if (t != null)
            {
                object obj = Activator.CreateInstance(t);
                var method = t.GetMethod("OpenCustomerPickerNewForm");
                
                    if (method != null)
                        returnValue = Convert.ToString(method.Invoke(obj, new object[] { }));
                }
            return returnValue;
        }
        /// <summary>
        /// Late-bound like the customer picker. AccountPaymentPOS receives the receipt and
        /// drawer-session strings in that order, and its result is converted to bool. A missing
        /// type or method, or a null result, gives false.
        /// </summary>
        private bool _posDashboardViewModel_EventOpenAccountPaymentFormForm(string pOSAcctReceipt, string pOSDrawerSessionID)
        {
            bool isSucuss = false;

            Type t = CommonFunction.GetPalladiumWinForm("clWPFOptions");
            if (t != null)
            {
                object obj = Activator.CreateInstance(t);
                var method = t.GetMethod("AccountPaymentPOS");
             
                    if (method != null)
                        isSucuss = Convert.ToBoolean(method.Invoke(obj, new object[] { pOSAcctReceipt, pOSDrawerSessionID }));
                }

            return isSucuss;
        }

        /// <summary>
        /// Launches the Windows on-screen keyboard as a separate process. The dashboard neither
        /// waits for it nor keeps a reference to it.
        /// </summary>
        private void _posDashboardViewModel_EventOpenPOSOnScreenKeyboardLaunchForm()
        {
            Process.Start("osk.exe");
        }

        /// <summary>
        /// Marks the report viewer visible in its view model before building the viewer. The viewer
        /// gets the dashboard's current report, false for its second argument, and both view
        /// models, and is shown modally.
        /// </summary>
        private void _posDashboardViewModel_EventOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel)
        {
            activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
            ActiveReportViewer activeReportViewer = new ActiveReportViewer(_posDashboardViewModel.report, false, activeReportViewerViewModel, _posDashboardViewModel) { Owner = this };
            activeReportViewer.ShowDialog();
        }

        /// <summary>
        /// A null dialog result, as when the window is closed without one being set, is reported as
        /// false. Otherwise the grid-edit dialog's own result is passed through.
        /// </summary>
        private bool _posDashboardViewModel_EventOpenGridEditForm()
        {

            DashboardGridEdit dashboardGridEdit = new DashboardGridEdit(_posDashboardViewModel) { Owner = this };
            bool? result = dashboardGridEdit.ShowDialog();

            if (result == null)
            {
                return false;
            }

            return result.Value;
        }

        /// <summary>
        /// The print dialog is built only from the print type string. Its result comes back with
        /// null treated as false.
        /// </summary>
        private bool _posDashboardViewModel_EventOpenPOSSalesPrint(string printType)
        {
            POSSalesPrint pOSSalesPrint = new POSSalesPrint(printType) { Owner = this };
            bool? result = pOSSalesPrint.ShowDialog();

            if (result == null)
            {
                return false;
            }

            return result.Value;
        }

        /// <summary>
        /// Shows the receipts dialog for the supplied view model, with null as the second
        /// constructor argument. The outcome is not returned.
        /// </summary>
        private void _posDashboardViewModel_EventReceiptsNewForm(POSReceiptsViewModel pOSReceiptsViewModel)
        {
            ReceiptsPOS receiptsPOS = new ReceiptsPOS(pOSReceiptsViewModel, null) { Owner = this };
            receiptsPOS.ShowDialog();
        }

        /// <summary>
        /// Starts the inventory image download, disables the VAT number box and adds a font-size
        /// setter to the shared FocusedRowStyle resource. Of the three sizes returned, only the
        /// auto-search size is used. A setter is added each time Loaded fires.
        /// </summary>
        private void POSDashboard_Loaded(object sender, RoutedEventArgs e)
        {
            _posDashboardViewModel.DownloadAndStoreInventoryImage();
            txtVatNo.IsEnabled = false;
            _posDashboardViewModel.GetCustomFontSize(out double dataGridFontSize, out double buttonFontSize, out double itemAutoSearchFontsize);
            ((Style)FindResource("FocusedRowStyle")).Setters.Add(new Setter(TextBlock.FontSizeProperty, itemAutoSearchFontsize));
        }

        /// <summary>
        /// Opens the cash drawer dialog on the dashboard view model. A null result counts as false.
        /// </summary>
        private bool _posDashboardViewModel_EventPOSOpenDrawer()
        {
            POSOpenDrawer pOSOpenDrawer = new POSOpenDrawer(_posDashboardViewModel) { Owner = this };
            bool? result = pOSOpenDrawer.ShowDialog();

            if (result == null)
            {
                return false;
            }
            return result.Value;
        }

        /// <summary>
        /// Customer picker with its own view model. The picked customer is read from that view
        /// model by the caller, and only the dialog outcome is returned here.
        /// </summary>
        private bool _posDashboardViewModel_EventCustomerPickerNewForm(CustomerPickViewModel customerPickViewModel)
        {
            CustomerPickerPOS customerPickerPOS = new CustomerPickerPOS(customerPickViewModel) { Owner = this };
            bool? result = customerPickerPOS.ShowDialog();

            if (result == null)
            {
                return false;
            }
            return result.Value;
        }

        /// <summary>
        /// The dialog's result is discarded. Focus is put back on the search box once the dialog
        /// closes.
        /// </summary>
        private void _posDashboardViewModel_EventOpenPOSCashOrAccountForm()
        {
            POSCashOrAccount pOSCashOrAccount = new POSCashOrAccount(_posDashboardViewModel) { Owner = this };
            bool? result = pOSCashOrAccount.ShowDialog();

            txtAutoSearch.Focus();

        }

        /// <summary>
        /// Dims the dashboard to 0.7 opacity while the modal lock dialog is open, and sets Opacity
        /// again after it closes.
        /// </summary>
        private void _posDashboardViewModel_EventOpenPOSLockStationForm()
        {
            this.Opacity = 0.7;
            POSLockStation pOSLockStation = new POSLockStation(_posDashboardViewModel) { Owner = this };
            pOSLockStation.ShowDialog();
            this.Opacity = 100;
        }

        /// <summary>
        /// The discount dialog is centred over the dashboard. Null is reported as false, and
        /// otherwise its result is passed through.
        /// </summary>
        private bool _posDashboardViewModel_EventOpenDiscountForm(DiscountViewModel discountViewModel)
        {
            Discount discount = new Discount(discountViewModel) { Owner = this, WindowStartupLocation = WindowStartupLocation.CenterOwner };
            bool? result = discount.ShowDialog();

            if (result == null)
            {
                return false;
            }
            return result.Value;
        }

        /// <summary>
        /// Pick-tickets dialog for the supplied view model. A null dialog result becomes false.
        /// </summary>
        private bool _posDashboardViewModel_EventOpenPickTicketsForm(SalesPickTicketsViewModel salesPickTicketsViewModel)
        {
            SalesPickTickets salesPickTickets = new SalesPickTickets(salesPickTicketsViewModel) { Owner = this };
            bool? result = salesPickTickets.ShowDialog();

            if (result == null)
            {
                return false;
            }
            return result.Value;
        }

        /// <summary>
        /// The picker's date range is copied back to the dashboard whatever the outcome, so
        /// PickerStartDate and PickerEndDate always hold the last range used. Only on OK are the
        /// picked document number and customer name stored. On cancel, focus returns to the search
        /// box.
        /// </summary>
        private bool _posDashboardViewModel_EventOpenSalesDocPickerForm(SalesDocPickerViewModel salesDocPickerViewModel)
        {
            bool isOk = new SalesDocPickerPOS(salesDocPickerViewModel) { Owner = this }.ShowDialog() ?? false;

            _posDashboardViewModel.PickerStartDate = salesDocPickerViewModel.StartDate;
            _posDashboardViewModel.PickerEndDate = salesDocPickerViewModel.EndDate;
            if (isOk)
            {
                _posDashboardViewModel.ReturnsInvoiceNo = salesDocPickerViewModel.PickedDocNumber;
                _posDashboardViewModel.Customer = salesDocPickerViewModel.PickedCustName;
                return isOk;
            }

            txtAutoSearch.Focus();
            return isOk;
        }
        /// <summary>
        /// Uses the same document picker, but on OK only RePrintSelectedInvoiceNo is set, and the
        /// date range is not copied back.
        /// </summary>
        private bool _posDashboardViewModel_EventOpenSalesDocPickerFormForReprintInvoice(SalesDocPickerViewModel salesDocPickerViewModel)
        {

            bool isOk = new SalesDocPickerPOS(salesDocPickerViewModel) { Owner = this }.ShowDialog() ?? false;

            if (isOk)
            {
                _posDashboardViewModel.RePrintSelectedInvoiceNo = salesDocPickerViewModel.PickedDocNumber;
                return isOk;
            }

            txtAutoSearch.Focus();
            return isOk;
        }

        /// <summary>
        /// The quantity dialog edits the dashboard view model directly. The caller gets false when
        /// it closes without a result.
        /// </summary>
        private bool _posDashboardViewModel_EventOpenPOSSalesQtyForm()
        {
            POSSalesQty pOSSalesQty = new POSSalesQty(_posDashboardViewModel) { Owner = this };
            bool? result = pOSSalesQty.ShowDialog();

            if (result == null)
            {
                return false;
            }
            return result.Value;
        }

        /// <summary>
        /// Uses a fresh salesperson picker view model. On OK with a selection, one chained
        /// assignment writes the salesperson name to both the view model and the text box. Cancel,
        /// or OK with nothing selected, changes nothing.
        /// </summary>
        private void _posDashboardViewModel_EventOpenSalesPersonForm()
        {
            SalesPersonPickerViewModel salesPersonPickerViewModel = new SalesPersonPickerViewModel();
            SalesPersonPicker salesPersonPicker = new SalesPersonPicker(salesPersonPickerViewModel) { Owner = this };
            if (salesPersonPicker.ShowDialog() ?? false)
            {
                if (salesPersonPickerViewModel.SelectedSalesPerson != null)
                {
                    txtSalesPerson.Text = _posDashboardViewModel.SalesPerson = salesPersonPickerViewModel.SelectedSalesPerson.SalesName;
                }
            }
        }
        /// <summary>
        /// Waits half a second, then loads the picker's data with InitializeData(true). The
        /// continuation resumes on the calling thread's context.
        /// </summary>
        private async Task<bool> OpenPicker(InventoryPickerViewModel inventoryPickerViewmodel)
        {
            await Task.Delay(500);
            inventoryPickerViewmodel.InitializeData(true);
            return true;
        }

        /// <summary>
        /// On a terminal whose price list has not been synced, returns false without opening
        /// anything. Otherwise the picker is set up for POS items with the search text, the price
        /// list and the default location, and is priced at the dashboard's document date.
        /// </summary>
        private bool _posDashboardViewModel_EventOpenInvPickerNew(string autoSearch, int row, string defaultInvLocationDesc, string priceList)
        {
            if (_posDashboardViewModel.IsTerminal() && !_posDashboardViewModel.PricelistSyncedOnTerminal(priceList))
            {
                return false;
            }
            InventoryPickerViewModel inventoryPickerViewModel = new InventoryPickerViewModel(InventoryTypeFind.POSITEM, "", autoSearch, false, priceList, "", false, false, defaultInvLocationDesc, true, false)
            {
                CurrentPricelistDate = _posDashboardViewModel.DocumentDate
            };
            // The returned task is not awaited, so the dialog below opens at once. The delayed
            // InitializeData runs on the UI thread about 500 ms later, while the modal dialog's
            // message loop is running.
            OpenPicker(inventoryPickerViewModel);
            InventoryPickerPOS posItemPicker = new InventoryPickerPOS(inventoryPickerViewModel) { Owner = this };
            if (posItemPicker.ShowDialog() == true)
            {
                // The location passed is ChangedPOSLocation only when the location change belongs
                // to the picked item. For any other item an empty string is passed. Example: the
                // location was changed for part A; picking part A sends the new location, while
                // picking part B sends an empty string.
                _posDashboardViewModel.SelectInventoryPicker(inventoryPickerViewModel?.SelectedInventoryItem?.PartNumber, row, inventoryPickerViewModel?.SelectedInventoryItem?.PartNumber == inventoryPickerViewModel?.ChangedPOSLocationForItem ? inventoryPickerViewModel?.ChangedPOSLocation : string.Empty);
                return true;
            }
            return false;
        }
        /// <summary>
        /// Shows promotional items modally over the dashboard. Nothing is returned.
        /// </summary>
        private void _posDashboardViewModelViewModel_EventOpenPromotionalItemsForm()
        {
            PromotionalItems promotionalItems = new PromotionalItems(_posDashboardViewModel) { Owner = this };
            promotionalItems.ShowDialog();

        }

        /// <summary>
        /// IsLBToInvoice is reset before the mode dialog opens. Once it closes, serial/lot
        /// visibility and the serial/lot button state are recomputed.
        /// </summary>
        private void _posDashboardViewModelViewModel_EventOpenTransactionModeForm()
        {
            _posDashboardViewModel.IsLBToInvoice = false;

            TransactionMode transactionMode = new TransactionMode(_posDashboardViewModel) { Owner = this };
            transactionMode.ShowDialog();

            _posDashboardViewModel.SerialLotvisible();
            _posDashboardViewModel.SerialLotButtonEnable();
        }

        /// <summary>
        /// DialogResult is read after the modal dialog has closed, and only true gives true.
        /// </summary>
        private bool POSDashboardViewModel_EventOpenMandatoryFieldsForm(List<MandatoryFieldsDetail> mandatoryFieldsDetailList)
        {
            MandatoryFieldsPOS mandatoryFieldsPOS = new MandatoryFieldsPOS(mandatoryFieldsDetailList) { Owner = this };
            mandatoryFieldsPOS.ShowDialog();
            mandatoryFieldsPOS.Owner = this;
            if (mandatoryFieldsPOS.DialogResult == true)
            {
                return true;
            }
            return false;
        }
        /// <summary>
        /// When the grand total is exactly zero and the invoice option is checked, no dialog is
        /// shown: the form fills its tender-type data and the payment is marked successful.
        /// Otherwise the dialog is shown modally. In both cases the result is the view model's
        /// _isSucessful flag, not the dialog result.
        /// </summary>
        private bool POSDashboardViewModel_EventOpenSplitPaymentForm(SplitPaymentsViewModel splitPaymentsViewModel)
        {
            SplitPaymentsPOS form = new SplitPaymentsPOS(splitPaymentsViewModel, false, _posDashboardViewModel.DocNumber, _posDashboardViewModel.Drawer, _posDashboardViewModel.cashGuardHelper);

            if (_posDashboardViewModel.GrandTotal == decimal.Zero && _posDashboardViewModel.IsInvoiceChecked)
            {
                form.SetTenderTypeControlData();
                splitPaymentsViewModel._isSucessful = true;
            }
            else
            {
                form.Owner = this;
                form.ShowDialog();
            }
            return splitPaymentsViewModel._isSucessful;
        }


        private bool _posDashboardViewModel_EventOpenSplitPaymentFormLayBy(SplitPaymentsViewModel splitPaymentsViewModel)
        {
            SplitPaymentsPOS splitPaymentsPOS = new SplitPaymentsPOS(splitPaymentsViewModel, false, "", "", null);
            return true;
        }

        /// <summary>
        /// Builds a price-check view model from an empty first argument, the customer name and the
        /// location name, then shows it modally.
        /// </summary>
        private void _posDashboardViewModelViewModel_EventOpenPriceCheckForm(string customerName, string locName)
        {
            PriceCheckPOS priceCheckPOS = new PriceCheckPOS(new PriceCheckViewModel(string.Empty, customerName, locName)) { Owner = this };
            priceCheckPOS.ShowDialog();
        }

        /// <summary>
        /// Sets DialogResult only when it already holds a value, then closes this window, which
        /// runs OnClosing. Every other open window not named MainHome is closed as well. ToList
        /// takes a snapshot first, because closing a window removes it from
        /// Application.Current.Windows while the loop runs.
        /// </summary>
        private void POSOnlineOfflineViewModel_EventCloseForm(bool isOk)
        {
            if (base.DialogResult != null)
            {
                base.DialogResult = new bool?(isOk);
            }
            base.Close();
            foreach (var item in Application.Current.Windows.OfType<Window>().Where(x=> x.Name != "MainHome").ToList())
            {
                item.Close();
            }
        }
        /// <summary>
        /// Treats fast keystrokes outside the search box as a scanner. A gap of more than 150 ms
        /// since the previous key starts a new buffer, and each key except Return and the Shift
        /// keys is appended as a character. Return submits the buffer as a search code. Example:
        /// keys 4, 0, 1, then Return, each within 150 ms, give the code 401. Any exception is
        /// swallowed.
        /// </summary>
        private void POSDashboard_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                // Keys typed into the search box itself are left to that box's own handlers.
                if (!txtAutoSearch.IsKeyboardFocusWithin)
                {
                    // _lastKeystroke starts at DateTime(0), so the very first key always clears
                    // the buffer.
                    if ((DateTime.Now - _lastKeystroke).TotalMilliseconds > 150)
                    {
                        _barcode.Clear();
                    }

                    if (e.Key != Key.Return && e.Key != Key.LeftShift && e.Key != Key.RightShift)
                    {
                        _barcode.Add(KeytoChar.GetCharFromKey(e.Key));
                    }

                    _lastKeystroke = DateTime.Now;

                    if (e.Key == Key.Return)
                    {
                        if (_barcode.Count > 0)
                        {
                            string scannerValue = string.Empty;

                            for (int i = 0; i < _barcode.Count; i++)
                            {
                                scannerValue += _barcode[i].ToString();
                            }

                            // Clearing the text first makes the next assignment a real change even
                            // when the same code is scanned twice in a row.
                            txtAutoSearch.Text = string.Empty;
                            txtAutoSearch.Text = scannerValue;
                            // The scanned code is submitted through the same EnterAutoSearchCode
                            // path as typed searches, and then the box and the buffer are emptied
                            // for the next scan.
                            _posDashboardViewModel.EnterAutoSearchCode();
                            txtAutoSearch.Text = string.Empty;
                            _barcode.Clear();
                        }
                    }
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// Escape is marked handled at the preview stage, so the KeyDown that follows is not
        /// delivered to ordinary handlers. Its KeyUp is a separate event and is still raised.
        /// </summary>
        protected override void OnPreviewKeyDown(KeyEventArgs e)
        {
            if (e.Key == Key.Escape)
                e.Handled = true;
        }

        /// <summary>
        /// Detaches the view-model events listed here, so the view model stops calling into this
        /// closing window. The CashGuard connection is closed only when a helper exists and
        /// CGStatus is exactly the string OK.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _posDashboardViewModel.EventCloseForm -= POSOnlineOfflineViewModel_EventCloseForm;
            _posDashboardViewModel.EventOpenTransactionModeForm -= _posDashboardViewModelViewModel_EventOpenTransactionModeForm;
            _posDashboardViewModel.EventOpenPromotionalItemsForm -= _posDashboardViewModelViewModel_EventOpenPromotionalItemsForm;
            _posDashboardViewModel.EventOpenSplitPaymentForm -= POSDashboardViewModel_EventOpenSplitPaymentForm;
            _posDashboardViewModel.EventOpenMandatoryFieldsForm -= POSDashboardViewModel_EventOpenMandatoryFieldsForm;
            _posDashboardViewModel.EventOpenAuthorization -= POSDashboardViewModelViewModel_EventOpenAuthorization;
            _posDashboardViewModel.EventFocussedGridCell -= _posDashboardViewModelViewModel_EventFocussedGridCell;
            _posDashboardViewModel.EventOpenPriceCheckForm -= _posDashboardViewModelViewModel_EventOpenPriceCheckForm;
            _posDashboardViewModel.EventLoadMenuScreen -= _posDashboardViewModel_EventLoadMenuScreen;
            _posDashboardViewModel.EventOpenInvPickerNew -= _posDashboardViewModel_EventOpenInvPickerNew;
            _posDashboardViewModel.EventOpenSalesPersonForm -= _posDashboardViewModel_EventOpenSalesPersonForm;
            _posDashboardViewModel.EventOpenPOSSalesQtyForm -= _posDashboardViewModel_EventOpenPOSSalesQtyForm;
            _posDashboardViewModel.EventOpenSalesDocPickerForm -= _posDashboardViewModel_EventOpenSalesDocPickerForm;
            _posDashboardViewModel.EventOpenSalesDocPickerFormForReprintInvoice -= _posDashboardViewModel_EventOpenSalesDocPickerFormForReprintInvoice;
            _posDashboardViewModel.EventOpenDiscountForm -= _posDashboardViewModel_EventOpenDiscountForm;
            _posDashboardViewModel.EventOpenPOSLockStationForm -= _posDashboardViewModel_EventOpenPOSLockStationForm;
            _posDashboardViewModel.EventOpenPOSCashOrAccountForm -= _posDashboardViewModel_EventOpenPOSCashOrAccountForm;
            _posDashboardViewModel.EventCustomerPickerNewForm -= _posDashboardViewModel_EventCustomerPickerNewForm;
            _posDashboardViewModel.EventReceiptsNewForm -= _posDashboardViewModel_EventReceiptsNewForm;
            _posDashboardViewModel.EventOpenPickTicketsForm -= _posDashboardViewModel_EventOpenPickTicketsForm;
            _posDashboardViewModel.EventPOSOpenDrawer -= _posDashboardViewModel_EventPOSOpenDrawer;
            _posDashboardViewModel.EventOpenPOSSalesPrint -= _posDashboardViewModel_EventOpenPOSSalesPrint;
            _posDashboardViewModel.EventOpenGridEditForm -= _posDashboardViewModel_EventOpenGridEditForm;
            _posDashboardViewModel.EventOpenActiveReportView -= _posDashboardViewModel_EventOpenActiveReportView;
            _posDashboardViewModel.EventOpenPOSOnScreenKeyboardLaunchForm -= _posDashboardViewModel_EventOpenPOSOnScreenKeyboardLaunchForm;
            _posDashboardViewModel.EventFocussedAutoSearchTextbox -= _posDashboardViewModel_EventFocussedAutoSearchTextbox;
            _posDashboardViewModel.EventDeleteGridCell -= _posDashboardViewModel_EventDeleteGridCell;
            _posDashboardViewModel.EventOpenAccountPaymentFormForm -= this._posDashboardViewModel_EventOpenAccountPaymentFormForm;
            _posDashboardViewModel.EventOpenfrmCustomerPickerNewForm -= this._posDashboardViewModel_EventOpenfrmCustomerPickerNewForm;
            _posDashboardViewModel.EventOpenBuyoutCostForm -= _posDashboardViewModel_EventOpenBuyoutCostForm;
            _posDashboardViewModel.EventOpenPayoutsForm -= _posDashboardViewModel_EventOpenPayoutsForm;
            _posDashboardViewModel.EventOpenPOSOfflinePeriodForm -= _posDashboardViewModel_EventOpenPOSOfflinePeriodForm;
            _posDashboardViewModel.EventOpenPOSBOMForm -= _posDashboardViewModel_EventOpenPOSBOMForm;
            _posDashboardViewModel.EventOpenCashOnTenderItems -= _posDashboardViewModel_EventOpenCashOnTenderItems;           
            _posDashboardViewModel.EventCategoryFilter -= _posDashboardViewModel_EventCategoryFilter;          
            _posDashboardViewModel.EventOpenPrintOptionForms -= _posDashboardViewModel_EventOpenPrintOptionForms;
            _posDashboardViewModel.EventOpenSerialNumbers -= _posDashboardViewModel_EventOpenSerialNumbers;           
            _posDashboardViewModel.EventOpenChangeShipTo -= _posDashboardViewModel_EventOpenChangeShipTo;
            _posDashboardViewModel.EventOpenCashguardSettings -= _posDashboardViewModel_EventOpenCashguardSettings;
            _posDashboardViewModel.EventOpenCustomerTPIN -= _posDashboardViewModel_EventPOSCustomerTPIN;

            if (_posDashboardViewModel.cashGuardHelper != null)
                if (_posDashboardViewModel.CGStatus == "OK")
                    _posDashboardViewModel.cashGuardHelper.CloseConnection();


            base.OnClosing(e);
        }
        /// <summary>
        /// Opens promotional items modelessly and without an owner, unlike the event-driven path,
        /// which shows the same window as a modal dialog.
        /// </summary>
        private void btnInvoiceSummary_Click(object sender, RoutedEventArgs e)
        {
            PromotionalItems promotionalItems = new PromotionalItems(_posDashboardViewModel);
            promotionalItems.Show();

        }

        /// <summary>
        /// Shows the mode window modelessly. It skips the IsLBToInvoice reset and the serial/lot
        /// refresh that the event handler performs.
        /// </summary>
        private void btnMode_Click(object sender, RoutedEventArgs e)
        {
            TransactionMode transactionMode = new TransactionMode(_posDashboardViewModel);
            transactionMode.Show();

        }

        /// <summary>
        /// Authorization dialog for the supplied view model. Only an explicit true authorises, and
        /// cancel or no result gives false.
        /// </summary>
        private bool POSDashboardViewModelViewModel_EventOpenAuthorization(AuthorizationViewModel authorizationViewModel)
        {
            AuthorizationPOS authorizationPOS = new AuthorizationPOS(authorizationViewModel) { Owner = this };
            bool? result = authorizationPOS.ShowDialog();

            if (result == true)
            {
                return true;
            }

            return false;
        }



        #region ACCESS SELECTED ROW

        /// <summary>
        /// Moves the grid's focused row to the given handle and focuses the column whose FieldName
        /// matches. When no column matches, FocusedColumn is set to null.
        /// </summary>
        private void _posDashboardViewModelViewModel_EventFocussedGridCell(int row, string fieldName)
        {
            InvData.FocusedRowHandle = row;
            InvData.FocusedColumn = grdSales.Columns.Where(c => c.FieldName == fieldName).FirstOrDefault();
        }

        /// <summary>
        /// Removes the row of the currently selected sales item, then closes the inline edit form.
        /// </summary>
        private void _posDashboardViewModelViewModel_EventDeleteGridCell()
        {
            int intRow = _posDashboardViewModel.SalesEntities.IndexOf(_posDashboardViewModel.SelectedSalesItem);
            _posDashboardViewModel.RemoveGridRow(intRow);
            InvData.HideEditForm();
        }

        #endregion

        #region LOADING MENU

        /// <summary>
        /// Rebuilds the main tile grid from ProfileEntity's row and column counts. Nothing happens
        /// when either count is zero.
        /// </summary>
        private void _posDashboardViewModel_EventLoadMenuScreen()
        {
            if (_posDashboardViewModel.ProfileEntity.ScreenGridRow != 0 && _posDashboardViewModel.ProfileEntity.ScreenGridCol != 0)
            {
                int rowCount = _posDashboardViewModel.ProfileEntity.ScreenGridRow;
                int columnCount = _posDashboardViewModel.ProfileEntity.ScreenGridCol;
                ControlsGrid.Children.Clear();
                ControlsGrid.ColumnDefinitions.Clear();
                ControlsGrid.RowDefinitions.Clear();
                // ButtonList is cleared with the grid, so every tile for the new profile is
                // created afresh by AddControl.
                _posDashboardViewModel.ButtonList.Clear();
                for (int i = 0; i < rowCount; i++)
                {
                    ControlsGrid.RowDefinitions.Add(new RowDefinition());
                }
                for (int i = 0; i < columnCount; i++)
                {
                    ControlsGrid.ColumnDefinitions.Add(new ColumnDefinition());
                }

                // Fills the cells column by column, all rows of one column before the next.
                // Children added later draw above earlier ones where spans overlap.
                for (int columnIndex = 0; columnIndex < columnCount; columnIndex++)
                {
                    for (int rowIndex = 0; rowIndex < rowCount; rowIndex++)
                    {
                        AddControl(columnIndex, rowIndex);
                    }
                }
            }
        }
        /// <summary>
        /// Reuses a tile already registered for this cell, matched through the Rect in its Tag, or
        /// creates and registers one. Either way the tile is added to ControlsGrid.
        /// </summary>
        private void AddControl(int columnIndex, int rowIndex)
        {
            FrameworkElement button = _posDashboardViewModel.ButtonList.FirstOrDefault(a => ((Rect)a.Tag).Location.X == columnIndex && ((Rect)a.Tag).Location.Y == rowIndex);
            if (button == null)
            {
                button = CreateButton(columnIndex, rowIndex);
                _posDashboardViewModel.ButtonList.Add(button);
            }
            ControlsGrid.Children.Add(button);
        }
        /// <summary>
        /// Every cell gets a Border tagged with its cell position and wired to the menu click
        /// handler. When a ProfileItemEntity is defined at that column and row, the border spans
        /// ItemColSpan by ItemRowSpan and holds a Grid tagged with the entity, containing a shape
        /// and a caption. Otherwise the border stays empty.
        /// </summary>
        private FrameworkElement CreateButton(int colIndex, int rowIndex)
        {
            Border border = new Border() { Tag = new Rect() { Location = new Point(colIndex, rowIndex) } };
            Grid.SetColumn(border, colIndex);
            Grid.SetRow(border, rowIndex);
            Grid.SetColumnSpan(border, 1);
            Grid.SetRowSpan(border, 1);
            border.HorizontalAlignment = HorizontalAlignment.Stretch;
            border.VerticalAlignment = VerticalAlignment.Stretch;
            border.BorderThickness = new Thickness(0);
            border.BorderBrush = new SolidColorBrush(Colors.White);
            border.PreviewMouseLeftButtonDown += ButtonBorder_PreviewMouseLeftButtonDown;
            border.Margin = new Thickness() { Bottom = 1, Left = 1, Right = 1, Top = 1 };

            // Items are matched by their exact top-left cell. A null view model or item list
            // leaves the cell empty.
            ProfileItemEntity profileItemEntity = _posDashboardViewModel?.ProfileItemEntities?.FirstOrDefault(a => a.ItemCol == colIndex && a.ItemRow == rowIndex);
            if (profileItemEntity != null)
            {
                Grid.SetColumnSpan(border, profileItemEntity.ItemColSpan);
                Grid.SetRowSpan(border, profileItemEntity.ItemRowSpan);

                // ItemBackground must be a string that ColorConverter can parse.
                Color background = (Color)ColorConverter.ConvertFromString(profileItemEntity.ItemBackground);

                // The view model instantiates the configured shape only so its runtime type can be
                // read, and CreateChild builds a new element of that type. Fill is set on the
                // result below, so that type is expected to be a Shape.
                var ItemShapeObject = _posDashboardViewModel.GetInstance(profileItemEntity.ItemShape);
                Type shapeType = ItemShapeObject.GetType();

                var shape = CreateChild(shapeType, background) as Shape;
                // Button-type items show the part's image, looked up by ItemID. Other items show
                // the default image of the linked profile. Stretch.Uniform keeps the image's
                // aspect ratio inside the shape.
                if (profileItemEntity.IsImageVisible)
                {
                    ImageBrush imageBrush = new ImageBrush();
                    if (profileItemEntity.IsButtonType)
                    {

                        imageBrush.ImageSource = _posDashboardViewModel.GetItemImageByPartName(profileItemEntity.ItemID);
                    }
                    else
                    {
                        ProfileViewModel _menucurentdata = new ProfileViewModel();
                        imageBrush.ImageSource = _menucurentdata.GetMenuDefaultImage(profileItemEntity.LinkProfileID);
                    }
                    imageBrush.Stretch = Stretch.Uniform;
                    shape.Fill = imageBrush;
                }
                else
                {
                    shape.Fill = new SolidColorBrush(background);
                    shape.Stroke = new SolidColorBrush(background);
                }

                // Button-type items with an ItemID take the part description. All others,
                // including button items without an ItemID, show ProfileName.
                TextBlock textBlock = new TextBlock();
                textBlock.Text = string.Empty;
                if (profileItemEntity.IsButtonType && (profileItemEntity.ItemID != null))
                {
                    textBlock.Text = _posDashboardViewModel.GetItemDescriptionByPartName(profileItemEntity.ItemID);
                }
                else
                {
                    textBlock.Text = profileItemEntity.ProfileName;
                }

                textBlock.HorizontalAlignment = HorizontalAlignment.Center;
                textBlock.VerticalAlignment = VerticalAlignment.Center;
                textBlock.SetValue(TextBlock.FontSizeProperty, _posDashboardViewModel.POSScreenItemGridFontSize);


                // An empty configured font family falls back to a default FontFamily.
                textBlock.FontFamily = string.IsNullOrEmpty(_posDashboardViewModel.POSScreenItemGridFontFamily) ? new FontFamily() : new FontFamily(_posDashboardViewModel.POSScreenItemGridFontFamily);
                textBlock.SetValue(TextBlock.TextWrappingProperty, TextWrapping.WrapWithOverflow);


                // An explicit font colour wins. Otherwise ContrastColor picks white or the fixed
                // colour according to the tile's background.
                if (!string.IsNullOrEmpty(_posDashboardViewModel.POSScreenItemGridFontColor))
                {
                    Color textColor = (Color)ColorConverter.ConvertFromString(_posDashboardViewModel.POSScreenItemGridFontColor);
                    textBlock.Foreground = new SolidColorBrush(textColor);
                }
                else
                {
                    textBlock.Foreground = new SolidColorBrush(ContrastColor(background));
                }

                // Caps the caption width at one column's share of the content area less 10 pixels,
                // rounded. Example: an ActualWidth of 810 and 4 columns give (810 - 10) / 4 = 200.
                // The 120 fallback applies only when the column count is not positive.
                if (_posDashboardViewModel.ProfileEntity.ScreenGridCol > 0)
                    textBlock.MaxWidth = Math.Round((MainContentGrid.ActualWidth - 10) / _posDashboardViewModel.ProfileEntity.ScreenGridCol, 0);
                else textBlock.MaxWidth = 120;

                Grid grid = new Grid();
                grid.Margin = new Thickness() { Bottom = 1.5, Left = 1.5, Right = 1.5, Top = 1.5 };
                grid.HorizontalAlignment = HorizontalAlignment.Stretch;
                grid.VerticalAlignment = VerticalAlignment.Stretch;
                grid.ColumnDefinitions.Add(new ColumnDefinition()
                {
                    Width = new GridLength(0.5, GridUnitType.Star)
                });
                grid.Tag = profileItemEntity;
                // With an image, the grid gets two star rows at 8:2, so the shape takes 80% of the
                // height and the caption the bottom 20%. Without an image there are no row
                // definitions, Grid clamps row 1 to the single row, and the caption sits centred
                // over the coloured shape.
                if (profileItemEntity.IsImageVisible)
                {
                    grid.RowDefinitions.Add(new RowDefinition() { Height = new GridLength(8, GridUnitType.Star) });
                    grid.RowDefinitions.Add(new RowDefinition() { Height = new GridLength(2, GridUnitType.Star) });
                }
                Grid.SetRow(shape, 0);
                Grid.SetRow(textBlock, 1);

                grid.Children.Add(shape);
                grid.Children.Add(textBlock);

                // Rectangle tiles also paint the border, so the gaps left by the inner grid's and
                // the shape's margins show the same colour.
                if (shapeType == typeof(Rectangle))
                {
                    border.Background = new SolidColorBrush((Color)ColorConverter.ConvertFromString(profileItemEntity.ItemBackground));
                }
                border.Child = grid;
            }
            return border;
        }
        /// <summary>
        /// Builds shortcut-bar tiles the same way as CreateButton, but from
        /// ShortcutMenuItemEntities, with a fixed width of 150, clicks routed to
        /// ButtonBorder_Shotcutbutton, and no MaxWidth on the caption.
        /// </summary>
        private FrameworkElement CreateShortButton(int colIndex, int rowIndex)
        {
            Border border = new Border() { Tag = new Rect() { Location = new Point(colIndex, rowIndex) } };
            Grid.SetColumn(border, colIndex);
            Grid.SetRow(border, rowIndex);
            Grid.SetColumnSpan(border, 1);
            Grid.SetRowSpan(border, 1);
            border.HorizontalAlignment = HorizontalAlignment.Stretch;
            border.VerticalAlignment = VerticalAlignment.Stretch;
            border.BorderThickness = new Thickness(0);
            border.BorderBrush = new SolidColorBrush(Colors.White);
            border.PreviewMouseLeftButtonDown += ButtonBorder_Shotcutbutton;
            border.Margin = new Thickness() { Bottom = 1, Left = 1, Right = 1, Top = 1 };
            border.Width = 150;
            ProfileItemEntity profileItemEntity = _posDashboardViewModel?.ShortcutMenuItemEntities?.FirstOrDefault(a => a.ItemCol == colIndex && a.ItemRow == rowIndex);
            if (profileItemEntity != null)
            {
                Grid.SetColumnSpan(border, profileItemEntity.ItemColSpan);
                Grid.SetRowSpan(border, profileItemEntity.ItemRowSpan);

                Color background = (Color)ColorConverter.ConvertFromString(profileItemEntity.ItemBackground);

                var ItemShapeObject = _posDashboardViewModel.GetInstance(profileItemEntity.ItemShape);
                Type shapeType = ItemShapeObject.GetType();

                var shape = CreateChild(shapeType, background) as Shape;
                if (profileItemEntity.IsImageVisible)
                {
                    ImageBrush imageBrush = new ImageBrush();
                    if (profileItemEntity.IsButtonType)
                    {

                        imageBrush.ImageSource = _posDashboardViewModel.GetItemImageByPartName(profileItemEntity.ItemID);
                    }
                    else
                    {
                        ProfileViewModel _menucurentdata = new ProfileViewModel();
                        imageBrush.ImageSource = _menucurentdata.GetMenuDefaultImage(profileItemEntity.LinkProfileID);
                    }
                    imageBrush.Stretch = Stretch.Uniform;
                    shape.Fill = imageBrush;
                }
                else
                {
                    shape.Fill = new SolidColorBrush(background);
                    shape.Stroke = new SolidColorBrush(background);
                }

                TextBlock textBlock = new TextBlock();
                textBlock.Text = string.Empty;
                if (profileItemEntity.IsButtonType && (profileItemEntity.ItemID != null))
                {
                    textBlock.Text = _posDashboardViewModel.GetItemDescriptionByPartName(profileItemEntity.ItemID);
                }
                else
                {
                    textBlock.Text = profileItemEntity.ProfileName;
                }

                textBlock.HorizontalAlignment = HorizontalAlignment.Center;
                textBlock.VerticalAlignment = VerticalAlignment.Center;
                textBlock.SetValue(TextBlock.FontSizeProperty, _posDashboardViewModel.POSScreenItemGridFontSize);

                textBlock.FontFamily = string.IsNullOrEmpty(_posDashboardViewModel.POSScreenItemGridFontFamily) ? new FontFamily() : new FontFamily(_posDashboardViewModel.POSScreenItemGridFontFamily);
                textBlock.SetValue(TextBlock.TextWrappingProperty, TextWrapping.WrapWithOverflow);


                if (!string.IsNullOrEmpty(_posDashboardViewModel.POSScreenItemGridFontColor))
                {
                    Color textColor = (Color)ColorConverter.ConvertFromString(_posDashboardViewModel.POSScreenItemGridFontColor);
                    textBlock.Foreground = new SolidColorBrush(textColor);
                }
                else
                {
                    textBlock.Foreground = new SolidColorBrush(ContrastColor(background));
                }
                Grid grid = new Grid();
                grid.Margin = new Thickness() { Bottom = 1.5, Left = 1.5, Right = 1.5, Top = 1.5 };
                grid.HorizontalAlignment = HorizontalAlignment.Stretch;
                grid.VerticalAlignment = VerticalAlignment.Stretch;
                grid.ColumnDefinitions.Add(new ColumnDefinition()
                {
                    Width = new GridLength(0.5, GridUnitType.Star)
                });
                grid.Tag = profileItemEntity;
                if (profileItemEntity.IsImageVisible)
                {
                    grid.RowDefinitions.Add(new RowDefinition() { Height = new GridLength(8, GridUnitType.Star) });
                    grid.RowDefinitions.Add(new RowDefinition() { Height = new GridLength(2, GridUnitType.Star) });
                }
                Grid.SetRow(shape, 0);
                Grid.SetRow(textBlock, 1);

                grid.Children.Add(shape);
                grid.Children.Add(textBlock);

                if (shapeType == typeof(Rectangle))
                {
                    border.Background = new SolidColorBrush((Color)ColorConverter.ConvertFromString(profileItemEntity.ItemBackground));
                }
                border.Child = grid;
            }
            return border;
        }

        /// <summary>
        /// Sums the three channels, which range from 0 to 765. A sum of 382 or less returns white,
        /// and anything higher returns the fixed colour below. Example: yellow (255, 255, 0) sums
        /// to 510 and gets the fixed colour, while navy (0, 0, 128) sums to 128 and gets white.
        /// Alpha is ignored.
        /// </summary>
        private Color ContrastColor(Color color)
        {
            if (!(color.R + color.G + color.B > 382))
                return Colors.White;
            else
                return (Color)ColorConverter.ConvertFromString("#FF6C6C6C");
        }

        /// <summary>
        /// When the Border itself is hit, its child Grid carries the ProfileItemEntity tag. When
        /// the shape or the caption is hit, its parent Grid does. The tag goes to SelectMenuItem,
        /// and grdNavMenu is shown only while OpenNewScreenList still holds entries.
        /// </summary>
        private void ButtonBorder_PreviewMouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            if (e.OriginalSource.GetType() == typeof(Border))
            {
                FrameworkElement child = (FrameworkElement)((Decorator)e.OriginalSource).Child;
                _posDashboardViewModel.SelectMenuItem(child.Tag);
            }
            else
            {
                Grid grid = (e.OriginalSource as FrameworkElement).Parent as Grid;
                _posDashboardViewModel.SelectMenuItem(grid.Tag);
            }
            if (_posDashboardViewModel.OpenNewScreenList.Count > 0)
            {
                grdNavMenu.Visibility = Visibility.Visible;
            }
            else
            {
                grdNavMenu.Visibility = Visibility.Collapsed;
            }
        }

        /// <summary>
        /// Same hit resolution as the main menu handler, but the selection is flagged as coming
        /// from the shortcut bar.
        /// </summary>
        private void ButtonBorder_Shotcutbutton(object sender, MouseButtonEventArgs e)
        {
            if (e.OriginalSource.GetType() == typeof(Border))
            {
                FrameworkElement child = (FrameworkElement)((Decorator)e.OriginalSource).Child;
                _posDashboardViewModel.SelectMenuItem(child.Tag, isShortcutbar: true);
            }
            else
            {
                Grid grid = (e.OriginalSource as FrameworkElement).Parent as Grid;
                _posDashboardViewModel.SelectMenuItem(grid.Tag, isShortcutbar: true);
            }
            if (_posDashboardViewModel.OpenNewScreenList.Count > 0)
            {
                grdNavMenu.Visibility = Visibility.Visible;
            }
            else
            {
                grdNavMenu.Visibility = Visibility.Collapsed;
            }
        }

        /// <summary>
        /// Returns a new Button for the Button type. Any other type is created with its
        /// parameterless constructor and cast to Shape. Whatever a branch sets, the common settings
        /// at the end give every shape the background colour for fill and stroke, a 2-pixel stroke,
        /// Stretch.Fill and a 2-pixel margin, and make it non-focusable.
        /// </summary>
        private FrameworkElement CreateChild(Type type, Color background)
        {
            if (type == typeof(Button))
            {
                return new Button { Content = "Button" };
            }

            var shape = Activator.CreateInstance(type) as Shape;
            if (type == typeof(Rectangle))
            {
                (shape as Rectangle).Stroke = Brushes.Black;
                (shape as Rectangle).Fill = Brushes.SkyBlue;
            }
            else if (type == typeof(Ellipse))
            {
                (shape as Ellipse).Fill = new SolidColorBrush(background);
                (shape as Ellipse).Stroke = new SolidColorBrush(background);
                (shape as Ellipse).StrokeThickness = 2;
            }
            else if (type == typeof(Polygon))
            {
                // Three corners of a unit square form a right triangle with its right angle at the
                // bottom left. Stretch.Fill then scales it to the whole cell.
                var p = shape as Polygon;
                var points = new PointCollection();
                points.Add(new Point(0, 0));
                points.Add(new Point(0, 1));
                points.Add(new Point(1, 1));
                p.Points = points;
                p.StrokeThickness = 2;
            }
            shape.Fill = new SolidColorBrush(background);
            shape.Stroke = new SolidColorBrush(background); //brush border color
            shape.StrokeThickness = 2;
            shape.Stretch = Stretch.Fill;
            shape.Margin = new Thickness(2);
            shape.Focusable = false;
            return shape;
        }
        #endregion
        #region MENU FUNCTIONS
        /// <summary>
        /// Returns true when the cell at (col, row) lies inside the element's row and column spans.
        /// Example: an element at row 1, column 2 spanning 2 rows and 1 column covers rows 1 and 2
        /// of column 2, so (2, 2) gives true and (3, 1) gives false. The column is checked only
        /// once the row matches.
        /// </summary>
        public bool IsControlExist(FrameworkElement button, int col, int row)
        {
            int btnColumn = Grid.GetColumn(button);
            int btnColumnSpan = Grid.GetColumnSpan(button);
            int btnRow = Grid.GetRow(button);
            int btnRowSpan = Grid.GetRowSpan(button);
            int targetRow = row;
            int targetCol = col;

            #region Logic
            int btnstartRow = Grid.GetRow(button);
            int btnstartCol = Grid.GetColumn(button);
            int RowSpan = Grid.GetRowSpan(button) + btnstartRow;
            int ColSpan = Grid.GetColumnSpan(button) + btnstartCol;

            bool isMatchingRow = false;
            bool isMatchingCol = false;
            for (int i = btnstartRow; i < RowSpan; i++)
            {
                if (i == targetRow)
                {
                    isMatchingRow = true;
                    break;
                }
            }
            if (isMatchingRow)
            {
                for (int j = btnstartCol; j < ColSpan; j++)
                {
                    if (j == targetCol)
                    {
                        isMatchingCol = true;
                        break;
                    }
                }
            }

            #endregion

            return isMatchingCol;
        }

        /// <summary>
        /// Returns the element's bounds in screen pixels when relativeToScreen is true, and
        /// otherwise relative to MainContentGrid's top-left corner. PointToScreen needs both
        /// elements attached to a visible window.
        /// </summary>
        private Rect GetAbsolutePlacement(FrameworkElement element, bool relativeToScreen = false)
        {
            var absolutePos = element.PointToScreen(new Point(0, 0));
            if (relativeToScreen)
            {
                return new Rect(absolutePos.X, absolutePos.Y, element.ActualWidth, element.ActualHeight);
            }
            var posMW = MainContentGrid.PointToScreen(new Point(0, 0));
            absolutePos = new Point(absolutePos.X - posMW.X, absolutePos.Y - posMW.Y);
            return new Rect(absolutePos.X, absolutePos.Y, element.ActualWidth, element.ActualHeight);
        }

        #endregion
        #region EVENTS
        /// <summary>
        /// Picking an entry from the search list submits it at once and clears the box.
        /// </summary>
        private void txtAutoSearch_SelectedIndexChanged(object sender, RoutedEventArgs e)
        {
            _posDashboardViewModel.EnterAutoSearchCode();
            txtAutoSearch.Text = string.Empty;
        }
        #endregion

        #region ButtonMenuAction

        /// <summary>
        /// OpenNewScreenList is used as a stack: the last screen ID is loaded and then removed.
        /// Example: [1, 5, 9] loads screen 9 and leaves [1, 5], so the navigation panel stays
        /// visible; [4] loads screen 4, empties the list and hides the panel.
        /// </summary>
        private void btnPrevScreen_Click(object sender, EventArgs e)
        {
            if (_posDashboardViewModel.OpenNewScreenList.Count > 0)
            {
                int screenID = _posDashboardViewModel.OpenNewScreenList.Last();
                _posDashboardViewModel.LoadMenuScreen(screenID);
                _posDashboardViewModel.OpenNewScreenList.RemoveAt(_posDashboardViewModel.OpenNewScreenList.Count - 1);
            }
            if (_posDashboardViewModel.OpenNewScreenList.Count > 0)
            {
                grdNavMenu.Visibility = Visibility.Visible;
            }
            else
            {
                grdNavMenu.Visibility = Visibility.Collapsed;
            }
        }

        /// <summary>
        /// Loads the first screen ID in the list, then replaces the list with a new empty one and
        /// hides the navigation panel.
        /// </summary>
        private void btnMainScreen_Click(object sender, EventArgs e)
        {
            int? screenID = _posDashboardViewModel.OpenNewScreenList.First();
            if (screenID != null)
                _posDashboardViewModel.LoadMenuScreen((int)screenID);
            _posDashboardViewModel.OpenNewScreenList = new List<int>();
            grdNavMenu.Visibility = Visibility.Collapsed;

        }

        #endregion

        /// <summary>
        /// Same steps as the double-click timer, but they run at once and without exception
        /// handling.
        /// </summary>
        private void btnEdit_Click(object sender, RoutedEventArgs e)
        {
            int intRow = _posDashboardViewModel.SalesEntities.IndexOf(_posDashboardViewModel.SelectedSalesItem);
            _posDashboardViewModel.ChangeGridData(intRow);
            InvData.HideEditForm();
        }

        /// <summary>
        /// Finds the index of the selected sales item, removes that row through the view model, and
        /// closes the grid's inline edit form.
        /// </summary>
        private void _posDashboardViewModel_EventDeleteGridCell()
        {
            int intRow = _posDashboardViewModel.SalesEntities.IndexOf(_posDashboardViewModel.SelectedSalesItem);
            _posDashboardViewModel.RemoveGridRow(intRow);
            InvData.HideEditForm();
        }

        /// <summary>
        /// Lets the view model return keyboard focus to the search box.
        /// </summary>
        private void _posDashboardViewModel_EventFocussedAutoSearchTextbox()
        {
            txtAutoSearch.Focus();
        }

        #endregion
        #region ShortCutControles In Sale Screen
        /// <summary>
        /// Any key other than Return, Up or Down restarts the search timer, so arrow keys can move
        /// through the suggestions without re-filtering. On Return, focus moves to the salesperson
        /// box and back before the code is submitted and the box cleared.
        /// </summary>
        private void txtAutoSearch_KeyUp(object sender, KeyEventArgs e)
        {
            if (e.Key != Key.Return && e.Key != Key.Down && e.Key != Key.Up)
            {

                Searchtextchanged();
            }
            if (e.Key == Key.Return)
            {
                txtSalesPerson.Focus();
                txtAutoSearch.Focus();
                _posDashboardViewModel.EnterAutoSearchCode();
                txtAutoSearch.Text = string.Empty;
            }
        }
        /// <summary>
        /// Keeps AutoSearch in step with the editor. A null value becomes an empty string through
        /// Convert.ToString.
        /// </summary>
        private void txtAutoSearch_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            _posDashboardViewModel.AutoSearch = Convert.ToString(e.NewValue);
        }
        /// <summary>
        /// Salesperson chosen from the list is copied from the box's text.
        /// </summary>
        private void ComboBoxEdit_SelectedIndexChanged(object sender, RoutedEventArgs e)
        {
            _posDashboardViewModel.SalesPerson = txtSalesPerson.Text;

        }
        /// <summary>
        /// Credit-note reason is taken from the combo's text on both selection and edit.
        /// </summary>
        private void cnNoteReson_SelectedIndexChanged(object sender, RoutedEventArgs e)
        {
            _posDashboardViewModel.CNReason = cnNoteReson.Text;
        }
        /// <summary>
        /// Typed salesperson text is taken from the new edit value, with null giving an empty
        /// string.
        /// </summary>
        private void txtSalesPerson_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            _posDashboardViewModel.SalesPerson = Convert.ToString(e.NewValue);
        }
        private void cnNoteReson_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            _posDashboardViewModel.CNReason = cnNoteReson.Text;
        }
        #endregion

        #region Keyboard

        /// <summary>
        /// Each key-up goes first to the view model's Window_KeyDown, then to the barcode buffer,
        /// and is marked handled.
        /// </summary>
        private void ViewBase_KeyUp(object sender, KeyEventArgs e)
        {
            _posDashboardViewModel.Window_KeyDown(e.Key);
            POSDashboard_KeyDown(sender, e);
            e.Handled = true;
        }
        #endregion

        /// <summary>
        /// Shows the bill-of-materials dialog without an owner. Only DialogResult true gives true.
        /// </summary>
        private bool _posDashboardViewModel_EventOpenPOSBOMForm(POSBOMViewModel pOSBOMViewModel)
        {
            POSSalesBOM pOSSalesBOM = new POSSalesBOM(pOSBOMViewModel);

            if (pOSSalesBOM.ShowDialog() == true)
            {
                return true;
            }
            return false;

        }

        /// <summary>
        /// Cash price specials dialog on the dashboard view model, without an owner. Cancel and no
        /// result both give false.
        /// </summary>
        private bool _posDashboardViewModel_EventOpenCashOnTenderItems()
        {
            CashPriceSpecialsPOS cashPriceSpecialsPOS = new CashPriceSpecialsPOS(_posDashboardViewModel);

            bool? result = cashPriceSpecialsPOS.ShowDialog();

            if (result == true)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// When a sales item is selected, the grid is focused on its row and first column, so the
        /// Page Down sent through WinForms SendKeys scrolls the grid. With no selection, the key
        /// goes to whatever has focus.
        /// </summary>
        private void ForwardPage_Click(object sender, EventArgs e)
        {
            if (_posDashboardViewModel.SelectedSalesItem != null)
            {
                InvData.FocusedRowHandle = _posDashboardViewModel.SalesEntities.IndexOf(_posDashboardViewModel.SelectedSalesItem);
                InvData.FocusedColumn = grdSales.Columns.First();
                InvData.Focus();
            }
            System.Windows.Forms.SendKeys.Send("{PGDN}");
        }
        /// <summary>
        /// Mirror of ForwardPage_Click that sends Page Up.
        /// </summary>
        private void ReversePage_Click(object sender, EventArgs e)
        {
            if (_posDashboardViewModel.SelectedSalesItem != null)
            {
                InvData.FocusedRowHandle = _posDashboardViewModel.SalesEntities.IndexOf(_posDashboardViewModel.SelectedSalesItem);
                InvData.FocusedColumn = grdSales.Columns.First();
                InvData.Focus();
            }
            System.Windows.Forms.SendKeys.Send("{PGUP}");
        }

        /// <summary>
        /// Return with a null or empty edit value opens the inventory picker and marks the key-down
        /// handled.
        /// </summary>
        private void txtAutoSearch_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Return)
            {
                if (txtAutoSearch.EditValue == null || Convert.ToString(txtAutoSearch.EditValue) == string.Empty)
                {
                    _posDashboardViewModel.OpenInvPickerNewForm();
                    e.Handled = true;
                }
            }
        }
        #region REFACTORED CODE

        /// <summary>
        /// True right after a restart. The first tick only clears it, so filtering waits for a
        /// second 250 ms tick.
        /// </summary>
        private bool isFirstRun = true;
        /// <summary>
        /// Filters AllItemCodeList by a case-insensitive substring match on the displayed text,
        /// keeps the first 20 matches, then stops the timer. Example: typing ab and pausing yields
        /// up to 20 codes containing ab in any case, about 500 ms after the last key. A null source
        /// list leaves ItemCodeList null.
        /// </summary>
        private void dispatcherTimer_Tick(object sender, EventArgs e)
        {
            if (!isFirstRun)
            {
                _posDashboardViewModel.ItemCodeList = _posDashboardViewModel.AllItemCodeList?.Where(s => s.ToLower().Contains(txtAutoSearch.DisplayText.ToLower())).Take(20).ToList();
                dispatcherTimer.Stop();
            }
            else
            {
                isFirstRun = false;
            }
        }

        /// <summary>
        /// Restarting the timer and resetting isFirstRun means filtering runs only once typing
        /// pauses for two ticks.
        /// </summary>
        private void Searchtextchanged()
        {
            dispatcherTimer.Stop();
            isFirstRun = true;
            dispatcherTimer.Start();
        }
        #region RestoreCustomization
        /// <summary>
        /// Builds the same POS item picker as the inventory event, but loads its data at once and
        /// clears the category, subcategory and group filters before showing the category dialog.
        /// The item picker is shown only when that dialog reports IsOk, and a picked item is
        /// applied with the same location rule as in the inventory handler. There is no terminal
        /// price-list check and nothing is returned.
        /// </summary>
        private void _posDashboardViewModel_EventCategoryFilter(string autoSearch, int row, string defaultInvLocationDesc, string priceList)
        {
            InventoryPickerViewModel inventoryPickerViewModel = new InventoryPickerViewModel(InventoryTypeFind.POSITEM, "", autoSearch, false, priceList, "", false, false, defaultInvLocationDesc, true, false)
            {
                CurrentPricelistDate = _posDashboardViewModel.DocumentDate
            };
            inventoryPickerViewModel.InitializeData(true);
            inventoryPickerViewModel.CategoryFilter = string.Empty;
            inventoryPickerViewModel.SubCategoryFilter = string.Empty;
            inventoryPickerViewModel.GroupSubCategoryFilter = string.Empty;

            ItemCategoryFilterPOS itemCategoryFilterPOS = new ItemCategoryFilterPOS(inventoryPickerViewModel) { Owner = this };
            itemCategoryFilterPOS.ShowDialog();

            if (itemCategoryFilterPOS.IsOk)
            {
            InventoryPickerPOS posItemPicker = new InventoryPickerPOS(inventoryPickerViewModel) { Owner = this };
            if (posItemPicker.ShowDialog() == true)
            {
                _posDashboardViewModel.SelectInventoryPicker(inventoryPickerViewModel?.SelectedInventoryItem?.PartNumber, row, inventoryPickerViewModel?.SelectedInventoryItem?.PartNumber == inventoryPickerViewModel?.ChangedPOSLocationForItem ? inventoryPickerViewModel?.ChangedPOSLocation : string.Empty);
            }
        }
        }
        #endregion

        /// <summary>
        /// Enter on the focused page-down button runs its click action and consumes the key.
        /// </summary>
        private void ForwardPage_Click_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Return)
            {
                ForwardPage_Click(sender, e);
                e.Handled = true;
            }
        }

        /// <summary>
        /// Enter on the item buttons moves the selection one row, exactly as a click does, and the
        /// key is consumed.
        /// </summary>
        private void ForwardItem_Click_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Return)
            {
                ForwardItem_Click(sender, e);
                e.Handled = true;
            }
        }

        private void ReverseItem_Click_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Return)
            {
                ReverseItem_Click(sender, e);
                e.Handled = true;
            }
        }

        private void ReversePage_Click_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Return)
            {
                ReversePage_Click(sender, e);
                e.Handled = true;
            }
        }

        /// <summary>
        /// Moves the selection up one row unless the grid's focused row is the first. Example: with
        /// the selected item at index 3 and focus on row 3, index 2 becomes selected. The bound is
        /// checked on FocusedRowHandle while the index comes from SelectedSalesItem, so both are
        /// expected to refer to the same row.
        /// </summary>
        private void ReverseItem_Click(object sender, EventArgs e)
        {
            if (_posDashboardViewModel.SelectedSalesItem != null && _posDashboardViewModel.SalesEntities != null && _posDashboardViewModel.SalesEntities.Count > 0)
            {
                int intPrevRow = _posDashboardViewModel.SalesEntities.IndexOf(_posDashboardViewModel.SelectedSalesItem);
                if (InvData.FocusedRowHandle > 0)
                {
                    _posDashboardViewModel.SelectedSalesItem = _posDashboardViewModel.SalesEntities[intPrevRow - 1];
                }
            }
        }
        /// <summary>
        /// Moves the selection down one row unless the focused row is the last. Example: with 5
        /// items and focus on row 4 nothing changes, while with focus and selection on row 2, index
        /// 3 becomes selected.
        /// </summary>
        private void ForwardItem_Click(object sender, EventArgs e)
        {
            if (_posDashboardViewModel.SalesEntities != null && _posDashboardViewModel.SelectedSalesItem != null && _posDashboardViewModel.SalesEntities.Count > 0)
            {
                int intPrevRow = _posDashboardViewModel.SalesEntities.IndexOf(_posDashboardViewModel.SelectedSalesItem);
                if (_posDashboardViewModel.SalesEntities.Count - 1 != (InvData.FocusedRowHandle))
                {
                    _posDashboardViewModel.SelectedSalesItem = _posDashboardViewModel.SalesEntities[intPrevRow + 1];
                }
            }
        }

        /// <summary>
        /// For any selected or focused row, the cell keeps its conditional-formatting value instead
        /// of the selection appearance.
        /// </summary>
        private void TableView_OnCustomCellAppearance(object sender, CustomCellAppearanceEventArgs e)
        {
            if (e.RowSelectionState != SelectionState.None)
            {
                e.Result = e.ConditionalValue;
                e.Handled = true;
            }
        }
        /// <summary>
        /// Only starts the 250 ms timer; the edit itself happens in dispatcherItemDoubleclick_Tick.
        /// </summary>
        private void InvData_RowDoubleClick(object sender, RowDoubleClickEventArgs e)
        {
            dispatcherItemDoubleclick.Start();
        }

        /// <summary>
        /// On touchscreen installations the on-screen keyboard element hides when the combo loses
        /// focus and shows again when it gets focus.
        /// </summary>
        private void ComboBoxEdit_LostFocus(object sender, RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            { Keyboard.Visibility = Visibility.Hidden; }
        }
        private void ComboBoxEdit_GotFocus(object sender, RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            { Keyboard.Visibility = Visibility.Visible; }
        }

        /// <summary>
        /// Returns whatever ReturnType the message box holds after it closes, however it was
        /// closed.
        /// </summary>
        private string _posDashboardViewModel_EventOpenPOSReturnSelectionMessageBox()
        {
            POSReturnMessageBox posReturnMessageBox = new POSReturnMessageBox();
            posReturnMessageBox.ShowDialog();
            return posReturnMessageBox.ReturnType;
        }
        /// <summary>
        /// Shows the distribution-method dialog on the dashboard view model. A null result counts
        /// as false.
        /// </summary>
        private bool _posDashboardViewModel_EventOpenPrintOptionForms()
        {
            DistributionMethod distributionMethod = new DistributionMethod(_posDashboardViewModel);
            bool? result = distributionMethod.ShowDialog();

            if (result == null)
            {
                return false;
            }
            return result.Value;
        }

        #endregion

        /// <summary>
        /// Shares the dashboard's SerialNumList with the picker's view model. When a scanned part
        /// number is pending, no dialog is shown: the first row gets the scanned lot number and
        /// quantity, the after-edit logic runs, and the numbers are saved only if the scan
        /// succeeded, which is also the result. Otherwise the picker is shown modally and its
        /// result returned.
        /// </summary>
        private bool _posDashboardViewModel_EventOpenSerialNumbers(SerialNumbersPickersViewModel serialNumberViewModel)
        {
            SerialNumbersPickerPOS serialNumbersPicker = new SerialNumbersPickerPOS(serialNumberViewModel);
            serialNumberViewModel.serialNumberList = _posDashboardViewModel.SerialNumList;
            bool result = false;
            if (!string.IsNullOrEmpty(_posDashboardViewModel._serialLotactualPartNumber))
            {
                try
                {
                    serialNumberViewModel.isBarcodeScanFromPOSDashboard = true;
                    serialNumberViewModel.SelectedSerialNumbersEntity = serialNumberViewModel.SerialNumbersItemEntities.FirstOrDefault();
                    // Requires at least one entry in SerialNumbersItemEntities. _bCQuantity goes
                    // through Convert.ToDecimal, so it must hold a number.
                    serialNumberViewModel.SerialNumbersItemEntities[0].SerialNumber = _posDashboardViewModel._bCLotNumber;
                    serialNumberViewModel.SerialNumberAfterEdit(true);
                    serialNumberViewModel.SerialNumbersItemEntities[0].Quantity = Convert.ToDecimal(_posDashboardViewModel._bCQuantity);
                    serialNumberViewModel.AfterEditForQuantity(false);
                    if (serialNumberViewModel.isPOSBarcodeScanSuccess)
                    {
                        serialNumberViewModel.SaveSerialNumbers(true);
                    }
                    result = serialNumberViewModel.isPOSBarcodeScanSuccess;
                }
                catch (Exception)
                {
                    throw;
                }
            }
            else
            {
                result = serialNumbersPicker.ShowDialog().Value;
            }
            if (result)
            {
                return true;
            }

            return false;

        }

        /// <summary>
        /// Passes the user name to SetUserData on a new clWPFOptions instance. Nothing happens when
        /// the type or the method cannot be found.
        /// </summary>
        private void _posDashboardViewModel_EventSetUserData1(string userName)
        {
            Type t = CommonFunction.GetPalladiumWinForm("clWPFOptions");
            if (t != null)
            {
                object obj = Activator.CreateInstance(t);
                var method = t.GetMethod("SetUserData");

                if (method != null)
                    method.Invoke(obj, new object[] { userName });
            }
        }

        /// <summary>
        /// Clears POSChangeUsersLockStationDialogResult before the dialog, so an earlier result
        /// cannot remain. Afterwards it holds this dialog's outcome, with null counted as false.
        /// The dashboard is dimmed while the dialog is open.
        /// </summary>
        private void _posDashboardViewModel_EventChangeUsersLockStation()
        {
            this.Opacity = 0.7;
            _posDashboardViewModel.POSChangeUsersLockStationDialogResult = false;
            POSChangeUsersLockStation pOSChangeUsersLockStation = new POSChangeUsersLockStation(_posDashboardViewModel);
            pOSChangeUsersLockStation.Owner = this;
            _posDashboardViewModel.POSChangeUsersLockStationDialogResult = pOSChangeUsersLockStation.ShowDialog() ?? false;
            this.Opacity = 100;
        }

        /// <summary>
        /// Purchase-order dialog for the supplied view model. Null is reported as false, and
        /// otherwise its result is passed through.
        /// </summary>
        private bool _posDashboardViewModel_EventOpenPOSAddLPO(POSAddLPOViewModel posAddLPOViewModel)
        {
            POSAddLPO posAddLPO = new POSAddLPO(posAddLPOViewModel) { Owner = this };
            bool? result = posAddLPO.ShowDialog();

            if (result == null)
            {
                return false;
            }
            return result.Value;
        }

        #region custom controls at main screen
        /// <summary>
        /// A second click within the system double-click interval stops the pending timer and
        /// changes the customer instead. A single click only starts the timer, and if nothing stops
        /// it within 200 ms, Timer_Tick opens the image viewer.
        /// </summary>
        private void CustomPOSTile_PreviewMouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            if (e.ClickCount == 2)
            {
                _timer.Stop();
                _posDashboardViewModel.ChangeCustomerClick();
                return;
            }
            _timer.Start();
        }
        #endregion

        private readonly BackgroundWorker worker = new BackgroundWorker();
        private readonly DispatcherTimer _timer = new DispatcherTimer();

        /// <summary>
        /// Stops first, so each single click opens the image viewer only once.
        /// </summary>
        private void Timer_Tick(object sender, EventArgs e)
        {
            _timer.Stop();

            _posDashboardViewModel.openImageViewer();
        }

        /// <summary>
        /// Time of the previous key handled by the barcode buffer, used for the 150 ms gap test.
        /// </summary>
        private DateTime _lastKeystroke = new DateTime(0);
        /// <summary>
        /// Characters of the scan in progress; 50 is only the initial capacity, not a limit.
        /// </summary>
        private readonly List<char> _barcode = new List<char>(50);


    }
}
