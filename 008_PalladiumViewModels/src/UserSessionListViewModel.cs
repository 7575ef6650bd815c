/*
 * Shows a dialog listing the user sessions read through CommonAccessDB. On a terminal with a
 * network connection, the POS server connection string replaces the one passed in; otherwise the
 * default CommonAccessDB is used and the argument is ignored. The constructor starts the load
 * without waiting for it. GoodToGo enables OK once any user is ticked, and PickSessionCommand
 * closes the dialog through EventCloseForm with its boolean.
 */
using System;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.Entities;
using Palladium.CustomControls;
using System.Collections.Generic;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common.Enums;
using Palladium.DataAccess.Repository;
using GalaSoft.MvvmLight.Command;

namespace Palladium.ViewModels
{
    public class UserSessionListViewModel : BaseViewModel
    {
        /// <summary>
        /// isOk is passed straight through from PickSessionCommand's parameter.
        /// </summary>
        public delegate void DlgtCloseForm(bool isOk);
        public event DlgtCloseForm EventCloseForm;
        #region Properties
        private ObservableCollection<UserEntity> _usersList;
        public ObservableCollection<UserEntity> UsersList
        {
            set { _usersList = value; RaisePropertyChanged(() => UsersList); }
            get { return _usersList; }
        }

        private UserEntity _selectedUsersList;

        public UserEntity SelectedUsersList
        {
            set { _selectedUsersList = value; RaisePropertyChanged(() => SelectedUsersList); }
            get { return _selectedUsersList; }
        }

        private CommonAccessDB _commonAccessDB;
        public RelayCommand<bool> PickSessionCommand { get; set; }
        #endregion
        #region Constructor

        public UserSessionListViewModel(string serverConnectionString)
        {
            #region Terminal
            if (Common.Shared.SystemVariables.IsTerminal && Common.Helpers.CommonFunctions.CheckNet())
            {
                serverConnectionString = HelperClasses.CommonFunction.POSServerConnectionString();
                // A blank POS connection string makes the constructor throw, so no view model is
                // created.
                if (string.IsNullOrEmpty(serverConnectionString))
                    throw new Exception(Common.Shared.ExceptionMessage._233_2_40SQLMessage);
                _commonAccessDB = new CommonAccessDB(serverConnectionString);
            }
            else
                _commonAccessDB = new CommonAccessDB();
            #endregion

            UsersList = new ObservableCollection<UserEntity>();
            // Starts as an empty placeholder rather than null.
            SelectedUsersList = new UserEntity();
            PickSessionCommand = new RelayCommand<bool>(PickSessionClick);
            // LoadSessionData is async void, so the constructor returns before the rows arrive.
            // UsersList is then replaced, which raises the change notification.
            LoadSessionData();
        }

        #endregion
        #region Events
        public void PickSessionClick(bool isOk)
        {
            try
            {
                if (EventCloseForm != null)
                {
                    EventCloseForm(isOk);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion
        #region Private Method
        /// <summary>
        /// On failure the error is shown and UsersList stays the empty collection set in the
        /// constructor.
        /// </summary>
        public async void LoadSessionData()
        {
            try
            {
                IEnumerable<UserEntity> dbResult = await _commonAccessDB.GetUserSessionList();
                UsersList = new ObservableCollection<UserEntity>(dbResult);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private bool _isOkEnable;
        public bool IsOkEnabled
        {
            get { return _isOkEnable; }
            set { _isOkEnable = value; RaisePropertyChanged(() => IsOkEnabled); }
        }

        /// <summary>
        /// Nothing in this class calls this, so it must be called whenever a user's IsSelected
        /// changes. Example: three users with one ticked gives true; an empty or null list gives
        /// false.
        /// </summary>
        public void GoodToGo()
        {
            try
            {
                if (UsersList != null && UsersList.Count > 0)
                {
                    IsOkEnabled = UsersList.Where(s => s.IsSelected).Count() > 0 ? true : false;
                }
                else
                {
                    IsOkEnabled = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion
    }
}
