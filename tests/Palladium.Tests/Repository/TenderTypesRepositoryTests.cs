// 012's TenderTypesDB on its local path, on a CreateDB company database on the SQL Server stand-in.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository
{
    [Collection("SqlServer")]
    public class TenderTypesRepositoryTests
    {
        readonly string _cnnString;

        public TenderTypesRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task TenderTypeIsAddedOnceCountsItsPaymentsAndLeavesTheDrawersWhenDeleted()
        {
            var db = new TenderTypesDB();
            await db.AddTenderType(new TenderTypesEntity { Name = "Voucher", Description = "Gift voucher", DisplayOrder = 7, IsSalesInvoice = true });
            // A second tender type with the same name throws InvalidOperationException, whatever
            // its other fields hold.
            await Assert.ThrowsAsync<InvalidOperationException>(() => db.AddTenderType(new TenderTypesEntity { Name = "Voucher" }));
            // A payment and a POS drawer assignment that name Voucher are written straight to the
            // tables, outside the repository.
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand("INSERT INTO tblCustPay (lngCustPayID, strPaidBy, decAmount) VALUES (1, 'Voucher', 10); INSERT INTO tblPOSDrTenderTypes (strDrawerName, strTenderTypeName, bitUsed) VALUES ('TILL1', 'Voucher', 1)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }

            var voucher = (await db.GetTenderTypesList()).Single(t => t.Name == "Voucher");
            Assert.Equal("Gift voucher", voucher.Description);
            Assert.True(voucher.IsSalesInvoice);
            // Counts the single tblCustPay row that names the type.
            Assert.Equal(1, await db.GetTenderTypeReferences("Voucher"));
            Assert.True(await db.IsTenderTypeAssignedInPOSDrs("Voucher"));
            // Deletion still reports "True" while that payment exists, and it clears the drawer
            // assignment checked next.
            Assert.Equal("True", await db.DeleteTenderType("Voucher"));
            Assert.False(await db.IsTenderTypeAssignedInPOSDrs("Voucher"));
        }
    }
}
