/*
 * Drives an inventory requisition screen. It checks that the bin quantities allocated to each
 * inventory line add up to that line's issue or return quantity. It also resets the screen for a
 * new document and handles file attachment and location choice for a grid row. The view is reached
 * only through delegate-typed events, and each is invoked only when a handler is attached.
 * ClearCommandMethod and ValidatePartNumberLocation both change the shared bin lists
 * _listInvBinExt and _listInvBinExtRowid, and CheckBinQtyandRowIds later reads the second list to
 * compare allocations per RowId. _tempGuid is renewed on every clear and is the key handed to the
 * file browser for attachments.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.ViewModels.ReportViewer;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;

namespace Palladium.ViewModels
{
    public partial class InventoryRequisitionViewModel: BaseViewModel
    {
        /// <summary>
        /// Returns true only when every inventory-type line's bin allocations match its quantity;
        /// lines of any other item type are not checked. It stops and warns at the first mismatch,
        /// and any exception is shown and reported as false.
        /// </summary>
        public bool CheckBinQtyandRowIds()
        {
            try
            {
                foreach (WorkshopWIPCompDTEntity invReqEntity in InventoryRequisitionEntities)
                {
                    if (invReqEntity.ItemType == (int)Global.ItemType.Inventory)
                    {
                        decimal curbin_qty = 0;
                        decimal line_qty = 0;
                        // The target is PostQty for an issue line and ReturnQty for a return line.
                        // Any other CurrentQtyType keeps 0, so such a line passes only when no bin
                        // quantity is allocated to it.
                        if (invReqEntity.CurrentQtyType == (int)Global.IssueQtyType.Issue)
                            curbin_qty = invReqEntity.PostQty;
                        else if (invReqEntity.CurrentQtyType == (int)Global.IssueQtyType.Return)
                            curbin_qty = invReqEntity.ReturnQty;
                        
                        // Sums the IssueQty of all bin allocations tagged with this line's RowId.
                        // For example, allocations of 3 and 2 give 5, so the line passes against a
                        // PostQty of 5 and fails against 4.
                        line_qty = _listInvBinExtRowid.Where(s => s.RowId == invReqEntity.RowId).Sum(s => s.IssueQty);

                        if (line_qty != curbin_qty)
                        {
                            MessageBox.Show("Issued Qty (" + line_qty + ") is not equal to Used/Return Qty (" + curbin_qty + ") on line item " + (invReqEntity.RowId) + ".", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Warning);
                            return false;
                        }
                    }
                }
                return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }
        }

        /// <summary>
        /// Predicate matching bin entries whose RowId equals the RowId of the currently selected
        /// grid line.
        /// </summary>
        private bool IsBinOfSelectedLine(InvExtBinEntity x)
        {
            return x.RowId == SelectedInventoryRequisitionEntity.RowId;
        }

        #region Clear
        /// <summary>
        /// Resets the screen for a new requisition and returns true. It returns false when the user
        /// declines to discard or an error occurs. There is no prompt when forceClear is true, when
        /// the record button is disabled, or when no line has a part number.
        /// </summary>
        public async Task<bool> ClearCommandMethod(bool forceClear)
        {
            try
            {
                if (IsEnabledRecordBtn)
                {
                    if (!forceClear)
                    {
                        // Only the first line with a part number triggers the prompt, so the
                        // question is asked at most once.
                        for (int i = 0; i < InventoryRequisitionEntities.Count; i++)
                        {
                            if (!string.IsNullOrEmpty(InventoryRequisitionEntities.ElementAt(i).PartNumber))
                            {
                                // No is the default button, so pressing Enter keeps the current
                                // document and leaves all state unchanged.
                                if (System.Windows.Forms.MessageBox.Show(SystemVariables.DiscardTransactionConfirmation, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button2) == System.Windows.Forms.DialogResult.No)
                                    return false;
                                break;
                            }
                        }
                    }
                }
               
                TechnicianName = string.Empty;
                OwnerCode = string.Empty;
                GetNextDocNumberForInventoryIssue();
                DocumentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
                // A new collection is assigned rather than the old one cleared, and the selected
                // line becomes an empty entity rather than null.
                InventoryRequisitionEntities = new ObservableCollection<WorkshopWIPCompDTEntity>();
                SelectedInventoryRequisitionEntity = new WorkshopWIPCompDTEntity();
                SelectedProcessJobNumber = string.Empty;
                IsEnabledRecordBtn = true;
                IsEnabledAddBtn = false;
                IsEnabledDeleteBtn = false;
                IsJobNumberEnabled = true;
                IsEnabledIssueDate = true;
                IsRequisitionGridEnabled = true;
                IsEnabledAttachFile = true;
                IsBuyoutCostEnabled = false;
                IsPosted = false;
                _isRecordInProgress = false;
                // A new key is generated for each cleared document; FileAttachTransaction hands
                // this value to the file browser.
                _tempGuid = Guid.NewGuid().ToString();
                FileCount = 0;
                _journalID = 0;
                // The bin lists are emptied in place rather than replaced, and a list that is null
                // stays null.
                if (_listInvBinExt != null)
                    _listInvBinExt.Clear();
                if (_listInvBinExtRowid != null)
                    _listInvBinExtRowid.Clear();
                return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }
        }
        #endregion

        #region Delegates

        public delegate void DlgtCloseForm();

        public delegate void DlgtCloseInvReqForm();

        public delegate void DlgtFocusedGridCell(int row, string fieldName);

        public delegate void DlgtGetIndexOfCell();

        public delegate void DlgtOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel);

        public delegate void DlgtOpenActiveReportViewer();

        public delegate bool DlgtOpenBuyoutCostForm();

        /// <summary>
        /// Receives the transaction type and the document's temporary key; FileAttachTransaction is
        /// the caller here.
        /// </summary>
        public delegate void DlgtOpenFileBrowserForm(FileBrowserTransactionTypes transType, string tempGuid);

        public delegate bool DlgtOpenInvLocBinForm(InvLocBinPickerViewModel invLocationPickerViewModel);

        /// <summary>
        /// ValidatePartNumberLocation reads the picker's selected location only when this returns
        /// true.
        /// </summary>
        public delegate bool DlgtOpenInventoryLocationPicker(InvLocationPickerViewModel invLocationPickerViewModel);

        public delegate bool DlgtOpenInventoryPickerForm(int row, string fieldName);

        public delegate bool DlgtOpenSerialNumbers(SerialNumbersPickersViewModel serialNumberViewModel);

        public delegate void DlgtOpenUserEnteredForm(string user, DateTime entryDate);

        public delegate bool DlgtOpenWorkshopPickerQuotation(WSTransactionType transactionType, DateTime pickerStartDate, DateTime pickerEndDate);
        #endregion

        #region Events
        /// <summary>
        /// Opens the file browser for this requisition, keyed by _tempGuid; does nothing when no
        /// handler is attached.
        /// </summary>
        private async void FileAttachTransaction()
        {
            try
            {
                if (EventOpenFileBrowserForm != null)
                {
                    EventOpenFileBrowserForm(FileBrowserTransactionTypes.INVREQUISITION, _tempGuid);
                }
                   
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Lets the user pick a location for a grid line, then assigns that location's default bin
        /// and refreshes bin allocations and availability. It returns at once when the row's part
        /// number is empty. The row index drives that check and is passed to the bin helpers, while
        /// the edited values come from SelectedInventoryRequisitionEntity.
        /// </summary>
        private async void ValidatePartNumberLocation(int row)
        {
            try
            {
                if (this.InventoryRequisitionEntities[row] != null && string.IsNullOrEmpty(this.InventoryRequisitionEntities[row].PartNumber))
                    return;
                if (this.EventOpenInventoryLocationPicker != null)
                {
                    var itemType = this.SelectedInventoryRequisitionEntity.ItemType;
                    var invLocationPickerViewModel = new InvLocationPickerViewModel(this.SelectedInventoryRequisitionEntity.PartNumber, true, itemType);
                    if (this.EventOpenInventoryLocationPicker(invLocationPickerViewModel))
                    {
                        var location = invLocationPickerViewModel.SelectedLocationEntity.Location;
                        if (!string.IsNullOrEmpty(location))
                        {
                            this.SelectedInventoryRequisitionEntity.Location = location;
                            // The default bin is looked up in the cached bin list first. Only on a
                            // miss are the part's bins for this location loaded with
                            // GetAllBinItems, and then the lookup is repeated. If it still misses,
                            // the bin fields keep their old values and no availability check runs.
                            InvExtBinEntity defaultbin = _listInvBinExt.Where(w => w.IsDefault && w.PartNumber == this.SelectedInventoryRequisitionEntity.PartNumber && w.LocName == location).FirstOrDefault();
                            if (defaultbin == null)
                                GetAllBinItems(this.SelectedInventoryRequisitionEntity.PartNumber, location, row,"");
                            defaultbin = _listInvBinExt.Where(w => w.IsDefault && w.PartNumber == this.SelectedInventoryRequisitionEntity.PartNumber && w.LocName == location).FirstOrDefault();
                            if (defaultbin!=null)
                            {
                                this.SelectedInventoryRequisitionEntity.BinCode = defaultbin.BinCode;
                                this.SelectedInventoryRequisitionEntity.BinId = defaultbin.BinId;
                                // Inventory and assembly lines both copy the bin code into
                                // BinLocation and allocate PostQty to the default bin; charge
                                // lines skip this.
                                if (this.SelectedInventoryRequisitionEntity.ItemType == (int)Global.ItemType.Inventory)
                                {
                                    this.SelectedInventoryRequisitionEntity.BinLocation = defaultbin.BinCode;
                                    UpdateBinQtyAssignList(row, this.SelectedInventoryRequisitionEntity.PartNumber, SelectedInventoryRequisitionEntity.BinCode, this.SelectedInventoryRequisitionEntity.PostQty, (long)(SelectedInventoryRequisitionEntity.BinId));
                                }
                                if (this.SelectedInventoryRequisitionEntity.ItemType == (int)Global.ItemType.Assembly)
                                {
                                    this.SelectedInventoryRequisitionEntity.BinLocation = defaultbin.BinCode;
                                    UpdateBinQtyAssignList(row, this.SelectedInventoryRequisitionEntity.PartNumber, SelectedInventoryRequisitionEntity.BinCode, this.SelectedInventoryRequisitionEntity.PostQty, (long)(SelectedInventoryRequisitionEntity.BinId));
                                }

                                if (this.SelectedInventoryRequisitionEntity.ItemType != (int)Global.ItemType.Charge)
                                {
                                    // For non-charge lines the bins are reloaded with row + 1 and
                                    // the current DocNumber. All RowId-tagged allocations for this
                                    // line are then removed, so CheckBinQtyandRowIds finds none
                                    // for it until new ones are added.
                                    GetAllBinItems(this.SelectedInventoryRequisitionEntity.PartNumber, this.SelectedInventoryRequisitionEntity.Location, row+1,this.DocNumber);
                                    _listInvBinExtRowid.RemoveAll(x => x.RowId == this.SelectedInventoryRequisitionEntity.RowId);
                                }
                                
                                CheckQuantityAvailable(row);

                                FetchLocationChange(row);
                            }
                        }
                    }
                }
                // Focus moves to the PartNumber column at index Count, one past the last line,
                // whether or not a location was chosen.
                FocusedGridCell(InventoryRequisitionEntities.Count, "PartNumber");
            }
            catch (Exception ex)
            {
                // An exception from an async void method does not reach the caller, so it is
                // reported here.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        #endregion
    }
}
