/*
 * Builds the workshop summary figures for the quotation screen and handles two grid actions. It
 * sums line amounts per item type, computes cost and margin percentage, and writes them as
 * currency strings into the Quoted, Actual or Invoiced fields of SummaryOfWorshop, picking the
 * group by _transactionType. CalculateSummaryAmount uses the Amount already stored on each line of
 * ProcessDocDTEntities. SummaryCalculationForFixedQty instead rebuilds amounts through
 * DoCalculation from price, discount and a stage-specific quantity, so earlier columns can be
 * refilled while the screen is in a later stage. Both pass their totals to the
 * Set...CostAndMarginPer helpers, and the file also opens the images view and imports item rows
 * into the grid.
 */
using System;
using System.Data;
using System.Linq;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Reports;
using System.Collections.ObjectModel;
using Palladium.BusinessService;
using Palladium.ViewModels.AccountsReceivable;
using System.Web;
using System.Data.SqlTypes;


namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        #region Summary Calculation

        /// <summary>
        /// Totals the lines' stored Amount values by Type and publishes them for the column that
        /// matches the current transaction stage.
        /// </summary>
        private void CalculateSummaryAmount()
        {
            try
            {
                decimal TotalAmount = 0;
                // A null or empty line list returns without touching any summary property, so the
                // previous figures stay on screen.
                if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count > 0)
                {
                    // _summaryAmount is a shared three-slot array: slot 0 holds Type 1 amounts,
                    // slot 1 Type 4 and slot 2 Type 11. Lines of any other Type are left out of
                    // TotalAmount.
                    _summaryAmount[0] = ProcessDocDTEntities.Where(x => x.Type == 1).Sum(x => x.Amount);
                    _summaryAmount[1] = ProcessDocDTEntities.Where(x => x.Type == 4).Sum(x => x.Amount);
                    _summaryAmount[2] = ProcessDocDTEntities.Where(x => x.Type == 11).Sum(x => x.Amount);
                    TotalAmount = _summaryAmount[0] + _summaryAmount[1] + _summaryAmount[2];

                    // Formatting prefixes the home currency symbol, so 1234.5 becomes the symbol,
                    // a space and "1,234.50".
                    InventoryTypeTotal = SystemVariables.PL_HomeCurrencySymbol + " " + _summaryAmount[0].ToString("#,##0.00");
                    LabourTypeTotal = SystemVariables.PL_HomeCurrencySymbol + " " + _summaryAmount[1].ToString("#,##0.00");
                    BuyoutTypeTotal = SystemVariables.PL_HomeCurrencySymbol + " " + _summaryAmount[2].ToString("#,##0.00");

                    // The three type totals above are set for every stage, but only Quoted, Actual
                    // and WorkshopInvoice also fill a SummaryOfWorshop column and its cost and
                    // margin. Other stages stop here.
                    switch (_transactionType)
                    {
                        case WSTransactionType.Quoted:
                            {
                                SummaryOfWorshop.QuotedInventoryTotal = InventoryTypeTotal;
                                SummaryOfWorshop.QuotedLabourTotal = LabourTypeTotal;
                                SummaryOfWorshop.QuotedBuyoutTotal = BuyoutTypeTotal;
                                SummaryOfWorshop.QuotedTotal = SystemVariables.PL_HomeCurrencySymbol + " " + TotalAmount.ToString("#,##0.00");
                                SetQuotatedCostAndMarginPer(TotalAmount);
                                break;
                            }
                        case WSTransactionType.Actual:
                            {
                                SummaryOfWorshop.ActualInventoryTotal = InventoryTypeTotal;
                                SummaryOfWorshop.ActualLabourTotal = LabourTypeTotal;
                                SummaryOfWorshop.ActualBuyoutTotal = BuyoutTypeTotal;
                                SummaryOfWorshop.ActualTotal = SystemVariables.PL_HomeCurrencySymbol + " " + TotalAmount.ToString("#,##0.00");
                                SetActualCostAndMarginPer(TotalAmount);
                                break;
                            }
                        case WSTransactionType.WorkshopInvoice:
                            {
                                SummaryOfWorshop.InvoicedInventoryTotal = InventoryTypeTotal;
                                SummaryOfWorshop.InvoicedLabourTotal = LabourTypeTotal;
                                SummaryOfWorshop.InvoicedBuyoutTotal = BuyoutTypeTotal;
                                SummaryOfWorshop.InvoicedTotal = SystemVariables.PL_HomeCurrencySymbol + " " + TotalAmount.ToString("#,##0.00");
                                SetInvoicedCostAndMarginPer(TotalAmount);
                                break;
                            }
                        default:
                            break;

                    }
                }
            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex, false);
            }
        }

        /// <summary>
        /// Cost is Cost times Qty summed over all lines, whatever their Type, and the margin is
        /// measured against the passed total.
        /// </summary>
        private void SetQuotatedCostAndMarginPer(decimal totalValue)
        {
            try
            {
                decimal _totalCost = 0;
                decimal _marginPer = 0;
                _totalCost = ProcessDocDTEntities.Sum(x => x.Cost * x.Qty);
                // With a total of zero or less, the margin stays 0 and no division by zero can
                // occur.
                if (totalValue > 0)
                {
                    // Example: total 200 and cost 150 give (50 / 200) * 100 = 25, shown as "25.00
                    // %". A cost above the total yields a negative margin.
                    _marginPer = Math.Round((totalValue - _totalCost) / totalValue * 100, 2);
                }
                SummaryOfWorshop.QuotedCostTotal = SystemVariables.PL_HomeCurrencySymbol + " " + _totalCost.ToString("#,##0.00");
                SummaryOfWorshop.QuotedMarginTotal = _marginPer.ToString("#,##0.00") + " %";
            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex, false);
            }
        }

        /// <summary>
        /// Cost uses JobQty by default. The check below reads the screen's _transactionType, not
        /// the argument, so in the WorkshopInvoice stage it switches to UsedQty, which matches the
        /// UsedQty amounts that DoCalculation(Actual) produces.
        /// </summary>
        private void SetActualCostAndMarginPer(decimal totalValue)
        {

            try
            {
                decimal _totalCost = 0;
                decimal _marginPer = 0;
                _totalCost = ProcessDocDTEntities.Sum(x => x.Cost * x.JobQty);
                if (_transactionType == WSTransactionType.WorkshopInvoice)
                {
                    _totalCost = ProcessDocDTEntities.Sum(x => x.Cost * x.UsedQty);
                }
                if (totalValue > 0)
                {
                    _marginPer = Math.Round((totalValue - _totalCost) / totalValue * 100, 2);
                }
                SummaryOfWorshop.ActualCostTotal = SystemVariables.PL_HomeCurrencySymbol + " " + _totalCost.ToString("#,##0.00");
                
                SummaryOfWorshop.ActualMarginTotal = _marginPer.ToString("#,##0.00") + " %";
            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex, false);
            }
        }

        /// <summary>
        /// Mirrors the quoted version but prices cost by InvoicedQty.
        /// </summary>
        private void SetInvoicedCostAndMarginPer(decimal totalValue)
        {
            try
            {
                decimal _totalCost = 0;
                decimal _marginPer = 0;
                _totalCost = ProcessDocDTEntities.Sum(x => x.Cost * x.InvoicedQty);
                if (totalValue > 0)
                {
                    _marginPer = Math.Round((totalValue - _totalCost) / totalValue * 100, 2);
                }
                SummaryOfWorshop.InvoicedCostTotal = SystemVariables.PL_HomeCurrencySymbol + " " + _totalCost.ToString("#,##0.00");
             
                SummaryOfWorshop.InvoicedMarginTotal = _marginPer.ToString("#,##0.00") + " %";
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Returns a parallel list of new SalesEntity objects, one per line in the same order,
        /// holding only Type, Discount and Amount. It returns null when the source list is null or
        /// an exception was shown.
        /// </summary>
        private ObservableCollection<SalesEntity> DoCalculation(WSTransactionType calcTransactionType)
        {
            try
            {
                ObservableCollection<SalesEntity> ProcessDocDTCalcEntities = new ObservableCollection<SalesEntity>();
                if (ProcessDocDTEntities != null)
                {
                    decimal qty, price, amount, discount;
                    for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                    {
                        ProcessDocDTCalcEntities.Add(new SalesEntity());
                        ProcessDocDTCalcEntities.ElementAt(i).Type = ProcessDocDTEntities[i].Type;
                        // For the three listed item types, the quantity comes from the field for
                        // the requested stage: Qty for Quoted and unknown stages, UsedQty for
                        // Actual, InvoicedQty for WorkshopInvoice. Every other item type uses
                        // StockQty whatever the stage.
                        if (ProcessDocDTEntities.ElementAt(i).Type == (short)WSItemType.Inventory || ProcessDocDTEntities.ElementAt(i).Type == (short)WSItemType.Buyout
                            || ProcessDocDTEntities.ElementAt(i).Type == (short)WSItemType.Labour)
                        {
                            switch (calcTransactionType)
                            {
                                case WSTransactionType.Quoted:
                                    {
                                        qty = ProcessDocDTEntities.ElementAt(i).Qty;
                                        break;
                                    }
                                case WSTransactionType.Actual:
                                    {
                                        qty = ProcessDocDTEntities.ElementAt(i).UsedQty;
                                        break;
                                    }
                                case WSTransactionType.WorkshopInvoice:
                                    {
                                        qty = ProcessDocDTEntities.ElementAt(i).InvoicedQty;
                                        break;
                                    }
                                default:
                                    {
                                        qty = ProcessDocDTEntities.ElementAt(i).Qty;
                                        break;
                                    }
                            }
                        }
                        else
                        {
                            qty = ProcessDocDTEntities.ElementAt(i).StockQty;
                        }

                        price = ProcessDocDTEntities.ElementAt(i).Price;
                        // Math.Round defaults to banker's rounding, so a product of 0.125 becomes
                        // 0.12.
                        amount = Math.Round(price * qty, 2);

                        // The discount percentage is clamped to 0..100. Above 100, the discount
                        // equals the whole amount and the line nets to zero. Below 0, no discount
                        // applies. Both clamped values are recorded on the result entity, while
                        // in-range percentages are not copied.
                        if (ProcessDocDTEntities.ElementAt(i).DiscountPercentage > 100)
                        {
                            ProcessDocDTCalcEntities.ElementAt(i).DiscountPercentage = 100;
                            ProcessDocDTCalcEntities.ElementAt(i).OrigDiscountPercent = 100;
                            discount = Math.Round(amount, 2) * -1;
                        }
                        else if (ProcessDocDTEntities.ElementAt(i).DiscountPercentage < 0)
                        {
                            ProcessDocDTCalcEntities.ElementAt(i).DiscountPercentage = 0;
                            ProcessDocDTCalcEntities.ElementAt(i).OrigDiscountPercent = 0;
                            discount = 0;
                        }
                        else
                        {
                            // Discount is stored negative. Example: price 25.00, qty 3 and 10 %
                            // give amount 75.00 and discount -7.50.
                            discount = (Math.Round((((amount) * ProcessDocDTEntities.ElementAt(i).DiscountPercentage) / 100), 2)) * -1;
                        }
                        ProcessDocDTCalcEntities.ElementAt(i).Discount = discount;
                        // Adds the negative discount to the unrounded price * qty and rounds, so
                        // the example line ends at 67.50. The price variable is reused to hold
                        // this net amount.
                        price = Math.Round(((price * qty) + discount), 2);
                        ProcessDocDTCalcEntities.ElementAt(i).Amount = price;
                    }
                    return ProcessDocDTCalcEntities;
                }
            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex, false);
            }
            return null;
        }

        /// <summary>
        /// Only the Actual and WorkshopInvoice stages do anything here, and neither sets its own
        /// stage's column. Both recompute the Quoted column from Qty, and WorkshopInvoice also
        /// recomputes the Actual column from UsedQty.
        /// </summary>
        private void SummaryCalculationForFixedQty()
        {
            try
            {
                if (ProcessDocDTEntities != null)
                {
                    switch (_transactionType)
                    {
                        case WSTransactionType.Actual:
                        case WSTransactionType.WorkshopInvoice:
                            {
                                ObservableCollection<SalesEntity> quotedSummary = new ObservableCollection<SalesEntity>();
                                quotedSummary = DoCalculation(WSTransactionType.Quoted);
                                if (quotedSummary != null)
                                {
                                    // These type totals filter by Type 1, 4 and 11, but
                                    // QuotedTotal on the next line sums every line. Lines of other
                                    // types therefore count toward the total and margin here,
                                    // unlike in CalculateSummaryAmount.
                                    SummaryOfWorshop.QuotedInventoryTotal = SystemVariables.PL_HomeCurrencySymbol + " " + (quotedSummary.Where(x => x.Type == 1).Sum(x => x.Amount)).ToString("#,##0.00");
                                    SummaryOfWorshop.QuotedLabourTotal = SystemVariables.PL_HomeCurrencySymbol + " " + (quotedSummary.Where(x => x.Type == 4).Sum(x => x.Amount)).ToString("#,##0.00");
                                    SummaryOfWorshop.QuotedBuyoutTotal = SystemVariables.PL_HomeCurrencySymbol + " " + (quotedSummary.Where(x => x.Type == 11).Sum(x => x.Amount)).ToString("#,##0.00");
                                    SummaryOfWorshop.QuotedTotal = SystemVariables.PL_HomeCurrencySymbol + " " + (quotedSummary.Sum(x => x.Amount)).ToString("#,##0.00");
                                    SetQuotatedCostAndMarginPer(quotedSummary.Sum(x => x.Amount));
                                }

                                if (_transactionType == WSTransactionType.WorkshopInvoice)
                                {
                                    ObservableCollection<SalesEntity> calcSummary = new ObservableCollection<SalesEntity>();
                                    // Rebuilding from UsedQty pairs with
                                    // SetActualCostAndMarginPer, which also uses UsedQty in this
                                    // stage, so amount and cost refer to the same quantities.
                                    calcSummary = DoCalculation(WSTransactionType.Actual);
                                    if (calcSummary != null)
                                    {
                                        SummaryOfWorshop.ActualInventoryTotal = SystemVariables.PL_HomeCurrencySymbol + " " + (calcSummary.Where(x => x.Type == 1).Sum(x => x.Amount)).ToString("#,##0.00");
                                        SummaryOfWorshop.ActualLabourTotal = SystemVariables.PL_HomeCurrencySymbol + " " + (calcSummary.Where(x => x.Type == 4).Sum(x => x.Amount)).ToString("#,##0.00");
                                        SummaryOfWorshop.ActualBuyoutTotal = SystemVariables.PL_HomeCurrencySymbol + " " + (calcSummary.Where(x => x.Type == 11).Sum(x => x.Amount)).ToString("#,##0.00");
                                        SummaryOfWorshop.ActualTotal = SystemVariables.PL_HomeCurrencySymbol + " " + (calcSummary.Sum(x => x.Amount)).ToString("#,##0.00");
                                        SetActualCostAndMarginPer(calcSummary.Sum(x => x.Amount));
                                    }
                                }
                                break;
                            }
                    }
                }
            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex, false);
            }

            #endregion Summary Calculation
        }
        #region Events

        /// <summary>
        /// The images form opens only when a line is selected, a handler is attached and that line
        /// has a non-empty Number. The Number is the only value passed.
        /// </summary>
        public void OpenViewImages()
        {
            try
            {
                if (SelectedProcessDocDTEntity != null)
                {
                    if (EventOpenImagesForm != null)
                    {
                        if (String.IsNullOrEmpty(SelectedProcessDocDTEntity.Number))
                        {
                            return;
                        }
                        EventOpenImagesForm(SelectedProcessDocDTEntity.Number);
                    }
                }
            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex, false);
            }
        }

        /// <summary>
        /// Shows the import dialog through the EventOpenSalesItemImport handler, then appends one
        /// grid row per usable import entry and replays each edit through GridAfterEdit so the row
        /// is filled as if typed.
        /// </summary>
        private void OpenItemImport()
        {
            try
            {
                if (EventOpenSalesItemImport != null)
                {
                    SalesItemImportViewModel viewModel = new SalesItemImportViewModel();

                    bool? result = EventOpenSalesItemImport(viewModel);
                    if (viewModel.ImportData != null)
                    {
                        // The progress bar appears whenever the dialog left ImportData set, even
                        // before the dialog result is checked. The finally block closes it on
                        // every path.
                        ProgressBarHelper.ShowProgressBar(SystemVariables.ApplicationProductName, string.Format(SystemVariables.ImportStatusStatic, viewModel.ImportData.Count));
                    }
                    // This returns only when the result is false. A null result makes !result
                    // null, the comparison false, and the import continues.
                    if (!result == true)
                    {
                        return;
                    }

                    // Menus and toolbars stay disabled while rows are added and are re-enabled in
                    // the finally block.
                    IsMenuStrip1Enabled = false;
                    IsToolStrip1Enabled = false;
                    if (viewModel.ImportData != null)
                    {
                        foreach (SalesItemImportEntity entity in viewModel.ImportData)
                        {
                            decimal qty = entity.Quantity;
                            // Entries that are not matched, or whose quantity is zero, are skipped
                            // without adding a row.
                            if (entity.IsMatched && qty != decimal.Zero)
                            {
                                // After this call the last row is taken as the target. It is
                                // replaced with a fresh entity and selected before the part number
                                // is set, so GridAfterEdit works on the current row.
                                ValidateGridAddNewIfNeeded(false, false, true);
                                int e = ProcessDocDTEntities.Count - 1;
                                ProcessDocDTEntities[e] = new SalesEntity();
                                SelectedProcessDocDTEntity = ProcessDocDTEntities[e];
                                ProcessDocDTEntities.ElementAt(e).Number = entity.PartNumber;
                                // The part number edit is processed before the quantity, in line
                                // with how the row is filled in the grid.
                                GridAfterEdit(SalesFieldName.Number.GetDescriptionAttribute(), e);
                                if (qty == 0)
                                {
                                    qty = 1;
                                }
                                // The quantity goes into the stage-specific field after rounding
                                // to _decPlaces: Qty when quoting, JobQty for Actual, InvoicedQty
                                // for invoices. The matching field name is then replayed.
                                switch (_transactionType)
                                {
                                    case WSTransactionType.Quoted:
                                        {
                                            ProcessDocDTEntities.ElementAt(e).Qty = Math.Round(qty, _decPlaces);
                                            GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), e);
                                            break;
                                        }
                                    case WSTransactionType.Actual:
                                        {
                                            ProcessDocDTEntities.ElementAt(e).JobQty = Math.Round(qty, _decPlaces);
                                            GridAfterEdit("JobQty", e);
                                            break;
                                        }
                                    case WSTransactionType.WorkshopInvoice:
                                        {
                                            ProcessDocDTEntities.ElementAt(e).InvoicedQty = Math.Round(qty, _decPlaces);
                                            // The invoice edit passes the current
                                            // _isSNLotCancelled flag, which the finally block
                                            // resets once the import ends.
                                            GridAfterEdit("InvoicedQty", e, _isSNLotCancelled, false, false, false, false, false, true);
                                            break;
                                        }
                                    default:
                                        {
                                            ProcessDocDTEntities.ElementAt(e).Qty = Math.Round(qty, _decPlaces);
                                            GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), e);
                                            break;
                                        }
                                }
                            }
                        }
                    }
                    // A last call with the third argument false runs once after all entries,
                    // including when none were added.
                    ValidateGridAddNewIfNeeded(false, false, false);
                }
            }
            catch (Exception Ex)
            {
                // The progress bar is closed before the error dialog opens so the two do not
                // overlap.
                ProgressBarHelper.CloseProgressBar();
                ErrorDialog.ShowDialog(Ex, false);
            }

            finally
            {

                // These resets also run on the early return after a false dialog result, so the
                // flag, progress bar and menu state never outlive one import.
                _isSNLotCancelled = false;
                ProgressBarHelper.CloseProgressBar();
                IsMenuStrip1Enabled = true;
                IsToolStrip1Enabled = true;
            }
        }
        #endregion Events
    }
}
