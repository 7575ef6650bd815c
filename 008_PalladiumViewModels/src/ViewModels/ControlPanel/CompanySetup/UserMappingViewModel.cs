/*
 * A view model for a dialog that maps a user name to a device serial number and saves the pair as
 * an ESDUserMappingEntity. LoadForm starts three repository loads: existing mappings, candidate
 * user names and device serials. The last two filter their results against AllESDUserMappingList,
 * which the first one fills. These loaders are async void and are not awaited, so LoadForm goes on
 * before their results arrive. DoValidation enables the user combo once a serial is chosen, and OK
 * once both are chosen. LoadFormForEdit works from whatever ESDUserMapping holds, so a record to
 * edit is assigned to it first.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.CommonAccess;
using Palladium.Entities.CommonEntity;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;

namespace Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup
{
    public class UserMappingViewModel : BaseViewModel
    {
        ObservableCollection<string> _userNames;
        string _selectedUserName;
        ZambiaEFDRegisterConfigDB _efdRegisterConfigDB;
        ObservableCollection<string> _deviceSerialNumbers;
        ESDUserMappingEntity _esdUserMapping;
        public delegate void dlgtCloseForm();
        public dlgtCloseForm EventCloseForm;
        bool _isOkEnable;
        bool _isUserNameComboEnable;
        /// <summary>
        /// The serial combo starts enabled and the user combo starts disabled. A serial has to be
        /// chosen before a user can be.
        /// </summary>
        bool _isSerialComboEnable = true;
        string _selectedDeviceSerialNumber;

        public UserMappingViewModel()
        {
            _efdRegisterConfigDB = new ZambiaEFDRegisterConfigDB();
            SaveCommand = new RelayCommand(Save);
            LoadForm();
        }

        /// <summary>
        /// A plain auto-property that raises no notification. It serves as the filter source for
        /// the user and serial lists.
        /// </summary>
        public ObservableCollection<ESDUserMappingEntity> AllESDUserMappingList { get; set; }

        public ObservableCollection<string> DeviceSerialNumbers
        {
            get
            {
                return _deviceSerialNumbers;
            }
            set
            {
                _deviceSerialNumbers = value;
                RaisePropertyChanged(() => DeviceSerialNumbers);
            }
        }

        public string SelectedDeviceSerialNumber
        {
            get
            {
                return _selectedDeviceSerialNumber;
            }
            set
            {
                _selectedDeviceSerialNumber = value;
                RaisePropertyChanged(() => SelectedDeviceSerialNumber);
                // Each selection reruns DoValidation, which toggles the user combo and the OK
                // button.
                DoValidation();
            }
        }

        public ObservableCollection<string> UserNames
        {
            get
            {
                return _userNames;
            }
            set
            {
                _userNames = value;
                RaisePropertyChanged(() => UserNames);
            }
        }

        public string SelectedUserName
        {
            get
            {
                return _selectedUserName;
            }
            set
            {
                _selectedUserName = value;
                RaisePropertyChanged(() => SelectedUserName);
                DoValidation();
            }
        }

        public ESDUserMappingEntity ESDUserMapping
        {
            get
            {
                return _esdUserMapping;
            }
            set
            {
                _esdUserMapping = value;
                RaisePropertyChanged(() => ESDUserMapping);
            }
        }

        public bool IsOkEnable
        {
            get
            {
                return _isOkEnable;
            }
            set
            {
                _isOkEnable = value;
                RaisePropertyChanged(() => IsOkEnable);
            }
        }

        public bool IsUserNameComboEnable
        {
            get
            {
                return _isUserNameComboEnable;
            }
            set
            {
                _isUserNameComboEnable = value;
                RaisePropertyChanged(() => IsUserNameComboEnable);
            }
        }

        public bool IsSerialComboEnable
        {
            get
            {
                return _isSerialComboEnable;
            }
            set
            {
                _isSerialComboEnable = value;
                RaisePropertyChanged(() => IsSerialComboEnable);
            }
        }

        public RelayCommand SaveCommand { get; set; }

        #region Methods
        /// <summary>
        /// Method to load the form
        /// </summary>
        public void LoadForm()
        {
            try
            {
                GetAllESDUserMappingList();
                GetUserNameList();
                GetDeviceSerialNumbers();
                // When called from the constructor nothing has been assigned yet, so an empty
                // entity is created. The else branch applies only when ESDUserMapping was set
                // before LoadForm is called again.
                if (ESDUserMapping == null)
                {
                    ESDUserMapping = new ESDUserMappingEntity();
                }
                else
                {
                    SelectedUserName = ESDUserMapping.UserName;
                    SelectedDeviceSerialNumber = ESDUserMapping.POSSerialNumber;
                }
                DoValidation();
            }
            catch (Exception)
            {

                throw;
            }

        }

        /// <summary>
        /// Method to load the form for edit record
        /// </summary>
        public void LoadFormForEdit()
        {
            if (ESDUserMapping != null)
            {
                SelectedUserName = ESDUserMapping.UserName;
                SelectedDeviceSerialNumber = ESDUserMapping.POSSerialNumber;
                // The edited record's user already has a mapping, so GetUserNameList filtered it
                // out. It is added back so the combo can show the selection, and the Contains
                // check avoids a duplicate.
                if (!UserNames.Contains(SelectedUserName))
                {
                    UserNames.Add(SelectedUserName);
                }

                // The serial may have been dropped by the mapping-count filter, so it is added
                // back for the same reason.
                if (!DeviceSerialNumbers.Contains(_selectedDeviceSerialNumber))
                {
                    DeviceSerialNumbers.Add(SelectedDeviceSerialNumber);
                }
                // While editing, the serial stays fixed and only the user name can change. OK is
                // enabled directly because both values come from the record.
                IsSerialComboEnable = false;
                IsUserNameComboEnable = true;
                IsOkEnable = true;
            }
        }

        /// <summary>
        /// Method to fetch all ESD user mapping list
        /// </summary>
        private async void GetAllESDUserMappingList()
        {
            try
            {
                IEnumerable<ESDUserMappingEntity> Result = await _efdRegisterConfigDB.GetAllESDUserMappingList();
                AllESDUserMappingList = new ObservableCollection<ESDUserMappingEntity>(Result);
            }
            catch (Exception)
            {

                throw;
            }

        }

        /// <summary>
        /// Method to populate user names 
        /// </summary>
        public async void GetUserNameList()
        {
            var Result = new ObservableCollection<string>(await _efdRegisterConfigDB.GetUserListForESD());
            UserNames = new ObservableCollection<string>();

            foreach (var user in Result)
            {
                // Keeps only users with no existing mapping. For example, with users A, B and C
                // where A is mapped, the list holds B and C.
                if (AllESDUserMappingList.Where(s => s.UserName == user).Count() <= 0)
                {
                    UserNames.Add(user);
                }
            }
        }

        /// <summary>
        /// Method to populate serial numbers
        /// </summary>
        public async void GetDeviceSerialNumbers()
        {
            var Result = new ObservableCollection<ZambiaEFDRegisterConfigEntity>(await _efdRegisterConfigDB.GetAllEFDRegisterConfig());
            DeviceSerialNumbers = new ObservableCollection<string>();

            foreach (var user in Result)
            {
                // A serial is kept while it appears in at most two existing mappings. A serial
                // with two mappings stays, and one with three is left out.
                if (AllESDUserMappingList.Where(s => s.POSSerialNumber == user.PosSerialNumber).Count() <= 2)
                {
                    DeviceSerialNumbers.Add(user.PosSerialNumber);
                }
            }
        }

        /// <summary>
        /// Method to do validation
        /// </summary>
        public void DoValidation()
        {
            // Without a serial, both the user combo and OK are disabled and the method returns
            // early.
            if (SelectedDeviceSerialNumber == null)
            {
                IsUserNameComboEnable = false;
                IsOkEnable = false;
                return;
            }
            IsUserNameComboEnable = true;
            // OK is only switched on here. If a serial is chosen but no user, IsOkEnable keeps
            // whatever value it had before.
            if (SelectedUserName != null)
            {
                IsOkEnable = true;
            }
        }

        #endregion Methods

        #region save
        /// <summary>
        /// Method to handle Save
        /// </summary>
        private void Save()
        {
            try
            {
                // SaveESDUserMapping is async void, so CloseForm runs without waiting for the save
                // to finish.
                SaveESDUserMapping();
                CloseForm();
            }
            catch (Exception)
            {

                throw;
            }

        }

        /// <summary>
        /// Method to save ESD user mapping 
        /// </summary>
        public async void SaveESDUserMapping()
        {
            try
            {
                // The current selections are copied into the entity just before it is sent, so the
                // combos are its source of truth.
                ESDUserMapping.POSSerialNumber = SelectedDeviceSerialNumber;
                ESDUserMapping.UserName = SelectedUserName;
                await _efdRegisterConfigDB.AddUpdateESDUserMapping(ESDUserMapping);
            }
            catch (Exception)
            {

                throw;
            }
        }

        #endregion save

        #region close

        /// <summary>
        /// Method to close the form
        /// </summary>
        private void CloseForm()
        {
            // EventCloseForm is a plain delegate field that may never have been assigned, so it is
            // checked before the call.
            if (EventCloseForm != null)
            {
                EventCloseForm();
            }
        }

        #endregion close
    }
}
