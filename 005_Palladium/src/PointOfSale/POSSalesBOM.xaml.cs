/*
 * Grid editor for a bill of materials, bound to POSBOMViewModel. On request, it copies the grid's
 * focused row handle and visible column index into the view model. On another request, it opens
 * the parts inventory picker for a row and writes the picked results into that row. Edits to the
 * Qty column are passed back to the view model. On touchscreen stations the on-screen keyboard
 * appears while a cell editor is shown. OK sets DialogResult to true; Cancel closes without it.
 */
using System.Windows;
using System.Windows.Input;
using DevExpress.Xpf.Grid;
using Palladium.Common.Enums;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.HelperClasses;
using Palladium.Views;

namespace Palladium.PointOfSale
{
    public partial class POSSalesBOM : ViewBase
    {
        POSBOMViewModel _pOSBOMViewModel;
        public POSSalesBOM(POSBOMViewModel pOSBOMViewModel)
        {
            InitializeComponent();
            _pOSBOMViewModel = pOSBOMViewModel;
            this.DataContext = _pOSBOMViewModel;
            _pOSBOMViewModel.EventGetIndexOfCell += POSBOMViewModel_EventGetIndexOfCell;
            _pOSBOMViewModel.EventOpenInventoryPickerForm += POSBOMViewModel_EventOpenInventoryPickerForm;
            this.FontSize = CommonFunction.SetWindowResolutionFontStyle();
        }

        void POSBOMViewModel_EventGetIndexOfCell()
        {
            // If reading the focus throws, for example when no column has focus, the error is
            // swallowed. Any property not yet assigned keeps its previous value.
            try
            {
                _pOSBOMViewModel.SelectedRowIndex = BOMData.FocusedRowHandle;
                _pOSBOMViewModel.SelectedColumnIndex = BOMData.FocusedColumn.VisibleIndex;
            }
            catch
            {
            }
        }

        private bool POSBOMViewModel_EventOpenInventoryPickerForm(int row)
        {
            // The picker searches parts, seeded with the view model's current part number and
            // location. InitializeData loads it before it is shown.
            InventoryPickerViewModel vmInventoryPicker = new InventoryPickerViewModel(InventoryTypeFind.Parts, "", "", false, "REGULAR", _pOSBOMViewModel.PartNumber, true, false, _pOSBOMViewModel.Location, true, false);
            vmInventoryPicker.InitializeData(false);

            InventoryPickerPOS posInventoryPicker = new InventoryPickerPOS(vmInventoryPicker);
            bool? dr = posInventoryPicker.ShowDialog();
            // A cancelled or closed picker leaves the row untouched and reports false to the view
            // model.
            if (dr != true)
                return false;

            _pOSBOMViewModel.PopulateResultsToGrid(row, vmInventoryPicker);

            return true;
        }

        private void BOMData_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            // Checks the focused column rather than the event's own column, and forwards only Qty
            // edits.
            if (BOMData.FocusedColumn.FieldName == "Qty")
            {
                _pOSBOMViewModel.CellValueChanged(BOMData.FocusedColumn.FieldName);
            }
        }

        void BOMData_HiddenEditor(object sender, DevExpress.Xpf.Grid.EditorEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Collapsed;
            }
        }

        void BOMData_ShowingEditor(object sender, DevExpress.Xpf.Grid.ShowingEditorEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Visible;
            }
        }

        void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }

        void ButtonOk_Click(object sender, RoutedEventArgs e)
        {
            this.DialogResult = true;
            this.Close();
        }
    }
}
