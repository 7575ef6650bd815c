/*
 * Code-behind for the inventory repacking window. It binds an InvRepackingViewModel as DataContext
 * and subscribes to its events in the constructor; OnClosing removes the same handlers. Through
 * those handlers the view model gets view-side work done: it opens modal pickers and forms through
 * ShowDialog and turns each result into a bool, reads or sets the focused cell in the original and
 * repack grids, recolors the repack totals and sets the cursor. The grid handlers call back into
 * the view model on Enter in the Number column and block edits on rows that have no Number yet.
 */
using System;
using System.Timers;
using System.Windows;
using System.Windows.Media;
using DevExpress.Mvvm.UI;
using DevExpress.Xpf.Core;
using DevExpress.Xpf.Editors;
using DevExpress.Xpf.Editors.Popups.Calendar;
using DevExpress.Xpf.Grid;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Entities.Inventory;
using Palladium.ViewModels;
using Palladium.ViewModels.Inventory;
using System.Linq;
using System.Windows.Controls;
using System.Windows.Input;
using DevExpress.Xpf.Bars;
using Timer=System.Timers.Timer;

namespace Palladium.Views.Inventory
{
    public partial class InvRepacking : ViewBase
    {
        #region Declaration
        
        /// <summary>
        /// The view model that is both DataContext and event source; every handler reads it or
        /// writes to it.
        /// </summary>
        private InvRepackingViewModel _invRepackingViewModel;

        #endregion

        #region Constructor

        public InvRepacking(InvRepackingViewModel invRepackingViewModel)
        {
            // Has to run before anything below, because the handlers reach named controls such as
            // comment, OrignalItemData and the total labels, which exist only after the markup
            // loads.
            InitializeComponent();

            _invRepackingViewModel = invRepackingViewModel;
            // Bindings in the markup resolve against this view model, so the view and its handlers
            // share one state object.
            this.DataContext = _invRepackingViewModel;


            // Each subscription here is paired with a removal in OnClosing; a new event needs both
            // lines, or the view model keeps a reference to the closed window.
            _invRepackingViewModel.EventOpenInvDocPickerForm += InvRepackingViewModel_EventOpenInvDocPickerForm;
            _invRepackingViewModel.EventCommentFocus += InvRepackingViewModel_EventCommentFocus;
            _invRepackingViewModel.EventOriginalItemsGetIndexOfCell += InvRepackingViewModel_EventOriginalItemsGetIndexOfCell;
            _invRepackingViewModel.EventRepackItemsGetIndexOfCell += InvRepackingViewModel_EventRepackItemsGetIndexOfCell;
            _invRepackingViewModel.EventOpenInventoryPickerForm += InvRepackingViewModel_EventOpenInventoryPickerForm;
            _invRepackingViewModel.EventOpenInventoryLocationPicker += InvRepackingViewModel_EventOpenInventoryLocationPicker;
            _invRepackingViewModel.EventFocusedOriginalItemGridCell += InvRepackingViewModel_EventFocusedOriginalItemGridCell;
            _invRepackingViewModel.EventFocusedRepackItemGridCell += InvRepackingViewModel_EventFocusedRepackItemGridCell;
            _invRepackingViewModel.EventSetForecolor += InvRepackingViewModel_EventSetForecolor;
            _invRepackingViewModel.EventOpenSerialNumbers += InvRepackingViewModel_EventOpenSerialNumbers;
            _invRepackingViewModel.EventOpenFileBrowserForm += InvRepackingViewModel_EventOpenFileBrowserForm;
            _invRepackingViewModel.EventOpenProjectAllocationForm += InvRepackingViewModel_EventOpenProjectAllocationForm;
            _invRepackingViewModel.EventOpenUserEnteredForm += InvRepackingViewModel_EventOpenUserEnteredForm;
            _invRepackingViewModel.EventSetCursor += InvRepackingViewModel_EventSetCursor;
            _invRepackingViewModel.EventCloseForm += InvRepackingViewModel_EventCloseForm;
            _invRepackingViewModel.EventGridLastrowFocus += InvRepackingViewModel_EventGridLastrowFocus;
        }

        #endregion

        #region IDialogService Events

        /// <summary>
        /// This method used for Comment focus
        /// </summary>
        private void InvRepackingViewModel_EventCommentFocus()
        {
            comment.Focus();
        }

        /// <summary>
        /// This method is used to handle "Today" button click in the DateEditCalendar control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">Event arguments associated with the click event.</param>
        private void PART_TodayText_Click(object sender, RoutedEventArgs e)
        {
            // The Today button sits inside the calendar's template, so TemplatedParent leads back
            // to the DateEditCalendar, and OwnerDateEdit leads from there to the editor that owns
            // the popup.
            DateEditCalendar dateEditCalendar = ((Button)sender).TemplatedParent as DateEditCalendar;
            // DateTime.Today carries a midnight time part, so the stored value has no time of day.
            dateEditCalendar.OwnerDateEdit.EditValue = DateTime.Today;
            // Closing the popup right after setting the value lets a single click both choose and
            // commit the date.
            dateEditCalendar.OwnerDateEdit.ClosePopup();
        }

        /// <summary>
        /// This method used for HomeScreen while clicked on home button
        /// </summary>
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }

        /// <summary>
        /// This method call when keydown on Original grid cell. 
        /// </summary>
        private void OrignalItemData_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                // Enter opens the original-items picker only while the Number column has focus.
                // The column is matched by the description text of OIEnum.Number, not by a column
                // object. Any exception from this check, for example when no column has focus, is
                // swallowed, so the key press does nothing.
                if (OrignalItemData.FocusedColumn.FieldName == EnumHelper.GetDescriptionAttribute(OIEnum.Number, true) && e.Key == Key.Enter)
                {
                    _invRepackingViewModel.PickerOriginalItemsClick();
                }
            }
            catch (Exception ex)
            {
                // ignored
            }
        }

        /// <summary>
        /// This method call when showing editcell in Original grid cell. 
        /// </summary>
        private void OrignalItemData_ShowingEditor(object sender, ShowingEditorEventArgs e)
        {
            // A row whose Number is empty allows an editor only in the Number column. Example: on
            // a blank row, clicking LineCost is cancelled here. Clicking Number passes this check
            // and also the next one, so its editor opens.
            if (string.IsNullOrEmpty(_invRepackingViewModel.SelectedOriginalItems.Number) && e.Column.FieldName != EnumHelper.GetDescriptionAttribute(OIEnum.Number, true))
            {
                e.Cancel = true;
                return;
            }

            // LineCost, Item_Type and LineWeight are never editable here, even once the row has a
            // Number.
            if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute(OIEnum.LineCost, true)
                || e.Column.FieldName == EnumHelper.GetDescriptionAttribute(OIEnum.Item_Type, true)
                || e.Column.FieldName == EnumHelper.GetDescriptionAttribute(OIEnum.LineWeight, true))
            {
                e.Cancel = true;
                return;
            }
        }

        /// <summary>
        /// This method call when shown editor completed in Original grid cell. 
        /// </summary>
        private void OrignalItemData_ShownEditor(object sender, EditorEventArgs e)
        {

        }

        /// <summary>
        /// This method call when button click is clicked
        /// </summary>
        private void BarSplitButtonItem_ItemClick(object sender, ItemClickEventArgs e)
        {

        }

        /// <summary>
        /// This method call when keydown on Repack grid cell. 
        /// </summary>
        private void RepackItemData_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                // Same rule as the original grid: Enter in the Number column opens the
                // repack-items picker, and errors are ignored.
                if (RepackItemData.FocusedColumn.FieldName == EnumHelper.GetDescriptionAttribute(OIEnum.Number, true) && e.Key == Key.Enter)
                {
                    _invRepackingViewModel.PickerRepackItemsClick();
                }
            }
            catch (Exception ex)
            {
                // ignored
            }
        }

        /// <summary>
        /// This method call when showing editcell in Repack grid cell. 
        /// </summary>
        private void RepackItemData_ShowingEditor(object sender, ShowingEditorEventArgs e)
        {
            // Same gate as the original grid, but it reads SelectedRepackagedItems. A row without
            // a Number accepts input only in its Number column.
            if (string.IsNullOrEmpty(_invRepackingViewModel.SelectedRepackagedItems.Number) && e.Column.FieldName != EnumHelper.GetDescriptionAttribute(OIEnum.Number, true))
            {
                e.Cancel = true;
                return;
            }

            // The same three columns are read-only in the repack grid as well.
            if (e.Column.FieldName == EnumHelper.GetDescriptionAttribute(OIEnum.LineCost, true)
                || e.Column.FieldName == EnumHelper.GetDescriptionAttribute(OIEnum.Item_Type, true)
                || e.Column.FieldName == EnumHelper.GetDescriptionAttribute(OIEnum.LineWeight, true))
            {
                e.Cancel = true;
                return;
            }
        }

        /// <summary>
        /// This method call when shown editor completed in Repack grid cell. 
        /// </summary>
        private void RepackItemData_ShownEditor(object sender, EditorEventArgs e)
        {
        }

        /// <summary>
        /// This method call when InvDocPicker Form Open.
        /// </summary>
        private bool InvRepackingViewModel_EventOpenInvDocPickerForm(InvDocPickerViewModel invDocPickerViewModel)
        {
            InvDocPicker invDocPicker = new InvDocPicker(invDocPickerViewModel);
            // ShowDialog returns a nullable bool. Both null and false count as not confirmed, so
            // only an explicit true returns true.
            bool? result = invDocPicker.ShowDialog();
            if (result != true)
            {
                return false;
            }
            else
            {
                return true;
            }
        }

        /// <summary>
        /// This method call when grid cell is focused on Original grid. 
        /// </summary>
        private void InvRepackingViewModel_EventOriginalItemsGetIndexOfCell()
        {
            try
            {
                // Copies the focused row handle, the column's visible index and its field name
                // into the view model. Because event handlers run synchronously, the view model
                // can read them as soon as raising the event returns. Both grids write the same
                // three properties, so they describe whichever grid was queried last. If anything
                // throws, the earlier values stay.
                _invRepackingViewModel.SelectedRowIndex = OrignalItemData.FocusedRowHandle;
                _invRepackingViewModel.SelectedColumnIndex = OrignalItemData.FocusedColumn.VisibleIndex;
                _invRepackingViewModel.FieldName = OrignalItemData.FocusedColumn.FieldName;
            }
            catch
            {
            }
        }

        /// <summary>
        /// This method call when grid cell is focused on Repack grid. 
        /// </summary>
        private void InvRepackingViewModel_EventRepackItemsGetIndexOfCell()
        {
            try
            {
                // Repack-grid counterpart of the handler above; it fills the same shared
                // view-model properties.
                _invRepackingViewModel.SelectedRowIndex = RepackItemData.FocusedRowHandle;
                _invRepackingViewModel.SelectedColumnIndex = RepackItemData.FocusedColumn.VisibleIndex;
                _invRepackingViewModel.FieldName = RepackItemData.FocusedColumn.FieldName;
            }
            catch
            {
            }
        }

        /// <summary>
        /// This method call when InventoryPicker Form Open.
        /// </summary>
        private bool InvRepackingViewModel_EventOpenInventoryPickerForm(int row, string fieldname, InventoryPickerViewModel inventoryPickerViewModel)
        {
            InventoryPicker inventoryPicker = new InventoryPicker(inventoryPickerViewModel);
            // As with the other pickers, only an explicit true from ShowDialog counts as a
            // confirmed choice.
            bool? result = inventoryPicker.ShowDialog();
            if (result != true)
            {
                return false;
            }
            else
            {
                return true;
            }
        }

        /// <summary>
        /// This method call when InvLocationPicker Form Open.
        /// </summary>
        private bool InvRepackingViewModel_EventOpenInventoryLocationPicker(int row, string partNumber, bool isShowWarehousesOnly, int itemServJourType)
        {
            // Unlike the other pickers, this handler builds its own view model from the part
            // number, the warehouse-only flag and the type code passed in.
            InvLocationPickerViewModel invLocationPickerViewModel = new InvLocationPickerViewModel(partNumber, isShowWarehousesOnly, itemServJourType);
            InvLocationPicker invLocationPicker = new InvLocationPicker(invLocationPickerViewModel);
            bool? result = invLocationPicker.ShowDialog();

            if (result == true)
            {
                // Runs only after a confirmed choice. The chosen location goes into OriginalItems
                // at position row, so row must be a valid index into that list, or ElementAt
                // throws.
                _invRepackingViewModel.OriginalItems.ElementAt(row).Location = invLocationPickerViewModel.SelectedLocationEntity.Location;
                return true;
            }
            return false;
        }

        /// <summary>
        /// This method sets the cell focus in Original grid.
        /// </summary>
        private void InvRepackingViewModel_EventFocusedOriginalItemGridCell(int row, string fieldName)
        {
            // The row is set first, then the column is found by field name. FirstOrDefault gives
            // null when no column has that field name.
            OrignalItemData.FocusedRowHandle = row;
            OrignalItemData.FocusedColumn = OrignalItemGrid.Columns.Where(c => c.FieldName == fieldName).FirstOrDefault();
        }

        /// <summary>
        /// This method sets the cell focus in Repack grid.
        /// </summary>
        private void InvRepackingViewModel_EventFocusedRepackItemGridCell(int row, string fieldName)
        {
            // Repack-grid counterpart: it focuses the given row, then the column whose field name
            // matches.
            RepackItemData.FocusedRowHandle = row;
            RepackItemData.FocusedColumn = RepackageItemGrid.Columns.Where(c => c.FieldName == fieldName).FirstOrDefault();
        }

        /// <summary>
        /// This method sets the cell Foreground.
        /// </summary>
        private void InvRepackingViewModel_EventSetForecolor()
        {
            // Total weight
            if (_invRepackingViewModel.OriginalWeight != _invRepackingViewModel.RepackagedWeight)
            {
                // Red flags a mismatch between the totals. Example: an original weight of 10 and a
                // repackaged weight of 9.5 turn the repack weight red, and equal values drop to
                // the else branch.
                totalWeightRepack.Foreground = new SolidColorBrush(Colors.Red);
            }
            else
            {
                // Matching totals take the brush of the original-weight label, which puts the
                // repack label back to normal after an earlier mismatch.
                totalWeightRepack.Foreground = totalWeightOriginal.Foreground;
            }

            // Total cost
            if (_invRepackingViewModel.OriginalCost != _invRepackingViewModel.RepackagedCost)
            {
                // Cost follows the same rule as weight: red when the original and repackaged costs
                // differ.
                totalCostRepack.Foreground = new SolidColorBrush(Colors.Red);
            }
            else
            {
                // The cost label also takes its normal brush from totalWeightOriginal.
                totalCostRepack.Foreground = totalWeightOriginal.Foreground;
            }
        }

        /// <summary>
        /// This method call when SerialNumbersPicker Form Open.
        /// </summary>
        private bool InvRepackingViewModel_EventOpenSerialNumbers(SerialNumbersPickersViewModel serialNumberViewModel)
        {
            SerialNumbersPicker serialNumbersPicker = new SerialNumbersPicker(serialNumberViewModel);
            // Returns true only when the serial-number dialog closes with an explicit true.
            bool? result = serialNumbersPicker.ShowDialog();
            if (result == true)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// This Method Opens File Browser Form
        /// </summary>
        /// <param name="transType"></param>
        /// <param name="guid"></param>
        private void InvRepackingViewModel_EventOpenFileBrowserForm(FileBrowserTransactionTypes transType, string guid)
        {
            // The dialog's view model is built from the transaction type, the guid and an empty
            // string.
            FileBrowserViewModel vm = new FileBrowserViewModel(transType, guid, "");
            FileBrowser frm = new FileBrowser(vm);
            frm.ShowDialog();
            // Read after the dialog closes, whatever its result, so the count shown on the form
            // follows any attachments added or removed.
            _invRepackingViewModel.FileCount = vm.AttachmentCount;
        }

        /// <summary>
        /// This Method Opens Project Allocation Form.
        /// </summary>
        /// <param name="allocationtype"></param>
        private void InvRepackingViewModel_EventOpenProjectAllocationForm(ProjectAllocationType allocationtype)
        {
            // The allocation form is keyed on the document number the view model holds at the
            // moment of the call.
            ProjectsAllocations frm = new ProjectsAllocations(new ProjectsAllocationsViewModel(_invRepackingViewModel.DocNumber,allocationtype));
            frm.ShowDialog();
        }

        /// <summary>
        /// This Method Opens UserEntered Form.
        /// </summary>
        /// <param name="user"></param>
        /// <param name="entryDate"></param>
        private void InvRepackingViewModel_EventOpenUserEnteredForm(string user,DateTime entryDate)
        {
            // Shows the entering user and entry date in a modal window; it returns nothing to the
            // view model.
            UserEntered frm = new UserEntered(user,entryDate);
            frm.ShowDialog();
        }

        /// <summary>
        /// This method call when grid last row get focused.
        /// </summary>
        /// <param name="isOriginal"></param>
        private bool InvRepackingViewModel_EventGridLastrowFocus(bool isOriginal)
        {
            // Moves focus to the last row of the chosen grid; both branches return true.
            if (isOriginal)
            {
                OrignalItemGrid.View.MoveLastRow();
            }
            else
            {
                RepackageItemGrid.View.MoveLastRow();
            }
            return true;
        }

        /// <summary>
        /// This method for close the form.
        /// </summary>
        private void InvRepackingViewModel_EventCloseForm()
        {
            // Close goes through OnClosing, so the event handlers are detached on this path too.
            Close();
        }

        /// <summary>
        /// This method will be called when user clicks on close button of the form.
        /// </summary>
        /// <param name="e"></param>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Each removal mirrors a subscription in the constructor, and all of them run before
            // base.OnClosing.
            _invRepackingViewModel.EventOpenInvDocPickerForm -= InvRepackingViewModel_EventOpenInvDocPickerForm;
            _invRepackingViewModel.EventCommentFocus -= InvRepackingViewModel_EventCommentFocus;
            _invRepackingViewModel.EventOriginalItemsGetIndexOfCell -= InvRepackingViewModel_EventOriginalItemsGetIndexOfCell;
            _invRepackingViewModel.EventRepackItemsGetIndexOfCell -= InvRepackingViewModel_EventRepackItemsGetIndexOfCell;
            _invRepackingViewModel.EventOpenInventoryPickerForm -= InvRepackingViewModel_EventOpenInventoryPickerForm;
            _invRepackingViewModel.EventOpenInventoryLocationPicker -= InvRepackingViewModel_EventOpenInventoryLocationPicker;
            _invRepackingViewModel.EventFocusedOriginalItemGridCell -= InvRepackingViewModel_EventFocusedOriginalItemGridCell;
            _invRepackingViewModel.EventFocusedRepackItemGridCell -= InvRepackingViewModel_EventFocusedRepackItemGridCell;
            _invRepackingViewModel.EventSetForecolor -= InvRepackingViewModel_EventSetForecolor;
            _invRepackingViewModel.EventOpenSerialNumbers -= InvRepackingViewModel_EventOpenSerialNumbers;
            _invRepackingViewModel.EventOpenFileBrowserForm -= InvRepackingViewModel_EventOpenFileBrowserForm;
            _invRepackingViewModel.EventOpenProjectAllocationForm -= InvRepackingViewModel_EventOpenProjectAllocationForm;
            _invRepackingViewModel.EventOpenUserEnteredForm -= InvRepackingViewModel_EventOpenUserEnteredForm;
            _invRepackingViewModel.EventSetCursor -= InvRepackingViewModel_EventSetCursor;
            _invRepackingViewModel.EventCloseForm -= InvRepackingViewModel_EventCloseForm;
            _invRepackingViewModel.EventGridLastrowFocus -= InvRepackingViewModel_EventGridLastrowFocus;

            base.OnClosing(e);
        }

        /// <summary>
        /// This method for restrict to display empty decimal column
        /// </summary>
        private void ItemsGrid_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            // Applies only to columns whose CLR type name is exactly Decimal, and only to
            // RepackingItemsEntity rows with an empty Number. Example: a blank placeholder row
            // shows empty cells instead of a zero amount.
            if (e.Column.FieldType.Name.ToString() == "Decimal" && (e.Row as RepackingItemsEntity) != null
                && string.IsNullOrEmpty((e.Row as RepackingItemsEntity).Number))
            {
                e.DisplayText = string.Empty;
            }
        }
        /// <summary>
        /// This method used to indicate wait symbol while loading data
        /// </summary>
        private void InvRepackingViewModel_EventSetCursor(bool isWait)
        {
            // True shows the wait cursor over the window and false puts back the arrow.
            this.Cursor = isWait ? Cursors.Wait : Cursors.Arrow;
        }

        private void btnPartNumbers_DefaultButtonClick(object sender, RoutedEventArgs e)
        {
            // The IsLoaded check stops a button that is not yet loaded from opening the
            // original-items picker.
            if (((Button)e.Source).IsLoaded)
                _invRepackingViewModel.PickerOriginalItemsClick();
        }
        #endregion
    }
}
