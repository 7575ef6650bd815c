/*
 * Hosts the inventory requisition window and acts as the bridge between its view model and the
 * dialogs it needs. The constructor subscribes fourteen view-model events, then loads the job
 * components. Most handlers open a modal window and then copy the result back into the view model:
 * pickers, the file browser, report viewers, serial numbers, location and bin pickers, and
 * user-entry details. Grid focus is shared both ways, as a row handle plus a field name. Closing
 * can be vetoed when the view model's form-clear step fails.
 */
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Grid;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using Palladium.ViewModels;
using Palladium.ViewModels.ReportViewer;
using Palladium.ViewModels.Workshop;
using Palladium.Views.ReportViewer;
using System;
using System.ComponentModel;
using System.Linq;

using Palladium.Reports;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Viewer.Wpf;

namespace Palladium.Views.Workshop
{
    /// <summary>
    /// Interaction logic for InventoryRequisition.xaml
    /// </summary>
    public partial class InventoryRequisition : ViewBase
    {
        /// <summary>
        /// Shared with every handler below; the dialogs read their inputs from it and write their
        /// results back to it.
        /// </summary>
        private InventoryRequisitionViewModel _inventoryRequisitionViewModel;

        /// <summary>
        /// The document handed to the report viewer when the JE report is shown.
        /// </summary>
        public PageDocument aReport;
        PageReport pageReport;
       
        public InventoryRequisition(InventoryRequisitionViewModel inventoryRequisitionViewModel)
        {
            InitializeComponent();
            _inventoryRequisitionViewModel = inventoryRequisitionViewModel;
            DataContext = _inventoryRequisitionViewModel;
            _inventoryRequisitionViewModel.EventOpenWorkshopDocPickerQuotation += new InventoryRequisitionViewModel.DlgtOpenWorkshopPickerQuotation(InventoryRequisitionViewModel_EventOpenWorkshopDocPickerQuotation);
            _inventoryRequisitionViewModel.EventOpenFileBrowserForm += new InventoryRequisitionViewModel.DlgtOpenFileBrowserForm(InventoryRequisitionViewModel_EventOpenFileBrowserForm);
            _inventoryRequisitionViewModel.EventGetIndexOfCell += new InventoryRequisitionViewModel.DlgtGetIndexOfCell(InventoryRequisitionViewModel_EventGetIndexOfCell);
            _inventoryRequisitionViewModel.EventFocussedGridCell += new InventoryRequisitionViewModel.DlgtFocusedGridCell(InventoryRequisitionViewModel_EventFocussedGridCell);
            _inventoryRequisitionViewModel.EventOpenInventoryPickerForm += new InventoryRequisitionViewModel.DlgtOpenInventoryPickerForm(InventoryRequisitionViewModel_EventOpenInventoryPickerForm);
            _inventoryRequisitionViewModel.EventCloseInvReqForm += new InventoryRequisitionViewModel.DlgtCloseInvReqForm(InventoryRequisitionViewModel_EventCloseInvReqForm);
            _inventoryRequisitionViewModel.EventOpenBuyoutCostForm += new InventoryRequisitionViewModel.DlgtOpenBuyoutCostForm(InventoryRequisitionViewModel_EventOpenBuyoutCostForm);
            _inventoryRequisitionViewModel.EventOpenSerialNumbers += new InventoryRequisitionViewModel.DlgtOpenSerialNumbers(InventoryRequisitionViewModel_EventOpenSerialNumbers);
            _inventoryRequisitionViewModel.EventOpenActiveReportViewer += new InventoryRequisitionViewModel.DlgtOpenActiveReportViewer(InventoryRequisitionViewModel_EventOpenActiveReportViewer);
            _inventoryRequisitionViewModel.EventOpenInvLocBinForm += new InventoryRequisitionViewModel.DlgtOpenInvLocBinForm(InventoryRequisitionViewModel_EventOpenInvLocBinForm);
            _inventoryRequisitionViewModel.EventOpenActiveReportView += new InventoryRequisitionViewModel.DlgtOpenActiveReportView(InventoryRequisitionViewModel_EventOpenActiveReportView);
            _inventoryRequisitionViewModel.EventOpenInventoryLocationPicker += new InventoryRequisitionViewModel.DlgtOpenInventoryLocationPicker(InventoryRequisitionViewModel_EventOpenInventoryLocationPicker);
            _inventoryRequisitionViewModel.EventCloseForm += new InventoryRequisitionViewModel.DlgtCloseForm(InventoryRequisitionViewModel_EventCloseForm);
            _inventoryRequisitionViewModel.EventOpenUserEnteredForm += new InventoryRequisitionViewModel.DlgtOpenUserEnteredForm(InventoryRequisitionViewModel_EventOpenUserEnteredForm);
            // Loading runs after every handler is attached, so any of these events raised during
            // loading already has a handler.
            _inventoryRequisitionViewModel.LoadJobComponents();
        }
        /// <summary>
        /// Shows the view model's own report in a modal viewer. The requisition view model is
        /// passed along with it.
        /// </summary>
        private void InventoryRequisitionViewModel_EventOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel)
        {
            activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
            ActiveReportViewer activeReportViewer = new ActiveReportViewer(_inventoryRequisitionViewModel.report, false, activeReportViewerViewModel, _inventoryRequisitionViewModel);     
            activeReportViewer.ShowDialog();
        }

        /// <summary>
        /// Fills a fresh viewer model before showing it: the title comes from the JE report's
        /// period, the filter name is fixed, and the JE report document is loaded into the
        /// GrapeCity viewer.
        /// </summary>
        private void InventoryRequisitionViewModel_EventOpenActiveReportViewer()
        {
            ActiveReportViewerViewModel activeReportViewerViewModel = new ActiveReportViewerViewModel();
            activeReportViewerViewModel.ActiveReportViewerTitle = _inventoryRequisitionViewModel._arJEReports.Period.Value;
            activeReportViewerViewModel.ReportFilterName = "JEReport";
            activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_inventoryRequisitionViewModel._arJEReports);
            activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
            ActiveReportViewer activeReportViewer = new ActiveReportViewer(aReport, false, activeReportViewerViewModel, _inventoryRequisitionViewModel);
            activeReportViewer.ShowDialog();
        }

        /// <summary>
        /// True only when the buyout cost dialog is confirmed; cancel or close gives false.
        /// </summary>
        private bool InventoryRequisitionViewModel_EventOpenBuyoutCostForm()
        {
            BuyoutCost dialog = new BuyoutCost(_inventoryRequisitionViewModel.BuyoutCostList, "");
            if (dialog.ShowDialog() == true)
            { return true; }
            return false;
        }
        /// <summary>
        /// Opens the document picker for the given type and date range. On OK, a
        /// ProcessJobForRequisition pick sets the job number from ProcessDocID, and an Inventory
        /// pick sets DocNumber from WIPDocID; other types only return true.
        /// </summary>
        private bool InventoryRequisitionViewModel_EventOpenWorkshopDocPickerQuotation(WSTransactionType transactionType, DateTime pickStartDate, DateTime pickEndDate)
        {
            try
            {
                bool retVal = false;
                WorkshopDocPickerViewModel wsPickerViewModel = new WorkshopDocPickerViewModel(transactionType, pickStartDate, pickEndDate, false, false, false, "");
                WorkshopDocPicker workshopDocPicker = new WorkshopDocPicker(wsPickerViewModel);
                if (workshopDocPicker.ShowDialog() == true)
                {
                    if (WSTransactionType.ProcessJobForRequisition == transactionType)
                    {
                        _inventoryRequisitionViewModel.SelectedProcessJobNumber = wsPickerViewModel.SelectedJobForRequisitionEntity.ProcessDocID;
                    }
                    else if (WSTransactionType.Inventory == transactionType)
                    {
                        _inventoryRequisitionViewModel.DocNumber = wsPickerViewModel.SelectedRequisitionEntity.WIPDocID;
                    }
                    retVal = true;
                }
                else { retVal = false; }
                // The picker's dates are copied back whether or not it was confirmed, so the next
                // picker opens with the range last used.
                _inventoryRequisitionViewModel.PickerStartDate = wsPickerViewModel.StartDate;
                _inventoryRequisitionViewModel.PickerEndDate = wsPickerViewModel.EndDate;
                return retVal;
            }
            catch (Exception exp)
            {
                ErrorDialog.ShowDialog(exp);
                return false;
            }
        }
        /// <summary>
        /// Once the file browser closes, the attachment count is copied back so the form reflects
        /// files added or removed.
        /// </summary>
        private void InventoryRequisitionViewModel_EventOpenFileBrowserForm(FileBrowserTransactionTypes transType, string guid)
        {
            try
            {
                FileBrowserViewModel vm = new FileBrowserViewModel(transType, guid);
                FileBrowser fls = new FileBrowser(vm);
                fls.ShowDialog();
                _inventoryRequisitionViewModel.FileCount = vm.AttachmentCount;
            }
            catch (Exception exp)
            { ErrorDialog.ShowDialog(exp); }
        }
        /// <summary>
        /// Field names are lowercased before comparison. Location is explicitly allowed on lines
        /// with LineNo above zero. ReturnQty is blocked until something has been posted (PostedQty
        /// 0). SerialOrLot is blocked when both PostQty and ReturnQty are zero. Errors are shown,
        /// not rethrown.
        /// </summary>
        private void InventoryRequisionGrid_BeforeEdit(object sender, ShowingEditorEventArgs e)
        {
            try
            {
                if (e.Column.FieldName.ToLower() == "location" && _inventoryRequisitionViewModel.SelectedInventoryRequisitionEntity.LineNo > 0)
                {
                    e.Cancel = false;
                }
                else if (e.Column.FieldName.ToLower() == "returnqty" && 
                    _inventoryRequisitionViewModel.SelectedInventoryRequisitionEntity.LineNo >= 0 && 
                    _inventoryRequisitionViewModel.SelectedInventoryRequisitionEntity.PostedQty == 0)
                {
                    e.Cancel = true;
                }
                else if (e.Column.FieldName.ToLower() == "serialorlot" &&
                    _inventoryRequisitionViewModel.SelectedInventoryRequisitionEntity.PostQty == 0 &&
                    _inventoryRequisitionViewModel.SelectedInventoryRequisitionEntity.ReturnQty == 0) { 
                    e.Cancel = true;
                }
            }
            catch (Exception exp)
            {
                ErrorDialog.ShowDialog(exp);
            }
        }

        /// <summary>
        /// Copies the focused row handle, visible column index and field name into the view model.
        /// Any exception, such as when no column has focus, is ignored, and values assigned before
        /// the failure stay.
        /// </summary>
        private void InventoryRequisitionViewModel_EventGetIndexOfCell()
        {
            try
            {
                _inventoryRequisitionViewModel.SelectedRowIndex = RequisitionGrid.FocusedRowHandle;
                _inventoryRequisitionViewModel.SelectedColumnIndex = RequisitionGrid.FocusedColumn.VisibleIndex;
                _inventoryRequisitionViewModel.FieldName = RequisitionGrid.FocusedColumn.FieldName;
            }
            catch { }
        }
        /// <summary>
        /// Sets focus the other way: the column is looked up in RequisitionData by field name, and
        /// FirstOrDefault yields null when none matches.
        /// </summary>
        private void InventoryRequisitionViewModel_EventFocussedGridCell(int row, string fieldName)
        {
            this.RequisitionGrid.FocusedRowHandle = row;
            this.RequisitionGrid.FocusedColumn = this.RequisitionData.Columns.Where(c => c.FieldName == fieldName).FirstOrDefault();
        }
        /// <summary>
        /// Opens the inventory picker for all inventory with multiple selection, priced as of the
        /// document date. The data is initialised before the dialog is shown.
        /// </summary>
        private bool InventoryRequisitionViewModel_EventOpenInventoryPickerForm(int row, string fieldName)
        {
            try
            {
                InventoryPickerViewModel vmPicker = new InventoryPickerViewModel(InventoryTypeFind.AllInventory, string.Empty, string.Empty, false, string.Empty, string.Empty, true);
                vmPicker.CurrentPricelistDate = _inventoryRequisitionViewModel.DocumentDate;
                vmPicker.SelectionMode = EnumHelper.GetDescriptionAttribute(SelectionType.Multiple);
                vmPicker.InitializeData(true);
                InventoryPicker IP = new InventoryPicker(vmPicker);
                if (IP.ShowDialog() == true)
                {                   
                    // The chosen items reach the grid only through this call; the handler returns
                    // false on every path, including this one.
                    _inventoryRequisitionViewModel.PopulateResultsToGrid(row, fieldName, vmPicker);
                }
                else
                { return false; }
            }
            catch (Exception exp)
            {
                ErrorDialog.ShowDialog(exp);
            }
            return false;
        }
        /// <summary>
        /// Resets the process-job flag before closing, and marks the dialog result true so the
        /// caller sees a completed requisition.
        /// </summary>
        private void InventoryRequisitionViewModel_EventCloseInvReqForm()
        {
            try
            {
                _inventoryRequisitionViewModel.IsOpenFromProcessJob = false;
                this.DialogResult = true;
                this.Close();
            }
            catch (Exception exp)
            {
                throw exp;
            }
        }
        private bool InventoryRequisitionViewModel_EventOpenSerialNumbers(SerialNumbersPickersViewModel serialNumberViewModel)
        {
            SerialNumbersPicker serialNumberPicker = new SerialNumbersPicker(serialNumberViewModel);
            // The current serial list is handed to the picker's view model after the window is
            // built but before it is shown.
            serialNumberViewModel.serialNumberList = _inventoryRequisitionViewModel.SerialNumList;
            if (serialNumberPicker.ShowDialog() == true)
                return true;
            else
                return false;
        }

        /// <summary>
        /// With no IJB document list, closing goes ahead only when ClearForm returns true; when
        /// opened with such a list, the window closes without clearing.
        /// </summary>
        protected override async void OnClosing(CancelEventArgs e)
        {
            if (_inventoryRequisitionViewModel.ProcessDocListFromIJB == null)
            {
                if (!await _inventoryRequisitionViewModel.ClearForm(false))
                { 
                    e.Cancel = true;
                    base.OnClosing(e);
                    return;
                }               
            }
            e.Cancel = false;
            base.OnClosing(e);
        }
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
        /// <summary>
        /// Blanks decimal cells on rows with no PartNumber. Quantities always keep two decimals and
        /// show up to four (5 shows as "5.00", 1234.56789 as "1,234.5679").
        /// </summary>
        private void RequisitionData_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            if (e.Column.FieldType.Name == "Decimal" && e.Row != null)
            {
                if (string.IsNullOrEmpty(((Entities.WorkshopWIPCompDTEntity)e.Row).PartNumber))
                {
                    e.DisplayText = string.Empty;
                    return;
                }
                if (e.Column.FieldName == "JobQty" ||
                    e.Column.FieldName == "PostedQty" || 
                    e.Column.FieldName == "PostQty" ||
                    e.Column.FieldName == "ReturnQty")
                {
                    decimal value = decimal.Parse(e.DisplayText);
                    e.DisplayText = value.ToString("#,0.00##");
                }
            }
        }
        /// <summary>
        /// True only when the location/bin picker is confirmed.
        /// </summary>
        private bool InventoryRequisitionViewModel_EventOpenInvLocBinForm(InvLocBinPickerViewModel invLocBinPickerViewModel)
        {
            InvLocBinPicker invLocBinPicker = new InvLocBinPicker(invLocBinPickerViewModel);
            if (invLocBinPicker.ShowDialog() == true)
                return true;
            else
                return false;
        }
       /// <summary>
       /// True only when the location picker is confirmed.
       /// </summary>
       private bool InventoryRequisitionViewModel_EventOpenInventoryLocationPicker(InvLocationPickerViewModel invLocationPickerViewModel)
        {
            InvLocationPicker invLocationPicker = new InvLocationPicker(invLocationPickerViewModel);
            if (invLocationPicker.ShowDialog() == true)
                return true;
            else
                return false;
        }
        /// <summary>
        /// Unlike the requisition close above, this closes without setting a dialog result.
        /// </summary>
        private void InventoryRequisitionViewModel_EventCloseForm()
        {
            this.Close();
        }
        /// <summary>
        /// Shows who entered the document and when, as a modal window.
        /// </summary>
        private void InventoryRequisitionViewModel_EventOpenUserEnteredForm(string user, DateTime entryDate)
        {
            UserEntered userEnteredForm = new UserEntered(user, entryDate);
            userEnteredForm.ShowDialog();
        }
    }
}
