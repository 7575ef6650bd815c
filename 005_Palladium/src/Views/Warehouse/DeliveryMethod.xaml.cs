/*
 * Code-behind for the dialog that adds or edits one delivery method. It shares the list window's
 * view model and sets it as the data context. The view model asks this window, through five
 * events, to open the service type, mandatory fields, inventory picker and tax code picker
 * dialogs, or to close. The window writes each result back into the view model's flags or its
 * selected inventory row. Grid handlers send cell edits and key presses on to view model methods
 * and commands, and hide or format decimal cells.
 */
#region

using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Input;
using DevExpress.Xpf.Grid;
using Palladium.Common.Helpers;
using Palladium.Entities;
using Palladium.ViewModels;

#endregion

namespace Palladium.Views.Warehouse
{
    public partial class DeliveryMethod
    {
        /// <summary>
        /// Points to the same view model instance the list window owns, so any edit made here is
        /// seen by the list once this dialog closes.
        /// </summary>
        private DeliveryMethodsViewModel _deliveryMethodsViewModel;
        public DeliveryMethod(DeliveryMethodsViewModel deliveryMethodsViewModel, bool isEdit)
        {
            InitializeComponent();
            _deliveryMethodsViewModel = deliveryMethodsViewModel;
            DataContext = _deliveryMethodsViewModel;
            CommonFunctions.SetupSpellChecker(txtNotes);
            // One dialog serves both modes, and only the OK command differs: update for an
            // existing method, save for a new one.
            if (isEdit)
            {
                btnOk.Command = _deliveryMethodsViewModel.UpdateDeliveryMethodCommand;
            }
            else
            {
                btnOk.Command = _deliveryMethodsViewModel.SaveDeliveryMethodCommand;
            }
            // These subscriptions go onto a view model that outlives this dialog, which is why
            // OnClosing removes every one of them.
            _deliveryMethodsViewModel.eventOpenServiceTypeForm += new DeliveryMethodsViewModel.dlgtOpenServiceTypeForm(DeliveryMethodsViewModel_eventOpenServiceTypeForm);
            _deliveryMethodsViewModel.eventOpenMandatoryFieldsForm += new DeliveryMethodsViewModel.dlgtOpenMandatoryFieldsForm(DeliveryMethodsViewModel_eventOpenMandatoryFieldsForm);
            _deliveryMethodsViewModel.eventCloseAddForm += new DeliveryMethodsViewModel.dlgtCloseAddForm(DeliveryMethodsViewModel_eventCloseAddForm);
            _deliveryMethodsViewModel.eventOpenInventoryPickerForm += new DeliveryMethodsViewModel.dlgtOpenInventoryPickerForm(DeliveryMethodsViewModel_eventOpenInventoryPickerForm);
            _deliveryMethodsViewModel.eventOpenTaxCodePickerForm += new DeliveryMethodsViewModel.dlgtOpenTaxCodePickerForm(DeliveryMethodsViewModel_eventOpenTaxCodePickerForm);
        }
        void DeliveryMethodsViewModel_eventOpenServiceTypeForm()
        {
            ServiceTypes serviceTypes = new ServiceTypes();
            serviceTypes.Owner = this;
            serviceTypes.ShowDialog();
            // Set after the dialog returns, whatever its result, so the view model treats the
            // service type list as possibly changed.
            _deliveryMethodsViewModel.IsServiceTypeChanged = true;
        }
        void DeliveryMethodsViewModel_eventOpenMandatoryFieldsForm(List<MandatoryFieldsDetail> mandatoryFieldsDetailList)
        {
            MandatoryFields mandatoryFields = new MandatoryFields(mandatoryFieldsDetailList);
            mandatoryFields.ShowDialog();
            // IsCancel is true only when the dialog result is false; any other result clears it,
            // so the view model can read it right after raising the event.
            if (mandatoryFields.DialogResult == false)
            {
                _deliveryMethodsViewModel.IsCancel = true;
                return;
            }
            _deliveryMethodsViewModel.IsCancel = false;
        }
        void DeliveryMethodsViewModel_eventCloseAddForm()
        {
            // Only the service type and mandatory fields handlers are removed here; Close then
            // runs OnClosing, which removes all five.
            _deliveryMethodsViewModel.eventOpenServiceTypeForm -= new DeliveryMethodsViewModel.dlgtOpenServiceTypeForm(DeliveryMethodsViewModel_eventOpenServiceTypeForm);
            _deliveryMethodsViewModel.eventOpenMandatoryFieldsForm -= new DeliveryMethodsViewModel.dlgtOpenMandatoryFieldsForm(DeliveryMethodsViewModel_eventOpenMandatoryFieldsForm);
            Close();
        }
        private bool DeliveryMethodsViewModel_eventOpenInventoryPickerForm(string partNumber)
        {
            // Leaves the part number cell before the selected row is read and written below.
            InventoryTableView.MoveNextCell();
            // A row that already has a part number clears inventoryPickerOpenFlag;
            // CellValueChanged only calls PickInventoryItem while that flag is false.
            if (_deliveryMethodsViewModel.SelectedInventoryItemEntity.PartNumber.Length > 0)
            {
                _deliveryMethodsViewModel.inventoryPickerOpenFlag = false;
            }
            // The typed part number is passed to the picker's view model, and InitializeData(true)
            // loads it, so a match can be found before any dialog is shown.
            var inventoryPickerViewModel = new InventoryPickerViewModel(Common.Enums.InventoryTypeFind.All, "", partNumber, false, "REGULAR");
            inventoryPickerViewModel.InitializeData(true);
            var inventoryPicker = new InventoryPicker(inventoryPickerViewModel);
            // If the picker already resolved the typed part number, compared without case (typing
            // "abc-1" matches "ABC-1"), the row is filled directly and the dialog never opens.
            if (inventoryPickerViewModel.SelectedInventoryItem != null && partNumber != null &&
                inventoryPickerViewModel.SelectedInventoryItem.PartNumber.ToLower() == partNumber.ToLower())
            {
                var inventoryEntity = inventoryPickerViewModel.SelectedInventoryItem;
                _deliveryMethodsViewModel.SelectedInventoryItemEntity.PartNumber = inventoryEntity.PartNumber;
                _deliveryMethodsViewModel.SelectedInventoryItemEntity.Description = inventoryEntity.Description;
                _deliveryMethodsViewModel.SelectedInventoryItemEntity.MinCharge = Convert.ToDecimal(inventoryEntity.MinCharge);
                InventoryTableView.MoveLastRow();
                // After filling a row, a new blank entry is added whenever the last row holds a
                // part number, so the grid keeps an empty row at the end for the next item.
                if (_deliveryMethodsViewModel.InventoryItemsEntities.LastOrDefault().PartNumber.Length != 0)
                {
                    _deliveryMethodsViewModel.GetBlankInventoryItemEntry();
                }
                return true;
            }
            // Without an exact match the user picks from the dialog; if the dialog is cancelled,
            // nothing is written and the method returns false.
            if (inventoryPicker.ShowDialog() == true)
            {
                _deliveryMethodsViewModel.SelectedInventoryItemEntity.PartNumber = inventoryPickerViewModel.PickedPartNumber;
                _deliveryMethodsViewModel.SelectedInventoryItemEntity.Description = inventoryPickerViewModel.PickedPartDescription;
                _deliveryMethodsViewModel.SelectedInventoryItemEntity.MinCharge = Convert.ToDecimal(inventoryPickerViewModel.SelectedInventoryItem.MinCharge);
                InventoryTableView.MoveLastRow();
                if (_deliveryMethodsViewModel.InventoryItemsEntities.LastOrDefault().PartNumber.Length != 0)
                {
                    _deliveryMethodsViewModel.GetBlankInventoryItemEntry();
                }
                return true;
            }
            return false;
        }
        private void DeliveryMethodsViewModel_eventOpenTaxCodePickerForm(string taxCode)
        {
            // The picker is seeded with the tax code already on the selected row, while the match
            // below is checked against the taxCode argument.
            var taxCodePickerViewModel = new TaxCodePickerViewModel(_deliveryMethodsViewModel.SelectedInventoryItemEntity.TaxCode);
            var taxCodePicker = new TaxCodePicker(taxCodePickerViewModel);
            // An empty taxCode skips this check and always opens the dialog. A case-insensitive
            // match is written straight into the row, and focus moves on to the minimum charge
            // column.
            if (taxCodePickerViewModel.SelectedItemTaxCode != null && taxCode != "" && taxCodePickerViewModel.SelectedItemTaxCode.TaxCode != null && taxCodePickerViewModel.SelectedItemTaxCode.TaxCode.ToLower() == taxCode.ToLower())
            {
                var taxCodeEntity = taxCodePickerViewModel.SelectedItemTaxCode;
                _deliveryMethodsViewModel.SelectedInventoryItemEntity.TaxCode = taxCodePickerViewModel.SelectedItemTaxCode.TaxCode;
                InventoryItemsGrid.CurrentColumn = InventoryItemsGrid.Columns["MinChargeColumn"];
            }
            else
            {
                taxCodePicker.ShowDialog();
                if (taxCodePicker.DialogResult == true)
                {
                    _deliveryMethodsViewModel.SelectedInventoryItemEntity.TaxCode = taxCodePickerViewModel.SelectedItemTaxCode.TaxCode;
                    InventoryItemsGrid.CurrentColumn = InventoryItemsGrid.Columns["MinChargeColumn"];
                }
                else
                {
                    // Cancelling the picker clears the row's tax code rather than keeping a value
                    // that was typed but not confirmed.
                    _deliveryMethodsViewModel.SelectedInventoryItemEntity.TaxCode = string.Empty;
                }
            }
        }
        private void RateBillingTableView_ValidateRow(object sender, GridRowValidationEventArgs e)
        {
            // Each time a rate billing row is validated, the view model is told to back up that
            // row's data.
            _deliveryMethodsViewModel.RateBillingRowDataBackup();
        }
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Removes all five handlers before the base close, so once this window has closed, the
            // shared view model no longer calls into it.
            _deliveryMethodsViewModel.eventOpenServiceTypeForm -= new DeliveryMethodsViewModel.dlgtOpenServiceTypeForm(DeliveryMethodsViewModel_eventOpenServiceTypeForm);
            _deliveryMethodsViewModel.eventOpenMandatoryFieldsForm -= new DeliveryMethodsViewModel.dlgtOpenMandatoryFieldsForm(DeliveryMethodsViewModel_eventOpenMandatoryFieldsForm);
            _deliveryMethodsViewModel.eventCloseAddForm -= new DeliveryMethodsViewModel.dlgtCloseAddForm(DeliveryMethodsViewModel_eventCloseAddForm);
            _deliveryMethodsViewModel.eventOpenInventoryPickerForm -= new DeliveryMethodsViewModel.dlgtOpenInventoryPickerForm(DeliveryMethodsViewModel_eventOpenInventoryPickerForm);
            _deliveryMethodsViewModel.eventOpenTaxCodePickerForm -= new DeliveryMethodsViewModel.dlgtOpenTaxCodePickerForm(DeliveryMethodsViewModel_eventOpenTaxCodePickerForm);
            base.OnClosing(e);
        }
        private void InventoryTableView_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            // Sends each edited inventory column to its own view model action.
            if (e.Column.FieldName == "PartNumber")
            {
                // While inventoryPickerOpenFlag is set, a part number edit does not start another
                // pick.
                if (!_deliveryMethodsViewModel.inventoryPickerOpenFlag)
                {
                    _deliveryMethodsViewModel.PickInventoryItem(_deliveryMethodsViewModel.SelectedInventoryItemEntity.PartNumber);
                }
            }
            else if (e.Column.FieldName == "BillingMethodsDescription")
            {
                _deliveryMethodsViewModel.CheckForRateBillingGridEnable();
            }
            else if (e.Column.FieldName == "TaxCode")
            {
                _deliveryMethodsViewModel.PickTaxCodeItem(_deliveryMethodsViewModel.SelectedInventoryItemEntity.TaxCode);
            }
            else if (e.Column.FieldName == "MinCharge" && _deliveryMethodsViewModel.IsEnabledFixedRateCombo)
            {
                // Only when the fixed rate combo is enabled is the row's minimum charge copied
                // into FixedRateValue, keeping the two values equal.
                _deliveryMethodsViewModel.FixedRateValue = _deliveryMethodsViewModel.SelectedInventoryItemEntity.MinCharge;
            }
        }
        private void InventoryItemsGrid_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            if (e.Column.FieldType.Name == "Decimal" && e.Row != null)
            {
                // Decimal cells of a row without a part number, such as the trailing blank entry
                // row, show nothing instead of a zero.
                if (String.IsNullOrEmpty(((DeliveryMethodRatesServicesEntity)e.Row).PartNumber))
                {
                    e.DisplayText = String.Empty;
                    return;
                }
                if (e.Column.FieldName == "MinCharge")
                {
                    // Re-parses the grid's own text and shows two to four decimals with grouping:
                    // 1234.5 shows as "1,234.50", and 1234.56789 as "1,234.5679".
                    decimal value = decimal.Parse(e.DisplayText);
                    e.DisplayText = string.Format("{0:#,0.00##}", value);
                }
            }
        }
        private void InventoryItemsGrid_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            // Enter, Tab or PageDown on the part number column is handled here before the grid
            // moves focus.
            if (e.Key == Key.Return || e.Key == Key.Tab || e.Key == Key.Next)
            {
                if (InventoryTableView.FocusedColumn.FieldName == "PartNumber")
                {
                    var editview = ((GridControl)sender).CurrentColumn.View.ActiveEditor?.EditValue;
                    // Works only while an editor is active with a non-null value; an empty value
                    // then opens the picker through the command, which is checked with CanExecute
                    // first.
                    if (editview != null)
                    {
                        if (((GridControl)sender).CurrentColumn.View.ActiveEditor.EditValue.ToString().Length == 0)
                        {
                            if (_deliveryMethodsViewModel.PickInventoryItemCommand.CanExecute(null))
                            {
                                _deliveryMethodsViewModel.PickInventoryItemCommand.Execute(null);
                            }
                        }
                    }
                }
            }
        }
        private void grdRateBilling_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            if (e.Column.FieldType.Name == "Decimal" && e.Row != null)
            {
                // Unless From, To and Amount all have values, every decimal cell in the row is
                // left blank, so a row with only From set shows no numbers.
                if (!((DeliveryMethodRateBillingEntity)e.Row).From.HasValue || !((DeliveryMethodRateBillingEntity)e.Row).To.HasValue || !((DeliveryMethodRateBillingEntity)e.Row).Amount.HasValue)
                {
                    e.DisplayText = string.Empty;
                    return;
                }
                if (e.Column.FieldName == "From" || e.Column.FieldName == "To" || e.Column.FieldName == "Amount")
                {
                    // Uses the same format as the inventory grid, so an Amount of 25 shows as
                    // "25.00".
                    decimal value = decimal.Parse(e.DisplayText);
                    e.DisplayText = string.Format("{0:#,0.00##}", value);
                }
            }
        }
    }
}
