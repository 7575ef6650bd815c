/*
 * Dialog for adding or editing an activity on a view model supplied by the caller. The edit flag
 * chooses whether OK runs the update or the save command. The dialog closes when the view model
 * raises its close event.
 */
using Palladium.Common.Constants;
using Palladium.CustomControls;
using Palladium.ViewModels.CRM;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.CRM
{
    /// <summary>
    /// Interaction logic for ActivityAddEdit.xaml
    /// </summary>
    public partial class ActivityAddEdit : ViewBase
    {
        ActivityViewModel _activityViewModel = null;
        public ActivityAddEdit(ActivityViewModel activityViewModel, bool isEdit)
        {
            InitializeComponent();
            _activityViewModel = activityViewModel;
            this.DataContext = _activityViewModel;

            // isEdit only selects the command, because the bound fields come from the shared view
            // model in both cases.
            if (isEdit)
            {
                btnOk.Command = _activityViewModel.UpdateActivityCommand;
            }
            else
            {
                btnOk.Command = _activityViewModel.SaveActivityCommand;
            }

            _activityViewModel.eventCloseAddForm += _activityViewModel_eventCloseAddForm;
            this.Loaded += new System.Windows.RoutedEventHandler(this.WindowLoaded);
        }

        private void _activityViewModel_eventCloseAddForm()
        {
            this.Close();
        }
        /// <summary>
        /// Detaching in OnClosing covers every way the window can close, not only a close requested
        /// by the view model.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _activityViewModel.eventCloseAddForm -= _activityViewModel_eventCloseAddForm;
            base.OnClosing(e);
        }
    }
}
