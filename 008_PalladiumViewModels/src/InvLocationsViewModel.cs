/*
 * Backs the inventory locations screen. It loads the location list from InvLocationsDB and labels
 * each row's type. It fills a shared set of form properties before raising EventOpenAddForm, and
 * later turns those same properties into an InventoryLocationEntity on save or update. It also
 * moves user names between an allowed list and a no-access list for per-location security. The
 * form fields, the two user lists and SelectedInventoryLocationEntity are shared state, so
 * OpenAddFormInvLocation must run before SaveInvLocation or UpdateInvLocation reads them. The
 * name, description and security setters all call GoodToGo, so IsValidSave is recomputed on every
 * change.
 */
using System;
using System.Linq;
using GalaSoft.MvvmLight.Command;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Windows;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using System.Data;
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using NorreLio.Palladium.Common.Settings;
using Palladium.DataAccess.Repository.Inventory;

namespace Palladium.ViewModels
{
    /// <summary>
    /// View model bound by the locations view; every public property raises a change notification
    /// so bindings refresh, and several setters also run a helper that updates dependent flags.
    /// </summary>
    public class InvLocationsViewModel : BaseViewModel
    {
        
        #region Fields
        //Data Members

        InvLocationsDB _invLocationsDB;
        /// <summary>
        /// Auto-properties used as backing stores; the public properties of the same name without
        /// the underscore wrap them and add change notification.
        /// </summary>
        InventoryLocationEntity _selectedInventoryLocationEntity { get; set; }
        ObservableCollection<InventoryLocationEntity> _inventoryLocationEntities { get; set; }
        /// <summary>
        /// Name the data layer receives as the record's previous name; set to empty in the add path
        /// and to the selected entity's name in the update path.
        /// </summary>
        string _oldInvLocationName;
        string _textInvLocationName;
        string _textInvLocationDesc;
        /// <summary>
        /// Starts false so saving is not allowed until GoodToGo finds both the name and description
        /// filled.
        /// </summary>
        bool _isValidSave = false;
        /// <summary>
        /// Caption texts for the four function check boxes, not their checked state;
        /// OpenAddFormInvLocation builds them from SystemVariables names each time the form opens.
        /// </summary>
        string _chkCustSale;
        string _chkCustReturn;
        string _chkVendReceive;
        string _chkVendReturn;
        /// <summary>
        /// Users granted access to the location and users without it; AddUser and RemoveUser move
        /// names between these two lists in place.
        /// </summary>
        private ObservableCollection<string> _allowedUserList { get; set; }
        private ObservableCollection<string> _noAccessUserList { get; set; }
        string _selectedAllowedUser;
        string _selectedNoAccessUser;

        /// <summary>
        /// Checked state of the four function check boxes; only the Warehouse type copies them into
        /// the saved entity.
        /// </summary>
        bool _isChkboxCustSale;
        bool _isChkboxCustReturn;
        bool _isChkboxVendReceive;
        bool _isChkboxVendReturn;
        /// <summary>
        /// True only during UpdateInvLocation and false during SaveInvLocation; the value is passed
        /// to AddUpdateInvLocation as isEdit.
        /// </summary>
        bool _isEdit = false;
        /// <summary>
        /// Three location type options; save and OptCheckedChanged test them in the order
        /// Warehouse, InTransit, Repairs and use the first that is true.
        /// </summary>
        bool _isWarehouseChecked;
        bool _isInTransitChecked;
        bool _isRepairsChecked;
        string _searchText;
        /// <summary>
        /// These enable flags are all set from IsChkEnableSecurity in
        /// ChkEnableSecurityCheckedChanged, apart from the function group visibility, which
        /// OptCheckedChanged sets.
        /// </summary>
        bool _isFunctionGrouoBoxVisible = false;
        bool _isChkEnableSecurity = false;
        bool _isNoAccessLableIsEnabled = false;
        bool _isNoAccessListboxIsEnabled = false;
        bool _isAddBtnIsEnabled = false;
        bool _isAddAllBtnIsEnabled = false;
        bool _isRemoveBtnIsEnabled = false;
        bool _isRemoveAllBtnIsEnabled = false;
        bool _isAllowedLableIsEnabled = false;
        bool _isAllowedListboxIsEnabled = false;
        
        #endregion Fields


        #region Properties

        public InventoryLocationEntity SelectedInventoryLocationEntity
        {
            get { return _selectedInventoryLocationEntity; }
            set
            {
                _selectedInventoryLocationEntity = value;
                RaisePropertyChanged(()=>SelectedInventoryLocationEntity);
            }
        }

        public ObservableCollection<InventoryLocationEntity> InventoryLocationEntities
        {
            get { return _inventoryLocationEntities; }
            set
            {
                _inventoryLocationEntities = value;
                RaisePropertyChanged(() => InventoryLocationEntities);
            }
        }

        public string OldInvLocationName
        {
            get { return _oldInvLocationName; }
            set
            {
                _oldInvLocationName = value;
                RaisePropertyChanged(() => OldInvLocationName);
            }
        }

        /// <summary>
        /// Each change calls GoodToGo, so IsValidSave follows the text; for example, typing a name
        /// while the description is empty still leaves IsValidSave false.
        /// </summary>
        public string TextInvLocationName
        {
            get { return _textInvLocationName; }
            set
            {
                _textInvLocationName = value;
                RaisePropertyChanged(() => TextInvLocationName);
                GoodToGo();
            }
        }

        public string TextInvLocationDesc
        {
            get { return _textInvLocationDesc; }
            set
            {
                _textInvLocationDesc = value;
                RaisePropertyChanged(() => TextInvLocationDesc);
                GoodToGo();
            }
        }

        /// <summary>
        /// Computed only by GoodToGo; anything bound to it is enabled only when both text fields
        /// hold non-whitespace text and the security rule is met.
        /// </summary>
        public bool IsValidSave
        {
            get { return _isValidSave; }
            set 
            { 
                _isValidSave = value;
                RaisePropertyChanged(() => IsValidSave);
            }
        }

        /// <summary>
        /// Caption only; the checked state for this box is IsChkboxCustSale.
        /// </summary>
        public string ChkCustSale
        {
            get { return _chkCustSale; }
            set
            {
                _chkCustSale = value;
                RaisePropertyChanged(() => ChkCustSale);
            }
        }

        public string ChkCustReturn
        {
            get { return _chkCustReturn; }
            set
            {
                _chkCustReturn = value;
                RaisePropertyChanged(() => ChkCustReturn);
            }
        }

        public string ChkVendReceive
        {
            get { return _chkVendReceive; }
            set
            {
                _chkVendReceive = value;
                RaisePropertyChanged(() => ChkVendReceive);
            }
        }

        public string ChkVendReturn
        {
            get { return _chkVendReturn; }
            set
            {
                _chkVendReturn = value;
                RaisePropertyChanged(() => ChkVendReturn);
            }
        }

        public bool IsChkboxCustSale
        {
            get { return _isChkboxCustSale; }
            set
            {
                _isChkboxCustSale = value;
                RaisePropertyChanged(() => IsChkboxCustSale);
            }
        }


        public bool IsChkboxCustReturn
        {
            get { return _isChkboxCustReturn; }
            set
            {
                _isChkboxCustReturn = value;
                RaisePropertyChanged(() => IsChkboxCustReturn);
            }
        }

        public bool IsChkboxVendReceive
        {
            get { return _isChkboxVendReceive; }
            set
            {
                _isChkboxVendReceive = value;
                RaisePropertyChanged(() => IsChkboxVendReceive);
            }
        }

        public bool IsChkboxVendReturn
        {
            get { return _isChkboxVendReturn; }
            set
            {
                _isChkboxVendReturn = value;
                RaisePropertyChanged(() => IsChkboxVendReturn);
            }
        }

        /// <summary>
        /// OptCheckedChanged checks Warehouse first, so while this flag is true the function group
        /// stays visible whatever the other two options hold.
        /// </summary>
        public bool IsWarehouseChecked
        {
            get { return _isWarehouseChecked; }
            set
            {
                _isWarehouseChecked = value;
                RaisePropertyChanged(() => IsWarehouseChecked);
                OptCheckedChanged();
            }
        }

        /// <summary>
        /// Setting this does not clear the other options; with Warehouse still true, the function
        /// group stays visible and save still picks Warehouse.
        /// </summary>
        public bool IsInTransitChecked
        {
            get { return _isInTransitChecked; }
            set
            {
                _isInTransitChecked = value;
                RaisePropertyChanged(() => IsInTransitChecked);
                OptCheckedChanged();
            }
        }

        public bool IsRepairsChecked
        {
            get { return _isRepairsChecked; }
            set
            {
                _isRepairsChecked = value;
                RaisePropertyChanged(() => IsRepairsChecked);
                OptCheckedChanged();
            }
        }
        /// <summary>
        /// Shows the four function check boxes; it is true only for the Warehouse type, because the
        /// other types save all four functions as false.
        /// </summary>
        public bool IsFunctionGrouoBoxVisible
        {
            get { return _isFunctionGrouoBoxVisible; }
            set
            {
                _isFunctionGrouoBoxVisible = value;
                RaisePropertyChanged(() => IsFunctionGrouoBoxVisible);
            }
        }

        /// <summary>
        /// OpenAddFormInvLocation replaces this collection each time the form opens, while AddUser
        /// and RemoveUser change it in place.
        /// </summary>
        public ObservableCollection<string> AllowedUserList
        {
            get { return _allowedUserList; }
            set
            {
                _allowedUserList = value;
                RaisePropertyChanged(() => AllowedUserList);
            }
        }

        public ObservableCollection<string> NoAccessUserList
        {
            get { return _noAccessUserList; }
            set
            {
                _noAccessUserList = value;
                RaisePropertyChanged(() => NoAccessUserList);
            }
        }

        public string SelectedAllowedUser
        {
            get { return _selectedAllowedUser; }
            set
            {
                _selectedAllowedUser = value;
                RaisePropertyChanged(() => SelectedAllowedUser);
            }
        }

        public string SelectedNoAccessUser
        {
            get { return _selectedNoAccessUser; }
            set
            {
                _selectedNoAccessUser = value;
                RaisePropertyChanged(() => SelectedNoAccessUser);
            }
        }

        /// <summary>
        /// Its setter runs ChkEnableSecurityCheckedChanged, which switches all security controls on
        /// or off and then revalidates the form.
        /// </summary>
        public bool IsChkEnableSecurity
        {
            get { return _isChkEnableSecurity; }
            set
            {
                _isChkEnableSecurity = value;
                RaisePropertyChanged(() => IsChkEnableSecurity);
                ChkEnableSecurityCheckedChanged();
            }
        }

        public bool IsNoAccessLableIsEnabled
        {
            get { return _isNoAccessLableIsEnabled; }
            set
            {
                _isNoAccessLableIsEnabled = value;
                RaisePropertyChanged(() => IsNoAccessLableIsEnabled);
            }
        }

        public bool IsNoAccessListboxIsEnabled
        {
            get { return _isNoAccessListboxIsEnabled; }
            set
            {
                _isNoAccessListboxIsEnabled = value;
                RaisePropertyChanged(() => IsNoAccessListboxIsEnabled);
            }
        }

        public bool IsAddBtnIsEnabled
        {
            get { return _isAddBtnIsEnabled; }
            set
            {
                _isAddBtnIsEnabled = value;
                RaisePropertyChanged(() => IsAddBtnIsEnabled);
            }
        }

        public bool IsAddAllBtnIsEnabled
        {
            get { return _isAddAllBtnIsEnabled; }
            set
            {
                _isAddAllBtnIsEnabled = value;
                RaisePropertyChanged(() => IsAddAllBtnIsEnabled);
            }
        }

        public bool IsRemoveBtnIsEnabled
        {
            get { return _isRemoveBtnIsEnabled; }
            set
            {
                _isRemoveBtnIsEnabled = value;
                RaisePropertyChanged(() => IsRemoveBtnIsEnabled);
            }
        }

        public bool IsRemoveAllBtnIsEnabled
        {
            get { return _isRemoveAllBtnIsEnabled; }
            set
            {
                _isRemoveAllBtnIsEnabled = value;
                RaisePropertyChanged(() => IsRemoveAllBtnIsEnabled);
            }
        }

        public bool IsAllowedLableIsEnabled
        {
            get { return _isAllowedLableIsEnabled; }
            set
            {
                _isAllowedLableIsEnabled = value;
                RaisePropertyChanged(() => IsAllowedLableIsEnabled);
            }
        }

        public bool IsAllowedListboxIsEnabled
        {
            get { return _isAllowedListboxIsEnabled; }
            set
            {
                _isAllowedListboxIsEnabled = value;
                RaisePropertyChanged(() => IsAllowedListboxIsEnabled);
            }
        }


        /// <summary>
        /// DoSearch runs before the change notification, so the selected row may change before
        /// bindings see the new search text.
        /// </summary>
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                DoSearch(_searchText);
                RaisePropertyChanged(() => SearchText);

            }
        }


        #endregion Properties


        #region Delegates

        /// <summary>
        /// Raised once the form fields are filled; the flag tells the subscriber whether the form
        /// opens for editing or adding.
        /// </summary>
        public delegate void dlgtOpenAddForm(bool isEdit);
        public event dlgtOpenAddForm EventOpenAddForm;

        /// <summary>
        /// Raised by CloseAddForm; nothing happens when no handler is attached.
        /// </summary>
        public delegate void dlgtCloseAddForm();
        public event dlgtCloseAddForm EventCloseAddForm;

        #endregion Delegates


        #region RelayCommands

        /// <summary>
        /// Commands taking a bool pass the mode: edit versus add for opening the form, and all
        /// versus single for moving users.
        /// </summary>
        public RelayCommand<bool> OpenAddFormInvLocationCommand { get; set; }
        public RelayCommand UpdateInvLocationCommand { get; set; }
        public RelayCommand SaveInvLocationCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand<bool> AddCommand { get; set; }
        public RelayCommand<bool> RemoveCommand { get; set; }
        public RelayCommand DefaultCommand { get; set; }

        #endregion RelayCommands


        #region Constructor

        /// <summary>
        /// RefreshForm is async void, so the constructor returns before the list has loaded; load
        /// errors are shown by RefreshForm's own catch.
        /// </summary>
        public InvLocationsViewModel()
        {
            _invLocationsDB = new InvLocationsDB();
            InventoryLocationEntities = new ObservableCollection<InventoryLocationEntity>();
            _allowedUserList = new ObservableCollection<string>();
            _noAccessUserList = new ObservableCollection<string>();
            OpenAddFormInvLocationCommand = new RelayCommand<bool>(OpenAddFormInvLocation);
            SaveInvLocationCommand = new RelayCommand(SaveInvLocation);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            DefaultCommand = new RelayCommand(DefaultClick);
            DeleteCommand = new RelayCommand(DeleteInvLocation);
            AddCommand = new RelayCommand<bool>(AddUser);
            RemoveCommand = new RelayCommand<bool>(RemoveUser);
            UpdateInvLocationCommand = new RelayCommand(UpdateInvLocation);
            RefreshForm();
        }


        #endregion Constructor


        #region Command Actions

        /// <summary>
        /// Reloads all locations and sets each row's DisplayType from its IsDefault flag and its
        /// Type code; rows whose Type matches no known value keep the DisplayType they came with.
        /// </summary>
        public async void RefreshForm()
        {
            try
            {
                // Clearing first leaves the bound list empty while the fetch is pending.
                if (InventoryLocationEntities != null) { InventoryLocationEntities.Clear(); }

                IEnumerable<InventoryLocationEntity> entityData = await _invLocationsDB.GetInvLocations();
                // Replacing the collection raises InventoryLocationEntities changed, so the view
                // rebinds to the new rows.
                InventoryLocationEntities = new ObservableCollection<InventoryLocationEntity>(entityData);

                if (InventoryLocationEntities != null && InventoryLocationEntities.Count > 0)
                {
                    for (int i = 0; i < InventoryLocationEntities.Count; i++)
                    {
                        var type = InventoryLocationEntities.ElementAt(i).Type;

                        // IsDefault is tested before Type; for example, a default row stored with
                        // the Repairs type is still shown as Warehouse.
                        if (InventoryLocationEntities.ElementAt(i).IsDefault)
                        {
                            InventoryLocationEntities.ElementAt(i).DisplayType = InvLocationTypesEnum.Warehouse.ToString();
                        }
                        else if (type == (int)InvLocationTypesEnum.Warehouse)
                        {
                            InventoryLocationEntities.ElementAt(i).DisplayType = InvLocationTypesEnum.Warehouse.ToString();
                        }
                        else if (type == (int)InvLocationTypesEnum.InTransit)
                        {
                            InventoryLocationEntities.ElementAt(i).DisplayType = InvLocationTypesEnum.InTransit.ToString();
                        }
                        else if (type == (int)InvLocationTypesEnum.Repairs)
                        {
                            InventoryLocationEntities.ElementAt(i).DisplayType = InvLocationTypesEnum.Repairs.ToString(); 
                        }
                    }
                }

            }
            catch (Exception ex)
            {
                // On failure the list is left empty rather than holding a partial load.
                if (InventoryLocationEntities != null) { InventoryLocationEntities.Clear(); }
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Fills the shared form properties for either add or edit mode, loads both user lists for
        /// the location name, and then raises EventOpenAddForm. In edit mode with nothing selected,
        /// it returns without opening the form.
        /// </summary>
        private async void OpenAddFormInvLocation(bool isEditForm)
        {
       
            try
            {
                //Set function check box captions
                ChkCustSale = SystemVariables.PL_NameCustomer + " Sales";
                // Captions combine the configured customer and vendor names with a fixed suffix,
                // for example a customer name followed by " Returns".
                ChkCustReturn = SystemVariables.PL_NameCustomer + " Returns";
                ChkVendReceive = SystemVariables.PL_NameVendors + " Receiving";
                ChkVendReturn = SystemVariables.PL_NameVendors + " Returns";

                if (isEditForm)
                {
                    if (SelectedInventoryLocationEntity == null)
                    {
                        return;
                    }

                    TextInvLocationName = SelectedInventoryLocationEntity.LocationName;
                    TextInvLocationDesc = SelectedInventoryLocationEntity.Description;

                    // Only the matching option is set to true; the other two keep whatever values
                    // they held from earlier use of the form.
                    if (SelectedInventoryLocationEntity.Type == (int)InvLocationTypesEnum.Warehouse)
                    {
                        IsWarehouseChecked = true;
                    }
                    else if (SelectedInventoryLocationEntity.Type == (int)InvLocationTypesEnum.InTransit)
                    {
                        IsInTransitChecked = true;
                    }
                    else if (SelectedInventoryLocationEntity.Type == (int)InvLocationTypesEnum.Repairs)
                    {
                        IsRepairsChecked = true;
                    }

                    IsChkboxCustSale = SelectedInventoryLocationEntity.IsCustSale;
                    IsChkboxCustReturn = SelectedInventoryLocationEntity.IsCustReturn;
                    IsChkboxVendReceive = SelectedInventoryLocationEntity.IsVendReceive;
                    IsChkboxVendReturn = SelectedInventoryLocationEntity.IsVendReturn;
                }
                else
                {
                    // Add mode defaults: empty text, Warehouse type and all four functions
                    // enabled. Setting the empty texts also makes GoodToGo set IsValidSave to
                    // false.
                    TextInvLocationName = string.Empty; 
                    TextInvLocationDesc = string.Empty;
                    IsWarehouseChecked = true;
                    IsChkboxCustReturn = true;
                    IsChkboxCustSale = true;
                    IsChkboxVendReceive = true;
                    IsChkboxVendReturn = true;

                }
                //Try to set Allowed User's List
                try
                {
                    // Users are looked up by TextInvLocationName, so in add mode the lookup uses
                    // the empty string set just above.
                    IEnumerable<string> ao = await _invLocationsDB.GetAllowedUsers(TextInvLocationName);

                    AllowedUserList = new ObservableCollection<string>(ao);

                    // The security check box follows whether the location already has allowed
                    // users; setting it also enables or disables the list controls and
                    // revalidates.
                    if (AllowedUserList != null && AllowedUserList.Count > 0)
                    {
                        IsChkEnableSecurity = true;
                    }
                    else
                    {
                        IsChkEnableSecurity = false;
                    }

                    ao = await _invLocationsDB.GetNoAccessUsers(TextInvLocationName);

                    NoAccessUserList = new ObservableCollection<string>(ao);
                }
                catch (Exception ex)
                {
                    // After this catch, execution continues, so EventOpenAddForm below is still
                    // raised after the close event.
                    ErrorDialog.ShowDialog(ex, false);
                    CloseAddForm();
                }

                if (EventOpenAddForm != null)
                {
                    EventOpenAddForm(isEditForm);
                }

            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Add path. It closes the form first, builds a new entity from the form properties, and
        /// sends it with an empty old name and isEdit false. If the add fails, the form reopens in
        /// add mode, which resets the fields to their defaults.
        /// </summary>
        private async void SaveInvLocation()
        {
            //Close Add Form
            CloseAddForm();

            //Create New Instance of Custom Class
            InvLocationHelper invLocationHelperData = new InvLocationHelper();
            _isEdit = false;

            string allowedUsersName = string.Empty;

            try
            {
                //Create InventoryLocationEntity
                InventoryLocationEntity invLocationEntity = new InventoryLocationEntity();
                invLocationEntity.LocationName = TextInvLocationName;
                invLocationEntity.Description = TextInvLocationDesc;

                // The location becomes the default only when the loaded list is empty, that is,
                // when it is the first location.
                if (InventoryLocationEntities.Count == 0)
                {
                    invLocationEntity.IsDefault = true;
                }
                else
                {
                    invLocationEntity.IsDefault = false;
                }

                // If none of the three options is true, Type and the four function flags keep the
                // entity's own initial values.
                if (IsWarehouseChecked)
                {
                    invLocationEntity.Type = (int)InvLocationTypesEnum.Warehouse;
                    invLocationEntity.IsCustSale = IsChkboxCustSale;
                    invLocationEntity.IsCustReturn = IsChkboxCustReturn;
                    invLocationEntity.IsVendReceive = IsChkboxVendReceive;
                    invLocationEntity.IsVendReturn = IsChkboxVendReturn;
                }
                else if (IsInTransitChecked)
                {
                    invLocationEntity.Type = (int)InvLocationTypesEnum.InTransit;
                    invLocationEntity.IsCustSale = false;
                    invLocationEntity.IsCustReturn = false;
                    invLocationEntity.IsVendReceive = false;
                    invLocationEntity.IsVendReturn = false;
                }
                else if(IsRepairsChecked)
                {
                    invLocationEntity.Type = (int)InvLocationTypesEnum.Repairs;
                    invLocationEntity.IsCustSale = false;
                    invLocationEntity.IsCustReturn = false;
                    invLocationEntity.IsVendReceive = false;
                    invLocationEntity.IsVendReturn = false;
                }
                
                //Set OldInvLocationName = String.Empty for add fn
                OldInvLocationName = string.Empty;

                //Prepare  Data
                invLocationHelperData.invlocationEntity = invLocationEntity;
                invLocationHelperData.oldInvLocationName = OldInvLocationName;
                invLocationHelperData.isEdit = _isEdit;
                invLocationHelperData.chkEnableSecurity = IsChkEnableSecurity;

                // Builds the allowed names joined with commas and a trailing comma; for example,
                // users u1 and u2 give "u1,u2," with a count of 2.
                foreach (var item in AllowedUserList)
                {
                    allowedUsersName = allowedUsersName + item + ",";
                }

                invLocationHelperData.allowedUserCount = AllowedUserList.Count;
                invLocationHelperData.allowedUserCommaSeprated = allowedUsersName;

                //Call Add Edit Fn 
                await _invLocationsDB.AddUpdateInvLocation(invLocationHelperData);

                // The list is reloaded only when mSysVariables.PL_VPNModeOn is true; otherwise
                // InventoryLocationEntities is not changed here.
                if (mSysVariables.PL_VPNModeOn)
                {
                    //Refresh Combobox
                    RefreshForm();
                }

                // Selects the first row whose name or description starts with the saved name;
                // RefreshForm is not awaited, so the search runs against the list as it is at that
                // moment.
                DoSearch(TextInvLocationName);
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
                OpenAddFormInvLocation(false);
            }
        }


        /// <summary>
        /// Edit path. While allowed users exist, it first asks GetStrMsg whether the no-access
        /// users block the change; a non-empty reply shows the error and returns before
        /// CloseAddForm, so the form stays open. Otherwise it saves with the selected row's name as
        /// the old name.
        /// </summary>
        private async void UpdateInvLocation()
        {
            //Create New Instance of Custom Class
            InvLocationHelper invLocationHelperData = new InvLocationHelper();

            _isEdit = true;
            string allowedUsersName = string.Empty;

            if (AllowedUserList.Count > 0)
            {
                string strMsg = string.Empty;

                try
                {
                    strMsg = await _invLocationsDB.GetStrMsg(NoAccessUserList, TextInvLocationName);

                    if (strMsg != string.Empty)
                    {
                        // The throw is caught by the catch just below, which shows the combined
                        // message through ErrorDialog and stops the update.
                        throw new InvalidUserOperationException(ExceptionMessage.DefaultLocationNeedToBeChanged + strMsg);
                    }
                }
                catch (Exception exc)
                {
                    ErrorDialog.ShowDialog(exc, false);
                    return;
                }
            }

            //Close Upd Form
            CloseAddForm();

            try
            {
                //Create InventoryLocationEntity
                InventoryLocationEntity invLocationEntity = new InventoryLocationEntity();
                invLocationEntity.LocationName = TextInvLocationName;
                invLocationEntity.Description = TextInvLocationDesc;


                if (IsWarehouseChecked)
                {
                    invLocationEntity.Type = (int)InvLocationTypesEnum.Warehouse;
                    invLocationEntity.IsCustSale = IsChkboxCustSale;
                    invLocationEntity.IsCustReturn = IsChkboxCustReturn;
                    invLocationEntity.IsVendReceive = IsChkboxVendReceive;
                    invLocationEntity.IsVendReturn = IsChkboxVendReturn;
                }
                else if (IsInTransitChecked)
                {
                    invLocationEntity.Type = (int)InvLocationTypesEnum.InTransit;
                    invLocationEntity.IsCustSale = false;
                    invLocationEntity.IsCustReturn = false;
                    invLocationEntity.IsVendReceive = false;
                    invLocationEntity.IsVendReturn = false;
                }
                else if (IsRepairsChecked)
                {
                    invLocationEntity.Type = (int)InvLocationTypesEnum.Repairs;
                    invLocationEntity.IsCustSale = false;
                    invLocationEntity.IsCustReturn = false;
                    invLocationEntity.IsVendReceive = false;
                    invLocationEntity.IsVendReturn = false;
                }

                //Must Set if Calling Update Fn
                OldInvLocationName = SelectedInventoryLocationEntity.LocationName;

                //Prepare Data
                invLocationHelperData.invlocationEntity = invLocationEntity;
                invLocationHelperData.oldInvLocationName = OldInvLocationName;
                invLocationHelperData.isEdit = _isEdit;
                invLocationHelperData.chkEnableSecurity = IsChkEnableSecurity;

                foreach (var item in AllowedUserList)
                {
                    allowedUsersName = allowedUsersName + item + ",";
                }

                // Count() on the collection gives the same number as its Count property.
                invLocationHelperData.allowedUserCount = AllowedUserList.Count();
                invLocationHelperData.allowedUserCommaSeprated = allowedUsersName;
                
                //Call Add Update Fn 
                await _invLocationsDB.AddUpdateInvLocation(invLocationHelperData);

                if (mSysVariables.PL_VPNModeOn)
                {
                    //Refresh combobox
                    RefreshForm();
                }

                DoSearch(TextInvLocationName);
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
                // Reopening in edit mode reloads the fields from SelectedInventoryLocationEntity,
                // so values typed before the failure are replaced.
                OpenAddFormInvLocation(true);
            }
        }
        
        /// <summary>
        /// Checks run in this order: a selection, the user's confirmation, then the
        /// default-location rule. The user is asked to confirm before learning that a default
        /// location cannot be deleted.
        /// </summary>
        private async void DeleteInvLocation()
        {
            if (SelectedInventoryLocationEntity == null)
            {
                return;
            }

            if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
            {
                return;
            }

            if (SelectedInventoryLocationEntity.IsDefault == true)
            {
                MessageBox.Show("Default location cannot be deleted. Please change default to another location and try again.");
                return;
            }
            try
            {
                // The result code is read as 1 for stock or history at the location and 2 for use
                // elsewhere; any other value is treated as a successful delete.
                int isUsedInInventoryAndInvHst = await _invLocationsDB.DeleteLocation(SelectedInventoryLocationEntity.LocationName);

                if (isUsedInInventoryAndInvHst == 1)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.LocationHasInvPresentOrHistoryPresent);
                }
                else if (isUsedInInventoryAndInvHst == 2)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.LocationUsedElsewhere);
                }

                if (mSysVariables.PL_VPNModeOn)
                {
                    RefreshForm();
                    // The selection is cleared right after the reload starts, because the selected
                    // row no longer exists.
                    SelectedInventoryLocationEntity = null;
                }

            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Makes the selected location the default through the data layer; with no selection it
        /// does nothing.
        /// </summary>
        private async void DefaultClick()
        {
            if (SelectedInventoryLocationEntity == null)
            {
                return;
            }

            try
            {
                await _invLocationsDB.DefaultLocationChange(SelectedInventoryLocationEntity.LocationName);

                if (mSysVariables.PL_VPNModeOn)
                {
                    //Refresh combobox
                    RefreshForm();
                    SelectedInventoryLocationEntity = null;
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }


        #endregion Command Actions


        #region Helpers
        
        /// <summary>
        /// Sets IsValidSave. Both name and description must contain a non-whitespace character, and
        /// when security is enabled at least one allowed user is required. For example, a name of "
        /// " gives false, and valid texts with security on and no allowed users also give false.
        /// </summary>
        private void GoodToGo()
        {
            if (!string.IsNullOrEmpty(TextInvLocationName) && !string.IsNullOrWhiteSpace(TextInvLocationName) && !string.IsNullOrEmpty(TextInvLocationDesc) && !string.IsNullOrWhiteSpace(TextInvLocationDesc))
            {
                IsValidSave = true;
            }
            else
            {
                IsValidSave = false;
                return;
            }

            if (IsChkEnableSecurity && AllowedUserList.Count == 0)
            {
                IsValidSave = false;
                return;
            }
        }

        /// <summary>
        /// If none of the three options is true, the function group keeps its current visibility.
        /// </summary>
        private void OptCheckedChanged()
        {
            if (IsWarehouseChecked)
            {
                IsFunctionGrouoBoxVisible = true;
            }
            else if (IsInTransitChecked)
            {
                IsFunctionGrouoBoxVisible = false;
            }
            else if (IsRepairsChecked)
            {
                IsFunctionGrouoBoxVisible = false;
            }
        }
        #endregion Helpers

        
        #region Search

        /// <summary>
        /// Case-insensitive prefix match on location name or description; for example, "wa" matches
        /// a name starting "Warehouse". Empty text or no match leaves the selection unchanged. A
        /// row with a null name or description raises an exception here, which the catch shows.
        /// </summary>
        private void DoSearch(string searchText)
        {
            try
            {
                if (!string.IsNullOrEmpty(searchText))
                {
                    // When several rows match, FirstOrDefault picks the first in collection order.
                    if (InventoryLocationEntities.Where(a => a.LocationName.ToLower().StartsWith(searchText.ToLower()) || a.Description.ToLower().StartsWith(searchText.ToLower())).Count() > 0)
                    {
                        SelectedInventoryLocationEntity = InventoryLocationEntities.Where(a => a.LocationName.ToLower().StartsWith(searchText.ToLower()) || a.Description.ToLower().StartsWith(searchText.ToLower())).FirstOrDefault();

                    }
                   
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }

        }


        #endregion Search


        #region Close

        /// <summary>
        /// Public so code outside this class can also close the form; the save and update paths
        /// call it before their data work.
        /// </summary>
        public void CloseAddForm()
        {
            if (EventCloseAddForm != null)
            {
                EventCloseAddForm();
            }
        }

        #endregion Close


        #region Security

        /// <summary>
        /// Mirrors the security check box into all eight control flags, then revalidates, because
        /// enabling security with no allowed users makes saving invalid.
        /// </summary>
        private void ChkEnableSecurityCheckedChanged()
        {
            IsAllowedListboxIsEnabled = IsChkEnableSecurity;
            IsNoAccessListboxIsEnabled = IsChkEnableSecurity;
            IsAddBtnIsEnabled = IsChkEnableSecurity;
            IsAddAllBtnIsEnabled = IsChkEnableSecurity;
            IsRemoveBtnIsEnabled = IsChkEnableSecurity;
            IsRemoveAllBtnIsEnabled = IsChkEnableSecurity;
            IsNoAccessLableIsEnabled = IsChkEnableSecurity;
            IsAllowedLableIsEnabled = IsChkEnableSecurity;

            GoodToGo();
        }

        /// <summary>
        /// Moves users from the no-access list to the allowed list, either every user or only
        /// SelectedNoAccessUser. It then revalidates, because the allowed count affects IsValidSave
        /// when security is on.
        /// </summary>
        public void AddUser(bool isAddAll)
        {
            if (isAddAll)
            {
                if (NoAccessUserList == null || NoAccessUserList.Count == 0)
                {
                    return;
                }

                // Each name is copied to the allowed list first, and the source list is cleared
                // after the loop finishes.
                foreach (var item in NoAccessUserList)
                {
                    AllowedUserList.Add(item);
                }

                if (NoAccessUserList != null)
                {
                    NoAccessUserList.Clear();
                }

                GoodToGo();
            }
            else
            {
                if (string.IsNullOrEmpty(SelectedNoAccessUser))
                {
                    return;
                }


                if (SelectedNoAccessUser != null && !string.IsNullOrEmpty(SelectedNoAccessUser))
                {
                    // Remove deletes the first matching name, so with duplicate names only one
                    // copy moves.
                    AllowedUserList.Add(SelectedNoAccessUser);
                    NoAccessUserList.Remove(SelectedNoAccessUser);
                    GoodToGo();
                }
            }
        }

        /// <summary>
        /// Mirror of AddUser. It moves every allowed user, or only SelectedAllowedUser, back to the
        /// no-access list and revalidates; emptying the allowed list while security is on makes
        /// IsValidSave false.
        /// </summary>
        public void RemoveUser(bool isRemoveAll)
        {
            if (isRemoveAll)
            {
                if (AllowedUserList == null || AllowedUserList.Count == 0)
                {
                    return;
                }

                foreach (var item in AllowedUserList)
                {
                    NoAccessUserList.Add(item);
                }

                if (AllowedUserList != null)
                {
                    AllowedUserList.Clear();
                }

                GoodToGo();
            }
            else
            {
                if (string.IsNullOrEmpty(SelectedAllowedUser))
                {
                    return;
                }

                if (SelectedAllowedUser != null && !string.IsNullOrEmpty(SelectedAllowedUser))
                {
                    // The name is added to the no-access list before it is removed from the
                    // allowed list; Remove deletes only its first match.
                    NoAccessUserList.Add(SelectedAllowedUser);
                    AllowedUserList.Remove(SelectedAllowedUser);
                    GoodToGo();
                }
            }
        }
        #endregion Security
    }
}
