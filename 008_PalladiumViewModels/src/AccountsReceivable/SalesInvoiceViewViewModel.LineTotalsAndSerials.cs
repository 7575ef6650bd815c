/*
 * Recalculates one sales invoice line and runs the serial/lot picker for serial-tracked lines.
 * CalculateTotals works on the line at a given index in SalesEntities. It refreshes the line's
 * image count and customer discount, then derives the discount, net amount and tax. It then loads
 * dimensions, starts RefreshSerialNumbers and, for POS sales, applies the stock-availability
 * policy. RefreshSerialNumbers fetches the item's serial setup into _serialTypeData and builds the
 * picker rows, either as blanks or from the line's saved UserData. It raises
 * EventOpenSerialNumbers, then either passes the result to AfterPickingSerialNumber or rolls Qty
 * back to what the saved assignments cover. Both methods find the line only through
 * ElementAt(row), so after each await they read whatever line sits at that index.
 */
using System;
using Palladium.Common.Enums;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using Palladium.Entities;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, System.ComponentModel.IDataErrorInfo
    {
        #region Methods

        /// <summary>
        /// Being async void, this cannot be awaited by callers. Code after the call resumes as soon
        /// as the first database await yields. Exceptions thrown after that point surface on the UI
        /// synchronization context instead of reaching the caller.
        /// </summary>
        public async void CalculateTotals(int row, string part, bool isCancelAssign, bool isBypassDimensionInvoke, string fieldName)
        {
            // Qty is rounded to the configured decimal places before any other step, so every
            // later calculation and the stored value agree.
            _salesEntities.ElementAt(row).Qty = Math.Round(_salesEntities.ElementAt(row).Qty, _decPlaces);
            // The line's saved serial/lot assignments are dropped, so a later RefreshSerialNumbers
            // for this line takes the blank-placeholder path.
            _salesEntities.ElementAt(row).UserData = null;
            // The count is cached in _imageCount and also drives IsViewImagesEnabled, so the
            // view-images command reflects the most recently calculated line.
            _imageCount = await _salesDB.GetImageCount(part);
            SalesEntities.ElementAt(row).ImageCount = _imageCount;
            IsViewImagesEnabled = _imageCount > 0;

            // The customer-specific discount for the part overwrites both the working and the
            // original percentage, replacing anything typed on the line.
            decimal discount = await _commonAccessDB.GetDiscount(CustName, part);
            _salesEntities.ElementAt(row).DiscountPercentage = discount;
            _salesEntities.ElementAt(row).OrigDiscountPercent = discount;

            // Types 1 and 11 are priced on Qty and every other type on StockQty, so the same price
            // multiplies a different quantity depending on the line type.
            decimal itemQty;
            if (SalesEntities.ElementAt(row).Type == 1)
            {
                itemQty = SalesEntities.ElementAt(row).Qty;
            }
            else if (SalesEntities.ElementAt(row).Type == 11)
            {
                itemQty = SalesEntities.ElementAt(row).Qty;
            }
            else
            {
                itemQty = SalesEntities.ElementAt(row).StockQty;
            }

            decimal itemPrice = SalesEntities.ElementAt(row).Price;
            // Gross amount rounded to cents, e.g. price 12.50 times qty 3 gives 37.50.
            decimal amount = Math.Round(itemPrice * itemQty, 2);
            decimal itemDiscount;

            // The percentage is clamped into 0..100 before the discount is computed. For example,
            // 120 becomes 100, giving a discount equal to the whole amount, and -5 becomes 0.
            if (SalesEntities.ElementAt(row).DiscountPercentage > 100)
            {
                SalesEntities.ElementAt(row).DiscountPercentage = 100;
                SalesEntities.ElementAt(row).OrigDiscountPercent = 100;
                itemDiscount = amount * -1;
            }
            else if (SalesEntities.ElementAt(row).DiscountPercentage < 0)
            {
                SalesEntities.ElementAt(row).DiscountPercentage = 0;
                SalesEntities.ElementAt(row).OrigDiscountPercent = 0;
                itemDiscount = 0;
            }

            // The discount is stored as a negative number. For example, 10% of 37.50 rounds to
            // 3.75 and is kept as -3.75.
            itemDiscount = Math.Round((amount * (SalesEntities.ElementAt(row).DiscountPercentage / 100)), 2) * -1;
            SalesEntities.ElementAt(row).Discount = itemDiscount;
            // itemPrice is reused to hold the net line amount, e.g. 12.50 × 3 + (-3.75) = 33.75.
            // The product is recomputed here instead of reusing the rounded amount, and the sum is
            // rounded once.
            itemPrice = Math.Round(itemPrice * itemQty + itemDiscount, 2);
            SalesEntities.ElementAt(row).Amount = itemPrice;
            // Collects the part's inventory tax names as item exemptions for the tax line. It
            // stays empty when tax is not set up.
            NorreLio.Palladium.Common.Tax.clTaxExemptions itemExemption = new NorreLio.Palladium.Common.Tax.clTaxExemptions();

            if (TaxCodes.TaxNotSetup == false)
            {
                // The tax names for the part are kept in _taxNamesList, and each one is added to
                // the item exemptions.
                var taxInvName = await _commonAccessDB.GetTaxInvName(part);
                _taxNamesList = new List<string>(taxInvName);

                foreach (string s in _taxNamesList)
                {
                    itemExemption.Add(s);
                }

                // The line takes the invoice-level _taxCode. A fresh clTaxLine combining the tax
                // setup, customer exemptions and item exemptions is stored in TaxObject, and the
                // next block casts and uses that object.
                _salesEntities.ElementAt(row).TaxCode = _taxCode;
                var itemTax = new NorreLio.Palladium.Common.Tax.clTaxLine(ref TaxCodes, ref CustomerExemptions, ref itemExemption);
                itemTax.InputTaxCode = _taxCode;
                _salesEntities.ElementAt(row).TaxObject = itemTax;
            }
            else
            {
                _salesEntities.ElementAt(row).TaxCode = string.Empty;
            }

            // Tax is set only when the tax line reports itself valid; otherwise the line keeps its
            // previous Tax value.
            if (TaxCodes.TaxNotSetup == false)
            {
                try
                {
                    NorreLio.Palladium.Common.Tax.clTaxLine tmptax = (NorreLio.Palladium.Common.Tax.clTaxLine)SalesEntities.ElementAt(row).TaxObject;
                    tmptax.InputLineAmount = SalesEntities.ElementAt(row).Amount;
                    tmptax.InputTaxCode = SalesEntities.ElementAt(row).TaxCode;

                    if (tmptax.LineNotValid == false)
                    {
                        SalesEntities.ElementAt(row).Tax = tmptax.ReturnTotalTax();
                    }
                }
                catch (Exception ex)
                {
                    // Tax errors are shown and swallowed, so the dimension, serial and stock steps
                    // below still run.
                    Palladium.CustomControls.ErrorDialog.ShowDialog(ex, false);
                }
            }

            // Callers can skip the dimension lookup. Otherwise dimensions are loaded only when the
            // database confirms the line's dimension profile.
            if (!isBypassDimensionInvoke)
            {
                string dimProfile = _salesEntities.ElementAt(row).DimensionProfile;
                bool isDimProfile =await _salesDB.GetDimensionProfile(dimProfile);

                if (isDimProfile)
                {
                    LoadDimensions(row);
                }
            }

            // Serial picking starts only for serial-dimension lines on cash, credit and POS sales.
            // The returned Task is not awaited, so this method goes on to the stock check while
            // the serial lookup is pending.
            if (SalesEntities.ElementAt(row).IsSerialDimension)
            {
                if (_transactionType == Palladium.Common.Enums.ARSalesType.CashSales
                    || _transactionType == Palladium.Common.Enums.ARSalesType.Credit
                    || _transactionType == Palladium.Common.Enums.ARSalesType.POS)
                {
                    RefreshSerialNumbers(row);
                }
            }

            // The POS stock policy applies only to Type 1 lines, and only when the
            // unavailable-on-hand setting is not None.
            if ((_transactionType == Palladium.Common.Enums.ARSalesType.POS) && (_soUnavailableOnHand != Palladium.Common.Enums.SOUnavailableEnum.None)
                && (SalesEntities.ElementAt(row).Type == 1))
            {
                decimal skAvailable = 0;

                try
                {
                    string skItem = SalesEntities.ElementAt(row).Number;
                    string skLocation = SalesEntities.ElementAt(row).Location;

                    // A failed availability lookup counts as zero stock, so the shortage branch
                    // below fires for any positive StockQty.
                    skAvailable = await _salesDB.GetStockAvail(skItem, skLocation, false);
                }
                catch (Exception)
                {
                    skAvailable = 0;
                }

                decimal skQty = SalesEntities.ElementAt(row).StockQty;

                // A shortage means available minus StockQty is negative, e.g. 4 available against
                // 6 requested gives -2.
                if (skAvailable - skQty < 0)
                {
                    // Warn asks the user. Yes keeps the quantity. No clears _recordTag if it holds
                    // the shared RecordTag value, and resets Qty to a single unit whose sign
                    // depends on the transaction type.
                    if (_soUnavailableOnHand == Palladium.Common.Enums.SOUnavailableEnum.Warn)
                    {
                        DialogResult skResult = MessageBox.Show(string.Format(Common.Shared.ExceptionMessage.StockNotAvailableMessage, SalesEntities.ElementAt(row).Number + Environment.NewLine + Environment.NewLine +
                            Common.Shared.SystemVariables.PL_MessageDisplay), Common.Shared.SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                        if (skResult == DialogResult.No)
                        {
                            if (_recordTag == Common.Shared.SystemVariables.RecordTag)
                            {
                                _recordTag = string.Empty;
                            }

                            if (_transactionType == Common.Enums.ARSalesType.Return
                                || _transactionType == Common.Enums.ARSalesType.Credit)
                            {
                                SalesEntities.ElementAt(row).Qty = -1;
                            }
                            else
                            {
                                SalesEntities.ElementAt(row).Qty = 1;
                            }
                        }
                    }
                    else if (_soUnavailableOnHand == Common.Enums.SOUnavailableEnum.NoExcess)
                    {
                        // NoExcess refuses the quantity by throwing InvalidUserOperationException.
                        // The item number and a document label chosen by transaction type are
                        // formatted into the message.
                        if (_transactionType == Common.Enums.ARSalesType.LayBy)
                        {
                            throw new Common.Helpers.InvalidUserOperationException(
                                string.Format(Common.Shared.ExceptionMessage.StocksAvailableMessage,
                                   Environment.NewLine, SalesEntities.ElementAt(row).Number, "Lay-By"));
                        }
                        throw new Common.Helpers.InvalidUserOperationException(
                               string.Format(Common.Shared.ExceptionMessage.StocksAvailableMessage,
                               Environment.NewLine, SalesEntities.ElementAt(row).Number, "Sales Order"));
                    }
                }
            }
        }

        /// <summary>
        /// Prepares the serial/lot picker for the line at index row and applies its result. It
        /// replaces SerialNumList and SerialNumbersEntities, which are shared with the rest of the
        /// view model. The picker opens only when the item is serial-tracked and an
        /// EventOpenSerialNumbers handler is attached.
        /// </summary>
        public async Task RefreshSerialNumbers(int row)
        {
            // Every exception, including those from the database calls, is shown through
            // ErrorDialog and swallowed, so the returned Task does not fault.
            try
            {
                string item = SalesEntities.ElementAt(row).Number;
                decimal qty = SalesEntities.ElementAt(row).Qty;
                bool isDimension = SalesEntities.ElementAt(row).IsSerialDimension;

                _serialTypeData = await _salesDB.GetInvSerialTypeData(item, qty, isDimension);

                if (_serialTypeData.IsInvSerialType)
                {
                    SerialNumList = new List<KeyValuePair<string, string>>();

                    if (_serialTypeData.Type == 0)
                    {
                        foreach (SalesEntity _item in SalesEntities)
                        {
                            if (SalesEntities.IndexOf(_item) != row && SalesEntities.ElementAt(row).SerialOrLot == "Assigned")
                            {
                                foreach (SerialNumberEntity _list in SalesEntities.ElementAt(row).UserData)
                                {
                                    SerialNumList.Add(new KeyValuePair<string, string>());
                                }

                            }
                        }
                    }

                    // itemQty is the absolute StockQty, e.g. -3 becomes 3. For dimension lines it
                    // stays 0 unless assignments are already saved.
                    decimal itemQty = 0;

                    if (isDimension)
                    {
                        if (SalesEntities.ElementAt(row).UserData != null)
                        {
                            itemQty = SalesEntities.ElementAt(row).StockQty < 0
                                ? SalesEntities.ElementAt(row).StockQty * -1
                                : SalesEntities.ElementAt(row).StockQty;
                        }
                    }
                    else
                    {
                        itemQty = SalesEntities.ElementAt(row).StockQty < 0
                                ? SalesEntities.ElementAt(row).StockQty * -1
                                : SalesEntities.ElementAt(row).StockQty;
                    }

                    SerialNumbersEntities = new ObservableCollection<SerialNumberEntity>();

                    if (EventOpenSerialNumbers != null)
                    {
                        string _number = SalesEntities.ElementAt(row).Number;
                        string _location = SalesEntities.ElementAt(row).Location;
                        string _assignedUnassignedText = SalesEntities.ElementAt(row).SerialOrLot;
                        // The picker receives the line position, item, location and required
                        // quantity, the serial rules from _serialTypeData, whether the line is
                        // negative, and whether this is a POS sale.
                        _serialNumbersPickersViewModel = new SerialNumbersPickersViewModel(IsPosted, DocNumber, row, _number, _location, itemQty, _serialTypeData.Min,
                                                                                              _serialTypeData.Max, _serialTypeData.Format, _serialTypeData.IsMethod, _serialTypeData.Type,
                                                                                              _serialTypeData.IsExpiryDate, _serialTypeData.ExpiryDateAuth, Common.Enums.TranTypeSerialNumbers.SalesInvoice,
                                                                                              "", _serialTypeData.InvSerialType,
                                                                                              _serialTypeData.DimProCode, isDimension, SalesEntities.ElementAt(row).StockQty < 0, false, false,
                                                                                              _transactionType == Palladium.Common.Enums.ARSalesType.POS);

                        // Returns of unassigned serials and negative lines always open the picker
                        // in credit mode; other lines inherit the view model's current
                        // _isCreditBtnSelected.
                        if ((_transactionType == Palladium.Common.Enums.ARSalesType.Return && _assignedUnassignedText == "Unassigned")
                        || SalesEntities.ElementAt(row).StockQty < 0)
                        {
                            _serialNumbersPickersViewModel.isCreditBtnSelected = true;
                        }
                        else
                        {
                            _serialNumbersPickersViewModel.isCreditBtnSelected = _isCreditBtnSelected;
                        }


                        // With no saved assignments, the picker starts from blank rows and all of
                        // itemQty counts as unassigned.
                        if (SalesEntities.ElementAt(row).UserData == null)
                        {
                            _serialNumbersPickersViewModel.unassigned = itemQty;

                            // Type 1 gets a single blank row with quantity 0; other types get rows
                            // per unit below.
                            if (_serialTypeData.Type == 1)
                            {
                                SerialNumbersEntities.Add(new SerialNumberEntity()
                                {
                                    Location = SalesEntities.ElementAt(row).Location,
                                    SerialNumber = string.Empty,
                                    Quantity = 0,
                                    Unit = SalesEntities.ElementAt(row).Unit,
                                    ExpiryDate = DateTime.Now,

                                    OldSerialNumber = string.Empty,
                                    OldQuantity = 0,
                                    OldExpiryDate = DateTime.Now,

                                    SerialLotType = _serialTypeData.Type,

                                    LineNumber = row
                                });
                            }
                            else
                            {
                                // A dimension line gets one zero-quantity row. Otherwise there is
                                // one row of quantity 1 per unit, and because x is compared with a
                                // decimal, a fractional quantity rounds up: 2.5 gives 3 rows.
                                decimal serialQty = isDimension ? 1 : itemQty;
                                for (int x = 0; x < serialQty; x++)
                                {
                                    SerialNumbersEntities.Add(new SerialNumberEntity()
                                    {
                                        Location = SalesEntities.ElementAt(row).Location,
                                        SerialNumber = string.Empty,
                                        Quantity = isDimension ? 0 : 1,
                                        Unit = SalesEntities.ElementAt(row).Unit,
                                        ExpiryDate = DateTime.Now,

                                        OldSerialNumber = string.Empty,
                                        OldQuantity = 0,
                                        OldExpiryDate = DateTime.Now,

                                        SerialLotType = _serialTypeData.Type,

                                        LineNumber = row
                                    });
                                }
                            }
                        }
                        else
                        {
                            // The saved assignments are copied into a new collection, but it holds
                            // the same SerialNumberEntity objects as UserData.
                            ObservableCollection<SerialNumberEntity> SerialNumberUserDataList = new ObservableCollection<SerialNumberEntity>();
                            SerialNumberUserDataList = new ObservableCollection<SerialNumberEntity>(SalesEntities.ElementAt(row).UserData);

                            // In credit mode, or for returns of unassigned serials, the picker
                            // gets fresh blank rows, and the saved entries are restored from their
                            // Old values.
                            if (_isCreditBtnSelected || (_transactionType == Palladium.Common.Enums.ARSalesType.Return && _assignedUnassignedText == "Unassigned"))
                            {
                                _serialNumbersPickersViewModel.unassigned = itemQty;

                                if (_serialTypeData.Type == 1)
                                {
                                    SerialNumbersEntities.Add(new SerialNumberEntity()
                                    {
                                        Location = SalesEntities.ElementAt(row).Location,
                                        SerialNumber = string.Empty,
                                        Quantity = 0,
                                        Unit = SalesEntities.ElementAt(row).Unit,
                                        ExpiryDate = DateTime.Now,

                                        OldSerialNumber = string.Empty,
                                        OldQuantity = 0,
                                        OldExpiryDate = DateTime.Now,

                                        SerialLotType = _serialTypeData.Type,
                                        LineNumber = row
                                    });
                                }
                                else
                                {
                                    //We have to add one more blank record to Update the SerialNumber.
                                    decimal serialQty = isDimension ? 2 : itemQty + 1;
                                    // For example, itemQty 3 gives 4 blank rows, and a dimension
                                    // line always gets 2.
                                    for (int i = 0; i < serialQty; i++)
                                    {
                                        SerialNumbersEntities.Add(new SerialNumberEntity()
                                        {
                                            Location = SalesEntities.ElementAt(row).Location,
                                            SerialNumber = string.Empty,
                                            Quantity = isDimension ? 0 : 1,
                                            Unit = SalesEntities.ElementAt(row).Unit,
                                            ExpiryDate = DateTime.Now,

                                            OldSerialNumber = string.Empty,
                                            OldQuantity = 0,
                                            OldExpiryDate = DateTime.Now,

                                            SerialLotType = _serialTypeData.Type,
                                            LineNumber = row
                                        });
                                    }
                                }

                                // Blank entries are refilled from their Old values. The quantity
                                // and expiry checks run after SerialNumber may already have been
                                // restored, so they fall back only when both the current and old
                                // serial numbers are empty. These objects are shared with
                                // UserData, so the line's saved data changes as well.
                                foreach (SerialNumberEntity item1 in SerialNumberUserDataList)
                                {
                                    item1.SerialNumber = item1.SerialNumber.Length == 0 ? item1.OldSerialNumber : item1.SerialNumber;
                                    item1.Quantity = item1.SerialNumber.Length == 0 ? item1.OldQuantity : item1.Quantity;
                                    item1.ExpiryDate = item1.SerialNumber.Length == 0 ? item1.OldExpiryDate : item1.ExpiryDate;
                                }

                                _serialNumbersPickersViewModel.SerialNumbersItemEntities = SerialNumberUserDataList;
                            }
                            else
                            {
                                // Each saved entry is copied with its current values also stored
                                // as its Old values, and the copied quantities are summed into
                                // assignedQty.
                                decimal assignedQty = 0;
                                _serialNumbersPickersViewModel.unassigned = itemQty;


                                for (int i = 0; i < SerialNumberUserDataList.Count; i++)
                                {
                                    assignedQty += SerialNumberUserDataList[i].Quantity;

                                    // The expiry date is kept only when the item tracks expiry,
                                    // and Dimension only when the entry has one. LastDoc and
                                    // LastStatus are kept only when LastDoc is non-empty.
                                    SerialNumbersEntities.Add(new SerialNumberEntity()
                                    {
                                        Location = SalesEntities.ElementAt(row).Location,
                                        SerialNumber = SerialNumberUserDataList[i].SerialNumber,
                                        Quantity = SerialNumberUserDataList[i].Quantity,
                                        Unit = SerialNumberUserDataList[i].Unit,
                                        ExpiryDate = _serialTypeData.IsExpiryDate ? SerialNumberUserDataList[i].ExpiryDate : DateTime.Now,

                                        OldSerialNumber = SerialNumberUserDataList[i].SerialNumber,
                                        OldQuantity = SerialNumberUserDataList[i].Quantity,
                                        OldExpiryDate = SerialNumberUserDataList[i].ExpiryDate,

                                        SerialLotType = SerialNumberUserDataList[i].SerialLotType,

                                        LineNumber = SerialNumberUserDataList[i].LineNumber,
                                        Dimension = SerialNumberUserDataList[i].IsDimensionExists ? SerialNumberUserDataList[i].Dimension : "",

                                        LastDoc = !string.IsNullOrEmpty(SerialNumberUserDataList[i].LastDoc) ? SerialNumberUserDataList[i].LastDoc : null,
                                        LastStatus = !string.IsNullOrEmpty(SerialNumberUserDataList[i].LastDoc) ? SerialNumberUserDataList[i].LastStatus : 0,
                                    });
                                }

                                // When the saved quantities fall short of itemQty on a
                                // non-dimension line, blank rows are appended. Type 1 gets one
                                // zero-quantity row. Other types get itemQty minus the entry
                                // count, plus one, rows, e.g. itemQty 5 with 3 entries gives 3
                                // blanks.
                                if (itemQty > assignedQty && !isDimension)
                                {
                                    if (_serialTypeData.Type == 1)
                                    {
                                        SerialNumbersEntities.Add(new SerialNumberEntity()
                                        {
                                            Location = SalesEntities.ElementAt(row).Location,
                                            SerialNumber = string.Empty,
                                            Quantity = 0,
                                            Unit = SalesEntities.ElementAt(row).Unit,
                                            ExpiryDate = DateTime.Now,

                                            OldSerialNumber = string.Empty,
                                            OldQuantity = 0,
                                            OldExpiryDate = DateTime.Now,

                                            SerialLotType = _serialTypeData.Type,
                                            LineNumber = row
                                        });
                                    }
                                    else
                                    {
                                        for (int i = 0; i <= itemQty - SerialNumberUserDataList.Count; i++)
                                        {
                                            SerialNumbersEntities.Add(new SerialNumberEntity()

                                            {
                                                Location = SalesEntities.ElementAt(row).Location,
                                                SerialNumber = string.Empty,
                                                Quantity = isDimension ? 0 : 1,
                                                Unit = SalesEntities.ElementAt(row).Unit,
                                                ExpiryDate = DateTime.Now,

                                                OldSerialNumber = string.Empty,
                                                OldQuantity = 0,
                                                OldExpiryDate = DateTime.Now,

                                                SerialLotType = _serialTypeData.Type,
                                                LineNumber = row
                                            });
                                        }
                                    }
                                }
                            }
                        }

                        // Whichever branch ran, the picker shows SerialNumbersEntities, and the
                        // handler's return value decides whether the picked data is applied.
                        _serialNumbersPickersViewModel.SerialNumbersItemEntities = SerialNumbersEntities;

                        if (EventOpenSerialNumbers(_serialNumbersPickersViewModel) == true)
                        {
                            // A true result passes the same itemQty and dimension flag to
                            // AfterPickingSerialNumber.
                            AfterPickingSerialNumber(row, itemQty, isDimension);
                        }
                        else
                        {
                            // On cancel, _isSNLotCancelled is set. If the line has saved
                            // assignments, its quantity is then brought back in line with them.
                            decimal txtFieldQty = 0;
                            _isSNLotCancelled = true;

                            var objFromParameter = SalesEntities.ElementAt(row).UserData;
                            if (objFromParameter == null)
                            {
                                return;
                            }

                            // The assigned quantity is the sum of entry quantities for Type 1 and
                            // dimension lines, and the number of entries otherwise.
                            if (SalesEntities.ElementAt(row).Type == 1)
                            {
                                txtFieldQty = (objFromParameter).Sum(s => s.Quantity);
                            }
                            else
                            {
                                if (isDimension)
                                {
                                    txtFieldQty = (objFromParameter).Sum(s => s.Quantity);
                                }
                                else
                                {
                                    txtFieldQty = objFromParameter.Count;
                                }
                            }

                            // Qty is rebuilt by dividing by SellFromStock, rounded to 4 places and
                            // given the sign of StockQty. For example, 6 assigned with
                            // SellFromStock 2 gives Qty 3, or -3 for a negative line. A zero
                            // SellFromStock throws and ends in the error dialog.
                            if (itemQty != txtFieldQty)
                            {
                                if (SalesEntities.ElementAt(row).StockQty < 0)
                                {
                                    SalesEntities.ElementAt(row).Qty = Math.Round(txtFieldQty / SalesEntities.ElementAt(row).SellFromStock, 4) * -1;
                                }
                                else
                                {
                                    SalesEntities.ElementAt(row).Qty = Math.Round(txtFieldQty / SalesEntities.ElementAt(row).SellFromStock, 4);
                                }
                                // Replays an edit of the Qty cell for this row through
                                // GridAfterEdit, with every optional flag false.
                                GridAfterEdit(Common.Enums.EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true), row, false, false, false, false, false, false, false, false);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
    }
}
