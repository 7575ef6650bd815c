namespace Palladium.ViewModels
{
    /// <summary>What a Yodlee diagnostic entry records.</summary>
    public enum YodleeDiagnosticEventType
    {
        WorkflowProgress,
        ProviderStatus,
        Recovered,
        FailedAttempt,
        InvalidResponse,
        MiddlewareFailure,
        WorkflowFailure,
        TerminalFailure
    }

    /// <summary>The part of the Yodlee integration that wrote a diagnostic entry.</summary>
    public enum YodleeDiagnosticComponent
    {
        IntegrationWorkflow,
        MiddlewareClient,
        ProviderAccountPolling,
        StatementImport
    }

    /// <summary>The middleware call a diagnostic entry is about.</summary>
    public enum YodleeDiagnosticOperation
    {
        Unknown,
        Authentication,
        UserCreation,
        PublicKey,
        ProviderCatalogCount,
        ProviderCatalogPage,
        ProviderLogin,
        LinkCredentials,
        LinkLoginForm,
        SubmitMfa,
        ProviderAccount,
        ProviderAccountStatus,
        ProviderAccountRefresh,
        ReconfigureCredentials,
        ReconfigureLoginForm,
        AccountList,
        TransactionCount,
        Transactions,
        StatementImport
    }

    public enum YodleeDiagnosticHttpMethod
    {
        None,
        Get,
        Post,
        Put
    }

    /// <summary>What the client decided after a failed call.</summary>
    public enum YodleeDiagnosticRetryDecision
    {
        None,
        RetryAuthentication,
        RetryTransientRead,
        StopNonRecoverable,
        StopRetryLimit,
        StopUnsafeWriteRetry
    }

    /// <summary>The kind of data a request or response carried (the diagnostics never keep the data itself).</summary>
    public enum YodleeDiagnosticDataShape
    {
        None,
        Authentication,
        User,
        Credentials,
        LoginForm,
        Pagination,
        ProviderCollection,
        ProviderSelection,
        ProviderAccountReference,
        ProviderAccountStatus,
        AccountCollection,
        TransactionRange,
        TransactionPage,
        TransactionCollection
    }

    /// <summary>The kind of identifier a diagnostic fingerprint stands for.</summary>
    public enum YodleeDiagnosticIdentifierType
    {
        Tenant,
        User,
        ProviderAccount,
        Request,
        Challenge
    }

    /// <summary>The states of a bank-link attempt; stored as its number.</summary>
    public enum YodleeLinkAttemptWorkflowState
    {
        Submitting,
        Claimed,
        ProviderConnecting,
        ChallengeRequired,
        Polling,
        Completed,
        Failed,
        Cancelled,
        Expired
    }

    public enum YodleeLinkAttemptUpdateOutcome
    {
        Updated,
        NotFound,
        ConcurrencyConflict,
        InvalidTransition
    }
}
