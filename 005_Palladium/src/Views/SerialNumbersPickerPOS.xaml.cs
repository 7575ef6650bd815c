/*
 * Shows the point-of-sale serial number picker grid over a SerialNumbersPickersViewModel. The
 * constructor wires the view model's events and then has it load its data. After that, the view
 * model drives the dialog by raising events: this window opens the sales dimensions, bin location
 * or grid edit dialogs, reports or sets the grid's focused row and column, and closes with a
 * result. In the other direction, grid events for edited cells, editor opening and row double
 * clicks are passed to the view model's edit methods. Spin editors show an on-screen keyboard in
 * touchscreen mode.
 */
using DevExpress.Xpf.Grid;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.HelperClasses;
using System;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for SerialNumbersPickerPOS.xaml
    /// </summary>
    public partial class SerialNumbersPickerPOS : ViewBase
    {
        private SerialNumbersPickersViewModel _serialNumbersPickersViewModel;

        public SerialNumbersPickerPOS(Palladium.ViewModels.SerialNumbersPickersViewModel objSerialNumbersPickersViewModel)
        {
            InitializeComponent();
            _serialNumbersPickersViewModel = objSerialNumbersPickersViewModel;
            this.DataContext = this._serialNumbersPickersViewModel;
            _serialNumbersPickersViewModel.EventCloseSerialNumbersPicker += new SerialNumbersPickersViewModel.dlgtCloseSerialNumbersPicker(SerialNumbersPickersViewModel_EventCloseSerialNumbersPicker);
            _serialNumbersPickersViewModel.EventOpenSalesDimensionsPicker += new SerialNumbersPickersViewModel.dlgtOpenSalesDimensionsPicker(SerialNumbersPickersViewModel_EventOpenSalesDimensionsPicker);
            _serialNumbersPickersViewModel.EventOpenInvLocPicker += new SerialNumbersPickersViewModel.dlgtOpenInvlocBinPicker(SerialNumbersPickersViewModel_EventOpenInvLocPicker);
            _serialNumbersPickersViewModel.EventGetIndexOfCell += new SerialNumbersPickersViewModel.DlgtGetIndexOfCell(SerialNumbersPickersViewModel_EventGetIndexOfCell);
            _serialNumbersPickersViewModel.EventFocussedGridCell += new SerialNumbersPickersViewModel.DlgtFocusedGridCell(SerialNumbersPickersViewModel_EventFocussedGridCell);
            _serialNumbersPickersViewModel.EventOpenGridEditForm += new SerialNumbersPickersViewModel.DlgtOpenGridEditForm(_serialNumbersPickersViewModel_EventOpenGridEditForm);

            // Data is loaded only after every handler is attached, so events raised during
            // loading, such as a request to focus a cell, already reach this window.
            _serialNumbersPickersViewModel.LoadSerialNumbersData();
        }

        void SerialNumbersPickersViewModel_EventOpenInvLocPicker(InvLocBinPickerViewModel invLocBinViewModel)
        {
            InvLocBinPicker frm = new InvLocBinPicker(invLocBinViewModel);
            frm.ShowDialog();
        }

        /// <summary>
        /// When the scan came from the POS dashboard barcode path, the request is ignored and the
        /// window stays open. Otherwise the window closes with isOk as its DialogResult.
        /// </summary>
        public void SerialNumbersPickersViewModel_EventCloseSerialNumbersPicker(bool isOk)
        {
            if (!_serialNumbersPickersViewModel.isBarcodeScanFromPOSDashboard)
            {
                this.DialogResult = isOk;
                this.Close();
            }
        }

        public void SerialNumbersPickersViewModel_EventOpenSalesDimensionsPicker()
        {
            SalesDimensionsPicker sp = new SalesDimensionsPicker(_serialNumbersPickersViewModel.SalesDimensionPickerObject);
            sp.ShowDialog();
            // Only an explicit false marks auto build as cancelled. A true result leaves the flag
            // as it was.
            if (sp.DialogResult == false)
            {
                _serialNumbersPickersViewModel.IsCancelAutoBuild = true;
            }
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _serialNumbersPickersViewModel.EventCloseSerialNumbersPicker -= new SerialNumbersPickersViewModel.dlgtCloseSerialNumbersPicker(SerialNumbersPickersViewModel_EventCloseSerialNumbersPicker);
            _serialNumbersPickersViewModel.EventOpenSalesDimensionsPicker -= new SerialNumbersPickersViewModel.dlgtOpenSalesDimensionsPicker(SerialNumbersPickersViewModel_EventOpenSalesDimensionsPicker);
            _serialNumbersPickersViewModel.EventOpenInvLocPicker -= new SerialNumbersPickersViewModel.dlgtOpenInvlocBinPicker(SerialNumbersPickersViewModel_EventOpenInvLocPicker);
            _serialNumbersPickersViewModel.EventGetIndexOfCell -= new SerialNumbersPickersViewModel.DlgtGetIndexOfCell(SerialNumbersPickersViewModel_EventGetIndexOfCell);
            _serialNumbersPickersViewModel.EventFocussedGridCell -= new SerialNumbersPickersViewModel.DlgtFocusedGridCell(SerialNumbersPickersViewModel_EventFocussedGridCell);
            base.OnClosing(e);
        }        

        private void TableView_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            // These three columns notify the view model before the specific after-edit call below.
            // Bin edits skip BeforeEdit.
            if (e.Column.FieldName == "SerialNumber" || e.Column.FieldName == "Quantity" || e.Column.FieldName == "ExpiryDate")
            {
                _serialNumbersPickersViewModel.BeforeEdit();
            }
            if (e.Column.FieldName == "SerialNumber")
            {
                // The new serial number is written to both the selected entity and the list item
                // at the event's row handle. The row handle is used directly as the list index.
                _serialNumbersPickersViewModel.SelectedSerialNumbersEntity.SerialNumber = Convert.ToString(e.Value);
                _serialNumbersPickersViewModel.SerialNumbersItemEntities[e.RowHandle].SerialNumber = Convert.ToString(e.Value);
                _serialNumbersPickersViewModel.SerialNumberAfterEdit(true, e.RowHandle);
            }
            else if (e.Column.FieldName == "ExpiryDate")
            {
                _serialNumbersPickersViewModel.SerialNumberAfterEdit(false);
            }
            else if (e.Column.FieldName == "Quantity")
            {
                // The quantity path passes the grid's focused row rather than the row the event
                // reports.
                _serialNumbersPickersViewModel.AfterEditForQuantity(false, false, SerialNumberData.FocusedRowHandle);
            }
            else if (e.Column.FieldName == "Bin" && e.Value != null)
            {
                  _serialNumbersPickersViewModel.SerialNumberAfterEdit(false, e.RowHandle, true);
            }
        }

        private void GridControl_ContextMenuOpening(object sender, ContextMenuEventArgs e)
        {
            var element = sender as FrameworkElement;
            var menu = element == null ? null : element.ContextMenu;

            if (menu != null)
            {
                var menuItems = menu.Items.Cast<MenuItem>();
                // All() is true for an empty item list as well, so a menu with no items or only
                // hidden items is suppressed instead of opening empty.
                var allMenuItemsHidden = menuItems.All(i => i.Visibility != Visibility.Visible);

                if (allMenuItemsHidden)
                {
                    e.Handled = true;
                }
            }
        }
        void SerialNumbersPickersViewModel_EventGetIndexOfCell()
        {
            try
            {
                // Copies the grid's focused row handle into the view model when it asks. Any
                // exception here is caught and the view model's index keeps its old value.
                _serialNumbersPickersViewModel.SelectedRowIndex = this.SerialNumberData.FocusedRowHandle;
            }
            catch
            {
            }
        }
        
        private void SerialNumberData_ShowingEditor(object sender, ShowingEditorEventArgs e)
        {
            // The bin editor is opened only while the view model allows bin editing. Other columns
            // always open.
            if (e.Column.FieldName == "Bin" && !_serialNumbersPickersViewModel.IsBinAllowEditing)
            {
                e.Cancel = true; 
            }
        }

        void SerialNumbersPickersViewModel_EventFocussedGridCell(int row, string fieldName)
        {
            SerialNumberData.FocusedRowHandle = row;
            // If no column has the given field name, FirstOrDefault yields null and the grid is
            // left with no focused column.
            SerialNumberData.FocusedColumn = SerialNumberGrid.Columns.Where(c => c.FieldName == fieldName).FirstOrDefault();
        }


        private void TableView_CustomCellAppearance(object sender, DevExpress.Xpf.Grid.CustomCellAppearanceEventArgs e)
        {
            // Selected rows keep the conditional formatting value instead of the grid's selection
            // appearance.
            if (e.RowSelectionState != DevExpress.Xpf.Grid.SelectionState.None)
            {
                e.Result = e.ConditionalValue;
                e.Handled = true;
            }

        }

        private void SpinEdit_GotFocus(object sender, RoutedEventArgs e)
        {
            // The keyboard appears only in touchscreen POS mode but is collapsed on every focus
            // loss, whichever mode is active.
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Visible;
            }
        }

        private void SpinEdit_LostFocus(object sender, RoutedEventArgs e)
        {
            Keyboard.Visibility = Visibility.Collapsed;
        }

        /// <summary>
        /// Opens the edit form owned by this window and returns true only when it closes with
        /// DialogResult true. False and null both give false.
        /// </summary>
        private bool _serialNumbersPickersViewModel_EventOpenGridEditForm()
        {
            bool? IsOk = false;
            Palladium.PointOfSale.POSSerialNumberDataEdit frmSerialNumberDataEdit = new Palladium.PointOfSale.POSSerialNumberDataEdit(_serialNumbersPickersViewModel);
            frmSerialNumberDataEdit.Owner = this;
            IsOk = frmSerialNumberDataEdit.ShowDialog();

            return (bool)(IsOk ?? false);
        }

        private void SerialNumberData_RowDoubleClick(object sender, DevExpress.Xpf.Grid.RowDoubleClickEventArgs e)
        {
            // Uses the focused row, which the double click has normally just set, rather than
            // reading a row from the event arguments.
            int RowIndex = SerialNumberData.FocusedRowHandle;
            _serialNumbersPickersViewModel.ChangeGridData(RowIndex);
        }
    }
}
