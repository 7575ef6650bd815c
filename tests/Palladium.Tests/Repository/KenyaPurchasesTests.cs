// The eTIMS purchases report's source (BusinessService KenyaTaxHelper.KenyaReportGetPurchasesDetails,
// which RptETIMSPurchasesSummaryViewModel calls): the company's eTIMS link from
// tblEFDRegisterConfigKenya on the SQL Server stand-in, a local HTTP listener standing for eTIMS.
using System.Data.SqlClient;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;
using Palladium.BusinessService.HelperService;
using Xunit;

namespace Palladium.Tests.Repository
{
    /// <summary>
    /// Shares the SqlServer collection's fixture, which also seeds the link row each test needs.
    /// </summary>
    [Collection("SqlServer")]
    public class KenyaPurchasesTests
    {
        private readonly int _port;

        /// <summary>
        /// Binding a listener to port 0 lets the OS pick a free loopback port; it is stopped at
        /// once so the HttpListener in the test can take that port, and the stored connection URL
        /// points at it.
        /// </summary>
        public KenyaPurchasesTests(SqlServerFixture server)
        {
            var probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            _port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand("INSERT INTO tblEFDRegisterConfigKenya (intKenyaConfigurationType, strKenyaBranchId, strKenyaBasicAuthKey, strKenyaInvoicePIN, strKenyaConnectionURL) VALUES (1, '00', 'KEY', 'P051', @url)", cn))
            {
                // The URL goes in as a parameter; the same row holds the PIN that the request is
                // expected to send in its tin header.
                cmd.Parameters.AddWithValue("@url", "http://localhost:" + _port + "/etims/");
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task SuppliersInvoicesComeBackAndNoDataGivesNone()
        {
            var listener = new HttpListener();
            listener.Prefixes.Add("http://localhost:" + _port + "/etims/");
            listener.Start();
            try
            {
                string seenPath = null, seenBody = null, seenTin = null;
                // Answers exactly two requests in order, recording path, tin header and body
                // before closing each response, so when a helper call returns those values belong
                // to the request it made.
                Task server = Task.Run(async () =>
                {
                    // The first answer carries one supplier sale with one item; the second uses
                    // result code 001 with null data.
                    foreach (string answer in new[] {
                        "{\"resultCd\":\"000\",\"data\":{\"saleList\":[{\"spplrTin\":\"P999\",\"spplrNm\":\"Supplier\",\"spplrInvcNo\":17,\"pmtTyCd\":\"01\",\"totAmt\":116.0,\"itemList\":[{\"itemSeq\":1,\"itemNm\":\"Paper\",\"qty\":2,\"totAmt\":116.0}]}]}}",
                        "{\"resultCd\":\"001\",\"resultMsg\":\"There is no search result\",\"data\":null}" })
                    {
                        var context = await listener.GetContextAsync();
                        seenPath = context.Request.Url.AbsolutePath;
                        seenTin = context.Request.Headers["tin"];
                        using (var reader = new StreamReader(context.Request.InputStream))
                            seenBody = reader.ReadToEnd();
                        byte[] bytes = Encoding.UTF8.GetBytes(answer);
                        context.Response.ContentType = "application/json";
                        context.Response.OutputStream.Write(bytes, 0, bytes.Length);
                        context.Response.Close();
                    }
                });

                // The helper is called synchronously and receives the first answer.
                var purchases = new KenyaTaxHelper().KenyaReportGetPurchasesDetails("20260301000000");
                Assert.Equal("/etims/trnsPurchase/selectTrnsPurchaseSales", seenPath);
                Assert.Equal("P051", seenTin);
                // The date-time string passed in is sent as lastReqDt in the JSON body.
                Assert.Contains("\"lastReqDt\":\"20260301000000\"", seenBody);
                var sale = Assert.Single(purchases.saleList);
                // Invoice number 17 comes back as a long and the total as 116.
                Assert.Equal(("P999", 17L, 116m), (sale.spplrTin, sale.spplrInvcNo, sale.totAmt));
                Assert.Equal(2m, Assert.Single(sale.itemList).qty);

                // The no-result answer makes the helper return null, not an empty list.
                Assert.Null(new KenyaTaxHelper().KenyaReportGetPurchasesDetails("20260401000000"));
                // Awaiting the server task surfaces any exception thrown while it answered.
                await server;
            }
            finally
            {
                // Stopping the listener in finally frees the port even when an assert fails.
                listener.Stop();
            }
        }
    }
}
