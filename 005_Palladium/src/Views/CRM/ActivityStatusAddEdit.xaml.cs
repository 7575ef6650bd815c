/*
 * Dialog for adding or editing an activity status on a view model owned by the calling list
 * window. The edit flag decides whether OK runs the update or the save command, and the dialog
 * closes when the view model raises its close event.
 */
using Palladium.Common.Constants;
using Palladium.CustomControls;
using Palladium.ViewModels.CRM;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.CRM
{
    /// <summary>
    /// Interaction logic for ActivityStatusAddEdit.xaml
    /// </summary>
    public partial class ActivityStatusAddEdit : ViewBase
    {
        ActivityStatusViewModel _activityStatusViewModel = null;
        public ActivityStatusAddEdit(ActivityStatusViewModel activityStatusViewModel, bool isEdit)
        {
            InitializeComponent();
            _activityStatusViewModel = activityStatusViewModel;
            this.DataContext = _activityStatusViewModel;

            // Both modes share one layout, and only the command behind OK changes.
            if (isEdit)
            {
                btnOk.Command = _activityStatusViewModel.UpdateActivityStatusCommand;
            }
            else
            {
                btnOk.Command = _activityStatusViewModel.SaveActivityStatusCommand;
            }

            _activityStatusViewModel.eventCloseAddForm += _activityStatusViewModel_eventCloseAddForm;
            this.Loaded += new System.Windows.RoutedEventHandler(this.WindowLoaded);
        }

        private void _activityStatusViewModel_eventCloseAddForm()
        {
            // The handler is removed before closing, so the shared view model holds no reference
            // to this window once it is gone.
            _activityStatusViewModel.eventCloseAddForm -= _activityStatusViewModel_eventCloseAddForm;
            this.Close();
        }
    }
}
