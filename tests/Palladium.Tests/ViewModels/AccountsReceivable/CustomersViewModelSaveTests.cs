// The customers screen without its window: a new customer filled in on the add form and saved with
// the screen's save command reaches tblCustomers, and the add/edit form is closed; the custom fields
// are captioned and required as the company options set them for customers.
using System;
using System.Data.SqlClient;
using System.Threading.Tasks;
using Palladium.Entities;
using Palladium.Tests.Repository;
using Palladium.ViewModels.AccountsReceivable;
using Xunit;

namespace Palladium.Tests.ViewModels.AccountsReceivable
{
    [Collection("SqlServer")]
    public class CustomersViewModelSaveTests
    {
        /// <summary>
        /// Used to seed and read tables directly, beside the view model's own data access.
        /// </summary>
        readonly string _cnnString;

        public CustomersViewModelSaveTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        /// <summary>
        /// Up to 100 tries 50 ms apart, then asserts, so a condition that never holds fails rather
        /// than hangs.
        /// </summary>
        static async Task Until(Func<bool> condition)
        {
            for (int i = 0; i < 100 && !condition(); i++)
                await Task.Delay(50);
            Assert.True(condition());
        }

        [Fact]
        public async Task NewCustomerIsSavedAndTheFormCloses()
        {
            var vm = new CustomersViewModel(false, true);
            bool closed = false;
            vm.EventCloseCustomerAddEditForm += () => closed = true;

            vm.IsCustomerNumberVisible = true;
            vm.CustomerNumber = "SAVECUST";
            vm.CustomerName = "Save Traders";
            // Each combo the save reads gets an entity. Where no choice is meant, it gets "- None
            // -" or an empty entity.
            vm.SelectedTermsCombo = new TermEntity { Term = "30 Days" };
            vm.SelectedSalesPersonsCombo = new UtilitySalesPersonEntity();
            vm.SelectedDeliveryMethodsCombo = "- None -";
            vm.SelectedCustCategoriesCombo = new UtilityCustomerCatEntity();
            vm.SelectedCurrencyCombo = new CurrencyEntity();
            vm.SelectedPriceListCombo = new PriceDataEntity();
            vm.SelectedContractPricingCombo = new ValueBasedEntity { ValueBased = "- None -" };
            vm.SelectedInvDocFormCombo = new FormDocsEntity { Name = "- None -" };
            vm.SelectedOrdDocFormCombo = new FormDocsEntity { Name = "- None -" };
            vm.SelectedTaxCodesCombo = new TaxCodeEntity { TaxCode = "VAT" };
            vm.PhoneText = "4165551234";
            // Running the lost-focus command formats the ten digits. They are stored and read back
            // as "(416) 555-1234".
            vm.PhoneTextLostFocus.Execute(null);
            // Saving is started only once the form counts as complete.
            await Until(() => vm.IsOKButtonEnabled);

            vm.SaveCustomerDetailsCommand.Execute(null);
            // The add/edit form's close event is the sign that the save has finished, so the row
            // can be read afterwards.
            await Until(() => closed);

            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand("SELECT strCustDesc, strPhone, strTerm FROM tblCustomers WHERE strCustName = 'SAVECUST'", cn))
            {
                cn.Open();
                using (var reader = cmd.ExecuteReader())
                {
                    Assert.True(reader.Read());
                    Assert.Equal("Save Traders", reader.GetString(0));
                    Assert.Equal("(416) 555-1234", reader.GetString(1));
                    Assert.Equal("30 Days", reader.GetString(2));
                }
            }
        }

        [Fact]
        public async Task CustomFieldsTakeTheirCaptionsAndRequiredFlagsFromTheCompanyOptions()
        {
            // bitRec1 = 1 makes the first custom field required, and bitRec2 = 0 leaves the second
            // optional.
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand("INSERT INTO tblOptFields (strRec1, bitRec1, strRec2, bitRec2, strRecDoc1, strPayDoc1) VALUES ('Region', 1, 'Branch', 0, 'Job No', 'PO Ref')", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            var vm = new CustomersViewModel(false, true);

            // Loads the options asynchronously; OptionFields turns non-null once they have
            // arrived.
            vm.CustomerLoadProcess();
            await Until(() => vm.OptionFields != null);

            // The captions are the option texts with a colon appended.
            Assert.Equal("Region:", vm.FieldOneHeader);
            Assert.Equal("Branch:", vm.FieldTwoHeader);
            // The string indexer returns a field's validation message. Required and empty gives
            // the message, while optional and empty gives an empty string.
            Assert.Equal("This is mandatory field.", vm["Field1"]);
            Assert.Equal(string.Empty, vm["Field2"]);
        }
    }
}
