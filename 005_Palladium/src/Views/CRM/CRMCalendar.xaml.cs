/*
 * Replaces the scheduler's built-in appointment editor and context menu with the application's own
 * CRM forms. When an appointment window is requested, a selected appointment with an Id is loaded
 * as an activity action and edited in CRMActions; otherwise a new CRMActivity form is prefilled
 * from the selected time interval. Either way the dialog runs modally, the scheduler's own window
 * is cancelled, and BindResources refreshes the calendar.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using Palladium.ViewModels.CRM;
using Palladium.CustomControls;
using DevExpress.Xpf.Scheduling;

namespace Palladium.Views.CRM
{
    /// <summary>
    /// Interaction logic for CRMCalendar.xaml
    /// </summary>
    public partial class CRMCalendar : ViewBase
    {
        private CRMCalendarViewModel _cRMCalendarViewModel;
        public CRMCalendar()
        {
            try
            {
                _cRMCalendarViewModel = new CRMCalendarViewModel();
                InitializeComponent();
                this.DataContext = _cRMCalendarViewModel;
            }
            catch (Exception ex)
            {
                ex.ToString();
            }
        }

        private async void CRMscheduler_AppointmentWindowShowing(object sender, AppointmentWindowShowingEventArgs e)
        {
            try
            {
                // Only the first selected appointment decides the path, and its Id is converted to
                // a 64-bit key for the action lookup.
                if (CRMscheduler.SelectedAppointments != null && CRMscheduler.SelectedAppointments.Count() > 0 && CRMscheduler.SelectedAppointments[0].Id != null)
                {
                    var actionEntity = await _cRMCalendarViewModel.GetActivityActionsByID(Convert.ToInt64(CRMscheduler.SelectedAppointments[0].Id));
                    CRMActionViewModel actionViewModel = new CRMActionViewModel(actionEntity, true, Common.Enums.ActionUpdateMode.CalendarAction);
                    actionViewModel.IsUpdateDbMode = true;
                    CRMActions _actions = new CRMActions(actionViewModel, true);
                    _actions.Owner = this;
                    e.Window = _actions;
                    e.Window.ShowDialog();
                    // Cancel and Handled are set after the modal dialog returns, so the scheduler
                    // does not open its own editor as well.
                    e.Cancel = true;
                    e.Handled = true;
                    _cRMCalendarViewModel.BindResources();
                }
                else
                {
                    CRMActivityViewModel activityEntityVM = new CRMActivityViewModel();
                    activityEntityVM.IsFromCalendar = true;
                    activityEntityVM.IntervalStart = CRMscheduler.SelectedInterval.Start;
                    activityEntityVM.IntervalEnd = CRMscheduler.SelectedInterval.End;
                    // IntervalDate takes only the calendar date of the interval start, with its
                    // time part at midnight.
                    activityEntityVM.IntervalDate = CRMscheduler.SelectedInterval.Start.Date;
                    CRMActivity activityADEntry = new CRMActivity(activityEntityVM);
                    e.Window = activityADEntry;
                    e.Window.ShowDialog();
                    e.Cancel = true;
                    e.Handled = true;
                    _cRMCalendarViewModel.BindResources();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void CRMscheduler_PopupMenuShowing(object sender, PopupMenuShowingEventArgs e)
        {
            try
            {
                // Every popup request is cancelled, so the scheduler never shows its own
                // right-click menu.
                e.Cancel = true;
                e.Handled = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
    }
}
