/*
 * Builds the value types that Yodlee linking code passes around, and turns a raw provider account
 * into a typed, user-facing status. YodleeProviderAccountStatusPresenter.Create parses the
 * account's status strings with TryParseDefined into a YodleeProviderAccountStatusSnapshot, and
 * anything it cannot parse is marked as unknown rather than guessed. The snapshot then decides
 * whether polling should go on, whether the link ended and whether it succeeded. It also builds
 * progress text and diagnostics. YodleeProviderAccountPollResult pairs such a snapshot with the
 * account status and a timeout flag. YodleePendingLinkRegistry hands out one process-wide gate per
 * scope key, so that work for the same scope can be serialized.
 */
using Newtonsoft.Json;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using DevExpress.Mvvm;
using Palladium.Common.Enums;
using Palladium.Entities;
using Palladium.Entities.Yodlee;
using Palladium.ViewModels.YodleeIntegrationService;

namespace Palladium.ViewModels
{
    /// <summary>
    /// The private constructor means a result can only come from the four factories, so Outcome
    /// always matches one of them; Completed always has a null Failure, while the other three carry
    /// whatever failure the caller passes, which may be null.
    /// </summary>
    internal sealed class YodleeProviderRefreshResult
    {
        private YodleeProviderRefreshResult(
            YodleeProviderRefreshOutcome outcome,
            YodleeMiddlewareException failure)
        {
            Outcome = outcome;
            Failure = failure;
        }

        internal YodleeProviderRefreshOutcome Outcome { get; private set; }

        internal YodleeMiddlewareException Failure { get; private set; }

        internal static YodleeProviderRefreshResult Completed()
        {
            return new YodleeProviderRefreshResult(
                YodleeProviderRefreshOutcome.Completed,
                null);
        }

        internal static YodleeProviderRefreshResult UserInputRequired(
            YodleeMiddlewareException failure = null)
        {
            return new YodleeProviderRefreshResult(
                YodleeProviderRefreshOutcome.UserInputRequired,
                failure);
        }

        internal static YodleeProviderRefreshResult Failed(
            YodleeMiddlewareException failure)
        {
            return new YodleeProviderRefreshResult(
                YodleeProviderRefreshOutcome.Failed,
                failure);
        }

        internal static YodleeProviderRefreshResult Unknown(
            YodleeMiddlewareException failure = null)
        {
            return new YodleeProviderRefreshResult(
                YodleeProviderRefreshOutcome.Unknown,
                failure);
        }
    }

    /// <summary>
    /// Derives from InvalidOperationException, so a handler that catches InvalidOperationException
    /// also catches this type.
    /// </summary>
    internal sealed class YodleeReverificationRecoveryException
        : InvalidOperationException
    {
        internal YodleeReverificationRecoveryException(
            string message,
            Exception innerException)
            : base(message, innerException)
        {
        }
    }

    /// <summary>
    /// Only Completed fills Accounts and ProviderAccountId, and only Pending fills Message; every
    /// other property of a given outcome stays null.
    /// </summary>
    internal sealed class YodleeBankLinkResult
    {
        private YodleeBankLinkResult(
            YodleeBankLinkOutcome outcome,
            AccountListModel accounts,
            string message,
            string providerAccountId)
        {
            Outcome = outcome;
            Accounts = accounts;
            Message = message;
            ProviderAccountId = providerAccountId;
        }

        internal YodleeBankLinkOutcome Outcome { get; private set; }

        internal AccountListModel Accounts { get; private set; }

        internal string Message { get; private set; }

        internal string ProviderAccountId { get; private set; }

        internal static YodleeBankLinkResult NoResult()
        {
            return new YodleeBankLinkResult(
                YodleeBankLinkOutcome.NoResult,
                null,
                null,
                null);
        }

        internal static YodleeBankLinkResult Completed(
            AccountListModel accounts,
            string providerAccountId = null)
        {
            return new YodleeBankLinkResult(
                YodleeBankLinkOutcome.Completed,
                accounts,
                null,
                providerAccountId);
        }

        internal static YodleeBankLinkResult Pending(string message)
        {
            return new YodleeBankLinkResult(
                YodleeBankLinkOutcome.Pending,
                null,
                message,
                null);
        }

        internal static YodleeBankLinkResult Cancelled()
        {
            return new YodleeBankLinkResult(
                YodleeBankLinkOutcome.Cancelled,
                null,
                null,
                null);
        }
    }

    /// <summary>
    /// Holds a semaphore with one slot, so only one holder at a time can pass the gate; callers
    /// must wait on Gate and release it themselves.
    /// </summary>
    internal sealed class YodleePendingLinkState
    {
        internal YodleePendingLinkState()
        {
            Gate = new System.Threading.SemaphoreSlim(1, 1);
        }

        internal System.Threading.SemaphoreSlim Gate { get; private set; }
    }

    internal sealed class YodleeLinkAttemptScope
    {
        internal string TenantFingerprint { get; set; }

        internal string UserFingerprint { get; set; }

        internal string ProviderId { get; set; }
    }

    /// <summary>
    /// Keeps pending-link states for the life of the process, keyed by scope; the class offers no
    /// way to remove an entry, so every later call with the same key gets the same state and the
    /// same gate.
    /// </summary>
    internal static class YodleePendingLinkRegistry
    {
        /// <summary>
        /// Ordinal comparison makes keys case-sensitive, so "Scope" and "scope" get separate gates.
        /// </summary>
        private static readonly ConcurrentDictionary<string, YodleePendingLinkState>
            PendingLinks = new ConcurrentDictionary<
                string,
                YodleePendingLinkState>(StringComparer.Ordinal);

        internal static YodleePendingLinkState GetOrAdd(
            string scopeKey)
        {
            // Null, empty and whitespace-only keys are rejected, so all blank keys cannot end up
            // sharing a single gate.
            if (string.IsNullOrWhiteSpace(scopeKey))
            {
                throw new ArgumentException(
                    "A pending-link scope is required.",
                    "scopeKey");
            }

            // If two threads add the same key at once, the factory may run twice, but
            // ConcurrentDictionary returns the one stored instance to both, so they still share
            // one semaphore.
            return PendingLinks.GetOrAdd(
                scopeKey,
                _ => new YodleePendingLinkState());
        }
    }

    internal sealed class YodleeDatasetStatusSnapshot
    {
        internal YodleeDatasetStatusSnapshot(
            bool hasKnownAdditionalStatus,
            YodleeDatasetAdditionalStatuses additionalStatus,
            bool hasKnownUpdateEligibility,
            YodleeDatasetUpdateEligibility updateEligibility)
        {
            HasKnownAdditionalStatus = hasKnownAdditionalStatus;
            AdditionalStatus = additionalStatus;
            HasKnownUpdateEligibility = hasKnownUpdateEligibility;
            UpdateEligibility = updateEligibility;
        }

        internal bool HasKnownAdditionalStatus { get; private set; }

        internal YodleeDatasetAdditionalStatuses
            AdditionalStatus { get; private set; }

        internal bool HasKnownUpdateEligibility { get; private set; }

        internal YodleeDatasetUpdateEligibility
            UpdateEligibility { get; private set; }
    }

    /// <summary>
    /// Immutable view of one provider account, built by
    /// YodleeProviderAccountStatusPresenter.Create; each Has... flag says whether the value next to
    /// it was parsed, and when the flag is false that value is only the enum default.
    /// </summary>
    internal sealed class YodleeProviderAccountStatusSnapshot
    {
        internal YodleeProviderAccountStatusSnapshot(
            bool hasKnownProviderStatus,
            YodleeProviderAccountStatuses providerStatus,
            IReadOnlyList<YodleeDatasetStatusSnapshot> datasets,
            bool hasLoginChallenge)
        {
            HasKnownProviderStatus = hasKnownProviderStatus;
            ProviderStatus = providerStatus;
            // A null list is replaced by an empty array, so Datasets is never null and the LINQ
            // members below need no null checks.
            Datasets = datasets ?? new YodleeDatasetStatusSnapshot[0];
            HasLoginChallenge = hasLoginChallenge;
        }

        internal bool HasKnownProviderStatus { get; private set; }

        internal YodleeProviderAccountStatuses ProviderStatus { get; private set; }

        internal IReadOnlyList<YodleeDatasetStatusSnapshot> Datasets { get; private set; }

        internal bool HasLoginChallenge { get; private set; }

        /// <summary>
        /// Polling stops once a login challenge is present (the user must act) or a terminal status
        /// is reached; an unrecognized status is not terminal, so without a challenge it keeps
        /// polling.
        /// </summary>
        internal bool ShouldContinuePolling
        {
            get
            {
                return !HasLoginChallenge && !IsTerminal;
            }
        }

        /// <summary>
        /// LOGIN_MFA and incorrect-credential failures count as terminal as well as the two success
        /// statuses, because nothing changes without user input; an unknown status is never
        /// terminal.
        /// </summary>
        internal bool IsTerminal
        {
            get
            {
                return HasKnownProviderStatus &&
                    (ProviderStatus ==
                         YodleeProviderAccountStatuses
                             .LOGIN_SUCCESSFUL_WITH_ALL_DATA ||
                     ProviderStatus ==
                         YodleeProviderAccountStatuses
                             .LOGIN_SUCCESSFUL_WITH_FEW_DATA_UNAVAILABLE ||
                     ProviderStatus ==
                         YodleeProviderAccountStatuses
                             .LOGIN_FAILED_CREDENTIALS_INCORRECT ||
                     ProviderStatus ==
                         YodleeProviderAccountStatuses.LOGIN_MFA);
            }
        }

        /// <summary>
        /// A subset of IsTerminal: only the two LOGIN_SUCCESSFUL statuses, and only when the status
        /// was recognized.
        /// </summary>
        internal bool IsSuccessful
        {
            get
            {
                return HasKnownProviderStatus &&
                    (ProviderStatus ==
                         YodleeProviderAccountStatuses
                             .LOGIN_SUCCESSFUL_WITH_ALL_DATA ||
                     ProviderStatus ==
                         YodleeProviderAccountStatuses
                             .LOGIN_SUCCESSFUL_WITH_FEW_DATA_UNAVAILABLE);
            }
        }

        /// <summary>
        /// Returns the first parsed additional status whose value is not 0, in dataset order; when
        /// datasets are empty, all are unknown or all are 0, the result is the default value 0.
        /// </summary>
        internal YodleeDatasetAdditionalStatuses
            PrimaryAdditionalStatus
        {
            get
            {
                return Datasets
                    .Where(dataset => dataset.HasKnownAdditionalStatus)
                    .Select(dataset => dataset.AdditionalStatus)
                    .FirstOrDefault(value => value != 0);
            }
        }

        /// <summary>
        /// Puts the provider line first, then the deduplicated dataset lines, then blank parts are
        /// dropped and the rest are joined with newlines.
        /// </summary>
        internal string CreateProgressMessage()
        {
            var parts = new List<string>
            {
                CreateProviderMessage()
            };

            AddDatasetMessages(parts);

            // Under LOGIN_MFA the provider line already mentions the next prompt, so the extra
            // prompt line is added only for other or unknown statuses, which keeps the same notice
            // from showing twice.
            if (HasLoginChallenge &&
                (!HasKnownProviderStatus ||
                 ProviderStatus != YodleeProviderAccountStatuses.LOGIN_MFA))
            {
                parts.Add("Another bank verification prompt is ready.");
            }

            return string.Join(Environment.NewLine,
                               parts.Where(part => !string.IsNullOrWhiteSpace(part)));
        }

        /// <summary>
        /// Wraps the progress text between a fixed pending header and a note that verifying again
        /// checks the same link request.
        /// </summary>
        internal string CreatePendingMessage()
        {
            return "Pending — the bank is still linking the account." +
                Environment.NewLine + CreateProgressMessage() +
                Environment.NewLine +
                "Verify again later to continue checking the same link request.";
        }

        /// <summary>
        /// Reduces each dataset to a name, or "UNKNOWN" when unparsed, and removes repeats with
        /// ordinal comparison; with no datasets both arrays are empty.
        /// </summary>
        internal YodleeProviderAccountDiagnostic CreateDiagnostic(string phase)
        {
            // For example, datasets with statuses NONE, NONE and unparsed give the array NONE,
            // UNKNOWN.
            string[] additionalStatuses = Datasets
                .Select(dataset => dataset.HasKnownAdditionalStatus
                    ? dataset.AdditionalStatus.ToString()
                    : "UNKNOWN")
                .Distinct(StringComparer.Ordinal)
                .ToArray();
            string[] updateEligibilities = Datasets
                .Select(dataset => dataset.HasKnownUpdateEligibility
                    ? dataset.UpdateEligibility.ToString()
                    : "UNKNOWN")
                .Distinct(StringComparer.Ordinal)
                .ToArray();

            return new YodleeProviderAccountDiagnostic(
                phase,
                HasKnownProviderStatus
                    ? ProviderStatus.ToString()
                    : "UNKNOWN",
                additionalStatuses,
                updateEligibilities,
                HasLoginChallenge);
        }

        private string CreateProviderMessage()
        {
            if (!HasKnownProviderStatus)
            {
                return "The bank has not provided a recognized account-link status yet.";
            }

            switch (ProviderStatus)
            {
                case YodleeProviderAccountStatuses.IN_PROGRESS:
                    return "Signing in to the bank.";
                // The wording depends on the challenge flag, because MFA without a login form
                // gives the user nothing to complete.
                case YodleeProviderAccountStatuses.LOGIN_MFA:
                    return HasLoginChallenge
                        ? "The bank requires additional verification. Complete the next verification prompt."
                        : "The bank requires additional verification, but no verification prompt is currently available.";
                case YodleeProviderAccountStatuses.PROCESSING:
                    return "The bank accepted the login and is retrieving account data.";
                case YodleeProviderAccountStatuses
                    .LOGIN_SUCCESSFUL_WITH_FEW_DATA_UNAVAILABLE:
                    return "The bank account was linked, but some account data is still unavailable.";
                case YodleeProviderAccountStatuses.LOGIN_SUCCESSFUL_WITH_ALL_DATA:
                    return "The bank account was linked successfully.";
                case YodleeProviderAccountStatuses
                    .LOGIN_FAILED_CREDENTIALS_INCORRECT:
                    return "The bank could not complete the account link.";
                // Reached for recognized statuses that have no case above, so they get the same
                // text as an unusable status.
                default:
                    return "The bank has not provided a usable account-link status yet.";
            }
        }

        /// <summary>
        /// Collects into a local list first, so the deduplication in AddDistinct applies among the
        /// dataset lines only, not against the provider line already in parts.
        /// </summary>
        private void AddDatasetMessages(ICollection<string> parts)
        {
            // Example: three datasets, each with a parsed NONE additional status and ALLOW_UPDATE,
            // add only one line, "The bank currently allows another data update.", because NONE
            // adds no status line and the repeated eligibility line is dropped.
            var messages = new List<string>();
            foreach (YodleeDatasetStatusSnapshot dataset in Datasets)
            {
                if (dataset.HasKnownAdditionalStatus &&
                    dataset.AdditionalStatus !=
                        YodleeDatasetAdditionalStatuses.NONE)
                {
                    // The enum name is turned into readable text, for example
                    // ACCOUNT_SUMMARY_NOT_AVAILABLE becomes "account summary not available".
                    AddDistinct(
                        messages,
                        "Account data status: " +
                        CreateAdditionalStatusText(dataset.AdditionalStatus)
                            .Replace('_', ' ')
                            .ToLowerInvariant() +
                        ".");
                }
                else if (!dataset.HasKnownAdditionalStatus)
                {
                    AddDistinct(
                        messages,
                        "Some account data does not yet have a recognized update status.");
                }

                // An eligibility parsed as 0 is stored as unknown by CreateDatasetSnapshot, so it
                // also reaches this branch.
                if (!dataset.HasKnownUpdateEligibility)
                {
                    AddDistinct(
                        messages,
                        "Update eligibility is not available for some account data.");
                    // Skips the switch, because UpdateEligibility holds only the default value
                    // when eligibility is unknown.
                    continue;
                }

                // Recognized eligibility values other than these three add no line.
                switch (dataset.UpdateEligibility)
                {
                    case YodleeDatasetUpdateEligibility.ALLOW_UPDATE:
                        AddDistinct(
                            messages,
                            "The bank currently allows another data update.");
                        break;
                    case YodleeDatasetUpdateEligibility
                        .ALLOW_UPDATE_WITH_CREDENTIALS:
                        AddDistinct(
                            messages,
                            "The bank requires credentials before another data update.");
                        break;
                    case YodleeDatasetUpdateEligibility.DISALLOW_UPDATE:
                        AddDistinct(
                            messages,
                            "The bank does not currently allow another data update.");
                        break;
                }
            }

            foreach (string message in messages)
            {
                parts.Add(message);
            }
        }

        /// <summary>
        /// List Contains uses the default string equality, so only exact, case-sensitive duplicates
        /// are skipped; blank messages are never added.
        /// </summary>
        private static void AddDistinct(ICollection<string> messages, string message)
        {
            if (!string.IsNullOrWhiteSpace(message) && !messages.Contains(message))
            {
                messages.Add(message);
            }
        }

        /// <summary>
        /// ACCOUNT_SUMMARY_NOT_AVAILABLE is reported to the user as ACCOUNT_SUMMARY_NOT_AVAILABLE;
        /// every other status uses its own name.
        /// </summary>
        private static string CreateAdditionalStatusText(
            YodleeDatasetAdditionalStatuses status)
        {
            return status == YodleeDatasetAdditionalStatuses
                .ACCOUNT_SUMMARY_NOT_AVAILABLE
                    ? "ACCOUNT_SUMMARY_NOT_AVAILABLE"
                    : status.ToString();
        }
    }

    internal static class YodleeProviderAccountStatusPresenter
    {
        /// <summary>
        /// A null account gives an unknown status, no datasets and no login challenge, so the
        /// snapshot keeps polling and reports that no recognized status exists yet.
        /// </summary>
        internal static YodleeProviderAccountStatusSnapshot Create(
            YodleeIntegrationService.ProviderAccount providerAccount)
        {
            bool hasProviderStatus = TryParseDefined(
                providerAccount == null ? null : providerAccount.status,
                out YodleeProviderAccountStatuses providerStatus);
            // Null entries in the dataset array are skipped rather than turned into unknown
            // snapshots, so they do not add any "not recognized" lines.
            YodleeDatasetStatusSnapshot[] datasets =
                (providerAccount == null || providerAccount.dataset == null
                    ? Enumerable.Empty<
                        YodleeIntegrationService.DatasetAccount>()
                    : providerAccount.dataset.Where(
                        dataset => dataset != null))
                .Select(CreateDatasetSnapshot)
                .ToArray();
            // Any single non-null login form counts as a challenge; a list holding only nulls does
            // not.
            bool hasLoginChallenge = providerAccount != null &&
                                     providerAccount.loginForm != null &&
                                     providerAccount.loginForm.Any(
                                         form => form != null);

            return new YodleeProviderAccountStatusSnapshot(
                hasProviderStatus,
                providerStatus,
                datasets,
                hasLoginChallenge);
        }

        private static YodleeDatasetStatusSnapshot CreateDatasetSnapshot(
            YodleeIntegrationService.DatasetAccount dataset)
        {
            bool hasAdditionalStatus = TryParseDefined(
                dataset.additionalStatus,
                out YodleeDatasetAdditionalStatuses additionalStatus);
            bool hasUpdateEligibility = TryParseDefined(
                dataset.updateEligibility,
                out YodleeDatasetUpdateEligibility updateEligibility);

            // Eligibility that parses to 0 is reported as not known, even when 0 is a defined
            // member, so the message and diagnostic code treat it like missing data.
            return new YodleeDatasetStatusSnapshot(
                hasAdditionalStatus,
                additionalStatus,
                hasUpdateEligibility && updateEligibility != 0,
                updateEligibility);
        }

        /// <summary>
        /// Example: " LOGIN_MFA " is trimmed, parsed and defined, so it returns true; "login_mfa"
        /// fails because parsing is case-sensitive; a number or flag combination that names no
        /// defined member parses but fails the IsDefined check.
        /// </summary>
        private static bool TryParseDefined<TEnum>(
            string value,
            out TEnum result)
            where TEnum : struct
        {
            // On every failure the out value is reset to default, because a failed parse or an
            // undefined numeric value could otherwise leave a value that callers might read.
            if (string.IsNullOrWhiteSpace(value) ||
                !Enum.TryParse(value.Trim(), false, out result) ||
                !Enum.IsDefined(typeof(TEnum), result))
            {
                result = default(TEnum);
                return false;
            }

            return true;
        }
    }

    /// <summary>
    /// IsPending only mirrors the timeout flag given by the caller, and is not worked out from
    /// LatestState.
    /// </summary>
    internal sealed class YodleeProviderAccountPollResult
    {
        internal YodleeProviderAccountPollResult(
            YodleeIntegrationService.AccountStatusModel accountStatus,
            YodleeProviderAccountStatusSnapshot latestState,
            bool pollTimedOut)
        {
            AccountStatus = accountStatus;
            // The snapshot is required, so LatestState is never null, and callers can read its
            // members without checking.
            LatestState = latestState ??
                throw new ArgumentNullException(nameof(latestState));
            IsPending = pollTimedOut;
        }

        internal YodleeIntegrationService.AccountStatusModel AccountStatus { get; private set; }

        internal YodleeProviderAccountStatusSnapshot LatestState { get; private set; }

        internal bool IsPending { get; private set; }
    }
}
