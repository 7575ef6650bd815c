/*
 * Code-behind for the inventory transfer window. It takes an existing InvTransferViewModel, binds
 * it as the data context and carries out the requests the view model raises as events: moving
 * focus to a grid cell, jumping to the last row, and opening the document picker as a modal
 * dialog. On closing it detaches some of those handlers. It also reformats decimal cells in the
 * transfer grid for display.
 */
using System;
using System.Linq;
using System.Windows;
using System.ComponentModel;
using System.Windows.Controls;

using DevExpress.Xpf.Grid;

using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;

namespace Palladium.Views.Inventory
{
    /// <summary>
    /// Interaction logic for InvTransfer.xaml
    /// </summary>
    public partial class InvTransfer : ViewBase
    {
        private InvTransferViewModel _invTransferViewModel;

        public InvTransfer(InvTransferViewModel invTransferViewModel)
        {
            InitializeComponent();

            _invTransferViewModel = invTransferViewModel;

            DataContext = _invTransferViewModel;

            _invTransferViewModel.EventFocussedGridCell += InvTransferViewModel_EventFocussedGridCell;
            _invTransferViewModel.EventOpenInvDocPickerForm += InvTransferViewModel_EventOpenInvDocPickerForm;
            _invTransferViewModel.EventGridLastrowFocus += InvTransferViewModel_EventGridLastrowFocus;
        }

        /// <summary>
        /// Shows the picker modally and returns true only when the dialog result is true; false or
        /// null (closed without a result) both give false.
        /// </summary>
        private bool InvTransferViewModel_EventOpenInvDocPickerForm(InvDocPickerViewModel invDocPickerViewModel)
        {
            var invDocPickerForm = new InvDocPicker(invDocPickerViewModel);

            if (invDocPickerForm.ShowDialog() == true)
                return true;
            else
                return false;
        }

        private void InvTransferViewModel_EventFocussedGridCell(int row, string fieldName)
        {
            InvTransferData.FocusedRowHandle = row;
            // FieldName is matched exactly; if no column matches, FirstOrDefault yields null and
            // that null becomes the focused column.
            InvTransferData.FocusedColumn = InvTransferGrid.Columns.Where(c => c.FieldName == fieldName).FirstOrDefault();
        }

        /// <summary>
        /// Always reports true to the view model after moving to the last row.
        /// </summary>
        private bool InvTransferViewModel_EventGridLastrowFocus()
        {
            InvTransferGrid.View.MoveLastRow();
            return true;
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _invTransferViewModel.EventFocussedGridCell -= InvTransferViewModel_EventFocussedGridCell;
            _invTransferViewModel.EventOpenInvDocPickerForm -= InvTransferViewModel_EventOpenInvDocPickerForm;

            base.OnClosing(e);
        }

        private void InvTransferGrid_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            // Only Decimal-typed columns on real data rows are touched; the cast below expects
            // each row to be an InvTransferDocDTEntity.
            if (e.Column.FieldType.Name == "Decimal" && e.Row != null)
            {
                // Rows with no part number show blank decimal cells instead of zeros.
                if (string.IsNullOrEmpty(((InvTransferDocDTEntity)e.Row).PartNumber))
                {
                    e.DisplayText = string.Empty;
                }
                else if (e.Column.FieldName == "Amount" || e.Column.FieldName == "UnitCost")
                {
                    var number = decimal.Parse(e.DisplayText);
                    // Keeps two to four decimals: 1234.56789 shows as "1,234.5679" and 5 as
                    // "5.00".
                    e.DisplayText = number.ToString("#,0.00##");
                }
                else if (e.Column.FieldName == "Qty")
                {
                    var number = decimal.Parse(e.DisplayText);
                    // Shows up to four decimals with none forced, so 2.0 shows as "2" and 1234.5
                    // as "1,234.5".
                    e.DisplayText = number.ToString("#,##0.####");
                }
            }
        }
    }
}
