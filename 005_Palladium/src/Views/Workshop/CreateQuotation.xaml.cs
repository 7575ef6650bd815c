/*
 * Hosts the window where a workshop quotation, process job or invoice is entered, all bound to one
 * CreateQuotationViewModel. The constructor subscribes a handler to each view-model event it
 * wires. Most handlers open a modal dialog, fill the dialog's view model from the shared view
 * model, and on acceptance copy results back into the view model; many return a bool so the view
 * model knows whether the user confirmed. The grid handlers decide which cells may be edited for
 * each transaction type, turn Return and Tab into item picking and line movement, and format
 * quantity and price text. OnClosing detaches four of the handlers and lets the view model's
 * ClearForm(false) decide whether the window may close.
 */
using DevExpress.Xpf.Grid;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.CRM;
using Palladium.ViewModels.ReportViewer;
using Palladium.ViewModels.Workshop;
using Palladium.Views.AccountsReceivable;
using Palladium.Views.CRM;
using Palladium.Views.PointOfSale;
using Palladium.Views.ReportViewer;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Input;
using System.Windows.Media.Imaging;

namespace Palladium.Views.Workshop
{
    /// <summary>
    /// Interaction logic for CreateQuotation.xaml
    /// </summary>
    public partial class CreateQuotation : ViewBase
    {
        /// <summary>
        /// The view model behind the window. Every handler reads from and writes to this instance,
        /// and the "open create quotation" handler hands this same instance to the new window it
        /// builds.
        /// </summary>
        CreateQuotationViewModel _createQuotationViewModel;
        public PageDocument aReport;
        PageReport pageReport;
        /// <summary>
        /// Set to true when a serviceable item is accepted in the non-convert branch of the
        /// workshop document picker. Set back to false in ServiceableItem_EditValueChanged once the
        /// form has been cleared.
        /// </summary>
        private bool fromItemPicker;

        /// <summary>
        /// The view model must already carry its transaction type before it is passed in, because
        /// SetIcon and the quantity column header below both read _transactionType during
        /// construction.
        /// </summary>
        public CreateQuotation(CreateQuotationViewModel createQuotationViewModel)
        {
            InitializeComponent();
            _createQuotationViewModel = createQuotationViewModel;
            // DataContext is assigned before any handler is attached, so bindings resolve against
            // the same instance the handlers modify.
            this.DataContext = _createQuotationViewModel;
            SetIcon(_createQuotationViewModel);

            #region Events
            // Each handler below runs when the view model raises the matching event. A handler
            // that returns bool reports whether the user accepted its dialog. OnClosing removes
            // only the DocDefChg, CRM, AddLPO and cash-guard handlers; the rest stay subscribed.
            _createQuotationViewModel.EventOpenWorkshopDocPicker += CreateQuotationViewModel_EventOpenWorkshopDocPicker;
            _createQuotationViewModel.EventOpenWorkshopDocPickerQuotation += CreateQuotationViewModel_EventOpenWorkshopDocPickerQuotation;
            _createQuotationViewModel.EventOpenInventoryPickerForm += CreateQuotationViewModel_EventOpenInventoryPickerForm;
            _createQuotationViewModel.EventGetIndexOfCell += CreateQuotationViewModel_EventGetIndexOfCell;
            _createQuotationViewModel.EventOpenTaxCodePicker += CreateQuotationViewModel_EventOpenTaxCodePicker;
            _createQuotationViewModel.EventOpenCustomerPickerForm += CreateQuotationViewModel_EventOpenCustomerPickerForm;
            _createQuotationViewModel.EventFocussedGridCell += CreateQuotationViewModel_EventFocussedGridCell;
            _createQuotationViewModel.EventOpenExtendedDescription += CreateQuotationViewModel_EventOpenExtendedDescription;
            _createQuotationViewModel.EventOpenAccountBalance += CreateQuotationViewModel_EventOpenAccountBalance;
            _createQuotationViewModel.EventOpenOrders += CreateQuotationViewModel_EventOpenOrders;
            _createQuotationViewModel.EventOpenQuotes += CreateQuotationViewModel_EventOpenQuotes;
            _createQuotationViewModel.EventOpenAvailableCredit += CreateQuotationViewModel_EventOpenAvailableCredit;
            _createQuotationViewModel.EventOpenFileBrowserForm += CreateQuotationViewModel_EventOpenFileBrowserForm;
            _createQuotationViewModel.EventOpenImagesForm += CreateQuotationViewModel_EventOpenImagesForm;
            _createQuotationViewModel.EventOpenBuyoutCostForm += CreateQuotationViewModel_EventOpenBuyoutCostForm;
            _createQuotationViewModel.EventOpenItemWeightForm += CreateQuotationViewModel_EventOpenItemWeightForm;
            _createQuotationViewModel.EventOpenDeliveryCostForm += CreateQuotationViewModel_EventOpenDeliveryCostForm;
            _createQuotationViewModel.EventOpenSalesPrice += CreateQuotationViewModel_EventOpenSalesPrice;
            _createQuotationViewModel.EventOpenTaxLinePicker += CreateQuotationViewModel_EventOpenTaxLinePicker;
            _createQuotationViewModel.EventOpenSalesItemImport += CreateQuotationViewModel_EventOpenSalesItemImport;
            _createQuotationViewModel.EventOpenInventoryLocationPicker += CreateQuotationViewModel_EventOpenInventoryLocationPicker;
            _createQuotationViewModel.EventOpenSalesDimensionsForm += CreateQuotationViewModel_EventOpenSalesDimensionsForm;
            _createQuotationViewModel.EventOpenSalesOrderReasonCodeForm += CreateQuotationViewModel_EventOpenSalesOrderReasonCodeForm;
            _createQuotationViewModel.EventOpenInventoryIssueForm += CreateQuotationViewModel_EventOpenInventoryIssueForm;
            _createQuotationViewModel.EventOpenInventoryIssueFormOnIssueWork += CreateQuotationViewModel_EventOpenInventoryIssueFormOnIssueWork;
            _createQuotationViewModel.EventOpenSplitPaymentForm += CreateQuotationViewModel_EventOpenSplitPaymentForm;
            _createQuotationViewModel.EventOpenAccountPickerForm += CreateQuotationViewModel_EventOpenAccountPickerForm;
            _createQuotationViewModel.EventOpenPriceCheck += CreateQuotationViewModel_EventOpenPriceCheck;
            _createQuotationViewModel.EventOpenSerialNumbers += CreateQuotationViewModel_EventOpenSerialNumbers;
            _createQuotationViewModel.EventHideSalesGridRow += CreateQuotationViewModel_EventHideSalesGridRow;
            _createQuotationViewModel.EventOpenInvJournalCodes += CreateQuotationViewModel_EventOpenInvJournalCodes;
            _createQuotationViewModel.EventOpenUserEnteredForm += CreateQuotationViewModel_EventOpenUserEnteredForm;
            _createQuotationViewModel.EventOpenActiveReportViewer += CreateQuotationViewModel_EventOpenActiveReportViewer;
            _createQuotationViewModel.EventOpenWorkshopDocDefChgForm += CreateQuotationViewModel_EventOpenWorkshopDocDefChgForm;
            _createQuotationViewModel.EventGetJobInstructionDataFromRichEditControl += CreateQuotationViewModel_EventGetJobInstructionDataFromRichEditControl;
            _createQuotationViewModel.EventGridLastrowFocus += CreateQuotationViewModel_EventGridLastrowFocus;
            _createQuotationViewModel.EventOpenInvLocBinPickForm += CreateQuotationViewModel_EventOpenInvLocBinPickForm;
            _createQuotationViewModel.EventOpenActiveReportView += CreateQuotationViewModel_EventOpenActiveReportView;
            _createQuotationViewModel.EventOpenCreateQuotationViewForm += CreateQuotationViewModel_EventOpenCreateQuotationViewForm;
            _createQuotationViewModel.EventOpenAuthorization += CreateQuotationViewModel_EventOpenAuthorization;
            _createQuotationViewModel.EventOpenSalesDocInfoForm += CreateQuotationViewModel_EventOpenSalesDocInfoForm;
            _createQuotationViewModel.EventOpenCreateQuotationForm += CreateQuotationViewModel_EventOpenCreateQuotationForm;
            _createQuotationViewModel.EventSendKeys += CreateQuotationViewModel_EventSendKeys;
            _createQuotationViewModel.EventOpenCRMUserProcessingForm += _createQuotationViewModel_EventOpenCRMUserProcessingForm;
            _createQuotationViewModel.EventOpenCentersAllocations += CreateQuotationViewModel_EventOpenCentersAllocations;
            _createQuotationViewModel.EventOpenCentersAllocMenu += CreateQuotationViewModel_EventOpenCentersAllocMenu;
            _createQuotationViewModel.EventOpenProjectAllocationForm += createQuotationViewModel_EventOpenProjectAllocationForm;
            _createQuotationViewModel.EventCloseForm += CreateQuotationViewModel_EventCloseForm;
            _createQuotationViewModel.EventViewQuotation += _createQuotationViewModel_EventViewQuotation;
            _createQuotationViewModel.EventOpenAddLPO += CreateQuotationViewModel_EventOpenAddLPO;
            _createQuotationViewModel.EventOpenOwnerPickerForm += _createQuotationViewModel_EventOpenOwnerPickerForm;
            _createQuotationViewModel.EventOpenDocumentViewer += _createQuotationViewModel_EventOpenDocumentViewer;
            _createQuotationViewModel.EventOpenCashguardSettings += _posDashboardViewModel_EventOpenCashguardSettings;
            #endregion

            // Both filters hide lines whose IsVisible is false. In the DevExpress grid the
            // FixedFilter still applies when the user edits or clears FilterCriteria, so hidden
            // lines stay hidden. EventHideSalesGridRow calls RefreshData so that changes to the
            // flag are applied again.
            this.QuoteData.FilterCriteria = DevExpress.Data.Filtering.CriteriaOperator.Parse("IsVisible = true");
            this.QuoteData.FixedFilter = DevExpress.Data.Filtering.CriteriaOperator.Parse("IsVisible = true");

            // Only the header text changes. "Job Qty" appears for a process job, and every other
            // transaction type, including any unlisted one, shows "Qty". The column's binding is
            // left as it is.
            if (_createQuotationViewModel._transactionType == WSTransactionType.ProcessJob)
            {
                this.colHeaderQty.Header = "Job Qty";
            }
            else
            {
                this.colHeaderQty.Header = "Qty";
            }
        }

        /// <summary>
        /// Opens the cash-guard settings dialog with the view model's helper and the amount
        /// currently inserted. The second argument is passed as an empty string. Nothing is read
        /// back after the dialog closes.
        /// </summary>
        private void _posDashboardViewModel_EventOpenCashguardSettings()
        {
            CashGuardSettings cashGuardSettings = new CashGuardSettings(_createQuotationViewModel.cashGuardHelper, "", _createQuotationViewModel.CashGuardInsertedAmount);
            cashGuardSettings.ShowDialog();
        }

        /// <summary>
        /// Shows the viewer for the given document number. The dialog result is ignored.
        /// </summary>
        private void _createQuotationViewModel_EventOpenDocumentViewer(string documentNumber)
        {
            DocumentViewer documentViewer = new DocumentViewer(documentNumber);
            documentViewer.ShowDialog();
        }

        /// <summary>
        /// On OK, copies the chosen owner's OwnerName into the view model and returns true. On
        /// cancel it returns false and leaves OwnerName unchanged.
        /// </summary>
        private bool _createQuotationViewModel_EventOpenOwnerPickerForm()
        {
            Palladium.ViewModels.ViewModels.Common.OwnerPickerViewModel ownerPickerViewModel = new ViewModels.ViewModels.Common.OwnerPickerViewModel();
            Palladium.Common.OwnerPicker ownerPicker = new Common.OwnerPicker(ownerPickerViewModel);
            if (ownerPicker.ShowDialog() == true)
            {
                _createQuotationViewModel.OwnerName = ownerPickerViewModel.SelectedOwner.OwnerName;
                return true;
            }
            return false;
        }

        /// <summary>
        /// Returns only the dialog's acceptance. Any allocation changes stay in the view model the
        /// caller supplied, and the caller reads them from there.
        /// </summary>
        private bool CreateQuotationViewModel_EventOpenCentersAllocMenu(CentersAllocMenuViewModel centersAllocMenuViewModel)
        {
            CentersAllocMenu _centersAllocMenu = new CentersAllocMenu(centersAllocMenuViewModel);
            if (_centersAllocMenu.ShowDialog() == true)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Nothing is returned. Edits made in the dialog live in the passed view model, which the
        /// caller still holds.
        /// </summary>
        private void CreateQuotationViewModel_EventOpenCentersAllocations(CentersAllocationsViewModel centersAllocationsViewModel)
        {
            Common.CentersAllocations centersAllocations = new Common.CentersAllocations(centersAllocationsViewModel);
            centersAllocations.ShowDialog();
        }

        /// <summary>
        /// The allocations dialog gets a fresh view model keyed by the current DocNumber and the
        /// requested allocation type, so it always shows the allocations of the document open in
        /// this window.
        /// </summary>
        private void createQuotationViewModel_EventOpenProjectAllocationForm(ProjectAllocationType allocationtype)
        {
            Common.ProjectsAllocations projectsAllocations = new Common.ProjectsAllocations(new ProjectsAllocationsViewModel(_createQuotationViewModel.DocNumber, allocationtype));
            projectsAllocations.ShowDialog();
        }

        /// <summary>
        /// Opens the CRM dashboard on tab 2, filtered to outstanding tasks for this document's
        /// transaction type. Its customer and document filters depend on CRMCount. Any exception is
        /// shown in ErrorDialog and not rethrown.
        /// </summary>
        private void _createQuotationViewModel_EventOpenCRMUserProcessingForm(string customerName)
        {
            try
            {
                // new on an enum gives its zero value. That value is kept for any transaction type
                // the switch does not list.
                ARSalesTypeCRM aRSalesTypeCRM = new ARSalesTypeCRM();
                switch (_createQuotationViewModel._transactionType)
                {
                    case WSTransactionType.Quotation:
                        aRSalesTypeCRM = ARSalesTypeCRM.WorkshopQuotation;
                        break;
                    case WSTransactionType.ProcessJob:
                        aRSalesTypeCRM = ARSalesTypeCRM.ProcessJob;
                        break;
                    case WSTransactionType.Invoice:
                        aRSalesTypeCRM = ARSalesTypeCRM.WorkshopInvoice;
                        break;
                    default:
                        break;
                }

                CRMActivityViewModel crmactivityviewmodel = new CRMActivityViewModel();
                crmactivityviewmodel.SelectedTaskStatus = ActionStatusEnums.Outstanding.ToString();
                crmactivityviewmodel.SelectedTab = 2;
                crmactivityviewmodel.IsFromSalesDoc = true;
                // The dashboard filters by the description attribute of the enum value, not by its
                // name.
                crmactivityviewmodel.SelectedTransactionType = EnumHelper.GetDescriptionAttribute(aRSalesTypeCRM);
                crmactivityviewmodel.CustomerName = customerName;
                crmactivityviewmodel.TransactionNumber = _createQuotationViewModel.DocNumber;
                crmactivityviewmodel.LinkCount = _createQuotationViewModel.CRMCount;
                // With no linked CRM entries (CRMCount 0), a blank customer widens to "<<ALL>>".
                // With linked entries, a blank customer becomes "-". A non-blank name is used as
                // given in both cases.
                if (_createQuotationViewModel.CRMCount == 0)
                {
                    crmactivityviewmodel.SelectedCustomerDash = string.IsNullOrWhiteSpace(customerName) ? "<<ALL>>" : customerName;
                }
                else
                {
                    crmactivityviewmodel.SelectedCustomerDash = string.IsNullOrWhiteSpace(customerName) ? "-" : customerName;
                }
                // Example: with CRMCount 0 the document filter is "<<ALL>>". With CRMCount 3 it is
                // this DocNumber, so the dashboard lists only activities linked to the open
                // document.
                crmactivityviewmodel.SelectedDocumentNumberDash = _createQuotationViewModel.CRMCount == 0 ? "<<ALL>>" : _createQuotationViewModel.DocNumber;
                CRMDashboard openCRMForm = new CRMDashboard(crmactivityviewmodel);
                openCRMForm.ShowDialog();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Builds a pack URI into the assets assembly and picks the image by transaction type.
        /// Invoice and any unlisted type share the same invoice icon.
        /// </summary>
        private void SetIcon(CreateQuotationViewModel createQuotationViewModel)
        {
            string sIconLocation = "pack://application:,,,/Palladium.Assets;component/";
            switch (createQuotationViewModel._transactionType)
            {
                case WSTransactionType.Quotation:
                    sIconLocation += "Workshop/Clipboard.png";
                    break;
                case WSTransactionType.ProcessJob:
                    sIconLocation += "Workshop/Analyze.png";
                    break;
                case WSTransactionType.Invoice:
                    sIconLocation += "Workshop/Invoice.png";
                    break;
                default:
                    sIconLocation += "Workshop/Invoice.png";
                    break;
            }
            // UriKind.RelativeOrAbsolute accepts the absolute pack URI built above.
            // BitmapFrame.Create loads the image from it for the window icon.
            Uri icon = new Uri(sIconLocation, UriKind.RelativeOrAbsolute);
            Icon = BitmapFrame.Create(icon);
        }

        /// <summary>
        /// Passes the key string, in Windows Forms SendKeys syntax, to SendKeys.Send. The keys go
        /// to whichever control has focus at that moment.
        /// </summary>
        private void CreateQuotationViewModel_EventSendKeys(string keys)
        {
            System.Windows.Forms.SendKeys.Send(keys);
        }

        /// <summary>
        /// Reopens the document in a new window. The argument is replaced by this window's own view
        /// model, so both windows share one instance. The title becomes
        /// SystemVariables.WQuoteNumber and the document type becomes "Sales Quote".
        /// </summary>
        private void CreateQuotationViewModel_EventOpenCreateQuotationForm(CreateQuotationViewModel createQuotationViewModel)
        {
            createQuotationViewModel = _createQuotationViewModel;
            CreateQuotation createQuotationForm = new CreateQuotation(createQuotationViewModel);
            createQuotationViewModel.WindowTitle = SystemVariables.WQuoteNumber;
            createQuotationViewModel.DocumentType = "Sales Quote";
            createQuotationViewModel.SetForeColor();
            // Closing first runs this window's OnClosing, which detaches four handlers and calls
            // ClearForm(false) on the shared view model. ShowDialog then blocks this handler until
            // the new window closes.
            this.Close();
            createQuotationForm.ShowDialog();
        }

        /// <summary>
        /// Shows who entered the document and when. Read-only; the result is ignored.
        /// </summary>
        private void CreateQuotationViewModel_EventOpenUserEnteredForm(string user, DateTime entryDate)
        {
            UserEntered userEntered = new UserEntered(user, entryDate);
            userEntered.ShowDialog();
        }

        private void CreateQuotationViewModel_EventOpenInvJournalCodes(InvJournalCodesViewModel invJournalCodesViewModel)
        {
            InvJournalCodes invJournalCodes = new InvJournalCodes(invJournalCodesViewModel);
            invJournalCodes.ShowDialog();
        }

        /// <summary>
        /// The view model changes a line's IsVisible flag and raises this event. RefreshData makes
        /// the grid apply its IsVisible filter again so the line disappears or reappears.
        /// </summary>
        private void CreateQuotationViewModel_EventHideSalesGridRow()
        {
            this.QuoteData.RefreshData();
        }

        /// <summary>
        /// The customer picker is built with fixed options. On OK its CustName is written to
        /// SelectedCustomerNumber and the method returns true; cancel returns false.
        /// </summary>
        private bool CreateQuotationViewModel_EventOpenCustomerPickerForm()
        {
            CustomerPickViewModel customerPickViewModel = new CustomerPickViewModel(true, "", false, "", "", false, false, false, false);
            CustomerPicker customerPicker = new CustomerPicker(customerPickViewModel);
            if (customerPicker.ShowDialog() == true)
            {
                _createQuotationViewModel.SelectedCustomerNumber = customerPickViewModel.CustName;
                return true;
            }
            return false;
        }

        /// <summary>
        /// Picks a serviceable item in one of two modes chosen by _isConvert. Each mode returns
        /// true only after an accepted pick that it fully applies. Cancel, the early-return case
        /// below, and any exception shown in ErrorDialog all end in false.
        /// </summary>
        private bool CreateQuotationViewModel_EventOpenWorkshopDocPicker(DateTime pickStartDate, DateTime pickEndDate)
        {
            try
            {
                string lpoNumber = "";
                // In convert mode the current CustomerName is passed as the last constructor
                // argument and the customer filter is turned off. On OK, only
                // SelectedServiceableItemName is set; the customer and owner fields are left as
                // they are.
                if (_createQuotationViewModel._isConvert)
                {
                    lpoNumber = _createQuotationViewModel.CustomerName;
                    WorkshopDocPickerViewModel quotePickerViewModel = new WorkshopDocPickerViewModel(WSTransactionType.ServiceableItem, pickStartDate, pickEndDate, true, true, false, lpoNumber);
                    quotePickerViewModel.IsCustFilterEnabled = false;
                    WorkshopDocPicker workshopDocPicker = new WorkshopDocPicker(quotePickerViewModel);
                    if (workshopDocPicker.ShowDialog() == true)
                    {
                        _createQuotationViewModel.SelectedServiceableItemName = quotePickerViewModel.SelectedServiceableItemsEntity;
                        return true;
                    }
                }
                else
                {
                    // Outside convert mode the last argument is an empty string, so the picker is
                    // not narrowed the way the convert branch narrows it.
                    WorkshopDocPickerViewModel quotePickerViewModel = new WorkshopDocPickerViewModel(WSTransactionType.ServiceableItem, pickStartDate, pickEndDate, true, true, false, lpoNumber);
                    WorkshopDocPicker workshopDocPicker = new WorkshopDocPicker(quotePickerViewModel);
                    if (workshopDocPicker.ShowDialog() == true)
                    {
                        fromItemPicker = true;
                        // When OpenQuotationPicker is set for an invoice or process job, only the
                        // selected item is stored and false is returned. The caller therefore
                        // treats the pick as not completed, and the customer, owner and asset
                        // fields below are not copied.
                        if (_createQuotationViewModel.OpenQuotationPicker)
                        {
                            if (_createQuotationViewModel._transactionType == WSTransactionType.Invoice || _createQuotationViewModel._transactionType == WSTransactionType.ProcessJob)
                            {
                                _createQuotationViewModel.SelectedServiceableItemName = quotePickerViewModel.SelectedServiceableItemsEntity;
                                return false;
                            }
                        }
                        // Copies the item's customer, owner, display details and internal-asset
                        // data into the view model. ServiceableItem_EditValueChanged copies the
                        // same set of fields, so keep the two lists in step.
                        _createQuotationViewModel.SelectedServiceableItemCode = quotePickerViewModel.SelectedServiceableItemsEntity.ServiceableItemCode;
                        _createQuotationViewModel.SelectedServiceableItemName = quotePickerViewModel.SelectedServiceableItemsEntity;
                        _createQuotationViewModel.CustomerName = quotePickerViewModel.SelectedServiceableItemsEntity.CustomerCode;
                        _createQuotationViewModel.OwnerName = quotePickerViewModel.SelectedServiceableItemsEntity.OwnerCode;
                        _createQuotationViewModel.CustomerDetails = quotePickerViewModel.SelectedServiceableItemsEntity.CustomerDetails;
                        _createQuotationViewModel.OwnerDetails = quotePickerViewModel.SelectedServiceableItemsEntity.OwnerDetails;
                        _createQuotationViewModel.IsVisibleInternalAssetLabel = quotePickerViewModel.SelectedServiceableItemsEntity.IsInternalAsset;
                        // InternalAssetInfo.IsInternalAsset is read later by
                        // QuotationGrid_BeforeEdit to block price and discount edits.
                        _createQuotationViewModel.InternalAssetInfo.IsInternalAsset = quotePickerViewModel.SelectedServiceableItemsEntity.IsInternalAsset;
                        _createQuotationViewModel.InternalAssetInfo.AssetNumber = quotePickerViewModel.SelectedServiceableItemsEntity.AssetNumber;
                        _createQuotationViewModel.InternalAssetInfo.AssetServiceCostAccount = quotePickerViewModel.SelectedServiceableItemsEntity.AssetServiceCostAccount;
                        return true;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            return false;
        }

        /// <summary>
        /// The sixth constructor argument is true only when picking a process job outside convert
        /// mode. For example, ProcessJob with isConvert false gives true, and ProcessJob with
        /// isConvert true gives false.
        /// </summary>
        private bool CreateQuotationViewModel_EventOpenWorkshopDocPickerQuotation(WSTransactionType transactionType, DateTime pickStartDate, DateTime pickEndDate, bool isNewAvailable, bool isConvert)
        {
            try
            {
                WorkshopDocPickerViewModel documentPickerViewModel = new WorkshopDocPickerViewModel(transactionType, pickStartDate, pickEndDate, isNewAvailable, isConvert, transactionType == WSTransactionType.ProcessJob && !isConvert, "");
                WorkshopDocPicker documentPicker = new WorkshopDocPicker(documentPickerViewModel);
                if (documentPicker.ShowDialog() == true)
                {
                    // Only the chosen ProcessDocID is passed back, through DocNumberForNavigate.
                    // The view model loads the document itself after true is returned.
                    _createQuotationViewModel.DocNumberForNavigate = documentPickerViewModel.SelectedProcessDocEntity.ProcessDocID;
                    return true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            return false;
        }

        /// <summary>
        /// Copies the grid's focused row handle, the column's visible index and its field name into
        /// the view model. If no column is focused, FocusedColumn is null and the exception is
        /// swallowed. In that case SelectedRowIndex has already been updated while the two column
        /// values keep their earlier contents.
        /// </summary>
        private void CreateQuotationViewModel_EventGetIndexOfCell()
        {
            try
            {
                _createQuotationViewModel.SelectedRowIndex = this.QuotationGrid.FocusedRowHandle;
                _createQuotationViewModel.SelectedColumnIndex = this.QuotationGrid.FocusedColumn.VisibleIndex;
                _createQuotationViewModel.FieldName = this.QuotationGrid.FocusedColumn.FieldName;
            }
            catch
            {
                // ignored
            }
        }

        /// <summary>
        /// Opens a single-selection inventory picker priced from the customer's price list as of
        /// the document date. On OK the view model places the result at the given row and field.
        /// </summary>
        private bool CreateQuotationViewModel_EventOpenInventoryPickerForm(int row, string fieldName)
        {
            try
            {
                InventoryPickerViewModel inventoryPickerViewModel = new InventoryPickerViewModel(InventoryTypeFind.All, string.Empty, _createQuotationViewModel.AutoSearch, false, _createQuotationViewModel.RetrieveCustomerSetting.Pricelist, _createQuotationViewModel.CustomerName);

                inventoryPickerViewModel.CurrentPricelistDate = _createQuotationViewModel.DocumentDate;
                inventoryPickerViewModel.SelectionMode = EnumHelper.GetDescriptionAttribute(SelectionType.Single);
                InventoryPicker inventoryPicker = new InventoryPicker(inventoryPickerViewModel);

                if (inventoryPicker.ShowDialog() == true)
                {
                    _createQuotationViewModel.PopulateResultsToGrid(row, fieldName, inventoryPickerViewModel);
                }
                else
                {
                    // Only a cancelled dialog returns false. After an exception has been shown in
                    // ErrorDialog, the method falls through and returns true.
                    return false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            return true;
        }

        /// <summary>
        /// Lets the user choose a tax code for a line and recalculates that line's tax. Every path
        /// sets taxValue to 0 and returns true, including cancel and exceptions shown in
        /// ErrorDialog, so callers cannot tell these cases apart from the result.
        /// </summary>
        private bool CreateQuotationViewModel_EventOpenTaxCodePicker(int row, clTaxCodes taxCodes, out decimal taxValue)
        {
            try
            {
                TaxCodePickerViewModel taxCodePickerViewModel = new TaxCodePickerViewModel();
                taxCodePickerViewModel.TaxCodeItemEntities = new ObservableCollection<TaxCodeEntity>();
                // Each clTaxCode becomes a TaxCodeEntity holding only its code and description.
                // Other data on the tax code is not passed to the picker.
                foreach (clTaxCode item in taxCodes)
                {
                    TaxCodeEntity taxCodeEntity = new TaxCodeEntity
                    {
                        TaxCode = item.Code,
                        Description = item.Description
                    };
                    taxCodePickerViewModel.TaxCodeItemEntities.Add(taxCodeEntity);
                }

                TaxCodePicker taxCodePicker = new TaxCodePicker(taxCodePickerViewModel);
                if (taxCodePicker.ShowDialog() == true)
                {
                    // row is a position in ProcessDocDTEntities reached with ElementAt. An index
                    // out of range throws, and the catch shows the exception in ErrorDialog.
                    _createQuotationViewModel.ProcessDocDTEntities.ElementAt(row).TaxCode = taxCodePickerViewModel.SelectedItemTaxCode.TaxCode;
                    var taxLine = (clTaxLine)_createQuotationViewModel.ProcessDocDTEntities.ElementAt(row).TaxObject;
                    // The line's TaxObject, as a clTaxLine, is given the current line Amount and
                    // the new code before it calculates, so the total uses both new inputs.
                    taxLine.InputLineAmount = _createQuotationViewModel.ProcessDocDTEntities.ElementAt(row).Amount;
                    taxLine.InputTaxCode = taxCodePickerViewModel.SelectedItemTaxCode.TaxCode;
                    if (taxLine != null)
                    {
                        // When the tax line reports LineNotValid, the line's Tax keeps its
                        // previous value and only TaxCode has changed.
                        if (!taxLine.LineNotValid)
                        {
                            _createQuotationViewModel.ProcessDocDTEntities.ElementAt(row).Tax = taxLine.ReturnTotalTax();
                            taxValue = 0;
                            return true;
                        }
                        else
                        {
                            taxValue = 0;
                            return true;
                        }
                    }
                    else
                    {
                        taxValue = 0;
                        return true;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            taxValue = 0;
            return true;
        }

        /// <summary>
        /// Focuses the grid, shows the focus rectangle, then moves to the row and the column with
        /// the given field name. Also called from QuoteData_PreviewKeyDown. If no column has that
        /// field name, FocusedColumn becomes null.
        /// </summary>
        private void CreateQuotationViewModel_EventFocussedGridCell(int row, string fieldName)
        {
            this.QuotationGrid.Focus();
            this.QuotationGrid.ShowFocusedRectangle = true;
            this.QuotationGrid.FocusedRowHandle = row;
            this.QuotationGrid.FocusedColumn = QuoteData.Columns.Where(c => c.FieldName == fieldName).FirstOrDefault();
        }

        /// <summary>
        /// Edits the line's Extended text in a dialog and writes the text back only on OK.
        /// </summary>
        private void CreateQuotationViewModel_EventOpenExtendedDescription(int row)
        {
            ExtendedDescriptionViewModel descriptionViewModel = new ExtendedDescriptionViewModel();
            descriptionViewModel.Description = _createQuotationViewModel.ProcessDocDTEntities.ElementAt(row).Extended;
            ExtendedDescription descriptionDialog = new ExtendedDescription(descriptionViewModel);
            if (descriptionDialog.ShowDialog() == true)
            {
                _createQuotationViewModel.ProcessDocDTEntities.ElementAt(row).Extended = descriptionViewModel.Description;
            }
            // The grid's current column is cleared whether or not the dialog was accepted.
            QuoteData.CurrentColumn = null;
        }

        /// <summary>
        /// Shows the customer's outstanding and overdue invoices. A null or empty customer name
        /// returns before any data is loaded or any dialog is shown.
        /// </summary>
        private void CreateQuotationViewModel_EventOpenAccountBalance(string customerName)
        {
            SalesDocInfoViewModel salesDocInfoViewModel = new SalesDocInfoViewModel();
            if (string.IsNullOrEmpty(customerName))
            {
                return;
            }
            salesDocInfoViewModel.LoadOutstandingOverdueInvoices(customerName, true);
            SalesDocInfo salesDocInfo = new SalesDocInfo(customerName, salesDocInfoViewModel);
            salesDocInfo.ShowDialog();
        }

        /// <summary>
        /// Same pattern as the account balance view, but loads the customer's open orders. A null
        /// or empty name shows nothing.
        /// </summary>
        private void CreateQuotationViewModel_EventOpenOrders(string customerName)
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
        /// Same pattern again, loading the customer's quotes. A null or empty name shows nothing.
        /// </summary>
        private void CreateQuotationViewModel_EventOpenQuotes(string customerName)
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
        /// Displays the credit details the caller has already prepared. Nothing is read back.
        /// </summary>
        private void CreateQuotationViewModel_EventOpenAvailableCredit(CreditInfoViewModel creditInfoViewMode)
        {
            CreditInfo creditInfo = new CreditInfo(creditInfoViewMode);
            creditInfo.ShowDialog();
        }

        /// <summary>
        /// Opens attachments for the transaction type and guid. After the browser closes, whatever
        /// the dialog result, AttachmentCount is copied into FileCount so the form shows the count
        /// after any adds or removals.
        /// </summary>
        private void CreateQuotationViewModel_EventOpenFileBrowserForm(FileBrowserTransactionTypes transType, string guid)
        {
            try
            {
                FileBrowserViewModel fileBrowserViewModel = new FileBrowserViewModel(transType, guid, "");
                FileBrowser fileBrowser = new FileBrowser(fileBrowserViewModel);
                fileBrowser.ShowDialog();
                _createQuotationViewModel.FileCount = fileBrowserViewModel.AttachmentCount;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Images for the part number are loaded into the view model before the window is
        /// constructed and shown.
        /// </summary>
        private void CreateQuotationViewModel_EventOpenImagesForm(string partNumber)
        {
            InventoryImagesViewModel inventoryImagesViewModel = new InventoryImagesViewModel();
            inventoryImagesViewModel.InventoryImagesLoad(partNumber);
            InventoryImages inventoryImages = new InventoryImages(inventoryImagesViewModel);
            inventoryImages.ShowDialog();
        }

        /// <summary>
        /// The dialog edits the view model's BuyoutCostList directly; the second argument is an
        /// empty string. True means the user confirmed.
        /// </summary>
        private bool CreateQuotationViewModel_EventOpenBuyoutCostForm()
        {
            BuyoutCost _buyoutCost = new BuyoutCost(_createQuotationViewModel.BuyoutCostList,"");
            if (_buyoutCost.ShowDialog() == true)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Shows the given weight list. The dialog result is ignored.
        /// </summary>
        private void CreateQuotationViewModel_EventOpenItemWeightForm(List<ItemWeightListEntity> itemWeightList)
        {
            ItemWeight itemWeight = new ItemWeight(itemWeightList);
            itemWeight.ShowDialog();
        }

        /// <summary>
        /// Cost edits stay in the passed view model. The bool only reports whether the user
        /// accepted.
        /// </summary>
        private bool CreateQuotationViewModel_EventOpenDeliveryCostForm(DeliveryCostsViewModel deliveryCostsViewModel)
        {
            DeliveryCosts deliveryCosts = new DeliveryCosts(deliveryCostsViewModel);
            if (deliveryCosts.ShowDialog() == true)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Offers the view model's PriceEntities. On OK the Selling value of the chosen price
        /// becomes the line's Price and true is returned.
        /// </summary>
        private bool CreateQuotationViewModel_EventOpenSalesPrice(int row)
        {
            SalesPricePickerViewModel salesPricePickerViewModel = new SalesPricePickerViewModel();
            salesPricePickerViewModel.PriceEntities = _createQuotationViewModel.PriceEntities;
            SalesPricePicker salesPicker = new SalesPricePicker(salesPricePickerViewModel);
            if (salesPicker.ShowDialog() == true)
            {
                _createQuotationViewModel.ProcessDocDTEntities.ElementAt(row).Price = salesPricePickerViewModel.SelectedPrice.Selling;
                return true;
            }
            return false;
        }

        /// <summary>
        /// Tax line edits stay in the passed view model. True is returned only on OK.
        /// </summary>
        private bool CreateQuotationViewModel_EventOpenTaxLinePicker(TaxLinePickerViewModel taxLinePickerViewModel)
        {
            TaxLinePicker taxLinePicker = new TaxLinePicker(taxLinePickerViewModel);

            if (taxLinePicker.ShowDialog() == true)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// LoadData is called first. The import dialog is shown only when the view model reports
        /// HasFile. Without a file, or on cancel, the method returns false.
        /// </summary>
        private bool CreateQuotationViewModel_EventOpenSalesItemImport(SalesItemImportViewModel salesItemImportViewModel)
        {
            LoadData(salesItemImportViewModel);
            if (salesItemImportViewModel.HasFile)
            {
                SalesItemImport salesItemImport = new SalesItemImport(salesItemImportViewModel);
                if (salesItemImport.ShowDialog() == true)
                {
                    return true;
                }
                return false;
            }
            return false;
        }

        private async void LoadData(SalesItemImportViewModel salesItemImportViewModel)
        {
            SalesItemImport salesItemImport = new SalesItemImport(salesItemImportViewModel);
            await salesItemImportViewModel.LoadData();
        }

        /// <summary>
        /// Picks a stock location for a part. On OK the location is written to the line and also
        /// stored as the view model's DefaultInvLocation, and the grid's current column is cleared.
        /// Cancel changes nothing and returns false.
        /// </summary>
        private bool CreateQuotationViewModel_EventOpenInventoryLocationPicker(int row, string partNumber, bool isShowWarehousesOnly, int itemServJourType)
        {
            InvLocationPickerViewModel invLocationPickerViewModel = new InvLocationPickerViewModel(partNumber, isShowWarehousesOnly, itemServJourType);
            InvLocationPicker invLocationPicker = new InvLocationPicker(invLocationPickerViewModel);
            if (invLocationPicker.ShowDialog() == true)
            {
                _createQuotationViewModel.ProcessDocDTEntities.ElementAt(row).Location = invLocationPickerViewModel.SelectedLocationEntity.Location;
                _createQuotationViewModel.DefaultInvLocation = invLocationPickerViewModel.SelectedLocationEntity.Location;
                QuoteData.CurrentColumn = null;
                return true;
            }
            return false;
        }

        /// <summary>
        /// AfterSalesDimensionsOpen runs only when DialogResult is exactly true. Cancelling the
        /// dialog skips it.
        /// </summary>
        private void CreateQuotationViewModel_EventOpenSalesDimensionsForm(SalesDimensionsPickerViewModel salesDimensionsPickerViewModel)
        {
            SalesDimensionsPicker salesDimensionsPicker = new SalesDimensionsPicker(salesDimensionsPickerViewModel);
            salesDimensionsPicker.ShowDialog();
            if (salesDimensionsPicker.DialogResult != true)
            {
                return;
            }
            _createQuotationViewModel.AfterSalesDimensionsOpen();
        }

        /// <summary>
        /// Unlike the dimensions form, this continues unless DialogResult is exactly false. It then
        /// calls AfterRemoveDocumentClick(true).
        /// </summary>
        private void CreateQuotationViewModel_EventOpenSalesOrderReasonCodeForm(SalesOrderReasonCodeViewModel salesOrderReasonCodeViewModel)
        {
            SalesOrderReasonCodePicker salesOrderReasonCodePicker = new SalesOrderReasonCodePicker(salesOrderReasonCodeViewModel, false);
            salesOrderReasonCodePicker.ShowDialog();
            if (salesOrderReasonCodePicker.DialogResult == false)
            {
                return;
            }
            _createQuotationViewModel.AfterRemoveDocumentClick(true);
        }

        /// <summary>
        /// Prepares an inventory requisition from the current lines, owner and technician. When
        /// isAdjustWithoutChangeInQty is set, no dialog is shown: FileRecordClick runs at once, the
        /// resulting helper entity is copied back, and true is returned. Otherwise the helper
        /// entity is copied only on OK. Exceptions are rethrown to the view model.
        /// </summary>
        private bool CreateQuotationViewModel_EventOpenInventoryIssueForm(string docNumber, bool isAdjustWithoutChangeInQty, bool isPJBToIJB)
        {
            try
            {
                InventoryRequisitionViewModel requisitionViewModel = new InventoryRequisitionViewModel(docNumber, isPJBToIJB, true);
                requisitionViewModel.ProcessDocListFromIJB = _createQuotationViewModel.ProcessDocDTEntities;
                requisitionViewModel.OwnerCode = _createQuotationViewModel.OwnerName;
                requisitionViewModel.TechnicianName = _createQuotationViewModel.SelectedTechnician;
                requisitionViewModel.IsPJBToIJB = isPJBToIJB;
                requisitionViewModel.IsAdjustWithoutChangeInQty = isAdjustWithoutChangeInQty;

                InventoryRequisition requisition = new InventoryRequisition(requisitionViewModel);
                if (isAdjustWithoutChangeInQty)
                {
                    requisitionViewModel.FileRecordClick();
                    _createQuotationViewModel.RequisitionHelperEntityFromIR = requisitionViewModel.RequisitionHelperEntityForInvoiceJob;
                    return true;
                }
                else if (requisition.ShowDialog() == true)
                {
                    _createQuotationViewModel.RequisitionHelperEntityFromIR = requisitionViewModel.RequisitionHelperEntityForInvoiceJob;
                    return true;
                }
            }
            catch (Exception Ex)
            {
                throw Ex;
            }
            return false;
        }

        /// <summary>
        /// Opens a requisition for the current DocNumber. On OK the form is cleared with
        /// ClearForm(true), as the inline comment says, to refresh the data, and true is returned.
        /// </summary>
        private bool CreateQuotationViewModel_EventOpenInventoryIssueFormOnIssueWork()
        {
            try
            {
                InventoryRequisitionViewModel requisitionViewModel = new InventoryRequisitionViewModel(_createQuotationViewModel.DocNumber, false, false);
                InventoryRequisition requisition = new InventoryRequisition(requisitionViewModel);
                requisition.ShowDialog();

                //  load form to refresh data
                if (requisition.DialogResult == true)
                {
                    _createQuotationViewModel.ClearForm(true);
                    return true;
                }
            }
            catch (Exception Ex)
            {
                throw Ex;
            }
            return false;
        }

        /// <summary>
        /// The result is the view model's _isSucessful flag rather than the dialog result, so
        /// closing the dialog any other way returns whatever that flag holds.
        /// </summary>
        private bool CreateQuotationViewModel_EventOpenSplitPaymentForm(SplitPaymentsViewModel splitPaymentsViewModel)
        {
            SplitPayments splitPayments = new SplitPayments(splitPaymentsViewModel);
            splitPayments.ShowDialog();
            return splitPaymentsViewModel._isSucessful;
        }

        /// <summary>
        /// On OK, the picked account/department string and the account description are copied into
        /// the view model. Otherwise nothing changes.
        /// </summary>
        private void CreateQuotationViewModel_EventOpenAccountPickerForm(ViewModels.ControlPanel.AccountPickerViewModel accountPickerViewModel)
        {
            Views.ControlPanel.AccountPicker accountPicker = new Views.ControlPanel.AccountPicker(accountPickerViewModel);
            accountPicker.ShowDialog();
            if (accountPicker.DialogResult == true)
            {
                _createQuotationViewModel.AccountNumber = accountPickerViewModel.PickedAcctDeptString;
                _createQuotationViewModel.AccountDescription = accountPickerViewModel.PickedAccountDesc;
                return;
            }
        }

        /// <summary>
        /// Opens a read-only price check for one part. The other constructor arguments are fixed at
        /// empty strings and false.
        /// </summary>
        private void CreateQuotationViewModel_EventOpenPriceCheck(string partNumber)
        {
            PriceCheck priceCheck = new PriceCheck(new PriceCheckViewModel(partNumber, "", "", false));
            priceCheck.ShowDialog();
        }

        /// <summary>
        /// A close requested by the view model still passes through OnClosing, so ClearForm(false)
        /// can cancel it.
        /// </summary>
        private void CreateQuotationViewModel_EventCloseForm()
        {
            Close();
        }

        /// <summary>
        /// The spell checker is attached only when the Description column's editor opens. Other
        /// columns get none. Exceptions are rethrown.
        /// </summary>
        private void QuotationGrid_ShownEditor(object sender, EditorEventArgs e)
        {
            try
            {
                if (e.Column.FieldName == "Description")
                {
                    CommonFunctions.SetupSpellChecker(QuotationGrid.ActiveEditor);
                }
            }
            catch (Exception Ex)
            {
                throw Ex;
            }
        }

        /// <summary>
        /// Decides whether a cell editor may open. The checks run in order and the first one that
        /// cancels ends the method, so a later rule is never reached for a cell an earlier rule has
        /// blocked.
        /// </summary>
        private void QuotationGrid_BeforeEdit(object sender, ShowingEditorEventArgs e)
        {
            // With no customer chosen, no cell can be edited. CustomerName is read through Length,
            // so it must not be null here.
            if (_createQuotationViewModel.CustomerName.Length == 0)
            {
                e.Cancel = true;
                return;
            }

            // During a quote-to-job or job-to-invoice conversion, the item number and description
            // of lines carried over from the source document are locked. Lines flagged
            // IsNewInConvert stay editable.
            if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.ItemNumber) ||
                e.Column.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Description))
            {
                if (!_createQuotationViewModel.SelectedProcessDocDTEntity.IsNewInConvert)
                {
                    if (_createQuotationViewModel.IsQuoteToPJB || _createQuotationViewModel.IsPJBToIJB)
                    {
                        e.Cancel = true;
                        return;
                    }
                }
            }

            // A line without an item Number can only have its Number cell edited, so an item must
            // be entered first. Convert.ToString turns a null Number into an empty string, which
            // also counts as empty.
            if (string.IsNullOrEmpty(Convert.ToString(_createQuotationViewModel.SelectedProcessDocDTEntity.Number)) || string.IsNullOrWhiteSpace(Convert.ToString(_createQuotationViewModel.SelectedProcessDocDTEntity.Number)))
            {
                if (e.Column.FieldName != "Number")
                {
                    e.Cancel = true;
                    return;
                }
            }

            // The margin percentage is never editable here.
            if (e.Column.FieldName == "MarginPercentage")
            {
                e.Cancel = true;
                return;
            }

            // Amount opens for editing only when the view model's IsAllowEditingAmount is set.
            if (e.Column.FieldName == "Amount" && !_createQuotationViewModel.IsAllowEditingAmount)
            {
                e.Cancel = true;
                return;
            }

            // Qty is editable only on a quotation and JobQty only on a process job. On an invoice,
            // for example, both are blocked.
            if (e.Column.FieldName == "Qty" || e.Column.FieldName == "JobQty")
            {
                if (e.Column.FieldName == "Qty" && _createQuotationViewModel._transactionType != WSTransactionType.Quotation)
                {
                    e.Cancel = true;
                    return;
                }
                else if (e.Column.FieldName == "JobQty" && _createQuotationViewModel._transactionType != WSTransactionType.ProcessJob)
                {
                    e.Cancel = true;
                    return;
                }
            }

            // Opening the UsedQty editor notifies the view model first. The edit itself is not
            // cancelled.
            if (e.Column.FieldName == "UsedQty")
            {
                _createQuotationViewModel.UsedQtyChanged();
            }

            // For an internal asset on any of the three listed transaction types, trying to edit
            // Price or DiscountPercentage clears the line's price instead and cancels the edit.
            if (_createQuotationViewModel.InternalAssetInfo.IsInternalAsset)
            {
                if (_createQuotationViewModel._transactionType == WSTransactionType.Invoice ||
                _createQuotationViewModel._transactionType == WSTransactionType.ProcessJob ||
                _createQuotationViewModel._transactionType == WSTransactionType.Quotation)
                {
                    if (e.Column.FieldName == "Price" || e.Column.FieldName == "DiscountPercentage")
                    {
                        _createQuotationViewModel.ClearPriceWhenInternalAsset(((SalesEntity)e.Row).LineNumber - 1, false);
                        e.Cancel = true;
                        return;
                    }
                }
            }

        }

        /// <summary>
        /// Detaches four handlers, then lets ClearForm(false) decide. If it returns false the close
        /// is cancelled and the window stays open; if it returns true the close goes ahead.
        /// base.OnClosing runs last with that decision.
        /// </summary>
        protected override async void OnClosing(CancelEventArgs e)
        {
            _createQuotationViewModel.EventOpenWorkshopDocDefChgForm -= CreateQuotationViewModel_EventOpenWorkshopDocDefChgForm;
            _createQuotationViewModel.EventOpenCRMUserProcessingForm -= _createQuotationViewModel_EventOpenCRMUserProcessingForm;
            _createQuotationViewModel.EventOpenAddLPO -= CreateQuotationViewModel_EventOpenAddLPO;
            _createQuotationViewModel.EventOpenCashguardSettings -= _posDashboardViewModel_EventOpenCashguardSettings;

            if (!await _createQuotationViewModel.ClearForm(false))
            {
                e.Cancel = true;
            }
            else
                e.Cancel = false;

            base.OnClosing(e);
        }

        private void btnHomeClick_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }

        /// <summary>
        /// The view model's SerialNumList is given to the picker's view model after the window is
        /// constructed and before it is shown. True means the user confirmed.
        /// </summary>
        private bool CreateQuotationViewModel_EventOpenSerialNumbers(SerialNumbersPickersViewModel serialNumberViewModel)
        {
            SerialNumbersPicker serialNumbersPicker = new SerialNumbersPicker(serialNumberViewModel);

            serialNumberViewModel.serialNumberList = _createQuotationViewModel.SerialNumList;
            if (serialNumbersPicker.ShowDialog() == true)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Formats only decimal columns. On a line with no item Number every decimal cell shows
        /// blank, so empty placeholder lines show no zeros. Decimal columns other than the ones
        /// listed keep their default text.
        /// </summary>
        private void QuoteGrid_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            if (e.Column.FieldType.Name == "Decimal" && e.Row != null)
            {
                if (string.IsNullOrEmpty(((SalesEntity)e.Row).Number))
                {
                    e.DisplayText = string.Empty;
                    return;
                }

                if (e.Column.FieldName == "Qty" ||
                   e.Column.FieldName == "JobQty" ||
                   e.Column.FieldName == "UsedQty" ||
                   e.Column.FieldName == "InvoicedQty")
                {
                    // Quantities show thousands separators and up to four decimals, with no
                    // trailing zeros. For example, 1234.5 shows as "1,234.5" and 2 shows as "2".
                    decimal qty = decimal.Parse(e.DisplayText);
                    e.DisplayText = qty.ToString("#,##0.####");
                }
                else if (e.Column.FieldName == "Price")
                {
                    // Prices always show at least two decimals and at most four. For example,
                    // 1234.5 shows as "1,234.50" and 3.14159 shows as "3.1416".
                    decimal price = decimal.Parse(e.DisplayText);
                    e.DisplayText = price.ToString("#,0.00##");
                }
            }
        }

        /// <summary>
        /// Shows the journal-entry report already held in the view model's _arJEReports, which must
        /// be set before the event is raised. The viewer title is taken from the report's Period
        /// value.
        /// </summary>
        private void CreateQuotationViewModel_EventOpenActiveReportViewer()
        {
            ActiveReportViewerViewModel activeReportViewerViewModel = new ActiveReportViewerViewModel();
            activeReportViewerViewModel.IsRedoVisible = false;
            activeReportViewerViewModel.ActiveReportViewerTitle = _createQuotationViewModel._arJEReports.Period.Value;
            activeReportViewerViewModel.ReportFilterName = "JEReport";
            // The report is loaded into the viewer's view model first, and the window then loads
            // the report's Document again through LoadReport before it is shown.
            activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_createQuotationViewModel._arJEReports);
            activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
            ActiveReportViewer activeReportViewer = new ActiveReportViewer(_createQuotationViewModel._arJEReports, false, activeReportViewerViewModel, _createQuotationViewModel);
            activeReportViewer.LoadReport(_createQuotationViewModel._arJEReports.Document, false, activeReportViewerViewModel, _createQuotationViewModel);
            activeReportViewer.ShowDialog();
        }

        /// <summary>
        /// SetDocumentInfoNotes runs after the dialog is constructed and before it is shown. True
        /// means the user confirmed the change.
        /// </summary>
        private bool CreateQuotationViewModel_EventOpenWorkshopDocDefChgForm(WorkshopDocRefChgViewModel workshopDocRefChgViewModel)
        {
            WorkshopDocRefChg workshopDocRefChg = new WorkshopDocRefChg(workshopDocRefChgViewModel);
            _createQuotationViewModel.SetDocumentInfoNotes();
            if (workshopDocRefChg.ShowDialog() == true)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Moves job instruction text between the view model and the rich edit control. With isSet
        /// true, Notes is pushed into the control; with false, the control's current text is read
        /// back into Notes.
        /// </summary>
        private void CreateQuotationViewModel_EventGetJobInstructionDataFromRichEditControl(bool isSet)
        {
            if (isSet)
            {
                richEditTextControl1.RichEditText = _createQuotationViewModel.Notes;
            }
            else
            {
                _createQuotationViewModel.Notes = richEditTextControl1.RichEditText;
            }

        }

        /// <summary>
        /// Moves the grid's view to its last row. Always returns true.
        /// </summary>
        private bool CreateQuotationViewModel_EventGridLastrowFocus()
        {
            QuoteData.View.MoveLastRow();
            return true;
        }

        /// <summary>
        /// The bin choice stays in the passed view model. True is returned only on OK.
        /// </summary>
        private bool CreateQuotationViewModel_EventOpenInvLocBinPickForm(InvLocBinPickerViewModel invLocBinPickerViewModel)
        {

            InvLocBinPicker invLocBinPicker = new InvLocBinPicker(invLocBinPickerViewModel);
            if (invLocBinPicker.ShowDialog() == true)
            {
                return true;
            }
            return false;

        }

        /// <summary>
        /// Makes the report viewer visible, then shows the view model's current report in a modal
        /// viewer.
        /// </summary>
        private void CreateQuotationViewModel_EventOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel)
        {
            activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
            ActiveReportViewer activeReportViewer = new ActiveReportViewer(_createQuotationViewModel.report, false, activeReportViewerViewModel, _createQuotationViewModel);
            activeReportViewer.ShowDialog();
        }

        /// <summary>
        /// Opens the read-only view of the document. The dialog result is ignored.
        /// </summary>
        private void CreateQuotationViewModel_EventOpenCreateQuotationViewForm(CreateQuotationViewViewModel createQuotationViewViewModel)
        {
            CreateQuotationView createQuoteView = new CreateQuotationView(createQuotationViewViewModel);
            createQuoteView.ShowDialog();
        }

        /// <summary>
        /// True only when the user authorizes in the dialog. Any other close returns false.
        /// </summary>
        private bool CreateQuotationViewModel_EventOpenAuthorization(AuthorizationViewModel authorizationViewModel)
        {
            Authorization authorization = new Authorization(authorizationViewModel);
            if (authorization.ShowDialog() == true)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Like the account-balance handler, but it takes the customer from the view model and does
        /// not check for an empty name before loading.
        /// </summary>
        private void CreateQuotationViewModel_EventOpenSalesDocInfoForm()
        {
            SalesDocInfoViewModel salesDocInfoViewModel = new SalesDocInfoViewModel();
            salesDocInfoViewModel.LoadOutstandingOverdueInvoices(_createQuotationViewModel.CustomerName, true);
            SalesDocInfo salesDocInfo = new SalesDocInfo(_createQuotationViewModel.CustomerName, salesDocInfoViewModel);
            salesDocInfo.ShowDialog();
        }

        /// <summary>
        /// Handles keys before the grid sees them, and does nothing at all unless
        /// IsAllowEditingGridCol is set. Return or Tab on an empty item cell opens item picking. On
        /// quantity or row cells, Return or Tab either recalculates the line (new document) or
        /// moves to the next line and picks an item (edited document). Ctrl+Shift+B opens buyout
        /// cost.
        /// </summary>
        private void QuoteData_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            if (!_createQuotationViewModel.IsAllowEditingGridCol)
                return;

            if (QuotationGrid.FocusedColumn != null)
            {
                try
                {
                    int row = 0;

                    if (QuotationGrid.FocusedColumn.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.ItemNumber))
                    {
                        if (e.Key == Key.Return || e.Key == Key.Tab)
                        {

                            // The item cell counts as empty when there is no active editor, its
                            // value is null, or the value's text is empty.
                            if (((GridControl)sender).CurrentColumn.View.ActiveEditor == null ||
                                 ((GridControl)sender).CurrentColumn.View.ActiveEditor.EditValue == null ||
                                 string.IsNullOrEmpty(((GridControl)sender).CurrentColumn.View.ActiveEditor.EditValue.ToString()) ||
                                 ((GridControl)sender).CurrentColumn.View.ActiveEditor.EditValue.ToString().Length == 0)
                            {
                                // IsGridEntered is true only while PickInventoryItem runs for the
                                // focused row, so the view model can tell that the pick came from
                                // the keyboard in the grid.
                                _createQuotationViewModel.IsGridEntered = true;
                                e.Handled = true;
                                row = _createQuotationViewModel.ProcessDocDTEntities.Count - 1;
                                _createQuotationViewModel.PickInventoryItem(QuotationGrid.FocusedRowHandle, EnumHelper.GetDescriptionAttribute(SalesFieldName.ItemNumber), "");
                                _createQuotationViewModel.IsGridEntered = false;
                            }
                        }
                        else
                        {
                            // Any other key in the item column is swallowed when the view model
                            // refuses a change to the focused serial/lot line.
                            if (!_createQuotationViewModel.AllowSerialLotRowChange(QuotationGrid.FocusedRowHandle))
                            {
                                e.Handled = true;
                            }
                        }
                    }
                    else if (QuotationGrid.FocusedColumn.FieldName == "InvoicedQty" ||
                             QuotationGrid.FocusedColumn.FieldName == "JobQty" ||
                             QuotationGrid.FocusedColumn.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Row))
                    {
                        if (_createQuotationViewModel.ReferenceProcessDocsSales == ProcessingEnum.New)
                        {
                            // Applies only to a new document, on Return or Tab, when the cell
                            // converts to 1. Convert.ToInt64 rounds, so 1.4 counts as 1 and 2 does
                            // nothing. A value that cannot be converted throws, and the exception
                            // is shown in ErrorDialog.
                            if ((e.Key == Key.Tab || e.Key == Key.Return) && Convert.ToInt64(((GridControl)sender).CurrentCellValue) == 1)
                            {
                                // GridAfterEdit is given the quantity field that matters for the
                                // transaction type. A quotation passes the Row field description,
                                // a process job passes "JobQty" and an invoice passes
                                // "InvoicedQty".
                                switch (_createQuotationViewModel._transactionType)
                                {
                                    case WSTransactionType.Quotation:
                                        _createQuotationViewModel.GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Row), QuotationGrid.FocusedRowHandle, false, false, false, false);
                                        break;
                                    case WSTransactionType.ProcessJob:
                                        _createQuotationViewModel.GridAfterEdit("JobQty", QuotationGrid.FocusedRowHandle, false, false, false, false);
                                        break;
                                    case WSTransactionType.Invoice:
                                        _createQuotationViewModel.GridAfterEdit("InvoicedQty", QuotationGrid.FocusedRowHandle, false, false, false, false);
                                        break;
                                }
                            }
                        }
                        else if (QuotationGrid.FocusedColumn.FieldName == "InvoicedQty" ||
                             QuotationGrid.FocusedColumn.FieldName == "JobQty" ||
                             QuotationGrid.FocusedColumn.FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Row))
                        {
                            if (_createQuotationViewModel.ReferenceProcessDocsSales == ProcessingEnum.Edit)
                            {
                                if (e.Key == Key.Return || e.Key == Key.Tab)
                                {
                                    _createQuotationViewModel.IsGridEntered = true;
                                    _createQuotationViewModel.IsGridInvExists = true;
                                    e.Handled = true;
                                    long lRow = 0;
                                    // On the last line, the view model may append a line and focus
                                    // moves to the item column of the last line. On any other
                                    // line, focus moves to the item column of the next line. After
                                    // that an item pick is started.
                                    if (_createQuotationViewModel.SelectedRowIndex == _createQuotationViewModel.ProcessDocDTEntities.Count - 1)
                                    {
                                        _createQuotationViewModel.ValidateGridAddNewIfNeeded(false, false, false);
                                        lRow = _createQuotationViewModel.ProcessDocDTEntities.Count - 1;
                                        CreateQuotationViewModel_EventFocussedGridCell(Convert.ToInt32(lRow), EnumHelper.GetDescriptionAttribute(SalesFieldName.ItemNumber));
                                    }
                                    else
                                    {
                                        row = _createQuotationViewModel.SelectedRowIndex + 1;
                                        CreateQuotationViewModel_EventFocussedGridCell(Convert.ToInt32(row), EnumHelper.GetDescriptionAttribute(SalesFieldName.ItemNumber));
                                    }
                                    _createQuotationViewModel.PickInventoryItem(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.ItemNumber), "");
                                    _createQuotationViewModel.IsGridEntered = false;
                                }
                            }
                        }
                    }
                }
                catch (Exception Ex)
                {
                    ErrorDialog.ShowDialog(Ex, false);
                }
            }

            // Ctrl+Shift+B opens buyout cost from any column, but only when the early
            // IsAllowEditingGridCol check at the top has passed.
            if (e.Key == Key.B)
            {
                if ((Keyboard.Modifiers & ModifierKeys.Control) == ModifierKeys.Control)
                {
                    if ((Keyboard.Modifiers & ModifierKeys.Shift) == ModifierKeys.Shift)
                    {
                        _createQuotationViewModel.BuyoutCost();
                    }
                }
            }
        }

        /// <summary>
        /// Reacts when the serviceable item selection changes. It acts only when an item is
        /// selected, no inventory, job or quotation load is in progress, and the document is
        /// neither being converted nor opened from a report. Loads therefore do not start this flow
        /// again.
        /// </summary>
        private async void ServiceableItem_EditValueChanged(object sender, EventArgs e)
        {
            // ResultForOpenJob is reset on every change, including changes that go on to be
            // ignored.
            _createQuotationViewModel.ResultForOpenJob = false;
            if (_createQuotationViewModel.SelectedServiceableItemName != null
                && !_createQuotationViewModel.IsLoadingInv
                 && !_createQuotationViewModel.IsLoadingJob
                  && !_createQuotationViewModel.IsLoadingQutation)
            {
                if (!_createQuotationViewModel._isConvert && !_createQuotationViewModel.isFromReport) //logic to open workshopquotation picker while creating a new document except convert and from report
                {
                    string serviceableMachineCode = _createQuotationViewModel.SelectedServiceableItemName.ServiceableItemCode;
                    // The selected item is captured before ClearForm(true) runs, so the same item
                    // can be put back once the form has been cleared.
                    ServiceableItemsEntity objServiceableItemsEntity = new ServiceableItemsEntity();
                    objServiceableItemsEntity = _createQuotationViewModel.SelectedServiceableItemName;

                    // If the view model declines to clear the form, the handler stops and the
                    // item's details are not applied.
                    if (!await _createQuotationViewModel.ClearForm(true))
                    {
                        return;
                    }
                    fromItemPicker = false;
                    // For an invoice or process job with OpenQuotationPicker set, a quotation
                    // picker narrowed by the item's owner code opens. A chosen quote is converted
                    // into the current document. The flag is then reset and the method returns
                    // without copying the item fields.
                    if (_createQuotationViewModel.OpenQuotationPicker)
                    {
                        if (_createQuotationViewModel._transactionType == WSTransactionType.Invoice || _createQuotationViewModel._transactionType == WSTransactionType.ProcessJob)
                        {
                            WorkshopDocPickerViewModel quotePickerViewModel = new WorkshopDocPickerViewModel(WSTransactionType.Quotation, _createQuotationViewModel.PickerStartDate, _createQuotationViewModel.PickerEndDate, false, true, false, objServiceableItemsEntity.OwnerCode);
                            WorkshopDocPicker workshopDocPicker = new WorkshopDocPicker(quotePickerViewModel);
                            if (workshopDocPicker.ShowDialog() == true)
                            {
                                if (!string.IsNullOrEmpty(quotePickerViewModel.SelectedProcessDocEntity.ProcessDocID))
                                {
                                    _createQuotationViewModel.CovertQuoteToDocument(quotePickerViewModel.SelectedProcessDocEntity.ProcessDocID);
                                }
                            }
                            _createQuotationViewModel.OpenQuotationPicker = false;
                            return;
                        }
                    }
                    // Restores the captured item and copies its customer, owner, details and
                    // internal-asset data. This is the same set the workshop document picker
                    // copies, so keep the two in step.
                    _createQuotationViewModel.SelectedServiceableItemCode = objServiceableItemsEntity.ServiceableItemCode;
                    _createQuotationViewModel.SelectedServiceableItemName = objServiceableItemsEntity;
                    _createQuotationViewModel.CustomerName = objServiceableItemsEntity.CustomerCode;
                    _createQuotationViewModel.OwnerName = objServiceableItemsEntity.OwnerCode;
                    _createQuotationViewModel.CustomerDetails = objServiceableItemsEntity.CustomerDetails;
                    _createQuotationViewModel.OwnerDetails = objServiceableItemsEntity.OwnerDetails;
                    _createQuotationViewModel.IsVisibleInternalAssetLabel = objServiceableItemsEntity.IsInternalAsset;
                    _createQuotationViewModel.InternalAssetInfo.IsInternalAsset = objServiceableItemsEntity.IsInternalAsset;
                    _createQuotationViewModel.InternalAssetInfo.AssetNumber = objServiceableItemsEntity.AssetNumber;
                    _createQuotationViewModel.InternalAssetInfo.AssetServiceCostAccount = objServiceableItemsEntity.AssetServiceCostAccount;
                    return;
                }
            }
        }

        /// <summary>
        /// Before the job template changes, asks for confirmation when a template is already
        /// selected and the first grid line has an item. Any answer but Yes cancels the change.
        /// Only the first line is checked, so a grid whose first line is blank is changed without
        /// asking.
        /// </summary>
        private void ComboBoxEdit_EditValueChanging(object sender, DevExpress.Xpf.Editors.EditValueChangingEventArgs e)
        {
            if (_createQuotationViewModel.ProcessDocDTEntities != null
                && _createQuotationViewModel.ProcessDocDTEntities.Count > 0
                && !string.IsNullOrEmpty(_createQuotationViewModel.ProcessDocDTEntities[0].Number)
                && _createQuotationViewModel.SelectedJobTemplateCode != null)
            {
                if (System.Windows.Forms.MessageBox.Show(string.Format(ExceptionMessage.GridDataLostMessage, SystemVariables.PL_MessageDisplay),
                         System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo,
                         System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                {
                    e.IsCancel = true;
                    e.Handled = true;
                    return;
                }
            }

        }

        /// <summary>
        /// Opens the given view model in a new window as a sales quote. Once that window has
        /// rendered, the handler picks a document to load from this window's state and loads it.
        /// ShowDialog blocks until the new window closes.
        /// </summary>
        private void _createQuotationViewModel_EventViewQuotation(CreateQuotationViewModel createQuotationViewModel)
        {
            createQuotationViewModel.DocumentType = "Sales Quote";
            createQuotationViewModel.SetForeColor();
            CreateQuotation createQuotationForm = new CreateQuotation(createQuotationViewModel);
            createQuotationForm.ContentRendered += async (o, e) =>
            {
                // The checks come in priority order. Job-to-invoice uses QuoteDocNumber and
                // quote-to-job uses this window's DocNumberForNavigate. Otherwise a non-empty
                // QuoteDocNumber is used for a process job or an invoice.
                if (_createQuotationViewModel.IsPJBToIJB)
                {
                    createQuotationViewModel.DocNumberForNavigate = _createQuotationViewModel.QuoteDocNumber;
                }
                else if (_createQuotationViewModel.IsQuoteToPJB)
                {
                    createQuotationViewModel.DocNumberForNavigate = _createQuotationViewModel.DocNumberForNavigate;
                }
                else if (!string.IsNullOrEmpty(_createQuotationViewModel.QuoteDocNumber))
                {
                    if (_createQuotationViewModel._transactionType == WSTransactionType.ProcessJob)
                    {
                        createQuotationViewModel.DocNumberForNavigate = _createQuotationViewModel.QuoteDocNumber;
                    }
                    else if (_createQuotationViewModel._transactionType == WSTransactionType.Invoice)
                    {
                        createQuotationViewModel.DocNumberForNavigate = _createQuotationViewModel.QuoteDocNumber;
                    }
                }
                else if (string.IsNullOrEmpty(_createQuotationViewModel.QuoteDocNumber) && _createQuotationViewModel._transactionType == WSTransactionType.ProcessJob)
                {
                    // With no quote number on a process job, this original window closes and a
                    // quotation is created from the job into the new window's view model. The
                    // lambda awaits that step before the load check below.
                    this.Close();
                    await createQuotationViewModel.CreateQuotationFromProcessJob(_createQuotationViewModel.DocNumberForNavigate);
                }

                // The document loads only when a navigation number was set above. After loading,
                // the adjust button is enabled.
                if (createQuotationViewModel != null && !string.IsNullOrEmpty(createQuotationViewModel.DocNumberForNavigate))
                {
                    createQuotationViewModel.LoadQuotation(false);
                    createQuotationViewModel.IsEnabledAdjustButton = true;
                }
            };

            createQuotationForm.ShowDialog();
        }

        private bool CreateQuotationViewModel_EventOpenAddLPO(ViewModels.ViewModels.PointOfSale.POSAddLPOViewModel posAddLPOViewModel)
        {
            // Owner is set to this window, so the dialog stays in front of it.
            var dialog = new Common.AddLPO(posAddLPOViewModel) { Owner = this };
            var resLPO = dialog.ShowDialog();

            // A dialog result of null is treated as false. Otherwise the dialog's own true or
            // false is returned.
            if (!resLPO.HasValue)
            {
                return false;
            }
            else
            {
                return (bool)resLPO;
            }
        }
    }
}
