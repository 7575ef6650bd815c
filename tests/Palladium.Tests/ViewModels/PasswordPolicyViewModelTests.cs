// The password policy list without its window: it loads the policies through 012 on the SQL Server
// stand-in, hides the inactive ones, and applies or deletes the selected policy, reloading after each.
using System;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel.CompanySetup;
using Palladium.Entities.LogIn;
using Palladium.Tests.Repository;
using Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup;
using Xunit;

namespace Palladium.Tests.ViewModels
{
    /// <summary>
    /// The xUnit collection name ties this class to the shared SqlServerFixture, and tests in one
    /// collection never run in parallel with each other.
    /// </summary>
    [Collection("SqlServer")]
    public class PasswordPolicyViewModelTests
    {
        /// <summary>
        /// The connection string that RepositoryDatabase.Open returns is discarded, because both
        /// PasswordPolicyDB and the view model are created without one.
        /// </summary>
        public PasswordPolicyViewModelTests(SqlServerFixture server)
        {
            RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task ActivePoliciesAreListedAndTheSelectedOneIsAppliedThenAnotherDeleted()
        {
            // All three policies are written through the data layer before the view model exists,
            // so its first load sees every row, including the inactive one.
            var db = new PasswordPolicyDB();
            db.AddUpdatePasswordPolicy(new PasswordPolicyEntity { PolicyName = "Basic", MinLength = 6, ModifiedBy = "ann" }, false);
            db.AddUpdatePasswordPolicy(new PasswordPolicyEntity { PolicyName = "Old", MinLength = 4, IsInactive = true, ModifiedBy = "ann" }, false);
            db.AddUpdatePasswordPolicy(new PasswordPolicyEntity { PolicyName = "Strict", MinLength = 12, ModifiedBy = "ann" }, false);

            var vm = new PasswordPolicyViewModel();
            // The constructor starts loading without waiting for it, so the test polls until the
            // visible list has been set.
            await Until(() => vm.PasswordPolicyEntities != null);
            Assert.Equal(3, vm.AllPasswordPolicyEntities.Count);
            // All three rows are loaded, but the visible list drops Old, the inactive one, and
            // keeps Basic and Strict in that order.
            Assert.Equal(new[] { "Basic", "Strict" }, vm.PasswordPolicyEntities.Select(p => p.PolicyName));

            vm.SelectedPasswordPolicyEntity = vm.PasswordPolicyEntities.Single(p => p.PolicyName == "Strict");
            // The list reference is kept so the wait below can spot the reload, which assigns a
            // new collection rather than changing the old one in place.
            var before = vm.PasswordPolicyEntities;
            vm.ApplyPasswordPolicyCommand.Execute(null);
            await Until(() => vm.PasswordPolicyEntities != before);
            // The Strict entry in the reloaded list carries the applied flag.
            Assert.True(vm.PasswordPolicyEntities.Single(p => p.PolicyName == "Strict").IsApplied);

            vm.SelectedPasswordPolicyEntity = vm.PasswordPolicyEntities.Single(p => p.PolicyName == "Basic");
            before = vm.PasswordPolicyEntities;
            vm.DeletePasswordPolicyCommand.Execute(null);
            await Until(() => vm.PasswordPolicyEntities != before);
            // Deleting Basic leaves Strict as the only visible policy.
            Assert.Equal(new[] { "Strict" }, vm.PasswordPolicyEntities.Select(p => p.PolicyName));
        }

        /// <summary>
        /// Polls up to 100 times at 50 ms each, about five seconds, then asserts the condition once
        /// more so that a timeout fails the test instead of passing silently.
        /// </summary>
        static async Task Until(Func<bool> condition)
        {
            for (int i = 0; i < 100 && !condition(); i++)
                await Task.Delay(50);
            Assert.True(condition());
        }
    }
}
