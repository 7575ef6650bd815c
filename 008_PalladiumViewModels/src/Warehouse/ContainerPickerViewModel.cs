/*
 * Loads the containers for either a customer name or a delivery route, lets the user tick rows,
 * and either marks the ticked rows as shipped or closes the dialog so the ticked rows can be
 * collected. Assigning a non-empty CustName or DeliveryRoute starts an asynchronous load through
 * ContainerPickerDB. Rows whose ShpDocID already appears in ContainerEntities are dropped from the
 * loaded list. Opening the customer or route pickers and closing the dialog are done by raising
 * events for the view to handle. Each tick-changing command raises IsValidToPick itself so the
 * view re-evaluates it.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.Warehouse;
using Palladium.Entities;
using System;
using System.Linq;
using System.Windows;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.Warehouse
{
    public class ContainerPickerViewModel : BaseViewModel
    {
        #region Variables
        public bool IsCustomerMultiple = false;
        private bool _isEnableRemove;
        private string _deliveryRoute;
        private string _deliveryRouteDesc;
        private string _custName;
        private ContainerPickerDB _containerPickerDB;
        private ObservableCollection<ContainerEntity> _containerPickEntities;
        private ContainerEntity _selectedContainerPickEntity;
        private bool _isAdjusting;
        /// <summary>
        /// IsAdjusting and AdjustingDocNumber are passed to the load query, so they need to be set
        /// before CustName or DeliveryRoute, whose setters start the load at once.
        /// </summary>
        private string _adjustingDocNumber;
        /// <summary>
        /// Containers already held by the caller; the load removes any loaded row that shares a
        /// ShpDocID with one of these. It must be non-null before a load runs, or the loop in
        /// GetGridData throws and the catch hides OK.
        /// </summary>
        private ObservableCollection<ContainerEntity> _containerEntities;
        private bool _showOk = true;
        #endregion

        #region Public members       
        public bool IsAdjusting
        {
            get { return _isAdjusting; }
            set { _isAdjusting = value; RaisePropertyChanged(() => IsAdjusting); }
        }
        public string AdjustingDocNumber
        {
            get { return _adjustingDocNumber; }
            set { _adjustingDocNumber = value; RaisePropertyChanged(() => AdjustingDocNumber); }
        }
      
        public ObservableCollection<ContainerEntity> ContainerEntities
        {
            get { return _containerEntities; }
            set { _containerEntities = value; RaisePropertyChanged(() => ContainerEntities); }
        }

        public bool ShowOk
        {
            get { return _showOk; }
            set { _showOk = value; RaisePropertyChanged(() => ShowOk); }
        }
        public bool IsEnableRemove
        {
            get { return _isEnableRemove; }
            set { _isEnableRemove = value; RaisePropertyChanged(() => IsEnableRemove); }
        }
        public string DeliveryRoute
        {
            get { return _deliveryRoute; }
            // The load starts before the change notification is raised, and it is not awaited, so
            // the grid fills later. An empty or null value stores the route without reloading.
            set
            {
                _deliveryRoute = value;
                if (!string.IsNullOrEmpty(value))
                    GetGridData();
                RaisePropertyChanged(() => DeliveryRoute);
            }
        }
        public string DeliveryRouteDesc
        {
            get { return _deliveryRouteDesc; }
            set { _deliveryRouteDesc = value; RaisePropertyChanged(() => DeliveryRouteDesc); }
        }
        public string CustName
        {
            get { return _custName; }
            // Same rule as DeliveryRoute. When both are set, the load queries by customer name.
            set
            {
                _custName = value;
                if (!string.IsNullOrEmpty(value))
                    GetGridData();
                RaisePropertyChanged(() => CustName);
            }
        }
        public ObservableCollection<ContainerEntity> ContainerPickEntities
        {
            get { return _containerPickEntities; }
            set { _containerPickEntities = value; RaisePropertyChanged(() => ContainerPickEntities); RaisePropertyChanged(() => IsValidToPick); }
        }
        public ContainerEntity SelectedContainerPickEntity
        {
            get { return _selectedContainerPickEntity; }
            set { _selectedContainerPickEntity = value; RaisePropertyChanged(() => SelectedContainerPickEntity); }
        }

        /// <summary>
        /// Needs a completed load, because Where on a null collection throws ArgumentNullException.
        /// The caller reads this after the dialog closes with true.
        /// </summary>
        public List<ContainerEntity> PickedContainerEntities
        {
            get
            {
                return (_containerPickEntities.Where(c => c.IsSelected)).ToList();
            }
        }
        /// <summary>
        /// False before any load; after one, true once at least one row is ticked.
        /// </summary>
        public bool IsValidToPick
        {
            get
            {
                if (_containerPickEntities != null)
                    return _containerPickEntities.Any(c => c.IsSelected == true);
                return false;
            }
        }
        #endregion

        #region Commands
        public RelayCommand OpenCustomerPickerCommand { get; set; }
        public RelayCommand OpenDeliveryPickerCommand { get; set; }
        public RelayCommand MarkAsShippedCommand { get; set; }
        public RelayCommand<bool> CheckAllCommand { get; set; }
        public RelayCommand ToggleCheckedCommand { get; set; }
        public RelayCommand OnCheckClickCommand { get; set; }
        public RelayCommand PickSelectedCommand { get; set; }
        public RelayCommand<bool> CloseContainerPickerCommand { get; set; }
        #endregion

        #region Events
        /// <summary>
        /// Each command raises its event only when a handler is attached; with none attached, the
        /// command does nothing.
        /// </summary>
        public delegate void DlgtOpenCustomerPickerForm();
        public event DlgtOpenCustomerPickerForm EventOpenCustomerPickerForm;

        public delegate void DlgtOpenDeliveryPickerForm();
        public event DlgtOpenDeliveryPickerForm EventOpenDeliveryPickerForm;

        public delegate void DlgtCloseContainerPickerForm(bool isOk);
        public event DlgtCloseContainerPickerForm EventCloseContainerPickerForm;
        #endregion
        #region Constructor

        public ContainerPickerViewModel()
        {
            _containerPickerDB = new ContainerPickerDB();
            OpenCustomerPickerCommand = new RelayCommand(OpenCustomerPicker);
            OpenDeliveryPickerCommand = new RelayCommand(OpenDeliveryPicker);
            MarkAsShippedCommand = new RelayCommand(MarkAsShipped);
            CheckAllCommand = new RelayCommand<bool>(CheckAllItem);
            ToggleCheckedCommand = new RelayCommand(ToggleSelectedChecked);
            OnCheckClickCommand = new RelayCommand(OnCheckClick);
            PickSelectedCommand = new RelayCommand(PickItems);
            CloseContainerPickerCommand = new RelayCommand<bool>(CloseContainerPicker);
        }
        #endregion
        #region Functions
        private void OpenCustomerPicker()
        {
            if (EventOpenCustomerPickerForm != null)
                EventOpenCustomerPickerForm();
        }
        private void OpenDeliveryPicker()
        {
            if (EventOpenDeliveryPickerForm != null)
                EventOpenDeliveryPickerForm();
        }
        /// <summary>
        /// Called with no argument, the dialog closes as cancelled (isOk false).
        /// </summary>
        private void CloseContainerPicker(bool isOk = false)
        {
            if (EventCloseContainerPickerForm != null)
                EventCloseContainerPickerForm(isOk);
        }
        /// <summary>
        /// This is async void, so callers cannot await it and any exception must be caught here.
        /// Example: CustName "A" and DeliveryRoute "R" query by "A" with isCustomer true, while
        /// CustName empty and route "R" query by "R" with isCustomer false.
        /// </summary>
        private async void GetGridData()
        {
            if (string.IsNullOrEmpty(CustName) && string.IsNullOrEmpty(DeliveryRoute)) { return; }

            try
            {
                bool isCustomer = (!string.IsNullOrEmpty(CustName));

                var result = await _containerPickerDB.GetContainerPickerData(isCustomer ? CustName : DeliveryRoute, isCustomer, IsAdjusting, AdjustingDocNumber,
                    CommonProperties.PL_oCurrentUser.UserName, SystemVariables.IsBPToolsMode);

                // The new collection replaces any ticks from a previous load, so every row starts
                // unticked unless the returned entities are already marked selected.
                ContainerPickEntities = new ObservableCollection<ContainerEntity>(result);

                // Example: loaded ShpDocIDs 1, 2, 3 and ContainerEntities holding 2 leave 1 and 3.
                // Each held entry removes only the first matching loaded row, so a ShpDocID
                // returned twice keeps one copy.
                foreach (var item in ContainerEntities)
                    if (ContainerPickEntities.Any(x => x.ShpDocID == item.ShpDocID))
                        ContainerPickEntities.Remove(ContainerPickEntities.Where(x => x.ShpDocID == item.ShpDocID).FirstOrDefault());

                // Only a successful load re-enables removal and shows OK again.
                IsEnableRemove = true;
                ShowOk = true;
            }
            catch (Exception ex)
            {
                // After a failed load the OK button is hidden until a later load succeeds.
                ShowOk = false;
                ErrorDialog.ShowDialog(ex, false);
            }

        }

        /// <summary>
        /// Does nothing when nothing is ticked or the user declines the confirmation.
        /// </summary>
        private async void MarkAsShipped()
        {
            if (ContainerPickEntities == null || !ContainerPickEntities.Any(s => s.IsSelected))
                return;

            if (MessageBox.Show(SystemVariables.MarkShippedShipmentConfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo,
                            MessageBoxImage.Question) != MessageBoxResult.Yes)
                return;

            try
            {
                // CustName is passed as stored even when the rows were loaded by route.
                await _containerPickerDB.MarkAsShippedContainer(ContainerPickEntities.Where(s => s.IsSelected).ToList(), CommonProperties.PL_oCurrentUser.MSNumber, 
                    CommonProperties.PL_oCurrentUser.UserName, CustName, mSysVariables.dteSessionDate);

                // The reload is not awaited. It rebuilds the grid from the database, so rows now
                // marked shipped drop out if the query excludes them.
                GetGridData();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        private void PickItems()
        {
            // Closing with false when nothing is ticked keeps the caller from reading an empty or
            // null selection.
            if (_containerPickEntities == null || !_containerPickEntities.Any(c => c.IsSelected == true))
            {
                CloseContainerPicker();
                return;
            }

            CloseContainerPicker(true);
        }

        /// <summary>
        /// Flips the tick on the focused row, for example from a keyboard toggle, and then
        /// re-raises IsValidToPick.
        /// </summary>
        private void ToggleSelectedChecked()
        {
            if (SelectedContainerPickEntity != null)
            {
                SelectedContainerPickEntity.IsSelected = !SelectedContainerPickEntity.IsSelected;
                RaisePropertyChanged(() => IsValidToPick);
            }
        }
        /// <summary>
        /// Bound with a bool parameter: true ticks every row and false clears every row. Without a
        /// loaded list, the command does nothing.
        /// </summary>
        private void CheckAllItem(bool value)
        {
            if(ContainerPickEntities != null)
            {
                foreach (ContainerEntity item in ContainerPickEntities)
                {
                    item.IsSelected = value;
                }

                RaisePropertyChanged(() => IsValidToPick);
            }
        }
        /// <summary>
        /// Clicks on a row's checkbox change IsSelected directly, so the view invokes this to
        /// re-evaluate IsValidToPick.
        /// </summary>
        private void OnCheckClick()
        {
            RaisePropertyChanged(() => IsValidToPick);
        }
        #endregion
    }
}
