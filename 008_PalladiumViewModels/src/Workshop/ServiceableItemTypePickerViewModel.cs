/*
 * Backs a picker dialog that lists serviceable item types, lets the user filter them by text and
 * page through them, and reports the choice or a request for a new type through events. The
 * constructor starts an asynchronous load from ServiceableItemTypePickerDB, which fills both the
 * full list and the displayed list. Setting SearchText filters the full list. Setting PageNumber
 * reruns that filter and then cuts one page out of the result, updating the enable flags for the
 * paging buttons. MaxPage clamps PageNumber, and the page commands only change PageNumber, so all
 * paging runs through its setter.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities.Workshop;

namespace Palladium.ViewModels.Workshop
{
    public class ServiceableItemTypePickerViewModel : BaseViewModel
    {
        #region Variables/Objects
        /// <summary>
        /// Signature of EventPickServiceableItemType; isOk is the bool parameter handed to
        /// PickServiceableItemTypeCommand and passed on unchanged.
        /// </summary>
        public delegate void dlgtServiceableItemType(bool isOk);
        /// <summary>
        /// Signature of EventNewServiceableItemType, raised with no data when the command to open a
        /// new-type form runs.
        /// </summary>
        public delegate void dlgtNewServiceableItemType();

        ServiceableItemTypePickerDB _serviceableItemTypePickerDB;

        bool _isEnablePageBackward;

        bool _isEnablePageForward;

        string _searchText;


        /// <summary>
        /// List shown to the view; search and paging replace it with a new collection rather than
        /// editing it in place.
        /// </summary>
        ObservableCollection<ServiceableItemTypesEntity> _serviceableItemTypeData;

        /// <summary>
        /// Unfiltered list from the last load; every search starts again from this collection.
        /// </summary>
        ObservableCollection<ServiceableItemTypesEntity> _allServiceableItemTypeData;

        ServiceableItemTypesEntity _selectedServiceableItemType;

        #endregion

        #region Properties
        public bool IsEnablePageBackward
        {
            get { return _isEnablePageBackward; }
            set
            {
                _isEnablePageBackward = value;
                RaisePropertyChanged(() => IsEnablePageBackward);
            }
        }

        int _pageNumber = 1;
        public int PageNumber
        {
            get { return _pageNumber; }
            set
            {
                _pageNumber = value;
                RaisePropertyChanged(() => PageNumber);
                // Re-pages on every change, including the clamp from MaxPage and each page
                // command.
                EnablePaging();
            }
        }

        int _maxPage = 1;
        public int MaxPage
        {
            get { return _maxPage; }
            set
            {
                _maxPage = value;
                RaisePropertyChanged(() => MaxPage);
                // Lowering MaxPage below the current page moves to the new last page, e.g. page 4
                // with MaxPage set to 3 goes to page 3 and re-pages; raising MaxPage leaves the
                // page as it is.
                if (_pageNumber > value)
                {
                    PageNumber = value;
                }
            }
        }

        public bool IsEnablePageForward
        {
            get { return _isEnablePageForward; }
            set
            {
                _isEnablePageForward = value;
                RaisePropertyChanged(() => IsEnablePageForward);
            }
        }

        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                // Filters before raising the change, so listeners already see the new list. The
                // displayed list is then the whole filtered set, not one page, until PageNumber
                // next changes.
                ServiceableItemTypeSearch();
                RaisePropertyChanged(() => SearchText);
            }
        }

        public ObservableCollection<ServiceableItemTypesEntity> ServiceableItemTypeData
        {
            get { return _serviceableItemTypeData; }
            set
            {
                _serviceableItemTypeData = value;
                RaisePropertyChanged(() => ServiceableItemTypeData);
            }
        }

        public ObservableCollection<ServiceableItemTypesEntity> AllServiceableItemTypeData
        {
            get { return _allServiceableItemTypeData; }
            set
            {
                _allServiceableItemTypeData = value;
                RaisePropertyChanged(() => AllServiceableItemTypeData);
            }
        }

        public ServiceableItemTypesEntity SelectedServiceableItemType
        {
            get { return _selectedServiceableItemType; }
            set
            {
                _selectedServiceableItemType = value;
                RaisePropertyChanged(() => SelectedServiceableItemType);
            }
        }
        #endregion

        #region EventHandler

        public event dlgtServiceableItemType EventPickServiceableItemType;
        public event dlgtNewServiceableItemType EventNewServiceableItemType;

        #endregion

        #region Commands
        public RelayCommand<bool> PickServiceableItemTypeCommand { get; set; }

        public RelayCommand OpenNewFormServiceableItemTypeCommand { get; set; }

        public RelayCommand NextPageCommand { get; set; }

        public RelayCommand PreviousPageCommand { get; set; }

        public RelayCommand FirstPageCommand { get; set; }

        public RelayCommand LastPageCommand { get; set; }

        #endregion

        public ServiceableItemTypePickerViewModel()
        {
            _serviceableItemTypePickerDB = new ServiceableItemTypePickerDB();

            PickServiceableItemTypeCommand = new RelayCommand<bool>(PickServiceableItemType);
            OpenNewFormServiceableItemTypeCommand = new RelayCommand(OpenNewServiceableItemType);
            NextPageCommand = new RelayCommand(GoToNextPage);
            PreviousPageCommand = new RelayCommand(GoToPreviousPage);
            FirstPageCommand = new RelayCommand(GoToFirstPage);
            LastPageCommand = new RelayCommand(GoToLastPage);

            // Not awaited, so the constructor returns before the lists are filled; they stay null
            // until the load completes.
            GetServiceableItemTypeList();
        }

        //Actions
        public async void GetServiceableItemTypeList()
        {
            try
            {
                var serviceableItemTypeList = await _serviceableItemTypePickerDB.GetServiceableItemTypeList();
                ServiceableItemTypeData = new ObservableCollection<ServiceableItemTypesEntity>(serviceableItemTypeList);
                // Both properties point to the same collection; search and paging build new
                // collections, so this full list is not altered by them.
                AllServiceableItemTypeData = ServiceableItemTypeData;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// For Picking Serviceable Item Type
        /// </summary>

        private void PickServiceableItemType(bool isOk)
        {
            try
            {
                // Nothing happens if no handler is attached; an exception thrown by a handler is
                // shown in the error dialog instead of being passed on.
                if (EventPickServiceableItemType != null)
                    EventPickServiceableItemType(isOk);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void OpenNewServiceableItemType()
        {
            try
            {
                if (EventNewServiceableItemType != null)
                    EventNewServiceableItemType();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        public void ServiceableItemTypeSearch()
        {
            try
            {
                var searchString = SearchText;
                // Resets to the full list first, so each search starts fresh instead of narrowing
                // the previous result; a null or empty search text leaves the full list in place.
                ServiceableItemTypeData = AllServiceableItemTypeData;
                if (ServiceableItemTypeData != null && !string.IsNullOrEmpty(SearchText))
                {
                    searchString = searchString.ToLower();

                    // Case-insensitive substring match on either the code or the description, e.g.
                    // "pu" matches the code "PUMP" or a description containing "Pump".
                    ServiceableItemTypeData = new ObservableCollection<ServiceableItemTypesEntity>(ServiceableItemTypeData.Where(t => t.ServiceableItemTypeCode.ToLower().Contains(searchString) || t.ServiceableItemTypeDescription.ToLower().Contains(searchString)).ToList());
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        #region Paging

        public void EnablePaging()
        {
            try
            {
                // Rebuilds the filtered list first, so the page is always cut from the current
                // search result and not from an earlier page.
                ServiceableItemTypeSearch();
                if (_serviceableItemTypeData == null)
                {
                    ServiceableItemTypeData = null;
                }
                else
                {
                    // Takes one page from the full or filtered list rebuilt just above. For
                    // example, with PageNumber 3 and a page size of 10 it skips 20 items and takes
                    // 10. A null list stays null.
                    ServiceableItemTypeData = new ObservableCollection<ServiceableItemTypesEntity>(_serviceableItemTypeData.Skip((PageNumber - 1) * SystemVariables.VendorPageSize).Take(SystemVariables.VendorPageSize).ToList());
                }

                // Both flags start enabled and are then switched off by rule: with MaxPage 5, page
                // 1 disables only back, page 5 disables only forward, and page 3 disables neither;
                // with MaxPage 1 both are off.
                IsEnablePageBackward = IsEnablePageForward = true;

                if (PageNumber == 1) { IsEnablePageBackward = false; }
                if (PageNumber == MaxPage) { IsEnablePageForward = false; }
                if (MaxPage < 2) { IsEnablePageBackward = IsEnablePageForward = false; }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Page Commands
        /// </summary>

        void GoToNextPage()
        {
            // No bound check is made here; the PageNumber setter re-pages the list for the new
            // value.
            PageNumber++;
        }

        void GoToPreviousPage()
        {
            PageNumber--;
        }

        void GoToFirstPage()
        {
            PageNumber = 1;
        }

        void GoToLastPage()
        {
            PageNumber = MaxPage;
        }

        #endregion
    }
}
