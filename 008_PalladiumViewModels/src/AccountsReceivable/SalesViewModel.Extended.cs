/*
 * Prepares and opens the serial/lot picker for one sales grid line, then reconciles that line with
 * the result. The item's serial/lot settings are loaded from _salesDB, a
 * SerialNumbersPickersViewModel is built, and SerialNumbersEntities is filled with rows to edit.
 * When nothing is assigned yet these are blank rows spread across bins; otherwise they are copied
 * from the line's saved UserData, plus blank rows for any shortfall. The picker is shown through
 * the EventOpenSerialNumbers delegate: a true result hands off to AfterPickingSerialNumber, and a
 * false result sets _isSNLotCancelled and rescales the line's Qty to what is already assigned.
 * _serialTypeData, SerialNumList, SerialNumbersEntities and _serialNumbersPickersViewModel are
 * shared with the rest of the partial class and are replaced, not merged, as the method runs.
 */
using Palladium.Common.Constants;
using Palladium.Common.Enums;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.CustomControls;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.ViewModels;
using System.Collections.ObjectModel;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using Palladium.Reports;
using GrapeCity.ActiveReports;

#region Views
#endregion



namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel
    {
        /// <summary>
        /// Takes a zero-based index into SalesEntities and works only on that line. Every later
        /// lookup goes through SalesEntities.ElementAt(row), so the index must stay valid for the
        /// whole call. An out-of-range index throws here, and the catch block at the end shows that
        /// as an error dialog. Non-serial items fall through the IsInvSerialType check and the
        /// method returns without opening anything.
        /// </summary>
        public async Task RefreshSerialNumbers(int row)
        {
            // The try wraps the whole method. Any failure, whether from the database call, the
            // view model constructor or bin indexing, ends in ErrorDialog rather than reaching the
            // awaiting caller.
            try
            {
                // The line's Number is used both as the part number for the inventory lookup and,
                // further down, as the documentNumber passed to the picker.
                string partNumber = SalesEntities.ElementAt(row).Number;
                decimal quantity = SalesEntities.ElementAt(row).Qty;
                // The comparison with true means only an explicit true marks the line as a
                // dimension item; anything else takes the non-dimension paths.
                bool isDimension = SalesEntities.ElementAt(row).IsSerialDimension == true;
                int daysExpire = 0;

                // GET INVENTORY DETAILS and  SERIAL/LOT TYPE
                _serialTypeData = await _salesDB.GetInvSerialTypeData(partNumber, quantity, isDimension);

                // daysExpire is passed to the picker and also used to build default expiry dates
                // for new lot rows when expiry tracking is on.
                daysExpire = _serialTypeData.DaysExpire;

                // A stored NextLotNumber of 0 is bumped to 1, so auto-created lot numbers start
                // from 1 at the lowest. Any other value, for example 7, is used as is.
                var nextLotNumber = _serialTypeData.NextLotNumber == 0 ? 1 : _serialTypeData.NextLotNumber;

                // Everything below runs only for serial- or lot-tracked items. For other items the
                // method finishes after the database lookup without touching the picker state.
                if (_serialTypeData.IsInvSerialType)
                {

                    // 1. CREATE NEW OR LOAD SERIAL NUMBER
                    // GET ALL EXSITINGS SERIAL LOT
                    SerialNumList = new List<KeyValuePair<string, string>>();

                    // Only serial-type items gather serial/part-number pairs into SerialNumList.
                    // For lot-type items the freshly created list stays empty.
                    if (_serialTypeData.Type == (byte)SerialNumberType.Serial)
                    {
                        foreach (SalesEntity recordedrow in SalesEntities)
                        {
                            if (SalesEntities.IndexOf(recordedrow) != row)
                            {
                                if (SalesEntities.ElementAt(row).SerialOrLot == "Assigned")
                                {
                                    foreach (SerialNumberEntity sn in SalesEntities.ElementAt(row).UserData)
                                    {
                                        SerialNumList.Add(new KeyValuePair<string, string>(sn.SerialNumber, sn.PartNumber));
                                    }
                                }
                            }
                        }
                    }


                    // PASSING QUANTITY FOR SERIAL/LOT QTY
                    decimal asssignquantity = 0;
                    // The quantity to assign is the absolute value of StockQty, so a return line
                    // with StockQty -5 asks for 5. For dimension items it is set only when the
                    // line already has UserData; otherwise it stays 0.
                    if (isDimension)
                    {
                        if (SalesEntities.ElementAt(row).UserData != null)
                            asssignquantity = SalesEntities.ElementAt(row).StockQty < 0 ? SalesEntities.ElementAt(row).StockQty * -1 : SalesEntities.ElementAt(row).StockQty;
                    }
                    else
                        asssignquantity = SalesEntities.ElementAt(row).StockQty < 0 ? SalesEntities.ElementAt(row).StockQty * -1 : SalesEntities.ElementAt(row).StockQty;


                    // Rebuilt on every call, so rows from an earlier picker session never carry
                    // over into this one.
                    SerialNumbersEntities = new ObservableCollection<SerialNumberEntity>(); // Object to pass assigned serial/lot inside view
                    // With no handler attached, no picker view model is built and the method ends
                    // with SerialNumbersEntities empty.
                    if (EventOpenSerialNumbers != null)
                    {
                        string documentNumber = SalesEntities.ElementAt(row).Number;
                        string locationCode = SalesEntities.ElementAt(row).Location;
                        string serialOrLotstatus = SalesEntities.ElementAt(row).SerialOrLot;
                        // Keeps only the bin-extension entries that belong to this line's RowId.
                        // These entries decide how rows are split across bins below.
                        var _listInvBinEXtList = _listInvBinExtRowid.Where(x => x.RowId == SalesEntities.ElementAt(row).RowId).ToList();

                        // The two constructor calls differ in two arguments only. Sales and POS
                        // entry pass the line's BinId as a string and set the RMA flag for RMA
                        // alone. Every other transaction type passes null for the bin and sets
                        // that flag for both RMA and PrePaymentSales.
                        if (_transactionType == ARSalesType.Sales || _transactionType == ARSalesType.POSEntry)
                        {
                            _serialNumbersPickersViewModel = new SerialNumbersPickersViewModel(IsPosted, DocNumber, row, documentNumber, locationCode, asssignquantity,
                                _serialTypeData.Min, _serialTypeData.Max, _serialTypeData.Format, _serialTypeData.IsMethod, _serialTypeData.Type, _serialTypeData.IsExpiryDate,
                                _serialTypeData.ExpiryDateAuth, TranTypeSerialNumbers.Sales, string.Empty, _serialTypeData.InvSerialType, _serialTypeData.DimProCode, isDimension,
                                SalesEntities.ElementAt(row).StockQty < 0, false, false, _transactionType == ARSalesType.RMA, SalesEntities.ElementAt(row).BinId.ToString(), false, true,
                                false, _listInvBinEXtList, false, false, _transactionType == ARSalesType.Sales, IsAdjustingInv, _serialTypeData.IsAutoCreateLotNumber,
                                EnumHelper.GetDescriptionAttribute(_transactionType), _serialTypeData.LotNumberStartsFrom, IsCreditNoteFromInvoice, nextLotNumber, DocumentDate, daysExpire);

                        }
                        else
                            _serialNumbersPickersViewModel = new SerialNumbersPickersViewModel(IsPosted, DocNumber, row, documentNumber, locationCode, asssignquantity,
                                 _serialTypeData.Min, _serialTypeData.Max, _serialTypeData.Format, _serialTypeData.IsMethod, _serialTypeData.Type, _serialTypeData.IsExpiryDate,
                                _serialTypeData.ExpiryDateAuth, TranTypeSerialNumbers.Sales, string.Empty, _serialTypeData.InvSerialType, _serialTypeData.DimProCode, isDimension,
                                SalesEntities.ElementAt(row).StockQty < 0, false, false, (_transactionType == ARSalesType.RMA || _transactionType == ARSalesType.PrePaymentSales), null, false, true,
                                false, _listInvBinEXtList, false, false, _transactionType == ARSalesType.Sales, IsAdjustingInv, _serialTypeData.IsAutoCreateLotNumber,
                               EnumHelper.GetDescriptionAttribute(_transactionType), _serialTypeData.LotNumberStartsFrom, IsCreditNoteFromInvoice, nextLotNumber, DocumentDate, daysExpire);

                        // Because && binds tighter than ||, this reads as (POSReturn and
                        // Unassigned) or a negative StockQty. Any line with negative stock
                        // therefore opens with the credit button selected, whatever the
                        // transaction type.
                        if (_transactionType == ARSalesType.POSReturn && serialOrLotstatus == "Unassigned" || SalesEntities.ElementAt(row).StockQty < 0)
                            _serialNumbersPickersViewModel.isCreditBtnSelected = true;
                        else
                            _serialNumbersPickersViewModel.isCreditBtnSelected = _isCreditBtnSelected;

                        // Applies only when converting and the line already carries a positive
                        // LineNumber. Lines without one keep the picker's default.
                        if (IsConvertingDA && SalesEntities.ElementAt(row).LineNumber > 0) // Unique condition for converted from DA in SOI 
                            _serialNumbersPickersViewModel.IsConvertingDA = true;

                        // No saved UserData means nothing is assigned yet, so the picker gets
                        // blank rows and the whole quantity is reported as unassigned.
                        if (SalesEntities.ElementAt(row).UserData == null) // Unassigned serial/lot Qty
                        {
                            _serialNumbersPickersViewModel.unassigned = asssignquantity;
                            // Lot items get one row per bin rather than one per unit, because a
                            // single lot row can carry any quantity.
                            if (_serialTypeData.Type == (int)SerialNumberType.Lot)
                            {
                                // A BinId whose string form has no comma is a single bin taken
                                // straight from the line. A comma means several bins, which are
                                // then read from _listInvBinEXtList. When BinId is null no rows
                                // are added here, so the initialisation loop below has nothing to
                                // visit.
                                if (SalesEntities.ElementAt(row).BinId != null)
                                {
                                    // from sales line populated with just locations code

                                    if (!SalesEntities.ElementAt(row).BinId.ToString().Contains(","))
                                    {
                                        // The single-bin row gets only its bin here; location,
                                        // unit, expiry and the other fields are filled in by the
                                        // loop that follows.
                                        SerialNumberEntity errorsn = new SerialNumberEntity();
                                        errorsn.Bin = SalesEntities.ElementAt(row).BinLocation;
                                        errorsn.BinId = SalesEntities.ElementAt(row).BinId;
                                        SerialNumbersEntities.Add(errorsn);
                                    }
                                    else
                                    {
                                        // from menu get locations code
                                        for (int j = 0; j <= _listInvBinEXtList.Count - 1; j++)
                                        {
                                            // Both branches add one row per bin-extension entry,
                                            // so three entries yield three lot rows, in list
                                            // order.
                                            if (j == 0)
                                            {
                                                SerialNumberEntity sn = new SerialNumberEntity();
                                                sn.Bin = _listInvBinEXtList[j].BinCode;
                                                sn.BinId = _listInvBinEXtList[j].BinId;
                                                SerialNumbersEntities.Add(sn);
                                            }
                                            else
                                            {
                                                SerialNumberEntity sn = new SerialNumberEntity();
                                                sn.Bin = _listInvBinEXtList[j].BinCode;
                                                sn.BinId = _listInvBinEXtList[j].BinId;
                                                SerialNumbersEntities.Add(sn);
                                            }
                                        }
                                    }
                                }


                                // Gives every bin row the same starting values: an empty lot
                                // number, quantity 0, and the line's location and unit. The
                                // quantity is left for the user to enter in the picker.
                                foreach (SerialNumberEntity sn in SerialNumbersEntities)
                                {
                                    sn.Location = SalesEntities.ElementAt(row).Location;
                                    sn.SerialNumber = string.Empty;
                                    sn.Quantity = 0;
                                    sn.Unit = SalesEntities.ElementAt(row).Unit;
                                    // With expiry tracking on, the default expiry comes from
                                    // GetDefaultExpiryDate using the document date and daysExpire.
                                    // Otherwise the current time is only a placeholder.
                                    sn.ExpiryDate = _serialTypeData.IsExpiryDate == true ? new InvLotNumber().GetDefaultExpiryDate(DocumentDate, daysExpire) : DateTime.Now;
                                    sn.OldSerialLotType = 0;
                                    sn.OldQuantity = 0;
                                    sn.OldExpiryDate = DateTime.Now;
                                    sn.SerialLotType = (int)_serialTypeData.Type;
                                    // LineNumber holds the grid index of this line, not the sales
                                    // line's own LineNumber property.
                                    sn.LineNumber = row;
                                    bool getIsNegative;
                                    // A negative sales quantity marks an incoming lot, such as a
                                    // return, which is the only case where a lot number may be
                                    // generated.
                                    if (quantity < 0)
                                    {
                                        getIsNegative = true;
                                    }
                                    else
                                    {
                                        getIsNegative = false;
                                    }

                                    // A lot number is generated only when the quantity is
                                    // negative, auto-creation is enabled and the document is not a
                                    // credit note made from an invoice. In every other case the
                                    // lot number stays empty for the user to fill in.
                                    if (getIsNegative && _serialTypeData.IsAutoCreateLotNumber && !IsCreditNoteFromInvoice) // if transaction is on POS and is AutoCreateLotNumber
                                    {
                                        List<string> serialLots = new List<string>();
                                        serialLots = GetCreatedSerialNumbers(row); // Get all created Lots Number
                                        // The generator gets the format, the next lot number and
                                        // the lot numbers already created on other lines, so it
                                        // can take those into account when producing the new
                                        // value.
                                        sn.SerialNumber = new InvLotNumber().AutoCreateLotNumber(_serialTypeData.Format, nextLotNumber, serialLots);
                                        // Stored on the shared settings object, so after the loop
                                        // it holds the number generated for the last bin row.
                                        _serialTypeData.SerialNumber = sn.SerialNumber;
                                    }

                                }
                            }
                            else
                            {
                                // The row count depends on the item. Dimension items in Sales or
                                // POS entry get one row per bin-extension entry, and other
                                // dimension items get exactly 1. Serial items get one row per
                                // unit; with a fractional quantity such as 2.5, the loop runs for
                                // i = 0, 1 and 2 and makes 3 rows.
                                decimal rows = 0;
                                if (isDimension)
                                {
                                    if (_transactionType == ARSalesType.Sales || _transactionType == ARSalesType.POSEntry)
                                        rows = _listInvBinEXtList.Count;
                                    else
                                        rows = 1;
                                }
                                else
                                    rows = asssignquantity;
                                for (int i = 0; i < rows; i++)
                                {
                                    SerialNumberEntity sn = new SerialNumberEntity();
                                    sn.Location = SalesEntities.ElementAt(row).Location;
                                    sn.Bin = string.Empty;
                                    sn.BinId = 0;
                                    // Only a single-bin line presets the bin on every row.
                                    // Multi-bin lines keep empty bins here, which the distribution
                                    // loop below then fills.
                                    if (SalesEntities.ElementAt(row).BinId != null)
                                        if (!SalesEntities.ElementAt(row).BinId.ToString().Contains(","))
                                        {
                                            sn.Bin = SalesEntities.ElementAt(row).BinLocation;
                                            sn.BinId = SalesEntities.ElementAt(row).BinId;
                                        }

                                    sn.SerialNumber = string.Empty;
                                    // Each serial row stands for exactly one unit. Dimension rows
                                    // start at 0 so the user can enter the measured quantity.
                                    sn.Quantity = isDimension ? 0 : 1;
                                    sn.Unit = SalesEntities.ElementAt(row).Unit;
                                    sn.ExpiryDate = DateTime.Now;
                                    sn.OldSerialLotType = 0;
                                    sn.OldQuantity = 0;
                                    sn.OldExpiryDate = DateTime.Now;
                                    sn.SerialLotType = (int)_serialTypeData.Type;
                                    sn.LineNumber = row;
                                    SerialNumbersEntities.Add(sn);

                                }

                                // nRowIndex counts how many rows earlier bins have already
                                // claimed. It lets each bin continue filling rows from where the
                                // previous one stopped.
                                decimal nRowIndex = 0;
                                // Spreads bins across the blank rows. For dimension items, row j
                                // simply gets bin j. For serial items, each bin takes the next
                                // IssueQty rows: with bin A issuing 2 and bin B issuing 3, rows
                                // 0-1 get A and rows 2-4 get B. The total IssueQty, or the number
                                // of bin entries for dimension items, must not exceed the rows
                                // created above. Otherwise indexing fails and the error dialog is
                                // shown.
                                for (int j = 0; j < _listInvBinEXtList.Count; j++)
                                {
                                    if (isDimension)
                                    {
                                        SerialNumbersEntities[j].Bin = _listInvBinEXtList[j].BinCode;
                                        SerialNumbersEntities[j].BinId = _listInvBinEXtList[j].BinId;
                                    }
                                    else
                                    if (j == 0)
                                    {
                                        for (int i = 1; i <= _listInvBinEXtList[j].IssueQty; i++)
                                        {
                                            SerialNumbersEntities[i - 1].Bin = _listInvBinEXtList[j].BinCode;
                                            SerialNumbersEntities[i - 1].BinId = _listInvBinEXtList[j].BinId;
                                        }

                                        nRowIndex = nRowIndex + _listInvBinEXtList[j].IssueQty;
                                    }
                                    else
                                    {
                                        // Starts one past the rows already claimed. With nRowIndex
                                        // 2 and IssueQty 3, i runs from 3 to 5 and fills rows 2, 3
                                        // and 4.
                                        for (int i = Convert.ToInt32(nRowIndex) + 1; i <= _listInvBinEXtList[j].IssueQty + nRowIndex; i++)
                                        {
                                            SerialNumbersEntities[i - 1].Bin = _listInvBinEXtList[j].BinCode;
                                            SerialNumbersEntities[i - 1].BinId = _listInvBinEXtList[j].BinId;
                                        }

                                        nRowIndex = nRowIndex + _listInvBinEXtList[j].IssueQty;
                                    }
                                }
                            }
                        }
                        else // from user data previousely save
                        {
                            // A separate copy of the saved entries. SerialNumbersEntities is built
                            // fresh, while this copy is read to show or carry over what was
                            // assigned before.
                            ObservableCollection<SerialNumberEntity> serialNumberEntities = new ObservableCollection<SerialNumberEntity>(SalesEntities.ElementAt(row).UserData);
                            // In credit mode, or a POS return still marked Unassigned, the saved
                            // numbers are shown as a list for reference and fresh blank rows are
                            // offered for new entry. They are not reloaded as editable rows.
                            if (_isCreditBtnSelected || (_transactionType == ARSalesType.POSReturn && serialOrLotstatus == "Unassigned"))
                            {
                                _serialNumbersPickersViewModel.unassigned = asssignquantity;
                                // Lot items get one blank lot row. It takes the line's bin only
                                // when the line has a single bin, and uses the same expiry default
                                // and auto-create rule as the unassigned path above.
                                if (_serialTypeData.Type == (int)SerialNumberType.Lot)
                                {
                                    SerialNumberEntity sn = new SerialNumberEntity();
                                    sn.Location = SalesEntities.ElementAt(row).Location;
                                    sn.SerialNumber = string.Empty;
                                    sn.Bin = string.Empty;
                                    sn.BinId = 0;
                                    if (SalesEntities.ElementAt(row).BinId != null)
                                        if (!SalesEntities.ElementAt(row).BinId.ToString().Contains(","))
                                        {
                                            sn.Bin = SalesEntities.ElementAt(row).BinLocation;
                                            sn.BinId = SalesEntities.ElementAt(row).BinId;
                                        }
                                    sn.Quantity = 0;
                                    sn.Unit = SalesEntities.ElementAt(row).Unit;
                                    sn.ExpiryDate = _serialTypeData.IsExpiryDate == true ? new InvLotNumber().GetDefaultExpiryDate(DocumentDate, daysExpire) : DateTime.Now;
                                    sn.OldSerialLotType = 0;
                                    sn.OldQuantity = 0;
                                    sn.OldExpiryDate = DateTime.Now;
                                    sn.SerialLotType = (int)_serialTypeData.Type;
                                    sn.LineNumber = row;

                                    bool getIsNegative;
                                    if (quantity < 0)
                                    {
                                        getIsNegative = true;

                                    }
                                    else
                                    {
                                        getIsNegative = false;
                                    }

                                    if (getIsNegative && _serialTypeData.IsAutoCreateLotNumber && !IsCreditNoteFromInvoice) // if transaction is on POS and is AutoCreateLotNumber
                                    {
                                        List<string> serialLots = new List<string>();

                                        serialLots = GetCreatedSerialNumbers(row); // Get all created Lots Number
                                        sn.SerialNumber = new InvLotNumber().AutoCreateLotNumber(_serialTypeData.Format, nextLotNumber, serialLots);
                                        _serialTypeData.SerialNumber = sn.SerialNumber;
                                    }

                                    SerialNumbersEntities.Add(sn);
                                }
                                else
                                {
                                    // The loop runs rows - 1 times, so dimension items get one
                                    // blank row (2 - 1). Serial items get asssignquantity blank
                                    // rows: a quantity of 4 gives rows = 5 and 4 rows, each with
                                    // Quantity 1.
                                    decimal rows;
                                    if (isDimension)
                                    {
                                        rows = 2;
                                    }
                                    else
                                        rows = asssignquantity + 1;

                                    for (int i = 0; i < rows - 1; i++)
                                    {
                                        SerialNumberEntity sn = new SerialNumberEntity();
                                        sn.Location = SalesEntities.ElementAt(row).Location;
                                        sn.SerialNumber = string.Empty;
                                        sn.Bin = string.Empty;
                                        sn.BinId = 0;
                                        if (SalesEntities.ElementAt(row).BinId != null)
                                            if (!SalesEntities.ElementAt(row).BinId.ToString().Contains(","))
                                            {
                                                sn.Bin = SalesEntities.ElementAt(row).BinLocation;
                                                sn.BinId = SalesEntities.ElementAt(row).BinId;
                                            }
                                        sn.SerialNumber = string.Empty;
                                        sn.Quantity = isDimension == true ? 0 : 1;
                                        sn.Unit = SalesEntities.ElementAt(row).Unit;
                                        sn.ExpiryDate = DateTime.Now;
                                        sn.OldSerialLotType = 0;
                                        sn.OldQuantity = 0;
                                        sn.OldExpiryDate = DateTime.Now;
                                        sn.SerialLotType = (int)_serialTypeData.Type;
                                        sn.LineNumber = row;
                                        SerialNumbersEntities.Add(sn);
                                    }
                                }
                                // The picker's reference list is cleared first, so only this
                                // line's saved entries are shown.
                                _serialNumbersPickersViewModel.SerialNumbersList.Clear();
                                foreach (SerialNumberEntity d in serialNumberEntities)
                                {
                                    SerialNumbersListEntity entry = new SerialNumbersListEntity();
                                    // An entry with an empty SerialNumber shows its Old values
                                    // instead. Number, quantity and expiry date all switch
                                    // together, so they always come from the same source.
                                    entry.SerialLotNumber = d.SerialNumber.Length == 0 ? d.OldSerialNumber : d.SerialNumber;
                                    entry.Quantity = d.SerialNumber.Length == 0 ? d.OldQuantity : d.Quantity;
                                    entry.ExpiryDate = d.SerialNumber.Length == 0 ? d.OldExpiryDate : d.ExpiryDate;
                                    entry.Dimensions = string.Empty;
                                    entry.Bin = d.Bin;
                                    entry.BinID = Convert.ToInt64(d.BinId);
                                    _serialNumbersPickersViewModel.SerialNumbersList.Add(entry);

                                }
                            }
                            else
                            {
                                // Normal reload path: each saved entry becomes an editable row,
                                // and its current values are copied into the Old fields, giving
                                // the picker a baseline to compare edits against.
                                decimal currentQty = 0;
                                _serialNumbersPickersViewModel.unassigned = asssignquantity;
                                for (int i = 0; i < serialNumberEntities.Count; i++)
                                {
                                    // Running total of saved quantities. It is compared with the
                                    // required quantity afterwards to decide whether blank rows
                                    // are needed.
                                    currentQty = currentQty + serialNumberEntities[i].Quantity;
                                    SerialNumbersEntities.Add(new SerialNumberEntity()
                                    {
                                        Location = SalesEntities.ElementAt(row).Location,
                                        BinId = serialNumberEntities[i].BinId,
                                        Bin = serialNumberEntities[i].Bin,
                                        SerialNumber = serialNumberEntities[i].SerialNumber,
                                        Quantity = serialNumberEntities[i].Quantity,
                                        Unit = serialNumberEntities[i].Unit,
                                        ExpiryDate = _serialTypeData.IsExpiryDate ? serialNumberEntities[i].ExpiryDate : DateTime.Now,
                                        OldSerialNumber = serialNumberEntities[i].SerialNumber,
                                        OldQuantity = serialNumberEntities[i].Quantity,
                                        OldExpiryDate = serialNumberEntities[i].ExpiryDate,
                                        SerialLotType = serialNumberEntities[i].SerialLotType,
                                        LineNumber = serialNumberEntities[i].LineNumber,
                                        Dimension = serialNumberEntities[i].IsDimensionExists ? serialNumberEntities[i].Dimension : string.Empty,
                                        LastDoc = !string.IsNullOrEmpty(serialNumberEntities[i].LastDoc) ? serialNumberEntities[i].LastDoc : null,
                                        LastStatus = !string.IsNullOrEmpty(serialNumberEntities[i].LastDoc) ? serialNumberEntities[i].LastStatus : 0,

                                    });
                                }

                                // Blank rows are added only for non-dimension items that are
                                // short. For example, asssignquantity 5 with saved quantities
                                // summing to 3 leaves 2 units to assign.
                                if (asssignquantity > currentQty && !isDimension) // Unassigned qty
                                {
                                    // A lot shortfall needs only one blank row, because the user
                                    // can enter the whole missing quantity on it.
                                    if (_serialTypeData.Type == (int)SerialNumberType.Lot)
                                    {
                                        SerialNumbersEntities.Add(new SerialNumberEntity()
                                        {
                                            Location = SalesEntities.ElementAt(row).Location,
                                            SerialNumber = string.Empty,
                                            Quantity = 0,
                                            Bin = SalesEntities.ElementAt(row).BinId != null ? (!SalesEntities.ElementAt(row).BinId.ToString().Contains(",") ? SalesEntities[row].BinLocation : string.Empty) : string.Empty,
                                            BinId = SalesEntities.ElementAt(row).BinId != null ? (!SalesEntities.ElementAt(row).BinId.ToString().Contains(",") ? SalesEntities[row].BinId : 0) : 0,
                                            Unit = SalesEntities.ElementAt(row).Unit,
                                            ExpiryDate = DateTime.Now,
                                            OldSerialNumber = string.Empty,
                                            OldQuantity = 0,
                                            OldExpiryDate = DateTime.Now,
                                            SerialLotType = (int)_serialTypeData.Type,
                                            LineNumber = row
                                        });
                                    }
                                    else
                                    {
                                        // For serial items the number of blank rows is the
                                        // required quantity minus the count of saved entries, so 5
                                        // required with 3 saved entries gives 2 rows of Quantity
                                        // 1.
                                        for (int i = 0; i < (asssignquantity - serialNumberEntities.Count); i++)
                                        {
                                            SerialNumbersEntities.Add(new SerialNumberEntity()
                                            {
                                                Location = SalesEntities.ElementAt(row).Location,
                                                SerialNumber = string.Empty,
                                                Bin = SalesEntities.ElementAt(row).BinId != null ? (!SalesEntities.ElementAt(row).BinId.ToString().Contains(",") ? SalesEntities[row].BinLocation : string.Empty) : string.Empty,
                                                BinId = SalesEntities.ElementAt(row).BinId != null ? (!SalesEntities.ElementAt(row).BinId.ToString().Contains(",") ? SalesEntities[row].BinId : 0) : 0,
                                                Quantity = isDimension ? 0 : 1,
                                                Unit = SalesEntities.ElementAt(row).Unit,
                                                ExpiryDate = DateTime.Now,
                                                OldSerialNumber = string.Empty,
                                                OldQuantity = 0,
                                                OldExpiryDate = DateTime.Now,
                                                SerialLotType = (int)_serialTypeData.Type,
                                                LineNumber = row
                                            });
                                        }
                                    }
                                }
                            }

                        }

                        // The picker gets the same collection instance, so rows it adds or edits
                        // are visible through SerialNumbersEntities afterwards.
                        _serialNumbersPickersViewModel.SerialNumbersItemEntities = SerialNumbersEntities;


                        // OPEN SERIAL/LOT VIEW
                        if (EventOpenSerialNumbers(_serialNumbersPickersViewModel))
                        {
                            // A true result from the delegate means the user confirmed. Applying
                            // the picked numbers to the line is left to AfterPickingSerialNumber.
                            AfterPickingSerialNumber(row, asssignquantity, isDimension);
                        }
                        else
                        {
                            // Cancel path: the line is not changed to match the picker. Instead
                            // its quantity is brought in line with whatever was already assigned
                            // before this session.
                            decimal assignedquantity = 0.0M;
                            _isSNLotCancelled = true;
                            var assignedserialnumbers = SalesEntities.ElementAt(row).UserData;

                            // With nothing saved there is nothing to match, so the line keeps its
                            // quantity and only _isSNLotCancelled records the cancel.
                            if (assignedserialnumbers == null)
                                return;
                            else
                            {
                                // Non-stock finished products and dimension items measure
                                // assignment by summed quantity. Other items count entries, one
                                // unit per serial number.
                                if (SalesEntities.ElementAt(row).Type == (int)InvoiceType.NonStockFinishedProduct)
                                    assignedquantity = (decimal)assignedserialnumbers.Sum(s => s.Quantity);
                                else if (isDimension)
                                    assignedquantity = (decimal)assignedserialnumbers.Sum(s => s.Quantity);
                                else
                                    assignedquantity = assignedserialnumbers.Count;

                                // Qty is rewritten only when the assigned amount differs from the
                                // required amount. The assigned amount is divided by SellFromStock
                                // and rounded to 4 decimals: 3 serials with SellFromStock 2 give
                                // Qty 1.5, or -1.5 when StockQty is negative. A SellFromStock of 0
                                // throws on division, and the catch block then shows the error.
                                if (asssignquantity != assignedquantity)
                                {
                                    if (SalesEntities.ElementAt(row).StockQty < 0)
                                    {
                                        SalesEntities.ElementAt(row).Qty = Math.Round(assignedquantity / SalesEntities.ElementAt(row).SellFromStock, 4) * -1;
                                    }
                                    else
                                        SalesEntities.ElementAt(row).Qty = Math.Round(assignedquantity / SalesEntities.ElementAt(row).SellFromStock, 4);
                                    // Re-runs the grid's Qty edit handling for this row, so any
                                    // values that depend on Qty are worked out again from the new
                                    // amount.
                                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), row);
                                }

                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Shows the error and swallows it. The returned Task then completes normally, so
                // callers cannot tell from it that the refresh failed.
                ErrorDialog.ShowDialog(ex);
            }
        }
    }
}
