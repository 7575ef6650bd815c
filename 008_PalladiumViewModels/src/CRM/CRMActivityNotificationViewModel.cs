using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.Home;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;

namespace Palladium.ViewModels.CRM
{
    /// <summary>
    /// Shows one activity notification and records whether the current user marked it read or
    /// unread.
    /// </summary>
    public class CRMActivityNotificationViewModel : BaseViewModel
    {
        CompanyBulletinsDB _companyBulletinsDB;
        #region Attributes

        public bool IsValidClose;
        private Int64 _bulletinId;
        private DateTime _bulletinDate;
        private String _createdBy;
        private String _bulletinNote;
        private string _notificationsType;
        private String _cRMGroup;
        private bool _isUnReadEnabled;
        private bool _isReadEnabled;

        /// <summary>
        /// For Closing the FlyOut
        /// </summary>
        /// <param name="isValidClose"></param>
        public delegate void dlgtCloseAddForm(bool isValidClose);
        public event dlgtCloseAddForm eventCloseAddForm;

        #endregion

        #region Properties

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
        public String NotificationsType
        {
            get { return this._notificationsType; }
            set
            {
                this._notificationsType = value;
                RaisePropertyChanged(() => NotificationsType);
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
            get
            {
                return _isReadEnabled;
            }

            set
            {
                _isReadEnabled = value;
                RaisePropertyChanged(() => IsReadEnabled);
            }
        }

        public bool IsUnReadEnabled
        {
            get
            {
                return _isUnReadEnabled;
            }

            set
            {
                _isUnReadEnabled = value;
                RaisePropertyChanged(() => IsUnReadEnabled);
            }
        }

        public RelayCommand<bool> ReadCommand { get; set; }
        #endregion
        
        public CRMActivityNotificationViewModel()
        {
            _companyBulletinsDB = new CompanyBulletinsDB();
            // The command parameter must be a bool; it is passed straight through as the read
            // choice.
            this.ReadCommand = new RelayCommand<bool>(this.ReadClick);
        }

        #region "Methods"
        /// <summary>
        /// Only raises the close event with the chosen read state; saving is left to whoever
        /// handles the event, normally through UpdateNotificationDetails.
        /// </summary>
        private void ReadClick(bool isRead)
        {
            try
            {
                // With no subscriber the click does nothing, and the flyout stays open.
                if (this.eventCloseAddForm != null)
                    this.eventCloseAddForm(isRead);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// async void: callers cannot await or observe completion, so the close event may already
        /// have fired before the save finishes. Exceptions are caught here and shown in a dialog,
        /// because an async void method has no task to carry them.
        /// </summary>
        public async void UpdateNotificationDetails(bool isRead)
        {
            try
            {
                // IsValidClose is set before the save is attempted, so it stays true even if the
                // update throws.
                IsValidClose = true;
                CRMActivityEntity oCRMActivityEntity = new CRMActivityEntity();
                oCRMActivityEntity.ActivityID = this.BulletinId;
                oCRMActivityEntity.IsNotificationRead = isRead;
                // The read time is the local clock at the moment of saving, not the moment the
                // user clicked.
                oCRMActivityEntity.NotificationReadDate = DateTime.Now;
                oCRMActivityEntity.CreatedUser = this.CreatedBy;
                oCRMActivityEntity.NotificationsType = this.NotificationsType;
                // Assumes a current user is set; a null PL_oCurrentUser throws here and ends in
                // the error dialog with nothing saved.
                oCRMActivityEntity.UpdatedUser = CommonProperties.PL_oCurrentUser.UserName;
                await _companyBulletinsDB.UpdateActivityNotificationDetails(oCRMActivityEntity);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
    }
}
