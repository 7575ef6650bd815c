/*
 * Partial view-model logic for a freehand quote grid. It offers upsell items for the parts already
 * on the quote and turns part quantities into container rows through a dialog. It also approves or
 * declines the quote, filing it first when needed, and moves between documents. It copies picked
 * inventory into grid rows, and it reports optional-field messages through the string indexer.
 * Most actions raise an event that the view handles, then write the result back into
 * FreehandEntites and call GridAfterEdit for each changed cell. The flags _isUpsellItemLoad,
 * _recordTag and _isCheckContainerTag link these paths together.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Text;
using System.Threading.Tasks;
using DevExpress.Data.Linq;
using DevExpress.Data.Linq.Helpers;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class FreehandQuotesViewModel : BaseViewModel
    {
        #region Opening inventory upsell
        /// <summary>
        /// Builds a list of the quote's part numbers, fetches upsell suggestions for them and this
        /// customer, and shows them in a dialog. It then appends one grid row for each upsell the
        /// user selected. When no dialog handler is attached, the suggestions are loaded but
        /// nothing is added.
        /// </summary>
        private async void OpenInventoryUpsell()
        {
            try
            {
                // Each non-blank part number is followed by "~". For example, parts A, an empty
                // row and B give "A~B~". Blank rows are left out entirely.
                StringBuilder sbPartNumbers = new StringBuilder();
                foreach (FreehandQuotesEntity freehandQuotesItems in FreehandEntites)
                {
                    if (!String.IsNullOrEmpty(freehandQuotesItems.PartNumber))
                    {
                        sbPartNumbers.Append(freehandQuotesItems.PartNumber);
                        sbPartNumbers.Append("~");
                    }
                }
                
                IEnumerable<InvUpsellEntity> inventoryList = await _salesDB.GetInventoryUpsellsData(sbPartNumbers.ToString(), CustName);

                InventoryUpsellList = new ObservableCollection<InvUpsellEntity>(inventoryList);

                // When an upsell is proportionate, its QtyToUse is scaled by the quantity of the
                // first grid row with the matching part number. For example, a QtyToUse of 2 and a
                // row Qty of 3 give 6.
                foreach (InvUpsellEntity item in InventoryUpsellList)
                {
                    var freehand = FreehandEntites.Where(x => x.PartNumber == item.PartNumber).FirstOrDefault();
                    item.QtyToUse = item.IsUseProportionateQty ? (item.QtyToUse * freehand.Qty) : item.QtyToUse;
                }
                if (EventOpenInventoryUpsellForm != null)
                {
                    // A false result from the dialog ends the method with no rows added. The
                    // finally block still clears _isUpsellItemLoad.
                    if (!EventOpenInventoryUpsellForm())
                        return;

                    // Stays true for the whole loop so that GridAfterEdit can tell these edits
                    // come from an upsell load. The finally block resets it even when a row fails.
                    _isUpsellItemLoad = true;
                    foreach (InvUpsellEntity invUpsell in InventoryUpsellList.Where(i => i.IsSelected))
                    {
                        // Makes sure a free last row exists, and the upsell is written into that
                        // row. rowCount is taken after this call, so it points at that row.
                        ValidateGridAddNewIfNeeded();
                        int rowCount = FreehandEntites.Count - 1;
                        FreehandEntites.ElementAt(rowCount).PartNumber = invUpsell.PartItemNumber;
                        FreehandEntites.ElementAt(rowCount).Location = await FetchInvLocation(invUpsell.PartItemNumber, false, "");
                        FreehandEntites.ElementAt(rowCount).PartDesc = invUpsell.UpsellDescription;
                        FreehandEntites.ElementAt(rowCount).Qty = invUpsell.QtyToUse;
                        FreehandEntites.ElementAt(rowCount).TaxCode = _taxCode;
                        // Called again after the row is filled, so that a new free row can follow
                        // it. rowCount keeps pointing at the row that was just filled, not at the
                        // new one.
                        ValidateGridAddNewIfNeeded();
                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(FreehandFieldName.PartNumber), rowCount, false);
                        // Qty is written a second time after the part-number handler has run. This
                        // makes sure the quantity handler on the next line sees the upsell
                        // quantity.
                        FreehandEntites.ElementAt(rowCount).Qty = invUpsell.QtyToUse;
                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(FreehandFieldName.Qty), rowCount, false);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                _isUpsellItemLoad = false;
            }
        }
        #endregion
    
        #region View Selected Item Images
        /// <summary>
        /// Raises the image event with the part number of the selected row. It does nothing when no
        /// handler is attached or when that row has no part number.
        /// </summary>
        public void OpenViewImages()
        {
            try
            {
                if (EventOpenImagesForm != null)
                {
                    if (String.IsNullOrEmpty(SelectedFreehandItem.PartNumber))
                        return;

                    EventOpenImagesForm(SelectedFreehandItem.PartNumber);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region Navigate Order
        private void NavigatePreviousDocNumber()
        {
            Navigate(true);
        }

        private void NavigateNextDocNumber()
        {
            Navigate(false);
        }

        /// <summary>
        /// Asks the database for the document number before or after the current one. It then
        /// clears the form, loads that document and reattaches its files. The lookup runs before
        /// ClearForm, so a failed lookup leaves the current form untouched.
        /// </summary>
        private async void Navigate(bool isPrevious)
        {
            try
            {
                string docNumber = string.Empty;
                docNumber = await _freehandQuotesDB.NavigateDocumentByNumber(DocNumber, isPrevious);
                // A false result from ClearForm stops navigation and the current document stays on
                // screen.
                if (!await ClearForm(false))
                    return;

                LoadDocument(docNumber);
                SetAttachedFiles(_tempGuid);
            }
            catch (Exception)
            {
                System.Windows.Forms.MessageBox.Show(SystemVariables.NoDocumentMessage, SystemVariables.ApplicationProductName,
                    System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk);
            }
        }
        #endregion
      
        #region Open ProjectAllcoation window

        /// <summary>
        /// Open the project allocation page based on the doc number.
        /// </summary>
        private void OpenProjectAllocation()
        {
            try
            {
                if (EventOpenProjectAllocationForm != null)
                {
                    EventOpenProjectAllocationForm(ProjectAllocationType.FreehandQuote);
                }

                // The current document is reloaded after the allocation event returns. This also
                // happens when no handler is attached.
                LoadDocument(DocNumber);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion
        #region OpenUserForm
        public async void OpenUserForm()
        {
            // Shows the entering user only for posted documents. The exception is thrown inside
            // its own try so that it reaches the same ErrorDialog as the lookup errors below.
            if (!IsPosted)
            {
                try
                {
                    throw new InvalidUserOperationException(ExceptionMessage.UserReadExceptionMessage);
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }
                return;
            }

            try
            {
                OrderDocEntity item = await _freehandQuotesDB.GetUserData(DocNumber);
                // A null result from the lookup becomes a NoDataFoundException, which the catch
                // below shows to the user.
                if (item == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.UserNotFoundMessage);
                }

                OpenUserEntered(item.UserName, item.SystemDate);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void OpenUserEntered(string user, DateTime? entryDate)
        {
            if (EventOpenUserEnteredForm != null)
                EventOpenUserEnteredForm(user, entryDate);
        }
        #endregion

        #region GridContainer
        public void CheckContainers()
        {
            CheckContainer(true);
        }

        /// <summary>
        /// Collects container rows and shows them in the container dialog. When the user confirms,
        /// the chosen container quantities are written back into the grid. isContainer true lists
        /// the container rows already in the grid. false rebuilds the containers for the edited row
        /// and keeps the existing container rows that belong to other items.
        /// </summary>
        public async Task CheckContainer(bool isContainer, bool isEdit = false, int row = 0)
        {
            // A second call that arrives while an earlier one is still awaiting returns at once.
            // The finally block at the end clears the "Busy" tag.
            if (_isCheckContainerTag == "Busy")
            {
                return;
            }
            // Skips all container work while CommonApproveDecline is filing the record, because it
            // sets _recordTag for the whole time FileRecord runs.
            if (_recordTag == SystemVariables.RecordTag)
                return;

            _isContainerItemsOpened = true;
            List<InvItemContainersEntity> ContainerList = new List<InvItemContainersEntity>();
            _isCheckContainerTag = "Busy";
            try
            {
            // This await happens inside the try block, so a failure here is caught and the
            // finally block resets the "Busy" tag.
            IEnumerable<InvContainerEntity> containers = await _salesDB.GetQuantityContainers();
            var containerList = new List<InvContainerEntity>(containers);
                // In this mode each row flagged as a container item is copied as it stands. Its
                // per-container Quantity comes from the container list, matched on PartItemNumber.
                // When nothing matches, FirstOrDefault gives 0.
                if (isContainer)
                {
                    foreach (var item in FreehandEntites)
                    {
                        if (item.IsContainerItem)
                        {
                            Decimal quantity = new Decimal();
                            string itemDescription = string.Empty;

                            quantity = containerList.Where((x) => x.PartItemNumber == item.PartNumber).Select(x => x.Quantity).FirstOrDefault();
                            InvItemContainersEntity itemContainer = new InvItemContainersEntity();
                            itemContainer.ItemNumber = item.PartNumber;
                            itemContainer.LocationDesc = itemDescription;
                            itemContainer.Description = item.PartDesc;
                            itemContainer.Quantity = quantity;
                            itemContainer.ContainerItems = item.Qty;
                            itemContainer.LocationName = item.Location;
                            itemContainer.IdGuid = item.ContainerItemID;
                            ContainerList.Add(itemContainer);
                        }
                    }
                }
                else
                {
                    foreach (var item in FreehandEntites)
                    {
                        // Only the row at index row is recalculated from the inventory containers
                        // for its part and location. Every other row goes to the else branch
                        // below.
                        if (isEdit && row == FreehandEntites.IndexOf(item))
                        {
                            try
                            {
                                var invContainerList = new List<InvItemContainersEntity>(await _salesDB.GetInvContainerList(item.PartNumber, item.Location));
                                if (invContainerList != null && invContainerList.Count != 0)
                                {
                                    // The edited row gets a ContainerItemID here if it has none.
                                    // Every container generated for it carries this same Guid, and
                                    // the write-back step later matches grid rows on that Guid.
                                    if (item.ContainerItemID == null)
                                    {
                                        item.ContainerItemID = Guid.NewGuid();
                                    }
                                    foreach (InvItemContainersEntity container in invContainerList)
                                    {
                                        Decimal containerItems = new Decimal();
                                        InvItemContainersEntity itemContainer = new InvItemContainersEntity();
                                        Decimal qty = item.Qty;
                                        bool isRoundUp = container.IsRoundUp;
                                        // A negative quantity is not divided, so containerItems
                                        // stays 0 and the container is skipped below. For example,
                                        // a Qty of 25 with Quantity 10 gives 2.5, which truncates
                                        // to 2 and rounds up to 3 when IsRoundUp is set. A Qty of
                                        // 20 gives exactly 2 either way.
                                        if (qty >= 0)
                                        {
                                            decimal containersDecimal = qty / container.Quantity;
                                            containerItems += Math.Truncate(containersDecimal);

                                            //if containerDecimal is a decimal value
                                            if (((containersDecimal - Math.Truncate(containersDecimal)) > 0) && isRoundUp)
                                                ++containerItems;
                                        }

                                        // Containers that would hold zero units are not offered.
                                        // For example, a Qty of 5 with Quantity 10 and no round-up
                                        // gives 0.
                                        if (containerItems > 0)
                                        {
                                            itemContainer.ItemNumber = container.ItemNumber;
                                            itemContainer.LocationDesc = container.LocationDesc;
                                            itemContainer.Description = container.Description;
                                            itemContainer.Quantity = container.Quantity;
                                            itemContainer.ContainerItems = containerItems;
                                            itemContainer.LocationName = container.LocationName;
                                            itemContainer.IdGuid = item.ContainerItemID;
                                            itemContainer.DecimalQuantity = container.DecimalQuantity;
                                            ContainerList.Add(itemContainer);
                                        }
                                    }
                                }
                            }
                            catch (Exception)
                            {
                                // When the container lookup for the edited row fails, that row is
                                // skipped and the loop goes on with the remaining rows.
                                continue;
                            }
                        }
                        else
                        {
                            // Keeps the container rows of other items. Rows that share the edited
                            // row's ContainerItemID are left out, because they were just rebuilt
                            // above.
                            if (item.IsContainerItem && item.ContainerItemID != FreehandEntites.ElementAt(row).ContainerItemID)
                            {
                                Decimal quantity = new Decimal();
                                string itemDescription = string.Empty;

                                quantity = containerList.Where((x) => x.PartNumber == item.PartNumber).Select(x => x.Quantity).FirstOrDefault();
                                InvItemContainersEntity itemContainer = new InvItemContainersEntity();
                                itemContainer.ItemNumber = item.PartNumber;
                                itemContainer.LocationDesc = itemDescription;
                                itemContainer.Description = item.PartDesc;
                                itemContainer.Quantity = quantity;
                                itemContainer.ContainerItems = item.Qty;
                                itemContainer.LocationName = item.Location;
                                itemContainer.IdGuid = item.ContainerItemID;
                                ContainerList.Add(itemContainer);
                            }
                        }
                    }
                }

                // Rows with the same item, location text, description, per-container quantity,
                // location name and Guid are merged into one, and their ContainerItems are added
                // up. For example, two entries of 2 and 3 for the same key become a single entry
                // of 5.
                if (ContainerList != null && ContainerList.Count != 0)
                {
                    var distinctContainer =
                    from x in ContainerList
                    group x by new { x.ItemNumber, x.LocationDesc, x.Description, x.Quantity, x.LocationName, x.IdGuid } into uniquecontainer
                    select new InvItemContainersEntity()
                    {
                        ItemNumber = uniquecontainer.Key.ItemNumber,
                        LocationDesc = uniquecontainer.Key.LocationDesc,
                        Description = uniquecontainer.Key.Description,
                        Quantity = uniquecontainer.Key.Quantity,
                        LocationName = uniquecontainer.Key.LocationName,
                        IdGuid = uniquecontainer.Key.IdGuid,
                        ContainerItems = uniquecontainer.Sum(x => x.ContainerItems)
                    };
                    // The list is replaced on every call, so the dialog only ever shows the rows
                    // from this run.
                    _inventoryItemContainerViewModel.InvItemContainerList = new List<InvItemContainersEntity>();
                    foreach (InvItemContainersEntity container in distinctContainer)
                    {
                        // Only rows with a positive total reach the dialog. Each location name is
                        // resolved again through FetchInvLocation.
                        if (container.ContainerItems > 0)
                        {
                            _inventoryItemContainerViewModel.InvItemContainerList.Add(
                                    new InvItemContainersEntity
                                    {
                                        ItemNumber = container.ItemNumber,
                                        LocationDesc = container.LocationDesc,
                                        Description = container.Description,
                                        Quantity = container.Quantity,
                                        ContainerItems = container.ContainerItems,
                                        LocationName = await FetchInvLocation(container.ItemNumber, true, container.LocationName),
                                        IdGuid = container.IdGuid,
                                    });
                        }
                    }
                    //This check has been added because in edit time there is some check,
                    //which is not allowing to edit the record, so the control is reaching to edit state.
                    if (_inventoryItemContainerViewModel.InvItemContainerList != null && _inventoryItemContainerViewModel.InvItemContainerList.Count > 0)
                    {
                        if (EventOpenInvItemContainers != null)
                        {
                            // The rows are written back only when the handler returns true.
                            if (EventOpenInvItemContainers(_inventoryItemContainerViewModel.InvItemContainerList))
                            {
                                // The dialog's result is grouped again, this time only by item,
                                // location name and Guid. This gives one total quantity for each
                                // grid row.
                                var invItemContainerGroup = from x in _inventoryItemContainerViewModel.InvItemContainerList
                                                            group x by new { x.ItemNumber, x.LocationName, x.IdGuid } into uniqueItems
                                                            select new InvItemContainersEntity()
                                                            {
                                                                ItemNumber = uniqueItems.Key.ItemNumber,
                                                                LocationName = uniqueItems.Key.LocationName,
                                                                IdGuid = uniqueItems.Key.IdGuid,
                                                                ContainerItems = uniqueItems.Sum(x => x.ContainerItems)
                                                            };

                                foreach (InvItemContainersEntity item in invItemContainerGroup)
                                {
                                    var qty = item.ContainerItems;
                                    bool itemExist = false;
                                    // A matching grid row must have the same part number, be a
                                    // container item and carry the same ContainerItemID. Every
                                    // match found gets the summed quantity and runs the quantity
                                    // edit handler.
                                    for (int innerRow = 0, FreehandEntitesCount = FreehandEntites.Count; innerRow < FreehandEntitesCount; innerRow++)
                                    {
                                        if (FreehandEntites.ElementAt(innerRow).PartNumber == item.ItemNumber
                                           && FreehandEntites.ElementAt(innerRow).IsContainerItem)
                                        {
                                            if (FreehandEntites.ElementAt(innerRow).ContainerItemID == item.IdGuid)
                                            {
                                                itemExist = true;
                                                FreehandEntites.ElementAt(innerRow).Qty = qty;
                                                GridAfterEdit(EnumHelper.GetDescriptionAttribute(FreehandFieldName.Qty), innerRow, false);
                                            }
                                        }
                                    }
                                    // When no grid row matched and the quantity is positive, a new
                                    // container row is added in the free last row. Part number,
                                    // location and quantity are each set and handled in that
                                    // order. The container flag and Guid are set afterwards.
                                    if (itemExist == false && qty > 0)
                                    {
                                        ValidateGridAddNewIfNeeded();
                                        int rowCount = FreehandEntites.Count() - 1;
                                        FreehandQuotesEntity add = FreehandEntites.LastOrDefault();
                                        add.PartNumber = item.ItemNumber;
                                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(FreehandFieldName.PartNumber), rowCount, false);
                                        add.Location = item.LocationName;
                                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(FreehandFieldName.Location), rowCount, false);
                                        add.Qty = qty;
                                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(FreehandFieldName.Qty), rowCount, false);
                                        add.IsContainerItem = true;
                                        FreehandEntites[rowCount].ContainerItemID = item.IdGuid;
                                        ValidateGridAddNewIfNeeded();
                                    }
                                }
                            }
                        }
                    }
                }
                else
                {
                    // The "container does not exist" message is shown only in the container-list
                    // mode. Edit-triggered checks that find nothing end without any message.
                    if (isContainer == true)
                    {
                        System.Windows.Forms.MessageBox.Show(SystemVariables.ContainerNotExist, "", System.Windows.Forms.MessageBoxButtons.OK,
                            System.Windows.Forms.MessageBoxIcon.Exclamation);
                    }
                }

            }
            catch (Exception)
            {
            }
            finally
            {
                _isCheckContainerTag = string.Empty;
            }
        }
        #endregion

        #region Approve/Decline
        /// <summary>
        /// Second to last step of the quote process, this is where the quote can be declined or approved.
        /// </summary>
        public void ApproveClick()
        {
            // Approval reuses the common path. The quote is locked only after the update finishes.
            CommonApproveDecline(true);
        }

        /// <summary>
        /// Second to last step of the quote process, this is where the quote can be declined or approved.
        /// </summary>
        public void DeclineClick()
        {
            CommonApproveDecline(false);
            NewFreehand();
        }       

        /// <summary>
        /// Async void: DeclineClick goes on without waiting for this to finish, so NewFreehand
        /// runs while the update may still be pending. An approval is flagged and the form locked
        /// only after the update succeeds.
        /// </summary>
        public async void CommonApproveDecline(bool isApprove)
        {
            // Returns at once when a filing is already in progress. This stops a second click from
            // starting another FileRecord.
            if (_isRecordInProgress || _recordTag == SystemVariables.RecordTag)
                return;

            // An unposted quote is filed first, after the user confirms. The flags are held for
            // the whole time FileRecord runs and are cleared in finally, even when filing fails.
            if (!IsPosted)
            {
                try
                {
                    if (System.Windows.Forms.MessageBox.Show(SystemVariables.TransactionRecordConfirmation, SystemVariables.ApplicationProductName,
                   System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                        return;

                    _isRecordInProgress = true;
                    _recordTag = SystemVariables.RecordTag;
                    FileRecord();
                }
                catch (Exception)
                {
                }
                finally
                {
                    _isRecordInProgress = false;
                    _recordTag = string.Empty;
                }

                // IsPosted is checked again after filing. Approval or decline goes ahead only when
                // FileRecord left the document posted.
                if (!IsPosted)
                    return;
            }

            try
            {
                // Once the database records the decision, the Approve and Decline buttons are
                // hidden so that the quote cannot be decided a second time.
                await _freehandQuotesDB.UpdateOrderDocQ(CommonProperties.PL_oCurrentUser.UserName, DocNumber, isApprove);
                IsApproveVisible = false;
                IsDeclineVisible = false;
                if (isApprove)
                {
                    _isQuoteApproved = true;
                    LockDownAfterRecord();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion
        #region Open inventory picker

        /// <summary>
        /// EventGetIndexOfCell is raised before SelectedRowIndex and FieldName are read. The picker
        /// then opens for the current cell and the part number of the selected row.
        /// </summary>
        public async void PickInventory()
        {
            if (EventGetIndexOfCell != null)
            {
                EventGetIndexOfCell();
            }
            PickInventoryItem(SelectedRowIndex, FieldName, SelectedFreehandItem.PartNumber);
        }

        /// <summary>
        /// Returns true when the database has no record of the part number. It returns false when
        /// the part is found, and also after showing an error when the lookup fails.
        /// </summary>
        private async Task<bool> CheckNonStockItem(string partNumber)
        {
            try
            {
                if (await _freehandQuotesDB.GetPartNumberCount(partNumber) > 0)
                    return false;
                else
                    return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return false;
            }
        }

        /// <summary>
        /// Copies each picked inventory item into the grid. The first item goes into the row given
        /// by row, and every later item goes into a new last row. Focus then moves to the Qty cell
        /// of the last row that was filled.
        /// </summary>
        public async void PopulateResultsToGrid(int row, string fieldName, InventoryPickerViewModel inventoryPickerViewModel)
        {
            var quantity = 1M;
            var enabledCount = 1;

            foreach (InventoryEntity items in inventoryPickerViewModel.PickedInventoryList)
            {
                FreehandEntites.ElementAt(row).PartNumber = items.PartNumber;
                FreehandEntites.ElementAt(row).PartDesc = items.Description;

                GridAfterEdit(fieldName, row, false);

                // _quantityUpsell keeps the raw default sale quantity, which can be 0. The grid
                // row gets 1 in place of 0.
                quantity = items.DefSaleQty;
                _quantityUpsell = quantity;
                if (quantity == 0)
                {
                    quantity = 1;
                }

                FreehandEntites.ElementAt(row).Qty = quantity;

                // The upsell flag is raised around the quantity edit only when a single item was
                // picked and its quantity is 1. It is cleared right after that edit.
                if (inventoryPickerViewModel.PickedInventoryList.Count == 1 && quantity == 1)
                {
                    _isUpsellItemLoad = true;
                }

                GridAfterEdit(EnumHelper.GetDescriptionAttribute(FreehandFieldName.Qty), row, false);

                _isUpsellItemLoad = false;

                // enabledCount counts the items placed so far. Every picked item after the first
                // goes to the free last row, which ValidateGridAddNewIfNeeded makes sure exists.
                if (enabledCount < inventoryPickerViewModel.PickedInventoryList.Count)
                {
                    ValidateGridAddNewIfNeeded();
                    row = FreehandEntites.Count - 1;
                }
                enabledCount++;
            }

            FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(FreehandFieldName.Qty));
        }
        #endregion

        #region Open GoogleMapForm

        /// <summary>
        /// Raises the map event when a handler is attached and does nothing otherwise.
        /// </summary>
        private void OpenGoogleMap()
        {
            if (EventOpenGoogleMapForm != null)
            {
                EventOpenGoogleMapForm();
            }
        }
        #endregion

        #region Grid value has been changed
        /// <summary>
        /// Called when a cell value gets changed
        /// </summary>
        public void CellValueChanged()
        {
            // The view reports the current cell before the edit handler runs for SelectedRowIndex
            // and FieldName.
            if (EventGetIndexOfCell != null)
            {
                EventGetIndexOfCell();
            }

            GridAfterEdit(FieldName, SelectedRowIndex, false);
        }
        #endregion

        #region Focusing the grid cell

        /// <summary>
        /// Passes the row and column to the view so that it can move focus. It does nothing when no
        /// handler is attached.
        /// </summary>
        public void FocusedGridCell(int row, string fieldName)
        {
            if (EventFocussedGridCell != null)
            {
                EventFocussedGridCell(row, fieldName);
            }
        }
        #endregion

        #region Validations
        /// <summary>
        /// Returns the message stored for an optional field. It gives null when that slot is empty
        /// and the slot's text otherwise. CheckForOptionalFields runs before any slot is read.
        /// "OptionalField0" through "OptionalField14" map to slots 0 to 14, and
        /// "OptionalField0Text" also maps to slot 0.
        /// </summary>
        public override string this[string propertyName]
        {
            get
            {
                string validationMessage = string.Empty;
                CheckForOptionalFields();

                // An empty propertyName already matches here, so it always gets slot 0. The
                // string.Empty tests in the later conditions are never reached with an empty name.
                if (propertyName == string.Empty || propertyName == "OptionalField0" || propertyName == "OptionalField0Text")
                {
                    return string.IsNullOrEmpty(SelectedFieldDataList[0]) ? null : SelectedFieldDataList[0];
                }
                if (propertyName == string.Empty || propertyName == "OptionalField1")
                {
                    return string.IsNullOrEmpty(SelectedFieldDataList[1]) ? null : SelectedFieldDataList[1];
                }
                if (propertyName == string.Empty || propertyName == "OptionalField2")
                {
                    return string.IsNullOrEmpty(SelectedFieldDataList[2]) ? null : SelectedFieldDataList[2];
                }
                if (propertyName == string.Empty || propertyName == "OptionalField3")
                {
                    return string.IsNullOrEmpty(SelectedFieldDataList[3]) ? null : SelectedFieldDataList[3];
                }
                if (propertyName == string.Empty || propertyName == "OptionalField4")
                {
                    return string.IsNullOrEmpty(SelectedFieldDataList[4]) ? null : SelectedFieldDataList[4];
                }
                if (propertyName == string.Empty || propertyName == "OptionalField5")
                {
                    return string.IsNullOrEmpty(SelectedFieldDataList[5]) ? null : SelectedFieldDataList[5];
                }
                if (propertyName == string.Empty || propertyName == "OptionalField6")
                {
                    return string.IsNullOrEmpty(SelectedFieldDataList[6]) ? null : SelectedFieldDataList[6];
                }
                if (propertyName == string.Empty || propertyName == "OptionalField7")
                {
                    return string.IsNullOrEmpty(SelectedFieldDataList[7]) ? null : SelectedFieldDataList[7];
                }
                if (propertyName == string.Empty || propertyName == "OptionalField8")
                {
                    return string.IsNullOrEmpty(SelectedFieldDataList[8]) ? null : SelectedFieldDataList[8];
                }
                if (propertyName == string.Empty || propertyName == "OptionalField9")
                {
                    return string.IsNullOrEmpty(SelectedFieldDataList[9]) ? null : SelectedFieldDataList[9];
                }
                if (propertyName == string.Empty || propertyName == "OptionalField10")
                {
                    return string.IsNullOrEmpty(SelectedFieldDataList[10]) ? null : SelectedFieldDataList[10];
                }
                if (propertyName == string.Empty || propertyName == "OptionalField11")
                {
                    return string.IsNullOrEmpty(SelectedFieldDataList[11]) ? null : SelectedFieldDataList[11];
                }
                if (propertyName == string.Empty || propertyName == "OptionalField12")
                {
                    return string.IsNullOrEmpty(SelectedFieldDataList[12]) ? null : SelectedFieldDataList[12];
                }
                if (propertyName == string.Empty || propertyName == "OptionalField13")
                {
                    return string.IsNullOrEmpty(SelectedFieldDataList[13]) ? null : SelectedFieldDataList[13];
                }
                if (propertyName == string.Empty || propertyName == "OptionalField14")
                {
                    return string.IsNullOrEmpty(SelectedFieldDataList[14]) ? null : SelectedFieldDataList[14];
                }
                // Any other property name gets an empty string.
                return validationMessage;
            }
        }
        #endregion
    }
}
