/*
 * Backs the dialog that assigns a point-of-sale drawer to a user for a session. The constructor
 * captures the drawer name and session date limits, then LoadData fills the pick lists: users,
 * offline terminals, menu profiles and shortcut bars, and cash tenders limited to the home
 * currency. The setters for the user and tender call GoodToGo, which decides whether OK is
 * enabled. OkCommand runs OkClick, which saves the assignment and raises EventCloseForm. On a
 * machine that has a TerminalSetup.xml file, the assignment is also stored as serialized offline
 * data, and the terminal id is read from that file.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Newtonsoft.Json;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;
using Palladium.Common.Enums;

namespace Palladium.ViewModels.ViewModels.PointOfSale
{
    public class POSDrawerAssignViewModel : BaseViewModel
    {
        /// <summary>
        /// Raised only with true, and only after OkClick has saved without an exception; a failed
        /// save shows an error and does not raise it.
        /// </summary>
        public delegate void DlgtEventCloseForm(bool isOk);
        public event DlgtEventCloseForm EventCloseForm;

        public RelayCommand OkCommand { get; set; }
        #region Notify Properties

        private string _drawerName;

        public string DrawerName
        {
            get { return _drawerName; }
            set { _drawerName = value; RaisePropertyChanged(() => DrawerName); }
        }

        private string _userName;

        public string UserName
        {
            get { return _userName; }
            // Calls GoodToGo after each change so IsOkEnable follows the chosen user.
            set { _userName = value; RaisePropertyChanged(() => UserName); GoodToGo(); }
        }

        private string _cashName;

        public string CashName
        {
            get { return _cashName; }
            set { _cashName = value; RaisePropertyChanged(() => CashName); }
        }

        private List<string> _userNames;

        public List<string> UserNames
        {
            get { return _userNames; }
            set { _userNames = value; RaisePropertyChanged(() => UserNames); }
        }

        private bool _isAllowChangeUsers;

        public bool IsAllowChangeUsers
        {
            get { return _isAllowChangeUsers; }
            // Keeps the explanatory note's visibility equal to this flag through
            // CheckAllowChangeUsers.
            set { _isAllowChangeUsers = value; RaisePropertyChanged(() => IsAllowChangeUsers); CheckAllowChangeUsers(); }
        }

        private bool _isChangeUserNoteVisible;

        public bool IsChangeUserNoteVisible
        {
            get { return _isChangeUserNoteVisible; }
            set { _isChangeUserNoteVisible = value; RaisePropertyChanged(() => IsChangeUserNoteVisible); }
        }

        private ProfileEntity _profileMenuId;
        public ProfileEntity ProfileMenuId
        {
            get { return _profileMenuId; }
            set { _profileMenuId = value; RaisePropertyChanged(() => ProfileMenuId); }
        }

        private ProfileEntity _selectedShortcutsbar;
        public ProfileEntity SelectedShortcutsbar
        {
            get { return _selectedShortcutsbar; }
            set { _selectedShortcutsbar = value; RaisePropertyChanged(() => SelectedShortcutsbar); }
        }

        private TerminalSetupEntity _offlineTerminalId;

        public TerminalSetupEntity OfflineTerminalId
        {
            get { return _offlineTerminalId; }
            set { _offlineTerminalId = value; RaisePropertyChanged(() => OfflineTerminalId); }
        }

        private TenderTypesEntity _selectedAllocation;

        public TenderTypesEntity SelectedAllocation
        {
            get { return _selectedAllocation; }
            // Calls GoodToGo so clearing or choosing a tender updates IsOkEnable.
            set { _selectedAllocation = value; RaisePropertyChanged(() => SelectedAllocation); GoodToGo();
            }
        }

        private DateTime _dteEarliestAllowed;

        public DateTime DteEarliestAllowed
        {
            get { return _dteEarliestAllowed; }
            set { _dteEarliestAllowed = value; RaisePropertyChanged(() => DteEarliestAllowed); }
        }

        private DateTime _dteMaximumAllowed;

        public DateTime DteMaximumAllowed
        {
            get { return _dteMaximumAllowed; }
            set { _dteMaximumAllowed = value; RaisePropertyChanged(() => DteMaximumAllowed); }
        }

        private DateTime _sessionDate;
        public DateTime SessionDate
        {
            get { return _sessionDate; }
            set { _sessionDate = value; RaisePropertyChanged(() => SessionDate); }
        }

        private decimal _openCash;

        public decimal OpenCash
        {
            get { return _openCash; }
            set { _openCash = value; RaisePropertyChanged(() => OpenCash); }
        }

        private bool _isOkEnable;

        public bool IsOkEnable
        {
            get { return _isOkEnable; }
            set { _isOkEnable = value; RaisePropertyChanged(() => IsOkEnable); }
        }

        private List<TerminalSetupEntity> _offlineTerminalIds;

        public List<TerminalSetupEntity> OfflineTerminalIds
        {
            get { return _offlineTerminalIds; }
            set { _offlineTerminalIds = value; RaisePropertyChanged(() => OfflineTerminalIds); }
        }

        private List<ProfileEntity> _profileMenuIds;

        public List<ProfileEntity> ProfileMenuIds
        {
            get { return _profileMenuIds; }
            set { _profileMenuIds = value; RaisePropertyChanged(() => ProfileMenuIds); }
        }

        private List<ProfileEntity> _shortcutBars;

        public List<ProfileEntity> ShortcutBars
        {
            get { return _shortcutBars; }
            set { _shortcutBars = value; RaisePropertyChanged(() => ShortcutBars); }
        }

        private List<TenderTypesEntity> _allocations;

        public List<TenderTypesEntity> Allocations
        {
            get { return _allocations; }
            set { _allocations = value; RaisePropertyChanged(() => Allocations); }
        }

        /// <summary>
        /// Field initializers run before the constructor body, so this reflects whether
        /// TerminalSetup.xml existed when the instance was created. The terminal picker is hidden
        /// on a terminal machine, which gets its id from that file in OkClick.
        /// </summary>
        private bool _terminalVisible = !IsTerminal();

        public bool TerminalVisible
        {
            get { return _terminalVisible; }
            set { _terminalVisible = value; RaisePropertyChanged(() => TerminalVisible); }
        }
        #endregion
        #region Database

        private POSDrawersDB _pOSDrawersDB;
        private SplitPaymentsDB _splitPaymentsDB;
        #endregion

        /// <summary>
        /// DrawerName and the repositories must be set before LoadData, because every
        /// drawer-specific query in it uses DrawerName.
        /// </summary>
        public POSDrawerAssignViewModel(string drawerName)
        {
            DrawerName = drawerName;

            SessionDate = mSysVariables.dteSessionDate;
            DteEarliestAllowed = mSysVariables.dteEarliestAllowed;
            DteMaximumAllowed = mSysVariables.dteMaximumAllowed;

            _pOSDrawersDB = new POSDrawersDB();
            _splitPaymentsDB = new SplitPaymentsDB();

            OkCommand = new RelayCommand(OkClick);
            LoadData();
        }

        private void LoadData()
        {
            try
            {
                // Each call blocks on .Result until the repository task finishes, so loading runs
                // synchronously on the constructing thread.
                UserNames = _pOSDrawersDB.GetPOSAssignUsers(DrawerName).Result.ToList();
                OfflineTerminalIds = _pOSDrawersDB.GetPOSDrsTerminalIds().Result.ToList();

                //Load Menuprofiles
                var profileMenuIds = _pOSDrawersDB.GetProfileItems().Result.ToList();

                // Splits the profile items into menu profiles and shortcut bars, and preselects
                // the menu profile flagged IsDefault, if one exists.
                if (profileMenuIds.Count > 0)
                {
                    ProfileMenuIds = profileMenuIds.Where(s => s.IsShortcutsbar != true).ToList();

                    if (ProfileMenuIds != null)
                    { ProfileMenuId = ProfileMenuIds.Where(s => s.IsDefault == true).FirstOrDefault(); }

                    ShortcutBars = profileMenuIds.Where(s => s.IsShortcutsbar == true).ToList();
                }

                ProfileMenuIds = _pOSDrawersDB.GetProfileItems().Result.ToList();

                if (ProfileMenuIds != null)
                { ProfileMenuId = ProfileMenuIds.Where(s => s.IsDefault == true).FirstOrDefault(); }

                Allocations = _pOSDrawersDB.GetPOSDrsAssignAllocation(DrawerName).Result.ToList();

                //Only selecte Tenders in home currency.
                var tmpAllocations = new List<TenderTypesEntity>(Allocations);

                var currencyCode = SystemVariables.PL_HomeCurrencyCode;

                // Loops over the copy because removing items from Allocations while enumerating it
                // would throw InvalidOperationException.
                foreach (var item in tmpAllocations)
                {
                    var glDetails = _splitPaymentsDB.GetAccountCurrency(item.GLNumber).Result;

                    // A tender whose GL account has no currency record falls back to the home
                    // currency and is kept. Any tender whose resolved currency differs from the
                    // home currency code is removed.
                    if (!string.IsNullOrEmpty(item.GLNumber))
                    { currencyCode = glDetails != null ? glDetails.CurrencyCode : SystemVariables.PL_HomeCurrencyCode; }

                    if (string.Compare(currencyCode, SystemVariables.PL_HomeCurrencyCode) != 0)
                    { Allocations.Remove(item); }
                }

                //Load last known settings
                int? offlineTerminalId = null;
                // Reselects the offline terminal last stored for this drawer. This is done after
                // OfflineTerminalIds is loaded so the match is made against the current list.
                POSDrawerEntity oPOSDrEntity = _pOSDrawersDB.GetPOSDrByDrName(DrawerName).Result;

                if (oPOSDrEntity != null)
                {
                    offlineTerminalId = oPOSDrEntity.OfflineTerminalId;
                }

                //Must be last as the ogricnal value can cahnge wene reloaded.
                if (offlineTerminalId.HasValue)
                { OfflineTerminalId = OfflineTerminalIds.Where(s => s.TerminalId == offlineTerminalId).FirstOrDefault(); }

                // Thrown inside the try, so the message is shown by the catch below. CashName is
                // then left unset, and the dialog still opens with an empty user list.
                if (UserNames.Count == 0)
                {
                    throw new Palladium.Common.Helpers.InvalidUserOperationException("No valid users were found to assign drawer to. You must have user security setup and the same user cannot be assigned to more than 1 drawer at a time.");
                }

                var tempCurrencyName = new CurrencyFormat();
                CashName = tempCurrencyName.ReturnHomeCurrencyName();
            }
            catch (Exception ex)
            {
                // Exceptions are shown but not rethrown, so the constructor always completes even
                // when loading fails partway.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Builds the assignment from the current selections, saves it, and closes the dialog
        /// through EventCloseForm.
        /// </summary>
        private void OkClick()
        {
            try
            {
                POSDrawerAssignHelper posDrawerAssign = new POSDrawerAssignHelper();
                posDrawerAssign.DrawerName = DrawerName;
                posDrawerAssign.AssignedUser = UserName;
                posDrawerAssign.CreateUser = CommonProperties.PL_oCurrentUser.UserName;
                // Relies on SelectedAllocation being non-null. GoodToGo only enables OK when it
                // is, but if it were null, the resulting exception would go to the error dialog.
                posDrawerAssign.CashTender = SelectedAllocation.Name;
                posDrawerAssign.IsAllowChangeUsers = IsAllowChangeUsers;
                // Each click creates a fresh session id, so every saved assignment gets its own
                // session.
                posDrawerAssign.DrawerSessionId = Guid.NewGuid();

                // A terminal picked in the list takes priority. Only when none is picked on a
                // terminal machine is the id read from TerminalSetup.xml. Text that is not a
                // number makes Convert.ToInt32 throw, and the catch below handles it.
                if (OfflineTerminalId != null)
                {
                    posDrawerAssign.OfflineTerminalId = OfflineTerminalId.TerminalId;
                }
                else if (IsTerminal()) //New terminal setup
                {
                    posDrawerAssign.OfflineTerminalId = Convert.ToInt32(GetTerminalId());
                }

                if (ProfileMenuId != null)
                {
                    posDrawerAssign.ProfileMenuId = ProfileMenuId.ProfileId;
                }

                if (SelectedShortcutsbar != null)
                {
                    posDrawerAssign.ShortcutbarId = SelectedShortcutsbar.ProfileId;
                }

                posDrawerAssign.SessionDate = SessionDate;
                posDrawerAssign.OpenCash = OpenCash;

                // Serialized before saving so the offline record holds exactly the values sent in
                // SavePOSDrawerAssign.
                var serObject = Palladium.Common.Helpers.Extensions.JSONSerilaize<POSDrawerAssignHelper>(posDrawerAssign);

                string recordsSaved = _pOSDrawersDB.SavePOSDrawerAssign(posDrawerAssign).Result;

                // Terminal machines also keep a JSON copy of the assignment, tagged with the
                // PosAssign action type.
                if (IsTerminal())
                {
                    _pOSDrawersDB.SaveOfflineDrawerData(serObject, (int)PosActionTypes.PosAssign);
                }

                //Close Form
                if (EventCloseForm != null)
                { EventCloseForm(true); }
            }
            catch (Exception ex)
            {
                // On failure the form stays open so the user can correct the selection and retry.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void CheckAllowChangeUsers()
        {
            //Show a usefull note to users.
            if (IsAllowChangeUsers == true)
            {
                IsChangeUserNoteVisible = true;
            }
            else
            {
                IsChangeUserNoteVisible = false;
            }
        }

        private void GoodToGo()
        {
            // OK is enabled only when a user name and a tender with a non-empty Name are both
            // present. For example, user "A" with a tender whose Name is "" leaves OK disabled.
            if (!string.IsNullOrEmpty(UserName) && SelectedAllocation != null && !string.IsNullOrEmpty(SelectedAllocation.Name))
            {
                IsOkEnable = true;
            }
            else
            {
                IsOkEnable = false;
            }
        }

        /// <summary>
        /// Static so the field initializer for _terminalVisible can call it. It returns true when
        /// TerminalSetup.xml exists in the Palladium folder under the roaming application data
        /// folder.
        /// </summary>
        public static bool IsTerminal()
        {
            bool blnSave = false;
            string path = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\TerminalSetup.xml";

            if (File.Exists(path))
            {
                blnSave = true;
            }

            return blnSave;
        }

        private string GetTerminalId()
        {
            string strTerminalId = "";
            string path = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\TerminalSetup.xml";

            if (File.Exists(path))
            {
                XmlDocument doc = new XmlDocument();
                // With no resolver, external DTDs and entities referenced by the file are not
                // fetched while loading.
                doc.XmlResolver = null;
                doc.Load(path);

                //Header
                strTerminalId = doc.DocumentElement.SelectSingleNode("/TerminalSetup/TerminalId").InnerText;
            }

            // Returns the TerminalId element's text, or an empty string when the file is missing.
            // A file without that element makes SelectSingleNode return null and the InnerText
            // access throw.
            return strTerminalId;
        }
    }
}
