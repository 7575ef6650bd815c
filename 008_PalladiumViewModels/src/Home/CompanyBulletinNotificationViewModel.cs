/*
 * Loads the company bulletins waiting for the current user and records whether the user marked the
 * one on show read or unread. GetNotification fills BulletinsEntities from the bulletin repository
 * by the current user's name. BulletinId, BulletinDate, CreatedBy, BulletinNote and CRMGroup are
 * bound fields for the bulletin on show. ReadCommand hands the chosen read/unread flag out through
 * eventCloseAddForm, and UpdateNotificationDetails writes that flag with the current BulletinId,
 * the time and the user name. Both repository calls run in async void methods, so callers do not
 * wait for them and failures appear only in the error dialog.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.Home;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.ObjectModel;

namespace Palladium.ViewModels.Home
{
    /// <summary>
    /// The company bulletins the current user has not read yet, shown one at a time on the home
    /// page, and whether the user marked each one read or unread.
    /// </summary>
    public class CompanyBulletinNotificationViewModel : BaseViewModel
    {
        /// <summary>
        /// Repository for both the bulletin query and the read-state write; it is created once in
        /// the constructor.
        /// </summary>
        CompanyBulletinsDB _companyBulletinsDB;
        #region Attributes

        /// <summary>
        /// Set to true by UpdateNotificationDetails before its write is awaited, so it is already
        /// true if that write then fails.
        /// </summary>
        public bool IsValidClose;
        private Int64 _bulletinId;
        private DateTime _bulletinDate;
        private String _createdBy;
        private String _bulletinNote;
        private String _cRMGroup;
        private bool _isUnReadEnabled;
        private bool _isReadEnabled;
        private ObservableCollection<CompanyBulletinsEntity> _bulletinsEntities;

        public delegate void dlgtCloseAddForm(bool isValidClose);
        /// <summary>
        /// Raised by ReadClick with the flag the command received; ReadClick itself stores nothing,
        /// and with no subscriber the click does nothing.
        /// </summary>
        public event dlgtCloseAddForm eventCloseAddForm;

        #endregion

        #region Properties

        /// <summary>
        /// GetNotification replaces this collection as a whole rather than adding to it, so the
        /// setter's change notification is what tells bound views about new data.
        /// </summary>
        public ObservableCollection<CompanyBulletinsEntity> BulletinsEntities
        {
            get { return this._bulletinsEntities; }
            set
            {
                this._bulletinsEntities = value;
                RaisePropertyChanged(() => BulletinsEntities);
            }
        }

        public Int64 BulletinId
        {
            get { return this._bulletinId; }
            set
            {
                this._bulletinId = value;
                RaisePropertyChanged(() => BulletinId);
            }
        }

        public DateTime BulletinDate
        {
            get { return this._bulletinDate; }
            set
            {
                this._bulletinDate = value;
                RaisePropertyChanged(() => BulletinDate);
            }
        }

        public String CreatedBy
        {
            get { return this._createdBy; }
            set
            {
                this._createdBy = value;
                RaisePropertyChanged(() => CreatedBy);
            }
        }

        public String BulletinNote
        {
            get { return this._bulletinNote; }
            set
            {
                this._bulletinNote = value;
                RaisePropertyChanged(() => BulletinNote);
            }
        }

        public String CRMGroup
        {
            get { return this._cRMGroup; }
            set
            {
                this._cRMGroup = value;
                RaisePropertyChanged(() => CRMGroup);
            }
        }

        public bool IsReadEnabled
        {
            get { return _isReadEnabled; }
            set
            {
                _isReadEnabled = value;
                RaisePropertyChanged(() => IsReadEnabled);
            }
        }

        public bool IsUnReadEnabled
        {
            get { return _isUnReadEnabled; }
            set
            {
                _isUnReadEnabled = value;
                RaisePropertyChanged(() => IsUnReadEnabled);
            }
        }

        /// <summary>
        /// The command parameter is typed bool: true for read, false for unread.
        /// </summary>
        public RelayCommand<bool> ReadCommand { get; set; }
        #endregion

        public CompanyBulletinNotificationViewModel()
        {
            _companyBulletinsDB = new CompanyBulletinsDB();
            // Starts as an empty collection so bindings have a list before GetNotification
            // completes.
            BulletinsEntities = new ObservableCollection<CompanyBulletinsEntity>();
            this.ReadCommand = new RelayCommand<bool>(this.ReadClick);
        }

        #region "Methods"
        /// <summary>The bulletins waiting for the current user.</summary>
        public async void GetNotification()
        {
            try
            {
                // Relies on PL_oCurrentUser being set; if it is null, the exception is caught
                // below and shown.
                var data = await _companyBulletinsDB.GetNotificationByUser(CommonProperties.PL_oCurrentUser.UserName);
                // A null result becomes an empty collection, so BulletinsEntities is never null
                // after a load.
                BulletinsEntities = data == null ? new ObservableCollection<CompanyBulletinsEntity>() : new ObservableCollection<CompanyBulletinsEntity>(data);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void ReadClick(bool isRead)
        {
            try
            {
                if (this.eventCloseAddForm != null)
                    this.eventCloseAddForm(isRead);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>Records the current bulletin as read or unread by the current user.</summary>
        public async void UpdateNotificationDetails(bool isRead)
        {
            try
            {
                IsValidClose = true;
                CompanyBulletinsNotificationsEntity notification = new CompanyBulletinsNotificationsEntity();
                // Uses whatever BulletinId currently holds, so it must be set to the bulletin on
                // show before this call.
                notification.BulletinId = this.BulletinId;
                notification.IsRead = isRead;
                // ReadDate is local machine time, not a database time.
                notification.ReadDate = DateTime.Now;
                notification.UserName = CommonProperties.PL_oCurrentUser.UserName;
                await _companyBulletinsDB.UpdateNotificationDetails(notification);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
    }
}
