/*
 * Handles a click on a cell's button in the sales-invoice line grid by testing the clicked column
 * name against each column's enum description in turn and running that column's action. Most
 * actions open a picker or dialog through an event delegate and then write the result back into
 * the matching row of SalesEntities. Any exception inside the column branches is swallowed by an
 * empty catch, and the finally block always calls ValidateGridAddNewIfNeeded. Because the method
 * is async void, the awaited location and price lookups hand control back to the caller before the
 * work is done.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Collections.ObjectModel;

using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Entities;
using System.Windows;
using System.ComponentModel;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using System.Reflection;
using NorreLio.Palladium.Common.Tax;
using System.Windows.Threading;
using Palladium.Common;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using GrapeCity.ActiveReports.Viewer;

using System.Data;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        public async void GridCellButtonClick(string fieldName, int row)
        {
            // This return sits before the try, so with no customer name ValidateGridAddNewIfNeeded
            // is not called.
            if (string.IsNullOrEmpty(CustName))
                return;

            try
            {
                // The inner try with an empty catch discards errors from every branch, while the
                // outer try-finally still runs grid validation afterwards.
                try
                {
                    if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true)) == 0)
                    {
                        // When a document is being converted or copied, a row that already has a
                        // value and has IsGridInvExists set skips the inventory picker once and
                        // clears the flag.
                        if (ReferenceProcessDocsSales == ProcessingEnum.Convert || ReferenceProcessDocsSales == ProcessingEnum.Copy)
                        {
                            SalesEntity salesEntity = SalesEntities.ElementAt(row);
                            // Reflection reads the SalesEntity property named by the view model's
                            // FieldName, not by the fieldName argument.
                            if (!string.IsNullOrEmpty(typeof(SalesEntity).GetProperties().Where(p => p.Name == FieldName).FirstOrDefault().GetValue(salesEntity)?.ToString()) && IsGridInvExists)
                            {
                                IsGridInvExists = false;
                                return;
                            }
                        }

                        if (!AllowSerialLotRowChange(row))
                            return;

                        // Without a subscribed handler, no picker opens and the code falls through
                        // to reset the grid flags.
                        if (EventOpenInventoryPickerForm != null)
                        {
                            bool isSelected = EventOpenInventoryPickerForm(row, fieldName);
                            // AutoSearch is cleared whether or not an item was chosen.
                            AutoSearch = string.Empty;
                            if (!isSelected)
                            {
                                // On cancel, focus goes to Location and then Number on the last
                                // grid row, not on the clicked row.
                                FocusedGridCell(SalesEntities.Count - 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Location, true));
                                FocusedGridCell(SalesEntities.Count - 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                                return;
                            }
                        }

                        IsGridEntered = false;
                        IsGridInvExists = false;
                    }

                    if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Location, true)) == 0)
                    {
                        // A location can only be picked once the row has an item number.
                        if (SalesEntities.ElementAt(row).Number == null)
                            return;

                        if (!AllowSerialLotRowChange(row))
                            return;

                        if (EventOpenInventoryLocationPicker != null)
                        {
                            string number = SalesEntities.ElementAt(row).Number;
                            int type = SalesEntities.ElementAt(row).Type;
                            // The picker returns true on a selection, and only then are warehouse
                            // details and location changes applied to the row.
                            if (EventOpenInventoryLocationPicker(row, number, true, type))
                            {
                                GetWarehouseDetails(row);
                                FetchLocationChange(row);

                                // When the clicked row is a container item, every row sharing its
                                // ContainerItemGUID gets a location. This includes the clicked
                                // row, since i equals row at one point. For example, a container
                                // with two component lines updates three rows.
                                if (SalesEntities.ElementAt(row).ContainerItemGUID.HasValue)
                                {
                                    for (int i = 0; i < SalesEntities.Count; i++)
                                    {
                                        if (SalesEntities.ElementAt(row).IsContainerItem && SalesEntities.ElementAt(i).ContainerItemGUID == SalesEntities.ElementAt(row).ContainerItemGUID)
                                        {
                                            SalesEntity containerLine = SalesEntities.ElementAt(i);
                                            // The clicked row's location is passed as the third
                                            // argument for each member line, so the group follows
                                            // the container's location.
                                            containerLine.Location = await FetchInvLocation(SalesEntities.ElementAt(i).Number, true, SalesEntities.ElementAt(row).Location);
                                            FetchLocationChange(i);
                                        }
                                    }
                                }
                            }
                        }
                    }

                    if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Description, true)) == 0 && EventOpenExtendedDescription != null)
                    {
                        EventOpenExtendedDescription(row);
                    }

                    // Errors from LoadDimensions are shown in a dialog here rather than reaching
                    // the silent outer catch.
                    if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true)) == 0)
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

                    if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Price, true)) == 0)
                    {
                        if (SalesEntities.ElementAt(row).Number == null)
                            return;

                        // Rows of type 5 never open the price picker.
                        if (SalesEntities.ElementAt(row).Type == 5)
                            return;

                        try
                        {
                            if (EventOpenSalesPrice != null)
                            {
                                string number = SalesEntities.ElementAt(row).Number;
                                // The fetched prices are wrapped in a new collection, and the loop
                                // below then reads the _priceEntities field rather than the local
                                // list.
                                IEnumerable<InvPriceEntity> prices = await _salesPricePickerDB.GetSalesPriceData(number);
                                PriceEntities = new ObservableCollection<InvPriceEntity>(prices);

                                if (_priceEntities != null)
                                {
                                    foreach (InvPriceEntity price in _priceEntities)
                                    {
                                        // Taken together, the outer and inner tests convert a
                                        // price only when multicurrency is on, the customer
                                        // currency differs from home, PriceListType is not 1, and
                                        // DocumentDate falls within the price's date range.
                                        if (!SystemVariables.PL_MulticurrencyEnabled || string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) == 0 || price.PriceListType != 1)
                                        {
                                            if (DocumentDate >= price.StartDate && DocumentDate <= price.EndDate && SystemVariables.PL_MulticurrencyEnabled && string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0)
                                            {
                                                // A zero exchange rate is replaced by 1, which
                                                // avoids dividing by zero and also leaves
                                                // ExchangeValue at 1 afterwards.
                                                if (ExchangeValue == 0)
                                                    ExchangeValue = 1;

                                                // Prices are changed in place before the picker
                                                // opens. For example, with Selling 100,
                                                // ExchangeValue 1.25 and _decPlaces 2, the stored
                                                // value becomes 80.00.
                                                price.Selling = Math.Round(price.Selling / ExchangeValue, _decPlaces);
                                            }
                                        }
                                    }
                                }

                                // Only an accepted price triggers GridAfterEdit, called as if the
                                // Price cell had been edited and with every flag false.
                                if (EventOpenSalesPrice(row))
                                {
                                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Price, true), row, false, false, false, false, false, false, false, false);
                                }
                            }
                        }
                        catch (Exception ex)
                        {
                            ErrorDialog.ShowDialog(ex, false);
                        }
                    }

                    // Short-circuiting means the tax code picker opens only when a handler exists.
                    // After a choice, contract pricing and the line margin are recomputed.
                    if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.TaxCode, true)) == 0 && EventOpenTaxCodePicker != null && EventOpenTaxCodePicker(row, TaxCodes))
                    {
                        CalcContractPricing(false);
                        SalesEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);
                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginPercentage, true), row, false, false, false, false, false, false, false, false);
                    }

                    if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Tax, true)) == 0 && EventOpenTaxLinePicker != null)
                    {
                        // The row's TaxObject is cast through object to clTaxLine, whose detail
                        // lines feed the picker.
                        clTaxLine taxLine = (clTaxLine)(object)SalesEntities.ElementAt(row).TaxObject;
                        _taxLinePickerViewModel = new TaxLinePickerViewModel();
                        // LineAmount is taken from StockQty.
                        _taxLinePickerViewModel.LineAmount = SalesEntities.ElementAt(row).StockQty;
                        _taxLinePickerViewModel.TaxLineList = new ObservableCollection<TaxLineEntity>();

                        // Each detail line becomes one TaxLineEntity. A status outside the three
                        // listed cases leaves Status unset.
                        for (int i = 0; i < taxLine.Count; i++)
                        {
                            TaxLineEntity taxLineEntity = new TaxLineEntity();
                            taxLineEntity.TaxAuthorities = taxLine.get_DetailLine(i).DefinitionName;
                            switch (taxLine.get_DetailLine(i).Status)
                            {
                                case modTxFunctions.PL_TaxStatus.Exempt:
                                    taxLineEntity.Status = "Exempt";
                                    break;
                                case modTxFunctions.PL_TaxStatus.NonTaxable:
                                    taxLineEntity.Status = "Non Taxable";
                                    break;
                                case modTxFunctions.PL_TaxStatus.Taxable:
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

                        if (EventOpenTaxLinePicker(_taxLinePickerViewModel))
                        {
                            // Edited amounts are written back by index, so the picker list must
                            // keep the same order and count as the detail lines.
                            for (int i = 0; i < taxLine.Count; i++)
                            {
                                taxLine.get_DetailLine(i).EnterTaxAmount = _taxLinePickerViewModel.TaxLineList.ElementAt(i).TaxAmount;
                            }

                            // The row's Tax is replaced only when the line is valid, yet pricing
                            // and margin are recalculated either way.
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
                        // Because && binds tighter than ||, this returns for credit notes on rows
                        // without a serial dimension, and for every sales order or quote.
                        if (_transactionType == ARSalesType.CreditNote && !SalesEntities.ElementAt(row).IsSerialDimension || (_transactionType == ARSalesType.SalesOrder || _transactionType == ARSalesType.Quote))
                            return;

                        if (string.IsNullOrEmpty(SalesEntities.ElementAt(row).Number))
                            return;

                        // Rows with zero quantity have no serial or lot numbers to refresh.
                        if (SalesEntities.ElementAt(row).Qty == 0)
                            return;

                        RefreshSerialNumbers(row);
                    }
                }
                catch (Exception)
                {
                }
            }
            finally
            {
                // This runs after every path through the try, including early returns and
                // swallowed exceptions.
                ValidateGridAddNewIfNeeded(false, false, false);
            }
        }
    }
}
