/*
 * Shows a modal notification bound to a CRMActivityNotificationViewModel that the caller supplies.
 * When the view model raises eventCloseAddForm, the handler records the outcome through
 * UpdateNotificationDetails, detaches itself and closes the window. If the window closes any other
 * way while IsValidClose is false, OnClosing records a false outcome, but only when both read and
 * unread are enabled.
 */
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using Palladium.ViewModels.CRM;

namespace Palladium.Views.CRM
{
    /// <summary>
    /// Interaction logic for CRMActivityNotification.xaml
    /// </summary>
    public partial class CRMActivityNotification : ViewBase
    {
        private CRMActivityNotificationViewModel _cRMActivityNotificationViewModel;
        public CRMActivityNotification(CRMActivityNotificationViewModel cRMActivityNotificationViewModel)
        {
            InitializeComponent();
            _cRMActivityNotificationViewModel = cRMActivityNotificationViewModel;
            this.DataContext = _cRMActivityNotificationViewModel;
            _cRMActivityNotificationViewModel.eventCloseAddForm += _companyBulletinNotificationViewModel_eventCloseAddForm;
        }

        private void _companyBulletinNotificationViewModel_eventCloseAddForm(bool isValidClose)
        {
            _cRMActivityNotificationViewModel.UpdateNotificationDetails(isValidClose);
            // The handler is removed before Close, so the caller's view model keeps no reference
            // to this closed window.
            _cRMActivityNotificationViewModel.eventCloseAddForm -= _companyBulletinNotificationViewModel_eventCloseAddForm;
            Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            if (!_cRMActivityNotificationViewModel.IsValidClose)
            {
                if (_cRMActivityNotificationViewModel.IsReadEnabled && _cRMActivityNotificationViewModel.IsUnReadEnabled)
                {
                    _cRMActivityNotificationViewModel.UpdateNotificationDetails(false);
                }
            }
            base.OnClosing(e);
        }
    }
}
