// The Uganda EFRIS register setup without its window: the filled form is saved through 012's
// UgandaEFRISRegisterConfigDB on the stand-in, the chosen invoice kind stored as its number.
using System;
using System.Data.SqlClient;
using System.Threading.Tasks;
using Palladium.Tests.Repository;
using Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup;
using Xunit;

namespace Palladium.Tests.ViewModels.ControlPanel
{
    [Collection("SqlServer")]
    public class UgandaEFRISRegisterConfigViewModelTests
    {
        /// <summary>
        /// This connection string is used by Scalar to check the saved row directly in SQL,
        /// bypassing the view model.
        /// </summary>
        readonly string _cnnString;

        public UgandaEFRISRegisterConfigViewModelTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        /// <summary>
        /// Opens a fresh connection for each query and returns the first column of the first row.
        /// ExecuteScalar returns null when there are no rows.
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
        public async Task FilledFormIsSavedWithTheInvoiceKindNumber()
        {
            var vm = new UgandaEFRISRegisterConfigViewModel();
            var initial = vm.UgandaEFRISConfigSettings;
            // The settings object is replaced once the asynchronous load has finished, so
            // reference equality with the first instance is polled as the sign that the load is
            // complete.
            for (int i = 0; i < 100 && ReferenceEquals(vm.UgandaEFRISConfigSettings, initial); i++)
                await Task.Delay(50);
            // A freshly loaded form with no fields filled can't be saved.
            Assert.False(vm.IsValidSave);

            vm.UgandaIPAddress = "127.0.0.1:9880"; vm.UgandaTIN = "1000023516"; vm.UgandaLegalName = "Acme Ltd"; vm.UgandaEmail = "tax@acme.test";
            vm.UgandaMobilePhone = "0772000000"; vm.UgandaLinePhone = "0414000000"; vm.UgandaBranchID = "01"; vm.UgandaBusinessName = "Acme";
            vm.UgandaAddress = "Plot 1"; vm.UgandaDeviceNo = "TCS01"; vm.UgandaPlaceOfBusiness = "Kampala";
            // Index 1 of InvoiceKind is chosen. The assertions below show it is stored both as the
            // number 2 and as its own text.
            vm.SelectedInvoiceKind = vm.InvoiceKind[1];
            // With every field filled and an invoice kind chosen, IsValidSave turns true.
            Assert.True(vm.IsValidSave);
            vm.SaveCommand.Execute(true);
            // The save is asynchronous, so the test polls until the table holds a row.
            for (int i = 0; i < 100 && Convert.ToInt32(Scalar("SELECT COUNT(*) FROM tblEFRISRegisterConfigUganda")) == 0; i++)
                await Task.Delay(50);

            // Convert.ToString compares the stored value as text whatever the column's SQL type:
            // kind index 1 is stored as "2".
            Assert.Equal("2", Convert.ToString(Scalar("SELECT invoiceKind FROM tblEFRISRegisterConfigUganda")));
            // selectedInvoiceKind stores the chosen entry itself, alongside its number.
            Assert.Equal(vm.InvoiceKind[1], Scalar("SELECT selectedInvoiceKind FROM tblEFRISRegisterConfigUganda"));
            Assert.Equal("1000023516", Scalar("SELECT tin FROM tblEFRISRegisterConfigUganda"));
        }

        [Fact]
        public async Task SavedInvoiceKindIsShownWhenTheFormIsOpenedAgain()
        {
            var first = new UgandaEFRISRegisterConfigViewModel();
            var initial = first.UgandaEFRISConfigSettings;
            for (int i = 0; i < 100 && ReferenceEquals(first.UgandaEFRISConfigSettings, initial); i++)
                await Task.Delay(50);
            first.UgandaIPAddress = "127.0.0.1:9880"; first.UgandaTIN = "1000023516"; first.UgandaLegalName = "Acme Ltd"; first.UgandaEmail = "tax@acme.test";
            first.UgandaMobilePhone = "0772000000"; first.UgandaLinePhone = "0414000000"; first.UgandaBranchID = "01"; first.UgandaBusinessName = "Acme";
            first.UgandaAddress = "Plot 1"; first.UgandaDeviceNo = "TCS01"; first.UgandaPlaceOfBusiness = "Kampala";
            first.SelectedInvoiceKind = first.InvoiceKind[1];
            first.SaveCommand.Execute(true);
            for (int i = 0; i < 100 && Convert.ToInt32(Scalar("SELECT COUNT(*) FROM tblEFRISRegisterConfigUganda")) == 0; i++)
                await Task.Delay(50);

            // A second view model reads the row the first one saved. The TIN reaching the saved
            // value is taken as the sign that its load is done.
            var vm = new UgandaEFRISRegisterConfigViewModel();
            for (int i = 0; i < 100 && vm.UgandaTIN != "1000023516"; i++)
                await Task.Delay(50);

            // The stored kind is mapped back to the same InvoiceKind entry, which also leaves the
            // reopened form savable.
            Assert.Equal(vm.InvoiceKind[1], vm.SelectedInvoiceKind);
            Assert.True(vm.IsValidSave);
        }
    }
}
