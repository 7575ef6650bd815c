/*
 * Shows a user edit window for a view model supplied by the caller, binding it as DataContext and
 * closing with the boolean that the view model's EventCloseUserEdit passes as the dialog result.
 */
using Palladium.ViewModels.ControlPanel.SystemAdministrator;
using System.Windows;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for UserEdit.xaml
    /// </summary>
    public partial class UserEdit : ViewBase
    {
        private UserEditViewModel _userEditViewModel;
        public UserEdit(UserEditViewModel userEditViewModel)
        {
            InitializeComponent();

            _userEditViewModel = userEditViewModel;

            //Set model to view
            DataContext = _userEditViewModel;

            _userEditViewModel.EventCloseUserEdit += UserEditViewModel_EventCloseUserEdit;
            this.Loaded += WindowLoaded;
        }

        private void UserEditViewModel_EventCloseUserEdit(bool isOK)
        {
            // Only valid when the window was opened with ShowDialog.
            DialogResult = isOK;
            Close();
        }
    }
}
