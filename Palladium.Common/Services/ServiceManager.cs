/*
 * Wraps the Web API in static typed calls. Each public method picks a verb and passes the route,
 * plus the parameter for POSTs, to SendAsync. It then turns the answer text into its result
 * through Read or ReadList. SendAsync builds the message with Request and sends it on a cached
 * HttpClient; on any non-success status it throws HttpRequestException with the server's body in
 * the message. The blocking methods run the same path on a thread-pool thread and wait for it.
 * SharedConstants.APIBaseAddress must be set before the first call, and APIDatabaseName is read
 * again for every request.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Text;
using System.Threading.Tasks;
using Newtonsoft.Json;

namespace Palladium.Common.Services
{
    /// <summary>
    /// Client of the program's Web API. A route is "Controller/Action[/arg...]" relative to
    /// SharedConstants.APIBaseAddress; GETs read, POSTs send their parameter as JSON, DELETEs
    /// remove. Every call names the company database in the "DatabaseName" header. Answers are
    /// JSON, read as T, a list of T or a plain value as the method name says.
    /// </summary>
    public static class ServiceManager<T>
    {
        /// <summary>
        /// These are statics of a generic class, so they exist once per closed type:
        /// ServiceManager&lt;string&gt; and ServiceManager&lt;int&gt; each hold their own lock and
        /// their own client.
        /// </summary>
        private static readonly object _lock = new object();
        private static HttpClient _client;
        private static string _clientBase;

        /// <summary>
        /// Builds the client on first use and again whenever APIBaseAddress differs from the
        /// address the cached client was made for, so moving to another server takes effect on the
        /// next call. Requests already in flight keep the client they started with.
        /// </summary>
        private static HttpClient Client
        {
            get
            {
                lock (_lock)
                {
                    string baseAddress = SharedConstants.APIBaseAddress ?? string.Empty;
                    if (_client == null || _clientBase != baseAddress)
                    {
                        // Null reads as empty through the ?? above, so a null or blank address
                        // throws here on the first call, not when the address is assigned.
                        if (string.IsNullOrWhiteSpace(baseAddress))
                            throw new InvalidOperationException("The Web API base address (PalladiumApiBaseAddress) is not set.");
                        var client = new HttpClient { BaseAddress = new Uri(baseAddress.EndsWith("/") ? baseAddress : baseAddress + "/") };
                        client.DefaultRequestHeaders.Accept.Add(new MediaTypeWithQualityHeaderValue("application/json"));
                        _client = client;
                        _clientBase = baseAddress;
                    }
                    return _client;
                }
            }
        }

        private static HttpRequestMessage Request(HttpMethod method, string route, object body = null, bool hasBody = false)
        {
            // Leading slashes are cut for the same reason: /Customer/Get would resolve from the
            // host root and drop the api segment of the base.
            var request = new HttpRequestMessage(method, route.TrimStart('/'));
            request.Headers.Add("DatabaseName", SharedConstants.APIDatabaseName ?? string.Empty);
            // Only POST methods pass hasBody true, so GET and DELETE carry no content, while a
            // POST with a null parameter still sends the JSON text null.
            if (hasBody)
                request.Content = new StringContent(JsonConvert.SerializeObject(body), Encoding.UTF8, "application/json");
            return request;
        }

        private static async Task<string> SendAsync(HttpMethod method, string route, object body = null, bool hasBody = false)
        {
            using (var request = Request(method, route, body, hasBody))
            using (var response = await Client.SendAsync(request).ConfigureAwait(false))
            {
                // The body is read before the status check so a failure can report it: a 404 on
                // Customer/Get/5 throws "GET Customer/Get/5 failed: 404" followed by the server's
                // text.
                string content = response.Content == null ? string.Empty : await response.Content.ReadAsStringAsync().ConfigureAwait(false);
                if (!response.IsSuccessStatusCode)
                    throw new HttpRequestException(string.Format("{0} {1} failed: {2} {3}", method, route, (int)response.StatusCode, content));
                return content;
            }
        }

        private static string Send(HttpMethod method, string route, object body = null, bool hasBody = false)
        {
            // Task.Run moves the work off the caller's thread, and SendAsync resumes with
            // ConfigureAwait(false), so a blocked UI thread is not needed to finish it. GetResult
            // rethrows the original exception, not an AggregateException.
            return Task.Run(() => SendAsync(method, route, body, hasBody)).GetAwaiter().GetResult();
        }

        /// <summary>Reads a JSON answer as TResult; a string result also accepts an unquoted body.</summary>
        private static TResult Read<TResult>(string content)
        {
            // An empty body yields default: null for classes, 0 for int, long and decimal, and
            // false for bool. An empty answer to GetResponseResultBoolAsync therefore reads as
            // false.
            if (string.IsNullOrEmpty(content))
                return default(TResult);
            if (typeof(TResult) == typeof(string))
            {
                string trimmed = content.Trim();
                // A quoted body is parsed as a JSON string, so "OK" with its quotes and escapes
                // becomes OK; any other body, such as bare OK text, comes back unchanged and
                // untrimmed.
                if (trimmed.StartsWith("\"", StringComparison.Ordinal))
                    return (TResult)(object)JsonConvert.DeserializeObject<string>(trimmed);
                return (TResult)(object)content;
            }
            return JsonConvert.DeserializeObject<TResult>(content);
        }

        private static IEnumerable<T> ReadList(string content)
        {
            // A JSON null or an empty body becomes an empty list, so the list readers never hand
            // back null.
            return Read<List<T>>(content) ?? new List<T>();
        }

        // ---- GET ----

        public static async Task<IEnumerable<T>> GetResponseAsync(string route)
        {
            return ReadList(await SendAsync(HttpMethod.Get, route));
        }

        public static IEnumerable<T> GetResponse(string route)
        {
            return ReadList(Send(HttpMethod.Get, route));
        }

        public static async Task<T> GetSingleResponseAsync(string route)
        {
            return Read<T>(await SendAsync(HttpMethod.Get, route));
        }

        public static T GetSingleResponse(string route)
        {
            return Read<T>(Send(HttpMethod.Get, route));
        }

        public static async Task<string> GetResponseString(string route)
        {
            return Read<string>(await SendAsync(HttpMethod.Get, route));
        }

        public static async Task<string> GetResponseResultStringAsync(string route)
        {
            return Read<string>(await SendAsync(HttpMethod.Get, route));
        }

        public static async Task<int> GetResponseResultIntAsync(string route)
        {
            return Read<int>(await SendAsync(HttpMethod.Get, route));
        }

        public static async Task<long> GetResponseResultLongAsync(string route)
        {
            return Read<long>(await SendAsync(HttpMethod.Get, route));
        }

        public static async Task<decimal> GetResponseResultDecimalAsync(string route)
        {
            return Read<decimal>(await SendAsync(HttpMethod.Get, route));
        }

        public static async Task<bool> GetResponseResultBoolAsync(string route)
        {
            return Read<bool>(await SendAsync(HttpMethod.Get, route));
        }

        /// <summary>
        /// Json.NET reads a DataTable from a JSON array of row objects, taking column names from
        /// the property names; a DataSet is read from an object whose properties are such arrays,
        /// one per table.
        /// </summary>
        public static async Task<DataTable> GetDatatTableResponseAsync(string route)
        {
            return Read<DataTable>(await SendAsync(HttpMethod.Get, route));
        }

        public static async Task<DataSet> GetDatasetAsResponseAsync(string route)
        {
            return Read<DataSet>(await SendAsync(HttpMethod.Get, route));
        }

        // ---- POST ----

        /// <summary>Posts the parameter and returns the answer as text (a status or message).</summary>
        public static async Task<string> PostResponseAsync<TParam>(string route, TParam parameter)
        {
            // Reads the answer as text whatever T is, while PostResponse below reads it as T.
            return Read<string>(await SendAsync(HttpMethod.Post, route, parameter, true));
        }

        public static T PostResponse<TParam>(string route, TParam parameter)
        {
            return Read<T>(Send(HttpMethod.Post, route, parameter, true));
        }

        public static async Task<T> PostResponseAsyncSingle<TParam>(string route, TParam parameter)
        {
            return Read<T>(await SendAsync(HttpMethod.Post, route, parameter, true));
        }

        public static async Task<IEnumerable<T>> PostResponseAsyncEntity<TParam>(string route, TParam parameter)
        {
            return ReadList(await SendAsync(HttpMethod.Post, route, parameter, true));
        }

        public static async Task<int> PostResponseAsyncInt<TParam>(string route, TParam parameter)
        {
            return Read<int>(await SendAsync(HttpMethod.Post, route, parameter, true));
        }

        public static async Task<decimal> PostResponseAsyncDecimal<TParam>(string route, TParam parameter)
        {
            return Read<decimal>(await SendAsync(HttpMethod.Post, route, parameter, true));
        }

        public static async Task<bool> PostResponseAsyncBool<TParam>(string route, TParam parameter)
        {
            return Read<bool>(await SendAsync(HttpMethod.Post, route, parameter, true));
        }

        public static async Task<bool> PostResponseResultBoolAsync<TParam>(string route, TParam parameter)
        {
            return Read<bool>(await SendAsync(HttpMethod.Post, route, parameter, true));
        }

        public static async Task<DateTime> PostResponseAsyncDateTime<TParam>(string route, TParam parameter)
        {
            return Read<DateTime>(await SendAsync(HttpMethod.Post, route, parameter, true));
        }

        public static async Task<DataTable> PostDataTableResponseAsync<TParam>(string route, TParam parameter)
        {
            return Read<DataTable>(await SendAsync(HttpMethod.Post, route, parameter, true));
        }

        public static async Task<DataSet> PostResponseAsyncDataset<TParam>(string route, TParam parameter)
        {
            return Read<DataSet>(await SendAsync(HttpMethod.Post, route, parameter, true));
        }

        // ---- DELETE ----

        public static async Task<string> DeleteResponseAsync(string route)
        {
            // Sends no body, so the route alone names what to remove; the answer is read as text
            // like the POST status strings.
            return Read<string>(await SendAsync(HttpMethod.Delete, route));
        }
    }
}
