/*
 * Works out container and upsell rows for the sales invoice grid and writes the user's choices
 * back into SalesEntities. CheckContainer builds container entries, either from existing container
 * rows or by dividing each transacted quantity by a per-container quantity, and merges duplicates.
 * It then either appends rows directly (process-on-fly) or passes the list through
 * EventOpenInvItemContainers and applies the quantities that come back. FetchUpsellItems sets
 * IsUpsellItemEnabled from a lookup of every row's number, then offers upsell parts through
 * EventOpenInventoryUpsellsForm and updates or appends upsell rows. Both paths change a row by
 * setting one field and calling GridAfterEdit with that field's description and row index, and
 * they place ValidateGridAddNewIfNeeded before and after each appended row.
 */
using DevExpress.Mvvm.DataAnnotations;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Common.Enums;
using Palladium.Common;
using System.Windows.Forms;
using System.ComponentModel;
using Palladium.Entities.AccountsReceivable;
using Palladium.CustomControls;


namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        /// <summary>
        /// event that checks if transacting item is container item
        /// use: check record
        /// </summary>
        public async System.Threading.Tasks.Task CheckContainer(bool isContainer, bool isEdit = false, int row = 0, bool isProcessOnFly = false)
        {
            // Reentrancy guard: GridAfterEdit calls made while adding rows can trigger this
            // method again, and the Busy tag makes those calls return at once. That return
            // happens before the try block, so only the run that set the tag clears it.
            if (CheckContainerTag == "Busy") return;
            try
            {
                // Nothing is computed unless a handler is attached, because the results can only
                // be applied after the dialog raised by this event returns true.
                if (EventOpenInvItemContainers != null)
                {
                    // Collects one entry per container candidate; the same key can appear many
                    // times here, and the grouping below merges those entries.
                    List<InvItemContainersEntity> ContainerList = new List<InvItemContainersEntity>();

                    //if the current row is container, do not check this row again
                    if (_recordTag == SystemVariables.RecordTag) return;
                        CheckContainerTag = "Busy";
                    _isContainerItemsOpened = true;

                    // The container quantity table is loaded once per call and reused by both
                    // lookups below, which match on PartNumber.
                    IEnumerable<Palladium.Entities.InvContainerEntity> containerList = await _salesDB.GetQuantityContainers();
                    List<InvContainerEntity> containerListDB = new List<InvContainerEntity>(containerList);

                    try
                    {
                        // With isContainer, only rows already flagged as container items are
                        // gathered, using their current Qty, so the dialog shows the existing
                        // containers for editing.
                        if (isContainer)
                        {
                            foreach (var item in SalesEntities)
                            {
                                if (item.IsContainerItem)
                                {

                                    decimal qty = new decimal();
                                    string location = string.Empty;

                                    // Container size for this part; FirstOrDefault yields 0 when
                                    // the part has no entry in the table.
                                    qty = containerListDB.Where(x => x.PartNumber == item.Number).Select(x => x.Quantity).FirstOrDefault();

                                    InvItemContainersEntity container = new InvItemContainersEntity
                                    {
                                        ItemNumber = item.Number,
                                        LocationDesc = location,
                                        Description = item.Description,
                                        Quantity = qty,
                                        ContainerItems = item.Qty,
                                        LocationName = item.Location,
                                        IdGuid = item.ContainerItemGUID
                                    };

                                    ContainerList.Add(container);
                                }
                            }
                        }
                        else
                        {
                            foreach (var item in SalesEntities)
                            {
                                // With isProcessOnFly every row is expanded into containers;
                                // otherwise only the edited row (isEdit with a matching index) is.
                                // All other rows fall to the else branch.
                                if (isProcessOnFly || (isEdit && row == SalesEntities.IndexOf(item)))
                                {
                                    try
                                    {
                                        // Container definitions for the row's item at the row's
                                        // location; each definition becomes at most one entry per
                                        // row.
                                        List<InvItemContainersEntity> containerListInv = new List<InvItemContainersEntity>(await _salesDB.GetInvContainerList(item.Number, item.Location));

                                        if (containerListInv != null)
                                        {

                                            // The row gets a GUID on first use so every container
                                            // generated from it carries the same IdGuid, which
                                            // links container rows back to this source row later.
                                            if (item.ContainerItemGUID == null)
                                            {
                                                item.ContainerItemGUID = Guid.NewGuid();
                                            }

                                            foreach (var containerItem in containerListInv)
                                            {
                                                InvItemContainersEntity container = new InvItemContainersEntity();

                                                // Container count for one definition, e.g. Qty 25
                                                // with Quantity 10 gives quotient 2.5, truncated to
                                                // 2, remainder 0.5, then 3 when IsRoundUp is set and
                                                // 2 otherwise; Qty 20 gives exactly 2 with no
                                                // remainder.
                                                decimal transacItem = item.Qty;
                                                decimal containerQty = 0;
                                                decimal reminder;
                                                bool RoundUp = containerItem.IsRoundUp;

                                                // A negative transacted quantity skips the division,
                                                // so containerQty stays 0 and no entry is added for
                                                // this definition.
                                                if (transacItem >= 0)
                                                {
                                                    decimal quotient = transacItem / containerItem.Quantity;

                                                    containerQty += Math.Truncate(quotient);

                                                    reminder = quotient - Math.Truncate(quotient);

                                                    if (reminder > 0 && RoundUp)
                                                        containerQty += 1;
                                                }

                                                // Definitions that produce zero containers, such as
                                                // Qty 5 with Quantity 10 and no round-up, are
                                                // dropped here.
                                                if (containerQty > 0)
                                                {
                                                    // The instance is added once its fields are set;
                                                    // the grouping later sums ContainerItems per key.
                                                    container.ItemNumber = containerItem.ItemNumber;
                                                    container.LocationDesc = containerItem.LocationDesc;
                                                    container.Description = containerItem.Description;
                                                    container.Quantity = containerItem.Quantity;
                                                    container.ContainerItems = containerQty;
                                                    container.LocationName = containerItem.LocationName;
                                                    container.IdGuid = item.ContainerItemGUID;
                                                    container.DecimalQuantity = containerItem.DecimalQuantity;

                                                    ContainerList.Add(container);
                                                }
                                            }
                                        }
                                    }
                                    catch
                                    {

                                    }
                                }
                                else
                                {
                                    //add container rows that do not belong to the current row
                                    if (item.IsContainerItem && item.ContainerItemGUID != SalesEntities.ElementAt(row).ContainerItemGUID)
                                    {
                                        decimal qty = new decimal();
                                        string location = string.Empty;

                                        qty = containerListDB.Where(x => x.PartNumber == item.Number).Select(x => x.Quantity).FirstOrDefault();

                                        InvItemContainersEntity container = new InvItemContainersEntity
                                        {
                                            ItemNumber = item.Number,
                                            LocationDesc = location,
                                            Description = item.Description,
                                            Quantity = qty,
                                            ContainerItems = item.Qty,
                                            LocationName = item.Location,
                                            IdGuid = item.ContainerItemGUID
                                        };

                                        ContainerList.Add(container);
                                    }
                                }
                            }
                        }
                    }
                    catch (Exception)
                    {
                    }

                    // Entries that match on every key field, including IdGuid, are merged and
                    // their ContainerItems added up; e.g. two source rows sharing a GUID that each
                    // need 2 of the same container become one entry of 4.
                    var filteredQuery = ContainerList.GroupBy(x => new
                    {
                        x.ItemNumber,
                        x.LocationDesc,
                        x.Description,
                        x.Quantity,
                        x.LocationName,
                        x.DecimalQuantity,
                        x.IdGuid
                    })
                   .Select(group => new InvItemContainersEntity
                   {
                       ItemNumber = group.Key.ItemNumber,
                       LocationDesc = group.Key.LocationDesc,
                       Description = group.Key.Description,
                       Quantity = group.Key.Quantity,
                       LocationName = group.Key.LocationName,
                       DecimalQuantity = group.Key.DecimalQuantity,
                       IdGuid = group.Key.IdGuid,
                       ContainerItems = group.Sum(x => x.ContainerItems)
                   });

                    // The list is replaced on each call, so the dialog and the on-the-fly path
                    // only see this run's results.
                    _inventoryItemContainerViewModel.InvItemContainerList = new List<Palladium.Entities.AccountsReceivable.InvItemContainersEntity>();

                    //Add into view list
                    foreach (var container in filteredQuery)
                    {

                        //get the same number from transaction grid
                        if (SalesEntities.Any(sale => sale.Number == container.ItemNumber && sale.Location == container.LocationDesc && sale.Qty == container.Quantity && sale.IsContainerItem == true))
                        {
                            container.ContainerItems = 0;
                        }

                        InvItemContainersEntity cont = new InvItemContainersEntity();

                        if (container.ContainerItems > 0)
                        {
                            cont.ItemNumber = container.ItemNumber;
                            cont.LocationDesc = container.LocationDesc;
                            cont.Description = container.Description;
                            cont.Quantity = container.Quantity;
                            cont.ContainerItems = container.ContainerItems;
                            // The location name is resolved through FetchInvLocation, awaited once
                            // per entry, before the entry is shown or used.
                            cont.LocationName = await FetchInvLocation(container.ItemNumber, true, container.LocationName);
                            cont.DecimalQuantity = container.DecimalQuantity;
                            cont.IdGuid = container.IdGuid;

                            _inventoryItemContainerViewModel.InvItemContainerList.Add(cont);

                            // On-the-fly mode skips the dialog and appends a container row for
                            // each entry right away.
                            if (isProcessOnFly && cont.ContainerItems > 0)
                            {
                                ValidateGridAddNewIfNeeded(false, false, false);

                                // The row filled in is the last row of SalesEntities once the
                                // preceding call has run.
                                int newRow = SalesEntities.Count() - 1;

                                SalesEntities[newRow].Number = cont.ItemNumber;
                                // Each field is set first and GridAfterEdit is called after it
                                // with the same row index, so the grid reacts to Number before
                                // Location and Qty are set.
                                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), newRow);

                                SalesEntities[newRow].Location = cont.LocationName;
                                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Location), newRow);

                                // The row quantity is set to the computed container count.
                                SalesEntities[newRow].Qty = cont.ContainerItems;
                                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), newRow);

                                // These flags are set after the GridAfterEdit calls, and together
                                // they mark the new row as a container row tied to its source
                                // row's GUID.
                                SalesEntities[newRow].IsContainerItem = true;
                                SalesEntities[newRow].ContainerItemGUID = cont.IdGuid;

                                ValidateGridAddNewIfNeeded(false, false, false);
                            }

                        }

                    }//end for each

                    

                    try
                    {
                        if (!isProcessOnFly)
                        {
                            //open form here
                            if (_inventoryItemContainerViewModel.InvItemContainerList != null && _inventoryItemContainerViewModel.InvItemContainerList.Count > 0)
                            {
                                // The handler returns true when the user accepts the dialog; it
                                // gets the same list instance, so the ContainerItems values read
                                // afterwards reflect the user's edits.
                                if (EventOpenInvItemContainers((_inventoryItemContainerViewModel.InvItemContainerList)))
                                {
                                    //Dump Data to Grid
                                    foreach (var o in _inventoryItemContainerViewModel.InvItemContainerList.GroupBy(x => new
                                    {
                                        x.ItemNumber,
                                        x.LocationName,
                                        x.IdGuid
                                    })
                                   .Select(group => new InvItemContainersEntity
                                   {
                                       ItemNumber = group.Key.ItemNumber,
                                       LocationName = group.Key.LocationName,
                                       IdGuid = group.Key.IdGuid,
                                       Quantity = group.Sum(x => x.ContainerItems)

                                   }))
                                    {
                                        // isNew turns true when an existing row is updated;
                                        // despite its name, true here means no new row is
                                        // appended.
                                        bool isNew = false;

                                        for (int ctr = 0, ctrLen = SalesEntities.Count; ctr < ctrLen; ctr++)
                                        {
                                            // An existing row matches only when it is a container
                                            // row for the same item and the same source GUID;
                                            // every matching row gets the new Qty.
                                            if (SalesEntities.ElementAt(ctr).Number == o.ItemNumber && SalesEntities.ElementAt(ctr).IsContainerItem)
                                            {
                                                if (SalesEntities.ElementAt(ctr).ContainerItemGUID == o.IdGuid)
                                                {
                                                    isNew = true;

                                                    SalesEntities.ElementAt(ctr).Qty = o.Quantity;
                                                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), ctr);
                                                }
                                            }
                                        }//End For

                                        // A total of zero with no existing row adds nothing, so
                                        // clearing a quantity in the dialog never creates an empty
                                        // row.
                                        if (!isNew && o.Quantity > 0)
                                        {
                                            ValidateGridAddNewIfNeeded(false, false, false);


                                            int newRow = SalesEntities.Count() - 1;

                                            SalesEntities[newRow].Number = o.ItemNumber;
                                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), newRow);

                                            SalesEntities[newRow].Location = o.LocationName;
                                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Location), newRow);

                                            SalesEntities[newRow].Qty = o.Quantity;
                                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), newRow);

                                            SalesEntities[newRow].IsContainerItem = true;
                                            SalesEntities[newRow].ContainerItemGUID = o.IdGuid;

                                            ValidateGridAddNewIfNeeded(false, false, false);
                                        }
                                    }

                                }
                            }
                            else
                            {
                                // The warning appears only when existing container rows were asked
                                // for and none were found; the computed path stays silent when
                                // nothing applies.
                                if (isContainer)
                                {
                                    MessageBox.Show(SystemVariables.ContainerNotExist, "", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                    
                                }
                            }
                        }
                    }
                    catch (Exception)
                    {
                    }



                }//if event not null
            }
            catch (Exception)
            {
            }
            finally
            {
                // Runs on every exit that passes through the try, including the early return at
                // the RecordTag check, so the Busy tag never stays set after those exits.
                CheckContainerTag = "";
            }
        }

        /// <summary>
        /// Async void: callers cannot await it, so the grid may change before the dialog opens;
        /// _isUpsellItemLoad turns the call into a no-op while it is set.
        /// </summary>
        public async void FetchUpsellItems(string partNumber = "", bool isCheckUpsellExistOnly = false)
        {
            if (this._isUpsellItemLoad)
                return;

            try
            {
                // The flag starts false and ends false on every early return below, including an
                // empty grid.
                IsUpsellItemEnabled = false;
                if (SalesEntities.Count > 0)
                {
                    // Any row without a part number stops the method before the lookup and the
                    // dialog, leaving the flag disabled.
                    if (SalesEntities.Any(s => string.IsNullOrEmpty(s.Number)))
                        return;

                    // Builds a "~"-terminated list of every row's number, e.g. rows A100 and B200
                    // give "A100~B200~".
                    System.Text.StringBuilder stringArrayData = new System.Text.StringBuilder();

                    foreach (SalesEntity item in SalesEntities)
                    {
                        stringArrayData.Append(item.Number);
                        stringArrayData.Append("~");
                    }

                    // A positive count from the lookup enables the upsell control.
                    if (await this._commonAccessDB.GetPartItemNumber(stringArrayData.ToString()) > 0)
                        IsUpsellItemEnabled = true;
                }

                // In check-only mode the method stops after the flag is set and never loads
                // upsells or opens the dialog.
                if (isCheckUpsellExistOnly)
                    return;

                List<InvItemContainersEntity> ContainerList = new List<InvItemContainersEntity>();               

                try
                {
                    // Upsell parts depend on the part number, customer name, transaction type and
                    // _quantityUpsell; if this or any fetch in the block throws, the empty catch
                    // below leaves ContainerList as collected so far and the method goes on with
                    // it.
                    IEnumerable<UpsellItemEntity> addons = await this._salesDB.GetInvUpsellList(partNumber, this.CustName, this._transactionType, this._quantityUpsell);
                    List<UpsellItemEntity> upsellItems = new List<UpsellItemEntity>(addons);
                    List<string> locationDesc = new List<string>(await _salesDB.GetLocationDesc()).ToList();

                    // Every upsell part is paired with every grid row, so three rows and two
                    // upsell parts give six entries before the grouping.
                    foreach (var item in SalesEntities)
                    {
                        foreach (var upsellItem in upsellItems)
                        {
                            InvItemContainersEntity container = new InvItemContainersEntity();

                            decimal transacItem = item.Qty;

                            container.ItemNumber = upsellItem.PartNumber;
                            // LocationDesc keeps the row's location only when it appears in the
                            // known location descriptions, otherwise it is an empty string.
                            container.LocationDesc = locationDesc.Contains(item.Location) ? item.Location : string.Empty;
                            container.Description = upsellItem.PartDescription;                            

                            // Proportionate parts scale by _quantityUpsell, e.g. QtyToUse 2 with
                            // _quantityUpsell 3 gives 6; other parts use QtyToUse unchanged.
                            if (upsellItem.IsUseProportionateQty)
                            {
                                container.Quantity = (upsellItem.QtyToUse * this._quantityUpsell);
                            }
                            else
                            {
                                container.Quantity = upsellItem.QtyToUse;
                            }
                            
                            container.LocationName = item.Location;

                            ContainerList.Add(container);
                        }
                    }
                }
                catch
                {
                }

                // The grouping only removes duplicates: rows that share a location yield identical
                // entries, which collapse into one without summing quantities.
                var filteredQuery = ContainerList.GroupBy(x => new
                {
                    x.ItemNumber,
                    x.LocationDesc,
                    x.Description,
                    x.Quantity,
                    x.LocationName
                })
                .Select(group => new InvItemContainersEntity
                {
                    ItemNumber = group.Key.ItemNumber,
                    LocationDesc = group.Key.LocationDesc,
                    Description = group.Key.Description,
                    Quantity = group.Key.Quantity,
                    LocationName = group.Key.LocationName
                });

                InvUpsellItemsViewModel vm = new InvUpsellItemsViewModel();

                foreach (var item in filteredQuery)
                {
                    // UpsellDescription is filled from the entry's LocationDesc value.
                    vm.InvUpsellItemsEntities.Add(new InvUpsellEntity()
                    {
                        PartItemNumber = item.ItemNumber,                        
                        UpsellDescription = item.LocationDesc,                        
                        Description = item.Description,                        
                        QtyToUse = item.Quantity,                        
                        LocationName = item.LocationName
                    });
                }

                // With no upsell parts found the dialog is never raised.
                if (vm.InvUpsellItemsEntities != null && vm.InvUpsellItemsEntities.Count > 0)
                {
                    if (this.EventOpenInventoryUpsellsForm(vm))
                    {
                        // Accepted entries are summed per part and location, so one part listed
                        // under the same location twice becomes a single quantity.
                        foreach (var item in vm.InvUpsellItemsEntities.GroupBy(x => new
                        {
                            x.PartItemNumber,
                            x.LocationName                            
                        })
                            .Select(group => new InvItemContainersEntity
                            {
                                ItemNumber = group.Key.PartItemNumber,
                                LocationName = group.Key.LocationName,                                
                                Quantity = group.Sum(x => x.QtyToUse)
                            }))
                        {
                            bool isNew = false;

                            // i tracks the index of the current row so that GridAfterEdit is told
                            // which row changed.
                            int i = 0;

                            foreach (var sales in this.SalesEntities)
                            {
                                // Only rows already flagged IsUpsellItem with the same number and
                                // location are updated; a regular row of the same part is left
                                // alone.
                                if (sales.Number == item.ItemNumber && sales.Location == item.LocationName && sales.IsUpsellItem)
                                {
                                    isNew = true;

                                    sales.Qty = item.Quantity;
                                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), i);
                                }

                                i++;
                            }

                            // As in CheckContainer, isNew true means a row was updated, and a zero
                            // total with no match adds nothing.
                            if (!isNew && item.Quantity > 0)
                            {
                                ValidateGridAddNewIfNeeded(false, false, false);

                                int newRow = SalesEntities.Count() - 1;

                                SalesEntities[newRow].Number = item.ItemNumber;
                                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), newRow);

                                SalesEntities[newRow].Location = item.LocationName;
                                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Location), newRow);

                                SalesEntities[newRow].Qty = item.Quantity;
                                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), newRow);

                                // The flag is set after the GridAfterEdit calls and lets a later
                                // run of this method find and update this row instead of appending
                                // another.
                                SalesEntities[newRow].IsUpsellItem = true;

                                ValidateGridAddNewIfNeeded(false, false, false);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Any failure outside the inner fetch block is shown to the user rather than
                // rethrown, since nothing can await this method.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Asks the view to focus a cell; without a subscriber the call does nothing.
        /// </summary>
        public void FocusedGridCell(int row, string fieldName)
        {
            if (this.EventFocussedGridCell != null)
                this.EventFocussedGridCell(row, fieldName);
        }

        #region get decimal qty
        /// <summary>
        /// Loads the decimal-place count for one row's item into the shared _decPlaces field; being
        /// async void, the field may still hold its old value when the caller carries on.
        /// </summary>
        public async void SetDecimal(int row)
        {
            try
            {
                //Load Decimal Flag
                string itemNumber = this._salesEntities.ElementAt(row).Number;
                // ElementAt above throws for a row outside the collection, and that exception
                // lands in the catch and is shown by ErrorDialog instead of reaching the caller.
                _decPlaces = await _commonAccessDB.GetDecimalQuantity(itemNumber);

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

        }
        #endregion
    }
}
