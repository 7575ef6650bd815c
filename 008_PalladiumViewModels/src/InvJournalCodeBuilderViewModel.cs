/*
 * Backs a pick-list dialog of journal-code accounts. The constructor loads AccountEntity rows from
 * InvJournalCodesDB, CheckAllCommand sets every row's IsSelected to one shared value, and
 * CloseFormCommand raises EventCloseForm with the OK or cancel flag so the view can close. OK is
 * accepted only when at least one account is selected, while cancel closes without checking.
 * Loading is async, so the list can still be null when a command runs; the resulting exceptions
 * are shown through ErrorDialog.
 */
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using System;
using System.Collections.ObjectModel;
using System.Linq;

namespace Palladium.ViewModels
{
    /// <summary>
    /// Provides methods for Inventory journal Code builder.
    /// </summary>
    /// 

    public class InvJournalCodeBuilderViewModel : BaseViewModel
    {
        #region Declarations

        private InvJournalCodesDB _invJournalCodesDB;
        private bool _isOkEnable;
        private ObservableCollection<AccountEntity> _journalCodeBuilderList;
        /// <summary>
        /// The bool parameter says whether OK (true) or cancel (false) was pressed.
        /// </summary>
        public RelayCommand<bool> CloseFormCommand { get; set; }
        public RelayCommand CheckAllCommand { get; set; }
        /// <summary>
        /// Remembers the last check-all state; it starts false, so the first click selects every
        /// row.
        /// </summary>
        private bool _isCheckAll;

        #endregion

        #region Delegates
        public delegate void DlgtCloseForm(bool isOk);
        /// <summary>
        /// Raised with the OK/cancel flag once the dialog may close; nothing happens if no handler
        /// is attached.
        /// </summary>
        public event DlgtCloseForm EventCloseForm;
        #endregion

        #region Properties

        public bool IsOkEnable
        {
            get { return _isOkEnable; }
            set
            {
                _isOkEnable = value;
                RaisePropertyChanged(() => IsOkEnable);
            }
        }

        public ObservableCollection<AccountEntity> JournalCodeBuilderList
        {
            get { return _journalCodeBuilderList; }
            set
            {
                _journalCodeBuilderList = value;
                RaisePropertyChanged(() => JournalCodeBuilderList);
            }
        }


        #endregion

        #region Constructor

        /// <summary>
        /// Constructor added to intialize the commands
        /// </summary>
        public InvJournalCodeBuilderViewModel()
        {
            _invJournalCodesDB = new InvJournalCodesDB();
            CloseFormCommand = new RelayCommand<bool>(CloseForm);
            CheckAllCommand = new RelayCommand(CheckAllItem);
            // GetAccountData is async void, so the constructor returns before the list is filled.
            GetAccountData();
        }
        #endregion

        #region Service Call

        /// <summary>
        /// This method gets Inv journal code building data.
        /// </summary>
        private async void GetAccountData()
        {
            try
            {

                var result = await _invJournalCodesDB.GetInvJournalCodeBuilderData();
                JournalCodeBuilderList = new ObservableCollection<AccountEntity>(result);
                // OK is disabled when the list is empty and enabled otherwise.
                if (JournalCodeBuilderList.Count == 0)
                {
                    IsOkEnable = false;
                }
                else
                {
                    IsOkEnable = true;
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// This method closes form if user clicks the form close button.
        /// </summary>
        private void CloseForm(bool isOk)
        {
            try
            {
                if (isOk)
                {
                    // Rejects OK with a message when no account is selected, and returns so the
                    // close event is not raised.
                    if (!JournalCodeBuilderList.Any(j => j.IsSelected))
                    {
                        ErrorDialog.ShowDialog(new InvalidUserOperationException(ExceptionMessage.SelectAtleastOneMessage));
                        return;
                    }
                }
                if (EventCloseForm != null)
                {
                    EventCloseForm(isOk);
                }

            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }
        /// <summary>
        /// This method Select all items in the journal code list
        /// </summary>
        private void CheckAllItem()
        {
            try
            {
                // Flips the remembered state instead of reading the rows, so rows checked by hand
                // are all overwritten with the new value.
                _isCheckAll = !_isCheckAll;
                foreach (var account in JournalCodeBuilderList)
                {
                    account.IsSelected = _isCheckAll;
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }
        #endregion
    }
}
