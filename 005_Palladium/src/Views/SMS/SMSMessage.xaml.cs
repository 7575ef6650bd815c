/*
 * Edits a single SMS message as a modal child window, using the MessagesViewModel it is given
 * rather than creating one. The view model drives the window through five events: it asks for the
 * outlook and number-lookup dialogs, which open modally over this window with the same view model;
 * it toggles the message box's read-only state, switches the wait cursor and asks the window to
 * close. All five handlers are attached in the constructor and detached in OnClosing, so later
 * raises from the shared view model never reach a closed window.
 */
using DevExpress.Xpf.Editors;
using Palladium.ViewModels.SMS;
using System.ComponentModel;
using System.Windows;
using System.Windows.Input;
using Palladium.Common.Helpers;

namespace Palladium.Views.SMS
{
    /// <summary>
    /// Interaction logic for SMSMessage.xaml
    /// </summary>
    public partial class SMSMessage : ViewBase
    {
        MessagesViewModel _messagesViewModel;
        public SMSMessage(MessagesViewModel messagesViewModel)
        {
            InitializeComponent();
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
          
            CommonFunctions.SetupSpellChecker(txtMessage);

            _messagesViewModel = messagesViewModel;
            _messagesViewModel.EventOpenSMSNumberLookup += MessagesViewModel_EventOpenSMSNumberLookup;
            _messagesViewModel.EventOpenSMSOutlook += MessagesViewModel_EventOpenSMSOutlook;
            _messagesViewModel.EventCloseMessageForm += MessagesViewModel_EventCloseMessageForm;
            _messagesViewModel.EventEnableMessage += MessagesViewModel_EventEnableMessage;
            _messagesViewModel.EventSetCursor += MessagesViewModel_EventSetCursor;
            this.DataContext = _messagesViewModel;
        }

        private void MessagesViewModel_EventOpenSMSOutlook()
        {
            var _sMSOutlook = new SMSOutlook(_messagesViewModel);

            _sMSOutlook.Owner = this;
            _sMSOutlook.ShowDialog();
        }

        private void MessagesViewModel_EventOpenSMSNumberLookup()
        {
            var _sMSNumberLookup = new SMSNumberLookup(_messagesViewModel);

            _sMSNumberLookup.Owner = this;
            _sMSNumberLookup.ShowDialog();
        }

        private void MessagesViewModel_EventEnableMessage(bool isEnable)
        {
            // The flag is copied straight to IsReadOnly, so true locks the message box and false
            // lets it be edited.
            txtMessage.IsReadOnly = isEnable;
        }

        private void MessagesViewModel_EventCloseMessageForm()
        {
            this.Close();
        }

        private void ViewBase_Loaded(object sender, RoutedEventArgs e)
        {
            // Brings the window to the front once it is loaded, then puts keyboard focus in the
            // cell number box so typing starts there.
            this.Activate();
            CellNo.Focus();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _messagesViewModel.EventOpenSMSNumberLookup -= MessagesViewModel_EventOpenSMSNumberLookup;
            _messagesViewModel.EventOpenSMSOutlook -= MessagesViewModel_EventOpenSMSOutlook;
            _messagesViewModel.EventCloseMessageForm -= MessagesViewModel_EventCloseMessageForm;
            _messagesViewModel.EventEnableMessage -= MessagesViewModel_EventEnableMessage;
            _messagesViewModel.EventSetCursor -= MessagesViewModel_EventSetCursor;
            base.OnClosing(e);
        }

        private void MessagesViewModel_EventSetCursor(bool isWait)
        {
            if (isWait)
                this.Cursor = Cursors.Wait;
            else
                this.Cursor = Cursors.Arrow;
        }

        private void txtMessage_PreviewKeyDown_1(object sender, KeyEventArgs e)
        {
            // Handling Return in the tunnelling preview phase keeps the message box from ever
            // acting on the Enter key.
            if (e.Key == Key.Return)
                e.Handled = true;
        }
    }
}
