/*
 * Builds container and upsell suggestions for the sales grid and writes the accepted ones back
 * into SalesEntities as sales lines. CheckContainer collects container entries in one of two ways:
 * from rows already flagged as container items, or by dividing a line's quantity by each
 * configured container's capacity. It merges duplicate entries, passes the list to
 * EventOpenInvItemContainers, and then updates or appends grid rows. FetchUpsellItems follows the
 * same pattern for upsell parts through EventOpenInventoryUpsellsForm. Both append a row by
 * calling ValidateGridAddNewIfNeeded and filling the last row one field at a time, calling
 * GridAfterEdit after each field, and both tie added rows to their source line through a shared
 * GUID.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Data;
using System.ComponentModel;
using System.Windows.Forms;
using System.Windows.Input;
using System.Windows.Controls;
using System.Threading.Tasks;
using System.Windows;
using DevExpress.Xpf.Grid;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Model;
using Palladium.ViewModels;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region METHODS

        /// <summary>
        /// Starts CheckContainer without awaiting the returned Task, so this method returns before
        /// the lookups finish. CheckContainer catches exceptions inside its main body itself.
        /// </summary>
        public void CheckContainers(bool isContainer)
        {
            this.CheckContainer(isContainer);
        }
        /// <summary>
        /// isContainer lists rows that are already container rows. Otherwise, isEdit with row
        /// recomputes containers for that one line, and isProcessOnFly recomputes them for every
        /// line and appends the resulting rows directly instead of showing the dialog.
        /// </summary>
        public async Task CheckContainer(bool isContainer, bool isEdit = false, int row = 0, bool isProcessOnFly = false)
        {
            // Re-entrancy guard: the tag is set to "Busy" before the first await and cleared in
            // the finally block, so a call made while a run is pending returns immediately.
            if (CheckContainerTag == "Busy") return;
            if (_recordTag == SystemVariables.RecordTag) return;

            // The flag is set before the subscriber check, so it becomes true even when no handler
            // is attached and nothing else runs.
            _isContainerItemsOpened = true;

            if (this.EventOpenInvItemContainers != null)
            {
                bool isRoundUp;
                decimal containerItems = 0, qty = 0;
                var ContainerList = new List<InvItemContainersEntity>();
                CheckContainerTag = "Busy";
                try
                {
                    // Stock quantities keyed by PartItemNumber; they only supply the Quantity
                    // shown for rows that are already container items.
                    var invContainerList = await this._salesDB.GetQuantityContainers();
                    List<InvContainerEntity> quantityContainerList = new List<InvContainerEntity>(invContainerList);

                    try
                    {
                        // In this mode no container counts are calculated: each existing container
                        // row is listed with its own Qty as the count.
                        if (isContainer)
                        {
                            foreach (SalesEntity item in this.SalesEntities)
                            {

                                if (item.IsContainerItem)
                                {
                                    decimal instock = 0;
                                    string locationDesc = string.Empty;
                                    //get the quantity for the location from the location list
                                    instock = quantityContainerList.Where(x => x.PartItemNumber == item.Number).Select(x => x.Quantity).FirstOrDefault();
                                    InvItemContainersEntity container = new InvItemContainersEntity();
                                    container.ItemNumber = item.Number;
                                    // LocationDesc stays empty here, and the zeroing check further
                                    // down compares sale.Location with LocationDesc, so these
                                    // entries are only zeroed against lines whose Location is
                                    // empty.
                                    container.LocationDesc = locationDesc;
                                    container.Description = item.Description;
                                    container.Quantity = instock;
                                    container.ContainerItems = item.Qty;
                                    container.LocationName = item.Location;
                                    container.IdGuid = item.ContainerItemGUID;
                                    ContainerList.Add(container);
                                }
                            }
                        }
                        else
                        {
                            foreach (SalesEntity item in this.SalesEntities)
                            {
                                // On the fly, every line gets its containers computed; in edit
                                // mode only the line at index row does. IndexOf makes this a
                                // linear search per line.
                                if (isProcessOnFly || (isEdit && row == this.SalesEntities.IndexOf(item)))
                                {
                                    // Any exception while fetching or computing skips the
                                    // remaining containers of this line only; the foreach moves on
                                    // to the next line.
                                    try
                                    {
                                        // Containers configured for this item at this line's
                                        // location; each entry's Quantity is read below as how
                                        // many items one container holds.
                                        List<InvItemContainersEntity> list = new List<InvItemContainersEntity>(await this._salesDB.GetInvContainerList(item.Number, item.Location));
                                        if (list != null)
                                        {
                                            // The GUID is created once per line and copied into
                                            // every container entry for it, so rows added later
                                            // can be matched back to this line and recognised on
                                            // the next run.
                                            if (!item.ContainerItemGUID.HasValue)
                                                item.ContainerItemGUID = System.Guid.NewGuid();
                                            foreach (InvItemContainersEntity cont in list)
                                            {
                                                InvItemContainersEntity container = new InvItemContainersEntity();
                                                containerItems = item.Qty;
                                                qty = 0;
                                                isRoundUp = cont.IsRoundUp;
                                                // Example: Qty 25 with a capacity of 12 gives
                                                // 2.0833; truncation gives 2, and IsRoundUp adds one
                                                // for the remainder, giving 3. A negative Qty skips
                                                // the division and leaves qty at 0.
                                                if (containerItems >= 0)
                                                {
                                                    var total = containerItems / cont.Quantity;
                                                    qty += Math.Truncate(total);
                                                    if ((total - Math.Truncate(total)) > 0 & isRoundUp)
                                                        qty++;
                                                }
                                                // A zero count, for example Qty 0 or a capacity
                                                // larger than Qty without round-up, adds no entry
                                                // for this container.
                                                if (qty > 0)
                                                {
                                                    container.ItemNumber = cont.ItemNumber;
                                                    container.LocationDesc = cont.LocationDesc;
                                                    container.Description = cont.Description;
                                                    container.Quantity = cont.Quantity;
                                                    container.ContainerItems = qty;
                                                    container.LocationName = cont.LocationName;
                                                    container.IdGuid = item.ContainerItemGUID;
                                                    container.DecimalQuantity = cont.DecimalQuantity;
                                                    ContainerList.Add(container);
                                                }
                                            }
                                        }
                                    }
                                    catch
                                    {
                                    }
                                }
                                else if (item.IsContainerItem && item.ContainerItemGUID != this.SalesEntities.ElementAt(row).ContainerItemGUID)
                                {
                                    // Reached for container rows whose GUID differs from the
                                    // edited row's GUID; they are listed with their current Qty so
                                    // the dialog shows them alongside the recomputed ones. It is
                                    // never reached on the fly, because the first branch takes
                                    // every line then.
                                    decimal instock = 0;
                                    string locationDesc = string.Empty;
                                    //get the quantity for the location from the location list
                                    instock = quantityContainerList.Where(x => x.PartItemNumber == item.Number).Select(x => x.Quantity).FirstOrDefault();
                                    InvItemContainersEntity container = new InvItemContainersEntity();
                                    container.ItemNumber = item.Number;
                                    container.LocationDesc = locationDesc;
                                    container.Description = item.Description;
                                    container.Quantity = instock;
                                    container.ContainerItems = item.Qty;
                                    container.LocationName = item.Location;
                                    container.IdGuid = item.ContainerItemGUID;
                                    ContainerList.Add(container);
                                }
                            }
                        }
                    }
                    catch
                    {
                    }

                    // Entries equal in every field except ContainerItems are merged into one, with
                    // the counts added: two entries for the same container and GUID with counts 2
                    // and 3 become one entry with 5.
                    var grouped = ContainerList.GroupBy(x => new { x.ItemNumber, x.LocationDesc, x.Description, x.Quantity, x.LocationName, x.DecimalQuantity, x.IdGuid }).Select(group => new InvItemContainersEntity { ItemNumber = group.Key.ItemNumber, LocationDesc = group.Key.LocationDesc, Description = group.Key.Description, Quantity = group.Key.Quantity, LocationName = group.Key.LocationName, DecimalQuantity = group.Key.DecimalQuantity, IdGuid = group.Key.IdGuid, ContainerItems = group.Sum(x => x.ContainerItems) });

                    // A new list replaces the previous run's entries, so the dialog only ever
                    // shows this run's result.
                    _inventoryItemContainerViewModel.InvItemContainerList = new System.Collections.Generic.List<InvItemContainersEntity>();
                    foreach (InvItemContainersEntity container in grouped)
                    {

                        // A container is dropped by setting its count to 0 when a container row
                        // exists with the same number, with Location equal to LocationDesc, and
                        // with Qty equal to the container's Quantity.
                        if (this.SalesEntities.Any(sale => sale.Number == container.ItemNumber && sale.Location == container.LocationDesc && sale.Qty == container.Quantity && sale.IsContainerItem))
                        {
                            container.ContainerItems = 0;
                        }
                        var invItemContainersEntity = new InvItemContainersEntity();
                        if (container.ContainerItems > 0)
                        {
                            invItemContainersEntity.ItemNumber = container.ItemNumber;
                            invItemContainersEntity.LocationDesc = container.LocationDesc;
                            invItemContainersEntity.Description = container.Description;
                            invItemContainersEntity.Quantity = container.Quantity;
                            invItemContainersEntity.ContainerItems = container.ContainerItems;
                            // The stored location name is passed through FetchInvLocation rather
                            // than copied, so the appended row or dialog gets the resolved
                            // location.
                            invItemContainersEntity.LocationName = await FetchInvLocation(container.ItemNumber, true, container.LocationName);
                            invItemContainersEntity.DecimalQuantity = container.DecimalQuantity;
                            invItemContainersEntity.IdGuid = container.IdGuid;
                            _inventoryItemContainerViewModel.InvItemContainerList.Add(invItemContainersEntity);
                            // On the fly there is no dialog: each non-zero container is appended
                            // as a new grid row right away, and the method skips the branch below.
                            if (isProcessOnFly)
                            {
                                try
                                {
                                    if (invItemContainersEntity.ContainerItems > 0)
                                    {
                                        // The new row is taken to be the last row after this call.
                                        // Each field is written and then GridAfterEdit runs for
                                        // that column and index, in the order Number, Location,
                                        // Qty, before the container flag and GUID are set.
                                        this.ValidateGridAddNewIfNeeded(false, false, false, true);
                                        var currIdx = this.SalesEntities.Count() - 1;
                                        this.SalesEntities[currIdx].Number = invItemContainersEntity.ItemNumber;
                                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), currIdx);
                                        this.SalesEntities[currIdx].Location = invItemContainersEntity.LocationName;
                                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Location), currIdx);
                                        this.SalesEntities[currIdx].Qty = invItemContainersEntity.ContainerItems;
                                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), currIdx);
                                        this.SalesEntities[currIdx].IsContainerItem = true;
                                        this.SalesEntities[currIdx].ContainerItemGUID = invItemContainersEntity.IdGuid;
                                        this.ValidateGridAddNewIfNeeded(false, false, false, true);
                                    }
                                }
                                catch
                                {

                                }
                            }
                        }
                    }
                    // The dialog path: containers are offered to the user, and grid rows change
                    // only when the handler returns true.
                    if (!isProcessOnFly)
                    {
                        try
                        {
                            if (this._inventoryItemContainerViewModel.InvItemContainerList != null && this._inventoryItemContainerViewModel.InvItemContainerList.Count > 0)
                            {
                                // The grouping below reads InvItemContainerList after the handler
                                // returns, so the counts it holds at that point are the ones
                                // applied to the grid.
                                if (this.EventOpenInvItemContainers.Invoke(this._inventoryItemContainerViewModel.InvItemContainerList))
                                {
                                    // Entries are regrouped by item, location name and GUID, and
                                    // Quantity is reused to carry the summed ContainerItems:
                                    // counts 2 and 1 for the same item and GUID become Quantity 3.
                                    var groupedItem = this._inventoryItemContainerViewModel.InvItemContainerList.GroupBy(x => new { x.ItemNumber, x.LocationName, x.IdGuid }).Select(group => new InvItemContainersEntity { ItemNumber = group.Key.ItemNumber, LocationName = group.Key.LocationName, IdGuid = group.Key.IdGuid, Quantity = group.Sum(x => x.ContainerItems) });
                                    
                                    foreach (InvItemContainersEntity cont in groupedItem)
                                    {
                                        bool found = false;
                                        int lenSalesEntities = this.SalesEntities.Count;
                                        // The loop has no break, so every container row with the
                                        // same number and GUID gets the new Qty, each followed by
                                        // GridAfterEdit for its own index.
                                        for (int idx = 0; idx < lenSalesEntities; idx++)
                                        {
                                            if (this.SalesEntities.ElementAt(idx).Number == cont.ItemNumber && this.SalesEntities.ElementAt(idx).IsContainerItem && this.SalesEntities.ElementAt(idx).ContainerItemGUID == cont.IdGuid)
                                            {
                                                found = true;
                                                this.SalesEntities.ElementAt(idx).Qty = cont.Quantity;
                                                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), idx);
                                            }
                                        }
                                        // With no matching row, a new row is appended only for a
                                        // positive total, so containers left at zero in the dialog
                                        // add nothing.
                                        if (!found && cont.Quantity > 0)
                                        {
                                            ValidateGridAddNewIfNeeded(false, false, false, true);
                                            var currIdx = this.SalesEntities.Count() - 1;
                                            this.SalesEntities[currIdx].Number = cont.ItemNumber;
                                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), currIdx);
                                            this.SalesEntities[currIdx].Location = cont.LocationName;
                                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Location), currIdx);
                                            this.SalesEntities[currIdx].Qty = cont.Quantity;
                                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), currIdx);
                                            this.SalesEntities[currIdx].IsContainerItem = true;
                                            this.SalesEntities[currIdx].ContainerItemGUID = cont.IdGuid;
                                            this.ValidateGridAddNewIfNeeded(false, false, false, true);

                                        }
                                    }
                                }
                            }
                            else if (isContainer)
                            {
                                // The warning only appears when listing existing containers finds
                                // none; an empty result from a recompute returns without a
                                // message.
                                System.Windows.Forms.MessageBox.Show(SystemVariables.ContainerNotExist, "", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            }
                        }
                        catch
                        {

                        }
                    }
                }
                catch
                {
                }
                finally
                {
                    // Runs on every exit path after the busy tag is set, so a failed run does not
                    // block later calls.
                    CheckContainerTag = "";
                }
            }
        }

        /// <summary>
        /// Fetch all upsell items associated with the specified stock item.
        /// </summary>
        /// <param name="partNumber">Part item number, e.g 01234</param>
        public async void FetchUpsellItems(string partNumber, bool isCheckUpsellExistOnly, int row = -1)
        {
            // While _isUpsellItemLoad is true, the call does nothing at all, including the enable
            // check below.
            if (_isUpsellItemLoad) return;

            try
            {
                // Disabled first, so the flag stays false when the grid is empty or the lookup
                // returns zero.
                this.IsUpsellItemEnabled = false;
                if (this.SalesEntities.Count > 0)
                {
                    // Non-empty item numbers are joined with a trailing "~" after each one:
                    // numbers A1 and B2 give "A1~B2~".
                    StringBuilder sbNumber = new StringBuilder();
                    foreach (SalesEntity record in this.SalesEntities)
                    {
                        if (record.Number.Length > 0)
                        {
                            sbNumber.Append(record.Number);
                            sbNumber.Append("~");
                        }
                    }
                    // Any positive result from the lookup for the joined numbers turns the upsell
                    // option on.
                    if (await _commonAccessDB.GetPartItemNumber(sbNumber.ToString()) > 0)
                    {
                        this.IsUpsellItemEnabled = true;
                    }
                }

                //check for Upsell only
                if (isCheckUpsellExistOnly) { return; }

                //Process Upsell if exist
                var ContainerList = new List<InvItemContainersEntity>();
                List<UpsellItemEntity> upsellItems = new List<UpsellItemEntity>();
                try
                {
                    // Upsells are fetched only when row is a valid index. With the default of -1
                    // the list stays empty, nothing is grouped, and no dialog opens.
                    for (var i = 0; i < this.SalesEntities.Count; i++)
                    {
                        if (row == i)
                        {
                            // The lookup uses the partNumber argument, not the Number of the row,
                            // together with the customer name, transaction type and
                            // _quantityUpsell.
                            var list = await _salesDB.GetInvUpsellList(partNumber, this.CustName, _transactionType, _quantityUpsell);
                            upsellItems = new List<UpsellItemEntity>(list);
                        }
                    }
                    List<string> locationDescriptions = new List<string>((await _salesDB.GetLocationDesc()).ToList());
                    var rec = 0;
                    foreach (SalesEntity item in this.SalesEntities)
                    {
                        if (row == rec)
                        {
                            foreach (UpsellItemEntity cont in upsellItems)
                            {
                                // An unset GUID is detected by comparing its string form with the
                                // all-zero GUID text, and a new GUID is assigned once per line,
                                // before the first upsell entry copies it.
                                if (item.UpsellItemGuid.ToString() == "00000000-0000-0000-0000-000000000000")
                                {
                                    item.UpsellItemGuid = System.Guid.NewGuid();
                                }
                                InvItemContainersEntity container = new InvItemContainersEntity();
                                // LocationDesc keeps the line's Location only when that text
                                // appears in the known location descriptions; otherwise it is
                                // empty.
                                string locationDesc = locationDescriptions.Contains(item.Location) ? item.Location : string.Empty;
                                container.ItemNumber = cont.PartNumber;
                                container.LocationDesc = locationDesc;
                                container.Description = cont.PartDescription;
                                // With proportionate quantity the upsell scales with
                                // _quantityUpsell: a QtyToUse of 2 with _quantityUpsell 3 gives 6;
                                // otherwise QtyToUse is used as is.
                                if (cont.IsUseProportionateQty)
                                {
                                    container.Quantity = cont.QtyToUse * _quantityUpsell;
                                }
                                else
                                {
                                    container.Quantity = cont.QtyToUse;
                                }

                                container.LocationName = item.Location;
                                container.IdGuid = item.UpsellItemGuid;
                                ContainerList.Add(container);
                            }
                        }
                        rec++;
                    }
                }
                catch
                {
                }

                // Unlike the container grouping, nothing is summed here: identical entries
                // collapse into one, keeping that single Quantity.
                var grouped = ContainerList.GroupBy(x => new { x.ItemNumber, x.LocationDesc, x.Description, x.Quantity, x.LocationName, x.IdGuid }).Select(group => new InvItemContainersEntity { ItemNumber = group.Key.ItemNumber, LocationDesc = group.Key.LocationDesc, Description = group.Key.Description, Quantity = group.Key.Quantity, LocationName = group.Key.LocationName, IdGuid = group.Key.IdGuid });

                InvUpsellItemsViewModel invUpsellItemsViewModel = new InvUpsellItemsViewModel();
                foreach (InvItemContainersEntity container in grouped)
                {
                    // The location description found above is carried in UpsellDescription.
                    invUpsellItemsViewModel.InvUpsellItemsEntities.Add(new InvUpsellEntity { PartItemNumber = container.ItemNumber, UpsellDescription = container.LocationDesc, Description = container.Description, QtyToUse = container.Quantity, LocationName = container.LocationName, Guid = container.IdGuid });
                }

                if (invUpsellItemsViewModel.InvUpsellItemsEntities != null && invUpsellItemsViewModel.InvUpsellItemsEntities.Count > 0)
                {
                    // Grid rows change only when the handler returns true; the entity list is read
                    // after it returns.
                    if (this.EventOpenInventoryUpsellsForm.Invoke(invUpsellItemsViewModel))
                    {
                        // Entries are regrouped by part, location name and GUID, with QtyToUse
                        // summed into Quantity: two entries of 2 and 4 give 6.
                        var groupedUpsell = invUpsellItemsViewModel.InvUpsellItemsEntities.GroupBy(x => new { x.PartItemNumber, x.LocationName, x.Guid }).Select(group => new InvItemContainersEntity { ItemNumber = group.Key.PartItemNumber, LocationName = group.Key.LocationName, IdGuid = group.Key.Guid, Quantity = group.Sum(x => x.QtyToUse) });
                        // In edit mode, focus moves to the Qty cell of the last row before any
                        // rows are updated or appended.
                        if (ReferenceProcessDocsSales == ProcessingEnum.Edit)
                        {
                            FocusedGridCell(this.SalesEntities.Count - 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty));
                        }
                        foreach (InvItemContainersEntity cont in groupedUpsell)
                        {
                            bool found = false;
                            int new_row = 0;
                            // new_row counts positions during the foreach so that GridAfterEdit
                            // gets the index of the row being updated.
                            foreach (SalesEntity item in this.SalesEntities)
                            {
                                if (item.Number == cont.ItemNumber && item.Location == cont.LocationName)
                                {
                                    if (item.UpsellItemGuid == cont.IdGuid && item.IsUpsellItem)
                                    {
                                        found = true;
                                        item.Qty = cont.Quantity;
                                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), new_row);
                                    }
                                }
                                new_row++;
                            }
                            // A new upsell row is added only when no upsell row matched and the
                            // total is positive. This call passes false as its last argument,
                            // where the container path passes true.
                            if (!found && cont.Quantity > 0)
                            {
                                this.ValidateGridAddNewIfNeeded(false, false, false, false);
                                var currIdx = this.SalesEntities.Count() - 1;
                                this.SalesEntities[currIdx].Number = cont.ItemNumber;
                                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), currIdx);
                                this.SalesEntities[currIdx].Location = cont.LocationName;
                                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Location), currIdx);
                                this.SalesEntities[currIdx].Qty = cont.Quantity;
                                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), currIdx);
                                this.SalesEntities[currIdx].IsUpsellItem = true;
                                // IdGuid is always copied from the line's UpsellItemGuid above, so
                                // Value has a GUID to read for entries built here.
                                this.SalesEntities[currIdx].UpsellItemGuid = cont.IdGuid.Value;
                                this.ValidateGridAddNewIfNeeded(false, false, false, false);
                            }
                        }
                    }
                }
            }
            catch (System.Exception ex)
            {
                // Exceptions from the enable check, the dialog or the grid updates are shown here,
                // while errors during the upsell lookup are caught inside and leave the list empty
                // or partly filled.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Raises the focus request only when a handler is attached, passing the row index and the
        /// field name as given.
        /// </summary>
        public void FocusedGridCell(int row, string fieldName)
        {
            if (EventFocussedGridCell != null)
                this.EventFocussedGridCell.Invoke(row, fieldName);
        }


        /// <summary>
        /// Looks up the decimal places for the item at the given row and stores them in _decPlaces.
        /// Because the method is async void, callers cannot await it, so _decPlaces changes only
        /// after the lookup completes. An out-of-range row or a failed lookup is reported through
        /// ErrorDialog instead of reaching the caller.
        /// </summary>
        public async void SetDecimal(int row)
        {
            try
            {
                string number = this._salesEntities.ElementAt(row).Number;
                this._decPlaces = await this._commonAccessDB.GetDecimalQuantity(number);
            }
            catch (System.Exception ex)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
    }
}
