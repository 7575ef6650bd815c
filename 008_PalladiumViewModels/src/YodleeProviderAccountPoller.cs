/*
 * Polls the middleware for a linked provider account's status until it reaches a final state or a
 * hard timeout passes, letting concurrent callers for the same account share one poll. PollAsync
 * keys each operation by account id and request id in a process-wide dictionary. The first caller
 * starts PollCoreAsync, and later callers subscribe to the same SharedPollOperation, getting the
 * last published status at once and every later one. The loop waits, queries, persists and
 * reports, widening its interval as it goes, and returns a result flagged as timed out once the
 * deadline passes. The dictionary entry is removed when the shared task finishes, so a later call
 * starts a fresh poll.
 */
using Palladium.ViewModels.YodleeIntegrationService;
using System;
using System.Collections.Concurrent;
using System.Globalization;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;

namespace Palladium.ViewModels
{
    internal sealed class YodleeProviderAccountPoller
    {
        /// <summary>
        /// After this many seconds one "soft-threshold" phase is reported. The same value is also
        /// the smallest hard timeout the constructor accepts.
        /// </summary>
        private const int SoftThresholdSeconds = 120;
        /// <summary>
        /// Static, so every poller instance in the process shares it; an entry lives only while its
        /// poll runs.
        /// </summary>
        private static readonly ConcurrentDictionary<string, SharedPollOperation> ActiveOperations =
            new ConcurrentDictionary<string, SharedPollOperation>(StringComparer.Ordinal);
        private readonly IYodleeMiddlewareClient _middleware;
        /// <summary>
        /// The loop passes this its timeout-linked token, so the wait can end early when the hard
        /// timeout or the caller cancels.
        /// </summary>
        private readonly Func<TimeSpan, CancellationToken, Task> _delay;
        private readonly Func<DateTimeOffset> _utcNow;
        private readonly TimeSpan _pollInterval;
        private readonly TimeSpan _maximumPollInterval;
        private readonly TimeSpan _hardTimeout;

        internal YodleeProviderAccountPoller(
            IYodleeMiddlewareClient middleware,
            Func<TimeSpan, CancellationToken, Task> delay,
            TimeSpan pollInterval,
            TimeSpan hardTimeout,
            Func<DateTimeOffset> utcNow = null,
            TimeSpan? maximumPollInterval = null)
        {
            _middleware = middleware ?? throw new ArgumentNullException(nameof(middleware));
            _delay = delay ?? throw new ArgumentNullException(nameof(delay));
            if (pollInterval < TimeSpan.Zero)
            {
                throw new ArgumentOutOfRangeException(nameof(pollInterval));
            }

            // Requiring at least 120 seconds keeps the soft threshold at or before the hard
            // deadline.
            if (hardTimeout < TimeSpan.FromSeconds(SoftThresholdSeconds))
            {
                throw new ArgumentOutOfRangeException(nameof(hardTimeout));
            }

            if (maximumPollInterval.HasValue && maximumPollInterval.Value < pollInterval)
            {
                throw new ArgumentOutOfRangeException(nameof(maximumPollInterval));
            }

            _pollInterval = pollInterval;
            // With no maximum, the interval can never grow. For example, with pollInterval 5s,
            // IncreasePollInterval gives 5+2=7s, which is capped back to 5s.
            _maximumPollInterval = maximumPollInterval ?? pollInterval;
            _hardTimeout = hardTimeout;
            _utcNow = utcNow ?? (() => DateTimeOffset.UtcNow);
        }

        internal Task<YodleeProviderAccountPollResult> PollAsync(LinkedAccountDetailsModel linkedAccount, Action<YodleeProviderAccountStatusSnapshot, string> reportStatus, CancellationToken cancellationToken, Func<AccountStatusModel, string, CancellationToken, Task> persistStatus = null)
        {
            // Validation happens synchronously, so bad input throws from PollAsync itself rather
            // than through the returned task.
            var initial = linkedAccount?.providerAccount?.FirstOrDefault();
            if (initial == null || initial.id <= 0)
            {
                throw new InvalidOperationException("The Yodlee middleware returned an invalid linked-account status.");
            }

            // For example, id 42 with request id "abc" gives "42\0abc", and a null request id
            // gives "42\0". The NUL separator keeps the two parts from running together.
            var key = initial.id.ToString(CultureInfo.InvariantCulture) + "\0" + (initial.requestId ?? string.Empty);
            var operation = new SharedPollOperation();
            // If a poll for this key is already running, GetOrAdd returns it and the newly built
            // operation is discarded.
            var operationOwner = ActiveOperations.GetOrAdd(key, operation);
            // Subscribing before Start lets the owner receive the "initial" report. Late joiners
            // get the last status replayed instead.
            var subscription = operationOwner.Subscribe(reportStatus);
            if (operationOwner == operation)
            {
                // Only the caller that won GetOrAdd starts the poll, so that caller's token
                // governs the shared loop. Other callers' tokens only end their own wait.
                operation.Start(
                    () => PollCoreAsync(linkedAccount, operation.Publish, persistStatus, cancellationToken),
                    () => ActiveOperations.TryRemove(key, out _));
            }

            return AwaitSharedOperationAsync(operationOwner.Task, subscription, cancellationToken);
        }

        private async Task<YodleeProviderAccountPollResult> PollCoreAsync(LinkedAccountDetailsModel linkedAccount, Action<YodleeProviderAccountStatusSnapshot, string> reportStatus, Func<AccountStatusModel, string, CancellationToken, Task> persistStatus, CancellationToken cancellationToken)
        {
            var initial = linkedAccount.providerAccount.First();
            var accountId = initial.id;
            string requestId = initial.requestId;
            var status = YodleeProviderAccountStatusPresenter.Create(initial);
            var persistModel = new AccountStatusModel { providerAccount = linkedAccount.providerAccount };
            if (persistStatus != null)
            {
                // Persisting uses the caller's token rather than the timeout-linked one, so a save
                // is not cut off by the hard timeout.
                await persistStatus(persistModel, "initial", cancellationToken);
            }

            reportStatus?.Invoke(status, "initial");
            var started = _utcNow();
            var softThresholdReported = false;
            // A RetryAfterSeconds value from the middleware replaces the configured interval.
            // Either way the result is capped at the maximum.
            var interval = BoundPollInterval(linkedAccount.MiddlewareOperation?.RetryAfterSeconds, _pollInterval);
            using (var operationCancellation = CancellationTokenSource.CreateLinkedTokenSource(cancellationToken))
            {
                try
                {
                    // CancelAfter also aborts an in-flight wait or request at the deadline. The
                    // explicit clock checks below handle the injected clock.
                    operationCancellation.CancelAfter(_hardTimeout);
                    while (true)
                    {
                        var remaining = _hardTimeout - (_utcNow() - started);
                        if (remaining <= TimeSpan.Zero)
                        {
                            reportStatus?.Invoke(status, "pending");
                            return new YodleeProviderAccountPollResult(persistModel, status, pollTimedOut: true);
                        }

                        // The wait is clipped to the time left. For example, a 10s interval with
                        // 4s remaining waits 4s.
                        await _delay(interval <= remaining ? interval : remaining, operationCancellation.Token);
                        var elapsed = _utcNow() - started;
                        if (!softThresholdReported && elapsed >= TimeSpan.FromSeconds(SoftThresholdSeconds))
                        {
                            softThresholdReported = true;
                            reportStatus?.Invoke(status, "soft-threshold");
                        }

                        // Past the deadline, the last known model is saved as "pending" and
                        // returned flagged as timed out.
                        if (elapsed >= _hardTimeout)
                        {
                            if (persistStatus != null)
                            {
                                await persistStatus(persistModel, "pending", cancellationToken);
                            }

                            reportStatus?.Invoke(status, "pending");
                            return new YodleeProviderAccountPollResult(persistModel, status, pollTimedOut: true);
                        }

                        AccountStatusModel statusResponse;
                        try
                        {
                            statusResponse = await _middleware.GetProviderAccountStatusAsync(accountId.ToString(CultureInfo.InvariantCulture), requestId, operationCancellation.Token);
                        }
                        catch (YodleeMiddlewareException exception) when (exception.IsTransient)
                        {
                            reportStatus?.Invoke(status, "transient-poll-failure");
                            interval = IncreasePollInterval(interval);
                            continue;
                        }

                        var result = statusResponse?.providerAccount?.FirstOrDefault();
                        // A response for a different account id is rejected rather than recorded.
                        if (result == null || result.id != accountId)
                        {
                            throw new InvalidOperationException("The Yodlee middleware returned an invalid linked-account status.");
                        }

                        // When a response omits the request id, the previous one is kept for the
                        // next query.
                        if (!string.IsNullOrWhiteSpace(result.requestId))
                        {
                            requestId = result.requestId;
                        }

                        // Holding the latest response means timeout paths persist the newest good
                        // data, not the initial model.
                        persistModel = statusResponse;
                        // For example, with a 5s interval and a 15s maximum, no RetryAfter gives
                        // 7s, while RetryAfter 30 gives 15s. A server hint overrides the 2s step.
                        interval = BoundPollInterval(statusResponse.MiddlewareOperation?.RetryAfterSeconds, IncreasePollInterval(interval));
                        status = YodleeProviderAccountStatusPresenter.Create(result);
                        if (persistStatus != null)
                        {
                            await persistStatus(statusResponse, "poll", cancellationToken);
                        }

                        reportStatus?.Invoke(status, "poll");
                        // Polling stops when the presenter says so or the middleware marks the
                        // operation terminal.
                        if (!status.ShouldContinuePolling || IsTerminalMiddlewareOperation(statusResponse.MiddlewareOperation))
                        {
                            return new YodleeProviderAccountPollResult(statusResponse, status, pollTimedOut: false);
                        }
                    }
                }
                catch (OperationCanceledException) when (!cancellationToken.IsCancellationRequested && operationCancellation.IsCancellationRequested)
                {
                    if (persistStatus != null)
                    {
                        await persistStatus(persistModel, "pending", cancellationToken);
                    }

                    reportStatus?.Invoke(status, "pending");
                    return new YodleeProviderAccountPollResult(persistModel, status, pollTimedOut: true);
                }
            }
        }

        /// <summary>
        /// A null operation is never terminal. The comparisons ignore case.
        /// </summary>
        private static bool IsTerminalMiddlewareOperation(MiddlewareOperationModel operation)
        {
            return string.Equals(operation?.OperationStatus, "completed", StringComparison.OrdinalIgnoreCase)
                || string.Equals(operation?.OperationStatus, "failed", StringComparison.OrdinalIgnoreCase)
                || string.Equals(operation?.RejectionReason, "UserInputRequired", StringComparison.OrdinalIgnoreCase);
        }

        private TimeSpan IncreasePollInterval(TimeSpan current)
        {
            var next = current + TimeSpan.FromSeconds(2);
            return next > _maximumPollInterval ? _maximumPollInterval : next;
        }

        /// <summary>
        /// Hints below one second are raised to 1s. For example, 0 and -5 both become 1s.
        /// </summary>
        private TimeSpan BoundPollInterval(int? retryAfterSeconds, TimeSpan fallback)
        {
            if (!retryAfterSeconds.HasValue)
            {
                return fallback > _maximumPollInterval ? _maximumPollInterval : fallback;
            }

            var requested = TimeSpan.FromSeconds(Math.Max(1, retryAfterSeconds.Value));
            return requested > _maximumPollInterval ? _maximumPollInterval : requested;
        }

        /// <summary>
        /// Disposing the subscription on every exit path stops this caller receiving reports once
        /// it stops waiting.
        /// </summary>
        private static async Task<YodleeProviderAccountPollResult> AwaitSharedOperationAsync(Task<YodleeProviderAccountPollResult> operationTask, IDisposable subscription, CancellationToken cancellationToken)
        {
            using (subscription)
            {
                // With a token that cannot cancel, or a task that has already finished, there is
                // nothing to race.
                if (!cancellationToken.CanBeCanceled || operationTask.IsCompleted)
                {
                    return await operationTask;
                }

                // Cancelling abandons only this caller's wait. The shared task keeps running for
                // the other subscribers.
                var cancelled = new TaskCompletionSource<bool>();
                using (cancellationToken.Register(() => cancelled.TrySetResult(true)))
                {
                    var completed = await Task.WhenAny(operationTask, cancelled.Task);
                    if (!ReferenceEquals(completed, operationTask))
                    {
                        throw new OperationCanceledException(cancellationToken);
                    }
                }

                return await operationTask;
            }
        }

        private sealed class SharedPollOperation
        {
            private readonly object _gate = new object();
            private readonly TaskCompletionSource<YodleeProviderAccountPollResult> _completion =
                new TaskCompletionSource<YodleeProviderAccountPollResult>();
            private readonly List<Action<YodleeProviderAccountStatusSnapshot, string>> _subscribers =
                new List<Action<YodleeProviderAccountStatusSnapshot, string>>();
            /// <summary>
            /// The last status and phase are replayed to subscribers that join mid-poll.
            /// </summary>
            private YodleeProviderAccountStatusSnapshot _lastStatus;
            private string _lastPhase;

            internal Task<YodleeProviderAccountPollResult> Task => _completion.Task;

            internal IDisposable Subscribe(Action<YodleeProviderAccountStatusSnapshot, string> subscriber)
            {
                if (subscriber == null)
                {
                    return EmptySubscription.Instance;
                }

                // Add and replay share the lock that Publish uses to record the status and copy
                // the list. So a joiner gets each new status either by replay or from Publish's
                // loop, never both.
                lock (_gate)
                {
                    _subscribers.Add(subscriber);
                    try
                    {
                        if (_lastStatus != null)
                        {
                            subscriber(_lastStatus, _lastPhase);
                        }
                    }
                    catch
                    {
                        // If the replay throws, the subscriber is dropped and the exception
                        // reaches the PollAsync caller.
                        _subscribers.Remove(subscriber);
                        throw;
                    }
                }

                return new Subscription(this, subscriber);
            }

            internal void Start(Func<Task<YodleeProviderAccountPollResult>> operation, Action completed)
            {
                Task<YodleeProviderAccountPollResult> task;
                try
                {
                    task = operation();
                }
                catch (Exception exception)
                {
                    // A synchronous throw from the operation frees the key first, then faults the
                    // shared task.
                    completed();
                    _completion.TrySetException(exception);
                    return;
                }

                task.ContinueWith(completedTask =>
                {
                    // The key is removed before waiters resume, so a PollAsync call made after
                    // completion starts a new poll rather than joining a finished one.
                    completed();
                    try
                    {
                        if (completedTask.IsCanceled)
                        {
                            _completion.TrySetCanceled();
                        }
                        else if (completedTask.IsFaulted)
                        {
                            // InnerExceptions keeps every exception from the fault, not only the
                            // first.
                            _completion.TrySetException(completedTask.Exception.InnerExceptions);
                        }
                        else
                        {
                            _completion.TrySetResult(completedTask.Result);
                        }
                    }
                    catch (Exception exception)
                    {
                        _completion.TrySetException(exception);
                    }
                }, CancellationToken.None, TaskContinuationOptions.ExecuteSynchronously, TaskScheduler.Default);
            }

            /// <summary>
            /// Callbacks run outside the lock on a copied list. A throwing subscriber propagates
            /// into the polling loop, and later subscribers in that copy are not called.
            /// </summary>
            internal void Publish(YodleeProviderAccountStatusSnapshot status, string phase)
            {
                Action<YodleeProviderAccountStatusSnapshot, string>[] subscribers;
                lock (_gate)
                {
                    _lastStatus = status;
                    _lastPhase = phase;
                    subscribers = _subscribers.ToArray();
                }

                foreach (var subscriber in subscribers)
                {
                    subscriber(status, phase);
                }
            }

            /// <summary>
            /// List.Remove drops one matching entry, so a delegate subscribed twice needs two
            /// disposals.
            /// </summary>
            private void Unsubscribe(Action<YodleeProviderAccountStatusSnapshot, string> subscriber)
            {
                lock (_gate)
                {
                    _subscribers.Remove(subscriber);
                }
            }

            private sealed class Subscription : IDisposable
            {
                private SharedPollOperation _owner;
                private Action<YodleeProviderAccountStatusSnapshot, string> _subscriber;

                internal Subscription(SharedPollOperation owner, Action<YodleeProviderAccountStatusSnapshot, string> subscriber)
                {
                    _owner = owner;
                    _subscriber = subscriber;
                }

                public void Dispose()
                {
                    // The exchanges make repeated or concurrent Dispose calls unsubscribe at most
                    // once.
                    var owner = Interlocked.Exchange(ref _owner, null);
                    var subscriber = Interlocked.Exchange(ref _subscriber, null);
                    if (owner != null && subscriber != null)
                    {
                        owner.Unsubscribe(subscriber);
                    }
                }
            }

            private sealed class EmptySubscription : IDisposable
            {
                /// <summary>
                /// One shared no-op handle is returned for null subscribers.
                /// </summary>
                internal static readonly EmptySubscription Instance = new EmptySubscription();

                public void Dispose()
                {
                }
            }
        }
    }

    internal static class YodleeProviderAccountPollingConfiguration
    {
        internal const string HardTimeoutSecondsSetting = "YodleeMiddleware:ProviderAccountHardTimeoutSeconds";
        internal const int DefaultHardTimeoutSeconds = 900;
        internal const int MaximumHardTimeoutSeconds = 3600;

        internal static TimeSpan GetConfiguredHardTimeout()
        {
            // A missing appSettings key gives the 900 second default.
            return ParseHardTimeout(System.Configuration.ConfigurationManager.AppSettings[HardTimeoutSecondsSetting]);
        }

        internal static TimeSpan ParseHardTimeout(string value)
        {
            if (value == null)
            {
                return TimeSpan.FromSeconds(DefaultHardTimeoutSeconds);
            }

            // NumberStyles.None rejects signs, whitespace and separators. Accepted values run from
            // 121 to 3600, so "120" and " 900" throw, while "900" gives fifteen minutes.
            if (!int.TryParse(value, NumberStyles.None, CultureInfo.InvariantCulture, out var seconds)
                || seconds <= 120
                || seconds > MaximumHardTimeoutSeconds)
            {
                throw new System.Configuration.ConfigurationErrorsException(
                    "YodleeMiddleware:ProviderAccountHardTimeoutSeconds must be a whole number from 121 to " + MaximumHardTimeoutSeconds.ToString(CultureInfo.InvariantCulture) + " seconds.");
            }

            return TimeSpan.FromSeconds(seconds);
        }
    }
}
