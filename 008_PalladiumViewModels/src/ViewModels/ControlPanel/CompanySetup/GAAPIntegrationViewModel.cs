/*
 * Backs a screen that lists GAAP integration stores and lets the user add, edit, delete, search by
 * store name, and toggle whether inactive stores are shown. Stores from GAAPIntegrationDB go into
 * two collections: GAAPStoreEntities holds the full decrypted list, and GAAPStoreGridEntities
 * holds the filtered subset the grid binds to. Adding and editing are handed to the subscriber of
 * EventGAAPAddEditStoresForm, and a true answer from it triggers a reload. Search and the inactive
 * toggle both rebuild the grid collection from the full list, and both read the shared IsInactive
 * flag.
 */
using System;
using System.Collections.ObjectModel;
using System.Linq;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel.CompanySetup;
using Palladium.Entities.CommonEntity.GAAP;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;
using System.Windows.Forms;
using System.Windows;

namespace Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup
{
    public class GAAPIntegrationViewModel : BaseViewModel
    {
        public delegate void DlgtCloseForm(bool isOk);
        /// <summary>
        /// The handler gets whether this is an edit and the store id (0 for a new store). It
        /// returns true when the form saved, which makes the list reload.
        /// </summary>
        public delegate bool DlgtGAAPAddEditStoresForm(bool isEdit, int storeId);

        #region Command

        public RelayCommand<bool> GAAPAddEditCommand { get; set; }
        public RelayCommand<bool> FilterActiveRecordCommand { get; set; }
        public RelayCommand DeleteGAAPStoreClickCommand { get; set; }

        #endregion Command

        #region String

        private string _searchText;

        #endregion String

        #region Entities

        private GAAPStoreEntity _selectedStoreEntity;
        private ObservableCollection<GAAPStoreEntity> _gaapStoreGridEntities;
        private ObservableCollection<GAAPStoreEntity> _gaapStoreEntities;

        #endregion Entities

        #region Model

        private GAAPIntegrationDB _gAAPIntegrationDB;

        #endregion

        public event DlgtCloseForm EventCloseForm;
        public event DlgtGAAPAddEditStoresForm EventGAAPAddEditStoresForm;

        #region Properties

        /// <summary>
        /// When false, only stores whose own IsInactive is false are shown; when true, all stores
        /// are shown. It starts false, and SearchFilter and FilterActiveRecordClick both read it.
        /// </summary>
        public bool IsInactive;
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
        public ObservableCollection<GAAPStoreEntity> GAAPStoreGridEntities
        {
            get { return _gaapStoreGridEntities; }
            set
            {
                _gaapStoreGridEntities = value;
                RaisePropertyChanged(() => GAAPStoreGridEntities);
            }
        }
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
                // Every change to the text re-runs the filter, so the grid updates as the user
                // types.
                SearchFilter();
            }
        }

        #endregion Properties

        public GAAPIntegrationViewModel()
        {
            _gAAPIntegrationDB = new GAAPIntegrationDB();
            _gaapStoreGridEntities = new ObservableCollection<GAAPStoreEntity>();
            _gaapStoreEntities = new ObservableCollection<GAAPStoreEntity>();
            GAAPAddEditCommand = new RelayCommand<bool>(AddEditGAAPStore);
            FilterActiveRecordCommand = new RelayCommand<bool>(FilterActiveRecordClick);
            DeleteGAAPStoreClickCommand = new RelayCommand(DeleteGAAPStoreClick);
            // RefreshData is async void, so the constructor returns before the stores arrive. The
            // collections start empty and are replaced once the load completes.
            RefreshData();
        }

        private async void RefreshData()
        {
            try
            {
            // The grid list and the full list are built from separate fetches, and each loop below
            // decrypts only the items of its own collection.
            var entities = await _gAAPIntegrationDB.GetGAAPStores();
            GAAPStoreGridEntities = new ObservableCollection<GAAPStoreEntity>(entities);
            entities = await _gAAPIntegrationDB.GetGAAPStores();
            GAAPStoreEntities = new ObservableCollection<GAAPStoreEntity>(entities);
            foreach (GAAPStoreEntity item in GAAPStoreGridEntities)
            {
                // API key, endpoint URL and EDI code are decrypted in place with the shared
                // ownership key before display.
                item.APIKey = EncryptionHelper.DecryptString(item.APIKey, SystemVariables.PL_EncryptKeyOwnership);
                item.EndpointURL = EncryptionHelper.DecryptString(item.EndpointURL, SystemVariables.PL_EncryptKeyOwnership);
                item.StoreEDICode = EncryptionHelper.DecryptString(item.StoreEDICode, SystemVariables.PL_EncryptKeyOwnership);
            }
            foreach (GAAPStoreEntity item in GAAPStoreEntities)
            {
                item.APIKey = EncryptionHelper.DecryptString(item.APIKey, SystemVariables.PL_EncryptKeyOwnership);
                item.EndpointURL = EncryptionHelper.DecryptString(item.EndpointURL, SystemVariables.PL_EncryptKeyOwnership);
                item.StoreEDICode = EncryptionHelper.DecryptString(item.StoreEDICode, SystemVariables.PL_EncryptKeyOwnership);
            }
            // Passing true applies the current IsInactive setting without toggling it, so a reload
            // keeps the view the user had chosen; search text is not reapplied here.
            FilterActiveRecordClick(true);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void AddEditGAAPStore(bool isEdit)
        {
            try
            {
                if (EventGAAPAddEditStoresForm != null)
                {
                    // An edit with no row selected returns quietly. An add sends id 0, and an edit
                    // sends the selected StoreId cast to int.
                    if (isEdit && SelectedStoreEntity == null)
                        return;
                    var storeId = isEdit ? (int)SelectedStoreEntity.StoreId : 0;
                    // The call returns only when the handler does, and its bool answer decides
                    // whether to reload.
                    var isOk = EventGAAPAddEditStoresForm(isEdit, storeId);
                    if (isOk)
                        RefreshData();
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public async void DeleteGAAPStoreClick()
        {
            try
            {
                if (SelectedStoreEntity != null)
                {
                    await _gAAPIntegrationDB.DeleteGAAPStore(SelectedStoreEntity.StoreId);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // The reload runs in finally, so the list is refreshed even when nothing was
                // selected or the delete threw.
                RefreshData();
            }
        }

        public void SearchFilter()
        {
            try
            {
                if (GAAPStoreEntities != null && GAAPStoreEntities.Count > 0
                    && !string.IsNullOrEmpty(SearchText))
                {
                    // This is a case-insensitive substring match on StoreName: with SearchText
                    // "ma", both "Main Street" and "Soma" match. The result is then narrowed to
                    // active stores unless IsInactive is true.
                    GAAPStoreGridEntities = new ObservableCollection<GAAPStoreEntity>(GAAPStoreEntities.Where(t => t.StoreName.ToLower().Contains(SearchText.ToLower())));

                    if (!IsInactive)
                        GAAPStoreGridEntities = new ObservableCollection<GAAPStoreEntity>(GAAPStoreGridEntities.Where(x => x.IsInactive == IsInactive));
                }
                else if (GAAPStoreEntities != null && GAAPStoreEntities.Count > 0)
                {
                    // Empty search text falls back to the same active-only or all-stores view that
                    // the toggle produces.
                    if (!IsInactive)
                        GAAPStoreGridEntities = new ObservableCollection<GAAPStoreEntity>(GAAPStoreEntities.Where(x => x.IsInactive == IsInactive));
                    else
                        GAAPStoreGridEntities = new ObservableCollection<GAAPStoreEntity>(GAAPStoreEntities);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public void FilterActiveRecordClick(bool IsFirst = false)
        {
            // A button click passes false and flips the flag, while RefreshData passes true to
            // reapply it. Starting at false, one click sets true and shows all stores; a second
            // click returns to active only.
            if (!IsFirst)
                IsInactive = !IsInactive;

            if (!IsInactive)
            {
                if (GAAPStoreEntities != null && GAAPStoreEntities.Count > 0)
                    GAAPStoreGridEntities = new ObservableCollection<GAAPStoreEntity>(GAAPStoreEntities.Where(x => x.IsInactive == IsInactive));
            }
            else
            {
                if (GAAPStoreEntities != null && GAAPStoreEntities.Count > 0)
                    GAAPStoreGridEntities = new ObservableCollection<GAAPStoreEntity>(GAAPStoreEntities);
            }
        }
    }
}
