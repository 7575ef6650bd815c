/*
 * Recalculates a sales line's quantities, discount and amount when one of its quantity fields
 * changes, and then refreshes the document totals, the tax, the grid focus and the stock checks.
 * Each method reads and writes a row of ProcessDocDTEntities by index, so callers must pass a
 * valid row position. The discount is always stored as a negative amount rounded to two places and
 * added to the extended price. Which quantity drives the amount depends on the line Type and on
 * _transactionType. The price-list lookup at the end picks a price whose start and end dates
 * contain the document date.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using DevExpress.Xpf.Grid;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Tax;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using DevExpress.Xpf.Grid.LookUp;

namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        /// <summary>
        /// Recomputes Discount and AmountForUsedQty from UsedQty. On a sales invoice it also checks
        /// that the line's serial assignments in UserData still add up to the absolute UsedQty, and
        /// warns and resyncs them when they do not. It finishes with CalculateSummaryForUsedQty,
        /// and any exception is shown in the error dialog instead of being rethrown.
        /// </summary>
        private async Task UsedQtyChanged(int row, bool isCancelAssign = false, bool isSerialLot = false, bool isProcessedForSerialLot = true)
        {
            try
            {
                decimal price = ProcessDocDTEntities.ElementAt(row).Price;

                decimal discount = 0;
                // The extended price is rounded to cents before the percentage is applied. For
                // example, price 12.50 and UsedQty 3 give 37.50.
                decimal amount = Math.Round(price * ProcessDocDTEntities.ElementAt(row).UsedQty, 2);

                // The percentage is pinned into the 0 to 100 range on the line, and on its
                // original copy, before the discount is computed below.
                if (ProcessDocDTEntities.ElementAt(row).DiscountPercentage > 100)
                {
                    ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 100;
                    ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 100;
                    discount = (amount * (Decimal)(-1));
                }
                else if (ProcessDocDTEntities.ElementAt(row).DiscountPercentage < 0)
                {
                    ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 0;
                    ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 0;
                    discount = 0;
                }
                // The discount is computed from the pinned percentage and stored negated. For
                // example, 37.50 at 10% gives -3.75, so AmountForUsedQty becomes 33.75.
                discount = Math.Round(amount * ProcessDocDTEntities.ElementAt(row).DiscountPercentage / 100, 2) * (Decimal)(-1);

                ProcessDocDTEntities.ElementAt(row).Discount = discount;

                ProcessDocDTEntities.ElementAt(row).AmountForUsedQty = Math.Round(price * ProcessDocDTEntities.ElementAt(row).UsedQty + discount, 2);

                // Serial checks run only when the caller asks for them, the change is not a
                // cancelled assignment, the document is a sales invoice and the item is
                // serial-tracked.
                if (isProcessedForSerialLot)
                {
                    if (!isCancelAssign && _transactionType == WSTransactionType.AddSalesInvoice && ProcessDocDTEntities.ElementAt(row).IsInventorySerial)
                    {
                        List<SerialNumberEntity> sEntities = new List<SerialNumberEntity>();

                        sEntities = ProcessDocDTEntities.ElementAt(row).UserData;

                        // With no assignments in UserData, the serial numbers are refreshed
                        // directly without any warning.
                        if (sEntities != null)
                        {
                            // The assigned quantities are summed and rounded to the document's
                            // decimal places, so that small fractional noise does not count as a
                            // mismatch.
                            decimal sEntitiesSum = sEntities.Sum(s => s.Quantity);
                            sEntitiesSum = Math.Round(sEntitiesSum, _decPlaces);
                            // When the call comes from the serial/lot entry itself, the comparison
                            // is skipped, because the assignments are the source of the change.
                            if (!isSerialLot)
                            {
                                //Validate
                                if ((ProcessDocDTEntities.ElementAt(row).UsedQty < 0 ? ProcessDocDTEntities.ElementAt(row).UsedQty * (decimal)-1 : ProcessDocDTEntities.ElementAt(row).UsedQty) != sEntitiesSum)
                                {
                                    // The warning text depends on both the direction and the sign.
                                    // For a negative (return) quantity, a UsedQty above the
                                    // assigned sum is reported as a decrease, and below it as an
                                    // increase.
                                    if (ProcessDocDTEntities.ElementAt(row).UsedQty > sEntitiesSum)
                                    {
                                        if (ProcessDocDTEntities.ElementAt(row).UsedQty < 0)
                                        {
                                            // If the record tag holds the system tag, it is
                                            // cleared before the warning is shown.
                                            if (_recordTag == SystemVariables.RecordTag)
                                            {
                                                _recordTag = string.Empty;
                                            }
                                            System.Windows.Forms.MessageBox.Show(SystemVariables.SellQuantityDecreased, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                        }
                                        else
                                        {
                                            if (_recordTag == SystemVariables.RecordTag)
                                            {
                                                _recordTag = string.Empty;
                                            }
                                            System.Windows.Forms.MessageBox.Show(SystemVariables.SellQuantityIncreased, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                        }
                                    }
                                    else if (ProcessDocDTEntities.ElementAt(row).UsedQty < sEntitiesSum)
                                    {
                                        if (ProcessDocDTEntities.ElementAt(row).UsedQty < 0)
                                        {
                                            if (_recordTag == SystemVariables.RecordTag)
                                            {
                                                _recordTag = string.Empty;
                                            }
                                            System.Windows.Forms.MessageBox.Show(SystemVariables.SellQuantityIncreased, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                        }
                                        else
                                        {
                                            if (_recordTag == SystemVariables.RecordTag)
                                            {
                                                _recordTag = string.Empty;
                                            }
                                            System.Windows.Forms.MessageBox.Show(SystemVariables.SellQuantityDecreased, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                        }
                                    }
                                    // After any mismatch warning, the serial list is rebuilt for
                                    // the row so that it matches the new quantity.
                                    await RefreshSerialNumbers(row);
                                }
                            }
                        }
                        else
                        {
                            await RefreshSerialNumbers(row);
                        }
                    }
                }

                // Totals are recalculated on every path, including when no serial check ran.
                CalculateSummaryForUsedQty();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Reacts to an edit of InvoicedQty. It syncs StockQty, recomputes Discount and Amount,
        /// runs tax unless that is suppressed, and moves grid focus after an Enter key. Last, it
        /// recalculates the margin and lets GridAfterEdit apply any follow-up changes, such as
        /// contract pricing.
        /// </summary>
        private void InvoicedQtyChanged(int row, bool isIgnoreManualTax = false, bool isBypassContractPricing = false, bool IsbyPassTaxCalclulation = false)
        {
            try
            {
                // A negative row index, such as one with no focused row, is ignored.
                if (row < 0)
                {
                    return;
                }

                SetDecimal(row);

                // The unrounded value is kept in qty. Only the stored InvoicedQty is rounded to
                // _decPlaces.
                decimal qty = ProcessDocDTEntities.ElementAt(row).InvoicedQty;
                ProcessDocDTEntities.ElementAt(row).InvoicedQty = Math.Round(qty, _decPlaces);

                // Type 1 lines get the rounded quantity as StockQty. All other types, including
                // 11, copy the unrounded value.
                if (ProcessDocDTEntities.ElementAt(row).Type != 1 && ProcessDocDTEntities.ElementAt(row).Type != 11)
                {
                    ProcessDocDTEntities.ElementAt(row).StockQty = qty;
                }
                else if (ProcessDocDTEntities.ElementAt(row).Type == 11)
                {
                    ProcessDocDTEntities.ElementAt(row).StockQty = qty;
                }
                else
                {
                    ProcessDocDTEntities.ElementAt(row).StockQty = Math.Round(qty, _decPlaces);
                }

                // This forces StockQty to carry the same sign as the invoiced quantity, so credit
                // lines stay negative in stock terms.
                if (qty > 0 && ProcessDocDTEntities.ElementAt(row).StockQty < 0)
                {
                    ProcessDocDTEntities.ElementAt(row).StockQty = ProcessDocDTEntities.ElementAt(row).StockQty * -1;
                }
                else if (qty < 0 && ProcessDocDTEntities.ElementAt(row).StockQty > 0)
                {
                    ProcessDocDTEntities.ElementAt(row).StockQty = ProcessDocDTEntities.ElementAt(row).StockQty * -1;
                }

                decimal effectiveQty;
                // Type 1 and 11 lines price on the invoiced quantity itself. Other types price on
                // StockQty.
                if (ProcessDocDTEntities.ElementAt(row).Type == 1 || ProcessDocDTEntities.ElementAt(row).Type == 11)
                {
                    effectiveQty = qty;
                }
                else
                {
                    effectiveQty = ProcessDocDTEntities.ElementAt(row).StockQty;
                }


                decimal price = ProcessDocDTEntities.ElementAt(row).Price;
                decimal discount = 0;
                decimal amount = 0;

                amount = Math.Round(price * effectiveQty, 2);

                // A percentage at or above 100 is pinned to 100, and a negative one is reset to 0.
                // Only percentages in between produce a discount here. For example, price 20,
                // quantity 4 and 15% give amount 80, discount -12 and Amount 68.
                if (ProcessDocDTEntities.ElementAt(row).DiscountPercentage >= 100)
                {
                    ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 100;
                    ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 100;
                }
                else if (ProcessDocDTEntities.ElementAt(row).DiscountPercentage < 0)
                {
                    ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 0;
                    ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 0;
                    discount = 0;
                }
                else
                {
                    decimal discountPer = ProcessDocDTEntities.ElementAt(row).DiscountPercentage / 100;
                    discount = (Math.Round(amount * discountPer, 2)) * (Decimal)(-1);
                }
                ProcessDocDTEntities.ElementAt(row).Discount = discount;

                price = Math.Round(price * effectiveQty + discount, 2);


                ProcessDocDTEntities.ElementAt(row).Amount = price;


                // The tax step is skipped while a record is being saved or loaded, and when the
                // caller bypasses it. It uses the rounded InvoicedQty.
                if (!_isRecordInProgress && !IsbyPassTaxCalclulation)
                {
                    MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.InvoicedQty, ProcessDocDTEntities.ElementAt(row), _taxCode, TaxCodes, CustomerExemptions, null, "", true, ProcessDocDTEntities.ElementAt(row).InvoicedQty);
                }

                // GridAfterEdit is run as if the discount percentage had been edited, so that
                // discount-dependent columns refresh.
                GridAfterEdit(SalesFieldName.DiscountPercentage.GetDescriptionAttribute(), row, false, false, false, false, false, false, false, false, true);

                // The focus moves only once after the Enter key: IsGridEntered is reset at the end
                // of this block.
                if (IsGridEntered)
                {
                    switch (ReferenceProcessDocsSales)
                    {
                        case ProcessingEnum.PartiallyProcessed:
                            // On the last row, a new row is added if needed and focus goes to its
                            // Number cell.
                            if (SelectedProcessDocDTEntity == ProcessDocDTEntities.ElementAt(ProcessDocDTEntities.Count - 1))
                            {
                                ValidateGridAddNewIfNeeded();
                                FocusedGridCell(ProcessDocDTEntities.Count - 1, SalesFieldName.Number.GetDescriptionAttribute());
                            }
                            else
                            {
                                FocusedGridCell(ProcessDocDTEntities.Count + 1, SalesFieldName.Number.GetDescriptionAttribute());
                            }

                            break;
                        // For order references, the focus lands on the last row's Number cell or
                        // stays on the current row's InvoicedQty. In both cases the inventory
                        // picker is opened for that index with a cleared search text.
                        case ProcessingEnum.Order:
                            long index = 0;
                            IsGridInvExists = true;
                            if (SelectedProcessDocDTEntity == ProcessDocDTEntities.ElementAt(ProcessDocDTEntities.Count - 1))
                            {
                                ValidateGridAddNewIfNeeded();
                                index = ProcessDocDTEntities.Count - 1;
                                FocusedGridCell((int)index, SalesFieldName.Number.GetDescriptionAttribute());
                            }
                            else
                            {
                                index = ProcessDocDTEntities.IndexOf(SelectedProcessDocDTEntity);
                                FocusedGridCell((int)index, "InvoicedQty");
                            }
                            AutoSearch = string.Empty;
                            PickInventoryItem((int)index, SalesFieldName.Number.GetDescriptionAttribute());

                            break;
                    }
                    IsGridEntered = false;
                }
                // The margin is recomputed after the amount changes. The second GridAfterEdit
                // passes the contract-pricing bypass through.
                ProcessDocDTEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);
                GridAfterEdit(SalesFieldName.MarginPercentage.GetDescriptionAttribute(), row, false, false, false, false, false, true, isBypassContractPricing, false, true);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Resets a line after a part is chosen or changed. It rounds the quantities and clears the
        /// serial assignments, sets the image count and the part's default discount, recomputes
        /// Discount and Amount, and runs tax. On sales invoices it also loads bin items and checks
        /// stock.
        /// </summary>
        public async void CalculateTotals(int row, string part, bool isCancelAssign, bool isBypassDimensionInvoke, string fieldName, bool isFromJobTemplate = false)
        {
            _processDocDTEntities.ElementAt(row).Qty = Math.Round(_processDocDTEntities.ElementAt(row).Qty, this._decPlaces);
            _processDocDTEntities.ElementAt(row).JobQty = Math.Round(_processDocDTEntities.ElementAt(row).JobQty, this._decPlaces);
            // Clearing UserData drops any serial/lot assignments made for the previous part.
            _processDocDTEntities.ElementAt(row).UserData = null;

            // The image count is the number of invImageList entries whose PartNumber matches the
            // part, or 0 when the list is null or empty. It also enables the view-images command.
            _imageCount = invImageList != null && invImageList.Count() > 0 ? invImageList.Count(i => i.PartNumber == part) : 0;
            ProcessDocDTEntities.ElementAt(row).ImageCount = _imageCount;

            IsViewImagesEnabled = _imageCount > 0 ? true : false;

            clTaxExemptions customerExemptions;

            decimal discountResult = 0.00M;

            // The first invDiscountList entry for the part supplies the default percentage, and 0
            // is used when there is none.
            if (invDiscountList != null && invDiscountList.Count() > 0 && invDiscountList.FirstOrDefault(i => i.PartNumber == part) != null)
            {
                discountResult = invDiscountList.FirstOrDefault(i => i.PartNumber == part).Discount;
            }

            // Lines that come from a job template keep their existing discount. All others are
            // overwritten with the part's default.
            if (!isFromJobTemplate)
            {
                _processDocDTEntities.ElementAt(row).DiscountPercentage = discountResult;
                _processDocDTEntities.ElementAt(row).OrigDiscountPercent = discountResult;
            }

            decimal civQtyOrShipQtyOrJobQty;

            // Type 1 and 11 lines choose the quantity by transaction: Qty for allocations, JobQty
            // for production receipts, InvoicedQty for sales invoices and Qty otherwise. Other
            // types use StockQty.
            if (ProcessDocDTEntities.ElementAt(row).Type == 1 || ProcessDocDTEntities.ElementAt(row).Type == 11)
            {
                switch (_transactionType)
                {
                    case WSTransactionType.GetAllocations:
                        civQtyOrShipQtyOrJobQty = ProcessDocDTEntities.ElementAt(row).Qty;
                        break;
                    case WSTransactionType.AddProductionOrderReceipt:
                        civQtyOrShipQtyOrJobQty = ProcessDocDTEntities.ElementAt(row).JobQty;
                        break;
                    case WSTransactionType.AddSalesInvoice:
                        civQtyOrShipQtyOrJobQty = ProcessDocDTEntities.ElementAt(row).InvoicedQty;
                        break;
                    default:
                        civQtyOrShipQtyOrJobQty = ProcessDocDTEntities.ElementAt(row).Qty;
                        break;
                }
            }
            else
            {
                civQtyOrShipQtyOrJobQty = ProcessDocDTEntities.ElementAt(row).StockQty;
            }

            decimal price = 0.00M;
            decimal discount = 0.00M;
            price = ProcessDocDTEntities.ElementAt(row).Price;
            decimal amount = 0.00M;
            amount = Math.Round(price * civQtyOrShipQtyOrJobQty, 2);

            if (ProcessDocDTEntities.ElementAt(row).DiscountPercentage > 100)
            {
                ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 100;
                ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 100;
                discount = amount * (Decimal)(-1);
            }
            else if (ProcessDocDTEntities.ElementAt(row).DiscountPercentage < 0)
            {
                ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 0;
                ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 0;
                discount = 0;
            }

            // The same negative, cent-rounded discount is used as in UsedQtyChanged. For example,
            // price 5.00, quantity 7 and 20% give -7.00, so Amount becomes 28.00.
            discount = (Math.Round(amount * ProcessDocDTEntities.ElementAt(row).DiscountPercentage / 100, 2)) * (Decimal)(-1);

            ProcessDocDTEntities.ElementAt(row).Discount = discount;

            price = Math.Round(price * civQtyOrShipQtyOrJobQty + discount, 2);

            ProcessDocDTEntities.ElementAt(row).Amount = price;

            customerExemptions = new clTaxExemptions();

            decimal qtyChosen;

            // The tax quantity follows the transaction type alone, whatever the line Type, so it
            // can differ from the quantity used for the amount.
            switch (_transactionType)
            {
                case WSTransactionType.GetAllocations:
                    qtyChosen = ProcessDocDTEntities.ElementAt(row).Qty;
                    break;
                case WSTransactionType.AddProductionOrderReceipt:
                    qtyChosen = ProcessDocDTEntities.ElementAt(row).JobQty;
                    break;
                case WSTransactionType.AddSalesInvoice:
                    qtyChosen = ProcessDocDTEntities.ElementAt(row).InvoicedQty;
                    break;
                default:
                    qtyChosen = ProcessDocDTEntities.ElementAt(row).Qty;
                    break;
            }

            // A fresh, empty exemptions object is passed next to the customer's exemptions. Tax is
            // skipped while a record is in progress.
            if (!_isRecordInProgress)
            {
                MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.Qty, ProcessDocDTEntities.ElementAt(row), _taxCode, TaxCodes, CustomerExemptions, customerExemptions, "", true, qtyChosen);
            }

            // The tax code is captured after tax is calculated, for comparison when the user later
            // changes it.
            taxCodeBeforeChange = ProcessDocDTEntities.ElementAt(row).TaxCode;

            if (_transactionType == WSTransactionType.AddSalesInvoice)
            {
                // Type 5 lines do not load bin items, but every sales-invoice line still goes
                // through the availability check.
                if (ProcessDocDTEntities.ElementAt(row).Type != 5)
                {
                    GetAllBinItems(ProcessDocDTEntities.ElementAt(row).Number, ProcessDocDTEntities.ElementAt(row).Location, ProcessDocDTEntities.ElementAt(row).RowId, DocNumber);
                }
                CheckQuantityAvailable(row);
            }
        }
        /// <summary>
        /// Returns the price-list price in effect on docDate for the part, or 0 when no date range
        /// matches.
        /// </summary>
        public async Task<decimal> GetPricebyDocDate(string partnumber, string docDate, string priceList)
        {
            List<PriceListByStartEndDateEntity> Lines = new List<PriceListByStartEndDateEntity>(await _salesDB.GetPriceListByDocDate(partnumber, priceList));
            // Convert.ToDateTime parses with the current culture and throws on text it cannot
            // read.
            var selectDate = Convert.ToDateTime(docDate);
            // Both range ends are inclusive. If ranges overlap, the first match in the order the
            // repository returns wins.
            return Lines.Where(a => selectDate >= a.StartDate && selectDate <= a.EndDate).Select(a => a.Price).FirstOrDefault();
        }
    }
}
