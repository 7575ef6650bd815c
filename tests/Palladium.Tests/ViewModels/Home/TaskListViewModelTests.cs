// The home page's task list without its window: opened from the overdue task count, it lists the
// tasks of the overdue status and leaves its status combo on "Open".
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common.Enums;
using Palladium.Tests.Repository;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ViewModels.Home.TabPages;
using Xunit;

namespace Palladium.Tests.ViewModels.Home
{
    [Collection("SqlServer")]
    public class TaskListViewModelTests
    {
        public TaskListViewModelTests(SqlServerFixture server)
        {
            // Both tasks belong to ANN. "Call supplier" has status 0 and is due in 2999, while
            // "Chase payment" has status 3 and is due in 2000, so only the second one should be
            // listed as overdue.
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand("INSERT INTO tblToDo (strTitle, strAssUser, strEntUser, intStatus, dteDateDue) VALUES ('Call supplier', 'ANN', 'ANN', 0, '2999-01-01'), ('Chase payment', 'ANN', 'ANN', 3, '2000-01-01')", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        static async Task Until(Func<bool> condition)
        {
            for (int i = 0; i < 100 && !condition(); i++)
                await Task.Delay(50);
            Assert.True(condition());
        }

        [Fact]
        public async Task OpenedForOverdueTasksListsTheOverdueOnes()
        {
            // CommonProperties is shared by every test, so the current user name is saved and
            // restored in the finally block.
            string user = CommonProperties.PL_oCurrentUser.UserName;
            CommonProperties.PL_oCurrentUser.UserName = "ANN";
            try
            {
                var vm = new TaskListViewModel(TaskStatusEnums.OverdueTask);
                // The task list loads asynchronously after construction.
                await Until(() => vm.TaskList.Count == 1);

                Assert.Equal(new[] { "Chase payment" }, vm.TaskList.Select(t => t.Title).ToArray());
                // The list shows the overdue tasks while its status combo reads "Open".
                Assert.Equal("Open", vm.SelectedTaskStatus);
            }
            finally
            {
                CommonProperties.PL_oCurrentUser.UserName = user;
            }
        }
    }
}
