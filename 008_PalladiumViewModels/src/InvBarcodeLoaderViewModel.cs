/*
 * Assigns a typed barcode to an inventory item. Setting Barcode mirrors it into BarBarcode for
 * display. SaveBarcodeClick with OK checks through CommonAccessDB that the code is not already in
 * use, then creates an InventoryPickerViewModel and raises EventOpenInventoryPicker, and
 * UpdateBarcode writes the barcode to the chosen part through InvItemDB. Cancel instead raises
 * EventInvBarcodeLoader with false. Errors at each step are shown with ErrorDialog and not
 * rethrown.
 */
using GalaSoft.MvvmLight;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using System;
using System.Collections.ObjectModel;

namespace Palladium.ViewModels
{
    public class InvBarcodeLoaderViewModel : BaseViewModel
    {
        #region Veriables

        private CommonAccessDB _commonAccessDB;
        private InvItemDB _invItemDB;
        /// <summary>
        /// SaveBarcodeClick creates this just before raising EventOpenInventoryPicker; it is
        /// public, so code outside this class can reach it, and each passing duplicate check
        /// replaces it.
        /// </summary>
        public InventoryPickerViewModel _inventoryPickerViewModelObj;
        #endregion
        #region Properties

        private string _barcode;
        public string Barcode
        {
            get { return _barcode; }
            set
            {
                _barcode = value;
                this.RaisePropertyChanged(() => this.Barcode);
                // Every assignment, including the clear in UpdateBarcode, refreshes BarBarcode.
                SetBarBarcode();
            }
        }

        /// <summary>
        /// BarBarcode falls back to this fixed digit string whenever Barcode is blank, so the
        /// display always has a value.
        /// </summary>
        private string _barBarcode = "0123456789";
        public string BarBarcode
        {
            get { return _barBarcode; }
            set
            {
                _barBarcode = value;
                this.RaisePropertyChanged(() => this.BarBarcode);
            }
        }
        #endregion
        #region Commands

        // Save barcode button command
        public GalaSoft.MvvmLight.Command.RelayCommand<bool> SaveBarcodeCommand { get; set; }
        #endregion
        #region Delegates

        public delegate void DlgtInvBarcodeLoader(bool isOk);
        public event DlgtInvBarcodeLoader EventInvBarcodeLoader;

        public delegate void DlgtOpenInventoryPicker();
        public event DlgtOpenInventoryPicker EventOpenInventoryPicker;
        #endregion

        #region Init method

        /// <summary>
        /// Initilizes a new instance of the InvBarcodeLoaderViewModel class
        /// </summary>
        public InvBarcodeLoaderViewModel()
        {
            // Initilized commands
            SaveBarcodeCommand = new GalaSoft.MvvmLight.Command.RelayCommand<bool>(SaveBarcodeClick);

            _commonAccessDB = new CommonAccessDB();
            _invItemDB = new InvItemDB();
        }

        /// <summary>
        /// Set bar barcode
        /// </summary>
        public void SetBarBarcode()
        {
            // Null, empty and whitespace-only input all take the else branch: "  " shows the
            // default digits, while "A12" is shown as typed.
            if (!string.IsNullOrEmpty(Barcode) && !string.IsNullOrWhiteSpace(Barcode))
            {
                BarBarcode = Barcode;
            }
            else
            {
                BarBarcode = "0123456789";
            }
        }

        /// <summary>
        /// Save barcode click event
        /// </summary>
        /// <param name="isOK">check the ok flag</param>
        public async void SaveBarcodeClick(bool isOK)
        {
            // If OK button is presseed then Save the Bar code push model is not pressed
            if (isOK)
            {
                // With OK and a blank Barcode the body does nothing, so neither the picker nor any
                // event is raised.
                try
                {
                    //Check If barcode is not null
                    if (!string.IsNullOrEmpty(Barcode) && !string.IsNullOrWhiteSpace(Barcode))
                    {
                        //Get Barcodes
                        ObservableCollection<string> barcodes = new ObservableCollection<string>(await _commonAccessDB.GetBarcodes(Barcode));

                        // If collection is not empty, raise a Exception with message
                        if (barcodes != null && barcodes.Count > 0)
                        {
                            // Any match blocks the assignment, and the message names the first
                            // value returned; the throw is caught below and shown in a dialog. A
                            // null result from GetBarcodes would already fail in the
                            // ObservableCollection constructor and reach the same catch.
                            throw new InvalidUserOperationException(String.Format(ExceptionMessage.BarcodeAlreadyExist, barcodes[0]));
                        }

                        _inventoryPickerViewModelObj = new InventoryPickerViewModel(InventoryTypeFind.AvailableOnly, string.Empty, "", false, "REGULAR", "", false, false, "", false, false);
                        //Open Inventory Pocker form
                        if (EventOpenInventoryPicker != null)
                        {
                            // With no subscriber, the picker is created but never shown.
                            EventOpenInventoryPicker();
                        }
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }
            }
            else
            {
                // If Cancel button press close the barcode loader form with DialogResult = false;
                if (EventInvBarcodeLoader != null)
                {
                    // Cancel skips every check and passes false to the subscriber.
                    EventInvBarcodeLoader(isOK);
                }
            }
        }

        /// <summary>
        /// Update barcode to data base
        /// </summary>
        public async void UpdateBarcode(InventoryPickerViewModel inventoryPickerViewModel)
        {
            try
            {
                // PickedPartNumber names the part that receives Barcode; the third argument is
                // true when the picker's SelectedBarcode is non-empty.
                await _invItemDB.UpdateBarcode(Barcode, inventoryPickerViewModel.PickedPartNumber, !string.IsNullOrEmpty(inventoryPickerViewModel.SelectedBarcode));
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // Runs on success and on failure; clearing Barcode also resets BarBarcode to the
                // default digits through its setter.
                Barcode = string.Empty;
            }
        }
        #endregion

    }
}
