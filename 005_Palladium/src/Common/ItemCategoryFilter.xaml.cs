/*
 * Dialog for picking a category, sub-category and group on a shared inventory picker view model.
 * The three current selections are copied at construction so Cancel can put them back. OK, or a
 * double-click in any of the three lists, instead keeps the new selection. Each of those paths
 * sets InteropHelper.IsCache, refreshes the picker, rebuilds its category button label with
 * FilterText and closes.
 */
using Palladium.Common.Shared;
using Palladium.ViewModels;
using System.Windows;
using System.Windows.Input;

namespace Palladium.Common
{
    /// <summary>
    /// Interaction logic for ItemCategoryFilter.xaml
    /// </summary>
    public partial class ItemCategoryFilter : Palladium.Views.ViewBase
    {
        #region "Variables"
        private Palladium.ViewModels.InventoryPickerViewModel _inventoryPickerViewModel;
        /// <summary>
        /// Snapshot of the picker's selections at the moment the dialog opened, restored by Cancel.
        /// </summary>
        private string _selectedInventoryCategory;
        private string _selectedInventorySubCategory;
        private string _selectedInventorySubCategoryGroup;
        #endregion

        public ItemCategoryFilter(Palladium.ViewModels.InventoryPickerViewModel inventoryPickerViewModel)
        {
            InitializeComponent();
            _inventoryPickerViewModel = inventoryPickerViewModel;
            DataContext = _inventoryPickerViewModel;
            _selectedInventoryCategory = _inventoryPickerViewModel.SelectedInventoryCategory;
            _selectedInventorySubCategory = _inventoryPickerViewModel.SelectedInventorySubCategory;
            _selectedInventorySubCategoryGroup = _inventoryPickerViewModel.SelectedInventorySubCategoryGroup;
        }

        private void btnOk_Click(object sender, RoutedEventArgs e)
        {
            // IsCache is set before RefreshForm is called, and the label is rebuilt after the
            // refresh; the three double-click handlers repeat this same order.
            Palladium.Common.Helpers.InteropHelper.IsCache = true;
            _inventoryPickerViewModel.RefreshForm();
            FilterText();
            this.Close();
        }

        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {

            // Selections changed through the bound lists are rolled back, and neither a refresh
            // nor a label change happens.
            _inventoryPickerViewModel.SelectedInventoryCategory = _selectedInventoryCategory;
            _inventoryPickerViewModel.SelectedInventorySubCategory = _selectedInventorySubCategory;
            _inventoryPickerViewModel.SelectedInventorySubCategoryGroup = _selectedInventorySubCategoryGroup;
            this.Close();
        }

        private void listBoxEditCategory_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            Palladium.Common.Helpers.InteropHelper.IsCache = true;
            _inventoryPickerViewModel.RefreshForm();
            FilterText();
            Close();
        }

        private void listBoxEditSubCategory_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            Palladium.Common.Helpers.InteropHelper.IsCache = true;
            _inventoryPickerViewModel.RefreshForm();
            FilterText();
            Close();
        }

        private void listBoxEditGroup_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            Palladium.Common.Helpers.InteropHelper.IsCache = true;
            _inventoryPickerViewModel.RefreshForm();
            FilterText();
            Close();
        }
        public void FilterText()
        {
            // The label starts as plain "Category", and each later check that passes overwrites it
            // with a longer path, so the deepest qualifying level wins.
            _inventoryPickerViewModel.CategoryButtonContent = "Category";

            // An empty category, or the all-categories value, leaves the plain label.
            if (!string.IsNullOrEmpty(_inventoryPickerViewModel.SelectedInventoryCategory) && _inventoryPickerViewModel.SelectedInventoryCategory != SystemVariables.AllCategories)
            {
                _inventoryPickerViewModel.CategoryButtonContent = "Category : " + _inventoryPickerViewModel.SelectedInventoryCategory;
            }
            // Adds the sub-category when a category is present and the sub-category is neither
            // empty nor the all-sub-categories value; for example, Tools and Hand give "Category :
            // Tools>Hand".
            if (!string.IsNullOrEmpty(_inventoryPickerViewModel.SelectedInventorySubCategory)
                && !string.IsNullOrEmpty(_inventoryPickerViewModel.SelectedInventoryCategory) && _inventoryPickerViewModel.SelectedInventorySubCategory != SystemVariables.AllSubCategories)
            {
                _inventoryPickerViewModel.CategoryButtonContent = "Category : " + _inventoryPickerViewModel.SelectedInventoryCategory + ">" + _inventoryPickerViewModel.SelectedInventorySubCategory;
            }
            // Appends the group when it is set, is not the all-groups value and a sub-category is
            // present; for example, Tools, Hand and Spanners give "Category :
            // Tools>Hand>Spanners".
            if (!string.IsNullOrEmpty(_inventoryPickerViewModel.SelectedInventorySubCategoryGroup)
                && !string.IsNullOrEmpty(_inventoryPickerViewModel.SelectedInventorySubCategory) && _inventoryPickerViewModel.SelectedInventorySubCategoryGroup != SystemVariables.AllSubCategoriesGroups)
            {
                _inventoryPickerViewModel.CategoryButtonContent = "Category : " + _inventoryPickerViewModel.SelectedInventoryCategory + ">" + _inventoryPickerViewModel.SelectedInventorySubCategory + ">" + _inventoryPickerViewModel.SelectedInventorySubCategoryGroup;
            }
        }
    }
}
