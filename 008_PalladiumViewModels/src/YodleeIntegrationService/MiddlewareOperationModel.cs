#pragma warning disable 1591

namespace Palladium.ViewModels.YodleeIntegrationService {
    using Newtonsoft.Json;


    /// <summary>
    /// Shape of an operation status read with Json.NET; the nullable members stay null when the
    /// payload omits them, so a missing flag is told apart from false.
    /// </summary>
    public sealed class MiddlewareOperationModel
    {
        [JsonProperty("operationStatus")]
        public string OperationStatus { get; set; }
        
        [JsonProperty("rejectionReason")]
        public string RejectionReason { get; set; }
        
        [JsonProperty("retryable")]
        public bool? Retryable { get; set; }
        
        [JsonProperty("statusCheckRequired")]
        public bool? StatusCheckRequired { get; set; }
        
        [JsonProperty("retryAfterSeconds")]
        public int? RetryAfterSeconds { get; set; }
    }
}

#pragma warning restore 1591
