// 012's FormsSetsDB on its local path, on a CreateDB company database on the SQL Server stand-in:
// this machine's form set is saved with its printers and read back, and the pick-ticket printer of
// a location is kept per user.
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.ImportExport
{
    /// <summary>
    /// xUnit puts every class marked with the "SqlServer" collection into one collection and runs
    /// them one after another, sharing the SqlServerFixture. It also builds a new instance for each
    /// test, so the constructor runs again before every test.
    /// </summary>
    [Collection("SqlServer")]
    public class FormsSetsRepositoryTests
    {
        /// <summary>
        /// This connection string is used only for the direct insert in the pick-ticket test.
        /// FormsSetsDB is constructed without it.
        /// </summary>
        private readonly string _connection;

        public FormsSetsRepositoryTests(SqlServerFixture server)
        {
            _connection = RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task LocalFormSetIsSavedAndReadBack()
        {
            var db = new FormsSetsDB();
            // IsGlobal is false, so the set is saved as this machine's local set. That is why the
            // global lookup further down returns null.
            var request = new FormSetsSaveRequestEntity
            {
                IsGlobal = false,
                Forms = new FormsEntity { IN = "Invoice.rpx", RMsgSI = "Please find your invoice attached." },
                FormsP = new FormsPEntity { IN = "Front Printer" },
            };
            // SaveFormsSet reports its outcome as the text "Success" rather than as a flag.
            Assert.Equal("Success", await db.SaveFormsSet(request));
            FormsEntity forms = await db.GetLocalFormsSets();
            Assert.Equal("Invoice.rpx", forms.IN);
            Assert.Equal("Please find your invoice attached.", forms.RMsgSI);
            Assert.False(forms.IsGlobal);
            // The printer part of the set is read back separately from the forms part, through
            // GetLocalFormsPSets.
            Assert.Equal("Front Printer", (await db.GetLocalFormsPSets()).IN);
            Assert.Null(await db.GetGlobalFormsSets());

            // One call removes both the forms row and the printers row, so both local reads return
            // null afterwards.
            await db.DeleteCurrentLocalSet();
            Assert.Null(await db.GetLocalFormsSets());
            Assert.Null(await db.GetLocalFormsPSets());
        }

        [Fact]
        public async Task PickTicketPrinterIsKeptPerLocation()
        {
            // Two locations are inserted, but only Main gets a printer setting below. Yard shows
            // what an unsaved location returns.
            using (var cn = new SqlConnection(_connection))
            using (var cmd = new SqlCommand("INSERT INTO tblInvLoc (strLocName, strDesc) VALUES ('Main', 'Main store'), ('Yard', 'Yard')", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            var db = new FormsSetsDB();
            // UpdatePTBLSettings takes a list of settings and returns true when it has saved them.
            Assert.True(await db.UpdatePTBLSettings(new[] { new FormsPTBLEntity { UserName = "Clerk", Location = "Main", PrinterName = "Dock Printer", UseDefault = false } }.ToList()));
            var rows = (await db.GetFormPTBLData("Clerk")).ToList();
            // GetFormPTBLData returns a row for each location, in the order Main then Yard, even
            // when the user has saved nothing for a location.
            Assert.Equal(new[] { "Main", "Yard" }, rows.Select(r => r.Location));
            Assert.Equal("Dock Printer", rows[0].PrinterName);
            Assert.False(rows[0].UseDefault);
            // Yard was never given a printer, so its row comes back with UseDefault set to true.
            Assert.True(rows[1].UseDefault);
        }
    }
}
