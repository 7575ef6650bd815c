/*
 * Shows a scheduler bound to a view model that the window creates itself, with the scheduler's
 * built-in right-click menu emptied and its built-in appointment edit form suppressed.
 */
using Palladium.ViewModels.Workshop;
using DevExpress.Xpf.Scheduler;
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Scheduler.UI;
using Palladium.CustomControls;
using Palladium.ViewModels;

namespace Palladium.Views.Workshop
{
    public partial class WorkshopSchedule : ViewBase
    {
        private WorkshopScheduleViewModel _workshopScheduleViewModel;

        public WorkshopSchedule()
        {
            InitializeComponent();
            _workshopScheduleViewModel = new WorkshopScheduleViewModel();
            DataContext = _workshopScheduleViewModel;
        }

        /// <summary>
        /// Runs each time the scheduler is about to show a menu; clearing its items removes every
        /// default command from that menu.
        /// </summary>
        private void scheduler_PopupMenuShowing(object sender, SchedulerMenuEventArgs e)
        {
            e.Menu.Items.Clear();
        }

        /// <summary>
        /// Only suppresses the built-in form; no replacement form is opened here.
        /// </summary>
        private void Scheduler_EditAppointmentFormShowing(object sender, EditAppointmentFormEventArgs e)
        {
            //Cancel show default appointment window
            e.Cancel = true;            
        }
    }
}
