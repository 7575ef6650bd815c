/*
 * Reacts to a click or entry in one cell of the sales line grid. It takes the column name and row
 * index and opens the matching picker or dialog: item, location, extended description, price, tax
 * code, tax detail or serial/lot. It then writes the result back into the line held in
 * ProcessDocDTEntities. The pickers are reached through event delegates; a null delegate skips its
 * picker. The current document type, the customer currency and the serial bookkeeping on each line
 * decide what happens. On every exit, including early returns and caught errors, the grid is
 * checked for a new blank row and an internal-asset price check runs for the selected row.
 */
using DevExpress.Xpf.Core;
using NorreLio.Palladium.Common.Tax;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Reflection;
using static Palladium.Common.Enums.EnumHelper;

namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        #region Methods

        // The form the calls below use: EnumHelper's is an extension method, which no simple name reaches.
        private static string GetDescriptionAttribute(Enum value, bool nameIfMissing = true) => EnumHelper.GetDescriptionAttribute(value, nameIfMissing);

        /// <summary>
        /// Picks a branch by comparing fieldName with the Description attribute of each
        /// SalesFieldName member, one after another. It is async void, so callers cannot await it.
        /// Code after an await resumes later, and the finally block runs only once that work is
        /// done. Errors thrown inside the try, before or after an await, are shown in an error
        /// dialog and not passed to the caller.
        /// </summary>
        public async void SalesGridCellChanged(string fieldName, int row)
        {
            try
            {
                // With no customer name set, no branch runs; the finally block still runs.
                if (!string.IsNullOrEmpty(this.CustomerName))
                {
                    // Item number column: opens the item picker, unless the checks below send the
                    // method back early.
                    if (string.Compare(fieldName, GetDescriptionAttribute(SalesFieldName.Number, true)) == 0)
                    {
                        // For sales orders and invoices, a row whose FieldName property already
                        // holds a value is not reopened while IsGridInvExists is set. The flag is
                        // cleared so that the next click opens the picker.
                        if (this.ReferenceProcessDocsSales == ProcessingEnum.Sales_Order || this.ReferenceProcessDocsSales == ProcessingEnum.Invoice)
                        {
                            SalesEntity salesEntity = this.ProcessDocDTEntities.ElementAt(row);
                            // The property named by FieldName is looked up by reflection on each
                            // call. If FieldName matches no SalesEntity property, this throws and
                            // the outer catch reports it; a null value counts as empty.
                            if (!(string.IsNullOrEmpty(typeof(SalesEntity).GetProperties().Where(p => p.Name == this.FieldName).FirstOrDefault().GetValue(salesEntity)?.ToString())) && this.IsGridInvExists)
                            {
                                this.IsGridInvExists = false;
                                return;
                            }
                        }
                        // Rows whose serial or lot assignments block a change stop here, before
                        // any picker opens.
                        if (!this.AllowSerialLotRowChange(row))
                        {
                            return;
                        }
                        // Starts as the clicked row; for invoices it moves one row down once an
                        // item is chosen.
                        int rowToFocus = row;
                        if (EventOpenInventoryPickerForm != null)
                        {
                            // The handler reports whether the user chose an item; AutoSearch is
                            // cleared either way so that old search text is not reused.
                            bool isItemSelected = EventOpenInventoryPickerForm(row, fieldName);
                            this.AutoSearch = string.Empty;

                            // Cancelling the picker moves focus to the item number cell of the
                            // last grid row and leaves the selection as it was.
                            if (!isItemSelected)
                            {
                                FocusedGridCell(ProcessDocDTEntities.Count - 1, GetDescriptionAttribute(SalesFieldName.Number, true));
                                rowToFocus = ProcessDocDTEntities.Count - 1;
                                return;
                            }
                            else if (this.ReferenceProcessDocsSales == ProcessingEnum.Invoice)
                            {
                                // Example: after choosing an item on row 3 of an invoice, focus
                                // and selection move to row 4. The ProcessDocDTEntities indexer
                                // below needs that row to exist already.
                                rowToFocus++;
                                FocusedGridCell(rowToFocus, GetDescriptionAttribute(SalesFieldName.Number, true));
                            }
                        }

                        // Only reached when the picker handler is missing or an item was chosen;
                        // the grid entry flags are reset for the next item entry.
                        this.SelectedProcessDocDTEntity = ProcessDocDTEntities[rowToFocus];
                        this.IsGridEntered = false;
                        this.IsGridInvExists = false;
                    }

                    if (string.Compare(fieldName, GetDescriptionAttribute(SalesFieldName.Location, true)) == 0)
                    {
                        // Location column: a row with no item number has no location to pick.
                        if (this.ProcessDocDTEntities.ElementAt(row).Number == null)
                        {
                            return;
                        }
                        if (!this.AllowSerialLotRowChange(row))
                        {
                            return;
                        }

                        if (this.EventOpenInventoryLocationPicker != null)
                        {
                            string itemCode = this.ProcessDocDTEntities.ElementAt(row).Number;
                            int type = this.ProcessDocDTEntities.ElementAt(row).Type;
                            // The location picker receives the row, item code, a true flag and the
                            // item type; a false return leaves the line unchanged.
                            if (this.EventOpenInventoryLocationPicker(row, itemCode, true, type))
                            {
                                // Warehouse details are reloaded for the row before its serial
                                // list is examined.
                                this.GetWarehouseDetails(row);

                                // Reset serials
                                if (this.ProcessDocDTEntities.ElementAt(row).IsInventorySerial)
                                {
                                    List<SerialNumberEntity> serialEntities = this.ProcessDocDTEntities.ElementAt(row).UserData;

                                    // Serials are restored only when the line returns to the
                                    // location recorded in OldLocation. While nothing is set aside
                                    // (OldLocation empty), a new location moves the current values
                                    // into the Old* fields and clears them, so a later return to
                                    // that location can bring them back.
                                    if (serialEntities != null && serialEntities.Count > 0)
                                    {
                                        // Returning to the location in OldLocation brings back the
                                        // saved serials and marks the line "Assigned". Only the
                                        // first serial's OldLocation is compared; the list is
                                        // treated as one block.
                                        if (String.Compare(serialEntities[0].OldLocation, this.ProcessDocDTEntities.ElementAt(row).Location) == 0)
                                        {
                                            this.ProcessDocDTEntities.ElementAt(row).SerialOrLot = "Assigned";
                                            decimal newQty = decimal.Zero;

                                            foreach (SerialNumberEntity entity in serialEntities)
                                            {
                                                entity.SerialNumber = entity.OldSerialNumber;
                                                entity.Location = entity.OldLocation;
                                                entity.Quantity = entity.OldQuantity;
                                                entity.ExpiryDate = entity.OldExpiryDate;
                                                entity.LastDoc = entity.OldLastDoc;
                                                entity.LastStatus = entity.OldLastStatus;
                                                entity.SerialLotType = entity.OldSerialLotType;
                                                entity.LineNumber = entity.OldLineNumber;

                                                // The Old* fields are reset to empty defaults, so
                                                // OldLocation becomes empty and a later move to
                                                // another location will set the serials aside again.
                                                entity.OldSerialNumber = string.Empty;
                                                entity.OldLocation = string.Empty;
                                                entity.OldQuantity = decimal.One;
                                                entity.OldExpiryDate = DateTime.Now;
                                                entity.OldLastDoc = string.Empty;
                                                entity.OldLastStatus = 0;
                                                entity.OldSerialLotType = 0;
                                                entity.OldLineNumber = 0;

                                                newQty = newQty + entity.Quantity;
                                            }

                                            // The restored serial quantities are summed and
                                            // written to the quantity field that this document
                                            // type uses. Example: serials with quantities 1, 1 and
                                            // 0.5 give 2.5. That value is written only when it
                                            // differs from the current field, rounded to
                                            // _decPlaces.
                                            switch (this._transactionType)
                                            {
                                                case WSTransactionType.SalesQuotation:
                                                    if (newQty != this.ProcessDocDTEntities.ElementAt(row).Qty)
                                                    {
                                                        this.ProcessDocDTEntities.ElementAt(row).Qty = Math.Round(newQty, this._decPlaces);
                                                    }
                                                    break;
                                                case WSTransactionType.ServiceQuotation:
                                                    if (newQty != this.ProcessDocDTEntities.ElementAt(row).JobQty)
                                                    {
                                                        this.ProcessDocDTEntities.ElementAt(row).JobQty = Math.Round(newQty, this._decPlaces);
                                                    }
                                                    break;
                                                case WSTransactionType.Invoice:
                                                    if (newQty != this.ProcessDocDTEntities.ElementAt(row).InvoicedQty)
                                                    {
                                                        this.ProcessDocDTEntities.ElementAt(row).InvoicedQty = Math.Round(newQty, this._decPlaces);
                                                    }
                                                    break;
                                                default:
                                                    if (newQty != this.ProcessDocDTEntities.ElementAt(row).Qty)
                                                    {
                                                        this.ProcessDocDTEntities.ElementAt(row).Qty = Math.Round(newQty, this._decPlaces);
                                                    }
                                                    break;
                                            }
                                        }
                                        else if (string.IsNullOrEmpty(serialEntities[0].OldLocation))
                                        {
                                            // Moving away from the saved location sets the current
                                            // serials aside and marks the line "Unassigned". If
                                            // the type lookup below throws, the error is shown and
                                            // the default of 1 is used.
                                            int serialLotType = 1;
                                            this.ProcessDocDTEntities.ElementAt(row).SerialOrLot = "Unassigned";
                                            try
                                            {
                                                // The await lets the UI keep running while the
                                                // serial type is read for the item number.
                                                serialLotType = await this._salesDB.GetInvSerialType(this.ProcessDocDTEntities.ElementAt(row).Number);
                                            }
                                            catch (Exception ex)
                                            {
                                                ErrorDialog.ShowDialog(ex, false);
                                            }

                                            // Each serial's current values are copied into its
                                            // Old* fields before they are cleared. Swapping these
                                            // two steps would lose the data that the restore
                                            // branch relies on.
                                            foreach (SerialNumberEntity entity in serialEntities)
                                            {
                                                entity.OldSerialNumber = entity.SerialNumber;
                                                entity.OldLocation = entity.Location;
                                                entity.OldQuantity = entity.Quantity;
                                                entity.OldExpiryDate = entity.ExpiryDate;
                                                entity.OldLastDoc = entity.LastDoc;
                                                entity.OldLastStatus = entity.LastStatus;
                                                entity.OldSerialLotType = entity.SerialLotType;
                                                entity.OldLineNumber = entity.LineNumber;

                                                entity.SerialNumber = string.Empty;
                                                entity.Location = string.Empty;
                                                // A serial type of 1 clears each entry's quantity to
                                                // zero; any other type sets it to one.
                                                if (serialLotType == 1)
                                                {
                                                    entity.Quantity = decimal.Zero;
                                                }
                                                else
                                                {
                                                    entity.Quantity = decimal.One;
                                                }
                                                entity.ExpiryDate = DateTime.Now;
                                                entity.LastDoc = string.Empty;
                                                entity.LastStatus = 0;
                                                entity.SerialLotType = serialLotType;
                                                entity.LineNumber = 0;
                                            }
                                        }
                                    }
                                }
                            }
                        }

                        // For invoices, bin items are reloaded for the item, location, row id and
                        // document number, except for type 5 lines. Available quantity is then
                        // checked for the row. Both run even when no location picker handler is
                        // set or the user cancelled.
                        if (this._transactionType == WSTransactionType.Invoice)
                        {
                            if (this.ProcessDocDTEntities.ElementAt(row).Type != 5)
                            {
                                this.GetAllBinItems(this.ProcessDocDTEntities.ElementAt(row).Number, this.ProcessDocDTEntities.ElementAt(row).Location, this.ProcessDocDTEntities.ElementAt(row).RowId, this.DocNumber);
                            }
                            this.CheckQuantityAvailable(row);
                        }
                    }

                    if (string.Compare(fieldName, GetDescriptionAttribute(SalesFieldName.Description, true)) == 0)
                    {
                        // Description column: opens the extended description editor for the row
                        // when a handler is set.
                        if (EventOpenExtendedDescription != null)
                        {
                            EventOpenExtendedDescription(row);
                        }
                    }

                    // Qty column: dimension loading has its own catch, so a failure shows an error
                    // and does not end the method.
                    if (string.Compare(fieldName, GetDescriptionAttribute(SalesFieldName.Qty, true)) == 0)
                    {
                        try
                        {
                            LoadDimensions(row);
                        }
                        catch (Exception ex)
                        {
                            ErrorDialog.ShowDialog(ex, false);
                        }
                    }

                    if (fieldName == GetDescriptionAttribute(SalesFieldName.Price, true))
                    {
                        // Price column: rows with no item number, and type 5 rows, get no price
                        // picker.
                        if (this.ProcessDocDTEntities.ElementAt(row).Number == null)
                        {
                            return;
                        }
                        if (this.ProcessDocDTEntities.ElementAt(row).Type == 5)
                        {
                            return;
                        }

                        try
                        {
                            if (EventOpenSalesPrice != null)
                            {
                                var itemCode = this.ProcessDocDTEntities.ElementAt(row).Number;

                                // Price data for the item is awaited and wrapped in a new
                                // collection; the next step keeps only prices whose date range
                                // contains DocumentDate.
                                this.PriceEntities = new ObservableCollection<InvPriceEntity>(await this._salesPricePickerDB.GetSalesPriceData(itemCode));
                                if (this._priceEntities != null)
                                {
                                    this.PriceEntities = new ObservableCollection<InvPriceEntity>(this._priceEntities.Where(pe =>
                                       this.DocumentDate >= pe.StartDate && this.DocumentDate <= pe.EndDate));
                                    // When multicurrency is on and the customer's currency differs
                                    // from the home currency, home-currency price lists are left
                                    // alone. Other prices valid on DocumentDate are divided by
                                    // ExchangeValue. With the same currency, or multicurrency off,
                                    // nothing is converted.
                                    foreach (var pricesEntity in this._priceEntities)
                                    {
                                        if (SystemVariables.PL_MulticurrencyEnabled && string.Compare(this.CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0
                                            && pricesEntity.PriceListType == (int)PriceListEnum.HomeCurrencyPrice)
                                        {
                                            // Do nothing
                                        }
                                        else if (this.DocumentDate >= pricesEntity.StartDate && this.DocumentDate <= pricesEntity.EndDate
                                            && SystemVariables.PL_MulticurrencyEnabled && string.Compare(this.CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0)
                                        {
                                            // We convert these currency prices to current customer currency rate
                                            if(ExchangeValue == 0)
                                                ExchangeValue = 1;
                                            // Example: Selling 100 with ExchangeValue 1.25 and
                                            // _decPlaces 2 gives 80.00. An ExchangeValue of 0 is
                                            // first set to 1, which leaves the price unchanged and
                                            // avoids dividing by zero.
                                            pricesEntity.Selling = Math.Round(pricesEntity.Selling / ExchangeValue, this._decPlaces);
                                        }
                                    }
                                }
                                // The handler reports whether the picker was opened; only then is
                                // the Price column re-run through GridAfterEdit, with every option
                                // false except the last one.
                                var isOpened = EventOpenSalesPrice(row);
                                if (isOpened)
                                {
                                    this.GridAfterEdit(GetDescriptionAttribute(SalesFieldName.Price, true), row, false, false, false, false, false, false, false, false, true);
                                }
                            }
                        }
                        catch (Exception ex)
                        {
                            ErrorDialog.ShowDialog(ex, false);
                        }
                    }

                    if (fieldName == GetDescriptionAttribute(SalesFieldName.TaxCode, true))
                    {
                        if (EventOpenTaxCodePicker != null)
                        {
                            decimal defaultRate;
                            // Tax code column: the picker gets the available TaxCodes and returns
                            // a default rate through the out parameter; this method does not use
                            // that rate.
                            if (EventOpenTaxCodePicker(row, this.TaxCodes, out defaultRate))
                            {
                                // A new tax code changes the line's margin, so the margin is
                                // recomputed and passed to GridAfterEdit as a MarginPercentage
                                // edit.
                                this.ProcessDocDTEntities.ElementAt(row).MarginPercentage = this.GetLineMarginPercentage(row);
                                this.GridAfterEdit(GetDescriptionAttribute(SalesFieldName.MarginPercentage, true), row, false, false, false, false, false, false, false, false, true);

                            }
                        }
                        // Focus returns to the tax code cell whether or not a code was chosen.
                        FocusedGridCell(row, GetDescriptionAttribute(SalesFieldName.TaxCode, true));
                    }

                    if (fieldName == GetDescriptionAttribute(SalesFieldName.Tax, true))
                    {
                        if (EventOpenTaxLinePicker != null)
                        {
                            // Tax column: TaxObject is cast to clTaxLine, so this branch needs the
                            // line's tax object to be of that type.
                            clTaxLine taxLine = (clTaxLine)this.ProcessDocDTEntities.ElementAt(row).TaxObject;
                            _taxLinePickerViewModel = new TaxLinePickerViewModel();
                            _taxLinePickerViewModel.LineAmount = this.ProcessDocDTEntities.ElementAt(row).StockQty;
                            _taxLinePickerViewModel.TaxLineList = new ObservableCollection<TaxLineEntity>();
                            TaxLineEntity taxLineEntity;
                            // One picker row is built per tax detail line, in the same order. The
                            // write-back below relies on that order and on the picker leaving the
                            // row count unchanged.
                            for (int index = 0; index < taxLine.Count; index++)
                            {
                                taxLineEntity = new TaxLineEntity();

                                taxLineEntity.TaxAuthorities = taxLine.get_DetailLine(index).DefinitionName;

                                // Only the exempt, non-taxable and taxable statuses get a label;
                                // other statuses leave Status as the new entity holds it.
                                switch (taxLine.get_DetailLine(index).Status)
                                {
                                    case NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxStatus.PL_TaxExempt:
                                        taxLineEntity.Status = "Exempt";
                                        break;
                                    case NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxStatus.PL_TaxNonTaxable:
                                        taxLineEntity.Status = "Non Taxable";
                                        break;
                                    case NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxStatus.PL_TaxTaxable:
                                        taxLineEntity.Status = "Taxable";
                                        break;
                                }

                                taxLineEntity.Rate = taxLine.get_DetailLine(index).Rate;
                                taxLineEntity.IsIncluded = taxLine.get_DetailLine(index).Included;
                                taxLineEntity.IsItemExempt = taxLine.get_DetailLine(index).ItemIsExempt;
                                taxLineEntity.IsSourceExempt = taxLine.get_DetailLine(index).SourceIsExempt;
                                taxLineEntity.TaxAmount = taxLine.get_DetailLine(index).ReturnTaxAmount();

                                _taxLinePickerViewModel.TaxLineList.Add(taxLineEntity);
                            }

                            // If the user confirms, each detail line takes the tax amount entered
                            // in the picker row at the same index.
                            if (EventOpenTaxLinePicker(_taxLinePickerViewModel))
                            {
                                for (int i = 0; i < taxLine.Count; i++)
                                {
                                    taxLine.get_DetailLine(i).EnterTaxAmount = this._taxLinePickerViewModel.TaxLineList.ElementAt(i).TaxAmount;
                                }

                                // The line's Tax total is replaced only when the tax line reports
                                // itself valid; otherwise the previous Tax value stays.
                                if (taxLine.LineNotValid == false)
                                    this.ProcessDocDTEntities.ElementAt(row).Tax = taxLine.ReturnTotalTax();

                                // Margin is recomputed after any confirmed tax edit, even when the
                                // tax total was not replaced.
                                this.ProcessDocDTEntities.ElementAt(row).MarginPercentage = this.GetLineMarginPercentage(row);
                                this.GridAfterEdit(GetDescriptionAttribute(SalesFieldName.MarginPercentage, true), row, false, false, false, false, false, false, false, false, true);
                            }
                        }
                    }

                    if (String.Compare(fieldName, GetDescriptionAttribute(SalesFieldName.SerialOrLot, true)) == 0)
                    {
                        // Serial/lot column: quotations skip the serial list, and so do rows with
                        // no item number.
                        if (this._transactionType == WSTransactionType.ServiceQuotation || this._transactionType == WSTransactionType.SalesQuotation)
                        {
                            return;
                        }

                        if (String.IsNullOrEmpty(this.ProcessDocDTEntities.ElementAt(row).Number))
                        {
                            return;
                        }

                        // The row's serial numbers are refreshed, then focus is asked for at the
                        // item number column of row Count + 1.
                        this.RefreshSerialNumbers(row);
                        this.FocusedGridCell(this.ProcessDocDTEntities.Count + 1, GetDescriptionAttribute(SalesFieldName.Number, true));
                    }

                    if (String.Compare(fieldName, GetDescriptionAttribute(SalesFieldName.BinCode, true)) == 0)
                    {
                        // Bin code column: asks the view to focus the last grid row when a handler
                        // is set.
                        if (EventGridLastrowFocus != null)
                        {
                            EventGridLastrowFocus();
                        }
                    }
                    


                }
            }
            catch (Exception exc)
            {

                // Errors from any branch end up here and are shown without passing them on; errors
                // inside the location type lookup, dimensions and price branches are caught
                // earlier, and the method carries on.
                ErrorDialog.ShowDialog(exc, false);
            }
            finally
            {

                // Runs after every path, including each early return, so the grid's new-row check
                // and the internal-asset price check for SelectedRowIndex always follow a cell
                // change.
                ValidateGridAddNewIfNeeded(false, false, false);
                ClearPriceWhenInternalAsset(this.SelectedRowIndex, true);
            }

        }
        #endregion methods
    }
}
