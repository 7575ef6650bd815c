/*
 * Shows a bulk-SMS window bound to a SendBulkSMSViewModel passed in by the caller, and closes
 * itself when that view model raises its close event. The subscription made in the constructor is
 * removed while closing, so the view model, which the caller may keep, holds no link back to the
 * closed window.
 */
using DevExpress.Xpf.Editors;
using Palladium.Common.Helpers;
using Palladium.ViewModels.SMS;
using System.ComponentModel;
using System.Windows;

namespace Palladium.Views.SMS
{
    /// <summary>
    /// Interaction logic for SMSBulkOutlook.xaml
    /// </summary>
    public partial class SMSBulkOutlook : ViewBase
    {
        SendBulkSMSViewModel _sendBulkSMSViewModel;

        public SMSBulkOutlook(SendBulkSMSViewModel sendBulkSMSViewModel)
        {
            InitializeComponent();

            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            _sendBulkSMSViewModel = sendBulkSMSViewModel;
            _sendBulkSMSViewModel.eventCloseSMSBulkOutlook += SendBulkSMSViewModel_eventCloseSMSBulkOutlook;
            this.DataContext = _sendBulkSMSViewModel;
        }

        private void SendBulkSMSViewModel_eventCloseSMSBulkOutlook()
        {
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _sendBulkSMSViewModel.eventCloseSMSBulkOutlook -= SendBulkSMSViewModel_eventCloseSMSBulkOutlook;
            base.OnClosing(e);
        }
    }
}
