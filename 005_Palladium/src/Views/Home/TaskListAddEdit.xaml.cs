/*
 * Edits a task through the view model it is given, such as the one TaskList passes in, and closes
 * itself when that view model raises its close event. Spell checking is attached to the title and
 * body boxes before the data context is set.
 */
using DevExpress.Xpf.Charts;
using Palladium.CustomControls;
using Palladium.ViewModels.ViewModels.Home;
using Palladium.ViewModels.ViewModels.Home.TabPages;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.Home
{
    /// <summary>
    /// Interaction logic for TaskListAddEdit.xaml
    /// </summary>
    public partial class TaskListAddEdit : ViewBase
    {
        TaskListViewModel _taskListViewModel;
        public TaskListAddEdit(TaskListViewModel taskListViewModel)
        {
            InitializeComponent();
            Common.Helpers.CommonFunctions.SetupSpellChecker(txtTaskTitle);
            Common.Helpers.CommonFunctions.SetupSpellChecker(txtTaskBody);

            _taskListViewModel = taskListViewModel;
            DataContext = _taskListViewModel;
            // Subscribed on the shared view model, so a close request raised there closes this
            // dialog.
            _taskListViewModel.EventCloseAddEditForm += _taskListViewModel_EventCloseAddEditForm;
        }

        void _taskListViewModel_EventCloseAddEditForm()
        {
            Close();
        }
    }
}
