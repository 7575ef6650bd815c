/*
 * A WPF window for sales invoice entry that also opens every dialog its view model asks for. The
 * view model raises request events, and the handlers here build the matching window and show it,
 * mostly as a modal dialog. They then either return a bool taken from the dialog result or copy
 * the chosen values back into view-model properties or grid rows. The constructor subscribes the
 * handlers after InitializeComponent and sets the view model as DataContext, and OnClosing removes
 * subscriptions before the base close logic runs. Grid handlers move focus and report the focused
 * cell back, because the view model works only with row indices and field names, never with the
 * DevExpress grid itself. Row indices received from the view model are used with ElementAt on
 * SalesEntities, so they must be positions inside that collection.
 */
using System;
using System.Linq;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

using DevExpress.XtraRichEdit;
using DevExpress.Xpf.RichEdit;

using Palladium.ViewModels.AccountsReceivable;

using Palladium.Common;
using Palladium.Common.Shared;

using Palladium.Common.Helpers;
using Palladium.Common.Enums;
using NorreLio.Palladium.Common.Tax;

using Palladium.ViewModels;
using Palladium.ViewModels.ControlPanel;
using System.Collections.Generic;
using Palladium.Entities;

using Palladium.Entities.AccountsReceivable;
using Palladium.Reports;


using Palladium.Common.Services;

using Helpers = Palladium.Common.Helpers;
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.Ribbon;
using DevExpress.Xpf.Docking;
using DevExpress.Xpf.Docking.VisualElements;
using System.Collections.ObjectModel;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for SalesInvoiceView.xaml
    /// </summary>
    public partial class SalesInvoiceView : ViewBase
    {
        /// <summary>
        /// The view model handed to the constructor, which is also the DataContext. Every handler
        /// reads from it or writes results back into it, so it must be set before any event can
        /// fire.
        /// </summary>
        private SalesInvoiceViewViewModel _salesInvoiceViewViewModel;
        /// <summary>
        /// Read only by CloseChildForm, which calls CloseForm on it when it is not null.
        /// </summary>
        private Palladium.ViewModels.AccountsReceivable.SalesREBulkViewModel _salesREBulkViewModel;
        private SalesREBulk _salesREBulk;

        #region "Windows Controls"

        /// <summary>
        /// Raised from the ribbon split button with this window as sender. If nothing is
        /// subscribed, invoking it throws a NullReferenceException, and the empty catch in that
        /// click handler discards it, so the click then has no effect.
        /// </summary>
        public event EventHandler openSalesInvReport;

        #endregion

        #region "Constructor"

        /// <summary>
        /// The view model must not be null, because its events are subscribed straight away. It
        /// stays subscribed until OnClosing runs.
        /// </summary>
        public SalesInvoiceView(SalesInvoiceViewViewModel salesViewModel)
        {
            // Must run first: CustomerSmartSearch, txtNotes and SalesGrid are created by the XAML
            // here, and the subscriptions and filters below use them.
            InitializeComponent();

            #region "intialize model"
            _salesInvoiceViewViewModel = salesViewModel;

            // Makes the XAML bindings resolve against the view model. The events hooked below
            // handle the requests that bindings cannot express.
            DataContext = _salesInvoiceViewViewModel;

            // Each line links one view-model request event to its handler. For events whose
            // handler returns bool, the view model gets that return value as the answer, usually
            // whether the dialog was confirmed. Each event added here should also be removed in
            // OnClosing.
            _salesInvoiceViewViewModel.EventOpenCustomerPickerForm += SalesViewModel_EventOpenCustomerPickerForm;
            _salesInvoiceViewViewModel.EventGridLastrowFocus += _salesViewModel_EventGridLastrowFocus;
            _salesInvoiceViewViewModel.EventOpenSalesDocPickerForm += SalesViewModel_EventOpenSalesDocPickerForm;
            _salesInvoiceViewViewModel.EventOpenSalesDocumentPickerForm += SalesViewModel_EventOpenSalesDocumentPickerForm;
            _salesInvoiceViewViewModel.EventOpenSalesDocInfoForm += SalesViewModel_EventOpenSalesDocInfoForm;
            _salesInvoiceViewViewModel.EventOpenInventoryPickerForm += SalesViewModel_EventOpenInventoryPickerForm;
            _salesInvoiceViewViewModel.EventFocussedGridCell += SalesViewModel_EventFocussedGridCell;
            _salesInvoiceViewViewModel.EventGetIndexOfCell += SalesViewModel_EventGetIndexOfCell;
            _salesInvoiceViewViewModel.EventOpenInventoryLocationPicker += SalesViewModel_EventOpenInventoryLocationPicker;
            _salesInvoiceViewViewModel.EventOpenExtendedDescription += SalesViewModel_EventOpenExtendedDescription;
            _salesInvoiceViewViewModel.EventOpenSerialNumbers += _SalesViewModel_EventOpenSerialNumbers;
            _salesInvoiceViewViewModel.EventOpenSalesPrice += _SalesViewModel_EventOpenSalesPrice;
            _salesInvoiceViewViewModel.EventOpenTaxCodePicker += SalesViewModel_EventOpenTaxCodePicker;
            _salesInvoiceViewViewModel.EventOpenAccountBalance += SalesViewModel_EventOpenAccountBalance;
            _salesInvoiceViewViewModel.EventOpenOrders += SalesViewModel_EventOpenOrders;
            _salesInvoiceViewViewModel.EventOpenQuotes += SalesViewModel_EventOpenQuotes;
            _salesInvoiceViewViewModel.EventOpenAvailableCredit += SalesViewModel_EventOpenAvailableCredit;
            _salesInvoiceViewViewModel.EventOpenTaxLinePicker += SalesViewModel_EventOpenTaxLinePicker;
            _salesInvoiceViewViewModel.EventOpenAuthorization += SalesViewModel_EventOpenAuthorization;
            _salesInvoiceViewViewModel.EventOpenBuyoutCostForm += SalesViewModel_EventOpenBuyoutCostForm;
            _salesInvoiceViewViewModel.EventOpenDeliveryCostForm += SalesViewModel_EventOpenDeliveryCostForm;
            _salesInvoiceViewViewModel.EventOpenInvItemContainers += SalesViewModel_EventOpenInvItemContainers;
            _salesInvoiceViewViewModel.EventOpenDocumentRefChangeForm += SalesViewModel_EventOpenDocumentRefChangeForm;
            _salesInvoiceViewViewModel.EventOpenProjectAllocationForm += SalesViewModel_EventOpenProjectAllocationForm;
            _salesInvoiceViewViewModel.EventOpenPurchasesCopySO += SalesViewModel_EventOpenPurchasesCopySO;
            _salesInvoiceViewViewModel.EventOpenInventoryUpsellForm += SalesViewModel_EventOpenInventoryUpsellForm;
            _salesInvoiceViewViewModel.EventOpenOptDocLines += SalesViewModel_EventOpenOptDocLines;
            _salesInvoiceViewViewModel.EventOpenSalesREPickerForm += SalesViewModel_EventOpenSalesREPickerForm;
            _salesInvoiceViewViewModel.EventOpenCentersAllocations += SalesViewModel_EventOpenCentersAllocations;
            _salesInvoiceViewViewModel.EventOpenCentersAllocMenu += SalesViewModel_EventOpenCentersAllocMenu;
            _salesInvoiceViewViewModel.EventOpenSalesOrderReasonCodeForm += SalesViewModel_EventOpenSalesOrderReasonCodeForm;
            _salesInvoiceViewViewModel.EventOpenSalesReserveUseForm += SalesViewModel_EventOpenSalesReserveUseForm;
            _salesInvoiceViewViewModel.EventOpenSalesReserveForm += SalesViewModel_EventOpenSalesReserveForm;
            _salesInvoiceViewViewModel.EventOpenItemWeightForm += _salesViewModel_EventOpenItemWeightForm;
            _salesInvoiceViewViewModel.EventOpenSalesREBulkForm += SalesViewModel_EventOpenSalesRecurringBulkForm;
            _salesInvoiceViewViewModel.EventOpenAccountPickerForm += SalesViewModel_EventOpenAccountPickerForm;
            _salesInvoiceViewViewModel.EventOpenSplitPaymentForm += SalesViewModel_EventOpenSplitPaymentForm;
            _salesInvoiceViewViewModel.EventOpenPickTicketsForm += SalesViewModel_EventOpenPickTicketsForm;
            _salesInvoiceViewViewModel.EventOpenMandatoryFieldsForm += SalesViewModel_EventOpenMandatoryFieldsForm;
            _salesInvoiceViewViewModel.EventOpenSalesDimensionsForm += SalesViewModel_EventOpenSalesDimensionsForm;
            _salesInvoiceViewViewModel.EventOpenInvJournalCodes += SalesViewModel_EventOpenInvJournalCodes;
            _salesInvoiceViewViewModel.EventOpenPriceCheck += SalesViewModel_EventOpenPriceCheck;
            _salesInvoiceViewViewModel.EventOpenImagesForm += SalesViewModel_EventOpenImagesForm;
            _salesInvoiceViewViewModel.EventOpenUserEnteredForm += SalesViewModel_EventOpenUserEnteredForm;
            _salesInvoiceViewViewModel.EventOpenFileBrowserForm += SalesViewModel_EventOpenFileBrowserForm;
            _salesInvoiceViewViewModel.EventOpenSalesInvoiceItemDetails += SalesViewModel_EventOpenSalesInvoiceItemDetails;
            _salesInvoiceViewViewModel.EventOpenBackOrderForm += SalesViewModel_EventOpenBackOrderForm;
            _salesInvoiceViewViewModel.EventSendKeys += SalesViewModel_EventSendKeys;
            _salesInvoiceViewViewModel.EventOpenFormsSetupForm += SalesViewModel_EventOpenFormsSetupForm;
            _salesInvoiceViewViewModel.EventOpenGoogleMapForm += SalesViewModel_EventOpenGoogleMapForm;
            _salesInvoiceViewViewModel.EventOpenSalesItemImport += SalesViewModel_EventOpenSalesItemImport;
            // This is a control event, not a view-model event. It handles typing a customer name
            // and pressing Enter.
            CustomerSmartSearch.KeyDown += CustomerSmartSearch_KeyDown;
            _salesInvoiceViewViewModel.EventEnableNotes += SalesViewModel_EventEnableNotes;
            _salesInvoiceViewViewModel.EventOpenImportForm += SalesViewModel_EventOpenImportForm;
            _salesInvoiceViewViewModel.EventOpenInventoryUpsellsForm += SalesViewModel_EventOpenInventoryUpsellsForm;
            _salesInvoiceViewViewModel.EventHideSalesGridRow += _salesViewModel_EventHideSalesGridRow;
            _salesInvoiceViewViewModel.EventCloseForm += SalesViewModel_EventCloseForm;
            _salesInvoiceViewViewModel.EventOpenCashBankForm += SalesViewModel_EventOpenCashBankForm;
            _salesInvoiceViewViewModel.EventOpenPaymentPlanForm += _salesViewModel_EventOpenPaymentPlanForm;

            // Attaches the shared spell checker to the notes editor.
            CommonFunctions.SetupSpellChecker(txtNotes);
            #endregion

            #region "sales grid datacontrol filter"

            // Rows whose IsVisible property is false are filtered out of the grid. FixedFilter is
            // applied together with FilterCriteria, so it stays in force even when the user edits
            // or clears the normal filter.
            SalesGrid.FilterCriteria = DevExpress.Data.Filtering.CriteriaOperator.Parse("IsVisible = true");
            SalesGrid.FixedFilter = DevExpress.Data.Filtering.CriteriaOperator.Parse("IsVisible = true");

            #endregion
        }

        #endregion

        #region "Crud Event Methods"

        /// <summary>
        /// RefreshData makes the grid re-evaluate its rows, so the IsVisible filter set in the
        /// constructor is applied again after a line's visibility changes.
        /// </summary>
        private void _salesViewModel_EventHideSalesGridRow()
        {
            SalesGrid.RefreshData();
        }

        /// <summary>
        /// Shows the upsell items dialog over the passed view model. The result is true only for a
        /// confirmed dialog; a false or null dialog result gives false. Most bool handlers below
        /// follow this same pattern.
        /// </summary>
        private bool SalesViewModel_EventOpenInventoryUpsellsForm(Palladium.ViewModels.InvUpsellItemsViewModel invUpsellItemsViewModel)
        {
            InvUpsellItems invUpsellItems = new InvUpsellItems(invUpsellItemsViewModel);

            if (invUpsellItems.ShowDialog() == true)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// The back order window works on the passed view model, so whatever the user changes there
        /// is visible to the caller through that object, whatever the result.
        /// </summary>
        private bool SalesViewModel_EventOpenBackOrderForm(ViewModels.AccountsReceivable.BackOrdersViewModel backOrdersViewModel)
        {
            BackOrders backOrders = new BackOrders(backOrdersViewModel);

            if (backOrders.ShowDialog() == true)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// Reacts only to Enter with non-empty text. CustNameTemp is set before
        /// FromNewSalesMethod(true) runs, so that call already sees the typed name. Other keys, or
        /// Enter on an empty box, do nothing.
        /// </summary>
        private void CustomerSmartSearch_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Enter && !string.IsNullOrEmpty(this.CustomerSmartSearch.Text))
            {
                _salesInvoiceViewViewModel.CustNameTemp = this.CustomerSmartSearch.Text;
                _salesInvoiceViewViewModel.FromNewSalesMethod(true);
            }
        }

        /// <summary>
        /// The flag is assigned directly to IsReadOnly: passing true makes the notes box read-only,
        /// and false makes it editable.
        /// </summary>
        private void SalesViewModel_EventEnableNotes(bool isEnable)
        {
            txtNotes.IsReadOnly = isEnable;
        }

        /// <summary>
        /// With CustName "C1" and ShipDescription "C1 Line2", the location passed is " Line2".
        /// Replace removes every occurrence of the name, not just the leading one, and leaves the
        /// surrounding spaces as they are.
        /// </summary>
        private void SalesViewModel_EventOpenGoogleMapForm()
        {
            GoogleMaps pam = new GoogleMaps();
            // The customer name is removed from the ship description, so the map gets only the
            // address part. If CustName is empty, the ship description is used as it is.
            pam.SetLocation(string.IsNullOrEmpty(_salesInvoiceViewViewModel.CustName) ? _salesInvoiceViewViewModel.ShipDescription : _salesInvoiceViewViewModel.ShipDescription.Replace(_salesInvoiceViewViewModel.CustName, ""));
            // Show rather than ShowDialog, so the map window is modeless and the invoice stays
            // usable while it is open.
            pam.Show();
        }

        /// <summary>
        /// The setup window is shown only if its IsWindowClosed flag is still false right after
        /// construction. Otherwise it is discarded without being displayed.
        /// </summary>
        private void SalesViewModel_EventOpenFormsSetupForm()
        {
            ControlPanel.FormsSetup pam = new ControlPanel.FormsSetup();
            if (!pam.IsWindowClosed)
            {
                pam.ShowDialog();
            }
        }

        /// <summary>
        /// Moves the grid's focused row to its last row and returns true in every case, so the view
        /// model can rely on a positive answer.
        /// </summary>
        private bool _salesViewModel_EventGridLastrowFocus()
        {
            this.SalesGrid.View.MoveLastRow();
            return true;
        }

        /// <summary>
        /// Reads DialogResult after ShowDialog returns; the outcome is the same as comparing
        /// ShowDialog's return value with true.
        /// </summary>
        private bool SalesViewModel_EventOpenMandatoryFieldsForm(List<MandatoryFieldsDetail> mandatoryFieldsDetailList)
        {
            MandatoryFields mandatoryFields = new MandatoryFields(mandatoryFieldsDetailList);
            mandatoryFields.ShowDialog();

            if (mandatoryFields.DialogResult == true)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// The split payment window edits the passed view model. The caller only gets back whether
        /// it was confirmed.
        /// </summary>
        private bool SalesViewModel_EventOpenSplitPaymentForm(SplitPaymentsViewModel splitPaymentsViewModel)
        {
            SplitPayments empPicker = new SplitPayments(splitPaymentsViewModel);

            if (empPicker.ShowDialog() == true)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// Modal and without a result; any changes reach the caller only through the list object
        /// that was passed in.
        /// </summary>
        private void _salesViewModel_EventOpenItemWeightForm(List<ItemWeightListEntity> itemWeightList)
        {
            ItemWeight itemWeight = new ItemWeight(itemWeightList);
            itemWeight.ShowDialog();
        }

        /// <summary>
        /// Same confirmed-or-not pattern for the cost centre allocation menu.
        /// </summary>
        private bool SalesViewModel_EventOpenCentersAllocMenu(CentersAllocMenuViewModel centersAllocMenuViewModel)
        {
            CentersAllocMenu empPicker = new CentersAllocMenu(centersAllocMenuViewModel);

            if (empPicker.ShowDialog() == true)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// The allocation window edits the passed view model, and its dialog result is ignored.
        /// </summary>
        private void SalesViewModel_EventOpenCentersAllocations(CentersAllocationsViewModel centersAllocationsViewModel)
        {
            CentersAllocations cntForm = new CentersAllocations(centersAllocationsViewModel);

            cntForm.ShowDialog();
        }

        /// <summary>
        /// Creates a fresh view model filled from the invoice view model's InventoryUpsellList, so
        /// the picker shows the upsell list currently held by the invoice.
        /// </summary>
        private bool SalesViewModel_EventOpenInventoryUpsellForm()
        {
            InventoryUpsellViewModel inventoryUpsellViewModel = new InventoryUpsellViewModel();
            inventoryUpsellViewModel.InventoryUpsellList = _salesInvoiceViewViewModel.InventoryUpsellList;

            InventoryUpsell invForm = new InventoryUpsell(inventoryUpsellViewModel);

            if (invForm.ShowDialog() == true)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// This is async void, so a caller cannot wait for LoadTheForm(0) to finish. An exception
        /// from it is raised on the UI synchronization context instead of being returned.
        /// </summary>
        private async void LoadFunction()
        {
            await _salesInvoiceViewViewModel.LoadTheForm(0);
        }

        /// <summary>
        /// The allocation window is built for the current DocNumber and the requested allocation
        /// type; its dialog result is ignored.
        /// </summary>
        private void SalesViewModel_EventOpenProjectAllocationForm(ProjectAllocationType allocationtype)
        {
            Palladium.Common.ProjectsAllocations prj = new ProjectsAllocations(new ViewModels.ProjectsAllocationsViewModel(_salesInvoiceViewViewModel.DocNumber, allocationtype));
            prj.ShowDialog();
        }

        /// <summary>
        /// Returns whether the document reference change dialog was confirmed. Its edits live in
        /// the passed view model.
        /// </summary>
        private bool SalesViewModel_EventOpenDocumentRefChangeForm(ViewModels.DocumentReferenceChangeViewModel documentReferenceChangeViewModel)
        {
            DocumentReferenceChange drc = new DocumentReferenceChange(documentReferenceChangeViewModel);

            if (drc.ShowDialog() == true)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// Returns whether the delivery cost dialog was confirmed, using the same pattern as the
        /// other bool handlers.
        /// </summary>
        private bool SalesViewModel_EventOpenDeliveryCostForm(Palladium.ViewModels.AccountsReceivable.DeliveryCostsViewModel deliveryCostsViewModel)
        {
            DeliveryCosts deliveryCosts = new DeliveryCosts(deliveryCostsViewModel);

            if (deliveryCosts.ShowDialog() == true)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// Opens the buyout cost window over the invoice's BuyoutCostList instead of a passed view
        /// model, and returns whether it was confirmed.
        /// </summary>
        private bool SalesViewModel_EventOpenBuyoutCostForm()
        {
            BuyoutCost alloc = new BuyoutCost(_salesInvoiceViewViewModel.BuyoutCostList, "");

            if (alloc.ShowDialog() == true)
            {
                return true;
            }

            return false;
        }

        private void SalesViewModel_EventOpenSalesRecurringBulkForm()
        {
        }

        /// <summary>
        /// The window width comes from the picker view model's WindowWidth before the dialog is
        /// shown.
        /// </summary>
        private bool SalesViewModel_EventOpenSalesDocPickerForm(ViewModels.SalesDocPickerViewModel salesDocPickerViewModel)
        {
            SalesDocPicker cp = new SalesDocPicker(salesDocPickerViewModel);
            cp.Width = salesDocPickerViewModel.WindowWidth;
            var checkPicker = cp.ShowDialog();

            // The start and end dates are copied back whatever the dialog outcome, so the range
            // the user last set is kept in the view model even after a cancel.
            _salesInvoiceViewViewModel.PickerStartDate = salesDocPickerViewModel.StartDate;
            _salesInvoiceViewViewModel.PickerEndDate = salesDocPickerViewModel.EndDate;

            // The picked document number and the checked document list are copied only when the
            // dialog is confirmed. After a cancel the view model keeps its earlier values.
            if (checkPicker == true)
            {
                _salesInvoiceViewViewModel.PickedDocumentNumber = salesDocPickerViewModel.PickedDocNumber;
                _salesInvoiceViewViewModel.SalesDocumentChkList = salesDocPickerViewModel.CheckedSalesDocData;
                return true;
            }

            return false;
        }

        private void SalesViewModel_EventOpenSalesDocumentPickerForm(SalesDocPickerTypeToFind typeToFind, DateTime pickerStartDate, DateTime pickerEndDate, bool isConverting = false, bool isAllowMultiple = false, bool isSPLineLevel = false)
        {
        }

        private bool SalesViewModel_EventOpenCustomerPickerForm()
        {

            // The picker is limited by the invoice's CustomerCurrencyCode through its view model.
            CustomerPickViewModel customerpickViewModel = new CustomerPickViewModel(true, _salesInvoiceViewViewModel.CustomerCurrencyCode);
            CustomerPicker cp = new CustomerPicker(customerpickViewModel);

            // On confirm, the chosen name goes into CustNameTemp, the same property the
            // smart-search Enter key fills, so both routes feed one field. A cancel leaves it
            // unchanged.
            if (cp.ShowDialog() == true)
            {
                _salesInvoiceViewViewModel.CustNameTemp = customerpickViewModel.CustName;
                return true;
            }

            return false;
        }

        /// <summary>
        /// Loads the outstanding and overdue invoices for the current CustName before the info
        /// window is built. Unlike the account balance handler, it does not check first whether the
        /// name is empty.
        /// </summary>
        private void SalesViewModel_EventOpenSalesDocInfoForm()
        {
            SalesDocInfoViewModel salesDocInfoViewModel = new SalesDocInfoViewModel();
            salesDocInfoViewModel.LoadOutstandingOverdueInvoices(_salesInvoiceViewViewModel.CustName, false);

            SalesDocInfo salesDocInfo = new SalesDocInfo(_salesInvoiceViewViewModel.CustName, salesDocInfoViewModel);
            salesDocInfo.ShowDialog();
        }

        private bool SalesViewModel_EventOpenInventoryPickerForm(int row, string fieldName)
        {
 
            // The picker is set up to find sold inventory, with the invoice's AutoSearch setting,
            // the customer's price list, CustNameTemp, and prices valid on the document date.
            var invPickerVM = new InventoryPickerViewModel(InventoryTypeFind.INVENTORYSOLD, "", _salesInvoiceViewViewModel.AutoSearch, true, _salesInvoiceViewViewModel.RetrieveCustomerSetting.Pricelist, _salesInvoiceViewViewModel.CustNameTemp) { CurrentPricelistDate = _salesInvoiceViewViewModel.DocumentDate };
            // SelectionMode takes a string: the description text of SelectionType.SINGLE, so only
            // one item can be picked.
            invPickerVM.SelectionMode = EnumHelper.GetDescriptionAttribute(SelectionType.SINGLE);
            // InitializeData(true) runs before the window is constructed, so the window starts
            // with its data already loaded.
            invPickerVM.InitializeData(true);

            var invPicker = new InventoryPicker(invPickerVM);

            // On cancel, it returns false without touching the grid or CustomerPicker.
            if (invPicker.ShowDialog() != true)
            {
                return false;
            }

            // CustomerPicker is set before PopulateResultsToGrid, and the whole picker view model
            // is passed on, so the grid fill can use both the selection and the chosen customer.
            _salesInvoiceViewViewModel.CustomerPicker = invPickerVM.SelectedCustomerVendor;
            _salesInvoiceViewViewModel.PopulateResultsToGrid(row, fieldName, invPickerVM);

            return true;
        }

        /// <summary>
        /// The row index is used directly as the grid's focused row handle. The column is looked up
        /// by FieldName; if no column matches, FirstOrDefault returns null and no column is
        /// focused.
        /// </summary>
        private void SalesViewModel_EventFocussedGridCell(int row, string fieldName)
        {
            this.SalesData.FocusedRowHandle = row;
            this.SalesData.FocusedColumn = this.SalesGrid.Columns.Where(c => c.FieldName == fieldName).FirstOrDefault();
        }

        /// <summary>
        /// Copies the focused row handle, the column's visible index and the field name into the
        /// view model. If no column is focused, FocusedColumn is null and the catch swallows the
        /// exception. SelectedRowIndex has already been updated by then, while the other two keep
        /// their earlier values.
        /// </summary>
        private void SalesViewModel_EventGetIndexOfCell()
        {
            try
            {
                _salesInvoiceViewViewModel.SelectedRowIndex = SalesData.FocusedRowHandle;
                _salesInvoiceViewViewModel.SelectedColumnIndex = SalesData.FocusedColumn.VisibleIndex;
                _salesInvoiceViewViewModel.FieldName = SalesData.FocusedColumn.FieldName;
            }
            catch
            { }
        }

        private bool SalesViewModel_EventOpenInventoryLocationPicker(int row, string partNumber, bool isShowWarehousesOnly, int itemServJourType)
        {
            bool itemPickerStatus;

            // The location picker gets the part number, the warehouses-only flag and the item type
            // code exactly as received.
            InvLocationPickerViewModel invLocationPickerViewModel = new InvLocationPickerViewModel(partNumber, isShowWarehousesOnly, itemServJourType);
            InvLocationPicker invLocationPicker = new InvLocationPicker(invLocationPickerViewModel);

            itemPickerStatus = invLocationPicker.ShowDialog() == true;
            if (itemPickerStatus)
            {
                // On confirm, the chosen location is written both to the line at position row and
                // to DefaultInvLocation. ElementAt throws if row is outside SalesEntities.
                _salesInvoiceViewViewModel.SalesEntities.ElementAt(row).Location = invLocationPickerViewModel.SelectedLocationEntity.Location;
                _salesInvoiceViewViewModel.DefaultInvLocation = invLocationPickerViewModel.SelectedLocationEntity.Location;
                // Clearing CurrentColumn leaves no grid cell current after the line was changed
                // from code.
                SalesGrid.CurrentColumn = null;
                return true;
            }

            return false;
        }

        /// <summary>
        /// The line's Extended text is loaded into the editor and written back only on confirm.
        /// CurrentColumn is cleared either way.
        /// </summary>
        private void SalesViewModel_EventOpenExtendedDescription(int row)
        {
            ExtendedDescriptionViewModel extendedDescriptionViewModel = new ExtendedDescriptionViewModel();

            extendedDescriptionViewModel.Description = _salesInvoiceViewViewModel.SalesEntities.ElementAt(row).Extended;

            ExtendedDescription extendDescription = new ExtendedDescription(extendedDescriptionViewModel);

            if (extendDescription.ShowDialog() == true)
            {
                _salesInvoiceViewViewModel.SalesEntities.ElementAt(row).Extended = extendedDescriptionViewModel.Description;
            }

            SalesGrid.CurrentColumn = null;


        }

        /// <summary>
        /// The serial number list is assigned after the picker window is constructed but before it
        /// is shown.
        /// </summary>
        private bool _SalesViewModel_EventOpenSerialNumbers(SerialNumbersPickersViewModel serialNumberViewModel)
        {
            SerialNumbersPicker numberPicker = new SerialNumbersPicker(serialNumberViewModel);
            serialNumberViewModel.serialNumberList = _salesInvoiceViewViewModel.SerialNumList;

            if (numberPicker.ShowDialog() == true)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// The price picker lists the invoice's PriceEntities. On confirm, the line's Price becomes
        /// the Selling value of the chosen price entry. A cancel leaves the price unchanged.
        /// </summary>
        private bool _SalesViewModel_EventOpenSalesPrice(int row)
        {
            SalesPricePickerViewModel salesPricePickerViewModel = new SalesPricePickerViewModel();
            salesPricePickerViewModel.PriceEntities = _salesInvoiceViewViewModel.PriceEntities;

            SalesPricePicker itemPicker = new SalesPricePicker(salesPricePickerViewModel);

            if (itemPicker.ShowDialog() == true)
            {
                _salesInvoiceViewViewModel.SalesEntities.ElementAt(row).Price = salesPricePickerViewModel.SelectedPrice.Selling;
                return true;
            }

            return false;
        }

        /// <summary>
        /// Returns true whenever the dialog is confirmed, even if the line has no tax object to
        /// update.
        /// </summary>
        private bool SalesViewModel_EventOpenTaxCodePicker(int row, clTaxCodes taxCodes)
        {
            TaxCodePickerViewModel taxCodePickerViewModel = new TaxCodePickerViewModel();
            taxCodePickerViewModel.TaxCodeItemEntities = new ObservableCollection<TaxCodeEntity>();

            // Each clTaxCode is converted to a TaxCodeEntity carrying only Code and Description.
            // An empty taxCodes collection gives an empty list, and the dialog is still shown.
            foreach (clTaxCode taxCodeTemp in taxCodes)
            {
                TaxCodeEntity taxCodeEntity = new TaxCodeEntity
                {
                    TaxCode = taxCodeTemp.Code,
                    Description = taxCodeTemp.Description
                };

                taxCodePickerViewModel.TaxCodeItemEntities.Add(taxCodeEntity);
            }

            TaxCodePicker itemPicker = new TaxCodePicker(taxCodePickerViewModel);

            if (itemPicker.ShowDialog() == true)
            {
                _salesInvoiceViewViewModel.SalesEntities.ElementAt(row).TaxCode = taxCodePickerViewModel.SelectedItemTaxCode.TaxCode;
                // TaxObject is cast to clTaxLine. A null stays null and skips the block, while an
                // object of another type would throw InvalidCastException.
                clTaxLine taxLine = (clTaxLine)_salesInvoiceViewViewModel.SalesEntities.ElementAt(row).TaxObject;

                if (taxLine != null)
                {
                    taxLine.InputTaxCode = taxCodePickerViewModel.SelectedItemTaxCode.TaxCode;

                    // The line's Tax is recalculated from ReturnTotalTax only when the tax line
                    // reports itself valid after taking the new input code. Otherwise Tax keeps
                    // its old value.
                    if (!taxLine.LineNotValid)
                    {
                        _salesInvoiceViewViewModel.SalesEntities.ElementAt(row).Tax = taxLine.ReturnTotalTax();
                    }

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
        /// Returns before any loading when the name is null or empty, so no window opens. Otherwise
        /// it shows the outstanding and overdue invoices for that customer.
        /// </summary>
        private void SalesViewModel_EventOpenAccountBalance(string customerName)
        {
            SalesDocInfoViewModel salesDocInfoViewModel = new SalesDocInfoViewModel();

            if (string.IsNullOrEmpty(customerName))
            {
                return;
            }

            salesDocInfoViewModel.LoadOutstandingOverdueInvoices(customerName, false);

            SalesDocInfo salesDocInfo = new SalesDocInfo(customerName, salesDocInfoViewModel);
            salesDocInfo.ShowDialog();
        }

        /// <summary>
        /// Same flow as the account balance handler, but it loads open orders into the shared
        /// SalesDocInfo window.
        /// </summary>
        private void SalesViewModel_EventOpenOrders(string customerName)
        {
            SalesDocInfoViewModel salesDocInfoViewModel = new SalesDocInfoViewModel();

            if (string.IsNullOrEmpty(customerName))
            {
                return;
            }
            salesDocInfoViewModel.LoadOpenOrders(customerName);

            SalesDocInfo salesDocInfo = new SalesDocInfo(customerName, salesDocInfoViewModel);
            salesDocInfo.ShowDialog();
        }

        /// <summary>
        /// Same flow again, this time loading quotes for the customer.
        /// </summary>
        private void SalesViewModel_EventOpenQuotes(string customerName)
        {
            SalesDocInfoViewModel salesDocInfoViewModel = new SalesDocInfoViewModel();

            if (string.IsNullOrEmpty(customerName))
            {
                return;
            }
            salesDocInfoViewModel.LoadQuotes(customerName);

            SalesDocInfo salesDocInfo = new SalesDocInfo(customerName, salesDocInfoViewModel);
            salesDocInfo.ShowDialog();
        }

        /// <summary>
        /// Shows credit information from the passed view model and ignores the dialog result.
        /// </summary>
        private void SalesViewModel_EventOpenAvailableCredit(CreditInfoViewModel creditInfoViewMode)
        {
            CreditInfo salesAvailableCreditInfo = new CreditInfo(creditInfoViewMode);
            salesAvailableCreditInfo.ShowDialog();
        }

        /// <summary>
        /// Returns whether the tax line picker was confirmed; the tax line changes live in the
        /// passed view model.
        /// </summary>
        private bool SalesViewModel_EventOpenTaxLinePicker(TaxLinePickerViewModel taxLinePickerViewModel)
        {
            TaxLinePicker tlPicker = new TaxLinePicker(taxLinePickerViewModel);

            if (tlPicker.ShowDialog() == true)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// Returns whether the authorization dialog was confirmed, so the view model can decide
        /// whether to go ahead.
        /// </summary>
        private bool SalesViewModel_EventOpenAuthorization(AuthorizationViewModel authorizationViewModel)
        {
            Authorization authForm = new Authorization(authorizationViewModel);

            if (authForm.ShowDialog() == true)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// The container window edits the passed list. The return value only reports confirmation.
        /// </summary>
        private bool SalesViewModel_EventOpenInvItemContainers(List<InvItemContainersEntity> containerList)
        {
            InventoryItemContainer itemContainerForm = new InventoryItemContainer(containerList);

            if (itemContainerForm.ShowDialog() == true)
            {
                return true;
            }

            return false;
        }

        private bool SalesViewModel_EventOpenPurchasesCopySO(ViewModels.PurchasesCopySOViewModel purchasesViewModel)
        {
            PurchasesCopySO purchasesCopySO = new PurchasesCopySO(purchasesViewModel);

            // The dates are copied before the dialog is shown, so they hold whatever the passed
            // view model had on entry, not what the user chooses in the dialog.
            _salesInvoiceViewViewModel.PickerStartDate = purchasesViewModel.StartDate;
            _salesInvoiceViewViewModel.PickerEndDate = purchasesViewModel.EndDate;

            if (purchasesCopySO.ShowDialog() == true)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// The document lines window gets both its view model and the grid data list. The return
        /// value reports confirmation.
        /// </summary>
        private bool SalesViewModel_EventOpenOptDocLines(OptDocLinesViewModel optDOcLinesViewModel, List<OptDocLinesGridDataFillEntity> optDocLinesGridDataFillEntity)
        {
            OptDocLines approveList = new OptDocLines(optDOcLinesViewModel, optDocLinesGridDataFillEntity);

            if (approveList.ShowDialog() == true)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// Reads DialogResult after ShowDialog; it returns true only for a confirmed dialog.
        /// </summary>
        private bool SalesViewModel_EventOpenSalesREPickerForm(ViewModels.AccountsReceivable.SalesREPickerViewModel salesREPickerViewModel)
        {
            SalesREPicker salesRE = new SalesREPicker(salesREPickerViewModel);

            salesRE.ShowDialog();

            if (salesRE.DialogResult == true)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// Returns early only when DialogResult is exactly false. If the window closes with a null
        /// result, AfterSalesMenuReserveClick still runs.
        /// </summary>
        private void SalesViewModel_EventOpenSalesReserveForm(ViewModels.AccountsReceivable.SalesReserveViewModel salesReserveViewModel)
        {
            SalesReservePicker salesRE = new SalesReservePicker(salesReserveViewModel);

            salesRE.ShowDialog();

            if (salesRE.DialogResult == false)
            {
                return;
            }

            _salesInvoiceViewViewModel.AfterSalesMenuReserveClick();
        }

        /// <summary>
        /// Uses the same false-only test, so AfterSalesMenuReserveUseClick runs on a confirmed or a
        /// null result.
        /// </summary>
        private void SalesViewModel_EventOpenSalesReserveUseForm(ViewModels.AccountsReceivable.SalesReserveUseViewModel salesReserveUseViewModel)
        {
            SalesReserveUsePicker salesReserveUse = new SalesReserveUsePicker(salesReserveUseViewModel);

            salesReserveUse.ShowDialog();

            if (salesReserveUse.DialogResult == false)
            {
                return;
            }

            _salesInvoiceViewViewModel.AfterSalesMenuReserveUseClick();
        }

        /// <summary>
        /// On anything but an explicit false result, AfterRemoveDocumentClick(true) runs, so the
        /// removal goes ahead after the reason-code dialog.
        /// </summary>
        private void SalesViewModel_EventOpenSalesOrderReasonCodeForm(ViewModels.SalesOrderReasonCodeViewModel salesOrderReasonCodeViewModel)
        {
            SalesOrderReasonCodePicker salesOrdReason = new SalesOrderReasonCodePicker(salesOrderReasonCodeViewModel);

            salesOrdReason.ShowDialog();

            if (salesOrdReason.DialogResult == false)
            {
                return;
            }

            _salesInvoiceViewViewModel.AfterRemoveDocumentClick(true);
        }

        /// <summary>
        /// Opens the sales window modally over the given view model and ignores its result.
        /// </summary>
        private void SalesViewModel_EventOpenSalesForm(Palladium.ViewModels.AccountsReceivable.SalesViewModel salesViewModel)
        {
            Sales sales = new Sales(salesViewModel);
            sales.ShowDialog();
        }

        /// <summary>
        /// On confirm, both AccountNumber and AccountDescription are replaced from the picker.
        /// Otherwise both keep their current values.
        /// </summary>
        private void SalesViewModel_EventOpenAccountPickerForm(ViewModels.ControlPanel.AccountPickerViewModel accountPickerViewModel)
        {
            Palladium.Views.ControlPanel.AccountPicker accountPicker = new Palladium.Views.ControlPanel.AccountPicker(accountPickerViewModel);
            accountPicker.ShowDialog();

            if (accountPicker.DialogResult == true)
            {
                _salesInvoiceViewViewModel.AccountNumber = accountPickerViewModel.PickedAcctDeptString;
                _salesInvoiceViewViewModel.AccountDescription = accountPickerViewModel.PickedAccountDesc;
            }
            else
            { 
                return; 
            }
        }

        /// <summary>
        /// Opens the journal codes window over the passed view model and ignores the result.
        /// </summary>
        private void SalesViewModel_EventOpenInvJournalCodes(Palladium.ViewModels.InvJournalCodesViewModel invJournalCodesViewModel)
        {
            InvJournalCodes invJournalCodes = new InvJournalCodes(invJournalCodesViewModel);
            invJournalCodes.ShowDialog();
        }

        /// <summary>
        /// Builds a price check for the given part number and shows it modally.
        /// </summary>
        private void SalesViewModel_EventOpenPriceCheck(string partNumber)
        {
            Palladium.ViewModels.PriceCheckViewModel priceCheckViewModel = new PriceCheckViewModel(partNumber, "");

            PriceCheck priceCheck = new PriceCheck(priceCheckViewModel);
            priceCheck.ShowDialog();
        }

        /// <summary>
        /// Images are loaded into the view model before the window is constructed.
        /// </summary>
        private void SalesViewModel_EventOpenImagesForm(string partNumber)
        {
            Palladium.ViewModels.InventoryImagesViewModel inventoryImagesViewModel = new ViewModels.InventoryImagesViewModel();

            inventoryImagesViewModel.InventoryImagesLoad(partNumber);

            InventoryImages inventoryImages = new InventoryImages(inventoryImagesViewModel);
            inventoryImages.ShowDialog();
        }

        /// <summary>
        /// Shows who entered the document and when, as given by the caller.
        /// </summary>
        private void SalesViewModel_EventOpenUserEnteredForm(string user, DateTime entryDate)
        {
            UserEntered userEntered = new UserEntered(user, entryDate);
            userEntered.ShowDialog();
        }

        /// <summary>
        /// After the browser closes, whatever the result, FileCount is refreshed from
        /// AttachmentCount, so files added or removed there are reflected on the invoice.
        /// </summary>
        private void SalesViewModel_EventOpenFileBrowserForm(Palladium.Common.Enums.FileBrowserTransactionTypes transType, string guid)
        {
            Palladium.ViewModels.FileBrowserViewModel fileBrowserViewModel = new ViewModels.FileBrowserViewModel(transType, guid);

            FileBrowser FileBrowserForm = new FileBrowser(fileBrowserViewModel);
            FileBrowserForm.ShowDialog();

            _salesInvoiceViewViewModel.FileCount = fileBrowserViewModel.AttachmentCount;
        }

        /// <summary>
        /// Returns the pick tickets dialog's confirmation as a bool.
        /// </summary>
        private bool SalesViewModel_EventOpenPickTicketsForm(SalesPickTicketsViewModel salesPickTicketsViewModel)
        {
            SalesPickTickets salesPickTickets = new SalesPickTickets(salesPickTicketsViewModel);
            salesPickTickets.ShowDialog();

            if (salesPickTickets.DialogResult == true)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        private void SalesViewModel_EventOpenSalesDimensionsForm(SalesDimensionsPickerViewModel salesDimensionsPickerViewModel)
        {
            // Unlike the reserve handlers, this uses != true, so a null result also skips
            // AfterSalesDimensionsOpen.
            SalesDimensionsPicker salesDimensionsPicker = new SalesDimensionsPicker(salesDimensionsPickerViewModel);
            salesDimensionsPicker.ShowDialog();

            if (salesDimensionsPicker.DialogResult != true)
            {
                return;
            }

            _salesInvoiceViewViewModel.AfterSalesDimensionsOpen();
        }

        /// <summary>
        /// The details window is built directly from the seven arguments, without a view model, and
        /// only confirmation is returned.
        /// </summary>
        private bool SalesViewModel_EventOpenSalesInvoiceItemDetails(string invoiceNo, string wayBillNo, string serviceType, ARSalesType salesFrom, bool isAdjust, string customerName, string shipDescription)
        {
            SalesInvoiceItemDetails approveList = new SalesInvoiceItemDetails(invoiceNo, wayBillNo, serviceType, salesFrom, isAdjust, customerName, shipDescription);
            
            if (approveList.ShowDialog() == true)
            {
                return true;
            }

            return false;
        }

        private bool SalesViewModel_EventOpenSalesItemImport(ViewModels.AccountsReceivable.SalesItemImportViewModel salesItemImportViewModel)
        {
            // LoadData is async void, so it returns at the first await that does not complete at
            // once, and HasFile is read at that point. The import dialog opens only when HasFile
            // is true; otherwise the result is false.
            LoadData(salesItemImportViewModel);

            if (salesItemImportViewModel.HasFile)
            {
                SalesItemImport approveList = new SalesItemImport(salesItemImportViewModel);

                if (approveList.ShowDialog() == true)
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// An async void wrapper, so the caller cannot wait for the load, and an exception surfaces
        /// on the synchronization context.
        /// </summary>
        private async void LoadData(ViewModels.AccountsReceivable.SalesItemImportViewModel salesItemImportViewModel)
        {
            await salesItemImportViewModel.LoadData();
        }

        private void SalesViewModel_EventOpenImportForm()
        {
            // Opens the import/export setup window modally; nothing is returned.
            ControlPanel.SalesImportExport pam = new ControlPanel.SalesImportExport();
            pam.ShowDialog();
        }

        /// <summary>
        /// The cash window gets the amount, IP address and port, and opens centred on the screen.
        /// The handler returns false whatever happens inside the dialog.
        /// </summary>
        private bool SalesViewModel_EventOpenCashBankForm(decimal amount, string IPAddress, int portNumber)
        {
            CashBank cashBank = new CashBank(amount, IPAddress, portNumber);
            cashBank.WindowStartupLocation = WindowStartupLocation.CenterScreen;
            cashBank.ShowDialog();

            return false;
        }

        private bool _salesViewModel_EventOpenPaymentPlanForm(PaymentPlanViewModel paymentPlanViewModel)
        {
            PaymentPlan paymentPlan = new PaymentPlan(paymentPlanViewModel);
            // Returns the dialog result's Value directly. A null result would throw
            // InvalidOperationException rather than count as false.
            return paymentPlan.ShowDialog().Value;
        }

        #endregion
        private void CloseChildForm()
        {
            // Closes the bulk child form only when its view model has been set.
            if (_salesREBulkViewModel != null)
            {
                _salesREBulkViewModel.CloseForm();
            }
        }

        /// <summary>
        /// Removes the handlers before the base closing logic, so the view model stops holding
        /// references to this window and stops sending it dialog requests.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _salesInvoiceViewViewModel.EventOpenCustomerPickerForm -= SalesViewModel_EventOpenCustomerPickerForm;
            _salesInvoiceViewViewModel.EventGridLastrowFocus -= _salesViewModel_EventGridLastrowFocus;
            _salesInvoiceViewViewModel.EventOpenSalesDocPickerForm -= SalesViewModel_EventOpenSalesDocPickerForm;
            _salesInvoiceViewViewModel.EventOpenSalesDocumentPickerForm -= SalesViewModel_EventOpenSalesDocumentPickerForm;
            _salesInvoiceViewViewModel.EventOpenSalesDocInfoForm -= SalesViewModel_EventOpenSalesDocInfoForm;
            _salesInvoiceViewViewModel.EventOpenInventoryPickerForm -= SalesViewModel_EventOpenInventoryPickerForm;
            _salesInvoiceViewViewModel.EventFocussedGridCell -= SalesViewModel_EventFocussedGridCell;
            _salesInvoiceViewViewModel.EventGetIndexOfCell -= SalesViewModel_EventGetIndexOfCell;
            _salesInvoiceViewViewModel.EventOpenInventoryLocationPicker -= SalesViewModel_EventOpenInventoryLocationPicker;
            _salesInvoiceViewViewModel.EventOpenExtendedDescription -= SalesViewModel_EventOpenExtendedDescription;
            _salesInvoiceViewViewModel.EventOpenSerialNumbers -= _SalesViewModel_EventOpenSerialNumbers;
            _salesInvoiceViewViewModel.EventOpenSalesPrice -= _SalesViewModel_EventOpenSalesPrice;
            _salesInvoiceViewViewModel.EventOpenTaxCodePicker -= SalesViewModel_EventOpenTaxCodePicker;
            _salesInvoiceViewViewModel.EventOpenAccountBalance -= SalesViewModel_EventOpenAccountBalance;
            _salesInvoiceViewViewModel.EventOpenOrders -= SalesViewModel_EventOpenOrders;
            _salesInvoiceViewViewModel.EventOpenQuotes -= SalesViewModel_EventOpenQuotes;
            _salesInvoiceViewViewModel.EventOpenAvailableCredit -= SalesViewModel_EventOpenAvailableCredit;
            _salesInvoiceViewViewModel.EventOpenTaxLinePicker -= SalesViewModel_EventOpenTaxLinePicker;
            _salesInvoiceViewViewModel.EventOpenAuthorization -= SalesViewModel_EventOpenAuthorization;
            _salesInvoiceViewViewModel.EventOpenBuyoutCostForm -= SalesViewModel_EventOpenBuyoutCostForm;
            _salesInvoiceViewViewModel.EventOpenDeliveryCostForm -= SalesViewModel_EventOpenDeliveryCostForm;
            _salesInvoiceViewViewModel.EventOpenInvItemContainers -= SalesViewModel_EventOpenInvItemContainers;
            _salesInvoiceViewViewModel.EventOpenDocumentRefChangeForm -= SalesViewModel_EventOpenDocumentRefChangeForm;
            _salesInvoiceViewViewModel.EventOpenProjectAllocationForm -= SalesViewModel_EventOpenProjectAllocationForm;
            _salesInvoiceViewViewModel.EventOpenPurchasesCopySO -= SalesViewModel_EventOpenPurchasesCopySO;
            _salesInvoiceViewViewModel.EventOpenInventoryUpsellForm -= SalesViewModel_EventOpenInventoryUpsellForm;
            _salesInvoiceViewViewModel.EventOpenOptDocLines -= SalesViewModel_EventOpenOptDocLines;
            _salesInvoiceViewViewModel.EventOpenSalesREPickerForm -= SalesViewModel_EventOpenSalesREPickerForm;
            _salesInvoiceViewViewModel.EventOpenCentersAllocations -= SalesViewModel_EventOpenCentersAllocations;
            _salesInvoiceViewViewModel.EventOpenCentersAllocMenu -= SalesViewModel_EventOpenCentersAllocMenu;
            _salesInvoiceViewViewModel.EventOpenSalesOrderReasonCodeForm -= SalesViewModel_EventOpenSalesOrderReasonCodeForm;
            _salesInvoiceViewViewModel.EventOpenSalesReserveUseForm -= SalesViewModel_EventOpenSalesReserveUseForm;
            _salesInvoiceViewViewModel.EventOpenSalesReserveForm -= SalesViewModel_EventOpenSalesReserveForm;
            _salesInvoiceViewViewModel.EventOpenItemWeightForm -= _salesViewModel_EventOpenItemWeightForm;
            _salesInvoiceViewViewModel.EventOpenSalesREBulkForm -= SalesViewModel_EventOpenSalesRecurringBulkForm;
            _salesInvoiceViewViewModel.EventOpenAccountPickerForm -= SalesViewModel_EventOpenAccountPickerForm;
            _salesInvoiceViewViewModel.EventOpenSplitPaymentForm -= SalesViewModel_EventOpenSplitPaymentForm;
            _salesInvoiceViewViewModel.EventOpenPickTicketsForm -= SalesViewModel_EventOpenPickTicketsForm;
            _salesInvoiceViewViewModel.EventOpenMandatoryFieldsForm -= SalesViewModel_EventOpenMandatoryFieldsForm;
            _salesInvoiceViewViewModel.EventOpenSalesDimensionsForm -= SalesViewModel_EventOpenSalesDimensionsForm;
            _salesInvoiceViewViewModel.EventOpenInvJournalCodes -= SalesViewModel_EventOpenInvJournalCodes;
            _salesInvoiceViewViewModel.EventOpenPriceCheck -= SalesViewModel_EventOpenPriceCheck;
            _salesInvoiceViewViewModel.EventOpenImagesForm -= SalesViewModel_EventOpenImagesForm;
            _salesInvoiceViewViewModel.EventOpenUserEnteredForm -= SalesViewModel_EventOpenUserEnteredForm;
            _salesInvoiceViewViewModel.EventOpenFileBrowserForm -= SalesViewModel_EventOpenFileBrowserForm;
            _salesInvoiceViewViewModel.EventOpenSalesInvoiceItemDetails -= SalesViewModel_EventOpenSalesInvoiceItemDetails;
            _salesInvoiceViewViewModel.EventOpenBackOrderForm -= SalesViewModel_EventOpenBackOrderForm;
            _salesInvoiceViewViewModel.EventSendKeys -= SalesViewModel_EventSendKeys;
            _salesInvoiceViewViewModel.EventOpenFormsSetupForm -= SalesViewModel_EventOpenFormsSetupForm;
            _salesInvoiceViewViewModel.EventOpenGoogleMapForm -= SalesViewModel_EventOpenGoogleMapForm;
            _salesInvoiceViewViewModel.EventOpenSalesItemImport -= SalesViewModel_EventOpenSalesItemImport;
            CustomerSmartSearch.KeyDown -= CustomerSmartSearch_KeyDown;
            _salesInvoiceViewViewModel.EventEnableNotes -= SalesViewModel_EventEnableNotes;
            _salesInvoiceViewViewModel.EventCloseForm -= SalesViewModel_EventCloseForm;
            _salesInvoiceViewViewModel.EventOpenPaymentPlanForm -= _salesViewModel_EventOpenPaymentPlanForm;
            base.OnClosing(e);
        }

        private bool CloseForm()
        {
            // A posted invoice closes without any question.
            if (!_salesInvoiceViewViewModel.IsPosted)
            {
                // The question is asked at the first line with a non-empty Number, and the answer
                // decides the result right away. An invoice with no numbered lines returns true
                // without asking.
                foreach (SalesEntity sales in _salesInvoiceViewViewModel.SalesEntities)
                {
                    if (!string.IsNullOrEmpty(sales.Number))
                    {
                        // Uses the WinForms message box with Yes/No buttons and No as the default,
                        // so pressing Enter keeps the form open.
                        System.Windows.Forms.DialogResult result = System.Windows.Forms.MessageBox.Show(SystemVariables.DiscardTransactionConfirmation, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button2);

                        if (result == System.Windows.Forms.DialogResult.No)
                        {
                            return false;
                        }
                        else
                        {
                            return true;
                        }
                    }
                }
            }
            return true;
        }

        private void SalesData_KeyDown(object sender, KeyEventArgs e)
        {
        }

        private void SalesViewModel_EventSendKeys(string keys)
        {
            // Passes the string to WinForms SendKeys, which sends the keystrokes, written in
            // SendKeys syntax, to the active window.
            System.Windows.Forms.SendKeys.Send(keys);
        }

        private void SalesData_ShownEditor(object sender, EditorEventArgs e)
        {
        }

        private void SalesData_BeforeEdit(object sender, ShowingEditorEventArgs e)
        {
        }

        #region "Dispose Method"

        private void SalesViewModel_EventCloseForm()
        {
            // Close goes through OnClosing, so the event subscriptions are removed on this path as
            // well.
            Close();
        }

        #endregion

        private void SalesGrid_CustomRowFilter(object sender, RowFilterEventArgs e)
        {
        }

        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            // Hands this window to the shared routine that returns to the home view.
            CommonFunctions.SetToHome(this);
        }

        private void BarSplitButtonItem_ItemClick(object sender, ItemClickEventArgs e)
        {
            // Raises the report event; the empty catch discards any exception from a missing or
            // failing subscriber.
            try
            {
                openSalesInvReport(this, e);
            }
            catch
            { }
        }

        private void SalesGrid_SelectedItemChanged(object sender, SelectedItemChangedEventArgs e)
        {
            // Asks the view model to validate each time the grid's selected item changes, that is,
            // as the user moves between lines.
            _salesInvoiceViewViewModel.ValidateRow();
        }
    }
}
