/*
 * Declares the callbacks a quotation view model uses to ask its view to open dialogs, move grid
 * focus, send keys or close, and fills loaded sales lines with inventory and tax data.
 * CombineItems walks ProcessDocDTEntities in order. For each line that has an item number, it
 * refreshes bin items and copies the item's type, price-change and stock flags from the inventory
 * lookup. When tax is set up, it also rebuilds the line's clTaxLine from the shared TaxCodes and
 * CustomerExemptions plus the item's own exemptions. The first failure ends the pass and is shown
 * in an error dialog, leaving lines already processed updated.
 */
using DevExpress.Xpf.Dialogs;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Model;
using Palladium.Reports;
using Palladium.Report.CS;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Windows;
using System.Windows.Markup;
using Palladium.Common.Enums;
using GalaSoft.MvvmLight.Command;
using DevExpress.Xpf.Grid;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels.ReportViewer;

namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        #region Delegates      
        /// <summary>
        /// Each delegate type describes one hook that the view supplies, so the view model invokes
        /// it instead of touching controls. Variants returning bool hand a result from the view
        /// back to the caller, which can branch on it.
        /// </summary>
        public delegate void DlgtOpenSalesForm(CreateQuotationViewModel createQuotationViewModel);
        public delegate void DlgtViewQuotation(CreateQuotationViewModel createQuotationViewModel);
        public delegate void DlgtFocusedGridCell(int row, string fieldName);
        public delegate bool DlgtOpenInventoryPickerForm(int row, string fieldName);
        public delegate void DlgtGetIndexOfCell();
        public delegate void DlgtHideSalesGridRow();
        public delegate bool DlgtGridLastRowFocus();
        public delegate void DlgtGetJobInstructionDataFromRichEditControl(bool isSet);
        public delegate void DlgtOpenSalesDocInfoForm();
        public delegate void DlgtSendKeys(string keys);
        public delegate bool DlgtOpenWorkshopPicker(DateTime pickerStartDate, DateTime pickerEndDate);
        public delegate bool DlgtOpenWorkshopPickerQuotation(Common.Enums.WSTransactionType transactionType, DateTime pickerStartDate, DateTime pickerEndDate, bool isNewAvailable, bool isConvert);
        public delegate void DlgtOpenImagesForm(string partNumber);
        public delegate bool DlgtOpenSalesPrice(int row);
        public delegate void DlgtOpenAccountBalance(string customerName);
        public delegate void DlgtOpenAccountPickerForm(AccountPickerViewModel accountPickerViewModel);
        public delegate bool DlgtOpenAuthorization(AuthorizationViewModel authorizationViewModel);
        public delegate bool DlgtOpenBuyoutCostForm();
        public delegate void DlgtOpenInvJournalCodes(InvJournalCodesViewModel invJournalCodesViewModel);
        public delegate bool DlgtOpenInventoryLocationPicker(int row, string partNumber, bool isShowWarehousesOnly, int itemServJourType);
        public delegate void DlgtOpenOrdersCommand(string customerName);
        public delegate void DlgtOpenQuotesCommand(string customerName);
        public delegate void DlgtOpenCRMUserProcessingForm(string customerName);
        public delegate void DlgtOpenPriceCheck(string partNumber);
        public delegate void DlgtOpenAvailableCreditCommand(CreditInfoViewModel creditInfoViewMode);
        public delegate void DlgtOpenCentersAllocations(CentersAllocationsViewModel centersAllocationsViewModel);
        public delegate bool DlgtOpenCentersAllocMenu(CentersAllocMenuViewModel centersAllocMenuViewModel);
        public delegate void DlgtOpenExtendedDescription(int row);
        public delegate void DlgtOpenSalesViewForm(Workshop.CreateQuotationViewViewModel CreateQuotationViewViewModel);
        public delegate bool DlgtOpenWorkshopDocDefChgForm(WorkshopDocRefChgViewModel workshopDocRefChgViewModel);
        public delegate bool DlgtOpenInventoryIssueForm(string docNumber, bool isAdjustWithoutChangeInQty, bool isPJBToIJB);
        public delegate bool DlgtOpenCustomerPickerForm();
        public delegate bool DlgtOpenOwnerPickerForm();
        public delegate bool DlgtOpenPaymentPlanForm(PaymentPlanViewModel paymentPlanViewModel);
        public delegate bool DlgtOpenDeliveryCostForm(DeliveryCostsViewModel deliveryCostsViewModel);
        public delegate void DlgtOpenSalesDimensionsForm(SalesDimensionsPickerViewModel salesDimensionsPickerViewModel);
        public delegate bool DlgtOpenSplitPaymentForm(SplitPaymentsViewModel splitPaymentsViewModel);
        public delegate bool DlgtOpenSerialNumbers(SerialNumbersPickersViewModel serialNumberViewModel);
        public delegate void DlgtOpenProjectAllocationForm(ProjectAllocationType allocationtype);
        public delegate void DlgtOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel);
        public delegate bool DlgtOpenTaxLinePicker(TaxLinePickerViewModel taxLinePickerViewModel);
        public delegate bool DlgtOpenInventoryIssueFormOnIssueWork();
        public delegate void DlgtOpenSalesOrderReasonCodeForm(SalesOrderReasonCodeViewModel _salesReserveUseViewModel);
        public delegate void DlgtOpenItemWeightForm(List<ItemWeightListEntity> itemWeightList);
        public delegate bool DlgtOpenInvLocBinPickForm(InvLocBinPickerViewModel invLocBinPickerViewModel);
        /// <summary>
        /// Besides its bool result, the tax code picker returns a tax amount through the out
        /// parameter, so every target of this delegate must assign taxValue on all paths before
        /// returning.
        /// </summary>
        public delegate bool DlgtOpenTaxCodePicker(int row, clTaxCodes taxCodes, out decimal taxValue);
        public delegate void DlgtOpenAssetRepairForm();
        public delegate void DlgtOpenCashguardSettings();
        public delegate void DlgtOpenActiveReportViewer();
        public delegate void DlgtOpenFileBrowserForm(FileBrowserTransactionTypes transType, string tempGuid);
        public delegate bool DlgtEventOpenAddLPO(ViewModels.PointOfSale.POSAddLPOViewModel POSAddLPOViewModel);
        public delegate void DlgtEventOpenDocumentViewer(string documentNumber);
        public delegate void DlgtOpenUserEnteredForm(string user, DateTime entryDate);
        public delegate bool DlgtOpenSalesItemImport(SalesItemImportViewModel salesItemImportViewModel);
        public delegate void DlgtCloseForm();
        #endregion
        #region Methods

        /// <summary>
        /// Declared async void, so callers cannot await it: control returns to the caller at the
        /// first awaited lookup, and the remaining rows are processed afterwards. The whole body
        /// sits inside the try, so errors raised here are reported through the dialog below.
        /// </summary>
        private async void CombineItems()
        {
            try
            {
                // A null or empty collection skips all work without error.
                if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count > 0)
                {
                    for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                    {
                        // Bin items are requested before the inventory lookup, so they are fetched
                        // even for a row whose item then turns out to be missing. Rows with no
                        // item number are left untouched.
                        if (!string.IsNullOrEmpty(ProcessDocDTEntities[i].Number))
                            GetAllBinItems(ProcessDocDTEntities[i].Number, ProcessDocDTEntities[i].Location, ProcessDocDTEntities.ElementAt(i).RowId, this.DocNumber);

                        if (!string.IsNullOrEmpty(ProcessDocDTEntities[i].Number))
                        {
                            // Awaited inside the loop, so lookups run one after another in row
                            // order, never in parallel.
                            Entities.InvEntity invEntity = await _commonAccessDB.GetHiddenColumns(ProcessDocDTEntities[i].Number);

                            if (invEntity != null)
                            {
                                ProcessDocDTEntities[i].Type = invEntity.Type;
                                ProcessDocDTEntities[i].IsAllowChngPrice = invEntity.AllowPriceChg;
                                ProcessDocDTEntities[i].SellFromStock = invEntity.SellFromStock;
                            }
                            else
                            {
                                // The throw lands in this method's own catch, so the loop stops
                                // here. Rows after the missing item keep their old Type, flags and
                                // tax, while earlier rows stay updated.
                                throw new InventoryNotFoundException(string.Format(SystemVariables.ItemNotFound, ProcessDocDTEntities[i].Number));
                            }

                            // When tax is not set up, the else branch only clears TaxCode; Tax and
                            // TaxObject on the row are left as they were.
                            if (!this.TaxCodes.TaxNotSetup)
                            {
                                clTaxExemptions customerExemptions = new clTaxExemptions();
                                // The names returned for the item become item-level exemptions,
                                // combined with the customer's exemptions in the tax line below.
                                var name = new List<string>(await _commonAccessDB.GetTaxInvName(ProcessDocDTEntities[i].Number));
                                foreach (string taxInvName in name)
                                    customerExemptions.Add(taxInvName);

                                // TaxCodes and CustomerExemptions are passed by reference, so the
                                // tax line receives the view model's own fields rather than copies
                                // of those variables.
                                clTaxLine taxLine = new clTaxLine(ref this.TaxCodes, ref this.CustomerExemptions, ref customerExemptions);
                                taxLine.InputTaxCode = ProcessDocDTEntities[i].TaxCode;
                                taxLine.InputLineAmount = ProcessDocDTEntities[i].Amount;
                                ProcessDocDTEntities[i].TaxObject = taxLine;

                                // A stored non-zero Tax on a tax line with exactly one detail is
                                // treated as an entered amount. For example, Tax 15.00 with Count
                                // 1 writes 15.00 into detail 0 before the total is read back. With
                                // several details or a zero Tax, the total is read without
                                // entering any amount.
                                if (taxLine.Count == 1 && ProcessDocDTEntities[i].Tax != 0)
                                {
                                    taxLine.get_DetailLine(0).EnterTaxAmount = ProcessDocDTEntities[i].Tax;
                                    ProcessDocDTEntities[i].Tax = taxLine.ReturnTotalTax();
                                }
                                else
                                {
                                    ProcessDocDTEntities[i].Tax = taxLine.ReturnTotalTax();
                                }
                                customerExemptions = null;
                            }
                            else
                            {
                                ProcessDocDTEntities[i].TaxCode = string.Empty;
                            }

                        }
                    }
                }
            }

            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion
    }
}
