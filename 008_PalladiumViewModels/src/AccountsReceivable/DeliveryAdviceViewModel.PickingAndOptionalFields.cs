/*
 * Handles the per-line actions on the delivery advice grid rows held in OrderDocDADTData: storing
 * serial/lot picks, opening location, bin, description, dimension and serial pickers, editing and
 * saving optional line fields, and guarding document removal. Views are reached only through event
 * delegates such as EventOpenInventoryLocationPicker, EventOpenOptDocLines and
 * EventOpenFileBrowserForm, and each is checked for a subscriber before it is raised. A pick
 * normally starts in PickInventory, which asks the view for the current cell and then hands off to
 * PickInventoryItem, which branches on the field name. Serial picker results come back through
 * AfterPickingSerialNumber, which writes them into the row's UserData and may recalculate the row
 * quantity. Most failures are shown with ErrorDialog rather than passed to the caller, so a caller
 * cannot tell from an exception whether an action completed.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Palladium.DataAccess.Repository;
using System.Threading.Tasks;
using System.Collections.ObjectModel;
using Palladium.Entities;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using System.Windows.Forms;
using Palladium.ViewModels.HelperClasses;
using DataContractJsonSerializer = System.Runtime.Serialization.Json.DataContractJsonSerializer;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities.AccountsPayable;

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    /// Summary description for DeliveryAdviceViewModel.
    /// </summary>
    public partial class DeliveryAdviceViewModel : BaseViewModel
    {
        #region serial/lot
        /// <summary>
        /// After Picking Serial Number
        /// </summary>
        public void AfterPickingSerialNumber(int row, decimal quantity, bool isDimension)
        {
            // Reads the picked entries from _serialNumbersPickersViewModel, so that picker must
            // already hold the user's choices for this row when this is called. Each entry is
            // copied into a new SerialNumberEntity while totalQty sums the picked quantities.
            try
            {
                decimal totalQty = 0;
                // Clears the cancelled flag before the copied results are stored for the row.
                _isSNLotCancelled = false;
                // A new collection replaces the previous one, so entries from an earlier pick are
                // not carried into this row.
                SerialNumbersEntities = new ObservableCollection<SerialNumberEntity>();

                foreach (SerialNumberEntity entity in _serialNumbersPickersViewModel.SerialNumbersItemEntities)
                {
                    totalQty += entity.Quantity;
                    SerialNumberEntity serialNumberEntity = new SerialNumberEntity();
                    // LastDoc and LastStatus are copied only when LastDoc is non-null; otherwise
                    // the new entity keeps its own defaults for both.
                    if (entity.LastDoc != null)
                    {
                        serialNumberEntity.LastDoc = entity.LastDoc;
                        serialNumberEntity.LastStatus = entity.LastStatus;
                    }
                    serialNumberEntity.PartNumber = entity.PartNumber;
                    serialNumberEntity.SerialNumber = entity.SerialNumber;
                    serialNumberEntity.Bin = entity.Bin;
                    serialNumberEntity.BinId = entity.BinId;
                    serialNumberEntity.Location = entity.Location;
                    serialNumberEntity.Quantity = entity.Quantity;
                    serialNumberEntity.Unit = entity.Unit;
                    // The expiry-date, dimension and InvSerialType settings come from
                    // _serialTypeData, not from the picked entry, so every copied entry gets the
                    // same values for them.
                    serialNumberEntity.IsExpiryDateExists = _serialTypeData.IsExpiryDate;
                    serialNumberEntity.ExpiryDate = entity.ExpiryDate;
                    serialNumberEntity.SerialLotType = entity.SerialLotType;
                    serialNumberEntity.LineNumber = entity.LineNumber;
                    serialNumberEntity.IsDimensionExists = _serialTypeData.IsDimensionExist;
                    serialNumberEntity.Dimension = entity.Dimension;
                    // The Old* values are kept only when an earlier serial exists and differs from
                    // the current one. For example, old "A" with new "B" keeps A's quantity and
                    // expiry, while old "A" with new "A", or no old serial, resets them to empty,
                    // zero and the current time.
                    if (!string.IsNullOrEmpty(entity.OldSerialNumber) && string.Compare(entity.SerialNumber, entity.OldSerialNumber) != 0)
                    {
                        serialNumberEntity.OldSerialNumber = entity.OldSerialNumber;
                        serialNumberEntity.OldQuantity = entity.OldQuantity;
                        serialNumberEntity.OldExpiryDate = entity.OldExpiryDate;
                    }
                    else
                    {
                        serialNumberEntity.OldSerialNumber = string.Empty;
                        serialNumberEntity.OldQuantity = decimal.Zero;
                        serialNumberEntity.OldExpiryDate = DateTime.Now;
                    }
                    serialNumberEntity.InvSerialType = _serialTypeData.InvSerialType;
                    SerialNumbersEntities.Add(serialNumberEntity);
                }

                // ToList gives the row its own list, so later adds or removals on
                // SerialNumbersEntities do not change the row's list, although both lists refer to
                // the same entity objects.
                OrderDocDADTData.ElementAt(row).UserData = SerialNumbersEntities.ToList();
                OrderDocDADTData.ElementAt(row).SerialOrLot = "Assigned";
                // Qty is rewritten only when the picked total differs. The total is divided by the
                // row's SellFromStock and rounded to 4 places: a total of 24 with SellFromStock 12
                // gives 2.0000. A SellFromStock of zero throws, and the catch below shows that
                // error.
                if (OrderDocDADTData[row].Qty != totalQty)
                {
                    OrderDocDADTData.ElementAt(row).Qty = Math.Round(totalQty / OrderDocDADTData.ElementAt(row).SellFromStock, 4);
                    // GridAfterEdit gets false as its third argument only when the serial type is
                    // not 1 and the call did not come from dimensions; every other case passes
                    // true.
                    if (_serialTypeData.Type == 1)
                    {
                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(DAFieldName.Qty, true), row, true);
                    }
                    else
                    {
                        if (isDimension)
                        {
                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(DAFieldName.Qty, true), row, true);
                        }
                        else
                        {
                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(DAFieldName.Qty, true), row, false);
                        }
                    }

                }


            }
            catch (Exception ex)
            {
                // A failure after UserData and SerialOrLot were set leaves those changes on the
                // row, with only the quantity step skipped.
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region PopulateCustomerDeliveryMethods
        /// <summary>
        /// To Populate Customer Delivery Methods
        /// </summary>
        public async Task PopulateCustomerDeliveryMethods()
        {
            try
            {
                // On success the list is wrapped in a new ObservableCollection, so bindings see a
                // replacement rather than changes to the old collection. On failure
                // DeliveryMethodList keeps its previous value.
                var deliveryMethodList = await _salesDB.GetCustomerDeliveryMethods();
                DeliveryMethodList = new ObservableCollection<string>(deliveryMethodList);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region Picking Functions
        /// <summary>
        /// To Pick Inventory
        /// </summary>
        public void PickInventory()
        {
            // sets up the row and col index for picking
            if (EventGetIndexOfCell != null)
            {
                EventGetIndexOfCell();
            }
            // Without an EventGetIndexOfCell subscriber, SelectedRowIndex and FieldName still hold
            // whatever the last selection left there.
            PickInventoryItem(SelectedRowIndex, FieldName, SelectedOrderDocDADTData.PartNumber);
        }

        // To pick Inventory Item
        public async void PickInventoryItem(int row, string fieldName, string searchText = "")
        {
            // Rows with no part number or with a zero quantity are ignored before any picker
            // opens. Because this method is async void, callers cannot await it and continue as
            // soon as the first await yields.
            if (string.IsNullOrEmpty(OrderDocDADTData[row].PartNumber)) return;
            if (OrderDocDADTData[row].Qty == 0)
            {
                return;
            }
            try
            {
                // Each branch compares fieldName with the description attribute of a DAFieldName
                // member. At most one branch runs, and a field name that matches none of them does
                // nothing.
                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(DAFieldName.Location, true)) == 0)
                {
                    // AllowSerialLotRowChange shows its own error when it refuses, so a refused
                    // row simply ends here.
                    if (AllowSerialLotRowChange(row))
                    {
                        if (EventOpenInventoryLocationPicker != null)
                        {
                            decimal qty;
                            string partNo = OrderDocDADTData.ElementAt(row).PartNumber;
                            int type = OrderDocDADTData.ElementAt(row).Type;
                            // Only a true return from the location picker continues. False skips
                            // the serial handling and the bin refresh.
                            if (EventOpenInventoryLocationPicker(row, partNo, true, type))
                            {
                                // For serial-tracked rows with stored entries, the first entry's
                                // OldLocation decides the direction. If it is non-empty, the
                                // serials were set aside by an earlier location change and may be
                                // restored. If it is empty, the live serials are set aside and
                                // cleared.
                                if (OrderDocDADTData.ElementAt(row).IsInvSerialType)
                                {
                                    if (OrderDocDADTData.ElementAt(row).UserData != null && OrderDocDADTData.ElementAt(row).UserData.Count > 0)
                                    {
                                        List<SerialNumberEntity> invUserData = OrderDocDADTData.ElementAt(row).UserData;
                                        if (invUserData[0].OldLocation.Length > 0)
                                        {
                                            // The set-aside serials are restored only when the
                                            // newly chosen location equals the saved one. A
                                            // different location leaves the row as it was after
                                            // clearing. Each entry takes back its Old* values, and
                                            // the Old* fields are reset, with OldQuantity set to
                                            // 1.
                                            if (string.Compare(invUserData[0].OldLocation, OrderDocDADTData.ElementAt(row).Location) == 0)
                                            {
                                                OrderDocDADTData.ElementAt(row).SerialOrLot = "Assigned";
                                                qty = decimal.Zero;
                                                foreach (var entity in invUserData)
                                                {
                                                    entity.SerialNumber = entity.OldSerialNumber;
                                                    entity.Location = entity.OldLocation;
                                                    entity.Quantity = entity.OldQuantity;
                                                    entity.ExpiryDate = entity.OldExpiryDate;
                                                    entity.LastDoc = entity.OldLastDoc;
                                                    entity.LastStatus = entity.OldLastStatus;
                                                    entity.SerialLotType = entity.OldSerialLotType;
                                                    entity.LineNumber = entity.OldLineNumber;
                                                    entity.OldSerialNumber = string.Empty;
                                                    entity.OldLocation = string.Empty;
                                                    entity.OldQuantity = decimal.One;
                                                    entity.OldExpiryDate = DateTime.Now;
                                                    entity.OldLastDoc = string.Empty;
                                                    entity.OldLastStatus = 0;
                                                    entity.OldSerialLotType = 0;
                                                    entity.OldLineNumber = 0;
                                                    // qty becomes the sum of the restored quantities, so
                                                    // entries of 2 and 3 set the row Qty to 5 when it
                                                    // differs.
                                                    qty += entity.Quantity;
                                                }
                                                if (qty != OrderDocDADTData.ElementAt(row).Qty)
                                                {
                                                    OrderDocDADTData.ElementAt(row).Qty = qty;
                                                }
                                            }
                                        }
                                        else
                                        {
                                            // Clearing path: the row is marked Unassigned.
                                            // serialType stays 1 if the lookup fails; the error is
                                            // shown and clearing continues with that default.
                                            _isSerialNumberAssigned = false;
                                            var serialType = 1;
                                            OrderDocDADTData.ElementAt(row).SerialOrLot = "Unassigned";
                                            try
                                            {
                                                var partnumber = OrderDocDADTData.ElementAt(row).PartNumber;
                                               serialType = await _salesDB.GetInvSerialType(partnumber);                                              
                                            }
                                            catch (Exception ex)
                                            {
                                                ErrorDialog.ShowDialog(ex);
                                            }
                                            foreach (var entity in invUserData)
                                            {
                                                // The live values are saved into the Old* fields
                                                // before they are blanked, which is what lets the
                                                // restore path above bring them back when the user
                                                // picks the same location again.
                                                entity.OldSerialNumber = entity.SerialNumber;
                                                entity.OldLocation = entity.Location;
                                                entity.OldQuantity = entity.Quantity;
                                                entity.OldExpiryDate = entity.ExpiryDate;
                                                entity.OldLastDoc = entity.LastDoc;
                                                entity.OldLastStatus = entity.LastStatus;
                                                entity.OldSerialLotType = entity.SerialLotType;
                                                entity.OldLineNumber = entity.LineNumber;
                                                entity.SerialNumber = string.Empty;
                                                entity.Location = string.Empty;
                                                // A cleared entry's quantity is 0 for serial type 1
                                                // and 1 for any other type, and its SerialLotType is
                                                // set to the looked-up type.
                                                if (serialType == 1)
                                                {
                                                    entity.Quantity = decimal.Zero;
                                                }
                                                else
                                                {
                                                    entity.Quantity = decimal.One;
                                                }
                                                entity.ExpiryDate = DateTime.Now;
                                                entity.LastDoc = string.Empty;
                                                entity.LastStatus = 0;
                                                entity.SerialLotType = serialType;
                                                entity.LineNumber = 0;
                                            }
                                            // Awaited after all entries are cleared, so
                                            // RefreshSerialNumbers sees the blanked data for this
                                            // row.
                                            await RefreshSerialNumbers(row);
                                        }
                                    }
                                }
                                // Runs after every continued location pick, whether or not the row
                                // is serial-tracked. Bin items are reloaded for the part and new
                                // location using the 1-based line number (row + 1) and DocNumber,
                                // and then the bin quantity is checked.
                                GetAllBinItems(OrderDocDADTData.ElementAt(row).PartNumber, OrderDocDADTData.ElementAt(row).Location, row + 1, DocNumber);
                                CheckQtyAvailableInBin(row);
                                return;
                            }
                        }
                    }
                }

                else if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(DAFieldName.BinCode, true)) == 0)
                {
                    // Clears the serial-assigned flag before the bin picker opens. Focus then
                    // moves to the cell named by SalesFieldName.Number's description.
                    _isSerialNumberAssigned = false;
                    OpenBinPicker(row);
                    FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                }

                else if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(DAFieldName.PartDesc, true)) == 0)
                {
                    // Opens the extended description for the row only if the view subscribes.
                    if (EventOpenExtendedDescription != null)
                    {
                        EventOpenExtendedDescription(row);
                    }
                }

                else if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(DAFieldName.Qty, true)) == 0)
                {
                    // The quantity field opens the dimension handling through LoadDimensions. Its
                    // errors are shown here, so they do not reach the outer catch.
                    try
                    {
                        // OpenDimensionsPickerWindow
                        LoadDimensions(row);
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex);
                    }
                }

                else if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(DAFieldName.SerialOrLot, true)) == 0)
                {
                    // Awaited before focus moves, so the focus call runs only after the serial
                    // refresh has completed.
                    await RefreshSerialNumbers(row);
                    FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// To Focused Grid Cell
        /// </summary>
        /// <param name="row"></param>
        /// <param name="fieldName"></param>
        public void FocusedGridCell(int row, string fieldName)
        {
            // Does nothing when no view subscribes.
            if (EventFocussedGridCell != null)
            {
                EventFocussedGridCell(row, fieldName);
            }
        }
        #endregion

        #region AllowSerialLotRowChange
        /// <summary>
        /// To Allow Serial/ Lot RowChange
        /// </summary>
        /// <param name="row"></param>
        /// <returns></returns>
        public bool AllowSerialLotRowChange(int row)
        {
            // Rows that are not serial-tracked, and any row when not Adjusting, may always change.
            // While Adjusting, a change is blocked when any stored entry has SerialLotType 0 and a
            // non-empty LastDoc.
            if (!OrderDocDADTData.ElementAt(row).IsInvSerialType)
            {
                return true;
            }
            if (!Adjusting)
            {
                return true;
            }
            try
            {
                var invUserData = OrderDocDADTData.ElementAt(row).UserData;
                if (invUserData != null)
                {
                    foreach (var item in invUserData)
                    {
                        if (item.SerialLotType == 0 && item.LastDoc.Length > 0)
                        {
                            // The exception is thrown only to reach the catch below, which shows
                            // the message and makes the method return false. A null UserData list
                            // passes the check.
                            throw new InvalidUserOperationException(ExceptionMessage.SerialItemNotChangedMesssage);
                        }
                    }
                }
                return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            return false;
        }
        #endregion

        #region OpenFileBrowser
        /// <summary>
        /// To Open File Browser
        /// </summary>
        public void OpenFileBrowser()
        {
            // Nothing happens without a subscriber. Attachments are keyed by TempGuid, and the
            // customer number is passed as CustomerName.
            if (EventOpenFileBrowserForm != null)
            {
                FileBrowserViewModel objFile = new FileBrowserViewModel(FileBrowserTransactionTypes.DeliveryAdviceAttachment, TempGuid);
                objFile.CustomerName = CustNumber;
                EventOpenFileBrowserForm(objFile);
            }
        }

        /// <summary>
        /// To Open POD File Browser
        /// </summary>
        public void OpenPODFileBrowser()
        {
            if (EventOpenFileBrowserForm != null)
            {
                // POD files use their own key, _pODGuid, so they are kept apart from the delivery
                // advice attachments opened above.
                FileBrowserViewModel objFile = new FileBrowserViewModel(FileBrowserTransactionTypes.POD, _pODGuid, "POD");
                EventOpenFileBrowserForm(objFile);
            }
        }
        #endregion

        #region Validations

        /// <summary>
        /// Validation lookup by property name that returns an error text, or null when a matched
        /// optional field has no message. CheckForOptionalFields runs on every lookup, before
        /// SelectedFieldDataList is read. OptionalFieldN for N from 0 to 14 maps to entry N; for
        /// example, "OptionalField3" returns entry 3 when that entry is non-empty. The list must
        /// hold at least 15 entries for the higher names, or indexing throws.
        /// </summary>
        public override string this[string propertyName]
        {
            get
            {
                string message = string.Empty;
                CheckForOptionalFields();
                // An empty name, "OptionalField0" and "OptionalField0Text" all map to entry 0.
                // Since an empty name matches here first, it never reaches the later checks.
                if (propertyName == string.Empty || propertyName == "OptionalField0" || propertyName == "OptionalField0Text")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[0]))
                    {
                        return SelectedFieldDataList[0];
                    }
                    return null;
                }
                if (propertyName == string.Empty || propertyName == "OptionalField1")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[1]))
                    {
                        return SelectedFieldDataList[1];
                    }
                    return null;
                }
                if (propertyName == string.Empty || propertyName == "OptionalField2")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[2]))
                    {
                        return SelectedFieldDataList[2];
                    }
                    return null;
                }
                if (propertyName == string.Empty || propertyName == "OptionalField3")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[3]))
                    {
                        return SelectedFieldDataList[3];
                    }
                    return null;
                }
                if (propertyName == string.Empty || propertyName == "OptionalField4")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[4]))
                    {
                        return SelectedFieldDataList[4];
                    }
                    return null;
                }
                if (propertyName == string.Empty || propertyName == "OptionalField5")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[5]))
                    {
                        return SelectedFieldDataList[5];
                    }
                    return null;
                }
                if (propertyName == string.Empty || propertyName == "OptionalField6")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[6]))
                    {
                        return SelectedFieldDataList[6];
                    }
                    return null;
                }
                if (propertyName == string.Empty || propertyName == "OptionalField7")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[7]))
                    {
                        return SelectedFieldDataList[7];
                    }
                    return null;
                }
                if (propertyName == string.Empty || propertyName == "OptionalField8")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[8]))
                    {
                        return SelectedFieldDataList[8];
                    }
                    return null;
                }
                if (propertyName == string.Empty || propertyName == "OptionalField9")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[9]))
                    {
                        return SelectedFieldDataList[9];
                    }
                    return null;
                }
                if (propertyName == string.Empty || propertyName == "OptionalField10")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[10]))
                    {
                        return SelectedFieldDataList[10];
                    }
                    return null;
                }
                if (propertyName == string.Empty || propertyName == "OptionalField11")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[11]))
                    {
                        return SelectedFieldDataList[11];
                    }
                    return null;
                }
                if (propertyName == string.Empty || propertyName == "OptionalField12")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[12]))
                    {
                        return SelectedFieldDataList[12];
                    }
                    return null;
                }
                if (propertyName == string.Empty || propertyName == "OptionalField13")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[13]))
                    {
                        return SelectedFieldDataList[13];
                    }
                    return null;
                }
                if (propertyName == string.Empty || propertyName == "OptionalField14")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[14]))
                    {
                        return SelectedFieldDataList[14];
                    }
                    return null;
                }
                // Names that match none of the optional fields return string.Empty, not the null
                // returned for a matched field with no message.
                return message;
            }
        }

        #endregion
        #region Record Enable
        /// <summary>
        /// To Record Enable
        /// </summary>
        public void RecordEnabled()
        {
            // The menu record flag follows IsRecordEnable, while both project flags take its
            // opposite. The attachment lists are then refreshed for both keys.
            IsMenuRecordEnabled = IsRecordEnable;
            IsProjectEnabled = !IsRecordEnable;
            IsReceivingProjectsEnabled = !IsRecordEnable;
            SetAttachedFiles(TempGuid);
            SetPODAttachedFiles(_pODGuid);
        }
        #endregion

        #region OpenUserForm
        /// <summary>
        /// To Open User Form
        /// </summary>
        public async void OpenUserForm()
        {
            try
            {
                // User details are only read for posted documents; an unposted document shows an
                // error instead.
                if (!Posted)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.UserReadExceptionMessage);
                }
                // A null result from the lookup is reported as no data found. Otherwise the user
                // name and system date are passed to the view.
                var result = await _deliveryAdviceDB.GetUserData(DocNumber);
                if (result == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.UserNotFoundMessage);
                }
                else
                {
                    OpenUserEntered(result.UserName, result.SystemDate);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// To Open User Entered Form
        /// </summary>
        private void OpenUserEntered(string user, DateTime? entryDate)
        {
            if (EventOpenUserEnteredForm != null)
            {
                // The entry date may be null and is forwarded unchanged.
                EventOpenUserEnteredForm(user, entryDate);
            }
        }       
        #endregion

        #region OpenProjectAllocation
        /// <summary>
        /// To Open Project Allocation
        /// </summary>

        private void OpenProjectAllocation()
        {
            // Unposted documents return silently without any message.
            if (!Posted)
            {
                return;
            }
            try
            {
                if (EventOpenProjectAllocationForm != null)
                {
                    // The allocation form is told it is working for a delivery advice.
                    EventOpenProjectAllocationForm(ProjectAllocationType.DeliveryAdvice);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region OptionalFields
        /// <summary>
        /// To open Optional Fields
        /// </summary>
        private async void LineDocumentClick()
        {
            // The non-mandatory mode is used and the true/false result is discarded.
            await OptionalFields();
        }
        private async Task<bool> OptionalFields(bool isMandatory = false)
        {

            try
            {
                // When no line has a part number there is nothing to edit, and the method reports
                // success without opening the dialog.
                var isFilled = false;
                foreach (var item in OrderDocDADTData)
                {
                    if (!string.IsNullOrEmpty(item.PartNumber))
                    {
                        isFilled = true;
                        break;
                    }
                }
                if (!isFilled) return true;
                // Every line, including those without a part number, gets a grid entry. This keeps
                // grid row i matched to OrderDocDADTData[i] when values are copied back.
                OptDocLinesViewModel viewModel = new OptDocLinesViewModel(LoadType.Sales, isMandatory);
                List<OptDocLinesGridDataFillEntity> lineData = new List<OptDocLinesGridDataFillEntity>();
                foreach (var item in OrderDocDADTData)
                {
                    lineData.Add(new OptDocLinesGridDataFillEntity()
                    {
                        Number = item.PartNumber,
                        Field1 = item.LineField1,
                        Field2 = item.LineField2,
                        Field3 = item.LineField3,
                        Field4 = item.LineField4,
                        Field5 = item.LineField5,
                        Field6 = item.LineField6,
                        Field7 = item.LineField7,
                        Field8 = item.LineField8,
                        Field9 = item.LineField9,
                        Field10 = item.LineField10,
                        Field11 = item.LineField11,
                        Field12 = item.LineField12
                    });
                }
                // When the record is not enabled, the dialog's button reads Save and the edited
                // values are also written to the database after the dialog. Otherwise they stay
                // only on the in-memory lines.
                bool decision = false;
                if (!IsRecordEnable)
                {
                    viewModel.OkButtonText = "Save";
                    decision = true;
                }
                // In mandatory mode, when GoodToGo returns true the method succeeds without
                // showing the dialog.
                if (isMandatory && viewModel.GoodToGo())
                {
                    return true;
                }
                bool result = false;
                // With no subscriber, result stays false and the method returns false.
                if (EventOpenOptDocLines != null)
                {
                    result = EventOpenOptDocLines(viewModel, lineData);
                }
                if (result == true)
                {
                    // Values are copied back only when the dialog returned true and produced rows.
                    // Rows with an empty Number are skipped. Each field takes the cell text, with
                    // empty or DBNull cells stored as string.Empty.
                    if (viewModel.DataTableFromGridOptional != null && viewModel.DataTableFromGridOptional.Rows.Count > 0)
                    {
                        DataTable deliveryAdviceGridData = viewModel.DataTableFromGridOptional.Copy();
                        for (int i = 0; i < deliveryAdviceGridData.Rows.Count; i++)
                        {
                            if (!string.IsNullOrEmpty(deliveryAdviceGridData.Rows[i]["Number"].ToString()))
                            {
                                OrderDocDADTData[i].LineField1 = string.IsNullOrEmpty(deliveryAdviceGridData.Rows[i]["Field1"].ToString()) ? string.Empty : deliveryAdviceGridData.Rows[i]["Field1"].ToString();
                                OrderDocDADTData[i].LineField2 = string.IsNullOrEmpty(deliveryAdviceGridData.Rows[i]["Field2"].ToString()) ? string.Empty : deliveryAdviceGridData.Rows[i]["Field2"].ToString();
                                OrderDocDADTData[i].LineField3 = string.IsNullOrEmpty(deliveryAdviceGridData.Rows[i]["Field3"].ToString()) ? string.Empty : deliveryAdviceGridData.Rows[i]["Field3"].ToString();
                                OrderDocDADTData[i].LineField4 = string.IsNullOrEmpty(deliveryAdviceGridData.Rows[i]["Field4"].ToString()) ? string.Empty : deliveryAdviceGridData.Rows[i]["Field4"].ToString();
                                OrderDocDADTData[i].LineField5 = string.IsNullOrEmpty(deliveryAdviceGridData.Rows[i]["Field5"].ToString()) ? string.Empty : deliveryAdviceGridData.Rows[i]["Field5"].ToString();
                                OrderDocDADTData[i].LineField6 = string.IsNullOrEmpty(deliveryAdviceGridData.Rows[i]["Field6"].ToString()) ? string.Empty : deliveryAdviceGridData.Rows[i]["Field6"].ToString();
                                OrderDocDADTData[i].LineField7 = string.IsNullOrEmpty(deliveryAdviceGridData.Rows[i]["Field7"].ToString()) ? string.Empty : deliveryAdviceGridData.Rows[i]["Field7"].ToString();
                                OrderDocDADTData[i].LineField8 = string.IsNullOrEmpty(deliveryAdviceGridData.Rows[i]["Field8"].ToString()) ? string.Empty : deliveryAdviceGridData.Rows[i]["Field8"].ToString();
                                OrderDocDADTData[i].LineField9 = string.IsNullOrEmpty(deliveryAdviceGridData.Rows[i]["Field9"].ToString()) ? string.Empty : deliveryAdviceGridData.Rows[i]["Field9"].ToString();
                                OrderDocDADTData[i].LineField10 = string.IsNullOrEmpty(deliveryAdviceGridData.Rows[i]["Field10"].ToString()) ? string.Empty : deliveryAdviceGridData.Rows[i]["Field10"].ToString();
                                OrderDocDADTData[i].LineField11 = string.IsNullOrEmpty(deliveryAdviceGridData.Rows[i]["Field11"].ToString()) ? string.Empty : deliveryAdviceGridData.Rows[i]["Field11"].ToString();
                                OrderDocDADTData[i].LineField12 = string.IsNullOrEmpty(deliveryAdviceGridData.Rows[i]["Field12"].ToString()) ? string.Empty : deliveryAdviceGridData.Rows[i]["Field12"].ToString();
                            }
                        }
                        // Saving sends every line with DocID and LineNo. A failure shows the error
                        // and returns false, but the in-memory line fields have already been
                        // updated.
                        if (decision)
                        {
                            try
                            {
                                List<OptDocLinesGridDataFillEntity> linesData = new List<OptDocLinesGridDataFillEntity>();
                                for (int i = 0; i < OrderDocDADTData.Count; i++)
                                {
                                    linesData.Add(new OptDocLinesGridDataFillEntity()
                                    {
                                        Field1 = OrderDocDADTData[i].LineField1,
                                        Field2 = OrderDocDADTData[i].LineField2,
                                        Field3 = OrderDocDADTData[i].LineField3,
                                        Field4 = OrderDocDADTData[i].LineField4,
                                        Field5 = OrderDocDADTData[i].LineField5,
                                        Field6 = OrderDocDADTData[i].LineField6,
                                        Field7 = OrderDocDADTData[i].LineField7,
                                        Field8 = OrderDocDADTData[i].LineField8,
                                        Field9 = OrderDocDADTData[i].LineField9,
                                        Field10 = OrderDocDADTData[i].LineField10,
                                        Field11 = OrderDocDADTData[i].LineField11,
                                        Field12 = OrderDocDADTData[i].LineField12,
                                        DocID = DocNumber,
                                        LineNo = OrderDocDADTData[i].LineNo
                                    });

                                }
                                await _deliveryAdviceDB.OptDocLinesUpdate(linesData);
                            }
                            catch (Exception ex)
                            {
                                ErrorDialog.ShowDialog(ex);
                                return false;
                            }
                        }
                    }
                }
                else
                {
                    // A false dialog result leaves the lines unchanged.
                    return false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return false;
            }
            // Reached after a successful dialog, including one whose table was empty or missing,
            // since that case skips the copy and still succeeds.
            return true;
        }
        #endregion

        #region SetDecimal
        /// <summary>
        /// To Set Decimal
        /// </summary>
        /// <param name="row"></param>
        public async void SetDecimal(int row)
        {
            try
            {
                // Loads the part's decimal places into _decPlaces. Because this is async void, the
                // caller continues before the value is set. On failure the previous _decPlaces
                // value remains.
                string partnumber = _orderDocDADTData.ElementAt(row).PartNumber;
                _decPlaces = await _commonAccessDB.GetDecimalQuantity(partnumber);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region RemoveFileDocument
        #region To Remove File Document
        /// <summary>
        /// To remove File Document
        /// </summary>
        private async void RemoveFileDocumentClick()
        {
            // Removal needs a posted document, the user's ARDeliveryAdviceRemove permission and a
            // Yes answer. The first two checks fail silently.
            if (!Posted)
            {
                return;
            }
            if (!CommonProperties.PL_oCurrentUser.ARDeliveryAdviceRemove)
            {
                return;
            }
            if (MessageBox.Show(SystemVariables.AllItemOnDocRemoved, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
            {
                return;
            }
            var countDocId = 0;
            try
            {
                // If the count lookup fails, the error is shown and the note is not removed.
                countDocId = await _salesDB.GetCustomerTransactionCount(DocNumber);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return;
            }
            // Any customer transaction referring to DocNumber blocks removal. The warning text
            // depends on whether SONumber starts with "SO-", "CR-" or "LB-"; any other prefix is
            // refused with no message.
            if (countDocId > 0)
            {
                if (SONumber.ToString().StartsWith("SO-"))
                {
                    MessageBox.Show(SystemVariables.CanNotRemoveSalesOrder, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                }
                else if (SONumber.ToString().StartsWith("CR-"))
                {
                    MessageBox.Show(SystemVariables.CanNotRemoveCreditRequest, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                }
                else if (SONumber.ToString().StartsWith("LB-"))
                {
                    MessageBox.Show(SystemVariables.CanNotRemoveLayby, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                }
                return;
            }
            // Reached only after every guard above has passed and no customer transaction refers
            // to the document.
            RemoveDocument();
        }
        #endregion
        #endregion
    }
}
