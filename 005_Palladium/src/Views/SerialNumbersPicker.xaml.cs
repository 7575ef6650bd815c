/*
 * Hosts a serial number grid dialog that forwards cell edits to the view model and carries out the
 * view model's requests. Those requests close the window with a result, open the sales dimension
 * or bin-location pickers, report the focused row, or move focus to a given cell. The constructor
 * wires five handlers, hides the new-line and delete-line menu items, and only then loads the
 * data; OnClosing detaches the same five. Editing of the Bin column is gated by the view model's
 * IsBinAllowEditing flag.
 */
using DevExpress.Xpf.Grid;
using Palladium.ViewModels;
using System;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for SerialNumbersPicker.xaml
    /// </summary>
    public partial class SerialNumbersPicker : ViewBase
    {
        #region Declarations
        SerialNumbersPickersViewModel _serialNumbersPickersViewModel;
        #endregion

        #region Constructors
        public SerialNumbersPicker(SerialNumbersPickersViewModel objSerialNumbersPickersViewModel)
        {
            InitializeComponent();
            _serialNumbersPickersViewModel = objSerialNumbersPickersViewModel;
            DataContext = _serialNumbersPickersViewModel;
            _serialNumbersPickersViewModel.EventCloseSerialNumbersPicker += new SerialNumbersPickersViewModel.dlgtCloseSerialNumbersPicker(SerialNumbersPickersViewModel_EventCloseSerialNumbersPicker);
            _serialNumbersPickersViewModel.EventOpenSalesDimensionsPicker += new SerialNumbersPickersViewModel.dlgtOpenSalesDimensionsPicker(SerialNumbersPickersViewModel_EventOpenSalesDimensionsPicker);
            _serialNumbersPickersViewModel.EventOpenInvLocPicker += new SerialNumbersPickersViewModel.dlgtOpenInvlocBinPicker(SerialNumbersPickersViewModel_EventOpenInvLocPicker);
            _serialNumbersPickersViewModel.EventGetIndexOfCell += new SerialNumbersPickersViewModel.DlgtGetIndexOfCell(SerialNumbersPickersViewModel_EventGetIndexOfCell);
            _serialNumbersPickersViewModel.EventFocussedGridCell += new SerialNumbersPickersViewModel.DlgtFocusedGridCell(SerialNumbersPickersViewModel_EventFocussedGridCell);
            // With these hidden, GridControl_ContextMenuOpening suppresses the menu when it has no
            // other visible item.
            mnuNewLine.Visibility = System.Windows.Visibility.Hidden;
            mnuDeleteLine.Visibility = System.Windows.Visibility.Hidden;
            // Loading runs after the handlers are attached, so any request the view model raises
            // while loading already reaches this window.
            _serialNumbersPickersViewModel.LoadSerialNumbersData();
        }

        /// <summary>
        /// The picker works on the view model it was given; its dialog result is not used here.
        /// </summary>
        private void SerialNumbersPickersViewModel_EventOpenInvLocPicker(InvLocBinPickerViewModel invLocBinViewModel)
        {
            InvLocBinPicker invLocBinPicker = new InvLocBinPicker(invLocBinViewModel);
            invLocBinPicker.ShowDialog();
        }

        /// <summary>
        /// This function is used to close the SerialNumbersPicker screen.
        /// </summary>
        /// <param name="isOk">isOk</param>
        public void SerialNumbersPickersViewModel_EventCloseSerialNumbersPicker(bool isOk)
        {
            this.DialogResult = isOk;
            this.Close();
        }

        /// <summary>
        /// This function is used to open the Sales Dimensions Picker screen.
        /// </summary>
        public void SerialNumbersPickersViewModel_EventOpenSalesDimensionsPicker()
        {
            // Only an explicit false result from the picker sets IsCancelAutoBuild; an accepted
            // picker leaves the flag as it was.
            SalesDimensionsPicker _sdPicker = new SalesDimensionsPicker(_serialNumbersPickersViewModel.SalesDimensionPickerObject);
            _sdPicker.ShowDialog();
            if (_sdPicker.DialogResult == false)
            {
                _serialNumbersPickersViewModel.IsCancelAutoBuild = true;
            }
        }


        #endregion

        #region Functions
        /// <summary>
        /// This override method triggered when window is closing.
        /// </summary>
        /// <param name="e">OnClosing</param>
        protected override void OnClosing(CancelEventArgs e)
        {
            _serialNumbersPickersViewModel.EventCloseSerialNumbersPicker -= new SerialNumbersPickersViewModel.dlgtCloseSerialNumbersPicker(SerialNumbersPickersViewModel_EventCloseSerialNumbersPicker);
            _serialNumbersPickersViewModel.EventOpenSalesDimensionsPicker -= new SerialNumbersPickersViewModel.dlgtOpenSalesDimensionsPicker(SerialNumbersPickersViewModel_EventOpenSalesDimensionsPicker);
            _serialNumbersPickersViewModel.EventOpenInvLocPicker -= new SerialNumbersPickersViewModel.dlgtOpenInvlocBinPicker(SerialNumbersPickersViewModel_EventOpenInvLocPicker);
            _serialNumbersPickersViewModel.EventGetIndexOfCell -= new SerialNumbersPickersViewModel.DlgtGetIndexOfCell(SerialNumbersPickersViewModel_EventGetIndexOfCell);
            _serialNumbersPickersViewModel.EventFocussedGridCell -= new SerialNumbersPickersViewModel.DlgtFocusedGridCell(SerialNumbersPickersViewModel_EventFocussedGridCell);
            base.OnClosing(e);
        }

        /// <summary>
        /// This function is triggered when the value of cell is changed in the Serial number Grid
        /// </summary>
        /// <param name="sender">sender</param>
        /// <param name="e">e</param>
        private void TableView_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            // BeforeEdit runs for serial number, quantity and expiry edits but not for Bin. Each
            // branch below returns, so one change leads to one after-edit call.
            if (e.Column.FieldName == "SerialNumber" || e.Column.FieldName == "Quantity" || e.Column.FieldName == "ExpiryDate")
            {
                _serialNumbersPickersViewModel.BeforeEdit();
            }
            if (e.Column.FieldName == "SerialNumber")
            {
                // The new text goes both into the selected entity and into the collection item at
                // e.RowHandle. The row handle is used directly as a list index, so this relies on
                // grid rows being in collection order.
                _serialNumbersPickersViewModel.SelectedSerialNumbersEntity.SerialNumber = Convert.ToString(e.Value);
                _serialNumbersPickersViewModel.SerialNumbersItemEntities[e.RowHandle].SerialNumber = Convert.ToString(e.Value);
                _serialNumbersPickersViewModel.SerialNumberAfterEdit(true, e.RowHandle);
                return;
            }
            if (e.Column.FieldName == "ExpiryDate")
            {
                _serialNumbersPickersViewModel.SerialNumberAfterEdit(false, 0);
                return;
            }
            if (e.Column.FieldName == "Quantity")
            {
                // Quantity edits use the grid's focused row rather than the row handle from the
                // event.
                _serialNumbersPickersViewModel.AfterEditForQuantity(false, false, SerialNumberData.FocusedRowHandle);
                return;
            }
            if (e.Column.FieldName == "Bin")
            {
                // A Bin edit that leaves the value null triggers no after-edit step.
                if (e.Value != null)
                {
                    _serialNumbersPickersViewModel.SerialNumberAfterEdit(false, e.RowHandle, true);
                }
            }
        }
        
        /// <summary>
        /// Cancels the context menu when every item in it is hidden, so an empty menu does not pop
        /// up; a menu with at least one visible item opens normally.
        /// </summary>
        private void GridControl_ContextMenuOpening(object sender, ContextMenuEventArgs e)
        {
            FrameworkElement control = sender as FrameworkElement;
            ContextMenu contextMenu = control == null ? null : control.ContextMenu;
            if (contextMenu != null && contextMenu.Items.Cast<MenuItem>().All(i => i.Visibility != Visibility.Visible))
            {
                e.Handled = true;
            }
        }

        /// <summary>
        /// This function is used to get Index of Cell in Serial Number Grid
        /// </summary>
        void SerialNumbersPickersViewModel_EventGetIndexOfCell()
        {
            // Any exception is swallowed, leaving SelectedRowIndex at its previous value.
            try
            {
                _serialNumbersPickersViewModel.SelectedRowIndex = SerialNumberData.FocusedRowHandle;
            }
            catch
            {
            }
        }

        private void SerialNumberData_ShowingEditor(object sender, ShowingEditorEventArgs e)
        {
            // Stops the Bin editor from opening unless the view model allows bin editing; other
            // columns are not affected here.
            if (e.Column.FieldName == "Bin")
            {
                if (!_serialNumbersPickersViewModel.IsBinAllowEditing)
                {
                    e.Cancel = true;
                    return;
                }
            }
        }

        /// <summary>
        /// Moves focus to the given row, then to the first column whose FieldName matches; with no
        /// match, FocusedColumn becomes null.
        /// </summary>
        void SerialNumbersPickersViewModel_EventFocussedGridCell(int row, string fieldName)
        {
            SerialNumberData.FocusedRowHandle = row;

            SerialNumberData.FocusedColumn = SerialNumberGrid.Columns.Where(c => c.FieldName == fieldName).FirstOrDefault();
        }
        #endregion
    }
}
