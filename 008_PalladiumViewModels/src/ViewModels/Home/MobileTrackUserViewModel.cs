/*
 * Collects the current user's name and email, the company name, the database name and a default
 * options entity so they can be displayed. The constructor copies the user and company values from
 * static settings, starts the database name lookup without waiting for it, and then fetches the
 * default options synchronously. The database name therefore arrives after construction and
 * reaches the view through its change notification. Each step reports failures in an error dialog
 * instead of throwing them to the caller.
 */
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common;
using System;

namespace Palladium.ViewModels.ViewModels.Home
{
    public class MobileTrackUserViewModel : BaseViewModel
    {
        private string _userName;
        private string _userEmail;
        private string _companyName;
        private string _databaseName;
        /// <summary>
        /// A public field, not a property, so replacing it raises no change notification. It starts
        /// as an empty CoOptEntity and is overwritten by GetMobileDashboardLink.
        /// </summary>
        public CoOptEntity DefaultOptions;
        public string UserName
        {
            get { return _userName; }
            set
            {
                _userName = value;
                RaisePropertyChanged(() => UserName);
            }
        }

        public string UserEmail
        {
            get { return _userEmail; }
            set
            {
                _userEmail = value;
                RaisePropertyChanged(() => UserEmail);
            }
        }

        public string CompanyName
        {
            get { return _companyName; }
            set
            {
                _companyName = value;
                RaisePropertyChanged(() => CompanyName);
            }
        }

        public string DatabaseName
        {
            get { return _databaseName; }
            set
            {
                _databaseName = value;
                RaisePropertyChanged(() => DatabaseName);
            }
        }

        public MobileTrackUserViewModel()
        {
            try
            {
                DefaultOptions = new CoOptEntity();
                UserName = CommonProperties.PL_oCurrentUser.UserName;
                UserEmail = CommonProperties.PL_oCurrentUser.Email;
                CompanyName = Settings.mSysVariables.PL_CurrentCompanyName;
                // This call is async void and not awaited, so the constructor carries on and
                // DatabaseName is set later, when the lookup completes.
                GetDatabaseName();
                GetMobileDashboardLink();

            }
            catch (Exception exception)
            {
                // The object is still constructed, keeping whatever values were set before the
                // exception.
                CustomControls.ErrorDialog.ShowDialog(exception);
            }
        }
        private async void GetDatabaseName()
        {
            try
            {
                var companyUsersDB = new CompanyUsersDB();
                var databaseName = await companyUsersDB.GetDatabaseName();
                // Replace removes every occurrence of "paldb", not just a prefix, so "paldbdemo"
                // becomes "demo". A null result throws and goes to the error dialog.
                DatabaseName = databaseName.Replace("paldb", "");
            }
            catch (Exception exception)
            {
                CustomControls.ErrorDialog.ShowDialog(exception);
            }
        }
        private void GetMobileDashboardLink()
        {
            try
            {
                var  CommonAccessDB= new CommonAccessDB();
                // Result blocks the calling thread until the fetch finishes. A failed task
                // surfaces here as an AggregateException, which the catch below shows.
                this.DefaultOptions = CommonAccessDB.GetDefaultNotes().Result;

            }
            catch (Exception exception)
            {
                CustomControls.ErrorDialog.ShowDialog(exception);
            }
        }
    }
}
