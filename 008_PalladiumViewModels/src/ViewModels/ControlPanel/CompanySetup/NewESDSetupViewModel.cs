/*
 * Backs a form that records an EFD register device's POS details and network endpoint. The wrapper
 * properties write straight into the one ZambiaEFDRegisterConfigEntity held in EFDRegisterConfig,
 * and each wrapper setter re-runs DoValidation, which sets IsValidSave for the view.
 * GetStatusCommand sends the current POS fields to the device at the configured IP address and
 * port, then reports the outcome in a message box. SaveCommand refuses a serial number that
 * another stored record already uses; otherwise it stores the entity and raises EventCloseForm.
 */
using System;
using Palladium.Entities.CommonEntity;
using Palladium.DataAccess.Repository.CommonAccess;
using System.Collections.ObjectModel;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.BusinessService.HelperService;
using System.Windows;
namespace Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup
{
    public class NewESDSetupViewModel : BaseViewModel
    {
        #region // Define Class Level Private Field

        /// <summary>
        /// Set only by DoValidation, so it stays false until a wrapper setter runs validation;
        /// neither the constructor nor the EFDRegisterConfig setter calls it.
        /// </summary>
        private bool _isValidSave;
        /// <summary>
        /// Repository that Save uses twice: first to read every stored configuration for the
        /// duplicate check, then to write this one.
        /// </summary>
        private ZambiaEFDRegisterConfigDB _efdRegisterConfigDB;
        private ZambiaEFDRegisterConfigEntity _efdRegisterConfig;
        #endregion

        #region //Define Public Delegate

        public delegate void dlgtCloseForm();
        /// <summary>
        /// Raised by CloseForm after a successful save. If nothing is subscribed, the save still
        /// happens but no close is requested.
        /// </summary>
        public dlgtCloseForm EventCloseForm;
        #endregion

        #region // Constructor(s)

        public NewESDSetupViewModel()
        {
            // Created before anything else so that every wrapper getter has an entity to read when
            // the view binds.
            this.EFDRegisterConfig = new ZambiaEFDRegisterConfigEntity();
            this.GetStatusCommand = new RelayCommand(GetStatus);
            _efdRegisterConfigDB = new ZambiaEFDRegisterConfigDB();
            this.SaveCommand = new RelayCommand(Save);
        }
        /// <summary>
        /// The form is savable only when model, serial number, software version, vendor and IP
        /// address are all non-empty and the port is not zero. For example, filling every string
        /// but leaving the port at 0 gives false.
        /// </summary>
        private void DoValidation()
        {
            if (string.IsNullOrEmpty(EFDRegisterConfig.PosModel) ||
            string.IsNullOrEmpty(EFDRegisterConfig.PosSerialNumber) ||
            string.IsNullOrEmpty(EFDRegisterConfig.PosSoftVersion) ||
            string.IsNullOrEmpty(EFDRegisterConfig.PosVendor) ||
            string.IsNullOrEmpty(EFDRegisterConfig.IPAddress) || EFDRegisterConfig.Port == 0)
            {

                this.IsValidSave = false;
            }
            else
            {
                this.IsValidSave = true;

            }

        }
        #endregion

        #region // Public Properties

        /// <summary>
        /// Command to Save new espd setup
        /// </summary>
        public RelayCommand SaveCommand
        { get; set; }

        /// <summary>
        /// Command to Get ESPD Status
        /// </summary>
        public RelayCommand GetStatusCommand
        { get; set; }
        
        /// <summary>
        /// Gets and sets Device Serial Number
        /// </summary>
        public string DeviceSerialNumber
        {
            get
            {
                return this.EFDRegisterConfig.PosSerialNumber;
            }
            set
            {
                this.EFDRegisterConfig.PosSerialNumber = value;
                RaisePropertyChanged(() => this.DeviceSerialNumber);
                // Validation runs after the notification and sees the value just written, so
                // IsValidSave always reflects the latest input.
                DoValidation();
            }
        }

        /// <summary>
        /// Gets and sets Registration entity
        /// </summary>
        public ZambiaEFDRegisterConfigEntity EFDRegisterConfig
        {
            get
            {
                return this._efdRegisterConfig;
            }
            // Replacing the entity notifies only this property. It does not raise notifications
            // for the wrapper properties and does not rerun validation.
            set
            {
                this._efdRegisterConfig = value;
                RaisePropertyChanged(() => this.EFDRegisterConfig);
            }
        }

        /// <summary>
        /// Gets and sets Is Valid Save
        /// </summary>
        public bool IsValidSave
        {
            get
            {
                return this._isValidSave;
            }
            set
            {
                this._isValidSave = value;
                RaisePropertyChanged(() => this.IsValidSave);

            }
        }

        
        /// <summary>
        /// Gets and sets POS Vendor
        /// </summary>
        public string POSVendor
        {
            get
            {
                return this.EFDRegisterConfig.PosVendor;
            }
            set
            {
                this.EFDRegisterConfig.PosVendor = value;
                RaisePropertyChanged(() => this.POSVendor);
                DoValidation();
            }
        }

        /// <summary>
        /// Gets and sets POS Model
        /// </summary>
        public string POSModel
        {
            get
            {
                return this.EFDRegisterConfig.PosModel;
            }
            set
            {
                this.EFDRegisterConfig.PosModel = value;
                RaisePropertyChanged(() => this.POSModel);
                DoValidation();
            }
        }


        /// <summary>
        /// Gets and sets POS Software Version
        /// </summary>
        public string POSSoftVersion
        {
            get
            {
                return this.EFDRegisterConfig.PosSoftVersion;
            }
            set
            {
                this.EFDRegisterConfig.PosSoftVersion = value;
                RaisePropertyChanged(() => this.POSSoftVersion);
                DoValidation();
            }
        }


        /// <summary>
        /// Gets and sets IP Address
        /// </summary>
        public string IPAddress
        {
            get
            {
                return this.EFDRegisterConfig.IPAddress;
            }
            set
            {
                this.EFDRegisterConfig.IPAddress = value;
                RaisePropertyChanged(() => this.IPAddress);
                DoValidation();
            }
        }


        /// <summary>
        /// Gets and sets PORT
        /// </summary>
        public int PORT
        {
            get
            {
                return this.EFDRegisterConfig.Port;
            }
            set
            {
                this.EFDRegisterConfig.Port = value;
                RaisePropertyChanged(() => this.PORT);
                DoValidation();
            }
        }

        /// <summary>
        /// Save Device in Register Configuration
        /// </summary>
        private async void Save()
        {
            try
            {
                // Reads every stored configuration so the serial number can be checked before
                // anything is written.
                ObservableCollection<ZambiaEFDRegisterConfigEntity> REGS = new ObservableCollection<ZambiaEFDRegisterConfigEntity>(await _efdRegisterConfigDB.GetAllEFDRegisterConfig());
                foreach(var item in REGS)
                {
                    // A matching serial number blocks the save only when the IDs differ, so
                    // re-saving a record that already holds this serial passes. For example, a
                    // stored ID 3 with serial X blocks an entity with ID 7 and serial X, but does
                    // not block record 3 itself.
                    if(item.PosSerialNumber == EFDRegisterConfig.PosSerialNumber && item.ID != EFDRegisterConfig.ID )
                    {
                        MessageBox.Show("Device Serial Number Alredy Exist");
                        return;
                    }
                }
               

                // CloseForm follows the awaited store. If the store fails, the catch shows the
                // error dialog instead and the form stays open.
                await _efdRegisterConfigDB.AddUpdateESDRegisterConfig(EFDRegisterConfig);
                CloseForm();
                
            }
            catch (Exception ex)
            {
                // Catches failures from both the lookup and the store; nothing is saved past the
                // point of failure.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Close new form
        /// </summary>
        private void CloseForm()
        {
            // The null check lets the form be used without a close subscriber without throwing.
            if (EventCloseForm != null)
            {
                EventCloseForm();
            }
        }
        #endregion
        private void GetStatus()
        {
            try
            {
                ZambiaEFDRegister efdRegister = new ZambiaEFDRegister("");
                GetStatusRequestEntity regRequest = new GetStatusRequestEntity();
                // The request carries only the four POS fields. The port and IP address go to
                // GetStatus as separate arguments.
                regRequest.PosModel = this.EFDRegisterConfig.PosModel;
                regRequest.PosSerialNumber = this.EFDRegisterConfig.PosSerialNumber;
                regRequest.PosSoftVersion = this.EFDRegisterConfig.PosSoftVersion;
                regRequest.PosVendor = this.EFDRegisterConfig.PosVendor;
                // The call returns its response directly, so the command handler waits for the
                // device before showing any message.
                GetStatusResponseEntity regResponse = efdRegister.GetStatus(regRequest, this.EFDRegisterConfig.Port, this.EFDRegisterConfig.IPAddress);
                // A non-empty error code or a non-empty description counts as failure. The message
                // shows only the description, so an error code with an empty description produces
                // a bare prefix.
                if (!string.IsNullOrEmpty(regResponse.ErrorCode) || !string.IsNullOrEmpty(regResponse.Description))
                {
                    MessageBox.Show("ESD device - " + regResponse.Description, "EFD Device Setup", MessageBoxButton.OK, MessageBoxImage.Error);
                }
                else
                {

                    MessageBox.Show("Connection established successfully.", "EFD Device Setup", MessageBoxButton.OK, MessageBoxImage.Information);

                }
            }
            catch (Exception ex)
            {
                // Exceptions from building or sending the request end up here and are shown in the
                // shared error dialog instead of a status message.
                ErrorDialog.ShowDialog(ex, false);
            }
        }
    }
}
