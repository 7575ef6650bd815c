/*
 * A view model for a dialog that lists owners one page at a time, filtered by search text, and
 * lets the user pick one. RefreshForm is the central step: it fetches the page for the current
 * PageNumber and SearchText, recounts the matches to set MaxPage, then sets the paging button
 * flags. Assigning SearchText, or a PageNumber inside 1..MaxPage, calls back into RefreshForm, and
 * the paging commands only move PageNumber. The listener learns the outcome through
 * EventCloseForm, with true for a pick and false for cancel, and is asked to show the add-owner
 * form through EventOpenAddOwnerForm.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities.Workshop;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.CustomControls;

namespace Palladium.ViewModels.ViewModels.Common
{
    public class OwnerPickerViewModel : BaseViewModel
    {
        #region Member Declarations

        /// <summary>
        /// Repository that supplies both the page of owners and the total match count for a search
        /// text.
        /// </summary>
        OwnersDB _ownersDB;
        string _searchText;
        ObservableCollection<OwnerEntity> _allOwnersList;

        ObservableCollection<OwnerEntity> _ownersList;
        OwnerEntity _selectedOwner;

        /// <summary>
        /// Page numbers are 1-based. Both start at 1, so the first RefreshForm fetches page 1 and
        /// the range check in the PageNumber setter passes.
        /// </summary>
        int _pageNumber = 1;
        int _maxPage = 1;
        bool _isEnablePageBackward;
        bool _isEnablePageForward;
        #endregion

        #region Constructor
        public OwnerPickerViewModel()
        {
            PickOwnerCommand = new RelayCommand(PickOwner);
            NewOwnerCommand = new RelayCommand(OpenNewOwner);
            CancelCommand = new RelayCommand(CancelClick);
            OwnerSearchClickCommand = new RelayCommand(RefreshForm);
            NextPageCommand = new RelayCommand(GoToNextPage);
            PreviousPageCommand = new RelayCommand(GoToPreviousPage);
            FirstPageCommand = new RelayCommand(GoToFirstPage);
            LastPageCommand = new RelayCommand(GoToLastPage);

            // The collections and the repository are created before RefreshForm, because
            // RefreshForm reads _ownersDB and replaces OwnersList.
            OwnersList = new ObservableCollection<OwnerEntity>();
            AllOwnersList = new ObservableCollection<OwnerEntity>();
            _ownersDB = new OwnersDB();
            RefreshForm();
        }
        #endregion
        #region User Defined Events



        /// <summary>
        /// Delegate for On Form Close
        /// </summary>
        /// <param name="result"></param>
        public delegate void DlgtCloseForm(bool result);

        public event DlgtCloseForm EventCloseForm;

        /// <summary>
        /// For EventHandler
        /// </summary>
        public delegate void DlgtOpenAddOwnerForm();

        public event DlgtOpenAddOwnerForm EventOpenAddOwnerForm;



        #endregion

        #region Properties

        public RelayCommand NewOwnerCommand { get; set; }
        public RelayCommand PickOwnerCommand { get; set; }
        public RelayCommand CancelCommand { get; set; }
        public RelayCommand OwnerSearchClickCommand { get; set; }
        public RelayCommand NextPageCommand { get; set; }
        public RelayCommand PreviousPageCommand { get; set; }
        public RelayCommand FirstPageCommand { get; set; }
        public RelayCommand LastPageCommand { get; set; }


        public string SearchText
        {
            get
            {
                return _searchText;
            }
            set
            {
                // PageNumber is not reset here. If the new search has fewer pages, the MaxPage
                // setter pulls the page back inside the new range.
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
                RefreshForm();
            }
        }


        public OwnerEntity SelectedOwner
        {
            get
            {
                return _selectedOwner;
            }
            set
            {
                _selectedOwner = value;
                RaisePropertyChanged(() => SelectedOwner);
            }
        }

        /// <summary>
        /// Binding Observable Collection For All Owner List
        /// </summary>
        public ObservableCollection<OwnerEntity> AllOwnersList
        {
            get
            {
                return _allOwnersList;
            }
            set
            {
                _allOwnersList = value;
                RaisePropertyChanged(() => AllOwnersList);

            }
        }

        /// <summary>
        /// Binding Observable Collection For Owner List
        /// </summary>
        public ObservableCollection<OwnerEntity> OwnersList
        {
            get
            {
                return _ownersList;
            }
            set
            {
                _ownersList = value;
                RaisePropertyChanged(() => OwnersList);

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
                _pageNumber = value;
                // Zero maps to 1. Other values outside 1..MaxPage, such as 5 when MaxPage is 4,
                // are stored as they are, but they fetch nothing.
                if (_pageNumber == 0)
                {
                    _pageNumber = 1;
                }
                RaisePropertyChanged(() => PageNumber);
                // The check uses the raw value, not the adjusted field. When 0 is mapped to 1, no
                // fetch happens.
                if (value <= MaxPage && value >= 1)
                {
                    RefreshForm();
                }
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
                // For example, the user is on page 3 and a new search matches 5 owners with a page
                // size of 10. MaxPage becomes 1, PageNumber is set to 1, and that setter runs
                // RefreshForm again for page 1. When nothing matches, MaxPage is 0, PageNumber
                // becomes 1 and nothing is fetched.
                if (_pageNumber > value)
                {
                    PageNumber = value;
                }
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
        #endregion

        #region Methods

        /// <summary>
        /// Method to populate the form
        /// </summary>
        private void RefreshForm()
        {
            try
            {
                int pageSize = SystemVariables.CustomerPageSize;
                OwnersList = new ObservableCollection<OwnerEntity>(_ownersDB.GetOwnersList(pageSize, PageNumber, SearchText));

                int count = _ownersDB.GetOwnersListCount(SearchText);
                // Decimal division lets a partial page round up: 25 matches at a page size of 10
                // give 2.5, so MaxPage is 3. MaxPage is set before EnablePaging because its setter
                // can move PageNumber, and EnablePaging compares the two.
                MaxPage = OwnersList == null ? 1 : Convert.ToInt16(Math.Ceiling((decimal)count / SystemVariables.CustomerPageSize));
                EnablePaging();

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Method to open new owner form
        /// </summary>
        private void OpenNewOwner()
        {
            try
            {
                // The invoke is synchronous, so the list is reloaded only after every handler has
                // returned. Whatever a handler added by then is included.
                EventOpenAddOwnerForm?.Invoke();
                RefreshForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Method to handle cancel
        /// </summary>
        private void CancelClick()
        {
            try
            {
                EventCloseForm?.Invoke(false);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Method to choose from the list
        /// </summary>
        private void PickOwner()
        {
            try
            {
                // With nothing selected the command does nothing and no close is signalled. A
                // listener that receives true can therefore rely on SelectedOwner being set.
                if (SelectedOwner != null)
                {
                    EventCloseForm?.Invoke(true);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #region Paging
        private void GoToNextPage()
        {
            // The paging commands only change PageNumber, and the setter decides whether to fetch.
            // Previous on page 1 sets 0, which the setter turns back into 1 without a fetch.
            PageNumber = PageNumber + 1;
        }

        private void GoToPreviousPage()
        {
            PageNumber = PageNumber - 1;
        }

        private void GoToFirstPage()
        {
            PageNumber = 1;
        }

        private void GoToLastPage()
        {
            // MaxPage can be 0 after a search with no matches. The setter then stores 1 and
            // fetches nothing.
            PageNumber = MaxPage;
        }
        /// <summary>
        /// Both buttons start enabled and are switched off by position. The MaxPage &lt; 2 test
        /// comes last so it overrides the others. Page 1 of 3 enables forward only, page 3 of 3
        /// enables back only, and MaxPage 0 or 1 disables both.
        /// </summary>
        public void EnablePaging()
        {
            try
            {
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
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion Paging

        #endregion
    }
}
