/*
 * Declares the delivery advice view model's grid field names, a set of delegate signatures, and a
 * tax check. The delegates take view models, lists or grid positions, and the bool-returning ones
 * hand a result back to the caller. The tax check walks the detail rows, rebuilds a tax line
 * object for each row whose tax code exists, and rewrites the row's displayed tax amount from that
 * object's total.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Reports;
using Palladium.ViewModels.ReportViewer;
using NorreLio.Palladium.Common.Tax;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class DeliveryAdviceViewModel : BaseViewModel
    {
        #region Enums and delegates

        /// <summary>
        /// Each member's Description text is a grid field name, and it can differ from the member
        /// name. For example, BinCode is described as "BinCode" while BIN is described as "Bin", so
        /// a lookup by description keeps the two apart. The values run 0 to 16 with no gaps.
        /// </summary>
        public enum DAFieldName
        {
            [Description("PartNumber")]
            PartNumber = 0,
            [Description("BinCode")]
            BinCode = 1,
            [Description("Location")]
            Location = 2,
            [Description("PartDesc")]
            PartDesc = 3,
            [Description("Qty")]
            Qty = 4,
            [Description("Unit")]
            Unit = 5,
            [Description("Price")]
            Price = 6,
            [Description("Discount")]
            Discount = 7,
            [Description("TaxCode")]
            TaxCode = 8,
            [Description("Tax")]
            Tax = 9,
            [Description("Amount")]
            Amount = 10,
            [Description("StockQty")]
            StockQty = 11,
            [Description("SerialOrLot")]
            SerialOrLot = 12,
            // the further columns the view's editor gate names (the grid's bin column is "Bin")
            [Description("DocNumber")]
            DOCNUMBER = 13,
            [Description("Notes")]
            NOTES = 14,
            [Description("Item")]
            ITEM = 15,
            [Description("Bin")]
            BIN = 16,
        }

        /// <summary>
        /// Only the signatures are declared here. Each delegate's parameters carry what its handler
        /// needs, such as a row index with a field name, or a prepared picker view model.
        /// </summary>
        public delegate void DlgtCloseForm();
        public delegate void DlgtFocusedGridCell(int row, string fieldName);
        public delegate void DlgtGetIndexOfCell();
        public delegate bool DlgtGridLastRowFocus();
        public delegate void DlgtOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel, bool isRevision);
        public delegate void DlgtOpenActiveReportViewer();
        public delegate bool DlgtOpenAttachementForm();
        public delegate bool DlgtOpenAuthorization(AuthorizationViewModel authorizationViewModel);
        public delegate bool DlgtOpenDAReadOnlyForm();
        public delegate void DlgtOpenExtendedDescription(int row);
        public delegate void DlgtOpenFileBrowserForm(FileBrowserViewModel fileBrowserViewModel);
        public delegate void DlgtOpenFormsSetupForm();
        public delegate bool DlgtOpenInvLocBinForm(InvLocBinPickerViewModel invLocationPickerViewModel);
        public delegate bool DlgtOpenInventoryLocationPicker(int row, string partNumber, bool isShowWarehousesOnly, int itemServJourType);
        public delegate void DlgtOpenItemWeightForm(List<ItemWeightListEntity> itemWeightList);
        public delegate bool DlgtOpenMandatoryFieldsForm(List<MandatoryFieldsDetail> mandatoryFieldsDetailList);
        public delegate bool DlgtOpenOptDocLines(OptDocLinesViewModel optDocLinesViewModel, List<OptDocLinesGridDataFillEntity> optDocLinesGridDataFillEntity);
        public delegate bool DlgtOpenPickTicketsForm(SalesPickTicketsViewModel salesPickTicketsViewModel);
        public delegate void DlgtOpenPriceCheck();
        public delegate void DlgtOpenProjectAllocationForm(Palladium.Common.Enums.ProjectAllocationType allocationtype);
        public delegate void DlgtOpenSalesDimensionsForm(SalesDimensionsPickerViewModel salesDimensionsPickerViewModel);
        public delegate bool DlgtOpenSalesDocPickerForm(SalesDocPickerViewModel salesDocPickerViewModel);
        public delegate bool DlgtOpenSalesOrderReasonCodeForm(SalesOrderReasonCodeViewModel _salesReserveUseViewModel);
        public delegate bool DlgtOpenSerialNumbers(SerialNumbersPickersViewModel serialNumberViewModel);
        public delegate void DlgtOpenUserEnteredForm(string user, DateTime? entryDate);
        public delegate void DlgtOpenWHCompareForm(WHCompareViewModel wHCompareViewModel);

        #endregion Enums and delegates

        #region Checks for errors

        /// <summary>
        /// Because the method is async void, callers cannot await it. Control returns to the caller
        /// at the first awaited lookup, so row tax amounts may still be changing after the call
        /// returns.
        /// </summary>
        private async void CheckExistingTaxCodes()
        {
            
            try
            {
                foreach (OrderDocDADTEntity dtlrow in this.OrderDocDADTData)
                {
                    // This is checked on every row, so when tax is not set up every row is skipped
                    // and none is changed.
                    if (TaxCodes.TaxNotSetup)
                        continue;

                    // Rows whose tax code is not found keep their current TaxObject and
                    // DisplayLineTaxAmt untouched.
                    if (TaxCodes.CodeExists(dtlrow.TaxCode))
                    {
                        string strTaxDef = dtlrow.TaxCode;
                        var taxObj = new clTaxExemptions();
                        // The exemptions for this line come from the tax inventory names looked up
                        // by the row's part number, one entry per name returned.
                        foreach (string taxInvName in (await _commonAccessDB.GetTaxInvName(dtlrow.PartNumber)).ToList())
                            taxObj.Add(taxInvName);

                        // The shared TaxCodes and CustomerExemptions fields are passed by
                        // reference, together with this row's own exemption list.
                        clTaxLine LineTaxes = new clTaxLine(ref this.TaxCodes, ref this.CustomerExemptions, ref taxObj);
                        LineTaxes.InputTaxCode = strTaxDef;
                        // The tax base is the row's displayed line total.
                        LineTaxes.InputLineAmount = dtlrow.DisplayLineTot;
                        dtlrow.TaxObject = LineTaxes;
                        // When there is exactly one tax detail and a non-zero stored amount, that
                        // amount is entered into the detail before the total is read. For example,
                        // a stored 12.50 is entered first, and the total is then read back into
                        // the row.
                        if (LineTaxes.Count == 1 && dtlrow.DisplayLineTaxAmt != 0)
                        {
                            LineTaxes.get_DetailLine(0).EnterTaxAmount = dtlrow.DisplayLineTaxAmt;
                            dtlrow.DisplayLineTaxAmt = LineTaxes.ReturnTotalTax();
                        }
                        else
                        {
                            // With several tax details, or a zero stored amount, the row simply
                            // takes the computed total.
                            dtlrow.DisplayLineTaxAmt = LineTaxes.ReturnTotalTax();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Any failure, including a failed awaited lookup, ends the loop. Rows processed
                // earlier keep their new values.
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion Checks for errors
    }
}
