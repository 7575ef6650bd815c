/*
 * Add-or-edit window for a CRM action, bound to a view model the caller supplies. The isEdit flag
 * decides whether OK runs the update or the save command. The view model raises events to close
 * the window or to open the attachment and sign-text dialogs. Each dialog works on a copy, and its
 * result is written back only when the user confirms. All three handlers are detached in
 * OnClosing.
 */
using Palladium.ViewModels;
using Palladium.ViewModels.CRM;
using System.Collections.ObjectModel;
using System.Windows;

namespace Palladium.Views.CRM
{
    /// <summary>
    /// Interaction logic for CRMActions.xaml
    /// </summary>
    public partial class CRMActions : ViewBase
    {
        /// <summary>
        /// Supplied by the caller, not created here, so the same instance can outlive this window.
        /// </summary>
        private CRMActionViewModel _cRMActionViewModel;
        public CRMActions(CRMActionViewModel cRMActionViewModel, bool isEdit)
        {
            InitializeComponent();
            _cRMActionViewModel = cRMActionViewModel;

            this.DataContext = _cRMActionViewModel;
            // Only the OK button's command differs between edit and add mode; the DataContext is
            // the same in both.
            if (isEdit)
            {
                btnOk.Command = _cRMActionViewModel.UpdateActionsCommand;
            }
            else
            {
                btnOk.Command = _cRMActionViewModel.SaveActionsCommand;
            }

            // Each subscription here is paired with a removal in OnClosing.
            _cRMActionViewModel.eventCloseAddForm += _cRMActionViewModel_eventCloseAddForm;

            _cRMActionViewModel.EventOpenAttchmentDailog += _cRMActionViewModel_EventOpenAttchmentDailog;
            _cRMActionViewModel.EventOpenSignDailog += _cRMActionViewModel_EventOpenSignDailog;
            this.Loaded += WindowLoaded;
        }

        /// <summary>
        /// Edits SignText in a separate dialog with a fresh view model seeded from the current
        /// text; a cancelled or closed dialog leaves SignText unchanged.
        /// </summary>
        private void _cRMActionViewModel_EventOpenSignDailog()
        {
            ExtendedDescriptionViewModel descriptionViewModel = new ExtendedDescriptionViewModel();

            descriptionViewModel.Description = _cRMActionViewModel.SignText;

            ExtendedDescription form = new ExtendedDescription(descriptionViewModel);

            if(form.ShowDialog() == true)
            {
                _cRMActionViewModel.SignText = descriptionViewModel.Description;
            }
        }

        private void _cRMActionViewModel_EventOpenAttchmentDailog()
        {
            try
            {
                DocumentsAttachmentsViewModel documentsAttachmentsViewModel = new DocumentsAttachmentsViewModel();

                // The list is copied so that changes made in the dialog reach the view model only
                // when the dialog returns true.
                documentsAttachmentsViewModel.FileList = new ObservableCollection<string>(_cRMActionViewModel.FileList);

                DocumentsAttachments form = new DocumentsAttachments(documentsAttachmentsViewModel);

                if (form.ShowDialog() == true)
                {
                    _cRMActionViewModel.FileList = documentsAttachmentsViewModel.FileList;
                }
            }
            catch(System.Exception ex)
            {
                // Any exception while building or showing the dialog goes to the error dialog
                // instead of escaping the event handler.
                CustomControls.ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void _cRMActionViewModel_eventCloseAddForm()
        {
            Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Without these removals, the caller's view model would keep referencing this window
            // and could raise events into it after it closes.
            _cRMActionViewModel.eventCloseAddForm -= _cRMActionViewModel_eventCloseAddForm;
            _cRMActionViewModel.EventOpenAttchmentDailog -= _cRMActionViewModel_EventOpenAttchmentDailog;
            _cRMActionViewModel.EventOpenSignDailog -= _cRMActionViewModel_EventOpenSignDailog;
            base.OnClosing(e);
        }
    }
}
