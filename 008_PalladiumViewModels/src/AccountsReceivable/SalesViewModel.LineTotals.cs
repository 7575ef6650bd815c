/*
 * Recalculates one sales grid row after an edit. It rounds the quantity, refreshes the part's
 * image count and the customer's discount, then derives the line discount and amount. After that
 * it runs tax, dimension, bin, serial and stock-availability follow-ups chosen by the transaction
 * type. The row is addressed by index into the sales entity collection, and the method shares
 * state with the rest of the partial class, such as the record tag, transaction type and decimal
 * places. Any exception in the process, including the deliberate one for unavailable order stock,
 * blanks the row and reports the error.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using Palladium.Entities;
using Palladium.CustomControls;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Tax;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region "Public methods "

        /// <summary>
        /// The method is async void, so callers can't await it; every awaited lookup sits inside
        /// the try so that its failures reach the catch below instead of escaping.
        /// </summary>
        public async void CalculateTotals(int row, string part, bool isCancelAssign,bool isBypassDimensionInvoke, string fieldName)
        {
            try
            {
                // Quantity is rounded to the configured decimal places before it feeds the amount
                // calculation.
                _salesEntities.ElementAt(row).Qty = Math.Round(_salesEntities.ElementAt(row).Qty, _decPlaces);
                _salesEntities.ElementAt(row).UserData = null;
                // The image count for the part drives the row's ImageCount and whether viewing
                // images is enabled.
                _imageCount = await _salesDB.GetImageCount(part);
                SalesEntities.ElementAt(row).ImageCount = _imageCount;
                IsViewImagesEnabled = _imageCount > 0;
                clTaxExemptions exemptions;

                decimal unitQty;

                // The customer's discount for this part replaces the row's discount percentage,
                // and the original percentage is reset to match.
                var customerDiscount = await _commonAccessDB.GetDiscount(CustName, part);
                _salesEntities.ElementAt(row).DiscountPercentage = customerDiscount;
                _salesEntities.ElementAt(row).OrigDiscountPercent = customerDiscount;

                // Stock and exchange stock lines price on Qty, while all other line types price on
                // StockQty.
                if (SalesEntities.ElementAt(row).Type == (int)SalesLineType.Stock)
                {
                    unitQty = SalesEntities.ElementAt(row).Qty;
                }
                else if (SalesEntities.ElementAt(row).Type == (int)SalesLineType.ExchangeStock)
                {
                    unitQty = SalesEntities.ElementAt(row).Qty;
                }
                else
                {
                    unitQty = SalesEntities.ElementAt(row).StockQty;
                }


                var price = SalesEntities.ElementAt(row).Price;
                // For example, price 12.50 and unit quantity 3 give a base amount of 37.50.
                var baseAmount = Math.Round(price * unitQty, 2);
                decimal discount;
                if (SalesEntities.ElementAt(row).DiscountPercentage > 100)
                {
                    SalesEntities.ElementAt(row).DiscountPercentage = 100;
                    SalesEntities.ElementAt(row).OrigDiscountPercent = 100;
                    discount = (baseAmount * -1);
                }
                else if (SalesEntities.ElementAt(row).DiscountPercentage < 0)
                {
                    SalesEntities.ElementAt(row).DiscountPercentage = 0;
                    SalesEntities.ElementAt(row).OrigDiscountPercent = 0;
                    discount = 0;
                }
                discount = (Math.Round(baseAmount * SalesEntities.ElementAt(row).DiscountPercentage / 100, 2)) * -1;
                SalesEntities.ElementAt(row).Discount = discount;
                price = Math.Round(price * unitQty + discount, 2);
                SalesEntities.ElementAt(row).Amount = price;

                exemptions = new clTaxExemptions();
                // Minimum tax value handling is skipped while a record is in progress, while
                // converting, or during sales cycle billing.
                if (!_isRecordInProgress && !_isConverting && !IsSalesCycleBilling)
                {
                    MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.Amount, SalesEntities.ElementAt(row), _taxCode,
                                                       TaxCodes, CustomerExemptions, exemptions, "", false, 0);

                }

                // When not bypassed, dimensions load only if the row's dimension profile is
                // reported as dimensioned.
                if (!isBypassDimensionInvoke)
                {
                    var lDimProfile = _salesEntities.ElementAt(row).DimensionProfile;
                    var lIsProfileDimensioned = await _salesDB.GetDimensionProfile(lDimProfile);
                    if (lIsProfileDimensioned)
                        LoadDimensions(row);
                }

                // For counter sales and quotes, bins are loaded for every line type except other
                // expenses. The bin list then drops any entry with this row's RowId. The available
                // quantity is checked afterwards for all of these rows.
                if (_transactionType == ARSalesType.Counter || _transactionType == ARSalesType.Quote)
                {
                    if (SalesEntities.ElementAt(row).Type != (int)SalesLineType.Otherexpenses)
                    {
                        GetAllBinItems(SalesEntities.ElementAt(row).Number, SalesEntities.ElementAt(row).Location, SalesEntities.ElementAt(row).RowId, DocNumber);

                        if (_listInvBinExtRowid != null)
                        {
                            _listInvBinExtRowid.RemoveAll(x => x.RowId == SalesEntities.ElementAt(row).RowId);
                        }
                    }

                    CheckQuantityAvailable(row);
                }

                //PMSC-5988 - Mark serial number mandatory fields
                if (SalesEntities.ElementAt(row).IsSerialDimension)
                {
                    // Serial numbers are refreshed only for counter, quote, order and lay-by
                    // transactions.
                    if (_transactionType == ARSalesType.Counter || _transactionType == ARSalesType.Quote || _transactionType == ARSalesType.Order || _transactionType == ARSalesType.LayBy)
                        RefreshSerialNumbers(row);
                }

                if (_transactionType == ARSalesType.Order || _transactionType == ARSalesType.LayBy)
                {
                    // The stock availability check runs only when the SOUnavailable option is
                    // non-zero and the line is a stock line.
                    if (DefaultOptions.SOUnavailable != 0 && SalesEntities.ElementAt(row).Type == (int)SalesLineType.Stock)
                    {
                        decimal stocksCurAvail = 0;
                        try
                        {
                            var partnumber = SalesEntities.ElementAt(row).Number;
                            var location = SalesEntities.ElementAt(row).Location;
                            // If the lookup fails, availability is treated as zero, so the
                            // shortfall path below still runs.
                            stocksCurAvail = await _salesDB.GetStockAvail(partnumber, location, true);
                        }
                        catch (Exception)
                        {
                            stocksCurAvail = 0;
                        }

                        var qty = SalesEntities.ElementAt(row).StockQty;
                        // For example, availability 4 against StockQty 6 gives -2, which counts as
                        // a shortfall.
                        if ((stocksCurAvail - qty) < 0)
                        {
                            // With SOUnavailable set to 1, the user is asked whether to continue.
                            // Answering No sets Qty to the available amount, or to 1 when nothing
                            // is available. It then replays the after-edit handling for Qty and
                            // stops, so nothing below runs.
                            if (DefaultOptions.SOUnavailable == 1)
                            {
                                if (MessageBox.Show(string.Format(ExceptionMessage.SOStockItemUnavailable, SalesEntities.ElementAt(row).Number, stocksCurAvail),
                                                    SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                                {
                                    if (_recordTag == SystemVariables.RecordTag)
                                        _recordTag = string.Empty;
                                    if (_transactionType == ARSalesType.Quote || _transactionType == ARSalesType.Return)
                                    {
                                        if (stocksCurAvail <= 0)
                                            SalesEntities.ElementAt(row).Qty = -1;
                                        else
                                            SalesEntities.ElementAt(row).Qty = stocksCurAvail * -1;
                                    }
                                    else
                                    {
                                        if (stocksCurAvail <= 0)
                                            SalesEntities.ElementAt(row).Qty = 1;
                                        else
                                            SalesEntities.ElementAt(row).Qty = stocksCurAvail;
                                    }
                                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true), row, false, false, false, false, false, false, false, true);
                                    return;
                                }
                            }
                            else if (DefaultOptions.SOUnavailable == 2)
                            {
                                // With SOUnavailable set to 2, the exception raised here lands in
                                // the catch below. That catch blanks the row.
                                string transtype = "Sales Order";
                                if (_transactionType == ARSalesType.LayBy)
                                    transtype = "Lay-By";

                                throw new InvalidUserOperationException(string.Format(ExceptionMessage.StocksAvailableMessage, Environment.NewLine, SalesEntities.ElementAt(row).Number, transtype));
                            }

                        }
                    }
                }


            }
            catch (Exception ex)
            {
                // A record tag equal to the system record tag is cleared. The row is then replaced
                // by a new empty SalesEntity, focus goes to its Number cell, and the error is
                // shown.
                if (_recordTag == SystemVariables.RecordTag)
                    _recordTag = string.Empty;
                SalesEntities[row] = new SalesEntity();
                FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                ErrorDialog.ShowDialog(ex, false);
            }

        }

        #endregion
    }
}
