/*
 * Lets the user pick one reason from a list loaded from the back-order repository and passes the
 * choice back to whoever opened the form. The constructor starts GetSOReasons, which fills
 * ReasonList and preselects its first entry, and SelectedReason drives IsValid. GetReasonCode
 * copies the selection into PickedReasonCode and raises EventCloseForm(true). CloseForm raises the
 * same event with false, so a listener should read PickedReasonCode only after a true result.
 */
using GalaSoft.MvvmLight.Command;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Palladium.ViewModels.AccountsReceivable
{
    public class BackOrdersViewModel : BaseViewModel
    {
        BackOrdersDB _BackOrdersDB;

        #region View Properties
        private List<BackOrderEntity> _backOrderList;
        /// <summary>
        /// Gets or sets value of BackOrderList.
        /// </summary>
        public List<BackOrderEntity> BackOrderList
        {
            get { return _backOrderList; }
            set { _backOrderList = value; RaisePropertyChanged(() => BackOrderList); }
        }

        private List<string> _reasonList;
        public List<string> ReasonList
        {
            get { return _reasonList; }
            set { _reasonList = value; RaisePropertyChanged(() => ReasonList); }
        }

        private string _selectedReason;
        public string SelectedReason
        {
            get { return _selectedReason; }
            // IsValid depends on the selection, so its change is announced here as well and bound
            // controls re-evaluate whenever the reason changes.
            set { _selectedReason = value; RaisePropertyChanged(() => SelectedReason); RaisePropertyChanged(() => IsValid); }
        }

        public bool IsValid
        {
            get
            {
                if (_selectedReason != null)
                    return true;
                return false;
            }
        }

        /// <summary>
        /// Stays empty until GetReasonCode succeeds. It is a plain field, so setting it raises no
        /// change notification.
        /// </summary>
        public string PickedReasonCode = string.Empty;

        #endregion

        #region Command

        public RelayCommand GetReasonCodeCommand { get; set; }
        public RelayCommand CloseFormCommand { get; set; }

        #endregion

        #region Events
        public delegate void DlgtCloseForm(bool isOk);
        public event DlgtCloseForm EventCloseForm;
        #endregion

        /// <summary>
        /// Initializes new instance of BackOrdersViewModel
        /// </summary>
        public BackOrdersViewModel()
        {
            _BackOrdersDB = new BackOrdersDB();
            GetReasonCodeCommand = new RelayCommand(GetReasonCode);
            CloseFormCommand = new RelayCommand(CloseForm);

            // Starts an async void load without awaiting it, so the constructor returns before
            // ReasonList is filled.
            GetSOReasons();
        }

        #region Close Form
        private void CloseForm()
        {
            if (EventCloseForm != null)
                EventCloseForm(false);
        }
        #endregion

        public async void GetSOReasons()
        {
            try
            {
                var result = await _BackOrdersDB.GetSOReasons();
                ReasonList = new List<string>(result);

                // Preselecting the first reason makes IsValid true as soon as any reason exists.
                // With an empty list the selection stays null.
                if (ReasonList.Any())
                    SelectedReason = ReasonList.FirstOrDefault();
            }
            catch (Exception ex)
            {
                // A failed load clears the list instead of leaving old entries, and the error is
                // shown here rather than rethrown.
                ReasonList = null;
                ErrorDialog.ShowDialog(ex);
            }
        }

        public void GetReasonCode()
        {
            try
            {
                // The exception is caught below and shown through ErrorDialog, so nothing is
                // picked and the form stays open.
                if (SelectedReason == null)
                    throw new InvalidUserOperationException(ExceptionMessage.SelectCancelationMessage);

                PickedReasonCode = SelectedReason;

                if (EventCloseForm != null)
                    EventCloseForm(true);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

    }
}
