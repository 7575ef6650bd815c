/*
 * Sends authenticated JSON requests over HTTPS to one configured middleware base URL. It first
 * trades a license key for a short-lived bearer token, then runs each typed operation through
 * input validation, bounded retries and structured diagnostics. Public operations validate and
 * escape their inputs into a relative path, then call SendModelAsync or
 * SendTransactionsModelAsync, which call SendAsync. In SendAsync, each loop pass has
 * AuthenticateAsync ensure a cached token and SendAttemptAsync make one time-bounded HTTP
 * exchange; the loop then either re-authenticates once, waits and retries a failed GET, or throws.
 * The license key, token and expiry sit in one immutable session object that is swapped
 * atomically, and a semaphore lets only one token fetch run at a time. SendAsync needs a prior
 * successful AuthenticateAsync, because it takes the license key from the current session.
 */
using System;
using System.Configuration;
using System.Data;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace Palladium.ViewModels
{
    /// <summary>
    /// Installation-side HTTPS adapter that always targets the configured Palladium middleware.
    /// No Yodlee upstream URL is retained or derived by this implementation.
    /// </summary>
    public sealed class YodleeRestMiddlewareClient : IYodleeMiddlewareClient, IDisposable
    {
        /// <summary>
        /// Body of the auth/token request, serialized as a JSON object with a single licenseKey
        /// property.
        /// </summary>
        private sealed class MiddlewareAuthenticationRequest
        {
            [JsonProperty("licenseKey")]
            public string LicenseKey { get; set; }
        }

        /// <summary>
        /// Immutable snapshot of authentication state. It is always replaced as a whole object, so
        /// a reader never sees a token paired with another key's expiry.
        /// </summary>
        private sealed class MiddlewareSession
        {
            /// <summary>
            /// Shared "no session" value. Its null license key makes SendAsync refuse to run, and
            /// its empty token with minimum expiry makes HasValidMiddlewareJwt return false.
            /// </summary>
            internal static readonly MiddlewareSession Empty =
                new MiddlewareSession(null, string.Empty, DateTimeOffset.MinValue);

            internal MiddlewareSession(string licenseKey, string middlewareJwt, DateTimeOffset expiresAt)
            {
                LicenseKey = licenseKey;
                MiddlewareJwt = middlewareJwt;
                ExpiresAt = expiresAt;
            }

            /// <summary>
            /// Key that produced the cached token. SendAsync reuses it to re-authenticate, so
            /// callers do not pass the key again for each operation.
            /// </summary>
            internal string LicenseKey { get; }

            internal string MiddlewareJwt { get; }

            /// <summary>
            /// Local expiry, already set 30 seconds earlier than the lifetime the middleware
            /// reported (see CacheMiddlewareJwt).
            /// </summary>
            internal DateTimeOffset ExpiresAt { get; }
        }

        /// <summary>
        /// Its BaseAddress is forced to end with a slash in the constructor, so every relative path
        /// in this class resolves beneath the configured base path.
        /// </summary>
        private readonly HttpClient _client;
        /// <summary>
        /// Waits between transient GET retries. It defaults to Task.Delay with the caller's token,
        /// so a cancelled caller stops the wait.
        /// </summary>
        private readonly Func<TimeSpan, CancellationToken, Task> _delayAsync;
        /// <summary>
        /// Clock used for token expiry checks, for turning a Retry-After date into a delay, and for
        /// diagnostic timestamps.
        /// </summary>
        private readonly Func<DateTimeOffset> _utcNow;
        private readonly Action<YodleeMiddlewareDiagnostic> _diagnosticLog;
        /// <summary>
        /// Deadline for authentication and for each GET attempt.
        /// </summary>
        private readonly TimeSpan _requestTimeout;
        /// <summary>
        /// Deadline for each non-GET attempt. The constructor fills it from the same argument as
        /// _requestTimeout.
        /// </summary>
        private readonly TimeSpan _writeTimeout;
        /// <summary>
        /// One-slot gate, so only one auth/token request is in flight at a time and concurrent
        /// callers reuse its result.
        /// </summary>
        private readonly SemaphoreSlim _authenticationGate = new SemaphoreSlim(1, 1);
        /// <summary>
        /// Read only through CurrentSession and replaced only through Volatile.Write or
        /// Interlocked, never mutated in place.
        /// </summary>
        private MiddlewareSession _session = MiddlewareSession.Empty;
        /// <summary>
        /// 1,048,576 bytes. A response body over this size is rejected by ReadBoundedBodyAsync.
        /// </summary>
        private const int MaximumResponseBytes = 1024 * 1024;
        /// <summary>
        /// Upper bound for the top page-size argument; Top accepts 1 to 500.
        /// </summary>
        private const int MaximumPageSize = 500;
        /// <summary>
        /// 256 characters. The same limit also applies to problem-document string fields and to
        /// login names.
        /// </summary>
        private const int MaximumDiagnosticJsonPathLength = 256;
        /// <summary>
        /// Used only when mapping the transactions response, so unknown JSON properties are skipped
        /// rather than failing the mapping.
        /// </summary>
        private static readonly JsonSerializerSettings MiddlewareResponseSerializerSettings =
            new JsonSerializerSettings { MissingMemberHandling = MissingMemberHandling.Ignore };
        /// <summary>
        /// A failing transient GET gets at most three delayed retries, so four attempts in all
        /// before SendAsync throws.
        /// </summary>
        private const int MaximumTransientReadRetries = 3;
        /// <summary>
        /// Both the default and the configured ceiling are 300 seconds, so a configured value can
        /// shorten the deadline but never extend it.
        /// </summary>
        private const int DefaultRequestTimeoutSeconds = 300;
        private const int MaximumRequestTimeoutSeconds = 300;

        // Default and maximum transient-read delay if Retry-After is missing or invalid.
        private static readonly TimeSpan DefaultRetryAfter = TimeSpan.FromSeconds(10);
        /// <summary>
        /// A server-requested wait longer than 60 seconds stops the retry loop instead of being
        /// waited out.
        /// </summary>
        private static readonly TimeSpan MaximumRetryAfter = TimeSpan.FromSeconds(60);
        /// <summary>
        /// Application setting keys read by the parameterless constructor.
        /// </summary>
        private const string BaseUrlSetting = "YodleeMiddleware:BaseUrl";
        private const string RequestTimeoutSecondsSetting = "YodleeMiddleware:RequestTimeoutSeconds";

        /// <summary>
        /// Production entry point. It reads the base URL and timeout from application settings and
        /// throws ConfigurationErrorsException if either is missing or invalid, before any request
        /// is made.
        /// </summary>
        public YodleeRestMiddlewareClient()
            : this(CreateConfiguredHttpClient(),
                requestTimeout: GetConfiguredRequestTimeout(),
                diagnosticLog: YodleeMiddlewareDiagnosticLog.Write)
        {
        }

        /// <summary>
        /// Construction path that takes an existing HttpClient. The client must already carry a
        /// valid HTTPS base address; optional hooks default to real time, Task.Delay and a no-op
        /// log.
        /// </summary>
        internal YodleeRestMiddlewareClient(
            HttpClient client,
            Func<TimeSpan, CancellationToken, Task> delayAsync = null,
            Func<DateTimeOffset> utcNow = null,
            TimeSpan? requestTimeout = null,
            Action<YodleeMiddlewareDiagnostic> diagnosticLog = null)
        {
            // A null client is rejected before ValidateBaseAddress dereferences its BaseAddress.
            _client = client ?? throw new ArgumentNullException(nameof(client));
            // Validation runs before normalization, so a query, fragment or api/v1 path segment is
            // refused rather than silently trimmed.
            ValidateBaseAddress(_client.BaseAddress);
            // Ensures exactly one trailing slash. With a base path of /svc, a relative
            // "auth/token" would otherwise resolve to /auth/token and drop the /svc segment; with
            // /svc/ it resolves to /svc/auth/token.
            _client.BaseAddress = new Uri(_client.BaseAddress.AbsoluteUri.TrimEnd('/') + "/");
            _delayAsync = delayAsync ?? ((delay, cancellation) => Task.Delay(delay, cancellation));
            _utcNow = utcNow ?? (() => DateTimeOffset.UtcNow);
            // A no-op sink keeps Record free of null checks.
            _diagnosticLog = diagnosticLog ?? (_ => { });
            _requestTimeout = requestTimeout ?? TimeSpan.FromSeconds(DefaultRequestTimeoutSeconds);
            // A null argument gives the 300-second default to both deadlines.
            _writeTimeout = requestTimeout ?? TimeSpan.FromSeconds(DefaultRequestTimeoutSeconds);
        }

        // Deadline is centralized here so every operation is explicitly time-bounded.
        public async Task AuthenticateAsync(string licenseKey, CancellationToken cancellationToken = default)
        {
            // The linked source fires on either the caller's cancellation or the deadline, and it
            // is disposed once authentication completes.
            using (var deadline = CancellationTokenSource.CreateLinkedTokenSource(cancellationToken))
            {
                // Covers the whole authentication, including the wait on the gate, so a caller
                // stuck behind another token fetch also times out.
                deadline.CancelAfter(_requestTimeout);

                try
                {
                    // Inside the core method the token is this deadline token, so its own
                    // cancellation filter matches only cancellations not raised by that token. A
                    // deadline cancellation passes through to the catch below.
                    await AuthenticateCoreAsync(licenseKey, deadline.Token).ConfigureAwait(false);
                }
                catch (OperationCanceledException) when (!cancellationToken.IsCancellationRequested)
                {
                    // This is specifically the deadline, not a caller cancellation.
                    throw new YodleeMiddlewareException(
                        "The Yodlee middleware authentication request timed out. Please try again.",
                        isTransient: true);
                }
            }
        }

        private async Task AuthenticateCoreAsync(string licenseKey, CancellationToken cancellationToken)
        {
            // Rejects keys shorter than 8 or longer than 512 characters, or containing control
            // characters, before any network call.
            licenseKey = ValidateLicenseKey(licenseKey);
            var correlationId = Guid.NewGuid();
            var authenticationStopwatch = Stopwatch.StartNew();
            // Fast path with no lock: if a valid token already exists for this exact key (ordinal
            // comparison), no request is made.
            var current = CurrentSession;
            if (HasValidMiddlewareJwt(current)
                && string.Equals(current.LicenseKey, licenseKey, StringComparison.Ordinal))
            {
                return;
            }

            // Waiting honours the deadline token. If the wait is cancelled, the gate was never
            // taken, and the finally below is never reached, so there is no extra Release.
            await _authenticationGate.WaitAsync(cancellationToken).ConfigureAwait(false);
            try
            {
                // Checked again after the wait, because another caller may have cached a token for
                // the same key while this one was blocked.
                current = CurrentSession;
                if (HasValidMiddlewareJwt(current)
                    && string.Equals(current.LicenseKey, licenseKey, StringComparison.Ordinal))
                {
                    return;
                }

                // The old session is dropped before the fetch. Until CacheMiddlewareJwt succeeds,
                // GetMiddlewareJwt in other attempts throws, and if the fetch fails the session
                // stays empty, so later operations need a fresh AuthenticateAsync.
                ClearMiddlewareJwt();
                using (var request = new HttpRequestMessage(HttpMethod.Post, "auth/token"))
                {
                    request.Headers.Accept.Add(
                        new MediaTypeWithQualityHeaderValue("application/json"));
                    request.Content = new StringContent(
                        JsonConvert.SerializeObject(new MiddlewareAuthenticationRequest
                        {
                            LicenseKey = licenseKey
                        }),
                        Encoding.UTF8,
                        "application/json");

                    // ResponseHeadersRead leaves the body unbuffered so ReadBoundedBodyAsync can
                    // enforce the size limit. Its InvalidOperationException for oversized bodies
                    // is not caught by the handlers below.
                    using (var response = await _client
                        .SendAsync(
                            request,
                            HttpCompletionOption.ResponseHeadersRead,
                            cancellationToken)
                        .ConfigureAwait(false))
                    {
                        var responseBody = await ReadBoundedBodyAsync(
                                response,
                                cancellationToken)
                            .ConfigureAwait(false);
                        // Any non-success status, transient or not, ends authentication. The
                        // failure's IsTransient flag carries the 429/5xx classification to the
                        // caller.
                        if (!response.IsSuccessStatusCode)
                        {
                            var failure = CreateMiddlewareException(
                                response.StatusCode,
                                response.Content.Headers.ContentType?.MediaType,
                                responseBody);
                            // Only the route, status, timing, size and exception type are logged,
                            // never the license key or the response text.
                            Record(
                                "POST",
                                "auth/token",
                                (int)response.StatusCode,
                                null,
                                1,
                                "authentication rejected",
                                correlationId,
                                YodleeDiagnosticEventType.TerminalFailure,
                                YodleeDiagnosticRetryDecision.StopNonRecoverable,
                                authenticationStopwatch.ElapsedMilliseconds,
                                Encoding.UTF8.GetByteCount(responseBody),
                                failure.IsTransient,
                                true,
                                failure.GetType().Name);
                            throw failure;
                        }

                        // Parses and validates the token payload and publishes the new session. A
                        // malformed payload throws YodleeMiddlewareException and leaves the
                        // session empty.
                        CacheMiddlewareJwt(responseBody, licenseKey);
                        return;
                    }
                }
            }
            catch (OperationCanceledException) when (!cancellationToken.IsCancellationRequested)
            {
                // Reached only for a cancellation the deadline token did not cause. It is reported
                // as a transient timeout, like the outer deadline case.
                Record("POST", "auth/token", null, null, 1, "timed out", correlationId,
                    YodleeDiagnosticEventType.TerminalFailure,
                    YodleeDiagnosticRetryDecision.StopRetryLimit,
                    authenticationStopwatch.ElapsedMilliseconds,
                    isTransient: true,
                    hasRequestBody: true);
                throw new YodleeMiddlewareException("The Yodlee middleware request timed out.",
                    isTransient: true);
            }
            catch (HttpRequestException ex)
            {
                // A TLS handshake failure becomes a non-transient error; any other connection
                // failure stays transient.
                var unreachable = CreateUnreachableException(ex);
                Record("POST", "auth/token", null, null, 1, "unreachable", correlationId,
                    YodleeDiagnosticEventType.TerminalFailure,
                    YodleeDiagnosticRetryDecision.StopNonRecoverable,
                    authenticationStopwatch.ElapsedMilliseconds,
                    isTransient: unreachable.IsTransient,
                    hasRequestBody: true, exceptionType: ex.GetType().Name);
                throw unreachable;
            }
            finally
            {
                // Released on every path after the gate was taken, including both early returns
                // and every exception thrown inside the try.
                _authenticationGate.Release();
            }
        }

        public Task<YodleeIntegrationService.UserModel> CreateUserAsync(
            YodleeUserCreationRequest request,
            CancellationToken cancellationToken = default)
        {
            // Validation throws synchronously because this method is not async, so a bad request
            // fails at the call rather than inside the returned Task. Only the nested User object
            // is sent as the JSON body.
            var validatedRequest = Validate(request);
            return SendModelAsync<YodleeIntegrationService.UserModel>(
                HttpMethod.Post, "api/v1/users", validatedRequest.User, cancellationToken);
        }

        public async Task<YodleeIntegrationService.Provider> GetYodleeBankCountAsync(
            CancellationToken cancellationToken = default)
        {
            // Not routed through SendModelAsync, because the model is nested under a "provider"
            // property of the response object.
            var response = await SendAsync(HttpMethod.Get, "api/v1/providers/count", null, cancellationToken)
                .ConfigureAwait(false);
            try
            {
                var provider = JObject.Parse(response)["provider"]?.ToObject<YodleeIntegrationService.Provider>();
                // A missing provider object or a null TOTAL is treated as an invalid response,
                // with the same message as malformed JSON.
                if (provider?.TOTAL == null)
                {
                    throw new YodleeMiddlewareException(
                        "The Yodlee middleware returned an invalid provider-count response.");
                }

                return provider;
            }
            catch (JsonException)
            {
                throw new YodleeMiddlewareException(
                    "The Yodlee middleware returned an invalid provider-count response.");
            }
        }

        public Task<YodleeIntegrationService.PublicKeyModel> GetPublicKeyAsync(
            CancellationToken cancellationToken = default)
        {
            // A GET with no body, deserialized directly into the public-key model.
            return SendModelAsync<YodleeIntegrationService.PublicKeyModel>(
                HttpMethod.Get, "api/v1/public-key", null, cancellationToken);
        }

        public Task<YodleeIntegrationService.BankListModel> GetProvidersAsync(
            int skip,
            int top,
            CancellationToken cancellationToken = default)
        {
            // Skip and Top validate and format the numbers invariantly. For example, skip 0 and
            // top 50 give "api/v1/providers?skip=0&top=50"; top 0 or 501 throws
            // ArgumentOutOfRangeException before any request.
            return SendModelAsync<YodleeIntegrationService.BankListModel>(
                HttpMethod.Get,
                "api/v1/providers?skip=" + Skip(skip) + "&top=" + Top(top),
                null,
                cancellationToken);
        }

        public Task<YodleeIntegrationService.AccountListModel> GetAccountsAsync(
            string providerAccountId,
            CancellationToken cancellationToken = default)
        {
            // Identifier rejects separators and "..", then percent-escapes the value, so the query
            // string cannot be extended through the id.
            return SendModelAsync<YodleeIntegrationService.AccountListModel>(
                HttpMethod.Get,
                "api/v1/accounts?providerAccountId=" + Identifier(providerAccountId, nameof(providerAccountId)),
                null,
                cancellationToken);
        }

        public Task<YodleeIntegrationService.BankListModel> GetProviderLoginAsync(
            string bankId,
            CancellationToken cancellationToken = default)
        {
            return SendModelAsync<YodleeIntegrationService.BankListModel>(
                HttpMethod.Get,
                "api/v1/providers/" + Identifier(bankId, nameof(bankId)) + "/login",
                null,
                cancellationToken);
        }

        public Task<YodleeIntegrationService.LinkedAccountDetailsModel> SubmitMfaAsync(
            YodleeIntegrationService.MFALoginForm loginForm,
            string providerAccountIds,
            CancellationToken cancellationToken = default)
        {
            // Validated ids are escaped as one query value; "123,456" is sent as "123%2C456". A
            // null login form throws ArgumentNullException synchronously.
            return SendModelAsync<YodleeIntegrationService.LinkedAccountDetailsModel>(
                HttpMethod.Put,
                "api/v1/provider-accounts/mfa?providerAccountIds=" + ProviderAccountIds(providerAccountIds),
                Require(loginForm, nameof(loginForm)),
                cancellationToken);
        }

        public Task<YodleeIntegrationService.LinkedAccountDetailsModel> LinkCredentialsAsync(
            YodleeProviderCredentialsLinkRequest request,
            CancellationToken cancellationToken = default)
        {
            // The validated request object itself is serialized as the JSON body. POST means any
            // failure other than a first 401 is thrown without retry.
            return SendModelAsync<YodleeIntegrationService.LinkedAccountDetailsModel>(
                HttpMethod.Post,
                "api/v1/provider-accounts/link/credentials",
                Validate(request),
                cancellationToken);
        }

        public Task<YodleeIntegrationService.LinkedAccountDetailsModel> LinkLoginFormAsync(
            YodleeLoginFormLinkRequest request,
            CancellationToken cancellationToken = default)
        {
            // Requires a positive ProviderId and a login form; other fields pass through unchecked
            // here.
            return SendModelAsync<YodleeIntegrationService.LinkedAccountDetailsModel>(
                HttpMethod.Post,
                "api/v1/provider-accounts/link/login-form",
                Validate(request),
                cancellationToken);
        }

        public Task<YodleeIntegrationService.AccountStatusModel> ReconfigureCredentialsAsync(
            YodleeProviderCredentialsReconfigureRequest request,
            CancellationToken cancellationToken = default)
        {
            // Validate rewrites request.ProviderAccountIds on the caller's object before sending.
            return SendModelAsync<YodleeIntegrationService.AccountStatusModel>(
                HttpMethod.Put,
                "api/v1/provider-accounts/reconfigure/credentials",
                Validate(request),
                cancellationToken);
        }

        public Task<YodleeIntegrationService.AccountStatusModel> ReconfigureLoginFormAsync(
            YodleeLoginFormReconfigureRequest request,
            CancellationToken cancellationToken = default)
        {
            // Like the credentials variant, but with no username or password checks.
            return SendModelAsync<YodleeIntegrationService.AccountStatusModel>(
                HttpMethod.Put,
                "api/v1/provider-accounts/reconfigure/login-form",
                Validate(request),
                cancellationToken);
        }

        public Task<YodleeIntegrationService.LinkedAccountDetailsModel> RefreshProviderAccountAsync(
            string providerAccountId,
            CancellationToken cancellationToken = default)
        {
            // An empty object serializes to "{}", so the PUT carries a JSON body. On a 401 this
            // route is never replayed after re-authentication (see SendAsync).
            return SendModelAsync<YodleeIntegrationService.LinkedAccountDetailsModel>(
                HttpMethod.Put,
                "api/v1/provider-accounts/refresh?providerAccountIds=" +
                ProviderAccountIds(providerAccountId),
                new object(),
                cancellationToken);
        }

        public Task<YodleeIntegrationService.AccountStatusModel> GetProviderAccountStatusAsync(
            string providerAccountId,
            string requestId,
            CancellationToken cancellationToken = default)
        {
            // The request id is optional; a blank value adds no query string at all.
            return SendModelAsync<YodleeIntegrationService.AccountStatusModel>(
                HttpMethod.Get,
                "api/v1/provider-accounts/status/" + Identifier(providerAccountId, nameof(providerAccountId)) +
                RequestIdQuery(requestId),
                null,
                cancellationToken);
        }

        public Task<YodleeIntegrationService.TransactionsCountModel> GetTransactionsCountAsync(
            DateTime fromDate,
            DateTime toDate,
            string accountId,
            CancellationToken cancellationToken = default)
        {
            // The date range is checked before the path is built, so a future or reversed range
            // fails without a request.
            ValidateDateRange(fromDate, toDate);
            return SendModelAsync<YodleeIntegrationService.TransactionsCountModel>(
                HttpMethod.Get,
                "api/v1/transactions/count?fromDate=" + FormatDate(fromDate) +
                "&toDate=" + FormatDate(toDate) + "&accountId=" + Identifier(accountId, nameof(accountId)),
                null,
                cancellationToken);
        }

        /// <summary>
        /// Async, unlike its neighbours, so validation exceptions here surface through the returned
        /// Task rather than at the call.
        /// </summary>
        public async Task<YodleeIntegrationService.TransactionsModel> GetTransactionsAsync(
            DateTime fromDate,
            DateTime toDate,
            string bankAccountId,
            int skip,
            int top,
            CancellationToken cancellationToken = default)
        {
            ValidateDateRange(fromDate, toDate);
            // Uses the transactions-specific reader, which maps an empty JSON object to an empty
            // transaction array.
            return await SendTransactionsModelAsync(
                "api/v1/transactions?fromDate=" + FormatDate(fromDate) +
                "&toDate=" + FormatDate(toDate) +
                "&bankAccountId=" + Identifier(bankAccountId, nameof(bankAccountId)) +
                "&skip=" + Skip(skip) + "&top=" + Top(top),
                cancellationToken)
                .ConfigureAwait(false);
        }

        public Task<YodleeIntegrationService.LinkedAccountDetailsModel> GetProviderAccountAsync(
            string providerAccountId,
            CancellationToken cancellationToken = default)
        {
            // The path carries only the escaped id; RouteForDiagnostics logs it as a placeholder.
            return SendModelAsync<YodleeIntegrationService.LinkedAccountDetailsModel>(
                HttpMethod.Get,
                "api/v1/provider-accounts/" + Identifier(providerAccountId, nameof(providerAccountId)),
                null,
                cancellationToken);
        }

        #region IYodleeClient compatibility adapter

        /// <summary>
        /// Uses no cancellation token, so only the internal deadlines bound the call.
        /// </summary>
        public Task<YodleeIntegrationService.PublicKeyModel> GetPublicKeyTokenAsync()
        {
            return GetPublicKeyAsync();
        }

        public Task<YodleeIntegrationService.BankListModel> GetYodleeBankListAsync(
            string Skip,
            string Top,
            string BankName)
        {
            // The string paging values go through ParseSkip and ParseTop, which apply the same
            // bounds as the integer overload.
            return GetProvidersAsync(ParseSkip(Skip, nameof(Skip)), ParseTop(Top, nameof(Top)));
        }

        public Task<YodleeIntegrationService.AccountListModel> GetBankAccountListAsync(
            string providerAccountId)
        {
            // Forwards unchanged; the id is validated by GetAccountsAsync.
            return GetAccountsAsync(providerAccountId);
        }

        public Task<YodleeIntegrationService.BankListModel> SelectBankForLinkAccountAsync(string bankId)
        {
            // Forwards to the provider-login lookup, which validates and escapes the id.
            return GetProviderLoginAsync(bankId);
        }

        public Task<YodleeIntegrationService.LinkedAccountDetailsModel>
            VerifyAccountWithMFAUserInputsAsync(
                YodleeIntegrationService.MFALoginForm loginForm,
                string providerAccountIds)
        {
            // Forwards unchanged; the ids and login form are validated by SubmitMfaAsync.
            return SubmitMfaAsync(loginForm, providerAccountIds);
        }

        public Task<YodleeIntegrationService.LinkedAccountDetailsModel>
            LinkBankAccountwithLoginFormAsync(
                YodleeIntegrationService.BankListModel selectedBank,
                YodleeIntegrationService.LoginForm loginForm)
        {
            // The provider id comes from the first entry of the selected bank list. When the
            // selected bank or its list is null, ProviderId becomes 0, which Validate then rejects
            // with ArgumentException.
            var request = new YodleeLoginFormLinkRequest
            {
                ProviderId = selectedBank?.provider?[0]?.id ?? 0,
                LoginForm = loginForm
            };

            return LinkLoginFormAsync(request);
        }

        public Task<YodleeIntegrationService.AccountStatusModel> CheckAccountStatusAsync(
            YodleeIntegrationService.LinkedAccountDetailsModel account)
        {
            // Uses the first provider account's id (formatted invariantly) and request id. A null
            // account leaves the id null, which Identifier rejects.
            return GetProviderAccountStatusAsync(
                account?.providerAccount?[0]?.id.ToString(CultureInfo.InvariantCulture),
                account?.providerAccount?[0]?.requestId);
        }

        public Task<YodleeIntegrationService.TransactionsCountModel> GetTransactionsCountAsync(
            string fromDate,
            string toDate,
            string accountId)
        {
            // Both dates must be exact yyyy-MM-dd strings; "2024-1-5" fails ParseDate with
            // ArgumentException.
            return GetTransactionsCountAsync(
                ParseDate(fromDate, nameof(fromDate)), ParseDate(toDate, nameof(toDate)), accountId);
        }

        public Task<YodleeIntegrationService.TransactionsModel> GetTransactionsAsync(
            string fromDate,
            string toDate,
            string bankAccountId,
            string Skip,
            string Top)
        {
            // Parsing happens before the async call, so bad strings throw at the call rather than
            // through the returned Task.
            return GetTransactionsAsync(
                ParseDate(fromDate, nameof(fromDate)), ParseDate(toDate, nameof(toDate)), bankAccountId,
                ParseSkip(Skip, nameof(Skip)), ParseTop(Top, nameof(Top)));
        }

        public Task<YodleeIntegrationService.LinkedAccountDetailsModel> GetProviderAccountsAsync(
            string providerAccountId)
        {
            // Forwards unchanged to the single provider-account lookup.
            return GetProviderAccountAsync(providerAccountId);
        }

        public Task<YodleeIntegrationService.AccountStatusModel>
            ReConfigureBankAccountwithLoginFormAsync(
                YodleeIntegrationService.LinkedAccountDetailsModel ignoredAccount,
                string providerAccountIds,
                YodleeIntegrationService.LoginForm loginForm)
        {
            // The request is built from the id list and login form; Validate then normalizes the
            // ids and requires the form.
            return ReconfigureLoginFormAsync(
                new YodleeLoginFormReconfigureRequest
                {
                    ProviderAccountIds = providerAccountIds,
                    LoginForm = loginForm
                });
        }

        #endregion

        /// <summary>
        /// Shared path for typed responses: send with retries, then deserialize with default
        /// Json.NET settings. Every deserialization problem is logged and rethrown as
        /// YodleeMiddlewareException naming only the placeholder route.
        /// </summary>
        private async Task<T> SendModelAsync<T>(
            HttpMethod method,
            string path,
            object body,
            CancellationToken cancellationToken)
        {
            var response = await SendAsync(method, path, body, cancellationToken)
                .ConfigureAwait(false);
            // Computed after the send, only for logs and messages, so ids in the path never appear
            // in them.
            var route = RouteForDiagnostics(path);
            try
            {
                var model = JsonConvert.DeserializeObject<T>(response);
                // Json.NET returns null for a body that is empty or the literal null, which counts
                // as an invalid response.
                if (model == null)
                {
                    Record(method.Method, route, null, null, 1, "invalid response",
                        eventType: YodleeDiagnosticEventType.InvalidResponse,
                        retryDecision: YodleeDiagnosticRetryDecision.None,
                        responseBytes: Encoding.UTF8.GetByteCount(response));
                    throw InvalidModelResponse(route);
                }

                return model;
            }
            catch (JsonException exception)
            {
                // Only a path made of letters, digits, underscores, dots and brackets is kept;
                // anything else becomes "unavailable".
                var jsonPath = SanitizeJsonPath(GetJsonExceptionPath(exception));
                Record(method.Method, route, null, null, 1, "invalid response",
                    eventType: YodleeDiagnosticEventType.InvalidResponse,
                    retryDecision: YodleeDiagnosticRetryDecision.None,
                    responseBytes: Encoding.UTF8.GetByteCount(response),
                    exceptionType: exception.GetType().Name, jsonPath: jsonPath);
                throw InvalidModelResponse(route, jsonPath);
            }
        }

        /// <summary>
        /// Transactions need their own reader because an empty object is a valid "no data" answer
        /// rather than a failure.
        /// </summary>
        private async Task<YodleeIntegrationService.TransactionsModel> SendTransactionsModelAsync(
            string path,
            CancellationToken cancellationToken)
        {
            var response = await SendAsync(HttpMethod.Get, path, null, cancellationToken)
                .ConfigureAwait(false);
            var route = RouteForDiagnostics(path);
            try
            {
                // Parses as an object first. An array or scalar response throws
                // JsonReaderException and is handled below.
                var root = JObject.Parse(response);
                if (!root.Properties().Any())
                {
                    // An empty service response means there are no transactions to process.
                    return new YodleeIntegrationService.TransactionsModel
                    {
                        transaction = new YodleeIntegrationService.Transaction[0]
                    };
                }

                // Maps with settings that ignore properties the model does not define.
                var model = root.ToObject<YodleeIntegrationService.TransactionsModel>(
                    JsonSerializer.Create(MiddlewareResponseSerializerSettings));
                // A non-empty object without a transaction array is rejected, with "transaction"
                // as the reported JSON path.
                if (model?.transaction == null)
                {
                    Record("GET", route, null, null, 1, "invalid response",
                        eventType: YodleeDiagnosticEventType.InvalidResponse,
                        retryDecision: YodleeDiagnosticRetryDecision.None,
                        responseBytes: Encoding.UTF8.GetByteCount(response),
                        jsonPath: "transaction");
                    throw InvalidModelResponse(route, "transaction");
                }

                return model;
            }
            catch (JsonException exception)
            {
                var jsonPath = SanitizeJsonPath(GetJsonExceptionPath(exception));
                Record("GET", route, null, null, 1, "invalid response",
                    eventType: YodleeDiagnosticEventType.InvalidResponse,
                    retryDecision: YodleeDiagnosticRetryDecision.None,
                    responseBytes: Encoding.UTF8.GetByteCount(response),
                    exceptionType: exception.GetType().Name, jsonPath: jsonPath);
                throw InvalidModelResponse(route, jsonPath);
            }
        }

        /// <summary>
        /// The message holds only the placeholder route, so identifiers from the query or path are
        /// never shown.
        /// </summary>
        private static YodleeMiddlewareException InvalidModelResponse(
            string route,
            string jsonPath = null)
        {
            return new YodleeMiddlewareException(
                "The Yodlee middleware returned an invalid response for " + route + ".",
                jsonPath: jsonPath);
        }

        /// <summary>
        /// Whitelist filter for JSON paths before they reach logs or exception data. For example,
        /// "transaction[3].amount" is kept, while "['a b']" (quote and space) or any path over 256
        /// characters becomes "unavailable".
        /// </summary>
        internal static string SanitizeJsonPath(string jsonPath)
        {
            if (string.IsNullOrWhiteSpace(jsonPath)
                || jsonPath.Length > MaximumDiagnosticJsonPathLength)
            {
                return "unavailable";
            }

            foreach (var character in jsonPath)
            {
                if (!((character >= 'A' && character <= 'Z')
                    || (character >= 'a' && character <= 'z')
                    || (character >= '0' && character <= '9')
                    || character == '_'
                    || character == '.'
                    || character == '['
                    || character == ']'))
                {
                    return "unavailable";
                }
            }

            return jsonPath;
        }

        /// <summary>
        /// Only these two Json.NET exception types expose a Path; other types yield null, which
        /// SanitizeJsonPath turns into "unavailable".
        /// </summary>
        private static string GetJsonExceptionPath(JsonException exception)
        {
            if (exception is JsonSerializationException serializationException)
            {
                return serializationException.Path;
            }

            return (exception as JsonReaderException)?.Path;
        }

        /// <summary>
        /// Retry loop behind every operation. It returns the raw body of the first successful
        /// attempt or throws. Only HTTP status failures come back from SendAttemptAsync as results;
        /// timeouts, network errors, expired sessions and oversized bodies are thrown from there
        /// and never retried.
        /// </summary>
        private async Task<string> SendAsync(
            HttpMethod method,
            string path,
            object body,
            CancellationToken cancellationToken)
        {
            // The session is read once, so the loop re-authenticates with the key that was current
            // when the operation started.
            var session = CurrentSession;
            if (string.IsNullOrEmpty(session.LicenseKey))
            {
                throw new YodleeMiddlewareException(
                    "A Yodlee middleware session is required. Please start the Yodlee action again.");
            }

            var licenseKey = session.LicenseKey;
            var route = RouteForDiagnostics(path);
            var isRead = method == HttpMethod.Get;
            // Allows exactly one re-authentication per operation after a 401.
            var refreshedAuthentication = false;
            // Counts only waits between transient GET failures; 401 retries do not use up this
            // budget.
            var transientRetries = 0;
            // Counts every HTTP attempt, of any kind, for diagnostics.
            var attempt = 0;
            // One id shared by all attempts of this operation, so log entries can be grouped.
            var correlationId = Guid.NewGuid();

            while (true)
            {
                attempt++;
                // Makes no network call while the token is valid. After a 401 the token was
                // cleared, so this fetches a new one with its own deadline.
                await AuthenticateAsync(licenseKey, cancellationToken).ConfigureAwait(false);
                var result = await SendAttemptAsync(
                    method,
                    path,
                    body,
                    route,
                    attempt,
                    correlationId,
                    cancellationToken).ConfigureAwait(false);
                // A non-null body means success; otherwise SendAttemptAsync filled Failure.
                if (result.Body != null)
                {
                    // Logs a recovery only when an earlier attempt failed. For a GET that got 401
                    // and then 200, this records attempt 2 as recovered.
                    if (attempt > 1)
                    {
                        Record(method.Method, route, 200, null, attempt, "recovered", correlationId,
                            YodleeDiagnosticEventType.Recovered,
                            YodleeDiagnosticRetryDecision.None,
                            result.DurationMilliseconds,
                            result.ResponseBytes,
                            hasRequestBody: body != null);
                    }

                    return result.Body;
                }

                var failure = result.Failure;
                if (failure.StatusCode == HttpStatusCode.Unauthorized)
                {
                    // Clears only if the session still holds the token this attempt used, so a
                    // newer token cached by a concurrent caller is kept.
                    ClearMiddlewareJwt(result.MiddlewareJwt);

                    // A provider-account refresh is never replayed just to rebuild the JWT;
                    // any other request is retried at most once after re-authentication.
                    if (!isRead && IsProviderAccountRefreshRoute(route))
                    {
                        Record(method.Method, route, (int)failure.StatusCode, null, attempt, null,
                            correlationId,
                            YodleeDiagnosticEventType.TerminalFailure,
                            YodleeDiagnosticRetryDecision.StopUnsafeWriteRetry,
                            result.DurationMilliseconds,
                            result.ResponseBytes,
                            failure.IsTransient,
                            body != null,
                            failure.GetType().Name);
                        throw failure;
                    }

                    // First 401 on any other route: record it and loop, so the next pass fetches a
                    // fresh token and repeats the same request.
                    if (!refreshedAuthentication)
                    {
                        Record(method.Method, route, (int)failure.StatusCode, null, attempt, null,
                            correlationId,
                            YodleeDiagnosticEventType.FailedAttempt,
                            YodleeDiagnosticRetryDecision.RetryAuthentication,
                            result.DurationMilliseconds,
                            result.ResponseBytes,
                            failure.IsTransient,
                            body != null,
                            failure.GetType().Name);
                        refreshedAuthentication = true;
                        continue;
                    }

                    // A second 401 after re-authentication is final.
                    Record(method.Method, route, (int)failure.StatusCode, null, attempt, null,
                        correlationId,
                        YodleeDiagnosticEventType.TerminalFailure,
                        YodleeDiagnosticRetryDecision.StopRetryLimit,
                        result.DurationMilliseconds,
                        result.ResponseBytes,
                        failure.IsTransient,
                        body != null,
                        failure.GetType().Name);
                    throw failure;
                }

                // From here on the failure is not a 401. A non-GET request is never resent, so a
                // POST that gets 503 throws at once with StopUnsafeWriteRetry.
                if (!isRead)
                {
                    // Any timeout/server/rate-limit failure for an upstream mutation is unknown;
                    // callers must inspect its resulting status instead of starting another write.
                    Record(method.Method, route, failure.StatusCode == null ? (int?)null :
                        (int)failure.StatusCode, null, attempt, null, correlationId,
                        YodleeDiagnosticEventType.TerminalFailure,
                        YodleeDiagnosticRetryDecision.StopUnsafeWriteRetry,
                        result.DurationMilliseconds,
                        result.ResponseBytes,
                        failure.IsTransient,
                        body != null,
                        failure.GetType().Name);
                    throw failure;
                }

                // Transient means status 429 or 500 and above. A GET answered 503 four times waits
                // after attempts 1 to 3 (retries 0 to 2) and throws on attempt 4, when the count
                // has reached three. A 400, 403 or 404 throws at once.
                if (!failure.IsTransient || transientRetries >= MaximumTransientReadRetries)
                {
                    Record(method.Method, route,
                        failure.StatusCode == null ? (int?)null : (int)failure.StatusCode,
                        null, attempt, null, correlationId,
                        YodleeDiagnosticEventType.TerminalFailure,
                        failure.IsTransient
                            ? YodleeDiagnosticRetryDecision.StopRetryLimit
                            : YodleeDiagnosticRetryDecision.StopNonRecoverable,
                        result.DurationMilliseconds,
                        result.ResponseBytes,
                        failure.IsTransient,
                        body != null,
                        failure.GetType().Name);
                    throw failure;
                }

                // Uses the server's Retry-After when given, otherwise 10 seconds.
                var delay = result.RetryAfter ?? DefaultRetryAfter;
                // A requested wait over 60 seconds ends the operation rather than blocking this
                // call for that long.
                if (delay > MaximumRetryAfter)
                {
                    // A misconfigured or malicious Retry-After header must not hold the request
                    // thread indefinitely, even if it was asking for a longer wait.
                    Record(method.Method, route,
                        failure.StatusCode == null ? (int?)null : (int)failure.StatusCode,
                        null, attempt, null, correlationId,
                        YodleeDiagnosticEventType.TerminalFailure,
                        YodleeDiagnosticRetryDecision.StopRetryLimit,
                        result.DurationMilliseconds,
                        result.ResponseBytes,
                        failure.IsTransient,
                        body != null,
                        failure.GetType().Name);
                    throw failure;
                }
                // A Retry-After date already in the past yields a negative span, which becomes no
                // delay.
                if (delay < TimeSpan.Zero)
                {
                    delay = TimeSpan.Zero;
                }

                Record(method.Method, route,
                    failure.StatusCode == null ? (int?)null : (int)failure.StatusCode,
                    null, attempt, null, correlationId,
                    YodleeDiagnosticEventType.FailedAttempt,
                    YodleeDiagnosticRetryDecision.RetryTransientRead,
                    result.DurationMilliseconds,
                    result.ResponseBytes,
                    failure.IsTransient,
                    body != null,
                    failure.GetType().Name);
                transientRetries++;
                // Honours the caller's token, so cancellation during the wait ends the operation
                // with OperationCanceledException.
                await _delayAsync(delay, cancellationToken).ConfigureAwait(false);
            }
        }

        /// <summary>
        /// Matches the query-free diagnostic route case-insensitively, so
        /// "api/v1/provider-accounts/refresh?providerAccountIds=1" is identified from its route
        /// "api/v1/provider-accounts/refresh".
        /// </summary>
        private static bool IsProviderAccountRefreshRoute(string route)
        {
            return !string.IsNullOrWhiteSpace(route) &&
                route.StartsWith("api/v1/provider-accounts/refresh", StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>
        /// Makes one HTTP exchange under its own deadline and reports any HTTP status as a result.
        /// Timeouts and connection failures are logged as terminal here and thrown, which ends
        /// SendAsync without retry.
        /// </summary>
        private async Task<AttemptResult> SendAttemptAsync(
            HttpMethod method,
            string path,
            object body,
            string route,
            int attempt,
            Guid correlationId,
            CancellationToken cancellationToken)
        {
            var isRead = method == HttpMethod.Get;
            var requestStopwatch = Stopwatch.StartNew();
            // A new deadline for each attempt, linked to the caller's token; time spent in
            // AuthenticateAsync is bounded separately.
            using (var deadline = CancellationTokenSource.CreateLinkedTokenSource(cancellationToken))
            {
                // GET requests use the read deadline; PUT and POST use the write deadline.
                deadline.CancelAfter(isRead ? _requestTimeout : _writeTimeout);
                try
                {
                    // Throws YodleeMiddlewareException if the token expired or was cleared since
                    // AuthenticateAsync returned; nothing here catches it.
                    var middlewareJwt = GetMiddlewareJwt();
                    using (var request = CreateRequest(method, path, body, middlewareJwt))
                    using (
                        var response = await _client.SendAsync(
                                request,
                                HttpCompletionOption.ResponseHeadersRead,
                                deadline.Token)
                            .ConfigureAwait(false))
                    {
                        // A 200/401/429/5xx body may be JSON or a framework problem document; read
                        // it through the bounded stream so that only sanitized structured fields
                        // are retained.
                        var responseBody = await ReadBoundedBodyAsync(response, deadline.Token)
                            .ConfigureAwait(false);
                        // Size is measured on the decoded text by re-encoding it as UTF-8, for
                        // diagnostics only.
                        var responseBytes = Encoding.UTF8.GetByteCount(responseBody);
                        if (response.IsSuccessStatusCode)
                        {
                            // The token used is returned so a 401 handler can clear exactly that
                            // token and no newer one.
                            return new AttemptResult
                            {
                                Body = responseBody,
                                MiddlewareJwt = middlewareJwt,
                                DurationMilliseconds = requestStopwatch.ElapsedMilliseconds,
                                ResponseBytes = responseBytes
                            };
                        }

                        var failure = CreateMiddlewareException(
                            response.StatusCode, response.Content.Headers.ContentType?.MediaType, responseBody);
                        // Retry-After is read here because SendAsync no longer has the response.
                        // "Retry-After: 5" gives 5 seconds; an HTTP date 20 seconds ahead of
                        // _utcNow gives 20 seconds; a missing header gives null.
                        return new AttemptResult
                        {
                            Failure = failure,
                            MiddlewareJwt = middlewareJwt,
                            RetryAfter = response.Headers.RetryAfter?.Delta
                                ?? (response.Headers.RetryAfter?.Date == null
                                    ? (TimeSpan?)null
                                    : response.Headers.RetryAfter.Date.Value - _utcNow()),
                            DurationMilliseconds = requestStopwatch.ElapsedMilliseconds,
                            ResponseBytes = responseBytes
                        };
                    }
                }
                catch (OperationCanceledException) when (!cancellationToken.IsCancellationRequested)
                {
                    // Reached only when the deadline fired and the caller did not cancel. A
                    // caller's own cancellation passes through unchanged.
                    Record(method.Method, route, null, null, attempt, "timed out", correlationId,
                        YodleeDiagnosticEventType.TerminalFailure,
                        YodleeDiagnosticRetryDecision.StopRetryLimit,
                        requestStopwatch.ElapsedMilliseconds,
                        isTransient: true,
                        hasRequestBody: body != null);
                    // A timed-out write may or may not have taken effect upstream, so its message
                    // tells the user to check account status instead of resending.
                    throw new YodleeMiddlewareException(
                        isRead ? "The Yodlee middleware request timed out. Please try again later."
                            : "The bank request timed out. Its result is unknown; check the bank account status before trying again.",
                        isTransient: true);
                }
                catch (HttpRequestException ex)
                {
                    // Connection-level failures are thrown straight away, with no retry even for
                    // GET.
                    var unreachable = CreateUnreachableException(ex);
                    Record(method.Method, route, null, null, attempt, "unreachable", correlationId,
                        YodleeDiagnosticEventType.TerminalFailure,
                        YodleeDiagnosticRetryDecision.StopNonRecoverable,
                        requestStopwatch.ElapsedMilliseconds,
                        isTransient: unreachable.IsTransient,
                        hasRequestBody: body != null,
                        exceptionType: ex.GetType().Name);
                    throw unreachable;
                }
            }
        }

        /// <summary>
        /// Classifies a connection failure by its inner exception: a TLS AuthenticationException
        /// means a certificate or URL problem that retrying will not fix.
        /// </summary>
        private static YodleeMiddlewareException CreateUnreachableException(HttpRequestException ex)
        {
            var tlsFailure = ex.InnerException is System.Security.Authentication.AuthenticationException;
            return new YodleeMiddlewareException(
                tlsFailure
                    ? "The Yodlee middleware TLS connection could not be established. Verify the middleware URL and server certificate."
                    : "The Yodlee middleware could not be reached. Please try again.",
                isTransient: !tlsFailure);
        }

        /// <summary>
        /// Builds one structured entry and hands it to the sink together with the method, route and
        /// outcome. Any sink exception except OutOfMemoryException is swallowed and traced, so
        /// logging can never change the outcome of a request.
        /// </summary>
        private void Record(string method, string route, int? statusCode, string traceId,
            int attempt, string outcome, Guid? correlationId = null,
            YodleeDiagnosticEventType eventType = YodleeDiagnosticEventType.FailedAttempt,
            YodleeDiagnosticRetryDecision retryDecision = YodleeDiagnosticRetryDecision.None,
            long? durationMilliseconds = null,
            int? responseBytes = null,
            bool? isTransient = null,
            bool? hasRequestBody = null,
            string exceptionType = null,
            string jsonPath = null)
        {
            try
            {
                // Operation, function name, phase and data shapes are all derived from the
                // placeholder route and the fixed outcome text, never from request or response
                // content.
                var operation = OperationForDiagnostics(route);
                var diagnosticEntry = new YodleeDiagnosticEntry
                {
                    TimestampUtc = _utcNow(),
                    CorrelationId = correlationId ?? Guid.NewGuid(),
                    EventType = eventType,
                    Component = YodleeDiagnosticComponent.MiddlewareClient,
                    Operation = operation,
                    Function = FunctionForDiagnostics(operation),
                    Phase = OutcomeForDiagnostics(outcome),
                    HttpMethod = HttpMethodForDiagnostics(method),
                    HttpStatusCode = statusCode,
                    Attempt = attempt,
                    DurationMilliseconds = durationMilliseconds,
                    IsTransient = isTransient,
                    RetryDecision = retryDecision,
                    ExceptionType = exceptionType,
                    JsonPath = jsonPath,
                    InputShape = InputShapeForDiagnostics(operation),
                    OutputShape = OutputShapeForDiagnostics(operation),
                    ResponseBytes = responseBytes,
                    HasRequestBody = hasRequestBody
                };

                _diagnosticLog(new YodleeMiddlewareDiagnostic(
                    diagnosticEntry, method, route, outcome));
            }
            catch (Exception ex) when (!(ex is OutOfMemoryException))
            {
                // Only the sink's exception message is traced; the entry itself is not written
                // anywhere else.
                Trace.TraceWarning("Yodlee diagnostic sink failed: " + ex.Message);
            }
        }

        /// <summary>
        /// Exact match on the routes RouteForDiagnostics produces, including its placeholder forms;
        /// any other route maps to Unknown.
        /// </summary>
        private static YodleeDiagnosticOperation OperationForDiagnostics(string route)
        {
            switch (route)
            {
                case "auth/token":
                    return YodleeDiagnosticOperation.Authentication;
                case "api/v1/users":
                    return YodleeDiagnosticOperation.UserCreation;
                case "api/v1/providers/count":
                    return YodleeDiagnosticOperation.ProviderCatalogCount;
                case "api/v1/providers":
                    return YodleeDiagnosticOperation.ProviderCatalogPage;
                case "api/v1/public-key":
                    return YodleeDiagnosticOperation.PublicKey;
                case "api/v1/accounts":
                    return YodleeDiagnosticOperation.AccountList;
                case "api/v1/provider-accounts/link/credentials":
                    return YodleeDiagnosticOperation.LinkCredentials;
                case "api/v1/provider-accounts/link/login-form":
                    return YodleeDiagnosticOperation.LinkLoginForm;
                case "api/v1/provider-accounts/mfa":
                    return YodleeDiagnosticOperation.SubmitMfa;
                case "api/v1/provider-accounts/reconfigure/credentials":
                    return YodleeDiagnosticOperation.ReconfigureCredentials;
                case "api/v1/provider-accounts/reconfigure/login-form":
                    return YodleeDiagnosticOperation.ReconfigureLoginForm;
                case "api/v1/provider-accounts/refresh":
                    return YodleeDiagnosticOperation.ProviderAccountRefresh;
                case "api/v1/provider-accounts/status/{providerAccountId}":
                    return YodleeDiagnosticOperation.ProviderAccountStatus;
                case "api/v1/provider-accounts/{providerAccountId}":
                    return YodleeDiagnosticOperation.ProviderAccount;
                case "api/v1/transactions/count":
                    return YodleeDiagnosticOperation.TransactionCount;
                case "api/v1/transactions":
                    return YodleeDiagnosticOperation.Transactions;
                case "api/v1/providers/{providerId}/login":
                    return YodleeDiagnosticOperation.ProviderLogin;
                default:
                    return YodleeDiagnosticOperation.Unknown;
            }
        }

        /// <summary>
        /// Maps each operation to the public method that starts it; Unknown falls back to
        /// SendAsync.
        /// </summary>
        private static string FunctionForDiagnostics(YodleeDiagnosticOperation operation)
        {
            switch (operation)
            {
                case YodleeDiagnosticOperation.Authentication:
                    return nameof(AuthenticateCoreAsync);
                case YodleeDiagnosticOperation.UserCreation:
                    return nameof(CreateUserAsync);
                case YodleeDiagnosticOperation.ProviderCatalogCount:
                    return nameof(GetYodleeBankCountAsync);
                case YodleeDiagnosticOperation.ProviderCatalogPage:
                    return nameof(GetProvidersAsync);
                case YodleeDiagnosticOperation.ProviderLogin:
                    return nameof(GetProviderLoginAsync);
                case YodleeDiagnosticOperation.PublicKey:
                    return nameof(GetPublicKeyAsync);
                case YodleeDiagnosticOperation.AccountList:
                    return nameof(GetAccountsAsync);
                case YodleeDiagnosticOperation.LinkCredentials:
                    return nameof(LinkCredentialsAsync);
                case YodleeDiagnosticOperation.LinkLoginForm:
                    return nameof(LinkLoginFormAsync);
                case YodleeDiagnosticOperation.SubmitMfa:
                    return nameof(SubmitMfaAsync);
                case YodleeDiagnosticOperation.ReconfigureCredentials:
                    return nameof(ReconfigureCredentialsAsync);
                case YodleeDiagnosticOperation.ReconfigureLoginForm:
                    return nameof(ReconfigureLoginFormAsync);
                case YodleeDiagnosticOperation.ProviderAccountRefresh:
                    return nameof(RefreshProviderAccountAsync);
                case YodleeDiagnosticOperation.ProviderAccountStatus:
                    return nameof(GetProviderAccountStatusAsync);
                case YodleeDiagnosticOperation.ProviderAccount:
                    return nameof(GetProviderAccountAsync);
                case YodleeDiagnosticOperation.TransactionCount:
                    return nameof(GetTransactionsCountAsync);
                case YodleeDiagnosticOperation.Transactions:
                    return nameof(GetTransactionsAsync);
                default:
                    return nameof(SendAsync);
            }
        }

        /// <summary>
        /// Ordinal match on the uppercase method text that HttpMethod.Get, Post and Put carry; any
        /// other method maps to None.
        /// </summary>
        private static YodleeDiagnosticHttpMethod HttpMethodForDiagnostics(string method)
        {
            if (string.Equals(method, "GET", StringComparison.Ordinal))
            {
                return YodleeDiagnosticHttpMethod.Get;
            }
            if (string.Equals(method, "POST", StringComparison.Ordinal))
            {
                return YodleeDiagnosticHttpMethod.Post;
            }
            if (string.Equals(method, "PUT", StringComparison.Ordinal))
            {
                return YodleeDiagnosticHttpMethod.Put;
            }

            return YodleeDiagnosticHttpMethod.None;
        }

        /// <summary>
        /// Turns free-text outcomes into fixed tokens. Null or blank (the HTTP-status records)
        /// gives "http-failure", any text beginning "invalid response" gives "invalid-response",
        /// and an unlisted outcome gives "failure".
        /// </summary>
        private static string OutcomeForDiagnostics(string outcome)
        {
            if (string.IsNullOrWhiteSpace(outcome))
            {
                return "http-failure";
            }
            if (outcome.StartsWith("invalid response", StringComparison.Ordinal))
            {
                return "invalid-response";
            }

            switch (outcome)
            {
                case "authentication rejected":
                    return "authentication-rejected";
                case "timed out":
                    return "timed-out";
                case "unreachable":
                    return "unreachable";
                case "recovered":
                    return "recovered";
                default:
                    return "failure";
            }
        }

        /// <summary>
        /// Names the kind of input an operation takes, never its values; refresh and status are
        /// both treated as provider-account references.
        /// </summary>
        private static YodleeDiagnosticDataShape InputShapeForDiagnostics(
            YodleeDiagnosticOperation operation)
        {
            switch (operation)
            {
                case YodleeDiagnosticOperation.Authentication:
                    return YodleeDiagnosticDataShape.Authentication;
                case YodleeDiagnosticOperation.UserCreation:
                    return YodleeDiagnosticDataShape.User;
                case YodleeDiagnosticOperation.ProviderCatalogPage:
                    return YodleeDiagnosticDataShape.Pagination;
                case YodleeDiagnosticOperation.ProviderLogin:
                    return YodleeDiagnosticDataShape.ProviderSelection;
                case YodleeDiagnosticOperation.LinkCredentials:
                case YodleeDiagnosticOperation.ReconfigureCredentials:
                    return YodleeDiagnosticDataShape.Credentials;
                case YodleeDiagnosticOperation.LinkLoginForm:
                case YodleeDiagnosticOperation.SubmitMfa:
                case YodleeDiagnosticOperation.ReconfigureLoginForm:
                    return YodleeDiagnosticDataShape.LoginForm;
                case YodleeDiagnosticOperation.AccountList:
                case YodleeDiagnosticOperation.ProviderAccountStatus:
                case YodleeDiagnosticOperation.ProviderAccount:
                case YodleeDiagnosticOperation.ProviderAccountRefresh:
                    return YodleeDiagnosticDataShape.ProviderAccountReference;
                case YodleeDiagnosticOperation.TransactionCount:
                    return YodleeDiagnosticDataShape.TransactionRange;
                case YodleeDiagnosticOperation.Transactions:
                    return YodleeDiagnosticDataShape.TransactionPage;
                default:
                    return YodleeDiagnosticDataShape.None;
            }
        }

        /// <summary>
        /// Names the kind of result returned; operations not listed, including link and MFA, report
        /// None.
        /// </summary>
        private static YodleeDiagnosticDataShape OutputShapeForDiagnostics(
            YodleeDiagnosticOperation operation)
        {
            switch (operation)
            {
                case YodleeDiagnosticOperation.ProviderCatalogPage:
                case YodleeDiagnosticOperation.ProviderLogin:
                    return YodleeDiagnosticDataShape.ProviderCollection;
                case YodleeDiagnosticOperation.AccountList:
                    return YodleeDiagnosticDataShape.AccountCollection;
                case YodleeDiagnosticOperation.ProviderAccountStatus:
                case YodleeDiagnosticOperation.ProviderAccountRefresh:
                    return YodleeDiagnosticDataShape.ProviderAccountStatus;
                case YodleeDiagnosticOperation.Transactions:
                    return YodleeDiagnosticDataShape.TransactionCollection;
                default:
                    return YodleeDiagnosticDataShape.None;
            }
        }

        /// <summary>
        /// Removes the query and replaces identifiers with placeholders, so logs and messages never
        /// carry account or provider ids. "api/v1/provider-accounts/status/42?requestId=x" becomes
        /// "api/v1/provider-accounts/status/{providerAccountId}".
        /// </summary>
        private static string RouteForDiagnostics(string path)
        {
            var separator = path.IndexOf('?');
            var route = separator < 0 ? path : path.Substring(0, separator);
            if (route.StartsWith("api/v1/provider-accounts/status/", StringComparison.Ordinal))
            {
                return "api/v1/provider-accounts/status/{providerAccountId}";
            }
            // Must run before the next check, because "refresh" has no further slash and would
            // otherwise be logged as an account id.
            if (string.Equals(route, "api/v1/provider-accounts/refresh", StringComparison.Ordinal))
            {
                return "api/v1/provider-accounts/refresh";
            }
            // A single segment after the prefix is treated as an account id:
            // "api/v1/provider-accounts/42" becomes the placeholder, while
            // "api/v1/provider-accounts/link/credentials" is kept because it has another slash.
            if (route.StartsWith("api/v1/provider-accounts/", StringComparison.Ordinal) &&
                route.IndexOf('/', "api/v1/provider-accounts/".Length) < 0)
            {
                return "api/v1/provider-accounts/{providerAccountId}";
            }
            // The length check requires a real id segment: "api/v1/providers/login" starts with
            // the prefix and ends with "/login" only by sharing the slash, so it is returned
            // unchanged.
            if (route.StartsWith("api/v1/providers/", StringComparison.Ordinal) &&
                route.EndsWith("/login", StringComparison.Ordinal) &&
                route.Length > "api/v1/providers/".Length + "/login".Length)
            {
                return "api/v1/providers/{providerId}/login";
            }

            return route;
        }

        /// <summary>
        /// The relative path is resolved against BaseAddress when sent. A null body sends no
        /// content and no Content-Type header.
        /// </summary>
        private HttpRequestMessage CreateRequest(
            HttpMethod method,
            string path,
            object body,
            string middlewareJwt)
        {
            var request = new HttpRequestMessage(method, path);
            request.Headers.Accept.Add(new MediaTypeWithQualityHeaderValue("application/json"));
            request.Headers.Authorization = new AuthenticationHeaderValue(
                "Bearer", middlewareJwt);

            if (body != null)
            {
                request.Content = new StringContent(
                    JsonConvert.SerializeObject(body), Encoding.UTF8, "application/json");
            }

            return request;
        }

        /// <summary>
        /// Volatile read so each caller sees the most recently published session object.
        /// </summary>
        private MiddlewareSession CurrentSession
        {
            get { return Volatile.Read(ref _session); }
        }

        /// <summary>
        /// The token counts as valid only before the already shortened expiry. A blank token, as in
        /// Empty, is never valid.
        /// </summary>
        private bool HasValidMiddlewareJwt(MiddlewareSession session)
        {
            return !string.IsNullOrWhiteSpace(session.MiddlewareJwt) &&
                _utcNow() < session.ExpiresAt;
        }

        /// <summary>
        /// Unconditional reset, used before fetching a new token and on Dispose.
        /// </summary>
        private void ClearMiddlewareJwt()
        {
            Interlocked.Exchange(ref _session, MiddlewareSession.Empty);
        }

        /// <summary>
        /// Compare-and-swap clear. It stops as soon as the stored token differs from the one passed
        /// in, and loops again only if the session changed between the read and the swap.
        /// </summary>
        private void ClearMiddlewareJwt(string middlewareJwt)
        {
            MiddlewareSession current;
            do
            {
                current = CurrentSession;

                if (!string.Equals(
                    current.MiddlewareJwt, middlewareJwt, StringComparison.Ordinal))
                {
                    return;
                }
            }
            while (!ReferenceEquals(
                Interlocked.CompareExchange(
                    ref _session, MiddlewareSession.Empty, current), current));
        }

        /// <summary>
        /// The last check before a request. An expired or cleared session throws rather than
        /// sending an empty Bearer header.
        /// </summary>
        private string GetMiddlewareJwt()
        {
            var session = CurrentSession;
            if (!HasValidMiddlewareJwt(session))
            {
                throw new YodleeMiddlewareException(
                    "The Yodlee middleware session has expired. Please start the Yodlee action again.");
            }

            return session.MiddlewareJwt;
        }

        /// <summary>
        /// Accepts only a JSON object with a Bearer tokenType, an integer expiresIn from 60 to
        /// 3600, and an accessToken of at most 4096 characters with no control characters. Any
        /// other payload throws the same invalid-authentication error.
        /// </summary>
        private void CacheMiddlewareJwt(string response, string licenseKey)
        {
            try
            {
                var payload = JObject.Parse(response);
                var middlewareJwt = payload["accessToken"]?.Value<string>();
                var tokenType = payload["tokenType"]?.Value<string>();
                var expiresIn = payload["expiresIn"]?.Value<int?>();
                if (!string.Equals(tokenType, "Bearer", StringComparison.OrdinalIgnoreCase)
                    || !expiresIn.HasValue
                    || expiresIn.Value < 60
                    || expiresIn.Value > 3600)
                {
                    throw new YodleeMiddlewareException(
                        "The Yodlee middleware returned an invalid authentication response.");
                }
                ValidateToken(middlewareJwt,
                    "The Yodlee middleware returned an invalid authentication response.");

                // Expiry margin avoids using a token exactly at its upstream expiry boundary.
                Volatile.Write(
                    ref _session,
                    new MiddlewareSession(
                        licenseKey,
                        middlewareJwt,
                        _utcNow().AddSeconds(expiresIn.Value - 30)));
            }
            catch (JsonException)
            {
                throw new YodleeMiddlewareException(
                    "The Yodlee middleware returned an invalid authentication response.");
            }
        }

        /// <summary>
        /// Outcome of one attempt. SendAttemptAsync sets either Body or Failure, never both;
        /// RetryAfter is set only on failures.
        /// </summary>
        private struct AttemptResult
        {
            public string Body;
            public TimeSpan? RetryAfter;
            public YodleeMiddlewareException Failure;
            public string MiddlewareJwt;
            public long DurationMilliseconds;
            public int ResponseBytes;
        }

        /// <summary>
        /// Reads a response into a string, capped at 1 MiB. A declared Content-Length over the cap
        /// fails before reading; otherwise the stream is copied and its actual length is checked,
        /// so a chunked body of 1,048,577 bytes fails while exactly 1,048,576 is accepted.
        /// </summary>
        private static async Task<string> ReadBoundedBodyAsync(
            HttpResponseMessage response,
            CancellationToken cancellationToken)
        {
            var length = response.Content.Headers.ContentLength;
            // A missing Content-Length is null, which never compares greater, so only the stream
            // check applies.
            if (length > MaximumResponseBytes)
            {
                // InvalidOperationException rather than YodleeMiddlewareException, so SendAsync
                // does not classify it or retry.
                throw new InvalidOperationException(
                    "The Yodlee middleware response was too large.");
            }

            using (var source = await response.Content.ReadAsStreamAsync().ConfigureAwait(false))
            using (var destination = new MemoryStream())
            {
                await source.CopyToAsync(destination, 81920, cancellationToken)
                    .ConfigureAwait(false);
                if (destination.Length > MaximumResponseBytes)
                {
                    throw new InvalidOperationException(
                        "The Yodlee middleware response was too large.");
                }

                // Decoded as UTF-8 whatever the response's declared charset.
                return Encoding.UTF8.GetString(destination.ToArray());
            }
        }

        /// <summary>
        /// Builds the production client from settings. Redirects are off, so a response from
        /// another host is never followed with the bearer token.
        /// </summary>
        private static HttpClient CreateConfiguredHttpClient()
        {
            if (!Uri.TryCreate(ConfigurationManager.AppSettings[BaseUrlSetting],
                UriKind.Absolute, out var endpoint))
            {
                throw new ConfigurationErrorsException(
                    BaseUrlSetting + " must be an absolute HTTPS middleware URL.");
            }
            ValidateBaseAddress(endpoint);

            return new HttpClient(new HttpClientHandler { AllowAutoRedirect = false })
            {
                BaseAddress = endpoint,
                Timeout = Timeout.InfiniteTimeSpan
            };
        }

        private static TimeSpan GetConfiguredRequestTimeout()
        {
            return ParseRequestTimeout(ConfigurationManager.AppSettings[RequestTimeoutSecondsSetting]);
        }

        /// <summary>
        /// Null (setting absent) gives 300 seconds. Otherwise the value must be plain digits from 1
        /// to 300: "120" gives 120 seconds, while "", " 30", "+30", "0" and "301" all throw
        /// ConfigurationErrorsException.
        /// </summary>
        internal static TimeSpan ParseRequestTimeout(string value)
        {
            if (value == null)
            {
                return TimeSpan.FromSeconds(DefaultRequestTimeoutSeconds);
            }

            if (!int.TryParse(
                value,
                NumberStyles.None,
                CultureInfo.InvariantCulture,
                out var seconds)
                || seconds < 1
                || seconds > MaximumRequestTimeoutSeconds)
            {
                throw new ConfigurationErrorsException(
                    RequestTimeoutSecondsSetting + " must be a whole number from 1 to " +
                    MaximumRequestTimeoutSeconds.ToString(CultureInfo.InvariantCulture) + " seconds.");
            }

            return TimeSpan.FromSeconds(seconds);
        }

        /// <summary>
        /// Requires an absolute HTTPS URL with no query or fragment, and no "api/v1" anywhere in
        /// its path, since every relative path here adds that segment itself. It also refuses the
        /// host yodlee.com and any of its subdomains, case-insensitively.
        /// </summary>
        private static void ValidateBaseAddress(Uri endpoint)
        {
            if (endpoint == null
                || !endpoint.IsAbsoluteUri
                || endpoint.Scheme != Uri.UriSchemeHttps
                || endpoint.Query.Length != 0
                || endpoint.Fragment.Length != 0
                || endpoint.AbsolutePath.IndexOf("api/v1", StringComparison.OrdinalIgnoreCase) >= 0
                || string.Equals(endpoint.Host, "yodlee.com", StringComparison.OrdinalIgnoreCase)
                || endpoint.Host.EndsWith(".yodlee.com", StringComparison.OrdinalIgnoreCase))
            {
                throw new ConfigurationErrorsException(
                    BaseUrlSetting + " must be an HTTPS Palladium middleware base URL " +
                    "without a route, query, fragment, or Yodlee upstream host.");
            }
        }

        /// <summary>
        /// Turns a failed HTTP response into an exception. Status 429 or 500 and above is marked
        /// transient. Structured fields are read only from application/problem+json bodies, and
        /// each one is kept only if it passes its own length and character checks; the raw body
        /// never reaches the exception.
        /// </summary>
        private static YodleeMiddlewareException CreateMiddlewareException(
            HttpStatusCode statusCode, string contentType, string body)
        {
            var transient = statusCode == (HttpStatusCode)429 ||
                (int)statusCode >= 500;
            string traceId = null;
            string errorCode = null;
            string operationStatus = null;
            string rejectionReason = null;
            bool? retryable = null;
            bool? statusCheckRequired = null;
            int? retryAfterSeconds = null;
            string referenceCode = null;
            string sanitizedMessage = null;
            // Other content types, such as HTML error pages, are never parsed, so their text
            // cannot become a message.
            if (string.Equals(contentType, "application/problem+json",
                StringComparison.OrdinalIgnoreCase))
            {
                try
                {
                    // A body that is not a JSON object throws JsonReaderException, which the catch
                    // below absorbs, leaving every field null.
                    var problem = JObject.Parse(body);
                    string title = problem["title"]?.Value<string>();
                    // The title becomes the user message only if it is non-blank, at most 200
                    // characters and free of control characters.
                    if (!string.IsNullOrWhiteSpace(title) && title.Length <= 200 &&
                        !ContainsControlCharacter(title))
                    {
                        sanitizedMessage = title;
                    }

                    string validatedTraceId = problem["traceId"]?.Value<string>();
                    // The trace id is kept only if it is at most 128 characters with no control
                    // characters.
                    if (!string.IsNullOrWhiteSpace(validatedTraceId) &&
                        validatedTraceId.Length <= 128 &&
                        !ContainsControlCharacter(validatedTraceId))
                    {
                        traceId = validatedTraceId;
                    }

                    errorCode = ReadBoundedProblemString(problem, "code");
                    operationStatus = ReadBoundedProblemString(problem, "operationStatus");
                    rejectionReason = ReadBoundedProblemString(problem, "rejectionReason");
                    referenceCode = ReadBoundedProblemString(problem, "referenceCode");
                    retryable = ReadProblemBoolean(problem, "retryable");
                    statusCheckRequired = ReadProblemBoolean(problem, "statusCheckRequired");
                    retryAfterSeconds = ReadProblemInteger(problem, "retryAfterSeconds");
                }
                catch (JsonException)
                {
                    // Preserve the HTTP status; do not forward malformed upstream content.
                }
            }

            // Fallback messages by status, used only when no usable title was supplied. For
            // example, a 429 with a plain-text body gets the rate-limit message.
            var message = sanitizedMessage;
            if (message == null && statusCode == HttpStatusCode.Unauthorized)
            {
                message = "The Yodlee middleware rejected the license authentication (401). Verify the installation license and company login.";
            }
            else if (message == null && statusCode == HttpStatusCode.Forbidden)
            {
                message = "The Yodlee middleware denied this operation (403). Contact your administrator.";
            }
            else if (message == null && statusCode == (HttpStatusCode)429)
            {
                message = "Yodlee has temporarily limited requests. Please try again later.";
            }
            else if (message == null)
            {
                message = "The Yodlee service could not complete the request.";
            }

            return new YodleeMiddlewareException(
                message,
                statusCode,
                transient, traceId, null, errorCode, operationStatus,
                rejectionReason, retryable, statusCheckRequired, retryAfterSeconds, referenceCode);
        }

        /// <summary>
        /// Accepts only JSON string tokens that are non-blank, at most 256 characters and free of
        /// control characters; a number or an over-long value gives null.
        /// </summary>
        private static string ReadBoundedProblemString(JObject problem, string propertyName)
        {
            var token = problem[propertyName];
            if (token == null || token.Type != JTokenType.String)
            {
                return null;
            }

            var value = token.Value<string>();
            return string.IsNullOrWhiteSpace(value) || value.Length > MaximumDiagnosticJsonPathLength ||
                ContainsControlCharacter(value)
                ? null
                : value;
        }

        /// <summary>
        /// Only a real JSON boolean counts; the string "true" gives null.
        /// </summary>
        private static bool? ReadProblemBoolean(JObject problem, string propertyName)
        {
            var token = problem[propertyName];
            return token != null && token.Type == JTokenType.Boolean
                ? token.Value<bool>()
                : (bool?)null;
        }

        /// <summary>
        /// Only an integer token that fits in an int is kept; 3000000000 parses as a JSON integer
        /// but fails int.TryParse and gives null.
        /// </summary>
        private static int? ReadProblemInteger(JObject problem, string propertyName)
        {
            var token = problem[propertyName];
            return token != null && token.Type == JTokenType.Integer &&
                int.TryParse(token.ToString(), NumberStyles.Integer,
                    CultureInfo.InvariantCulture,
                    out var value)
                ? value
                : (int?)null;
        }

        /// <summary>
        /// Returns the value so it can be used inline in call arguments; null throws with the
        /// caller's parameter name.
        /// </summary>
        private static T Require<T>(T value, string parameterName) where T : class
        {
            return value ?? throw new ArgumentNullException(parameterName);
        }

        /// <summary>
        /// Needs a positive ProviderId, a non-blank username and password, and a login form;
        /// failures throw ArgumentException without echoing any field.
        /// </summary>
        private static YodleeProviderCredentialsLinkRequest Validate(
            YodleeProviderCredentialsLinkRequest request)
        {
            Require(request, nameof(request));
            if (request.ProviderId <= 0 || string.IsNullOrWhiteSpace(request.Username) ||
                string.IsNullOrWhiteSpace(request.Password) || request.LoginForm == null)
            {
                throw new ArgumentException("The provider credentials request is invalid.", nameof(request));
            }

            return request;
        }

        /// <summary>
        /// Walks the nested objects so a missing level reports its own name, then checks the login
        /// name. The request object is returned as given.
        /// </summary>
        private static YodleeUserCreationRequest Validate(YodleeUserCreationRequest request)
        {
            Require(request, nameof(request));
            Require(request.User, nameof(request.User));
            Require(request.User.user, nameof(request.User.user));
            ValidateLoginName(request.User.user.loginName);
            return request;
        }

        /// <summary>
        /// At most 256 characters, with no whitespace, control characters or any of / \ ? # &amp;
        /// =.
        /// </summary>
        private static string ValidateLoginName(string value)
        {
            if (string.IsNullOrWhiteSpace(value) ||
                value.Length > MaximumDiagnosticJsonPathLength ||
                value.Any(character => char.IsControl(character) || char.IsWhiteSpace(character)) ||
                value.IndexOfAny(new[] { '/', '\\', '?', '#', '&', '=' }) >= 0)
            {
                throw new ArgumentException("The selected Yodlee company login is invalid.", nameof(value));
            }

            return value.Trim();
        }

        /// <summary>
        /// Whitespace inside the key is allowed. The key is returned unchanged, and ordinal
        /// comparison against the cached key relies on that.
        /// </summary>
        private static string ValidateLicenseKey(string value)
        {
            if (string.IsNullOrWhiteSpace(value) ||
                value.Length < 8 || value.Length > 512 ||
                value.Any(char.IsControl))
            {
                throw new ArgumentException("The application license key is invalid.", nameof(value));
            }

            return value;
        }

        private static YodleeLoginFormLinkRequest Validate(YodleeLoginFormLinkRequest request)
        {
            Require(request, nameof(request));
            if (request.ProviderId <= 0 || request.LoginForm == null)
            {
                throw new ArgumentException("The provider login-form request is invalid.", nameof(request));
            }

            return request;
        }

        /// <summary>
        /// Rewrites ProviderAccountIds on the caller's object without URL escaping, since the value
        /// goes into the JSON body. This happens before the other checks, so it applies even when
        /// validation then throws.
        /// </summary>
        private static YodleeProviderCredentialsReconfigureRequest Validate(
            YodleeProviderCredentialsReconfigureRequest request)
        {
            Require(request, nameof(request));
            request.ProviderAccountIds = ProviderAccountIds(request.ProviderAccountIds, escape: false);
            if (request.LoginForm == null || string.IsNullOrWhiteSpace(request.Username) ||
                string.IsNullOrWhiteSpace(request.Password))
            {
                throw new ArgumentException("The provider reconfiguration request is invalid.", nameof(request));
            }

            return request;
        }

        /// <summary>
        /// Same id handling as the credentials variant; only the login form is required.
        /// </summary>
        private static YodleeLoginFormReconfigureRequest Validate(
            YodleeLoginFormReconfigureRequest request)
        {
            Require(request, nameof(request));
            request.ProviderAccountIds = ProviderAccountIds(request.ProviderAccountIds, escape: false);
            if (request.LoginForm == null)
            {
                throw new ArgumentException("The provider reconfiguration request is invalid.", nameof(request));
            }

            return request;
        }

        /// <summary>
        /// Accepts non-blank values of at most 64 characters without separators or "..", then
        /// percent-escapes them, so "12 34" becomes "12%2034".
        /// </summary>
        private static string Identifier(string value, string parameterName)
        {
            if (string.IsNullOrWhiteSpace(value) || value.Length > 64 ||
                value.IndexOfAny(new[] { '/', '\\', '?', '#', '&', '=' }) >= 0 ||
                value.Contains(".."))
            {
                throw new ArgumentException("The Yodlee identifier is invalid.", parameterName);
            }

            return Uri.EscapeDataString(value);
        }

        /// <summary>
        /// A non-blank id may be up to 512 characters with no control characters, and is escaped
        /// into a query value.
        /// </summary>
        private static string RequestIdQuery(string requestId)
        {
            if (string.IsNullOrWhiteSpace(requestId))
            {
                return string.Empty;
            }

            if (requestId.Length > 512 || ContainsControlCharacter(requestId))
            {
                throw new ArgumentException("The Yodlee request ID is invalid.", nameof(requestId));
            }

            return "?requestId=" + Uri.EscapeDataString(requestId);
        }

        // The middleware API accepts a comma-separated provider account ID list on several
        // endpoints. The numeric restriction prevents control characters and path/query injection.
        private static string ProviderAccountIds(string value, bool escape = true)
        {
            // Null is treated as empty. An empty string splits into one empty item, which fails
            // parsing and throws.
            var accountIds = (value ?? string.Empty).Split(',');
            // Each item must be plain digits (NumberStyles.None) for a positive long, with at most
            // 50 items. "12, 34" fails because of the space, and "0" fails the positivity check.
            if (accountIds.Length == 0 ||
                accountIds.Length > 50 ||
                accountIds.Any(item => !long.TryParse(
                    item,
                    NumberStyles.None,
                    CultureInfo.InvariantCulture,
                    out var accountId) || accountId <= 0))
            {
                throw new ArgumentException(
                    "Provider account IDs must be a comma-separated list of positive numeric IDs.",
                    nameof(value));
            }

            // Rejoins the items already checked above. With escape on, "123,456" becomes
            // "123%2C456".
            var normalizedValue = string.Join(",", accountIds);
            return escape ? Uri.EscapeDataString(normalizedValue) : normalizedValue;
        }

        /// <summary>
        /// Allowed range is 0 to 1,000,000; the value is formatted invariantly for the query.
        /// </summary>
        private static string Skip(int value)
        {
            if (value < 0 || value > 1000000)
            {
                throw new ArgumentOutOfRangeException(nameof(value),
                    "Pagination skip is outside the allowed range.");
            }
            return value.ToString(CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Allowed range is 1 to MaximumPageSize (500).
        /// </summary>
        private static string Top(int value)
        {
            if (value < 1 || value > MaximumPageSize)
            {
                throw new ArgumentOutOfRangeException(nameof(value),
                    "Pagination top is outside the allowed range.");
            }
            return value.ToString(CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Accepts digits only, so null, "", "-1" and " 5" throw ArgumentException. A parsed value
        /// above 1,000,000 throws ArgumentOutOfRangeException from Skip instead.
        /// </summary>
        private static int ParseSkip(string value, string parameterName)
        {
            if (!int.TryParse(value, NumberStyles.None, CultureInfo.InvariantCulture, out var skip))
                throw new ArgumentException("Pagination must be a non-negative whole number.", parameterName);

            Skip(skip);
            return skip;
        }

        /// <summary>
        /// Parses with the same digits-only rule, then applies the 1-to-500 bounds: "0" passes
        /// parsing but fails Top.
        /// </summary>
        private static int ParseTop(string value, string parameterName)
        {
            var skip = ParseSkip(value, parameterName);
            Top(skip);
            return skip;
        }

        /// <summary>
        /// Exact yyyy-MM-dd with the invariant culture; the result has no time part and an
        /// unspecified Kind.
        /// </summary>
        private static DateTime ParseDate(string value, string parameterName)
        {
            if (!DateTime.TryParseExact(value, "yyyy-MM-dd", CultureInfo.InvariantCulture,
                DateTimeStyles.None, out var date))
            {
                throw new ArgumentException("Dates must use yyyy-MM-dd format.", parameterName);
            }

            return date;
        }

        /// <summary>
        /// Rejects default dates, any date after today's UTC date, and a start after the end. Equal
        /// dates are allowed, so a single-day range passes.
        /// </summary>
        private static void ValidateDateRange(DateTime fromDate, DateTime toDate)
        {
            if (fromDate == DateTime.MinValue || toDate == DateTime.MinValue
                || fromDate.Date > DateTime.UtcNow.Date || toDate.Date > DateTime.UtcNow.Date
                || fromDate.Date > toDate.Date)
            {
                throw new ArgumentException("The Yodlee date range is invalid.");
            }
        }

        /// <summary>
        /// Formats in the same pattern ParseDate accepts, using the invariant culture.
        /// </summary>
        private static string FormatDate(DateTime value)
        {
            return value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Rejects blank values, values over 4096 characters, or any control character, throwing
        /// the caller's message.
        /// </summary>
        private static void ValidateToken(string value, string error)
        {
            if (string.IsNullOrWhiteSpace(value) || value.Length > 4096 ||
                ContainsControlCharacter(value))
            {
                throw new YodleeMiddlewareException(error);
            }
        }

        // Returns true when the value contains any control character, such as CR or LF.
        private static bool ContainsControlCharacter(string value)
        {
            // Uses char.IsControl, so CR, LF, tab and other C0/C1 characters all count.
            foreach (var character in value)
            {
                if (char.IsControl(character)) return true;
            }
            return false;
        }

        public void Dispose()
        {
            // Drops the session first, so a later SendAsync throws "session required" instead of
            // reusing a token.
            ClearMiddlewareJwt();
            _client.Dispose();
        }
    }
}
