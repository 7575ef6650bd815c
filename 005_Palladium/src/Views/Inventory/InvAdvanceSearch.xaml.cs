/*
 * Shows an inventory advanced-search dialog that the view model decides when to close. The close
 * event sets the dialog result from the view model's flag and then closes the window. Closing
 * removes that listener, so the view model no longer holds this window.
 */
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using Palladium.Common.Helpers;
using Palladium.ViewModels.Inventory;

namespace Palladium.Views.Inventory
{
    public partial class InvAdvanceSearch : ViewBase
    {
        InvAdvanceSearchViewModel _invAdvanceSearchViewModel;

        public InvAdvanceSearch(InvAdvanceSearchViewModel invAdvanceSearchViewModel)
        {
            InitializeComponent();
            _invAdvanceSearchViewModel = invAdvanceSearchViewModel;
            DataContext = _invAdvanceSearchViewModel;
            _invAdvanceSearchViewModel.EventCloseForm += InvAdvanceSearchViewModel_EventCloseForm;
        }

        private void InvAdvanceSearchViewModel_EventCloseForm(bool isOk)
        {
            // Setting DialogResult makes the caller's ShowDialog return the view model's ok flag.
            DialogResult = isOk;
            Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _invAdvanceSearchViewModel.EventCloseForm -= InvAdvanceSearchViewModel_EventCloseForm;
            base.OnClosing(e);
        }
    }
}
