/*
 * Opens the picker or dialog that matches the grid column being edited on a freehand quote line,
 * and writes what the user picks back into that line. One async handler switches on the column's
 * description text, so the part, location, description, price, tax code, tax and vendor columns
 * each get their own branch. The view is reached only through event delegates; a branch whose
 * delegate is not attached does nothing. Database lookups are awaited inside the branches. Every
 * path that enters the try ends by calling ValidateGridAddNewIfNeeded, even a branch that stops
 * early or fails.
 */
using DevExpress.Data;
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.Editors;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Runtime.CompilerServices;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using
GalaSoft.MvvmLight.CommandWpf;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Tax;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.DataAccess.Repository;
using Palladium.Common;
using Microsoft.VisualBasic;
using System.Windows.Forms;

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>Represents FreeHand Quotes ViewModel.</summary>
    /// <remarks>This ViewModel is used for handling document for Quote and Freehand documents.</remarks>
    public partial class FreehandQuotesViewModel : BaseViewModel
    {
        #region Async Methods

        /// <summary>
        /// The method is async void, so callers cannot await it or see its errors. A failure after
        /// an await reaches the outer catch, which swallows it and refocuses the part number cell.
        /// Each branch leaves with break, so control always passes through the finally block.
        /// </summary>
        private async void GridCellValidation(string fieldName, int row)
        {
            // With multicurrency on and no currency chosen, the method returns before the try. No
            // picker opens, and ValidateGridAddNewIfNeeded is not called on this path.
            if (string.IsNullOrEmpty(SelectedCurrencyCode) && SystemVariables.PL_MulticurrencyEnabled)
                return;

            try
            {
                switch (fieldName)
                {
                    // The column name is compared with the enum's description attribute, so the
                    // grid's field names must match those descriptions exactly.
                    case var @case when @case == EnumHelper.GetDescriptionAttribute(FreehandFieldName.PartNumber):
                        {
                            if (EventOpenInventoryPickerForm is object)
                            {
                                // The picker is built to find all item types, using the quote's
                                // default price list and customer. Its price list date is set from
                                // the document date, so prices are looked up as of the quote date.
                                var add = new InventoryPickerViewModel(global::Palladium.Common.Enums.InventoryTypeFind.AllItems,
                                                                   "", "", false, _defaultPricelist, CustName);
                                add.CurrentPricelistDate = DocumentDate;

                                // If the picker is cancelled, focus moves to the last row, not to
                                // the edited row. It goes to Location first and then back to
                                // PartNumber, leaving the cursor on the last row's part number
                                // cell.
                                if (!EventOpenInventoryPickerForm(add))
                                {
                                    FocusedGridCell(FreehandEntites.Count() - 1, EnumHelper.GetDescriptionAttribute(FreehandFieldName.Location));
                                    FocusedGridCell(FreehandEntites.Count() - 1, EnumHelper.GetDescriptionAttribute(FreehandFieldName.PartNumber));
                                }
                                else
                                {
                                    // On a confirmed pick, the chosen inventory results are
                                    // written into the edited row.
                                    PopulateResultsToGrid(row, fieldName, add);
                                }
                            }

                            break;
                        }

                    case var case1 when case1 == EnumHelper.GetDescriptionAttribute(FreehandFieldName.Location):
                        {
                            // A location cannot be picked until the line has a part number.
                            if (FreehandEntites.ElementAt(row).PartNumber is null)
                            {
                                break;
                            }

                            if (EventOpenInventoryLocationPicker is object)
                            {
                                int invEntityType;
                                try
                                {
                                    // The part's inventory type is read to tell the location
                                    // picker which kind of item it is showing.
                                    InvEntity invEntity0 = await _salesDB.GetInventoryDataForPartNumber(FreehandEntites.ElementAt(row).PartNumber);
                                    // The type is zero when no inventory record is found.
                                    // Assigning it here also makes the variable definitely
                                    // assigned; the catch leaves the case, so the picker never
                                    // runs with an unset type.
                                    invEntityType = default;
                                    if (invEntity0 is object)
                                    {
                                        invEntityType = invEntity0.Type;
                                        // A stored type of 0 is passed to the picker as 4.
                                        if (invEntityType == 0)
                                        {
                                            invEntityType = 4;
                                        }
                                    }
                                }
                                catch (Exception ex)
                                {
                                    CustomControls.ErrorDialog.ShowDialog(ex, false);
                                    break;
                                }

                                // The picker writes the chosen location onto the row itself and
                                // returns only whether a pick was made.
                                bool pickedValue = EventOpenInventoryLocationPicker(row, FreehandEntites.ElementAt(row).PartNumber, true, invEntityType);
                                if (!pickedValue)
                                {
                                    break;
                                }

                                // Copy the location up the line for containers.
                                if (FreehandEntites.ElementAt(row).ContainerItemID is null)
                                {
                                    break;
                                }

                                // Every line whose container ID equals the edited row's container
                                // ID is visited, the edited row included.
                                for (int i = 0, loopTo = FreehandEntites.Count - 1; i <= loopTo; i++)
                                {
                                    if (!FreehandEntites.ElementAt(row).IsContainerItem)
                                    {
                                        continue;
                                    }

                                    if (FreehandEntites.ElementAt(i).ContainerItemID == FreehandEntites.ElementAt(row).ContainerItemID)
                                    {
                                        var obj = FreehandEntites.ElementAt(i);
                                        // Each matching line's part is checked against the
                                        // location picked on the edited row, and the result is
                                        // written to that matching line.
                                        obj.Location = await FetchInvLocation(FreehandEntites.ElementAt(i).PartNumber, true, FreehandEntites.ElementAt(row).Location);
                                        obj = null;
                                    }
                                }
                            }

                            break;
                        }

                    case var case2 when case2 == EnumHelper.GetDescriptionAttribute(FreehandFieldName.PartDesc):
                        {
                            if (EventOpenExtendedDescription is object)
                            {
                                EventOpenExtendedDescription(row);
                            }

                            break;
                        }

                    case var case3 when case3 == EnumHelper.GetDescriptionAttribute(FreehandFieldName.Price):
                        {
                            if (FreehandEntites.ElementAt(row).PartNumber is null)
                            {
                                break;
                            }

                            if (EventOpenSalesPrice is object)
                            {
                                try
                                {
                                    // A fresh list is filled with only the price list name and
                                    // selling price of each qualifying price record, so the
                                    // original records are not changed.
                                    var salesPricePicker = new SalesPricePickerViewModel();
                                    salesPricePicker.PriceEntities = new ObservableCollection<InvPriceEntity>();
                                    IEnumerable<InvPriceEntity> priceValue = await _freehandQuotesDB.GetPriceData(FreehandEntites.ElementAt(row).PartNumber);
                                    // The fetched prices also replace the PriceEntities1 property
                                    // on this view model.
                                    PriceEntities1 = new ObservableCollection<InvPriceEntity>(priceValue);
                                    if (PriceEntities1 is object)
                                    {
                                        foreach (var pricefile in PriceEntities1)
                                        {
                                            // A price record is offered when multicurrency is off,
                                            // or when the quote is in the home currency, or when
                                            // its price list type is not 1.
                                            if ((SystemVariables.PL_MulticurrencyEnabled == false) | (string.Compare(SelectedCurrencyCode, SystemVariables.PL_HomeCurrencyCode) == 0) | (pricefile.PriceListType != 1))
                                            {
                                                var listPith = new InvPriceEntity();
                                                // The date window is inclusive at both ends, so a
                                                // record starting or ending on the document date
                                                // still applies.
                                                if (DocumentDate >= pricefile.StartDate && DocumentDate <= pricefile.EndDate)
                                                {
                                                    listPith.Pricelist = pricefile.Pricelist;
                                                    if (SystemVariables.PL_MulticurrencyEnabled && string.Compare(SelectedCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0)
                                                    {
                                                        // A zero rate is replaced by one to avoid dividing
                                                        // by zero. This also writes 1 back into
                                                        // ExchangeValue for later use.
                                                        if (ExchangeValue == decimal.Zero)
                                                        {
                                                            ExchangeValue = decimal.One;
                                                        }

                                                        // Home-currency prices are converted to the quote
                                                        // currency by dividing by the rate and rounding to
                                                        // two places. For example, 100.00 at a rate of 1.25
                                                        // gives 80.00.
                                                        listPith.Selling = Math.Round(pricefile.Selling / ExchangeValue, 2);
                                                        salesPricePicker.PriceEntities.Add(listPith);
                                                    }
                                                    else
                                                    {
                                                        listPith.Selling = Math.Round(pricefile.Selling, 2);
                                                        salesPricePicker.PriceEntities.Add(listPith);
                                                    }
                                                }
                                            }
                                        }
                                    }

                                    // If no price falls in the date window, the price picker is
                                    // never shown.
                                    if (salesPricePicker.PriceEntities.Count != 0)
                                    {
                                        if (EventOpenSalesPrice(row, salesPricePicker))
                                        {
                                            // After a price is picked, the normal price edit path
                                            // is run, so line totals are recalculated as if the
                                            // price had been typed in.
                                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(FreehandFieldName.Price), row, false);
                                        }
                                    }
                                }
                                catch (Exception ex)
                                {
                                    CustomControls.ErrorDialog.ShowDialog(ex, false);
                                    break;
                                }
                            }

                            break;
                        }

                    case var case4 when case4 == EnumHelper.GetDescriptionAttribute(FreehandFieldName.TaxCode):
                        {
                            if (EventOpenTaxCodePicker is object)
                            {
                                // Contract pricing is recalculated only when a tax code is
                                // actually picked.
                                if (EventOpenTaxCodePicker(row, TaxCodes))
                                {
                                    CalcContractPricing();
                                }
                                else
                                {
                                    break;
                                }
                            }

                            break;
                        }

                    case var case5 when case5 == EnumHelper.GetDescriptionAttribute(FreehandFieldName.Tax):  // Changing the Tax manually.
                        {
                            if (EventOpenTaxLinePicker is object)
                            {
                                // The line's tax object is cast to clTaxLine. A different type, or
                                // a null object, raises an exception here or on the Count below,
                                // which the outer catch handles.
                                var taxLine = (clTaxLine)FreehandEntites.ElementAt(row).TaxObj;
                                _taxLinePickerViewModel = new TaxLinePickerViewModel();
                                // The picker's line amount is taken from the quantity, not from a
                                // monetary amount.
                                _taxLinePickerViewModel.LineAmount = FreehandEntites.ElementAt(row).Qty;
                                _taxLinePickerViewModel.TaxLineList = new ObservableCollection<TaxLineEntity>();
                                for (int i = 0, loopTo = taxLine.Count - 1; i <= loopTo; i++)
                                {
                                    var taxLineEntity = new TaxLineEntity();
                                    taxLineEntity.TaxAuthorities = taxLine.get_DetailLine(i).DefinitionName;
                                    // Only the exempt, non-taxable and taxable statuses get a
                                    // label; any other status leaves Status unassigned.
                                    switch (taxLine.get_DetailLine(i).Status)
                                    {
                                        case var @case when @case == modTxFunctions.PL_TaxStatus.PL_TX_STATUS_EXEMPT:
                                            {
                                                taxLineEntity.Status = "Exempt";
                                                break;
                                            }

                                        case var case1 when case1 == modTxFunctions.PL_TaxStatus.PL_TX_STATUS_NONTAXABLE:
                                            {
                                                taxLineEntity.Status = "Non Taxable";
                                                break;
                                            }

                                        case var case2 when case2 == modTxFunctions.PL_TaxStatus.PL_TX_STATUS_TAXABLE:
                                            {
                                                taxLineEntity.Status = "Taxable";
                                                break;
                                            }
                                    }

                                    taxLineEntity.Rate = taxLine.get_DetailLine(i).Rate;
                                    taxLineEntity.IsIncluded = taxLine.get_DetailLine(i).Included;
                                    taxLineEntity.IsItemExempt = taxLine.get_DetailLine(i).ItemIsExempt;
                                    taxLineEntity.IsSourceExempt = taxLine.get_DetailLine(i).SourceIsExempt;
                                    taxLineEntity.TaxAmount = taxLine.get_DetailLine(i).ReturnTaxAmount();
                                    _taxLinePickerViewModel.TaxLineList.Add(taxLineEntity);
                                }

                                // Each picker row comes from the detail line at the same index, so
                                // the tax lines can be edited in the picker before the amounts are
                                // written back.
                                bool picked = EventOpenTaxLinePicker(_taxLinePickerViewModel);
                                if (!picked)
                                {
                                    break;
                                }

                                // Edited amounts are copied back by position. This relies on the
                                // picker list keeping the same order and count as the tax detail
                                // lines.
                                for (int i = 0, loopTo1 = taxLine.Count - 1; i <= loopTo1; i++)
                                {
                                    taxLine.get_DetailLine(i).EnterTaxAmount = _taxLinePickerViewModel.TaxLineList.ElementAt(i).TaxAmount;
                                }

                                // The row's tax total is replaced only if the tax line is still
                                // valid after the manual amounts are entered. Contract pricing is
                                // recalculated either way.
                                if (!taxLine.LineNotValid)
                                {
                                    FreehandEntites.ElementAt(row).Tax = taxLine.ReturnTotalTax();
                                }
                                CalcContractPricing();
                            }

                            break;
                        }

                    case var case6 when (case6 == EnumHelper.GetDescriptionAttribute(FreehandFieldName.VendName)):
                        {
                            // Non-stock items can take any vendor, so only a vendor number comes
                            // back. Stock items use the part's own vendor list, which also
                            // supplies a cost.
                            bool nonstock = await CheckNonStockItem(FreehandEntites.ElementAt(row).PartNumber);
                            if (nonstock)
                            {
                                if (EventOpenVendorPickerForm is object)
                                {
                                    var vendpick = new VendorPickViewModel(false);
                                    if (EventOpenVendorPickerForm(vendpick))
                                    {
                                        FreehandEntites.ElementAt(row).VendName = vendpick.VendNumberPicked;
                                        if (EventGridLastrowFocus is object)
                                        {
                                            EventGridLastrowFocus();
                                        }
                                    }
                                }
                            }
                            else
                            {
                                var _dialog = new InvVendorPickerViewModel(FreehandEntites.ElementAt(row).PartNumber);
                                if (EventOpenInventoryVendorPickerForm is object)
                                {
                                    if (EventOpenInventoryVendorPickerForm(_dialog))
                                    {
                                        FreehandEntites.ElementAt(row).VendName = _dialog.invVendNumberPicked;
                                        // The vendor price is rounded to two places. It is kept in
                                        // _vendorPrice and becomes the line's cost.
                                        _vendorPrice = Math.Round(_dialog.invVendPrice, 2);
                                        FreehandEntites.ElementAt(row).Cost = _vendorPrice;
                                        if (EventGridLastrowFocus is object)
                                        {
                                            EventGridLastrowFocus();
                                        }
                                    }
                                }
                            }

                            // The mismatch flag is cleared first, so it stays false when vendor or
                            // customer is empty or when the currency check fails.
                            FreehandEntites.ElementAt(row).IsCurrencyDifferes = false;
                            if (string.IsNullOrEmpty(FreehandEntites.ElementAt(row).VendName) || string.IsNullOrEmpty(CustName))
                            {
                                break;
                            }

                            try
                            {
                                // When the vendor's currency differs from the customer's, the line
                                // is flagged and a warning naming both parties is shown. The line
                                // is still kept.
                                bool result = await CheckCurrencyCodeDiffers(row);
                                if (result)
                                {
                                    FreehandEntites.ElementAt(row).IsCurrencyDifferes = true;
                                    MessageBox.Show(string.Format(SystemVariables.CurrencyCodeMismatched, SystemVariables.PL_NameVendors, SystemVariables.PL_NameCustomer, SystemVariables.PL_NameVendors), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                }
                            }
                            catch (Exception ex)
                            {
                                CustomControls.ErrorDialog.ShowDialog(ex, false);
                                break;
                            }

                            break;
                        }
                }
            }
            catch (Exception)
            {
                // The part number cell on the edited row is refocused only when the grid has
                // lines, to avoid focusing a row that does not exist.
                if (FreehandEntites.Count > 0)
                {
                    FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(FreehandFieldName.PartNumber));
                }
            }
            finally
            {
                // The grid's new-row state is checked after every branch, after a pick or a
                // cancel, and after a caught error.
                ValidateGridAddNewIfNeeded(false, false, false);
            }
        }

        #endregion
    }
}
