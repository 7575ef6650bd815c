/*
 * Hosts the company users window around a CompanyUsersViewModel built with the caller's isRetry
 * flag; when the view model raises eventCloseForm, the flag it passes becomes the dialog result,
 * and the handler is detached on closing.
 */
using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for CompanyUsers.xaml
    /// </summary>
    public partial class CompanyUsers : ViewBase
    {
        private CompanyUsersViewModel _companyUsersViewModel;
        public CompanyUsers(bool isRetry = false)
        {
            InitializeComponent();
            _companyUsersViewModel = new CompanyUsersViewModel(isRetry);
            _companyUsersViewModel.eventCloseForm += CompanyUsersViewModel_eventCloseForm;

            DataContext = _companyUsersViewModel;            
        }

        private void CompanyUsersViewModel_eventCloseForm(bool isRetry)
        {
            // Setting DialogResult is only allowed on a window opened with ShowDialog.
            DialogResult = isRetry;
            Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _companyUsersViewModel.eventCloseForm -= CompanyUsersViewModel_eventCloseForm;

            base.OnClosing(e);
        }
    }
}
