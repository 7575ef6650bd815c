/*
 * Hosts a warehouse shipment-containers window whose view model asks for UI work by raising
 * events, which the constructor subscribes to here. Most handlers open a modal picker or dialog on
 * a fresh child view model. When the user confirms, they copy the chosen values back onto the
 * shared view model, and some return true or false so the caller knows whether anything was
 * picked. Closing goes through OnClosing. It may ask to discard unposted work and then calls
 * DocumentSearchAndDelete before detaching the subscribed handlers.
 */
using System.Windows;
using Palladium.ViewModels;
using Palladium.ViewModels.Warehouse;
using System;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;
using System.Windows.Forms;
using Palladium.Common.Enums;
using System.Linq;
using DevExpress.Xpf.Grid;
using Palladium.Entities;
using System.ComponentModel;
using Palladium.Views.ReportViewer;
using DevExpress.Xpf.Bars;

namespace Palladium.Views.Warehouse
{
    /// <summary>
    /// Interaction logic for ShipmentContainers.xaml
    /// </summary>
    public partial class ShipmentContainers : ViewBase
    {
        #region Variable Definition

        /// <summary>
        /// The view model is the window's DataContext and the source and target of every picker
        /// result; it is set once in the constructor and never replaced.
        /// </summary>
        ShipmentContainersViewModel _shipmentContainersViewModel;

        #endregion

        #region Constructor
        public ShipmentContainers(ShipmentContainersViewModel shipmentContainersViewModel = null)
        {
            // Callers that already loaded a view model, such as the enquiry window, pass it in;
            // otherwise a new empty one is created.
            _shipmentContainersViewModel = shipmentContainersViewModel == null ? new ShipmentContainersViewModel() : shipmentContainersViewModel;

            // The DataContext is assigned before InitializeComponent, so the XAML bindings resolve
            // against this view model from the start.
            this.DataContext = _shipmentContainersViewModel;

            InitializeComponent();

            _shipmentContainersViewModel.EventOpenFormSetupForm += ShipmentContainersViewModel_EventOpenFormSetupForm;
            _shipmentContainersViewModel.EventOpenUserEnteredForm += ShipmentContainersViewModel_EventOpenUserEnteredForm;
            _shipmentContainersViewModel.EventOpenContainerPickerForm += ShipmentContainersViewModel_EventOpenContainerPickerForm;
            _shipmentContainersViewModel.EventOpenSalesDocPickerForm += ShipmentContainersViewModel_EventOpenSalesDocPickerForm;
            _shipmentContainersViewModel.EventOpenPriceCheckForm += ShipmentContainersViewModel_EventOpenPriceCheckForm;
            _shipmentContainersViewModel.EventOpenDeliveryDriverPickerForm += ShipmentContainersViewModel_EventOpenDeliveryDriverPickerForm;
            _shipmentContainersViewModel.EventOpenDeliveryVehiclePickerForm += ShipmentContainersViewModel_EventOpenDeliveryVehiclePickerForm;
            _shipmentContainersViewModel.EventOpenGoogleMapForm += ShipmentContainersViewModel_EventOpenGoogleMapForm;
            _shipmentContainersViewModel.EventOpenFileBrowserForm += ShipmentContainersViewModel_EventOpenFileBrowserForm;
            _shipmentContainersViewModel.EventCloseShipmentsForm += ShipmentContainersViewModel_EventCloseShipmentsForm;
            _shipmentContainersViewModel.EventEnableNotes += ShipmentContainersViewModel_EventEnableNotes;
            _shipmentContainersViewModel.EventOpenActiveReportViewer += _shipmentContainersViewModel_EventOpenActiveReportViewer;
            _shipmentContainersViewModel.EventOpenLabelQtyForm += ShipmentContainersViewModel_EventOpenLabelQtyForm;
            _shipmentContainersViewModel.EventGetIndexOfCell += ShipmentContainersViewMode_EventGetIndexOfCell;
            _shipmentContainersViewModel.EventOpenAddDocumentPickerForm += ShipmentContainersViewMode_EventOpenAddDocumentPickerForm;

            // This runs after InitializeComponent because txtNotes only exists once the XAML has
            // been loaded.
            CommonFunctions.SetupSpellChecker(txtNotes);
        }
        #endregion

        # region Form Events

        bool ShipmentContainersViewModel_EventOpenLabelQtyForm(WHLabelQtyViewModel wHLabelQtyViewModel)
        {
            // Making this window the owner keeps the label dialog tied to it; a false or null
            // dialog result both yield false.
            WHLabelQty frmWHLabelQty = new WHLabelQty(wHLabelQtyViewModel) { Owner = this };
            if (frmWHLabelQty.ShowDialog() == true)
            {
                return true;
            }
            return false;
        }

        bool _shipmentContainersViewModel_EventOpenActiveReportViewer()
        {
			try
			{
				// The report and its viewer view model are read from the shipment view model at
				// call time, so the caller must set them before raising the event; any exception
				// while building or showing the viewer is reported as false.
				ActiveReportViewer frmReportViewer = new ActiveReportViewer(_shipmentContainersViewModel.report, false, _shipmentContainersViewModel.activeReportViewerViewModel, _shipmentContainersViewModel);
				frmReportViewer.ShowDialog();
				return true;
			}
			catch { return false; }
        }

        private void ShipmentContainersViewModel_EventEnableNotes(bool isEnable)
        {
            txtNotes.IsReadOnly = isEnable;
        }


        void ShipmentContainersViewModel_EventOpenPriceCheckForm()
        {
            PriceCheckViewModel priceCheckViewModel = new PriceCheckViewModel("", "", "", false);
            PriceCheck frmPriceCheck = new PriceCheck(priceCheckViewModel);
            frmPriceCheck.ShowDialog();
        }

        void ShipmentContainersViewModel_EventOpenFormSetupForm()
        {
            ControlPanel.FormsSetup frmFormSetup = new ControlPanel.FormsSetup();
            // If the setup window reports itself closed straight after construction, it is not
            // shown.
            if (frmFormSetup.IsWindowClosed)
                return;
            frmFormSetup.ShowDialog();
        }

        void ShipmentContainersViewModel_EventOpenUserEnteredForm(string user, DateTime entryDate)
        {
            UserEntered frmUserEntered = new UserEntered(user, entryDate);
            frmUserEntered.ShowDialog();
        }

        bool ShipmentContainersViewModel_EventOpenContainerPickerForm()
        {
            ContainerPickerViewModel containerPickerViewModel = new ContainerPickerViewModel();

			// The picker is given the containers already on the document.
			containerPickerViewModel.ContainerEntities = _shipmentContainersViewModel.ContainerEntities;

            ContainerPicker frmContainerPicker = new ContainerPicker(containerPickerViewModel);
            if (frmContainerPicker.ShowDialog() == true)
            {
                // An empty route from the picker leaves the existing route code and description
                // unchanged; the picked containers are assigned whether or not a route came back.
                if (!string.IsNullOrEmpty(containerPickerViewModel.DeliveryRoute))
                {
                    _shipmentContainersViewModel.DeliveryRouteCode = containerPickerViewModel.DeliveryRoute;
                    _shipmentContainersViewModel.DeliveryRouteDesc = containerPickerViewModel.DeliveryRouteDesc;
                }

                _shipmentContainersViewModel.PickedContainers = containerPickerViewModel.PickedContainerEntities;
                return true;
            }
            return false;
        }

        bool ShipmentContainersViewMode_EventOpenAddDocumentPickerForm()
        {
            ContainerPickerViewModel containerPickerViewModel = new ContainerPickerViewModel();
            containerPickerViewModel.ContainerEntities = _shipmentContainersViewModel.ContainerEntities;

            // In adjusting mode the picker is pre-filled with the document number, customer and
            // current route before it opens.
            if (_shipmentContainersViewModel._isAdjusting)
            {
                containerPickerViewModel.IsAdjusting = _shipmentContainersViewModel._isAdjusting;
                containerPickerViewModel.AdjustingDocNumber = _shipmentContainersViewModel.DocumentNumber;
                containerPickerViewModel.CustName = _shipmentContainersViewModel.CustomerNumber;
                if (!string.IsNullOrEmpty(_shipmentContainersViewModel.DeliveryRouteCode))
                {
                    containerPickerViewModel.DeliveryRoute = _shipmentContainersViewModel.DeliveryRouteCode;
                    containerPickerViewModel.DeliveryRouteDesc = _shipmentContainersViewModel.DeliveryRouteDesc;
                    // The multiple-customer flag is copied only when a route code is present;
                    // without a route it is forced to false.
                    containerPickerViewModel.IsCustomerMultiple = _shipmentContainersViewModel.IsCustomerMultiple;
                }
                else
                {
                    containerPickerViewModel.IsCustomerMultiple = false;
                }

                // For each container already on the document, one entry with the same ShpDocID is
                // removed from the picker's list, so existing documents are not offered again. For
                // example, document containers A and B against a pick list of A and C leave only
                // C.
                foreach (var item in _shipmentContainersViewModel.ContainerEntities)
                {
                    if (containerPickerViewModel.ContainerPickEntities.Any(x => x.ShpDocID == item.ShpDocID))
                        containerPickerViewModel.ContainerPickEntities.Remove(containerPickerViewModel.ContainerPickEntities.Where(x => x.ShpDocID == item.ShpDocID).FirstOrDefault());
                }
            }

            ContainerPicker frmContainerPicker = new ContainerPicker(containerPickerViewModel);
            if (frmContainerPicker.ShowDialog() == true)
            {
                if (!string.IsNullOrEmpty(containerPickerViewModel.DeliveryRoute))
                {
                    _shipmentContainersViewModel.DeliveryRouteCode = containerPickerViewModel.DeliveryRoute;
                    _shipmentContainersViewModel.DeliveryRouteDesc = containerPickerViewModel.DeliveryRouteDesc;
                }

                _shipmentContainersViewModel.PickedContainers = containerPickerViewModel.PickedContainerEntities;
                return true;
            }
            return false;
        }

        bool ShipmentContainersViewModel_EventOpenSalesDocPickerForm()
        {
            // The picker searches warehouse-shipment documents within the date range kept on the
            // view model.
            SalesDocPickerViewModel salesDocPickerViewModel = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.WHShipment, _shipmentContainersViewModel.PickerStartDate, _shipmentContainersViewModel.PickerEndDate, false, false, false, "", false, "", "", false, false);
            SalesDocPicker frmSalesDocPicker = new SalesDocPicker(salesDocPickerViewModel) { Width = salesDocPickerViewModel.WindowWidth };
            bool isPickClicked = (bool)frmSalesDocPicker.ShowDialog();
            // The dates are copied back even when the picker is cancelled, so the next picker
            // opens on the range last used.
            _shipmentContainersViewModel.PickerStartDate = salesDocPickerViewModel.StartDate;
            _shipmentContainersViewModel.PickerEndDate = salesDocPickerViewModel.EndDate;

            if (isPickClicked == true)
            {
                // Only a confirmed pick sets DocumentNumber.
                _shipmentContainersViewModel.DocumentNumber = salesDocPickerViewModel.PickedDocNumber;
                return true;
            }
            return false;
        }

        void ShipmentContainersViewModel_EventOpenDeliveryDriverPickerForm()
        {
            WHDeliveryPickerViewModel whDeliveryPickerViewModel = new WHDeliveryPickerViewModel();
            whDeliveryPickerViewModel.DeliveryType = PL_DeliveryType.DELIVERY_DRIVERS;

            WHDeliveryPicker frmWHDeliveryPicker = new WHDeliveryPicker(whDeliveryPickerViewModel);
            // Driver code and description are copied only when the picker is confirmed; cancelling
            // leaves the previous driver in place.
            if ((bool)frmWHDeliveryPicker.ShowDialog())
            {
                _shipmentContainersViewModel.DeliveryDriverCode = whDeliveryPickerViewModel.DeliveryCodePicked;
                _shipmentContainersViewModel.DeliveryDriverDesc = whDeliveryPickerViewModel.DeliveryDescPicked;
            }
        }

        void ShipmentContainersViewModel_EventOpenDeliveryVehiclePickerForm()
        {
            WHDeliveryPickerViewModel whDeliveryPickerViewModel = new WHDeliveryPickerViewModel();
            whDeliveryPickerViewModel.DeliveryType = PL_DeliveryType.DELIVERY_VEHICLES;

            WHDeliveryPicker frmWHDeliveryPicker = new WHDeliveryPicker(whDeliveryPickerViewModel);
            // This mirrors the driver picker but asks for vehicles and writes to the vehicle
            // fields.
            if ((bool)frmWHDeliveryPicker.ShowDialog())
            {
                _shipmentContainersViewModel.DeliveryVehicleCode = whDeliveryPickerViewModel.DeliveryCodePicked;
                _shipmentContainersViewModel.DeliveryVehicleDesc = whDeliveryPickerViewModel.DeliveryDescPicked;
            }
        }

        void ShipmentContainersViewModel_EventOpenGoogleMapForm()
        {
            GoogleMaps googleMaps = new GoogleMaps();
            // Every occurrence of the customer name is stripped from the delivery text before it
            // is used as the map location; the map opens modelessly.
            googleMaps.SetLocation(_shipmentContainersViewModel.DeliveryInfo.Replace(_shipmentContainersViewModel.CustomerName, ""));
            googleMaps.Show();
        }


        void ShipmentContainersViewModel_EventOpenFileBrowserForm()
        {
            // Attachments are keyed by the view model's TempGuid.
            FileBrowserViewModel fileBrowserViewModel = new FileBrowserViewModel(FileBrowserTransactionTypes.WarehouseShipment_, _shipmentContainersViewModel.TempGuid, "");

            FileBrowser fileBrowserFrm = new FileBrowser(fileBrowserViewModel);
            fileBrowserFrm.ShowDialog();

            // The attachment count is read back after the browser closes, so files added or
            // removed there are reflected on the form.
            _shipmentContainersViewModel.FileCount = fileBrowserViewModel.AttachmentCount;

        }

        void ShipmentContainersViewModel_EventCloseShipmentsForm()
        {
            // Close raises OnClosing, so a view-model-requested close can still be cancelled by
            // the discard prompt.
            this.Close();
        }

        /// <summary>
        /// CloseForm may cancel the close first; the view model's handlers are detached only when
        /// the close goes ahead.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            // CloseForm returning false means the user declined to discard, which cancels the
            // close.
            e.Cancel = !CloseForm();
            if (e.Cancel)
            {
                // The base handler still runs on cancel so it sees the cancelled state.
                base.OnClosing(e);
                return;
            }

            // The handlers are detached so the view model, which may outlive this window, no
            // longer calls back into a closed view.
            _shipmentContainersViewModel.EventOpenFormSetupForm -= ShipmentContainersViewModel_EventOpenFormSetupForm;
            _shipmentContainersViewModel.EventOpenUserEnteredForm -= ShipmentContainersViewModel_EventOpenUserEnteredForm;
            _shipmentContainersViewModel.EventOpenContainerPickerForm -= ShipmentContainersViewModel_EventOpenContainerPickerForm;
            _shipmentContainersViewModel.EventOpenSalesDocPickerForm -= ShipmentContainersViewModel_EventOpenSalesDocPickerForm;
            _shipmentContainersViewModel.EventOpenPriceCheckForm -= ShipmentContainersViewModel_EventOpenPriceCheckForm;
            _shipmentContainersViewModel.EventOpenDeliveryDriverPickerForm -= ShipmentContainersViewModel_EventOpenDeliveryDriverPickerForm;
            _shipmentContainersViewModel.EventOpenDeliveryVehiclePickerForm -= ShipmentContainersViewModel_EventOpenDeliveryVehiclePickerForm;
            _shipmentContainersViewModel.EventOpenGoogleMapForm -= ShipmentContainersViewModel_EventOpenGoogleMapForm;
            _shipmentContainersViewModel.EventOpenFileBrowserForm -= ShipmentContainersViewModel_EventOpenFileBrowserForm;
            _shipmentContainersViewModel.EventCloseShipmentsForm -= ShipmentContainersViewModel_EventCloseShipmentsForm;
            _shipmentContainersViewModel.EventEnableNotes -= ShipmentContainersViewModel_EventEnableNotes;
            _shipmentContainersViewModel.EventGetIndexOfCell -= ShipmentContainersViewMode_EventGetIndexOfCell;
            _shipmentContainersViewModel.EventOpenAddDocumentPickerForm -= ShipmentContainersViewMode_EventOpenAddDocumentPickerForm;

            base.OnClosing(e);
        }

        private bool CloseForm()
        {
            // The prompt applies only to unposted documents that hold at least one container with
            // a ShpDocID.
            if (_shipmentContainersViewModel.IsPosted == false)
            {
                if (_shipmentContainersViewModel.ContainerEntities != null)
                {
                    foreach (var item in _shipmentContainersViewModel.ContainerEntities)
                    {
                        if (!string.IsNullOrEmpty(item.ShpDocID))
                        {
                            // No is the default button. A single Yes ends the loop, so with
                            // containers whose ShpDocID values are empty, "S1" and "S2" the user
                            // is asked once.
                            if (System.Windows.Forms.MessageBox.Show(SystemVariables.DiscardTransactionConfirmation, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) == System.Windows.Forms.DialogResult.No)
                                return false;
                            else
                                break;
                        }
                    }
                }
            }
            // This runs on every close that goes ahead, posted or not, including when no prompt
            // was shown.
            _shipmentContainersViewModel.DocumentSearchAndDelete();

            return true;
        }

        #endregion

        #region Control Events
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }

        private void ContainersGrid_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            // Numeric columns are matched by the short type name of the field.
            if (e.Column.FieldType.Name == "Decimal" || e.Column.FieldType.Name == "Int32")
            {
                // Rows without a ShpDocID show blank numeric cells instead of zeros.
                if (e.Row != null && string.IsNullOrEmpty(((ContainerEntity)e.Row).ShpDocID))
                {
                    e.DisplayText = string.Empty;
                }
            }
        }

        void ShipmentContainersViewMode_EventGetIndexOfCell()
        {
            try
            {
                // The focused row handle and the visible column index are pushed into the view
                // model for its own cell logic; if either read throws, the error is ignored and
                // the view model keeps whatever values it already had.
                _shipmentContainersViewModel.SelectedRowIndex = ShipmentsContainerData.FocusedRowHandle;
                _shipmentContainersViewModel.SelectedColumnIndex = ShipmentsContainerData.FocusedColumn.VisibleIndex;
            }
            catch { }
        }

        #endregion

    }
}
