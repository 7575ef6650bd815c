// 012's Kenya and Uganda fiscal device settings repositories on their local path, on a CreateDB
// company database on the SQL Server stand-in.
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.CommonAccess;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;
using Xunit;

namespace Palladium.Tests.Repository.CommonAccess
{
    /// <summary>
    /// The SqlServer collection puts these tests in one xUnit collection with the shared server
    /// fixture, so they do not run in parallel with each other or with other classes of that
    /// collection.
    /// </summary>
    [Collection("SqlServer")]
    public class EFDRegisterConfigRepositoryTests
    {
        /// <summary>
        /// xUnit builds a new instance per test, so this runs before every test; the string Open
        /// returns is dropped because these repositories are constructed without a connection.
        /// </summary>
        public EFDRegisterConfigRepositoryTests(SqlServerFixture server)
        {
            RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task KenyaSettingsAreKeptInOneRow()
        {
            var db = new KenyaEFDRegisterConfigDB();
            // The two saves carry different configuration types and fields, and the read below
            // expects only the second one's values, so a save replaces the single settings row
            // rather than adding one.
            await db.AddUpdateEFDRegisterConfigKenya(new EFDRegisterConfigKenyaEntity { KenyaConfigurationType = 1, IPAddress = "127.0.0.1", Port = 8080, CUPin = "P1" });
            await db.AddUpdateEFDRegisterConfigKenya(new EFDRegisterConfigKenyaEntity { KenyaConfigurationType = 2, KenyaConnectionURL = "http://127.0.0.1/etims", KenyaBranchId = "00" });
            // Item classification rows are written between the settings save and the read, and the
            // read must still return the settings values.
            await db.AddKenyaeTIMSItemCollectionDetails(new List<ItemClsList> { new ItemClsList { ItemClsCd = "5020", ItemClsNm = "Food" } });

            var settings = await db.GetEFDRegisterKenyaSettings();
            Assert.Equal((2, "http://127.0.0.1/etims", "00"), (settings.KenyaConfigurationType, settings.KenyaConnectionURL, settings.KenyaBranchId));
        }

        [Fact]
        public async Task UgandaSettingsAreSavedAndRead()
        {
            var db = new UgandaEFRISRegisterConfigDB();
            // Before any save the read yields null, not an empty entity, so callers must check for
            // null.
            Assert.Null(await db.GetEFRISRegisterUgandaSettings());
            await db.AddUpdateEFRISRegisterConfigUganda(new UgandaEFRISTransactionHelperEntity { tin = "100", deviceNo = "D1", invoiceRowAllowed = 5 });
            await db.AddUpdateEFRISRegisterConfigUganda(new UgandaEFRISTransactionHelperEntity { tin = "200", deviceNo = "D1", invoiceRowAllowed = 9 });

            var settings = await db.GetEFRISRegisterUgandaSettings();
            // The second save changed tin from "100" to "200" and the row limit from 5 to 9, and
            // only those come back; the 9L literal matches a long property.
            Assert.Equal(("200", "D1", 9L), (settings.tin, settings.deviceNo, settings.invoiceRowAllowed));
        }

        [Fact]
        public async Task ZambiaUserSignsWithTheDeviceMappedToThem()
        {
            // The users are inserted straight into tblUsers on the global current connection
            // string, because the mapping below refers to a user by name.
            using (var cn = new System.Data.SqlClient.SqlConnection(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString))
            using (var cmd = new System.Data.SqlClient.SqlCommand("INSERT INTO tblUsers (strUserName) VALUES ('Ann'), ('Bob')", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            var db = new ZambiaEFDRegisterConfigDB();
            await db.AddUpdateESDRegisterConfig(new ZambiaEFDRegisterConfigEntity { PosSerialNumber = "ESD1", IPAddress = "127.0.0.1", Port = 9000 });
            // Single() expects exactly the device just saved; its ID, cast to int, is what ties
            // the user mapping to that device.
            var device = (await db.GetAllEFDRegisterConfig()).Single();
            await db.AddUpdateESDUserMapping(new ESDUserMappingEntity { UserName = "Ann", POSSerialNumber = "ESD1", SettingID = (int)device.ID });

            Assert.Equal("ESD1", (await db.GetESDSettingsByUser("Ann")).PosSerialNumber);
            // The unmapped user gets null settings and is the only name the candidate list
            // returns, so users already mapped to a device are left out of it.
            Assert.Null(await db.GetESDSettingsByUser("Bob"));
            Assert.Equal(new[] { "Bob" }, await db.GetUserListForESD());

            await db.AddEFDInvoiceDetails(new EFDInvoiceEntity { InvoiceDoc = "IN1", TransactionType = 1, RequestData = "{}", ResponseData = "{\"ok\":1}" });
            Assert.Equal("{\"ok\":1}", (await db.GetEFDInvoiceDoc("IN1")).ResponseData);
            await db.AddUpdateEFDRegisterConfig(new EFDRegisterSettingsEntity { IsZambiaCustomerVATRequired = true, ZambiaCustomerVATLength = 10 });
            Assert.Equal(10m, (await db.GetEFDRegisterSettings()).ZambiaCustomerVATLength);
        }
    }
}
