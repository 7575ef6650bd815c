/*
 * Code-behind for a grid dialog of buyout costs. The constructor builds its own
 * BuyoutCostViewModel from the given list and price-list value, so callers pass data in rather
 * than a view model. The view model ends the dialog through EventCloseForm, and that subscription
 * is removed in OnClosing. Cell appearance handling keeps conditional formatting on selected rows.
 * Window size follows the primary screen width. On touchscreen setups, the on-screen keyboard
 * shows while a grid cell editor is open and collapses when it closes.
 */
using DevExpress.Xpf.Core.ConditionalFormatting;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.HelperClasses;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Windows.Forms;

namespace Palladium.PointOfSale
{
    /// <summary>
    /// Interaction logic for BuyoutCostPOS.xaml
    /// </summary>
    public partial class BuyoutCostPOS : Views.ViewBase
    {
        BuyoutCostViewModel _buyoutCostViewModel = null;
        public BuyoutCostPOS(List<BuyoutCostEntity> BuyoutCostList, string priceListval)
        {
            InitializeComponent();
            _buyoutCostViewModel = new BuyoutCostViewModel();
            // The list's items are copied into a new ObservableCollection, so adding or removing
            // rows in the grid does not change the caller's list. The entities themselves are
            // shared.
            _buyoutCostViewModel.BuyoutCostEntities = new ObservableCollection<BuyoutCostEntity>(BuyoutCostList);
            _buyoutCostViewModel.PriceListval = priceListval;
            _buyoutCostViewModel.EventCloseForm += BuyoutCostViewModel_EventCloseForm;
            this.DataContext = _buyoutCostViewModel;
            this.FontSize = CommonFunction.SetWindowResolutionFontStyle();
            SetWindowStyle();
        }

        private void BuyoutCostViewModel_EventCloseForm(bool isOk)
        {
            DialogResult = isOk;
            Close();
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            _buyoutCostViewModel.EventCloseForm -= BuyoutCostViewModel_EventCloseForm;
            base.OnClosing(e);
        }

        /// <summary>
        /// For any selected row, the conditional-formatting appearance wins over the selection
        /// highlight, so formatted cells keep their look when selected. Unselected rows fall
        /// through to the default handling.
        /// </summary>
        private void TableView_OnCustomCellAppearance(object sender, DevExpress.Xpf.Grid.CustomCellAppearanceEventArgs e)
        {
            if (e.RowSelectionState != DevExpress.Xpf.Grid.SelectionState.None)
            {
                e.Result = e.ConditionalValue;
                e.Handled = true;
            }
        }
        public void SetWindowStyle()
        {
            // Widths and heights by screen width: 720×400 from 1400 up, 650×400 from 1280 to 1399,
            // and 620×380 below 1280. For example, 1366 gives 650×400.
            int windowWidth = Screen.PrimaryScreen.Bounds.Width;
            if (windowWidth >= 1400)
            {
                this.Width = 720;
                this.Height = 400;
            }
            else if (windowWidth < 1400 && windowWidth >= 1280)
            {
                this.Width = 650;
                this.Height = 400;
            }
            else if (windowWidth < 1280)
            {
                this.Width = 620;
                this.Height = 380;
            }
        }

        private void ReceiptData_ShownEditor(object sender, DevExpress.Xpf.Grid.EditorEventArgs e)
        {
            // Only visibility changes here. The window size is left as SetWindowStyle set it.
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = System.Windows.Visibility.Visible;
            }
        }

        private void ReceiptData_HiddenEditor(object sender, DevExpress.Xpf.Grid.EditorEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = System.Windows.Visibility.Collapsed;
            }
        }
    }
}
