/*
 * Builds a three-level inventory filter (category, sub-category and sub-category group) and its
 * summary text. Each level is loaded from InventoryPickerDB using the selections above it, gets
 * the matching SystemVariables entry inserted at index 0, and selects that entry.
 * FillInventoryCategory loads categories, awaits the sub-category load, then starts the group load
 * without waiting. PickInvCategoryFilterCommand forwards a bool to EventPickInvCategoryFilter, and
 * FilterText turns the current selections into TxtFilter.
 */
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels
{
    public class InventoryCategoryFilterViewModel : BaseViewModel
    {
        #region Events

        public delegate void DlgtPickInvCategoryFilter(bool isOk);

        public event DlgtPickInvCategoryFilter EventPickInvCategoryFilter;

        #endregion

        #region Variables

        public ObservableCollection<string> _categoryList;
        public ObservableCollection<string> _subCategoryList;
        public ObservableCollection<string> _subCategoryGroupList;
        public string _selectedCategory;
        public string _selectedSubCategory;
        public string _selectedSubCategoryGroup;
        private string _txtFilter;
        private int indCurrentCategory;
        private int indCurrentSubCategory;
        private int indCurrentGroupSubCategory;
        bool result;
        private string _searchCategory;
        private string _searchSubCategory;
        private string _searchSubCategoryGroup;
        private readonly InventoryPickerDB _inventoryPickerDB;
        public string SearchCategory
        {
            get { return _searchCategory; }
            set { _searchCategory = value; RaisePropertyChanged(() => SearchCategory); }
        }
        public string SearchSubCategory
        {
            get { return _searchSubCategory; }
            set { _searchSubCategory = value; RaisePropertyChanged(() => SearchSubCategory); }
        }
        public string SearchSubCategoryGroup
        {
            get { return _searchSubCategoryGroup; }
            set { _searchSubCategoryGroup = value; RaisePropertyChanged(() => SearchSubCategoryGroup); }
        }
        #endregion Variables

        #region properties
        public string TxtFilter
        {
            get { return _txtFilter; }
            set { _txtFilter = value; RaisePropertyChanged(() => TxtFilter); }
        }

        public ObservableCollection<string> CategoryList
        {
            get { return _categoryList; }
            set { _categoryList = value; RaisePropertyChanged(() => CategoryList); }
        }

        public ObservableCollection<string> SubCategoryList
        {
            get { return _subCategoryList; }
            set { _subCategoryList = value; RaisePropertyChanged(() => SubCategoryList); }
        }

        public ObservableCollection<string> SubCategoryGroupList
        {
            get { return _subCategoryGroupList; }
            set { _subCategoryGroupList = value; RaisePropertyChanged(() => SubCategoryGroupList); }
        }

        public string SelectedCategory
        {
            get { return _selectedCategory; }
            set { _selectedCategory = value; RaisePropertyChanged(() => SelectedCategory); }
        }

        public string SelectedSubCategory
        {
            get { return _selectedSubCategory; }
            set { _selectedSubCategory = value; RaisePropertyChanged(() => SelectedSubCategory); }
        }

        public string SelectedSubCategoryGroup
        {
            get { return _selectedSubCategoryGroup; }
            set { _selectedSubCategoryGroup = value; RaisePropertyChanged(() => SelectedSubCategoryGroup); }
        }

        #endregion

        #region Commands

        public RelayCommand<bool> PickInvCategoryFilterCommand
        {
            get;
            set;
        }
        #endregion

        #region constructor

        /// <summary>
        /// The task from FillInventoryCategory is not awaited, so FilterText runs as soon as
        /// loading reaches an await that has not completed and may read the selections before they
        /// are filled.
        /// </summary>
        public InventoryCategoryFilterViewModel()
        {
            _inventoryPickerDB = new InventoryPickerDB();
            PickInvCategoryFilterCommand = new RelayCommand<bool>(PickInvCategoryFilter);
            FillInventoryCategory();
            FilterText();
        }

        public async Task FillInventoryCategory()
        {
            try
            {
                // Categories are requested for the current user's name together with the BP tools
                // mode flag.
                var categoryList = await _inventoryPickerDB.GetInventoryCategoryList(CommonProperties.PL_oCurrentUser.UserName, SystemVariables.IsBPToolsMode);
                CategoryList = new ObservableCollection<string>(categoryList);
                CategoryList.Insert(0, SystemVariables.AllCategories);
                // Index 0 is the inserted all-categories entry, and the sub-category query then
                // receives it as SelectedCategory.
                SelectedCategory = CategoryList.ElementAt(0);
                // The sub-category load is awaited so the group lookup sees the chosen
                // SelectedSubCategory.
                await PopulateSubCategory();
                // PopulateSubCategoryGroup is async void, so FillInventoryCategory returns before
                // the groups arrive, and errors in the group load are handled inside that method.
                PopulateSubCategoryGroup();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

        }
        #endregion

        #region SubCategory

        /// <summary>
        /// Queries sub-categories for SelectedCategory and resets the selection to the inserted
        /// entry. Call it after changing SelectedCategory and before loading groups, which depend
        /// on the new sub-category.
        /// </summary>
        public async Task PopulateSubCategory()
        {
            try
            {
                var subCategoryList = await _inventoryPickerDB.GetInventorySubCategoryList(SelectedCategory);
                SubCategoryList = new ObservableCollection<string>(subCategoryList);
                SubCategoryList.Insert(0, SystemVariables.AllSubCategories);
                SelectedSubCategory = SubCategoryList.ElementAt(0);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region SubCategoryGroup
        /// <summary>
        /// Queries groups for the current category and sub-category pair and resets
        /// SelectedSubCategoryGroup to the inserted entry at index 0.
        /// </summary>
        public async void PopulateSubCategoryGroup()
        {
            try
            {
                // The local variable shares the property's name, so the property is reached
                // through this.
                var SubCategoryGroupList = await _inventoryPickerDB.GetInventorySubCategoryGroupList(SelectedCategory, SelectedSubCategory);
                this.SubCategoryGroupList = new ObservableCollection<string>(SubCategoryGroupList);
                this.SubCategoryGroupList.Insert(0, SystemVariables.AllSubCategoriesGroups);
                SelectedSubCategoryGroup = this.SubCategoryGroupList.ElementAt(0);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        #endregion

        #region FilterText
        /// <summary>
        /// Passes the command parameter to the subscriber; nothing happens when no handler is
        /// attached.
        /// </summary>
        private void PickInvCategoryFilter(bool isOk)
        {
            if (EventPickInvCategoryFilter != null)
            {
                EventPickInvCategoryFilter(isOk);
            }
        }

        /// <summary>
        /// Builds the summary from the deepest non-empty level, joined with "&gt;", and reads the
        /// selections only at call time. Examples: no category gives "Category : All"; Tools with
        /// an empty sub-category gives "Category : Tools" even if a group is set; Tools and Drills
        /// with no group gives "Category : Tools&gt;Drills"; all three give "Category :
        /// Tools&gt;Drills&gt;Cordless". Every combination reaches one branch, so TxtFilter is
        /// always reassigned.
        /// </summary>
        public void FilterText()
        {
            if (string.IsNullOrEmpty(SelectedCategory))
            {
                TxtFilter = "Category : All";
            }
            else if (string.IsNullOrEmpty(SelectedSubCategory) && !string.IsNullOrEmpty(SelectedCategory))
            {
                TxtFilter = "Category : " + SelectedCategory;
            }
            else if (string.IsNullOrEmpty(SelectedSubCategoryGroup) && !string.IsNullOrEmpty(SelectedSubCategory))
            {
                TxtFilter = "Category : " + SelectedCategory + ">" + SelectedSubCategory;
            }
            else if(!string.IsNullOrEmpty(SelectedSubCategoryGroup))
            {
                TxtFilter = "Category : " + SelectedCategory + ">" + SelectedSubCategory + ">" + SelectedSubCategoryGroup;
            }
        }
        #endregion

    }
}
