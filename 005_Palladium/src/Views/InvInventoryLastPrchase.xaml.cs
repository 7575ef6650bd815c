/*
 * Code-behind for a dialog that builds its own view model and lets that view model close it. The
 * EventCloseForm handler records the result and closes the window, and the handler is detached in
 * OnClosing.
 */
using Palladium.CustomControls;
using Palladium.Common.Helpers;
using Palladium.ViewModels;
using System.ComponentModel;

namespace Palladium.Views
{
    public partial class InvJournalCodeBuilder : ViewBase
    {
        public InvJournalCodeBuilderViewModel _invJournalCodeBuilderViewModel = null;

        public InvJournalCodeBuilder()
        {
            InitializeComponent();
            _invJournalCodeBuilderViewModel = new InvJournalCodeBuilderViewModel();
            _invJournalCodeBuilderViewModel.EventCloseForm += _invJournalCodeBuilderViewModel_EventCloseForm;
            this.DataContext = _invJournalCodeBuilderViewModel;
        }

        private void _invJournalCodeBuilderViewModel_EventCloseForm(bool isOk)
        {
            // isOk becomes the dialog result seen by whoever opened the window.
            this.DialogResult = isOk;
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _invJournalCodeBuilderViewModel.EventCloseForm -= _invJournalCodeBuilderViewModel_EventCloseForm;
            base.OnClosing(e);
        }
    }
}
