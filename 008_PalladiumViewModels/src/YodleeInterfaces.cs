using System;
using System.Threading;
using System.Threading.Tasks;

namespace Palladium.ViewModels
{
    /// <summary>The calls the Yodlee integration makes to the Palladium middleware (YodleeRestMiddlewareClient).</summary>
    public interface IYodleeMiddlewareClient
    {
        Task AuthenticateAsync(string licenseKey, CancellationToken cancellationToken = default);
        Task<YodleeIntegrationService.UserModel> CreateUserAsync(YodleeUserCreationRequest request, CancellationToken cancellationToken = default);
        Task<YodleeIntegrationService.Provider> GetYodleeBankCountAsync(CancellationToken cancellationToken = default);
        Task<YodleeIntegrationService.PublicKeyModel> GetPublicKeyAsync(CancellationToken cancellationToken = default);
        Task<YodleeIntegrationService.BankListModel> GetProvidersAsync(int skip, int top, CancellationToken cancellationToken = default);
        Task<YodleeIntegrationService.AccountListModel> GetAccountsAsync(string providerAccountId, CancellationToken cancellationToken = default);
        Task<YodleeIntegrationService.BankListModel> GetProviderLoginAsync(string bankId, CancellationToken cancellationToken = default);
        Task<YodleeIntegrationService.LinkedAccountDetailsModel> SubmitMfaAsync(YodleeIntegrationService.MFALoginForm loginForm, string providerAccountIds, CancellationToken cancellationToken = default);
        Task<YodleeIntegrationService.LinkedAccountDetailsModel> LinkCredentialsAsync(YodleeProviderCredentialsLinkRequest request, CancellationToken cancellationToken = default);
        Task<YodleeIntegrationService.LinkedAccountDetailsModel> LinkLoginFormAsync(YodleeLoginFormLinkRequest request, CancellationToken cancellationToken = default);
        Task<YodleeIntegrationService.AccountStatusModel> ReconfigureCredentialsAsync(YodleeProviderCredentialsReconfigureRequest request, CancellationToken cancellationToken = default);
        Task<YodleeIntegrationService.AccountStatusModel> ReconfigureLoginFormAsync(YodleeLoginFormReconfigureRequest request, CancellationToken cancellationToken = default);
        Task<YodleeIntegrationService.LinkedAccountDetailsModel> RefreshProviderAccountAsync(string providerAccountId, CancellationToken cancellationToken = default);
        Task<YodleeIntegrationService.AccountStatusModel> GetProviderAccountStatusAsync(string providerAccountId, string requestId, CancellationToken cancellationToken = default);
        Task<YodleeIntegrationService.TransactionsCountModel> GetTransactionsCountAsync(DateTime fromDate, DateTime toDate, string accountId, CancellationToken cancellationToken = default);
        Task<YodleeIntegrationService.TransactionsModel> GetTransactionsAsync(DateTime fromDate, DateTime toDate, string bankAccountId, int skip, int top, CancellationToken cancellationToken = default);
        Task<YodleeIntegrationService.LinkedAccountDetailsModel> GetProviderAccountAsync(string providerAccountId, CancellationToken cancellationToken = default);
        Task<YodleeIntegrationService.PublicKeyModel> GetPublicKeyTokenAsync();
        Task<YodleeIntegrationService.BankListModel> GetYodleeBankListAsync(string Skip, string Top, string BankName);
        Task<YodleeIntegrationService.AccountListModel> GetBankAccountListAsync(string providerAccountId);
        Task<YodleeIntegrationService.BankListModel> SelectBankForLinkAccountAsync(string bankId);
        Task<YodleeIntegrationService.LinkedAccountDetailsModel> VerifyAccountWithMFAUserInputsAsync(YodleeIntegrationService.MFALoginForm loginForm, string providerAccountIds);
        Task<YodleeIntegrationService.LinkedAccountDetailsModel> LinkBankAccountwithLoginFormAsync(YodleeIntegrationService.BankListModel selectedBank, YodleeIntegrationService.LoginForm loginForm);
        Task<YodleeIntegrationService.AccountStatusModel> CheckAccountStatusAsync(YodleeIntegrationService.LinkedAccountDetailsModel account);
        Task<YodleeIntegrationService.TransactionsCountModel> GetTransactionsCountAsync(string fromDate, string toDate, string accountId);
        Task<YodleeIntegrationService.TransactionsModel> GetTransactionsAsync(string fromDate, string toDate, string bankAccountId, string Skip, string Top);
        Task<YodleeIntegrationService.LinkedAccountDetailsModel> GetProviderAccountsAsync(string providerAccountId);
        Task<YodleeIntegrationService.AccountStatusModel> ReConfigureBankAccountwithLoginFormAsync(YodleeIntegrationService.LinkedAccountDetailsModel ignoredAccount, string providerAccountIds, YodleeIntegrationService.LoginForm loginForm);
    }

    /// <summary>Keeps bank-link attempts so a repeated or interrupted link is not run twice (YodleeDurableLinkAttemptService).</summary>
    internal interface IYodleeLinkAttemptService
    {
        Task<ClaimYodleeLinkAttemptResponse> ClaimAsync(ClaimYodleeLinkAttemptRequest request, CancellationToken cancellationToken);
        Task<UpdateYodleeLinkAttemptResponse> UpdateAsync(UpdateYodleeLinkAttemptRequest request, CancellationToken cancellationToken);
    }

    /// <summary>Turns identifiers into keyed fingerprints for the diagnostics (YodleeIdentifierFingerprintService).</summary>
    internal interface IYodleeIdentifierFingerprintService
    {
        string Create(string keyMaterial, YodleeDiagnosticIdentifierType identifierType, string value);
    }
}
