/*
 * Hosts a dialog around a view model supplied by the caller, which is also bound as DataContext.
 * The view model drives the window through two events: one copies the notes text between itself
 * and the rich edit control in a direction it chooses, the other sets the dialog result and closes
 * the window.
 */
using System.Windows;
using System.ComponentModel;
using Palladium.ViewModels;
using Palladium.ViewModels.Workshop;

namespace Palladium.Views.Workshop
{
    public partial class WorkshopDocRefChg : ViewBase
    {
        private WorkshopDocRefChgViewModel _workshopDocRefChgViewModel;

        public WorkshopDocRefChg(WorkshopDocRefChgViewModel workshopDocRefChgViewModel)
        {
            InitializeComponent();
            _workshopDocRefChgViewModel = workshopDocRefChgViewModel;
            _workshopDocRefChgViewModel.EventCloseForm += new WorkshopDocRefChgViewModel.DlgtCloseForm(WorkshopDocRefChgViewModel_EventCloseForm);
            _workshopDocRefChgViewModel.EventGetJobInstructionDataFromRichEditControl += new WorkshopDocRefChgViewModel.DlgtGetJobInstructionDataFromRichEditControl(WorkshopDocRefChgViewModel_EventGetJobInstructionDataFromRichEditControl);
            this.DataContext = _workshopDocRefChgViewModel;
        }

        /// <summary>
        /// isSet true copies the view model's Notes into the control; false copies the control text
        /// back into Notes, so edits made in the control reach the view model only after a call
        /// with false.
        /// </summary>
        private void WorkshopDocRefChgViewModel_EventGetJobInstructionDataFromRichEditControl(bool isSet)
        {
            if (isSet)
            {
                richEditTextControl1.RichEditText = _workshopDocRefChgViewModel.Notes;
            }
            else
            {
                _workshopDocRefChgViewModel.Notes = richEditTextControl1.RichEditText;
            }
        }

        /// <summary>
        /// isOk becomes DialogResult before Close, so whoever opened the dialog can tell a
        /// confirmed close from a cancelled one.
        /// </summary>
        private void WorkshopDocRefChgViewModel_EventCloseForm(bool isOk)
        {
            DialogResult = isOk;
            Close();
        }

        /// <summary>
        /// Detaches the close handler as the window closes, before the base closing logic runs.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _workshopDocRefChgViewModel.EventCloseForm -= new WorkshopDocRefChgViewModel.DlgtCloseForm(WorkshopDocRefChgViewModel_EventCloseForm);
            base.OnClosing(e);
        }
    }
}
