/*
 * Shows the task list for a given status and opens the add/edit dialog when its view model asks.
 * The dialog receives the same view model instance, so its changes are visible to the list without
 * copying.
 */
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.ViewModels.Home;
using Palladium.ViewModels.ViewModels.Home.TabPages;
using System.Windows.Controls;

namespace Palladium.Views.Home
{
    /// <summary>
    /// Interaction logic for TaskList.xaml
    /// </summary>
    public partial class TaskList : ViewBase
    {
        TaskListViewModel _taskListViewModel;
        public TaskList(Common.Enums.TaskStatusEnums taskStatusEnums)
        {
            InitializeComponent();
            _taskListViewModel = new TaskListViewModel(taskStatusEnums);
            DataContext = _taskListViewModel;

            _taskListViewModel.EventOpenAddEditForm += _taskListViewModel_EventOpenAddEditForm;
        }

      

        /// <summary>
        /// Shown modally, so this handler returns only after the dialog closes.
        /// </summary>
        void _taskListViewModel_EventOpenAddEditForm()
        {
            TaskListAddEdit taskListAddEdit = new TaskListAddEdit(_taskListViewModel);
            taskListAddEdit.ShowDialog();
        }
    }
}
