/*
 * Edits or adds one sales cycle through a SalesCyclesViewModel supplied by the caller. The isEdit
 * flag decides whether the existing record is loaded or a blank grid row is ensured, and which
 * command the OK button runs. The view model raises events that open customer, inventory and
 * sales-price pickers, and the handlers push each picked value back into it. Grid handlers work on
 * the inventory rows: edits and Return/Tab in the Number column start an inventory lookup, other
 * columns stay locked until a row has a number, and decimal columns get custom display formats.
 */
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Input;
using DevExpress.Xpf.Grid;
using NorreLio.Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for SalesCycle.xaml
    /// </summary>
    public partial class SalesCycle : ViewBase
    {
        #region Fields

        SalesCyclesViewModel _salesCyclesViewModel;

        #endregion

        #region Constructors

        public SalesCycle(SalesCyclesViewModel salesCyclesViewModel, bool isEdit)
        {
            InitializeComponent();
            _salesCyclesViewModel = salesCyclesViewModel;
            DataContext = salesCyclesViewModel;

            // Edit mode loads the record and wires OK to the update command. Add mode makes sure
            // the grid has an empty row to type into and wires OK to the save command.
            if (isEdit)
            {
                _salesCyclesViewModel.GetSalesCyclesRecord();
                btnOk.Command = _salesCyclesViewModel.UpdateSalesCycleCommand;
            }
            else
            {
                _salesCyclesViewModel.ValidateGridAddNewIfNeeded();
                btnOk.Command = _salesCyclesViewModel.SaveSalesCycleCommand;
            }

            _salesCyclesViewModel.EventOpenCustomerPickerForm += SalesCyclesViewModel_EventOpenCustomerPickerForm;
            _salesCyclesViewModel.EventOpenInventoryPickerForm += SalesCyclesViewModel_EventOpenInventoryPickerForm;
            _salesCyclesViewModel.EventCloseAddForm += SalesCyclesViewModel_EventCloseAddForm;
            _salesCyclesViewModel.EventOpenSalesPrice += SalesCyclesViewModel_EventOpenSalesPrice;
            _salesCyclesViewModel.EventGridLastrowFocus += SalesCyclesViewModel_EventGridLastrowFocus;

            this.Loaded += WindowLoaded;
        }

        #endregion

        #region Private Methods

        private bool SalesCyclesViewModel_EventOpenCustomerPickerForm()
        {
            var customerPickerViewModel = new CustomerPickViewModel(true, "", false, "", "", false, false, false, false);
            var customerPicker = new CustomerPicker(customerPickerViewModel);

            // Only a true dialog result adds customers. A cancel or a plain close leaves the cycle
            // unchanged and returns false.
            if (customerPicker.ShowDialog() == true)
            {
                // Every selected customer is added. The third argument is the negation of
                // IsInActive, so an inactive customer is passed false.
                for (int i = 0; i < customerPickerViewModel.SelectedCustomerEntity.Count; i++)
                {
                    _salesCyclesViewModel.UserPickerSalesCycles(customerPickerViewModel.SelectedCustomerEntity[i].CustName,
                                                                customerPickerViewModel.SelectedCustomerEntity[i].CustDesc,
                                                                !customerPickerViewModel.SelectedCustomerEntity[i].IsInActive);
                }
                return true;
            }
            return false;
        }

        private void SalesCyclesViewModel_EventOpenInventoryPickerForm(string partNumber)
        {
            var inventoryPickerViewModel = new InventoryPickerViewModel(InventoryTypeFind.PartNumber, "", partNumber,
                                                                        false, "REGULAR", "", false, false, "", false, false);
            // Prices are looked up as of the session date.
            inventoryPickerViewModel.CurrentPricelistDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
            inventoryPickerViewModel.SelectionMode = EnumHelper.GetDescriptionAttribute(SelectionType.MultiSelection, true);

            // Data is initialised before the window is built, so an exact match can be checked
            // without ever showing the picker.
            inventoryPickerViewModel.InitializeData(true);

            var inventoryPicker = new InventoryPicker(inventoryPickerViewModel);

            // A case-insensitive exact match skips the dialog. For example, typing "ab-12" when
            // the selected item is "AB-12" adds that item straight away with quantity 1 at its
            // selling price.
            if (inventoryPickerViewModel.SelectedInventoryItem != null
                && (partNumber != null && inventoryPickerViewModel.SelectedInventoryItem.PartNumber.ToLower() ==
                partNumber.ToLower()))
            {
                var inventory = inventoryPickerViewModel.SelectedInventoryItem;
                _salesCyclesViewModel.InventoryPickerSalesCycles(inventory.PartNumber, inventory.Description, 1, inventory.Selling);
            }
            else
            {
                // Multi-selection is enabled, so each picked item is added as its own row with
                // quantity 1.
                if (inventoryPicker.ShowDialog() == true)
                {
                    foreach (var item in inventoryPickerViewModel.PickedInventoryList)
                    {
                        _salesCyclesViewModel.InventoryPickerSalesCycles(item.PartNumber, item.Description, 1, item.Selling);
                    }
                }
                else
                {
                    // On cancel after a part number was typed, the row being edited is dropped and
                    // a fresh empty row is ensured. When the lookup started from a blank number,
                    // nothing is removed.
                    if (!string.IsNullOrEmpty(partNumber))
                    {
                        _salesCyclesViewModel.InventoryPickerSalesCyclesEntities.Remove(_salesCyclesViewModel.SelectedInventoryPickerSalesCyclesEntity);
                        _salesCyclesViewModel.ValidateGridAddNewIfNeeded();
                    }
                }
            }
        }

        /// <summary>
        /// Fills InvPriceEntities with the price list for the selected row's part number and gives
        /// it to the price picker. On OK, the chosen selling price is applied to the cycle.
        /// </summary>
        private bool SalesCyclesViewModel_EventOpenSalesPrice(bool isOk)
        {
            var salesPricePickerViewModel = new SalesPricePickerViewModel();
            _salesCyclesViewModel.GetPriceListSalesCycles(_salesCyclesViewModel.SelectedInventoryPickerSalesCyclesEntity.Number);
            salesPricePickerViewModel.PriceEntities = _salesCyclesViewModel.InvPriceEntities;
            var salesPicker = new SalesPricePicker(salesPricePickerViewModel);

            if (salesPicker.ShowDialog() == true)
            {
                var selectedPrice = salesPricePickerViewModel.SelectedPrice.Selling;
                _salesCyclesViewModel.UpdatePriceListCycles(selectedPrice);
                return true;
            }
            return false;
        }

        private void SalesCyclesViewModel_EventCloseAddForm()
        {
            this.Close();
        }

        private void InventoryTableView_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            // A cleared Number cell is passed on as an empty string instead of null.
            if (e.Column.FieldName == "Number")
            {
                var inventoryValue = e.Value == null ? string.Empty : e.Value.ToString();
                _salesCyclesViewModel.PickInventory(inventoryValue);
            }

            if (e.Column.FieldName == "Qty")
            {
                // Zero and negative quantities both show the warning. The row is then reset to 1,
                // so entering 0 or -2 leaves a quantity of 1.
                if ((decimal)e.Value <= 0)
                {
                    MessageBox.Show("Quantity cannot be zero.", SystemVariables.ApplicationProductName,
                        MessageBoxButton.OK, MessageBoxImage.Warning);
                    _salesCyclesViewModel.SelectedInventoryPickerSalesCyclesEntity.Qty = 1;
                }
            }
        }

        private void InventoryData_ShowingEditor(object sender, ShowingEditorEventArgs e)
        {
            // Editing is cancelled for every column except Number while the row has no part
            // number, so a new row must get a number first.
            if (e.Column.FieldName != EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true) &&
                string.IsNullOrEmpty(((InventoryPickerSalesCyclesEntity)e.Row).Number))
            {
                e.Cancel = true;
            }
        }

        private void InventoryGrid_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            // Decimal cells on rows without a part number show as blank.
            if (e.Column.FieldType.Name == "Decimal")
            {
                if (e.Row != null)
                {
                    if (string.IsNullOrEmpty(((InventoryPickerSalesCyclesEntity) e.Row).Number))
                    {
                        e.DisplayText = string.Empty;
                    }
                    else if (e.Column.FieldName == "Qty")
                    {
                        // Qty shows up to four decimals with digit grouping. For example, 1234.5
                        // displays as "1,234.5" and 2 displays as "2".
                        var dispVal = decimal.Parse(e.DisplayText);
                        e.DisplayText = dispVal.ToString("#,##0.####");
                    }
                    else if (e.Column.FieldName == "Price")
                    {
                        // Price shows at least two and at most four decimals. For example, 12.5
                        // displays as "12.50" and 3.14159 displays as "3.1416".
                        var dispVal = decimal.Parse(e.DisplayText);
                        e.DisplayText = dispVal.ToString("#,0.00##");
                    }
                }
            }

        }

        private bool SalesCyclesViewModel_EventGridLastrowFocus()
        {
            // The grid moves to its last row only while the customer tab is selected. The handler
            // returns true in either case.
            if (_salesCyclesViewModel.IsCustomerTabSelected)
            {
                UsersGrid.View.MoveLastRow();
            }
            return true;
        }

        #endregion

        #region Protected Methods

        protected override void OnClosing(CancelEventArgs e)
        {
            _salesCyclesViewModel.EventOpenCustomerPickerForm -= this.SalesCyclesViewModel_EventOpenCustomerPickerForm;
            _salesCyclesViewModel.EventOpenInventoryPickerForm -= this.SalesCyclesViewModel_EventOpenInventoryPickerForm;
            _salesCyclesViewModel.EventCloseAddForm -= this.SalesCyclesViewModel_EventCloseAddForm;
            _salesCyclesViewModel.EventOpenSalesPrice -= this.SalesCyclesViewModel_EventOpenSalesPrice;


            base.OnClosing(e);
        }

        private void InventoryGrid_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            // Return or Tab in the Number column with an active editor holding an empty, non-null
            // value runs the inventory pick command, if it can execute.
            if (InventoryData.FocusedColumn.FieldName == "Number")
            {
                if (e.Key == Key.Return || e.Key == Key.Tab)
                {
                    if (InventoryGrid.CurrentColumn.View.ActiveEditor != null &&
                        InventoryGrid.CurrentColumn.View.ActiveEditor.EditValue != null &&
                        InventoryGrid.CurrentColumn.View.ActiveEditor.EditValue.ToString().Length == 0)
                    {
                        if (_salesCyclesViewModel.PickInventoryItemCommand.CanExecute(null))
                        {
                            _salesCyclesViewModel.PickInventoryItemCommand.Execute(null);
                        }
                        if (e.Key == Key.Return)
                        {
                            // After Return, a Right key press is sent through WinForms SendKeys to
                            // move the cursor out of the Number cell.
                            System.Windows.Forms.SendKeys.Send("{RIGHT}");
                        }
                    }
                }
            }
        }

        private void InventoryGrid_PreviewKeyUp(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Return)
            {
                if (InventoryData.FocusedColumn.FieldName == "Number")
                {
                    // On release of Return in the Number column, the current column is moved to
                    // Description.
                    this.InventoryGrid.CurrentColumn = (ColumnBase)this.InventoryGrid.Columns["Description"];
                }
            }
        }

        #endregion
    }
}
