/*
 * Lets a user pick an asset from a searchable, paged list. On construction it loads assets from
 * the workshop repository, keeps the active ones and shows them one page at a time; typing a
 * search term refilters and restarts at page one. Both paths store the full filtered list in a
 * private field, then set MaxPage and PageNumber, whose setters call EnablePaging to cut out the
 * visible page and set the navigation flags. Choosing an asset, or asking for a new one, is passed
 * out through events for the hosting view to handle.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;

namespace Palladium.ViewModels.Workshop
{
    public class AssetNumberPickerViewModel : BaseViewModel
    {
        AssetNumberPickerDB _assetNumberPickerDB;

        #region - P R O P E R T I E S -

        /// <summary>
        /// The view subscribes to these events. Each is raised only if a handler is attached, and
        /// the pick event carries the bool passed to PickAssetCommand.
        /// </summary>
        public delegate void dlgtOpenAddEditAssetForm();
        public delegate void dlgtPickAsset(bool isOk);
        public event dlgtOpenAddEditAssetForm eventOpenAddEditAssetForm;
        public event dlgtPickAsset EventPickAssetNumber;

        #region - Paging Properties -

        /// <summary>
        /// One-based page index; together with _maxPage it decides the slice taken in EnablePaging.
        /// </summary>
        private int _pageNumber = 1;
        private int _maxPage = 1;
        private bool _isEnablePageBackward;
        private bool _isEnablePageForward;

        #endregion

        #region - Search Properties -

        private string _searchText;

        #endregion

        #region - Assets Collection Properties -

        private ObservableCollection<AssetEntity> _assets;
        private ObservableCollection<AssetEntity> _activeAssetItems;
        private AssetEntity _selectedAssetItem;
        /// <summary>
        /// Holds the whole filtered list being paged. It is kept apart from ActiveAssetItems
        /// because EnablePaging replaces ActiveAssetItems with only the current page's slice.
        /// </summary>
        private ObservableCollection<AssetEntity> _pagedSourceItems;

        public ObservableCollection<AssetEntity> AllAssets
        {
            get
            {
                return _assets;
            }
            set
            {
                _assets = value;
                RaisePropertyChanged(() => AllAssets);
            }
        }
        /// <summary>
        /// Holds the filtered list only briefly during a load or search; after EnablePaging runs it
        /// holds just the current page.
        /// </summary>
        public ObservableCollection<AssetEntity> ActiveAssetItems
        {
            get
            {
                return _activeAssetItems;
            }
            set
            {
                _activeAssetItems = value;
                RaisePropertyChanged(() => ActiveAssetItems);
            }
        }
        public AssetEntity SelectedAssetItem
        {
            get
            {
                return _selectedAssetItem;
            }
            set
            {
                _selectedAssetItem = value;
                RaisePropertyChanged(() => SelectedAssetItem);
            }
        }

        public bool IsEnablePageBackward
        {
            get
            {
                return _isEnablePageBackward;
            }
            set
            {
                _isEnablePageBackward = value;
                RaisePropertyChanged(() => IsEnablePageBackward);
            }
        }
        public int PageNumber
        {
            get
            {
                return _pageNumber;
            }
            set
            {
                // Every page change, including those from the commands below, reslices
                // ActiveAssetItems and updates the navigation flags through EnablePaging.
                _pageNumber = value;
                RaisePropertyChanged(() => PageNumber);
                EnablePaging();
            }
        }
        public int MaxPage
        {
            get
            {
                return _maxPage;
            }
            set
            {
                _maxPage = value;
                RaisePropertyChanged(() => MaxPage);
                // Keeps the page in range when the list shrinks. For example, on page 4 with
                // MaxPage dropping to 2, the page becomes 2 and is resliced.
                if (_pageNumber > value)
                {
                    PageNumber = value;
                }
            }
        }
        public bool IsEnablePageForward
        {
            get
            {
                return _isEnablePageForward;
            }
            set
            {
                _isEnablePageForward = value;
                RaisePropertyChanged(() => IsEnablePageForward);
            }
        }
        public string SearchText
        {
            get
            {
                return _searchText;
            }
            set
            {
                // The search runs before the change notification, so listeners already see the
                // refiltered ActiveAssetItems.
                _searchText = value;
                AssetSearch();
                RaisePropertyChanged(() => SearchText);
            }
        }
        #endregion

        #region - Relay Commands -

        public RelayCommand NewAssetCommand { get; set; }
        public RelayCommand<bool> PickAssetCommand { get; set; }
        public RelayCommand NextPageCommand { get; set; }
        public RelayCommand PreviousPageCommand { get; set; }
        public RelayCommand FirstPageCommand { get; set; }
        public RelayCommand LastPageCommand { get; set; }

        #endregion
        #endregion

        #region - C O N S T R U C T O R S -

        public AssetNumberPickerViewModel()
        {
            _assetNumberPickerDB = new AssetNumberPickerDB();

            AllAssets = new ObservableCollection<AssetEntity>();

            NewAssetCommand = new RelayCommand(AddAsset);
            PickAssetCommand = new RelayCommand<bool>(PickAsset);
            NextPageCommand = new RelayCommand(GoToNextPage);
            PreviousPageCommand = new RelayCommand(GoToPreviousPage);
            FirstPageCommand = new RelayCommand(GoToFirstPage);
            LastPageCommand = new RelayCommand(GoToLastPage);

            // GetAllAssets is async void and is not awaited, so the constructor returns before the
            // list is filled; the collections fill in when the load completes.
            GetAllAssets();
        }

        // Loading Data
        public async void GetAllAssets()
        {
            try
            {
                IEnumerable<AssetEntity> assets = await _assetNumberPickerDB.GetAssetsList();
                AllAssets = new ObservableCollection<AssetEntity>(assets);
                // After a load, only assets whose Inactive flag is false are offered.
                ActiveAssetItems = new ObservableCollection<AssetEntity>(AllAssets.Where(t => t.Inactive == false));
                _pagedSourceItems = ActiveAssetItems;
                // For example, 45 active assets with a page size of 20 give Ceiling(2.25) = 3
                // pages, and an empty list still gives one page.
                MaxPage = Math.Max(1, (int)Math.Ceiling(_pagedSourceItems.Count / (double)SystemVariables.VendorPageSize));
                // Setting the page runs EnablePaging and shows the first slice, even when the page
                // is already 1.
                PageNumber = 1;
            }
            catch (Exception e)
            {
                CustomControls.ErrorDialog.ShowDialog(e);
            }
        }



        #endregion

        #region - M E T H O D S -

        // Add new Asset
        public void AddAsset()
        {
            try
            {
                if (eventOpenAddEditAssetForm != null)
                {
                    eventOpenAddEditAssetForm();
                }
                // Handlers run synchronously, so this reload happens after the add/edit form
                // returns and picks up any asset it saved.
                GetAllAssets();
            }
            catch (Exception e)
            {
                CustomControls.ErrorDialog.ShowDialog(e);
            }
        }

        private void PickAsset(bool isOk)
        {
            try
            {
                if (EventPickAssetNumber != null)
                {
                    EventPickAssetNumber(isOk);
                }
            }
            catch (Exception e)
            {
                CustomControls.ErrorDialog.ShowDialog(e);
            }
        }

        // Search keyword
        public void AssetSearch()
        {
            try
            {
                string searchText = SearchText;
                // The search starts from AllAssets, not from the active list, and with an empty
                // search term the whole of AllAssets is paged.
                ActiveAssetItems = AllAssets;
                if (ActiveAssetItems != null && !string.IsNullOrEmpty(SearchText))
                {
                    searchText = searchText.ToLower();
                    // Both sides are lower-cased, so matching ignores case; an asset matches when
                    // the term appears anywhere in its code or description.
                    ActiveAssetItems = new ObservableCollection<AssetEntity>(ActiveAssetItems.Where(t => t.AssetCode.ToLower().Contains(searchText) ||
                                                                                                   t.AssetDesc.ToLower().Contains(searchText)));
                }
                // The matches are paged from the first page, like the full list after a load.
                _pagedSourceItems = ActiveAssetItems;
                MaxPage = _pagedSourceItems == null ? 1 : Math.Max(1, (int)Math.Ceiling(_pagedSourceItems.Count / (double)SystemVariables.VendorPageSize));
                PageNumber = 1;
            }
            catch (Exception e)
            {
                CustomControls.ErrorDialog.ShowDialog(e);
            }
        }

        // Paging
        public void EnablePaging()
        {
            try
            {
                if (_pagedSourceItems == null)
                {
                    ActiveAssetItems = null;
                }
                else
                {
                    // For example, page 3 with a page size of 20 skips 40 items and takes up to
                    // 20, so a list of 45 items leaves 5 on the last page.
                    ActiveAssetItems = new ObservableCollection<AssetEntity>(_pagedSourceItems.Skip((PageNumber - 1) * SystemVariables.VendorPageSize).Take(SystemVariables.VendorPageSize));
                }
                // Both buttons start enabled and are switched off by the checks below; with a
                // single page, both stay off.
                IsEnablePageBackward = IsEnablePageForward = true;
                if (PageNumber == 1)
                {
                    IsEnablePageBackward = false;
                }
                if (PageNumber == MaxPage)
                {
                    IsEnablePageForward = false;
                }
                if (MaxPage < 2)
                {
                    IsEnablePageBackward = IsEnablePageForward = false;
                }
            }
            catch (Exception e)
            {
                CustomControls.ErrorDialog.ShowDialog(e);
            }
        }

        private void GoToNextPage()
        {
            // Steps by one without clamping to the 1..MaxPage range.
            PageNumber++;
        }

        private void GoToPreviousPage()
        {
            PageNumber--;
        }

        private void GoToFirstPage()
        {
            PageNumber = 1;
        }
        private void GoToLastPage()
        {
            PageNumber = MaxPage;
        }
        #endregion
    }
}
