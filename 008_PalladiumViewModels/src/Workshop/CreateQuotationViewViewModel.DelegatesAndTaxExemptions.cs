/*
 * Declares the delegate types this view model uses to ask its view to open forms, pickers and
 * reports, close itself or move grid focus. Several return a bool, and one also returns a value
 * through an out parameter. FormatTaxExemptions walks every line of ProcessDocDTEntities in order.
 * For each line that has a part number, it loads bin items and hidden inventory columns. When tax
 * is set up, it builds a clTaxLine from TaxCodes, CustomerExemptions and that item's tax option
 * names, then recomputes the line's Tax.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Windows;

using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;

using NorreLio.Palladium.Common.Tax;

using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess;
using Palladium.Entities;
using Palladium.Model;
using Palladium.Reports;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels.ReportViewer;

namespace Palladium.ViewModels.Workshop
{
    public partial class CreateQuotationViewViewModel : BaseViewModel
    {
        #region Delegates

        /// <summary>
        /// Each delegate is a hook the view supplies so the view model can trigger UI actions
        /// without referring to view types.
        /// </summary>
        public delegate void DlgtCloseForm();

        public delegate void DlgtEventOpenDocumentViewer(long GLNumber);

        public delegate void DlgtFocusedGridCell(int row, string fieldName);

        public delegate void DlgtGetIndexOfCell();

        public delegate void DlgtGetJobInstructionDataFromRichEditControl(bool isSet);

        public delegate bool DlgtGridLastRowFocus();

        public delegate void DlgtHideSalesGridRow();

        public delegate void DlgtOpenAccountBalance(string customerName);

        public delegate void DlgtOpenAccountPickerForm(AccountPickerViewModel accountPickerViewModel);

        public delegate void DlgtOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel);


        public delegate void DlgtOpenAvailableCreditCommand(CreditInfoViewModel creditInfoViewMode);

        public delegate bool DlgtOpenBuyoutCostForm();

        public delegate bool DlgtOpenCustomerPickerForm();

        public delegate bool DlgtOpenDeliveryCostForm(DeliveryCostsViewModel deliveryCostsViewModel);

        public delegate void DlgtOpenExtendedDescription(int row);

        public delegate void DlgtOpenFileBrowserForm(FileBrowserTransactionTypes transType, string tempGuid);

        public delegate void DlgtOpenImagesForm(string partNumber);

        public delegate void DlgtOpenInvJournalCodes(InvJournalCodesViewModel invJournalCodesViewModel);

        public delegate bool DlgtOpenInvLocBinPickForm(InvLocBinPickerViewModel invLocBinPickerViewModel);

        public delegate bool DlgtOpenInventoryIssueForm(string docNumber);

        public delegate bool DlgtOpenInventoryIssueFormOnIssueWork();

        public delegate bool DlgtOpenInventoryLocationPicker(int row, string partNumber, bool isShowWarehousesOnly, int itemServJourType);

        public delegate bool DlgtOpenInventoryPickerForm(int row, string fieldName);

        public delegate void DlgtOpenItemWeightForm(List<ItemWeightListEntity> itemWeightList);

        public delegate void DlgtOpenOrdersCommand(string customerName);

        public delegate bool DlgtOpenPaymentPlanForm(PaymentPlanViewModel paymentPlanViewModel);

        public delegate void DlgtOpenPriceCheck(string partNumber);

        public delegate void DlgtOpenQuotesCommand(string customerName);

        public delegate void DlgtOpenSalesDimensionsForm(SalesDimensionsPickerViewModel salesDimensionsPickerViewModel);

        public delegate bool DlgtOpenSalesItemImport(SalesItemImportViewModel salesItemImportViewModel);

        public delegate void DlgtOpenSalesOrderReasonCodeForm(SalesOrderReasonCodeViewModel _salesReserveUseViewModel);

        public delegate bool DlgtOpenSalesPrice(int row);

        public delegate bool DlgtOpenSerialNumbers(SerialNumbersPickersViewModel serialNumberViewModel);

        public delegate bool DlgtOpenSplitPaymentForm(SplitPaymentsViewModel splitPaymentsViewModel);

        /// <summary>
        /// Besides the bool result, the chosen tax value comes back through the out parameter
        /// taxValue.
        /// </summary>
        public delegate bool DlgtOpenTaxCodePicker(int row, clTaxCodes taxCodes, out decimal taxValue);

        public delegate bool DlgtOpenTaxLinePicker(TaxLinePickerViewModel taxLinePickerViewModel);

        public delegate void DlgtOpenUserEnteredForm(string user, DateTime entryDate);

        public delegate bool DlgtOpenWorkshopDocDefChgForm(WorkshopDocRefChgViewModel workshopDocRefChgViewModel);

        public delegate bool DlgtOpenWorkshopPicker(DateTime pickerStartDate, DateTime pickerEndDate);

        /// <summary>
        /// Takes a transaction type, a start and end date for the picker range, and two flags:
        /// whether a new document may be created and whether the pick is a conversion.
        /// </summary>
        public delegate bool DlgtOpenWorkshopPickerQuotation(WSTransactionType transactionType,
                                                             DateTime pickerStartDate,
                                                             DateTime pickerEndDate,
                                                             bool isNewAvailable,
                                                             bool isConvert);

        #endregion Delegates
        /// <summary>
        /// Being async void, this returns to its caller at the first awaited lookup, and the rest
        /// of the loop finishes later. Callers cannot await completion, so failures surface only
        /// through the catch at the end.
        /// </summary>
        private async void FormatTaxExemptions()
        {
            try
            {
                // A null or empty line list skips all processing.
                if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count() > 0)
                {
                    // An index loop is used because i is passed to GetAllBinItems as the row and
                    // each entry is updated in place.
                    for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                    {
                        if (!string.IsNullOrEmpty(ProcessDocDTEntities[i].Number))
                        {
                            // Bin items are fetched per line using its part number, location, row
                            // index and the current DocNumber.
                            GetAllBinItems(ProcessDocDTEntities[i].Number, ProcessDocDTEntities[i].Location, i, DocNumber);
                        }
                        if (!string.IsNullOrEmpty(ProcessDocDTEntities[i].Number))
                        {
                            // The inventory record supplies the Type, price-change permission and
                            // sell-from-stock flags copied onto the line.
                            InvEntity inv = await _commonAccessDB.GetHiddenColumns(ProcessDocDTEntities[i].Number);
                            if (inv != null)
                            {
                                ProcessDocDTEntities[i].Type = inv.Type;
                                ProcessDocDTEntities[i].IsAllowChngPrice = inv.AllowPriceChg;
                                ProcessDocDTEntities[i].SellFromStock = inv.SellFromStock;
                            }
                            else
                            {
                                // An unknown part number aborts the whole loop. Lines after this
                                // one keep their previous Type, TaxObject and Tax values.
                                throw new InventoryNotFoundException(string.Format(SystemVariables.ItemNotFound, ProcessDocDTEntities[i].Number));
                            }
                        }

                        //Tax code isn't null
                        if (!TaxCodes.TaxNotSetup)
                        {
                            // A fresh exemption set is built for each line so one item's tax
                            // option names never carry over to the next.
                            clTaxExemptions TaxOptions = new clTaxExemptions();

                            // The tax option names for this line's item are looked up and each one
                            // is added to TaxOptions.
                            IEnumerable<string> names = await _commonAccessDB.GetTaxInvName(ProcessDocDTEntities[i].Number);
                            List<string> SKU = new List<string>(names);
                            foreach (string sku in SKU)
                            {
                                TaxOptions.Add(sku);
                            }

                            //Set Value of Input Tax Line
                            clTaxLine ProcessTaxLine = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref TaxOptions);

                            // The tax line computes from the line's own tax code and amount,
                            // together with the shared TaxCodes and CustomerExemptions passed by
                            // ref above.
                            ProcessTaxLine.InputTaxCode = ProcessDocDTEntities[i].TaxCode;
                            ProcessTaxLine.InputLineAmount = ProcessDocDTEntities[i].Amount;

                            // The tax object is kept on the line so later edits can reuse it.
                            ProcessDocDTEntities[i].TaxObject = ProcessTaxLine;

                            // A non-zero Tax already on a line with exactly one tax detail is kept
                            // as an entered override. For example, Tax 12.50 becomes
                            // EnterTaxAmount 12.50 and Tax is then read back from ReturnTotalTax.
                            // With zero Tax or several details, Tax is simply recalculated.
                            if (ProcessTaxLine.Count == 1 && ProcessDocDTEntities[i].Tax != 0)
                            {
                                //Tax amount is over ride by user
                                ProcessTaxLine.get_DetailLine(0).EnterTaxAmount = ProcessDocDTEntities[i].Tax;
                                ProcessDocDTEntities[i].Tax = ProcessTaxLine.ReturnTotalTax();
                            }
                            else
                            {
                                ProcessDocDTEntities[i].Tax = ProcessTaxLine.ReturnTotalTax();
                            }

                            TaxOptions = null;
                        }
                        else
                        {
                            // Without tax setup, the line's tax code is cleared but its Tax amount
                            // is left unchanged.
                            ProcessDocDTEntities[i].TaxCode = string.Empty;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Any failure, including a missing inventory item, is shown to the user instead of
                // propagating.
                ErrorDialog.ShowDialog(ex);
            }
        }
    }
}
