// 012's CRM list repositories (action types, activity and action statuses, priorities) on their
// local path, on a CreateDB company database on the SQL Server stand-in.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.CRM;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.CRM
{
    [Collection("SqlServer")]
    public class CRMListRepositoryTests
    {
        public CRMListRepositoryTests(SqlServerFixture server)
        {
            RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task ActionTypeIsAddedEditedAndDeleted()
        {
            var db = new ActionsTypeDB();
            // The update leaves the created user and date out of its entity, so a kept created
            // user shows the update did not overwrite those columns.
            await db.InsertActionType(new ActionsTypeEntity { ActionType = "CALL", ActionDescription = "Phone call", CreatedUser = "Ann", CreatedDate = new DateTime(2026, 3, 1) });
            await db.UpdateActionType(new ActionsTypeEntity { ActionType = "CALL", ActionDescription = "Call back", IsEmailAction = true, UpdatedUser = "Bob", UpdatedDate = new DateTime(2026, 3, 2) });

            var call = (await db.GetActionTypeList()).Single();
            Assert.Equal(("Call back", true, "Ann", "Bob"), (call.ActionDescription, call.IsEmailAction, call.CreatedUser, call.UpdatedUser));

            await db.DeleteActionType(call);
            Assert.Empty(await db.GetActionTypeList());
        }

        [Fact]
        public async Task ActivityStatusIsRenamedThroughItsOldName()
        {
            var db = new ActivityStatusDB();
            await db.InsertActivityStatus(new ActivityStatusEntity { StatusType = "OPEN", StatusGroup = 1 });
            // The rename is keyed on OldStatusType. In the read-back, only the single renamed
            // status remains, with its new group and description.
            await db.UpdateActivityStatus(new ActivityStatusEntity { OldStatusType = "OPEN", StatusType = "NEW", StatusGroup = 2, StatusDescription = "Just opened" });

            var status = (await db.GetActivityStatusList()).Single();
            Assert.Equal(("NEW", 2, "Just opened"), (status.StatusType, status.StatusGroup, status.StatusDescription));
        }

        [Fact]
        public async Task ASecondActionStatusOfTheSameNameIsRefused()
        {
            var db = new ActivityActionsStatusDB();
            await db.InsertActivityActionsStatus(new ActivityActionsStatusEntity { StatusType = "DONE" });

            // The second insert of the same status name is expected to fail at the database with a
            // SqlException. ThrowsAnyAsync also accepts a type derived from it.
            await Assert.ThrowsAnyAsync<SqlException>(() => db.InsertActivityActionsStatus(new ActivityActionsStatusEntity { StatusType = "DONE" }));
        }

        [Fact]
        public async Task PrioritiesListInNameOrderAndDelete()
        {
            var db = new CRMPriorityListsDB();
            // The priorities are inserted in the reverse of name order, so the sorted read cannot
            // pass by insert order alone.
            await db.InsertActivityPriority(new ActivityPriorityEntity { PriorityType = "URGENT", PriorityGroup = 4 });
            await db.InsertActivityPriority(new ActivityPriorityEntity { PriorityType = "LATER", PriorityGroup = 1 });

            Assert.Equal(new[] { ("LATER", 1), ("URGENT", 4) }, (await db.GetActivityProrityList()).Select(p => (p.PriorityType, p.PriorityGroup)));
            // Deleting by name alone removes that priority and keeps the other.
            await db.DeleteActivityPriority(new ActivityPriorityEntity { PriorityType = "LATER" });
            Assert.Equal(new[] { "URGENT" }, (await db.GetActivityProrityList()).Select(p => p.PriorityType));
        }
    }
}
