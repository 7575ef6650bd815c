/*
 * Supplies a picker dialog that lists invoice lines, or order lines when built with
 * isShipmentFromSO, for one customer or delivery route within a date range. The lines come from
 * ShipmentPickerDB, with any line already in ShipmentsDTEntities removed. Setting CustName or
 * DeliveryRoute to a non-empty value starts a load, and IsAdjusting, AdjustingDocNumber and
 * ShipmentsDTEntities are read during that load, so they must be assigned first. Users tick rows,
 * which changes IsSelected on the entities. The check-all, toggle and click commands re-raise
 * IsValidToPick because this class cannot observe those flags. The dialog ends through
 * EventCloseShipmentPickerForm, with true only when rows were picked, after which the caller can
 * read the ticked rows and IsCustomerMultiple.
 */
namespace Palladium.ViewModels.Warehouse
{
    using CustomControls;
    using HelperClasses;


    using Palladium.Common;

    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Linq;
    using System.Web;
    using System.Windows;

    using DataAccess.Repository.Warehouse;

    using Entities;

    using GalaSoft.MvvmLight;
    using GalaSoft.MvvmLight.Command;

    using Palladium.Common.Helpers;
    using Palladium.Common.Shared;

    public class ShipmentPickerViewModel : BaseViewModel
    {
        #region Field

        /// <summary>
        ///     IsCustomerMultiple
        /// </summary>
        public bool IsCustomerMultiple;

        /// <summary>
        ///     _isEnableRemove
        /// </summary>
        private bool _isEnableRemove;

        /// <summary>
        ///     _deliveryRoute
        /// </summary>
        private string _deliveryRoute;

        /// <summary>
        ///     _deliveryRouteDesc
        /// </summary>
        private string _deliveryRouteDesc;

        /// <summary>
        ///     _custName
        /// </summary>
        private string _custName;

        /// <summary>
        ///     _shipmentPickerDB
        /// </summary>
        private readonly ShipmentPickerDB _shipmentPickerDB;

        /// <summary>
        ///     _shipmentPickEntities
        /// </summary>
        private ObservableCollection<ShipmentPickEntity> _shipmentPickEntities;

        /// <summary>
        ///     _selectedShipmentPickEntity
        /// </summary>
        private ShipmentPickEntity _selectedShipmentPickEntity;

        /// <summary>
        ///     _startDate
        /// </summary>
        private DateTime _startDate;

        /// <summary>
        ///     _endDate
        /// </summary>
        private DateTime _endDate;

        /// <summary>
        ///     _showOk
        /// </summary>
        private bool _showOk = true;

        /// <summary>
        ///     _isEnablePanelDates
        /// </summary>
        private bool _isEnablePanelDates = true;

        /// <summary>
        ///     _isShipmentFromSO
        /// </summary>
        private bool _isShipmentFromSO;

        /// <summary>
        ///     _title
        /// </summary>
        private string _title;

        /// <summary>
        ///     _headerName
        /// </summary>
        private string _headerName;

        /// <summary>
        ///     _headerQty
        /// </summary>
        private string _headerQty;

        /// <summary>
        ///     _note
        /// </summary>
        private string _note;

        /// <summary>
        ///     _isAdjusting
        /// </summary>
        private bool _isAdjusting;

        /// <summary>
        ///     _adjustingDocNumber
        /// </summary>
        private string _adjustingDocNumber;

        /// <summary>
        ///     _shipmentsDTEntities
        /// </summary>
        private ObservableCollection<ShipmentDTPartialEntity> _shipmentsDTEntities;

        #endregion

        #region Properties

        /// <summary>
        /// Passed to the repository together with AdjustingDocNumber on each load; changing it does
        /// not reload by itself.
        /// </summary>
        public bool IsAdjusting
        {
            get
            {
                return _isAdjusting;
            }
            set
            {
                _isAdjusting = value;
                RaisePropertyChanged(() => IsAdjusting);
            }
        }

        /// <summary>
        ///     AdjustingDocNumber
        /// </summary>
        public string AdjustingDocNumber
        {
            get
            {
                return _adjustingDocNumber;
            }
            set
            {
                _adjustingDocNumber = value;
                RaisePropertyChanged(() => AdjustingDocNumber);
            }
        }

        /// <summary>
        ///     ShipmentsDTEntities
        /// </summary>
        public ObservableCollection<ShipmentDTPartialEntity> ShipmentsDTEntities
        {
            // Lines already held by the caller's shipment. Every load enumerates this collection
            // to remove matching rows, so it must be non-null before CustName or DeliveryRoute is
            // set; otherwise the load ends in the catch with ShowOk false.
            get
            {
                return _shipmentsDTEntities;
            }
            set
            {
                _shipmentsDTEntities = value;
                RaisePropertyChanged(() => ShipmentsDTEntities);
            }
        }

        /// <summary>
        ///     Show OK
        /// </summary>
        public bool ShowOk
        {
            get
            {
                return _showOk;
            }
            set
            {
                _showOk = value;
                RaisePropertyChanged(() => ShowOk);
            }
        }

        /// <summary>
        ///     IsEnableRemove
        /// </summary>
        public bool IsEnableRemove
        {
            get
            {
                return _isEnableRemove;
            }
            set
            {
                _isEnableRemove = value;
                RaisePropertyChanged(() => IsEnableRemove);
            }
        }

        /// <summary>
        ///     Delivery Route Code
        /// </summary>
        public string DeliveryRoute
        {
            get
            {
                return _deliveryRoute;
            }
            set
            {
                _deliveryRoute = value;
                // The load starts before the change notification. The async method runs
                // synchronously up to its first await, so the query is issued with the new value.
                // Clearing the route does not clear the grid.
                if (!string.IsNullOrEmpty(value))
                {
                    GetGridData();
                }

                RaisePropertyChanged(() => DeliveryRoute);
            }
        }

        /// <summary>
        ///     Delivery Route Description
        /// </summary>
        public string DeliveryRouteDesc
        {
            get
            {
                return _deliveryRouteDesc;
            }
            set
            {
                _deliveryRouteDesc = value;
                RaisePropertyChanged(() => DeliveryRouteDesc);
            }
        }

        /// <summary>
        ///     Cust Number
        /// </summary>
        public string CustName
        {
            get
            {
                return _custName;
            }
            set
            {
                _custName = value;
                // Same pattern as DeliveryRoute. When both are set, GetGridData queries by
                // CustName and ignores the route.
                if (!string.IsNullOrEmpty(value))
                {
                    GetGridData();
                }

                RaisePropertyChanged(() => CustName);
            }
        }

        /// <summary>
        ///     ShipmentPickEntities
        /// </summary>
        public ObservableCollection<ShipmentPickEntity> ShipmentPickEntities
        {
            get
            {
                return _shipmentPickEntities;
            }
            set
            {
                _shipmentPickEntities = value;
                RaisePropertyChanged(() => ShipmentPickEntities);
                // Replacing the collection can change whether any row is ticked, so the derived
                // property is announced together with it.
                RaisePropertyChanged(() => IsValidToPick);
            }
        }

        /// <summary>
        ///     SelectedShipmentPickEntity
        /// </summary>
        public ShipmentPickEntity SelectedShipmentPickEntity
        {
            get
            {
                return _selectedShipmentPickEntity;
            }
            set
            {
                _selectedShipmentPickEntity = value;
                RaisePropertyChanged(() => SelectedShipmentPickEntity);
            }
        }

        /// <summary>
        ///     Can pick items?
        /// </summary>
        public bool IsValidToPick
        {
            get
            {
                // Computed on every read and not cached. Ticking a row changes only the entity, so
                // each path that changes IsSelected raises this property by hand.
                return _shipmentPickEntities != null && _shipmentPickEntities.Any(c => c.IsSelected);
            }
        }

        public DateTime StartDate
        {
            get
            {
                return _startDate;
            }
            set
            {
                _startDate = value;
                RaisePropertyChanged(() => StartDate);
            }
        }

        public DateTime EndDate
        {
            get
            {
                return _endDate;
            }
            set
            {
                _endDate = value;
                RaisePropertyChanged(() => EndDate);
            }
        }

        public bool IsEnablePanelDates
        {
            get
            {
                return _isEnablePanelDates;
            }
            set
            {
                _isEnablePanelDates = value;
                RaisePropertyChanged(() => IsEnablePanelDates);
            }
        }

        public bool IsShipmentFromSO
        {
            get
            {
                return _isShipmentFromSO;
            }
            set
            {
                _isShipmentFromSO = value;
                RaisePropertyChanged(() => IsShipmentFromSO);
            }
        }

        public string Title
        {
            get
            {
                return _title;
            }
            set
            {
                _title = value;
                RaisePropertyChanged(() => Title);
            }
        }

        /// <summary>
        ///     HeaderName
        /// </summary>
        public string HeaderName
        {
            get
            {
                return _headerName;
            }
            set
            {
                _headerName = value;
                RaisePropertyChanged(() => HeaderName);
            }
        }

        /// <summary>
        ///     HeaderQty
        /// </summary>
        public string HeaderQty
        {
            get
            {
                return _headerQty;
            }
            set
            {
                _headerQty = value;
                RaisePropertyChanged(() => HeaderQty);
            }
        }

        public string Note
        {
            get
            {
                return _note;
            }
            set
            {
                _note = value;
                RaisePropertyChanged(() => Note);
            }
        }

        #endregion

        #region Command

        /// <summary>
        ///     OpenCustomerPickerCommand
        /// </summary>
        public RelayCommand OpenCustomerPickerCommand { set; get; }

        /// <summary>
        ///     OpenDeliveryPickerCommand
        /// </summary>
        public RelayCommand OpenDeliveryPickerCommand { get; set; }

        /// <summary>
        ///     MarkAsShippedCommand
        /// </summary>
        public RelayCommand MarkAsShippedCommand { get; set; }

        /// <summary>
        ///     Check All Command
        /// </summary>
        public RelayCommand<bool> CheckAllCommand { set; get; }

        /// <summary>
        ///     Toggle checked command
        /// </summary>
        public RelayCommand ToggleCheckedCommand { set; get; }

        /// <summary>
        ///     ItemCheckedCommand
        /// </summary>
        public RelayCommand OnCheckClickCommand { set; get; }

        /// <summary>
        ///     PickSelectedCommand
        /// </summary>
        public RelayCommand PickSelectedCommand { set; get; }

        /// <summary>
        ///     CloseShipmentPicker
        /// </summary>
        public RelayCommand<bool> CloseShipmentPickerCommand { set; get; }

        /// <summary>
        ///     RefreshCommand
        /// </summary>
        public RelayCommand RefreshCommand { get; set; }

        #endregion

        #region Event and Delegates

        /// <summary>
        ///     EventOpenCustomerPickerForm
        /// </summary>
        public event DlgtOpenCustomerPickerForm EventOpenCustomerPickerForm;

        /// <summary>
        ///     EventOpenDeliveryPickerForm
        /// </summary>
        public event DlgtOpenDeliveryPickerForm EventOpenDeliveryPickerForm;

        /// <summary>
        ///     EventCloseShipmentPickerForm
        /// </summary>
        public event DlgtCloseShipmentPickerForm EventCloseShipmentPickerForm;

        public delegate void DlgtOpenCustomerPickerForm();

        public delegate void DlgtOpenDeliveryPickerForm();

        public delegate void DlgtCloseShipmentPickerForm(bool isOk);

        #endregion

        #region Constructor

        /// <summary>
        /// The default false gives the invoice wording; true switches the labels to orders and is
        /// also passed to every query as IsShipmentFromSO.
        /// </summary>
        public ShipmentPickerViewModel(bool isShipmentFromSO = false)
        {
            // Defaults the range to dteCurrentYearBegan through dteCurrentYearEnds from the
            // settings; these setters do not load anything.
            StartDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan;
            EndDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds;

            _shipmentPickerDB = new ShipmentPickerDB();

            OpenCustomerPickerCommand = new RelayCommand(OpenCustomerPicker);
            OpenDeliveryPickerCommand = new RelayCommand(OpenDeliveryPicker);
            MarkAsShippedCommand = new RelayCommand(MarkAsShipped);
            CheckAllCommand = new RelayCommand<bool>(CheckAllItem);
            ToggleCheckedCommand = new RelayCommand(ToggleSelectedChecked);
            OnCheckClickCommand = new RelayCommand(OnCheckClick);
            PickSelectedCommand = new RelayCommand(PickItems);
            CloseShipmentPickerCommand = new RelayCommand<bool>(CloseShipmentPicker);
            RefreshCommand = new RelayCommand(RefreshClick);

            // Assigned before the wording is chosen, but the branch reads the parameter, so the
            // order of the two does not matter.
            IsShipmentFromSO = isShipmentFromSO;

            if (!isShipmentFromSO)
            {
                Title = "Select Invoices for Shipment...";
                HeaderName = "Invoice";
                HeaderQty = "Invoice Qty";
                Note = "Shipment information will be used from the first invoice selected.";
            }
            else
            {
                Title = "Select Orders for Shipment...";
                HeaderName = "Order";
                HeaderQty = "Order Qty";
                Note = "Shipment information will be used from the first order selected.";
            }
        }

        private void OpenCustomerPicker()
        {
            if (EventOpenCustomerPickerForm != null)
            {
                EventOpenCustomerPickerForm();
            }
        }

        private void OpenDeliveryPicker()
        {
            if (EventOpenDeliveryPickerForm != null)
            {
                EventOpenDeliveryPickerForm();
            }
        }

        /// <summary>
        /// Triggered by PickItems or by CloseShipmentPickerCommand with the bound bool. The default
        /// false is what PickItems uses when nothing is ticked.
        /// </summary>
        private void CloseShipmentPicker(bool isOk = false)
        {
            if (EventCloseShipmentPickerForm != null)
            {
                EventCloseShipmentPickerForm(isOk);
            }
        }

        #endregion

        #region Methods

        /// <summary>
        /// Uses CustName when it is non-empty, otherwise DeliveryRoute. Example: CustName "C1" with
        /// DeliveryRoute "R1" queries "C1" with isCustCode true. Only an empty CustName with route
        /// "R1" queries "R1" with false.
        /// </summary>
        private async void GetGridData()
        {
            if (string.IsNullOrEmpty(CustName) && string.IsNullOrEmpty(DeliveryRoute))
            {
                return;
            }

            try
            {
                var isCustCode = !string.IsNullOrEmpty(CustName);
                var shipmentPickEntitiesdblstCollection = await _shipmentPickerDB.GetShipmentPickerData(
                    isCustCode ? CustName : DeliveryRoute,
                    isCustCode,
                    StartDate,
                    EndDate,
                    IsShipmentFromSO,
                    IsAdjusting,
                    AdjustingDocNumber,
                    CommonProperties.PL_oCurrentUser.UserName,
                    SystemVariables.IsBPToolsMode);

                // The collection is replaced wholesale, so any previous ticks are lost on every
                // load, including the reload after MarkAsShipped.
                ShipmentPickEntities = new ObservableCollection<ShipmentPickEntity>(shipmentPickEntitiesdblstCollection);

                foreach (var item in ShipmentsDTEntities)
                {
                    if (ShipmentPickEntities.Any(x => x.InvoiceID == item.InvDocumentID && x.LineNo == item.LineNumber))
                    {
                        ShipmentPickEntities.Remove(ShipmentPickEntities.Where(x => x.InvoiceID == item.InvDocumentID && x.LineNo == item.LineNumber).FirstOrDefault());
                    }
                }

                // Reached only after a successful load; an exception anywhere above leaves these
                // untouched and turns ShowOk off instead.
                IsEnableRemove = true;
                ShowOk = true;
            }
            catch (Exception ex)
            {
                ShowOk = false;
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Only ticked rows are sent, after a Yes confirmation. CustName is passed as it stands, so
        /// after a route-based load it may be empty.
        /// </summary>
        private async void MarkAsShipped()
        {
            if (ShipmentPickEntities == null || !ShipmentPickEntities.Any(s => s.IsSelected))
            {
                return;
            }

            if (MessageBox.Show(SystemVariables.MarkShippedConfirmation,
                         SystemVariables.ApplicationProductName,
                         MessageBoxButton.YesNo,
                         MessageBoxImage.Question) != MessageBoxResult.Yes)
            {
                return;
            }

            try
            {
                // The reload that follows is fire-and-forget, and it replaces the collection,
                // clearing every tick.
                await _shipmentPickerDB.MarkAsShipped(ShipmentPickEntities.Where(s => s.IsSelected).ToList(), CommonProperties.PL_oCurrentUser.SHNumber, CommonProperties.PL_oCurrentUser.UserName, CustName, NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate);
                // Refreshing the date after updation
                GetGridData();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// With no ticked rows the dialog closes with false. Otherwise IsCustomerMultiple is set
        /// when the ticked rows span more than one CustomerName, and the dialog closes with true.
        /// </summary>
        private void PickItems()
        {
            if (_shipmentPickEntities == null || !_shipmentPickEntities.Any(c => c.IsSelected))
            {
                CloseShipmentPicker();
                return;
            }

            // A deferred LINQ query over the live collection, enumerated again by each use below.
            var selectedItem = ShipmentPickEntities.Where(s => s.IsSelected);
            var customerName = selectedItem.FirstOrDefault().CustomerName;
            // Flattens ShipTo by removing line breaks and spaces. A null ShipTo on the first
            // selected row is treated as empty.
            var shipTo = (selectedItem.FirstOrDefault().ShipTo ?? string.Empty).Replace(Environment.NewLine, "").Replace(" ", "");

            try
            {
                // Compares each ticked row with the first. Example: ticked customers A, A, B sets
                // the flag on the third row and stops.
                foreach (var item in selectedItem)
                {
                    if (customerName != item.CustomerName)
                    {
                        // Set to true only here; nothing in this class sets it back to false, so
                        // it stays true for later picks on the same instance.
                        IsCustomerMultiple = true;
                        break;
                    }
                }
                CloseShipmentPicker(true);
            }
            catch (Exception pEx)
            {
                ErrorDialog.ShowDialog(pEx);
            }
        }

        /// <summary>
        /// Flips the tick on the highlighted row, then announces IsValidToPick because the entity
        /// change is not observed here.
        /// </summary>
        private void ToggleSelectedChecked()
        {
            if (SelectedShipmentPickEntity == null)
            {
                return;
            }

            SelectedShipmentPickEntity.IsSelected = !SelectedShipmentPickEntity.IsSelected;
            RaisePropertyChanged(() => IsValidToPick);
        }

        /// <summary>
        /// The bool comes from the command parameter: true ticks every row and false clears them
        /// all; it does nothing before the first load.
        /// </summary>
        private void CheckAllItem(bool value)
        {
            if (ShipmentPickEntities == null)
            {
                return;
            }

            foreach (var pouchlabelEntity in ShipmentPickEntities)
            {
                pouchlabelEntity.IsSelected = value;
            }

            RaisePropertyChanged(() => IsValidToPick);
        }

        /// <summary>
        /// Called after a checkbox is clicked in the grid, only to re-evaluate IsValidToPick.
        /// </summary>
        private void OnCheckClick()
        {
            RaisePropertyChanged(() => IsValidToPick);
        }

        private void RefreshClick()
        {
            // Only the refresh button validates the range. Loads triggered by the CustName or
            // DeliveryRoute setters query even when the start date is after the end date.
            if (StartDate > EndDate)
            {
                MessageBox.Show(ExceptionMessage.MaxStartDate,
                    SystemVariables.ApplicationProductName,
                    MessageBoxButton.OK,
                    MessageBoxImage.Exclamation);
                return;
            }

            GetGridData();
        }

        #endregion
    }
}
