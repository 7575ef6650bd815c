// 008's FormsSets as the collection-letter and batch e-mail screens read it, on a CreateDB company
// database on the SQL Server stand-in: the collection letters' e-mail text comes from the global
// set, and a batch invoice takes this machine's invoice form, an order with none set its built-in one.
using System;
using System.Data.SqlClient;
using Palladium.Tests.Repository;
using Palladium.ViewModels.HelperClasses;
using Xunit;

namespace Palladium.Tests.ViewModels.AccountsReceivable
{
    [Collection("SqlServer")]
    public class ReceivablesFormsTests
    {
        private readonly string _connection;

        public ReceivablesFormsTests(SqlServerFixture server)
        {
            _connection = RepositoryDatabase.Open(server);
            using (var cn = new SqlConnection(_connection))
            using (var cmd = new SqlCommand("INSERT INTO tblForms (bitGlobal, col47, strIN) VALUES (1, 'Please settle your account.', 'Global.rdlx');" +
                "INSERT INTO tblForms (bitGlobal, strMachine, strIN) VALUES (0, @machine, 'Local.rdlx')", cn))
            {
                cmd.Parameters.AddWithValue("@machine", Environment.MachineName);
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public void BatchAndCollectionLettersTakeTheSetsFormsAndTexts()
        {
            var forms = new FormsSets(false, _connection);

            Assert.Equal("Please settle your account.", forms.ReceivablesEmailCL);
            Assert.Equal("Local.rdlx", forms.INVFromEmailBatch);
            Assert.EndsWith("Ent_SalesOrder.rdlx", forms.SOFromEmailBatch);
        }
    }
}
