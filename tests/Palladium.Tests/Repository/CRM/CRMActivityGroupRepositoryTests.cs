// 012's CRM activity group and activity repositories on their local path, on a CreateDB company
// database on the SQL Server stand-in.
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.CRM;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.CRM
{
    [Collection("SqlServer")]
    public class CRMActivityGroupRepositoryTests
    {
        /// <summary>
        /// Kept for the Run helper, which seeds rows the repositories have no insert method for.
        /// </summary>
        readonly string _cnnString;

        public CRMActivityGroupRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        /// <summary>
        /// Runs one statement on its own short-lived connection, with no transaction around it.
        /// </summary>
        void Run(string sql)
        {
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task GroupIsOpenToItsUsersAndARenameCarriesToItsActivities()
        {
            var groups = new ActivityGroupDB();
            var activities = new ActivityDB();
            // Only the sales group gets a member, and the single activity belongs to that group
            // with a 25% pipeline weight. This lets the rename be seen on both the users and the
            // activity.
            await groups.InsertActivityGroup(new ActivityGroupEntity { ActivityGroupName = "SALES", IsSalesGroup = true });
            await groups.InsertActivityGroup(new ActivityGroupEntity { ActivityGroupName = "SUPPORT" });
            await groups.InsertToActivityGroupUsers(new[] { new ActivityGroupUserEntity { ActivityGroupName = "SALES", UserName = "Ann" } });
            await activities.InsertActivity(new ActivityEntity { ActivityName = "VISIT", ActivityGroupName = "SALES", SalesPipelinePercentage = 25 });

            // With the first flag false, a user gets only the groups they belong to. With it true,
            // a user who belongs to none still gets every group.
            Assert.Equal(new[] { "SALES" }, (await groups.GetActivityGroupbyUser(false, "Ann")).Select(g => g.ActivityGroupName));
            Assert.Equal(new[] { "SALES", "SUPPORT" }, (await groups.GetActivityGroupbyUser(true, "Bob")).Select(g => g.ActivityGroupName));
            Assert.Empty(await groups.GetActivitySalesGroupbyUser(false, "Bob"));

            // The rename is keyed on OldGroupName. The new name has to carry over to the group's
            // user rows and to its activities, as the next two reads show.
            await groups.UpdateActivityGroupName(new ActivityGroupEntity { OldGroupName = "SALES", ActivityGroupName = "FIELD SALES", IsSalesGroup = true });

            Assert.Equal(new[] { "Ann" }, await groups.GetUserName("FIELD SALES"));
            var visit = (await activities.GetActivityListbyUser(false, "Ann")).Single();
            Assert.Equal(("VISIT", "FIELD SALES", 25m), (visit.ActivityName, visit.ActivityGroupName, visit.SalesPipelinePercentage));
        }

        [Fact]
        public async Task ActivityInUseCountsItsLoggedActivities()
        {
            var activities = new ActivityDB();
            await activities.InsertActivity(new ActivityEntity { ActivityName = "CALL", ActivityGroupName = "SALES" });
            // Two logged rows use the activity's name, but only one of them is in the same group.
            Run("INSERT INTO tblCRMActivity (ActivityName, ActivityGroupName) VALUES ('CALL', 'SALES'), ('CALL', 'OTHER')");

            // The in-use check returns its count as a string. It is "1" rather than "2" because
            // the row in the other group is not counted.
            Assert.Equal("1", await activities.CheckIsActivityinUse("CALL", "SALES"));
            await activities.UpdateActivity(new ActivityEntity { ActivityName = "CALL", ActivityGroupName = "SALES", IsInactive = true, UpdatedUser = "Ann", UpdatedDate = DateTime.Today });
            Assert.True((await activities.GetActivityListByName(new ActivityEntity { ActivityName = "CALL", ActivityGroupName = "SALES" })).IsInactive);
            await activities.DeleteActivity(new ActivityEntity { ActivityName = "CALL", ActivityGroupName = "SALES" });
            Assert.Empty(await activities.GetActivityList());
        }

        [Fact]
        public async Task GroupFieldsAreAddedEditedAndRemoved()
        {
            var groups = new ActivityGroupDB();
            // Two fields are saved without ids, so both are added under the first user as the
            // updater.
            await groups.SaveUserFieldsItemType("Ann", new List<CRMItemTypeOptFieldsEntity> { new CRMItemTypeOptFieldsEntity { Description = "Budget", FieldType = 2 }, new CRMItemTypeOptFieldsEntity { Description = "Stage", FieldType = 3, ItemList = "A,B" } }, "SALES");
            var fields = (await groups.GetCRMActivityGroupUserFields("SALES")).ToList();
            // The read order is taken to be the insert order: the second field is the list field,
            // edited here and saved again with its own id, so it is updated rather than added.
            fields[1].ItemList = "A,B,C";
            await groups.SaveUserFieldsItemType("Bob", new List<CRMItemTypeOptFieldsEntity> { fields[1] }, "SALES");
            // Removal is by field id and group. Only the list field remains, with the new items
            // and the second user recorded as the one who changed it.
            await groups.DeleteUserFieldsItemType(fields[0].FieldId, "SALES");

            var left = (await groups.GetCRMActivityGroupUserFields("SALES")).Single();
            Assert.Equal(("Stage", "A,B,C", "Bob"), (left.Description, left.ItemList, left.UpdatedBy));
            // The field-type list is read from another repository and has to include the List type
            // used for the second field.
            Assert.Contains(await new CRMAddUserDefineFieldDB().GetFieldTypeList(), t => t.FieldType == "List");
        }
    }
}
