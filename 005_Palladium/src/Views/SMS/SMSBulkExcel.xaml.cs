/*
 * Excel import window for bulk SMS that shares the caller's SendBulkSMSViewModel instead of
 * creating its own. That view model closes this window by raising eventCloseExcelForm, and the
 * handler is removed again when the window closes.
 */
using Palladium.ViewModels.SMS;
using System.Windows;
using System.ComponentModel;

namespace Palladium.Views.SMS
{
    /// <summary>
    /// Interaction logic for SMSBulkExcel.xaml
    /// </summary>
    public partial class SMSBulkExcel : ViewBase
    {
        SendBulkSMSViewModel _sendBulkSMSViewModel;

        public SMSBulkExcel()
        {
            // This constructor sets no view model or DataContext.
            InitializeComponent();
        }
        public SMSBulkExcel(SendBulkSMSViewModel sendBulkSMSViewModel)
        {
            InitializeComponent();
            // The instance is shared, so anything this window changes on it is visible to the
            // window that opened it.
            _sendBulkSMSViewModel = sendBulkSMSViewModel;
            _sendBulkSMSViewModel.eventCloseExcelForm += new SendBulkSMSViewModel.dlgtCloseExcelForm(SendBulkSMSViewModel_eventCloseExcelForm);
            this.DataContext = sendBulkSMSViewModel;
        }

        void SendBulkSMSViewModel_eventCloseExcelForm()
        {
            Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Unhooking stops the shared view model, which outlives this window, from calling
            // Close on it later.
            _sendBulkSMSViewModel.eventCloseExcelForm -= new SendBulkSMSViewModel.dlgtCloseExcelForm(SendBulkSMSViewModel_eventCloseExcelForm);
            base.OnClosing(e);
        }

    }
}
