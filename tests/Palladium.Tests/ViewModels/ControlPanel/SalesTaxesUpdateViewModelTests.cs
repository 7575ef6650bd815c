// The tax code global update without its window: the customers' codes are listed, one code is
// chosen to replace another and the run moves the customers onto it (012's TaxesDB on the stand-in).
using System;
using System.Data.SqlClient;
using System.Threading.Tasks;
using Palladium.Tests.Repository;
using Palladium.ViewModels.ControlPanel;
using Xunit;

namespace Palladium.Tests.ViewModels.ControlPanel
{
    [Collection("SqlServer")]
    public class SalesTaxesUpdateViewModelTests
    {
        /// <summary>
        /// The connection string is kept for Scalar, which seeds rows and counts them outside the
        /// view model.
        /// </summary>
        readonly string _cnnString;

        public SalesTaxesUpdateViewModelTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        /// <summary>
        /// Scalar serves both for the seed inserts, whose result is ignored, and for the count
        /// query.
        /// </summary>
        object Scalar(string sql)
        {
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return cmd.ExecuteScalar();
            }
        }

        [Fact]
        public async Task CustomersMoveFromTheChosenCodeToTheOther()
        {
            // S is the customers' default code (journals 0), Z has journals 1 and P has journals
            // 2, and both customers start on S.
            Scalar("INSERT INTO tblTaxCodes (strTaxCode, strDescription, intAllowedJournals, bitDefCustomers, bitDefVendors) VALUES ('S', 'Standard', 0, 1, 0), ('Z', 'Zero', 1, 0, 0), ('P', 'Purchases', 2, 0, 0);" +
                   "INSERT INTO tblCustomers (strCustName, strCustDesc, strTaxCode) VALUES ('C1', 'First', 'S'), ('C2', 'Second', 'S')");
            var vm = new SalesTaxesUpdateViewModel();
            // The list loads asynchronously, and two entries are expected because P, the only code
            // with journals 2, is not listed.
            await Until(() => vm.TaxCodeFrom != null && vm.TaxCodeFrom.Count == 2);
            // Each entry reads as "code - description".
            Assert.Equal(new[] { "S - Standard", "Z - Zero" }, vm.TaxCodeFrom);

            vm.SelectedTaxCodeFrom = "S - Standard";
            vm.SelectedTaxCodeTo = "Z - Zero";
            // Run is enabled once both a from code and a to code are chosen.
            Assert.True(vm.IsRunEnabled);
            vm.RunCommand.Execute(null);
            // The status text is the only sign that the run has completed.
            await Until(() => vm.StatusLabel == "Tax Code Global Update Completed Successfully");

            // Both customers that were on S are now on Z.
            Assert.Equal(2, Convert.ToInt32(Scalar("SELECT COUNT(*) FROM tblCustomers WHERE strTaxCode = 'Z'")));
            // Only the count in parentheses is checked, since the text before '(' is taken from
            // DefaultTaxText itself; it must end in "(2)".
            Assert.Equal(vm.DefaultTaxText.Split('(')[0] + "(2)", vm.DefaultTaxText);
        }

        /// <summary>
        /// Polls up to 100 times, 50 ms apart, then asserts, so a condition that stays false fails
        /// the test rather than hanging it.
        /// </summary>
        static async Task Until(Func<bool> condition)
        {
            for (int i = 0; i < 100 && !condition(); i++)
                await Task.Delay(50);
            Assert.True(condition());
        }
    }
}
