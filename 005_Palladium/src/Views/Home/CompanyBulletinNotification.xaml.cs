/*
 * Shows a company bulletin notification in a window bound to its view model. When the view model
 * raises eventCloseAddForm, the handler passes the close flag to UpdateNotificationDetails,
 * unsubscribes and closes the window. OnClosing also calls UpdateNotificationDetails(false), but
 * only when IsValidClose is false and both IsReadEnabled and IsUnReadEnabled are true.
 */
using Palladium.ViewModels.Home;
using System.Windows;
using System.ComponentModel;

namespace Palladium.Views.Home
{
    /// <summary>
    /// Interaction logic for CompanyBulletinNotification.xaml
    /// </summary>
    public partial class CompanyBulletinNotification : ViewBase
    {
        private CompanyBulletinNotificationViewModel _companyBulletinNotificationViewModel;

        public CompanyBulletinNotification(CompanyBulletinNotificationViewModel companyBulletinNotificationViewModel)
        {
            InitializeComponent();
            _companyBulletinNotificationViewModel = companyBulletinNotificationViewModel;
            DataContext = _companyBulletinNotificationViewModel;

            _companyBulletinNotificationViewModel.eventCloseAddForm += _companyBulletinNotificationViewModel_eventCloseAddForm;
        }

        private void _companyBulletinNotificationViewModel_eventCloseAddForm(bool isValidClose)
        {
            _companyBulletinNotificationViewModel.UpdateNotificationDetails(isValidClose);
            // Unsubscribing before Close stops this window's handler from running again if the
            // view model raises the event later.
            _companyBulletinNotificationViewModel.eventCloseAddForm -= _companyBulletinNotificationViewModel_eventCloseAddForm;
            Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            if (!_companyBulletinNotificationViewModel.IsValidClose && _companyBulletinNotificationViewModel.IsReadEnabled && _companyBulletinNotificationViewModel.IsUnReadEnabled)
            {
                _companyBulletinNotificationViewModel.UpdateNotificationDetails(false);
            }

            base.OnClosing(e);
        }
    }
}
