// 012's workshop master-data repositories (serviceable item types, owners, job templates,
// serviceable items) on their local path, on a CreateDB company database on the SQL Server
// stand-in.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Palladium.Entities.Workshop;
using Xunit;

namespace Palladium.Tests.Repository.Workshop
{
    /// <summary>
    /// xUnit runs the classes in the "SqlServer" collection one at a time and hands each the shared
    /// SqlServerFixture; it builds a new instance, and so runs the constructor, before every test,
    /// and each test then seeds its own rows.
    /// </summary>
    [Collection("SqlServer")]
    public class WorkshopRepositoryTests
    {
        /// <summary>
        /// Connection string returned by RepositoryDatabase.Open, used only by Run and Read for
        /// direct SQL that seeds rows no repository call writes, or checks what a repository wrote.
        /// </summary>
        readonly string _cnnString;

        public WorkshopRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        /// <summary>
        /// Runs one statement, or several joined by semicolons, on a fresh connection that the
        /// using blocks close at the end; tests use it to seed tables such as tblWSProcessDoc and
        /// tblManWIP directly.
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

        /// <summary>
        /// Creates type PUMP with two optional fields, then edits it sending back only the second
        /// field under its FieldId; the assertions expect the first field gone, the second kept
        /// under the same id with list "S,L", and the description and frequency (12 to 6) replaced.
        /// </summary>
        [Fact]
        public async Task ItemTypeKeepsTheFieldsLeftOnItsListWhenEdited()
        {
            var db = new ServiceableItemTypesDB();
            // The id passed here is 0; reading the type back by code and then its fields is how
            // the test gets the ServiceableItemTypeId and the FieldId it needs for the edit.
            await db.SaveServiceableItemType(0, "PUMP", "Pumps", false, "Ann", false, new List<ServiceableItemTypeOptFieldsEntity>
            {
                new ServiceableItemTypeOptFieldsEntity { Description = "Serial", FieldType = 1 },
                new ServiceableItemTypeOptFieldsEntity { Description = "Size", FieldType = 3, ItemList = "S,M,L" },
            }, 12);
            var type = await db.GetServiceableItemTypesFromCode("PUMP");
            var fields = (await db.GetServiceableItemTypeOptFieldsFromCode(type.ServiceableItemTypeId)).ToList();

            await db.SaveServiceableItemType(type.ServiceableItemTypeId, "PUMP", "Water pumps", false, "Bob", true, new List<ServiceableItemTypeOptFieldsEntity>
            {
                new ServiceableItemTypeOptFieldsEntity { FieldId = fields[1].FieldId, Description = "Size", FieldType = 3, ItemList = "S,L" },
            }, 6);

            var edited = (await db.GetServiceableItemTypeOptFieldsFromCode(type.ServiceableItemTypeId)).Single();
            Assert.Equal((fields[1].FieldId, "S,L"), (edited.FieldId, edited.ItemList));
            Assert.Equal(("Water pumps", 6m), ((await db.GetServiceableItemTypesFromCode("PUMP")).ServiceableItemTypeDescription, (await db.GetServiceableItemTypesFromCode("PUMP")).FrequencyOfService));
            Assert.Contains(await db.GetFieldTypeList(), f => f.ID == 3);
            // No serviceable item refers to the type yet, so the in-use count is 0; the
            // serviceable item test sees 2 once two items use a type.
            Assert.Equal(0, await db.GetCountOfServiceableItemTypeInUsed(type.ServiceableItemTypeId));
            // DeleteServiceableItemType returns a string, "1" being the value expected on removal;
            // the picker list is then empty because this was the only type.
            Assert.Equal("1", await db.DeleteServiceableItemType("PUMP"));
            Assert.Empty(await new ServiceableItemTypePickerDB().GetServiceableItemTypeList());
        }

        [Fact]
        public void OwnersAreRenamedSearchedByPageAndDeleted()
        {
            var db = new OwnersDB();
            // New owners pass false and null; the third call passes true with "ACME", and the
            // assertions expect that owner renamed to ACME2 with city "City" rather than a third
            // owner added.
            db.AddUpdateOwners(new OwnerEntity { OwnerName = "ACME", OwnerDesc = "Acme Mining", City = "Town" }, false, null);
            db.AddUpdateOwners(new OwnerEntity { OwnerName = "BOLT", OwnerDesc = "Bolt Farms" }, false, null);
            db.AddUpdateOwners(new OwnerEntity { OwnerName = "ACME2", OwnerDesc = "Acme Mining", City = "City" }, true, "ACME");

            // GetAllOwners is expected in name order, ACME2 then BOLT.
            Assert.Equal(new[] { "ACME2", "BOLT" }, db.GetAllOwners().Select(o => o.OwnerName));
            // The arguments 1 and 2 with an empty filter are expected to give only BOLT, the
            // second of the two names.
            Assert.Equal(new[] { "BOLT" }, db.GetOwnersList(1, 2, "").Select(o => o.OwnerName));
            // The count filter "farm" is expected to match only BOLT, whose description holds that
            // text with a capital letter.
            Assert.Equal(1, db.GetOwnersListCount("farm"));
            db.DeleteOwner("BOLT");
            // After BOLT is deleted, the one owner left carries the city set by the renaming call.
            Assert.Equal("City", db.GetAllOwners().Single().City);
        }

        [Fact]
        public async Task JobTemplateIsSavedWithItsLinesAndKeptWhileADocumentUsesIt()
        {
            var db = new JobTemplateDB();
            // The first save has no JobTemplateID, so the id is read back by code; the second save
            // passes that id with one line, and the assertions expect the description replaced and
            // the two lines replaced by that single line of quantity 3.
            await db.SaveJobTemplate(new JobTemplateEntity { JobTemplateCode = "SVC1", JobTemplateDescription = "Service", CreatedDate = DateTime.Today },
                new ObservableCollection<JobTemplateDTEntity> { new JobTemplateDTEntity { LineNo = 1, PartNumber = "OIL", Qty = 2, Unit = "L", Price = 5 }, new JobTemplateDTEntity { LineNo = 2, PartNumber = "FILTER", Qty = 1, Unit = "EA" } });
            long id = await db.GetJobTemplateIdFromCode("SVC1");
            await db.SaveJobTemplate(new JobTemplateEntity { JobTemplateID = id, JobTemplateCode = "SVC1", JobTemplateDescription = "Full service" },
                new ObservableCollection<JobTemplateDTEntity> { new JobTemplateDTEntity { LineNo = 1, PartNumber = "OIL", Qty = 3, Unit = "L" } });

            // GetLastJobTemplateID returns a string, so the long id is compared as text.
            Assert.Equal(id.ToString(), await db.GetLastJobTemplateID());
            Assert.Equal("Full service", (await db.GetJobTemplateFromID(id)).JobTemplateDescription);
            Assert.Equal(new[] { ("OIL", 3m) }, (await db.GetJobTemplateDTFromID(id)).Select(l => (l.PartNumber, l.Qty)));
            // CheckJobTemplateExists is expected to report whether a workshop document refers to
            // the template: false with no tblWSProcessDoc row, true once the row inserted below
            // names this id.
            Assert.False(await db.CheckJobTemplateExists(id));
            Run("INSERT INTO tblWSProcessDoc (ProcessDocID, JobTemplateID) VALUES ('JB1', " + id + ")");
            Assert.True(await db.CheckJobTemplateExists(id));

            // Removal is by code, and afterwards no template ids are expected at all.
            await db.RemoveJobTemplate("SVC1");
            Assert.Empty(await db.GetJobTemplateIDList());
        }

        [Fact]
        public async Task ServiceableItemTakesTheNextNumberWithItsFieldValuesAndFiles()
        {
            // A type with one optional field and frequency 0 is set up first, since an item needs
            // a ServiceableItemTypeId and the field entity, with its id, to carry a value.
            await new ServiceableItemTypesDB().SaveServiceableItemType(0, "PUMP", "Pumps", false, "Ann", false, new List<ServiceableItemTypeOptFieldsEntity> { new ServiceableItemTypeOptFieldsEntity { Description = "Serial", FieldType = 1 } }, 0);
            var type = await new ServiceableItemTypesDB().GetServiceableItemTypesFromCode("PUMP");
            var field = (await new ServiceableItemTypesDB().GetServiceableItemTypeOptFieldsFromCode(type.ServiceableItemTypeId)).Single();
            // A tblDocuments row keyed "guid-1" acts as a file attached before the item exists;
            // saving the item with that key is expected to rewrite strDocumentNumber to the item
            // code, as Read checks further down.
            Run("INSERT INTO tblDocuments (strDocumentNumber, strFileName) VALUES ('guid-1', 'manual.pdf')");
            var db = new ServiceableItemsDB();

            // On an empty table the next number is "1"; after SI000001 and SI000002 it is "3", so
            // the number follows the items saved.
            Assert.Equal("1", (await db.GetNextServiceableItemNumber()).SINumber);
            field.Value = "SN-77";
            await db.SaveServiceableItem(new ServiceableItemsEntity { ServiceableItemCode = "SI000001", ServiceableItemName = "Main pump", ServiceableItemTypeId = type.ServiceableItemTypeId, OwnerCode = "ACME" },
                new ObservableCollection<ServiceableItemTypeOptFieldsEntity> { field }, "Ann", "guid-1");
            // The second item has no field values and no file key, so null is passed for both.
            await db.SaveServiceableItem(new ServiceableItemsEntity { ServiceableItemCode = "SI000002", ServiceableItemName = "Spare", ServiceableItemTypeId = type.ServiceableItemTypeId }, null, "Ann", null);

            Assert.Equal("3", (await db.GetNextServiceableItemNumber()).SINumber);
            var item = await db.GetServiceableItemsFromCode("SI000001");
            // The item read back carries its type code PUMP through the type id, and CreatedBy
            // comes from the user name argument of SaveServiceableItem.
            Assert.Equal(("Main pump", "PUMP", "Ann"), (item.ServiceableItemName, item.ServiceableItemTypeCode, item.CreatedBy));
            Assert.Equal("SN-77", (await db.GetOptFieldsAndValueFromItemCode("SI000001")).Single().Value);
            Assert.Equal("SI000001", Read("SELECT strDocumentNumber FROM tblDocuments"));
            // With false the call is expected to move to the code after SI000001, giving SI000002;
            // with true there is nothing before the first item and the result is an empty string.
            Assert.Equal("SI000002", await db.NavigateServiceItemByNumber(Palladium.Common.Enums.WSTransactionType.Invoice, "SI000001", false));
            Assert.Equal("", await db.NavigateServiceItemByNumber(Palladium.Common.Enums.WSTransactionType.Invoice, "SI000001", true));
            // Both items use the type, so the in-use count that was 0 in the type test is now 2.
            Assert.Equal(2, await new ServiceableItemTypesDB().GetCountOfServiceableItemTypeInUsed(type.ServiceableItemTypeId));

            // Deleting by code leaves GetServiceableItemsFromCode returning null for that code.
            await db.DeleteServiceableItem("SI000002");
            Assert.Null(await db.GetServiceableItemsFromCode("SI000002"));
        }

        [Fact]
        public async Task PickerListsOpenDocumentsOfTheKindAndTechnicianSchedule()
        {
            // JB1 and JB2 share DocType 2 and technician, JB2 has Cleared set, IJ1 has DocType 4;
            // one tblManWIP row links WP1 to JB1.
            Run("INSERT INTO tblWSProcessDoc (ProcessDocID, DocType, Cleared, Technician, JobStatus) VALUES ('JB1', 2, 0, 'Tom', 1), ('JB2', 2, 1, 'Tom', 1), ('IJ1', 4, 0, 'Sue', 1);" +
                "INSERT INTO tblManWIP (strWIPDocID, strJBDocID, lngJourID) VALUES ('WP1', 'JB1', 5)");
            var picker = new WorkshopDocPickerDB();

            // With the second argument false only JB1 of DocType 2 comes back, the cleared JB2
            // left out; with it true both are expected, JB2 first.
            Assert.Equal(new[] { "JB1" }, (await picker.GetProcessDoc(2, false, false)).Select(d => d.ProcessDocID));
            Assert.Equal(new[] { "JB2", "JB1" }, (await picker.GetProcessDoc(2, true, false)).Select(d => d.ProcessDocID));
            // Only IJ1, the DocType 4 document, is expected from the open invoice job list.
            Assert.Equal(new[] { "IJ1" }, (await picker.GetWSOpenInvoiceJobDoc(false)).Select(d => d.ProcessDocID));
            Assert.Equal(new[] { ("WP1", "JB1") }, (await picker.GetWorkshopWIPData()).Select(w => (w.WIPDocID, w.JBDocID)));
            // The schedule for the technician of JB1 and JB2 with status 1 is expected to include
            // the cleared JB2, ordered JB1 then JB2.
            Assert.Equal(new[] { "JB1", "JB2" }, (await new WorkshopScheduleDB().GetSelectedTechnicianData("Tom", 1)).Select(d => d.ProcessDocID));
        }

        [Fact]
        public async Task TemplateListingGivesTheChosenTemplatesLines()
        {
            var templates = new JobTemplateDB();
            // SVC1 is active with one OIL line; SVC2 is saved with IsInactive set and one BOLT
            // line of quantity 4.
            await templates.SaveJobTemplate(new JobTemplateEntity { JobTemplateCode = "SVC1", JobTemplateDescription = "Service" }, new ObservableCollection<JobTemplateDTEntity> { new JobTemplateDTEntity { LineNo = 1, PartNumber = "OIL", Qty = 2 } });
            await templates.SaveJobTemplate(new JobTemplateEntity { JobTemplateCode = "SVC2", JobTemplateDescription = "Repair", IsInactive = true }, new ObservableCollection<JobTemplateDTEntity> { new JobTemplateDTEntity { LineNo = 1, PartNumber = "BOLT", Qty = 4 } });
            var db = new JobTemplateListReportDB();

            // With the first argument false and pattern "%%" only the active SVC1 is listed; with
            // true the inactive SVC2 is included and "%pair%" matches its description "Repair",
            // leaving SVC1 out.
            Assert.Equal(new[] { "SVC1" }, (await db.LoadJobTempleteList(false, "%%", false)).Select(t => t.JobTemplateCode));
            Assert.Equal(new[] { "SVC2" }, (await db.LoadJobTempleteList(true, "%pair%", true)).Select(t => t.JobTemplateCode));
            long id = await templates.GetJobTemplateIdFromCode("SVC2");
            // SVC2's id passed as text gives only its line; an empty id with the last flag true
            // gives the lines of both templates, one each.
            Assert.Equal(new[] { ("SVC2", "BOLT", 4m) }, (await db.GetJobTemplateListReportData(id.ToString(), "", false)).Select(r => (r.JobTemplateCode, r.PartNumber, r.Qty)));
            Assert.Equal(2, (await db.GetJobTemplateListReportData("", "", true)).Count());
        }

        [Fact]
        public async Task JobHistoryGivesTheChosenCustomersJobsOfThePeriod()
        {
            // JB1 and JB2 fall in the report period for customers C1 and C2, JB3 of C1 after it;
            // all three have owner O1, and only JB1 has lines.
            Run("INSERT INTO tblCustomers (strCustName, strCustDesc) VALUES ('C1', 'Acme'), ('C2', 'Bolt');" +
                "INSERT INTO tblWSProcessDoc (ProcessDocID, CustomerCode, OwnerCode, JournalDate, Total) VALUES ('JB1', 'C1', 'O1', '2026-03-02', 100), ('JB2', 'C2', 'O1', '2026-03-03', 50), ('JB3', 'C1', 'O1', '2026-05-01', 7);" +
                "INSERT INTO tblWSProcessDocDT (ProcessDocID, [LineNo], PartNumber, Qty, LineTotExc) VALUES ('JB1', 1, 'OIL', 2, 80), ('JB1', 2, 'FILTER', 1, 20)");
            var db = new WSJobHistoryDB();

            // For C1 over the period the report gives one row per line of JB1, each with the
            // customer description from tblCustomers; JB3 is left out by date.
            var lines = (await db.GetJobHistoryReportData("C1", "", new DateTime(2026, 3, 1), new DateTime(2026, 3, 31), false)).ToList();
            Assert.Equal(new[] { ("JB1", "OIL", "Acme"), ("JB1", "FILTER", "Acme") }, lines.Select(l => (l.JobNumber, l.PartNumber, l.CustomerDesc)));
            // With the two trailing flags set, O1 is matched on owner, so JB1 and JB2 of different
            // customers both come back, JB2 though it has no lines.
            Assert.Equal(new[] { "JB1", "JB2" }, (await db.GetJobHistoryReportData("O1", "", new DateTime(2026, 3, 1), new DateTime(2026, 3, 31), true, true)).Select(l => l.JobNumber));
            // LoadCustomers with pattern "%olt%" is expected to find only C2, through its
            // description.
            Assert.Equal(new[] { "C2" }, (await db.LoadCustomers(true, "%olt%", false)).Select(c => c.CustomerName));
        }

        [Fact]
        public async Task WorkInProgressGivesTheStockIssuedToTheChosenJobs()
        {
            // JB1 for C1 has a technician and a job line of quantity 5, JB2 for C2 has neither;
            // WP1 and WP2 issue 2 and 1 of OIL to JB1, WP3 issues 4 worth 40 to JB2, all inside
            // the period.
            Run("INSERT INTO tblWSProcessDoc (ProcessDocID, DocType, CustomerCode, Technician) VALUES ('JB1', 2, 'C1', 'Tom'), ('JB2', 2, 'C2', NULL);" +
                "INSERT INTO tblWSProcessDocDT (ProcessDocID, [LineNo], PartNumber, JobQty) VALUES ('JB1', 1, 'OIL', 5);" +
                "INSERT INTO tblManWIP (strWIPDocID, strJBDocID, dteJournalDate) VALUES ('WP1', 'JB1', '2026-03-02'), ('WP2', 'JB1', '2026-03-05'), ('WP3', 'JB2', '2026-03-05');" +
                "INSERT INTO tblManWIPCompInv (strWIPDocID, intLineNo, strPartNumber, decPostQty, decPostAmount) VALUES ('WP1', 1, 'OIL', 2, 20), ('WP2', 1, 'OIL', 1, 10), ('WP3', 1, 'OIL', 4, 40)");
            var db = new WSWorkInProgressReportDB();
            DateTime start = new DateTime(2026, 3, 1), end = new DateTime(2026, 3, 31);

            // Filtered on customer C1, the report gives one row per WIP document of JB1, each
            // repeating the job quantity 5 beside its own issued quantity, 2 and 1.
            Assert.Equal(new[] { ("WP1", 5m, 2m), ("WP2", 5m, 1m) }, (await db.GetWSWorkInprogressReportData("", "C1", "", "", false, start, end, Palladium.Common.Enums.FilterItemsEnum.Items, false)).Select(r => (r.WIPNumber, r.JobQty, r.IssuedQty)));
            // With part OIL, "- None -" and the flag after it set, only JB2, the job without a
            // technician, is expected, with its issued amount 40.
            Assert.Equal(new[] { ("JB2", 40m) }, (await db.GetWSWorkInprogressReportData("OIL", "", "- None -", "", true, start, end, Palladium.Common.Enums.FilterItemsEnum.Items, false)).Select(r => (r.JobNumber, r.IssuedAmount)));
            Assert.Equal(new[] { "JB1", "JB2" }, (await db.LoadJobs(false, "%%")).Select(j => j.ProcessDocID));
        }

        /// <summary>
        /// Returns the first column of the first row through ExecuteScalar on its own connection,
        /// for checking rows that no repository call reads back.
        /// </summary>
        object Read(string sql)
        {
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return cmd.ExecuteScalar();
            }
        }
    }
}
