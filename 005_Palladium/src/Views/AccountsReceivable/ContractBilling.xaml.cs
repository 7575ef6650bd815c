/*
 * Code-behind for the contract billing window, which uses a ContractBillingViewModel as its
 * DataContext and acts as that view model's UI service. The view model raises events when it needs
 * a dialog, a grid focus change or the focused cell's position, and the handlers here open the
 * matching modal window and copy picked results back into the view model or into a row of
 * ContractBillingEntities. Grid key handlers turn Enter and Tab into calls to the view model's
 * PickItem, GridAfterEdit and ValidateGridAddNewIfNeeded. When the window closes, OnClosing
 * removes the handlers from the view model and CloseForm asks whether unposted rows may be
 * discarded.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Core;
using DevExpress.Xpf.Editors.Popups.Calendar;
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.Printing;
using DevExpress.XtraPrinting;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Entities.Commands;
using Palladium.Reports;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.CRM;
using Palladium.ViewModels.ReportViewer;
using Palladium.Views.ControlPanel;
using Palladium.Views.CRM;
using Palladium.Views.ReportViewer;
using Palladium.Views.Warehouse;
using NorreLio.Palladium.Common;
using NorreLio.Palladium.Common.Tax;
using SendKeys = System.Windows.Forms.SendKeys;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for ContractBilling.xaml
    /// </summary>
    public partial class ContractBilling : ViewBase
    {
        #region Variables
        /// <summary>
        /// Shared by every handler below. It is also the DataContext, so XAML bindings and the code
        /// here read and write the same state.
        /// </summary>
        private ContractBillingViewModel _contractBillingViewModel;
        #endregion
        
        #region Constructor


        /// <summary>
        /// The view model is injected, and the window subscribes to its requests. Most handlers
        /// return bool so the view model can tell whether the user confirmed the dialog or
        /// cancelled it.
        /// </summary>
        public ContractBilling(ContractBillingViewModel contractBillingViewModel)
        {
            // Must run first, because the handlers and bindings rely on the named grid controls it
            // creates.
            InitializeComponent();
            _contractBillingViewModel = contractBillingViewModel;
            // Setting the DataContext before subscribing means any request the view model raises
            // already finds its bindings in place.
            DataContext = _contractBillingViewModel;
            // Each subscription here lets the view model trigger UI work without referencing the
            // window. OnClosing removes these so the view model does not keep calling into a
            // closed window.
            _contractBillingViewModel.EventFocussedGridCell += ContractBillingViewModel_EventFocussedGridCell;
            _contractBillingViewModel.EventOpenCustomerPickerForm += ContractBillingViewModel_EventOpenCustomerPickerForm;
            _contractBillingViewModel.EventOpenSalesDocInfoForm += ContractBillingViewModel_EventOpenSalesDocInfoForm;
            _contractBillingViewModel.EventGetIndexOfCell += ContractBillingViewModel_EventGetIndexOfCell;
            _contractBillingViewModel.EventOpenInventoryPickerForm += ContractBillingViewModel_EventOpenInventoryPickerForm;
            _contractBillingViewModel.EventSendKeys += ContractBillingViewModel_EventSendKeys;
            _contractBillingViewModel.EventOpenInventoryLocationPicker += ContractBillingViewModel_EventOpenInventoryLocationPicker;
            _contractBillingViewModel.EventOpenTaxCodePicker += ContractBillingViewModel_EventOpenTaxCodePicker;
            _contractBillingViewModel.EventOpenSalesDocPickerForm += ContractBillingViewModel_EventOpenSalesDocPickerForm;
            _contractBillingViewModel.EventOpenFormsSetupForm += ContractBillingViewModel_EventOpenFormsSetupForm;
            _contractBillingViewModel.EventOpenOptDocLines += ContractBillingViewModel_EventOpenOptDocLines; 
            _contractBillingViewModel.EventOpenUserEnteredForm += ContractBillingViewModel_EventOpenUserEnteredForm;
            _contractBillingViewModel.EventOpenFileBrowserForm += ContractBillingViewModel_EventOpenFileBrowserForm;
            _contractBillingViewModel.EventOpenAccountBalance += ContractBillingViewModel_EventOpenAccountBalance;
            _contractBillingViewModel.EventOpenOrders += ContractBillingViewModel_EventOpenOrders;
            _contractBillingViewModel.EventOpenQuotes += ContractBillingViewModel_EventOpenQuotes;
            _contractBillingViewModel.EventOpenAvailableCredit += ContractBillingViewModel_EventOpenAvailableCredit;
            _contractBillingViewModel.EventOpenGoogleMapForm += ContractBillingViewModel_EventOpenGoogleMapForm;
            _contractBillingViewModel.EventOpenDeliveryMethod += ContractBillingViewModel_EventDeliveryMethod;
            _contractBillingViewModel.EventOpenDeliveryCostForm += ContractBillingViewModel_EventOpenDeliveryCostForm;
            _contractBillingViewModel.EventOpenItemWeightForm += ContractBillingViewModel_EventOpenItemWeightForm;
            _contractBillingViewModel.EventCloseForm += ContractBillingViewModel_EventCloseForm;
            _contractBillingViewModel.EventGridLastrowFocus += ContractBillingViewModel_EventGridLastrowFocus;
            _contractBillingViewModel.EventOpenAuthorization += ContractBillingViewModel_EventOpenAuthorization;
            _contractBillingViewModel.EventOpenActiveReportViewer += ContractBillingViewModel_EventOpenActiveReportViewer;
            _contractBillingViewModel.EventOpenCRMUserProcessingForm += ContractBillingViewModel_EventOpenCRMUserProcessingForm;
        }
        #endregion
        #region Event Handler
        /// <summary>
        /// Shows the customer picker over the view model's own CustomerPickViewModel, so the
        /// selection stays in that object. Only an explicit true result counts as confirmed, and a
        /// window closed without a result (null) returns false.
        /// </summary>
        private bool ContractBillingViewModel_EventOpenCustomerPickerForm(CustomerPickViewModel customerPickViewModel)
        {
            CustomerPicker customerPicker = new CustomerPicker(customerPickViewModel);
            if (customerPicker.ShowDialog() == true)
            {
                return true;
            }
            else
            {
                return false;
            }
        }
        /// <summary>
        /// Moves keyboard focus to a grid cell on request. An empty fieldName keeps the current
        /// column. A name that matches no column sets FocusedColumn to null, because FirstOrDefault
        /// finds nothing.
        /// </summary>
        private void ContractBillingViewModel_EventFocussedGridCell(int row, string fieldName)
        {
            // The grid must hold focus for the focused rectangle and row handle to show as the
            // active cell.
            ContractBillingData.Focus();
            ContractBillingData.ShowFocusedRectangle = true;
            ContractBillingData.FocusedRowHandle = row;
            if (fieldName != String.Empty)
            {
                ContractBillingData.FocusedColumn = ContractBillingGrid.Columns.FirstOrDefault(c => c.FieldName == fieldName);
            }
        }

        /// <summary>
        /// Builds a fresh info view model, loads outstanding and overdue invoices for the view
        /// model's current CustName, and shows them modally.
        /// </summary>
        private void ContractBillingViewModel_EventOpenSalesDocInfoForm()
        {
            SalesDocInfoViewModel salesDocInfoViewModel = new SalesDocInfoViewModel();
            salesDocInfoViewModel.LoadOutstandingOverdueInvoices(_contractBillingViewModel.CustName, false);
            SalesDocInfo salesDocInfo = new SalesDocInfo(_contractBillingViewModel.CustName, salesDocInfoViewModel);
            salesDocInfo.ShowDialog();
        }
        /// <summary>
        /// Reports the focused cell back to the view model by writing SelectedRowIndex,
        /// SelectedColumnIndex and FieldName, which the view model reads after raising this event.
        /// </summary>
        private void ContractBillingViewModel_EventGetIndexOfCell()
        {
            try
            {
                // With exactly one row the index is forced to 0, whatever the grid's
                // FocusedRowHandle currently is.
                if (_contractBillingViewModel.ContractBillingEntities.Count == 1)
                {
                    _contractBillingViewModel.SelectedRowIndex = 0;
                }
                else
                {
                    _contractBillingViewModel.SelectedRowIndex = ContractBillingData.FocusedRowHandle;
                }
                // If FocusedColumn is null, this throws and the empty catch swallows it. The row
                // index is already written, but the column index and field name keep their
                // previous values.
                _contractBillingViewModel.SelectedColumnIndex = ContractBillingData.FocusedColumn.VisibleIndex;
                _contractBillingViewModel.FieldName = ContractBillingData.FocusedColumn.FieldName;
            }
            catch
            {
            }
        }
        /// <summary>
        /// Opens the inventory picker in multi-selection mode. It is seeded with an empty search
        /// text, the view model's AutoSearch flag and its CustomerPriceList. InitializeData(true)
        /// runs before the window is built so the picker opens with data loaded.
        /// </summary>
        private bool ContractBillingViewModel_EventOpenInventoryPickerForm(InventoryTypeFind invType, Int32 row, string fieldName)
        {
            InventoryPickerViewModel inventoryPickerViewModel = new InventoryPickerViewModel(invType, "", _contractBillingViewModel.AutoSearch, true, _contractBillingViewModel.CustomerPriceList);
            inventoryPickerViewModel.SelectionMode = SelectionType.MultiSelection.GetDescriptionAttribute();
            inventoryPickerViewModel.InitializeData(true);
            InventoryPicker inventoryPicker = new InventoryPicker(inventoryPickerViewModel);
            // On confirmation the picker's selected customer or vendor is copied back first, and
            // then PopulateResultsToGrid fills the grid from the row and field that started the
            // pick. On cancel the grid is left untouched and false is returned.
            if (inventoryPicker.ShowDialog() == true)
            {
                _contractBillingViewModel.CustomerPicker = inventoryPickerViewModel.SelectedCustomerVendor;
                _contractBillingViewModel.PopulateResultsToGrid(row, fieldName, inventoryPickerViewModel);
                return true;
            }
            else
            {
                return false;
            }
        }

        private void ContractBillingViewModel_EventSendKeys(string keys)
        {
        }

        /// <summary>
        /// Lets the user choose a location for a part, optionally limited to warehouses. On
        /// confirmation the choice is written to the row's Location and also becomes
        /// DefaultInvLocation. row must be a valid index, or ElementAt throws
        /// ArgumentOutOfRangeException.
        /// </summary>
        private bool ContractBillingViewModel_EventOpenInventoryLocationPicker(int row, string partNumber, bool isShowWarehousesOnly, int itemServJourType)
        {
            InvLocationPickerViewModel invLocationPickerViewModel = new InvLocationPickerViewModel(partNumber, isShowWarehousesOnly, itemServJourType);
            InvLocationPicker invLocationPicker = new InvLocationPicker(invLocationPickerViewModel);
            if (invLocationPicker.ShowDialog() == true)
            {
                _contractBillingViewModel.ContractBillingEntities.ElementAt(row).Location = invLocationPickerViewModel.SelectedLocationEntity.Location;
                _contractBillingViewModel.DefaultInvLocation = invLocationPickerViewModel.SelectedLocationEntity.Location;
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Converts the supplied clTaxCodes into TaxCodeEntity items with code and description. The
        /// picker shows only these codes, because a new collection replaces whatever the picker
        /// view model held.
        /// </summary>
        private bool ContractBillingViewModel_EventOpenTaxCodePicker(int row, clTaxCodes taxCodes)
        {
            TaxCodePickerViewModel taxCodePickerViewModel = new TaxCodePickerViewModel();
            taxCodePickerViewModel.TaxCodeItemEntities = new ObservableCollection<TaxCodeEntity>();
            foreach (clTaxCode taxCode in taxCodes)
            {
                TaxCodeEntity taxCodeEntity = new TaxCodeEntity() { TaxCode = taxCode.Code, Description = taxCode.Description };
                taxCodePickerViewModel.TaxCodeItemEntities.Add(taxCodeEntity);
            }
            TaxCodePicker taxCodePicker = new TaxCodePicker(taxCodePickerViewModel);
            // Only a confirmed pick changes the row's TaxCode. A cancelled pick leaves the
            // existing code as it was.
            if (taxCodePicker.ShowDialog() == true)
            {
                _contractBillingViewModel.ContractBillingEntities.ElementAt(row).TaxCode = taxCodePickerViewModel.SelectedItemTaxCode.TaxCode;
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Enter on a cell that is not being edited, in any column except Number, starts an item
        /// pick for that cell with empty search text. Marking the key handled stops the grid's own
        /// Enter navigation.
        /// </summary>
        private void ContractBillingData_KeyDown(object sender, KeyEventArgs e)
        {
            if (ContractBillingData.ActiveEditor == null && ContractBillingData.FocusedColumn.FieldName != SalesFieldName.Number.GetDescriptionAttribute() && e.Key == Key.Return)
            {
                e.Handled = true;
                _contractBillingViewModel.PickItem(ContractBillingData.FocusedRowHandle, ContractBillingData.FocusedColumn.FieldName, "");
            }
        }

        private bool ContractBillingViewModel_EventOpenSalesDocPickerForm(SalesDocPickerViewModel salesDocPickerViewModel)
        {
            SalesDocPicker salesDocPicker = new SalesDocPicker(salesDocPickerViewModel) { Width = Convert.ToDouble(salesDocPickerViewModel.WindowWidth) };
            // The result is stored before the dates are copied back, so the chosen date range is
            // kept in the view model even when the user cancels.
            bool? dialogResult = salesDocPicker.ShowDialog();
            _contractBillingViewModel.PickerStartDate = salesDocPickerViewModel.StartDate;
            _contractBillingViewModel.PickerEndDate = salesDocPickerViewModel.EndDate;
            if (dialogResult == true)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// FormsSetup can end up closed during construction, as IsWindowClosed reports, and in that
        /// case no dialog is shown.
        /// </summary>
        private void ContractBillingViewModel_EventOpenFormsSetupForm()
        {
            FormsSetup formsSetup = new FormsSetup();
            if (!formsSetup.IsWindowClosed)
            {
                formsSetup.ShowDialog();
            }
        }

        /// <summary>
        /// Shows the optional document lines dialog over the view model's data and returns true
        /// only when the user confirms.
        /// </summary>
        private bool ContractBillingViewModel_EventOpenOptDocLines(OptDocLinesViewModel optDocLinesViewModel, List<OptDocLinesGridDataFillEntity> optDocLinesGridDataFillEntity)
        {
            OptDocLines optDocLines = new OptDocLines(optDocLinesViewModel, optDocLinesGridDataFillEntity);
            if (optDocLines.ShowDialog() == true)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Read-only display of who entered the document and when. entryDate may be null.
        /// </summary>
        private void ContractBillingViewModel_EventOpenUserEnteredForm(string user, DateTime? entryDate)
        {
            UserEntered userEntered = new UserEntered(user, entryDate);
            userEntered.ShowDialog();
        }

        /// <summary>
        /// Opens the attachment browser for this transaction type and GUID. Whatever the dialog
        /// result, the attachment count is copied back to FileCount afterward, so the window's
        /// counter reflects files added or removed in the browser.
        /// </summary>
        private void ContractBillingViewModel_EventOpenFileBrowserForm(FileBrowserTransactionTypes transType, string guid)
        {
            FileBrowserViewModel fileBrowserViewModel = new FileBrowserViewModel(transType, guid, "");
            FileBrowser fileBrowser = new FileBrowser(fileBrowserViewModel);
            fileBrowser.ShowDialog();
            _contractBillingViewModel.FileCount = fileBrowserViewModel.AttachmentCount;
        }

        /// <summary>
        /// A null or empty customer name returns without opening anything. Otherwise outstanding
        /// and overdue invoices for that customer are shown.
        /// </summary>
        private void ContractBillingViewModel_EventOpenAccountBalance(string customerName)
        {
            SalesDocInfoViewModel salesDocInfoViewModel = new SalesDocInfoViewModel();
            if (String.IsNullOrEmpty(customerName))
            {
                return;
            }
            salesDocInfoViewModel.LoadOutstandingOverdueInvoices(customerName, false);
            SalesDocInfo salesDocInfo = new SalesDocInfo(customerName, salesDocInfoViewModel);
            salesDocInfo.ShowDialog();
        }

        /// <summary>
        /// Same guard as the account balance handler, but the dialog lists the customer's open
        /// orders.
        /// </summary>
        private void ContractBillingViewModel_EventOpenOrders(string customerName)
        {
            SalesDocInfoViewModel salesDocInfoViewModel = new SalesDocInfoViewModel();
            if (String.IsNullOrEmpty(customerName))
            {
                return;
            }
            salesDocInfoViewModel.LoadOpenOrders(customerName);
            SalesDocInfo salesDocInfo = new SalesDocInfo(customerName, salesDocInfoViewModel);
            salesDocInfo.ShowDialog();
        }

        /// <summary>
        /// Same guard again, with the dialog listing the customer's quotes.
        /// </summary>
        private void ContractBillingViewModel_EventOpenQuotes(string customerName)
        {
            SalesDocInfoViewModel salesDocInfoViewModel = new SalesDocInfoViewModel();
            if (String.IsNullOrEmpty(customerName))
            {
                return;
            }
            salesDocInfoViewModel.LoadQuotes(customerName);
            SalesDocInfo salesDocInfo = new SalesDocInfo(customerName, salesDocInfoViewModel);
            salesDocInfo.ShowDialog();
        }

        /// <summary>
        /// Shows credit information prepared by the view model and returns nothing to it.
        /// </summary>
        private void ContractBillingViewModel_EventOpenAvailableCredit(CreditInfoViewModel creditInfoViewModel)
        {
            CreditInfo creditInfo = new CreditInfo(creditInfoViewModel);
            creditInfo.ShowDialog();
        }

        /// <summary>
        /// Opens a map only when a ship description exists. When CustName is set, every occurrence
        /// of it is removed from the description first. For example, "Acme 12 Main St" with
        /// customer "Acme" becomes " 12 Main St", so only the address is searched.
        /// </summary>
        private void ContractBillingViewModel_EventOpenGoogleMapForm()
        {
            GoogleMaps googleMaps = new GoogleMaps();
            if (!String.IsNullOrEmpty(_contractBillingViewModel.ShipDescription))
            {
                googleMaps.SetLocation(string.IsNullOrEmpty(_contractBillingViewModel.CustName) ? _contractBillingViewModel.ShipDescription : _contractBillingViewModel.ShipDescription.Replace(_contractBillingViewModel.CustName, ""));
                // Show, not ShowDialog, so the map stays open beside the billing window without
                // blocking it.
                googleMaps.Show();
            }
        }

        /// <summary>
        /// Shows the delivery methods dialog and returns whether it was confirmed. Nothing is
        /// copied back here.
        /// </summary>
        private bool ContractBillingViewModel_EventDeliveryMethod()
        {
            DeliveryMethods deliveryMethods = new DeliveryMethods();
            if (deliveryMethods.ShowDialog() == true)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Same confirm-or-cancel pattern as the other pickers, written as a single comparison.
        /// </summary>
        private bool ContractBillingViewModel_EventOpenDeliveryCostForm(DeliveryCostsViewModel deliveryCostsViewModel)
        {
            DeliveryCosts deliveryCosts = new DeliveryCosts(deliveryCostsViewModel);
            return deliveryCosts.ShowDialog() == true;
        }

        /// <summary>
        /// Displays the item weight list passed in by the view model.
        /// </summary>
        private void ContractBillingViewModel_EventOpenItemWeightForm(List<ItemWeightListEntity> itemWeightList)
        {
            ItemWeight itemWeight = new ItemWeight(itemWeightList);
            itemWeight.ShowDialog();
        }

        /// <summary>
        /// Advances the grid to the next cell and always reports success to the view model.
        /// </summary>
        private bool ContractBillingViewModel_EventGridLastrowFocus()
        {
            ContractBillingGrid.View.MoveNextCell();
            return true;
        }

        /// <summary>
        /// Returns true only when the authorization dialog closes with a true result, so a null
        /// result counts as denied.
        /// </summary>
        private bool ContractBillingViewModel_EventOpenAuthorization(AuthorizationViewModel authorizationViewModel)
        {
            Authorization authorization = new Authorization(authorizationViewModel);
            return authorization.ShowDialog() == true;
        }

        /// <summary>
        /// Close() raises OnClosing below, where the discard prompt can still cancel the close.
        /// </summary>
        private void ContractBillingViewModel_EventCloseForm()
        {
            Close();
        }

        /// <summary>
        /// Removes the handlers from the view model before CloseForm runs. base.OnClosing is called
        /// only from CloseForm's confirmation branch.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _contractBillingViewModel.EventFocussedGridCell -= ContractBillingViewModel_EventFocussedGridCell;
            _contractBillingViewModel.EventOpenCustomerPickerForm -= ContractBillingViewModel_EventOpenCustomerPickerForm;
            _contractBillingViewModel.EventOpenSalesDocInfoForm -= ContractBillingViewModel_EventOpenSalesDocInfoForm;
            _contractBillingViewModel.EventGetIndexOfCell -= ContractBillingViewModel_EventGetIndexOfCell;
            _contractBillingViewModel.EventOpenInventoryPickerForm -= ContractBillingViewModel_EventOpenInventoryPickerForm;
            _contractBillingViewModel.EventSendKeys -= ContractBillingViewModel_EventSendKeys;
            _contractBillingViewModel.EventOpenInventoryLocationPicker -= ContractBillingViewModel_EventOpenInventoryLocationPicker;
            _contractBillingViewModel.EventOpenTaxCodePicker -= ContractBillingViewModel_EventOpenTaxCodePicker;
            _contractBillingViewModel.EventOpenSalesDocPickerForm -= ContractBillingViewModel_EventOpenSalesDocPickerForm;
            _contractBillingViewModel.EventOpenFormsSetupForm -= ContractBillingViewModel_EventOpenFormsSetupForm;
            _contractBillingViewModel.EventOpenOptDocLines -= ContractBillingViewModel_EventOpenOptDocLines;
            _contractBillingViewModel.EventOpenUserEnteredForm -= ContractBillingViewModel_EventOpenUserEnteredForm;
            _contractBillingViewModel.EventOpenFileBrowserForm -= ContractBillingViewModel_EventOpenFileBrowserForm;
            _contractBillingViewModel.EventOpenAccountBalance -= ContractBillingViewModel_EventOpenAccountBalance;
            _contractBillingViewModel.EventOpenOrders -= ContractBillingViewModel_EventOpenOrders;
            _contractBillingViewModel.EventOpenQuotes -= ContractBillingViewModel_EventOpenQuotes;
            _contractBillingViewModel.EventOpenAvailableCredit -= ContractBillingViewModel_EventOpenAvailableCredit;
            _contractBillingViewModel.EventOpenGoogleMapForm -= ContractBillingViewModel_EventOpenGoogleMapForm;
            _contractBillingViewModel.EventOpenDeliveryMethod -= ContractBillingViewModel_EventDeliveryMethod;
            _contractBillingViewModel.EventOpenDeliveryCostForm -= ContractBillingViewModel_EventOpenDeliveryCostForm;
            _contractBillingViewModel.EventOpenItemWeightForm -= ContractBillingViewModel_EventOpenItemWeightForm;
            _contractBillingViewModel.EventCloseForm -= ContractBillingViewModel_EventCloseForm;
            _contractBillingViewModel.EventGridLastrowFocus -= ContractBillingViewModel_EventGridLastrowFocus;
            _contractBillingViewModel.EventOpenAuthorization -= ContractBillingViewModel_EventOpenAuthorization;
            _contractBillingViewModel.EventOpenCRMUserProcessingForm -= ContractBillingViewModel_EventOpenCRMUserProcessingForm;
            CloseForm(e);
        }

        /// <summary>
        /// Runs only for documents that are not posted. Scanning stops at the first row with a
        /// non-empty Number, because both answers return. For example, with rows ["", "INV-1",
        /// "INV-2"] the user is asked once. No sets e.Cancel and keeps the window open, and Yes
        /// passes the close to the base class.
        /// </summary>
        private void CloseForm(CancelEventArgs e)
        {
            if (_contractBillingViewModel.IsPosted == false)
            {
                foreach (TestObjectEntity lEntity in _contractBillingViewModel.ContractBillingEntities)
                {
                    if (!String.IsNullOrEmpty(lEntity.Number))
                    {
                        if (MessageBox.Show(SystemVariables.DiscardTransactionConfirmation, SystemVariables.ApplicationProductName,
                                MessageBoxButton.YesNo, MessageBoxImage.Question, MessageBoxResult.OK) == MessageBoxResult.No)
                        {
                            e.Cancel = true;
                            return;
                        }
                        else
                        {
                            base.OnClosing(e);
                            return;
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Handler for a Today button inside the date editor's calendar template. The sender must
        /// be templated inside a DateEditCalendar, or the "as" cast yields null and the next line
        /// throws.
        /// </summary>
        private void PART_TodayText_Click(object sender, RoutedEventArgs e)
        {
            //Close the calendar popup by picking today.
            var pCalendar = ((Button)sender).TemplatedParent as DateEditCalendar;
            pCalendar.OwnerDateEdit.EditValue = DateTime.Today;
            // Closing the popup after setting the value makes one click both choose today and
            // dismiss the calendar.
            pCalendar.OwnerDateEdit.ClosePopup();
        }
        /// <summary>
        /// Opens the report viewer on the view model's contract invoice report document, passing
        /// the billing view model as well so the viewer can work with it.
        /// </summary>
        private void ContractBillingViewModel_EventOpenActiveReportViewer(ActiveReportViewerViewModel activeReportViewerViewModel)
        {
            ActiveReportViewer activeReportViewer = new ActiveReportViewer(_contractBillingViewModel.entContractInvoiceReport.Document, false, activeReportViewerViewModel, _contractBillingViewModel);
            activeReportViewer.ShowDialog();
        }
        #endregion

        /// <summary>
        /// Both home buttons return this window to the home screen through the same helper.
        /// </summary>
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
        private void btnHomeclick_ItemClick_1(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
        /// <summary>
        /// Adjusts how decimal cells are shown. Rows with an empty Number show blanks instead of
        /// zeros, and Qty is reformatted with thousands separators and at most four decimals. For
        /// example, 1234.5000 shows as "1,234.5" and 3.14159 shows as "3.1416".
        /// </summary>
        private void ContractBillingGrid_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            if (e.Column.FieldType.Name == "Decimal" && e.Row != null)
            {
                // The row is cast to TestObjectEntity, the item type of ContractBillingEntities.
                if (String.IsNullOrEmpty(((TestObjectEntity)e.Row).Number))
                {
                    e.DisplayText = String.Empty;
                    return;
                }

                if (e.Column.FieldName == "Qty")
                {
                    // The grid's existing display text is parsed back to a decimal, so it must be
                    // parseable in the current culture.
                    var floatnumber = decimal.Parse(e.DisplayText);
                    e.DisplayText = floatnumber.ToString("#,##0.####");
                }
            }
        }

        /// <summary>
        /// Opens the CRM dashboard on tab 2, filtered to not-done tasks. A blank customer name
        /// becomes "&lt;&lt;ALL&gt;&gt;". The document filter is the current DocNumber only when
        /// CRMCount is non-zero, and "&lt;&lt;ALL&gt;&gt;" otherwise.
        /// </summary>
        private void ContractBillingViewModel_EventOpenCRMUserProcessingForm(string customerName)
        {
            try
            {
                CRMActivityViewModel cRMActivityViewModel = new CRMActivityViewModel()
                {
                    SelectedTaskStatus = (ActionStatusEnums.NotDone).ToString(),
                    SelectedTab = 2,
                    SelectedCustomerDash = String.IsNullOrWhiteSpace(customerName) ? "<<ALL>>" : customerName,
                    SelectedDocumentNumberDash =
                      _contractBillingViewModel.CRMCount == 0 ? "<<ALL>>" : _contractBillingViewModel.DocNumber

                };
                CRMDashboard cRMDashboard = new CRMDashboard(cRMActivityViewModel);
                cRMDashboard.ShowDialog();
            }
            catch (Exception e)
            {
                throw e;
            }
        }
        /// <summary>
        /// Drives entry in the Part column while the document is in Import processing mode. Enter
        /// or Tab confirms the part, adds or moves to a row as needed, focuses that row's Number
        /// column and starts an item pick. Nothing happens unless the view model allows grid column
        /// editing and a column is focused.
        /// </summary>
        private void ContractBillingGrid_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            if (_contractBillingViewModel.IsAllowEditingGridCol)
            {

                //using the enter key or tab key
                if (ContractBillingData.FocusedColumn != null)
                {
                    try
                    {
                        // Stays 0 unless a branch below sets it, and it is the row index passed to
                        // PickItem.
                        var rIndex = 0;
                        //Trap Part key 
                        if (ContractBillingData.FocusedColumn.FieldName == SalesFieldName.Part.GetDescriptionAttribute() && _contractBillingViewModel.ReferenceProcessDocsSales == ProcessingEnum.Import)
                        {
                            if (e.Key == Key.Return || e.Key == Key.Tab)
                            {
                                // A null cell value throws here and is handled by the catch at the
                                // end, which shows an error dialog.
                                string currentCellvalue = ((DataControlBase)sender).CurrentCellValue.ToString();
                                string checkView = string.Empty;
                                if (((DataControlBase)sender).CurrentColumn.View.ActiveEditor != null)
                                {
                                    checkView = ((DataControlBase)sender).CurrentColumn.View.ActiveEditor.EditValue.ToString();
                                }

                                // Proceeds only when the editor text matches the stored cell value
                                // or no editor text is available, meaning the cell content is
                                // settled rather than still being typed.
                                if (currentCellvalue == checkView || checkView == String.Empty)
                                {
                                    // A row not yet inserted first goes through GridAfterEdit for
                                    // its Part value, which can commit it.
                                    if (!_contractBillingViewModel.ContractBillingEntities.ElementAt(ContractBillingData.FocusedRowHandle).IsInserted)
                                    {
                                        if (ContractBillingData.FocusedColumn.FieldName == SalesFieldName.Part.GetDescriptionAttribute())
                                        {
                                            // Captured before GridAfterEdit runs, so rIndex is the
                                            // last row index as it was before the edit.
                                            rIndex = _contractBillingViewModel.ContractBillingEntities.Count - 1;
                                            _contractBillingViewModel.GridAfterEdit(SalesFieldName.Part.GetDescriptionAttribute(), ContractBillingData.FocusedRowHandle, false,
                                                false, false, false);
                                            ContractBillingViewModel_EventFocussedGridCell(rIndex, SalesFieldName.Part.GetDescriptionAttribute());

                                            // FocusedRowHandle now equals rIndex, so this checks
                                            // whether that row became inserted. If it did, the key
                                            // is consumed, focus moves to Number on the next row,
                                            // and the item pick is started for row rIndex.
                                            if (_contractBillingViewModel.ContractBillingEntities.ElementAt(ContractBillingData.FocusedRowHandle).IsInserted)
                                            {
                                                e.Handled = true;
                                                ContractBillingViewModel_EventFocussedGridCell(rIndex + 1, SalesFieldName.Number.GetDescriptionAttribute());
                                                _contractBillingViewModel.PickItem(rIndex, SalesFieldName.Number.GetDescriptionAttribute(), "");
                                            }
                                        }
                                    }
                                    else
                                    {
                                        // The row is already inserted, so the key is consumed and
                                        // focus advances to the Number column.
                                        e.Handled = true;
                                        Int64 rowCountIndicator = 0;
                                        // On the last row, ValidateGridAddNewIfNeeded may append a
                                        // row, and focus then goes to Number on the final row. Any
                                        // other row advances to the next index.
                                        if (_contractBillingViewModel.SelectedRowIndex == _contractBillingViewModel.ContractBillingEntities.Count - 1)
                                        {
                                            _contractBillingViewModel.ValidateGridAddNewIfNeeded(false, false, false);
                                            rowCountIndicator = _contractBillingViewModel.ContractBillingEntities.Count - 1;
                                            ContractBillingViewModel_EventFocussedGridCell(Convert.ToInt32(rowCountIndicator), SalesFieldName.Number.GetDescriptionAttribute());
                                        }
                                        else
                                        {
                                            rIndex = _contractBillingViewModel.SelectedRowIndex + 1;
                                            ContractBillingViewModel_EventFocussedGridCell(Convert.ToInt32(rIndex), SalesFieldName.Number.GetDescriptionAttribute());
                                        }
                                        _contractBillingViewModel.PickItem(rIndex, SalesFieldName.Number.GetDescriptionAttribute(), "");
                                    }
                                }
                                else if (e.Key != Key.Return && e.Key == Key.Tab)
                                {
                                    SendKeys.Send("{ENTER}");
                                }
                            }
                        }

                    }
                    catch (Exception lex)
                    {
                        // Any exception from the steps above is shown to the user instead of
                        // propagating out of the key handler.
                        ErrorDialog.ShowDialog(lex);
                    }
                }
            }
        }
    }
}
