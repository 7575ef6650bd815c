/*
 * Keeps Yodlee linking attempts as one small XML file per attempt in a per-user directory. A named
 * mutex derived from that directory serializes every read and write. Claiming first deletes old
 * finished records, then returns an active record that matches tenant, user and provider, or else
 * writes a new record at version 1. Updating is optimistic: the caller's expected version must
 * match the stored one and the workflow transition must be allowed, and then the version is
 * incremented and the file is replaced through a temporary file. A separate service turns
 * identifiers into keyed HMAC-SHA256 fingerprints, and the factory returns both services with
 * their default settings.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using System.Xml;
using System.Xml.Linq;

namespace Palladium.ViewModels
{
    /// <summary>
    /// Both services come back default-built, so the attempt store lives under the local
    /// application data folder.
    /// </summary>
    internal static class YodleeDurableLinkingFactory
    {
        internal static IYodleeLinkAttemptService CreateAttemptService()
        {
            return new YodleeDurableLinkAttemptService();
        }

        internal static IYodleeIdentifierFingerprintService CreateFingerprintService()
        {
            return new YodleeIdentifierFingerprintService();
        }
    }

    internal sealed class YodleeIdentifierFingerprintService : IYodleeIdentifierFingerprintService
    {
        /// <summary>
        /// Blank key material throws, but a blank value returns null instead of a fingerprint. The
        /// message is a fixed prefix, the identifier type's enum name, a NUL separator and the
        /// value, so one value under two types gives two fingerprints. The 32-byte hash becomes 44
        /// base64 characters with one '=' pad, which is trimmed to 43, and '+' and '/' are swapped
        /// for '-' and '_'. The finally block zeroes the byte copies of key and message even when
        /// hashing throws.
        /// </summary>
        public string Create(string keyMaterial, YodleeDiagnosticIdentifierType identifierType, string value)
        {
            if (string.IsNullOrWhiteSpace(keyMaterial))
            {
                throw new ArgumentException("Yodlee fingerprint key material is required.", "keyMaterial");
            }

            if (string.IsNullOrWhiteSpace(value))
            {
                return null;
            }

            var key = Encoding.UTF8.GetBytes(keyMaterial);
            var message = Encoding.UTF8.GetBytes(
                "Palladium/Yodlee/Diagnostics/v1/" + identifierType + "\0" + value);
            try
            {
                using (var hmac = new HMACSHA256(key))
                {
                    return Convert.ToBase64String(hmac.ComputeHash(message))
                        .TrimEnd('=')
                        .Replace('+', '-')
                        .Replace('/', '_');
                }
            }
            finally
            {
                Array.Clear(key, 0, key.Length);
                Array.Clear(message, 0, message.Length);
            }
        }
    }

    internal sealed class YodleeDurableLinkAttemptService : IYodleeLinkAttemptService
    {
        /// <summary>
        /// ValidateRecord requires ExpiresUtc to equal CreatedUtc plus exactly this span, so
        /// changing it makes existing files fail validation.
        /// </summary>
        private static readonly TimeSpan AttemptLifetime = TimeSpan.FromHours(24);
        /// <summary>
        /// Terminal records whose CompletedUtc is older than now minus this span are deleted at the
        /// start of the next claim.
        /// </summary>
        private static readonly TimeSpan TerminalRetention = TimeSpan.FromHours(24);
        /// <summary>
        /// 32768, used both as the on-disk byte limit and as the XML reader's character limit.
        /// </summary>
        private const long MaximumAttemptFileBytes = 32 * 1024;
        private const string AttemptFilePattern = "*.attempt.xml";
        private readonly string _storageDirectory;
        /// <summary>
        /// Named from the full directory path, so every instance pointed at the same directory
        /// shares one lock, and instances on other directories do not contend.
        /// </summary>
        private readonly string _mutexName;

        internal YodleeDurableLinkAttemptService()
            : this(Path.Combine(
                Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData),
                "Palladium", "Yodlee", "LinkAttempts"))
        {
        }

        /// <summary>
        /// GetFullPath normalizes the path before hashing, so relative and absolute spellings of
        /// one directory resolve to the same mutex name.
        /// </summary>
        internal YodleeDurableLinkAttemptService(string storageDirectory)
        {
            if (string.IsNullOrWhiteSpace(storageDirectory))
            {
                throw new ArgumentException("A link-attempt storage directory is required.", "storageDirectory");
            }

            _storageDirectory = Path.GetFullPath(storageDirectory);
            // The "Local\" prefix scopes the mutex to the current session, and Hash gives 64 hex
            // characters, which keeps the name a fixed length.
            _mutexName = "Local\\Palladium.YodleeLinkAttempts." + Hash(_storageDirectory);
        }

        /// <summary>
        /// Validation runs before any task is created, so bad input throws directly to the caller.
        /// The store work then runs synchronously, blocking the calling thread on the mutex, and
        /// comes back as an already completed task.
        /// </summary>
        public Task<ClaimYodleeLinkAttemptResponse> ClaimAsync(
            ClaimYodleeLinkAttemptRequest request,
            CancellationToken cancellationToken)
        {
            if (request == null)
            {
                throw new ArgumentNullException("request");
            }

            ValidateRequired(request.TenantFingerprint, 128, "TenantFingerprint");
            ValidateRequired(request.UserFingerprint, 128, "UserFingerprint");
            ValidateRequired(request.ProviderId, 100, "ProviderId");
            return Task.FromResult(WithStoreLock(cancellationToken, () =>
            {
                // Only terminal records are deleted here and only active ones are searched below,
                // so pruning never changes which record matches. Read throws on any invalid file,
                // though, so one corrupt file fails the whole claim.
                PruneTerminalAttempts(DateTimeOffset.UtcNow.Subtract(TerminalRetention));
                // Expiry is not checked, so an active record past ExpiresUtc still matches.
                // SingleOrDefault throws if two active records match, which Claim avoids by never
                // writing while one exists under the lock.
                var existing = ReadAll()
                    .SingleOrDefault(candidate => IsActive(candidate.WorkflowState)
                        && string.Equals(candidate.TenantFingerprint, request.TenantFingerprint, StringComparison.Ordinal)
                        && string.Equals(candidate.UserFingerprint, request.UserFingerprint, StringComparison.Ordinal)
                        && string.Equals(candidate.ProviderId, request.ProviderId, StringComparison.Ordinal));
                if (existing != null)
                {
                    // Nothing is written in this case; the caller gets a copy of the stored
                    // record, including its current ConcurrencyVersion, for a later update.
                    return new ClaimYodleeLinkAttemptResponse
                    {
                        Claimed = false,
                        Attempt = Clone(existing)
                    };
                }

                var now = DateTimeOffset.UtcNow;
                // An empty request id is replaced by a new GUID. Blank states become "Unknown",
                // and ExpiresUtc is set to exactly 24 hours after creation to match
                // ValidateRecord.
                var attempt = new YodleeLinkAttemptResponse
                {
                    AttemptId = request.AttemptId == Guid.Empty ? Guid.NewGuid() : request.AttemptId,
                    TenantFingerprint = request.TenantFingerprint,
                    UserFingerprint = request.UserFingerprint,
                    ProviderId = request.ProviderId,
                    WorkflowState = YodleeLinkAttemptWorkflowState.Claimed,
                    ProviderState = NormalizeState(request.ProviderState),
                    DatasetState = NormalizeState(request.DatasetState),
                    UpdateEligibilityState = NormalizeState(request.UpdateEligibilityState),
                    CreatedUtc = now,
                    UpdatedUtc = now,
                    ExpiresUtc = now.Add(AttemptLifetime),
                    ConcurrencyVersion = 1
                };
                // A caller-supplied id that already names a file, for example a finished record,
                // throws rather than overwriting that record.
                if (File.Exists(AttemptPath(attempt.AttemptId)))
                {
                    throw new InvalidOperationException("A Yodlee linking attempt with the same identifier exists.");
                }

                Write(attempt);
                return new ClaimYodleeLinkAttemptResponse
                {
                    Claimed = true,
                    Attempt = Clone(attempt)
                };
            }));
        }

        /// <summary>
        /// Same synchronous pattern as ClaimAsync. A record belonging to another tenant or user is
        /// reported as NotFound with no attempt, exactly as if the file were missing.
        /// </summary>
        public Task<UpdateYodleeLinkAttemptResponse> UpdateAsync(
            UpdateYodleeLinkAttemptRequest request,
            CancellationToken cancellationToken)
        {
            if (request == null)
            {
                throw new ArgumentNullException("request");
            }

            if (request.AttemptId == Guid.Empty)
            {
                throw new ArgumentException("A Yodlee linking attempt identifier is required.", "request");
            }

            if (request.ExpectedConcurrencyVersion <= 0)
            {
                throw new ArgumentOutOfRangeException("ExpectedConcurrencyVersion");
            }

            ValidateRequired(request.TenantFingerprint, 128, "TenantFingerprint");
            ValidateRequired(request.UserFingerprint, 128, "UserFingerprint");
            return Task.FromResult(WithStoreLock(cancellationToken, () =>
            {
                var attempt = ReadIfExists(AttemptPath(request.AttemptId));
                if (attempt == null
                    || !string.Equals(attempt.TenantFingerprint, request.TenantFingerprint, StringComparison.Ordinal)
                    || !string.Equals(attempt.UserFingerprint, request.UserFingerprint, StringComparison.Ordinal))
                {
                    return Result(YodleeLinkAttemptUpdateOutcome.NotFound, null);
                }

                // A stale version returns the stored copy, so the caller can re-read its version
                // and retry; for example, expected 2 against stored 3 is a conflict.
                if (attempt.ConcurrencyVersion != request.ExpectedConcurrencyVersion)
                {
                    return Result(YodleeLinkAttemptUpdateOutcome.ConcurrencyConflict, attempt);
                }

                // A rejected transition also returns the unchanged stored copy, and nothing is
                // written.
                if (!CanTransition(attempt.WorkflowState, request.WorkflowState))
                {
                    return Result(YodleeLinkAttemptUpdateOutcome.InvalidTransition, attempt);
                }

                attempt.WorkflowState = request.WorkflowState;
                // Each optional field is overwritten from the request, so a null in the request
                // clears the stored value instead of keeping it.
                attempt.ProviderAccountId = request.ProviderAccountId;
                attempt.RequestId = request.RequestId;
                attempt.ProviderState = NormalizeState(request.ProviderState);
                attempt.DatasetState = NormalizeState(request.DatasetState);
                attempt.UpdateEligibilityState = NormalizeState(request.UpdateEligibilityState);
                attempt.ChallengeFingerprint = request.ChallengeFingerprint;
                attempt.LastPolledUtc = request.LastPolledUtc;
                attempt.UpdatedUtc = DateTimeOffset.UtcNow;
                // CompletedUtc is set only for terminal states. Because CanTransition allows
                // terminal to the same terminal state, repeating a terminal update moves
                // CompletedUtc forward and delays pruning.
                attempt.CompletedUtc = IsTerminal(request.WorkflowState)
                    ? (DateTimeOffset?)attempt.UpdatedUtc
                    : null;
                // On success the version goes from the expected value to one higher, for example 3
                // to 4, and the caller must send 4 next time.
                attempt.ConcurrencyVersion++;
                // Oversized request fields throw InvalidDataException here, before anything is
                // written, so the file and its version stay as they were.
                ValidateRecord(attempt);
                Write(attempt);
                return Result(YodleeLinkAttemptUpdateOutcome.Updated, attempt);
            }));
        }

        /// <summary>
        /// The response gets a copy, so callers never hold the instance that was just validated and
        /// written.
        /// </summary>
        private static UpdateYodleeLinkAttemptResponse Result(
            YodleeLinkAttemptUpdateOutcome outcome,
            YodleeLinkAttemptResponse attempt)
        {
            return new UpdateYodleeLinkAttemptResponse
            {
                Outcome = outcome,
                Attempt = attempt == null ? null : Clone(attempt)
            };
        }

        /// <summary>
        /// The directory is created before locking so that file enumeration works on first use.
        /// Cancellation is checked again after acquiring, and the finally block still releases the
        /// mutex in that case. ReleaseMutex is called only when owned, because releasing an unowned
        /// mutex throws. The operation runs synchronously on the acquiring thread, which is
        /// required because mutex ownership belongs to a thread.
        /// </summary>
        private T WithStoreLock<T>(CancellationToken cancellationToken, Func<T> operation)
        {
            cancellationToken.ThrowIfCancellationRequested();
            Directory.CreateDirectory(_storageDirectory);
            using (var mutex = new Mutex(false, _mutexName))
            {
                var acquired = false;
                try
                {
                    acquired = Acquire(mutex, cancellationToken);
                    cancellationToken.ThrowIfCancellationRequested();
                    return operation();
                }
                finally
                {
                    if (acquired)
                    {
                        mutex.ReleaseMutex();
                    }
                }
            }
        }

        /// <summary>
        /// A token that can never be cancelled uses a plain WaitOne. Otherwise WaitAny waits on the
        /// mutex and the token, and index 1 means the token fired without the mutex being taken.
        /// AbandonedMutexException still grants ownership after a previous holder exited without
        /// releasing, so the code proceeds and treats the lock as held.
        /// </summary>
        private static bool Acquire(Mutex mutex, CancellationToken cancellationToken)
        {
            try
            {
                if (!cancellationToken.CanBeCanceled)
                {
                    mutex.WaitOne();
                    return true;
                }

                if (WaitHandle.WaitAny(new WaitHandle[] { mutex, cancellationToken.WaitHandle }) == 1)
                {
                    throw new OperationCanceledException(cancellationToken);
                }

                return true;
            }
            catch (AbandonedMutexException)
            {
                return true;
            }
        }

        /// <summary>
        /// Lazy: each file is parsed only when enumerated, so the caller's query reads every record
        /// inside the lock. Temporary files end in ".tmp" and do not match the pattern.
        /// </summary>
        private IEnumerable<YodleeLinkAttemptResponse> ReadAll()
        {
            foreach (var path in Directory.EnumerateFiles(
                _storageDirectory, AttemptFilePattern, SearchOption.TopDirectoryOnly))
            {
                yield return Read(path);
            }
        }

        /// <summary>
        /// Example with a 24-hour retention: a record completed 25 hours ago is deleted, and one
        /// completed 23 hours ago is kept. Active records are never deleted here.
        /// </summary>
        private void PruneTerminalAttempts(DateTimeOffset completedBeforeUtc)
        {
            foreach (var path in Directory.EnumerateFiles(
                _storageDirectory, AttemptFilePattern, SearchOption.TopDirectoryOnly))
            {
                var attempt = Read(path);
                if (IsTerminal(attempt.WorkflowState)
                    && attempt.CompletedUtc.HasValue
                    && attempt.CompletedUtc.Value < completedBeforeUtc)
                {
                    File.Delete(path);
                }
            }
        }

        /// <summary>
        /// A missing file gives null, which UpdateAsync reports as NotFound.
        /// </summary>
        private YodleeLinkAttemptResponse ReadIfExists(string path)
        {
            return File.Exists(path) ? Read(path) : null;
        }

        /// <summary>
        /// The size is checked before parsing. DTDs are prohibited and no resolver is set, so the
        /// document cannot pull in outside content. The root must be YodleeLinkAttempt with Version
        /// "1". XML, format and overflow errors are wrapped as InvalidDataException, while IO
        /// errors pass through unchanged.
        /// </summary>
        private static YodleeLinkAttemptResponse Read(string path)
        {
            if (new FileInfo(path).Length > MaximumAttemptFileBytes)
            {
                throw new InvalidDataException("A persisted Yodlee linking attempt exceeds its size limit.");
            }

            try
            {
                var settings = new XmlReaderSettings
                {
                    DtdProcessing = DtdProcessing.Prohibit,
                    MaxCharactersInDocument = MaximumAttemptFileBytes,
                    XmlResolver = null
                };
                XElement root;
                using (var stream = new FileStream(
                    path, FileMode.Open, FileAccess.Read, FileShare.Read))
                using (var reader = XmlReader.Create(stream, settings))
                {
                    root = XElement.Load(reader);
                }

                if (root.Name != "YodleeLinkAttempt" || Required(root, "Version") != "1")
                {
                    throw new InvalidDataException("The persisted Yodlee linking attempt format is unsupported.");
                }

                // WorkflowState is stored as an integer. A value such as "99" parses here, but
                // ValidateRecord then rejects it because it is not a defined enum value.
                var attempt = new YodleeLinkAttemptResponse
                {
                    AttemptId = Guid.Parse(Required(root, "AttemptId")),
                    TenantFingerprint = Required(root, "TenantFingerprint"),
                    UserFingerprint = Required(root, "UserFingerprint"),
                    ProviderId = Required(root, "ProviderId"),
                    ProviderAccountId = Optional(root, "ProviderAccountId"),
                    RequestId = Optional(root, "RequestId"),
                    WorkflowState = (YodleeLinkAttemptWorkflowState)int.Parse(
                        Required(root, "WorkflowState"), CultureInfo.InvariantCulture),
                    ProviderState = Required(root, "ProviderState"),
                    DatasetState = Required(root, "DatasetState"),
                    UpdateEligibilityState = Required(root, "UpdateEligibilityState"),
                    ChallengeFingerprint = Optional(root, "ChallengeFingerprint"),
                    CreatedUtc = ParseTimestamp(Required(root, "CreatedUtc")),
                    UpdatedUtc = ParseTimestamp(Required(root, "UpdatedUtc")),
                    LastPolledUtc = ParseOptionalTimestamp(Optional(root, "LastPolledUtc")),
                    CompletedUtc = ParseOptionalTimestamp(Optional(root, "CompletedUtc")),
                    ExpiresUtc = ParseTimestamp(Required(root, "ExpiresUtc")),
                    ConcurrencyVersion = long.Parse(
                        Required(root, "ConcurrencyVersion"), CultureInfo.InvariantCulture)
                };
                ValidateRecord(attempt);
                return attempt;
            }
            catch (InvalidDataException)
            {
                throw;
            }
            catch (Exception exception) when (exception is XmlException
                || exception is FormatException
                || exception is OverflowException)
            {
                throw new InvalidDataException(
                    "A persisted Yodlee linking attempt is invalid.", exception);
            }
        }

        /// <summary>
        /// The record is validated before anything touches disk. It is written to a uniquely named
        /// temporary file opened with CreateNew and WriteThrough, flushed to disk, checked against
        /// the size limit, and only then swapped into place. A failure at any step leaves the
        /// previous file intact, and the finally block deletes the leftover temporary file.
        /// </summary>
        private void Write(YodleeLinkAttemptResponse attempt)
        {
            ValidateRecord(attempt);
            Directory.CreateDirectory(_storageDirectory);
            var path = AttemptPath(attempt.AttemptId);
            var temporary = path + "." + Guid.NewGuid().ToString("N") + ".tmp";
            try
            {
                var document = new XDocument(new XElement("YodleeLinkAttempt",
                    Element("Version", "1"),
                    Element("AttemptId", attempt.AttemptId.ToString("D")),
                    Element("TenantFingerprint", attempt.TenantFingerprint),
                    Element("UserFingerprint", attempt.UserFingerprint),
                    Element("ProviderId", attempt.ProviderId),
                    Element("ProviderAccountId", attempt.ProviderAccountId),
                    Element("RequestId", attempt.RequestId),
                    Element("WorkflowState", ((int)attempt.WorkflowState).ToString(CultureInfo.InvariantCulture)),
                    Element("ProviderState", attempt.ProviderState),
                    Element("DatasetState", attempt.DatasetState),
                    Element("UpdateEligibilityState", attempt.UpdateEligibilityState),
                    Element("ChallengeFingerprint", attempt.ChallengeFingerprint),
                    Element("CreatedUtc", FormatTimestamp(attempt.CreatedUtc)),
                    Element("UpdatedUtc", FormatTimestamp(attempt.UpdatedUtc)),
                    Element("LastPolledUtc", FormatTimestamp(attempt.LastPolledUtc)),
                    Element("CompletedUtc", FormatTimestamp(attempt.CompletedUtc)),
                    Element("ExpiresUtc", FormatTimestamp(attempt.ExpiresUtc)),
                    Element("ConcurrencyVersion", attempt.ConcurrencyVersion.ToString(CultureInfo.InvariantCulture))));
                var settings = new XmlWriterSettings
                {
                    Encoding = new UTF8Encoding(false),
                    Indent = false,
                    OmitXmlDeclaration = false
                };
                using (var stream = new FileStream(
                    temporary, FileMode.CreateNew, FileAccess.Write,
                    FileShare.None, 4096, FileOptions.WriteThrough))
                using (var writer = XmlWriter.Create(stream, settings))
                {
                    document.Save(writer);
                    writer.Flush();
                    stream.Flush(true);
                }

                if (new FileInfo(temporary).Length > MaximumAttemptFileBytes)
                {
                    throw new InvalidDataException("The Yodlee linking attempt exceeds its size limit.");
                }

                // Replace is used when a file already exists and Move when it does not; after
                // either succeeds the temporary file is gone, so the finally block deletes
                // nothing.
                if (File.Exists(path))
                {
                    File.Replace(temporary, path, null);
                }
                else
                {
                    File.Move(temporary, path);
                }
            }
            finally
            {
                if (File.Exists(temporary))
                {
                    File.Delete(temporary);
                }
            }
        }

        /// <summary>
        /// The "N" format gives 32 hex digits without hyphens; inside the file the id is stored in
        /// "D" format, which Guid.Parse also accepts.
        /// </summary>
        private string AttemptPath(Guid attemptId)
        {
            return Path.Combine(_storageDirectory, attemptId.ToString("N") + ".attempt.xml");
        }

        /// <summary>
        /// A null value becomes an empty element, which Optional reads back as null, so null
        /// round-trips.
        /// </summary>
        private static XElement Element(string name, string value)
        {
            return new XElement(name, value ?? string.Empty);
        }

        /// <summary>
        /// An empty element counts as missing, so a required field written from an empty string
        /// fails on read.
        /// </summary>
        private static string Required(XElement root, string name)
        {
            var value = Optional(root, name);
            if (string.IsNullOrEmpty(value))
            {
                throw new InvalidDataException("A persisted Yodlee linking attempt is incomplete.");
            }

            return value;
        }

        private static string Optional(XElement root, string name)
        {
            var element = root.Element(name);
            return element == null || element.Value.Length == 0 ? null : element.Value;
        }

        /// <summary>
        /// The round-trip "o" format keeps full tick precision and the offset, so the exact
        /// ExpiresUtc check in ValidateRecord still passes after reading back.
        /// </summary>
        private static DateTimeOffset ParseTimestamp(string value)
        {
            return DateTimeOffset.ParseExact(value, "o",
                CultureInfo.InvariantCulture, DateTimeStyles.None);
        }

        private static DateTimeOffset? ParseOptionalTimestamp(string value)
        {
            return value == null ? (DateTimeOffset?)null : ParseTimestamp(value);
        }

        private static string FormatTimestamp(DateTimeOffset value)
        {
            return value.ToString("o", CultureInfo.InvariantCulture);
        }

        private static string FormatTimestamp(DateTimeOffset? value)
        {
            return value.HasValue ? FormatTimestamp(value.Value) : null;
        }

        /// <summary>
        /// BitConverter gives uppercase hex pairs joined by hyphens, and removing the hyphens
        /// leaves 64 characters.
        /// </summary>
        private static string Hash(string value)
        {
            using (var sha256 = SHA256.Create())
            {
                return BitConverter.ToString(sha256.ComputeHash(Encoding.UTF8.GetBytes(value)))
                    .Replace("-", string.Empty);
            }
        }

        /// <summary>
        /// Blank states become "Unknown" so they pass ValidateRecord's non-blank checks.
        /// </summary>
        private static string NormalizeState(string value)
        {
            return string.IsNullOrWhiteSpace(value) ? "Unknown" : value;
        }

        /// <summary>
        /// Caller input errors are ArgumentException, whereas stored-record errors are
        /// InvalidDataException; the limits here match those in ValidateRecord.
        /// </summary>
        private static void ValidateRequired(string value, int maximumLength, string name)
        {
            if (string.IsNullOrWhiteSpace(value))
            {
                throw new ArgumentException("A non-empty value is required.", name);
            }

            if (value.Length > maximumLength)
            {
                throw new ArgumentException("The value exceeds its size limit.", name);
            }
        }

        /// <summary>
        /// Runs after every read, inside UpdateAsync and before every write. Beyond the required
        /// fields, the record must satisfy three rules: ExpiresUtc is exactly CreatedUtc plus the
        /// lifetime, UpdatedUtc is not earlier than CreatedUtc, and CompletedUtc is present exactly
        /// when the state is terminal. For example, a Polling record that carries a CompletedUtc is
        /// rejected.
        /// </summary>
        private static void ValidateRecord(YodleeLinkAttemptResponse attempt)
        {
            if (attempt == null
                || attempt.AttemptId == Guid.Empty
                || string.IsNullOrWhiteSpace(attempt.TenantFingerprint)
                || string.IsNullOrWhiteSpace(attempt.UserFingerprint)
                || string.IsNullOrWhiteSpace(attempt.ProviderId)
                || string.IsNullOrWhiteSpace(attempt.ProviderState)
                || string.IsNullOrWhiteSpace(attempt.DatasetState)
                || string.IsNullOrWhiteSpace(attempt.UpdateEligibilityState)
                || attempt.ConcurrencyVersion <= 0
                || !Enum.IsDefined(typeof(YodleeLinkAttemptWorkflowState), attempt.WorkflowState)
                || attempt.CreatedUtc == default(DateTimeOffset)
                || attempt.UpdatedUtc == default(DateTimeOffset)
                || attempt.ExpiresUtc != attempt.CreatedUtc.Add(AttemptLifetime)
                || attempt.UpdatedUtc < attempt.CreatedUtc
                || (IsActive(attempt.WorkflowState) && attempt.CompletedUtc.HasValue)
                || (IsTerminal(attempt.WorkflowState) && !attempt.CompletedUtc.HasValue))
            {
                throw new InvalidDataException("The persisted Yodlee linking attempt metadata is invalid.");
            }

            ValidateLength(attempt.TenantFingerprint, 128);
            ValidateLength(attempt.UserFingerprint, 128);
            ValidateLength(attempt.ProviderId, 100);
            ValidateLength(attempt.ProviderAccountId, 100);
            ValidateLength(attempt.RequestId, 512);
            ValidateLength(attempt.ProviderState, 64);
            ValidateLength(attempt.DatasetState, 1024);
            ValidateLength(attempt.UpdateEligibilityState, 256);
            ValidateLength(attempt.ChallengeFingerprint, 128);
        }

        /// <summary>
        /// Null passes, and length is counted in UTF-16 characters, not bytes.
        /// </summary>
        private static void ValidateLength(string value, int maximumLength)
        {
            if (value != null && value.Length > maximumLength)
            {
                throw new InvalidDataException("The Yodlee linking attempt metadata exceeds its size limit.");
            }
        }

        /// <summary>
        /// Any state not listed here, including any other defined enum value, counts as terminal
        /// through IsTerminal.
        /// </summary>
        private static bool IsActive(YodleeLinkAttemptWorkflowState state)
        {
            return state == YodleeLinkAttemptWorkflowState.Claimed
                || state == YodleeLinkAttemptWorkflowState.ProviderConnecting
                || state == YodleeLinkAttemptWorkflowState.ChallengeRequired
                || state == YodleeLinkAttemptWorkflowState.Polling;
        }

        private static bool IsTerminal(YodleeLinkAttemptWorkflowState state)
        {
            return !IsActive(state);
        }

        /// <summary>
        /// Staying in the same state is always allowed, so callers can refresh provider fields
        /// without moving the workflow. Nothing leaves a terminal state, and nothing returns to
        /// Claimed. For example, Polling to ChallengeRequired is allowed, but Polling to
        /// ProviderConnecting is not. An undefined next value counts as terminal here, but
        /// ValidateRecord later rejects it.
        /// </summary>
        private static bool CanTransition(
            YodleeLinkAttemptWorkflowState current,
            YodleeLinkAttemptWorkflowState next)
        {
            if (current == next)
            {
                return true;
            }

            if (!IsActive(current) || next == YodleeLinkAttemptWorkflowState.Claimed)
            {
                return false;
            }

            switch (current)
            {
                case YodleeLinkAttemptWorkflowState.Claimed:
                    return next == YodleeLinkAttemptWorkflowState.ProviderConnecting
                        || next == YodleeLinkAttemptWorkflowState.ChallengeRequired
                        || next == YodleeLinkAttemptWorkflowState.Polling
                        || IsTerminal(next);
                case YodleeLinkAttemptWorkflowState.ProviderConnecting:
                    return next == YodleeLinkAttemptWorkflowState.ChallengeRequired
                        || next == YodleeLinkAttemptWorkflowState.Polling
                        || IsTerminal(next);
                case YodleeLinkAttemptWorkflowState.ChallengeRequired:
                    return next == YodleeLinkAttemptWorkflowState.ProviderConnecting
                        || next == YodleeLinkAttemptWorkflowState.Polling
                        || IsTerminal(next);
                case YodleeLinkAttemptWorkflowState.Polling:
                    return next == YodleeLinkAttemptWorkflowState.ChallengeRequired || IsTerminal(next);
                default:
                    return false;
            }
        }

        /// <summary>
        /// A field-by-field copy; since the strings are immutable, changes to the copy never reach
        /// the stored instance.
        /// </summary>
        private static YodleeLinkAttemptResponse Clone(YodleeLinkAttemptResponse attempt)
        {
            return new YodleeLinkAttemptResponse
            {
                AttemptId = attempt.AttemptId,
                TenantFingerprint = attempt.TenantFingerprint,
                UserFingerprint = attempt.UserFingerprint,
                ProviderId = attempt.ProviderId,
                ProviderAccountId = attempt.ProviderAccountId,
                RequestId = attempt.RequestId,
                WorkflowState = attempt.WorkflowState,
                ProviderState = attempt.ProviderState,
                DatasetState = attempt.DatasetState,
                UpdateEligibilityState = attempt.UpdateEligibilityState,
                ChallengeFingerprint = attempt.ChallengeFingerprint,
                CreatedUtc = attempt.CreatedUtc,
                UpdatedUtc = attempt.UpdatedUtc,
                LastPolledUtc = attempt.LastPolledUtc,
                CompletedUtc = attempt.CompletedUtc,
                ExpiresUtc = attempt.ExpiresUtc,
                ConcurrencyVersion = attempt.ConcurrencyVersion
            };
        }
    }

    /// <summary>
    /// Claimed is true only when a new record was written; when it is false, Attempt is the already
    /// active matching record.
    /// </summary>
    internal sealed class ClaimYodleeLinkAttemptResponse
    {
        public bool Claimed { get; set; }
        public YodleeLinkAttemptResponse Attempt { get; set; }
    }
}
