/*
 * Runs ServiceManager against a local HttpListener that stands in for the API, answering one GET
 * with a JSON customer list and one POST with a JSON string. The server task records the request
 * path, the DatabaseName header and the posted body, and the test checks them after each awaited
 * call. The static API address and database name in SharedConstants are pointed at the listener
 * and restored afterwards.
 */
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Common
{
    // Its HTTP listener runs on its own, after the other collections: beside the SQL Server fixture
    // starting its process, Mono's test host crashed now and then.
    [CollectionDefinition("ServiceManager", DisableParallelization = true)]
    public class ServiceManagerCollection
    {
    }

    [Collection("ServiceManager")]
    public class ServiceManagerTests
    {
        [Fact]
        public async Task CallsTheApiRouteWithTheCompanyDatabase()
        {
            int port;
            // Binding to port 0 lets the system pick a free port; it is released at once and
            // reused for the HTTP listener.
            var probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();

            var listener = new HttpListener();
            // HttpListener needs its prefix to end with a slash; the base address given to
            // ServiceManager below leaves it off.
            listener.Prefixes.Add("http://localhost:" + port + "/api/");
            listener.Start();
            string savedBase = SharedConstants.APIBaseAddress, savedDb = SharedConstants.APIDatabaseName;
            try
            {
                SharedConstants.APIBaseAddress = "http://localhost:" + port + "/api";
                SharedConstants.APIDatabaseName = "paldb001";
                string seenDb = null, seenBody = null, seenPath = null;
                Task server = Task.Run(async () =>
                {
                    // Exactly two requests are served, one for each call below, and awaiting
                    // server at the end brings out any exception thrown inside it.
                    for (int i = 0; i < 2; i++)
                    {
                        var context = await listener.GetContextAsync();
                        seenDb = context.Request.Headers["DatabaseName"];
                        seenPath = context.Request.Url.AbsolutePath;
                        string answer;
                        if (context.Request.HttpMethod == "POST")
                        {
                            using (var reader = new StreamReader(context.Request.InputStream))
                                seenBody = reader.ReadToEnd();
                            // The quoted answer is a JSON string, so PostResponseAsync is expected
                            // to give back Saved without the quotes.
                            answer = "\"Saved\"";
                        }
                        else
                            answer = "[{\"CustomerName\":\"Acme\",\"BalDue\":12.5}]";
                        byte[] bytes = Encoding.UTF8.GetBytes(answer);
                        context.Response.ContentType = "application/json";
                        context.Response.OutputStream.Write(bytes, 0, bytes.Length);
                        context.Response.Close();
                    }
                });

                var customers = (await ServiceManager<CustomerEntity>.GetResponseAsync("Customer/GetCustomers")).ToList();
                // The server records the path and header before it writes its response, and the
                // call has finished awaiting that response, so both are already set here.
                Assert.Equal("/api/Customer/GetCustomers", seenPath);
                Assert.Equal("paldb001", seenDb);
                Assert.Equal("Acme", customers.Single().CustomerName);
                Assert.Equal(12.5m, customers.Single().BalDue);

                string status = await ServiceManager<string>.PostResponseAsync("Customer/Save", new CustomerEntity { CustomerName = "Beta" });
                Assert.Equal("Saved", status);
                Assert.Contains("\"CustomerName\":\"Beta\"", seenBody);
                await server;
            }
            finally
            {
                SharedConstants.APIBaseAddress = savedBase;
                SharedConstants.APIDatabaseName = savedDb;
                listener.Stop();
            }
        }
    }
}
