/*
 * Runs the pickers and dialogs behind the sales grid: it gets the next document number, answers a
 * click on a grid cell by opening the picker for that cell's column, and edits the costs of buyout
 * lines. Pickers are reached through event delegates that the view supplies. Each delegate returns
 * true when the user accepts, and only then are the line and totals recalculated through
 * GridAfterEdit, CalcContractPricing and the margin helpers. Every method reads and writes the
 * shared SalesEntities collection by row index, and each exit from the picker handler's try block
 * ends with a call to ValidateGridAddNewIfNeeded.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Reflection;
using System.Threading.Tasks;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using NorreLio.Palladium.Common.Tax;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel
    {
        /// <summary>
        /// Packs the document state, the view model's pending next numbers and the current user's
        /// numbering fields into one SalesHelperEntity, then asks the sales data layer for the next
        /// document number, passing addIncrement through unchanged. The number comes back at index
        /// 0 of the result list. When the list has exactly two entries, index 1 replaces
        /// DocumentType, so this call can also change the document type.
        /// </summary>
        private async Task<string> FetchNextDocNumber(long addIncrement)
        {
            SalesHelperEntity entity = new SalesHelperEntity();
            entity.TransactionType = (byte)_transactionType;
            entity.IsFixDocNumber = _isFixDocNumber;
            entity.DocumentNumber = DocNumber;
            entity.SalesEntities = SalesEntities;
            entity.Total = Total;
            entity.IsCreditRequestConvert = _isCreditRequestConvert;
            entity.NextInvoiceNumber = _nextInvoiceNumber;
            entity.NextSONumber = _nextSONumber;
            entity.NextLBNumber = _nextLBNumber;
            entity.NextCNNumber = _nextCNNumber;
            entity.NextQuoteNumber = _nextQuoteNumber;
            entity.NextCRNumber = _nextCRNumber;
            // The current user's numbers for each document type are sent alongside the view
            // model's own _next fields, so the data layer receives both sets.
            entity.InvNumber = HelperClasses.CommonProperties.PL_oCurrentUser.InvNumber;
            entity.SONumber = HelperClasses.CommonProperties.PL_oCurrentUser.SONumber;
            entity.LBNumber = HelperClasses.CommonProperties.PL_oCurrentUser.LBNumber;
            entity.CNNumber = HelperClasses.CommonProperties.PL_oCurrentUser.CNNumber;
            entity.QuoteNumber = HelperClasses.CommonProperties.PL_oCurrentUser.QuoteNumber;
            entity.CRNumber = HelperClasses.CommonProperties.PL_oCurrentUser.CRNumber;
            entity.DocumentType = DocumentType;
            entity.Title = _title;
            // The credit note and credit request settings come from system-wide variables rather
            // than from this document.
            entity.CreditNote = SystemVariables.CreditNote;
            entity.CreditRequest = SystemVariables.CreditRequest;

            ArrayList result = await _salesDB.GetNextDocNumber(entity, addIncrement);
            if (result != null && result.Count == 2)
            {
                DocumentType = Convert.ToString(result[1]);
            }

            return Convert.ToString(result[0]);
        }

        /// <summary>
        /// Sends a click on a grid cell to the matching picker by comparing fieldName with each
        /// SalesFieldName column's description attribute; each matching block works on the line at
        /// index row. Because it is async void, callers cannot await it or see its exceptions. The
        /// outer catch swallows failures, while the Qty and Price blocks show their own errors
        /// through ErrorDialog.
        /// </summary>
        private async void OpenGridCellPicker(string fieldName, int row)
        {
            // Without a customer name nothing opens, and because this return comes before the try
            // block, the finally step is skipped as well.
            if (string.IsNullOrEmpty(CustName))
            {
                return;
            }

            try
            {
                // Number column: opens the inventory picker for the row.
                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true)) == 0)
                {
                    // For picking-order and goods-receipt returns, a row whose property named by
                    // FieldName already holds a value while IsGridInvExists is set is left alone.
                    // The flag is cleared, so the next click on that row gets through.
                    if (ReferenceProcessDocsSales == ProcessingEnum.PickinOrderReturn || ReferenceProcessDocsSales == ProcessingEnum.GoodsReceiptReturn)
                    {
                        SalesEntity salesEntity = SalesEntities.ElementAt(row);
                        if (!string.IsNullOrEmpty(typeof(SalesEntity).GetProperties().Where((PropertyInfo p) => p.Name == FieldName).FirstOrDefault().GetValue(salesEntity).ToString()) && IsGridInvExists)
                        {
                            IsGridInvExists = false;
                            return;
                        }
                    }

                    // AllowSerialLotRowChange can refuse the change for this row, in which case no
                    // picker opens.
                    if (!AllowSerialLotRowChange(row))
                    {
                        return;
                    }

                    int num = row;
                    if (EventOpenInventoryPickerForm != null)
                    {
                        // A false result means nothing was chosen, and focus then moves to the
                        // Number cell of the last row.
                        bool flag = EventOpenInventoryPickerForm(row, fieldName);
                        AutoSearch = string.Empty;
                        if (!flag)
                        {
                            FocusedGridCell(SalesEntities.Count - 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                            return;
                        }

                        // For purchase-order and picking-order-return processing, num moves to the
                        // last row. With 5 lines, for example, SelectedSalesItem becomes
                        // SalesEntities[4] instead of the clicked row.
                        if (ReferenceProcessDocsSales == ProcessingEnum.PurchaseOrder || ReferenceProcessDocsSales == ProcessingEnum.PickinOrderReturn)
                        {
                            FocusedGridCell(SalesEntities.Count - 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                            num = SalesEntities.Count - 1;
                        }
                    }

                    // If no picker delegate is attached, num is still the clicked row.
                    SelectedSalesItem = SalesEntities[num];
                    IsGridEntered = false;
                    IsGridInvExists = false;
                }

                // Location column: needs a product number and the same serial/lot row check before
                // the location picker opens.
                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Location, true)) == 0)
                {
                    if (SalesEntities.ElementAt(row).Number == null)
                    {
                        return;
                    }

                    if (!AllowSerialLotRowChange(row))
                    {
                        return;
                    }

                    if (EventOpenInventoryLocationPicker != null)
                    {
                        string number = SalesEntities.ElementAt(row).Number;
                        int type = SalesEntities.ElementAt(row).Type;
                        // Once the user accepts a location, the row's warehouse details and
                        // location-dependent values are refreshed.
                        if (EventOpenInventoryLocationPicker(row, number, true, type))
                        {
                            GetWarehouseDetails(row);
                            FetchLocationChange(row);
                            // For a container line, lines that share its ContainerItemGUID get a
                            // location from FetchInvLocation, based on the chosen location, and
                            // each is refreshed in turn. The lookups are awaited one at a time,
                            // and the loop only proceeds when the clicked row is flagged
                            // IsContainerItem.
                            Guid? containerItemGUID = SalesEntities.ElementAt(row).ContainerItemGUID;
                            if (containerItemGUID.HasValue)
                            {
                                for (int i = 0; i < SalesEntities.Count; i++)
                                {
                                    if (!SalesEntities.ElementAt(row).IsContainerItem)
                                    {
                                        continue;
                                    }

                                    if (SalesEntities.ElementAt(i).ContainerItemGUID != SalesEntities.ElementAt(row).ContainerItemGUID)
                                    {
                                        continue;
                                    }

                                    SalesEntity rowEntity = SalesEntities.ElementAt(i);
                                    rowEntity.Location = await FetchInvLocation(SalesEntities.ElementAt(i).Number, true, SalesEntities.ElementAt(row).Location);
                                    FetchLocationChange(i);
                                }
                            }
                        }
                    }

                    // Sales orders and quotes also reload bin items, except for type 5 lines, and
                    // recheck the available quantity. _isSerialNumberAssigned is cleared before
                    // CheckQuantityAvailable runs.
                    if (_transactionType == ARSalesType.SalesOrder || _transactionType == ARSalesType.Quote)
                    {
                        if (SalesEntities.ElementAt(row).Type != 5)
                        {
                            GetAllBinItems(SalesEntities.ElementAt(row).Number, SalesEntities.ElementAt(row).Location, SalesEntities.ElementAt(row).RowId, DocNumber);
                        }

                        _isSerialNumberAssigned = false;
                        CheckQuantityAvailable(row);
                    }
                }

                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Description, true)) == 0 && EventOpenExtendedDescription != null)
                {
                    EventOpenExtendedDescription(row);
                }

                // Qty column: errors raised while loading dimensions are shown in a dialog here,
                // because the outer catch would hide them silently.
                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true)) == 0)
                {
                    try
                    {
                        LoadDimensions(row);
                    }
                    catch (Exception source)
                    {
                        ErrorDialog.ShowDialog(source, false);
                    }
                }

                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Price, true)) == 0)
                {
                    // The price picker needs a product number and is skipped for type 5 lines.
                    if (SalesEntities.ElementAt(row).Number == null || SalesEntities.ElementAt(row).Type == 5)
                    {
                        return;
                    }

                    try
                    {
                        if (EventOpenSalesPrice != null)
                        {
                            string number2 = SalesEntities.ElementAt(row).Number;
                            IEnumerable<InvPriceEntity> priceData = await _salesPricePickerDB.GetSalesPriceData(number2);
                            ObservableCollection<InvPriceEntity> observableCollection = new ObservableCollection<InvPriceEntity>(priceData);
                            // PriceEntities is rebuilt each time the picker opens, so prices from
                            // an earlier product do not remain.
                            PriceEntities.Clear();
                            if (observableCollection != null)
                            {
                                foreach (InvPriceEntity item in observableCollection)
                                {
                                    // A price row is kept only when DocumentDate falls between
                                    // StartDate and EndDate, both inclusive. When multicurrency is
                                    // on and the customer currency differs from the home currency,
                                    // the row must also have a PriceListType other than 1.
                                    if ((!SystemVariables.PL_MulticurrencyEnabled || string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) == 0 || item.PriceListType != 1) && DocumentDate >= item.StartDate && DocumentDate <= item.EndDate)
                                    {
                                        // Selling is rounded to two places before being added, and
                                        // the same object is converted afterwards, so the list
                                        // shows the converted value. For example, 10.005 rounds
                                        // half-to-even to 10.00, and with ExchangeValue 2 it
                                        // becomes 5.00.
                                        item.Selling = Math.Round(item.Selling, 2);
                                        PriceEntities.Add(item);
                                        if (SystemVariables.PL_MulticurrencyEnabled && string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0)
                                        {
                                            // A zero ExchangeValue is replaced by 1 on the view
                                            // model itself, which prevents division by zero and
                                            // leaves the prices unconverted.
                                            if (ExchangeValue == 0m)
                                            {
                                                ExchangeValue = 1m;
                                            }

                                            item.Selling = Math.Round(item.Selling / ExchangeValue, 2);
                                        }
                                    }
                                }
                            }

                            // When the user picks a price, GridAfterEdit reruns the Price column's
                            // follow-up steps for the row.
                            if (EventOpenSalesPrice(row))
                            {
                                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Price, true), row, false, false, false, false, false, false, false, false);
                            }
                        }
                    }
                    catch (Exception exception)
                    {
                        ErrorDialog.ShowDialog(exception, false);
                    }
                }

                // The tax code picker receives the TaxCodes collection. On acceptance, contract
                // pricing and the line's margin are recomputed, and the margin column's follow-up
                // steps run.
                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.TaxCode, true)) == 0 && EventOpenTaxCodePicker != null && EventOpenTaxCodePicker(row, TaxCodes))
                {
                    CalcContractPricing(false);
                    SalesEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);
                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginPercentage, true), row, false, false, false, false, false, false, false, false);
                }

                // Tax column: shows the line's clTaxLine broken down by tax authority in a new
                // TaxLinePickerViewModel, with LineAmount taken from StockQty.
                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Tax, true)) == 0 && EventOpenTaxLinePicker != null)
                {
                    clTaxLine taxLine = (clTaxLine)SalesEntities.ElementAt(row).TaxObject;
                    _taxLinePickerViewModel = new TaxLinePickerViewModel();
                    _taxLinePickerViewModel.LineAmount = SalesEntities.ElementAt(row).StockQty;
                    _taxLinePickerViewModel.TaxLineList = new ObservableCollection<TaxLineEntity>();
                    for (int i = 0; i < taxLine.Count; i++)
                    {
                        TaxLineEntity taxLineEntity = new TaxLineEntity();
                        taxLineEntity.TaxAuthorities = taxLine.get_DetailLine(i).DefinitionName;
                        // Any status other than these three leaves Status unset.
                        switch (taxLine.get_DetailLine(i).Status)
                        {
                            case modTxFunctions.PL_TaxStatus.PL_TX_EXEMPT:
                                taxLineEntity.Status = "Exempt";
                                break;
                            case modTxFunctions.PL_TaxStatus.PL_TX_NOTXBL:
                                taxLineEntity.Status = "Non Taxable";
                                break;
                            case modTxFunctions.PL_TaxStatus.PL_TX_TXBL:
                                taxLineEntity.Status = "Taxable";
                                break;
                        }

                        taxLineEntity.Rate = taxLine.get_DetailLine(i).Rate;
                        taxLineEntity.IsIncluded = taxLine.get_DetailLine(i).Included;
                        taxLineEntity.IsItemExempt = taxLine.get_DetailLine(i).ItemIsExempt;
                        taxLineEntity.IsSourceExempt = taxLine.get_DetailLine(i).SourceIsExempt;
                        taxLineEntity.TaxAmount = taxLine.get_DetailLine(i).ReturnTaxAmount();
                        _taxLinePickerViewModel.TaxLineList.Add(taxLineEntity);
                    }

                    // Entered amounts are written back by position, which relies on TaxLineList
                    // keeping the same order and count as the detail lines built above.
                    if (EventOpenTaxLinePicker(_taxLinePickerViewModel))
                    {
                        for (int j = 0; j < taxLine.Count; j++)
                        {
                            taxLine.get_DetailLine(j).EnterTaxAmount = _taxLinePickerViewModel.TaxLineList.ElementAt(j).TaxAmount;
                        }

                        // The line's Tax is overwritten only when the tax line reports itself
                        // valid after the entered amounts; otherwise the previous total stays.
                        if (!taxLine.LineNotValid)
                        {
                            SalesEntities.ElementAt(row).Tax = taxLine.ReturnTotalTax();
                        }

                        CalcContractPricing(false);
                        SalesEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);
                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginPercentage, true), row, false, false, false, false, false, false, false, false);
                    }
                }

                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.SerialOrLot, true)) == 0)
                {
                    // Serial/lot selection is not offered for lay-bys, credit notes or credit
                    // requests, or for invoices whose line is not a serial dimension. The next
                    // checks also exclude lines with no product or a zero quantity.
                    if ((_transactionType == ARSalesType.Invoice && !SalesEntities.ElementAt(row).IsSerialDimension) || _transactionType == ARSalesType.LayBy || _transactionType == ARSalesType.CreditNote || _transactionType == ARSalesType.CreditRequest)
                    {
                        return;
                    }

                    if (string.IsNullOrEmpty(SalesEntities.ElementAt(row).Number))
                    {
                        return;
                    }

                    if (SalesEntities.ElementAt(row).Qty == 0m)
                    {
                        return;
                    }

                    RefreshSerialNumbers(row);
                    FocusedGridCell(SalesEntities.Count + 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                }

                // Bin code column: clears _isSerialNumberAssigned, opens the bin picker, then asks
                // the view to focus the last row.
                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.BinCode, true)) == 0)
                {
                    _isSerialNumberAssigned = false;
                    OpenInvLocationBinPicker(row);
                    if (EventGridLastrowFocus != null)
                    {
                        EventGridLastrowFocus();
                    }
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                // Runs after every branch, including the early returns inside the try block.
                ValidateGridAddNewIfNeeded(false, false, false, false);
            }
        }

        /// <summary>
        /// Gathers the buyout lines (type 11 with a non-empty Number) into BuyoutCostList and shows
        /// them in the buyout cost dialog. If the user accepts, the edited Description, Qty and
        /// Cost are copied back to the matching lines, and margins and totals are recomputed.
        /// Errors are shown through ErrorDialog.
        /// </summary>
        private async void LoadBuyoutCosts()
        {
            try
            {
                BuyoutCostList = new List<BuyoutCostEntity>();
                if (SalesEntities != null && SalesEntities.Count != 0)
                {
                    // salesList is a deferred query, so it is evaluated again when rows are
                    // matched after the dialog. Take(Count) includes every line.
                    IEnumerable<SalesEntity> salesList = from s in SalesEntities.Take(SalesEntities.Count)
                                                         where s.Number != "" && s.Number != null && s.Type == 11
                                                         select s;
                    foreach (SalesEntity item in salesList)
                    {
                        // Each lookup is awaited in turn, so the lines are processed in order.
                        decimal decimalval = (await _salesDB.GetBuyOutPricebyDocDate(item.Number, _customerPriceList)) / 100m * item.Cost;
                        // UnitPrice adds the looked-up value, read as a percentage of Cost, onto
                        // Cost. For example, 25 with a Cost of 8 gives 25 / 100 × 8 = 2, so
                        // UnitPrice is 10.
                        BuyoutCostList.Add(new BuyoutCostEntity
                        {
                            Index = item.LineNumber,
                            PartNumber = item.Number,
                            Description = item.Description,
                            Quantity = item.Qty,
                            Cost = item.Cost,
                            ExtendedCost = item.Qty * item.Cost,
                            UnitPrice = item.Cost + decimalval
                        });
                    }

                    // priceList is set to the customer's price list before the dialog opens.
                    priceList = _customerPriceList;
                    if (OpenBuyoutCost())
                    {
                        foreach (BuyoutCostEntity item in BuyoutCostList)
                        {
                            // Edited entries are matched back to grid lines by comparing
                            // LineNumber with Index.
                            SalesEntity salesEntity = salesList.Where((SalesEntity b) => b.LineNumber == item.Index).FirstOrDefault();
                            salesEntity.Description = item.Description;
                            salesEntity.Qty = item.Quantity;
                            salesEntity.Cost = item.Cost;
                            // When IsAdjustingInv is set, the row index passed for the margin is
                            // the line number minus one; otherwise the line number is used as it
                            // stands.
                            if (IsAdjustingInv)
                            {
                                salesEntity.MarginPercentage = GetLineMarginPercentage(item.Index - 1);
                            }
                            else
                            {
                                salesEntity.MarginPercentage = GetLineMarginPercentage(item.Index);
                            }

                            // The row index passed here is the edited line's position in the grid.
                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true), SalesEntities.ToList().IndexOf(salesEntity), false, false, false, false, false, false, false, false);
                        }

                        // After every line has been updated, the document's total margin is
                        // recalculated once, using the sales-order transaction type.
                        TotalMarginPercentage = CommonFunctions.CalcMarginTotals(SalesEntities.ToList(), TaxCodes, ExchangeValue, false, WSTransactionType.SalesOrder);
                    }
                }
            }
            catch (Exception source)
            {
                ErrorDialog.ShowDialog(source, false);
            }
        }
    }
}
