/*
 * Defines the data passed when claiming, reading and updating a link attempt. A claim request
 * names the attempt, tenant and user fingerprints, the provider and its initial states. The
 * attempt response returns the full stored record with its timestamps and a ConcurrencyVersion. An
 * update request carries the new states together with ExpectedConcurrencyVersion, the counterpart
 * of that version, and the update response pairs an outcome with the attempt.
 */
using System;

namespace Palladium.ViewModels
{
    public sealed class YodleeLinkAttemptResponse
    {
        public Guid AttemptId { get; set; }
        public string TenantFingerprint { get; set; }
        public string UserFingerprint { get; set; }
        public string ProviderId { get; set; }
        public string ProviderAccountId { get; set; }
        public string RequestId { get; set; }
        public YodleeLinkAttemptWorkflowState WorkflowState { get; set; }
        public string ProviderState { get; set; }
        public string DatasetState { get; set; }
        public string UpdateEligibilityState { get; set; }
        public string ChallengeFingerprint { get; set; }
        public DateTimeOffset CreatedUtc { get; set; }
        public DateTimeOffset UpdatedUtc { get; set; }
        /// <summary>
        /// LastPolledUtc and CompletedUtc are nullable, while CreatedUtc, UpdatedUtc and ExpiresUtc
        /// always hold a value.
        /// </summary>
        public DateTimeOffset? LastPolledUtc { get; set; }
        public DateTimeOffset? CompletedUtc { get; set; }
        public DateTimeOffset ExpiresUtc { get; set; }
        public long ConcurrencyVersion { get; set; }
    }

    public sealed class ClaimYodleeLinkAttemptRequest
    {
        public Guid AttemptId { get; set; }
        public string TenantFingerprint { get; set; }
        public string UserFingerprint { get; set; }
        public string ProviderId { get; set; }
        public string ProviderState { get; set; }
        public string DatasetState { get; set; }
        public string UpdateEligibilityState { get; set; }
    }

    public sealed class UpdateYodleeLinkAttemptResponse
    {
        /// <summary>
        /// Outcome and Attempt are separate fields, so a response can report an outcome with or
        /// without an attempt attached.
        /// </summary>
        public YodleeLinkAttemptUpdateOutcome Outcome { get; set; }
        public YodleeLinkAttemptResponse Attempt { get; set; }
    }

    public sealed class UpdateYodleeLinkAttemptRequest
    {
        public Guid AttemptId { get; set; }
        public string TenantFingerprint { get; set; }
        public string UserFingerprint { get; set; }
        /// <summary>
        /// Names the ConcurrencyVersion this request was built from.
        /// </summary>
        public long ExpectedConcurrencyVersion { get; set; }
        public YodleeLinkAttemptWorkflowState WorkflowState { get; set; }
        public string ProviderAccountId { get; set; }
        public string RequestId { get; set; }
        public string ProviderState { get; set; }
        public string DatasetState { get; set; }
        public string UpdateEligibilityState { get; set; }
        public string ChallengeFingerprint { get; set; }
        /// <summary>
        /// Nullable, so an update does not have to supply a poll time.
        /// </summary>
        public DateTimeOffset? LastPolledUtc { get; set; }
    }
}
