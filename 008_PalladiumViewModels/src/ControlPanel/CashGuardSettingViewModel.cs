/*
 * Backs a screen that lists cash guard settings, together with an add/edit form for one setting.
 * The constructor loads the list and the machine's COM port names. OpenAddFormCommand fills the
 * shared form fields, either from SelectedSettingEntity for edit or with defaults for add, loads
 * the assignable users, and asks the view to show the form through EventOpenAddEditForm. The save
 * and edit commands run ValidateData, copy the form fields into a fresh entity, write it through
 * CashGuardSettingDB and raise EventCloseForm. Delete removes the selected setting by its ID and
 * reloads the list.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.Entities.ControlPanel;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using Application = System.Windows.Forms.Application;

namespace Palladium.ViewModels.ControlPanel
{
    public class CashGuardSettingViewModel : BaseViewModel
    {
        #region Delegates

        public delegate void dlgtCloseForm();
        public delegate void dlgtOpenAddEditForm(bool isEdit);

        #endregion Delegates

        #region Events Handler
        /// <summary>
        /// These are public delegate fields that the view assigns. Every invoke in this class is
        /// null-conditional, so with no handler attached the calls do nothing.
        /// </summary>
        public dlgtCloseForm EventCloseForm;
        public dlgtOpenAddEditForm EventOpenAddEditForm;
        #endregion
        #region Variables

        /// <summary>
        /// The one repository used for every read and write. It is created in the constructor.
        /// </summary>
        private CashGuardSettingDB _cashGuardSettingDB;
        private ObservableCollection<CashGuardSettingEntity> _cashGuardSettingEntities;
        private ObservableCollection<UserEntity> _userEntities;
        private ObservableCollection<string> _comPortEntities;
        private CashGuardSettingEntity _selectedSettingEntity;
        private int _configtype;
        private String _cOMPort;
        private String _iPAddress;
        private int _portNumber;
        private int _aPIType;
        private UserEntity _selectedUserName;

        #endregion Variables

        #region Properties

        public ObservableCollection<CashGuardSettingEntity> CashGuardSettingEntities
        {
            get { return _cashGuardSettingEntities; }
            set
            {
                // GetCashGuardSettings replaces the whole collection instead of editing it in
                // place, so this change notification is what makes a bound list show the reloaded
                // rows.
                _cashGuardSettingEntities = value;
                RaisePropertyChanged("CashGuardSettingEntities");
            }
        }

        public ObservableCollection<UserEntity> UserEntities
        {
            // Holds the users offered for the setting in the form. getUserListForCashGuard reloads
            // it each time the form opens, and SelectedUserName is picked from it.
            get { return _userEntities; }
            set
            {
                _userEntities = value;
                RaisePropertyChanged("UserEntities");
            }
        }

        public ObservableCollection<String> ComPortEntities
        {
            get { return _comPortEntities; }
            set
            {
                _comPortEntities = value;
                RaisePropertyChanged("ComPortEntities");
            }
        }

        public CashGuardSettingEntity SelectedSettingEntity
        {
            get { return _selectedSettingEntity; }
            set
            {
                _selectedSettingEntity = value;
                RaisePropertyChanged("SelectedSettingEntity");
            }
        }

        public int Configtype
        {
            get { return _configtype; }
            set
            {
                _configtype = value;
                RaisePropertyChanged("Configtype");
                if (Configtype == (int)CashGuardConfigType.COM)
                {
                    COMPort = "";
                    IPAddress = "";
                    PortNumber = 8080;
                }
                if (Configtype == (int)CashGuardConfigType.API)
                {
                    IPAddress = "127.0.0.1";
                    PortNumber = 8080;
                    COMPort = "";
                }
            }
        }

        public String COMPort
        {
            get { return _cOMPort; }
            set
            {
                _cOMPort = value;
                RaisePropertyChanged("COMPort");
            }
        }

        public String IPAddress
        {
            get { return _iPAddress; }
            set
            {
                _iPAddress = value;
                RaisePropertyChanged("IPAddress");
            }
        }

        public int PortNumber
        {
            get { return _portNumber; }
            set
            {
                _portNumber = value;
                RaisePropertyChanged("PortNumber");
            }
        }

        public int APIType
        {
            get { return _aPIType; }
            set
            {
                _aPIType = value;
                RaisePropertyChanged("APIType");
            }
        }

        public UserEntity SelectedUserName
        {
            // ValidateData requires this to be non-null with a non-empty UserName. Save and edit
            // read its UserName only after that check passes.
            get { return _selectedUserName; }
            set
            {
                _selectedUserName = value; 
                RaisePropertyChanged("SelectedUserName");
            }
        }


        #endregion Properties

        #region Commands

        /// <summary>
        /// To Open AddEditCashGuard Window,
        /// Pass false to RelayCommand to open Add Cash Gaurd Window
        /// Pass True to RelayCommand to open Edit Cash Gaurd Window
        /// </summary>
        public RelayCommand<bool> OpenAddFormCommand { get; set; }

        /// <summary>
        /// To Delete Cash Guard Setting
        /// </summary>
        public RelayCommand DeleteCommand { get; set; }

        /// <summary>
        /// To Close Add Edit Cash Gaurd Form
        /// </summary>
        public RelayCommand CloseAddFormCommand { get; set; }

        /// <summary>
        /// To Save Add Cash Gaurd Setting
        /// </summary>
        public RelayCommand SaveAddFormCommand { get; set; }

        /// <summary>
        /// To Save Edit Cash Gaurd Setting
        /// </summary>
        public RelayCommand EditAddFormCommand { get; set; }

        #endregion Commands

        #region C'tor

        /// <summary>
        /// C'tor
        /// </summary>
        public CashGuardSettingViewModel()
        {
            try
            {
                _cashGuardSettingDB = new CashGuardSettingDB();
                SelectedSettingEntity = new CashGuardSettingEntity();
                CashGuardSettingEntities = new ObservableCollection<CashGuardSettingEntity>();
                UserEntities = new ObservableCollection<UserEntity>();
                Configtype = (int)CashGuardConfigType.API;
                OpenAddFormCommand = new RelayCommand<bool>(openAddEdit);
                DeleteCommand = new RelayCommand(delete);
                CloseAddFormCommand = new RelayCommand(close);
                SaveAddFormCommand = new RelayCommand(save);
                EditAddFormCommand = new RelayCommand(edit);
                // This call is async void and is not awaited, so the constructor returns before
                // the list and COM ports arrive. Load errors are shown by that method's own catch.
                GetCashGuardSettings();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        #endregion C'tor

        #region Functions
        /// <summary>
        /// To Edit selected Setting in Edit Form
        /// </summary>
        private async void edit()
        {
            try
            {
                // Builds a new entity instead of changing SelectedSettingEntity. The selected ID
                // identifies the record for UpdateCashGuardSetting, and UpdatedBy is the logged-in
                // user. The form closes only after the update completes. Failed validation leaves
                // it open, and so does a failed update, which shows the error.
                if (ValidateData())
                {
                    CashGuardSettingEntity settingEntities = new CashGuardSettingEntity();
                    settingEntities.ID = SelectedSettingEntity.ID;
                    settingEntities.ConfigType = Configtype;
                    settingEntities.COMPort = COMPort;
                    settingEntities.IPAddress = IPAddress;
                    settingEntities.PortNumber = PortNumber;
                    settingEntities.UserName = SelectedUserName.UserName;
                    settingEntities.UpdatedBy = CommonProperties.PL_oCurrentUser.UserName;
                    await _cashGuardSettingDB.UpdateCashGuardSetting(settingEntities);
                    EventCloseForm?.Invoke();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// To Save Cash Gaurd Setting in Add Form
        /// </summary>
        private async void save()
        {
            try
            {
                // Mirrors edit, except that no ID is set and CreatedBy is filled instead of
                // UpdatedBy before the entity goes to InsertCashGuardSetting.
                if (ValidateData())
                {
                    CashGuardSettingEntity settingEntities = new CashGuardSettingEntity();
                    settingEntities.ConfigType = Configtype;
                    settingEntities.COMPort = COMPort;
                    settingEntities.IPAddress = IPAddress;
                    settingEntities.PortNumber = PortNumber;
                    settingEntities.UserName = SelectedUserName.UserName;
                    settingEntities.CreatedBy = CommonProperties.PL_oCurrentUser.UserName;
                    await _cashGuardSettingDB.InsertCashGuardSetting(settingEntities);
                    EventCloseForm?.Invoke();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// To Close Manage Cash Gaurd Setting Window
        /// </summary>
        private void close()
        {
            try
            {
                EventCloseForm?.Invoke();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// To Get Cash Gaurd Settings
        /// </summary>
        public async void GetCashGuardSettings()
        {
            try
            {
                // Both collections are rebuilt as new instances on every call. COM port names are
                // re-read from the machine each time, including the reload after a delete.
                var cashGuardSettings = await _cashGuardSettingDB.GetCashGuardSettingsList();
                CashGuardSettingEntities = new ObservableCollection<CashGuardSettingEntity>(cashGuardSettings);
                ComPortEntities = new ObservableCollection<string>(CommonFunctions.GetComputerComPortNames());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// To Get User List for Cash Gaurd
        /// </summary>
        /// <param name="id">ID of Selected Cash Gaurd</param>
        private async System.Threading.Tasks.Task getUserListForCashGuard(Int64 id)
        {
            try
            {
                // Returns a Task, unlike the other async methods here, so openAddEdit can await
                // it. Errors are caught here, so on failure UserEntities keeps its previous list
                // and the caller goes on opening the form with that list.
                var cashGuardSettings = await _cashGuardSettingDB.GetUserListForCashGuard(id);
                UserEntities = new ObservableCollection<UserEntity>(cashGuardSettings);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }



        /// <summary>
        /// To Open Add/Edit Cash Gaurd Form
        /// </summary>
        /// <param name="isEdit">true : Edit Form, false : Add Form</param>
        private async void openAddEdit(bool isEdit)
        {
            try
            {
                if (isEdit)
                {
                    // Edit needs a selected setting with a non-zero ID; otherwise nothing happens
                    // and no form opens.
                    if (SelectedSettingEntity != null && SelectedSettingEntity.ID != 0)
                    {
                        // Awaited so UserEntities holds this setting's list when the lookup below
                        // runs.
                        await getUserListForCashGuard(SelectedSettingEntity.ID);
                        // Configtype is copied first because its setter resets COMPort, IPAddress
                        // and PortNumber. The next three lines then overwrite those defaults with
                        // the stored values.
                        Configtype = SelectedSettingEntity.ConfigType;
                        COMPort = SelectedSettingEntity.COMPort;
                        IPAddress = SelectedSettingEntity.IPAddress;
                        PortNumber = SelectedSettingEntity.PortNumber;
                        // The stored user is matched by UserName. If that user is missing from the
                        // reloaded list, SelectedUserName becomes null and ValidateData will ask
                        // for a user on save.
                        SelectedUserName = UserEntities.FirstOrDefault(x => x.UserName == SelectedSettingEntity.UserName);
                        EventOpenAddEditForm?.Invoke(isEdit);
                    }
                }
                else
                {
                    // ID 0 requests the user list for a new setting. Like the edit branch, it is
                    // awaited before FirstOrDefault below.
                    await getUserListForCashGuard(0);
                    // Setting COM already clears COMPort and IPAddress and sets port 8080, and the
                    // following lines assign the same values again. SelectedUserName then defaults
                    // to the first user, or to null when the list is empty.
                    Configtype = (int)CashGuardConfigType.COM;
                    COMPort = string.Empty;
                    IPAddress = string.Empty;
                    PortNumber = 8080;
                    SelectedUserName = UserEntities.FirstOrDefault();
                    EventOpenAddEditForm?.Invoke(isEdit);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// To Delete Cash Gaurd Setting
        /// </summary>
        private async void delete()
        {
            try
            {
                // Deletes without confirmation, by the selected ID, and reloads the list only
                // after the delete completes. If SelectedSettingEntity is null, the access throws
                // and the catch shows the error.
                await _cashGuardSettingDB.DeleteCashGuardSetting(SelectedSettingEntity.ID);
                GetCashGuardSettings();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Checks only the field the chosen type uses, then the user. A Configtype outside the COM
        /// and API members falls to default and is rejected. Each failure shows one message and
        /// returns false, so only the first problem is reported. For example, COM with COMPort ""
        /// returns false with the COM port message even when no user is selected.
        /// </summary>
        private bool ValidateData()
        {
            try
            {
                switch ((CashGuardConfigType)Configtype)
                {
                    case CashGuardConfigType.COM:
                        if (string.IsNullOrEmpty(COMPort))
                        {
                            MessageBox.Show("Please select COM Port.", Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                            return false;
                        }
                        break;
                    case CashGuardConfigType.API:
                        if (string.IsNullOrEmpty(IPAddress))
                        {
                            MessageBox.Show("Please Enter IPAddress.", Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                            return false;
                        }
                        break;
                    default:
                        MessageBox.Show("Please select valid configuration type.", Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                        return false;
                }
                if (SelectedUserName == null || string.IsNullOrEmpty(SelectedUserName.UserName))
                {
                    MessageBox.Show("Please select user.", Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    return false;
                }
            }
            catch (Exception ex)
            {
                // An exception during the checks is shown and counts as invalid, so save and edit
                // write nothing.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Error);
                return false;
            }

            return true;
        }

        #endregion Functions
    }
}
