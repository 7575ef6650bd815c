/*
 * Builds the workshop summary totals, imports matched sales items into the line grid, edits buyout
 * line costs through a dialog, works out per-line margin percentages and refreshes
 * selection-dependent state for the quotation view. Throughout, _transactionType decides which
 * quantity a line uses: Qty for Sales, JobQty for Estimate, InvoicedQty for ActualFixedQtyBill,
 * with Qty as the fallback where a default case exists. Changes are written into
 * ProcessDocDTEntities and then passed through GridAfterEdit for the affected row and column.
 * Dialogs are reached through event delegates that are null-checked before use, and most methods
 * catch exceptions and show them with ErrorDialog.
 */
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;

namespace Palladium.ViewModels.Workshop
{
    public partial class CreateQuotationViewViewModel : BaseViewModel
    {
        #region "Summary Calculations"

        /// <summary>
        /// Fills the SummaryOfWorshop strings from DoCalculation results: ActualFixedQtyBill fills
        /// both the quoted set (from the Sales calculation) and the actual set (from the Estimate
        /// calculation), Estimate fills only the quoted set, and other transaction types change
        /// nothing. Type 1, 4 and 11 lines feed the inventory, labour and buyout totals, while the
        /// grand total sums lines of every type. For example, lines of 100 (type 1) and 50 (type 4)
        /// give QuotedTotal "symbol 150.00".
        /// </summary>
        private void SummaryCalculationForFixedQty()
        {
            try
            {
                if (ProcessDocDTEntities != null)
                {
                    if (_transactionType == WSTransactionType.ActualFixedQtyBill)
                    {
                        ObservableCollection<SalesEntity> salesEntity = new ObservableCollection<SalesEntity>();
                        // A null result leaves the previous quoted strings as they were.
                        salesEntity = DoCalculation(WSTransactionType.Sales);
                        if (salesEntity != null)
                        {
                            // The "#,##0.00" format groups thousands and keeps two decimals, so
                            // 1234.5 becomes "1,234.50", prefixed by the home currency symbol and
                            // a space.
                            SummaryOfWorshop.QuotedInventoryTotal = SystemVariables.PL_HomeCurrencySymbol + " " + salesEntity.Where(x => x.Type == 1).Sum(x => x.Amount).ToString("#,##0.00");
                            SummaryOfWorshop.QuotedLabourTotal = SystemVariables.PL_HomeCurrencySymbol + " " + salesEntity.Where(x => x.Type == 4).Sum(x => x.Amount).ToString("#,##0.00");
                            SummaryOfWorshop.QuotedBuyoutTotal = SystemVariables.PL_HomeCurrencySymbol + " " + salesEntity.Where(x => x.Type == 11).Sum(x => x.Amount).ToString("#,##0.00");
                            SummaryOfWorshop.QuotedTotal = SystemVariables.PL_HomeCurrencySymbol + " " + salesEntity.Sum(x => x.Amount).ToString("#,##0.00");
                            // Receives the raw decimal sum, not the formatted string.
                            SetQuotatedCostAndMarginPer(salesEntity.Sum(x => x.Amount));
                        }

                        // The same variable is reused for the Estimate calculation, which feeds
                        // the actual figures.
                        salesEntity = DoCalculation(WSTransactionType.Estimate);
                        if (salesEntity != null)
                        {
                            SummaryOfWorshop.ActualInventoryTotal = SystemVariables.PL_HomeCurrencySymbol + " " + salesEntity.Where(x => x.Type == 1).Sum(x => x.Amount).ToString("#,##0.00");
                            SummaryOfWorshop.ActualLabourTotal = SystemVariables.PL_HomeCurrencySymbol + " " + salesEntity.Where(x => x.Type == 4).Sum(x => x.Amount).ToString("#,##0.00");
                            SummaryOfWorshop.ActualBuyoutTotal = SystemVariables.PL_HomeCurrencySymbol + " " + salesEntity.Where(x => x.Type == 11).Sum(x => x.Amount).ToString("#,##0.00");
                            SummaryOfWorshop.ActualTotal = SystemVariables.PL_HomeCurrencySymbol + " " + salesEntity.Sum(x => x.Amount).ToString("#,##0.00");
                            SetActualCostAndMarginPer(salesEntity.Sum(x => x.Amount));
                        }
                    }
                    else if (_transactionType == WSTransactionType.Estimate)
                    {
                        ObservableCollection<SalesEntity> salesEntity = new ObservableCollection<SalesEntity> { };
                        salesEntity = DoCalculation(WSTransactionType.Sales);
                        if (salesEntity != null)
                        {
                            SummaryOfWorshop.QuotedInventoryTotal = SystemVariables.PL_HomeCurrencySymbol + " " + salesEntity.Where(x => x.Type == 1).Sum(x => x.Amount).ToString("#,##0.00");
                            SummaryOfWorshop.QuotedLabourTotal = SystemVariables.PL_HomeCurrencySymbol + " " + salesEntity.Where(x => x.Type == 4).Sum(x => x.Amount).ToString("#,##0.00");
                            SummaryOfWorshop.QuotedBuyoutTotal = SystemVariables.PL_HomeCurrencySymbol + " " + salesEntity.Where(x => x.Type == 11).Sum(x => x.Amount).ToString("#,##0.00");
                            SummaryOfWorshop.QuotedTotal = SystemVariables.PL_HomeCurrencySymbol + " " + salesEntity.Sum(x => x.Amount).ToString("#,##0.00");
                            SetQuotatedCostAndMarginPer(salesEntity.Sum(x => x.Amount));
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion "Summary Calculations"

        /// <summary>
        /// Raises EventOpenImagesForm with the selected line's part Number, and does nothing when
        /// there is no selection, no subscriber or an empty number.
        /// </summary>
        public void OpenViewImages()
        {
            try
            {
                if (this.SelectedProcessDocDTEntity != null && EventOpenImagesForm != null)
                {
                    if (string.IsNullOrEmpty(this.SelectedProcessDocDTEntity.Number))
                        return;
                    this.EventOpenImagesForm(this.SelectedProcessDocDTEntity.Number);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Opens the import dialog through EventOpenSalesItemImport and, if it is accepted, adds
        /// one grid row per matched item with a non-zero quantity. Each row first gets its part
        /// Number through GridAfterEdit, then the quantity field for the current transaction type,
        /// rounded to _decPlaces, is set and passed through GridAfterEdit for that column.
        /// </summary>
        private void OpenItemImport()
        {
            try
            {
                if (EventOpenSalesItemImport != null)
                {
                    SalesItemImportViewModel ImportData = new SalesItemImportViewModel();
                    bool accepted = EventOpenSalesItemImport.Invoke(ImportData);
                    // The progress bar appears whenever import data exists, even if the dialog was
                    // declined; the finally block closes it on every path.
                    if (ImportData.ImportData != null)
                        ProgressBarHelper.ShowProgressBar(SystemVariables.ApplicationProductName, string.Format(SystemVariables.ImportStatusStatic, ImportData.ImportData.Count));
                    if (!accepted)
                        return;

                    // Menus stay disabled while rows are added; the finally block re-enables them,
                    // including after the early return above.
                    IsMenuStrip1Enabled = false;
                    IsToolStrip1Enabled = false;

                    if (ImportData.ImportData != null)
                    {
                        int Currentrow;
                        decimal Qty;
                        foreach (SalesItemImportEntity item in ImportData.ImportData)
                        {
                            Qty = item.Quantity;
                            if (item.IsMatched && Qty != 0)
                            {
                                ValidateGridAddNewIfNeeded(false, false, true);
                                // Relies on ValidateGridAddNewIfNeeded having left the new row
                                // last, so with 5 rows the new SalesEntity replaces index 4.
                                Currentrow = ProcessDocDTEntities.Count - 1;
                                ProcessDocDTEntities[Currentrow] = new SalesEntity();
                                SelectedProcessDocDTEntity = ProcessDocDTEntities[Currentrow];
                                ProcessDocDTEntities.ElementAt(Currentrow).Number = item.PartNumber;

                                // The Number edit runs before the quantity is set, so the quantity
                                // edit below works on the row GridAfterEdit has already processed
                                // for its part.
                                this.GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true), Currentrow, false, false, false, false, false, false, false, false);

                                if (Qty == 0)
                                    Qty = 1;
                                switch (this._transactionType)
                                {
                                    case WSTransactionType.Sales:
                                        ProcessDocDTEntities.ElementAt(Currentrow).Qty = Math.Round(Qty, _decPlaces);
                                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true), Currentrow, false, false, false, false, false, false, false, false);
                                        break;

                                    case WSTransactionType.Estimate:
                                        ProcessDocDTEntities.ElementAt(Currentrow).JobQty = Math.Round(Qty, _decPlaces);
                                        GridAfterEdit("JobQty", Currentrow, false, false, false, false, false, false, false, false);
                                        break;

                                    case WSTransactionType.ActualFixedQtyBill:
                                        ProcessDocDTEntities.ElementAt(Currentrow).InvoicedQty = Math.Round(Qty, _decPlaces);
                                        // Only this branch passes _isSNLotCancelled and sets the
                                        // ninth flag; _isSNLotCancelled is reset to false in the
                                        // finally block after every import.
                                        GridAfterEdit("InvoicedQty", Currentrow, _isSNLotCancelled, false, false, false, false, false, true, false);
                                        break;

                                    default:
                                        ProcessDocDTEntities.ElementAt(Currentrow).Qty = Math.Round(Qty, _decPlaces);
                                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true), Currentrow, false, false, false, false, false, false, false, false);
                                        break;
                                }
                            }
                        }
                    }
                    // Called once more after the loop with the third flag false, whereas each
                    // imported item uses true.
                    ValidateGridAddNewIfNeeded(false, false, false);
                }
            }
            catch (Exception ex)
            {
                // The progress bar is closed before the error dialog appears; the finally block
                // closes it again harmlessly.
                ProgressBarHelper.CloseProgressBar();
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                _isSNLotCancelled = false;
                ProgressBarHelper.CloseProgressBar();
                IsMenuStrip1Enabled = true;
                IsToolStrip1Enabled = true;
            }
        }

        /// <summary>
        /// Raises EventCloseForm only when something is subscribed.
        /// </summary>
        public void CloseForm()
        {
            if (EventCloseForm != null)
            {
                EventCloseForm();
            }
        }

        /// <summary>
        /// Copies every Type 11 line into BuyoutCostList, shows the buyout dialog and, if it
        /// returns true, writes the edited description, quantity and cost back to the matching
        /// lines, refreshes their margin and recalculates the total margin. A zero quantity is
        /// shown as 1, so cost 25 with quantity 0 gives ExtendedCost 25, and quantity 3 at cost 10
        /// gives 30.
        /// </summary>
        public void BuyoutCost()
        {
            try
            {
                // The list is reset before the empty check, so an empty grid leaves it empty and
                // no dialog opens.
                BuyoutCostList = new List<BuyoutCostEntity>();
                if (this.ProcessDocDTEntities == null || this.ProcessDocDTEntities.Count == 0)
                    return;

                // A deferred LINQ query, so it is enumerated again when matching edited entries
                // below.
                IEnumerable<SalesEntity> BuyoutList = from s in this.ProcessDocDTEntities
                                                      where (s.Type == 11)
                                                      select s;
                decimal Qty = 0;
                foreach (SalesEntity item in BuyoutList)
                {
                    switch (this._transactionType)
                    {
                        case WSTransactionType.Sales:
                            Qty = item.Qty;
                            break;

                        case WSTransactionType.Estimate:
                            Qty = item.JobQty;
                            break;

                        case WSTransactionType.ActualFixedQtyBill:
                            Qty = item.InvoicedQty;
                            break;
                    }

                    BuyoutCostList.Add(new BuyoutCostEntity
                    {
                        Index = item.LineNumber,
                        PartNumber = item.Number,
                        Description = item.Description,
                        Quantity = Qty == 0 ? 1 : Qty,
                        Cost = item.Cost,
                        ExtendedCost = (Qty == 0 ? 1 : Qty) * item.Cost
                    });
                }

                // Edited values are read back from BuyoutCostList only when the dialog returns
                // true.
                if (OpenBuyoutCost())
                {
                    SalesEntity dataEntity;

                    foreach (BuyoutCostEntity item in BuyoutCostList)
                    {
                        // Each edited entry is matched to its line by LineNumber, which was copied
                        // into Index.
                        dataEntity = (from b in BuyoutList
                                      where b.LineNumber == item.Index
                                      select b).FirstOrDefault();

                        dataEntity.Description = item.Description;

                        switch (this._transactionType)
                        {
                            case WSTransactionType.Sales:
                                dataEntity.Qty = Math.Round(item.Quantity, _decPlaces);
                                break;

                            case WSTransactionType.Estimate:
                                dataEntity.JobQty = Math.Round(item.Quantity, _decPlaces);
                                break;

                            case WSTransactionType.ActualFixedQtyBill:
                                dataEntity.InvoicedQty = Math.Round(item.Quantity, _decPlaces);
                                break;

                            default:
                                dataEntity.Qty = Math.Round(item.Quantity, _decPlaces);
                                break;
                        }

                        dataEntity.Cost = item.Cost;
                        // item.Index is used as a row position here and in GridAfterEdit, and the
                        // margin is computed from the line's Amount or tax subtotal before
                        // GridAfterEdit runs.
                        dataEntity.MarginPercentage = GetLineMarginPercentage(item.Index);

                        switch (this._transactionType)
                        {
                            case WSTransactionType.Sales:
                                GridAfterEdit(CommonFunctions.GetDescription(SalesFieldName.Qty), item.Index, false, false, false, false, false, false, false, false);
                                break;

                            case WSTransactionType.Estimate:
                                GridAfterEdit("JobQty", item.Index, false, false, false, false, false, false, false, false);
                                break;

                            case WSTransactionType.ActualFixedQtyBill:
                                GridAfterEdit("InvoicedQty", item.Index, false, false, false, false, false, false, false, false);
                                break;
                        }
                    }

                    // The overall margin is recalculated once, after every buyout line has been
                    // updated.
                    this.TotalMarginPercentage = CommonFunctions.CalcMarginTotals(this.ProcessDocDTEntities.ToList(), TaxCodes, this.ExchangeValue, true, this._transactionType);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Returns 100 for lines whose Type is not 1, 4 or 11, and 0 when the grid is empty or the
        /// extended amount is not positive. Otherwise the extended amount comes from the tax line
        /// subtotal when taxes are set up and a TaxObject exists, else from Amount, and it is
        /// multiplied by ExchangeValue. For example, an amount of 200 at exchange 1, cost 30 and
        /// quantity 4 gives (200 − 120) / 200 × 100 = 40.00. row must be a valid index, because
        /// ElementAt throws otherwise.
        /// </summary>
        public decimal GetLineMarginPercentage(int row)
        {
            decimal extAmount = 0;
            decimal unitcost = 0;
            decimal qty = 0;
            decimal margin = 0;

            if (this.ProcessDocDTEntities != null && this.ProcessDocDTEntities.Count > 0)
            {
                if (this.ProcessDocDTEntities.ElementAt(row).Type != 1 &&
                    this.ProcessDocDTEntities.ElementAt(row).Type != 4 &&
                    this.ProcessDocDTEntities.ElementAt(row).Type != 11)
                    return 100;

                if (!TaxCodes.TaxNotSetup && this.ProcessDocDTEntities.ElementAt(row).TaxObject != null)
                {
                    // Overwrites the shared _taxLine field as a side effect.
                    _taxLine = (clTaxLine)this.ProcessDocDTEntities.ElementAt(row).TaxObject;
                    extAmount = this._taxLine.ReturnSubTotal();
                }
                else
                {
                    extAmount = this.ProcessDocDTEntities.ElementAt(row).Amount;
                }
                extAmount = extAmount * this.ExchangeValue;
                unitcost = this.ProcessDocDTEntities.ElementAt(row).Cost;

                // Math.Abs makes a negative quantity count the same as a positive one when costing
                // the line.
                switch (this._transactionType)
                {
                    case WSTransactionType.Sales:
                        qty = Math.Abs(this.ProcessDocDTEntities.ElementAt(row).Qty);
                        break;

                    case WSTransactionType.Estimate:
                        qty = Math.Abs(this.ProcessDocDTEntities.ElementAt(row).JobQty);
                        break;

                    case WSTransactionType.ActualFixedQtyBill:
                        qty = Math.Abs(this.ProcessDocDTEntities.ElementAt(row).InvoicedQty);
                        break;

                    default:
                        qty = Math.Abs(this.ProcessDocDTEntities.ElementAt(row).Qty);
                        break;
                }
                if (extAmount > 0)
                {
                    margin = (extAmount - (unitcost * qty)) / extAmount * 100;
                }
            }
            return Math.Round(margin, 2);
        }

        /// <summary>
        /// Returns the dialog's result, or false with no subscriber, in which case BuyoutCost
        /// writes nothing back.
        /// </summary>
        private bool OpenBuyoutCost()
        {
            if (EventOpenBuyoutCostForm != null)
            {
                return EventOpenBuyoutCostForm();
            }
            return false;
        }

        /// <summary>
        /// For an Estimate with a document number and lines, looks up the quotation and enables
        /// IssueWork only if it exists; because the method awaits, the updates below run after the
        /// lookup finishes. It then clears WarehouseInfo, sets the image and enquiry flags from the
        /// selected line, loads its warehouse details by index and raises EventGetIndexOfCell.
        /// </summary>
        public async void RowColChange()
        {
            if (_transactionType == WSTransactionType.Estimate && !string.IsNullOrEmpty(DocNumber) && !string.IsNullOrWhiteSpace(DocNumber))
            {
                if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count > 0)
                {
                    ProcessDocEntity quotation = await _createQuotationDB.GetQuotationFromCode(DocNumber);
                    IsEnabledIssueWork = quotation == null ? false : true;
                }
            }

            WarehouseInfo = string.Empty;

            if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count != 0)
            {
                if (SelectedProcessDocDTEntity != null)
                {
                    IsViewImagesEnabled = SelectedProcessDocDTEntity.ImageCount > 0;
                    // Enquiries need a selected line whose Type is not 5, the current user's
                    // InvBrowser right and a Number on the first grid row.
                    IsItemEnquiriesEnabled = SelectedProcessDocDTEntity.Type != 5 && CommonProperties.PL_oCurrentUser.InvBrowser && !string.IsNullOrEmpty(ProcessDocDTEntities[0].Number);
                    GetWarehouseDetails(ProcessDocDTEntities.IndexOf(SelectedProcessDocDTEntity));
                    if (this.EventGetIndexOfCell != null)
                    {
                        EventGetIndexOfCell();
                    }
                }
            }
        }

        /// <summary>
        /// Counts Type 11 lines into _buyoutItemSelected, which is reset to 0 on each call, and
        /// reports whether any exist; 2 buyout lines among 5 give true with a count of 2.
        /// </summary>
        public bool GridContainsBuyout()
        {
            bool containsBuyOut = false;
            _buyoutItemSelected = 0;
            if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count > 0)
            {
                foreach (SalesEntity item in ProcessDocDTEntities)
                {
                    if (item.Type == 11)
                    {
                        containsBuyOut = true;
                        _buyoutItemSelected++;
                    }
                }
            }
            return containsBuyOut;
        }
    }
}
