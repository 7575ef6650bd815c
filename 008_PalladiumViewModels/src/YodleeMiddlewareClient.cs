/*
 * Defines the JSON request bodies sent to the Yodlee middleware, a process-wide accessor for the
 * middleware client, and the exception that carries middleware failure details. The factory builds
 * one YodleeRestMiddlewareClient on first use and hands that same instance to every caller. The
 * exception's IsTransient flag is what the provider-account poller checks when deciding whether a
 * failed status request is retried or ends the poll.
 */
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Palladium.ViewModels.YodleeIntegrationService;
using System;
using System.Net;
using System.Net.Http;
using System.Threading;

namespace Palladium.ViewModels
{
    public sealed class YodleeUserCreationRequest
    {
        [JsonProperty("user")]
        public UserModel User { get; set; }
    }

    public static class YodleeMiddlewareClientFactory
    {
        /// <summary>
        /// ExecutionAndPublication means that concurrent first calls run the parameterless
        /// constructor once and all see the same instance. A constructor exception is cached and
        /// rethrown on every later access.
        /// </summary>
        private static readonly Lazy<YodleeRestMiddlewareClient> ProcessClient =
            new Lazy<YodleeRestMiddlewareClient>(() => new YodleeRestMiddlewareClient(), LazyThreadSafetyMode.ExecutionAndPublication);

        internal static IYodleeMiddlewareClient Create()
        {
            return ProcessClient.Value;
        }
    }

    /// <summary>
    /// Credential-based link body: username and password travel alongside the provider id and the
    /// optional login form.
    /// </summary>
    public sealed class YodleeProviderCredentialsLinkRequest
    {
        [JsonProperty("providerId")]
        public long ProviderId { get; set; }

        [JsonProperty("username")]
        public string Username { get; set; }

        [JsonProperty("password")]
        public string Password { get; set; }

        [JsonProperty("loginForm")]
        public LoginForm LoginForm { get; set; }
    }

    /// <summary>
    /// Link body that carries only the provider id and a login form, with no separate username or
    /// password fields.
    /// </summary>
    public sealed class YodleeLoginFormLinkRequest
    {
        [JsonProperty("providerId")]
        public long ProviderId { get; set; }

        [JsonProperty("loginForm")]
        public LoginForm LoginForm { get; set; }
    }

    /// <summary>
    /// ProviderAccountIds is a single string serialised as-is, not a JSON array.
    /// </summary>
    public sealed class YodleeProviderCredentialsReconfigureRequest
    {
        [JsonProperty("providerAccountIds")]
        public string ProviderAccountIds { get; set; }

        [JsonProperty("username")]
        public string Username { get; set; }

        [JsonProperty("password")]
        public string Password { get; set; }

        [JsonProperty("loginForm")]
        public LoginForm LoginForm { get; set; }
    }

    public sealed class YodleeLoginFormReconfigureRequest
    {
        [JsonProperty("providerAccountIds")]
        public string ProviderAccountIds { get; set; }

        [JsonProperty("loginForm")]
        public LoginForm LoginForm { get; set; }
    }

    /// <summary>
    /// Deriving from InvalidOperationException lets handlers for that base type also catch
    /// middleware failures. Every detail apart from the message is optional and stays null or false
    /// when not supplied.
    /// </summary>
    public sealed class YodleeMiddlewareException : InvalidOperationException
    {
        public YodleeMiddlewareException(
            string message,
            HttpStatusCode? statusCode = null,
            bool isTransient = false,
            string traceId = null,
            string jsonPath = null,
            string code = null,
            string operationStatus = null,
            string rejectionReason = null,
            bool? retryable = null,
            bool? statusCheckRequired = null,
            int? retryAfterSeconds = null,
            string referenceCode = null)
            : base(message)
        {
            StatusCode = statusCode;
            // Defaults to false, so the poller treats a failure as final unless its creator marks
            // it transient. Retryable is a separate flag and is not what the poller reads.
            IsTransient = isTransient;
            TraceId = traceId;
            JsonPath = jsonPath;
            Code = code;
            OperationStatus = operationStatus;
            RejectionReason = rejectionReason;
            Retryable = retryable;
            StatusCheckRequired = statusCheckRequired;
            RetryAfterSeconds = retryAfterSeconds;
            ReferenceCode = referenceCode;
        }

        public HttpStatusCode? StatusCode { get; }
        public bool IsTransient { get; }
        public string TraceId { get; }
        public string JsonPath { get; }
        public string Code { get; }
        public string OperationStatus { get; }
        public string RejectionReason { get; }
        public bool? Retryable { get; }
        public bool? StatusCheckRequired { get; }
        public int? RetryAfterSeconds { get; }
        public string ReferenceCode { get; }
    }
}
