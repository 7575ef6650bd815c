/*
 * Session list dialog bound to a caller-supplied view model. The view model's close event sets the
 * dialog result and closes the window, and that handler is removed again in OnClosing.
 */
using System.ComponentModel;
using System.Windows;
using Palladium.ViewModels;

namespace Palladium.Views
{
    public partial class UserSessionList : ViewBase
    {
        UserSessionListViewModel _userSessionListViewModel;
        public UserSessionList(UserSessionListViewModel userSessionListViewModel)
        {
            InitializeComponent();
            _userSessionListViewModel = userSessionListViewModel;
            DataContext = _userSessionListViewModel;
            _userSessionListViewModel.EventCloseForm += new UserSessionListViewModel.DlgtCloseForm(_userSessionListViewModel_EventCloseForm);

        }

        private void _userSessionListViewModel_EventCloseForm(bool isOk)
        {
            DialogResult = isOk;
            Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _userSessionListViewModel.EventCloseForm -= new UserSessionListViewModel.DlgtCloseForm(_userSessionListViewModel_EventCloseForm);
            base.OnClosing(e);
        }

        private void CheckSelection_Checked(object sender, RoutedEventArgs e)
        {
            // Runs on each Checked event of a selection box and leaves the follow-up to the view
            // model's GoodToGo.
            _userSessionListViewModel.GoodToGo();
        }
    }
}
