/*
 * Code-behind for a WPF sales document window that works as the display side of a SalesViewModel.
 * The view model raises many events asking the view to show modal pickers and dialogs, to focus a
 * grid cell, or to report which cell is focused. Each handler builds the child window, shows it,
 * and then either writes the result back into the view model or returns the dialog outcome as a
 * bool for the view model to act on. The constructor subscribes the handlers, and OnClosing
 * detaches a list of them once CloseForm's discard prompt lets the close go ahead. The grid
 * handlers decide which cells may be edited, format decimal display text, range-check entered
 * numbers and drive Enter/Tab movement through the item and quantity columns.
 */
using DevExpress.Xpf.Grid;
using Palladium.Common.Enums;
using Palladium.CustomControls;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.ReportViewer;
using Palladium.Views.CRM;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Collections.ObjectModel;
using System.Runtime.CompilerServices;
using Palladium.ViewModels.ViewModels.PointOfSale;
using System.ComponentModel;
using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels.AccountsPayable;
using Palladium.Common;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;

namespace Palladium.Views.AccountsReceivable
{
    public partial class Sales : Palladium.Views.ViewBase
    {
        #region Variable and Member(s) Declaration
        public GrapeCity.ActiveReports.Document.PageDocument aReport;
        #endregion

        #region Private member(s)
        /// <summary>
        /// The view model passed to the second constructor, which also becomes the DataContext.
        /// Nearly every handler reads or writes it. The parameterless constructor leaves it null,
        /// and OnClosing skips all of its work in that case.
        /// </summary>
        private Palladium.ViewModels.AccountsReceivable.SalesViewModel _salesViewModel;
        /// <summary>
        /// Created together with _salesREBulk in SalesViewModel_EventOpenSalesRecurringBulkForm and
        /// kept, so that a later request can tell whether the recurring bulk window is still open.
        /// CloseChildForm closes that window through this view model.
        /// </summary>
        private Palladium.ViewModels.AccountsReceivable.SalesREBulkViewModel _salesREBulkViewModel;
        /// <summary>
        /// The recurring bulk window itself. It is kept only so it can be focused again instead of
        /// opening a second copy.
        /// </summary>
        private SalesREBulk _salesREBulk;
        public bool _isEnterKeyDown = false;
        public bool _isTabKeyDown = false;
        /// <summary>
        /// A single modeless progress window shared by the two progress events.
        /// SalesViewModel_EvenOpenProgressStatus creates it, and
        /// SalesViewModel_EventUpdateProgressStatus updates or closes it, so the open event has to
        /// be raised before any update.
        /// </summary>
        private ProgressDialog _progressDialog = null;

        #endregion
        #region Event Handler(s)
        /// <summary>
        /// Raised by BarSplitButtonItem_ItemClick with this window as sender and the bar click
        /// arguments as event data. Any subscriber outside this class handles the sales invoice
        /// report.
        /// </summary>
        public event EventHandler openSalesInvReport;
        #endregion

        #region Constructor(s)
        /// <summary>
        /// Builds the visual tree only. No view model is attached and no handler is subscribed, so
        /// none of the view model events below can reach this instance.
        /// </summary>
        public Sales()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Wires this window to an existing sales view model. The order matters: the field must be
        /// set before CustomerSmartSearch_KeyDown or any event handler can run, because each of
        /// them dereferences _salesViewModel.
        /// </summary>
        public Sales(Palladium.ViewModels.AccountsReceivable.SalesViewModel salesViewModel)
        {
            InitializeComponent();
            _salesViewModel = salesViewModel;
            // XAML bindings resolve against the view model, so grid rows are the view model's
            // SalesEntities and commands go straight to it.
            this.DataContext = _salesViewModel;
            // Each subscription in this list uses a handler bound to this instance. OnClosing
            // removes it with an equal delegate (same method, same target), which leaves the view
            // model free of references to this window. A handler added here without a matching
            // removal keeps the window reachable from the view model.
            _salesViewModel.EventOpenCustomerPickerForm += new SalesViewModel.DlgtOpenCustomerPickerForm(SalesViewModel_EventOpenCustomerPickerForm);
            _salesViewModel.EventGridLastrowFocus += _salesViewModel_EventGridLastrowFocus;
            _salesViewModel.EventOpenSalesDocPickerForm += new SalesViewModel.DlgtOpenSalesDocPickerForm(SalesViewModel_EventOpenSalesDocPickerForm);
            _salesViewModel.EventOpenSalesDocumentPickerForm += new SalesViewModel.DlgtOpenSalesDocumentPickerForm(SalesViewModel_EventOpenSalesDocumentPickerForm);
            _salesViewModel.EventOpenSalesDocInfoForm += new SalesViewModel.DlgtOpenSalesDocInfoForm(SalesViewModel_EventOpenSalesDocInfoForm);
            _salesViewModel.EventOpenInventoryPickerForm += new SalesViewModel.DlgtOpenInventoryPickerForm(SalesViewModel_EventOpenInventoryPickerForm);
            _salesViewModel.EventFocussedGridCell += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtFocusedGridCell(SalesViewModel_EventFocussedGridCell);
            _salesViewModel.EventGetIndexOfCell += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtGetIndexOfCell(SalesViewModel_EventGetIndexOfCell);
            _salesViewModel.EventOpenInventoryLocationPicker += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenInventoryLocationPicker(SalesViewModel_EventOpenInventoryLocationPicker);
            _salesViewModel.EventOpenExtendedDescription += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenExtendedDescription(SalesViewModel_EventOpenExtendedDescription);
            _salesViewModel.EventOpenSerialNumbers += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenSerialNumbers(_SalesViewModel_EventOpenSerialNumbers);
            _salesViewModel.EventOpenSalesPrice += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenSalesPrice(_SalesViewModel_EventOpenSalesPrice);
            _salesViewModel.EventOpenTaxCodePicker += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenTaxCodePicker(SalesViewModel_EventOpenTaxCodePicker);
            _salesViewModel.EventOpenAccountBalance += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenAccountBalance(SalesViewModel_EventOpenAccountBalance);
            _salesViewModel.EventOpenOrders += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenOrdersCommand(SalesViewModel_EventOpenOrders);
            _salesViewModel.EventOpenQuotes += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenQuotesCommand(SalesViewModel_EventOpenQuotes);
            _salesViewModel.EventOpenAvailableCredit += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenAvailableCreditCommand(SalesViewModel_EventOpenAvailableCredit);
            _salesViewModel.EventOpenTaxLinePicker += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenTaxLinePicker(SalesViewModel_EventOpenTaxLinePicker);
            _salesViewModel.EventOpenAuthorization += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenAuthorization(SalesViewModel_EventOpenAuthorization);
            _salesViewModel.EventOpenBuyoutCostForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenBuyoutCostForm(SalesViewModel_EventOpenBuyoutCostForm);
            _salesViewModel.EventOpenDeliveryCostForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenDeliveryCostForm(SalesViewModel_EventOpenDeliveryCostForm);
            _salesViewModel.EventOpenInvItemContainers += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenInvItemContainers(SalesViewModel_EventOpenInvItemContainers);
            _salesViewModel.EventOpenDocumentRefChangeForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenDocumentRefChangeForm(SalesViewModel_EventOpenDocumentRefChangeForm);
            _salesViewModel.EventOpenProjectAllocationForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenProjectAllocationForm(SalesViewModel_EventOpenProjectAllocationForm);
            _salesViewModel.EventOpenPurchasesCopySO += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenPurchasesCopySO(SalesViewModel_EventOpenPurchasesCopySO);
            _salesViewModel.EventOpenInventoryUpsellForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenInventoryUpsellForm(SalesViewModel_EventOpenInventoryUpsellForm);
            _salesViewModel.EventOpenOptDocLines += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenOptDocLines(SalesViewModel_EventOpenOptDocLines);
            _salesViewModel.EventOpenSalesREPickerForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenSalesREPickerForm(SalesViewModel_EventOpenSalesREPickerForm);
            _salesViewModel.EventOpenCentersAllocations += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenCentersAllocations(SalesViewModel_EventOpenCentersAllocations);
            _salesViewModel.EventOpenCentersAllocMenu += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenCentersAllocMenu(SalesViewModel_EventOpenCentersAllocMenu);
            _salesViewModel.EventOpenSalesOrderReasonCodeForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenSalesOrderReasonCodeForm(SalesViewModel_EventOpenSalesOrderReasonCodeForm);
            _salesViewModel.EventOpenSalesReserveUseForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenSalesReserveUseForm(SalesViewModel_EventOpenSalesReserveUseForm);
            _salesViewModel.EventOpenSalesReserveForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenSalesReserveForm(SalesViewModel_EventOpenSalesReserveForm);
            _salesViewModel.EventOpenItemWeightForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenItemWeightForm(_salesViewModel_EventOpenItemWeightForm);
            _salesViewModel.EventOpenSalesREBulkForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenSalesREBulkForm(SalesViewModel_EventOpenSalesRecurringBulkForm);
            _salesViewModel.EventOpenSalesForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenSalesForm(SalesViewModel_EventOpenSalesForm);
            _salesViewModel.EventOpenAccountPickerForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenAccountPickerForm(SalesViewModel_EventOpenAccountPickerForm);
            _salesViewModel.EventOpenSplitPaymentForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenSplitPaymentForm(SalesViewModel_EventOpenSplitPaymentForm);
            _salesViewModel.EventOpenPickTicketsForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenPickTicketsForm(SalesViewModel_EventOpenPickTicketsForm);
            _salesViewModel.EventOpenWHCompareForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenWHCompareForm(SalesViewModel_EventOpenWHCompareForm);
            _salesViewModel.EventOpenMandatoryFieldsForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenMandatoryFieldsForm(SalesViewModel_EventOpenMandatoryFieldsForm);
            _salesViewModel.EventOpenSalesDimensionsForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenSalesDimensionsForm(SalesViewModel_EventOpenSalesDimensionsForm);
            _salesViewModel.EventOpenInvJournalCodes += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenInvJournalCodes(SalesViewModel_EventOpenInvJournalCodes);
            _salesViewModel.EventOpenPriceCheck += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenPriceCheck(SalesViewModel_EventOpenPriceCheck);
            _salesViewModel.EventOpenImagesForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenImagesForm(SalesViewModel_EventOpenImagesForm);
            _salesViewModel.EventOpenUserEnteredForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenUserEnteredForm(SalesViewModel_EventOpenUserEnteredForm);
            _salesViewModel.EventOpenFileBrowserForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenFileBrowserForm(SalesViewModel_EventOpenFileBrowserForm);
            _salesViewModel.EventOpenSalesInvoiceItemDetails += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenSalesInvoiceItemDetails(SalesViewModel_EventOpenSalesInvoiceItemDetails);
            _salesViewModel.EventOpenBackOrderForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenBackOrderForm(SalesViewModel_EventOpenBackOrderForm);
            _salesViewModel.EventSendKeys += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtSendKeys(SalesViewModel_EventSendKeys);
            _salesViewModel.EventOpenFormsSetupForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenFormsSetupForm(SalesViewModel_EventOpenFormsSetupForm);
            _salesViewModel.EventOpenGoogleMapForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenGoogleMapForm(SalesViewModel_EventOpenGoogleMapForm);
            _salesViewModel.EventOpenSalesItemImport += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenSalesItemImport(SalesViewModel_EventOpenSalesItemImport);
            _salesViewModel.EventOpenSalesExcelOrderImport += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenSalesExcelOrderImport(SalesViewModel_EventOpenSalesExcelOrderImport);

            // The search box's KeyDown is hooked in code rather than XAML. OnClosing removes it
            // alongside the view model handlers.
            CustomerSmartSearch.KeyDown += new KeyEventHandler(CustomerSmartSearch_KeyDown);
            _salesViewModel.EventEnableNotes += new SalesViewModel.DlgtEnableNotes(SalesViewModel_EventEnableNotes);
            _salesViewModel.EventOpenImportForm += new SalesViewModel.DlgtOpenImportForm(SalesViewModel_EventOpenImportForm);
            _salesViewModel.EventOpenInventoryUpsellsForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenInventoryUpsellsForm(SalesViewModel_EventOpenInventoryUpsellsForm);
            _salesViewModel.EventHideSalesGridRow += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtHideSalesGridRow(_salesViewModel_EventHideSalesGridRow);
            _salesViewModel.EventCloseForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtCloseForm(SalesViewModel_EventCloseForm);
            _salesViewModel.EventOpenCashBankForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenCashBankForm(SalesViewModel_EventOpenCashBankForm);
            _salesViewModel.EventOpenPaymentPlanForm += _salesViewModel_EventOpenPaymentPlanForm;
            _salesViewModel.EventOpenActiveReportViewer += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenActiveReportViewer(SalesViewModel_EventOpenActiveReportViewer);
            _salesViewModel.EventPrintDataSource += SalesViewModel_EventPrintDataSource;
            _salesViewModel.EventOpenActiveReportView += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenActiveReportView(SalesViewModel_EventOpenActiveReportView);
            _salesViewModel.EventOpenInvLocBinPickForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenInvLocBinPickForm(SalesViewModel_EventOpenInvLocBinPickForm);
            _salesViewModel.EventOpenSalesViewForm += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenSalesViewForm(SalesViewModel_EventOpenSalesViewForm);
            _salesViewModel.EventUpdateProgressStatus += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenProgressStatusUpdate(SalesViewModel_EventUpdateProgressStatus);
            _salesViewModel.EvenOpenProgressStatus += new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenProgressStatus(SalesViewModel_EvenOpenProgressStatus);
            _salesViewModel.EventOpenAddLPO += new SalesViewModel.DlgtEventOpenAddLPO(SalesViewModel_EventOpenAddLPO);
            _salesViewModel.EventOpenDocumentViewer += _salesViewModel_EventOpenDocumentViewer;
            _salesViewModel.EventOpenCRMUserProcessingForm += _salesViewModel_EventOpenCRMUserProcessingForm;

            // Enables spell checking on the notes text box. Grid description editors get the same
            // treatment later, in SalesData_ShownEditor, when they are shown.
            Common.Helpers.CommonFunctions.SetupSpellChecker(txtNotes);

            // Apply show all filtering.
            SalesGrid.FilterCriteria = DevExpress.Data.Filtering.CriteriaOperator.Parse("IsVisible = true");
            // The same criterion is also set as FixedFilter, so rows whose IsVisible is false stay
            // hidden even if the user clears the grid's own filter. The view model hides a line by
            // clearing IsVisible and then raising EventHideSalesGridRow, which re-applies this
            // filter.
            SalesGrid.FixedFilter = DevExpress.Data.Filtering.CriteriaOperator.Parse("IsVisible = true");

            // Initial focus cannot be set in the constructor because the controls are not loaded
            // yet, so it is deferred to the Loaded event.
            this.Loaded += new RoutedEventHandler(CustomerPicker_Loaded);
        }

        /// <summary>
        /// Shows a modal viewer for the document number supplied by the view model. The view model
        /// only regains control after the viewer is closed.
        /// </summary>
        private void _salesViewModel_EventOpenDocumentViewer(string documentNumber)
        {
            DocumentViewer documentViewer = new DocumentViewer(documentNumber);
            documentViewer.ShowDialog();
        }

        /// <summary>
        /// Posts the focus change twice through the main window's dispatcher. The outer post runs
        /// at Send priority. The inner BeginInvoke has no priority argument, so it queues at
        /// Normal. As a result btnSearch receives focus only after work already queued when Loaded
        /// fired has run, rather than inside the Loaded event itself.
        /// </summary>
        private void CustomerPicker_Loaded(object sender, RoutedEventArgs e)
        {
            System.Windows.Threading.Dispatcher dispatcher = System.Windows.Application.Current.MainWindow.Dispatcher;
            dispatcher.BeginInvoke(new Action(() =>
            {
                dispatcher.BeginInvoke(new Action(SetFocusIntoNodeEditor));

            }), System.Windows.Threading.DispatcherPriority.Send);
        }

        /// <summary>
        /// Target of the deferred focus from CustomerPicker_Loaded. The search button, not the
        /// grid, is the first control to receive keyboard input.
        /// </summary>
        private void SetFocusIntoNodeEditor()
        {
            btnSearch.Focus();
        }
        private void SalesViewModel_EventPrintDataSource()
        {
        }



        /// <summary>
        /// Awaits the view model's Load. Because the method is async void, callers cannot wait for
        /// it to finish, and an exception from Load is rethrown on the dispatcher rather than
        /// returned to the caller.
        /// </summary>
        private async void CallLoadMethod()
        {
            await _salesViewModel.Load();
        }

        private void _salesViewModel_EventHideSalesGridRow()
        {
            // Refresh the view of the sales grid to update the visibility of sales rows.
            SalesGrid.RefreshData();
        }

        /// <summary>
        /// ShowDialog returns a nullable bool. Convert.ToBoolean turns a boxed null into false, so
        /// only an explicit true result reports acceptance to the view model. The same conversion
        /// is used by most bool-returning handlers below.
        /// </summary>
        private bool SalesViewModel_EventOpenInventoryUpsellsForm(InvUpsellItemsViewModel invUpsellItemsViewModel)
        {
            var window = new InvUpsellItems(invUpsellItemsViewModel);
            return Convert.ToBoolean(window.ShowDialog());
        }

        /// <summary>
        /// Shows the back orders dialog for the supplied view model and reports whether it was
        /// accepted.
        /// </summary>
        private bool SalesViewModel_EventOpenBackOrderForm(BackOrdersViewModel backOrdersViewModel)
        {
            var window = new BackOrders(backOrdersViewModel);
            return Convert.ToBoolean(window.ShowDialog());
        }


        #endregion

        #region Private Functions

        /// <summary>
        /// Runs only for Enter with non-empty text. The typed text becomes CustNameTemp, and
        /// FromNewSalesMethod(true) starts a new document for that customer. Enter on an empty box
        /// and every other key fall through to normal text editing.
        /// </summary>
        private void CustomerSmartSearch_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Return && !string.IsNullOrEmpty(CustomerSmartSearch.Text))
            {
                _salesViewModel.CustNameTemp = CustomerSmartSearch.Text;
                _salesViewModel.FromNewSalesMethod(true);
            }
        }

        /// <summary>
        /// The flag goes straight into IsReadOnly: raising the event with true locks the notes box,
        /// and false makes it editable again.
        /// </summary>
        private void SalesViewModel_EventEnableNotes(bool isEnable)
        {
            txtNotes.IsReadOnly = isEnable;
        }
        /// <summary>
        /// Example: CustName "ABC" and ShipDescription "ABC Unit 4" give the location " Unit 4".
        /// Replace removes every occurrence of the customer name and is case-sensitive. The map
        /// window is modeless, so the sales window stays usable while it is open.
        /// </summary>
        private void SalesViewModel_EventOpenGoogleMapForm()
        {
            GoogleMaps googleMaps = new GoogleMaps();
            // The customer name is stripped from the ship description before it is used as the map
            // location. If CustName is empty, the ship description is used as it is.
            googleMaps.SetLocation(string.IsNullOrEmpty(_salesViewModel.CustName) ? _salesViewModel.ShipDescription : _salesViewModel.ShipDescription.Replace(_salesViewModel.CustName, ""));
            googleMaps.Show();
        }

        /// <summary>
        /// The setup window is shown only when IsWindowClosed is false after construction. This
        /// lets the window's constructor mark itself closed, so that no dialog appears.
        /// </summary>
        private void SalesViewModel_EventOpenFormsSetupForm()
        {
            var FormsSetup = new ControlPanel.FormsSetup();
            if (!FormsSetup.IsWindowClosed)
                FormsSetup.ShowDialog();
        }
        /// <summary>
        /// Moves the grid focus to the last row. It returns true unconditionally, so the view
        /// model's caller always sees success.
        /// </summary>
        private bool _salesViewModel_EventGridLastrowFocus()
        {
            SalesGrid.View.MoveLastRow();
            return true;

        }
        /// <summary>
        /// The dialog lists the mandatory fields passed in. Its DialogResult, with null treated as
        /// false, tells the view model whether to continue.
        /// </summary>
        private bool SalesViewModel_EventOpenMandatoryFieldsForm(List<MandatoryFieldsDetail> mandatoryFieldsDetailList)
        {
            MandatoryFields mandatoryFields = new MandatoryFields(mandatoryFieldsDetailList);
            mandatoryFields.ShowDialog();
            return Convert.ToBoolean(mandatoryFields.DialogResult);
        }

        /// <summary>
        /// The result comes from the view model flag _isSucessful, not from the window's
        /// DialogResult. The split payments window has to set that flag for the sale to proceed.
        /// </summary>
        private bool SalesViewModel_EventOpenSplitPaymentForm(SplitPaymentsViewModel splitPaymentsViewModel)
        {
            SplitPayments window = new SplitPayments(splitPaymentsViewModel);
            window.ShowDialog();
            return splitPaymentsViewModel._isSucessful;
        }

        /// <summary>
        /// Shows the item weight list modally. Nothing is written back from the dialog here.
        /// </summary>
        private void _salesViewModel_EventOpenItemWeightForm(List<Palladium.Entities.ItemWeightListEntity> itemWeightList)
        {
            ItemWeight window = new ItemWeight(itemWeightList);
            window.ShowDialog();
        }

        /// <summary>
        /// Cost-center allocation menu. A null dialog result counts as not accepted.
        /// </summary>
        private bool SalesViewModel_EventOpenCentersAllocMenu(CentersAllocMenuViewModel centersAllocMenuViewModel)
        {
            CentersAllocMenu centersAllocMenu = new CentersAllocMenu(centersAllocMenuViewModel);
            return Convert.ToBoolean(centersAllocMenu.ShowDialog());
        }

        /// <summary>
        /// Shows the cost-center allocation window for the supplied view model and ignores its
        /// dialog result.
        /// </summary>
        private void SalesViewModel_EventOpenCentersAllocations(CentersAllocationsViewModel centersAllocationsViewModel)
        {
            CentersAllocations centersAllocations = new CentersAllocations(centersAllocationsViewModel);
            centersAllocations.ShowDialog();
        }

        /// <summary>
        /// Builds the upsell list shown to the user. Each upsell entry whose PartNumber matches a
        /// sales line with a non-empty item number gets its QtyToUse set from that line.
        /// Proportional entries are scaled by the line quantity; the others keep their own
        /// QtyToUse.
        /// </summary>
        private bool SalesViewModel_EventOpenInventoryUpsellForm()
        {
            var _invUpsellViewModel = new InventoryUpsellViewModel();
            // The upsell view model is given the sales view model's InventoryUpsellList. The loops
            // below read from the sales view model's list and write to the upsell view model's
            // list at the same index j, so the two lists must line up entry for entry.
            _invUpsellViewModel.InventoryUpsellList = _salesViewModel.InventoryUpsellList;
            if (_salesViewModel.SalesEntities != null && _salesViewModel.SalesEntities.Count > 0)
            {
                for (int i = 0; i < _salesViewModel.SalesEntities.Count; i++)
                {
                    // Lines with a blank item number are skipped. When there are no upsell entries
                    // at all, the window opens without any quantity adjustment.
                    if (!string.IsNullOrEmpty(_salesViewModel.SalesEntities[i].Number) && _invUpsellViewModel.InventoryUpsellList != null && _invUpsellViewModel.InventoryUpsellList.Count > 0)
                    {
                        for (int j = 0; j < _salesViewModel.InventoryUpsellList.Count; j++)
                        {

                            if (_salesViewModel.InventoryUpsellList[j].PartNumber == _salesViewModel.SalesEntities[i].Number)
                            {
                                if (_salesViewModel.InventoryUpsellList[j].IsUseProportionateQty)
                                {
                                    // Example: QtyToUse 2 on a proportional entry and a matching
                                    // line with Qty 3 give QtyToUse 6.
                                    _invUpsellViewModel.InventoryUpsellList[j].QtyToUse = _salesViewModel.InventoryUpsellList[j].QtyToUse * _salesViewModel.SalesEntities[i].Qty;
                                }
                                else
                                {
                                    _invUpsellViewModel.InventoryUpsellList[j].QtyToUse = _salesViewModel.InventoryUpsellList[j].QtyToUse;
                                }
                            }
                        }
                    }
                }
            }

            InventoryUpsell invUpsell = new InventoryUpsell(_invUpsellViewModel);
            return Convert.ToBoolean(invUpsell.ShowDialog());
        }

        /// <summary>
        /// Starts the view model's LoadTheForm and awaits it. As async void, a caller continues
        /// immediately and cannot observe when loading finishes.
        /// </summary>
        private async void LoadFunction()
        {
            await _salesViewModel.LoadTheForm();

        }

        /// <summary>
        /// The allocation window gets its own view model, built from the current document number
        /// and the requested allocation type. That window handles the allocations itself, and
        /// nothing is read back here.
        /// </summary>
        private void SalesViewModel_EventOpenProjectAllocationForm(ProjectAllocationType allocationtype)
        {
            ProjectsAllocations projectAllocations = new ProjectsAllocations(new ProjectsAllocationsViewModel(_salesViewModel.DocNumber, allocationtype));
            projectAllocations.ShowDialog();
        }

        /// <summary>
        /// Dialog for changing the document reference. The bool tells the view model whether the
        /// change was accepted.
        /// </summary>
        private bool SalesViewModel_EventOpenDocumentRefChangeForm(DocumentReferenceChangeViewModel documentReferenceChangeViewModel)
        {
            DocumentReferenceChange window = new DocumentReferenceChange(documentReferenceChangeViewModel);
            return Convert.ToBoolean(window.ShowDialog());
        }

        /// <summary>
        /// Delivery cost dialog for the supplied view model. A null or false result reports no
        /// change.
        /// </summary>
        private bool SalesViewModel_EventOpenDeliveryCostForm(DeliveryCostsViewModel deliveryCostsViewModel)
        {
            DeliveryCosts window = new DeliveryCosts(deliveryCostsViewModel);
            return Convert.ToBoolean(window.ShowDialog());
        }

        /// <summary>
        /// Passes the view model's current buyout cost list and price list directly to the window.
        /// Any edits the window makes act on those objects.
        /// </summary>
        private bool SalesViewModel_EventOpenBuyoutCostForm()
        {
            BuyoutCost window = new BuyoutCost(_salesViewModel.BuyoutCostList, _salesViewModel.priceList);
            return Convert.ToBoolean(window.ShowDialog());
        }

        private void SalesViewModel_EventOpenSalesRecurringBulkForm()
        {
            // Check if form is already opened.
            if (_salesREBulkViewModel == null || _salesREBulkViewModel.IsFormExist() == false)
            {
                // A new view model and window pair is built from the current sales view model.
                // Show is modeless, so the sales window and the bulk window stay open side by
                // side.
                _salesREBulkViewModel = new SalesREBulkViewModel(_salesViewModel);
                _salesREBulk = new SalesREBulk(_salesREBulkViewModel);
                _salesREBulk.Show();
            }
            else
            {
                // The window is already open, so it is brought forward instead of creating a
                // second instance.
                _salesREBulk.Focus();
            }
        }

        /// <summary>
        /// Opens the document picker sized to the width the view model requests. Dates are copied
        /// back in every case; the picked document is copied back only on OK.
        /// </summary>
        private bool SalesViewModel_EventOpenSalesDocPickerForm(Palladium.ViewModels.SalesDocPickerViewModel salesDocPickerViewModel)
        {
            var result = new SalesDocPicker(salesDocPickerViewModel)
            {
                Width = salesDocPickerViewModel.WindowWidth

            }.ShowDialog();

            // The date range is stored even when the picker is cancelled, so the next picker opens
            // with the range the user last chose.
            _salesViewModel.PickerStartDate = salesDocPickerViewModel.StartDate;
            _salesViewModel.PickerEndDate = salesDocPickerViewModel.EndDate;

            if (result == true)
            {
                // Both the single picked number and the checked list are handed over. Which one
                // the view model uses depends on whether the picker allowed multiple selection.
                _salesViewModel.PickedDocumentNumber = salesDocPickerViewModel.PickedDocNumber;
                _salesViewModel.SalesDocumentChkList = salesDocPickerViewModel.CheckedSalesDocData;

                return true;
            }
            else
            {
                return false;
            }
        }

        private void SalesViewModel_EventOpenSalesDocumentPickerForm(SalesDocPickerTypeToFind typeToFind, DateTime pickerStartDate, DateTime pickerEndDate, bool isConverting = false, bool isAllowMultiple = false, bool isSPLineLevel = false)
        {
        }

        /// <summary>
        /// Opens the customer picker filtered to the document's currency code and told whether the
        /// document is an invoice. On OK only CustNameTemp is set. The view model loads the
        /// customer itself once it sees true.
        /// </summary>
        private bool SalesViewModel_EventOpenCustomerPickerForm()
        {
            Palladium.ViewModels.CustomerPickViewModel customerPickerViewModel = new CustomerPickViewModel(true, _salesViewModel.CustomerCurrencyCode, false, "", "", false, false, _salesViewModel._isInvoice, false);
            CustomerPicker window = new CustomerPicker(customerPickerViewModel);
            if (Convert.ToBoolean(window.ShowDialog()) == true)
            {
                _salesViewModel.CustNameTemp = customerPickerViewModel.CustName;
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Shows the current customer's outstanding and overdue invoices. The data is loaded into
        /// the view model before the window is built, so the window opens already filled.
        /// </summary>
        private void SalesViewModel_EventOpenSalesDocInfoForm()
        {
            SalesDocInfoViewModel salesDocInfo = new SalesDocInfoViewModel();
            salesDocInfo.LoadOutstandingOverdueInvoices(_salesViewModel.CustName, _salesViewModel.IsWorkshop);
            SalesDocInfo window = new SalesDocInfo(_salesViewModel.CustName, salesDocInfo);
            window.ShowDialog();
        }


        /// <summary>
        /// Opens a single-selection inventory picker priced from the customer's price list as of
        /// the document date. On cancel the grid is left untouched and false is returned.
        /// </summary>
        private bool SalesViewModel_EventOpenInventoryPickerForm(int row, string fieldName)
        {
            InventoryPickerViewModel inventoryPickerViewModel = new InventoryPickerViewModel(InventoryTypeFind.Entity, "", _salesViewModel.AutoSearch, true, _salesViewModel.RetrieveCustomerSetting.Pricelist, _salesViewModel.CustNameTemp, true, false, "", false, false);
            inventoryPickerViewModel.CurrentPricelistDate = _salesViewModel.DocumentDate;
            inventoryPickerViewModel.SelectionMode = EnumHelper.GetDescriptionAttribute(SelectionType.Single, true);
            // InitializeData must run after the price list date and selection mode are set and
            // before the window is built, so the first list the user sees uses those settings.
            inventoryPickerViewModel.InitializeData(true);
            InventoryPicker window = new InventoryPicker(inventoryPickerViewModel);

            if (Convert.ToBoolean(window.ShowDialog()) != true)
                return false;

            // The picker can change the customer or vendor, so that choice is stored before
            // PopulateResultsToGrid writes the chosen item into the given row and field.
            _salesViewModel.CustomerPicker = inventoryPickerViewModel.SelectedCustomerVendor;
            _salesViewModel.PopulateResultsToGrid(row, fieldName, inventoryPickerViewModel);
            return true;
        }

        /// <summary>
        /// Focuses the grid view and then moves to the row handle and to the column whose FieldName
        /// matches. If no column matches, FirstOrDefault returns null and the focused column is
        /// cleared. Row handles are used here as indexes into SalesEntities.
        /// </summary>
        private void SalesViewModel_EventFocussedGridCell(int row, string fieldName)
        {
            this.SalesData.Focus();
            SalesData.ShowFocusedRectangle = true;
            SalesData.FocusedRowHandle = row;
            SalesData.FocusedColumn = (from DevExpress.Xpf.Grid.GridColumn c in SalesGrid.Columns where c.FieldName == fieldName select c).FirstOrDefault();
        }

        /// <summary>
        /// Reports the focused cell back to the view model as row handle, visible column index and
        /// field name. When no column is focused, reading VisibleIndex throws and the empty catch
        /// ends the update. At that point SelectedRowIndex has already been written, but the column
        /// index and field name keep their old values.
        /// </summary>
        private void SalesViewModel_EventGetIndexOfCell()
        {
            try
            {
                _salesViewModel.SelectedRowIndex = SalesData.FocusedRowHandle;
                _salesViewModel.SelectedColumnIndex = SalesData.FocusedColumn.VisibleIndex;
                _salesViewModel.FieldName = SalesData.FocusedColumn.FieldName;
            }


            catch (Exception)
            {

            }
        }

        /// <summary>
        /// On OK, the chosen location is written both to the line at index row and to
        /// DefaultInvLocation, so later lines can start from it. ElementAt throws if row is outside
        /// SalesEntities.
        /// </summary>
        private bool SalesViewModel_EventOpenInventoryLocationPicker(int row, string partNumber, bool isShowWarehousesOnly, int itemServJourType)
        {

            InvLocationPickerViewModel invLocationPickerViewModel = new InvLocationPickerViewModel(partNumber, isShowWarehousesOnly, itemServJourType);
            InvLocationPicker window = new InvLocationPicker(invLocationPickerViewModel);
            if (Convert.ToBoolean(window.ShowDialog()) == true)
            {
                // Set location on the grid.
                _salesViewModel.SalesEntities.ElementAt(row).Location = invLocationPickerViewModel.SelectedLocationEntity.Location;
                _salesViewModel.DefaultInvLocation = invLocationPickerViewModel.SelectedLocationEntity.Location;
                SalesGrid.CurrentColumn = null; // Reset the cell selection to close the inventory location picker completely after done.
                return true;
            }

            return false;
        }

        /// <summary>
        /// Pre-fills the editor with the line's extended description and writes the result back
        /// only on OK. The current grid column is cleared in either case, so the cell that opened
        /// the editor does not stay in edit mode.
        /// </summary>
        private void SalesViewModel_EventOpenExtendedDescription(int row)
        {
            ExtendedDescriptionViewModel extendedDescriptionViewModel = new ExtendedDescriptionViewModel();
            extendedDescriptionViewModel.Description = _salesViewModel.SalesEntities.ElementAt(row).Extended;
            ExtendedDescription window = new ExtendedDescription(extendedDescriptionViewModel);
            if (Convert.ToBoolean(window.ShowDialog()) == true)
            {
                _salesViewModel.SalesEntities.ElementAt(row).Extended = extendedDescriptionViewModel.Description;
            }
            SalesGrid.CurrentColumn = null;
        }

        private bool _SalesViewModel_EventOpenSerialNumbers(SerialNumbersPickersViewModel serialNumberViewModel)
        {
            // The window is constructed before serialNumberList is assigned. Because the list is
            // only set before ShowDialog, anything the window reads from it must happen after it
            // is shown, not in its constructor.
            SerialNumbersPicker window = new SerialNumbersPicker(serialNumberViewModel);
            serialNumberViewModel.serialNumberList = _salesViewModel.SerialNumList;
            if (Convert.ToBoolean(window.ShowDialog()) == true)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Lists the view model's price entities. On OK the line's Price becomes the selling price
        /// of the chosen entry.
        /// </summary>
        private bool _SalesViewModel_EventOpenSalesPrice(int row)
        {
            SalesPricePickerViewModel salesPricePicker = new SalesPricePickerViewModel();
            salesPricePicker.PriceEntities = _salesViewModel.PriceEntities;
            SalesPricePicker window = new SalesPricePicker(salesPricePicker);
            if (Convert.ToBoolean(window.ShowDialog()) == true)
            {
                _salesViewModel.SalesEntities.ElementAt(row).Price = salesPricePicker.SelectedPrice.Selling;
                return true;
            }
            return false;
        }

        /// <summary>
        /// Copies each tax code's Code and Description into picker entities. On OK the chosen code
        /// goes onto the line.
        /// </summary>
        private bool SalesViewModel_EventOpenTaxCodePicker(int row, clTaxCodes taxCodes)
        {
            TaxCodePickerViewModel taxCodePicker = new TaxCodePickerViewModel();
            taxCodePicker.TaxCodeItemEntities = new ObservableCollection<Palladium.Entities.TaxCodeEntity>();

            foreach (clTaxCode taxCode in taxCodes)
            {
                Palladium.Entities.TaxCodeEntity taxCodeEntity = new Palladium.Entities.TaxCodeEntity()
                {
                    TaxCode = taxCode.Code,
                    Description = taxCode.Description
                };

                taxCodePicker.TaxCodeItemEntities.Add(taxCodeEntity);
            }

            TaxCodePicker window = new TaxCodePicker(taxCodePicker);


            if (Convert.ToBoolean(window.ShowDialog()) == true)
            {
                _salesViewModel.SalesEntities.ElementAt(row).TaxCode = taxCodePicker.SelectedItemTaxCode.TaxCode;
                // The line's TaxObject is cast directly to clTaxLine, so any other non-null type
                // throws here. A null tax object is allowed, and in that case only the TaxCode
                // field changes.
                clTaxLine tax = (clTaxLine)_salesViewModel.SalesEntities.ElementAt(row).TaxObject;

                if (tax != null) tax.InputTaxCode = taxCodePicker.SelectedItemTaxCode.TaxCode;

                if (tax != null)
                {
                    // Tax is recalculated only for a valid tax line. An invalid line keeps its
                    // previous Tax value even though its code has changed.
                    if (tax.LineNotValid == false)
                    {
                        _salesViewModel.SalesEntities.ElementAt(row).Tax = tax.ReturnTotalTax();
                    }

                    // Only cleared when a tax object exists. Without one, the method still returns
                    // true but leaves the current column as it was.
                    SalesGrid.CurrentColumn = null;
                }
                return true;
            }
            return false;
        }

        public void Sales_RowVisiblity(int rowIndex)
        {
        }


        /// <summary>
        /// An empty customer name returns before any query or window. Account balance, open orders
        /// and quotes all share the SalesDocInfo window and differ only in which loader fills its
        /// view model.
        /// </summary>
        private void SalesViewModel_EventOpenAccountBalance(string customerName)
        {
            SalesDocInfoViewModel salesDocInfo = new SalesDocInfoViewModel();
            if (string.IsNullOrEmpty(customerName))
                return;
            salesDocInfo.LoadOutstandingOverdueInvoices(customerName, _salesViewModel.IsWorkshop);
            SalesDocInfo window = new SalesDocInfo(customerName, salesDocInfo);
            window.ShowDialog();
        }
        /// <summary>
        /// Open sales orders for the named customer, shown in the shared document info window.
        /// </summary>
        private void SalesViewModel_EventOpenOrders(string customerName)
        {
            SalesDocInfoViewModel salesDocInfo = new SalesDocInfoViewModel();
            if (string.IsNullOrEmpty(customerName))
                return;
            salesDocInfo.LoadOpenOrders(customerName);
            SalesDocInfo window = new SalesDocInfo(customerName, salesDocInfo);
            window.ShowDialog();
        }
        /// <summary>
        /// Quotes for the named customer. An empty name shows nothing.
        /// </summary>
        private void SalesViewModel_EventOpenQuotes(string customerName)
        {
            SalesDocInfoViewModel salesDocInfo = new SalesDocInfoViewModel();
            if (string.IsNullOrEmpty(customerName))
                return;
            salesDocInfo.LoadQuotes(customerName);
            SalesDocInfo window = new SalesDocInfo(customerName, salesDocInfo);
            window.ShowDialog();
        }
        /// <summary>
        /// Shows the credit information prepared by the view model. Nothing is read back.
        /// </summary>
        private void SalesViewModel_EventOpenAvailableCredit(CreditInfoViewModel creditInfoViewMode)
        {
            CreditInfo window = new CreditInfo(creditInfoViewMode);
            window.ShowDialog();
        }
        /// <summary>
        /// Tax line picker. The view model already owns the supplied view model and reads any
        /// selection from it after true is returned.
        /// </summary>
        private bool SalesViewModel_EventOpenTaxLinePicker(TaxLinePickerViewModel taxLinePickerViewModel)
        {
            TaxLinePicker taxLinePicker = new TaxLinePicker(taxLinePickerViewModel);
            if (Convert.ToBoolean(taxLinePicker.ShowDialog()) == true)
                return true;

            return false;
        }
        /// <summary>
        /// Authorization dialog. True means it was accepted, and the view model continues its
        /// protected action only then.
        /// </summary>
        private bool SalesViewModel_EventOpenAuthorization(AuthorizationViewModel authorizationViewModel)
        {
            var window = new Authorization(authorizationViewModel);
            return Convert.ToBoolean(window.ShowDialog());
        }

        /// <summary>
        /// Shows the item's container list. The window works on the list passed in, and the result
        /// says whether it was accepted.
        /// </summary>
        private bool SalesViewModel_EventOpenInvItemContainers(List<Palladium.Entities.AccountsReceivable.InvItemContainersEntity> containerList)
        {
            var window = new InventoryItemContainer(containerList);
            if (Convert.ToBoolean(window.ShowDialog()) == true)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// The date range is copied into the sales view model before the dialog opens, so what is
        /// stored is the range the copy view model was built with, not any range chosen inside the
        /// dialog. This is the reverse of SalesViewModel_EventOpenSalesDocPickerForm.
        /// </summary>
        private bool SalesViewModel_EventOpenPurchasesCopySO(PurchasesCopySOViewModel purchasesViewModel)
        {
            var winPCSO = new PurchasesCopySO(purchasesViewModel);
            _salesViewModel.PickerStartDate = purchasesViewModel.StartDate;
            _salesViewModel.PickerEndDate = purchasesViewModel.EndDate;
            if (Convert.ToBoolean(winPCSO.ShowDialog()) == true)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// On OK, the optional lines grid's ItemsSource is cast to DataTable and handed to the view
        /// model. The cast requires that grid to be bound to a DataTable.
        /// </summary>
        private bool SalesViewModel_EventOpenOptDocLines(OptDocLinesViewModel optDOcLinesViewModel, List<Palladium.Entities.OptDocLinesGridDataFillEntity> optDocLinesGridDataFillEntity)
        {
            var window = new OptDocLines(optDOcLinesViewModel, optDocLinesGridDataFillEntity);
            if (Convert.ToBoolean(window.ShowDialog()) == true)
            {
                _salesViewModel.DataTableFromGridOptional = (DataTable)window.grdOptional.ItemsSource;
                return true;
            }
            return false;
        }

        /// <summary>
        /// Recurring entry picker. The view model reads its selection from the supplied view model
        /// when this returns true.
        /// </summary>
        private bool SalesViewModel_EventOpenSalesREPickerForm(SalesREPickerViewModel salesREPickerViewModel)
        {
            SalesREPicker salesREPickerWindow = new SalesREPicker(salesREPickerViewModel);
            salesREPickerWindow.ShowDialog();
            if (Convert.ToBoolean(salesREPickerWindow.DialogResult) == true)
                return true;

            return false;
        }

        /// <summary>
        /// Only an explicit false result stops here. True, or a null result, goes on to
        /// AfterSalesMenuReserveClick. This is looser than the Convert.ToBoolean checks used
        /// elsewhere.
        /// </summary>
        private void SalesViewModel_EventOpenSalesReserveForm(SalesReserveViewModel salesReserveViewModel)
        {
            SalesReservePicker salesReservePicker = new SalesReservePicker(salesReserveViewModel);
            salesReservePicker.ShowDialog();
            if (salesReservePicker.DialogResult == false)
                return;

            _salesViewModel.AfterSalesMenuReserveClick();
        }

        /// <summary>
        /// Same rule as the reserve form: anything but an explicit false result runs
        /// AfterSalesMenuReserveUseClick.
        /// </summary>
        private void SalesViewModel_EventOpenSalesReserveUseForm(SalesReserveUseViewModel salesReserveUseViewModel)
        {
            SalesReserveUsePicker salesReserveUsePicker = new SalesReserveUsePicker(salesReserveUseViewModel);
            salesReserveUsePicker.ShowDialog();
            if (salesReserveUsePicker.DialogResult == false)
                return;

            _salesViewModel.AfterSalesMenuReserveUseClick();
        }

        private void SalesViewModel_EventOpenSalesOrderReasonCodeForm(SalesOrderReasonCodeViewModel salesOrderReasonCodeViewModel)
        {
            // The picker is told whether the document is a quote, based on _transactionType equal
            // to ARSalesType.Quote.
            bool documentIsQuote = _salesViewModel._transactionType == ARSalesType.Quote;
            SalesOrderReasonCodePicker salesOrderReasonCodePicker = new SalesOrderReasonCodePicker(salesOrderReasonCodeViewModel, documentIsQuote);
            salesOrderReasonCodePicker.ShowDialog();

            if (salesOrderReasonCodePicker.DialogResult == false)
                return;

            // Removes the document after a reason code is given. As with the reserve forms, a null
            // result also reaches this call.
            _salesViewModel.AfterRemoveDocumentClick(true);
        }

        /// <summary>
        /// The incoming argument is replaced by this window's own view model, so the new window
        /// shares the same view model and subscribes its own handlers to it. The document stored in
        /// _sqDocNumber is then loaded into the view model, it is retitled as a sales quote, this
        /// window is closed, and the new one is shown modally.
        /// </summary>
        private void SalesViewModel_EventOpenSalesForm(SalesViewModel salesViewModel)
        {
            salesViewModel = _salesViewModel;
            var window = new Sales(salesViewModel);

            // Load is started without being awaited, so LoadDocument runs as soon as Load returns.
            salesViewModel.Load();
            salesViewModel.LoadDocument(salesViewModel._sqDocNumber);

            salesViewModel.Title = "Sales Quote";
            salesViewModel.DocumentType = "Sales Quote";
            salesViewModel.SetForeColor();
            // Close runs this window's OnClosing, including CloseForm's discard prompt and its
            // DocumentSearchAndDelete call on the shared view model. The new window is shown on
            // the next line even if that close is cancelled.
            Close();
            window.ShowDialog();
        }

        /// <summary>
        /// On OK the view model receives both the account and department string and the account
        /// description. On cancel nothing changes.
        /// </summary>
        private void SalesViewModel_EventOpenAccountPickerForm(Palladium.ViewModels.ControlPanel.AccountPickerViewModel accountPickerViewModel)
        {
            var accountPicker = new Palladium.Views.ControlPanel.AccountPicker(accountPickerViewModel);
            accountPicker.ShowDialog();
            if (Convert.ToBoolean(accountPicker.DialogResult))
            {
                _salesViewModel.AccountNumber = accountPickerViewModel.PickedAcctDeptString;
                _salesViewModel.AccountDescription = accountPickerViewModel.PickedAccountDesc;
                return;
            }
        }

        /// <summary>
        /// Inventory journal codes dialog. Nothing is read back here.
        /// </summary>
        private void SalesViewModel_EventOpenInvJournalCodes(InvJournalCodesViewModel invJournalCodesViewModel)
        {
            var window = new InvJournalCodes(invJournalCodesViewModel);
            window.ShowDialog();
        }
        /// <summary>
        /// Price check for a single part. Only the part number is passed in; the other constructor
        /// arguments are fixed.
        /// </summary>
        private void SalesViewModel_EventOpenPriceCheck(string partNumber)
        {
            PriceCheck window = new PriceCheck(new PriceCheckViewModel(partNumber, "", "", false));
            window.ShowDialog();
        }
        /// <summary>
        /// Images are loaded into the view model before the window is built, so the window opens
        /// already filled.
        /// </summary>
        private void SalesViewModel_EventOpenImagesForm(string partNumber)
        {
            InventoryImagesViewModel invImageViewModel = new InventoryImagesViewModel();
            invImageViewModel.InventoryImagesLoad(partNumber);
            InventoryImages window = new InventoryImages(invImageViewModel);
            window.ShowDialog();
        }
        /// <summary>
        /// Shows who entered the document and when, using the values passed by the view model.
        /// </summary>
        private void SalesViewModel_EventOpenUserEnteredForm(string user, DateTime entryDate)
        {
            UserEntered window = new UserEntered(user, entryDate);
            window.ShowDialog();
        }

        /// <summary>
        /// The dialog result is not checked. After the browser closes, its attachment count is
        /// copied to FileCount when Type is null or empty, and to PODFileCount otherwise.
        /// </summary>
        private void SalesViewModel_EventOpenFileBrowserForm(FileBrowserViewModel fileBrowserViewModel)
        {
            FileBrowser window = new FileBrowser(fileBrowserViewModel);
            window.ShowDialog();
            if (string.IsNullOrEmpty(fileBrowserViewModel.Type))
                _salesViewModel.FileCount = fileBrowserViewModel.AttachmentCount;
            else
                _salesViewModel.PODFileCount = fileBrowserViewModel.AttachmentCount;
        }

        /// <summary>
        /// Pick tickets dialog. Null or false is reported as not accepted.
        /// </summary>
        private bool SalesViewModel_EventOpenPickTicketsForm(SalesPickTicketsViewModel salesPickTicketsViewModel)
        {
            SalesPickTickets salesPickTickets = new SalesPickTickets(salesPickTicketsViewModel);
            salesPickTickets.ShowDialog();
            if (Convert.ToBoolean(salesPickTickets.DialogResult) == true)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// Warehouse comparison view for the supplied view model. Nothing is read back.
        /// </summary>
        private void SalesViewModel_EventOpenWHCompareForm(WHCompareViewModel whCompareViewModel)
        {
            WHCompare window = new WHCompare(whCompareViewModel);
            window.ShowDialog();
        }

        /// <summary>
        /// AfterSalesDimensionsOpen runs only on an explicit true result. Null and false both
        /// return early.
        /// </summary>
        private void SalesViewModel_EventOpenSalesDimensionsForm(SalesDimensionsPickerViewModel salesDimensionsPickerViewModel)
        {
            SalesDimensionsPicker window = new SalesDimensionsPicker(salesDimensionsPickerViewModel);
            window.ShowDialog();

            if (!Convert.ToBoolean(window.DialogResult))
                return;

            _salesViewModel.AfterSalesDimensionsOpen();
        }

        /// <summary>
        /// Shows item details for an invoice. Every argument goes straight to the window
        /// constructor, and the dialog outcome is returned.
        /// </summary>
        private bool SalesViewModel_EventOpenSalesInvoiceItemDetails(string invoiceNo, string wayBillNo, string serviceType, ARSalesType salesFrom, bool isAdjust, string customerName, string shipDescription)
        {
            SalesInvoiceItemDetails salesInvoiceItemDetails = new SalesInvoiceItemDetails(invoiceNo, wayBillNo, serviceType, salesFrom, isAdjust, customerName, shipDescription);
            return Convert.ToBoolean(salesInvoiceItemDetails.ShowDialog());

        }
        /// <summary>
        /// LoadData is started without being awaited, so HasFile is read once LoadData reaches its
        /// first unfinished await, not after loading completes. When HasFile is true the import
        /// window is shown and true is returned whatever the dialog result.
        /// </summary>
        private bool SalesViewModel_EventOpenSalesItemImport(SalesItemImportViewModel salesItemImportViewModel)
        {
            LoadData(salesItemImportViewModel);
            // This check is for the File Exist Validation 
            if (salesItemImportViewModel.HasFile)
            {
                SalesItemImport _salesItemImport = new SalesItemImport(salesItemImportViewModel);
                _salesItemImport.ShowDialog();
                return true;
            }
            else
            {
                return false;
            }
        }
        /// <summary>
        /// Creates an import window that is never shown, then awaits the view model's LoadData.
        /// Because the method is async void, SalesViewModel_EventOpenSalesItemImport cannot wait
        /// for it.
        /// </summary>
        private async void LoadData(SalesItemImportViewModel salesItemImportViewModel)
        {
            SalesItemImport _salesItemImport = new SalesItemImport(salesItemImportViewModel);
            await salesItemImportViewModel.LoadData();
        }
        private bool SalesViewModel_EventOpenSalesExcelOrderImport(SalesItemImportViewModel salesItemImportViewModel)
        {
            return false;
        }

        /// <summary>
        /// Opens the sales import/export window with no link to the current document.
        /// </summary>
        private void SalesViewModel_EventOpenImportForm()
        {
            var window = new ControlPanel.SalesImportExport();
            window.ShowDialog();
        }

        /// <summary>
        /// Opens the cash bank window centered on the screen with the amount and the network
        /// endpoint from the view model. It returns false whatever happens in the window.
        /// </summary>
        private bool SalesViewModel_EventOpenCashBankForm(decimal amount, string IPAddress, int portNumber)
        {
            CashBank cashBank = new CashBank(amount, IPAddress, portNumber);
            cashBank.WindowStartupLocation = WindowStartupLocation.CenterScreen;
            cashBank.ShowDialog();

            return false;
        }

        /// <summary>
        /// Returns ShowDialog's Value directly. Unlike the Convert.ToBoolean pattern, this throws
        /// if the dialog ever returns null.
        /// </summary>
        private bool _salesViewModel_EventOpenPaymentPlanForm(PaymentPlanViewModel paymentPlanViewModel)
        {
            PaymentPlan paymentPlan = new PaymentPlan(paymentPlanViewModel);
            return paymentPlan.ShowDialog().Value;
        }

        /// <summary>
        /// Closes the recurring bulk window through its view model. If that window was never
        /// opened, there is nothing to do.
        /// </summary>
        private void CloseChildForm()
        {
            if (_salesREBulkViewModel != null)
            {
                _salesREBulkViewModel.CloseForm();
            }
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            if (_salesViewModel != null)
            {
                // CloseChildForm runs before the discard prompt, so an open recurring bulk window
                // is closed even if the user then chooses to keep this window open. The handlers
                // are detached only once the close goes ahead.
                CloseChildForm();
                if (!CloseForm())
                {
                    // The close is cancelled and base.OnClosing still runs, so Closing subscribers
                    // see Cancel set. The view model handlers stay attached because this window
                    // stays open.
                    e.Cancel = true;
                    base.OnClosing(e);
                    return;
                }
                // Each removal builds a delegate for the same method on this instance, which
                // compares equal to the one added in the constructor, so the view model drops its
                // reference to this window.
                _salesViewModel.EventOpenCustomerPickerForm -= new SalesViewModel.DlgtOpenCustomerPickerForm(SalesViewModel_EventOpenCustomerPickerForm);
                _salesViewModel.EventGridLastrowFocus -= _salesViewModel_EventGridLastrowFocus;
                _salesViewModel.EventOpenSalesDocPickerForm -= new SalesViewModel.DlgtOpenSalesDocPickerForm(SalesViewModel_EventOpenSalesDocPickerForm);
                _salesViewModel.EventOpenSalesDocumentPickerForm -= new SalesViewModel.DlgtOpenSalesDocumentPickerForm(SalesViewModel_EventOpenSalesDocumentPickerForm);
                _salesViewModel.EventOpenSalesDocInfoForm -= new SalesViewModel.DlgtOpenSalesDocInfoForm(SalesViewModel_EventOpenSalesDocInfoForm);
                _salesViewModel.EventOpenInventoryPickerForm -= new SalesViewModel.DlgtOpenInventoryPickerForm(SalesViewModel_EventOpenInventoryPickerForm);
                _salesViewModel.EventFocussedGridCell -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtFocusedGridCell(SalesViewModel_EventFocussedGridCell);
                _salesViewModel.EventGetIndexOfCell -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtGetIndexOfCell(SalesViewModel_EventGetIndexOfCell);
                _salesViewModel.EventOpenInventoryLocationPicker -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenInventoryLocationPicker(SalesViewModel_EventOpenInventoryLocationPicker);
                _salesViewModel.EventOpenExtendedDescription -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenExtendedDescription(SalesViewModel_EventOpenExtendedDescription);
                _salesViewModel.EventOpenSerialNumbers -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenSerialNumbers(_SalesViewModel_EventOpenSerialNumbers);
                _salesViewModel.EventOpenSalesPrice -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenSalesPrice(_SalesViewModel_EventOpenSalesPrice);
                _salesViewModel.EventOpenTaxCodePicker -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenTaxCodePicker(SalesViewModel_EventOpenTaxCodePicker);
                _salesViewModel.EventOpenAccountBalance -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenAccountBalance(SalesViewModel_EventOpenAccountBalance);
                _salesViewModel.EventOpenOrders -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenOrdersCommand(SalesViewModel_EventOpenOrders);
                _salesViewModel.EventOpenQuotes -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenQuotesCommand(SalesViewModel_EventOpenQuotes);
                _salesViewModel.EventOpenAvailableCredit -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenAvailableCreditCommand(SalesViewModel_EventOpenAvailableCredit);
                _salesViewModel.EventOpenTaxLinePicker -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenTaxLinePicker(SalesViewModel_EventOpenTaxLinePicker);
                _salesViewModel.EventOpenAuthorization -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenAuthorization(SalesViewModel_EventOpenAuthorization);
                _salesViewModel.EventOpenBuyoutCostForm -= SalesViewModel_EventOpenBuyoutCostForm;
                _salesViewModel.EventOpenDeliveryCostForm -= SalesViewModel_EventOpenDeliveryCostForm;
                _salesViewModel.EventOpenInvItemContainers -= SalesViewModel_EventOpenInvItemContainers;
                _salesViewModel.EventOpenDocumentRefChangeForm -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenDocumentRefChangeForm(SalesViewModel_EventOpenDocumentRefChangeForm);
                _salesViewModel.EventOpenProjectAllocationForm -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenProjectAllocationForm(SalesViewModel_EventOpenProjectAllocationForm);
                _salesViewModel.EventOpenPurchasesCopySO -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenPurchasesCopySO(SalesViewModel_EventOpenPurchasesCopySO);
                _salesViewModel.EventOpenInventoryUpsellForm -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenInventoryUpsellForm(SalesViewModel_EventOpenInventoryUpsellForm);
                _salesViewModel.EventOpenOptDocLines -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenOptDocLines(SalesViewModel_EventOpenOptDocLines);
                _salesViewModel.EventOpenSalesREPickerForm -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenSalesREPickerForm(SalesViewModel_EventOpenSalesREPickerForm);
                _salesViewModel.EventOpenCentersAllocations -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenCentersAllocations(SalesViewModel_EventOpenCentersAllocations);
                _salesViewModel.EventOpenCentersAllocMenu -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenCentersAllocMenu(SalesViewModel_EventOpenCentersAllocMenu);
                _salesViewModel.EventOpenSalesOrderReasonCodeForm -= new SalesViewModel.DlgtOpenSalesOrderReasonCodeForm(SalesViewModel_EventOpenSalesOrderReasonCodeForm);
                _salesViewModel.EventOpenSalesReserveUseForm -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenSalesReserveUseForm(SalesViewModel_EventOpenSalesReserveUseForm);
                _salesViewModel.EventOpenSalesReserveForm -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenSalesReserveForm(SalesViewModel_EventOpenSalesReserveForm);
                _salesViewModel.EventOpenItemWeightForm -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenItemWeightForm(_salesViewModel_EventOpenItemWeightForm);
                _salesViewModel.EventOpenSalesREBulkForm -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenSalesREBulkForm(SalesViewModel_EventOpenSalesRecurringBulkForm);                
                _salesViewModel.EventOpenSalesForm -= SalesViewModel_EventOpenSalesForm;
                _salesViewModel.EventOpenAccountPickerForm -= SalesViewModel_EventOpenAccountPickerForm;
                _salesViewModel.EventOpenSplitPaymentForm -= SalesViewModel_EventOpenSplitPaymentForm;
                _salesViewModel.EventOpenPickTicketsForm -= SalesViewModel_EventOpenPickTicketsForm;
                _salesViewModel.EventOpenWHCompareForm -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenWHCompareForm(SalesViewModel_EventOpenWHCompareForm);
                _salesViewModel.EventOpenMandatoryFieldsForm -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenMandatoryFieldsForm(SalesViewModel_EventOpenMandatoryFieldsForm);
                _salesViewModel.EventOpenSalesDimensionsForm -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenSalesDimensionsForm(SalesViewModel_EventOpenSalesDimensionsForm);
                _salesViewModel.EventOpenInvJournalCodes -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenInvJournalCodes(SalesViewModel_EventOpenInvJournalCodes);
                _salesViewModel.EventOpenPriceCheck -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenPriceCheck(SalesViewModel_EventOpenPriceCheck);
                _salesViewModel.EventOpenImagesForm -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenImagesForm(SalesViewModel_EventOpenImagesForm);
                _salesViewModel.EventOpenUserEnteredForm -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenUserEnteredForm(SalesViewModel_EventOpenUserEnteredForm);
                _salesViewModel.EventOpenFileBrowserForm -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenFileBrowserForm(SalesViewModel_EventOpenFileBrowserForm);
                _salesViewModel.EventOpenSalesInvoiceItemDetails -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenSalesInvoiceItemDetails(SalesViewModel_EventOpenSalesInvoiceItemDetails);
                _salesViewModel.EventOpenBackOrderForm -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenBackOrderForm(SalesViewModel_EventOpenBackOrderForm);
                _salesViewModel.EventSendKeys -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtSendKeys(SalesViewModel_EventSendKeys);
                _salesViewModel.EventOpenFormsSetupForm -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenFormsSetupForm(SalesViewModel_EventOpenFormsSetupForm);
                _salesViewModel.EventOpenGoogleMapForm -= SalesViewModel_EventOpenGoogleMapForm;
                _salesViewModel.EventOpenSalesItemImport -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenSalesItemImport(SalesViewModel_EventOpenSalesItemImport);
                _salesViewModel.EventOpenSalesExcelOrderImport -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenSalesExcelOrderImport(SalesViewModel_EventOpenSalesExcelOrderImport);
                CustomerSmartSearch.KeyDown -= new KeyEventHandler(CustomerSmartSearch_KeyDown);
                _salesViewModel.EventEnableNotes -= SalesViewModel_EventEnableNotes;
                _salesViewModel.EventCloseForm -= SalesViewModel_EventCloseForm;
                _salesViewModel.EventOpenPaymentPlanForm -= _salesViewModel_EventOpenPaymentPlanForm;
                _salesViewModel.EventOpenCRMUserProcessingForm -= _salesViewModel_EventOpenCRMUserProcessingForm;
                _salesViewModel.EventUpdateProgressStatus -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenProgressStatusUpdate(SalesViewModel_EventUpdateProgressStatus);
                _salesViewModel.EvenOpenProgressStatus -= new Palladium.ViewModels.AccountsReceivable.SalesViewModel.DlgtOpenProgressStatus(SalesViewModel_EvenOpenProgressStatus);
                _salesViewModel.EventOpenAddLPO -= new SalesViewModel.DlgtEventOpenAddLPO(SalesViewModel_EventOpenAddLPO);

                base.OnClosing(e);
            }
        }

        /// <summary>
        /// For a document that is not posted, the user is asked once, at the first line with an
        /// item number, whether to discard it. No, the default button, keeps the window open.
        /// Example: lines blank, "A100", "B200" give a single prompt. DocumentSearchAndDelete runs
        /// for every close that goes ahead, posted or empty documents included.
        /// </summary>
        private bool CloseForm()
        {
            if ((Convert.ToBoolean(_salesViewModel.IsPosted) == false) && (_salesViewModel.SalesEntities != null))
            {
                foreach (Palladium.Entities.SalesEntity sales in _salesViewModel.SalesEntities)
                {
                    if (!string.IsNullOrEmpty(sales.Number))
                    {
                        // A WinForms message box with a Yes/No choice whose second button, No, is
                        // the default. Pressing Enter therefore keeps the document.
                        System.Windows.Forms.DialogResult diagResult = System.Windows.Forms.MessageBox.Show(SystemVariables.DiscardTransactionConfirmation, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button2);
                        if (diagResult == System.Windows.Forms.DialogResult.No)
                        {
                            return false;
                        }
                        else
                        {
                            break;
                        }
                    }
                }
            }
            _salesViewModel.DocumentSearchAndDelete();
            return true;
        }

        private void SalesData_KeyDown(object sender, KeyEventArgs e)
        {

        }

        /// <summary>
        /// Forwards the view model's key string to WinForms SendKeys, which uses its brace syntax
        /// such as "{ENTER}" and delivers the keys to the active window.
        /// </summary>
        private void SalesViewModel_EventSendKeys(string keys)
        {
            System.Windows.Forms.SendKeys.Send(keys);

        }

        /// <summary>
        /// Runs each time a grid editor appears. Only the description column's editor gets spell
        /// checking; every other column is left alone.
        /// </summary>
        private void SalesData_ShownEditor(object sender, EditorEventArgs e)
        {

            try
            {
                if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Description, true))
                {
                    CommonFunctions.SetupSpellChecker(SalesData.ActiveEditor);
                }
            }
            catch (Exception)
            {
                throw;
            }


        }

        /// <summary>
        /// Runs before a grid cell enters edit mode, and setting e.Cancel keeps the cell read-only
        /// for that attempt. The checks run in order and the first match returns. Most depend on
        /// the selected line, SelectedSalesItem, and on the view model's permission and conversion
        /// flags.
        /// </summary>
        private void SalesData_BeforeEdit(object sender, DevExpress.Xpf.Grid.ShowingEditorEventArgs e)
        {


            // With no customer chosen, no cell in the grid can be edited.
            if (_salesViewModel.CustName.Length == 0)
            {
                e.Cancel = true;
                return;
            }

            if ((e.Column.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.PartNumber, true) || e.Column.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Location, true)))
            {
                // On lines that already existed in the source document (LineNumber not 0), the
                // item and location are fixed while converting an order, a quote or a delivery
                // document into another document.
                if ((_salesViewModel.SelectedSalesItem.LineNumber != 0) && (_salesViewModel.IsSoToInvoice || _salesViewModel.IsLBToInvoice || _salesViewModel.IsQuoteToSo || _salesViewModel.IsQuoteToInvoice || _salesViewModel.IsConvertingDA))
                {
                    e.Cancel = true;
                    return;
                }

            }

            else if (string.IsNullOrEmpty(_salesViewModel.SelectedSalesItem.Number) || string.IsNullOrWhiteSpace(_salesViewModel.SelectedSalesItem.Number))
            {
                // A line with no item yet can only have its item number edited. This branch is
                // reached only for columns other than PartNumber and Location.
                if (e.Column.FieldName != EnumHelper.GetDescriptionAttribute(SalesFieldName.PartNumber, true))
                {
                    e.Cancel = true;
                    return;
                }

            }
            if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Location, true) || e.Column.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true))
            {
                // Quantity and location are locked on existing serialized lines while converting a
                // delivery document.
                if ((_salesViewModel.SelectedSalesItem.LineNumber != 0) && (_salesViewModel.IsConvertingDA && _salesViewModel.SelectedSalesItem.IsInventorySerial))
                {
                    e.Cancel = true;
                    return;
                }
            }
            // EDIT MODE AND CAN EDIT PRICE FOR INVENTORY ITEMS
            if (!_salesViewModel.CurrentUserIsAdmin)
                if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Price, true))
                {
                    // A non-admin may edit the price only if the line allows it or the global
                    // IsInvCanChangeSellingPrice setting does. Admins skip this check.
                    if ((!_salesViewModel.SelectedSalesItem.IsAllowChngPrice) && (!_salesViewModel.IsInvCanChangeSellingPrice))
                    {
                        e.Cancel = true;
                        return;
                    }
                }
            // CHECK USER PERMISSIONS 
            if (((e.Column.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Description, true)) && (!_salesViewModel.IsARBlockDescriptions)) ||
                ((e.Column.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Unit, true)) && (!_salesViewModel.IsARBlockUnits)) ||
                ((e.Column.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Discount, true)) && (!_salesViewModel.IsARBlockDiscounts)))
            {
                // Description, unit and discount are editable only while their IsARBlock flags are
                // true. A false flag cancels the edit.
                e.Cancel = true;
                return;
            }
            if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Tax, true))
            {
                // Tax can be edited only when IsARBlockTax is true and tax has been set up.
                if ((!_salesViewModel.IsARBlockTax) || (_salesViewModel.TaxCodes.TaxNotSetup))
                {
                    e.Cancel = true;
                    return;
                }
            }

            if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.TaxCode, true))
            {
                // Tax code additionally requires the line to already carry a tax code.
                if ((!_salesViewModel.IsARBlockTax) || (_salesViewModel.TaxCodes.TaxNotSetup) || (string.IsNullOrEmpty(_salesViewModel.SelectedSalesItem.TaxCode)))
                {
                    e.Cancel = true;
                    return;
                }
            }

            if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.SalesPerson, true))
            {
                // Example: for an admin without IsARSalesPersonChangeApproval, on an existing line
                // of a document being adjusted, the salesperson cell is cancelled. Only users who
                // are admins and have the approval flag skip this rule.
                if ((!_salesViewModel.IsARSalesPersonChangeApproval) || (!_salesViewModel.CurrentUserIsAdmin))
                {
                    if (_salesViewModel.IsAdjustingInv || _salesViewModel.IsAdjusting || _salesViewModel.IsQuoteToSo ||
                            _salesViewModel.IsSoToInvoice || _salesViewModel.IsConvertingDA || _salesViewModel.IsMultipleSOSQ ||
                            _salesViewModel.IsMultipleDA || _salesViewModel.IsSalesFreeHandQuotes)
                    {
                        if (_salesViewModel.SelectedSalesItem.LineNumber != 0)
                        {
                            e.Cancel = true;
                            return;
                        }
                    }
                }
            }

            if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Amount, true))
            {
                // The Amount column is editable only when the view model allows it.
                if (!_salesViewModel.IsAllowEditingAmount)
                {
                    e.Cancel = true;
                    return;
                }
            }

            if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginalPercentage, true))
            {
                // The margin percentage column likewise needs its own view model permission.
                if (!_salesViewModel.IsAllowEditingMarginPercentage)
                {
                    e.Cancel = true;
                    return;
                }
            }


            if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.TaxCode, true))
            {
                // A tax code cell that passed the earlier checks is not cancelled. Instead the
                // whole column is set to ReadOnly, which stays in effect for later rows as well.
                e.Column.ReadOnly = true;
                return;
            }

            // Bin Allow
            if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Bin, true))
            {
                // The bin can be edited only when bins are enabled system-wide and the line is an
                // inventory item.
                if (!SystemVariables.PL_BinAllow)
                {
                    e.Cancel = true;
                    return;
                }
                else if (_salesViewModel.SelectedSalesItem.Type != (int)Palladium.Common.Enums.ItemTypeEnum.Inventory)
                {
                    e.Cancel = true;
                    return;
                }
            }
        }


        /// <summary>
        /// Raises openSalesInvReport for any subscriber. An exception thrown by a subscriber is
        /// caught and discarded, so the window stays open.
        /// </summary>
        private void BarSplitButtonItem_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            try
            {
                openSalesInvReport?.Invoke(this, e);
            }
            catch (Exception)
            {

            }
        }


        #endregion

        #region UI Event(s)
        /// <summary>
        /// Navigates to the application's home view through the shared helper, passing this window.
        /// </summary>
        private void btnHomeClick_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            Palladium.Common.Helpers.CommonFunctions.SetToHome(this);
        }

        private void SalesGrid_CustomRowFilter(object sender, RowFilterEventArgs e)
        {
        }



        private void SalesViewModel_EventCloseForm()
        {
            Close();
        }

        /// <summary>
        /// Formats decimal cells. A line with no item number shows blank text in every decimal
        /// column. Qty and OpenQty use "#,##0.####", so 1234.5 shows as "1,234.5" and 2 as "2".
        /// Price uses "#,0.00##", so 2.5 shows as "2.50" and 1.23456 as "1.2346".
        /// </summary>
        private void SalesGrid_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {

            if ((e.Column.FieldType.Name == "Decimal") && e.Row != null)
            {
                if (string.IsNullOrEmpty(((Palladium.Entities.SalesEntity)e.Row).Number))
                {
                    e.DisplayText = string.Empty;
                }
                else
                {
                    if (e.Column.FieldName == "Qty" || e.Column.FieldName == "OpenQty")
                    {
                        // The grid's own display text is parsed back into a decimal before being
                        // reformatted, so it must be text that decimal.Parse accepts in the
                        // current culture.
                        decimal value = decimal.Parse(e.DisplayText);
                        e.DisplayText = value.ToString("#,##0.####");
                    }
                    else if (e.Column.FieldName == "Price")
                    {
                        decimal value = decimal.Parse(e.DisplayText);
                        e.DisplayText = value.ToString("#,0.00##");
                    }
                }
            }

        }

        /// <summary>
        /// Before the view model recalculates, Price, Qty and Amount are limited to the range
        /// ±922337203685477.
        /// </summary>
        private void SalesData_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {

            if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Price, true) ||
                e.Column.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true) ||
                e.Column.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Amount, true))
            {
                // Example: entering 1000000000000000 as a quantity shows the warning and returns,
                // so CellValueChanged is not called for that edit.
                if ((Convert.ToDecimal(e.Value) < -922337203685477) || (Convert.ToDecimal(e.Value) > 922337203685477))
                {
                    // Show an information message
                    System.Windows.Forms.MessageBox.Show(string.Format(ExceptionMessage.MinMaxValueValidation, Convert.ToDecimal(e.Value)), SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                    return;
                }
            }

            // Every other change, and every in-range price, quantity or amount, goes to the view
            // model's recalculation.
            _salesViewModel.CellValueChanged();


        }

        /// <summary>
        /// Shows the journal entry report the view model prepared in _arJEReports. Its Period value
        /// becomes the viewer title, and the document is loaded into the viewer model before the
        /// window is built around it.
        /// </summary>
        private void SalesViewModel_EventOpenActiveReportViewer()
        {

            ActiveReportViewerViewModel activeReportViewerViewModel = new ActiveReportViewerViewModel();
            activeReportViewerViewModel.ActiveReportViewerTitle = _salesViewModel._arJEReports.Period.Value;
            activeReportViewerViewModel.ReportFilterName = "JEReport";
            activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_salesViewModel._arJEReports);
            activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
            Palladium.Views.ReportViewer.ActiveReportViewer ActiveReportViewer = new ReportViewer.ActiveReportViewer(_salesViewModel._arJEReports.Document, false, activeReportViewerViewModel, _salesViewModel);
            ActiveReportViewer.ShowDialog();


        }

        /// <summary>
        /// The viewer opens on the view model's report. For a revision, the earlier document in
        /// arOrigIn is loaded into the same viewer before it is shown.
        /// </summary>
        private void SalesViewModel_EventOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel, bool isRevision)
        {
            activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;

            Palladium.Views.ReportViewer.ActiveReportViewer ActiveReportViewer = new ReportViewer.ActiveReportViewer(_salesViewModel.report, false, activeReportViewerViewModel, _salesViewModel);
            if (isRevision)
            {
                ActiveReportViewer.LoadReport(_salesViewModel.arOrigIn.Document, false, activeReportViewerViewModel, _salesViewModel);
            }
            ActiveReportViewer.ShowDialog();


        }

        /// <summary>
        /// Bin picker. Anything but an explicit true result returns false.
        /// </summary>
        private bool SalesViewModel_EventOpenInvLocBinPickForm(InvLocBinPickerViewModel invLocBinPickerViewModel)
        {
            InvLocBinPicker window = new InvLocBinPicker(invLocBinPickerViewModel);
            if (Convert.ToBoolean(window.ShowDialog()) != true)
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Read-only view of a sales invoice for the supplied view model.
        /// </summary>
        private void SalesViewModel_EventOpenSalesViewForm(SalesInvoiceViewViewModel salesInvoiceViewViewModel)
        {
            SalesInvoiceView window = new SalesInvoiceView(salesInvoiceViewViewModel);
            window.ShowDialog();
        }

        /// <summary>
        /// Row validation is handed entirely to the view model. The grid event arguments are not
        /// used.
        /// </summary>
        private void SalesData_ValidateRow(object sender, GridRowValidationEventArgs e)
        {
            _salesViewModel.ValidateRow();
        }

        /// <summary>
        /// Handles Enter and Tab in the item and quantity cells, and Ctrl+Shift+B, before the grid
        /// acts on them. Nothing happens unless the view model allows grid editing.
        /// </summary>
        private void SalesGrid_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            if (_salesViewModel.IsAllowEditingGridCol)
            {
                if (SalesData.FocusedColumn != null)
                {
                    #region Item(s) Column

                    try
                    {
                        // executeFrom starts at 0 and is later set to the last row index or to the
                        // row after the selected one, depending on the branch.
                        int? executeFrom = 0;
                        int? currentRow = SalesData.FocusedRowHandle;
                        if (SalesData.FocusedColumn.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.PartNumber, true))
                        {
                            #region Item No. Column Segment

                            if (e.Key == Key.Return || e.Key == Key.Tab)
                            {
                                // The picker opens only when the editor is missing or empty and
                                // the line has no item yet. Enter or Tab on a blank item cell
                                // therefore opens the picker instead of leaving the cell.
                                if (((GridControl)sender).CurrentColumn.View.ActiveEditor == null || ((GridControl)sender).CurrentColumn.View.ActiveEditor.EditValue == null || ((GridControl)sender).CurrentColumn.View.ActiveEditor.EditValue.ToString().Length == 0)
                                {

                                    if (_salesViewModel.SelectedSalesItem.Number.Length == 0)
                                    {
                                        // Open picker

                                        _salesViewModel.IsGridEntered = true;
                                        // Marking the key as handled stops the grid from moving to
                                        // the next cell. The picker then fills the focused row.
                                        e.Handled = true;
                                        executeFrom = _salesViewModel.SalesEntities.Count - 1;
                                        _salesViewModel.PickInventoryItem(SalesData.FocusedRowHandle, EnumHelper.GetDescriptionAttribute(SalesFieldName.PartNumber, true), "");
                                        _salesViewModel.IsGridEntered = false;
                                    }
                                }

                                // Once the line has an item, from typing or from the picker, Enter
                                // hands the row to GridAfterEdit for the item column. currentRow
                                // was captured before any picker ran.
                                if (_salesViewModel.SelectedSalesItem.Number.Length != 0)
                                {
                                    if (e.Key == Key.Return)
                                    {
                                        _salesViewModel.GridAfterEdit((SalesData.FocusedColumn.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.PartNumber, true)) ? EnumHelper.GetDescriptionAttribute(SalesFieldName.PartNumber, true) : EnumHelper.GetDescriptionAttribute(SalesFieldName.Description, true), (int)currentRow);
                                    }
                                }
                            }
                            else if (_salesViewModel.SelectedSalesItem != null && !_salesViewModel.AllowSerialLotRowChange(SalesData.FocusedRowHandle))
                            {
                                // Any other key in the item cell is swallowed when the view model
                                // does not allow the serial or lot line to change.
                                e.Handled = true;
                            }

                            #endregion
                        }
                        else if (SalesData.FocusedColumn.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true) && _salesViewModel.ReferenceProcessDocsSales == ProcessingEnum.Normal)
                        {
                            #region Qty Column Segment

                            if (e.Key == Key.Return || e.Key == Key.Tab)
                            {
                                // Normal quantity entry. The stored cell value is compared with
                                // the editor text. Example: cell 5 with editor "5" runs
                                // GridAfterEdit; editor "7" only marks an Enter, leaving the grid
                                // to commit the new value.
                                string currentCellValue = ((GridControl)sender).CurrentCellValue.ToString();

                                string activeEditorValue = string.Empty;
                                if (((GridControl)sender).CurrentColumn.View.ActiveEditor != null)
                                {
                                    activeEditorValue = ((GridControl)sender).CurrentColumn.View.ActiveEditor.EditValue.ToString();
                                }


                                if ((currentCellValue == activeEditorValue) || (activeEditorValue == string.Empty))
                                {

                                    if (e.Key == Key.Return)
                                    {
                                        _salesViewModel.IsGridEntered = true;
                                    }
                                    _salesViewModel.GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true), SalesData.FocusedRowHandle);
                                }
                                else
                                {
                                    if (e.Key == Key.Return)
                                    {
                                        _salesViewModel.IsGridEntered = true;
                                    }
                                }
                            }
                            #endregion

                        }
                        else if (SalesData.FocusedColumn.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true) && _salesViewModel.ReferenceProcessDocsSales == ProcessingEnum.AutoLoadInventoryUpsell)
                        {
                            #region Qty Column Segment

                            // Quantity entry in the mode that opens upsells automatically. The
                            // same cell-versus-editor comparison is used, and the committed
                            // quantity then triggers the upsell lookup.
                            if (e.Key == Key.Return || e.Key == Key.Tab)
                            {
                                string currentCellValue = ((GridControl)sender).CurrentCellValue.ToString();

                                string activeEditorValue = string.Empty;
                                if (((GridControl)sender).CurrentColumn.View.ActiveEditor != null)
                                {
                                    activeEditorValue = ((GridControl)sender).CurrentColumn.View.ActiveEditor.EditValue.ToString();
                                }

                                if ((currentCellValue == activeEditorValue) || (activeEditorValue == string.Empty))
                                {
                                    bool ifHasUpsell = false;
                                    // Looks up upsells for the focused line's item. The view model
                                    // sets UpsellCount, which the next check reads.
                                    _salesViewModel.GetPartItemUpsell(_salesViewModel.SalesEntities.ElementAt(SalesData.FocusedRowHandle).Number);

                                    if (_salesViewModel.UpsellCount > 0)
                                    {
                                        ifHasUpsell = true;
                                    }
                                    // Upsells are offered only once per line. IsUpsellItemLaunched
                                    // is read before and after GridAfterEdit.
                                    if (ifHasUpsell && !_salesViewModel.SalesEntities.ElementAt(SalesData.FocusedRowHandle).IsUpsellItemLaunched)
                                    {
                                        if (SalesData.FocusedColumn.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true))
                                        {
                                            executeFrom = _salesViewModel.SalesEntities.Count - 1;
                                            _salesViewModel.GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true), SalesData.FocusedRowHandle);
                                            // Focus moves to the quantity cell of the last line,
                                            // so the later FocusedRowHandle reads refer to that
                                            // line.
                                            SalesViewModel_EventFocussedGridCell(System.Convert.ToInt32(executeFrom), EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true));

                                            if (_salesViewModel.SalesEntities.ElementAt(SalesData.FocusedRowHandle).IsUpsellItemLaunched)
                                            {
                                                _salesViewModel.IsGridEntered = true;
                                                e.Handled = true;
                                                // If the upsell window was opened, focus moves to
                                                // the item cell of the row after the last one, and
                                                // the picker is started from executeFrom.
                                                SalesViewModel_EventFocussedGridCell(System.Convert.ToInt32(executeFrom + 1), EnumHelper.GetDescriptionAttribute(SalesFieldName.PartNumber, true));
                                                _salesViewModel.PickInventoryItem(System.Convert.ToInt32(executeFrom), EnumHelper.GetDescriptionAttribute(SalesFieldName.PartNumber, true), "");
                                            }

                                        }

                                    }
                                    else
                                    {
                                        // With no upsells, or with upsells already shown,
                                        // Enter/Tab on quantity moves to the next line's item cell
                                        // and opens the inventory picker there.
                                        _salesViewModel.IsGridEntered = true;
                                        _salesViewModel.IsGridInvExists = true;
                                        e.Handled = true;
                                        long newRows = 0;
                                        if (_salesViewModel.SelectedRowIndex == _salesViewModel.SalesEntities.Count - 1)
                                        {
                                            // On the last row a new line is added first. The item
                                            // cell of the new last row is then focused.
                                            _salesViewModel.ValidateGridAddNewIfNeeded(false, false, false, false);
                                            newRows = _salesViewModel.SalesEntities.Count - 1;
                                            SalesViewModel_EventFocussedGridCell(System.Convert.ToInt32(newRows), EnumHelper.GetDescriptionAttribute(SalesFieldName.PartNumber, true));

                                        }
                                        else
                                        {
                                            // On any other row, focus moves to the item cell of
                                            // the following row.
                                            executeFrom = _salesViewModel.SelectedRowIndex + 1;

                                            SalesViewModel_EventFocussedGridCell(System.Convert.ToInt32(executeFrom), EnumHelper.GetDescriptionAttribute(SalesFieldName.PartNumber, true));
                                        }

                                        _salesViewModel.PickInventoryItem(System.Convert.ToInt32(executeFrom), EnumHelper.GetDescriptionAttribute(SalesFieldName.PartNumber, true), "");
                                        _salesViewModel.IsGridEntered = false;
                                    }
                                }
                                else
                                {
                                    if (e.Key == Key.Return)
                                    {
                                        _salesViewModel.IsGridEntered = true;
                                    }
                                    else if (e.Key == Key.Tab)
                                    {
                                        // When the editor holds an uncommitted value, Tab is
                                        // turned into an Enter keystroke so the value commits
                                        // through the Enter path.
                                        System.Windows.Forms.SendKeys.Send("{ENTER}");
                                    }
                                }

                            }
                            #endregion

                        }
                    }
                    catch (Exception ex)
                    {
                        // Errors from the navigation logic are shown in a dialog without ending
                        // the application, and the key is left as already handled or not.
                        ErrorDialog.ShowDialog(ex, false);
                    }

                    #endregion
                }

                // Ctrl+Shift+B opens buyout cost. This is checked even with no focused column, but
                // only while grid editing is allowed.
                if (e.Key == Key.B)
                {
                    if ((Keyboard.Modifiers & ModifierKeys.Control) == ModifierKeys.Control)
                    {
                        if ((Keyboard.Modifiers & ModifierKeys.Shift) == ModifierKeys.Shift)
                        {
                            _salesViewModel.BuyoutCost();
                        }
                    }
                }
            }
        }
        #endregion

        /// <summary>
        /// Only one progress window is open at a time. A new one is created if none exists or the
        /// previous one is hidden, kept on top, and shown modelessly so work can continue behind
        /// it.
        /// </summary>
        private void SalesViewModel_EvenOpenProgressStatus()
        {
            if (_progressDialog == null || !_progressDialog.IsVisible)
            {
                _progressDialog = new ProgressDialog();
                _progressDialog.Topmost = true;
                _progressDialog.Show();
            }
        }

        /// <summary>
        /// Non-empty text updates the status line, while null or empty text closes the window. Both
        /// calls act on _progressDialog as created by the open event.
        /// </summary>
        private void SalesViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            if (!string.IsNullOrEmpty(progressDialog))
            {
                _progressDialog.SetStaus(progressDialog);
            }
            else
            {
                _progressDialog.Close();
            }
        }

        private void _salesViewModel_EventOpenCRMUserProcessingForm(string customerName)
        {
            try
            {
                // Any transaction type not listed below keeps QUOTE as its CRM type.
                Palladium.Common.Enums.ARSalesTypeCRM type = ARSalesTypeCRM.QUOTE;

                switch (_salesViewModel._transactionType)
                {
                    case ARSalesType.SalesQuote:
                        type = ARSalesTypeCRM.QUOTE;
                        break;
                    case ARSalesType.SalesOrder:
                        type = ARSalesTypeCRM.SALESORDER;
                        break;
                    case ARSalesType.DeliverySchedule:
                        type = ARSalesTypeCRM.BACKORDER;
                        break;
                    case ARSalesType.SalesInvoice:
                        // Invoices and credit memos map to their workshop CRM types when the
                        // document is a workshop document.
                        type = _salesViewModel.IsWorkshop ? ARSalesTypeCRM.WORKSHOPINVOICE : ARSalesTypeCRM.SALESINVOICE;
                        break;
                    case ARSalesType.SalesCreditMemo:
                        type = _salesViewModel.IsWorkshop ? ARSalesTypeCRM.WORKSHOPCREDITMEMO : ARSalesTypeCRM.CREDITMEMO;
                        break;
                    default:
                        break;
                }

                Palladium.ViewModels.CRM.CRMActivityViewModel cRMActivityViewModel = new Palladium.ViewModels.CRM.CRMActivityViewModel();
                cRMActivityViewModel.SelectedTaskStatus = ActionStatusEnums.New_.ToString();
                cRMActivityViewModel.SelectedTab = 2;
                cRMActivityViewModel.IsFromSalesDoc = true;
                cRMActivityViewModel.SelectedTransactionType = Common.Enums.EnumHelper.GetDescriptionAttribute(type, true);
                cRMActivityViewModel.CustomerName = customerName;
                cRMActivityViewModel.TransactionNumber = _salesViewModel.DocNumber;
                cRMActivityViewModel.LinkCount = _salesViewModel.CRMCount;
                // With no linked CRM records, the dashboard opens unfiltered: the customer is
                // "<<ALL>>" when blank, and the document is "<<ALL>>". With links, it filters to
                // this document, and a blank customer shows "-".
                if (_salesViewModel.CRMCount == 0)
                {
                    cRMActivityViewModel.SelectedCustomerDash = string.IsNullOrWhiteSpace(customerName) ? "<<ALL>>" : customerName;
                }
                else
                {
                    cRMActivityViewModel.SelectedCustomerDash = string.IsNullOrWhiteSpace(customerName) ? "-" : customerName;
                }
                cRMActivityViewModel.SelectedDocumentNumberDash = _salesViewModel.CRMCount == 0 ? "<<ALL>>" : _salesViewModel.DocNumber;

                // The dashboard is modal. Any error in building or showing it appears in an error
                // dialog instead of propagating.
                CRMDashboard cRMDashboard = new CRMDashboard(cRMActivityViewModel);
                cRMDashboard.ShowDialog();

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// The discount is recalculated when the spin editor loses focus, not on each keystroke.
        /// </summary>
        private void SpinEdit_LostFocus(object sender, RoutedEventArgs e)
        {
            _salesViewModel.DiscountPercentageChanged();
        }

        /// <summary>
        /// Enter is marked handled and moves focus to the next control, the same way Tab does.
        /// Other keys reach the spin editor normally.
        /// </summary>
        private void SpinEdit_KeyDown(object sender, KeyEventArgs e)
        {

            UIElement ui = e.OriginalSource as UIElement;
            if (e.Key == Key.Return)
            {
                e.Handled = true;
                ui.MoveFocus(new TraversalRequest(FocusNavigationDirection.Next));
            }
        }

        /// <summary>
        /// Setting Owner keeps the dialog tied to this window. A null result is reported as false,
        /// and any other result is passed through.
        /// </summary>
        private bool SalesViewModel_EventOpenAddLPO(Palladium.ViewModels.ViewModels.PointOfSale.POSAddLPOViewModel posAddLPOViewModel)
        {
            var result = new Palladium.Common.AddLPO(posAddLPOViewModel) { Owner = this }.ShowDialog();

            if (!result.HasValue)
                return false;

            return (bool)result;
        }
    }
}
