// The CRM action dialog without its window: a calendar booking opened in it, moved to another
// hour and updated, is written to tblCRMActivityActions and the CRM calendar shows it on its own
// day at the new hour.
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common.Enums;
using Palladium.DataAccess.Repository.CRM;
using Palladium.Entities;
using Palladium.Tests.Repository;
using Palladium.ViewModels.CRM;
using Xunit;

namespace Palladium.Tests.ViewModels.CRM
{
    /// <summary>
    /// The xUnit collection attribute groups this class with the other "SqlServer" classes that
    /// share one SqlServerFixture, and xUnit does not run tests in the same collection in parallel.
    /// </summary>
    [Collection("SqlServer")]
    public class CRMActionViewModelTests
    {
        public CRMActionViewModelTests(SqlServerFixture server)
        {
            // The connection string that Open returns is not kept, because CRMActivityDB,
            // CRMCalendarDB and the view model are all built below without one.
            RepositoryDatabase.Open(server);
        }

        /// <summary>
        /// Polls the condition up to 100 times, 50 ms apart (about five seconds), and then asserts
        /// it, so a condition that never comes true fails the test instead of hanging it;
        /// ICommand.Execute returns void, so the commands below can only be waited on this way.
        /// </summary>
        static async Task Until(Func<bool> condition)
        {
            for (int i = 0; i < 100 && !condition(); i++)
                await Task.Delay(50);
            Assert.True(condition());
        }

        [Fact]
        public async Task CalendarActionMovedInTheDialogKeepsItsDay()
        {
            // The due date, start and end of the booking all fall on this one day, and the final
            // check depends on the moved booking staying on it.
            DateTime day = DateTime.Today.AddDays(3);
            var db = new CRMActivityDB();
            // The id returned by the insert is converted to a long and used to read the activity's
            // actions back; the activity is given exactly one action, so Single below fails if any
            // other count comes back.
            long id = Convert.ToInt64(await db.InsertCRMActivityData(new CRMActivityEntity
            {
                ActivityName = "VISIT", ActivityGroupName = "SALES", ActivityCreatedUser = "Ann", CreatedUser = "Ann", CustomerNumber = "C1", ActivityStatus = "OPEN", ActivityDueDate = day,
                CRMActivityActionEntities = new ObservableCollection<CRMActivityActionEntity> { new CRMActivityActionEntity { ActionDescription = "Call back", AssignTo = "Bob", ActionStatus = "OPEN", DueDate = day, IsCalendar = true, StartTime = day.AddHours(9), EndTime = day.AddHours(10) } },
            }));
            var action = (await db.GetActivityActionsListByID(id)).Single();

            // IsUpdateDbMode is set in the object initializer, before any command runs.
            var vm = new CRMActionViewModel(action, true, ActionUpdateMode.All) { IsUpdateDbMode = true };
            bool closed = false;
            vm.eventCloseAddForm += () => closed = true;
            // Confirms that the dialog loaded the stored 9:00 start before the booking is moved to
            // 14:00 to 15:00.
            Assert.Equal(day.AddHours(9), vm.StartTime);
            vm.StartTime = day.AddHours(14);
            vm.EndTime = day.AddHours(15);
            vm.UpdateActionsCommand.Execute(null);
            // The dialog's close event is the only sign that the update has finished.
            await Until(() => closed);

            // Bob's calendar holds only this booking, so Single fails if the update added a second
            // entry instead of moving the first.
            var booked = (await new CRMCalendarDB().GetCRMCalendarDetails("Bob", false)).Single();
            Assert.Equal((day.AddHours(14), day.AddHours(15)), (booked.StartTime, booked.EndTime));
        }
    }
}
