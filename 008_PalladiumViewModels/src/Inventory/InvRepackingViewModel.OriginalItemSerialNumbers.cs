/*
 * Handles serial and lot number entry for the original-items grid of the repacking screen, plus
 * the cell events around it. RefreshSerialNumbersOriginalItems loads the row's serial settings
 * from _invRepackingDB and gathers the serial numbers already assigned on other original and
 * repackaged rows. It then prepares a SerialNumbersPickersViewModel with blank or prefilled
 * entries and opens it through EventOpenSerialNumbers. On a true result the entries are copied
 * back into the row's UserData and the row is marked "Assigned"; when the picked total differs
 * from the row quantity, the quantity is overwritten and AfterEditOriginalItems runs. The other
 * two methods first invoke optional view events, then act on SelectedRowIndex.
 */
using System;
using System.Collections.ObjectModel;
using System.Collections.Generic;
using Palladium.Entities.Inventory;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Common.Enums;
using System.Linq;
using Palladium.Common;
using GalaSoft.MvvmLight.Command;
using System.Windows;
using Palladium.CustomControls;

namespace Palladium.ViewModels.Inventory
{
    public partial class InvRepackingViewModel : BaseViewModel
    {
        /// <summary>
        /// Opens the serial-number picker for the OriginalItems entry at index row and writes the
        /// result back. row must be a valid index, because ElementAt throws otherwise and the catch
        /// shows the error dialog. Being async void, the method cannot be awaited, so the grid
        /// update and the focus event run after the repository call completes, not before control
        /// returns to the caller.
        /// </summary>
        public async void RefreshSerialNumbersOriginalItems(int row)
        {
            try
            {
                // These defaults apply when the repository returns null: isInvSerialType stays
                // false, so the whole picker block is skipped and only the last-row focus event
                // fires.
                bool isInvSerialType = false;
                bool isMethod = false;
                int min = 0;
                int max = 0;
                int format = 0;
                int type = 0;
                int expiryDateAuth = 0;
                bool isExpiryDate = false;
                string unit = string.Empty;
                string dimProCode = string.Empty;
                // Dimension tracking comes from the grid row itself, not from the repository
                // entity. It decides whether DimProCode is read and how entry quantities are
                // seeded.
                bool isDimensions = OriginalItems.ElementAt(row).SerialDimensionFlag;

                // The new instance is replaced by the awaited result, so only the null check below
                // guards against a missing record.
                InvSerialTypeEntity invSerialTypeEntity = new InvSerialTypeEntity();
                invSerialTypeEntity = await _invRepackingDB.GetInvRepackSerialTypeData(OriginalItems.ElementAt(row).Number);

                if (invSerialTypeEntity != null)
                {
                    isInvSerialType = invSerialTypeEntity.IsInvSerialType;
                    isMethod = invSerialTypeEntity.IsMethod;
                    min = invSerialTypeEntity.Min;
                    max = invSerialTypeEntity.Max;
                    format = invSerialTypeEntity.Format;
                    type = invSerialTypeEntity.Type;
                    isExpiryDate = invSerialTypeEntity.IsTrackExpiryDate;
                    unit = invSerialTypeEntity.BuyUnit;
                    expiryDateAuth = invSerialTypeEntity.ExpiryDateAuth;
                    // DimProCode reaches the picker only for dimension rows; otherwise it stays
                    // empty.
                    if (isDimensions)
                    {
                        dimProCode = invSerialTypeEntity.DimProCode;
                    }
                }

                // Items that are not serial or lot tracked skip the picker entirely.
                if (isInvSerialType)
                {
                    // Pairs of (serial number, item number) already taken on other rows, handed to
                    // the picker as serialNumberList. The current row is excluded so its own
                    // numbers are not counted against it.
                    List<KeyValuePair<string, string>> serialNumbersAssigned = new List<KeyValuePair<string, string>>();
                    for (int i = 0; i < OriginalItems.Count - 1; i++)
                    {
                        // Only rows whose SerialLot text is "Assigned" contribute, which is the
                        // marker set at the end of a confirmed pick. Their UserData is enumerated
                        // without a null check, so an Assigned row is expected to carry a list.
                        if (i != row && OriginalItems.ElementAt(i).SerialLot == "Assigned")
                        {
                            List<SerialNumberEntity> serialNumberItemEntities = new List<SerialNumberEntity>();
                            foreach (SerialNumberEntity SerialNumberItemEntity in OriginalItems.ElementAt(i).UserData)
                            {
                                serialNumbersAssigned.Add(new KeyValuePair<string, string>(SerialNumberItemEntity.SerialNumber, OriginalItems.ElementAt(i).Number));
                            }
                        }
                    }

                    // Repackaged rows have no row exclusion, since row indexes only the original
                    // items.
                    for (int i = 0; i < RepackagedItems.Count - 1; i++)
                    {
                        if (RepackagedItems.ElementAt(i).SerialLot == "Assigned")
                        {
                            List<SerialNumberEntity> serialNumberItemEntities = new List<SerialNumberEntity>();
                            foreach (SerialNumberEntity SerialNumberItemEntity in RepackagedItems.ElementAt(i).UserData)
                            {
                                serialNumbersAssigned.Add(new KeyValuePair<string, string>(SerialNumberItemEntity.SerialNumber, RepackagedItems.ElementAt(i).Number));
                            }
                        }
                    }

                    // This is the quantity passed to the picker. For dimension items it stays 0
                    // until the row already has serial data, so a first pick of a dimension item
                    // starts from zero; other items use the row quantity.
                    decimal quantity = 0;
                    if (isDimensions)
                    {
                        if (OriginalItems.ElementAt(row).UserData != null)
                        {
                            quantity = OriginalItems.ElementAt(row).Quantity;
                        }
                    }
                    else
                    {
                        quantity = OriginalItems.ElementAt(row).Quantity;
                    }

                    // Passes the document number, row index, item number, location, quantity and
                    // the serial rules read above, with TranTypeSerialNumbers.InvRepack as the
                    // transaction type.
                    SerialNumbersPickersViewModel serialNumbersPickers = new SerialNumbersPickersViewModel(
                    false, DocNumber, row, OriginalItems.ElementAt(row).Number, OriginalItems.ElementAt(row).Location, quantity, min, max, format, isMethod, type, isExpiryDate, expiryDateAuth, TranTypeSerialNumbers.InvRepack,
                    string.Empty, string.Empty, dimProCode, isDimensions);
                    serialNumbersPickers.serialNumberList = serialNumbersAssigned;
                    // With no previous pick, blank entries are seeded. Example: a non-type-1
                    // serial item with quantity 3 gets three entries of quantity 1, while a type 1
                    // item gets a single entry of quantity 0 whatever the quantity.
                    if (OriginalItems.ElementAt(row).UserData == null)
                    {
                        // In both branches, unassigned starts at the full quantity passed to the
                        // picker.
                        serialNumbersPickers.unassigned = quantity;
                        // Type 1 gets one blank line with quantity 0 for the user to fill in,
                        // regardless of the row quantity.
                        if (type == 1)
                        {
                            SerialNumberEntity residentNumber = new SerialNumberEntity();
                            serialNumbersPickers.SerialNumbersItemEntities = new ObservableCollection<SerialNumberEntity>();
                            residentNumber.Location = OriginalItems.ElementAt(row).Location;
                            residentNumber.SerialNumber = string.Empty;
                            residentNumber.Quantity = 0;
                            residentNumber.Unit = unit;
                            // Expiry dates default to the current time, and the old-value fields
                            // are blanked so the write-back below treats the entry as new.
                            residentNumber.ExpiryDate = DateTime.Now;
                            residentNumber.OldSerialNumber = string.Empty;
                            residentNumber.OldQuantity = 0;
                            residentNumber.OldExpiryDate = DateTime.Now;
                            residentNumber.SerialLotType = type;
                            residentNumber.LineNumber = row;
                            serialNumbersPickers.SerialNumbersItemEntities.Add(residentNumber);
                        }
                        else
                        {
                            SerialNumberEntity residentNumber = new SerialNumberEntity();
                            serialNumbersPickers.SerialNumbersItemEntities = new ObservableCollection<SerialNumberEntity>();
                            // Dimension items get one blank entry; other items get one entry per
                            // unit. Because the loop compares int i to the decimal quantity, a
                            // fractional quantity such as 2.5 yields three entries (i = 0, 1, 2).
                            if (isDimensions)
                            {
                                serialNumbersPickers.SerialNumbersItemEntities.Add(residentNumber);
                            }
                            else
                            {
                                for (int i = 0; i < quantity; i++)
                                {
                                    serialNumbersPickers.SerialNumbersItemEntities.Add(new SerialNumberEntity());
                                }
                            }

                            // Fills each seeded entry with the row location, the buy unit and the
                            // row index. Quantity is 1 per entry for plain serial items and 0 for
                            // dimension items.
                            foreach (SerialNumberEntity qty in serialNumbersPickers.SerialNumbersItemEntities)
                            {
                                qty.Location = OriginalItems.ElementAt(row).Location;
                                qty.SerialNumber = string.Empty;
                                qty.Quantity = isDimensions ? 0 : 1;
                                qty.Unit = unit;
                                qty.ExpiryDate = DateTime.Now;
                                qty.OldSerialNumber = string.Empty;
                                qty.OldQuantity = 0;
                                qty.OldExpiryDate = DateTime.Now;
                                qty.SerialLotType = type;
                                qty.LineNumber = row;
                            }
                        }
                    }
                    else
                    {
                        // A previous pick exists, so the stored entries are copied into the
                        // picker's collection for the user to edit instead of starting over.
                        List<SerialNumberEntity> serialNumbersInRow = new List<SerialNumberEntity>();
                        if (OriginalItems.ElementAt(row).UserData != null)
                        {
                            serialNumbersInRow = OriginalItems.ElementAt(row).UserData;
                        }
                        serialNumbersPickers.unassigned = quantity;

                        // An empty entry is added, and the loop below writes stored values into
                        // the collection by index rather than adding items.
                        SerialNumberEntity residentNumber = new SerialNumberEntity();
                        serialNumbersPickers.SerialNumbersItemEntities.Add(residentNumber);

                        // totalQtyAssigned sums the copied quantities, so a shortfall against the
                        // row quantity can be topped up with blank entries.
                        decimal totalQtyAssigned = 0;
                        for (int i = 0; i < serialNumbersInRow.Count - 1; i++)
                        {
                            totalQtyAssigned += serialNumbersInRow.ElementAt(i).Quantity;

                            serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).Location = OriginalItems.ElementAt(row).Location;
                            // LastDoc is copied only when non-empty; otherwise the picker entry
                            // keeps its own value.
                            if (!string.IsNullOrEmpty(serialNumbersInRow.ElementAt(i).LastDoc))
                            {
                                serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).LastDoc = serialNumbersInRow.ElementAt(i).LastDoc;
                            }
                            serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).SerialNumber = serialNumbersInRow.ElementAt(i).SerialNumber;
                            serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).Quantity = serialNumbersInRow.ElementAt(i).Quantity;
                            serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).Unit = serialNumbersInRow.ElementAt(i).Unit;
                            // When expiry dates are not tracked, the stored date is replaced by
                            // the current time.
                            serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).ExpiryDate = isExpiryDate ? serialNumbersInRow.ElementAt(i).ExpiryDate : DateTime.Now;
                            serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).OldSerialNumber = serialNumbersInRow.ElementAt(i).OldSerialNumber;
                            serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).OldQuantity = serialNumbersInRow.ElementAt(i).OldQuantity;
                            serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).OldExpiryDate = serialNumbersInRow.ElementAt(i).OldExpiryDate;
                            serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).SerialLotType = serialNumbersInRow.ElementAt(i).SerialLotType;
                            serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).LineNumber = serialNumbersInRow.ElementAt(i).LineNumber;

                            // Dimension values are carried over only for entries flagged as having
                            // one.
                            if (serialNumbersInRow.ElementAt(i).IsDimensionExists)
                            {
                                serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).Dimension = serialNumbersInRow.ElementAt(i).Dimension;
                            }
                        }

                        // Tops up non-dimension rows whose copied entries cover less than the row
                        // quantity. Example: quantity 5 with three stored entries of quantity 1
                        // (total 3) adds one blank line for type 1, or 5 - 3 = 2 entries of
                        // quantity 1 for other serial items.
                        if (quantity > totalQtyAssigned && !isDimensions)
                        {
                            if (type == 1)
                            {
                                serialNumbersPickers.SerialNumbersItemEntities.Add(new SerialNumberEntity());
                                int index = serialNumbersPickers.SerialNumbersItemEntities.Count - 1;
                                serialNumbersPickers.SerialNumbersItemEntities.ElementAt(index).Location = OriginalItems.ElementAt(row).Location;
                                serialNumbersPickers.SerialNumbersItemEntities.ElementAt(index).SerialNumber = string.Empty;
                                serialNumbersPickers.SerialNumbersItemEntities.ElementAt(index).Quantity = 0;
                                serialNumbersPickers.SerialNumbersItemEntities.ElementAt(index).Unit = unit;
                                serialNumbersPickers.SerialNumbersItemEntities.ElementAt(index).ExpiryDate = DateTime.Now;
                                serialNumbersPickers.SerialNumbersItemEntities.ElementAt(index).OldSerialNumber = string.Empty;
                                serialNumbersPickers.SerialNumbersItemEntities.ElementAt(index).OldQuantity = 0;
                                serialNumbersPickers.SerialNumbersItemEntities.ElementAt(index).OldExpiryDate = DateTime.Now;
                                serialNumbersPickers.SerialNumbersItemEntities.ElementAt(index).SerialLotType = type;
                                serialNumbersPickers.SerialNumbersItemEntities.ElementAt(index).LineNumber = row;
                            }
                            else
                            {
                                for (int i = 0; i < quantity - serialNumbersInRow.Count; i++)
                                {
                                    serialNumbersPickers.SerialNumbersItemEntities.Add(new SerialNumberEntity());
                                    serialNumbersPickers.SerialNumbersItemEntities.ElementAt(serialNumbersPickers.SerialNumbersItemEntities.Count - 1).Location = OriginalItems.ElementAt(row).Location;
                                    serialNumbersPickers.SerialNumbersItemEntities.ElementAt(serialNumbersPickers.SerialNumbersItemEntities.Count - 1).SerialNumber = string.Empty;
                                    serialNumbersPickers.SerialNumbersItemEntities.ElementAt(serialNumbersPickers.SerialNumbersItemEntities.Count - 1).Quantity = isDimensions ? 0 : 1;
                                    serialNumbersPickers.SerialNumbersItemEntities.ElementAt(serialNumbersPickers.SerialNumbersItemEntities.Count - 1).Unit = unit;
                                    serialNumbersPickers.SerialNumbersItemEntities.ElementAt(serialNumbersPickers.SerialNumbersItemEntities.Count - 1).ExpiryDate = DateTime.Now;
                                    serialNumbersPickers.SerialNumbersItemEntities.ElementAt(serialNumbersPickers.SerialNumbersItemEntities.Count - 1).OldSerialNumber = string.Empty;
                                    serialNumbersPickers.SerialNumbersItemEntities.ElementAt(serialNumbersPickers.SerialNumbersItemEntities.Count - 1).OldQuantity = 0;
                                    serialNumbersPickers.SerialNumbersItemEntities.ElementAt(serialNumbersPickers.SerialNumbersItemEntities.Count - 1).OldExpiryDate = DateTime.Now;
                                    serialNumbersPickers.SerialNumbersItemEntities.ElementAt(serialNumbersPickers.SerialNumbersItemEntities.Count - 1).SerialLotType = type;
                                    serialNumbersPickers.SerialNumbersItemEntities.ElementAt(serialNumbersPickers.SerialNumbersItemEntities.Count - 1).LineNumber = row;
                                }
                            }
                        }
                    }

                    // A true result from EventOpenSerialNumbers takes the write-back path; false
                    // keeps the stored entries and only reconciles the row quantity with them.
                    if (EventOpenSerialNumbers(serialNumbersPickers))
                    {
                        decimal totalQtyAssigned = 0;
                        List<SerialNumberEntity> serialNumbersInRow = new List<SerialNumberEntity>();
                        // Builds fresh entities from the picker's entries instead of storing the
                        // picker's own objects, and sums their quantities as the new total.
                        for (int i = 0; i < serialNumbersPickers.SerialNumbersItemEntities.Count; i++)
                        {
                            totalQtyAssigned += serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).Quantity;
                            SerialNumberEntity temp = new SerialNumberEntity();
                            if (serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).LastDoc != null)
                            {
                                temp.LastDoc = serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).LastDoc;
                            }
                            temp.SerialNumber = serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).SerialNumber;
                            temp.Location = serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).Location;
                            temp.Quantity = serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).Quantity;
                            temp.Unit = serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).Unit;
                            temp.IsExpiryDateExists = isExpiryDate;
                            temp.ExpiryDate = serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).ExpiryDate;
                            temp.SerialLotType = serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).SerialLotType;
                            temp.LineNumber = serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).LineNumber;
                            temp.IsDimensionExists = isDimensions;
                            temp.Dimension = serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).Dimension;
                            // Old values are kept only when the entry had an old serial number
                            // that differs from the current one. Otherwise they are reset, so the
                            // entry records no replacement.
                            if (!string.IsNullOrEmpty(serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).OldSerialNumber) && serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).OldSerialNumber != serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).SerialNumber)
                            {
                                temp.OldSerialNumber = serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).OldSerialNumber;
                                temp.OldQuantity = serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).OldQuantity;
                                temp.OldExpiryDate = serialNumbersPickers.SerialNumbersItemEntities.ElementAt(i).OldExpiryDate;
                            }
                            else
                            {
                                temp.OldSerialNumber = string.Empty;
                                temp.OldQuantity = 0;
                                temp.OldExpiryDate = DateTime.Now;
                            }
                            serialNumbersInRow.Add(temp);
                        }
                        // Replaces the row's serial data and sets the "Assigned" marker that the
                        // scans at the top of this method look for on other rows.
                        OriginalItems.ElementAt(row).UserData = serialNumbersInRow;
                        OriginalItems.ElementAt(row).SerialLot = "Assigned";
                        // The picker result overrides the row quantity. Example: row quantity 4
                        // with entries totaling 3 sets Quantity to 3 and runs
                        // AfterEditOriginalItems for the Quantity column. Its last argument is
                        // true for type 1 and dimension rows and false otherwise.
                        if (quantity != totalQtyAssigned)
                        {
                            OriginalItems.ElementAt(row).Quantity = totalQtyAssigned;
                            if (type == 1)
                            {
                                AfterEditOriginalItems(OIEnum.Quantity.GetDescriptionAttribute(), row, false, true);
                            }
                            else if (isDimensions)
                            {
                                AfterEditOriginalItems(OIEnum.Quantity.GetDescriptionAttribute(), row, false, true);
                            }
                            else
                            {
                                AfterEditOriginalItems(OIEnum.Quantity.GetDescriptionAttribute(), row, false, false);
                            }
                        }
                    }
                    else
                    {
                        // If the row has never been picked there is nothing to reconcile, and the
                        // method returns without firing the last-row focus event.
                        List<SerialNumberEntity> serialNumbersInRow = new List<SerialNumberEntity>();
                        serialNumbersInRow = OriginalItems.ElementAt(row).UserData;
                        if (serialNumbersInRow == null)
                        {
                            return;
                        }
                        decimal totalQtyAssigned = 0;
                        // Type 1 and dimension entries carry their own amounts, so the total is
                        // their sum. For plain serial items each entry counts as one unit, so the
                        // total is the entry count.
                        if (type == 1)
                        {
                            foreach (SerialNumberEntity qty in serialNumbersInRow)
                            {
                                totalQtyAssigned += qty.Quantity;
                            }
                        }
                        else if (isDimensions)
                        {
                            foreach (SerialNumberEntity qty in serialNumbersInRow)
                            {
                                totalQtyAssigned += qty.Quantity;
                            }
                        }
                        else
                        {
                            totalQtyAssigned = serialNumbersInRow.Count;
                        }
                        // Any mismatch sets the row quantity to that total. Here
                        // AfterEditOriginalItems always gets false as its last argument.
                        if (quantity != totalQtyAssigned)
                        {
                            OriginalItems.ElementAt(row).Quantity = totalQtyAssigned;
                            AfterEditOriginalItems(OIEnum.Quantity.GetDescriptionAttribute(), row, false, false);
                        }
                    }
                }
                // Fires only after a normal finish; the early return on a row with no serial data
                // and any caught exception both skip it.
                if (EventGridLastrowFocus != null)
                {
                    EventGridLastrowFocus(true);
                }
            }
            catch (Exception ex)
            {
                // Errors end up here, including those from the awaited repository call, since an
                // async void method cannot pass them to its caller.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Invokes EventRepackItemsGetIndexOfCell first, when attached, so the view can update the
        /// cell position before SelectedRowIndex and FieldName are read. SelectedRepackagedItems
        /// must be set, because its Number is read directly.
        /// </summary>
        public void PickerRepackItemsClick()
        {
            if (EventRepackItemsGetIndexOfCell != null)
            {
                EventRepackItemsGetIndexOfCell();
            }
            OpenPickerRepackItem(SelectedRowIndex, FieldName, SelectedRepackagedItems.Number);
        }

        /// <summary>
        /// On a row or column change in the original-items grid, refreshes the cell position
        /// through the optional event, then loads warehouse details for SelectedRowIndex. An empty
        /// grid does nothing.
        /// </summary>
        void OriginalItemsRowColChange()
        {
            if (OriginalItems.Count > 0)
            {
                if (EventOriginalItemsGetIndexOfCell != null)
                {
                    EventOriginalItemsGetIndexOfCell();
                }
                GetWarehouseDetailsOI(SelectedRowIndex);
            }
        }
    }
}
