/*
 * Code-behind for the inventory locations window. It creates its own view-model instead of
 * receiving one, and opens an owned, modal add or edit dialog when that view-model raises
 * EventOpenAddForm. The single subscription is removed in OnClosing.
 */
using System.ComponentModel;
using DevExpress.Xpf.Bars;
using Palladium.Common.Helpers;
using Palladium.ViewModels;
using Palladium.Inventory.Maintenance;

namespace Palladium.Views.Inventory
{
    /// <summary>
    /// Interaction logic for InvLocations.xaml
    /// </summary>
    public partial class InvLocations : ViewBase
    {
        private InvLocationsViewModel _invLocationsViewModel;

        public InvLocations()
        {
            InitializeComponent();
            _invLocationsViewModel = new InvLocationsViewModel();
            DataContext = _invLocationsViewModel;
            _invLocationsViewModel.EventOpenAddForm += InvLocationsViewModelEventOpenAddForm;
        }

        private void InvLocationsViewModelEventOpenAddForm(bool isEdit)
        {
            // The dialog gets the same view-model and the isEdit flag. Setting Owner ties the
            // dialog to this window.
            InvLocation invLocation = new InvLocation(_invLocationsViewModel, isEdit);
            invLocation.Owner = this;
            invLocation.ShowDialog();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _invLocationsViewModel.EventOpenAddForm -= InvLocationsViewModelEventOpenAddForm;
        }

        private void btnHome_Click(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
    }
}
