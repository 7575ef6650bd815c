/*
 * Displays an outlook window over the caller's MessagesViewModel and closes when the view model
 * raises EventCloseSMSOutlook. The handler is attached in the constructor and detached in
 * OnClosing, since the shared view model outlives this dialog and would otherwise keep the window
 * reachable and call Close on it again.
 */
using DevExpress.Xpf.Editors;
using Palladium.ViewModels.SMS;
using System.ComponentModel;
using System.Windows;

namespace Palladium.Views.SMS
{
    /// <summary>
    /// Interaction logic for SMSOutlook.xaml
    /// </summary>
    public partial class SMSOutlook : ViewBase
    {
        MessagesViewModel _messagesViewModel;
        public SMSOutlook(MessagesViewModel messagesViewModel)
        {
            InitializeComponent();

            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;    
            _messagesViewModel = messagesViewModel;
            _messagesViewModel.EventCloseSMSOutlook += MessagesViewModel_eventCloseSMSOutlook;
            this.DataContext = _messagesViewModel;
        }

        private void MessagesViewModel_eventCloseSMSOutlook()
        {          
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _messagesViewModel.EventCloseSMSOutlook -= MessagesViewModel_eventCloseSMSOutlook;
            base.OnClosing(e);
        }       
    }
}
