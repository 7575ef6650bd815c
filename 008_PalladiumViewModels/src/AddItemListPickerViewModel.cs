/*
 * Keeps a searchable, deletable list of item-list entries for a picker form and passes add and
 * close requests on to event subscribers. The constructor adopts the caller's collection only when
 * the item-list string is non-empty. That collection then serves as both the master list
 * (ItemListEntitiesForSearch) and the displayed list (ItemListEntities). Typing in SearchText
 * rebuilds the displayed list as a case-insensitive substring filter over the master list.
 * Deleting removes the selected entry from the master list and resets the search.
 */
#region

using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Threading;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.Warehouse;
using Palladium.Entities.Workshop;
using System;
using System.Collections.ObjectModel;
using System.Linq;

#endregion

namespace Palladium.ViewModels
{
    public class AddItemListPickerViewModel : BaseViewModel
    {
        #region Properties
        public delegate void dlgtAddItems();
        public delegate void dlgtCloseAddForm();
        /// <summary>
        /// Master list that every search filters from. After construction with a non-empty item
        /// list, this is the caller's own collection instance, so DeleteItem's removals change the
        /// caller's collection too.
        /// </summary>
        private ObservableCollection<ItemListEntity> _itemListEntitiesForSearch;

        private ObservableCollection<ItemListEntity> _itemListEntities;
        private ObservableCollection<ItemListEntity> _selectedItemListEntities;
        /// <summary>
        /// Entry that DeleteItem removes. It starts as a new blank entity rather than null.
        /// </summary>
        private ItemListEntity _selectedItemListEntity;
        private string _itemList;
        private ItemListEntity _itemListEntity;
        public string ItemList
        {
            get { return _itemList; }
            set { _itemList = value; RaisePropertyChanged(() => ItemList); }
        }

        public ItemListEntity SelectedItemListEntity
        {
            get
            {
                return _selectedItemListEntity;
            }
            set
            {
                _selectedItemListEntity = value;
                RaisePropertyChanged(() => SelectedItemListEntity);
            }
        }
        public ObservableCollection<ItemListEntity> ItemListEntities
        {
            get { return _itemListEntities; }
            set
            {
                _itemListEntities = value;
                RaisePropertyChanged(() => ItemListEntities);
            }
        }

        public ObservableCollection<ItemListEntity> ItemListEntitiesForSearch
        {
            get { return _itemListEntitiesForSearch; }
            set
            {
                _itemListEntitiesForSearch = value;
                RaisePropertyChanged(() => ItemListEntitiesForSearch);
            }
        }

        public ObservableCollection<ItemListEntity> SelectedItemListEntities
        {
            get { return _selectedItemListEntities; }
            set
            {
                _selectedItemListEntities = value;
                RaisePropertyChanged(() => SelectedItemListEntities);
            }
        }

        private string _searchText;
        /// <summary>
        /// Filtering runs before the change notification, so ItemListEntities has already been
        /// rebuilt when listeners see SearchText change.
        /// </summary>
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                SetSearchRowSelected();
                RaisePropertyChanged("SearchText");
            }
        }

        public RelayCommand CloseAddFormCommand { get; set; }
        public RelayCommand AddItemListCommand { get; set; }
        public RelayCommand SearchCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }

        public event dlgtAddItems EventAddItems;
        public event dlgtCloseAddForm EventCloseAddForm;
        #endregion

        /// <summary>
        /// When itemList is null or empty, bkpItemListEntities is ignored and all three lists stay
        /// empty, so search and delete have nothing to act on.
        /// </summary>
        public AddItemListPickerViewModel(string itemList, ObservableCollection<ItemListEntity> bkpItemListEntities)
        {
            ItemList = itemList;
            SelectedItemListEntity = new ItemListEntity();
            ItemListEntities = new ObservableCollection<ItemListEntity>();
            SelectedItemListEntities = new ObservableCollection<ItemListEntity>();
            ItemListEntitiesForSearch = new ObservableCollection<ItemListEntity>();
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            AddItemListCommand = new RelayCommand(AddItemList);
            SearchCommand = new RelayCommand(SetSearchRowSelected);
            DeleteCommand = new RelayCommand(DeleteItem);
            if (!string.IsNullOrEmpty(ItemList))
            {
                // Both properties now refer to the same collection, so a removal through one shows
                // in the other until a search swaps in a new filtered collection.
                ItemListEntities = bkpItemListEntities;
                ItemListEntitiesForSearch = ItemListEntities;
            }
        }

        /// <summary>
        /// Removes the entry from the master list, shows the master list, then clears SearchText so
        /// its setter rebuilds the view unfiltered. For example, with master {A, B, C} and filter
        /// "b" showing {B}, deleting B leaves master {A, C}, and clearing the search displays a
        /// fresh copy of {A, C}.
        /// </summary>
        void DeleteItem()
        {
            try
            {
                if (SelectedItemListEntity != null)
                {
                    ItemListEntitiesForSearch.Remove(SelectedItemListEntity);
                    ItemListEntities = ItemListEntitiesForSearch;
                    SearchText = string.Empty;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Despite the name, this selects nothing; it only rebuilds ItemListEntities, and
        /// SearchCommand calls it as well. When the master list is null or empty, neither branch
        /// runs and the displayed list is left as it was.
        /// </summary>
        void SetSearchRowSelected()
        {
            try
            {
                if (ItemListEntitiesForSearch != null && ItemListEntitiesForSearch.Count > 0 && !string.IsNullOrEmpty(SearchText))
                {
                    // Matching lower-cases both sides and uses Contains, so "bolt" matches "Hex
                    // Bolt M8". An entry with a null ItemName throws here, and the catch below
                    // reports it.
                    ItemListEntities = new ObservableCollection<ItemListEntity>(ItemListEntitiesForSearch.Where(a => (a.ItemName.ToLower().Contains(SearchText.ToLower()))));
                }
                else if (ItemListEntitiesForSearch != null && ItemListEntitiesForSearch.Count > 0 && string.IsNullOrEmpty(SearchText))
                {
                    // Copies into a new collection, so later filtering never changes the master
                    // list.
                    ItemListEntities = new ObservableCollection<ItemListEntity>(ItemListEntitiesForSearch);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Copies nothing itself; it only raises EventAddItems. With no subscriber it does nothing,
        /// and an exception from a handler is shown in an error dialog instead of propagating.
        /// </summary>
        private void AddItemList()
        {
            try
            {
                if (EventAddItems != null)
                {
                    EventAddItems();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Same pattern as AddItemList, for EventCloseAddForm.
        /// </summary>
        public void CloseAddForm()
        {
            try
            {
                if (EventCloseAddForm != null)
                {
                    EventCloseAddForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
    }
}
