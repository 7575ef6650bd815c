/*
 * Recalculates the quantity-driven values of one document line in ProcessDocDTEntities, addressed
 * by row index: stock quantity, discount amount, net amount, tax and margin. InvoicedQtyChanged
 * handles an edited invoiced quantity and ends by handing the row to GridAfterEdit.
 * CalculateTotals is run for a part: it loads the image count and the customer discount, works out
 * the amount, builds a new clTaxLine for the row, and for sales orders checks bins and stock.
 * SetCalculatedAmount applies a given discount percentage without touching tax. These methods
 * share _decPlaces, _transactionType and TaxCodes, and each one reads the row by index on every
 * access.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using Microsoft.Practices.ServiceLocation;
using DevExpress.Xpf.PivotGrid;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Common;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using DevExpress.Xpf.Core;
using DevExpress.Xpf.Grid;
using System.Runtime.CompilerServices;
using System.Windows.Threading;
using System.Collections;
using Palladium.Common.Constants;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using MessageBox = System.Windows.Forms.MessageBox;
using GridColumn = DevExpress.Xpf.Grid.GridColumn;


namespace Palladium.ViewModels.Workshop
{
    public partial class CreateQuotationViewViewModel : BaseViewModel
    {
        /// <summary>
        /// Recomputes a line after its invoiced quantity is edited. When isIgnoreManualTax is set
        /// and the tax line reports manual tax, the row's existing Tax is pushed back into the tax
        /// line instead of being derived from the amount; isBypassContractPricing is only passed on
        /// to GridAfterEdit.
        /// </summary>
        private void InvoicedQtyChanged(int row, bool isIgnoreManualTax = false, bool isBypassContractPricing = false)
        {
            try
            {
                SetDecimal(row);

                // The unrounded value is kept here. The row's InvoicedQty is rounded below, but
                // normal and bundle lines copy this raw value into StockQty. For example, with
                // _decPlaces 2 and an entry of 1.234, InvoicedQty becomes 1.23, StockQty becomes
                // 1.234 and a multi-UOM line gets 1.23.
                var invoicedQty = ProcessDocDTEntities.ElementAt(row).InvoicedQty;
                // A zero quantity is replaced with 1 and a warning is shown. The method then
                // returns before any amount, tax or margin is recalculated.
                if (invoicedQty == 0)
                {
                    ProcessDocDTEntities.ElementAt(row).InvoicedQty = 1;
                    if (_recordTag == SystemVariables.RecordTag)
                        _recordTag = string.Empty;

                    MessageBox.Show(String.Format(SystemVariables.QuantityCannotZeroMessage,
                    SystemVariables.ApplicationProductName,
                  MessageBoxButtons.OK,
                   MessageBoxIcon.Exclamation));
                    return;
                }

                ProcessDocDTEntities.ElementAt(row).InvoicedQty = Math.Round(invoicedQty, _decPlaces);

                // multi uom line is create on line we care about actual quantity used as stock qty 
                if (ProcessDocDTEntities.ElementAt(row).Type != EntityType.MultiUOMLine && ProcessDocDTEntities.ElementAt(row).Type != LineEntityType.Bundle)
                {
                    ProcessDocDTEntities.ElementAt(row).StockQty = invoicedQty;
                }
                else if (ProcessDocDTEntities.ElementAt(row).Type == LineEntityType.Bundle)    // for bundle line, stock qty equals invoiced qty
                {
                    ProcessDocDTEntities.ElementAt(row).StockQty = invoicedQty;
                }
                else
                {
                    // This branch is reached only by multi-UOM lines, whose stock quantity takes
                    // the rounded value.
                    ProcessDocDTEntities.ElementAt(row).StockQty = Math.Round(invoicedQty, _decPlaces);
                }

                //qty and stock qty should have the same sign
                if (invoicedQty > 0 && ProcessDocDTEntities.ElementAt(row).StockQty < 0)
                {
                    ProcessDocDTEntities.ElementAt(row).StockQty = ProcessDocDTEntities.ElementAt(row).StockQty * -1;
                }
                else if (invoicedQty < 0 && ProcessDocDTEntities.ElementAt(row).StockQty > 0)
                {
                    ProcessDocDTEntities.ElementAt(row).StockQty = ProcessDocDTEntities.ElementAt(row).StockQty * -1;
                }

                decimal quantityForCalculation;

                // Quantity calculation is for to use it with Multi UOM Line
                if (ProcessDocDTEntities.ElementAt(row).Type == EntityType.MultiUOMLine || ProcessDocDTEntities.ElementAt(row).Type == LineEntityType.Bundle)
                {
                    quantityForCalculation = invoicedQty;
                }
                else
                {
                    quantityForCalculation = ProcessDocDTEntities.ElementAt(row).StockQty;
                }

                var price = this.ProcessDocDTEntities.ElementAt(row).Price;

                decimal dscAmt = 0;
                decimal baseAmount = 0;
                // The base is rounded to cents before the discount is taken from it. For example,
                // price 9.99, quantity 3 and 15% give a base of 29.97 and a discount of 4.4955,
                // rounded to 4.50 and stored as -4.50.
                baseAmount = Math.Round(price * quantityForCalculation, 2);



                // A percentage of 100 or more is clamped to 100 and the discount becomes the
                // negated base, so the amount comes to about zero. Negative percentages are reset
                // to 0 with no discount.
                if (ProcessDocDTEntities.ElementAt(row).DiscountPercentage >= 100)
                {
                    ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 100;
                    ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 100;
                    dscAmt = baseAmount * -1;
                }

                else if (ProcessDocDTEntities.ElementAt(row).DiscountPercentage < 0)
                {
                    ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 0;
                    ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 0;
                    dscAmt = 0;
                }
                else
                {
                    decimal dsc = ProcessDocDTEntities.ElementAt(row).DiscountPercentage / 100;
                    dscAmt = (Math.Round(baseAmount * dsc, 2)) * -1;
                }

                ProcessDocDTEntities.ElementAt(row).Discount = dscAmt;

                // The amount uses the unrounded price times quantity plus the rounded discount,
                // and is rounded once. In the example above this gives 29.97 - 4.50 = 25.47.
                price = Math.Round((price * quantityForCalculation) + dscAmt, 2);
                ProcessDocDTEntities.ElementAt(row).Amount = price;

                if (!TaxCodes.TaxNotSetup)
                {
                    try
                    {
                        // The ignore-manual-tax branch does not check for null. A row without a
                        // tax object therefore ends in the catch below, which shows the error
                        // dialog.
                        clTaxLine lInfo = (clTaxLine)ProcessDocDTEntities.ElementAt(row).TaxObject;
                        if (isIgnoreManualTax)
                        {
                            if (lInfo.ReturnManualTax())
                            {
                                for (int i = 0; i < lInfo.Count; i++)
                                {
                                    // Every detail line of the tax object receives the row's whole
                                    // current Tax value as its entered amount.
                                    lInfo.get_DetailLine(i).EnterTaxAmount = ProcessDocDTEntities.ElementAt(row).Tax;
                                }

                                // The row's Tax is only replaced when the tax line reports itself
                                // valid. Otherwise the previous value stays.
                                if (lInfo.LineNotValid == false)
                                    ProcessDocDTEntities.ElementAt(row).Tax = lInfo.ReturnTotalTax();
                            }
                        }
                        else
                        {
                            if (lInfo != null)
                            {
                                // The amount and code must be set on the tax line before
                                // ReturnTotalTax is read, so the total reflects the new amount.
                                lInfo.InputLineAmount = ProcessDocDTEntities.ElementAt(row).Amount;
                                lInfo.InputTaxCode = ProcessDocDTEntities.ElementAt(row).TaxCode;
                                if (lInfo.LineNotValid == false)
                                    ProcessDocDTEntities.ElementAt(row).Tax = lInfo.ReturnTotalTax();
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        // A tax failure is reported here, but the method still goes on to the
                        // margin and grid update.
                        ErrorDialog.ShowDialog(ex, false);
                    }
                }

                // The margin is computed only after Amount and Tax have been refreshed for this
                // row.
                ProcessDocDTEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);

                GridAfterEdit(
                    fieldName: EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginPercentage, true),
                    row: row,
                    isBypassContractPricing: isBypassContractPricing);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// This method is async void, so callers cannot await it. It returns to them at the first
        /// await, and any exception thrown after that is not caught here. The row index is used
        /// again after each await, so the collection must not be reordered while it runs.
        /// </summary>
        public async void CalculateTotals(int row, string part, bool isCancelAssign, bool isBypassDimensionInvoke, string fieldName,bool isFromJobTemplate = false)
        {
            _processDocDTEntities.ElementAt(row).Qty = Math.Round(_processDocDTEntities.ElementAt(row).Qty, _decPlaces);
            _processDocDTEntities.ElementAt(row).JobQty = Math.Round(_processDocDTEntities.ElementAt(row).JobQty, _decPlaces);
            _processDocDTEntities.ElementAt(row).UserData = null;

            // For Image count
            _imageCount = await _salesDB.GetImageCount(part);
            ProcessDocDTEntities.ElementAt(row).ImageCount = _imageCount;
            IsViewImagesEnabled = _imageCount > 0 ? true : false;

            // The discount is looked up for the customer and part. For lines from a job template
            // it is fetched but not applied, and the row keeps its existing percentage.
            decimal discount = await _commonAccessDB.GetDiscount(this.CustomerName, part);

            if (!isFromJobTemplate)
            {
                _processDocDTEntities.ElementAt(row).DiscountPercentage = discount;
                _processDocDTEntities.ElementAt(row).OrigDiscountPercent = discount;//Set Transaction Discount Percentage
            }


            decimal quantityForCalculation;
            // Multi-UOM and bundle lines take the quantity column that matches the transaction
            // type. All other lines use StockQty.
            if (this.ProcessDocDTEntities.ElementAt(row).Type == EntityType.MultiUOMLine || this.ProcessDocDTEntities.ElementAt(row).Type == LineEntityType.Bundle)
            {
                switch (_transactionType)
                {
                    case WSTransactionType.salesQuotation:
                        quantityForCalculation = this.ProcessDocDTEntities.ElementAt(row).Qty;
                        break;
                    case WSTransactionType.salesJob:
                        quantityForCalculation = this.ProcessDocDTEntities.ElementAt(row).JobQty;
                        break;
                    case WSTransactionType.salesOrder:
                        quantityForCalculation = this.ProcessDocDTEntities.ElementAt(row).InvoicedQty;
                        break;
                    default:
                        quantityForCalculation = this.ProcessDocDTEntities.ElementAt(row).Qty;
                        break;
                }
            }
            else
            {
                quantityForCalculation = this.ProcessDocDTEntities.ElementAt(row).StockQty;
            }

            var price = this.ProcessDocDTEntities.ElementAt(row).Price;

            decimal dscAmt = 0;
            decimal baseAmount = 0;
            baseAmount = Math.Round(price * quantityForCalculation, 2);

            // Unlike the other methods, the clamp here applies only above 100. Whatever these
            // branches assign, the discount is recomputed afterwards from the clamped percentage.
            // For example, 150% is clamped to 100 and gives a discount equal to the negated base.
            if (this.ProcessDocDTEntities.ElementAt(row).DiscountPercentage > 100)
            {
                this.ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 100;
                this.ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 100;
                dscAmt = baseAmount * -1;
            }
            else if (this.ProcessDocDTEntities.ElementAt(row).DiscountPercentage < 0)
            {
                this.ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 0;
                this.ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 0;
                dscAmt = 0;
            }
            dscAmt = (Math.Round(baseAmount * this.ProcessDocDTEntities.ElementAt(row).DiscountPercentage / 100, 2)) * -1;
            this.ProcessDocDTEntities.ElementAt(row).Discount = dscAmt;



            price = Math.Round((price * quantityForCalculation) + dscAmt, 2);
            this.ProcessDocDTEntities.ElementAt(row).Amount = price;
         
           

            //Initialize an EMPTY tax exemptions object needed for Tax Code
            clTaxExemptions itemExemption = new clTaxExemptions();

            //Get the customer tax code
            if (!TaxCodes.TaxNotSetup)
            {
                // Get all the tax names for the item from the ExciseTax table
                IEnumerable<string> taxNameResult = await _commonAccessDB.GetTaxInvName(part);
                // The field is replaced with this part's tax names on each call.
                _taxNamesList = new List<string>(taxNameResult);

                //Add them to the exemptions object
                foreach (string lLine in _taxNamesList)
                    itemExemption.Add(lLine);
                // The row takes the document-level _taxCode. Its tax object is replaced by a new
                // clTaxLine built from the shared tax codes, the customer exemptions and this
                // item's exemptions.
                _processDocDTEntities.ElementAt(row).TaxCode = _taxCode;
                clTaxLine item = new clTaxLine(ref this.TaxCodes, ref this.CustomerExemptions, ref itemExemption);
                item.InputTaxCode = _taxCode;

                _processDocDTEntities.ElementAt(row).TaxObject = item;
            }
            else
            {
                // With no tax setup the tax code is cleared, and the row's Tax is left as it was.
                _processDocDTEntities.ElementAt(row).TaxCode = string.Empty;
            }

            // Tax is calculated in a second step, after the new tax object exists and Amount has
            // been set.
            if (!TaxCodes.TaxNotSetup)
            {
                try
                {
                    clTaxLine lInfo = (clTaxLine)ProcessDocDTEntities.ElementAt(row).TaxObject;

                    lInfo.InputLineAmount = ProcessDocDTEntities.ElementAt(row).Amount;
                    lInfo.InputTaxCode = ProcessDocDTEntities.ElementAt(row).TaxCode;
                    if (lInfo.LineNotValid == false)
                        ProcessDocDTEntities.ElementAt(row).Tax = lInfo.ReturnTotalTax();
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                }
            }

            if (_transactionType == WSTransactionType.salesOrder)
            {
                // Only sales orders look up bin items and check whether enough quantity is
                // available, using the recalculated row.
                GetAllBinItems(this.ProcessDocDTEntities.ElementAt(row).Number, this.ProcessDocDTEntities.ElementAt(row).Location, row, DocNumber);
                CheckQuantityAvailable(row);
            }

        }

        /// <summary>
        /// Returns the price of the first entry whose start and end dates include the document
        /// date. It returns 0 when no entry matches, because FirstOrDefault on decimal
        /// yields 0. docDate is parsed with the current culture.
        /// </summary>
        public async Task<decimal> GetPricebyDocDate(string partnumber, string docDate, string priceList)
        {
            IEnumerable<PriceListByStartEndDateEntity> priceResults = await _salesDB.GetPriceListByDocDate(partnumber, priceList);
            List<PriceListByStartEndDateEntity> _priceList = new List<PriceListByStartEndDateEntity>(priceResults);
            // A null docDate converts to DateTime.MinValue. Text that cannot be parsed throws a
            // FormatException, which is not caught here.
            DateTime selectDate = Convert.ToDateTime(docDate);

            // Both bounds are inclusive. When several ranges cover the date, the first in the
            // repository's order wins.
            decimal price = _priceList.Where(a => selectDate >= a.StartDate && selectDate <= a.EndDate).Select(a => a.Price).FirstOrDefault();
            return price;
        }

        /// <summary>
        /// Applies discountPer to a row and recomputes its Discount and Amount. Tax, margin and
        /// grid updates are left to the caller. The quantity is always taken from the column that
        /// matches the transaction type, for every line type and never from StockQty.
        /// </summary>
        private void SetCalculatedAmount(int row, decimal discountPer)
        {
            try
            {
                string part = this.ProcessDocDTEntities.ElementAt(row).Number;

                var price = this.ProcessDocDTEntities.ElementAt(row).Price;

                decimal quantityForCalculation = 0;
                switch (_transactionType)
                {
                    case WSTransactionType.salesQuotation:
                        quantityForCalculation = this.ProcessDocDTEntities.ElementAt(row).Qty;
                        break;
                    case WSTransactionType.salesJob:
                        quantityForCalculation = this.ProcessDocDTEntities.ElementAt(row).JobQty;
                        break;
                    case WSTransactionType.salesOrder:
                        quantityForCalculation = this.ProcessDocDTEntities.ElementAt(row).InvoicedQty;
                        break;
                    default:
                        quantityForCalculation = this.ProcessDocDTEntities.ElementAt(row).Qty;
                        break;

                }
               
                decimal baseAmount = 0;
                baseAmount = Math.Round(price * quantityForCalculation, 2);

                // Percentages of 100 or more are clamped to 100 and negatives to 0. The clamped
                // value is written to both DiscountPercentage and OrigDiscountPercent.
                if (discountPer >= 100)
                {
                    this.ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 100;
                    this.ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 100;
                    this.ProcessDocDTEntities.ElementAt(row).Discount = baseAmount * -1;
                }
                else if (discountPer < 0)
                {
                    this.ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 0;
                    this.ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 0;
                    this.ProcessDocDTEntities.ElementAt(row).Discount = 0;
                }
                else
                {
                    this.ProcessDocDTEntities.ElementAt(row).DiscountPercentage = Convert.ToDecimal(discountPer);
                    this.ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = Convert.ToDecimal(discountPer);
                    // The discount is taken from the cent-rounded base and negated. For example, a
                    // base of 50.00 at 12.5% gives -6.25.
                    this.ProcessDocDTEntities.ElementAt(row).Discount = (Math.Round(baseAmount * this.ProcessDocDTEntities.ElementAt(row).DiscountPercentage / 100, 2)) * -1;
                }

                // The amount is recomputed from the unrounded price times quantity plus the stored
                // discount, then rounded to cents.
                this.ProcessDocDTEntities.ElementAt(row).Amount = Math.Round((price * quantityForCalculation) + this.ProcessDocDTEntities.ElementAt(row).Discount, 2);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Raises EventFocussedGridCell if a handler is attached. Otherwise it does nothing.
        /// </summary>
        public void FocusedGridCell(int row, string fieldName)
        {
            if (EventFocussedGridCell != null)
                EventFocussedGridCell(row, fieldName);
        }

        /// <summary>
        /// Deletes the selected line. The lines-changed flag is set before the editing check, so a
        /// refused or empty delete still marks the lines as changed.
        /// </summary>
        private void DeleteRowToolStripMenuItemClick()
        {
            try
            {
                _isDTLinesChanged = true;
                if (!IsAllowEditingGridCol)
                    return;

                if (ProcessDocDTEntities == null || ProcessDocDTEntities.Count == 0)
                    return;

                if (_transactionType == WSTransactionType.salesOrder)
                {
                    // For sales orders the quantities are adjusted while the selected row is still
                    // in the collection.
                    AdjustQtyOnRowDelete();
                }

                // The handler runs before removal, while the selected entity's position in the
                // grid is still valid.
                if (EventGetIndexOfCell != null)
                    EventGetIndexOfCell();

                ProcessDocDTEntities.Remove(this.SelectedProcessDocDTEntity);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
    }
}
