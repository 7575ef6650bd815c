/*
 * Describes one diagnostic event as a flat record: when it happened, the correlation and workflow
 * state it belongs to, the component, operation and phase, the HTTP method, status, attempt and
 * duration, the retry decision, and the shape and item counts of the data going in and out.
 * Several fields are nullable, so an entry can leave values that were not measured unset.
 */
using System;
using System.Collections.Generic;

namespace Palladium.ViewModels
{
    public sealed class YodleeDiagnosticEntry
    {
        public DateTimeOffset TimestampUtc { get; set; }
        public Guid CorrelationId { get; set; }
        /// <summary>
        /// Nullable, so an entry can exist without being tied to a link attempt.
        /// </summary>
        public Guid? LinkingAttemptId { get; set; }
        public string ProviderAccountFingerprint { get; set; }
        public string RequestIdFingerprint { get; set; }
        public string WorkflowState { get; set; }
        public YodleeDiagnosticEventType EventType { get; set; }
        public YodleeDiagnosticComponent Component { get; set; }
        public YodleeDiagnosticOperation Operation { get; set; }
        public string Function { get; set; }
        public string Phase { get; set; }
        public YodleeDiagnosticHttpMethod HttpMethod { get; set; }
        public int? HttpStatusCode { get; set; }
        public int Attempt { get; set; }
        public long? DurationMilliseconds { get; set; }
        public bool? IsTransient { get; set; }
        public YodleeDiagnosticRetryDecision RetryDecision { get; set; }
        public string ExceptionType { get; set; }
        public string JsonPath { get; set; }
        public YodleeDiagnosticDataShape InputShape { get; set; }
        public YodleeDiagnosticDataShape OutputShape { get; set; }
        public int? InputItemCount { get; set; }
        public int? OutputItemCount { get; set; }
        public int? ResponseBytes { get; set; }
        public bool? HasRequestBody { get; set; }
        public bool? HasLoginChallenge { get; set; }
        /// <summary>
        /// These status lists are read-only string collections; an entry can carry null or an empty
        /// list.
        /// </summary>
        public IReadOnlyCollection<string> ProviderStatuses { get; set; }
        public IReadOnlyCollection<string> DatasetStatuses { get; set; }
        public IReadOnlyCollection<string> UpdateEligibilities { get; set; }
    }
}
