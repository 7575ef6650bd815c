// A free-hand quote filled in on the screen without its window and recorded with the screen's own
// save (FreehandQuotesViewModel.ProcessDocument through 012's FreehandQuotesDB) reaches tblOrderDocQ
// and tblOrderDocQDT on the stand-in, numbered from the user's quote prefix and the next system number;
// a delivery charge that the Web API answers after a pause is folded into the quote's totals, and
// clearing the form hides the approval menu on screen.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;
using Palladium.Common;
using Palladium.Entities;
using Palladium.Tests.Repository;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using Xunit;

namespace Palladium.Tests.ViewModels.AccountsReceivable
{
    [Collection("SqlServer")]
    public class FreehandQuoteSaveTests
    {
        readonly string _cnnString;

        public FreehandQuoteSaveTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
            // Seeds a company options row, with bitARDefDept off.
            Value("INSERT INTO tblCoOpts (bitARDefDept) VALUES (0)");
            // The quote number is this prefix plus the next system number, so the first quote is
            // "QS1".
            CommonProperties.PL_oCurrentUser.QuSysNumber = "QS";
        }

        object Value(string sql)
        {
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return cmd.ExecuteScalar();
            }
        }

        static async Task Until(Func<bool> condition)
        {
            for (int i = 0; i < 100 && !condition(); i++)
                await Task.Delay(50);
            Assert.True(condition());
        }

        [Fact]
        public async Task RecordedQuoteReachesTheQuoteTables()
        {
            var vm = new FreehandQuotesViewModel();
            await Until(() => vm.StatusTypeList != null);

            vm.CustName = "FQCUST";
            vm.CustDesc = "Free-hand customer";
            vm.SelectedTermsCombo = new TermEntity { Term = "30 Days" };
            vm.SelectedDepartment = "None";
            // Both totals equal the one line's 25, with no tax or delivery charge.
            vm.SubTotal = vm.Total = 25m;
            vm.FreehandEntites = new ObservableCollection<FreehandQuotesEntity>
            {
                new FreehandQuotesEntity { PartNumber = "GATE", PartDesc = "Garden gate", Qty = 1, Price = 25m, Amount = 25m, Location = "MAIN" }
            };

            // ProcessDocument is not awaited, so the test polls until the quote row appears.
            vm.ProcessDocument();
            await Until(() => Convert.ToInt32(Value("SELECT COUNT(*) FROM tblOrderDocQ")) == 1);

            Assert.Equal("QS1", Value("SELECT strOrdDocID FROM tblOrderDocQ WHERE strCustName = 'FQCUST'"));
            Assert.Equal("Garden gate", Value("SELECT strPartDesc FROM tblOrderDocQDT WHERE strOrdDocID = 'QS1' AND strPartNumber = 'GATE'"));
            // The quote system number in tblLastIDs has moved on to 1.
            Assert.Equal(1L, Convert.ToInt64(Value("SELECT lngQuSysNumber FROM tblLastIDs")));
        }

        [Fact]
        public async Task DeliveryChargeFromTheApiReachesTheTotals()
        {
            var vm = new FreehandQuotesViewModel();
            // Waits until the constructor's asynchronous setup has assigned a document number.
            await Until(() => vm.OpenCRMCommand != null && !string.IsNullOrEmpty(vm.DocNumber));
            vm.IsDeliveryMethodVisible = true;
            vm.FreehandEntites = new ObservableCollection<FreehandQuotesEntity>
            {
                new FreehandQuotesEntity { PartNumber = "GATE", PartDesc = "Garden gate", Qty = 1, Price = 25m, Amount = 25m, Location = "MAIN" }
            };

            // Port 0 yields a free loopback port, which is released so HttpListener can take it.
            var probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            int port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();
            var listener = new HttpListener();
            // HttpListener prefixes must end in "/". APIBaseAddress is set without the slash, and
            // the request path is added to it.
            listener.Prefixes.Add("http://localhost:" + port + "/api/");
            listener.Start();
            // The API settings are static, so the base address is saved here and both settings are
            // put back in finally.
            string savedBase = SharedConstants.APIBaseAddress;
            try
            {
                SharedConstants.APIBaseAddress = "http://localhost:" + port + "/api";
                SharedConstants.IsApiAvail = true;
                // Serves one request and answers after 200 ms. The charge therefore arrives after
                // the delivery method has been set, and the totals must pick it up late.
                Task server = Task.Run(async () =>
                {
                    var context = await listener.GetContextAsync();
                    await Task.Delay(200);
                    byte[] bytes = Encoding.UTF8.GetBytes("{\"DelCostValue\":10.0,\"DelCostVat\":1.5}");
                    context.Response.OutputStream.Write(bytes, 0, bytes.Length);
                    context.Response.Close();
                });

                vm.SelectedDeliveryMethod = "COURIER";
                await server;
                // 25 for the line, plus 10 delivery and 1.5 VAT on it, makes 36.5.
                await Until(() => vm.Total == 36.5m);
                Assert.Equal(10m, vm.DeliveryCost);
            }
            finally
            {
                SharedConstants.IsApiAvail = false;
                SharedConstants.APIBaseAddress = savedBase;
                listener.Stop();
            }
        }

        [Fact]
        public async Task ClearingTheFormHidesTheApprovalMenuOnScreen()
        {
            var vm = new FreehandQuotesViewModel();
            await Until(() => vm.OpenCRMCommand != null && !string.IsNullOrEmpty(vm.DocNumber));
            // Set to true first, so that ClearForm has to turn it off.
            vm.IsApprovalMenuVisible = true;
            var changed = new List<string>();
            // Records each raised property name, to show that the screen was notified and did not
            // only have the field changed.
            vm.PropertyChanged += (s, e) => changed.Add(e.PropertyName);

            await vm.ClearForm(true);

            Assert.False(vm.IsApprovalMenuVisible);
            Assert.Contains("IsApprovalMenuVisible", changed);
        }
    }
}
