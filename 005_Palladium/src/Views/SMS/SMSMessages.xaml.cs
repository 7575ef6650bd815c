/*
 * Hosts the SMS messages screen and owns the MessagesViewModel that the message form and search
 * window here share. When the view model asks for the message form or the search window, the
 * matching dialog is built with this same instance, owned by this window and shown modally, so the
 * handler returns only after that dialog closes, and edits made there land in this screen's view
 * model.
 */
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.Grid.TreeList;
using Palladium.ViewModels.SMS;
using Palladium.Common.Helpers;
using Palladium.Entities;

namespace Palladium.Views.SMS
{
    /// <summary>
    /// Interaction logic for SMSMessages.xaml
    /// </summary>
    public partial class SMSMessages : ViewBase
    {
        MessagesViewModel _messagesViewModel;
        public SMSMessages()
        {
            InitializeComponent();

            _messagesViewModel = new MessagesViewModel();
            _messagesViewModel.EventOpenMessageForm += _messagesViewModel_eventOpenAddForm;
            _messagesViewModel.EventOpenSMSSearch += _messagesViewModel_eventOpenSMSSearch;
           
            this.DataContext = _messagesViewModel;

        }

        private void _messagesViewModel_eventOpenSMSSearch()
        {
            var _sMSSearch = new SMSSearch(_messagesViewModel);

            _sMSSearch.Owner = this;
            _sMSSearch.ShowDialog();
        }

        private void _messagesViewModel_eventOpenAddForm()
        {
            SMSMessage _sMSMessage = new SMSMessage(_messagesViewModel);

            _sMSMessage.Owner = this;
            _sMSMessage.ShowDialog();
        }

        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
    }
}
