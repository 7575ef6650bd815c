/*
 * Code-behind for the inventory adjustments window: it binds the window to the view-model passed
 * in and answers that view-model's events by opening modal pickers and dialogs, reading or moving
 * the grid's focused cell, and switching the cursor. The picker handlers return whether the dialog
 * was accepted, so the view-model can decide whether to act. Grid events enforce the editing
 * rules. No cell can be edited until a location from LocationList is selected, and a line without
 * a Number allows only the part-number column. On close, the user may be asked to confirm
 * discarding lines, and only then are the twelve constructor subscriptions removed.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Grid;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Report;
using Palladium.Common.Shared;
using Palladium.Entities.Inventory;
using Palladium.ViewModels;
using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels.Inventory;
using Palladium.Views.ControlPanel;

namespace Palladium.Views.Inventory
{
    /// <summary>
    /// Interaction logic for InvAdjustments.xaml
    /// </summary>
    public partial class InvAdjustments : ViewBase
    {
       /// <summary>
       /// Set once in the constructor from the caller's instance, then used as the DataContext and
       /// as the source of every event handled here.
       /// </summary>
       private InvAdjustmentsViewModel _invAdjustmentsViewModel;

        public InvAdjustments(InvAdjustmentsViewModel invAdjustmentsViewModel)
        {
            InitializeComponent();
            _invAdjustmentsViewModel = invAdjustmentsViewModel;
            DataContext = _invAdjustmentsViewModel;
            // Each subscription below has a matching removal in OnClosing. A new view-model event
            // needs a removal there too, or the view-model keeps a delegate that references this
            // window after it closes.
            _invAdjustmentsViewModel.EventCloseForm += InvAdjustments_EventCloseForm;
            _invAdjustmentsViewModel.EventOpenFileBrowserForm += InvAdjustments_EventOpenFileBrowserForm;
            _invAdjustmentsViewModel.EventSetCursor += InvAdjustmentsViewModel_EventSetCursor;
            _invAdjustmentsViewModel.EventOpenAccountPickerForm += InvAdjustmentsViewModel_EventOpenAccountPickerForm;
            _invAdjustmentsViewModel.EventOpenUserEnteredForm += InvAdjustmentsViewModel_EventOpenUserEnteredForm;
            _invAdjustmentsViewModel.EventOpenProjectAllocationForm += InvAdjustmentsViewModel_EventOpenProjectAllocationForm;
            _invAdjustmentsViewModel.EventOpenInvDocPickerForm += InvAdjustmentsViewModel_EventOpenInvDocPickerForm;
            _invAdjustmentsViewModel.EventGetIndexOfCell += InvAdjustmentsViewModel_EventGetIndexOfCell;
            _invAdjustmentsViewModel.EventOpenInventoryPickerForm += InvAdjustmentsViewModel_EventOpenInventoryPickerForm;
            _invAdjustmentsViewModel.EventFocusedGridCell += InvAdjustmentsViewModel_EventFocusedGridCell;
            _invAdjustmentsViewModel.EventGridLastrowFocus += InvAdjustmentsViewModel_EventGridLastrowFocus;
            _invAdjustmentsViewModel.EventOpenSerialNumbers += InvAdjustmentsViewModel_EventOpenSerialNumbers;
        }

        private void InvAdjustmentsViewModel_EventGridLastrowFocus()
        {
            // Moves focus to the last row through the grid's view rather than by setting a row
            // handle.
            InvAdjustmentGrid.View.MoveLastRow();
        }

        private void InvAdjustmentsViewModel_EventFocusedGridCell(int row, string fieldName)
        {
            // The row is focused by handle, then the column whose FieldName matches. If no column
            // matches, FirstOrDefault gives null and FocusedColumn is set to null.
            InvAdjustmentGridData.FocusedRowHandle = row;
            InvAdjustmentGridData.FocusedColumn =
                InvAdjustmentGrid.Columns.Where(c => c.FieldName == fieldName).FirstOrDefault();
        }

        /// <summary>
        /// row and fieldname are not read here. ShowDialog returns a nullable bool, so a dialog
        /// closed with no result (null) is reported as false, just like a cancel.
        /// </summary>
        private bool InvAdjustmentsViewModel_EventOpenInventoryPickerForm(int row, string fieldname, InventoryPickerViewModel inventoryPickerViewModel)
        {
            InventoryPicker invPickerForm = new InventoryPicker(inventoryPickerViewModel);
            if (invPickerForm.ShowDialog() == true)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        private void InvAdjustmentsViewModel_EventGetIndexOfCell()
        {
            try
            {
                // Copies the focused row handle, the column's visible index and its field name
                // into the view-model so it can act on the current cell. If no column is focused,
                // FocusedColumn is null and the exception is caught. SelectedRowIndex may then
                // already be updated while the two column values keep their earlier values.
                _invAdjustmentsViewModel.SelectedRowIndex = InvAdjustmentGridData.FocusedRowHandle;
                _invAdjustmentsViewModel.SelectedColumnIndex = InvAdjustmentGridData.FocusedColumn.VisibleIndex;
                _invAdjustmentsViewModel.FieldName = InvAdjustmentGridData.FocusedColumn.FieldName;
            }
            catch {}
            
        }

        private void InvAdjustments_EventOpenFileBrowserForm(FileBrowserTransactionTypes transType, string guid)
        {
            // The attachment browser is opened for this transaction type and guid. After the modal
            // dialog closes, however it closes, its AttachmentCount is written back to the
            // view-model's FileCount.
            var fileBrowserViewmodel = new FileBrowserViewModel(transType, guid, "");

            FileBrowser fileBrowser = new FileBrowser(fileBrowserViewmodel);
            fileBrowser.ShowDialog();
            _invAdjustmentsViewModel.FileCount = fileBrowserViewmodel.AttachmentCount;
        }

        private void InvAdjustmentsViewModel_EventSetCursor(bool isWait)
        {
            // true shows the wait cursor; false restores the normal arrow.
            this.Cursor = isWait == true ? Cursors.Wait : Cursors.Arrow;
        }

        private void InvAdjustmentsViewModel_EventOpenAccountPickerForm(AccountPickerViewModel accountPickerViewModel)
        {
            AccountPicker accountPicker = new AccountPicker(accountPickerViewModel);
            accountPicker.ShowDialog();

            // Only an accepted picker copies the chosen account string and description back.
            // Cancelling or closing the picker leaves the current account unchanged.
            if (accountPicker.DialogResult != true) return;
            _invAdjustmentsViewModel.AcctNumber = accountPickerViewModel.PickedAcctDeptString;
            _invAdjustmentsViewModel.AcctDesc = accountPickerViewModel.PickedAccountDesc;
        }

        private void InvAdjustmentsViewModel_EventOpenUserEnteredForm(string user, DateTime entryDate)
        {
            // Shows the entering user and entry date in a modal dialog; nothing is read back from
            // it.
            var userEntered = new UserEntered(user, entryDate);
            userEntered.ShowDialog();
        }

        private void InvAdjustmentsViewModel_EventOpenProjectAllocationForm(ProjectAllocationType allocationtype)
        {
            // The allocation dialog is built for the view-model's current DocNumber, so the
            // allocations it shows belong to the open document.
            var projectsAllocations = new ProjectsAllocations(new ProjectsAllocationsViewModel(_invAdjustmentsViewModel.DocNumber, allocationtype));
            projectsAllocations.ShowDialog();
        }

        private bool InvAdjustmentsViewModel_EventOpenInvDocPickerForm(InvDocPickerViewModel invDocPickerViewModel)
        {
            var invDocPicker = new InvDocPicker(invDocPickerViewModel);
            // Same pattern as the other pickers: only an explicit true from ShowDialog counts as
            // accepted.
            if (invDocPicker.ShowDialog() != true) return false;
            return true;
        }

        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }

        private void InvAdjustments_EventCloseForm()
        {
            // Close runs OnClosing, so a close requested by the view-model still goes through the
            // discard prompt.
            this.Close();
        }

        /// <summary>
        /// The discard prompt runs before handlers are detached, so if the user chooses No and the
        /// close is cancelled, the window stays open with its view-model events still wired.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            if (!CloseForm())
            {
                // The base class still gets the args, now marked cancelled, so the window stays
                // open.
                e.Cancel = true;
                base.OnClosing(e);
                return;
            }
            _invAdjustmentsViewModel.EventCloseForm -= InvAdjustments_EventCloseForm;
            _invAdjustmentsViewModel.EventOpenFileBrowserForm -= InvAdjustments_EventOpenFileBrowserForm;
            _invAdjustmentsViewModel.EventSetCursor -= InvAdjustmentsViewModel_EventSetCursor;
            _invAdjustmentsViewModel.EventOpenAccountPickerForm -= InvAdjustmentsViewModel_EventOpenAccountPickerForm;
            _invAdjustmentsViewModel.EventOpenUserEnteredForm -= InvAdjustmentsViewModel_EventOpenUserEnteredForm;
            _invAdjustmentsViewModel.EventOpenProjectAllocationForm -= InvAdjustmentsViewModel_EventOpenProjectAllocationForm;
            _invAdjustmentsViewModel.EventOpenInvDocPickerForm -= InvAdjustmentsViewModel_EventOpenInvDocPickerForm;
            _invAdjustmentsViewModel.EventGetIndexOfCell -= InvAdjustmentsViewModel_EventGetIndexOfCell;
            _invAdjustmentsViewModel.EventOpenInventoryPickerForm -= InvAdjustmentsViewModel_EventOpenInventoryPickerForm;
            _invAdjustmentsViewModel.EventFocusedGridCell -= InvAdjustmentsViewModel_EventFocusedGridCell;
            _invAdjustmentsViewModel.EventGridLastrowFocus -= InvAdjustmentsViewModel_EventGridLastrowFocus;
            _invAdjustmentsViewModel.EventOpenSerialNumbers -= InvAdjustmentsViewModel_EventOpenSerialNumbers;

            // Closing goes ahead: Cancel is cleared before the args reach the base class.
            e.Cancel = false;
            base.OnClosing(e);
            
        }

        /// <summary>
        /// Returns false only when the user answers No to the discard prompt. The prompt appears
        /// only while IsRecordEnabled is true and at least one line has an empty Number. It is
        /// shown at most once, because the loop breaks after a Yes. Any exception is caught and the
        /// method returns true, so an error here never keeps the window open.
        /// </summary>
        private bool CloseForm()
        {
            try
            {
                if(_invAdjustmentsViewModel.IsRecordEnabled)
                {
                    foreach (var entity in _invAdjustmentsViewModel.InvAdjustmentsDocEntities)
                    {
                        if (string.IsNullOrEmpty(entity.Number))
                        {
                            // Button2 (No) is the default, so pressing Enter answers No and keeps
                            // the window open.
                            if (System.Windows.Forms.MessageBox.Show(SystemVariables.DiscardTransactionConfirmation,
                                SystemVariables.ApplicationProductName,
                                System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question,
                                System.Windows.Forms.MessageBoxDefaultButton.Button2) == System.Windows.Forms.DialogResult.No)
                            {
                                return false;
                            }
                            break;
                        }
                    }
                }
               
                // Runs on every close that is allowed through, whether or not IsRecordEnabled is
                // set.
                _invAdjustmentsViewModel.DocumentSearchAndDelete();
            }
            catch(Exception ex)
            {
            }
            return true;
        }

        

        private void InvAdjustmentGridData_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                // Enter in the part-number column calls PickerInvAdjustmentsClick. The column is
                // identified by the string GetDescriptionAttribute returns for
                // AdjustmentCols.PartNumber, which must equal the grid column's FieldName. If no
                // column is focused, the resulting exception is caught and the key is ignored.
                if (InvAdjustmentGridData.FocusedColumn.FieldName == (AdjustmentCols.PartNumber).GetDescriptionAttribute() && e.Key == Key.Return)
                {
                    _invAdjustmentsViewModel.PickerInvAdjustmentsClick();
                }
            }
            catch (Exception ex)
            {
            }
        }

        private void InvAdjustmentGridData_ShowingEditor(object sender, ShowingEditorEventArgs e)
        {
            // IndexOf returns -1 when SelectedLocation is not in LocationList, so every editor is
            // refused until a listed location is chosen.
            if(_invAdjustmentsViewModel.LocationList.IndexOf(_invAdjustmentsViewModel.SelectedLocation)<0)
            {
                e.Cancel = true;
                return;
            }
            // While the selected line has no Number, only the part-number column can be edited, so
            // the part number is entered first. The check uses the view-model's
            // SelectedInvAdjustmentsDocEntity, not the row passed in e.
            if (string.IsNullOrEmpty(_invAdjustmentsViewModel.SelectedInvAdjustmentsDocEntity.Number)
                    && e.Column.FieldName != (AdjustmentCols.PartNumber).GetDescriptionAttribute())
            {
                e.Cancel = true;
                return;
            }
        }

        private void InvAdjustmentGridData_ShownEditor(object sender, EditorEventArgs e)
        {
        }
        

        private void InvAdjustmentGrid_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {

            // Only decimal columns on actual rows are touched, and each row is cast to
            // InvAdjustmentsDocEntity.
            if (e.Column.FieldType.Name == "Decimal" && e.Row != null)
            {
                if (string.IsNullOrEmpty(((InvAdjustmentsDocEntity)e.Row).Number))
                {
                    // Decimal cells of a line without a Number are shown blank instead of zero.
                    e.DisplayText = string.Empty;
                }
                else
                {
                    if (e.Column.FieldName == "Qty")
                    {
                        // The default Qty text is parsed back and reformatted with group
                        // separators and at most four decimals. For example, 1234.5 shows as
                        // 1,234.5, 2 shows as 2, and 0.12345 shows as 0.1235.
                        var value = decimal.Parse(e.DisplayText);
                        e.DisplayText = value.ToString("#,##0.####");
                    }
                }
            }
        }
        private bool InvAdjustmentsViewModel_EventOpenSerialNumbers(SerialNumbersPickersViewModel serialNumberViewModel)
        {
            SerialNumbersPicker invSerialPicker = new SerialNumbersPicker(serialNumberViewModel);
            // Opens the serial-number picker modally and reports true only when the dialog is
            // accepted; a null result counts as false.
            if(invSerialPicker.ShowDialog() == true)
            {
                return true;
            }
            else
            {
                return false;
            }
        }
    }
}
