/*
 * Shows a modal add or edit form for repackaging reason codes on a ReasonCodeViewModel it is
 * given. It binds the action button to the repackaging edit or save command and closes when the
 * view model raises its close event. Space key presses in the text edits are blocked with a beep.
 */
using System;
using System.Linq;
using System.Windows.Input;
using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for RepackagingReasonCodeAdd.xaml
    /// </summary>
    public partial class RepackagingReasonCodeAdd : ViewBase
    {
        public RepackagingReasonCodeAdd()
        {
            InitializeComponent();
        }

        /// <summary>
        /// The view model is used only through DataContext and the event subscription; no field
        /// keeps it.
        /// </summary>
        public RepackagingReasonCodeAdd(ReasonCodeViewModel reasonCodeViewModel,bool isEdit)
        {
            InitializeComponent();
            DataContext = reasonCodeViewModel;
            reasonCodeViewModel.eventCloseAddForm += ReasonCodeViewModel_eventCloseAddForm;

            // Edit mode binds EditRepackagingCommand only if at least one repackaging reason is
            // selected, and leaves the button unchanged otherwise. Add mode binds
            // SaveRepackagingCommand.
            if (isEdit)
            {
                if (reasonCodeViewModel.SelectedRepackReasonEntities.Count() > 0)
                {
                    btnOperation.Command = reasonCodeViewModel.EditRepackagingCommand;
                }
            }
            else
            {
                btnOperation.Command = reasonCodeViewModel.SaveRepackagingCommand;
            }
        }

        private void ReasonCodeViewModel_eventCloseAddForm()
        {
            Close();
        }

        /// <summary>
        /// Swallows Space and beeps, so spaces cannot be typed into the bound text edit.
        /// </summary>
        private void TextEdit_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Space)
            {
                e.Handled = true;
                System.Media.SystemSounds.Beep.Play();
            }
        }
    }

}
