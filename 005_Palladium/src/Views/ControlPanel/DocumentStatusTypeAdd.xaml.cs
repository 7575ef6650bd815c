/*
 * Shows a modal add or edit form for document status types on a StatusTypesViewModel it is given.
 * The constructor binds the action button to the edit or save command and subscribes to the view
 * model's close event, which closes the window. Typing a space in the form's text edits is blocked
 * with a beep, and OnClosing removes the close subscription.
 */
using System;
using System.Linq;
using System.Windows.Input;
using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for DocumentStatusTypeAdd.xaml
    /// </summary>
    public partial class DocumentStatusTypeAdd : ViewBase
    {
        StatusTypesViewModel _statusTypesViewModel;

        public DocumentStatusTypeAdd()
        {
            InitializeComponent();
            Loaded += new System.Windows.RoutedEventHandler(WindowLoaded);
        }

        public DocumentStatusTypeAdd(StatusTypesViewModel statusTypesViewModel,bool isEdit)
        {
            InitializeComponent();
            
            _statusTypesViewModel = statusTypesViewModel;
            DataContext = _statusTypesViewModel;
            _statusTypesViewModel.eventCloseAddForm += statusTypesViewModel_eventCloseAddForm;

            // EditCommand is bound only when the view model has at least one selected status type.
            // Otherwise the button's command is left unchanged. Add mode always binds SaveCommand.
            if (isEdit)
            {
                if (_statusTypesViewModel.SelectedStatusTypesEntities.Count() > 0)
                {
                    btnOperation.Command = statusTypesViewModel.EditCommand;
                }
            }
            else
            {
                btnOperation.Command = statusTypesViewModel.SaveCommand;
            }
            Loaded += new System.Windows.RoutedEventHandler(WindowLoaded);
        }

        private void statusTypesViewModel_eventCloseAddForm()
        {
            this.Close();
        }

        /// <summary>
        /// Space is marked handled so no space character reaches the text edit, and the system beep
        /// tells the user the key was rejected.
        /// </summary>
        private void TextEdit_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Space)
            {
                e.Handled = true;
                System.Media.SystemSounds.Beep.Play();
            }
        }

        /// <summary>
        /// Removing the handler keeps the shared view model from holding or closing this window
        /// after it has gone.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _statusTypesViewModel.eventCloseAddForm -= statusTypesViewModel_eventCloseAddForm;
            base.OnClosing(e);
        }
    }
}
