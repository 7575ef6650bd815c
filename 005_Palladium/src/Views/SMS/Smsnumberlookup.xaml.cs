/*
 * Number-lookup dialog opened by SMSMessage over the same MessagesViewModel, so whatever it binds
 * to is the message form's own state. It closes when the view model raises
 * EventCloseSMSNumberLookup, and that handler is detached in OnClosing to keep the long-lived
 * shared view model from referencing the closed window.
 */
using DevExpress.Xpf.Editors;
using Palladium.Common.Helpers;
using Palladium.ViewModels.SMS;
using System.ComponentModel;
using System.Windows;

namespace Palladium.Views.SMS
{
    /// <summary>
    /// Interaction logic for SMSNumberLookup.xaml
    /// </summary>
    public partial class SMSNumberLookup : ViewBase
    {
        MessagesViewModel _messagesViewModel;
        public SMSNumberLookup(MessagesViewModel messagesViewModel)
        {
            InitializeComponent();

            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            _messagesViewModel = messagesViewModel;
            _messagesViewModel.EventCloseSMSNumberLookup += MessagesViewModel_eventCloseSMSNumberLookup;
            this.DataContext = _messagesViewModel;
        }

        private void MessagesViewModel_eventCloseSMSNumberLookup()
        {
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _messagesViewModel.EventCloseSMSNumberLookup -= MessagesViewModel_eventCloseSMSNumberLookup;
            base.OnClosing(e);
        }
    }
}
