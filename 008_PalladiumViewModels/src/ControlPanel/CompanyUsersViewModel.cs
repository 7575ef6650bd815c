/*
 * Shows the sessions connected to the current database and lets the user end a session that
 * belongs to another machine. GetData loads the database name and session list from CompanyUsersDB
 * and keeps only non-background rows for that database. KillProcess asks for confirmation, ends
 * the selected session by SPID and reloads the list. CanKill is derived from SelectedUser, which
 * is why the SelectedUser setter raises change notifications for both. Closing raises
 * eventCloseForm with the retry flag passed by the view.
 */
using GalaSoft.MvvmLight.CommandWpf;
using GalaSoft.MvvmLight.Messaging;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using System;
using System.Collections.ObjectModel;
using System.Collections.Generic;
using System.Linq;
using System.Windows;

namespace Palladium.ViewModels.ControlPanel
{
    public class CompanyUsersViewModel : BaseViewModel
    {
        #region Events
        public delegate void dlgtCloseForm(bool isRetry);
        public event dlgtCloseForm eventCloseForm;

        #endregion

        #region Data Projects
        private CompanyUsersDB _companyUsersDB;
        private ObservableCollection<CompanyUserEntity> _users;
        public ObservableCollection<CompanyUserEntity> Users
        {
            get
            {
                return _users;
            }

            set
            {
                _users = value;
                RaisePropertyChanged(() => Users);
            }
        }

        private CompanyUserEntity _selectedUser;
        public CompanyUserEntity SelectedUser
        {
            get
            {
                return _selectedUser;
            }

            set
            {
                _selectedUser = value;
                RaisePropertyChanged(() => SelectedUser);
                // CanKill has no setter of its own, so its change is raised whenever the selection
                // changes.
                RaisePropertyChanged(() => CanKill);
            }
        }

        /// <summary>
        /// False when nothing is selected or when the session's MachineName matches this computer,
        /// compared after trimming and ignoring case. For example, "PC01 " and "pc01" count as the
        /// same machine, so that session cannot be killed from here.
        /// </summary>
        public bool CanKill
        {
            get
            {
                if (SelectedUser != null && SelectedUser.MachineName.Trim().ToUpper() != Environment.MachineName.ToUpper())
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
        }

        private bool _isRetryVisible;
        public bool IsRetryVisible
        {
            get
            {
                return _isRetryVisible;
            }

            set
            {
                _isRetryVisible = value;
                RaisePropertyChanged(() => IsRetryVisible);
            }
        }
        #endregion

        #region Commands
        public RelayCommand RefreshCommand { get; set; }
        public RelayCommand KillCommand { get; set; }
        public RelayCommand<bool> CloseCommand { get; set; }
        #endregion

        #region constructor
        /// <summary>
        /// isRetry only sets whether the retry option is visible; the list load starts immediately.
        /// </summary>
        public CompanyUsersViewModel(bool isRetry = false)
        {
            _companyUsersDB = new CompanyUsersDB();

            // Assigning Commands
            RefreshCommand = new RelayCommand(GetData);
            KillCommand = new RelayCommand(KillProcess);
            CloseCommand = new RelayCommand<bool>(CloseForm);
            IsRetryVisible = isRetry;
            GetData();
        }

        #endregion

        #region Methods
        private void CloseForm(bool isRetry)
        {
            if (eventCloseForm != null)
            {
                eventCloseForm(isRetry);
            }
        }

        /// <summary>
        /// This is async void, so Users stays null until both queries finish. A failure leaves the
        /// previous list in place and shows the error.
        /// </summary>
        private async void GetData()
        {
            try
            {
                string currentDB = await _companyUsersDB.GetDatabaseName();
                IEnumerable<CompanyUserEntity> users = await _companyUsersDB.GetUsersList();
                Users = new ObservableCollection<CompanyUserEntity>(users);
                // Replaces the unfiltered collection with the rows whose DBName is non-empty and
                // equals the current database, and whose trimmed, upper-cased Status is not
                // "BACKGROUND".
                Users = new ObservableCollection<CompanyUserEntity>(Users.Where(u => !string.IsNullOrEmpty(u.DBName) && u.DBName == currentDB && u.Status.Trim().ToUpper() != "BACKGROUND"));
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private async void KillProcess()
        {
            try
            {
                if (SelectedUser == null)
                {
                    return;
                }

                // Anything other than Yes cancels without contacting the database.
                if (MessageBox.Show(SystemVariables.KillWarningMessage, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) != MessageBoxResult.Yes)
                {
                    return;
                }

                await _companyUsersDB.KillProcess(SelectedUser.SPID);

                // Reloads the list without awaiting it, so errors in the reload are shown by
                // GetData's own catch.
                GetData();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion
    }
}
