/*
 * Connects the application to a Yodlee middleware client for five jobs: downloading and saving the
 * bank provider catalog, linking a bank with encrypted credentials and MFA answers, reverifying an
 * existing connection, refreshing a provider account, and reading transactions and transaction
 * counts. The first linking method runs a durable, claim-based attempt through
 * IYodleeLinkAttemptService, and every later step writes its state back with optimistic
 * concurrency, so another process or a retry can resume or supersede it. Refreshes of the same
 * provider account in one process share a single task through a static dictionary. Catalog
 * operations are serialized by a static semaphore. Nearly every operation authenticates first
 * through CreateMiddlewareClient, which sets the yodleeService field that the later calls use.
 */
using Newtonsoft.Json;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.CustomControls.Business;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.Yodlee;
using Palladium.Entities.Yodlee;
using Palladium.Entities.YodleeEntities;
using Palladium.ViewModels.YodleeIntegrationService;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;

namespace Palladium.ViewModels
{
    using AccountStatusModel = Palladium.ViewModels.YodleeIntegrationService.AccountStatusModel;
    using Field = Palladium.ViewModels.YodleeIntegrationService.Field;
    using LoginForm = Palladium.ViewModels.YodleeIntegrationService.LoginForm;
    using MFALoginForm = Palladium.ViewModels.YodleeIntegrationService.MFALoginForm;
    using PublicKeyModel = Palladium.ViewModels.YodleeIntegrationService.PublicKeyModel;
    using Row = Palladium.ViewModels.YodleeIntegrationService.Row;

    public class YodleeIntegrationViewModel : BaseViewModel
    {
        /// <summary>
        /// Bound to the UI through DeveloperConfigurations; nothing shown here loads it.
        /// </summary>
        ObservableCollection<DeveloperConfigurationEntity> _developerConfigurations;
        DeveloperConfigurationDB _developerConfigurationDB;
        /// <summary>
        /// Created in the parameterless constructor and used to store the filtered provider list as
        /// BankEntity rows.
        /// </summary>
        BankDB _bankDB;
        /// <summary>
        /// Backing field for ProviderAccountId, which is set only when a first-time link completes
        /// successfully.
        /// </summary>
        private string _providerAccountId;
        ObservableCollection<YodleeUserEntity> _allYodleeUser;

        /// <summary>
        /// Durable attempt store. It is readonly and set only by the three-argument constructor, so
        /// instances built any other way leave it null and hand linking over to a workflow built
        /// from the static factories.
        /// </summary>
        private readonly IYodleeLinkAttemptService _yodleeLinkAttemptService;
        /// <summary>
        /// Turns identifiers into fingerprints under the install key, for the attempt scope,
        /// challenge matching and diagnostic context. It is readonly and set only by the
        /// three-argument constructor.
        /// </summary>
        private readonly IYodleeIdentifierFingerprintService _yodleeIdentifierFingerprintService;
        public string _yodleeeUser;
        /// <summary>
        /// Latest non-null login form taken from a provider account response. The MFA dialogs fill
        /// it in, and it is sent back to the middleware as the MFA answer.
        /// </summary>
        MFALoginForm tempLoginForm;
        /// <summary>
        /// Created lazily by CreateMiddlewareClient or injected by an internal constructor. Methods
        /// that use it directly rely on an earlier authenticate call having set it.
        /// </summary>
        IYodleeMiddlewareClient yodleeService;
        /// <summary>
        /// Encrypts credential values with the public key returned by the middleware.
        /// </summary>
        YodleeGenerateToken yodleeGenerateToken;
        /// <summary>
        /// Base interval passed to every YodleeProviderAccountPoller created by
        /// PollProviderAccountStatusAsync.
        /// </summary>
        private static readonly TimeSpan ProviderAccountPollInterval = TimeSpan.FromSeconds(3);
        /// <summary>
        /// Upper bound on the poll interval, used only for account refreshes. Link and reverify
        /// polls pass no maximum.
        /// </summary>
        private static readonly TimeSpan ProviderAccountRefreshMaximumPollInterval = TimeSpan.FromSeconds(10);
        /// <summary>
        /// Hard timeout for refresh polling. Link and reverify polls fall back to the configured
        /// _providerAccountHardTimeout.
        /// </summary>
        private static readonly TimeSpan ProviderAccountRefreshTimeout = TimeSpan.FromMinutes(5);
        /// <summary>
        /// One lazily started refresh task per normalized provider account id, shared by every
        /// concurrent caller in the process. The ordinal comparer suits keys that are canonical
        /// decimal strings, so "0042" and "42" both land on "42".
        /// </summary>
        private static readonly System.Collections.Concurrent.ConcurrentDictionary<string, Lazy<Task<YodleeProviderRefreshResult>>> ActiveProviderRefreshes = new System.Collections.Concurrent.ConcurrentDictionary<string, Lazy<Task<YodleeProviderRefreshResult>>>(StringComparer.Ordinal);
        /// <summary>
        /// Delay used between polls and between catalog readiness checks. It is a delegate so that
        /// polling waits go through one injectable point.
        /// </summary>
        private readonly Func<TimeSpan, CancellationToken, Task> _providerAccountPollDelay = Task.Delay;
        /// <summary>
        /// Clock handed to the poller so that timeouts are measured against one time source.
        /// </summary>
        private readonly Func<DateTimeOffset> _providerAccountPollUtcNow = () => DateTimeOffset.UtcNow;
        private readonly TimeSpan _providerAccountHardTimeout = YodleeProviderAccountPollingConfiguration.GetConfiguredHardTimeout();
        /// <summary>
        /// Asks the user for MFA answers. By default it shows a modal dialog synchronously.
        /// </summary>
        private readonly Func<MFALoginForm, CancellationToken, Task<bool>> _mfaChallengeInput = ShowMfaChallengeAsync;
        /// <summary>
        /// How long a ProviderConnecting attempt that has a provider account id counts as having an
        /// MFA or credential submission in flight. Until it runs out, other runs wait instead of
        /// resubmitting.
        /// </summary>
        private static readonly TimeSpan MfaSubmissionLeaseDuration = TimeSpan.FromMinutes(2);
        /// <summary>
        /// Pause between catalog count checks while the middleware reports that the catalog is not
        /// ready.
        /// </summary>
        private static readonly TimeSpan ProviderCatalogReadinessInterval = TimeSpan.FromSeconds(2);
        /// <summary>
        /// Total wait for catalog readiness before the user is told to try again.
        /// </summary>
        private static readonly TimeSpan ProviderCatalogReadinessTimeout = TimeSpan.FromMinutes(2);
        /// <summary>
        /// Static and non-reentrant, so one catalog fetch or readiness wait runs at a time across
        /// all instances. Code that already holds it must call the Core or Once variants, never
        /// WaitForProviderCatalogAsync.
        /// </summary>
        private static readonly SemaphoreSlim ProviderCatalogOperationGate = new SemaphoreSlim(1, 1);
        /// <summary>
        /// Guards reads and writes of the two static factories, so a reader sees both from the same
        /// configuration call.
        /// </summary>
        private static readonly object DurableLinkingCompositionGate = new object();
        /// <summary>
        /// Set by ConfigureDurableLinkingServices. While it is null, instances without injected
        /// durable services cannot link a bank.
        /// </summary>
        private static Func<IYodleeLinkAttemptService> _defaultLinkAttemptServiceFactory;
        private static Func<IYodleeIdentifierFingerprintService> _defaultIdentifierFingerprintServiceFactory;

        /// <summary>
        /// Yodlee user list exposed for binding. Each assignment raises change notification.
        /// </summary>
        public ObservableCollection<YodleeUserEntity> AllYodleeUser
        {
            get { return _allYodleeUser; }
            set
            {
                _allYodleeUser = value;
                RaisePropertyChanged(() => AllYodleeUser);
            }
        }

        public ObservableCollection<DeveloperConfigurationEntity> DeveloperConfigurations
        {
            get { return _developerConfigurations; }
            set
            {
                _developerConfigurations = value;
                RaisePropertyChanged(() => DeveloperConfigurations);
            }
        }

        /// <summary>
        /// Holds the provider account id of the last successful first-time link, as an
        /// invariant-culture decimal string.
        /// </summary>
        public string ProviderAccountId
        {
            get { return _providerAccountId; }
            set
            {
                _providerAccountId = value;
                RaisePropertyChanged(() => ProviderAccountId);
            }
        }

        /// <summary>
        /// Failures while building the database and token helpers are shown in the error dialog
        /// instead of thrown, so construction always completes.
        /// </summary>
        public YodleeIntegrationViewModel()
        {
            try
            {
                _bankDB = new BankDB();
                yodleeGenerateToken = new YodleeGenerateToken();
                // Assigning ServicePointManager.SecurityProtocol affects every connection that
                // ServicePointManager manages in the process, not just this instance.
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12;
            }
            catch (Exception ex)
            {
                CustomControls.ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Test and composition entry point that supplies the middleware client up front, so
        /// CreateMiddlewareClient never calls the factory.
        /// </summary>
        internal YodleeIntegrationViewModel(IYodleeMiddlewareClient middlewareClient) : this()
        {
            yodleeService = middlewareClient ?? throw new ArgumentNullException(nameof(middlewareClient));
        }

        /// <summary>
        /// The only constructor that sets the durable attempt and fingerprint services. Both are
        /// required, so ProcessBankLinkWithYodleeAsync on this instance runs the workflow itself
        /// instead of delegating.
        /// </summary>
        internal YodleeIntegrationViewModel(IYodleeMiddlewareClient middlewareClient, IYodleeLinkAttemptService linkAttemptService, IYodleeIdentifierFingerprintService identifierFingerprintService) : this(middlewareClient)
        {
            _yodleeLinkAttemptService = linkAttemptService ?? throw new ArgumentNullException(nameof(linkAttemptService));
            _yodleeIdentifierFingerprintService = identifierFingerprintService ?? throw new ArgumentNullException(nameof(identifierFingerprintService));
        }

        /// <summary>
        /// Registers the factories that the durable linking path uses when an instance was built
        /// without injected services. Until this runs, that path throws InvalidOperationException.
        /// </summary>
        public static void ConfigureDurableLinkingServices()
        {
            lock (DurableLinkingCompositionGate)
            {
                _defaultLinkAttemptServiceFactory = YodleeDurableLinkingFactory.CreateAttemptService;
                _defaultIdentifierFingerprintServiceFactory = YodleeDurableLinkingFactory.CreateFingerprintService;
            }
        }

        /// <summary>
        /// Authenticates with the install key and no cancellation token. The internal async paths
        /// authenticate with their own token instead.
        /// </summary>
        public Task AuthenticateYodleeAsync()
        {
            return CreateMiddlewareClient().AuthenticateAsync(SystemVariables.InstallKey, CancellationToken.None);
        }

        /// <summary>
        /// Authentication failures are only logged, whether transient or not, so the returned task
        /// does not fault on a middleware error.
        /// </summary>
        public async Task InitializeYodleeSessionAsync()
        {
            try
            {
                await this.AuthenticateYodleeAsync();
            }
            catch (YodleeMiddlewareException yodleeMiddlewareException) when (yodleeMiddlewareException.IsTransient)
            {
                ErrorDialog.LogError(yodleeMiddlewareException);
            }
            catch (Exception ex)
            {
                ErrorDialog.LogError(ex);
            }
        }

        /// <summary>
        /// Starts session initialization and returns at the first await; callers cannot observe
        /// when it finishes.
        /// </summary>
        public async void CheckUserExists()
        {
            await this.InitializeYodleeSessionAsync();
        }

        IYodleeMiddlewareClient CreateMiddlewareClient()
        {
            // Reuses the first client for the life of the instance; later calls return the same
            // object.
            if (this.yodleeService == null)
            {
                this.yodleeService = YodleeMiddlewareClientFactory.Create();
            }

            return this.yodleeService;
        }

        /// <summary>
        /// Saves only providers whose loginUrl is an absolute http or https URL. A null model does
        /// nothing, a null provider array yields an empty list, and any error is shown in a dialog
        /// rather than thrown.
        /// </summary>
        public async Task SaveBankDetails(BankListModel bankListModel)
        {
            try
            {
                if (bankListModel is not null)
                {
                    // Unlike the paged catalog fetch, this path does not run
                    // NormalizeSupportedBanks, so duplicate ids and an empty result are passed to
                    // the save as they are.
                    var supportedBanks = (bankListModel.provider ?? Enumerable.Empty<Provider>())
                        .Where(HasUsableLoginUrl)
                        .Select(b => new BankEntity()
                        {
                            BankName = b.name,
                            BankId = b.id.ToString(),
                            CountryISOCode = Convert.ToString(b.countryISOCode)
                        })
                        .ToList();

                    await this.SaveSupportedBanksAsync(supportedBanks);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private Task SaveSupportedBanksAsync(
            System.Collections.Generic.IReadOnlyCollection<BankEntity> supportedBanks,
            CancellationToken cancellationToken = default)
        {
            // Checks cancellation before the save starts. Once the save is running the token is
            // not consulted until it finishes.
            cancellationToken.ThrowIfCancellationRequested();
            return this.SaveSupportedBanksCoreAsync(supportedBanks, cancellationToken);
        }

        private async Task SaveSupportedBanksCoreAsync(
            System.Collections.Generic.IReadOnlyCollection<BankEntity> supportedBanks,
            CancellationToken cancellationToken)
        {
            await _bankDB.SaveBankDetails(supportedBanks.ToList());
            // Cancellation requested during the save is reported only after the rows are written.
            cancellationToken.ThrowIfCancellationRequested();
        }

        private static bool HasUsableLoginUrl(YodleeIntegrationService.Provider provider)
        {
            return IsHttpUrl(provider?.loginUrl);
        }

        private static bool IsHttpUrl(string value)
        {
            return Uri.TryCreate(value, UriKind.Absolute, out var uri)
                && (uri.Scheme == Uri.UriSchemeHttp || uri.Scheme == Uri.UriSchemeHttps)
                && !string.IsNullOrWhiteSpace(uri.Host);
        }

        /// <summary>
        /// Builds the two-row form the bank login dialog edits. Username must stay at row 0 and
        /// password at row 1, because CreateCredentialLinkRequest reads the values by those
        /// positions.
        /// </summary>
        internal static LoginForm CreateCredentialInputForm()
        {
            return new LoginForm
            {
                formType = "CREDENTIALS",
                row = new[]
                {
                    CreateCredentialRow("Username", "username", "password"),
                    CreateCredentialRow("Password", "password", "password")
                }
            };
        }

        private static Row CreateCredentialRow(string label, string name, string type)
        {
            return new Row
            {
                label = label,
                field = new[]
                {
                    new Field
                    {
                        name = name,
                        type = type,
                        value = string.Empty,
                        valueEditable = true
                    }
                }
            };
        }

        /// <summary>
        /// Each credential is encrypted separately and prefixed with the key alias. The LoginForm
        /// sent with the request has two rows with empty values, so the typed plaintext never
        /// leaves through the form.
        /// </summary>
        private YodleeProviderCredentialsLinkRequest CreateCredentialLinkRequest(
            long providerId,
            LoginForm credentialInputForm,
            string alias,
            string publicKey)
        {
            // Throws InvalidOperationException before any encryption or network call if either
            // value is missing or whitespace.
            var username = GetCredentialInput(credentialInputForm, 0, "username");
            var password = GetCredentialInput(credentialInputForm, 1, "password");

            return new YodleeProviderCredentialsLinkRequest
            {
                ProviderId = providerId,
                Username = EncryptCredential(username, alias, publicKey),
                Password = EncryptCredential(password, alias, publicKey),
                LoginForm = new LoginForm
                {
                    row = new[]
                    {
                        CreateEmptyCredentialRow(),
                        CreateEmptyCredentialRow()
                    }
                }
            };
        }

        private static Row CreateEmptyCredentialRow()
        {
            return new Row
            {
                field = new[]
                {
                    new Field
                    {
                        value = string.Empty
                    }
                }
            };
        }

        /// <summary>
        /// Reads the first field of the given row. A missing form, row or field, or a blank value,
        /// produces "Enter a valid bank {fieldName}."
        /// </summary>
        private static string GetCredentialInput(
            LoginForm credentialInputForm,
            int rowIndex,
            string fieldName)
        {
            var value = credentialInputForm?.row?
                .ElementAtOrDefault(rowIndex)?.field?
                .FirstOrDefault()?.value;

            if (string.IsNullOrWhiteSpace(value))
            {
                throw new InvalidOperationException($"Enter a valid bank {fieldName}.");
            }

            return value;
        }

        private string EncryptCredential(string value, string alias, string publicKey)
        {
            // Result has the form alias + ":" + ciphertext, the same format the reverify path
            // writes into its login form fields.
            return alias + ":" + this.yodleeGenerateToken.EncryptCredentail(value, publicKey);
        }

        /// <summary>
        /// Returns the skip offset for each transaction page. Example: 1200 transactions with
        /// pageSize 500 give 0, 500 and 1000; 0 transactions give an empty list. The loop variable
        /// is long so that adding pageSize near int.MaxValue ends the loop instead of wrapping
        /// negative.
        /// </summary>
        internal static System.Collections.Generic.IReadOnlyList<int>
            CreateTransactionPageSkips(int transactionCount, int pageSize)
        {
            if (transactionCount < 0)
                throw new ArgumentOutOfRangeException(nameof(transactionCount));
            if (pageSize < 1 || pageSize > 500)
                throw new ArgumentOutOfRangeException(nameof(pageSize));

            var skips = new System.Collections.Generic.List<int>();
            for (long skip = 0; skip < transactionCount; skip += pageSize)
                skips.Add((int)skip);

            return skips;
        }

        /// <summary>
        /// Joins an in-flight refresh for the same account or starts a new one, then waits for it.
        /// A joining caller's token and progress callback are not used by the shared task: it runs
        /// with the token and callback of the caller that created it, and a later token only ends
        /// that caller's own wait.
        /// </summary>
        internal Task<YodleeProviderRefreshResult> RefreshProviderAccountAndWaitAsync(
            string providerAccountId,
            CancellationToken cancellationToken = default,
            Action<string> reportProgress = null)
        {
            // NumberStyles.None rejects signs, spaces and separators, so " 42", "+42" and "-1"
            // fail, as does "0" through the <= 0 test. "0042" is accepted and normalized to the
            // key "42".
            if (!int.TryParse(
                    providerAccountId,
                    System.Globalization.NumberStyles.None,
                    System.Globalization.CultureInfo.InvariantCulture,
                    out var normalizedProviderAccountId)
                || normalizedProviderAccountId <= 0)
            {
                throw new System.ArgumentException("The provider account identifier is invalid.", nameof(providerAccountId));
            }

            var key = normalizedProviderAccountId.ToString(System.Globalization.CultureInfo.InvariantCulture);
            // ExecutionAndPublication ensures the core refresh runs at most once per Lazy, even if
            // several threads read Value at once.
            var operation = new Lazy<Task<YodleeProviderRefreshResult>>(
                () => this.RefreshProviderAccountCoreAsync(key, reportProgress, cancellationToken),
                LazyThreadSafetyMode.ExecutionAndPublication);
            // Only one Lazy per key survives GetOrAdd. A Lazy that loses the race is never read,
            // so it never starts a refresh.
            var sharedOperation = ActiveProviderRefreshes.GetOrAdd(key, operation);
            if (!ReferenceEquals(sharedOperation, operation))
            {
                reportProgress?.Invoke("A refresh is already in progress. Palladium will check for completion.");
            }
            else
            {
                // Only the creator calls this, and reading Value there starts the refresh and
                // attaches the removal continuation.
                ReleaseProviderRefreshWhenComplete(key, sharedOperation);
            }

            return AwaitProviderRefreshAsync(key, sharedOperation, cancellationToken);
        }

        /// <summary>
        /// Reaches a result in three stages: send the refresh command, check the first status it
        /// returns, then poll. While the command outcome is uncertain, the early terminal checks
        /// are skipped and only the polled status decides.
        /// </summary>
        private async Task<YodleeProviderRefreshResult> RefreshProviderAccountCoreAsync(
            string providerAccountId,
            Action<string> reportProgress,
            CancellationToken cancellationToken)
        {
            // Authenticating also makes sure yodleeService is set before it is used directly
            // below.
            await this.CreateMiddlewareClient().AuthenticateAsync(Palladium.Common.Shared.SystemVariables.InstallKey, cancellationToken);

            Palladium.ViewModels.YodleeIntegrationService.LinkedAccountDetailsModel accountStatus;
            bool operationStateUnknown = false;
            YodleeMiddlewareException refreshFailure = null;
            try
            {
                accountStatus = await this.yodleeService.RefreshProviderAccountAsync(providerAccountId, cancellationToken);
            }
            catch (YodleeMiddlewareException ex)
            {
                refreshFailure = ex;
                // Computed before the user-input check, so a failure that needs user input but
                // also needs reconciliation is settled by polling rather than returned at once.
                operationStateUnknown = ShouldReconcileRefreshFailure(ex);
                if (IsUserInputRequired(ex) && !operationStateUnknown)
                {
                    return YodleeProviderRefreshResult.UserInputRequired(ex);
                }

                if (!operationStateUnknown)
                    return YodleeProviderRefreshResult.Failed(ex);

                // Conflict, transport ambiguity, and transient backend failures
                // may mean Yodlee accepted the asynchronous refresh before the
                // proxy could safely project another provider response. The
                // verified account-status poll below is the authority.
                if (IsRefreshAlreadyActive(ex))
                {
                    reportProgress?.Invoke("A refresh is already in progress. Palladium will check for completion.");
                }

                // Builds a synthetic IN_PROGRESS account carrying the failure's operation fields,
                // so the identity check and poller below run the same way as for a real response.
                accountStatus = CreateReconciliationAccount(providerAccountId, ex);
            }
            var providerAccount = accountStatus?.providerAccount?.FirstOrDefault();
            // The response must describe the account that was asked for. For key "42", a first
            // providerAccount with id 42 passes and any other id, or no account, throws.
            if (providerAccount == null
                || !string.Equals(providerAccount.id.ToString(System.Globalization.CultureInfo.InvariantCulture), providerAccountId, StringComparison.Ordinal))
                throw new YodleeMiddlewareException("The Yodlee middleware returned an invalid account-refresh response.");

            var latestState = YodleeProviderAccountStatusPresenter.Create(providerAccount);
            var operation = accountStatus.MiddlewareOperation;
            // Status owns the middleware-to-provider command boundary. After an
            // ambiguous or transient transport failure, a previously accepted
            // Yodlee asynchronous refresh can legitimately reject the command
            // before execution; never turn that rejection into completion.
            operationStateUnknown = operationStateUnknown
                || RequiresStatusReconciliation(operation);
            // The order of these checks matters: user input wins over completion, and completion
            // wins over failure, when one response matches several.
            if (!operationStateUnknown && IsUserInputRequired(operation, latestState))
                return YodleeProviderRefreshResult.UserInputRequired(null);
            if (!operationStateUnknown && IsCompleted(operation, latestState))
                return YodleeProviderRefreshResult.Completed();
            if (!operationStateUnknown && IsFailed(operation, latestState))
            {
                return YodleeProviderRefreshResult.Failed(CreateTerminalRefreshFailure(latestState));
            }

            try
            {
                // Refresh polling uses the five-minute hard timeout and a ten-second interval cap,
                // not the configured link timeouts.
                var pollResult = await this.PollProviderAccountStatusAsync(
                    accountStatus,
                    reportProgress,
                    cancellationToken,
                    hardTimeout: ProviderAccountRefreshTimeout,
                    maximumPollInterval: ProviderAccountRefreshMaximumPollInterval);
                // A poll that runs out of time while still pending returns Unknown, not Failed,
                // because the refresh may still finish at Yodlee.
                if (pollResult.IsPending)
                    return YodleeProviderRefreshResult.Unknown(null);

                latestState = pollResult.LatestState;
                operation = pollResult.AccountStatus?.MiddlewareOperation;
            }
            catch (YodleeMiddlewareException ex)
            {
                // A middleware error while polling leaves the outcome unresolved, so it is
                // reported as Unknown together with that error.
                return YodleeProviderRefreshResult.Unknown(ex);
            }

            // After polling, the checks run whether or not the outcome was uncertain, and a
            // user-input result carries the original command failure, if there was one.
            if (IsUserInputRequired(operation, latestState))
                return YodleeProviderRefreshResult.UserInputRequired(refreshFailure);
            return IsCompleted(operation, latestState)
                ? YodleeProviderRefreshResult.Completed()
                : YodleeProviderRefreshResult.Failed(CreateTerminalRefreshFailure(latestState));
        }

        /// <summary>
        /// Waits on the shared refresh but lets this caller stop early through its own token,
        /// without cancelling the shared task. Without a cancellable token, or when the task has
        /// already finished, it simply awaits the task.
        /// </summary>
        private static async Task<YodleeProviderRefreshResult> AwaitProviderRefreshAsync(
            string key,
            Lazy<Task<YodleeProviderRefreshResult>> operation,
            CancellationToken cancellationToken)
        {
            try
            {
                var operationTask = operation.Value;
                if (!cancellationToken.CanBeCanceled || operationTask.IsCompleted)
                    return await operationTask;

                // The registration completes this source when the token fires. WhenAny then tells
                // whether the refresh or the cancellation came first, and disposing the
                // registration detaches the callback either way.
                var cancelled = new TaskCompletionSource<bool>();
                using (cancellationToken.Register(() => cancelled.TrySetResult(true)))
                {
                    if (ReferenceEquals(operationTask, await Task.WhenAny(operationTask, cancelled.Task)))
                        return await operationTask;
                }

                // Reached only when cancellation won the race. The shared refresh keeps running
                // for any other callers.
                throw new OperationCanceledException(cancellationToken);
            }
            finally
            {
                // Removes the entry here too, in case the task finished before or while this
                // caller was waiting. Removal is matched on the exact Lazy, so calling it twice
                // does nothing harmful.
                if (operation.IsValueCreated && operation.Value.IsCompleted)
                    TryReleaseProviderRefresh(key, operation);
            }
        }

        /// <summary>
        /// Removes the dictionary entry as soon as the refresh task finishes, whether it succeeded,
        /// faulted or was cancelled. A later call for the same account then starts a new refresh
        /// instead of reusing a finished result.
        /// </summary>
        private static void ReleaseProviderRefreshWhenComplete(
            string key,
            Lazy<Task<YodleeProviderRefreshResult>> operation)
        {
            operation.Value.ContinueWith(
                _ => TryReleaseProviderRefresh(key, operation),
                CancellationToken.None,
                TaskContinuationOptions.ExecuteSynchronously,
                TaskScheduler.Default);
        }

        /// <summary>
        /// Removal through ICollection&lt;KeyValuePair&gt;.Remove deletes the entry only if the key
        /// still maps to this same Lazy instance. A newer refresh registered under the same key is
        /// left in place.
        /// </summary>
        private static void TryReleaseProviderRefresh(
            string key,
            Lazy<Task<YodleeProviderRefreshResult>> operation)
        {
            ((System.Collections.Generic.ICollection<
                System.Collections.Generic.KeyValuePair<string, Lazy<Task<YodleeProviderRefreshResult>>>>)
                ActiveProviderRefreshes)
                .Remove(new System.Collections.Generic.KeyValuePair<
                    string,
                    Lazy<Task<YodleeProviderRefreshResult>>>(key, operation));
        }

        /// <summary>
        /// Example: a 409 Conflict, a 401, a "DataRetrievalInProgress" rejection, or a transient
        /// failure with no HTTP status all return true. A non-transient 500 with no pending or
        /// unknown operation status returns false and is treated as a terminal failure.
        /// </summary>
        private static bool ShouldReconcileRefreshFailure(YodleeMiddlewareException failure)
        {
            // A terminal middleware outcome is authoritative. Conflict,
            // transport ambiguity, upstream unavailability, and a rejected
            // stored session all require status reconciliation before deciding
            // whether the refresh succeeded, failed, or still needs input.
            return string.Equals(failure.Code, "account_state_rejected", StringComparison.OrdinalIgnoreCase)
                || string.Equals(failure.Code, "invalid_session", StringComparison.OrdinalIgnoreCase)
                || IsProviderAccountStateRejection(failure)
                || IsRefreshAlreadyActive(failure)
                || failure.StatusCheckRequired == true
                || string.Equals(failure.OperationStatus, "pending", StringComparison.OrdinalIgnoreCase)
                || string.Equals(failure.OperationStatus, "unknown", StringComparison.OrdinalIgnoreCase)
                || failure.StatusCode == HttpStatusCode.Conflict
                || failure.StatusCode == HttpStatusCode.Unauthorized
                || (!failure.StatusCode.HasValue && failure.IsTransient);
        }

        /// <summary>
        /// Any 409 counts, as does a message that contains the given state-rejection text, compared
        /// without regard to case.
        /// </summary>
        private static bool IsProviderAccountStateRejection(
            YodleeMiddlewareException failure)
        {
            return failure.StatusCode == HttpStatusCode.Conflict
                || (!string.IsNullOrWhiteSpace(failure.Message)
                    && failure.Message.IndexOf(
                        "cannot refresh the provider account in its current state",
                        StringComparison.OrdinalIgnoreCase) >= 0);
        }

        /// <summary>
        /// Both rejection reasons mean a refresh is already running or has just run at Yodlee, so
        /// polling is used to find its outcome.
        /// </summary>
        private static bool IsRefreshAlreadyActive(YodleeMiddlewareException failure)
        {
            return string.Equals(failure.RejectionReason, "DataRetrievalInProgress", StringComparison.OrdinalIgnoreCase)
                || string.Equals(failure.RejectionReason, "RefreshedRecently", StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>
        /// Mirrors the exception-based test for the operation block of a successful response, so a
        /// response that only accepted or deferred the command is not read as final.
        /// </summary>
        private static bool RequiresStatusReconciliation(
            YodleeIntegrationService.MiddlewareOperationModel operation)
        {
            return operation?.StatusCheckRequired == true
                || string.Equals(operation?.OperationStatus, "pending", StringComparison.OrdinalIgnoreCase)
                || string.Equals(operation?.OperationStatus, "unknown", StringComparison.OrdinalIgnoreCase)
                || string.Equals(operation?.RejectionReason, "DataRetrievalInProgress", StringComparison.OrdinalIgnoreCase)
                || string.Equals(operation?.RejectionReason, "RefreshedRecently", StringComparison.OrdinalIgnoreCase);
        }

        private static bool IsUserInputRequired(YodleeMiddlewareException failure)
        {
            return string.Equals(failure.RejectionReason, "UserInputRequired", StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>
        /// True when the middleware rejected the command for user input, or when the provider
        /// status is known to be USER_INPUT_REQUIRED.
        /// </summary>
        private static bool IsUserInputRequired(
            YodleeIntegrationService.MiddlewareOperationModel operation,
            YodleeProviderAccountStatusSnapshot state)
        {
            return string.Equals(operation?.RejectionReason, "UserInputRequired", StringComparison.OrdinalIgnoreCase)
                || (state.HasKnownProviderStatus && state.ProviderStatus == YodleeProviderAccountStatuses.USER_INPUT_REQUIRED);
        }

        /// <summary>
        /// Either an operation status of "completed" or a successful provider snapshot counts as
        /// completion.
        /// </summary>
        private static bool IsCompleted(
            YodleeIntegrationService.MiddlewareOperationModel operation,
            YodleeProviderAccountStatusSnapshot state)
        {
            return string.Equals(operation?.OperationStatus, "completed", StringComparison.OrdinalIgnoreCase)
                || state.IsSuccessful;
        }

        /// <summary>
        /// An unknown provider status never counts as failure here; only a known FAILED status or
        /// an operation status of "failed" does.
        /// </summary>
        private static bool IsFailed(
            YodleeIntegrationService.MiddlewareOperationModel operation,
            YodleeProviderAccountStatusSnapshot state)
        {
            return string.Equals(operation?.OperationStatus, "failed", StringComparison.OrdinalIgnoreCase)
                || (state.HasKnownProviderStatus && state.ProviderStatus == YodleeProviderAccountStatuses.FAILED);
        }

        /// <summary>
        /// Called only after the id has passed the strict parse in
        /// RefreshProviderAccountAndWaitAsync, so int.Parse here cannot fail on format.
        /// </summary>
        private static Palladium.ViewModels.YodleeIntegrationService.LinkedAccountDetailsModel
            CreateReconciliationAccount(
                string providerAccountId,
                YodleeMiddlewareException failure)
        {
            return new Palladium.ViewModels.YodleeIntegrationService.LinkedAccountDetailsModel
            {
                providerAccount = new[]
                {
                    new Palladium.ViewModels.YodleeIntegrationService.ProviderAccount
                    {
                        id = int.Parse(providerAccountId, System.Globalization.CultureInfo.InvariantCulture),
                        status = YodleeProviderAccountStatuses.IN_PROGRESS.ToString()
                    }
                },
                MiddlewareOperation = new Palladium.ViewModels.YodleeIntegrationService.MiddlewareOperationModel
                {
                    OperationStatus = failure.OperationStatus,
                    RejectionReason = failure.RejectionReason,
                    Retryable = failure.Retryable,
                    StatusCheckRequired = failure.StatusCheckRequired,
                    RetryAfterSeconds = failure.RetryAfterSeconds
                }
            };
        }

        /// <summary>
        /// Builds a message with up to three lines: a fixed sentence, the primary dataset status
        /// when it is not UNKNOWN (underscores become spaces and the text is lowercased, so A_B
        /// reads "a b"), and advice.
        /// </summary>
        private static YodleeMiddlewareException CreateTerminalRefreshFailure(
            YodleeProviderAccountStatusSnapshot state)
        {
            var reason = "The bank could not complete the transaction refresh.";
            if(state != null && state.PrimaryAdditionalStatus != YodleeDatasetAdditionalStatuses.UNKNOWN)
                reason += Environment.NewLine + "Yodlee reported account data status: "
                    + state.PrimaryAdditionalStatus.ToString().Replace('_', ' ').ToLowerInvariant() + ".";
            // If any dataset allows an update with credentials, the reconfigure advice wins over
            // the plain retry advice, even when another dataset allows a simple update.
            bool reverificationAllowed = state != null
                && state.Datasets.Any(dataset => dataset.HasKnownUpdateEligibility
                    && dataset.UpdateEligibility == YodleeDatasetUpdateEligibility.ALLOW_UPDATE_WITH_CREDENTIALS);
            bool refreshAllowed = state != null
                && state.Datasets.Any(dataset => dataset.HasKnownUpdateEligibility
                    && dataset.UpdateEligibility == YodleeDatasetUpdateEligibility.ALLOW_UPDATE);
            reason += Environment.NewLine + (reverificationAllowed
                ? "Open Bank Configuration and Re-Configure the bank connection before retrying Sync."
                : refreshAllowed
                    ? "Yodlee allows another data update. Please retry Sync."
                    : "Please retry Sync later or Re-Configure the bank connection if the problem continues.");
            return new YodleeMiddlewareException(reason);
        }

        /// <summary>
        /// Creates a new poller for each call, using the shared client, the injected delay and
        /// clock, the 3-second base interval, and either the given timeout or the configured one.
        /// persistStatus, when given, receives each status with its phase so callers can save
        /// progress as polling goes on.
        /// </summary>
        internal async Task<YodleeProviderAccountPollResult> PollProviderAccountStatusAsync(
            Palladium.ViewModels.YodleeIntegrationService.LinkedAccountDetailsModel linkedAccount,
            Action<string> reportProgress = null,
            CancellationToken cancellationToken = default,
            Func<Palladium.ViewModels.YodleeIntegrationService.AccountStatusModel, string, CancellationToken, Task> persistStatus = null,
            TimeSpan? hardTimeout = null,
            TimeSpan? maximumPollInterval = null)
        {
            return await new YodleeProviderAccountPoller(
                this.yodleeService,
                _providerAccountPollDelay,
                ProviderAccountPollInterval,
                hardTimeout ?? _providerAccountHardTimeout,
                _providerAccountPollUtcNow,
                maximumPollInterval)
                .PollAsync(
                    linkedAccount,
                    (status, phase) => ReportProviderAccountStatus(status, phase, reportProgress),
                    cancellationToken,
                    persistStatus);
        }

        /// <summary>
        /// The "pending" phase gets the pending wording; every other phase, such as "current",
        /// "resume" or "poll", gets the progress wording.
        /// </summary>
        private static void ReportProviderAccountStatus(
            YodleeProviderAccountStatusSnapshot status,
            string phase,
            Action<string> reportProgress)
        {
            reportProgress?.Invoke(string.Equals(phase, "pending", StringComparison.Ordinal) ? status.CreatePendingMessage() : status.CreateProgressMessage());
        }

        // To Fetch Banks from API
        public Task ProcessFetchYodleeBank()
        {
            // Public form of the catalog fetch: no progress reporting, no cancellation, and it
            // waits for the catalog to become ready.
            return this.ProcessFetchYodleeBank(null, CancellationToken.None, true);
        }
        /// <summary>
        /// Downloads the whole provider catalog in pages of 500 while holding the catalog gate. It
        /// saves only if the fetched total matches the reported count and at least one usable
        /// provider remains, so a partial download leaves the stored bank list as it was.
        /// </summary>
        internal async Task ProcessFetchYodleeBank(
            Action<int, int> reportProgress,
            CancellationToken cancellationToken = default,
            bool waitForCatalogReadiness = true)
        {
            await ProviderCatalogOperationGate.WaitAsync(cancellationToken);
            try
            {
                await CreateMiddlewareClient().AuthenticateAsync(Palladium.Common.Shared.SystemVariables.InstallKey, cancellationToken);

                // Calls the Core and Once variants because this method already holds the
                // non-reentrant gate.
                int totalBankCount = waitForCatalogReadiness
                    ? await this.WaitForProviderCatalogCoreAsync(cancellationToken)
                    : await this.GetProviderCatalogCountOnceAsync(cancellationToken);
                // Reports 0 of the total before the first page, so the UI can show the size of the
                // download before any page arrives.
                reportProgress?.Invoke(0, totalBankCount);
                if (totalBankCount > 0)
                {
                    List<BankEntity> supportedBanks = new List<BankEntity>();
                    int fetchedBankCount = 0;
                    // Example: a total of 1201 gives 3 pages, requested with skips 0, 500 and 1000
                    // and a top of 500.
                    int pageCount = (int)Math.Ceiling(totalBankCount / 500d);
                    for (int page = 0; page < pageCount; page++)
                    {
                        cancellationToken.ThrowIfCancellationRequested();
                        var providers = (await yodleeService.GetProvidersAsync(page * 500, 500, cancellationToken))?.provider
                            ?? new Palladium.ViewModels.YodleeIntegrationService.Provider[0];
                        // Counts every returned provider, including those later dropped for
                        // lacking a usable login URL, because the completeness check compares raw
                        // page sizes with the reported total.
                        fetchedBankCount += providers.Length;
                        supportedBanks.AddRange(providers
                        .Where(HasUsableLoginUrl)
                        .Select(provider => new BankEntity()
                        {
                            BankName = provider.name,
                            BankId = provider.id.ToString(),
                            CountryISOCode = Convert.ToString(provider.countryISOCode)
                        }));
                        // The reported figure is capped at the total, in case pages return more
                        // providers than the count announced.
                        reportProgress?.Invoke(Math.Min(totalBankCount, fetchedBankCount), totalBankCount);
                    }

                    if (fetchedBankCount != totalBankCount)
                    {
                        throw new YodleeMiddlewareException(
                            "The middleware returned an incomplete provider catalog. " +
                            "The stored bank list has been retained.");
                    }

                    await this.SaveSupportedBanksAsync(
                        NormalizeSupportedBanks(supportedBanks),
                        cancellationToken);
                }
            }
            finally
            {
                ProviderCatalogOperationGate.Release();
            }
        }

        /// <summary>
        /// Drops null entries and entries with a blank BankId, then keeps the last entry for each
        /// BankId, compared ordinally. Example: two entries with BankId "12" keep the later one,
        /// but "12" and " 12" are kept as separate banks.
        /// </summary>
        internal static IReadOnlyCollection<BankEntity> NormalizeSupportedBanks(
            IReadOnlyCollection<BankEntity> supportedBanks)
        {
            var normalizedBanks = (supportedBanks ?? new BankEntity[0])
                .Where(bank => bank != null && !string.IsNullOrWhiteSpace(bank.BankId))
                .GroupBy(bank => bank.BankId, StringComparer.Ordinal)
                .Select(group => group.Last())
                .ToList();
            // Throws instead of returning an empty list, so a catalog with no usable providers
            // never replaces the stored banks.
            if (normalizedBanks.Count == 0)
            {
                throw new YodleeMiddlewareException(
                    "The middleware returned no usable providers. The stored bank list has been retained.");
            }

            return normalizedBanks;
        }

        /// <summary>
        /// Gate-taking wrapper for callers that do not already hold the catalog gate. With
        /// waitForCatalogReadiness false it makes a single count check, and any failure comes
        /// straight back.
        /// </summary>
        private async Task<int> WaitForProviderCatalogAsync(
            CancellationToken cancellationToken,
            bool waitForCatalogReadiness = true)
        {
            await ProviderCatalogOperationGate.WaitAsync(cancellationToken);
            try
            {
                return waitForCatalogReadiness
                    ? await this.WaitForProviderCatalogCoreAsync(cancellationToken)
                    : await this.GetProviderCatalogCountOnceAsync(cancellationToken);
            }
            finally
            {
                ProviderCatalogOperationGate.Release();
            }
        }

        /// <summary>
        /// Retries the count check every two seconds for at most two minutes. Transient failures,
        /// including a count of zero, are retried; any other middleware error ends the wait at
        /// once, rethrown as non-transient.
        /// </summary>
        private async Task<int> WaitForProviderCatalogCoreAsync(CancellationToken cancellationToken)
        {
            using (var deadline = CancellationTokenSource
                .CreateLinkedTokenSource(cancellationToken))
            {
                // The linked source lets the two-minute deadline and the caller's token both stop
                // the count request and the delay.
                deadline.CancelAfter(ProviderCatalogReadinessTimeout);

                while (true)
                {
                    try
                    {
                        // Returns the first positive count, so a ready catalog costs a single
                        // request.
                        return await this.GetProviderCatalogCountOnceAsync(deadline.Token);
                    }
                    catch (YodleeMiddlewareException exception)
                        when (exception.IsTransient)
                    {
                    }
                    catch (YodleeMiddlewareException exception)
                    {
                        throw new YodleeMiddlewareException(
                            "Yodlee provider details are unavailable. The stored bank list is still available; please try again.",
                            exception.StatusCode,
                            false,
                            exception.TraceId);
                    }

                    try
                    {
                        await _providerAccountPollDelay(ProviderCatalogReadinessInterval, deadline.Token);
                    }
                    catch (OperationCanceledException)
                        when (!cancellationToken.IsCancellationRequested && deadline.IsCancellationRequested)
                    {
                        throw new YodleeMiddlewareException(
                            "The stored bank list is available, but Yodlee is still preparing provider details. Please try again.");
                    }
                }
            }
        }

        /// <summary>
        /// Makes one count request. A missing or non-positive count becomes a transient error so
        /// readiness waiting keeps retrying. Middleware errors are rewrapped with a message saying
        /// the stored bank list is still available, keeping their status code, transient flag and
        /// trace id.
        /// </summary>
        private async Task<int> GetProviderCatalogCountOnceAsync(
            CancellationToken cancellationToken)
        {
            try
            {
                // Any null along the response path counts as zero and so goes through the
                // not-ready branch below.
                int totalBankCount = (await yodleeService.GetYodleeBankCountAsync(cancellationToken))?.TOTAL?.count ?? 0;
                if (totalBankCount <= 0)
                {
                    throw new YodleeMiddlewareException(
                        "Yodlee provider details are not ready. The stored bank list is still available; please try again.",
                        null,
                        true);
                }

                return totalBankCount;
            }
            catch (OperationCanceledException)
            {
                // Cancellation passes through unchanged, so callers can tell it apart from
                // middleware errors.
                throw;
            }
            catch (YodleeMiddlewareException exception)
            {
                // This catch also rewraps the not-ready exception thrown just above. Its transient
                // flag of true is kept, which is what lets WaitForProviderCatalogCoreAsync retry
                // it.
                throw new YodleeMiddlewareException(
                    "Yodlee provider details are unavailable. The stored bank list is still available; please try again.",
                    exception.StatusCode,
                    exception.IsTransient,
                    exception.TraceId);
            }
        }

        /// <summary>
        /// Public transaction page fetch. bankId is accepted but not used. skip and top are passed
        /// as strings to the middleware.
        /// </summary>
        public async Task<TransactionsModel> ProcessFetchYodleeBankStatement(
            string bankId,
            string bankAccountId,
            DateTime fromDate,
            DateTime toDate,
            string skip = "0",
            string top = "500")
        {
            var responseContent = await this.ProcessFetchYodleeTransactionPage(
                bankAccountId, fromDate, toDate, skip, top);

            // Copies the middleware page into the return model by serializing it and deserializing
            // it with Json.NET, so only properties whose JSON names match are carried across.
            var serialized = JsonConvert.SerializeObject(responseContent);
            var bankStatementResult = JsonConvert.DeserializeObject<TransactionsModel>(serialized);
            if (bankStatementResult?.transaction == null)
            {
                throw new YodleeMiddlewareException(
                    "The Yodlee middleware returned an invalid transaction response.");
            }

            return bankStatementResult;
        }

        /// <summary>
        /// String-date variant: dates are formatted as yyyy-MM-dd and authentication runs without a
        /// cancellation token.
        /// </summary>
        internal async Task<YodleeIntegrationService.TransactionsModel> ProcessFetchYodleeTransactionPage(
            string bankAccountId,
            DateTime fromDate,
            DateTime toDate,
            string skip = "0",
            string top = "500")
        {
            await this.AuthenticateYodleeAsync();
            var responseContent = await this.yodleeService.GetTransactionsAsync(
                fromDate.ToString("yyyy-MM-dd"),
                toDate.ToString("yyyy-MM-dd"),
                bankAccountId,
                skip,
                top);
            if (responseContent?.transaction == null)
            {
                throw new YodleeMiddlewareException(
                    "The Yodlee middleware returned an invalid transaction response.");
            }

            return responseContent;
        }

        /// <summary>
        /// Cancellable variant: dates are passed as DateTime values, and skip and top are parsed
        /// with the invariant culture, so non-numeric text throws FormatException before any
        /// request is sent.
        /// </summary>
        internal async Task<YodleeIntegrationService.TransactionsModel> ProcessFetchYodleeTransactionPage(
            string bankAccountId,
            DateTime fromDate,
            DateTime toDate,
            string skip,
            string top,
            CancellationToken cancellationToken)
        {
            await this.CreateMiddlewareClient().AuthenticateAsync(
                Palladium.Common.Shared.SystemVariables.InstallKey, cancellationToken);
            var responseContent = await this.yodleeService.GetTransactionsAsync(
                fromDate,
                toDate,
                bankAccountId,
                int.Parse(skip, System.Globalization.CultureInfo.InvariantCulture),
                int.Parse(top, System.Globalization.CultureInfo.InvariantCulture),
                cancellationToken);
            if (responseContent?.transaction == null)
            {
                throw new YodleeMiddlewareException(
                    "The Yodlee middleware returned an invalid transaction response.");
            }

            return responseContent;
        }

        /// <summary>
        /// Public link entry point: no progress reporting, no cancellation, and it waits for the
        /// catalog. It returns only the account list from the link result.
        /// </summary>
        public Task<AccountListModel> ProcessBankVerifyWithYodlee(string bankId)
        {
            return this.ProcessBankVerifyWithYodlee(bankId, null, CancellationToken.None);
        }

        internal async Task<AccountListModel> ProcessBankVerifyWithYodlee(
            string bankId,
            Action<string> reportProgress,
            CancellationToken cancellationToken)
        {
            return await ProcessBankVerifyWithYodlee(
                bankId,
                reportProgress,
                true,
                cancellationToken);
        }

        /// <summary>
        /// Returns null when the link result is null; for other non-completed results it returns
        /// whatever their Accounts property holds.
        /// </summary>
        internal async Task<AccountListModel> ProcessBankVerifyWithYodlee(
            string bankId,
            Action<string> reportProgress,
            bool waitForCatalogReadiness,
            CancellationToken cancellationToken)
        {
            var result = await this.ProcessBankLinkWithYodleeAsync(
                bankId,
                reportProgress,
                waitForCatalogReadiness,
                cancellationToken);
            return result?.Accounts;
        }

        /// <summary>
        /// Links a bank as a durable attempt. It claims an attempt for this tenant, user and
        /// provider, resumes one that someone else left in flight, or runs the credential and MFA
        /// flow, writing each state change through the attempt service with optimistic concurrency.
        /// A per-installation, per-provider gate lets only one run in this process work on a given
        /// bank at a time.
        /// </summary>
        internal async Task<YodleeBankLinkResult> ProcessBankLinkWithYodleeAsync(
            string bankId,
            Action<string> reportProgress,
            bool waitForCatalogReadiness,
            CancellationToken cancellationToken,
            Action<bool> reportUserInputState = null,
            bool showErrors = true)
        {
            // Instances built without durable services hand the whole operation to a new instance
            // built from the static factories, passing on the same client and arguments.
            if (_yodleeLinkAttemptService == null || _yodleeIdentifierFingerprintService == null)
            {
                var configuredWorkflow = this.CreateConfiguredLinkingWorkflow();
                if (configuredWorkflow == null)
                    throw new InvalidOperationException("Durable Yodlee linking persistence is not configured.");

                return await configuredWorkflow.ProcessBankLinkWithYodleeAsync(
                    bankId,
                    reportProgress,
                    waitForCatalogReadiness,
                    cancellationToken,
                    reportUserInputState,
                    showErrors);
            }

            // The scope key is a hash of the install key and the trimmed bank id, so every run for
            // the same bank in this installation waits on the same gate.
            var pendingLink = YodleePendingLinkRegistry.GetOrAdd(CreatePendingLinkScopeKey(bankId));
            await pendingLink.Gate.WaitAsync(cancellationToken);
            YodleeLinkAttemptResponse attempt = null;
            try
            {
                try
                {
                    await this.CreateMiddlewareClient().AuthenticateAsync(Palladium.Common.Shared.SystemVariables.InstallKey, cancellationToken);
                    var scope = this.CreateLinkAttemptScope(bankId);
                    // A new random AttemptId is proposed on each claim. When the service returns
                    // an existing attempt instead, Claimed is false and that attempt is resumed
                    // rather than duplicated.
                    var claim = await _yodleeLinkAttemptService.ClaimAsync(new ClaimYodleeLinkAttemptRequest
                    {
                        AttemptId = Guid.NewGuid(),
                        TenantFingerprint = scope.TenantFingerprint,
                        UserFingerprint = scope.UserFingerprint,
                        ProviderId = bankId.Trim()
                    }, cancellationToken);

                    // Set as soon as the claim returns, so the cancellation and error handlers
                    // below can cancel an attempt that was never submitted.
                    attempt = claim.Attempt;
                    if (attempt == null)
                        throw new InvalidOperationException("The Yodlee linking attempt could not be initialized.");

                    var diagnosticContext = new YodleeWorkflowDiagnosticContext(attempt.AttemptId);
                    var diagnosticScope = YodleeMiddlewareDiagnosticLog.BeginWorkflow(diagnosticContext);
                    try
                    {
                        this.ApplyDiagnosticAttemptState(diagnosticContext, attempt);
                        if (!claim.Claimed)
                        {
                            // Resume returns null only after it has marked a stale attempt
                            // Expired. In that case one new claim is tried; any other result ends
                            // this run.
                            var resumed = await this.ResumeSubmittedAttemptAsync(
                                attempt,
                                diagnosticContext,
                                reportProgress,
                                cancellationToken);
                            if (resumed == null)
                            {
                                claim = await _yodleeLinkAttemptService.ClaimAsync(new ClaimYodleeLinkAttemptRequest
                                {
                                    AttemptId = Guid.NewGuid(),
                                    TenantFingerprint = scope.TenantFingerprint,
                                    UserFingerprint = scope.UserFingerprint,
                                    ProviderId = bankId.Trim()
                                }, cancellationToken);
                                // If another run claimed the slot between the expiry and this
                                // claim, this run reports Pending instead of competing with it.
                                if (!claim.Claimed || claim.Attempt == null)
                                {
                                    return YodleeBankLinkResult.Pending(
                                        "The existing bank link is still active. Palladium will continue checking that attempt.");
                                }

                                attempt = claim.Attempt;
                                // The diagnostic context follows the new attempt id from here on.
                                diagnosticContext.Reset(attempt.AttemptId);
                                this.ApplyDiagnosticAttemptState(diagnosticContext, attempt);
                            }
                            else
                            {
                                return resumed;
                            }
                        }

                        try
                        {
                            await this.WaitForProviderCatalogAsync(
                                cancellationToken,
                                waitForCatalogReadiness);
                        }
                        catch (YodleeMiddlewareException catalogException)
                        {
                            // With readiness waiting on, the catalog failure goes to the general
                            // handler, which cancels the unsubmitted attempt and shows the error.
                            // Without waiting, the attempt is cancelled here, the message goes to
                            // progress, and no error dialog appears.
                            if (waitForCatalogReadiness)
                                throw;

                            await this.UpdateAttemptAsync(
                                attempt,
                                YodleeLinkAttemptWorkflowState.Cancelled,
                                null,
                                null,
                                cancellationToken);
                            reportProgress?.Invoke(catalogException.Message);
                            return YodleeBankLinkResult.NoResult();
                        }

                        var loginProviders = await this.yodleeService.GetProviderLoginAsync(bankId, cancellationToken);
                        var provider = loginProviders?.provider?.FirstOrDefault();
                        if (provider == null)
                        {
                            await this.UpdateAttemptAsync(attempt, YodleeLinkAttemptWorkflowState.Failed, null, null, cancellationToken);
                            throw new InvalidOperationException("The selected bank did not return provider details.");
                        }

                        // The dialog edits the two-row credential form in place; the typed values
                        // are read back from it when the link request is built.
                        var credentialInputForm = CreateCredentialInputForm();
                        var loginDialog = new YodleeMFAUserInput(credentialInputForm, "Bank Login");
                        // The dialog runs synchronously and the token cannot interrupt it, so
                        // cancellation is checked again right after it closes.
                        var loginAccepted = ShowUserInputDialog(
                            () => loginDialog.ShowDialog() == true,
                            reportUserInputState);
                        cancellationToken.ThrowIfCancellationRequested();
                        if (!loginAccepted)
                        {
                            await this.UpdateAttemptAsync(attempt, YodleeLinkAttemptWorkflowState.Cancelled, null, null, cancellationToken);
                            return YodleeBankLinkResult.Cancelled();
                        }

                        var publicKeyResult = await this.yodleeService.GetPublicKeyAsync(cancellationToken);
                        // Key and alias are both checked before the attempt moves to
                        // ProviderConnecting, so a bad key response never leaves an attempt that
                        // appears to be submitting.
                        if (publicKeyResult?.publicKey == null
                            || string.IsNullOrWhiteSpace(publicKeyResult.publicKey.key)
                            || string.IsNullOrWhiteSpace(publicKeyResult.publicKey.alias))
                        {
                            throw new InvalidOperationException("The Yodlee middleware returned an invalid public-key response.");
                        }

                        // This concurrency-checked update is the point after which credentials may
                        // reach Yodlee. If another writer changed the attempt first, this run
                        // stops with Pending and sends nothing.
                        var submittingUpdate = await this.UpdateAttemptAsync(
                            attempt,
                            YodleeLinkAttemptWorkflowState.ProviderConnecting,
                            null,
                            null,
                            cancellationToken);
                        if (submittingUpdate.Outcome != YodleeLinkAttemptUpdateOutcome.Updated)
                        {
                            return YodleeBankLinkResult.Pending(
                                "Another bank-link operation is already continuing this attempt.");
                        }

                        attempt = submittingUpdate.Attempt;
                        this.ApplyDiagnosticAttemptState(diagnosticContext, attempt);
                        var linkedAccountDetailsResult = await this.yodleeService.LinkCredentialsAsync(
                            this.CreateCredentialLinkRequest(
                                provider.id,
                                credentialInputForm,
                                publicKeyResult.publicKey.@alias,
                                publicKeyResult.publicKey.key),
                            cancellationToken);

                        if (linkedAccountDetailsResult == null)
                        {
                            throw new InvalidOperationException("The Yodlee middleware returned an invalid linked-account status.");
                        }

                        // Persisting right after the response saves the provider account id and
                        // request id, which later resumes need in order to query status without
                        // submitting again.
                        attempt = await this.PersistAttemptStatusAsync(attempt, linkedAccountDetailsResult, false, cancellationToken);
                        this.ApplyDiagnosticAttemptState(diagnosticContext, attempt);
                        return await this.CompleteSubmittedLinkAsync(
                            attempt,
                            linkedAccountDetailsResult,
                            diagnosticContext,
                            reportProgress,
                            cancellationToken);
                    }
                    finally
                    {
                        diagnosticScope?.Dispose();
                    }
                }
                catch (OperationCanceledException)
                {
                    // The token may already be cancelled, so the cleanup inside uses its own
                    // token. It only marks attempts that were never submitted.
                    await this.CancelUnsubmittedAttemptAsync(attempt);
                    throw;
                }
                catch (YodleeLinkAttemptSupersededException exception)
                {
                    return YodleeBankLinkResult.Pending(
                        "Another bank-link operation changed this attempt. Refresh to continue from its latest saved state.");
                }
                catch (Exception exception)
                {
                    await this.CancelUnsubmittedAttemptAsync(attempt);
                    // The workflow failure is recorded under the name ProcessBankVerifyWithYodlee,
                    // with credentials as the input shape and provider account status as the
                    // output shape.
                    YodleeMiddlewareDiagnosticLog.WriteWorkflowFailure(
                        YodleeDiagnosticComponent.IntegrationWorkflow,
                        YodleeDiagnosticOperation.LinkCredentials,
                        nameof(ProcessBankVerifyWithYodlee),
                        "account-link",
                        exception,
                        YodleeDiagnosticDataShape.Credentials,
                        outputShape: YodleeDiagnosticDataShape.ProviderAccountStatus);
                    if (showErrors)
                        ErrorDialog.ShowDialog(exception, false);
                    return YodleeBankLinkResult.NoResult();
                }
            }
            finally
            {
                // The gate is released on every path, including early Pending returns and rethrown
                // cancellation.
                pendingLink.Gate.Release();
            }
        }

        /// <summary>
        /// Returns null unless both factories are registered. Otherwise it builds an instance with
        /// fresh durable services and this instance's middleware client, creating the client first
        /// if needed.
        /// </summary>
        private YodleeIntegrationViewModel CreateConfiguredLinkingWorkflow()
        {
            Func<IYodleeLinkAttemptService> attemptFactory;
            Func<IYodleeIdentifierFingerprintService> fingerprintFactory;
            lock (DurableLinkingCompositionGate)
            {
                attemptFactory = _defaultLinkAttemptServiceFactory;
                fingerprintFactory = _defaultIdentifierFingerprintServiceFactory;
            }

            return attemptFactory == null || fingerprintFactory == null
                ? null
                : new YodleeIntegrationViewModel(
                    this.CreateMiddlewareClient(),
                    attemptFactory(),
                    fingerprintFactory());
        }

        /// <summary>
        /// Marks the attempt Cancelled only while it is still Submitting and has no provider
        /// account id, that is, before anything could have reached Yodlee. Any other attempt is
        /// left unchanged for a later resume.
        /// </summary>
        private async Task CancelUnsubmittedAttemptAsync(YodleeLinkAttemptResponse attempt)
        {
            if (attempt == null
                || attempt.WorkflowState != YodleeLinkAttemptWorkflowState.Submitting
                || !string.IsNullOrWhiteSpace(attempt.ProviderAccountId))
                return;

            try
            {
                // Runs with CancellationToken.None so the cleanup still goes through when the
                // workflow itself was cancelled.
                await this.UpdateAttemptAsync(
                    attempt,
                    YodleeLinkAttemptWorkflowState.Cancelled,
                    null,
                    null,
                    CancellationToken.None);
            }
            catch (Exception exception)
            {
                // Every other exception from the cleanup is logged and swallowed, so the caller
                // still sees the original failure.
                if (exception is OutOfMemoryException)
                    throw;

                // Do not mask the original workflow failure.
                ErrorDialog.LogError(exception);
            }
        }

        /// <summary>
        /// Decides what to do with an attempt claimed by someone else. With no provider account id
        /// yet, it either expires a timed-out attempt (returning null so the caller may claim
        /// again) or reports Pending. With an id, it reads the current Yodlee status and continues
        /// from there.
        /// </summary>
        private async Task<YodleeBankLinkResult> ResumeSubmittedAttemptAsync(
            YodleeLinkAttemptResponse attempt,
            YodleeWorkflowDiagnosticContext diagnosticContext,
            Action<string> reportProgress,
            CancellationToken cancellationToken)
        {
            if (string.IsNullOrWhiteSpace(attempt.ProviderAccountId))
            {
                if (DateTimeOffset.UtcNow >= attempt.ExpiresUtc)
                {
                    var expireUpdate = await this.UpdateAttemptAsync(
                        attempt,
                        YodleeLinkAttemptWorkflowState.Expired,
                        null,
                        null,
                        cancellationToken);
                    // Returns null only if this run's expiry write succeeded. If another writer
                    // changed the attempt in between, the Pending message below is returned
                    // instead.
                    if (expireUpdate.Outcome == YodleeLinkAttemptUpdateOutcome.Updated)
                        return null;
                }

                return YodleeBankLinkResult.Pending(
                    "The bank-link request is still being submitted. Palladium will not submit another request while its outcome is pending.");
            }

            // Staleness is measured against the attempt's ExpiresUtc and the local UTC clock.
            bool isStale = DateTimeOffset.UtcNow >= attempt.ExpiresUtc;

            // The ProviderConnecting state is stored before MFA submission.
            if (!isStale && HasActiveMfaSubmissionLease(attempt))
            {
                return YodleeBankLinkResult.Pending(
                    "The current bank verification response is being submitted. Palladium will continue checking that attempt.");
            }

            // Status is looked up by the saved provider account id and request id, and is
            // persisted as a polled status before any decision is made.
            var linkedAccountDetailsModel = await this.LoadCurrentAttemptStatusAsync(attempt, cancellationToken);
            attempt = await this.PersistAttemptStatusAsync(attempt, linkedAccountDetailsModel, true, cancellationToken);
            var state = YodleeProviderAccountStatusPresenter.Create(
                linkedAccountDetailsModel.providerAccount.First());
            // A stale attempt is expired unless Yodlee already reports success or a known FAILED
            // status. Those two outcomes are finished through CompleteSubmittedLinkAsync so the
            // attempt gets its final state.
            if (isStale
                && !state.IsSuccessful
                && (!state.HasKnownProviderStatus
                    || state.ProviderStatus != YodleeProviderAccountStatuses.FAILED))
            {
                var expireUpdate = await this.UpdateAttemptAsync(
                    attempt,
                    YodleeLinkAttemptWorkflowState.Expired,
                    linkedAccountDetailsModel,
                    null,
                    cancellationToken);
                if (expireUpdate.Outcome == YodleeLinkAttemptUpdateOutcome.Updated)
                    return null;

                return YodleeBankLinkResult.Pending(
                    "The existing bank link is still active. Palladium will continue checking that attempt.");
            }

            return await this.CompleteSubmittedLinkAsync(
                attempt,
                linkedAccountDetailsModel,
                diagnosticContext,
                reportProgress,
                cancellationToken);
        }

        /// <summary>
        /// Moves a submitted attempt to its next state from one provider account status. Non-final
        /// statuses are polled, success loads the accounts and marks the attempt Completed, a login
        /// challenge is answered through MFA, and any other status marks the attempt Failed. After
        /// an MFA answer or a superseded update it calls itself with fresh status until a final
        /// result or an exception.
        /// </summary>
        private async Task<YodleeBankLinkResult> CompleteSubmittedLinkAsync(
            YodleeLinkAttemptResponse attempt,
            Palladium.ViewModels.YodleeIntegrationService.LinkedAccountDetailsModel linkedAccountDetailsModel,
            YodleeWorkflowDiagnosticContext diagnosticContext,
            Action<string> reportProgress,
            CancellationToken cancellationToken)
        {
            var account = linkedAccountDetailsModel?.providerAccount?.FirstOrDefault();
            if (account == null || account.id <= 0)
            {
                throw new InvalidOperationException("The Yodlee middleware returned an invalid linked-account status.");
            }

            YodleeProviderAccountStatusSnapshot state = YodleeProviderAccountStatusPresenter.Create(account);
            ReportProviderAccountStatus(state, "current", reportProgress);
            // Keeps the first non-null login form, because the challenge fingerprint and the MFA
            // dialog both use it.
            this.tempLoginForm = account.loginForm?.FirstOrDefault(form => form != null);

            if (state.ShouldContinuePolling)
            {
                var pollResult = await this.PollProviderAccountStatusAsync(
                    linkedAccountDetailsModel,
                    reportProgress,
                    cancellationToken,
                    async (status, phase, token) =>
                    {
                        attempt = await this.PersistAttemptStatusAsync(
                            attempt,
                            CreateLinkedAccount(status),
                            phase == "poll",
                            token);
                        this.ApplyDiagnosticAttemptState(diagnosticContext, attempt);
                    });
                // Keeps the earlier model if the last polled status has no account with a positive
                // id.
                var polledState = CreateLinkedAccount(pollResult.AccountStatus);
                if (polledState != null)
                {
                    linkedAccountDetailsModel = polledState;
                }

                if (pollResult.IsPending)
                {
                    // Polling ran out of time without a final status, so the attempt stays as last
                    // saved and the caller is told it is still pending.
                    return YodleeBankLinkResult.Pending(pollResult.LatestState.CreatePendingMessage());
                }

                account = pollResult.AccountStatus?.providerAccount?.FirstOrDefault();
                if (account == null)
                {
                    throw new InvalidOperationException("The Yodlee middleware returned an invalid linked-account status.");
                }

                state = pollResult.LatestState;
                this.tempLoginForm = account.loginForm?.FirstOrDefault(form => form != null);
            }

            if (state.IsSuccessful)
            {
                // ProviderAccountId is set before the account list is fetched, so it is already
                // assigned even if the Completed write is later superseded.
                var providerAccountId = this.ProviderAccountId = account.id.ToString(System.Globalization.CultureInfo.InvariantCulture);
                var bankAccountList = await this.yodleeService.GetBankAccountListAsync(providerAccountId);
                cancellationToken.ThrowIfCancellationRequested();
                // Copies the middleware account list into AccountListModel by serializing it and
                // deserializing it with Json.NET.
                var accounts = JsonConvert.DeserializeObject<AccountListModel>(
                    JsonConvert.SerializeObject(bankAccountList));
                var completedUpdate = await this.UpdateAttemptAsync(
                    attempt,
                    YodleeLinkAttemptWorkflowState.Completed,
                    linkedAccountDetailsModel,
                    null,
                    cancellationToken);
                // A concurrent writer makes this throw a superseded exception, which the caller
                // turns into Pending even though the accounts were fetched.
                attempt = RequireUpdatedAttempt(completedUpdate);
                this.ApplyDiagnosticAttemptState(diagnosticContext, attempt);
                return YodleeBankLinkResult.Completed(accounts, providerAccountId);
            }

            if (state.HasLoginChallenge || (state.HasKnownProviderStatus && state.ProviderStatus == YodleeProviderAccountStatuses.USER_INPUT_REQUIRED))
            {
                // A status that asks for user input but has no usable login form cannot be
                // answered here, so the attempt is marked Failed and the status message is thrown.
                if (!state.HasLoginChallenge || this.tempLoginForm == null)
                {
                    await this.UpdateAttemptAsync(
                        attempt,
                        YodleeLinkAttemptWorkflowState.Failed,
                        linkedAccountDetailsModel,
                        null,
                        cancellationToken);
                    throw new InvalidOperationException(state.CreateProgressMessage());
                }

                // The fingerprint covers the request id and the structure of the form, but not the
                // values typed into it, so the same challenge gives the same fingerprint before
                // and after the user answers it.
                var challengeFingerprint = this.CreateChallengeFingerprint(account.requestId, this.tempLoginForm);
                var challengeUpdate = await this.UpdateAttemptAsync(
                    attempt,
                    YodleeLinkAttemptWorkflowState.ChallengeRequired,
                    linkedAccountDetailsModel,
                    challengeFingerprint,
                    cancellationToken);
                // Not getting the ChallengeRequired write means another run moved the attempt. If
                // that run is submitting, wait for it; otherwise reload the status and decide
                // again instead of showing a challenge that may already be answered.
                if (challengeUpdate.Outcome != YodleeLinkAttemptUpdateOutcome.Updated)
                {
                    attempt = challengeUpdate.Attempt ?? attempt;
                    if (HasActiveMfaSubmissionLease(attempt))
                    {
                        return YodleeBankLinkResult.Pending(
                            "The current bank verification response is being submitted. Palladium will continue checking that attempt.");
                    }

                    linkedAccountDetailsModel = await this.LoadCurrentAttemptStatusAsync(attempt, cancellationToken);
                    return await this.CompleteSubmittedLinkAsync(
                        attempt,
                        linkedAccountDetailsModel,
                        diagnosticContext,
                        reportProgress,
                        cancellationToken);
                }

                attempt = challengeUpdate.Attempt;
                this.ApplyDiagnosticAttemptState(diagnosticContext, attempt);
                // Declining returns Cancelled without any further update to the stored attempt.
                var accepted = await this._mfaChallengeInput(this.tempLoginForm, cancellationToken);
                cancellationToken.ThrowIfCancellationRequested();
                if (!accepted)
                {
                    return YodleeBankLinkResult.Cancelled();
                }

                // The dialog may have been open a long time. If the saved attempt now points at a
                // different request or challenge, the answers are not sent, and the current status
                // is loaded and handled instead.
                if (!string.Equals(attempt.RequestId, account.requestId, StringComparison.Ordinal)
                    || !string.Equals(attempt.ChallengeFingerprint, challengeFingerprint, StringComparison.Ordinal))
                {
                    linkedAccountDetailsModel = await this.LoadCurrentAttemptStatusAsync(attempt, cancellationToken);
                    return await this.CompleteSubmittedLinkAsync(
                        attempt,
                        linkedAccountDetailsModel,
                        diagnosticContext,
                        reportProgress,
                        cancellationToken);
                }

                // Writing ProviderConnecting with a provider account id is what
                // HasActiveMfaSubmissionLease looks for, so for two minutes other runs report
                // Pending instead of sending answers again.
                var submittingUpdate = await this.UpdateAttemptAsync(
                    attempt,
                    YodleeLinkAttemptWorkflowState.ProviderConnecting,
                    linkedAccountDetailsModel,
                    challengeFingerprint,
                    cancellationToken);
                if (submittingUpdate.Outcome != YodleeLinkAttemptUpdateOutcome.Updated)
                {
                    attempt = submittingUpdate.Attempt ?? attempt;
                    if (HasActiveMfaSubmissionLease(attempt))
                    {
                        return YodleeBankLinkResult.Pending(
                            "The current bank verification response is being submitted. Palladium will continue checking that attempt.");
                    }

                    linkedAccountDetailsModel = await this.LoadCurrentAttemptStatusAsync(attempt, cancellationToken);
                    return await this.CompleteSubmittedLinkAsync(
                        attempt,
                        linkedAccountDetailsModel,
                        diagnosticContext,
                        reportProgress,
                        cancellationToken);
                }

                attempt = submittingUpdate.Attempt;
                diagnosticContext.WorkflowState = "SubmittingMfa";
                // The token is not passed to this call, so cancellation is seen only after the
                // middleware replies.
                var mfaAccount = await this.yodleeService.VerifyAccountWithMFAUserInputsAsync(
                    this.tempLoginForm,
                    account.id.ToString(System.Globalization.CultureInfo.InvariantCulture));
                cancellationToken.ThrowIfCancellationRequested();

                if (mfaAccount == null)
                {
                    throw new InvalidOperationException("The Yodlee middleware returned an invalid linked-account status.");
                }

                linkedAccountDetailsModel = mfaAccount;
                // The reply is persisted as a non-polled status, then handled by calling this
                // method again, since it may be success, another challenge or a non-final status.
                attempt = await this.PersistAttemptStatusAsync(attempt, mfaAccount, false, cancellationToken);
                this.ApplyDiagnosticAttemptState(diagnosticContext, attempt);
                return await this.CompleteSubmittedLinkAsync(
                    attempt,
                    linkedAccountDetailsModel,
                    diagnosticContext,
                    reportProgress,
                    cancellationToken);
            }

            await this.UpdateAttemptAsync(attempt, YodleeLinkAttemptWorkflowState.Failed, linkedAccountDetailsModel, null, cancellationToken);
            throw new InvalidOperationException(state.CreateProgressMessage());
        }

        /// <summary>
        /// Example: an attempt in ProviderConnecting with a provider account id, last updated 90
        /// seconds ago, holds the lease; after 3 minutes it does not. An attempt with no provider
        /// account id never holds it.
        /// </summary>
        private static bool HasActiveMfaSubmissionLease(YodleeLinkAttemptResponse attempt)
        {
            return attempt != null
                && attempt.WorkflowState == YodleeLinkAttemptWorkflowState.ProviderConnecting
                && !string.IsNullOrWhiteSpace(attempt.ProviderAccountId)
                && DateTimeOffset.UtcNow < attempt.UpdatedUtc.Add(MfaSubmissionLeaseDuration);
        }

        /// <summary>
        /// Needs a saved provider account id that parses as a positive number with no sign or
        /// spaces. Status is then queried with the saved id and request id, and the response must
        /// contain an account with a positive id.
        /// </summary>
        private async Task<Palladium.ViewModels.YodleeIntegrationService.LinkedAccountDetailsModel> LoadCurrentAttemptStatusAsync(
            YodleeLinkAttemptResponse attempt,
            CancellationToken cancellationToken)
        {
            if (attempt == null
                || !int.TryParse(
                    attempt.ProviderAccountId,
                    System.Globalization.NumberStyles.None,
                    System.Globalization.CultureInfo.InvariantCulture,
                    out var savedProviderAccountId)
                || savedProviderAccountId <= 0)
            {
                throw new InvalidOperationException("The saved Yodlee linking attempt is missing its provider reference.");
            }

            var accountStatus = await this.yodleeService.GetProviderAccountStatusAsync(
                attempt.ProviderAccountId,
                attempt.RequestId,
                cancellationToken);
            var linkedAccount = CreateLinkedAccount(accountStatus);
            if (linkedAccount == null)
            {
                throw new InvalidOperationException("The Yodlee middleware returned an invalid linked-account status.");
            }

            return linkedAccount;
        }

        /// <summary>
        /// Maps the provider status to the workflow state to save: a known FAILED becomes Failed, a
        /// known USER_INPUT_REQUIRED becomes ChallengeRequired, and anything else, including
        /// success, becomes Polling. Completed is written separately by the caller. Returns the
        /// updated attempt, or throws if another writer got there first.
        /// </summary>
        private async Task<YodleeLinkAttemptResponse> PersistAttemptStatusAsync(
            YodleeLinkAttemptResponse attempt,
            Palladium.ViewModels.YodleeIntegrationService.LinkedAccountDetailsModel linkedAccount,
            bool statusWasPolled,
            CancellationToken cancellationToken)
        {
            var account = linkedAccount?.providerAccount?.FirstOrDefault();
            var state = YodleeProviderAccountStatusPresenter.Create(account);
            var workflowState = YodleeLinkAttemptWorkflowState.Polling;
            if (state.HasKnownProviderStatus && state.ProviderStatus == YodleeProviderAccountStatuses.FAILED)
            {
                workflowState = YodleeLinkAttemptWorkflowState.Failed;
            }
            else if (state.HasKnownProviderStatus && state.ProviderStatus == YodleeProviderAccountStatuses.USER_INPUT_REQUIRED)
            {
                workflowState = YodleeLinkAttemptWorkflowState.ChallengeRequired;
            }

            // Saves the fingerprint of any challenge in the response, so a later run can tell
            // whether the pending challenge has changed.
            var loginForm = account?.loginForm?.FirstOrDefault(form => form != null);
            var challengeFingerprint = loginForm == null
                ? null
                : this.CreateChallengeFingerprint(account.requestId, loginForm);
            var update = await this.UpdateAttemptAsync(
                attempt,
                workflowState,
                linkedAccount,
                challengeFingerprint,
                cancellationToken,
                statusWasPolled ? DateTimeOffset.UtcNow : (DateTimeOffset?)null);
            return RequireUpdatedAttempt(update);
        }

        /// <summary>
        /// A missing response or attempt is treated as a storage failure. A response that is not
        /// Updated means a concurrent change, and is thrown as a superseded exception carrying the
        /// stored attempt.
        /// </summary>
        private static YodleeLinkAttemptResponse RequireUpdatedAttempt(UpdateYodleeLinkAttemptResponse update)
        {
            if (update == null || update.Attempt == null)
                throw new InvalidOperationException("The durable Yodlee linking attempt could not be updated.");

            if (update.Outcome != YodleeLinkAttemptUpdateOutcome.Updated)
                throw new YodleeLinkAttemptSupersededException(update.Attempt);

            return update.Attempt;
        }

        /// <summary>
        /// Sends a concurrency-checked update built from the current attempt. The
        /// ExpectedConcurrencyVersion comes from the attempt the caller last received, so every
        /// caller must keep the returned attempt for the next update. Provider account id and
        /// request id come from the response when present and otherwise keep the saved values.
        /// </summary>
        private Task<UpdateYodleeLinkAttemptResponse> UpdateAttemptAsync(
            YodleeLinkAttemptResponse attempt,
            YodleeLinkAttemptWorkflowState workflowState,
            Palladium.ViewModels.YodleeIntegrationService.LinkedAccountDetailsModel linkedAccount,
            string challengeFingerprint,
            CancellationToken cancellationToken,
            DateTimeOffset? lastPolledUtc = null)
        {
            if (attempt == null)
                throw new ArgumentNullException(nameof(attempt));

            var account = linkedAccount?.providerAccount?.FirstOrDefault();
            // Provider, dataset and update-eligibility states are saved as the presenter's
            // diagnostic strings, not as the raw response.
            var diagnostic = YodleeProviderAccountStatusPresenter.Create(account).CreateDiagnostic("persist");
            return _yodleeLinkAttemptService.UpdateAsync(new UpdateYodleeLinkAttemptRequest
            {
                AttemptId = attempt.AttemptId,
                TenantFingerprint = attempt.TenantFingerprint,
                UserFingerprint = attempt.UserFingerprint,
                ExpectedConcurrencyVersion = attempt.ConcurrencyVersion,
                WorkflowState = workflowState,
                ProviderAccountId = account?.id > 0 ? account.id.ToString(System.Globalization.CultureInfo.InvariantCulture) : attempt.ProviderAccountId,
                RequestId = account?.requestId ?? attempt.RequestId,
                ProviderState = diagnostic.ProviderStatus,
                DatasetState = diagnostic.DatasetAdditionalStatuses,
                UpdateEligibilityState = diagnostic.UpdateEligibilities,
                ChallengeFingerprint = challengeFingerprint,
                LastPolledUtc = lastPolledUtc ?? attempt.LastPolledUtc
            }, cancellationToken);
        }

        /// <summary>
        /// User identity falls back from the application user name to the OS user name, then to
        /// "LOCAL_USER", so the user fingerprint is never taken from a blank name.
        /// </summary>
        private YodleeLinkAttemptScope CreateLinkAttemptScope(string bankId)
        {
            var installKey = SystemVariables.InstallKey;
            var userName = SystemVariables.UserName;
            if (string.IsNullOrWhiteSpace(userName))
                userName = Environment.UserName;
            if (string.IsNullOrWhiteSpace(userName))
                userName = "LOCAL_USER";

            return new YodleeLinkAttemptScope
            {
                TenantFingerprint = _yodleeIdentifierFingerprintService.Create(
                    installKey, YodleeDiagnosticIdentifierType.Tenant, installKey),
                UserFingerprint = _yodleeIdentifierFingerprintService.Create(
                    installKey, YodleeDiagnosticIdentifierType.User, userName),
                ProviderId = bankId.Trim()
            };
        }

        /// <summary>
        /// Builds a canonical string of the request id, form type, MFA timeout, and each row's and
        /// field's id, label, form, choice, name, type and flags, then fingerprints it. Field
        /// values are left out. Returns null when there is no request id or no form.
        /// </summary>
        private string CreateChallengeFingerprint(
            string requestId,
            MFALoginForm loginForm)
        {
            if (string.IsNullOrWhiteSpace(requestId) || loginForm == null)
                return null;

            var value = new System.Text.StringBuilder();
            // The '\0' separators keep adjacent values from running together, so "ab" followed by
            // "c" and "a" followed by "bc" give different strings.
            value.Append(requestId)
                .Append('\0').Append(loginForm.formType ?? string.Empty)
                .Append('\0').Append(loginForm.mfaTimeout);

            foreach (var row in loginForm.row ?? new Row[0])
            {
                if (row == null)
                    continue;
                value.Append('\0').Append(Convert.ToString(row.id, System.Globalization.CultureInfo.InvariantCulture))
                    .Append('\0').Append(row.label ?? string.Empty)
                    .Append('\0').Append(row.form ?? string.Empty)
                    .Append('\0').Append(row.fieldRowChoice ?? string.Empty);
                foreach (var field in row.field ?? new Field[0])
                {
                    if (field == null)
                        continue;
                    value.Append('\0').Append(Convert.ToString(field.id, System.Globalization.CultureInfo.InvariantCulture))
                        .Append('\0').Append(field.name ?? string.Empty)
                        .Append('\0').Append(field.type ?? string.Empty)
                        .Append('\0').Append(field.isOptional)
                        .Append('\0').Append(field.valueEditable);
                }
            }

            return _yodleeIdentifierFingerprintService.Create(
                Palladium.Common.Shared.SystemVariables.InstallKey,
                YodleeDiagnosticIdentifierType.Challenge,
                value.ToString());
        }

        /// <summary>
        /// Records the attempt's workflow state, and fingerprints of its provider account id and
        /// request id, on the diagnostic context. Does nothing if either argument is null.
        /// </summary>
        private void ApplyDiagnosticAttemptState(
            YodleeWorkflowDiagnosticContext context,
            YodleeLinkAttemptResponse attempt)
        {
            if (context == null || attempt == null)
                return;

            context.WorkflowState = attempt.WorkflowState.ToString();
            context.ProviderAccountFingerprint = _yodleeIdentifierFingerprintService.Create(
                Palladium.Common.Shared.SystemVariables.InstallKey,
                YodleeDiagnosticIdentifierType.ProviderAccount,
                attempt.ProviderAccountId);
            context.RequestIdFingerprint = _yodleeIdentifierFingerprintService.Create(
                Palladium.Common.Shared.SystemVariables.InstallKey,
                YodleeDiagnosticIdentifierType.Request,
                attempt.RequestId);
        }

        /// <summary>
        /// Wraps a status response in the linked-account model, keeping the whole providerAccount
        /// array. Returns null when the first account is missing or its id is not positive.
        /// </summary>
        private static Palladium.ViewModels.YodleeIntegrationService.LinkedAccountDetailsModel CreateLinkedAccount(
            Palladium.ViewModels.YodleeIntegrationService.AccountStatusModel accountStatus)
        {
            var account = accountStatus?.providerAccount?.FirstOrDefault();
            if (account == null || account.id <= 0)
            {
                return null;
            }

            return new Palladium.ViewModels.YodleeIntegrationService.LinkedAccountDetailsModel
            {
                providerAccount = accountStatus?.providerAccount
            };
        }

        // Pending-link coordination is scoped to this installation and the
        // requested provider. The hash keeps both out of logs/diagnostics.
        internal static string CreatePendingLinkScopeKey(string bankId)
        {
            if (string.IsNullOrWhiteSpace(bankId))
                throw new System.ArgumentException("A bank provider is required.", nameof(bankId));

            // The bank id is trimmed, so "123" and " 123 " share one gate. A null install key
            // counts as empty.
            var value = (SystemVariables.InstallKey ?? string.Empty) + "\0" + bankId.Trim();
            using (var digest = System.Security.Cryptography.SHA256.Create())
                return Convert.ToBase64String(digest.ComputeHash(System.Text.Encoding.UTF8.GetBytes(value)));
        }

        //Get LinkAccountDetails by id
        public async Task<YodleeIntegrationService.LinkedAccountDetailsModel> GetlinkedAccountDetailsByID(
            string providerAccountId)
        {
            try
            {
                await this.AuthenticateYodleeAsync();
                YodleeIntegrationService.LinkedAccountDetailsModel linkedAccountDetailsModel = new YodleeIntegrationService.LinkedAccountDetailsModel();
                linkedAccountDetailsModel = await yodleeService.GetProviderAccountsAsync(providerAccountId);
                if (linkedAccountDetailsModel != null)
                {
                    return linkedAccountDetailsModel;
                }

                return null;
            }
            catch(Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Public reverify entry point: no progress reporting, no cancellation, and it waits for
        /// the catalog.
        /// </summary>
        public Task<AccountListModel> ProcessBankReVerifyWithYodlee(
            string bankId, string providerAccountId)
        {
            return this.ProcessBankReVerifyWithYodlee(bankId, providerAccountId, null, CancellationToken.None);
        }

        internal async Task<AccountListModel> ProcessBankReVerifyWithYodlee(
            string bankId,
            string providerAccountId,
            Action<string> reportProgress,
            CancellationToken cancellationToken)
        {
            return await ProcessBankReVerifyWithYodlee(
                bankId,
                providerAccountId,
                reportProgress,
                true,
                cancellationToken);
        }

        /// <summary>
        /// Runs the reverify flow and turns its result into a link result: null accounts become
        /// NoResult, and a rejected reconfiguration becomes an InvalidOperationException saying the
        /// saved configuration was not changed.
        /// </summary>
        internal Task<YodleeBankLinkResult> ProcessBankReVerifyWithRecoveryAsync(
            string bankId,
            string providerAccountId,
            Action<string> reportProgress,
            bool waitForCatalogReadiness,
            CancellationToken cancellationToken,
            Action<bool> reportUserInputState = null)
        {
            return RecoverReverificationAsync(providerAccountId, () => ProcessBankReVerifyWithYodlee(
                bankId,
                providerAccountId,
                reportProgress,
                waitForCatalogReadiness,
                cancellationToken,
                reportUserInputState));
        }

        /// <summary>
        /// Reverifies an existing provider account without durable attempt state. If Yodlee already
        /// has a refresh or challenge in progress, that is continued. Otherwise the provider's
        /// login form is shown, its first field values are encrypted, and the connection is
        /// reconfigured once. Returns the account list on success, or null when the user cancels or
        /// the result stays pending.
        /// </summary>
        internal async Task<
            AccountListModel> ProcessBankReVerifyWithYodlee(
            string bankId,
            string providerAccountId,
            Action<string> reportProgress,
            bool waitForCatalogReadiness,
            CancellationToken cancellationToken,
            Action<bool> reportUserInputState = null)
        {
            try
            {
                await this.CreateMiddlewareClient().AuthenticateAsync(Palladium.Common.Shared.SystemVariables.InstallKey, cancellationToken);
                try
                {
                    await this.WaitForProviderCatalogAsync(
                        cancellationToken,
                        waitForCatalogReadiness);
                }
                catch (YodleeMiddlewareException catalogException) when (!waitForCatalogReadiness)
                {
                    reportProgress?.Invoke(catalogException.Message);
                    return null;
                }
                var linkedAccountDetailsModel = await this.yodleeService.GetProviderAccountsAsync(providerAccountId);
                cancellationToken.ThrowIfCancellationRequested();
                var account = linkedAccountDetailsModel?.providerAccount?.FirstOrDefault();
                if (account == null)
                {
                    throw new InvalidOperationException("The Yodlee middleware returned an invalid linked-account status.");
                }

                // Continuing avoids sending new credentials while Yodlee is still working on, or
                // waiting for input to, an earlier request.
                if (RequiresExistingAttemptContinuation(account))
                {
                    reportProgress?.Invoke("Continuing the current Yodlee verification request.");
                    return await CompleteReverificationAsync(
                        providerAccountId,
                        linkedAccountDetailsModel,
                        "resume",
                        reportProgress,
                        cancellationToken,
                        reportUserInputState);
                }

                var loginForm = new LoginForm();
                var bankListenResult = await this.yodleeService.GetProviderLoginAsync(bankId, cancellationToken);
                if (bankListenResult != null)
                {
                    // The first login form of the first returned provider is edited by the dialog,
                    // then encrypted and sent.
                    loginForm = bankListenResult.provider[0].loginForm[0];

                    YodleeMFAUserInput userLoginInput;
                    userLoginInput = new YodleeMFAUserInput(loginForm, "Login");

                    bool userInputAccepted;
                    userInputAccepted = ShowUserInputDialog(
                        () => userLoginInput.ShowDialog() == true,
                        reportUserInputState);
                    cancellationToken.ThrowIfCancellationRequested();
                    if (userInputAccepted)
                    {
                        AccountStatusModel accountStatusModel = new YodleeIntegrationService.AccountStatusModel();
                        PublicKeyModel publicKeyResult = new YodleeIntegrationService.PublicKeyModel();

                        publicKeyResult = await this.yodleeService.GetPublicKeyAsync(cancellationToken);
                        var key = publicKeyResult.publicKey.key;
                        var alias = publicKeyResult.publicKey.@alias;

                        // Encrypts each row's first field in place as alias:ciphertext. Only the
                        // first field of each row is sent encrypted.
                        foreach (Row rw in loginForm.row)
                        {
                            rw.field[0].value = alias + ":" +
                                                yodleeGenerateToken.EncryptCredentail(rw.field[0].value, key);
                        }

                        // Reconfiguration is never replayed. Unlike a refresh, a rejected session, conflict,
                        // timeout or transient HTTP response could be ambiguous and may already have changed
                        // Yodlee's stored credentials/MFA state. Replaying could overwrite valid credentials
                        // with a stale entry or submit them out of order.
                        accountStatusModel = await ReconfigureWithoutReplayAsync(
                            () => yodleeService.ReConfigureBankAccountwithLoginFormAsync(
                                linkedAccountDetailsModel, providerAccountId, loginForm),
                            reportProgress);

                        cancellationToken.ThrowIfCancellationRequested();
                        if (accountStatusModel != null)
                        {
                            // The reconfigure status replaces the provider accounts on the model
                            // read earlier, so completion sees the new status.
                            linkedAccountDetailsModel.providerAccount = accountStatusModel.providerAccount;
                            return await CompleteReverificationAsync(
                                providerAccountId,
                                linkedAccountDetailsModel,
                                "reconfigure-response",
                                reportProgress,
                                cancellationToken,
                                reportUserInputState);
                        }
                        else
                        {
                            throw new InvalidOperationException(
                                "Yodlee did not return a status for the existing connection.");
                        }
                    }
                    else
                    {
                        return null;
                    }
                }

                return null;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// True when the account is still being processed, has a login challenge, or is known to
        /// need user input. Any of these means the current Yodlee request should be continued
        /// rather than started again.
        /// </summary>
        private static bool RequiresExistingAttemptContinuation(
            Palladium.ViewModels.YodleeIntegrationService.ProviderAccount providerAccount)
        {
            var snapshot = YodleeProviderAccountStatusPresenter.Create(providerAccount);
            return snapshot.ShouldContinuePolling
                || snapshot.HasLoginChallenge
                || (snapshot.HasKnownProviderStatus
                    && snapshot.ProviderStatus == YodleeProviderAccountStatuses.USER_INPUT_REQUIRED);
        }

        /// <summary>
        /// Handles reverification status by calling itself again: poll a non-final status, return
        /// the account list on success, answer a login challenge through MFA, and throw otherwise.
        /// Unlike CompleteSubmittedLinkAsync, nothing is persisted. The phase label only picks the
        /// progress wording.
        /// </summary>
        private async Task<AccountListModel> CompleteReverificationAsync(
            string providerAccountId,
            Palladium.ViewModels.YodleeIntegrationService.LinkedAccountDetailsModel linkedAccountDetailsModel,
            string responsePhase,
            Action<string> reportProgress, CancellationToken cancellationToken,
            Action<bool> reportUserInputState)
        {
            var account = linkedAccountDetailsModel?.providerAccount?.FirstOrDefault();
            if (account == null)
            {
                throw new InvalidOperationException("The Yodlee middleware returned an invalid linked-account status.");
            }

            YodleeProviderAccountStatusSnapshot state = YodleeProviderAccountStatusPresenter.Create(account);
            ReportProviderAccountStatus(state, responsePhase, reportProgress);
            this.tempLoginForm = account.loginForm?.FirstOrDefault(form => form != null);
            if (state.ShouldContinuePolling)
            {
                // Uses the configured hard timeout and no interval cap. A timeout that is still
                // pending returns null.
                var pollResult = await this.PollProviderAccountStatusAsync(linkedAccountDetailsModel, reportProgress, cancellationToken);
                if (pollResult.IsPending)
                {
                    return null;
                }

                // If the polled status has no account with a positive id this is null, and the
                // next call throws the invalid-status error.
                linkedAccountDetailsModel = CreateLinkedAccount(pollResult.AccountStatus);

                responsePhase = "poll";
                return await CompleteReverificationAsync(
                    providerAccountId,
                    linkedAccountDetailsModel,
                    responsePhase,
                    reportProgress,
                    cancellationToken,
                    reportUserInputState);
            }

            if (state.IsSuccessful)
            {
                // Uses the caller's provider account id, not the id in the response, and copies
                // the list into AccountListModel with Json.NET.
                var bankAccountList = await this.yodleeService.GetBankAccountListAsync(providerAccountId);
                cancellationToken.ThrowIfCancellationRequested();
                var deSerializedString = JsonConvert.SerializeObject(bankAccountList);
                return JsonConvert.DeserializeObject<AccountListModel>(deSerializedString);
            }

            if (state.HasLoginChallenge || (state.HasKnownProviderStatus && state.ProviderStatus == YodleeProviderAccountStatuses.USER_INPUT_REQUIRED))
            {
                // Without a login form the challenge cannot be shown, so the status message is
                // thrown below.
                if (state.HasLoginChallenge && this.tempLoginForm != null)
                {
                    var accepted = await this.ShowReverificationChallengeAsync(
                        this.tempLoginForm, reportUserInputState, cancellationToken);
                    cancellationToken.ThrowIfCancellationRequested();
                    if (!accepted)
                    {
                        return null;
                    }

                    // The MFA reply is handled by calling this method again, so a further
                    // challenge, a non-final status or success is processed the same way.
                    var mfaAccount = await this.yodleeService.VerifyAccountWithMFAUserInputsAsync(
                        this.tempLoginForm,
                        account.id.ToString(System.Globalization.CultureInfo.InvariantCulture));
                    linkedAccountDetailsModel = mfaAccount;
                    cancellationToken.ThrowIfCancellationRequested();
                    responsePhase = "mfa-response";
                    return await CompleteReverificationAsync(
                        providerAccountId,
                        linkedAccountDetailsModel,
                        responsePhase,
                        reportProgress,
                        cancellationToken,
                        reportUserInputState);
                }

                throw new InvalidOperationException(state.CreateProgressMessage());
            }

            throw new InvalidOperationException(state.CreateProgressMessage());
        }

        /// <summary>
        /// Marks the UI as waiting for user input while the MFA delegate runs, and clears the mark
        /// afterwards even if the delegate throws.
        /// </summary>
        private async Task<bool> ShowReverificationChallengeAsync(
            MFALoginForm loginForm,
            Action<bool> reportUserInputState,
            CancellationToken cancellationToken)
        {
            reportUserInputState?.Invoke(true);
            try
            {
                return await _mfaChallengeInput(loginForm, cancellationToken);
            }
            finally
            {
                reportUserInputState?.Invoke(false);
            }
        }

        /// <summary>
        /// Shows the modal dialog on the calling thread and returns an already completed task. The
        /// token is checked only before and after the dialog, since it cannot close the dialog.
        /// </summary>
        private static Task<bool> ShowMfaChallengeAsync(MFALoginForm loginForm, CancellationToken cancellationToken)
        {
            cancellationToken.ThrowIfCancellationRequested();
            var mfaInput = new YodleeMFAUserInput(loginForm, "Multi-Factor Athentication");
            var confirmed = mfaInput.ShowDialog() == true;
            cancellationToken.ThrowIfCancellationRequested();
            return Task.FromResult(confirmed);
        }

        /// <summary>
        /// Calls the reconfiguration exactly once. A non-transient 400, 404, 409 or 422 is reported
        /// to progress and turned into a recovery exception. Every other failure, transient ones
        /// included, propagates unchanged and is never retried.
        /// </summary>
        internal static async Task<AccountStatusModel> ReconfigureWithoutReplayAsync(
            Func<Task<AccountStatusModel>> reconfigure, Action<string> reportProgress)
        {
            if (reconfigure == null)
                throw new ArgumentNullException(nameof(reconfigure));

            try
            {
                return await reconfigure();
            }
            catch (YodleeMiddlewareException exception)
                when (IsRecoverableProviderAccountRejection(exception))
            {
                // Keep the existing connection. This is deliberately not a challenge or success.
                reportProgress?.Invoke(
                    "Yodlee rejected the existing bank connection. Palladium kept the current connection and did not submit it again.");
                throw new YodleeReverificationRecoveryException(
                    "The existing Yodlee provider account rejected reconfiguration.",
                    exception);
            }
        }

        /// <summary>
        /// Example: a non-transient 409 returns true. A transient 409, a 401, a 500, an error with
        /// no status code, or any exception that is not a middleware exception returns false.
        /// </summary>
        internal static bool IsRecoverableProviderAccountRejection(Exception failure)
        {
            if (!(failure is YodleeMiddlewareException middlewareFailure)
                || middlewareFailure.IsTransient
                || !middlewareFailure.StatusCode.HasValue)
                return false;

            switch (middlewareFailure.StatusCode.Value)
            {
                case HttpStatusCode.BadRequest:
                case HttpStatusCode.NotFound:
                case HttpStatusCode.Conflict:
                case (HttpStatusCode)422:
                    return true;
                default:
                    return false;
            }
        }

        /// <summary>
        /// Maps the reverify outcome to a link result that reuses the existing provider account id.
        /// Only the recovery exception is translated; all other exceptions pass through.
        /// </summary>
        internal static async Task<YodleeBankLinkResult> RecoverReverificationAsync(
            string existingProviderAccountId,
            Func<Task<AccountListModel>> reverify)
        {
            if (reverify == null)
                throw new ArgumentNullException(nameof(reverify));

            try
            {
                var accounts = await reverify();
                return accounts == null
                    ? YodleeBankLinkResult.NoResult()
                    : YodleeBankLinkResult.Completed(accounts, existingProviderAccountId);
            }
            catch (YodleeReverificationRecoveryException exception)
            {
                throw new InvalidOperationException(
                    "Yodlee could not reconfigure the existing connection. The saved bank configuration was not changed. " +
                    "Check the current verification request before explicitly deleting and relinking the bank.",
                    exception);
            }
        }

        /// <summary>
        /// Brackets a synchronous dialog with true and false notifications. The false notification
        /// is sent even if the dialog throws.
        /// </summary>
        internal static bool ShowUserInputDialog(
            Func<bool> showDialog, Action<bool> reportUserInputState)
        {
            if (showDialog == null)
                throw new ArgumentNullException(nameof(showDialog));

            reportUserInputState?.Invoke(true);
            try { return showDialog(); }
            finally { reportUserInputState?.Invoke(false); }
        }

        /// <summary>
        /// bankId is not used. Dates go to the middleware as yyyy-MM-dd strings, and authentication
        /// runs without a cancellation token.
        /// </summary>
        public async Task<TransactionsCountModel> ProcessFetchYodleeBankStatementCount(string bankId, string bankAccountId, DateTime fromDate,
            DateTime toDate)
        {
            await this.AuthenticateYodleeAsync();
            var responseContent = await this.yodleeService.GetTransactionsCountAsync(
                fromDate.ToString("yyyy-MM-dd"),
                toDate.ToString("yyyy-MM-dd"),
                bankAccountId);
            // A missing transaction or TOTAL block is rejected, so callers never receive a count
            // model without its total.
            if (responseContent?.transaction?.TOTAL == null)
            {
                throw new YodleeMiddlewareException(
                    "The Yodlee middleware returned an invalid transaction-count response.");
            }

            // The middleware is the contract boundary. Preserve the existing UI model
            // instead of forcing every legacy caller to update to concrete DTO types.
            return new TransactionsCountModel()
            {
                transaction = new Transaction()
                {
                    TOTAL = new TOTAL()
                    {
                        count = responseContent.transaction.TOTAL.count
                    }
                }
            };
        }

        /// <summary>
        /// Cancellable variant: dates are passed as DateTime values and the token reaches
        /// authentication and the count request. It builds the same result model as the public
        /// overload.
        /// </summary>
        internal async Task<TransactionsCountModel> ProcessFetchYodleeBankStatementCount(
            string bankId, string bankAccountId, DateTime fromDate,
            DateTime toDate, CancellationToken cancellationToken)
        {
            await this.CreateMiddlewareClient().AuthenticateAsync(Palladium.Common.Shared.SystemVariables.InstallKey, cancellationToken);
            var responseContent = await this.yodleeService.GetTransactionsCountAsync(
                fromDate, toDate, bankAccountId, cancellationToken);
            if (responseContent?.transaction?.TOTAL == null)
            {
                throw new YodleeMiddlewareException(
                    "The Yodlee middleware returned an invalid transaction-count response.");
            }

            return new TransactionsCountModel()
            {
                transaction = new Transaction()
                {
                    TOTAL = new TOTAL()
                    {
                        count = responseContent.transaction.TOTAL.count
                    }
                }
            };
        }
    }
}
