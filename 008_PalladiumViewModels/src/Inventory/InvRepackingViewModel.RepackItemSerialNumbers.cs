/*
 * Handles the serial and lot number step for a repackaged item row, plus two grid and toolbar
 * handlers of the repacking form. RefreshSerialNumbersRepackItems looks up the serial settings of
 * the row's original item. It seeds a SerialNumbersPickersViewModel with blank or previously saved
 * entries, and with the serials held by assigned rows, and opens it through
 * EventOpenSerialNumbers. On acceptance it writes the entries back as the row's UserData and marks
 * the row "Assigned"; on either outcome it corrects the row quantity through AfterEditRepackItems
 * when the serial total differs. RepackItemsRowColChange reloads warehouse details after a cell
 * change, and FileRecordClick stops FileRecord from being started twice.
 */
using Palladium.CustomControls;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.DataAccess.Repository;
using Palladium.Entities.Inventory;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.Entities;

namespace Palladium.ViewModels.Inventory
{
    public partial class InvRepackingViewModel : BaseViewModel
    {
        /// <summary>
        /// Uses row as an index into both OriginalItems and RepackagedItems, so the two collections
        /// must stay aligned. Being async void, callers cannot await it; any exception, including
        /// one after the database await, is shown through ErrorDialog instead of reaching the
        /// caller.
        /// </summary>
        public async void RefreshSerialNumbersRepackItems(int row)
        {
            try
            {
                // These defaults matter: when no serial type record comes back, isInvSerialType
                // stays false, so all serial work is skipped and only the grid focus event at the
                // end runs.
                bool isInvSerialType = false;
                bool isMethod = false;
                int Min = 0;
                int Max = 0;
                int Format = 0;
                int Type = 0;
                int ExpiryDateAuth = 0;
                bool IsExpiryDate = false;
                string Unit = string.Empty;
                string DimProCode = string.Empty;
                // The dimension flag comes from the original item, while quantities and saved
                // serials below come from the repackaged row at the same index.
                bool IsDimensions = OriginalItems.ElementAt(row).SerialDimensionFlag;

                InvSerialTypeEntity InvSerialTypeItem = new InvSerialTypeEntity();
                // The serial settings are looked up by the original item's Number; a null result
                // leaves every default above in place.
                InvSerialTypeItem = await _invRepackingDB.GetInvRepackSerialTypeData(OriginalItems.ElementAt(row).Number);

                if (InvSerialTypeItem != null)
                {
                    isInvSerialType = InvSerialTypeItem.IsInvSerialType;
                    isMethod = InvSerialTypeItem.IsMethod;
                    Min = InvSerialTypeItem.Min;
                    Max = InvSerialTypeItem.Max;
                    Format = InvSerialTypeItem.Format;
                    Type = InvSerialTypeItem.Type;
                    IsExpiryDate = InvSerialTypeItem.IsTrackExpiryDate;
                    Unit = InvSerialTypeItem.BuyUnit;
                    ExpiryDateAuth = InvSerialTypeItem.ExpiryDateAuth;
                    // DimProCode is only filled for dimension-tracked items; otherwise the picker
                    // receives an empty string.
                    if (IsDimensions)
                    {
                        DimProCode = InvSerialTypeItem.DimProCode;
                    }
                }

                if (isInvSerialType)
                {
                    // Pairs of serial number and item Number, collected from rows already marked
                    // "Assigned" and handed to the picker as its serialNumberList.
                    List<KeyValuePair<string, string>> serialnumberList = new List<KeyValuePair<string, string>>();

                    // Both loops stop at Count - 1, so the last grid row never contributes; this
                    // first loop also skips the row being edited.
                    for (int i = 0; i < RepackagedItems.Count - 1; i++)
                    {
                        if (i != row)
                        {
                            if (RepackagedItems.ElementAt(i).SerialLot == "Assigned")
                            {
                                List<SerialNumberEntity> serialNumbersItemEntities = new List<SerialNumberEntity>();
                                serialNumbersItemEntities = RepackagedItems.ElementAt(i).UserData;

                                foreach (SerialNumberEntity items in serialNumbersItemEntities)
                                {
                                    serialnumberList.Add(new KeyValuePair<string, string>(items.SerialNumber, RepackagedItems.ElementAt(i).Number));
                                }
                            }
                        }
                    }

                    // Unlike the loop above, this one does not skip row, so the edited row's own
                    // saved serials are included as well.
                    for (int i = 0; i < RepackagedItems.Count - 1; i++)
                    {
                        if (RepackagedItems.ElementAt(i).SerialLot == "Assigned")
                        {
                            List<SerialNumberEntity> serialNumbersItemEntities = new List<SerialNumberEntity>();
                            serialNumbersItemEntities = RepackagedItems.ElementAt(i).UserData;

                            foreach (SerialNumberEntity items in serialNumbersItemEntities)
                            {
                                serialnumberList.Add(new KeyValuePair<string, string>(items.SerialNumber, RepackagedItems.ElementAt(i).Number));
                            }
                        }
                    }

                    // Target quantity for the picker. For dimension-tracked items it stays 0 until
                    // the row already holds saved serial data.
                    decimal NumPickTotalQnty = 0;

                    if (IsDimensions)
                    {
                        if (RepackagedItems.ElementAt(row).UserData != null)
                        {
                            NumPickTotalQnty = RepackagedItems.ElementAt(row).Quantity;
                        }

                    }
                    else
                    {
                        NumPickTotalQnty = RepackagedItems.ElementAt(row).Quantity;
                    }

                    // The picker receives the item settings read above and
                    // TranTypeSerialNumbers.RepackItems as its transaction type.
                    var ser = new SerialNumbersPickersViewModel(false, DocNumber, row, RepackagedItems.ElementAt(row).Number, RepackagedItems.ElementAt(row).Location, NumPickTotalQnty, Min, Max, Format, isMethod, Type, IsExpiryDate, ExpiryDateAuth, TranTypeSerialNumbers.RepackItems, "", "", DimProCode, IsDimensions);
                    ser.serialNumberList = serialnumberList;

                    SerialNumberEntity item = new SerialNumberEntity();
                    // No saved data means the row is opened for the first time, so blank entries
                    // are prepared; otherwise the saved entries are copied in below.
                    if (RepackagedItems.ElementAt(row).UserData == null)
                    {
                        ser.unassigned = NumPickTotalQnty;

                        // Type 1 gets one blank line with quantity 0, to be filled with a
                        // quantity; other types get lines of quantity 1 each unless dimensions are
                        // tracked.
                        if (Type == 1)
                        {
                            ser.SerialNumbersItemEntities = new ObservableCollection<SerialNumberEntity>();
                            item.Location = RepackagedItems.ElementAt(row).Location;
                            item.SerialNumber = string.Empty;
                            item.Quantity = 0;
                            item.Unit = Unit;
                            item.ExpiryDate = DateTime.Now;
                            item.OldSerialNumber = string.Empty;
                            item.OldQuantity = 0;
                            item.OldExpiryDate = DateTime.Now;
                            item.SerialLotType = Type;
                            item.LineNumber = row;
                            ser.SerialNumbersItemEntities.Add(item);
                        }
                        else
                        {
                            SerialNumberEntity item1 = new SerialNumberEntity();

                            // Only the dimension case starts a fresh collection; otherwise item1
                            // joins whatever collection the picker model holds after construction,
                            // and the loop below resets every entry in it.
                            if (IsDimensions)
                            {
                                ser.SerialNumbersItemEntities = new ObservableCollection<SerialNumberEntity>();
                            }
                            ser.SerialNumbersItemEntities.Add(item1);

                            foreach (SerialNumberEntity items in ser.SerialNumbersItemEntities)
                            {
                                items.Location = RepackagedItems.ElementAt(row).Location;
                                items.SerialNumber = string.Empty;
                                // Without dimensions each line stands for one unit, so its
                                // quantity is 1; with dimensions it starts at 0.
                                items.Quantity = (IsDimensions) ? 0 : 1;
                                items.Unit = Unit;
                                items.ExpiryDate = DateTime.Now;
                                items.OldSerialNumber = string.Empty;
                                items.OldQuantity = 0;
                                items.OldExpiryDate = DateTime.Now;
                                items.SerialLotType = Type;
                                items.LineNumber = row;
                            }
                        }
                    }
                    else
                    {
                        List<SerialNumberEntity> generate = new List<SerialNumberEntity>();

                        if (RepackagedItems.ElementAt(row).UserData != null)
                        {
                            generate = RepackagedItems.ElementAt(row).UserData;
                        }
                        ser.unassigned = NumPickTotalQnty;
                        SerialNumberEntity item1 = new SerialNumberEntity();
                        // A blank entry is appended before the saved values are copied over
                        // entries by index.
                        ser.SerialNumbersItemEntities.Add(item1);
                        decimal genQnty = 0;
                        // The bound is generate.Count - 1, so the last saved entry is neither
                        // copied nor added to genQnty. Example: three saved entries of quantity 1
                        // copy two and give genQnty 2.
                        for (int i = 0; i < generate.Count - 1; i++)
                        {
                            genQnty += generate.ElementAt(i).Quantity;
                            ser.SerialNumbersItemEntities.ElementAt(i).Location = RepackagedItems.ElementAt(row).Location;
                            if (!string.IsNullOrEmpty(generate.ElementAt(i).LastDoc))
                            {
                                ser.SerialNumbersItemEntities.ElementAt(i).LastDoc = generate.ElementAt(i).LastDoc;
                            }
                            ser.SerialNumbersItemEntities.ElementAt(i).SerialNumber = generate.ElementAt(i).SerialNumber;
                            ser.SerialNumbersItemEntities.ElementAt(i).Quantity = generate.ElementAt(i).Quantity;
                            ser.SerialNumbersItemEntities.ElementAt(i).Unit = generate.ElementAt(i).Unit;
                            // A saved expiry date is only kept when the item tracks expiry dates;
                            // otherwise the current time is used.
                            ser.SerialNumbersItemEntities.ElementAt(i).ExpiryDate = (IsExpiryDate) ? generate.ElementAt(i).ExpiryDate : DateTime.Now;
                            ser.SerialNumbersItemEntities.ElementAt(i).OldSerialNumber = generate.ElementAt(i).OldSerialNumber;
                            ser.SerialNumbersItemEntities.ElementAt(i).OldQuantity = generate.ElementAt(i).OldQuantity;
                            ser.SerialNumbersItemEntities.ElementAt(i).OldExpiryDate = generate.ElementAt(i).OldExpiryDate;
                            ser.SerialNumbersItemEntities.ElementAt(i).SerialLotType = generate.ElementAt(i).SerialLotType;
                            ser.SerialNumbersItemEntities.ElementAt(i).LineNumber = generate.ElementAt(i).LineNumber;

                            if (generate.ElementAt(i).IsDimensionExists)
                            { ser.SerialNumbersItemEntities.ElementAt(i).Dimension = generate.ElementAt(i).Dimension; }
                        }

                        // Blank lines are only topped up for items without dimensions whose target
                        // exceeds the summed saved quantity.
                        if (NumPickTotalQnty > genQnty && !IsDimensions)
                        {
                            // Type 1 needs just one extra blank line, whose quantity is entered by
                            // hand.
                            if (Type == 1)
                            {
                                ser.SerialNumbersItemEntities.Add(new SerialNumberEntity());
                                var serl = ser.SerialNumbersItemEntities.Count - 1;
                                ser.SerialNumbersItemEntities.ElementAt(serl).Location = RepackagedItems.ElementAt(row).Location;
                                ser.SerialNumbersItemEntities.ElementAt(serl).SerialNumber = string.Empty;
                                ser.SerialNumbersItemEntities.ElementAt(serl).Quantity = 0;
                                ser.SerialNumbersItemEntities.ElementAt(serl).Unit = Unit;
                                ser.SerialNumbersItemEntities.ElementAt(serl).ExpiryDate = DateTime.Now;
                                ser.SerialNumbersItemEntities.ElementAt(serl).OldSerialNumber = string.Empty;
                                ser.SerialNumbersItemEntities.ElementAt(serl).OldQuantity = 0;
                                ser.SerialNumbersItemEntities.ElementAt(serl).OldExpiryDate = DateTime.Now;
                                ser.SerialNumbersItemEntities.ElementAt(serl).SerialLotType = Type;
                                ser.SerialNumbersItemEntities.ElementAt(serl).LineNumber = row;
                            }
                            else
                            {
                                // Adds one blank line of quantity 1 for each unit missing.
                                // Example: target 5 with 3 saved entries adds 2 lines; a target of
                                // 4.5 with 3 entries also adds 2, since i takes 0 and 1 before 1.5
                                // is reached.
                                for (int i = 0; i < NumPickTotalQnty - generate.Count; i++)
                                {
                                    ser.SerialNumbersItemEntities.Add(new SerialNumberEntity());
                                    ser.SerialNumbersItemEntities.ElementAt(ser.SerialNumbersItemEntities.Count - 1).Location = RepackagedItems.ElementAt(row).Location;
                                    ser.SerialNumbersItemEntities.ElementAt(ser.SerialNumbersItemEntities.Count - 1).SerialNumber = string.Empty;
                                    ser.SerialNumbersItemEntities.ElementAt(ser.SerialNumbersItemEntities.Count - 1).Quantity = (IsDimensions) ? 0 : 1;
                                    ser.SerialNumbersItemEntities.ElementAt(ser.SerialNumbersItemEntities.Count - 1).Unit = Unit;
                                    ser.SerialNumbersItemEntities.ElementAt(ser.SerialNumbersItemEntities.Count - 1).ExpiryDate = DateTime.Now;
                                    ser.SerialNumbersItemEntities.ElementAt(ser.SerialNumbersItemEntities.Count - 1).OldSerialNumber = string.Empty;
                                    ser.SerialNumbersItemEntities.ElementAt(ser.SerialNumbersItemEntities.Count - 1).OldQuantity = 0;
                                    ser.SerialNumbersItemEntities.ElementAt(ser.SerialNumbersItemEntities.Count - 1).OldExpiryDate = DateTime.Now;
                                    ser.SerialNumbersItemEntities.ElementAt(ser.SerialNumbersItemEntities.Count - 1).SerialLotType = Type;
                                    ser.SerialNumbersItemEntities.ElementAt(ser.SerialNumbersItemEntities.Count - 1).LineNumber = row;
                                }
                            }
                        }
                    }

                    // A true result from the handler means the user accepted the picker; false
                    // takes the cancel branch further down.
                    if (EventOpenSerialNumbers.Invoke(ser))
                    {
                        // p collects the total quantity of the accepted entries, used afterwards
                        // to correct the row quantity.
                        decimal p = 0;
                        List<SerialNumberEntity> serialNumbersItemEntities = new List<SerialNumberEntity>();
                        for (int i = 0; i < ser.SerialNumbersItemEntities.Count; i++)
                        {
                            p = p + ser.SerialNumbersItemEntities.ElementAt(i).Quantity;
                            // Fresh entities are built from the picker's entries, with the expiry
                            // and dimension flags taken from the item settings rather than from
                            // each entry.
                            var uploadSerialItemEntity = new SerialNumberEntity();
                            if (ser.SerialNumbersItemEntities.ElementAt(i).LastDoc != null)
                            {
                                uploadSerialItemEntity.LastDoc = ser.SerialNumbersItemEntities.ElementAt(i).LastDoc;
                            }

                            uploadSerialItemEntity.SerialNumber = ser.SerialNumbersItemEntities.ElementAt(i).SerialNumber;
                            uploadSerialItemEntity.Location = ser.SerialNumbersItemEntities.ElementAt(i).Location;
                            uploadSerialItemEntity.Quantity = ser.SerialNumbersItemEntities.ElementAt(i).Quantity;
                            uploadSerialItemEntity.Unit = ser.SerialNumbersItemEntities.ElementAt(i).Unit;
                            uploadSerialItemEntity.IsExpiryDateExists = IsExpiryDate;
                            uploadSerialItemEntity.ExpiryDate = ser.SerialNumbersItemEntities.ElementAt(i).ExpiryDate;
                            uploadSerialItemEntity.SerialLotType = ser.SerialNumbersItemEntities.ElementAt(i).SerialLotType;
                            uploadSerialItemEntity.LineNumber = ser.SerialNumbersItemEntities.ElementAt(i).LineNumber;
                            uploadSerialItemEntity.IsDimensionExists = IsDimensions;
                            uploadSerialItemEntity.Dimension = ser.SerialNumbersItemEntities.ElementAt(i).Dimension;

                            // Old values are kept only when an entry replaced an earlier serial;
                            // new or unchanged entries get empty old values, zero quantity and the
                            // current time.
                            if (!string.IsNullOrEmpty(ser.SerialNumbersItemEntities.ElementAt(i).OldSerialNumber) && ser.SerialNumbersItemEntities.ElementAt(i).OldSerialNumber != ser.SerialNumbersItemEntities.ElementAt(i).SerialNumber)
                            {
                                uploadSerialItemEntity.OldSerialNumber = ser.SerialNumbersItemEntities.ElementAt(i).OldSerialNumber;
                                uploadSerialItemEntity.OldQuantity = ser.SerialNumbersItemEntities.ElementAt(i).OldQuantity;
                                uploadSerialItemEntity.OldExpiryDate = ser.SerialNumbersItemEntities.ElementAt(i).OldExpiryDate;
                            }
                            else
                            {
                                uploadSerialItemEntity.OldSerialNumber = string.Empty;
                                uploadSerialItemEntity.OldQuantity = 0;
                                uploadSerialItemEntity.OldExpiryDate = DateTime.Now;
                            }
                            serialNumbersItemEntities.Add(uploadSerialItemEntity);
                        }
                        // Marking the row "Assigned" is what lets later calls include these
                        // serials in the list passed to the picker for other rows.
                        RepackagedItems.ElementAt(row).UserData = serialNumbersItemEntities;
                        RepackagedItems.ElementAt(row).SerialLot = "Assigned";

                        // The row quantity follows what was picked. Example: a target of 5 with
                        // entries summing to 3 sets the quantity to 3 and reruns the SerialQnty
                        // cell edit.
                        if (NumPickTotalQnty != p)
                        {
                            RepackagedItems.ElementAt(row).Quantity = p;
                            // isSerialLot is true for Type 1 and for dimension-tracked items, and
                            // false for one-unit-per-serial items.
                            if (Type == 1)
                            {
                                AfterEditRepackItems(EnumHelper.GetDescriptionAttribute(OIEnum.SerialQnty), row, false,
                                    isSerialLot: true);
                            }
                            else
                            {
                                if (IsDimensions)
                                {
                                    AfterEditRepackItems(EnumHelper.GetDescriptionAttribute(OIEnum.SerialQnty), row, false,
                                    isSerialLot: true);
                                }
                                else
                                {
                                    AfterEditRepackItems(EnumHelper.GetDescriptionAttribute(OIEnum.SerialQnty), row, false,
                                    isSerialLot: false);
                                }
                            }
                        }

                    }
                    else
                    {
                        // On cancel the quantity is recomputed from the row's saved data alone; a
                        // row with none yields an empty list.
                        List<SerialNumberEntity> generate = new List<SerialNumberEntity>();

                        if (RepackagedItems.ElementAt(row).UserData != null)
                        {
                            generate = RepackagedItems.ElementAt(row).UserData;
                        }
                        if (generate == null)
                        {
                            return;
                        }
                        decimal p = 0;
                        // Type 1 and dimension-tracked items sum entry quantities; other items
                        // count one unit per entry. Example: four saved entries give p = 4
                        // whatever their quantities.
                        if (Type == 1)
                        {
                            foreach (var items in generate)
                            {
                                p = p + items.Quantity;
                            }
                        }
                        else if (IsDimensions)
                        {
                            foreach (var items in generate)
                            {
                                p = p + items.Quantity;
                            }
                        }
                        else
                        {
                            p = generate.Count;
                        }
                        // With no saved data p is 0, so cancelling on a row of quantity 2 sets it
                        // to 0; here isSerialLot is always false.
                        if (NumPickTotalQnty != p)
                        {
                            RepackagedItems.ElementAt(row).Quantity = p;
                            AfterEditRepackItems(EnumHelper.GetDescriptionAttribute(OIEnum.SerialQnty), row, false,
                                    isSerialLot: false);
                        }
                    }
                }

                // Runs for non-serial items and after both the accept and cancel paths, but is
                // skipped by the early return and by an exception.
                if (EventGridLastrowFocus != null)
                {
                    EventGridLastrowFocus(false);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Runs on a row or column change in the repack grid and does nothing when the grid has no
        /// rows.
        /// </summary>
        private void RepackItemsRowColChange()
        {
            if (RepackagedItems.Count > 0)
            {
                if (EventRepackItemsGetIndexOfCell != null)
                {
                    EventRepackItemsGetIndexOfCell();
                }
                // The cell-index event is raised first, so any handler runs before
                // SelectedRowIndex is read for the warehouse lookup.
                GetWarehouseDetailsRI(SelectedRowIndex);
            }
        }

        /// <summary>
        /// Click handler for recording the document; it starts FileRecord only when no record is
        /// already under way.
        /// </summary>
        private void FileRecordClick()
        {
            // Either guard alone blocks a new start, so a repeated click while recording returns
            // without doing anything.
            if (_isRecordInProgress || _recordTag == "Record")
            {
                return;
            }
            try
            {
                // Both guards are set before FileRecord is called, so a click arriving during the
                // call is turned away by the check above.
                _isRecordInProgress = true;
                _recordTag = "Record";
                EventSetCursor?.Invoke(true);
                FileRecord();
            }
            catch (Exception)
            {
                // This reset runs after an exception; otherwise the record path resets the cursor
                // and both guards when the save ends, and recording can be tried again.
                ResetRecordState();
            }
        }
    }
}
