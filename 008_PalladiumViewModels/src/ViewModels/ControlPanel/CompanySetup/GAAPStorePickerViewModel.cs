/*
 * Backs a picker that lists active GAAP stores so the user can choose one, filtering the list by
 * store name as they type. RefreshData loads and decrypts the stores, drops inactive ones, and
 * keeps a snapshot in _allStoreEntities. SearchFilter rebuilds the bound GAAPStoreEntities from
 * that snapshot. The form is closed through EventCloseForm, with true for a confirmed choice and
 * false for cancel.
 */
using System;
using System.Linq;
using System.Collections.ObjectModel;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel.CompanySetup;
using Palladium.Entities.CommonEntity.GAAP;
using System.Collections.Generic;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight;

namespace Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup
{
    public class GAAPStorePickerViewModel : BaseViewModel
    {
        public delegate void DlgtCloseForm(bool isOk);

        #region Command

        public RelayCommand AddCommand { get; set; }
        public RelayCommand ClosePickerFormCommand { get; set; }

        #endregion Command

        #region String

        private string _searchText;

        #endregion String

        #region Entities

        private GAAPStoreEntity _selectedStoreEntity;
        private ObservableCollection<GAAPStoreEntity> _gaapStoreEntities;
        /// <summary>
        /// This is an unfiltered copy of the active stores; filtering from it rather than from
        /// GAAPStoreEntities lets a shorter search widen the results again. It starts empty, so a
        /// search before loading finishes changes nothing.
        /// </summary>
        private List<GAAPStoreEntity> _allStoreEntities = new List<GAAPStoreEntity>();

        #endregion Entities

        #region Model

        private GAAPIntegrationDB _gAAPIntegrationDB;

        #endregion Entities

        public event DlgtCloseForm EventCloseForm;

        #region Properties

        public GAAPStoreEntity SelectedStoreEntity { get { return _selectedStoreEntity; } set { _selectedStoreEntity = value; RaisePropertyChanged(() => GAAPStoreEntities); } }
        public ObservableCollection<GAAPStoreEntity> GAAPStoreEntities
        {
            get { return _gaapStoreEntities; }
            set
            {
                _gaapStoreEntities = value;
                RaisePropertyChanged(() => GAAPStoreEntities);
            }
        }
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
                SearchFilter();
            }
        }

        #endregion Properties

        public GAAPStorePickerViewModel()
        {
            _gAAPIntegrationDB = new GAAPIntegrationDB();
            _gaapStoreEntities = new ObservableCollection<GAAPStoreEntity>();
            AddCommand = new RelayCommand(AddClick);
            ClosePickerFormCommand = new RelayCommand(ClosePickerForm);
            // This call is not awaited, so the list fills after the constructor returns.
            RefreshData();
        }

        private async void RefreshData()
        {
            var entities = await _gAAPIntegrationDB.GetGAAPStores();
            GAAPStoreEntities = new ObservableCollection<GAAPStoreEntity>(entities);
            foreach (GAAPStoreEntity item in GAAPStoreEntities)
            {
                // The secret fields are decrypted in place with the shared ownership key before
                // the list is shown.
                item.APIKey = EncryptionHelper.DecryptString(item.APIKey, SystemVariables.PL_EncryptKeyOwnership);
                item.EndpointURL = EncryptionHelper.DecryptString(item.EndpointURL, SystemVariables.PL_EncryptKeyOwnership);
                item.StoreEDICode = EncryptionHelper.DecryptString(item.StoreEDICode, SystemVariables.PL_EncryptKeyOwnership);
            }
            // Only stores whose IsInactive is false can be picked, and the snapshot below is taken
            // after this filter.
            GAAPStoreEntities = new ObservableCollection<GAAPStoreEntity>(GAAPStoreEntities.Where(x => x.IsInactive == false));
            _allStoreEntities = GAAPStoreEntities.ToList();
        }

        private void AddClick()
        {
            try
            {
                // Add without a selection does nothing, so the form closes with true only when a
                // store is chosen.
                if (SelectedStoreEntity != null)
                {
                    if (EventCloseForm != null)
                        EventCloseForm(true);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// This function will close picker form
        /// </summary>
        private void ClosePickerForm()
        {
            // Passing false tells the subscriber the picker was cancelled rather than confirmed.
            if (EventCloseForm != null)
                EventCloseForm(false);
        }

        public void SearchFilter()
        {
            try
            {
                // This is a case-insensitive substring match on StoreName, so "nor" matches "North
                // Mall". Empty or null text restores the full active list.
                if (_allStoreEntities != null && _allStoreEntities.Count > 0
                    && !string.IsNullOrEmpty(SearchText))
                {
                    GAAPStoreEntities = new ObservableCollection<GAAPStoreEntity>(_allStoreEntities.Where(t => t.StoreName.ToLower().Contains(SearchText.ToLower())));
                }
                else if (_allStoreEntities != null && _allStoreEntities.Count > 0)
                {
                    GAAPStoreEntities = new ObservableCollection<GAAPStoreEntity>(_allStoreEntities);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
    }
}
