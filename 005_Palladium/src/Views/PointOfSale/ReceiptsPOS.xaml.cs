/*
 * Code-behind for a point-of-sale receipts window, whose grid lists customer documents against
 * which receipt amounts and discounts are entered. The view model is the DataContext and drives
 * the window by raising events; the handlers here open the matching dialogs and, for most, return
 * whether the dialog closed with a true result. Grid handlers guard which cells may be edited,
 * fill amounts on a click and pass edits back through GridAfterEdit so the view model can
 * recalculate. Closing asks before discarding unposted amounts and detaches the handlers, and the
 * window is sized to the primary screen when it is built.
 */
#pragma warning disable CS1591
#pragma warning disable RCS1118

#region Using Directives

using System;
using System.ComponentModel;
using System.Data;
using System.Windows;
using System.Windows.Input;
using DevExpress.Xpf.Core.ConditionalFormatting;
using DevExpress.Xpf.Grid;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.CustomControls.Keyboard;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.PointOfSale;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.HelperClasses.CashGuardIntegration;
using Palladium.PointOfSale;

#endregion

namespace Palladium.Views.PointOfSale
{
	/// <summary>
	/// Interaction logic for ReceiptsPOS.xaml
	/// </summary>
	public partial class ReceiptsPOS
	{
		#region Declaration

		private readonly Palladium.ViewModels.AccountsReceivable.ReceiptsViewModel _receiptsViewModel;
		/// <summary>
		/// Shared view model; it is the DataContext, holds the grid rows in CustomersListBinding
		/// and owns the sub view models that the dialog handlers pass on.
		/// </summary>
		private readonly Palladium.ViewModels.PointOfSale.POSReceiptsViewModel _posReceiptsViewModel;
		#endregion

		#region init
        public ReceiptsPOS(POSReceiptsViewModel posReceiptsViewModel, CashGuardHelper cashGuardHelper = null)
		{

            InitializeComponent();
            _posReceiptsViewModel = posReceiptsViewModel;
            // The DataContext is set before the subscriptions, so bindings resolve against the
            // same instance whose events this window answers.
            this.DataContext = _posReceiptsViewModel;
            _posReceiptsViewModel.EventOpenCustomerPickerForm += POSReceiptsViewModel_EventOpenCustomerPickerForm;
            _posReceiptsViewModel.EventOpenReceiptsPickerForm += POSReceiptsViewModel_EventOpenReceiptsPickerForm;
            _posReceiptsViewModel.EventOpenFileBrowserForm += POSReceiptsViewModel_EventOpenFileBrowserForm;
            _posReceiptsViewModel.EventOpenReversalForm += POSReceiptsViewModel_EventOpenReversalForm;
            _posReceiptsViewModel.EventOpenBrowserARForm += POSReceiptsViewModel_EventOpenBrowserARForm;
            _posReceiptsViewModel.EventGetIndexOfCell += POSReceiptsViewModel_EventGetIndexOfCell;
            _posReceiptsViewModel.EventAccountPicker += POSReceiptsViewModel_EventAccountPicker;
            _posReceiptsViewModel.EventOpenUserEnteredForm += _posReceiptsViewModel_EventOpenUserEnteredForm;
            _posReceiptsViewModel.EventOpenFormsSetupForm += _posReceiptsViewModel_EventOpenFormsSetupForm;
            _posReceiptsViewModel.EventOpenCreditRequestForm += _posReceiptsViewModel_EventOpenCreditRequestForm;
            _posReceiptsViewModel.EventOpenTaxLinePickerForm += _posReceiptsViewModel_EventOpenTaxLinePickerForm;
            _posReceiptsViewModel.EventCloseReceiptForm += _posReceiptsViewModel_EventCloseReceiptForm;
            _posReceiptsViewModel.EventPrintReport += _posReceiptsViewModel_EventPrintReport;
            _posReceiptsViewModel.EventOpenActiveReportViewer += _posReceiptsViewModel_EventOpenActiveReportViewer;
            _posReceiptsViewModel.EventOpenSplitPaymentForm += _posReceiptsViewModel_EventOpenSplitPaymentForm;
            _posReceiptsViewModel.EventRePrintReceipt += _posReceiptsViewModel_EventRePrintReceipt;
            _posReceiptsViewModel.EventOpenAuthorization += _posReceiptsViewModel_EventOpenAuthorization;
            // The font size comes from the helper first, then SetWindowStyle picks the window size
            // and centres it on the primary screen.
            FontSize = CommonFunction.SetWindowResolutionFontStyle();
            SetWindowStyle();
        }

        private bool _posReceiptsViewModel_EventOpenAuthorization(AuthorizationViewModel authorizationViewModel)
        {
            // Owner ties the authorization dialog to this window; only a true dialog result counts
            // as authorized, so a false or null result both return false.
            var authorizationForm = new AuthorizationPOS(authorizationViewModel) { Owner = this };
            return authorizationForm.ShowDialog() == true;
        }

        private bool _posReceiptsViewModel_EventRePrintReceipt(string printType)
        {
            var reviewPrintForm = new POSSalesPrint(printType) { Owner = this };
            // ShowDialog returns a nullable bool, and a null result is treated the same as a
            // cancel.
            bool? dialogResult = reviewPrintForm.ShowDialog();
            if (dialogResult == null)
            {
                return false;
            }

            return (bool)dialogResult;
        }

        private bool _posReceiptsViewModel_EventOpenSplitPaymentForm(SplitPaymentsViewModel splitPaymentsViewModel)
        {
            // The split payment dialog gets the drawer from its own view model and the cash guard
            // helper from the receipts view model, not from the constructor argument.
            var splitPaymentsPOS = new SplitPaymentsPOS(splitPaymentsViewModel, true, "", splitPaymentsViewModel.posDrawer, _posReceiptsViewModel.cashGuardHelper) { Owner = this };
            return splitPaymentsPOS.ShowDialog() == true;
        }

        private bool _posReceiptsViewModel_EventOpenActiveReportViewer()
        {
            // Any exception while building or showing the viewer is caught and reported as false;
            // true is returned only after the viewer has closed.
            try
            {

                var activeReportViewer = new Palladium.Views.ReportViewer.ActiveReportViewer(
                    _posReceiptsViewModel.report, false, _posReceiptsViewModel.activeReportViewerViewModel, _posReceiptsViewModel);
                activeReportViewer.ShowDialog();
                return true;
            }
            catch
            {
                return false;
            }
        }

        private bool _posReceiptsViewModel_EventPrintReport()
        {
            // Does not print by itself; it attaches Report_LocateDataSource so that when the
            // report asks for data this window supplies it, then returns true.
            _posReceiptsViewModel.report.LocateDataSource += Report_LocateDataSource;
            return true;
        }

        private void Report_LocateDataSource(object sender, GrapeCity.ActiveReports.LocateDataSourceEventArgs args)
        {
            // Filldata returns a task and Result blocks the UI thread until the receipt data has
            // loaded.
            var tblReceipts = _posReceiptsViewModel.Filldata(mSysVariables.PL_LogoARReceipts);
            // The DataView has an empty row filter, sorts on the Invoice column and keeps current
            // rows, so ToTable yields a new table ordered by invoice, which becomes the report's
            // data.
            DataTable dt = new DataView(tblReceipts.Result.tblReceipts, "", "Invoice", DataViewRowState.CurrentRows).ToTable();
            args.Data = dt;
        }

        private void _posReceiptsViewModel_EventOpenFormsSetupForm()
        {
            Palladium.Views.ControlPanel.FormsSetup formSetup = new Palladium.Views.ControlPanel.FormsSetup();
            // The setup window is shown only if it has not already closed itself while being
            // constructed.
            if (!formSetup.IsWindowClosed)
            {
                formSetup.ShowDialog();
            }
        }

        private void _posReceiptsViewModel_EventOpenUserEnteredForm(string user, DateTime entryDate)
        {
            Palladium.Views.UserEntered userEntered = new Palladium.Views.UserEntered(user, entryDate);
            userEntered.ShowDialog();
        }

        private Boolean POSReceiptsViewModel_EventAccountPicker()
        {
            var accountPickerForm = new AccountPickerPOS(_posReceiptsViewModel.accountPickerViewModel) { Owner = this };
            if (accountPickerForm.ShowDialog() == true)
            {
                return true;
            }

            return false;
        }

        private void POSReceiptsViewModel_EventGetIndexOfCell()
        {
            try
            {
                // Copies the grid's focused row handle, focused column position and field name
                // into the view model so it knows which cell the user is on.
                _posReceiptsViewModel.SelectedRowIndex = ReceiptData.FocusedRowHandle;
                _posReceiptsViewModel.SelectedColumnIndex = ReceiptData.FocusedColumn.VisibleIndex;
                // If anything fails, for example when no column has focus and FocusedColumn is
                // null, the exception is swallowed; values assigned before the failure stay and
                // the rest keep their earlier values.
                _posReceiptsViewModel.FieldName = ReceiptData.FocusedColumn.FieldName;
            }
            catch
            { }
        }

        private void POSReceiptsViewModel_EventOpenBrowserARForm()
        {
            var browserARForm = new Palladium.Views.AccountsReceivable.BrowserAR(_posReceiptsViewModel.browserARViewModel);
            browserARForm.ShowDialog();
        }

        private Boolean POSReceiptsViewModel_EventOpenReversalForm()
        {
            // Only a true result from the reversal dialog is reported as success; false and null
            // both return false.
            var reversalForm = new ReversalPOS(_posReceiptsViewModel.reversalViewModel);
            bool dialogResult = reversalForm.ShowDialog() == true;
            if (dialogResult)
            {
                return true;
            }

            return false;
        }

        private Boolean POSReceiptsViewModel_EventOpenReceiptsPickerForm()
        {
            // The picker gets the whole receipts view model rather than a sub view model, so what
            // it picks is written straight into the shared state.
            var receiptsPickerPOS = new Palladium.Views.PointOfSale.ReceiptsPickerPOS(_posReceiptsViewModel);

            bool dialogResult = receiptsPickerPOS.ShowDialog() == true;
            if (dialogResult)
            {
                return true;
            }

            return false;
        }

        private void POSReceiptsViewModel_EventOpenFileBrowserForm(FileBrowserTransactionTypes transType,
            string tempGuid)
        {
            // A fresh file browser view model is created for the transaction type and temporary id
            // on each call.
            var fileBrowserViewModel = new FileBrowserViewModel(transType, tempGuid, "");
            var fileBrowser = new Palladium.Views.FileBrowser(fileBrowserViewModel);
            fileBrowser.ShowDialog();
            // Runs after the browser closes, so the attachment count shown on the receipt reflects
            // files added or removed in the dialog.
            _posReceiptsViewModel.FileCount = fileBrowserViewModel.AttachmentCount;
        }

        private Boolean POSReceiptsViewModel_EventOpenCustomerPickerForm()
        {
            var customerPicker = new Palladium.Views.CustomerPicker(_posReceiptsViewModel.customerPickViewModel);

            bool dialogResult = customerPicker.ShowDialog() == true;
            if (dialogResult)
            {
                return true;
            }

            return false;
        }

        private bool _posReceiptsViewModel_EventOpenCreditRequestForm()
        {
            // The credit request is entered through the sales window using the receipts view
            // model's sales view model; success means the window closed with a true result.
            var newSales = new Palladium.Views.AccountsReceivable.Sales(_posReceiptsViewModel.salesViewModel);

            bool dialogResult = newSales.ShowDialog() == true;
            if (dialogResult)
            {
                return true;
            }

            return false;
        }

        private void btnHomeClick_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            Palladium.Common.Helpers.CommonFunctions.SetToHome(this);
        }

        private bool _posReceiptsViewModel_EventOpenTaxLinePickerForm()
        {
            var taxLinePickerForm = new Palladium.Views.TaxLinePicker(_posReceiptsViewModel.taxLinePickerViewModel);

            bool dialogResult = taxLinePickerForm.ShowDialog() == true;
            if (dialogResult)
            {
                return true;
            }

            return false;
        }

        private void ReceiptData_ShowingEditor(object sender, DevExpress.Xpf.Grid.ShowingEditorEventArgs e)
        {
            // Every check below needs grid rows, so an empty or null list lets every editor open.
            if (_posReceiptsViewModel.CustomersListBinding != null && _posReceiptsViewModel.CustomersListBinding.Count > 0)
            {
                // The row is located by position in CustomersListBinding, and that index is used
                // to read the row's TransType and Reference.
                int rowIndex = ((System.Collections.IList)_posReceiptsViewModel.CustomersListBinding).IndexOf(e.Row);

                if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute(ReceiptFieldName.DiscTaken, true))
                {
                    // Discount cells on rows with TransType 2 cannot be edited by hand, except
                    // while the view model is applying its own after-edit changes.
                    if (!_posReceiptsViewModel._isFlexAfterEditInProgres && _posReceiptsViewModel.CustomersListBinding[rowIndex].TransType == 2)
                    {
                        e.Cancel = true;
                    }
                }

                if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute(ReceiptFieldName.ReceiptAmount, true))
                {
                    // While CheckArrears reports true, receipt amounts may only be typed on rows
                    // whose reference contains "OVERDUE INTEREST ("; any other row shows the
                    // message and refuses the edit. CheckArrears is a task and Result blocks until
                    // it finishes.
                    if (!_posReceiptsViewModel._isFlexAfterEditInProgres && _posReceiptsViewModel.CheckArrears().Result && _posReceiptsViewModel.CustomersListBinding[rowIndex].Reference.IndexOf("OVERDUE INTEREST (") < 0)
                    {
                        System.Windows.Forms.MessageBox.Show(ExceptionMessage.Penaltybeforedownpayments,
                            SystemVariables.ApplicationProductName,
                            System.Windows.Forms.MessageBoxButtons.OK,
                            System.Windows.Forms.MessageBoxIcon.Exclamation);

                        e.Cancel = true;
                    }
                }
            }
        }

        private void ReceiptData_CellValueChanged(object sender, DevExpress.Xpf.Grid.CellValueChangedEventArgs e)
        {
            // Only discount and receipt amount edits feed back into the view model; changes in
            // other columns are left alone here.
            if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute(ReceiptFieldName.DiscTaken, true) ||
                e.Column.FieldName == EnumHelper.GetDescriptionAttribute(ReceiptFieldName.ReceiptAmount, true))
            {
                // The view model gets the field name and the row's index in CustomersListBinding
                // so it can recalculate the totals for that row.
                _posReceiptsViewModel.GridAfterEdit(e.Column.FieldName, ((System.Collections.IList)_posReceiptsViewModel.CustomersListBinding).IndexOf(e.Row));
            }
        }

        private void _posReceiptsViewModel_EventCloseReceiptForm()
        {
            // Close goes through OnClosing, so the discard prompt and handler removal still apply
            // when the view model closes the window.
            Close();
        }

        private void txtDepositeSpinEdit_LostFocus(object sender, RoutedEventArgs e)
        {
            // Leaving the deposit box makes the view model recalculate from the new deposit, and
            // the on-screen keyboard is hidden whether or not touchscreen mode is on.
            _posReceiptsViewModel.DepositValueChanged();
            Keyboard.Visibility = Visibility.Hidden;
        }

        private void GridControl_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            try
            {
                // Acts only on the invoice column; the header caption has its spaces removed
                // before it is compared with the enum description, so a caption with spaces still
                // matches.
                if (_posReceiptsViewModel.CustomersListBinding != null && _posReceiptsViewModel.CustomersListBinding.Count > 0 &&
                    ((DataControlBase)e.Source).CurrentColumn.ActualColumnChooserHeaderCaption.ToString().Replace(" ", "") == EnumHelper.GetDescriptionAttribute(ReceiptFieldName.Invoice, true))
                {
                    string cellValue = ((DataControlBase)e.Source).CurrentCellValue.ToString();
                    if (!string.IsNullOrEmpty(cellValue))
                    {
                        // Document numbers are routed by prefix: JE- only goes through the journal
                        // entry privilege check, and the other prefixes go through the sales
                        // privilege check and then open the sales window.
                        if (cellValue.Contains("JE-"))
                        {
                            if (_posReceiptsViewModel.JournalEntryWithAdmin())
                            {
                                // Throwing and catching at once just routes the privilege message
                                // through ErrorDialog, and the return stops the double click
                                // there.
                                try { throw new UserPrivilegeException(ExceptionMessage.NoJERightMessage); }
                                catch (Exception exception) { ErrorDialog.ShowDialog(exception, false); return; }
                            }
                        }
                        else
                        {
                            if (_posReceiptsViewModel.SalesWithAdmin())
                            {
                                try { throw new UserPrivilegeException(ExceptionMessage.NoSalesRightMessage); }
                                catch (Exception exception) { ErrorDialog.ShowDialog(exception, false); return; }
                            }
                            // CR-, SO- and LB- documents are loaded with LoadDocument under the
                            // credit memo, sales and POS sales types; a prefix not listed here
                            // opens nothing.
                            if (cellValue.StartsWith("CR-"))
                            {
                                var salesViewModel = new SalesViewModel(
                                    ARSalesType.CreditMemo, false, false, false, "", false);
                                salesViewModel.Load();
                                salesViewModel.LoadDocument(cellValue);
                                var sales = new Views.AccountsReceivable.Sales(salesViewModel);
                                sales.ShowDialog();
                            }
                            else if (cellValue.StartsWith("SO-"))
                            {
                                var salesViewModel = new SalesViewModel(
                                    ARSalesType.Sales, false, false, false, "", false);
                                salesViewModel.Load();
                                salesViewModel.LoadDocument(cellValue);
                                var sales = new Views.AccountsReceivable.Sales(salesViewModel);
                                sales.ShowDialog();
                            }
                            else if (cellValue.StartsWith("LB-"))
                            {
                                var salesViewModel = new SalesViewModel(
                                    ARSalesType.POSSales, false, false, false, "", false);
                                salesViewModel.Load();
                                salesViewModel.LoadDocument(cellValue);
                                var sales = new Views.AccountsReceivable.Sales(salesViewModel);
                                sales.ShowDialog();
                            }
                            else if (cellValue.StartsWith("IN-"))
                            {
                                // IN- and CN- documents load through LoadInv rather than
                                // LoadDocument, as invoice and credit note types.
                                var salesViewModel = new SalesViewModel(
                                    ARSalesType.Invoice, false, false, false, "", false);
                                salesViewModel.Load();
                                salesViewModel.LoadInv(cellValue);
                                var sales = new Views.AccountsReceivable.Sales(salesViewModel);
                                sales.ShowDialog();
                            }
                            else if (cellValue.StartsWith("CN-"))
                            {
                                var salesViewModel = new SalesViewModel(
                                    ARSalesType.CreditNote, false, false, false, "", false);
                                salesViewModel.Load();
                                salesViewModel.LoadInv(cellValue);
                                var sales = new Palladium.Views.AccountsReceivable.Sales(salesViewModel);
                                sales.ShowDialog();
                            }
                        }
                    }
                }
            }
            catch (Exception exception)
            {
                // Any failure while opening a document, including a null cell value, is shown in
                // the error dialog instead of escaping the mouse handler.
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        private void GridControl_MouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            // Auto-fill is allowed only on an unposted receipt that has rows and a selected
            // customer row.
            if (_posReceiptsViewModel.CustomersListBinding != null && _posReceiptsViewModel.CustomersListBinding.Count > 0 &&
                !_posReceiptsViewModel._isPosted && _posReceiptsViewModel.SelectedCustomer != null)
            {
                if (((GridControl)sender).CurrentColumn.ActualColumnChooserHeaderCaption.ToString().Replace(" ", "") == EnumHelper.GetDescriptionAttribute(ReceiptFieldName.ReceiptAmount, true))
                {
                    // Clicking a zero receipt amount fills it with the amount due less the
                    // discount taken, for example due 500 and discount 20 gives 480; a nonzero
                    // amount is left as it is.
                    if (Convert.ToDecimal(((GridControl)sender).CurrentCellValue) == 0)
                    {
                        _posReceiptsViewModel.SelectedCustomer.ReceiptAmount = (_posReceiptsViewModel.SelectedCustomer.DueAmountIncl - _posReceiptsViewModel.SelectedCustomer.DiscTaken);
                        // GridAfterEdit is called here because setting the property in code does
                        // not raise the grid's CellValueChanged handler.
                        _posReceiptsViewModel.GridAfterEdit(EnumHelper.GetDescriptionAttribute(ReceiptFieldName.ReceiptAmount, true),
                                        _posReceiptsViewModel.CustomersListBinding.IndexOf(_posReceiptsViewModel.SelectedCustomer));
                    }
                }
                else if (((GridControl)sender).CurrentColumn.ActualColumnChooserHeaderCaption.ToString().Replace(" ", "") == EnumHelper.GetDescriptionAttribute(ReceiptFieldName.DiscTaken, true) &&
                            Convert.ToDecimal(((GridControl)sender).CurrentCellValue) == 0)
                {
                    // A zero discount cell is filled with the discount available for that row,
                    // then passed through the same after-edit recalculation.
                    _posReceiptsViewModel.SelectedCustomer.DiscTaken = _posReceiptsViewModel.SelectedCustomer.DiscAvailable;
                    _posReceiptsViewModel.GridAfterEdit(EnumHelper.GetDescriptionAttribute(ReceiptFieldName.DiscTaken, true),
                                    _posReceiptsViewModel.CustomersListBinding.IndexOf(_posReceiptsViewModel.SelectedCustomer));
                }
            }
        }

        private void receiptGrid_CustomColumnDisplayText(object sender, DevExpress.Xpf.Grid.CustomColumnDisplayTextEventArgs e)
        {
            try
            {

                if (_posReceiptsViewModel.CustomersListBinding != null && _posReceiptsViewModel.CustomersListBinding.Count > 0)
                {
                    if (e.Row != null)
                    {
                        int transType = ((ReceiptsCustomerEntity)e.Row).TransType;
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        private void TableView_CustomCellAppearance(object sender, DevExpress.Xpf.Grid.CustomCellAppearanceEventArgs e)
        {
            // For a selected row the cell keeps the value from conditional formatting instead of
            // the plain selection appearance, so highlighted amounts stay visible when the row is
            // selected.
            if (e.RowSelectionState != DevExpress.Xpf.Grid.SelectionState.None)
            {
                e.Result = e.ConditionalValue;
                e.Handled = true;
            }
        }

        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Decides whether the close goes ahead before any view-model handler is detached. If
            // the user answers No, the close is cancelled and every handler stays attached.
            e.Cancel = !CloseForm();
            if (e.Cancel)
            {
                return;
            }
            // Runs only once the close is confirmed, so a window that stays open keeps answering
            // the view model's events.
            _posReceiptsViewModel.EventOpenCustomerPickerForm -= POSReceiptsViewModel_EventOpenCustomerPickerForm;
            _posReceiptsViewModel.EventOpenReceiptsPickerForm -= POSReceiptsViewModel_EventOpenReceiptsPickerForm;
            _posReceiptsViewModel.EventOpenFileBrowserForm -= POSReceiptsViewModel_EventOpenFileBrowserForm;
            _posReceiptsViewModel.EventOpenReversalForm -= POSReceiptsViewModel_EventOpenReversalForm;
            _posReceiptsViewModel.EventOpenBrowserARForm -= POSReceiptsViewModel_EventOpenBrowserARForm;
            _posReceiptsViewModel.EventGetIndexOfCell -= POSReceiptsViewModel_EventGetIndexOfCell;
            _posReceiptsViewModel.EventAccountPicker -= POSReceiptsViewModel_EventAccountPicker;
            _posReceiptsViewModel.EventOpenUserEnteredForm -= _posReceiptsViewModel_EventOpenUserEnteredForm;
            _posReceiptsViewModel.EventOpenFormsSetupForm -= _posReceiptsViewModel_EventOpenFormsSetupForm;
            _posReceiptsViewModel.EventOpenCreditRequestForm -= _posReceiptsViewModel_EventOpenCreditRequestForm;
            _posReceiptsViewModel.EventOpenTaxLinePickerForm -= _posReceiptsViewModel_EventOpenTaxLinePickerForm;
            _posReceiptsViewModel.EventCloseReceiptForm -= _posReceiptsViewModel_EventCloseReceiptForm;
            _posReceiptsViewModel.EventPrintReport -= _posReceiptsViewModel_EventPrintReport;
            _posReceiptsViewModel.EventOpenActiveReportViewer -= _posReceiptsViewModel_EventOpenActiveReportViewer;
            _posReceiptsViewModel.EventOpenSplitPaymentForm -= _posReceiptsViewModel_EventOpenSplitPaymentForm;
            _posReceiptsViewModel.EventRePrintReceipt -= _posReceiptsViewModel_EventRePrintReceipt;
        }

        private bool CloseForm()
        {
            // Posted receipts and empty grids close without a prompt.
            if (!_posReceiptsViewModel._isPosted && _posReceiptsViewModel.CustomersListBinding != null &&
                _posReceiptsViewModel.CustomersListBinding.Count > 0)
            {
                for (int i = 0; i < _posReceiptsViewModel.CustomersListBinding.Count; i++)
                {
                    // The first row with a nonzero discount plus receipt amount triggers a single
                    // prompt and the loop stops; for rows (0, 0) and (5, 0), the second row asks
                    // once.
                    if ((_posReceiptsViewModel.CustomersListBinding[i].DiscTaken +
                        _posReceiptsViewModel.CustomersListBinding[i].ReceiptAmount) != 0)
                    {
                        if (System.Windows.MessageBox.Show(
                                SystemVariables.DiscardTransactionConfirmation,
                                SystemVariables.ApplicationProductName, MessageBoxButton.YesNo,
                                MessageBoxImage.Question) == MessageBoxResult.No)
                        {
                            // Answering No cancels the close, and DocumentSearchAndDelete is not
                            // run.
                            return false;
                        }
                        break;
                    }
                }
            }

            // Runs on every close that goes ahead, whether or not the user was asked.
            _posReceiptsViewModel.DocumentSearchAndDelete();
            return true;
        }

        private void SpinEdit_LostFocus(object sender, RoutedEventArgs e)
        {
            // Hides the on-screen keyboard regardless of touchscreen mode, while the focus
            // handlers show it only in touchscreen mode.
            Keyboard.Visibility = Visibility.Hidden;
        }

        private void SpinEdit_GotFocus(object sender, RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
                Keyboard.Visibility = Visibility.Visible;
        }

        private void ReceiptData_ShownEditor(object sender, DevExpress.Xpf.Grid.EditorEventArgs e)
        {
            // Grid cell editors follow the same rule as the spin edits: the keyboard appears while
            // an editor is open, but only in touchscreen mode.
            if (MSysVariablesEntity.PL_POSTouchscreen)
                Keyboard.Visibility = Visibility.Visible;
        }

        private void ReceiptData_HiddenEditor(object sender, DevExpress.Xpf.Grid.EditorEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
                Keyboard.Visibility = Visibility.Hidden;
        }

        public void SetWindowStyle()
        {
            // Uses the primary screen's bounds, so on a multi-monitor setup the window is sized
            // and centred for that screen.
            int ScreenWidth = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width;
            int ScreenHeight = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height;

            // The width steps go 1280, 1080, 900 and 750 as the screen gets narrower; for example
            // a 1366 wide screen falls in the 1280 to 1399 band and gets 1080.
            if (ScreenWidth >= 1400)
            {
                Width = 1280;
            }
            else if (ScreenWidth < 1400 && ScreenWidth >= 1280)
            {
                Width = 1080;
            }
            else if (ScreenWidth < 1280 && ScreenWidth > 800)
            {
                Width = 900;
            }
            else if (ScreenWidth <= 800)
            {
                Width = 750;
            }

            // The height steps go 850, 800, 700 and 580; a 768 high screen falls between 601 and
            // 800 and gets 700.
            if (ScreenHeight >= 1024)
            {
                Height = 850;
            }
            else if (ScreenHeight < 1024 && ScreenHeight > 800)
            {
                Height = 800;
            }
            else if (ScreenHeight <= 800 && ScreenHeight > 600)
            {
                Height = 700;
            }
            else if (ScreenHeight <= 600)
            {
                Height = 580;
            }
            // Centres the window on the primary screen; for 1366 by 768 this gives Top (768 - 700)
            // / 2 = 34 and Left (1366 - 1080) / 2 = 143.
            this.Top = (ScreenHeight - this.Height) / 2;
            this.Left = (ScreenWidth - this.Width) / 2;
        }

        #endregion

    }
}
