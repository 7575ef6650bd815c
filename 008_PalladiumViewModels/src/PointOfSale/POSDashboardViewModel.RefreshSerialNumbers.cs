/*
 * Prepares and opens the serial or lot picker for one sales grid row, then reconciles the row with
 * what the user picked or kept. It loads the product's serial settings through _posDashboardDB and
 * collects the serials already assigned on other rows. It works out the unassigned quantity from
 * the row's StockQty, builds a SerialNumbersPickersViewModel, and fills SerialNumbersEntities with
 * blank entries on a first visit, with blanks plus a list of earlier picks on a credit, or with
 * the row's existing UserData plus blanks for any shortfall. EventOpenSerialNumbers shows the
 * picker: a true result goes on to AfterPickingSerialNumber, while false marks the pick as
 * cancelled and may rescale the row Qty to the serials it still holds. The shared fields
 * _serialTypeData, _serialNumbersPickersViewModel and SerialNumbersEntities are overwritten on
 * each call, so they describe only the last row refreshed.
 */
using System;
using System.Threading.Tasks;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.Common.Enums;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {
        #region Public Methods
        #region Refresh Serial Numbers
        /// <summary>
        /// Row is a zero-based position in SalesEntities, read through ElementAt; a position past
        /// the end throws, and the catch at the bottom reports it. The picker opens only when the
        /// product is serial or lot tracked and EventOpenSerialNumbers has a handler; otherwise the
        /// call only reloads _serialTypeData and, for tracked products, resets SerialNumList and
        /// SerialNumbersEntities.
        /// </summary>
        public async Task RefreshSerialNumbers(int row)
        {
            try
            {
                List<SerialNumberEntity> userData;

                // Product code, signed quantity and dimension flag are read once here. Qty keeps
                // its sign and later decides whether a lot number is auto-created, while the
                // unassigned count below comes from StockQty instead.
                var ProCode = SalesEntities.ElementAt(row).Number;
                var qty = SalesEntities.ElementAt(row).Qty;
                bool IsDimension = SalesEntities.ElementAt(row).IsSerialDimension;
                int nextLotNumber = 0;
                int expiryDate = 0;

                // The product's settings come back as one object held in the shared
                // _serialTypeData field; later steps read its type, format, limits and expiry from
                // it and may write SerialNumber into it.
                _serialTypeData = await _posDashboardDB.GetInvSerialTypeData(ProCode, qty, IsDimension);
                expiryDate = _serialTypeData.DaysExpire;
                // A stored NextLotNumber of 0 is treated as 1, so lot numbering starts at 1 when
                // none has been issued; for example 0 gives 1, and 17 stays 17.
                nextLotNumber = _serialTypeData.NextLotNumber == 0 ? 1 : _serialTypeData.NextLotNumber;

                // Untracked products skip everything below, so the row is left as it is.
                if (_serialTypeData.IsInvSerialType)
                {
                    // Rebuilt on every call; for lot-tracked products it stays empty and is still
                    // handed to the picker.
                    SerialNumList = new List<KeyValuePair<string, string>>();

                    // Only serial tracking gathers the serials assigned on other rows, pairing
                    // each serial number with the product number of the row that holds it.
                    if (_serialTypeData.Type == (byte)PalladiumEnums.SerialLotType.Serial)
                    {

                        foreach (var item in SalesEntities)
                        {
                            // IndexOf gives the item's position so the row being refreshed is left
                            // out; other rows count only when their SerialOrLot text equals the
                            // Assigned description and their UserData is not null.
                            if (SalesEntities.IndexOf(item) != row && item.SerialOrLot == PalladiumEnums.SpecialAssignation.Assigned.GetDescriptionAttribute())
                            {
                                userData = SalesEntities.ElementAt(SalesEntities.IndexOf(item)).UserData;
                                if (userData != null)
                                {
                                    foreach (SerialNumberEntity details in userData)
                                    {
                                        SerialNumList.Add(new KeyValuePair<string, string>
                                            (details.SerialNumber, SalesEntities.ElementAt(SalesEntities.IndexOf(item)).Number));
                                    }
                                }
                            }
                        }
                    }

                    // Unassigned is the absolute StockQty, so -3 becomes 3. For dimension rows it
                    // stays 0 until the row already has UserData, so a first visit to a dimension
                    // row hands the picker a quantity of 0.
                    decimal unassigned = 0;
                    if (IsDimension)
                    {
                        if (SalesEntities.ElementAt(row).UserData != null)
                        {
                            unassigned = SalesEntities.ElementAt(row).StockQty < 0 ? SalesEntities.ElementAt(row).StockQty * -1 : SalesEntities.ElementAt(row).StockQty;
                        }
                    }
                    else
                    {
                        unassigned = SalesEntities.ElementAt(row).StockQty < 0 ? SalesEntities.ElementAt(row).StockQty * -1 : SalesEntities.ElementAt(row).StockQty;
                    }
                    // A fresh collection replaces the previous row's entries before the branches
                    // below fill it.
                    SerialNumbersEntities = new ObservableCollection<SerialNumberEntity>();

                    // With no subscriber there is no way to show the picker, so SerialNumList and
                    // the empty collection built above are left unused.
                    if (EventOpenSerialNumbers != null)
                    {
                        var proCode = SalesEntities.ElementAt(row).Number;
                        var location = SalesEntities.ElementAt(row).Location;
                        var SerialLotType = SalesEntities.ElementAt(row).SerialOrLot;
                        var IsDimensionExists = SalesEntities.ElementAt(row).IsSerialDimension;

                        // Bin split records for this row only, matched by RowId; they drive the
                        // multi-bin layout further down.
                        var ListInvBinExt = _listInvBinExtRowId.Where(x => x.RowId == row).ToList();
                        // A local copy, so the credit flag can be switched on here without
                        // changing the _isCreditBtnSelected field, which the UserData branch below
                        // still reads.
                        var isCreditBtnSelected = _isCreditBtnSelected;


                        // The picker treats the row as a credit when an invoice has a negative
                        // grand total and the row is still unassigned, or when the row's StockQty
                        // is negative.
                        if ((IsInvoiceChecked && GrandTotal < 0 && SerialLotType == PalladiumEnums.SpecialAssignation.Unassigned.GetDescriptionAttribute())
                            || SalesEntities.ElementAt(row).StockQty < 0)
                        {
                            isCreditBtnSelected = true;
                        }

                        // The two constructor calls differ only in the sales-order flag and the
                        // bin argument: invoices pass IsOrderChecked and the row's BinId as text,
                        // other documents pass IsOrderChecked or IsLBChecked and a null bin.
                        if (IsInvoiceChecked)
                        {
                            // Posted, DocNumber, DocumentDate and the document flags come from
                            // this view model's state; nextLotNumber and expiryDate are the values
                            // prepared at the top, and the arguments are positional, so their
                            // order must match the constructor.
                            _serialNumbersPickersViewModel = new SerialNumbersPickersViewModel(Posted, DocNumber //Doc No
                                , row //Row number
                                , proCode //Pro Code
                                , location //Facility Code
                                , unassigned //Quantity
                                , _serialTypeData.Min //Min
                                , _serialTypeData.Max //Max
                                , _serialTypeData.Format //Format
                                , _serialTypeData.IsMethod //IsMethod
                                , _serialTypeData.Type //Type
                                , _serialTypeData.IsExpiryDate //IsExpiry
                                , _serialTypeData.ExpiryDateAuth // ExpiryDateAuth
                                , TranTypeSerialNumbers.Sales // TranTypeIsSerial from Serial Number
                                , string.Empty
                                , _serialTypeData.InvSerialType
                                , _serialTypeData.DimProCode
                                , IsDimensionExists //isDimension
                                , SalesEntities.ElementAt(row).StockQty < 0 //isNegative
                                , false // IsProforma
                                , false // IsDocdateZero
                                , IsOrderChecked //isSalesOreder
                                , SalesEntities.ElementAt(row).BinId.ToString() // if multiple bins use comma seperated values
                                , false // Is Purchase Order
                                , false // Is Sales Delivery
                                , false // Is Packaging
                                , ListInvBinExt
                                , isCreditBtnSelected // isCreditNote
                                , true // IsSalesAndPurchase
                                , false // IsNoteList
                                , false // isLbSelected
                                , _serialTypeData.IsAutoCreateLotNumber
                                , EnumHelper.GetDescriptionAttribute(_transactionType)
                                , _serialTypeData.LotNumberStartsFrom // LotNoStatsFrom
                                , _isCreditNoteFromInvoice // isCreditNoteFromInvoice
                                , nextLotNumber // nextLotNumber
                                , DocumentDate
                                , expiryDate);
                        }
                        else
                        {
                            _serialNumbersPickersViewModel = new SerialNumbersPickersViewModel(Posted, DocNumber //Doc No
                                , row //Row number
                                , proCode //Pro Code
                                , location //Facility Code
                                , unassigned //Quantity
                                , _serialTypeData.Min //Min
                                , _serialTypeData.Max //Max
                                , _serialTypeData.Format //Format
                                , _serialTypeData.IsMethod //IsMethod
                                , _serialTypeData.Type //Type
                                , _serialTypeData.IsExpiryDate //IsExpiry
                                , _serialTypeData.ExpiryDateAuth // ExpiryDateAuth
                                , TranTypeSerialNumbers.Sales // TranTypeIsSerial from Serial Number
                                , string.Empty
                                , _serialTypeData.InvSerialType
                                , _serialTypeData.DimProCode
                                , IsDimensionExists //isDimension
                                , SalesEntities.ElementAt(row).StockQty < 0 //isNegative
                                , false // IsProforma
                                , false // IsDocdateZero
                                , (IsOrderChecked || IsLBChecked) //isSalesOreder
                                , null
                                , false // Is Purchase Order
                                , false // Is Sales Delivery
                                , false // Is Packaging
                                , ListInvBinExt
                                , isCreditBtnSelected // isCreditNote
                                , true // IsSalesAndPurchase
                                , false // IsNoteList
                                , false // isLbSelected
                                , _serialTypeData.IsAutoCreateLotNumber
                                , EnumHelper.GetDescriptionAttribute(_transactionType)
                                , _serialTypeData.LotNumberStartsFrom // LotNoStatsFrom
                                , _isCreditNoteFromInvoice // isCreditNoteFromInvoice
                                , nextLotNumber // nextLotNumber
                                , DocumentDate
                                , expiryDate);
                        }

                        // The serials held by other rows are set straight into the picker's field
                        // after construction and before it is shown.
                        _serialNumbersPickersViewModel._serialNumberList = SerialNumList;

                        // A row with no UserData has never had serials or lots chosen, so its
                        // entries are built from scratch as blanks.
                        if (SalesEntities.ElementAt(row).UserData == null)
                        {

                            // The picker is told how many units remain to be assigned before its
                            // entries are built.
                            _serialNumbersPickersViewModel.unassigned = unassigned;

                            // Lot tracking makes one blank entry per bin rather than one per unit,
                            // with Quantity left at 0.
                            if (_serialTypeData.Type == (byte)PalladiumEnums.SerialLotType.Lot)
                            {

                                // With a null BinId no entry is created, so the loop below has
                                // nothing to set up and the picker opens with an empty list.
                                if (SalesEntities.ElementAt(row).BinId != null)
                                {
                                    // A BinId whose text holds a comma stands for several bins; in
                                    // that case the entries come from ListInvBinExt instead of the
                                    // row's single BinLocation and BinId.
                                    if (!SalesEntities.ElementAt(row).BinId.ToString().Contains(","))
                                    {
                                        SerialNumberEntity initial = new SerialNumberEntity();
                                        initial.Bin = SalesEntities.ElementAt(row).BinLocation;
                                        initial.BinId = SalesEntities.ElementAt(row).BinId;

                                        SerialNumbersEntities.Add(initial);
                                    }
                                    else
                                    {
                                        // Both branches of the if build the same entry, so each
                                        // bin split record yields exactly one entry, in list
                                        // order.
                                        for (int i = 0; i <= ListInvBinExt.Count - 1; i++)
                                        {
                                            if (i == 0)
                                            {
                                                SerialNumberEntity callBackVal = new SerialNumberEntity();
                                                callBackVal.Bin = ListInvBinExt[i].BinCode;
                                                callBackVal.BinId = ListInvBinExt[i].BinId;

                                                SerialNumbersEntities.Add(callBackVal);
                                            }
                                            else
                                            {
                                                SerialNumberEntity callBackVal = new SerialNumberEntity();
                                                callBackVal.Bin = ListInvBinExt[i].BinCode;
                                                callBackVal.BinId = ListInvBinExt[i].BinId;

                                                SerialNumbersEntities.Add(callBackVal);
                                            }
                                        }
                                    }
                                }

                                // Defaults shared by every lot entry; when the product tracks
                                // expiry, the date comes from GetDefaultExpiryDate with the
                                // document date and DaysExpire, otherwise the current time is
                                // stored.
                                foreach (var SNitem in SerialNumbersEntities)
                                {
                                    SNitem.Location = SalesEntities.ElementAt(row).Location;
                                    SNitem.SerialNumber = string.Empty;
                                    SNitem.Quantity = 0;
                                    SNitem.Unit = SalesEntities.ElementAt(row).Unit;
                                    SNitem.ExpiryDate = _serialTypeData.IsExpiryDate ?
                                        new InvLotNumber().GetDefaultExpiryDate(DocumentDate, expiryDate) : DateTime.Now;
                                    SNitem.OldSerialLotType = 0;
                                    SNitem.OldQuantity = 0;
                                    SNitem.OldExpiryDate = DateTime.Now;
                                    SNitem.SerialLotType = (int)_serialTypeData.Type;
                                    SNitem.LineNumber = row;

                                    // Only a negative row Qty, as read at the start, allows
                                    // automatic lot creation; a zero or positive Qty leaves the
                                    // lot number blank.
                                    var isInStockOut = true;
                                    if (qty < 0)
                                    {
                                        isInStockOut = true;
                                    }
                                    else
                                    {
                                        isInStockOut = false;
                                    }

                                    if (isInStockOut && _serialTypeData.IsAutoCreateLotNumber)
                                    {
                                        List<string> lstCreatedSerialNo = new List<string>();
                                        // The lot numbers GetCreatedSerialNumbers returns for this
                                        // row go to AutoCreateLotNumber with the format and
                                        // nextLotNumber. The result is also written back to
                                        // _serialTypeData.SerialNumber, so with several bins the
                                        // last entry's number is the one kept there.
                                        lstCreatedSerialNo = GetCreatedSerialNumbers(row);

                                        SNitem.SerialNumber = new InvLotNumber().AutoCreateLotNumber(_serialTypeData.Format, nextLotNumber, lstCreatedSerialNo);

                                        _serialTypeData.SerialNumber = SNitem.SerialNumber;
                                    }
                                }

                            }
                            else // Type 0 Serial
                            {
                                // Serial tracking makes one entry per unit: plain products get
                                // unassigned entries, while dimension products get one per bin
                                // split on invoices and a single entry elsewhere. The loop
                                // compares an int with a decimal, so a fractional count rounds up;
                                // for example 2.5 gives entries 0, 1 and 2.
                                decimal cnt;
                                if (IsDimension)
                                {
                                    if (IsInvoiceChecked)
                                    {
                                        cnt = ListInvBinExt.Count;
                                    }
                                    else
                                    {
                                        cnt = 1;
                                    }
                                }
                                else
                                {
                                    cnt = unassigned;
                                }

                                for (int i = 0; i < cnt; i++)
                                {
                                    SerialNumberEntity callBackVal = new SerialNumberEntity();
                                    callBackVal.Location = SalesEntities.ElementAt(row).Location;
                                    callBackVal.Bin = string.Empty;
                                    callBackVal.BinId = 0;

                                    // Only a single bin, with no comma, is copied onto each entry;
                                    // multi-bin rows start with empty bins, which the pass over
                                    // ListInvBinExt below fills in.
                                    if (SalesEntities.ElementAt(row).BinId != null &&
                                                                        !SalesEntities.ElementAt(row).BinId.ToString().Contains(","))
                                    {
                                        callBackVal.Bin = SalesEntities.ElementAt(row).BinLocation;
                                        callBackVal.BinId = SalesEntities.ElementAt(row).BinId;
                                    }

                                    callBackVal.SerialNumber = string.Empty;
                                    // Plain serials count one unit each; dimension entries start
                                    // at 0.
                                    callBackVal.Quantity = IsDimension ? 0 : 1;
                                    callBackVal.Unit = SalesEntities.ElementAt(row).Unit;
                                    callBackVal.ExpiryDate = DateTime.Now;
                                    callBackVal.OldSerialLotType = 0;
                                    callBackVal.OldQuantity = 0;
                                    callBackVal.OldExpiryDate = DateTime.Now;
                                    callBackVal.SerialLotType = (int)_serialTypeData.Type;
                                    callBackVal.LineNumber = row;
                                    SerialNumbersEntities.Add(callBackVal);
                                }

                                // Spreads the bin split records across the entries by position.
                                // Dimension rows pair entry i with record i, while plain rows get
                                // consecutive blocks sized by IssueQty: IssueQty 2 then 3 puts
                                // entries 0-1 in the first bin and 2-4 in the second, with val
                                // holding the running total. There must be at least as many
                                // entries as records, or as the summed IssueQty; otherwise the
                                // index throws into the catch.
                                decimal val = 0;
                                for (var i = 0; i < ListInvBinExt.Count; i++)
                                {
                                    if (IsDimension)
                                    {
                                        SerialNumbersEntities[i].Bin = ListInvBinExt[i].BinCode;
                                        SerialNumbersEntities[i].BinId = ListInvBinExt[i].BinId;
                                    }
                                    else
                                    {
                                        // The first record starts at entry 0; the else branch does
                                        // the same from offset val, which is 0 at this point, so
                                        // both give the same range.
                                        if (i == 0)
                                        {
                                            for (int k = 1; k <= ListInvBinExt[i].IssueQty; k++)
                                            {
                                                SerialNumbersEntities[k - 1].Bin = ListInvBinExt[i].BinCode;
                                                SerialNumbersEntities[k - 1].BinId = ListInvBinExt[i].BinId;
                                            }
                                            val = val + ListInvBinExt[i].IssueQty;
                                        }
                                        else
                                        {
                                            // Convert.ToInt32 rounds val to the nearest integer,
                                            // so a fractional IssueQty moves where the next block
                                            // starts.
                                            for (int k = Convert.ToInt32(val) + 1; k <= ListInvBinExt[i].IssueQty + val; k++)
                                            {
                                                SerialNumbersEntities[k - 1].Bin = ListInvBinExt[i].BinCode;
                                                SerialNumbersEntities[k - 1].BinId = ListInvBinExt[i].BinId;
                                            }
                                            val = val + ListInvBinExt[i].IssueQty;
                                        }
                                    }
                                }
                            }
                        }
                        else
                        {
                            // The row already has picks; they are copied into a new collection, so
                            // the row's own list is not changed here, though the entries
                            // themselves are shared.
                            var serialItems = new ObservableCollection<SerialNumberEntity>();
                            serialItems = new ObservableCollection<SerialNumberEntity>(SalesEntities.ElementAt(row).UserData);

                            // This test reads the _isCreditBtnSelected field, not the local copy,
                            // so a negative StockQty alone does not choose this branch. Here the
                            // picker gets fresh blank entries and receives the earlier picks
                            // through SerialNumbersList.
                            if (_isCreditBtnSelected || (IsInvoiceChecked && GrandTotal < 0 && SerialLotType == PalladiumEnums.SpecialAssignation.Unassigned.GetDescriptionAttribute()))
                            {
                                _serialNumbersPickersViewModel.unassigned = unassigned;

                                // Lot tracking adds exactly one blank entry, using the row's bin
                                // only when there is a single bin, and may auto-create its lot
                                // number under the same negative-Qty rule as the first-visit path.
                                if (_serialTypeData.Type == (byte)PalladiumEnums.SerialLotType.Lot)
                                {
                                    SerialNumberEntity opeartor = new SerialNumberEntity();
                                    opeartor.Location = SalesEntities.ElementAt(row).Location;
                                    opeartor.SerialNumber = string.Empty;
                                    opeartor.Bin = string.Empty;
                                    opeartor.BinId = 0;

                                    if (SalesEntities.ElementAt(row).BinId != null &&
                                                                        !SalesEntities.ElementAt(row).BinId.ToString().Contains(","))
                                    {
                                        opeartor.Bin = SalesEntities.ElementAt(row).BinLocation;
                                        opeartor.BinId = SalesEntities.ElementAt(row).BinId;
                                    }

                                    opeartor.Quantity = 0;
                                    opeartor.Unit = SalesEntities.ElementAt(row).Unit;
                                    opeartor.ExpiryDate = _serialTypeData.IsExpiryDate ?
                                        new InvLotNumber().GetDefaultExpiryDate(DocumentDate, expiryDate) : DateTime.Now;
                                    opeartor.OldSerialLotType = 0;
                                    opeartor.OldQuantity = 0;
                                    opeartor.OldExpiryDate = DateTime.Now;
                                    opeartor.SerialLotType = (int)_serialTypeData.Type;
                                    opeartor.LineNumber = row;


                                    var isInStockOut = true;
                                    if (qty < 0)
                                    {
                                        isInStockOut = true;
                                    }
                                    else
                                    {
                                        isInStockOut = false;
                                    }

                                    if (isInStockOut && _serialTypeData.IsAutoCreateLotNumber)
                                    {
                                        List<string> lstCreatedSerialNo = new List<string>();
                                        lstCreatedSerialNo = GetCreatedSerialNumbers(row);

                                        opeartor.SerialNumber = new InvLotNumber().AutoCreateLotNumber(_serialTypeData.Format, nextLotNumber, lstCreatedSerialNo);
                                        _serialTypeData.SerialNumber = opeartor.SerialNumber;
                                    }

                                    SerialNumbersEntities.Add(opeartor);
                                }
                                else
                                {
                                    decimal cnt;

                                    // cnt is one more than the number of entries wanted, since the
                                    // loop stops at cnt - 1: dimension products get 1 entry and
                                    // plain serials get unassigned entries, so unassigned 4 gives
                                    // cnt 5 and four blanks.
                                    cnt = IsDimension ? 2 : unassigned + 1;
                                    for (int i = 0; i < cnt - 1; i++)
                                    {
                                        SerialNumberEntity callBackVal = new SerialNumberEntity();
                                        callBackVal.Location = SalesEntities.ElementAt(row).Location;
                                        callBackVal.SerialNumber = string.Empty;
                                        callBackVal.Bin = string.Empty;
                                        callBackVal.BinId = 0;

                                        if (SalesEntities.ElementAt(row).BinId != null &&
                                                                        !SalesEntities.ElementAt(row).BinId.ToString().Contains(","))
                                        {
                                            callBackVal.Bin = SalesEntities.ElementAt(row).BinLocation;
                                            callBackVal.BinId = SalesEntities.ElementAt(row).BinId;
                                        }

                                        callBackVal.SerialNumber = string.Empty;
                                        callBackVal.Quantity = IsDimension ? 0 : 1;
                                        callBackVal.Unit = SalesEntities.ElementAt(row).Unit;
                                        callBackVal.ExpiryDate = DateTime.Now;
                                        callBackVal.OldSerialLotType = 0;
                                        callBackVal.OldQuantity = 0;
                                        callBackVal.OldExpiryDate = DateTime.Now;
                                        callBackVal.SerialLotType = (int)_serialTypeData.Type;
                                        callBackVal.LineNumber = row;
                                        SerialNumbersEntities.Add(callBackVal);
                                    }
                                }

                                // The picker's reference list is cleared and refilled from the
                                // earlier picks, using the Old values for any pick whose
                                // SerialNumber is empty. SerialNumber must not be null here,
                                // because its Length is read.
                                _serialNumbersPickersViewModel.SerialNumbersList.Clear();
                                foreach (var SNitem in serialItems)
                                {
                                    SerialNumbersListEntity SerialNumbersList = new SerialNumbersListEntity();
                                    SerialNumbersList.SerialLotNumber = SNitem.SerialNumber.Length == 0 ? SNitem.OldSerialNumber : SNitem.SerialNumber;
                                    SerialNumbersList.Quantity = SNitem.SerialNumber.Length == 0 ? SNitem.OldQuantity : SNitem.Quantity;
                                    SerialNumbersList.ExpiryDate = SNitem.SerialNumber.Length == 0 ? SNitem.OldExpiryDate : SNitem.ExpiryDate;
                                    SerialNumbersList.Dimensions = string.Empty;
                                    SerialNumbersList.Bin = SNitem.Bin;
                                    SerialNumbersList.BinID = (long)SNitem.BinId;

                                    _serialNumbersPickersViewModel.SerialNumbersList.Add(SerialNumbersList);
                                }
                            }
                            else
                            {
                                // Normal re-open: each earlier pick is copied with its Old fields
                                // set to its current values, and rowTotalQty sums their quantities
                                // for the shortfall test below.
                                decimal rowTotalQty = 0;
                                _serialNumbersPickersViewModel.unassigned = unassigned;

                                for (int i = 0; i < serialItems.Count; i++)
                                {

                                    rowTotalQty = rowTotalQty + serialItems[i].Quantity;
                                    // Expiry is kept only for expiry-tracked products and
                                    // Dimension only when the item says one exists; LastDoc and
                                    // LastStatus are kept only when LastDoc is non-empty, and
                                    // otherwise become null and 0.
                                    SerialNumbersEntities.Add(
                                        new SerialNumberEntity
                                        {
                                            Location = SalesEntities.ElementAt(row).Location,
                                            BinId = serialItems[i].BinId,
                                            Bin = serialItems[i].Bin,
                                            SerialNumber = serialItems[i].SerialNumber,
                                            Quantity = serialItems[i].Quantity,
                                            Unit = serialItems[i].Unit,
                                            ExpiryDate = _serialTypeData.IsExpiryDate ? serialItems[i].ExpiryDate : DateTime.Now,
                                            OldSerialNumber = serialItems[i].SerialNumber,
                                            OldQuantity = serialItems[i].Quantity,
                                            OldExpiryDate = serialItems[i].ExpiryDate,
                                            SerialLotType = serialItems[i].SerialLotType,
                                            LineNumber = serialItems[i].LineNumber,
                                            Dimension = serialItems[i].IsDimensionExists ? serialItems[i].Dimension : string.Empty,
                                            LastDoc = !string.IsNullOrEmpty(serialItems[i].LastDoc) ? serialItems[i].LastDoc : null,
                                            LastStatus = !string.IsNullOrEmpty(serialItems[i].LastDoc) ? serialItems[i].LastStatus : 0
                                        }
                                        );
                                }

                                // When the earlier picks cover less than the unassigned quantity,
                                // blanks are added for the gap; dimension rows get none.
                                if (unassigned > rowTotalQty)
                                {
                                    if (!IsDimension)
                                    {
                                        // Lots get a single blank entry with Quantity 0, however
                                        // large the gap is.
                                        if (_serialTypeData.Type == (byte)PalladiumEnums.SerialLotType.Lot)
                                        {
                                            SerialNumbersEntities.Add(
                                                  new SerialNumberEntity
                                                  {
                                                      Location = SalesEntities.ElementAt(row).Location,
                                                      SerialNumber = string.Empty,
                                                      Quantity = 0,
                                                      Bin = SalesEntities.ElementAt(row).BinId != null &&
                                                                        !SalesEntities.ElementAt(row).BinId.ToString().Contains(",") ?
                                                                        SalesEntities[row].BinLocation : string.Empty,
                                                      BinId = SalesEntities.ElementAt(row).BinId != null &&
                                                    !SalesEntities.ElementAt(row).BinId.ToString().Contains(",") ?
                                                    SalesEntities[row].BinId : 0,
                                                      Unit = SalesEntities.ElementAt(row).Unit,
                                                      ExpiryDate = DateTime.Now,
                                                      OldSerialNumber = string.Empty,
                                                      OldQuantity = 0,
                                                      OldExpiryDate = DateTime.Now,
                                                      SerialLotType = (int)_serialTypeData.Type,
                                                      LineNumber = row
                                                  }
                                                  );
                                        }
                                        else
                                        {
                                            // Serials get one blank per missing unit, counted
                                            // against the number of picks rather than their summed
                                            // quantity; unassigned 5 with 3 picks adds 2 blanks.
                                            for (int i = 0; i < (unassigned - serialItems.Count); i++)
                                            {
                                                SerialNumbersEntities.Add(
                                                      new SerialNumberEntity
                                                      {
                                                          Location = SalesEntities.ElementAt(row).Location,
                                                          SerialNumber = string.Empty,
                                                          Bin = SalesEntities.ElementAt(row).BinId != null &&
                                                                        !SalesEntities.ElementAt(row).BinId.ToString().Contains(",") ?
                                                                        SalesEntities[row].BinLocation : string.Empty,
                                                          BinId = SalesEntities.ElementAt(row).BinId != null &&
                                                                        !SalesEntities.ElementAt(row).BinId.ToString().Contains(",") ?
                                                                        SalesEntities[row].BinId : 0,
                                                          Quantity = IsDimension ? 0 : 1,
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
                        }

                        // The collection built by whichever branch ran becomes the picker's entry
                        // list; it is the same instance as SerialNumbersEntities.
                        _serialNumbersPickersViewModel.SerialNumbersItemEntities = SerialNumbersEntities;

                        // The handler's bool result decides what follows: true passes the row, the
                        // unassigned quantity and the dimension flag to AfterPickingSerialNumber.
                        if (EventOpenSerialNumbers(_serialNumbersPickersViewModel))
                        {
                            AfterPickingSerialNumber(row, unassigned, IsDimension);
                        }
                        else
                        {
                            // Cancelled: _isSNLotCancelled is set and the row keeps its earlier
                            // picks; a row with no picks returns here with its Qty unchanged.
                            decimal totalQty = 0;
                            _isSNLotCancelled = true;
                            userData = SalesEntities.ElementAt(row).UserData;

                            if (userData == null)
                            {
                                return;
                            }

                            // The quantity the earlier picks still cover is the summed Quantity
                            // for lots and dimension serials, and the number of entries for plain
                            // serials, each of which stands for one unit.
                            if (_serialTypeData.Type == (byte)PalladiumEnums.SerialLotType.Lot)
                            {
                                totalQty = userData.Sum(s => s.Quantity);
                            }
                            else
                            {
                                if (IsDimension)
                                {
                                    totalQty = userData.Sum(s => s.Quantity);
                                }
                                else
                                {
                                    totalQty = userData.Count;
                                }
                            }

                            // If that differs from the unassigned quantity, the row Qty is
                            // recomputed as totalQty / SellFromStock rounded to 4 places and
                            // negated when StockQty is negative; 6 units with SellFromStock 12
                            // gives 0.5, or -0.5. A SellFromStock of 0 throws on the decimal
                            // division and ends in the catch.
                            if (unassigned != totalQty)
                            {
                                if (SalesEntities.ElementAt(row).StockQty < 0)
                                {
                                    SalesEntities.ElementAt(row).Qty = Math.Round(totalQty / SalesEntities.ElementAt(row).SellFromStock, 4) * -1;
                                }
                                else
                                {
                                    SalesEntities.ElementAt(row).Qty = Math.Round(totalQty / SalesEntities.ElementAt(row).SellFromStock, 4);
                                }
                                // GridAfterEdit is called for this row so the changed Qty goes on
                                // to the grid's after-edit step.
                                GridAfterEdit(4, row);
                            }
                        }
                    }
                }
            }
            catch (Exception Ex)
            {
                // Any exception from the data call, the row lookups or the picker setup is shown
                // in a dialog and not rethrown, so callers awaiting this task never see it fail.
                ErrorDialog.ShowDialog(Ex, true);
            }
        }
        #endregion
        #endregion
    }
}
