// 012's CompanyOptionsDB on its local path, as the company options' naming conventions tab saves the
// account classes' labels: a custom label (trimmed) and a blank one (back to the default label) come
// back through SPLoadListData, both as 010's DAL gives it to 001 and as the tab reads it again.
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.ControlPanel
{
    [Collection("SqlServer")]
    public class AccountClassNamingRepositoryTests
    {
        private readonly string connection;

        public AccountClassNamingRepositoryTests(SqlServerFixture server) => connection = RepositoryDatabase.Open(server);

        [Fact]
        public async Task SavedCustomLabelComesBackThroughLoadListData()
        {
            var db = new CompanyOptionsDB();
            await db.AddAccountNamingConvensionData(new List<AccountNamingConCustomEntity>
            {
                new AccountNamingConCustomEntity { AcctType = "Liability", DefaultLabel = "Accounts Payable", CustomLabel = " Creditors " },
                new AccountNamingConCustomEntity { AcctType = "Equity", DefaultLabel = "Cash", CustomLabel = "" },
            });

            DataRow row = new Palladium.DAL.DAL(connection).LoadListData().Select("intAcctClassID = 13")[0];
            Assert.Equal(("Creditors", 2, "Liability", "Accounts Payable"), ((string)row[1], (int)row["intAcctTypeID"], (string)row["strAcctType"], (string)row["strDefaultLabel"]));

            var labels = (await db.GetAccountNamingConvensionData()).ToList();
            Assert.Equal(46, labels.Count);
            Assert.Equal("Creditors", labels.Single(l => l.AcctType == "Liability" && l.DefaultLabel == "Accounts Payable").CustomLabel);
            Assert.Equal("Cash", labels.Single(l => l.AcctType == "Equity" && l.DefaultLabel == "Cash").CustomLabel);
            Assert.Equal("Cash", labels.Single(l => l.AcctType == "Assets" && l.DefaultLabel == "Cash").CustomLabel);
        }
    }
}
