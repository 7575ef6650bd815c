/*
 * Signals that a durable Yodlee linking attempt was changed by another operation, and carries that
 * attempt's current state in CurrentAttempt for the caller to inspect.
 */
using System;

namespace Palladium.ViewModels
{
    internal sealed class YodleeLinkAttemptSupersededException : Exception
    {
        internal YodleeLinkAttemptSupersededException(
            YodleeLinkAttemptResponse currentAttempt)
            : base("The durable Yodlee linking attempt was changed by another operation.")
        {
            CurrentAttempt = currentAttempt;
        }

        internal YodleeLinkAttemptResponse CurrentAttempt { get; private set; }
    }
}
