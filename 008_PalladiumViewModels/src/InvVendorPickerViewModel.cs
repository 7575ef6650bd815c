using GalaSoft.MvvmLight.Threading;
using Palladium.Common;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.DataAccess.Repository;
using System;
using System.Linq;
using System.Collections.ObjectModel;
using GalaSoft.MvvmLight.Command;

namespace Palladium.ViewModels
{
    /// <summary>
    ///  This file manages the Vendor Information for an Inventory Item
    /// </summary>
    public class InvVendorPickerViewModel : BaseViewModel
    {
        #region Fields

        private InvVendorPickerDB _invVendorPickerDB;
        /// <summary>
        /// Set only by OkButtonClick from the chosen vendor row, so callers should read it after
        /// the window closes with OK.
        /// </summary>
        public decimal invVendPrice;
        /// <summary>
        /// Despite the name this holds the chosen vendor's discount percentage, copied from
        /// decDiscPerc.
        /// </summary>
        public decimal invVendDesc;

        /// <summary>
        /// This delegate opens the vendor price window for the passed VendorPriceViewModel and returns whether it was confirmed
        /// </summary>
        public delegate bool DlgtOpenVendorPrice(VendorPriceViewModel vendorPriceViewModel);

        private InvVendorPickerEntity _selectedVendorEntity;
        private ObservableCollection<InvVendorPickerEntity> _invVendorEntities;
        private string _strPartNumber = "";
        public VendorPriceViewModel vendorPriceViewModel;
        /// <summary>
        /// Stays empty until OK picks a vendor; OkButtonClick fills it only while it is still
        /// empty, so a value set before the window opens is kept.
        /// </summary>
        public string invVendNumberPicked = string.Empty;
        public string partNumber = string.Empty;

        #endregion

        #region Events

        /// <summary>
        /// This event is raised to open the vendor price window to add or edit a vendor price
        /// </summary>
        public event DlgtOpenVendorPrice EventOpenVendorPrice;

        /// <summary>
        /// This event is raised to close the current vendor picker window
        /// </summary>
        public delegate void dlgtCloseForm();
        public event dlgtCloseForm eventCloseForm;

        #endregion

        #region Binding DataField

        public ObservableCollection<InvVendorPickerEntity> InvVendorEntities
        {
            get { return _invVendorEntities; }
            set
            {
                _invVendorEntities = value;
                RaisePropertyChanged(() => InvVendorEntities);
            }
        }

        /// <summary>
        /// This variable is for the Binding vendor record to be selected from the datagrid
        /// </summary>
        public InvVendorPickerEntity SelectedVendorEntity
        {
            get { return _selectedVendorEntity; }
            set
            {
                // Skips the change notification when the same row is assigned again.
                if (SelectedVendorEntity == value)
                {
                    return;
                }

                _selectedVendorEntity = value;
                RaisePropertyChanged(() => SelectedVendorEntity);
            }
        }

        /// <summary>
        /// This variable is for the Binding the flag for Okay Button onthe window
        /// </summary>
        public bool IsOkVisible
        {
            get { return _isOkVisible; }
            set { _isOkVisible = value; RaisePropertyChanged(() => IsOkVisible); }
        }
        /// <summary>
        /// Starts true, so the OK button is visible unless a caller turns it off.
        /// </summary>
        private bool _isOkVisible = true;

        #endregion

        #region Commands for Buttons

        /// <summary>
        /// This RelayCommand is for the Binding New Command Event to display the vendor price viewmodal window.
        /// </summary>
        public RelayCommand NewCommand { get; set; }

        /// <summary>
        /// This RelayCommand is for the Binding Edit Command Event to display the vendor price viewmodal window.
        /// </summary>
        public RelayCommand EditCommand { get; set; }

        /// <summary>
        /// This RelayCommand is for the Binding Delete Command Event to delete the selected vendor item from the datagrid view
        /// </summary>
        public RelayCommand DeleteCommand { get; set; }

        /// <summary>
        /// This RelayCommand is for the Binding OK Command Event 
        /// 1. Make sure a preferred vendor is selected and save the vendors.
        /// 2. Take the selected (or preferred) vendor as the picked vendor and close the window.
        /// </summary>
        public RelayCommand OkButtonCommand { get; set; }

        /// <summary>
        /// This RelayCommand is for the Binding DoubleClcik Command Event to make the selected vendor preferred
        /// and close the vendor picker window.
        /// </summary>
        public RelayCommand RowDoubleClickCommand { get; set; }

        /// <summary>
        /// This RelayCommand is for the Binding Cancel Command Event to close the currnet vendor picker window
        /// </summary>
        public RelayCommand CloseCommand { get; set; }

        /// <summary>
        /// This RelayCommand is for the Binding OnCheck Click Event to select the vendor as preferred vendor.
        /// </summary>
        public RelayCommand OnCheckClickCommand { get; set; }

        #endregion

        #region Constructor

        /// <summary>
        /// Constructor for the View Model
        /// </summary>
        public InvVendorPickerViewModel(string strPartNumber)
        {
            this._strPartNumber = strPartNumber;
            _invVendorPickerDB = new InvVendorPickerDB();

            // Register commands with controls
            NewCommand = new RelayCommand(PriceNewClick);
            EditCommand = new RelayCommand(PriceEditClick);
            DeleteCommand = new RelayCommand(PriceDeleteClick);
            OkButtonCommand = new RelayCommand(OkButtonClick);
            RowDoubleClickCommand = new RelayCommand(RowDoubleClick);
            CloseCommand = new RelayCommand(CloseForm);
            OnCheckClickCommand = new RelayCommand(OnCheckClick);

            // LoadTheForm is async void, so the constructor returns before the vendor list arrives
            // and InvVendorEntities stays null until then.
            LoadTheForm();
        }

        #endregion

        #region Methods

        /// <summary>
        /// This Method for Binding the vendor list to the datagrid when the form initialises.
        /// </summary>
        private async void LoadTheForm()
        {
            try
            {
                // Any failure here is reported in a dialog and leaves InvVendorEntities as it was,
                // possibly null.
                var invVendorItemsEntities = await _invVendorPickerDB.GetInvVendorData(_strPartNumber);
                InvVendorEntities = new ObservableCollection<InvVendorPickerEntity>(invVendorItemsEntities);
                // Selects the first row so Edit, Delete and OK have a row to work on right after
                // loading.
                if (InvVendorEntities.Count > 0)
                {
                    SelectedVendorEntity = InvVendorEntities.FirstOrDefault();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// This Method for Binding New Command Event to display the vendor price viewmodal window.
        /// </summary>
        private void PriceNewClick()
        {
            vendorPriceViewModel = new VendorPriceViewModel(VendorPriceViewModel.ModuleType.INV, "ZAR");
            // Only an explicit false from the dialog cancels; with no subscriber the empty,
            // unconfirmed view model is still merged into the list.
            if (((EventOpenVendorPrice != null) && (EventOpenVendorPrice(vendorPriceViewModel) == false)))
            {
                return;
            }

            bool blnVendorFound = false;
            int intSelectedIndex = 0;
            try
            {
                // Matching is by vendor number, so adding a vendor that is already listed replaces
                // its row instead of adding a duplicate.
                for (int i = 0; i < InvVendorEntities.Count; i++)
                {
                    if (vendorPriceViewModel.Number == InvVendorEntities[i].strVendName)
                    {
                        blnVendorFound = true;
                        intSelectedIndex = i;
                    }

                    // A new preferred vendor clears the flag on every existing row, keeping at
                    // most one preferred vendor.
                    if (vendorPriceViewModel.IsPreferredChecked)
                    {
                        InvVendorEntities[i].Preferred = false;
                    }
                }

                InvVendorPickerEntity vendorInfo = new InvVendorPickerEntity();
                vendorInfo.strVendName = vendorPriceViewModel.Number;
                vendorInfo.strVendDesc = vendorPriceViewModel.Description;
                vendorInfo.strItemCode = vendorPriceViewModel.VendItemCode;
                vendorInfo.strItemDesc = vendorPriceViewModel.VendItemDesc;
                vendorInfo.intWarrantyDays = vendorPriceViewModel.WarrantyDays;
                vendorInfo.decPrice = vendorPriceViewModel.VendorPrice;
                vendorInfo.decLocalPrice = vendorPriceViewModel.LocalPrice;
                vendorInfo.decDiscPerc = vendorPriceViewModel.Discount;
                // The first vendor added to an empty list becomes preferred even when unticked, so
                // OK can always find a preferred vendor.
                if (InvVendorEntities.Count == 0 && vendorPriceViewModel.IsPreferredChecked == false)
                {
                    vendorInfo.Preferred = true;
                }
                else
                {
                    vendorInfo.Preferred = vendorPriceViewModel.IsPreferredChecked;
                }
                vendorInfo.lngID = vendorPriceViewModel.ID;
                vendorInfo.LandedCostFactor = vendorPriceViewModel.LandedCostFactor;
                vendorInfo.decEditionalLandedCost = vendorPriceViewModel.EstLandedCost;

                if (blnVendorFound == false)
                {
                    InvVendorEntities.Add(vendorInfo);
                }
                else
                {
                    // Replacing the item at the index makes the grid show the new object; the
                    // selected item still refers to the old object.
                    InvVendorEntities[intSelectedIndex] = vendorInfo;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// This Method for Binding Edit Command Event to display the vendor price viewmodal window.
        /// </summary>
        private void PriceEditClick()
        {
            // Without a selected row there is nothing to edit.
            if (SelectedVendorEntity == null)
            {
                return;
            }

            //Retrieve the vendor information for selected vendor
            vendorPriceViewModel = new VendorPriceViewModel(VendorPriceViewModel.ModuleType.INV, "ZAR");
            vendorPriceViewModel.Number = SelectedVendorEntity.strVendName;
            vendorPriceViewModel.Description = SelectedVendorEntity.strVendDesc;
            vendorPriceViewModel.VendItemCode = SelectedVendorEntity.strItemCode;
            vendorPriceViewModel.VendItemDesc = SelectedVendorEntity.strItemDesc;
            vendorPriceViewModel.WarrantyDays = SelectedVendorEntity.intWarrantyDays;
            vendorPriceViewModel.VendorPrice = SelectedVendorEntity.decPrice;
            vendorPriceViewModel.LocalPrice = SelectedVendorEntity.decLocalPrice;
            vendorPriceViewModel.Discount = SelectedVendorEntity.decDiscPerc;
            vendorPriceViewModel.IsPreferredChecked = SelectedVendorEntity.Preferred;
            vendorPriceViewModel.EstLandedCost = SelectedVendorEntity.decEditionalLandedCost;
            vendorPriceViewModel.ID = SelectedVendorEntity.lngID;
            vendorPriceViewModel.LandedCostFactor = SelectedVendorEntity.LandedCostFactor;


            if (((EventOpenVendorPrice != null) && (EventOpenVendorPrice(vendorPriceViewModel) == false)))
            {
                return;
            }

            bool blnVendorFound = false;
            int intSelectedIndex = 0;
            try
            {
                // Rows are matched by vendor number after the dialog, so changing the number in
                // the dialog adds a new row and the original row remains.
                for (int i = 0; i < InvVendorEntities.Count; i++)
                {
                    if (vendorPriceViewModel.Number == InvVendorEntities[i].strVendName)
                    {
                        blnVendorFound = true;
                        intSelectedIndex = i;
                    }

                    if (vendorPriceViewModel.IsPreferredChecked)
                    {
                        InvVendorEntities[i].Preferred = false;
                    }
                }

                InvVendorPickerEntity vendorInfo = new InvVendorPickerEntity();
                vendorInfo.strVendName = vendorPriceViewModel.Number;
                vendorInfo.strVendDesc = vendorPriceViewModel.Description;
                vendorInfo.strItemCode = vendorPriceViewModel.VendItemCode;
                vendorInfo.strItemDesc = vendorPriceViewModel.VendItemDesc;
                vendorInfo.intWarrantyDays = vendorPriceViewModel.WarrantyDays;
                vendorInfo.decPrice = vendorPriceViewModel.VendorPrice;
                vendorInfo.decLocalPrice = vendorPriceViewModel.LocalPrice;
                vendorInfo.decDiscPerc = vendorPriceViewModel.Discount;
                // The list is never empty after a row was selected, so this branch only matters if
                // the collection was emptied meanwhile.
                if (InvVendorEntities.Count == 0 && vendorPriceViewModel.IsPreferredChecked == false)
                {
                    vendorInfo.Preferred = true;
                }
                else
                {
                    vendorInfo.Preferred = vendorPriceViewModel.IsPreferredChecked;
                }

                vendorInfo.lngID = vendorPriceViewModel.ID;
                vendorInfo.LandedCostFactor = vendorPriceViewModel.LandedCostFactor;
                vendorInfo.decEditionalLandedCost = vendorPriceViewModel.EstLandedCost;

                if (blnVendorFound == false)
                {
                    InvVendorEntities.Add(vendorInfo);
                }
                else
                {
                    InvVendorEntities[intSelectedIndex] = vendorInfo;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// This Method for Binding Delete Command Event to delete the selected vendor item from the datagrid view
        /// </summary>
        private async void PriceDeleteClick()
        {
            try
            {
                if (SelectedVendorEntity == null)
                {
                    return;
                }

                // The row is deleted in the database; the grid reloads in VPN mode, otherwise
                // the row is removed from the list.
                InvVendorPickerEntity deletedVendor = SelectedVendorEntity;
                await _invVendorPickerDB.DeleteInvVendorItem(deletedVendor.lngID);
                if (NorreLio.Palladium.Common.Settings.mSysVariables.PL_VPNModeOn)
                    LoadTheForm();
                else
                    InvVendorEntities.Remove(deletedVendor);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// This Method for Binding OK Command Event to save the vendors and pick the selected or preferred vendor.
        /// </summary>
        private void OkButtonClick()
        {
            // With nothing selected and no preferred vendor, OK silently does nothing and no error
            // is shown.
            if (SelectedVendorEntity == null)
            {
                if (InvVendorEntities == null || InvVendorEntities.Where(x => x.Preferred == true).Count() <= 0)
                {
                    return;
                }
            }

            try
            {
                bool blnPreferredVendorCount = false;
                if (InvVendorEntities.Where(x => x.Preferred == true).Count() > 0)
                {
                    blnPreferredVendorCount = true;
                }

                // Reached only with a selected row but no preferred vendor; the error dialog is
                // shown and the window stays open.
                if (!blnPreferredVendorCount)
                {
                    throw new NorreLio.Palladium.Common.Settings.InvalidUserOperationException("A preferred " + Palladium.Common.Shared.SystemVariables.PL_NameVendors + " hasn't been selected"); // no preferred vendor
                }

                // SaveInventoryVendors is async void, so the save is not awaited and the window
                // may close before it finishes; save errors show in their own dialog.
                SaveInventoryVendors();

                if (invVendNumberPicked == string.Empty)
                {
                    if (InvVendorEntities.Count > 0)
                    {
                        if (SelectedVendorEntity == null)
                        {
                            // With no row selected, the preferred vendor is used as the picked
                            // vendor.
                            SelectedVendorEntity = InvVendorEntities.Where(x => x.Preferred == true).FirstOrDefault();
                        }
                        invVendNumberPicked = SelectedVendorEntity.strVendName;
                    }
                }

                if (InvVendorEntities.Count > 0)
                {
                    if (SelectedVendorEntity == null)
                    {
                        SelectedVendorEntity = InvVendorEntities.Where(x => x.Preferred == true).FirstOrDefault(); 
                    }
                    // Price and discount come from the selected row, which need not be the
                    // preferred one.
                    invVendPrice = SelectedVendorEntity.decPrice;
                    invVendDesc = SelectedVendorEntity.decDiscPerc;

                }

                CloseForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// This Method for Binding Row DoubleClick Command Event to Okay Button Click event.
        /// </summary>
        private void RowDoubleClick()
        {
            try
            {
                //Make the selected vendor as the preferred vendor
                foreach (InvVendorPickerEntity vendorInfo in InvVendorEntities)
                {
                    vendorInfo.Preferred = false;
                }
                // Throws if nothing is selected; the catch below shows the exception as an error
                // dialog.
                SelectedVendorEntity.Preferred = true;

                // The double-clicked row is now the only preferred vendor, so OK passes its checks
                // and picks it.
                OkButtonClick();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// This Method for Binding OnCheck Click Command Event to select the vendor as preferred vendor.
        /// </summary>
        private void OnCheckClick()
        {
            try
            {
                //Make the selected vendor as the preferred vendor
                foreach (InvVendorPickerEntity vendorInfo in InvVendorEntities)
                {
                    vendorInfo.Preferred = false;
                }
                // Clears every other flag first so exactly one row stays preferred; with no
                // selection this throws and the error dialog is shown.
                SelectedVendorEntity.Preferred = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// This Method for Binding Cancel Command Event to close the currnet vendor picker window
        /// </summary>
        private void CloseForm()
        {
            if (eventCloseForm != null)
                eventCloseForm();
        }

        /// <summary>
        /// This Method for Saving the assigned vendors to the list.
        /// </summary>
        public async void SaveInventoryVendors()
        {
            try
            {
                await _invVendorPickerDB.SaveInvVendorItem(_strPartNumber, InvVendorEntities);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion
    }
}
