/*
 * Backs an inventory search dialog: the constructor starts loading the category names and the
 * optional field names from two repositories, and the lists appear through property change
 * notifications once each load finishes. The search command checks the search text and the
 * category choice. It then passes the raw backing fields, covering search mode, stock filters,
 * inactive flag, category and the six optional field flags, to one repository query and replaces
 * InventoryList with the result. Selecting a row enables OK through IsOkEnable, and the close
 * command hands an OK or cancel flag to whatever view subscribes to EventCloseForm.
 */
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.Inventory;
using Palladium.Entities;
using System;
using System.Linq;
using System.Windows;
using System.Collections.ObjectModel;
using Palladium.Common.Shared;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Helpers;


namespace Palladium.ViewModels.Inventory
{
    public class InvAdvanceSearchViewModel : BaseViewModel
    {
        #region EventHandlers

        public RelayCommand SearchCommand { get; set; } //Search button
        public RelayCommand ClearCommand { get; set; } //Clear Button
        /// <summary>
        /// The bool argument is passed unchanged to EventCloseForm, so the view decides from it
        /// whether the dialog closed with OK or with cancel.
        /// </summary>
        public RelayCommand<bool> CloseCommand { get; set; } //Cancel button

        #endregion

        #region Datamembers

        /// <summary>
        /// The search reads these backing fields directly rather than the properties, so every
        /// property setter must keep writing to its field.
        /// </summary>
        private string _searchText;
        private bool _isFilterCategory = false;
        private bool _showInactive = false;
        private bool _isInStock = false;
        private bool _isNoStock = false;
        private bool _isAllItems = false;
        private bool _isService = false;
        /// <summary>
        /// Searching by number is the only mode on at start, so a search with no other choice made
        /// matches on item number.
        /// </summary>
        private bool _isSearchNumber = true;
        private bool _isSearchDesc = false;
        private bool _isSearchBarcode = false;
        private bool _isField1 = false;
        private bool _isField2 = false;
        private bool _isField3 = false;
        private bool _isField4 = false;
        private bool _isField5 = false;
        private bool _isField6 = false;


        private ObservableCollection<string> _invCategoryList;
        /// <summary>
        /// Loads replace this collection with a new instance instead of filling it, so bindings
        /// must follow the property notification rather than collection events.
        /// </summary>
        public ObservableCollection<string> InvCategoryList
        {
            get { return _invCategoryList; }
            set { _invCategoryList = value; RaisePropertyChanged(() => InvCategoryList); }
        }

        private string _selectedCategory;
        public string SelectedCategory
        {
            get { return _selectedCategory; }
            set { _selectedCategory = value; RaisePropertyChanged(() => SelectedCategory); }
        }

        private ObservableCollection<string> _fieldNameList;
        public ObservableCollection<string> FieldNameList
        {
            get { return _fieldNameList; }
            set { _fieldNameList = value; RaisePropertyChanged(() => FieldNameList); }
        }


        public delegate void DlgtCloseForm(bool isOk);

        /// <summary>
        /// Raised only through CloseForm, and only when something has subscribed.
        /// </summary>
        public event DlgtCloseForm EventCloseForm;

        private ObservableCollection<InvEntity> _inventoryList;
        public ObservableCollection<InvEntity> InventoryList
        {
            get { return _inventoryList; }
            set { _inventoryList = value; RaisePropertyChanged(() => InventoryList); }
        }

        private InvEntity _selectedInventory;
        public InvEntity SelectedInventory
        {
            get { return _selectedInventory; }
            // IsOkEnable has no setter of its own, so the notification for it is raised here
            // whenever the selection changes.
            set { _selectedInventory = value; RaisePropertyChanged(() => SelectedInventory); RaisePropertyChanged(() => IsOkEnable); }
        }

        private CommonAccessDB _commonAccessDB;
        private InvAdvanceSearchDB _invAdvanceSearchDB;

        #endregion

        #region  Constructor

        /// <summary>
        /// The two loads are async void, so each returns at its first await and the constructor
        /// finishes before either list has arrived.
        /// </summary>
        public InvAdvanceSearchViewModel()
        {
            _commonAccessDB = new CommonAccessDB();
            _invAdvanceSearchDB = new InvAdvanceSearchDB();

            SearchCommand = new RelayCommand(GetInventoryData);
            ClearCommand = new RelayCommand(ClearData);
            CloseCommand = new RelayCommand<bool>(CloseForm);


            GetInvCategoryList();
            GetFieldNameList();
        }
        #endregion

        #region Properties

        public string SearchText
        {
            get { return _searchText; }
            set { _searchText = value; RaisePropertyChanged(() => SearchText); }
        }

        public bool IsFilterCategory
        {
            get { return _isFilterCategory; }
            set { _isFilterCategory = value; RaisePropertyChanged(() => IsFilterCategory); }
        }

        public bool IsOkEnable
        {
            // Computed on every read: OK is available exactly while a result row is selected.
            get { return SelectedInventory != null; }
        }

        public bool ShowInactive
        {
            get { return _showInactive; }
            set { _showInactive = value; RaisePropertyChanged(() => ShowInactive);  }
        }

        public bool IsInStock
        {
            get { return _isInStock; }
            set { _isInStock = value; RaisePropertyChanged(() => IsInStock); }
        }

        public bool IsNoStock
        {
            get { return _isNoStock; }
            set { _isNoStock = value; RaisePropertyChanged(() => IsNoStock); }
        }

        public bool IsAllItems
        {
            get { return _isAllItems; }
            set { _isAllItems = value; RaisePropertyChanged(() => IsAllItems); }
        }

        public bool IsService
        {
            get { return _isService; }
            set { _isService = value; RaisePropertyChanged(() => IsService); }
        }

        public bool IsSearchNumber
        {
            get { return _isSearchNumber; }
            set { _isSearchNumber = value; RaisePropertyChanged(() => IsSearchNumber); }
        }

        public bool IsSearchDesc
        {
            get { return _isSearchDesc; }
            set { _isSearchDesc = value; RaisePropertyChanged(() => IsSearchDesc); }
        }

        public bool IsSearchBarcode
        {
            get { return _isSearchBarcode; }
            set { _isSearchBarcode = value; RaisePropertyChanged(() => IsSearchBarcode); }
        }

        public bool IsField1
        {
            get { return _isField1; }
            set { _isField1 = value; RaisePropertyChanged(() => IsField1); }
        }

        public bool IsField2
        {
            get { return _isField2; }
            set { _isField2 = value; RaisePropertyChanged(() => IsField2); }
        }

        public bool IsField3
        {
            get { return _isField3; }
            set { _isField3 = value; RaisePropertyChanged(() => IsField3); }
        }

        public bool IsField4
        {
            get { return _isField4; }
            set { _isField4 = value; RaisePropertyChanged(() => IsField4); }
        }

        public bool IsField5
        {
            get { return _isField5; }
            set { _isField5 = value; RaisePropertyChanged(() => IsField5); }
        }

        public bool IsField6
        {
            get { return _isField6; }
            set { _isField6 = value; RaisePropertyChanged(() => IsField6); }
        }
        #endregion

        #region Functions

        private void CloseForm(bool isOk)
        {
            if (EventCloseForm != null)
                EventCloseForm(isOk);
        }

        /// <summary>
        /// Gets inv Category list.
        /// </summary>
        private async void GetInvCategoryList()
        {
            try
            {
                var list = await _invAdvanceSearchDB.GetInvCategoryList();
                InvCategoryList = new ObservableCollection<string>(list);

                // Picks the first category so the category filter starts with a value; when the
                // list is empty SelectedCategory stays null, and turning the filter on then blocks
                // the search with a warning.
                if (InvCategoryList.Count > 0)
                    SelectedCategory = InvCategoryList.FirstOrDefault();
            }
            catch (Exception exc)
            {
                // On failure the error is shown and InvCategoryList keeps its earlier value, null
                // on the first load.
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        private async void GetFieldNameList()
        {
            try
            {
                // Fills the list of names for the optional fields, which the view can use as
                // labels for the IsField1 to IsField6 choices.
                var list = await _commonAccessDB.GetInvOptionFields();
                FieldNameList = new ObservableCollection<string>(list);
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        private async void GetInventoryData()
        {
            try
            {
                // A null or empty search text stops here with a warning and no query runs; text of
                // spaces only is not caught and is sent on.
                if (String.IsNullOrEmpty(_searchText))
                {
                    MessageBox.Show(ExceptionMessage.InvSearchValidation, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Warning);
                    return;
                }

                // The category check applies only while filtering by category, and it rejects only
                // a null selection.
                if (_isFilterCategory == true && _selectedCategory == null)
                {
                    MessageBox.Show(ExceptionMessage.InvCategotyValidation, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Warning);
                    return;
                }

                // The category goes to the query only while the filter is on; with
                // IsFilterCategory false and a category selected, null is passed and no category
                // filter applies.
                var list = await _invAdvanceSearchDB.GetInventorySearchData(_showInactive, _isInStock, _isNoStock, _isAllItems, _isService, ((_isFilterCategory) ? _selectedCategory : null), _isSearchNumber, _isSearchDesc, _isSearchBarcode, _searchText, _isField1, _isField2, _isField3, _isField4, _isField5, _isField6);
                InventoryList = new ObservableCollection<InvEntity>(list);
            }
            catch (Exception exc)
            {
                // A failed query leaves the previous results in InventoryList.
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        private void ClearData()
        {
            // Clears only the results and the text, to null rather than to an empty collection;
            // the search mode, the flags and the category keep their values.
            InventoryList = null;
            SearchText = null;
        }
        #endregion

    }
}
