/*
 * Code-behind for the shipments window. The view model raises an event whenever it needs a dialog.
 * Each handler opens that window modally, copies the picked values back into the view model and,
 * where it returns bool, reports whether the user confirmed. Both shipment-pick paths build a
 * ShipmentPickerViewModel from the current lines and write back the route, the multiple-customer
 * flag and the selected picks. On closing, the view model's asynchronous ConfirmClose decides the
 * outcome; on confirmation, the subscriptions listed there are removed and DocumentSearchAndDelete
 * runs. Grid handlers blank numeric cells on lines without an invoice document and trigger a
 * recalculation when a ship quantity is edited.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms.Integration;
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Editors;
using DevExpress.Xpf.Grid;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.Warehouse;
using Palladium.Views.ControlPanel;
using Palladium.Views.ReportViewer;
using FormsApplication = System.Windows.Forms.Application;
using FormsVisualStyles = System.Windows.Forms.VisualStyles;

namespace Palladium.Views.Warehouse
{
    public partial class Shipments : ViewBase
    {
        private ShipmentsViewModel _shipmentsViewModel;

        public Shipments(ShipmentsViewModel shipmentsViewModel = null)
        {

            // A missing view model is replaced by a new default one, so every handler below can
            // use the field without a null check.
            _shipmentsViewModel = shipmentsViewModel == null ? new ShipmentsViewModel() : shipmentsViewModel;
            // The DataContext is set before InitializeComponent, so the bindings it creates find
            // the view model already in place.
            DataContext = _shipmentsViewModel;
            InitializeComponent();
            _shipmentsViewModel.EventOpenFormSetupForm += ShipmentsViewModel_EventOpenFormSetupForm;
            _shipmentsViewModel.EventOpenUserEnteredForm += ShipmentsViewModel_EventOpenUserEnteredForm;
            _shipmentsViewModel.EventOpenShipmentPickerForm += ShipmentsViewModel_EventOpenShipmentPickerForm;
            _shipmentsViewModel.EventOpenSalesDocPickerForm += ShipmentsViewModel_EventOpenSalesDocPickerForm;
            _shipmentsViewModel.EventOpenPriceCheckForm += ShipmentsViewModel_EventOpenPriceCheckForm;
            _shipmentsViewModel.EventOpenDeliveryDriverPickerForm += ShipmentsViewModel_EventOpenDeliveryDriverPickerForm;
            _shipmentsViewModel.EventOpenDeliveryVehiclePickerForm += ShipmentsViewModel_EventOpenDeliveryVehiclePickerForm;
            _shipmentsViewModel.EventOpenGoogleMapForm += ShipmentsViewModel_EventOpenGoogleMapForm;
            _shipmentsViewModel.EventOpenFileBrowserForm += ShipmentsViewModel_EventOpenFileBrowserForm;
            _shipmentsViewModel.EventCloseShipmentsForm += ShipmentsViewModel_EventCloseShipmentsForm;
            _shipmentsViewModel.EventEnableNotes += ShipmentsViewModel_EventEnableNotes;
            _shipmentsViewModel.EventOpenActiveReportViewer += _shipmentsViewModel_EventOpenActiveReportViewer;
           _shipmentsViewModel.EventOpenLabelQtyMultipleForm += ShipmentsViewModel_EventOpenLabelQtyMultipleForm;
            _shipmentsViewModel.EventOpenLabelQtyForm += ShipmentsViewModel_EventOpenLabelQtyForm;
            _shipmentsViewModel.EventGetIndexOfCell += ShipmentsViewMode_EventGetIndexOfCell;
            _shipmentsViewModel.EventOpenAddDocumentPickerForm += ShipmentsViewMode_EventOpenAddDocumentPickerForm;

            CommonFunctions.SetupSpellChecker(txtNotes);
        }

        
        /// <summary>
        /// Returns false if building or showing the viewer throws, and true otherwise, whatever the
        /// viewer's own dialog result.
        /// </summary>
        private bool _shipmentsViewModel_EventOpenActiveReportViewer()
        {
            try
            {

                ActiveReportViewer Arv = new ActiveReportViewer(_shipmentsViewModel.report, false, _shipmentsViewModel.activeReportViewerViewModel, _shipmentsViewModel);
                Arv.ShowDialog();

                return true;

            }
            catch
            {
                return false;
            }

        }

        private void ShipmentsViewModel_EventEnableNotes(bool isEnable)
        {

            // The flag is assigned straight to IsReadOnly, so true locks the notes box and false
            // allows editing.
            txtNotes.IsReadOnly = isEnable;

        }

        private void ShipmentsViewModel_EventOpenFormSetupForm()
        {
            FormsSetup formSetup = new FormsSetup();

            // The setup window can report itself closed right after construction; in that case it
            // is never shown.
            if (formSetup.IsWindowClosed == true)
            {
                return;
            }

            formSetup.ShowDialog();

        }

        private void ShipmentsViewModel_EventOpenUserEnteredForm(string user, DateTime entryDate)
        {
            UserEntered UserEntered = new UserEntered(user, entryDate);
            UserEntered.ShowDialog();
        }

        private bool ShipmentsViewModel_EventOpenShipmentPickerForm()
        {
            // The picker is seeded with the shipment's source mode and the current document lines.
            ShipmentPickerViewModel shipmentPickerViewModel = new ShipmentPickerViewModel(_shipmentsViewModel.IsShipmentFromSO);
            shipmentPickerViewModel.ShipmentsDTEntities = _shipmentsViewModel.ShipmentsDTEntities;
            ShipmentPicker ShipmentPicker = new ShipmentPicker(shipmentPickerViewModel);
            if (ShipmentPicker.ShowDialog() == true)
            {
                // A route is copied back only when the picker returned one; otherwise only
                // IsCustomerMultiple is reset, and the previous route code and description stay as
                // they were.
                if (!string.IsNullOrEmpty(shipmentPickerViewModel.DeliveryRoute))
                {
                    _shipmentsViewModel.DeliveryRouteCode = shipmentPickerViewModel.DeliveryRoute;
                    _shipmentsViewModel.DeliveryRouteDesc = shipmentPickerViewModel.DeliveryRouteDesc;
                    _shipmentsViewModel.IsCustomerMultiple = shipmentPickerViewModel.IsCustomerMultiple;
                }
                else
                {
                    _shipmentsViewModel.IsCustomerMultiple = false;
                }

                // Replaces PickedShipments with just the picks the user ticked.
                _shipmentsViewModel.PickedShipments = shipmentPickerViewModel.ShipmentPickEntities.Where(s => s.IsSelected).ToList();
                return true;
            }

            // Cancelling or closing the picker leaves the view model unchanged.
            return false;
        }

        private bool ShipmentsViewModel_EventOpenSalesDocPickerForm()
        {
            // Opens the document picker in adjustment mode, starting from the view model's
            // last-used date range.
            SalesDocPickerViewModel salesDocPickerViewModel = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.Adjustment, _shipmentsViewModel.PickerStartDate, _shipmentsViewModel.PickerEndDate, false, false, false, "", false, "", "", false, false);
            SalesDocPicker SalesDocPicker = new SalesDocPicker(salesDocPickerViewModel) { Width = salesDocPickerViewModel.WindowWidth };
            System.Nullable<bool> PickerStatus = SalesDocPicker.ShowDialog();

            // The date range is written back even when the picker is cancelled, so the next
            // opening starts from the range last used.
            _shipmentsViewModel.PickerStartDate = salesDocPickerViewModel.StartDate;
            _shipmentsViewModel.PickerEndDate = salesDocPickerViewModel.EndDate;

            if (PickerStatus == true)
            {

                // Only a confirmed pick sets DocumentNumber, and the caller learns about it
                // through the true return.
                _shipmentsViewModel.DocumentNumber = salesDocPickerViewModel.PickedDocNumber;
                return true;
            }

            return false;
        }


        private bool ShipmentsViewMode_EventOpenAddDocumentPickerForm()
        {
            ShipmentPickerViewModel shipmentPickerViewModel = new ShipmentPickerViewModel(_shipmentsViewModel.IsShipmentFromSO);
            shipmentPickerViewModel.ShipmentsDTEntities = _shipmentsViewModel.ShipmentsDTEntities;

            // While adjusting, the picker is preloaded with the document number, the customer
            // number (stored in its CustName) and any route, so it shows candidates for the same
            // document.
            if (_shipmentsViewModel._isAdjusting)
            {
                shipmentPickerViewModel.IsAdjusting = _shipmentsViewModel._isAdjusting;
                shipmentPickerViewModel.AdjustingDocNumber = _shipmentsViewModel.DocumentNumber;
                shipmentPickerViewModel.CustName = _shipmentsViewModel.CustomerNumber;
                if (!string.IsNullOrEmpty(_shipmentsViewModel.DeliveryRouteCode))
                {
                    shipmentPickerViewModel.DeliveryRoute = _shipmentsViewModel.DeliveryRouteCode;
                    shipmentPickerViewModel.DeliveryRouteDesc = _shipmentsViewModel.DeliveryRouteDesc;
                    shipmentPickerViewModel.IsCustomerMultiple = _shipmentsViewModel.IsCustomerMultiple;
                }
                else
                {
                    shipmentPickerViewModel.IsCustomerMultiple = false;
                }


                // Drops picks already on the document so they cannot be added twice. Example: a
                // line with invoice X and line number 3 removes the pick whose InvoiceID is X and
                // LineNo is 3. Only the first match is removed for each line.
                foreach (ShipmentDTPartialEntity shipmentDTEntity in _shipmentsViewModel.ShipmentsDTEntities)
                {
                    if (shipmentPickerViewModel.ShipmentPickEntities.Any(x => x.InvoiceID == shipmentDTEntity.InvDocumentID && x.LineNo == shipmentDTEntity.LineNumber))
                    {
                        shipmentPickerViewModel.ShipmentPickEntities.Remove(shipmentPickerViewModel.ShipmentPickEntities.Where(x => x.InvoiceID == shipmentDTEntity.InvDocumentID && x.LineNo == shipmentDTEntity.LineNumber).FirstOrDefault());
                        continue;
                    }
                }
            }


            // From here on the steps match the plain shipment-picker handler: the route is written
            // back only when present, and the ticked picks replace PickedShipments.
            ShipmentPicker ShipmentPicker = new ShipmentPicker(shipmentPickerViewModel);
            if (ShipmentPicker.ShowDialog() == true)
            {
                if (!string.IsNullOrEmpty(shipmentPickerViewModel.DeliveryRoute))
                {
                    _shipmentsViewModel.DeliveryRouteCode = shipmentPickerViewModel.DeliveryRoute;
                    _shipmentsViewModel.DeliveryRouteDesc = shipmentPickerViewModel.DeliveryRouteDesc;
                    _shipmentsViewModel.IsCustomerMultiple = shipmentPickerViewModel.IsCustomerMultiple;
                }
                else
                {
                    _shipmentsViewModel.IsCustomerMultiple = false;
                }

                _shipmentsViewModel.PickedShipments = shipmentPickerViewModel.ShipmentPickEntities.Where(s => s.IsSelected).ToList();
                return true;
            }

            return false;
        }

        private void ShipmentsViewModel_EventOpenPriceCheckForm()
        {
            // Opened with empty arguments, and nothing is read back after it closes.
            PriceCheckViewModel priceCheckViewModel = new PriceCheckViewModel("", "", "", false);
            PriceCheck PriceCheck = new PriceCheck(priceCheckViewModel);
            PriceCheck.ShowDialog();           
        }

        private void ShipmentsViewModel_EventOpenDeliveryDriverPickerForm()
        {
            // A new picker view model is made for each opening, so no earlier driver choice
            // carries over.
            WHDeliveryPickerViewModel whDeliveryDriverPickerViewModel = new WHDeliveryPickerViewModel();
            whDeliveryDriverPickerViewModel.DeliveryType = PL_DeliveryType.Driver;
            WHDeliveryPicker whDeliveryDriverPicker = new WHDeliveryPicker(whDeliveryDriverPickerViewModel);
            if (whDeliveryDriverPicker.ShowDialog() == true)
            {
                // Code and description are copied only on a confirmed pick.
                _shipmentsViewModel.DeliveryDriverCode = whDeliveryDriverPickerViewModel.DeliveryCodePicked;
                _shipmentsViewModel.DeliveryDriverDesc = whDeliveryDriverPickerViewModel.DeliveryDescPicked;
            }
        }

        private void ShipmentsViewModel_EventOpenDeliveryVehiclePickerForm()
        {
            // Same steps as the driver picker, in vehicle mode and writing the vehicle fields.
            WHDeliveryPickerViewModel whDeliveryVehiclePickerViewModel = new WHDeliveryPickerViewModel();
            whDeliveryVehiclePickerViewModel.DeliveryType = PL_DeliveryType.Vehicle;
            WHDeliveryPicker whDeliveryVehiclePicker = new WHDeliveryPicker(whDeliveryVehiclePickerViewModel);
            if (whDeliveryVehiclePicker.ShowDialog() == true)
            {
                _shipmentsViewModel.DeliveryVehicleCode = whDeliveryVehiclePickerViewModel.DeliveryCodePicked;
                _shipmentsViewModel.DeliveryVehicleDesc = whDeliveryVehiclePickerViewModel.DeliveryDescPicked;
            }
        }

        private void ShipmentsViewModel_EventOpenGoogleMapForm()
        {
            GoogleMaps googleMaps = new GoogleMaps();
            // The customer's name is removed from DeliveryInfo, leaving the address text for the
            // map. A null DeliveryInfo gives an empty location.
            string location = _shipmentsViewModel.DeliveryInfo == null ? string.Empty : _shipmentsViewModel.DeliveryInfo.Replace(_shipmentsViewModel.CustomerName, "");
            googleMaps.SetLocation(location);
            // Show is not modal, so the map window stays open alongside this one.
            googleMaps.Show();
        }

        private void ShipmentsViewModel_EventOpenFileBrowserForm()
        {

            // Attachments are tied to the view model's TempGuid and tagged with the customer
            // number.
            FileBrowserViewModel fileBrowserViewModel = new FileBrowserViewModel(FileBrowserTransactionTypes.SalesDelivery, _shipmentsViewModel.TempGuid, "");
            fileBrowserViewModel.CustomerName = _shipmentsViewModel.CustomerNumber;
            FileBrowser fileBrowser = new FileBrowser(fileBrowserViewModel);
            fileBrowser.ShowDialog();
            // The attachment count is refreshed after the browser closes, whatever its result, so
            // added or removed files are reflected.
            _shipmentsViewModel.FileCount = fileBrowserViewModel.AttachmentCount;

        }

        private void ShipmentsViewModel_EventCloseShipmentsForm()
        {
            Close();
        }

        private bool ShipmentsViewModel_EventOpenLabelQtyMultipleForm()
        {

            WHLabelQtyMultiple WHLabelQtyMultiple = new WHLabelQtyMultiple();
            // Only a true dialog result counts as confirmed; false and null both return false.
            if (WHLabelQtyMultiple.ShowDialog() == true)
            {
                return true;
            }

            return false;
        }

        private bool ShipmentsViewModel_EventOpenLabelQtyForm(WHLabelQtyViewModel wHLabelQtyViewModel)
        {
            WHLabelQty WHLabelQty = new WHLabelQty(wHLabelQtyViewModel);
            // Making this window the owner keeps the label dialog above it.
            WHLabelQty.Owner = this;
            if (WHLabelQty.ShowDialog() == true)
            {
                return true;
            }

            return false;
        }

        protected async override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Closing waits on the view model's confirmation before deciding.
            bool IsClose = await _shipmentsViewModel.ConfirmClose();
             
            if (IsClose)
            {
                _shipmentsViewModel.EventOpenFormSetupForm -= ShipmentsViewModel_EventOpenFormSetupForm;
                _shipmentsViewModel.EventOpenUserEnteredForm -= ShipmentsViewModel_EventOpenUserEnteredForm;
                _shipmentsViewModel.EventOpenShipmentPickerForm -= ShipmentsViewModel_EventOpenShipmentPickerForm;
                _shipmentsViewModel.EventOpenSalesDocPickerForm -= ShipmentsViewModel_EventOpenSalesDocPickerForm;
                _shipmentsViewModel.EventOpenPriceCheckForm -= ShipmentsViewModel_EventOpenPriceCheckForm;
                _shipmentsViewModel.EventOpenDeliveryDriverPickerForm -= ShipmentsViewModel_EventOpenDeliveryDriverPickerForm;
                _shipmentsViewModel.EventOpenDeliveryVehiclePickerForm -= ShipmentsViewModel_EventOpenDeliveryVehiclePickerForm;
                _shipmentsViewModel.EventOpenGoogleMapForm -= ShipmentsViewModel_EventOpenGoogleMapForm;
                _shipmentsViewModel.EventOpenFileBrowserForm -= ShipmentsViewModel_EventOpenFileBrowserForm;
                _shipmentsViewModel.EventCloseShipmentsForm -= ShipmentsViewModel_EventCloseShipmentsForm;
                _shipmentsViewModel.EventEnableNotes -= ShipmentsViewModel_EventEnableNotes;
                _shipmentsViewModel.EventOpenLabelQtyMultipleForm -= ShipmentsViewModel_EventOpenLabelQtyMultipleForm;
                _shipmentsViewModel.EventOpenAddDocumentPickerForm -= ShipmentsViewMode_EventOpenAddDocumentPickerForm;
                _shipmentsViewModel.EventGetIndexOfCell -= ShipmentsViewMode_EventGetIndexOfCell;

                // Runs only after the close is confirmed and the subscriptions listed above are
                // removed.
                _shipmentsViewModel.DocumentSearchAndDelete();
            }

            // Cancel is set to the opposite of the confirmation and then passed on to the base
            // handler.
            e.Cancel = !IsClose;

            base.OnClosing(e);
        }

        private bool CloseForm()
        {
            if (!_shipmentsViewModel.IsPosted)
            {
                if (_shipmentsViewModel.ShipmentsDTEntities != null)
                {
                    foreach (ShipmentDTPartialEntity item in _shipmentsViewModel.ShipmentsDTEntities)
                    {
                        if (!string.IsNullOrEmpty(item.InvDocumentID))
                        {
                            if (System.Windows.Forms.MessageBox.Show(SystemVariables.DiscardTransactionConfirmation, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo,
                                System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button2) != System.Windows.Forms.DialogResult.No)
                            {
                                break;
                            }
                            return false;
                        }
                    }
                }
            }

            _shipmentsViewModel.DocumentSearchAndDelete();
            return true;
        }

        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            // Returns the application to its home view, with this window passed in.
            CommonFunctions.SetToHome(this);
        }

        private void ShipmentsGrid_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            // The column is matched by its CLR type name, so only decimal and int columns are
            // affected.
            if (e.Column.FieldType.Name == "Decimal" || e.Column.FieldType.Name == "Int32")
            {
                if (!(e.Row is null))
                {
                    // Lines with no invoice document show blank text instead of their numeric
                    // value, such as 0. The row is cast to ShipmentDTPartialEntity, the grid's
                    // line type.
                    if (string.IsNullOrEmpty(((ShipmentDTPartialEntity)e.Row).InvDocumentID))
                    {
                        e.DisplayText = string.Empty;
                    }
                }
            }
        }

        private void TableView_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            // Only edits to ShipQuantity trigger the view model's pick-quantity recalculation;
            // other columns are ignored.
            if (e.Column.FieldName == "ShipQuantity")
            {
                _shipmentsViewModel.EditPickQty();

            }

        }

        /// <summary>
        /// Stores the grid's focused row handle and the focused column's visible index in the view
        /// model. If no column is focused, the resulting exception is swallowed, leaving the row
        /// index updated and the column index unchanged.
        /// </summary>
        private void ShipmentsViewMode_EventGetIndexOfCell()
        {
            try
            {
                _shipmentsViewModel.SelectedRowIndex = ShipmentsData.FocusedRowHandle;
                _shipmentsViewModel.SelectedColumnIndex = ShipmentsData.FocusedColumn.VisibleIndex;
            }
            catch
            {

            }
        }
    }
}
