/*
 * Serial and lot entry for requisition rows, plus automatic issue of outstanding job quantities.
 * RefreshSerialNumbers looks up the row's part serial settings and gathers serials already
 * assigned on other rows. It then seeds SerialNumbersEntities with blank lines and opens a picker
 * through EventOpenSerialNumbers. When the picker returns true, AfterPickingSerialNumber turns the
 * picked lines into the row's UserData, marks the row "Assigned" and writes a changed total back
 * through GridAfterEdit. AutoIssueClick sets PostQty on each non-return row to its outstanding job
 * quantity, loads bins and reruns GridAfterEdit. These methods share SerialNumbersEntities,
 * _serialNumbersPickersViewModel, _serialNumbers and _serialNumber, so the picker must finish
 * before AfterPickingSerialNumber reads the collection.
 */
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.CustomControls;
using System;
using System.Linq;
using System.Threading.Tasks;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using Palladium.Common.Enums;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels
{
    public partial class InventoryRequisitionViewModel : BaseViewModel
    {
        /// <summary>
        /// Opens the serial picker for one grid row, where row is a zero-based index into
        /// InventoryRequisitionEntities. It does nothing visible when the part has no serial type
        /// or no picker handler is attached.
        /// </summary>
        public async Task RefreshSerialNumbers(int row)
        {
            try
            {
                string partNumber = InventoryRequisitionEntities.ElementAt(row).PartNumber;
                decimal quantity = 1m;
                // A positive ReturnQty marks the row as a return, so that quantity wins; otherwise
                // PostQty is used. For example, ReturnQty 2 and PostQty 5 gives 2, while ReturnQty
                // 0 and PostQty 5 gives 5.
                quantity = InventoryRequisitionEntities.ElementAt(row).ReturnQty > 0 ?
                    InventoryRequisitionEntities.ElementAt(row).ReturnQty :
                    InventoryRequisitionEntities.ElementAt(row).PostQty;
                bool isDimension = InventoryRequisitionEntities.ElementAt(row).IsDimensionExist;

                InvSerialTypeEntity result = await _salesDB.GetInvSerialTypeData(partNumber, quantity, isDimension);
                // Non-serial parts skip everything below, so rows of such parts never get UserData
                // from this method.
                if (result.IsInvSerialType == true)
                {
                    List<KeyValuePair<string, string>> serialNumberList = new List<KeyValuePair<string, string>>();
                    // Builds serial/part pairs from every other row already marked "Assigned"; the
                    // pairs go to the picker as _serialNumberList so it knows serials taken
                    // elsewhere on this document.
                    foreach (WorkshopWIPCompDTEntity item in InventoryRequisitionEntities)
                    {
                        // The current row is excluded so that its own existing serials are not
                        // counted as used by another line.
                        if (InventoryRequisitionEntities.IndexOf(item) != row && item.SerialOrLot == "Assigned")
                        {
                            List<SerialNumberEntity> serialsList = InventoryRequisitionEntities.ElementAt(InventoryRequisitionEntities.IndexOf(item)).UserData;
                            if (serialsList != null)
                            {
                                foreach (SerialNumberEntity _item in serialsList)
                                {
                                    serialNumberList.Add(new KeyValuePair<string, string>(_item.SerialNumber,
                                        InventoryRequisitionEntities.ElementAt(InventoryRequisitionEntities.IndexOf(item)).PartNumber));
                                }
                            }
                        }
                    }

                    decimal qty = 0;
                    if (InventoryRequisitionEntities.ElementAt(row).ReturnQty > 0)
                    {
                        qty = InventoryRequisitionEntities.ElementAt(row).ReturnQty;
                    }
                    else
                    {
                        qty = InventoryRequisitionEntities.ElementAt(row).PostQty;
                    }

                    // Reset before the handler check, so even without a handler any previously
                    // shown picker lines are cleared.
                    SerialNumbersEntities = new ObservableCollection<SerialNumberEntity>();
                    if (EventOpenSerialNumbers != null)
                    {
                        string pno = InventoryRequisitionEntities.ElementAt(row).PartNumber;
                        string loc = InventoryRequisitionEntities.ElementAt(row).Location;
                        string _serialOrLot = InventoryRequisitionEntities.ElementAt(row).SerialOrLot;
                        bool _isDimensionExists = InventoryRequisitionEntities.ElementAt(row).IsDimensionExist;
                        decimal _dimension = 0;
                        _dimension = InventoryRequisitionEntities.ElementAt(row).ReturnQty > 0 ?
                            InventoryRequisitionEntities.ElementAt(row).ReturnQty :
                            InventoryRequisitionEntities.ElementAt(row).PostQty;
                        // Bin extension entries belonging to this row's RowId; for dimension parts
                        // their count decides how many blank lines are seeded.
                        List<InvExtBinEntity> list = _listInvBinExtRowid.Where(x => x.RowId == InventoryRequisitionEntities.ElementAt(row).RowId).ToList();
                        bool isUnAssignedQty = false;
                        // The transaction type passed is Return when ReturnQty is positive,
                        // otherwise Manual. A negative quantity is passed as a true flag through
                        // the _dimension < 0 argument.
                        _serialNumbersPickersViewModel = new SerialNumbersPickersViewModel(isUnAssignedQty,
                           DocNumber, row,
                            pno, loc, qty,
                            result.Min, result.Max, result.Format, result.IsMethod, result.Type,
                            result.IsExpiryDate, result.ExpiryDateAuth,
                            InventoryRequisitionEntities.ElementAt(row).ReturnQty > 0 ? TranTypeSerialNumbers.Return : TranTypeSerialNumbers.Manual,
                            "", result.InventorySerialType,
                            result.DimProCode,
                            _isDimensionExists,
                        _dimension < 0,
                        isDimension,
                        false, false,
                        Convert.ToString(InventoryRequisitionEntities.ElementAt(row).BinId), false,
                        false, false, list,
                        false, false, false, false,
                        result.IsAutoCreateLotNumber,
                        EnumHelper.GetDescriptionAttribute(_transactionType, true),
                        result.LotNumberStartsFrom, false, 1, null, 1);
                        // Set after construction as well as through the transaction type argument,
                        // so the picker sees the return state on both members.
                        _serialNumbersPickersViewModel.IsWIPReturn = InventoryRequisitionEntities.ElementAt(row).ReturnQty > 0 ? true : false;
                        _serialNumbersPickersViewModel._serialNumberList = serialNumberList;
                        _serialNumbersPickersViewModel.manRevJobNumber = SelectedProcessJobNumber;
                        // With no UserData yet, the picker starts from blank lines. The whole
                        // quantity is reported as unassigned.
                        if (InventoryRequisitionEntities.ElementAt(row).UserData == null)
                        {
                            _serialNumbersPickersViewModel.unassigned = qty;
                            // When result.Type is 1, a single blank line with Quantity 0 is seeded
                            // and the user enters the amount on it.
                            if (result.Type == 1)
                            {
                                SerialNumbersEntities.Add(new SerialNumberEntity
                                {
                                    Location = InventoryRequisitionEntities.ElementAt(row).Location,
                                    SerialNumber = string.Empty,
                                    Quantity = 0,
                                    Unit = InventoryRequisitionEntities.ElementAt(row).Unit,
                                    Bin = InventoryRequisitionEntities.ElementAt(row).BinId == null ? string.Empty :
                                    !Convert.ToString(InventoryRequisitionEntities.ElementAt(row).BinId).Contains(",")
                                    ? InventoryRequisitionEntities.ElementAt(row).BinLocation : string.Empty,
                                    BinId = InventoryRequisitionEntities.ElementAt(row).BinId == null ? string.Empty :
                                    !Convert.ToString(InventoryRequisitionEntities.ElementAt(row).BinId).Contains(",") ?
                                    (object)InventoryRequisitionEntities.ElementAt(row).BinId : string.Empty,
                                    ExpiryDate = DateTime.Now,
                                    OldSerialNumber = string.Empty,
                                    OldQuantity = 0,
                                    OldExpiryDate = DateTime.Now,
                                    SerialLotType = result.Type,
                                    LineNumber = row
                                });
                            }
                            else
                            {
                                // Dimension parts get one zero-quantity line per bin extension
                                // entry; other parts get one line of quantity 1 per unit. For
                                // example, qty 3 seeds three lines, and a fractional 2.5 still
                                // runs i = 0, 1, 2 and seeds three.
                                decimal maxQty = isDimension ? list.Count : qty;
                                for (int i = 0; i < maxQty; i++)
                                {
                                    SerialNumbersEntities.Add(new SerialNumberEntity
                                    {
                                        Location = InventoryRequisitionEntities.ElementAt(row).Location,
                                        SerialNumber = string.Empty,
                                        Quantity = isDimension ? 0 : 1,
                                        Unit = InventoryRequisitionEntities.ElementAt(row).Unit,
                                        Bin = InventoryRequisitionEntities.ElementAt(row).BinId == null ? string.Empty :
                                   !Convert.ToString(InventoryRequisitionEntities.ElementAt(row).BinId).Contains(",")
                                   ? InventoryRequisitionEntities.ElementAt(row).BinLocation : string.Empty,
                                        BinId = InventoryRequisitionEntities.ElementAt(row).BinId == null ? string.Empty :
                                   !Convert.ToString(InventoryRequisitionEntities.ElementAt(row).BinId).Contains(",") ?
                                   (object)InventoryRequisitionEntities.ElementAt(row).BinId : string.Empty,
                                        ExpiryDate = DateTime.Now,
                                        OldSerialNumber = string.Empty,
                                        OldQuantity = 0,
                                        OldExpiryDate = DateTime.Now,
                                        SerialLotType = result.Type,
                                        LineNumber = row
                                    });
                                }
                            }
                        }
                        else
                        {
                            // With existing UserData the picker is still seeded with blank lines
                            // rather than the saved serials; dataChar and dataSource are built
                            // here but not passed on.
                            var dataChar = new ObservableCollection<SerialNumberEntity>();
                            var dataSource = new ObservableCollection<SerialNumberEntity>(
                                    InventoryRequisitionEntities.ElementAt(row).UserData);
                            decimal numOfunassignedQty = 0;
                            _serialNumbersPickersViewModel.unassigned = qty;
                            // numOfunassignedQty stays 0, so lines are seeded only for a positive
                            // quantity on a part without dimensions. Dimension parts with saved
                            // UserData open the picker with an empty list.
                            if (qty > numOfunassignedQty && (!isDimension))
                            {
                                if (result.Type == 1)
                                {
                                    SerialNumbersEntities.Add(new SerialNumberEntity
                                    {
                                        Location = InventoryRequisitionEntities.ElementAt(row).Location,
                                        SerialNumber = string.Empty,
                                        Quantity = 0,
                                        Unit = InventoryRequisitionEntities.ElementAt(row).Unit,
                                        Bin = InventoryRequisitionEntities.ElementAt(row).BinId == null ? string.Empty :
                                    !Convert.ToString(InventoryRequisitionEntities.ElementAt(row).BinId).Contains(",")
                                    ? InventoryRequisitionEntities.ElementAt(row).BinLocation : string.Empty,
                                        BinId = InventoryRequisitionEntities.ElementAt(row).BinId == null ? string.Empty :
                                   !Convert.ToString(InventoryRequisitionEntities.ElementAt(row).BinId).Contains(",") ?
                                   (object)InventoryRequisitionEntities.ElementAt(row).BinId : string.Empty,
                                        ExpiryDate = result.IsExpiryDate ? new InvLotNumber().GetDefaultExpiryDate() : DateTime.Now,
                                        OldSerialNumber = string.Empty,
                                        OldQuantity = 0,
                                        OldExpiryDate = DateTime.Now,
                                        SerialLotType = result.Type,
                                        LineNumber = row
                                    });
                                }
                                else
                                {
                                    for (int i = 0; i < qty; i++)
                                    {
                                        SerialNumbersEntities.Add(new SerialNumberEntity
                                        {
                                            Location = InventoryRequisitionEntities.ElementAt(row).Location,
                                            SerialNumber = string.Empty,
                                            Quantity = isDimension ? 0 : 1,
                                            Unit = InventoryRequisitionEntities.ElementAt(row).Unit,
                                            Bin = InventoryRequisitionEntities.ElementAt(row).BinId == null ? string.Empty :
                                     !Convert.ToString(InventoryRequisitionEntities.ElementAt(row).BinId).Contains(",")
                                     ? InventoryRequisitionEntities.ElementAt(row).BinLocation : string.Empty,
                                            BinId = InventoryRequisitionEntities.ElementAt(row).BinId == null ? string.Empty :
                                     !Convert.ToString(InventoryRequisitionEntities.ElementAt(row).BinId).Contains(",") ?
                                     (object)InventoryRequisitionEntities.ElementAt(row).BinId : string.Empty,
                                            ExpiryDate = result.IsExpiryDate ? new InvLotNumber().GetDefaultExpiryDate() : DateTime.Now,
                                            OldSerialNumber = string.Empty,
                                            OldQuantity = 0,
                                            OldExpiryDate = DateTime.Now,
                                            SerialLotType = result.Type,
                                            LineNumber = row
                                        });
                                    }
                                }
                            }
                        }

                        // The picker edits this same collection instance. AfterPickingSerialNumber
                        // later reads SerialNumbersEntities directly, so the property must still
                        // hold it when the picker closes.
                        _serialNumbersPickersViewModel.SerialNumbersItemEntities = SerialNumbersEntities;
                        // The handler's boolean result decides the outcome: true keeps the picked
                        // lines, anything else falls to the branch that only recalculates OldQty.
                        if (EventOpenSerialNumbers(_serialNumbersPickersViewModel) == true)
                        {
                            // Receives the quantity the lines were seeded for, so it can tell
                            // whether the user picked a different total.
                            AfterPickingSerialNumber(row, qty, isDimension, (byte)result.Type);
                            return;
                        }
                        else
                        {
                            // On cancel, OldQty is rebuilt from the row's saved serials: summed
                            // quantities for dimension parts, a count of lines for others. Three
                            // saved serials without dimensions give 3.
                            decimal cost = 0;
                            var serialNumbers = InventoryRequisitionEntities.ElementAt(row).UserData;
                            // A row that never had serials assigned keeps its OldQty unchanged.
                            if (serialNumbers == null) { return; }
                            // For ItemType 1 the method returns before OldQty is written, so such
                            // rows keep their previous OldQty.
                            if (InventoryRequisitionEntities.ElementAt(row).ItemType == 1)
                            {
                                cost = serialNumbers.Sum(s => s.Quantity);
                                return;
                            }
                            else
                            {
                                if (isDimension)
                                {
                                    cost = serialNumbers.Sum(s => s.Quantity);
                                }
                                else
                                {
                                    cost = serialNumbers.Count;
                                }
                            }
                            InventoryRequisitionEntities.ElementAt(row).OldQty = cost;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Errors from the lookup or the picker are shown to the user and not rethrown, so
                // callers continue as if the call finished.
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Copies the picker's lines into the row at index row; quantity is the total the picker
        /// was opened with, and serialOrlotType is result.Type cast to a byte.
        /// </summary>
        public void AfterPickingSerialNumber(int row, decimal quantity, bool isDimension, byte serialOrlotType)
        {
            try
            {
                decimal qty = 0;
                // A fresh list on each call means the row's previous serials are replaced, not
                // appended to.
                _serialNumbers = new List<SerialNumberEntity>();
                foreach (SerialNumberEntity item in SerialNumbersEntities)
                {
                    // Lines left at quantity 0, such as unused blank seeded lines, are dropped and
                    // do not reach UserData.
                    if (item.Quantity != 0)
                    {
                        // Running total of picked quantity. For example, lines of 1, 1, 0 and 1
                        // give qty 3 and keep three entries.
                        qty = qty + item.Quantity;
                        _serialNumber = new SerialNumberEntity();
                        // Last document and status are copied only when the picked line carries a
                        // LastDoc.
                        if (item.LastDoc != null)
                        {
                            _serialNumber.LastDoc = item.LastDoc;
                            _serialNumber.LastStatus = item.LastStatus;
                        }
                        _serialNumber.SerialNumber = item.SerialNumber;
                        _serialNumber.Location = item.Location;
                        _serialNumber.Quantity = item.Quantity;
                        _serialNumber.Unit = item.Unit;
                        _serialNumber.IsExpiryDateExists = item.IsExpiryDateExists;
                        _serialNumber.ExpiryDate = item.ExpiryDate;
                        _serialNumber.SerialLotType = item.SerialLotType;
                        _serialNumber.LineNumber = item.LineNumber;
                        // Taken from the grid row, not from the picked line, so every saved serial
                        // matches the row's dimension setting.
                        _serialNumber.IsDimensionExists = InventoryRequisitionEntities.ElementAt(row).IsDimensionExist;
                        _serialNumber.Dimension = item.Dimension;
                        if (!string.IsNullOrEmpty(_serialNumber.OldSerialNumber) && string.Compare(_serialNumber.SerialNumber, _serialNumber.OldSerialNumber) != 0)
                        {
                            _serialNumber.OldSerialNumber = item.OldSerialNumber;
                            _serialNumber.OldQuantity = item.OldQuantity;
                            _serialNumber.OldExpiryDate = item.OldExpiryDate;
                        }
                        else
                        {
                            _serialNumber.OldSerialNumber = string.Empty;
                            _serialNumber.OldQuantity = 0;
                            _serialNumber.OldExpiryDate = DateTime.Now;
                        }
                        // Bin and BinId come from the picked line, so a bin chosen in the picker
                        // overrides the row's prefilled bin.
                        _serialNumber.Bin = item.Bin;
                        _serialNumber.BinId = item.BinId;
                        _serialNumbers.Add(_serialNumber);
                    }
                }
                // "Assigned" is the marker RefreshSerialNumbers checks on other rows when
                // collecting serials already in use.
                InventoryRequisitionEntities.ElementAt(row).UserData = _serialNumbers;
                InventoryRequisitionEntities.ElementAt(row).SerialOrLot = "Assigned";
                // OldQty is updated here only for serial type 0 with dimensions; other types leave
                // it to the cancel branch of RefreshSerialNumbers.
                if (serialOrlotType == 0)
                {
                    if (isDimension)
                    {
                        InventoryRequisitionEntities.ElementAt(row).OldQty = qty;
                    }
                }
                // If the picked total differs from the requested one, the row quantity follows the
                // picks. For example, PostQty 5 with only 3 serials picked becomes 3, and
                // GridAfterEdit then recalculates dependent values.
                if (quantity != qty)
                {
                    // The return check uses the row's current ReturnQty, so a return row is
                    // corrected on ReturnQty and a normal row on PostQty.
                    if (InventoryRequisitionEntities.ElementAt(row).ReturnQty > 0)
                    {
                        InventoryRequisitionEntities.ElementAt(row).ReturnQty = qty;
                        GridAfterEdit("ReturnQty", row, false);
                    }
                    else
                    {
                        InventoryRequisitionEntities.ElementAt(row).PostQty = qty;
                        GridAfterEdit("PostQty", row, false);
                    }

                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Fills PostQty for every row that is not a return; an empty or null collection leaves
        /// everything unchanged.
        /// </summary>
        private void AutoIssueClick()
        {
            try
            {
                if (InventoryRequisitionEntities != null && InventoryRequisitionEntities.Count > 0)
                {
                    for (int i = 0; i < InventoryRequisitionEntities.Count; i++)
                    {
                        // Rows with any ReturnQty are skipped, so returns keep their entered
                        // quantities.
                        if (InventoryRequisitionEntities.ElementAt(i).ReturnQty == 0)
                        {
                            try
                            {
                                // The outstanding amount is JobQty minus PostedQty, clamped at
                                // zero. JobQty 10 with PostedQty 4 gives 6, and PostedQty 12 gives
                                // 0 instead of -2.
                                if ((InventoryRequisitionEntities.ElementAt(i).JobQty) -
                                (InventoryRequisitionEntities.ElementAt(i).PostedQty) < 0)
                                {
                                    InventoryRequisitionEntities.ElementAt(i).PostQty = 0;
                                }
                                else
                                {
                                    InventoryRequisitionEntities.ElementAt(i).PostQty =
                                        (InventoryRequisitionEntities.ElementAt(i).JobQty) -
                                        (InventoryRequisitionEntities.ElementAt(i).PostedQty);
                                }

                                // Bins are loaded for the row's part and location before
                                // GridAfterEdit, so the edit handling runs with that row's bin
                                // data in place.
                                GetAllBinItems(InventoryRequisitionEntities.ElementAt(i).PartNumber,
                                                InventoryRequisitionEntities.ElementAt(i).Location, i, "");

                                GridAfterEdit("PostQty", i, false);
                            }
                            catch
                            {
                                // A failure on one row zeroes its PostQty and moves on, so one bad
                                // row does not stop the rest from being auto-issued.
                                InventoryRequisitionEntities.ElementAt(i).PostQty = 0;
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Only failures outside the per-row handling, such as enumerating the collection,
                // reach this dialog.
                ErrorDialog.ShowDialog(ex);
            }
        }
    }
}
