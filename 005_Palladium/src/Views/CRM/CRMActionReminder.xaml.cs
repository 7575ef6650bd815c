/*
 * Reminder window showing CRM calendar data from a view model passed in by the caller. When the
 * view model asks to open the selected activity action, it opens a separate non-modal actions
 * window in view mode. It also closes itself on the view model's close event and detaches both
 * handlers on closing.
 */
using Palladium.CustomControls;
using Palladium.ViewModels.CRM;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.CRM
{
    /// <summary>
    /// Interaction logic for CRMActionReminder.xaml
    /// </summary>
    public partial class CRMActionReminder : ViewBase
    {
        CRMCalendarViewModel _cRMCalendarViewModel = null;
        public CRMActionReminder(CRMCalendarViewModel cRMCalendarViewModel)
        {
            InitializeComponent();
            _cRMCalendarViewModel = cRMCalendarViewModel;
            // The parameter and the field refer to the same view model, so either one serves as
            // the binding source.
            this.DataContext = cRMCalendarViewModel;
            _cRMCalendarViewModel.eventOpenAddFormActivityActions += _cRMCalendarViewModel_eventOpenAddFormActivityActions;
            _cRMCalendarViewModel.eventCloseAddForm += _cRMCalendarViewModel_eventCloseAddForm;
        }
        private async void _cRMCalendarViewModel_eventOpenAddFormActivityActions()
        {
            // The actions view model is built from the calendar's currently selected action in
            // View mode, and IsUpdateDbMode is then turned on for it.
            var cRMActionViewModel = new CRMActionViewModel(_cRMCalendarViewModel.SelectedCRMActivityActionEntity, true, Common.Enums.ActionUpdateMode.View);
            cRMActionViewModel.IsUpdateDbMode = true;
            CRMActions crmActions = new CRMActions(cRMActionViewModel, true);
            // Show is used instead of ShowDialog, so several action windows can stay open next to
            // the reminder.
            crmActions.Show();
        }
        private void _cRMCalendarViewModel_eventCloseAddForm()
        {
            this.Close();
        }
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Both handlers are detached on every close, because the calendar view model belongs
            // to the caller and may outlive this window.
            _cRMCalendarViewModel.eventOpenAddFormActivityActions -= _cRMCalendarViewModel_eventOpenAddFormActivityActions;
            _cRMCalendarViewModel.eventCloseAddForm -= _cRMCalendarViewModel_eventCloseAddForm;
            base.OnClosing(e);
        }
    }
}
