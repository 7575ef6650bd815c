// Opens a company database made by the CreateDB script the way 001 does before using the 012
// repositories: the connection string goes to mSysVariables, then ManageConnectionString takes it.
using NorreLio.Palladium.Common.Settings;
using Palladium.BusinessService;
using Palladium.Tests.Schema;

namespace Palladium.Tests.Repository
{
    static class RepositoryDatabase
    {
        public static string Open(SqlServerFixture server)
        {
            mSysVariables.PL_CurrentConnectionString = CompanyDatabase.Create(server, "CreateDB");
            new ManageConnectionString().SetConnectionString();
            return mSysVariables.PL_CurrentConnectionString;
        }
    }
}
