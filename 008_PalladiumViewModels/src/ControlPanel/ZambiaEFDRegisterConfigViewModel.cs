/*
 * Backs a settings screen for an EFD register device. It edits one register configuration's POS
 * identity, IP address and port, along with the customer VAT settings. It also lists register
 * configurations, tax codes that carry order-number rules, and user mappings. The constructor
 * wires the commands and starts LoadTheForm, which reads stored records through
 * ZambiaEFDRegisterConfigDB, decrypts stored IP addresses and fills the lists. Add and edit
 * actions raise events that carry a prepared child view model and then reload the affected list,
 * while delete actions write through the repository and reload. POS field setters rerun
 * DoValidation, so IsValidSave follows every edit.
 */
using System;
using System.Collections.ObjectModel;
using System.Linq;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using Palladium.DataAccess.Repository.CommonAccess;
using Palladium.Entities.CommonEntity;
using Palladium.Entities;
using Palladium.BusinessService.HelperService;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup;
using System.Windows;


namespace Palladium.ViewModels.ControlPanel
{
    public class ZambiaEFDRegisterConfigViewModel : BaseViewModel
    {
        /// <summary>
        /// Result of the last DoValidation run, exposed through IsValidSave.
        /// </summary>
        private bool _isValidSave;

        /// <summary>
        /// Repository used for every load, save and delete in this view model.
        /// </summary>
        private ZambiaEFDRegisterConfigDB _efdRegisterConfigDB;
        /// <summary>
        /// Backing field for both EFDRegisterConfig and SelectedEFDRegisterConfigEntity, so a value
        /// set through either becomes the record that the POS properties, DoValidation and
        /// GetStatus work on.
        /// </summary>
        private ZambiaEFDRegisterConfigEntity _efdRegisterConfig;
        private TaxCodeEntity _selectedTaxCodeEntity;
        ObservableCollection<TaxCodeEntity> _taxCodeEntities;
        private ObservableCollection<ZambiaEFDRegisterConfigEntity> _efdRegisterConfigEntities;
        private TaxesDB _taxesDb;
        private bool _isRequiresCustomerVAT;
        private int _customerVATLength;
        /// <summary>
        /// Replacing this raises a notice only for EFDRegisterConfig, not for the POS properties
        /// that read from it, and does not rerun DoValidation.
        /// </summary>
        public ZambiaEFDRegisterConfigEntity EFDRegisterConfig
        {
            get => _efdRegisterConfig;
            set
            {
                _efdRegisterConfig = value;
                RaisePropertyChanged(() => EFDRegisterConfig);
            }
        }
        /// <summary>
        /// Each POS field setter below writes straight into EFDRegisterConfig, so that entity must
        /// not be null, and then calls DoValidation so IsValidSave tracks every edit.
        /// </summary>
        public string POSSerialNumber
        {
            get { return EFDRegisterConfig.PosSerialNumber; }
            set { EFDRegisterConfig.PosSerialNumber = value; RaisePropertyChanged(() => POSSerialNumber);
                DoValidation();
            }
        }
        public string POSVendor
        {
            get { return EFDRegisterConfig.PosVendor; }
            set { EFDRegisterConfig.PosVendor = value; RaisePropertyChanged(() => POSVendor);
                DoValidation();
            }
        }
        public string POSModel
        {
            get { return EFDRegisterConfig.PosModel; }
            set { EFDRegisterConfig.PosModel = value; RaisePropertyChanged(() => POSModel);
                DoValidation();
            }
        }
        public string POSSoftVersion
        {
            get { return EFDRegisterConfig.PosSoftVersion; }
            set { EFDRegisterConfig.PosSoftVersion = value; RaisePropertyChanged(() => POSSoftVersion);
                DoValidation();
            }
        }
        /// <summary>
        /// Holds the decrypted address, because LoadTheForm decrypts the stored value before the
        /// view reads it, and GetStatus passes it as is to the device.
        /// </summary>
        public string IPAddress
        {
            get { return EFDRegisterConfig.IPAddress; }
            set { EFDRegisterConfig.IPAddress = value; RaisePropertyChanged(() => IPAddress);
                DoValidation();
            }
        }
        /// <summary>
        /// DoValidation treats a value of 0 as not set.
        /// </summary>
        public int PORT
        {
            get { return EFDRegisterConfig.Port; }
            set { EFDRegisterConfig.Port = value; RaisePropertyChanged(() => PORT);
                DoValidation();
            }
        }

        /// <summary>
        /// Set by DoValidation after each change to a POS field.
        /// </summary>
        public bool IsValidSave
        {
            get
            {
                return _isValidSave;
            }
            set
            {
                _isValidSave = value;
                RaisePropertyChanged(() => IsValidSave);
            }
        }

        /// <summary>
        /// Tax code chosen in the list; the order-number edit and delete commands do nothing when
        /// it is null.
        /// </summary>
        public TaxCodeEntity SelectedTaxCodeEntity
        {
            get => _selectedTaxCodeEntity;
            set
            {
                _selectedTaxCodeEntity = value;
                RaisePropertyChanged(() => SelectedTaxCodeEntity);
            }
        }

        /// <summary>
        /// Holds only tax codes with a non-empty ReferenceLabel, as filtered by GetAllTaxCodes.
        /// </summary>
        public ObservableCollection<TaxCodeEntity> TaxCodeEntities
        {
            get => _taxCodeEntities;
            set
            {
                _taxCodeEntities = value;
                RaisePropertyChanged(() => TaxCodeEntities);
            }
        }

        /// <summary>
        /// Shares its backing field with EFDRegisterConfig, so choosing a row makes it the record
        /// the POS properties read, though only this property's change notice is raised.
        /// </summary>
        public ZambiaEFDRegisterConfigEntity SelectedEFDRegisterConfigEntity
        {
            get => _efdRegisterConfig;
            set
            {
                _efdRegisterConfig = value;
                RaisePropertyChanged(() => SelectedEFDRegisterConfigEntity);
            }
        }
        /// <summary>
        /// Replaced as a whole by GetAllEFDRegisterConfig, with each IP address already decrypted.
        /// </summary>
        public ObservableCollection<ZambiaEFDRegisterConfigEntity> EFDRegisterConfigEntities
        {
            get => _efdRegisterConfigEntities;
            set
            {
                _efdRegisterConfigEntities = value;
                RaisePropertyChanged(() => EFDRegisterConfigEntities);
            }
        }

        private EFDRegisterSettingsEntity _eFDRegisterSettingsEntity;

        /// <summary>
        /// Holds the customer VAT settings that SaveEFDDetails writes. The constructor and
        /// LoadTheForm both give it a non-null entity, which IsRequiresCustomerVAT and
        /// CustomerVATLength depend on.
        /// </summary>
        public EFDRegisterSettingsEntity EFDRegisterSettings
        {
            get { return _eFDRegisterSettingsEntity; }
            set { _eFDRegisterSettingsEntity = value; RaisePropertyChanged(()=>EFDRegisterSettings); }
        }

        /// <summary>
        /// Reads and writes straight through to EFDRegisterSettings, so the value is stored only
        /// when SaveEFDDetails sends that entity.
        /// </summary>
        public bool IsRequiresCustomerVAT
        {
            get
            {
                return EFDRegisterSettings.IsZambiaCustomerVATRequired;
            }
            set
            {
               EFDRegisterSettings.IsZambiaCustomerVATRequired = value;
                RaisePropertyChanged(() => IsRequiresCustomerVAT);
            }
            
        }
        /// <summary>
        /// Same pass-through as IsRequiresCustomerVAT; no range check is applied to the length
        /// here.
        /// </summary>
        public int CustomerVATLength
        {
            get
            {
                return EFDRegisterSettings.ZambiaCustomerVATLength;
            }
            set
            {
                EFDRegisterSettings.ZambiaCustomerVATLength = value;
                RaisePropertyChanged(() => CustomerVATLength);
            }
           
        }

        /// <summary>
        /// The bool argument selects save and close (true) or close only (false) in SaveClick.
        /// </summary>
        public RelayCommand<bool> SaveCommand { get; set; }
        public RelayCommand GetStatusCommand { get; set; }
        /// <summary>
        /// The bool argument means edit the selected row when true, or open a blank form when
        /// false; the same holds for the other bool commands below.
        /// </summary>
        public RelayCommand<bool> NewTransactionOrderNumberCommand { get; set; }
        public RelayCommand DeleteTransactionOrderNumberCommand { get; set; }
        public RelayCommand<bool> NewESDSetupCommand { get; set; }
        public RelayCommand DeleteESDSetupCommand { get; set; }
        /// <summary>
        /// Called by CloseForm when a handler is attached.
        /// </summary>
        public dlgtCloseForm EventCloseForm;

        private  ObservableCollection<ESDUserMappingEntity> _ESDUserMappingEntities;

        /// <summary>
        /// DeleteESDSetupClick also reads this collection to block deleting a setting that a
        /// mapping still points to.
        /// </summary>
        public ObservableCollection<ESDUserMappingEntity> ESDUserMappingEntities
        {
            get { return _ESDUserMappingEntities; }
            set { _ESDUserMappingEntities = value; RaisePropertyChanged(()=>ESDUserMappingEntities); }
        }

        private ESDUserMappingEntity _selectedESDUserMappingEntity;

        public ESDUserMappingEntity SelectedESDUserMappingEntity
        {
            get { return _selectedESDUserMappingEntity; }
            set { _selectedESDUserMappingEntity = value; RaisePropertyChanged(()=>ESDUserMappingEntities); }
        }

        public RelayCommand<bool> NewUserMappingCommand { get; set; }
        public RelayCommand DeleteUserMappingCommand { get; set; }


        /// <summary>
        /// Raised with a prepared child view model; the caller reloads the affected lists once the
        /// handler returns.
        /// </summary>
        public delegate void DlgtOpenTransactionOrderNumberForm(TransactionOrderNumberViewModel transactionOrderNumberViewModel);
        public event DlgtOpenTransactionOrderNumberForm EventOpenTransactionOrderNumberForm;

        public delegate void DlgtOpenNewESDSetupForm(NewESDSetupViewModel newESDSetupViewModel);
        public event DlgtOpenNewESDSetupForm EventOpenNewESDSetupForm;

        public delegate void DlgtOpenNewUserMappingForm(UserMappingViewModel userMappingViewModel);
        public event DlgtOpenNewUserMappingForm EventOpenNewUserMappingForm;

        /// <summary>
        /// LoadTheForm is async void, so the constructor returns without waiting for stored data.
        /// The entities assigned before the call keep the bound properties non-null until loading
        /// finishes.
        /// </summary>
        public ZambiaEFDRegisterConfigViewModel()
        {
            SaveCommand = new RelayCommand<bool>(SaveClick);
            GetStatusCommand = new RelayCommand(GetStatus);
            NewTransactionOrderNumberCommand = new RelayCommand<bool>(NewTransactionOrderNumberClick);
            DeleteTransactionOrderNumberCommand = new RelayCommand(DeleteTransactionOrderNumberClick);
            NewESDSetupCommand = new RelayCommand<bool>(NewESDSetupClick);
            DeleteESDSetupCommand = new RelayCommand(DeleteESDSetupClick);
            NewUserMappingCommand = new RelayCommand<bool>(NewUserMappingClick);
            DeleteUserMappingCommand = new RelayCommand(DeleteUserMappingClick);
            EFDRegisterConfig = new ZambiaEFDRegisterConfigEntity();
            _efdRegisterConfigDB = new ZambiaEFDRegisterConfigDB();
            EFDRegisterSettings=new EFDRegisterSettingsEntity();
            _taxesDb = new TaxesDB();
            TaxCodeEntities = new ObservableCollection<TaxCodeEntity>();
            LoadTheForm();
            // Evaluates whichever EFDRegisterConfig is present when LoadTheForm first yields,
            // which can still be the empty entity.
            DoValidation();
        }

        /// <summary>
        /// Any repository result that comes back null is replaced with a fresh entity, so the
        /// pass-through properties have an object to read; exceptions are shown through
        /// ErrorDialog.
        /// </summary>
        async void LoadTheForm()
        {
            try
            {
                var zambiaEfdRegister = await _efdRegisterConfigDB.GetEFDRegisterConfig();
                EFDRegisterConfig = zambiaEfdRegister ?? new ZambiaEFDRegisterConfigEntity();
                // The IP address is stored encrypted and is decrypted here with the ownership key,
                // before validation or GetStatus use it.
                EFDRegisterConfig.IPAddress = Common.Helpers.EncryptionHelper.DecryptString(EFDRegisterConfig.IPAddress, SystemVariables.PL_EncryptKeyOwnership);

                var settings = await _efdRegisterConfigDB.GetEFDRegisterSettings();
                EFDRegisterSettings = settings ?? new EFDRegisterSettingsEntity();
                // These loaders are async void and are not awaited, so each one starts without
                // waiting on the others and reports its own errors.
                GetAllTaxCodes();

                GetAllEFDRegisterConfig();
                GetUserListForESD();
                GetAllESDUserMappingList();

            }
            catch (Exception ex)
            {

                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Requires all five text fields to be non-empty and Port to be non-zero. For example, a
        /// complete record with Port 0 gives false, while a negative port passes this check.
        /// </summary>
        void DoValidation()
        {
            if (string.IsNullOrEmpty(EFDRegisterConfig.PosModel) || string.IsNullOrEmpty(EFDRegisterConfig.PosSerialNumber)
                || string.IsNullOrEmpty(EFDRegisterConfig.PosSoftVersion) || string.IsNullOrEmpty(EFDRegisterConfig.PosVendor)
                || string.IsNullOrEmpty(EFDRegisterConfig.IPAddress) || EFDRegisterConfig.Port == 0)
            {
                IsValidSave = false;
                return;
            }
            IsValidSave = true;
        }
        /// <summary>
        /// Passing false closes the form without saving.
        /// </summary>
        void SaveClick(bool isOK)
        {
            try
            {
                if (isOK)
                {
                    // SaveEFDDetails is async void, so CloseForm runs once that method reaches its
                    // first await. Any save error is shown by its own handler rather than by this
                    // catch.
                    SaveEFDDetails();
                    CloseForm();
                }
                else
                {
                    CloseForm();
                }
            }
            catch (Exception ex)
            {

                ErrorDialog.ShowDialog(ex);
            }
        }
        void CloseForm()
        {
            if (EventCloseForm != null)
            {
                EventCloseForm();
            }
        }
        /// <summary>
        /// Sends only EFDRegisterSettings to the repository; the POS fields edited on this view
        /// model are not part of this call.
        /// </summary>
        private async void SaveEFDDetails()
        {
            try
            {
              await _efdRegisterConfigDB.AddUpdateEFDRegisterConfig(EFDRegisterSettings);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Sends a status request to the device at the configured IP and port and reports the
        /// outcome in a message box.
        /// </summary>
        void GetStatus()
        {
            try
            {
                ZambiaEFDRegister testZambiaEFDRegister = new ZambiaEFDRegister("");
                #region InstanceZambiaEFDGetStatusRequest
                GetStatusRequestEntity zambiaEfdGetStatusRequest = new GetStatusRequestEntity();
                zambiaEfdGetStatusRequest.PosModel = EFDRegisterConfig.PosModel;
                zambiaEfdGetStatusRequest.PosSerialNumber = EFDRegisterConfig.PosSerialNumber;
                zambiaEfdGetStatusRequest.PosSoftVersion = EFDRegisterConfig.PosSoftVersion;
                zambiaEfdGetStatusRequest.PosVendor = EFDRegisterConfig.PosVendor;

                #endregion
                // The four POS identity fields go into the request object, while port and IP
                // address are passed separately.
                var getStatus = testZambiaEFDRegister.GetStatus(zambiaEfdGetStatusRequest,EFDRegisterConfig.Port,EFDRegisterConfig.IPAddress);
                // A non-empty ErrorCode or Description counts as failure. The message shows only
                // Description, so an error that carries just a code displays an empty detail.
                if (!string.IsNullOrEmpty(getStatus.ErrorCode) || !string.IsNullOrEmpty(getStatus.Description))
                {                   
                    MessageBox.Show("ESD device - "+getStatus.Description, "EFD Device Setup", MessageBoxButton.OK, MessageBoxImage.Error);
                }
                else
                {
                    MessageBox.Show("Connection established successfully.", "EFD Device Setup", MessageBoxButton.OK, MessageBoxImage.Information);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            
        }

        /// <summary>
        /// Does nothing unless a handler is attached to EventOpenTransactionOrderNumberForm. In
        /// edit mode, a null selection also returns early without opening a form.
        /// </summary>
        private void NewTransactionOrderNumberClick(bool isEdit)
        {
            try
            {
                if (EventOpenTransactionOrderNumberForm != null)
                {
                    var transactionOrderNumberVM = new TransactionOrderNumberViewModel();

                    if (isEdit)
                    {
                        if (SelectedTaxCodeEntity == null) return;

                        transactionOrderNumberVM.TaxCodeEntity = SelectedTaxCodeEntity;
                        transactionOrderNumberVM.SelectedTaxCodeEntity = SelectedTaxCodeEntity;
                        transactionOrderNumberVM.IsEdit = true;
                        transactionOrderNumberVM.LoadTheEditForm();

                    }
                    EventOpenTransactionOrderNumberForm(transactionOrderNumberVM);
                // Reloads the filtered tax code list after the handler returns, so changes made
                // through the child form are shown.
                GetAllTaxCodes();
                } 
                
            }
            catch (Exception ex)
            {

                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Clears the order-number rule on the selected tax code rather than deleting the tax code
        /// itself.
        /// </summary>
        private async void DeleteTransactionOrderNumberClick()
        {
            try
            {
                if (SelectedTaxCodeEntity == null) return;

                SelectedTaxCodeEntity.IsRequiresOrderNumber = false;
                // Emptying ReferenceLabel is what drops this tax code from TaxCodeEntities on the
                // reload below, since GetAllTaxCodes keeps only labelled codes.
                SelectedTaxCodeEntity.ReferenceLabel = string.Empty;
                SelectedTaxCodeEntity.IsValidateCharacters = false;
                // Resets the character rule to Any and both length bounds to 0, together with
                // their on/off switches.
                SelectedTaxCodeEntity.ValidationCharacterType = (int)global::Palladium.Common.Enums.ValidationCharacterType.Any;
                SelectedTaxCodeEntity.IsSetLength = false;
                SelectedTaxCodeEntity.MaxLength = 0;
                SelectedTaxCodeEntity.MinLength = 0;

                await _efdRegisterConfigDB.UpdateTransactionOrderNumberData(SelectedTaxCodeEntity);
                GetAllTaxCodes();

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Loads every tax code and keeps those with a non-empty ReferenceLabel. For example, codes
        /// labelled "A", "" and null give a list with one item.
        /// </summary>
        public async void GetAllTaxCodes()
        {
            try
            {
                var taxCodeList = new ObservableCollection<TaxCodeEntity>(await _efdRegisterConfigDB.GetAllTaxCodes());
                TaxCodeEntities = new ObservableCollection<TaxCodeEntity>(taxCodeList.Where(x => !string.IsNullOrEmpty(x.ReferenceLabel)));
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }


        }

        /// <summary>
        /// Decrypts each entry's IP address in place before exposing the collection, matching the
        /// single record decrypted in LoadTheForm.
        /// </summary>
        public async void GetAllEFDRegisterConfig()
        {
            try
            {
                var taxCodeList = new ObservableCollection<ZambiaEFDRegisterConfigEntity>(await _efdRegisterConfigDB.GetAllEFDRegisterConfig());
                foreach (var setting in taxCodeList)
                {
                    setting.IPAddress = Common.Helpers.EncryptionHelper.DecryptString(setting.IPAddress, SystemVariables.PL_EncryptKeyOwnership);
                }

                EFDRegisterConfigEntities = taxCodeList;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public async void GetUserListForESD()
        {
            try
            {
                var userList=new ObservableCollection<string>(await _efdRegisterConfigDB.GetUserListForESD());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Replaces the mapping collection, which DeleteESDSetupClick reads to find settings still
        /// in use.
        /// </summary>
        public async void GetAllESDUserMappingList()
        {
            try
            {
                var esdUserMappingList = new ObservableCollection<ESDUserMappingEntity>(await _efdRegisterConfigDB.GetAllESDUserMappingList());
                ESDUserMappingEntities = esdUserMappingList;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Has no try block, unlike most handlers here, so exceptions from the child view model or
        /// the handler reach the command.
        /// </summary>
        private void NewESDSetupClick(bool isEdit)
        {
            if (EventOpenNewESDSetupForm != null)
            {
                var newESDSetupVM = new NewESDSetupViewModel();

                if (isEdit)
                {
                    if (SelectedEFDRegisterConfigEntity == null)
                    {
                        MessageBox.Show("ESD Setting Not Selected");
                        return;
                    }
                    newESDSetupVM.EFDRegisterConfig = SelectedEFDRegisterConfigEntity;
                    newESDSetupVM.IsValidSave = true;
                    
                }
                EventOpenNewESDSetupForm(newESDSetupVM);
                // Reloads both the settings list and the user mappings once the handler returns.
                GetAllEFDRegisterConfig();
                GetAllESDUserMappingList();
            }
        }

        /// <summary>
        /// Edit mode needs a selected mapping and loads it into the child view model before the
        /// event is raised; exceptions are rethrown to the caller.
        /// </summary>
        private void NewUserMappingClick(bool isEdit)
        {
            try
            {
             
                var  newUserMappingVM = new UserMappingViewModel();

                    if (isEdit)
                    {
                        if (SelectedESDUserMappingEntity == null)
                        {
                            MessageBox.Show("User Mapping Not Selected");
                            return;
                        }

                        newUserMappingVM.ESDUserMapping = SelectedESDUserMappingEntity;
                        newUserMappingVM.LoadFormForEdit();

                    }
                    EventOpenNewUserMappingForm(newUserMappingVM);
                    GetAllESDUserMappingList();
            }
            catch (Exception)
            {
                
                throw;
            }
        }

        /// <summary>
        /// Deletes the selected mapping by MappingID and reloads the list; a null selection shows a
        /// message instead.
        /// </summary>
        public async void DeleteUserMappingClick()
        {
            try
            {
                if (SelectedESDUserMappingEntity == null)
                {
                    MessageBox.Show("User Mapping Not Selected");
                    return;
                }

                await _efdRegisterConfigDB.DeleteESDUserMapping(SelectedESDUserMappingEntity.MappingID);
                GetAllESDUserMappingList();
            }
            catch (Exception)
            {
                
                throw;
            }
        }

        /// <summary>
        /// Refuses to delete a setting while any user mapping references it.
        /// </summary>
        private async void DeleteESDSetupClick()
        {
            try
            {
                if (SelectedEFDRegisterConfigEntity == null)
                {
                    MessageBox.Show("ESD Setting Not Selected");
                    return;
                }

                {
                    // Compares each mapping's SettingID with the selected setting's ID. For
                    // example, with mappings on settings 2 and 5, deleting setting 5 is blocked
                    // while deleting setting 3 goes ahead.
                    if (ESDUserMappingEntities.Where(s => s.SettingID == SelectedEFDRegisterConfigEntity.ID).Count() > 0)
                    {
                        MessageBox.Show("User Mapping is associated with this Setting, Can not Delete");
                        return;
                    }
                }

                // ID is cast to int for the repository call, and the settings list is reloaded
                // afterwards.
                await _efdRegisterConfigDB.DeleteEFDRegisterConfig((int)SelectedEFDRegisterConfigEntity.ID);
                GetAllEFDRegisterConfig();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Delegate used to close the form
        /// </summary>
        public delegate void dlgtCloseForm();
    }
}
