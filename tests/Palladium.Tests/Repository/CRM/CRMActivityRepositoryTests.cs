// 012's CRM activity repository on its local path, on a CreateDB company database on the SQL
// Server stand-in.
using System;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.CRM;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.CRM
{
    [Collection("SqlServer")]
    public class CRMActivityRepositoryTests
    {
        public CRMActivityRepositoryTests(SqlServerFixture server)
        {
            RepositoryDatabase.Open(server);
        }

        /// <summary>
        /// Logs one open visit with one open action assigned to the second user and one optional
        /// field value. It is due yesterday, so it counts as overdue. When a file path is given, it
        /// is attached; the insert's result is converted to the new activity's id.
        /// </summary>
        static async Task<long> LogVisit(CRMActivityDB db, string customer, string doc, string file = null)
        {
            return Convert.ToInt64(await db.InsertCRMActivityData(new CRMActivityEntity
            {
                ActivityName = "VISIT", ActivityGroupName = "SALES", ActivityCreatedUser = "Ann", CreatedUser = "Ann", CustomerNumber = customer, TransactionNumber = doc,
                ActivityStatus = "OPEN", ActivityDueDate = DateTime.Today.AddDays(-1), ValueText = 100,
                FileList = file == null ? null : new ObservableCollection<string> { file },
                CRMActivityActionEntities = new ObservableCollection<CRMActivityActionEntity> { new CRMActivityActionEntity { ActionDescription = "Call back", AssignTo = "Bob", ActionStatus = "OPEN", DueDate = DateTime.Today, IsNotifyOnSalesDocuments = true } },
                CRMItemTypeOptFieldsEntities = new ObservableCollection<CRMItemTypeOptFieldsEntity> { new CRMItemTypeOptFieldsEntity { FieldId = 7, Value = "Big" } },
            }));
        }

        [Fact]
        public async Task ActivityIsLoggedWithItsActionAndFile()
        {
            var db = new CRMActivityDB();
            // A uniquely named temporary file holds the attachment's text.
            string file = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".txt");
            File.WriteAllText(file, "minutes");
            long id = await LogVisit(db, "C1", "QU1", file);
            // The file is deleted right after logging, so the later read can only succeed if the
            // insert stored the file's contents rather than its path.
            File.Delete(file);

            // The next id is returned as a string and is one above the id just used.
            Assert.Equal((id + 1).ToString(), await db.GetNextCRMActivityID());
            var activity = (await db.GetActivityListByIDCRM(id, "Ann")).Single();
            Assert.Equal(("VISIT", "C1", true), (activity.ActivityName, activity.CustomerNumber, activity.IsOverDue));
            var action = (await db.GetActivityActionsListByID(id)).Single();
            Assert.Equal(("Call back", "Bob", "VISIT"), (action.ActionDescription, action.AssignTo, action.ActivityName));
            // The stored bytes are read back as UTF-8 and have to equal the text written to the
            // file.
            Assert.Equal("minutes", System.Text.Encoding.UTF8.GetString((await db.GetActivityDocuments(id)).Single().File));
            Assert.Equal(new[] { "VISIT" }, (await db.GetMyActivityListCRM("Ann")).Select(a => a.ActivityName));

            action.ActionStatus = "DONE";
            action.UpdatedUser = "Bob";
            await db.UpdateCRMActivityActionStatus(action);
            Assert.Equal("DONE", (await db.GetMyActivityActionsList("Bob")).Single().ActionStatus);

            // Deleting the activity has to remove its action too, leaving the action list empty.
            await db.DeleteCRMActivtiy(activity);
            Assert.Empty(await db.GetActivityActionsList());
        }

        [Fact]
        public async Task FiltersTakeAllForNoFilterAndMatchTheRest()
        {
            var db = new CRMActivityDB();
            await LogVisit(db, "C1", "QU1");
            await LogVisit(db, "C2", "QU2");

            // "<<ALL>>" in a filter slot means "no filter on this field", so both logged visits
            // match. The last two empty strings add no condition either.
            Assert.Equal(2, (await db.GetCRMActivityFilter("<<ALL>>", "<<ALL>>", "<<ALL>>", "<<ALL>>", "<<ALL>>", "<<ALL>>", "<<ALL>>", "<<ALL>>", "", "")).Count());
            // The assignee, customer, group and both statuses together narrow the result to the
            // second customer's visit alone.
            Assert.Equal(new[] { "C2" }, (await db.GetCRMActivityFilter("Bob", "C2", "<<ALL>>", "<<ALL>>", "<<ALL>>", "SALES", "OPEN", "OPEN", "", "")).Select(a => a.CustomerNumber));
            // A user who is assigned nothing and created nothing matches no activity.
            Assert.Empty(await db.GetCRMActivityFilter("Carl", "<<ALL>>", "<<ALL>>", "<<ALL>>", "<<ALL>>", "<<ALL>>", "<<ALL>>", "<<ALL>>", "", ""));
            Assert.Single(await db.GetActivityActionsListFilter("Bob", "C1", "<<ALL>>", "<<ALL>>", "<<ALL>>", "<<ALL>>", "<<ALL>>", "<<ALL>>", ""));
        }

        [Fact]
        public async Task SalesDocumentsCountTheCustomersActivitiesAndShowUnreadNotes()
        {
            var db = new CRMActivityDB();
            long id = await LogVisit(db, "C1", "QU1");
            await LogVisit(db, "C1", "QU9");

            // The count of the customer's activities comes back as a string, "2" for the two
            // visits.
            Assert.Equal("2", await db.GetCRMCustomerDetails("C1"));
            // Linking the sales order to the first quote makes the count by that document "1".
            await db.UpdateCRMDocumentDetails("SO1", "QU1", "Sales Order", "C1", "Ann");
            Assert.Equal("1", await db.GetCRMCustomerByDocDetails("C1", "SO1"));

            // The assignee sees one unread note per action of theirs for the customer: one for
            // each visit.
            var notes = (await db.GetCRMActionCustomerNote("Bob", "C1")).ToList();
            Assert.Equal(2, notes.Count);
            // Saving a read note for one action leaves just the other action's note.
            await db.InsertCRMActionCustomerNote(new CRMCustomerNoteEntitiy { ActivityActionId = notes[0].ActivityActionID, ActivityID = id, UserName = "Bob", CustomerName = "C1", CustomerNote = "Seen", IsRead = true });
            Assert.Single(await db.GetCRMActionCustomerNote("Bob", "C1"));
        }

        [Fact]
        public async Task CalendarShowsBookedActionsOnTheirUsersResource()
        {
            // The rows are written through the application's current connection string, not a
            // string kept by the test. Two users are inserted so that the assignee is the second
            // resource.
            using (var cn = new System.Data.SqlClient.SqlConnection(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString))
            using (var cmd = new System.Data.SqlClient.SqlCommand("INSERT INTO tblUsers (strUserName) VALUES ('Ann'), ('Bob')", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            long id = await LogVisit(new CRMActivityDB(), "C1", "QU1");
            var action = (await new CRMActivityDB().GetActivityActionsListByID(id)).Single();
            // Only an action flagged for the calendar and given start and end times is expected to
            // show as booked.
            action.IsCalendar = true;
            action.StartTime = DateTime.Today.AddHours(9);
            action.EndTime = DateTime.Today.AddHours(10);
            await new CRMActivityDB().UpdateCRMActivityActionData(action);
            var calendar = new CRMCalendarDB();

            // With the flag set, the creator's calendar shows the booked action under the
            // assignee, with resource id 2 (the second user) and the nine o'clock start. With the
            // flag unset, it shows nothing.
            var booked = (await calendar.GetCRMCalendarDetails("Ann", true)).Single();
            Assert.Equal(("Bob", 2, DateTime.Today.AddHours(9)), (booked.AssignTo, booked.ResourceId, booked.StartTime));
            Assert.Empty(await calendar.GetCRMCalendarDetails("Ann", false));
            Assert.Single(await calendar.LoadCRMNotifitcationDetails("Bob"));
            // None of the seeded activities falls in the last year's count, so it reads 0.
            Assert.Equal(0, await calendar.GetLastYearCount());
        }
    }
}
