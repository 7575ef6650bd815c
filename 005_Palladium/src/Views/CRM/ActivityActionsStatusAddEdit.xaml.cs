/*
 * Dialog for adding or editing an activity action status. It binds to a view model supplied by the
 * caller and points the OK button at that view model's update or save command, depending on the
 * edit flag. It closes itself when the view model raises its close event.
 */
using Palladium.Common.Constants;
using Palladium.CustomControls;
using Palladium.ViewModels.CRM;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.CRM
{
    /// <summary>
    /// Interaction logic for ActivityActionsStatusAddEdit.xaml
    /// </summary>
    public partial class ActivityActionsStatusAddEdit : ViewBase
    {
        ActivityActionsStatusViewModel _activityActionsStatusViewModel = null;
        public ActivityActionsStatusAddEdit(ActivityActionsStatusViewModel activityActionsStatusViewModel, bool isEdit)
        {
            InitializeComponent();
            _activityActionsStatusViewModel = activityActionsStatusViewModel;
            this.DataContext = _activityActionsStatusViewModel;

            // The same window serves both modes, and only the command behind OK differs.
            if (isEdit)
            {
                btnOk.Command = _activityActionsStatusViewModel.UpdateActivityActionsStatusCommand;
            }
            else
            {
                btnOk.Command = _activityActionsStatusViewModel.SaveActivityActionsStatusCommand;
            }

            // The view model decides when the dialog is done, so closing is driven by this event
            // rather than by the button itself.
            _activityActionsStatusViewModel.eventCloseAddForm += _activityActionsStatusViewModel_eventCloseAddForm;
            this.Loaded += new System.Windows.RoutedEventHandler(this.WindowLoaded);
        }

        private void _activityActionsStatusViewModel_eventCloseAddForm()
        {
            // Detaching first stops the shared view model from calling back into this window after
            // it has closed.
            _activityActionsStatusViewModel.eventCloseAddForm -= _activityActionsStatusViewModel_eventCloseAddForm;
            this.Close();
        }
    }
}
