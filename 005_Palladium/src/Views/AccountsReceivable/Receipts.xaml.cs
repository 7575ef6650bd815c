/*
 * Hosts a receipts view model in a window and turns its requests into dialogs and grid behaviour.
 * The constructor sets the view model as DataContext and subscribes a handler to each of its
 * window-opening events. Each handler builds a picker, report viewer, reversal, file browser,
 * sales or CRM window around one of the view model's child view models. Bool handlers return true
 * only when the dialog's result is true. Grid handlers limit which cells can be edited, pass
 * Receipt and Discount edits to GridAfterEdit, and fill in zero cells on click. On close it asks
 * before discarding unposted amounts, unsubscribes handlers and calls DocumentSearchAndDelete.
 */
using Palladium.CustomControls;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels.ReportViewer;
using Palladium.Views.ControlPanel;
using Palladium.Views.ReportViewer;
using System;
using System.ComponentModel;
using System.Data;
using System.Windows;
using System.Windows.Input;
using System.IO;
using System.Windows.Forms;
using ListViewItem = System.Windows.Forms.ListViewItem;
using DevExpress.Xpf.LayoutControl;
using DevExpress.Xpf.Ribbon;
using Palladium.Common.Enums;
using GrapeCity.ActiveReports.Document;
using Palladium.ViewModels.CRM;
using Palladium.Views.CRM;

namespace Palladium.Views.AccountsReceivable
{
    public partial class Receipts : ViewBase
    {
        /// <summary>
        /// Passed as the report argument to the journal report viewer in
        /// _receiptsViewModel_EventOpenActiveReportViewerJournal, next to the GrapeCity document
        /// loaded there.
        /// </summary>
        public PageDocument aReport;
        #region constructor
        /// <summary>
        /// The one view model behind this window: it is the DataContext, the source of every
        /// subscribed event, and the object each handler reads from or writes to.
        /// </summary>
        private ReceiptsViewModel _receiptsViewModel;
        /// <summary>
        /// The view model must be non-null, because its events are subscribed right after
        /// InitializeComponent and later dereferenced by the grid handlers.
        /// </summary>
        public Receipts(ReceiptsViewModel receiptsViewModel)
        {
            InitializeComponent();
            _receiptsViewModel = receiptsViewModel;
            DataContext = _receiptsViewModel;


            // Each event lets the view model ask for a window without knowing the window types.
            // Handlers with a bool result tell the view model whether the user confirmed the
            // dialog.
            this._receiptsViewModel.EventOpenCustomerPickerForm += ReceiptsViewModel_EventOpenCustomerPickerForm;
            this._receiptsViewModel.EventOpenReceiptsPickerForm += ReceiptsViewModel_EventOpenReceiptsPickerForm;
            this._receiptsViewModel.EventOpenFileBrowserForm += ReceiptsViewModel_EventOpenFileBrowserForm;
            this._receiptsViewModel.EventOpenReversalForm += ReceiptsViewModel_EventOpenReversalForm;
            this._receiptsViewModel.EventOpenBrowserARForm += ReceiptsViewModel_EventOpenBrowserARForm;
            this._receiptsViewModel.EventGetIndexOfCell += ReceiptsViewModel_EventGetIndexOfCell;
            this._receiptsViewModel.EventAccountPicker += ReceiptsViewModel_EventAccountPicker;
            this._receiptsViewModel.EventOpenUserEnteredForm += _receiptsViewModel_EventOpenUserEnteredForm;
            this._receiptsViewModel.EventOpenFormsSetupForm += _receiptsViewModel_EventOpenFormsSetupForm;
            this._receiptsViewModel.EventOpenCreditRequestForm += _receiptsViewModel_EventOpenCreditRequestForm;
            this._receiptsViewModel.EventOpenTaxLinePickerForm += _receiptsViewModel_EventOpenTaxLinePickerForm;
            this._receiptsViewModel.EventCloseReceiptForm += _receiptsViewModel_EventCloseReceiptForm;
            this._receiptsViewModel.EventPrintReport += _receiptsViewModel_EventPrintReport;
            this._receiptsViewModel.EventOpenActiveReportViewer += _receiptsViewModel_EventOpenActiveReportViewer;
            this._receiptsViewModel.EventOpenAttachementForm += _receiptsViewModel_EventOpenAttachementForm;
            this._receiptsViewModel.EventOpenActiveReportViewerJournal += _receiptsViewModel_EventOpenActiveReportViewerJournal;
            this._receiptsViewModel.EventOpenCRMUserProcessingForm += _receiptsViewModel_EventOpenCRMUserProcessingForm;

            // Focus is set once the window is loaded, because the named controls from the XAML are
            // not ready for focus before that.
            Loaded += CustomerPicker_Loaded;
        }
        #endregion
        #region SetFocus
        /// <summary>
        /// Queues a delegate on the main window's dispatcher at Send priority, and that delegate
        /// queues SetFocusIntoNodeEditor again at the default priority. Focus is therefore set only
        /// after the work already queued at that point has run.
        /// </summary>
        private void CustomerPicker_Loaded(object sender, RoutedEventArgs e)
        {
            System.Windows.Threading.Dispatcher dispatcher = System.Windows.Application.Current.MainWindow.Dispatcher;
            dispatcher.BeginInvoke(new Action(() =>
            {
                dispatcher.BeginInvoke(new Action(SetFocusIntoNodeEditor));
            }), System.Windows.Threading.DispatcherPriority.Send);

        }

        private void SetFocusIntoNodeEditor()
        {
            btnSearch.Focus();
        }
        #endregion
        #region Events




        /// <summary>
        /// Opens the CRM dashboard with Show rather than ShowDialog, so it does not block this
        /// window. Errors from building the view model or the window go to ErrorDialog and are not
        /// shown in a message box.
        /// </summary>
        private void _receiptsViewModel_EventOpenCRMUserProcessingForm(String customerName)
        {
            try
            {
                
                CRMActivityViewModel vm = new CRMActivityViewModel();
                // The dashboard opens on tab 2, filtered to tasks whose status is the InProcess
                // enum name.
                vm.SelectedTaskStatus = ActionStatusEnums.InProcess.ToString();
                vm.SelectedTab = 2;
                // An empty or whitespace name becomes "<<ALL>>", so the dashboard filter is never
                // blank.
                vm.SelectedCustomerDash = string.IsNullOrWhiteSpace(customerName) ? "<<ALL>>" : customerName;

                CRMDashboard w = new CRMDashboard(vm);
                w.Show();

            }
            catch (Exception ex)
            {
                CustomControls.ErrorDialog.ShowDialog(ex, isDisplayMsgInBox: false);
            }
        }

        /// <summary>
        /// Shows the view model's _arJEReports document in a new viewer, titled with that
        /// document's Period value and filter name "JEReport". No try/catch is present, so a
        /// failure goes back to whoever raised the event.
        /// </summary>
        private void _receiptsViewModel_EventOpenActiveReportViewerJournal()
        {
            ActiveReportViewerViewModel _activeReportViewerViewModel = new ActiveReportViewerViewModel();
            _activeReportViewerViewModel.ActiveReportViewerTitle = _receiptsViewModel._arJEReports.Period.Value;
            _activeReportViewerViewModel.ReportFilterName = "JEReport";
            _activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_receiptsViewModel._arJEReports);
            _activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;

            ActiveReportViewer reportViewer = new ActiveReportViewer(this.aReport, false, _activeReportViewerViewModel, _receiptsViewModel);
            reportViewer.ShowDialog();
        }
        /// <summary>
        /// Shows the report and viewer view model already prepared on _receiptsViewModel. Returns
        /// true once the modal viewer closes, and false if building or showing it throws; the
        /// exception itself is dropped.
        /// </summary>
        private bool _receiptsViewModel_EventOpenActiveReportViewer()
        {
            bool result;
            try
            {
                ActiveReportViewer reportViewer = new ActiveReportViewer(_receiptsViewModel.report, false, _receiptsViewModel.activeReportViewerViewModel, _receiptsViewModel);
                reportViewer.ShowDialog();
                result = true;
            }
            catch
            {
                result = false;
            }
            return result;
        }

        /// <summary>
        /// Only attaches Report_LocateDataSource to the current report and returns true. The data
        /// is supplied later, when the report engine raises LocateDataSource.
        /// </summary>
        private bool _receiptsViewModel_EventPrintReport()
        {
            _receiptsViewModel.report.LocateDataSource += Report_LocateDataSource;
            return true;
        }

        /// <summary>
        /// Answers the report's data request. It waits synchronously on Filldata, using the
        /// receipts logo setting, through .Result, then hands back a sorted copy of its tblReceipts
        /// table.
        /// </summary>
        private void Report_LocateDataSource(object sender, GrapeCity.ActiveReports.LocateDataSourceEventArgs args)
        {
            DataView dv = new DataView(_receiptsViewModel.Filldata(mSysVariables.PL_LogoARReceipts).Result.tblReceipts);
            // DataView sorting does not reorder the source table. ToTable copies the rows in
            // Invoice order, and that copy is what the report binds to.
            dv.Sort = "Invoice";
            DataTable dt = dv.ToTable();
            args.Data = dt;
        }

        /// <summary>
        /// Opens the forms setup dialog only if the new window's IsWindowClosed flag is false.
        /// </summary>
        private void _receiptsViewModel_EventOpenFormsSetupForm()
        {
            FormsSetup _formsSetup = new FormsSetup();
            Nullable<bool> _dialogresult;
            if (_formsSetup.IsWindowClosed == false)
            {
                _dialogresult = (Nullable<bool>)_formsSetup.ShowDialog();

            }

        }
        /// <summary>
        /// Modal window built from the user name and entry date given by the view model.
        /// </summary>
        private void _receiptsViewModel_EventOpenUserEnteredForm(string user, DateTime entryDate)
        {
            UserEntered _userEntered = new UserEntered(user, entryDate);
            _userEntered.ShowDialog();
        }

        /// <summary>
        /// Opens the account picker on the view model's own accountPickerViewModel instance, so any
        /// state the picker changes is visible to the view model. A false or null dialog result
        /// both return false.
        /// </summary>
        private bool ReceiptsViewModel_EventAccountPicker()
        {

            AccountPicker _accountPicker = new AccountPicker(_receiptsViewModel.accountPickerViewModel);

            bool? dialogResult = _accountPicker.ShowDialog();

            if (dialogResult == true)
            {

                return true;
            }
            return false;
        }

        /// <summary>
        /// Copies the grid's focused row handle, the focused column's visible index and the
        /// column's field name into the view model. If FocusedColumn is null, the exception is
        /// swallowed after SelectedRowIndex was set, so the two column values keep their earlier
        /// values.
        /// </summary>
        private void ReceiptsViewModel_EventGetIndexOfCell()
        {
            try
            {
                _receiptsViewModel.SelectedRowIndex = ReceiptData.FocusedRowHandle;
                _receiptsViewModel.SelectedColumnIndex = ReceiptData.FocusedColumn.VisibleIndex;
                _receiptsViewModel.FieldName = ReceiptData.FocusedColumn.FieldName;

            }
            catch
            {

            }
        }

        /// <summary>
        /// Modal browser window over browserARViewModel; the view model gets no result back.
        /// </summary>
        private void ReceiptsViewModel_EventOpenBrowserARForm()
        {
            BrowserAR browserArWindow = new BrowserAR(_receiptsViewModel.browserARViewModel);
            browserArWindow.ShowDialog();
        }
        /// <summary>
        /// Returns true only when the reversal dialog closes with a true result; closing it any
        /// other way returns false.
        /// </summary>
        private bool ReceiptsViewModel_EventOpenReversalForm()
        {
            Reversal reversalWindow = new Reversal(_receiptsViewModel.reversalViewModel);
            bool? dialogResult = reversalWindow.ShowDialog();

            if (dialogResult == true)
            {
                return true;
            }

            return false;
        }
        /// <summary>
        /// Unlike the other pickers, this one receives the whole receipts view model rather than a
        /// child view model.
        /// </summary>
        private bool ReceiptsViewModel_EventOpenReceiptsPickerForm()
        {
            ReceiptsPicker receiptsPicker = new ReceiptsPicker(_receiptsViewModel);
            bool? dialogResult = receiptsPicker.ShowDialog();

            if (dialogResult == true)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// After the modal file browser closes, its AttachmentCount is copied into FileCount, so
        /// the receipt's attachment counter reflects files added or removed in the browser.
        /// </summary>
        private void ReceiptsViewModel_EventOpenFileBrowserForm(FileBrowserTransactionTypes transType, string tempGuid)
        {
            FileBrowserViewModel vm = new ViewModels.FileBrowserViewModel(transType, tempGuid);
            vm.CustomerName = _receiptsViewModel.CustName;
            FileBrowser fileWindow = new FileBrowser(vm);
            fileWindow.ShowDialog();
            _receiptsViewModel.FileCount = vm.AttachmentCount;

        }

        /// <summary>
        /// Returns true only for a true dialog result; the picker works on customerPickViewModel,
        /// which the view model owns.
        /// </summary>
        private bool ReceiptsViewModel_EventOpenCustomerPickerForm()
        {
            CustomerPicker customerPicker = new CustomerPicker(_receiptsViewModel.customerPickViewModel);

            bool? dialogResult = customerPicker.ShowDialog();

            if (dialogResult == true)
            {

                return true;
            }
            return false;
        }
        /// <summary>
        /// A credit request is opened in the Sales window on the view model's salesViewModel; only
        /// a true dialog result returns true.
        /// </summary>
        private bool _receiptsViewModel_EventOpenCreditRequestForm()
        {
            Sales creditRequest = new Sales(_receiptsViewModel.salesViewModel);
            bool? dialogResult = creditRequest.ShowDialog();

            if (dialogResult == true)
            {

                return true;
            }
            return false;
        }

        private void btnHomeClick_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }

        #endregion

        /// <summary>
        /// Tax line picker over taxLinePickerViewModel; the return value follows the same true-only
        /// rule as the other pickers.
        /// </summary>
        private bool _receiptsViewModel_EventOpenTaxLinePickerForm()
        {
            TaxLinePicker customerPicker = new TaxLinePicker(_receiptsViewModel.taxLinePickerViewModel);

            bool? dialogResult = customerPicker.ShowDialog();

            if (dialogResult == true)
            {
                return true;
            }
            return false;
        }

        #region receiptData_Grid

        /// <summary>
        /// Decides whether a cell editor may open. Both checks are skipped while
        /// _isFlexAfterEditInProgres is set, so edits made in code during GridAfterEdit are never
        /// blocked.
        /// </summary>
        private void ReceiptData_ShowingEditor(object sender, DevExpress.Xpf.Grid.ShowingEditorEventArgs e)
        {
            if (_receiptsViewModel.CustomersListBinding != null && _receiptsViewModel.CustomersListBinding.Count > 0)
            {
                // The bound list is cast to IList so IndexOf can take the row as a plain object.
                int rowHandle = ((System.Collections.IList)_receiptsViewModel.CustomersListBinding).IndexOf(e.Row);
                if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute(ReceiptFieldName.Discount) && !_receiptsViewModel._isFlexAfterEditInProgres && _receiptsViewModel.CustomersListBinding[rowHandle].TransType == 2)// 2 for credit memo,credit memo can't have discount
                {
                    e.Cancel = true;
                }
                if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute(ReceiptFieldName.Receipt) && !_receiptsViewModel._isFlexAfterEditInProgres)
                {
                    // While CheckArrears (awaited synchronously) reports arrears, only rows whose
                    // Reference contains "OVERDUE INTEREST (" may get a receipt. Any other row
                    // shows the warning and the editor is cancelled.
                    if (_receiptsViewModel.CheckArrears().Result && _receiptsViewModel.CustomersListBinding[rowHandle].Reference.IndexOf("OVERDUE INTEREST (") < 0)
                    {
                        System.Windows.Forms.MessageBox.Show(ExceptionMessage.Penaltybeforedownpayments, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                        e.Cancel = true;
                    }
                }
            }
        }

        /// <summary>
        /// Only Discount and Receipt edits are recalculated. The view model gets the field name and
        /// the row's index in the bound list.
        /// </summary>
        private void ReceiptData_CellValueChanged(object sender, DevExpress.Xpf.Grid.CellValueChangedEventArgs e)
        {
            if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute(ReceiptFieldName.Discount) ||
                e.Column.FieldName == EnumHelper.GetDescriptionAttribute(ReceiptFieldName.Receipt))
            {
                _receiptsViewModel.GridAfterEdit(e.Column.FieldName, ((System.Collections.IList)_receiptsViewModel.CustomersListBinding).IndexOf(e.Row));
            }
        }
        #endregion

        #region cusstom events
        private void _receiptsViewModel_EventCloseReceiptForm()
        {
            this.Close();
        }

        #endregion
        #region Events
        /// <summary>
        /// The deposit is recalculated when the spin editor loses focus, not on each keystroke.
        /// </summary>
        private void SpinEdit_LostFocus(object sender, RoutedEventArgs e)
        {
            _receiptsViewModel.DepositValueChanged();
        }

        /// <summary>
        /// Opens the source document of a transaction reference cell. The column header has its
        /// spaces removed before the compare, so a caption "A B" compares as "AB". Any exception,
        /// such as a null cell value, is shown through ErrorDialog.
        /// </summary>
        private void GridControl_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            try
            {
                if (_receiptsViewModel.CustomersListBinding != null && _receiptsViewModel.CustomersListBinding.Count > 0
                    && (e.Source as DevExpress.Xpf.Grid.GridControl).CurrentColumn.ActualColumnChooserHeaderCaption.ToString().Replace(" ", "") == EnumHelper.GetDescriptionAttribute(ReceiptFieldName.TransactionReference))
                {
                    string strCurrentCellValue = (e.Source as DevExpress.Xpf.Grid.GridControl).CurrentCellValue.ToString();
                    if (!string.IsNullOrEmpty(strCurrentCellValue))
                    {
                        // "JE-" is matched anywhere in the text. If JournalEntryWithAdmin returns
                        // true, the privilege error is shown; if it returns false, nothing more
                        // happens here.
                        if (strCurrentCellValue.Contains("JE-"))
                        {
                            if (_receiptsViewModel.JournalEntryWithAdmin())
                                ErrorDialog.ShowDialog(new UserPrivilegeException(ExceptionMessage.NoJERightMessage), isDisplayMsgInBox: false);
                        }
                        else
                        {
                            // If SalesWithAdmin returns true, the privilege error is shown and no
                            // window opens. Otherwise the prefix picks the sales type, and an
                            // unknown prefix opens nothing.
                            if (_receiptsViewModel.SalesWithAdmin())
                                ErrorDialog.ShowDialog(new UserPrivilegeException(ExceptionMessage.NoSalesRightMessage), isDisplayMsgInBox: false);


                            #region opening already added transaction from grid in sales
                            else if (strCurrentCellValue.StartsWith("CR-"))
                            {
                                // Credit requests, sales orders and labels are loaded with
                                // LoadDocument, while IN- and CN- references use LoadInv. Load
                                // runs first in each branch.
                                SalesViewModel salesViewModel = new SalesViewModel(ARSalesType.CreditRequest, false);
                                salesViewModel.Load();
                                salesViewModel.LoadDocument(strCurrentCellValue);
                                Sales transactionInvoice = new Sales(salesViewModel);
                                transactionInvoice.ShowDialog();
                            }
                            else if (strCurrentCellValue.StartsWith("SO-"))
                            {
                                SalesViewModel salesViewModel = new SalesViewModel(ARSalesType.SalesOrder, false);
                                salesViewModel.Load();
                                salesViewModel.LoadDocument(strCurrentCellValue);
                                Sales transactionInvoice = new Sales(salesViewModel);
                                transactionInvoice.ShowDialog();
                            }
                            else if (strCurrentCellValue.StartsWith("LB-"))
                            {
                                SalesViewModel salesViewModel = new SalesViewModel(ARSalesType.Label, false);
                                salesViewModel.Load();
                                salesViewModel.LoadDocument(strCurrentCellValue);
                                Sales transactionInvoice = new Sales(salesViewModel);
                                transactionInvoice.ShowDialog();
                            }
                            else if (strCurrentCellValue.StartsWith("IN-"))
                            {
                                SalesViewModel salesViewModel = new SalesViewModel(ARSalesType.Sales, false);
                                salesViewModel.Load();
                                salesViewModel.LoadInv(strCurrentCellValue);
                                Sales transactionInvoice = new Sales(salesViewModel);
                                transactionInvoice.ShowDialog();
                            }
                            else if (strCurrentCellValue.StartsWith("CN-"))
                            {
                                SalesViewModel salesViewModel = new SalesViewModel(ARSalesType.CreditMemo, false);
                                salesViewModel.Load();
                                salesViewModel.LoadInv(strCurrentCellValue);
                                Sales transactionCreditMemo = new Sales(salesViewModel);
                                transactionCreditMemo.ShowDialog();
                            }
                            #endregion
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                CustomControls.ErrorDialog.ShowDialog(ex, isDisplayMsgInBox: false);
            }

        }

        /// <summary>
        /// A click on a zero Receipt or Discount cell fills it in for the selected customer, but
        /// only while the list has rows and the receipt is not posted. A non-zero cell is left
        /// alone, so an entered amount is never overwritten.
        /// </summary>
        private void GridControl_MouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {

            if (_receiptsViewModel.CustomersListBinding != null && _receiptsViewModel.CustomersListBinding.Count > 0 && !_receiptsViewModel._isPosted)
            {
                if ((sender as DevExpress.Xpf.Grid.GridControl).CurrentColumn.ActualColumnChooserHeaderCaption.ToString().Replace(" ", "") == EnumHelper.GetDescriptionAttribute(ReceiptFieldName.Receipt))
                {
                    // Convert.ToDecimal returns 0 for a null value, so an empty cell is treated
                    // like zero.
                    if (Convert.ToDecimal((sender as DevExpress.Xpf.Grid.GridControl).CurrentCellValue) == 0)
                    {
                        // The receipt takes the remaining balance, for example DueAmountIncl 500
                        // minus DiscTaken 20 gives 480, and GridAfterEdit then recalculates that
                        // row.
                        _receiptsViewModel.SelectedCustomer.ReceiptAmount = _receiptsViewModel.SelectedCustomer.DueAmountIncl - _receiptsViewModel.SelectedCustomer.DiscTaken;
                        _receiptsViewModel.GridAfterEdit(EnumHelper.GetDescriptionAttribute(ReceiptFieldName.Receipt), _receiptsViewModel.CustomersListBinding.IndexOf(_receiptsViewModel.SelectedCustomer));
                    }
                }
                else
                {
                    if ((sender as DevExpress.Xpf.Grid.GridControl).CurrentColumn.ActualColumnChooserHeaderCaption.ToString().Replace(" ", "") == EnumHelper.GetDescriptionAttribute(ReceiptFieldName.Discount))
                    {
                        if (Convert.ToDecimal((sender as DevExpress.Xpf.Grid.GridControl).CurrentCellValue) == 0)
                        {
                            // The discount takes the full available amount, then the same
                            // recalculation runs for the Discount field.
                            _receiptsViewModel.SelectedCustomer.DiscTaken = _receiptsViewModel.SelectedCustomer.DiscAvailable;
                            _receiptsViewModel.GridAfterEdit(EnumHelper.GetDescriptionAttribute(ReceiptFieldName.Discount), _receiptsViewModel.CustomersListBinding.IndexOf(_receiptsViewModel.SelectedCustomer));
                        }
                    }
                }
            }
        }


        /// <summary>
        /// Shows decimal and DateTime cells as blank while the customer search box is empty. A
        /// nullable column's FieldType.Name is "Nullable`1", so such columns are not blanked.
        /// </summary>
        private void receiptGrid_CustomColumnDisplayText(object sender, DevExpress.Xpf.Grid.CustomColumnDisplayTextEventArgs e)
        {
            try
            {
                if (e.Column.FieldType.Name == "Decimal" || e.Column.FieldType.Name == "DateTime")
                {
                    if ((object)e.Row != null && CustomerSmartSearch.Text == string.Empty)
                    {
                        e.DisplayText = string.Empty;
                    }
                }
            }
            catch (Exception ex)
            {
                CustomControls.ErrorDialog.ShowDialog(ex, isDisplayMsgInBox: false);
            }
        }



        /// <summary>
        /// Returns true whenever the attachment dialog is confirmed, even if no item was selected.
        /// For each selected item, the file at the same index in SearchedFiles is written to its
        /// FileName path, replacing any existing file.
        /// </summary>
        private bool _receiptsViewModel_EventOpenAttachementForm()
        {
            EmailDocumentAttachments   EmailDocumentAttachments = new Palladium.Views.EmailDocumentAttachments( _receiptsViewModel.emailDocumentAttachmentsViewModel);
            Nullable<bool> dialogResult = EmailDocumentAttachments.ShowDialog();

            if (dialogResult == true)
            {
                if (_receiptsViewModel.emailDocumentAttachmentsViewModel.Attachments!=null && _receiptsViewModel.emailDocumentAttachmentsViewModel.Attachments.Count>0)
                {
                    foreach (ListViewItem item in _receiptsViewModel.emailDocumentAttachmentsViewModel.Attachments)
                    {
                        if (item.Selected)
                        {
                            // item.Index is used as an index into SearchedFiles, so that list must
                            // stay in the same order as the Attachments items.
                            File.WriteAllBytes(_receiptsViewModel.SearchedFiles[item.Index].FileName, _receiptsViewModel.SearchedFiles[item.Index].File);
                            // The written path is added to Paths only when the view model has
                            // already created that list.
                            if (_receiptsViewModel.Paths != null)
                                _receiptsViewModel.Paths.Add(_receiptsViewModel.SearchedFiles[item.Index].FileName);
                            

                        }
                    }
                }

                return true;
            }
            return false;
        }


        /// <summary>
        /// If CloseForm refuses, the close is cancelled and the event subscriptions stay in place,
        /// so the window keeps working.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            if (!CloseForm())
            {
                e.Cancel = true;
                return;
            }
            // The subscriptions below are removed once the close is certain, so the view model no
            // longer holds this window through these delegates.
            this._receiptsViewModel.EventOpenCustomerPickerForm -= ReceiptsViewModel_EventOpenCustomerPickerForm;
            this._receiptsViewModel.EventOpenReceiptsPickerForm -= ReceiptsViewModel_EventOpenReceiptsPickerForm;
            this._receiptsViewModel.EventOpenFileBrowserForm -= ReceiptsViewModel_EventOpenFileBrowserForm;
            this._receiptsViewModel.EventOpenReversalForm -= ReceiptsViewModel_EventOpenReversalForm;
            this._receiptsViewModel.EventOpenBrowserARForm -= ReceiptsViewModel_EventOpenBrowserARForm;
            this._receiptsViewModel.EventGetIndexOfCell -= ReceiptsViewModel_EventGetIndexOfCell;
            this._receiptsViewModel.EventAccountPicker -= ReceiptsViewModel_EventAccountPicker;
            this._receiptsViewModel.EventOpenUserEnteredForm -= _receiptsViewModel_EventOpenUserEnteredForm;
            this._receiptsViewModel.EventOpenFormsSetupForm -= _receiptsViewModel_EventOpenFormsSetupForm;
            this._receiptsViewModel.EventOpenCreditRequestForm -= _receiptsViewModel_EventOpenCreditRequestForm;
            this._receiptsViewModel.EventOpenTaxLinePickerForm -= _receiptsViewModel_EventOpenTaxLinePickerForm;
            this._receiptsViewModel.EventCloseReceiptForm -= _receiptsViewModel_EventCloseReceiptForm;
            this._receiptsViewModel.EventPrintReport -= _receiptsViewModel_EventPrintReport;
            this._receiptsViewModel.EventOpenCRMUserProcessingForm -= _receiptsViewModel_EventOpenCRMUserProcessingForm;
        }

        /// <summary>
        /// Returns false only when the user declines to discard. An unposted receipt counts as
        /// having entries if any row has DiscTaken plus ReceiptAmount not equal to zero, for
        /// example 0 + 100. A row with 10 and -10 sums to zero and does not count.
        /// </summary>
        private bool CloseForm()
        {
            if (!_receiptsViewModel._isPosted)
            {
                if (_receiptsViewModel.CustomersListBinding != null && _receiptsViewModel.CustomersListBinding.Count > 0)
                {
                    for (int i = 0; i < _receiptsViewModel.CustomersListBinding.Count; i++)
                    {
                        if (_receiptsViewModel.CustomersListBinding[i].DiscTaken + _receiptsViewModel.CustomersListBinding[i].ReceiptAmount != 0)
                        {
                            // The question is asked at most once: No keeps the window open, and
                            // Yes breaks out of the row scan.
                            if (System.Windows.MessageBox.Show(SystemVariables.DiscardTransactionConfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                            {
                                return false;
                            }
                            break;
                        }
                    }
                }
            }
            // Runs on every close that goes ahead, whether the receipt is posted or not.
            _receiptsViewModel.DocumentSearchAndDelete();
            return true;
        }



        #endregion
    }
}
