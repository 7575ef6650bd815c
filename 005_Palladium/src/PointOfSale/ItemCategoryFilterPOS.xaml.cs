/*
 * Lets the user narrow an inventory picker by category, subcategory and subcategory group, working
 * directly on the InventoryPickerViewModel it receives, which is also the window's data context.
 * The constructor saves the three current selections so that Cancel can put them back. Every
 * accepting path (OK, a double-click, or a pick that leaves nothing further to choose) sets
 * InteropHelper.IsCache, calls RefreshForm on the view model, sets IsOk and closes. The category
 * and subcategory handlers skip their first call through a per-list flag, so the selection applied
 * while the window loads does not trigger a refresh or close it. IsOk stays false unless one of
 * the accepting paths ran.
 */
using Palladium.CustomControls;
using Palladium.CustomControls.Keyboard;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.Views;
using System;
using System.Windows;
using System.Windows.Input;
using DevExpress.Xpf.Editors;
using System.Windows.Controls;
using System.Windows.Forms;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;

namespace Palladium.PointOfSale
{
    /// <summary>
    /// Interaction logic for ItemCategoryFilterPOS.xaml
    /// </summary>
    public partial class ItemCategoryFilterPOS : Views.ViewBase
    {
        /// <summary>
        /// Shared with the caller, so picks made in the lists change it right away, not only on OK.
        /// </summary>
        private InventoryPickerViewModel _inventoryPickerViewModel;
        /// <summary>
        /// Snapshot taken in the constructor and written back by Cancel.
        /// </summary>
        private string _selectedInventoryCategory;
        private string _selectedInventorySubCategory;
        private string _selectedInventorySubCategoryGroup;
        /// <summary>
        /// True until the first SelectedIndexChanged on the category list has run, so that first
        /// call is skipped.
        /// </summary>
        private bool isLoadCategorySelectEventCall;
        private bool isLoadSubCategorySelectEventCall;
        private bool isLoadGroupSelectEventCall;
        /// <summary>
        /// Set true only by the paths that refresh the view model and close; it stays false after
        /// Cancel or a plain close.
        /// </summary>
        public bool IsOk;
        public ItemCategoryFilterPOS(InventoryPickerViewModel inventoryPickerViewModel)
        {
            InitializeComponent();
            _inventoryPickerViewModel = inventoryPickerViewModel;
            this.DataContext = _inventoryPickerViewModel;
            _selectedInventoryCategory = _inventoryPickerViewModel.SelectedInventoryCategory;
            _selectedInventorySubCategory = _inventoryPickerViewModel.SelectedInventorySubCategory;
            _selectedInventorySubCategoryGroup = _inventoryPickerViewModel.SelectedInventorySubCategoryGroup;
            isLoadCategorySelectEventCall = true;
            isLoadSubCategorySelectEventCall = true;
            isLoadGroupSelectEventCall = true;
            FontSize = CommonFunction.SetWindowResolutionFontStyle();
            SetWindowStyle();
        }

        #region Event Handlers

        /// <summary>
        /// On a touchscreen terminal the on-screen keyboard is hidden when the spin editor loses
        /// focus; the window height stays 500 either way.
        /// </summary>
        private void SpinEdit_LostFocus(object sender, RoutedEventArgs e)
        {

            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Collapsed;
                this.Height = 500;
            }

        }

        private void SpinEdit_GotFocus(object sender, RoutedEventArgs e)
        {

            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Visible;
                this.Height = 500;
            }
        }

        private void btnOk_Click(object sender, RoutedEventArgs e)
        {
            // Set before RefreshForm, the same way on every accepting path.
            InteropHelper.IsCache = true;
            _inventoryPickerViewModel.RefreshForm();
            IsOk = true;
            Close();
        }

        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            // Restores the snapshot so the view model ends as it was when the window opened.
            _inventoryPickerViewModel.SelectedInventoryCategory = _selectedInventoryCategory;
            _inventoryPickerViewModel.SelectedInventorySubCategory = _selectedInventorySubCategory;
            _inventoryPickerViewModel.SelectedInventorySubCategoryGroup = _selectedInventorySubCategoryGroup;
            Close();
        }

        /// <summary>
        /// Sizes the window from the primary screen's pixel width: 1280 or wider gives 1080, 801 to
        /// 1279 gives 900, and 800 or less gives 750, with the height always 500. For example, a
        /// 1366-pixel screen falls in the second branch and gets 1080 by 500.
        /// </summary>
        public void SetWindowStyle()
        {
            int screenWidth = Screen.PrimaryScreen.Bounds.Width;
            if (screenWidth >= 1400)
            {
                Width = 1080;
                Height = 500;
            }
            else if (screenWidth < 1400 && screenWidth >= 1280)
            {
                Width = 1080;
                Height = 500;
            }
            else if (screenWidth < 1280 && screenWidth > 800)
            {
                Width = 900;
                Height = 500;
            }
            else if (screenWidth <= 800)
            {
                Width = 750;
                Height = 500;
            }
        }

        #endregion

        #region List Box Events

        private void listBoxEditCategory_SelectedIndexChanged(object sender, RoutedEventArgs e)
        {
            // Skipped on the first call; after that, picking a category fills the subcategory list
            // again from the view model.
            if (!isLoadCategorySelectEventCall)
            {
                _inventoryPickerViewModel.PopulateSubCategory();
                // When a real category (not the all-categories entry) is picked and its refilled
                // subcategory list has fewer than two entries, the window accepts and closes at
                // once instead of waiting for a further choice.
                if (listBoxEditCategory.SelectedItem != null && listBoxEditCategory.SelectedItem.ToString() != SystemVariables.AllCategories
                    && _inventoryPickerViewModel.InventorySubCategoryList.Count < 2)
                {
                    InteropHelper.IsCache = true;
                    _inventoryPickerViewModel.RefreshForm();
                    IsOk = true;
                    Close();
                }
            }
            // Cleared on every call, so only the very first one is ignored.
            isLoadCategorySelectEventCall = false;
        }


        private void listBoxEditSubCategory_SelectedIndexChanged(object sender, RoutedEventArgs e)
        {
            if (!isLoadSubCategorySelectEventCall)
            {
                _inventoryPickerViewModel.PopulateSubCategoryGroup();
                // Same rule one level down: a real subcategory whose group list has fewer than two
                // entries accepts and closes.
                if (listBoxEditSubCategory.SelectedItem != null && listBoxEditSubCategory.SelectedItem.ToString() != SystemVariables.AllSubCategories
                    && _inventoryPickerViewModel.InventorySubCategoryGroupList.Count < 2)
                {
                    InteropHelper.IsCache = true;
                    _inventoryPickerViewModel.RefreshForm();
                    IsOk = true;
                    Close();
                }
            }
            isLoadSubCategorySelectEventCall = false;
        }


        private void listBoxEditGroup_SelectedIndexChanged(object sender, RoutedEventArgs e)
        {
            // Picking any real group accepts at once, since there is no lower level; the
            // all-groups entry never closes the window.
            if (listBoxEditGroup.SelectedItem != null && listBoxEditGroup.SelectedItem.ToString() != SystemVariables.AllSubCategoriesGroups)
            {
                if (!isLoadGroupSelectEventCall)
                {
                    InteropHelper.IsCache = true;
                    _inventoryPickerViewModel.RefreshForm();
                    IsOk = true;
                    Close();
                }
            }
            // Cleared even when the first call carried the all-groups entry.
            isLoadGroupSelectEventCall = false;
        }

        /// <summary>
        /// A double-click accepts whatever is selected now, the same as OK.
        /// </summary>
        private void listBoxEditCategory_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            InteropHelper.IsCache = true;
            _inventoryPickerViewModel.RefreshForm();
            IsOk = true;
            Close();
        }

        private void listBoxEditSubCategory_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            InteropHelper.IsCache = true;
            _inventoryPickerViewModel.RefreshForm();
            IsOk = true;
            Close();
        }

        #endregion
    }
}
