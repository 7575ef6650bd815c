/*
 * Shows a list of buyout cost entries in a dialog. The constructor builds its own
 * BuyoutCostViewModel, fills it from the caller's list and price list value, and binds the window
 * to it. The view model ends the dialog through EventCloseForm, whose flag becomes the
 * DialogResult, and OnClosing detaches that handler.
 */
using System.Windows;
using System.ComponentModel;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using Palladium.ViewModels;
using Palladium.Entities;

namespace Palladium.Views
{
   public partial class BuyoutCost : ViewBase
    {
        #region Class Fields

        private BuyoutCostViewModel _buyoutCostViewModel;
        #endregion
        #region Constructor / Destructor
        public BuyoutCost(List<BuyoutCostEntity> BuyoutCostList,string pricelist="")
        {
            this.InitializeComponent();
           
            this._buyoutCostViewModel = new BuyoutCostViewModel();
            // The entries are copied into an ObservableCollection, so bound controls see later
            // additions and removals, and those changes do not touch the caller's list.
            this._buyoutCostViewModel.BuyoutCostEntities = new System.Collections.ObjectModel.ObservableCollection<BuyoutCostEntity>(BuyoutCostList);
            // pricelist is an empty string when the caller leaves it out.
            this._buyoutCostViewModel.priceListval = pricelist;
            this._buyoutCostViewModel.EventCloseForm += new BuyoutCostViewModel.DlgtCloseForm(BuyoutCostViewModel_EventCloseForm);
           
            this.DataContext = this._buyoutCostViewModel;

        }
        #endregion
        #region Methods
        private void BuyoutCostViewModel_EventCloseForm(bool isOk)
        {
            this.DialogResult = isOk;
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            this._buyoutCostViewModel.EventCloseForm -= new BuyoutCostViewModel.DlgtCloseForm(BuyoutCostViewModel_EventCloseForm);
            base.OnClosing(e);
        }
        #endregion
    }
}
