/*
 * Dialog for adding or editing an action type that works directly on the list window's view model.
 * The OK button runs the update or the save command depending on isEdit. The window closes when
 * the view model raises eventCloseAddForm.
 */
using Palladium.ViewModels.CRM;
using System.Windows;

namespace Palladium.Views.CRM
{
    /// <summary>
    /// Interaction logic for CRMActionsTypeAddEdit.xaml
    /// </summary>
    public partial class CRMActionsTypeAddEdit : ViewBase
    {
        private ActionsTypeViewModel _actionsTypeViewModel;
        public CRMActionsTypeAddEdit(ActionsTypeViewModel actionsTypeViewModel, bool isEdit)
        {
            InitializeComponent();
            _actionsTypeViewModel = actionsTypeViewModel;

            this.DataContext = _actionsTypeViewModel;
            if (isEdit)
            {
                btnOk.Command = _actionsTypeViewModel.UpdateActionsTypeCommand;
            }
            else
            {
                btnOk.Command = _actionsTypeViewModel.SaveActionsTypeCommand;
            }

            _actionsTypeViewModel.eventCloseAddForm += _actionsTypeViewModel_eventCloseAddForm;
            this.Loaded += WindowLoaded;
        }

        private void _actionsTypeViewModel_eventCloseAddForm()
        {
            // Removed before closing because the shared view model stays alive and later dialogs
            // subscribe to the same event.
            _actionsTypeViewModel.eventCloseAddForm -= _actionsTypeViewModel_eventCloseAddForm;
            Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
        }
    }
}
