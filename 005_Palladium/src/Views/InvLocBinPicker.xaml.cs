/*
 * Location and bin picker whose view model is supplied by the caller and raises two events. One
 * closes the window with a result, and the other asks the window for the grid's focused row
 * handle, which the view model cannot read itself. Both handlers are detached when the window
 * closes, so the caller's view model no longer refers to it.
 */
using DevExpress.Xpf.Grid;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.ViewModels;
using System;
using System.ComponentModel;
using System.Windows.Controls;

namespace Palladium.Views
{
    public partial class InvLocBinPicker : ViewBase
    {
        InvLocBinPickerViewModel _invLocBinPickerViewModel = null;
        public InvLocBinPicker(InvLocBinPickerViewModel invLocBinPickerViewModel)
        {
            InitializeComponent();
            _invLocBinPickerViewModel = invLocBinPickerViewModel;
            this.DataContext = _invLocBinPickerViewModel;
            _invLocBinPickerViewModel.EventPickLocBin += _invLocBinPickerViewModel_EventPickLocBin;
            _invLocBinPickerViewModel.EventGetFocusedGridRow += _invLocBinPickerViewModel_EventGetFocusedGridRow;
        }

        private void _invLocBinPickerViewModel_EventPickLocBin(bool isOk)
        {
            this.DialogResult = isOk;
            this.Close();
        }

        private int _invLocBinPickerViewModel_EventGetFocusedGridRow()
        {
            // Returns a row handle, not a list index.
            return this.DetailsData.FocusedRowHandle;
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _invLocBinPickerViewModel.EventPickLocBin -= _invLocBinPickerViewModel_EventPickLocBin;
            _invLocBinPickerViewModel.EventGetFocusedGridRow -= _invLocBinPickerViewModel_EventGetFocusedGridRow;
            base.OnClosing(e);
        }

        private void DetailsData_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            if (e.Column.FieldName == "IssueQty")
            {
                // Only the two invoice module types copy the edited quantity back; any other type
                // leaves the entities unchanged.
                switch (_invLocBinPickerViewModel._invLocationBinPickerModuleType)
                {
                    case InvLocationBinPickerModuleType.InvoiceIssueQty:
                    case InvLocationBinPickerModuleType.InvoiceToBill:
                        //EXT BIN
                        if (_invLocBinPickerViewModel.LocationBinEntities != null && _invLocBinPickerViewModel.LocationBinEntities.Count > 0)
                        {
                            foreach (var item in _invLocBinPickerViewModel.LocationBinEntities)
                            {
                                // The edited row is matched to entities by its BinCode cell, so
                                // every entity sharing that code receives the new quantity.
                                if ((DetailsGrid.GetCellValue(e.RowHandle, DetailsGrid.Columns["BinCode"])).ToString() == item.BinCode)
                                {
                                    // Convert.ToDecimal turns an empty (null) cell into 0.
                                    item.IssueQty = Convert.ToDecimal((DetailsGrid.GetCellValue(e.RowHandle, DetailsGrid.Columns["IssueQty"])));
                                }
                            }
                        }
                        break;
                }
            }
        }
    }
}
