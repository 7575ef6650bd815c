/*
 * Backs a location picker for one part number. The constructor records the part number, a
 * warehouses-only flag and an item/journal type, then starts an asynchronous load of candidate
 * inventory locations. Once that load succeeds, it fills InvLocationEntities and goes on to fetch
 * the part's stock at related companies into RelatedCompanyInvList. The view binds to the
 * selection, which drives IsValidToPick. The OK or cancel choice comes back through
 * LocationPickerCommand, which raises EventPickLocation for whatever hosts the picker.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.Inventory;
using Palladium.Entities;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections.ObjectModel;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.ViewModels.HelperClasses;
using System.Windows;
using Palladium.Common.Enums;
using System.Linq;

namespace Palladium.ViewModels
{
    public class InvLocationPickerViewModel : BaseViewModel
    {

        #region Properties

        private string _partNumber;
        private bool _isWarehousesOnly;
        /// <summary>
        /// Derived in InvLocationLoad from _invItemType rather than passed in, so it reflects only
        /// the type given to the constructor.
        /// </summary>
        private bool _isServiceExpense;
        private int _invItemType;
        private InvLocationPickerEntity _selectedLocationEntity;
        private ObservableCollection<InvLocationPickerEntity> _invLocationEntities;
        private InvLocationPickerDB _invLocationPickerDB;

        private ObservableCollection<InvVendorEntity> _relatedCompanyInvList;

        public ObservableCollection<InvVendorEntity> RelatedCompanyInvList
        {
            get { return _relatedCompanyInvList; }
            set
            {
                _relatedCompanyInvList = value;
                RaisePropertyChanged(() => RelatedCompanyInvList);
            }
        }


        public ObservableCollection<InvLocationPickerEntity> InvLocationEntities
        {
            get { return _invLocationEntities; }
            set
            {
                _invLocationEntities = value;
                RaisePropertyChanged(() => InvLocationEntities);
            }
        }
        /// <summary>
        /// Setting the selection also raises IsValidToPick, because that property has no field of
        /// its own and the view would otherwise keep a stale picking state.
        /// </summary>
        public InvLocationPickerEntity SelectedLocationEntity
        {
            get { return _selectedLocationEntity; }
            set
            {
                _selectedLocationEntity = value;
                RaisePropertyChanged(() => SelectedLocationEntity);
                RaisePropertyChanged(() => IsValidToPick);
            }
        }
        private string _cancelText = "Cancel";
        public string CancelText
        {
            get { return _cancelText; }
            set
            {
                _cancelText = value;
                RaisePropertyChanged(() => CancelText);
            }
        }
        private string _windowTitle = SystemVariables.InvLocationPickerTitle1;
        public string WindowTitle
        {
            get { return _windowTitle; }
            set
            {
                _windowTitle = value;
                RaisePropertyChanged(() => WindowTitle);
            }
        }
        private bool _isOkVisible = true;
        public bool IsOkVisible
        {
            get { return _isOkVisible; }
            set
            {
                _isOkVisible = value;
                RaisePropertyChanged(() => IsOkVisible);
            }
        }


        /// <summary>
        /// True for any non-null selection, with no further check on the chosen location; selecting
        /// any row after load is enough to pick.
        /// </summary>
        public bool IsValidToPick
        {
            get
            {
                if (_selectedLocationEntity == null)
                    return false;
                else
                    return true;
            }
        }
        #endregion

        #region Commands
        /// <summary>
        /// The bool parameter reaches PickLocation unchanged and is passed on to subscribers as
        /// isOk, so one command serves both the OK path (true) and the cancel path (false).
        /// </summary>
        public RelayCommand<bool> LocationPickerCommand { get; set; }
        #endregion

        #region Delegates and Events..
        public delegate void DlgtPickLocation(bool isOk);
        public event DlgtPickLocation EventPickLocation;
        #endregion

        #region Constractor
        /// <summary>
        /// Constractor...
        /// </summary>
        /// <param name="isShowWarehousesOnly">Control will only returns the items eligible to placed in WH</param>
        public InvLocationPickerViewModel(string partNumber, bool isShowWarehousesOnly, int itemServJourType = 0)
        {
            _partNumber = partNumber;
            _isWarehousesOnly = isShowWarehousesOnly;
            _invItemType = itemServJourType;
            RelatedCompanyInvList = new ObservableCollection<InvVendorEntity>();
            _invLocationPickerDB = new InvLocationPickerDB();
            LocationPickerCommand = new RelayCommand<bool>(PickLocation);

            // InvLocationLoad is async void and not awaited, so construction finishes before any
            // data arrives, and InvLocationEntities stays null until the query returns.
            InvLocationLoad();
        }
        #endregion

        #region Methods
        public void PickLocation(bool isOK)
        {
            // Without a subscriber the pick is dropped; the null check avoids a
            // NullReferenceException when no host has attached.
            if (EventPickLocation != null)
                EventPickLocation(isOK);
        }

        public async void InvLocationLoad()
        {
            try
            {
                // Service-expense mode is on only for BuyExpenseEntry and TimeExpenseEntry; any
                // other type leaves it false.
                _isServiceExpense = _invItemType == (int)StockJournalType.BuyExpenseEntry || _invItemType == (int)StockJournalType.TimeExpenseEntry ? true : false;
                // The query is scoped by the current user's user name as well as by part number,
                // warehouse flag and service-expense mode.
                var results = await _invLocationPickerDB.GetInvLocationData(_isServiceExpense, _partNumber, _isWarehousesOnly, CommonProperties.PL_oCurrentUser.UserName);
                // Null and empty results both yield an empty collection, so after a successful
                // load the view never binds to null.
                if (results != null && results.Count() > 0)
                    InvLocationEntities = new ObservableCollection<InvLocationPickerEntity>(results);
                else
                    InvLocationEntities = new ObservableCollection<InvLocationPickerEntity>();
                // Related-company stock is fetched only after the location query succeeds; if that
                // query throws, this call is skipped and RelatedCompanyInvList keeps its earlier
                // contents. It is not awaited, so InvLocationLoad completes without waiting for
                // it.
                RefreshOtherCompaniesInvs();
            }
            catch (Exception ex)
            {

                ErrorDialog.ShowDialog(ex,false);
            }
        }

        public async void RefreshOtherCompaniesInvs()
        {
            try
            {
                // Clearing first empties the bound list while the query runs, so earlier rows are
                // not shown during the wait.
                RelatedCompanyInvList.Clear();
                var results = await _invLocationPickerDB.GetRelatedCompanyInv(_partNumber);

                // A new collection replaces the cleared one, raising RelatedCompanyInvList's
                // change notification so bindings switch to it.
                RelatedCompanyInvList = new ObservableCollection<InvVendorEntity>(results);

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
                // Leaves the current list empty after a failure rather than partly filled.
                RelatedCompanyInvList.Clear();
            }
        }
        #endregion


    }
}
