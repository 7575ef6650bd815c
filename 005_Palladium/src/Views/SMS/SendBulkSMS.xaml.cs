/*
 * Bulk SMS composition window backed by a SendBulkSMSViewModel it creates. The view model drives
 * navigation through events: closing this window, opening an Excel import window and opening an
 * Outlook window. Each of those child windows receives the same view model instance, so recipients
 * or data they gather land in the state this form sends from. The Enter key is blocked in the
 * message box, and a ribbon item returns to home.
 */
using Palladium.ViewModels.SMS;
using DevExpress.Xpf.Editors;
using System.Windows;
using System.ComponentModel;
using System.Windows.Input;
using DevExpress.Xpf.Bars;
using Palladium.Common.Helpers;

namespace Palladium.Views.SMS
{
    /// <summary>
    /// Interaction logic for SendBulkSMS.xaml
    /// </summary>
    public partial class SendBulkSMS : ViewBase
    {
        SendBulkSMSViewModel _sendBulkSMSViewModel;
        
        public SendBulkSMS()
        {
            InitializeComponent();
            // Spell checking is set up on the message box before the view model is bound.
            Common.Helpers.CommonFunctions.SetupSpellChecker(txtMessage);

            _sendBulkSMSViewModel = new SendBulkSMSViewModel();
            _sendBulkSMSViewModel.eventCloseForm += new SendBulkSMSViewModel.dlgtCloseForm(SendBulkSMSViewModel_eventCloseForm);
            _sendBulkSMSViewModel.eventOpenExcelForm += new SendBulkSMSViewModel.dlgtOpenExcelForm(SendBulkSMSViewModel_eventOpenExcelForm);
            _sendBulkSMSViewModel.eventOpenSMSBulkOutlook += new SendBulkSMSViewModel.dlgtOpenSMSBulkOutlook(SendBulkSMSViewModel_eventOpenSMSOutlook);
            _sendBulkSMSViewModel.eventMainFormFocus += new SendBulkSMSViewModel.dlgtMainFormFocus(SendBulkSMSViewModel_eventMainFormFocus);
            this.DataContext = _sendBulkSMSViewModel;

            // Focus starts in the message box.
            txtMessage.Focus();
        }

        private void SendBulkSMSViewModel_eventMainFormFocus()
        {
        }

        void SendBulkSMSViewModel_eventOpenSMSOutlook()
        {
            // The Outlook window receives the same view model and is modal, with this window as
            // its owner.
            var viewOutlookSMS= new SMSBulkOutlook(_sendBulkSMSViewModel);
            viewOutlookSMS.Owner = this;
            viewOutlookSMS.ShowDialog();
        }

        void SendBulkSMSViewModel_eventOpenExcelForm()
        {
            // Unlike the Outlook window, the Excel window is opened with Show, so it is modeless,
            // has no owner and leaves this form usable. It closes when the shared view model
            // raises eventCloseExcelForm.
            var viewExcel = new SMSBulkExcel(_sendBulkSMSViewModel);
            viewExcel.Show();
        }

        void SendBulkSMSViewModel_eventCloseForm()
        {
            Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _sendBulkSMSViewModel = new SendBulkSMSViewModel();
            _sendBulkSMSViewModel.eventCloseForm -= new SendBulkSMSViewModel.dlgtCloseForm(SendBulkSMSViewModel_eventCloseForm);
            _sendBulkSMSViewModel.eventOpenExcelForm -= new SendBulkSMSViewModel.dlgtOpenExcelForm(SendBulkSMSViewModel_eventOpenExcelForm);
            _sendBulkSMSViewModel.eventOpenSMSBulkOutlook -= new SendBulkSMSViewModel.dlgtOpenSMSBulkOutlook(SendBulkSMSViewModel_eventOpenSMSOutlook);
            _sendBulkSMSViewModel.eventMainFormFocus -= new SendBulkSMSViewModel.dlgtMainFormFocus(SendBulkSMSViewModel_eventMainFormFocus);
            base.OnClosing(e);
        }

        private void txtMessage_PreviewKeyDown(object sender, System.Windows.Input.KeyEventArgs e)
        {
            // Return is swallowed before the message box sees it, so Enter cannot start a new line
            // in the message.
            if (e.Key == System.Windows.Input.Key.Return)
                e.Handled = true;
        }

        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }

    }
}
