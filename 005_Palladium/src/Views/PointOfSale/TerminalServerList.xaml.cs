/*
 * Modal server picker with a local tree and a network tree, bound to the TerminalSetupViewModel
 * that the caller passes in. Selecting a node in either tree writes that node's ServerName into
 * the view model's SelectedTreeviewItem. The view model closes the window through its close event,
 * which is detached on closing.
 */
using System.ComponentModel;
using System.Windows;
using Palladium.Common.Helpers;
using Palladium.ViewModels.PointOfSale;

namespace Palladium.Views.PointOfSale
{
    /// <summary>
    ///     Interaction logic for TerminalServerList.xaml
    /// </summary>
    public partial class TerminalServerList : ViewBase
    {
        TerminalSetupViewModel _terminalSetupViewModel;
        public TerminalServerList(TerminalSetupViewModel terminalSetupViewModel)
        {
            InitializeComponent();
            _terminalSetupViewModel = terminalSetupViewModel;
            DataContext = terminalSetupViewModel;
            _terminalSetupViewModel.EventCloseTreeviewServerListForm += _terminalSetupViewModel_EventCloseTreeviewServerListForm;         
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _terminalSetupViewModel.EventCloseTreeviewServerListForm -= _terminalSetupViewModel_EventCloseTreeviewServerListForm;
            base.OnClosing(e);
        }
        private void _terminalSetupViewModel_EventCloseTreeviewServerListForm()
        {
            Close();
        }
        private void localserverTreeView_SelectedItemChanged(object sender, RoutedPropertyChangedEventArgs<object> e)
        {
            // NewValue is cast straight to TerminalServerListEntity, so the tree's items are
            // expected to be of that type.
            _terminalSetupViewModel.SelectedTreeviewItem = ((Entities.PointOfSale.TerminalServerListEntity)e.NewValue).ServerName;
        }

        private void networkserverTreeView_SelectedItemChanged(object sender, RoutedPropertyChangedEventArgs<object> e)
        {
            // Both trees write to the same SelectedTreeviewItem, so the latest selection in either
            // tree wins.
            _terminalSetupViewModel.SelectedTreeviewItem = ((Entities.PointOfSale.TerminalServerListEntity)e.NewValue).ServerName;
        }
    }
}
