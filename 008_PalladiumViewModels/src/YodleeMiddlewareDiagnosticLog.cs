/*
 * Builds metadata-only log lines for Yodlee middleware calls and workflows and writes them to
 * Trace. A caller passes a YodleeMiddlewareDiagnostic, a provider-account status snapshot, or
 * workflow progress or failure details. Each of these write paths ends in the private
 * Write(YodleeDiagnosticEntry), which stamps the entry with the workflow context active on the
 * logical call context, formats it as name=value pairs, and traces it. BeginWorkflow installs that
 * context and returns a scope that restores the previous one when disposed. Failure event types
 * are also handed to ErrorDialog.LogError.
 */
using System;
using System.Diagnostics;
using System.Globalization;
using System.Linq;
using System.Text;
using Palladium.CustomControls;

namespace Palladium.ViewModels
{
    /// <summary>
    /// Sanitized diagnostic data for the Yodlee middleware connectivity boundary.
    /// </summary>
    /// <remarks>
    /// This type deliberately contains no request or response body. It is safe to
    /// send the same value to the diagnostic recorder and to the application log.
    /// </remarks>
    public sealed class YodleeMiddlewareDiagnostic
    {
        /// <summary>
        /// StatusCode and Attempt are read from the entry once, here, while Method, Route and
        /// Outcome come only from the arguments.
        /// </summary>
        internal YodleeMiddlewareDiagnostic(
            YodleeDiagnosticEntry entry,
            string method,
            string route,
            string outcome)
        {
            // A null entry is rejected because Write(YodleeMiddlewareDiagnostic) logs nothing but
            // this entry.
            Entry = entry ?? throw new ArgumentNullException(nameof(entry));
            Method = method;
            Route = route;
            StatusCode = entry.HttpStatusCode;
            TraceId = null;
            Attempt = entry.Attempt;
            Outcome = outcome;
        }

        /// <summary>
        /// Write logs only this entry, so Method, Route and Outcome appear in ToString but not in
        /// the traced line. The entry's correlation and workflow fields can be overwritten when it
        /// is written.
        /// </summary>
        internal YodleeDiagnosticEntry Entry { get; }

        /// <summary>
        /// Gets the HTTP method used for the call.
        /// </summary>
        public string Method { get; }

        /// <summary>
        /// Gets the middleware route of the call.
        /// </summary>
        public string Route { get; }

        /// <summary>
        /// Gets the response status, or <see langword="null"/> when no response was received.
        /// </summary>
        public int? StatusCode { get; }

        /// <summary>
        /// Gets the middleware trace identifier; currently not populated.
        /// </summary>
        public string TraceId { get; }

        /// <summary>
        /// Gets the call attempt.
        /// </summary>
        public int Attempt { get; }

        /// <summary>
        /// Gets a machine-readable outcome classification.
        /// </summary>
        public string Outcome { get; }

        /// <inheritdoc/>
        public override string ToString()
            => "Yodlee middleware "
                + Method
                + " "
                + Route
                + " -> "
                + (StatusCode?.ToString(CultureInfo.InvariantCulture) ?? "no-response")
                + " attempt="
                + Attempt.ToString(CultureInfo.InvariantCulture)
                + (string.IsNullOrEmpty(Outcome) ? string.Empty : " " + Outcome);
    }

    /// <summary>
    /// Snapshot of one provider-account status in which the status lists are flattened to
    /// comma-joined strings; Write(YodleeProviderAccountDiagnostic) splits them back apart.
    /// </summary>
    internal sealed class YodleeProviderAccountDiagnostic
    {
        internal YodleeProviderAccountDiagnostic(
            string phase,
            string providerStatus,
            System.Collections.Generic.IEnumerable<string> datasetAdditionalStatuses,
            System.Collections.Generic.IEnumerable<string> updateEligibilities,
            bool hasLoginChallenge)
        {
            Phase = phase;
            ProviderStatus = providerStatus;
            // A null sequence becomes an empty string, which ToString prints as NONE and
            // SplitStatuses turns into an empty array. A status that itself contains a comma comes
            // back as two statuses after the split.
            DatasetAdditionalStatuses = string.Join(
                ",",
                datasetAdditionalStatuses ?? Enumerable.Empty<string>());
            UpdateEligibilities = string.Join(
                ",",
                updateEligibilities ?? Enumerable.Empty<string>());
            HasLoginChallenge = hasLoginChallenge;
        }

        internal string Phase { get; private set; }
        internal string ProviderStatus { get; private set; }
        internal string DatasetAdditionalStatuses { get; private set; }
        internal string UpdateEligibilities { get; private set; }
        internal bool HasLoginChallenge { get; private set; }

        public override string ToString()
            => "Yodlee provider-account status phase=" + Phase
                + " providerStatus=" + ProviderStatus
                + " datasetAdditionalStatuses=" + (string.IsNullOrEmpty(DatasetAdditionalStatuses) ? "NONE" : DatasetAdditionalStatuses)
                + " updateEligibilities=" + (string.IsNullOrEmpty(UpdateEligibilities) ? "NONE" : UpdateEligibilities)
                + " loginChallenge=" + HasLoginChallenge;
    }

    /// <summary>
    /// Mutable context shared by all entries written while it is current, since
    /// ApplyWorkflowContext reads it at write time. Fingerprints or state set on it later affect
    /// only entries written afterward.
    /// </summary>
    internal sealed class YodleeWorkflowDiagnosticContext
    {
        internal YodleeWorkflowDiagnosticContext(Guid linkingAttemptId)
        {
            LinkingAttemptId = linkingAttemptId;
            // Each new context starts its own correlation ID, which replaces the per-entry ID of
            // every entry written under it.
            CorrelationId = Guid.NewGuid();
        }

        internal Guid CorrelationId { get; private set; }
        internal Guid LinkingAttemptId { get; private set; }
        internal string ProviderAccountFingerprint { get; set; }
        internal string RequestIdFingerprint { get; set; }
        internal string WorkflowState { get; set; }

        /// <summary>
        /// Reuses the object for a new linking attempt with a fresh correlation ID. All
        /// fingerprints and the state are cleared, so nothing from the previous attempt leaks into
        /// later entries.
        /// </summary>
        internal void Reset(Guid linkingAttemptId)
        {
            LinkingAttemptId = linkingAttemptId;
            CorrelationId = Guid.NewGuid();
            ProviderAccountFingerprint = null;
            RequestIdFingerprint = null;
            WorkflowState = null;
        }
    }

    /// <summary>
    /// Emits sanitized Yodlee middleware diagnostics using existing
    /// logging infrastructure. It intentionally records only metadata, never HTTP
    /// payloads or credentials.
    /// </summary>
    public static class YodleeMiddlewareDiagnosticLog
    {
        /// <summary>
        /// Returned by BeginWorkflow. It holds the context that was current before, so scopes must
        /// be disposed in reverse order of creation: disposing an outer scope first restores its
        /// older context while an inner one is still open.
        /// </summary>
        private sealed class WorkflowDiagnosticScope : IDisposable
        {
            private YodleeWorkflowDiagnosticContext _previous;
            private int _disposed;

            internal WorkflowDiagnosticScope(YodleeWorkflowDiagnosticContext previous)
            {
                _previous = previous;
            }

            public void Dispose()
            {
                // Only the first Dispose restores the context; any later call, including one made
                // concurrently, returns here.
                if (System.Threading.Interlocked.Exchange(ref _disposed, 1) != 0)
                {
                    return;
                }

                // The previous context may be null, and the setter then clears the slot.
                CurrentWorkflowContext = _previous;
                _previous = null;
            }
        }

        /// <summary>
        /// Wrapper stored in the logical call context slot; the ILogicalThreadAffinative marker
        /// lets CallContext carry it along with the logical call.
        /// </summary>
        private sealed class WorkflowContextHolder : System.Runtime.Remoting.Messaging.ILogicalThreadAffinative
        {
            internal WorkflowContextHolder(YodleeWorkflowDiagnosticContext value)
            {
                Value = value;
            }

            internal YodleeWorkflowDiagnosticContext Value { get; private set; }
        }

        private const string WorkflowContextSlot = "Palladium.Yodlee.WorkflowDiagnosticContext";
        /// <summary>
        /// Cap on the characters kept from any single value by SanitizeLogValue.
        /// </summary>
        private const int MaximumLogValueLength = 256;

        /// <summary>
        /// Makes the context current for the logical flow, so async continuations started after
        /// this call see it. Use the result in a using block so the prior context comes back.
        /// </summary>
        internal static IDisposable BeginWorkflow(YodleeWorkflowDiagnosticContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            var previous = CurrentWorkflowContext;
            CurrentWorkflowContext = context;
            return new WorkflowDiagnosticScope(previous);
        }

        /// <summary>
        /// Records one already-sanitized diagnostic observation.
        /// </summary>
        public static void Write(YodleeMiddlewareDiagnostic diagnostic)
        {
            // A null diagnostic is ignored instead of throwing, as in the other Write overloads.
            if (diagnostic == null)
            {
                return;
            }

            Write(diagnostic.Entry);
        }

        /// <summary>
        /// Converts the flattened snapshot back into an entry with status arrays. The fresh
        /// CorrelationId set below is kept only if no workflow context is current.
        /// </summary>
        internal static void Write(YodleeProviderAccountDiagnostic diagnostic)
        {
            if (diagnostic == null)
            {
                return;
            }

            // ProviderStatuses always holds exactly one element, even when ProviderStatus is null;
            // the null is then dropped by string.Join in FormatEntry.
            var entry = new YodleeDiagnosticEntry
            {
                TimestampUtc = DateTimeOffset.UtcNow,
                CorrelationId = Guid.NewGuid(),
                EventType = YodleeDiagnosticEventType.ProviderStatus,
                Component = YodleeDiagnosticComponent.ProviderAccountPolling,
                Operation = YodleeDiagnosticOperation.ProviderAccountStatus,
                Function = "ReportProviderAccountStatus",
                Phase = diagnostic.Phase,
                OutputShape = YodleeDiagnosticDataShape.ProviderAccountStatus,
                HasLoginChallenge = diagnostic.HasLoginChallenge,
                ProviderStatuses = new[] { diagnostic.ProviderStatus },
                DatasetStatuses = SplitStatuses(diagnostic.DatasetAdditionalStatuses),
                UpdateEligibilities = SplitStatuses(diagnostic.UpdateEligibilities)
            };
            Write(entry);
        }

        /// <summary>
        /// The supplied correlationId is used only when no workflow context is current, because
        /// ApplyWorkflowContext overwrites it. Both shapes are fixed to TransactionCollection, and
        /// null counts are left out of the line.
        /// </summary>
        internal static void WriteWorkflowProgress(
            Guid correlationId,
            YodleeDiagnosticComponent component,
            YodleeDiagnosticOperation operation,
            string function,
            string phase,
            int? inputItemCount = null,
            int? outputItemCount = null)
        {
            Write(new YodleeDiagnosticEntry
            {
                TimestampUtc = DateTimeOffset.UtcNow,
                CorrelationId = correlationId,
                EventType = YodleeDiagnosticEventType.WorkflowProgress,
                Component = component,
                Operation = operation,
                Function = function,
                Phase = phase,
                InputShape = YodleeDiagnosticDataShape.TransactionCollection,
                InputItemCount = inputItemCount,
                OutputShape = YodleeDiagnosticDataShape.TransactionCollection,
                OutputItemCount = outputItemCount
            });
        }

        /// <summary>
        /// Records only the exception type name, never its message. Status code, transient flag and
        /// JSON path come through only for a YodleeMiddlewareException. For any other exception, or
        /// null, they stay null and are omitted.
        /// </summary>
        internal static void WriteWorkflowFailure(
            YodleeDiagnosticComponent component,
            YodleeDiagnosticOperation operation,
            string function,
            string phase,
            Exception exception,
            YodleeDiagnosticDataShape inputShape = YodleeDiagnosticDataShape.None,
            int? inputItemCount = null,
            YodleeDiagnosticDataShape outputShape = YodleeDiagnosticDataShape.None,
            int? outputItemCount = null)
        {
            // A plain exception gives null here, so every null-conditional read below yields null.
            var middlewareException = exception as YodleeMiddlewareException;
            Write(new YodleeDiagnosticEntry
            {
                TimestampUtc = DateTimeOffset.UtcNow,
                CorrelationId = Guid.NewGuid(),
                EventType = YodleeDiagnosticEventType.WorkflowFailure,
                Component = component,
                Operation = operation,
                Function = function,
                Phase = phase,
                HttpStatusCode = (int?)middlewareException?.StatusCode,
                IsTransient = middlewareException?.IsTransient,
                ExceptionType = exception?.GetType().Name,
                JsonPath = middlewareException?.JsonPath,
                InputShape = inputShape,
                InputItemCount = inputItemCount,
                OutputShape = outputShape,
                OutputItemCount = outputItemCount
            });
        }

        /// <summary>
        /// Backed by the logical call context, not a static field, so separate logical flows each
        /// see their own context.
        /// </summary>
        private static YodleeWorkflowDiagnosticContext CurrentWorkflowContext
        {
            // An empty slot or a value of another type reads as null.
            get => (System.Runtime.Remoting.Messaging.CallContext.LogicalGetData(WorkflowContextSlot) as WorkflowContextHolder)?.Value;
            set => System.Runtime.Remoting.Messaging.CallContext.LogicalSetData(
                WorkflowContextSlot,
                value == null ? null : new WorkflowContextHolder(value));
        }

        /// <summary>
        /// Inverse of the comma join in the provider-account snapshot. For example "A,,B" gives
        /// ["A","B"], and null or whitespace gives an empty array. Entries are not trimmed, so "A,
        /// B" gives "A" and " B".
        /// </summary>
        private static string[] SplitStatuses(string statuses)
        {
            return string.IsNullOrWhiteSpace(statuses)
                ? new string[0]
                : statuses.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries);
        }

        /// <summary>
        /// Exceptions during logging are swallowed, except OutOfMemoryException, so diagnostics
        /// never break the calling workflow.
        /// </summary>
        private static void Write(YodleeDiagnosticEntry entry)
        {
            if (entry == null)
            {
                return;
            }

            try
            {
                // Must run before FormatEntry so the traced line carries the workflow correlation
                // ID and state, not the per-entry values.
                ApplyWorkflowContext(entry);
                var message = FormatEntry(entry);
                Trace.TraceInformation(message);
                // Failures are written twice: once to Trace and once to ErrorDialog.LogError,
                // wrapped in an InvalidOperationException whose message is the formatted line.
                if (IsFailure(entry.EventType))
                {
                    ErrorDialog.LogError(new InvalidOperationException(message));
                }
            }
            catch (Exception ex) when (!(ex is OutOfMemoryException))
            {
                // Only the exception type name is traced, so a formatting failure cannot leak
                // entry contents.
                Trace.TraceWarning(
                    "Yodlee diagnostic logging failed ("
                    + ex.GetType().Name
                    + ").");
            }
        }

        /// <summary>
        /// With no current context the entry keeps its own correlation ID and fields.
        /// </summary>
        private static void ApplyWorkflowContext(YodleeDiagnosticEntry entry)
        {
            var context = CurrentWorkflowContext;
            if (entry == null || context == null)
            {
                return;
            }

            // All five fields are overwritten, including with null, so a context that has no
            // fingerprints clears any fingerprints the entry already had.
            entry.CorrelationId = context.CorrelationId;
            entry.LinkingAttemptId = context.LinkingAttemptId;
            entry.ProviderAccountFingerprint = context.ProviderAccountFingerprint;
            entry.RequestIdFingerprint = context.RequestIdFingerprint;
            entry.WorkflowState = context.WorkflowState;
        }

        /// <summary>
        /// Empty values are skipped by Append, so output varies per entry. For example, a
        /// provider-status entry with phase "start" and no statuses gives "Yodlee diagnostic
        /// event=ProviderStatus component=ProviderAccountPolling operation=ProviderAccountStatus
        /// function=ReportProviderAccountStatus phase=start correlation=… attempt=… retry=…
        /// loginChallenge=False".
        /// </summary>
        private static string FormatEntry(YodleeDiagnosticEntry entry)
        {
            var message = new StringBuilder("Yodlee diagnostic");
            Append(message, "event", entry.EventType.ToString());
            Append(message, "component", entry.Component.ToString());
            Append(message, "operation", entry.Operation.ToString());
            Append(message, "function", entry.Function);
            Append(message, "phase", entry.Phase);
            Append(message, "correlation", entry.CorrelationId.ToString("D"));
            Append(message, "attempt", entry.Attempt.ToString(CultureInfo.InvariantCulture));
            AppendNullable(message, "status", entry.HttpStatusCode);
            AppendNullable(message, "durationMs", entry.DurationMilliseconds);
            AppendNullable(message, "inputCount", entry.InputItemCount);
            AppendNullable(message, "outputCount", entry.OutputItemCount);
            Append(message, "exception", entry.ExceptionType);
            Append(message, "retry", entry.RetryDecision.ToString());
            Append(message, "workflow", entry.WorkflowState);
            Append(message, "providerStatus", string.Join(",", entry.ProviderStatuses ?? Enumerable.Empty<string>()));
            Append(message, "datasetStatuses", string.Join(",", entry.DatasetStatuses ?? Enumerable.Empty<string>()));
            Append(message, "updateEligibilities", string.Join(",", entry.UpdateEligibilities ?? Enumerable.Empty<string>()));
            // loginChallenge is emitted only for provider-status events. Elsewhere the null makes
            // Append skip it.
            Append(
                message,
                "loginChallenge",
                entry.EventType == YodleeDiagnosticEventType.ProviderStatus ? entry.HasLoginChallenge.ToString() : null);
            return message.ToString();
        }

        /// <summary>
        /// Null, empty or whitespace-only values drop the whole name=value pair instead of printing
        /// an empty value.
        /// </summary>
        private static void Append(StringBuilder message, string name, string value)
        {
            if (string.IsNullOrWhiteSpace(value))
            {
                return;
            }

            message.Append(' ')
                   .Append(name)
                   .Append('=')
                   .Append(SanitizeLogValue(value));
        }

        /// <summary>
        /// Null counts and status codes are omitted. Invariant culture keeps the digits free of
        /// locale grouping.
        /// </summary>
        private static void AppendNullable(StringBuilder message, string name, int? value)
        {
            if (value.HasValue)
            {
                Append(message, name, value.Value.ToString(CultureInfo.InvariantCulture));
            }
        }

        private static void AppendNullable(StringBuilder message, string name, long? value)
        {
            if (value.HasValue)
            {
                Append(message, name, value.Value.ToString(CultureInfo.InvariantCulture));
            }
        }

        /// <summary>
        /// The value is never null here, because Append returns early for null.
        /// </summary>
        private static string SanitizeLogValue(string value)
        {
            // Replacing CR, LF and tab keeps each entry on one trace line. For example "a\r\nb"
            // becomes "a  b".
            var sanitized = value.Replace('\r', ' ').Replace('\n', ' ').Replace('\t', ' ').Trim();
            // A 300-character value keeps its first 256 characters. The cut is made after
            // trimming, so trailing spaces can remain.
            return sanitized.Length <= MaximumLogValueLength
                ? sanitized
                : sanitized.Substring(0, MaximumLogValueLength);
        }

        /// <summary>
        /// These four event types are treated as failures and also sent to ErrorDialog.LogError by
        /// Write; every other type is only traced.
        /// </summary>
        private static bool IsFailure(YodleeDiagnosticEventType eventType)
        {
            return eventType == YodleeDiagnosticEventType.MiddlewareFailure
                || eventType == YodleeDiagnosticEventType.TerminalFailure
                || eventType == YodleeDiagnosticEventType.WorkflowFailure
                || eventType == YodleeDiagnosticEventType.InvalidResponse;
        }
    }
}
