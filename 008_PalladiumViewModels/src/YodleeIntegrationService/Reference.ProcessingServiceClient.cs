namespace Palladium.ViewModels.YodleeIntegrationService {
    using System;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(ConfigurationName="YodleeIntegrationService.IProcessing")]
    public interface IProcessing {
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/Test", ReplyAction="http://tempuri.org/IProcessing/TestResponse")]
        string Test();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/Test", ReplyAction="http://tempuri.org/IProcessing/TestResponse")]
        System.Threading.Tasks.Task<string> TestAsync();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/CreateAccessToken", ReplyAction="http://tempuri.org/IProcessing/CreateAccessTokenResponse")]
        string CreateAccessToken(bool IsAdminUser);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/CreateAccessToken", ReplyAction="http://tempuri.org/IProcessing/CreateAccessTokenResponse")]
        System.Threading.Tasks.Task<string> CreateAccessTokenAsync(bool IsAdminUser);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/CreateUser", ReplyAction="http://tempuri.org/IProcessing/CreateUserResponse")]
        UserModel CreateUser(UserModel UserModel);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/CreateUser", ReplyAction="http://tempuri.org/IProcessing/CreateUserResponse")]
        System.Threading.Tasks.Task<UserModel> CreateUserAsync(UserModel UserModel);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/GetYodleeBankCount", ReplyAction="http://tempuri.org/IProcessing/GetYodleeBankCountResponse")]
        Provider GetYodleeBankCount(string Token);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/GetYodleeBankCount", ReplyAction="http://tempuri.org/IProcessing/GetYodleeBankCountResponse")]
        System.Threading.Tasks.Task<Provider> GetYodleeBankCountAsync(string Token);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/GetPublicKeyToken", ReplyAction="http://tempuri.org/IProcessing/GetPublicKeyTokenResponse")]
        PublicKeyModel GetPublicKeyToken(string Token);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/GetPublicKeyToken", ReplyAction="http://tempuri.org/IProcessing/GetPublicKeyTokenResponse")]
        System.Threading.Tasks.Task<PublicKeyModel> GetPublicKeyTokenAsync(string Token);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/GetYodleeBankList", ReplyAction="http://tempuri.org/IProcessing/GetYodleeBankListResponse")]
        BankListModel GetYodleeBankList(string Token, string Skip, string Top, string BankName);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/GetYodleeBankList", ReplyAction="http://tempuri.org/IProcessing/GetYodleeBankListResponse")]
        System.Threading.Tasks.Task<BankListModel> GetYodleeBankListAsync(string Token, string Skip, string Top, string BankName);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/GetBankAccountList", ReplyAction="http://tempuri.org/IProcessing/GetBankAccountListResponse")]
        AccountListModel GetBankAccountList(string ProviderAccountId, string Token);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/GetBankAccountList", ReplyAction="http://tempuri.org/IProcessing/GetBankAccountListResponse")]
        System.Threading.Tasks.Task<AccountListModel> GetBankAccountListAsync(string ProviderAccountId, string Token);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/SelectBankForLinkAccount", ReplyAction="http://tempuri.org/IProcessing/SelectBankForLinkAccountResponse")]
        BankListModel SelectBankForLinkAccount(string BankId, string Token);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/SelectBankForLinkAccount", ReplyAction="http://tempuri.org/IProcessing/SelectBankForLinkAccountResponse")]
        System.Threading.Tasks.Task<BankListModel> SelectBankForLinkAccountAsync(string BankId, string Token);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/VerifyAccountWithMFAUserInputs", ReplyAction="http://tempuri.org/IProcessing/VerifyAccountWithMFAUserInputsResponse")]
        LinkedAccountDetailsModel VerifyAccountWithMFAUserInputs(MFALoginForm LoginForm, string ProviderAccountIds, string Token);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/VerifyAccountWithMFAUserInputs", ReplyAction="http://tempuri.org/IProcessing/VerifyAccountWithMFAUserInputsResponse")]
        System.Threading.Tasks.Task<LinkedAccountDetailsModel> VerifyAccountWithMFAUserInputsAsync(MFALoginForm LoginForm, string ProviderAccountIds, string Token);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/LinkBankAccount", ReplyAction="http://tempuri.org/IProcessing/LinkBankAccountResponse")]
        LinkedAccountDetailsModel LinkBankAccount(BankListModel SelectedBank, string Username, string Password, string Token);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/LinkBankAccount", ReplyAction="http://tempuri.org/IProcessing/LinkBankAccountResponse")]
        System.Threading.Tasks.Task<LinkedAccountDetailsModel> LinkBankAccountAsync(BankListModel SelectedBank, string Username, string Password, string Token);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/LinkBankAccountwithLoginForm", ReplyAction="http://tempuri.org/IProcessing/LinkBankAccountwithLoginFormResponse")]
        LinkedAccountDetailsModel LinkBankAccountwithLoginForm(BankListModel SelectedBank, LoginForm loginForm, string Token);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/LinkBankAccountwithLoginForm", ReplyAction="http://tempuri.org/IProcessing/LinkBankAccountwithLoginFormResponse")]
        System.Threading.Tasks.Task<LinkedAccountDetailsModel> LinkBankAccountwithLoginFormAsync(BankListModel SelectedBank, LoginForm loginForm, string Token);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/CheckAccountStatus", ReplyAction="http://tempuri.org/IProcessing/CheckAccountStatusResponse")]
        AccountStatusModel CheckAccountStatus(LinkedAccountDetailsModel LinkdedAccount, string Token);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/CheckAccountStatus", ReplyAction="http://tempuri.org/IProcessing/CheckAccountStatusResponse")]
        System.Threading.Tasks.Task<AccountStatusModel> CheckAccountStatusAsync(LinkedAccountDetailsModel LinkdedAccount, string Token);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/GetTransactionsCount", ReplyAction="http://tempuri.org/IProcessing/GetTransactionsCountResponse")]
        TransactionsCountModel GetTransactionsCount(string FromDate, string ToDate, string Token, string AccountId);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/GetTransactionsCount", ReplyAction="http://tempuri.org/IProcessing/GetTransactionsCountResponse")]
        System.Threading.Tasks.Task<TransactionsCountModel> GetTransactionsCountAsync(string FromDate, string ToDate, string Token, string AccountId);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/GetTransactions", ReplyAction="http://tempuri.org/IProcessing/GetTransactionsResponse")]
        TransactionsModel GetTransactions(string Token, string FromDate, string ToDate, string BankAccountId, string Skip, string Top);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/GetTransactions", ReplyAction="http://tempuri.org/IProcessing/GetTransactionsResponse")]
        System.Threading.Tasks.Task<TransactionsModel> GetTransactionsAsync(string Token, string FromDate, string ToDate, string BankAccountId, string Skip, string Top);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/GetProviderAccounts", ReplyAction="http://tempuri.org/IProcessing/GetProviderAccountsResponse")]
        LinkedAccountDetailsModel GetProviderAccounts(string ProviderAccountId, string Token);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/GetProviderAccounts", ReplyAction="http://tempuri.org/IProcessing/GetProviderAccountsResponse")]
        System.Threading.Tasks.Task<LinkedAccountDetailsModel> GetProviderAccountsAsync(string ProviderAccountId, string Token);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/ReConfigureBankAccount", ReplyAction="http://tempuri.org/IProcessing/ReConfigureBankAccountResponse")]
        AccountStatusModel ReConfigureBankAccount(LinkedAccountDetailsModel LinkedAccountDetailsModel, string ProviderAccountIds, string Token, string Username, string Password);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/ReConfigureBankAccount", ReplyAction="http://tempuri.org/IProcessing/ReConfigureBankAccountResponse")]
        System.Threading.Tasks.Task<AccountStatusModel> ReConfigureBankAccountAsync(LinkedAccountDetailsModel LinkedAccountDetailsModel, string ProviderAccountIds, string Token, string Username, string Password);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/ReConfigureBankAccountwithLoginForm", ReplyAction="http://tempuri.org/IProcessing/ReConfigureBankAccountwithLoginFormResponse")]
        AccountStatusModel ReConfigureBankAccountwithLoginForm(LinkedAccountDetailsModel LinkedAccountDetailsModel, string ProviderAccountIds, string Token, LoginForm loginForm);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/ReConfigureBankAccountwithLoginForm", ReplyAction="http://tempuri.org/IProcessing/ReConfigureBankAccountwithLoginFormResponse")]
        System.Threading.Tasks.Task<AccountStatusModel> ReConfigureBankAccountwithLoginFormAsync(LinkedAccountDetailsModel LinkedAccountDetailsModel, string ProviderAccountIds, string Token, LoginForm loginForm);
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public class ProcessingClient : System.ServiceModel.ClientBase<IProcessing>, IProcessing {
        
        public ProcessingClient() {
        }
        
        public ProcessingClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }
        
        public ProcessingClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public ProcessingClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public ProcessingClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
        
        public string Test() {
            return base.Channel.Test();
        }
        
        public System.Threading.Tasks.Task<string> TestAsync() {
            return base.Channel.TestAsync();
        }
        
        public string CreateAccessToken(bool IsAdminUser) {
            return base.Channel.CreateAccessToken(IsAdminUser);
        }
        
        public System.Threading.Tasks.Task<string> CreateAccessTokenAsync(bool IsAdminUser) {
            return base.Channel.CreateAccessTokenAsync(IsAdminUser);
        }
        
        public UserModel CreateUser(UserModel UserModel) {
            return base.Channel.CreateUser(UserModel);
        }
        
        public System.Threading.Tasks.Task<UserModel> CreateUserAsync(UserModel UserModel) {
            return base.Channel.CreateUserAsync(UserModel);
        }
        
        public Provider GetYodleeBankCount(string Token) {
            return base.Channel.GetYodleeBankCount(Token);
        }
        
        public System.Threading.Tasks.Task<Provider> GetYodleeBankCountAsync(string Token) {
            return base.Channel.GetYodleeBankCountAsync(Token);
        }
        
        public PublicKeyModel GetPublicKeyToken(string Token) {
            return base.Channel.GetPublicKeyToken(Token);
        }
        
        public System.Threading.Tasks.Task<PublicKeyModel> GetPublicKeyTokenAsync(string Token) {
            return base.Channel.GetPublicKeyTokenAsync(Token);
        }
        
        public BankListModel GetYodleeBankList(string Token, string Skip, string Top, string BankName) {
            return base.Channel.GetYodleeBankList(Token, Skip, Top, BankName);
        }
        
        public System.Threading.Tasks.Task<BankListModel> GetYodleeBankListAsync(string Token, string Skip, string Top, string BankName) {
            return base.Channel.GetYodleeBankListAsync(Token, Skip, Top, BankName);
        }
        
        public AccountListModel GetBankAccountList(string ProviderAccountId, string Token) {
            return base.Channel.GetBankAccountList(ProviderAccountId, Token);
        }
        
        public System.Threading.Tasks.Task<AccountListModel> GetBankAccountListAsync(string ProviderAccountId, string Token) {
            return base.Channel.GetBankAccountListAsync(ProviderAccountId, Token);
        }
        
        public BankListModel SelectBankForLinkAccount(string BankId, string Token) {
            return base.Channel.SelectBankForLinkAccount(BankId, Token);
        }
        
        public System.Threading.Tasks.Task<BankListModel> SelectBankForLinkAccountAsync(string BankId, string Token) {
            return base.Channel.SelectBankForLinkAccountAsync(BankId, Token);
        }
        
        public LinkedAccountDetailsModel VerifyAccountWithMFAUserInputs(MFALoginForm LoginForm, string ProviderAccountIds, string Token) {
            return base.Channel.VerifyAccountWithMFAUserInputs(LoginForm, ProviderAccountIds, Token);
        }
        
        public System.Threading.Tasks.Task<LinkedAccountDetailsModel> VerifyAccountWithMFAUserInputsAsync(MFALoginForm LoginForm, string ProviderAccountIds, string Token) {
            return base.Channel.VerifyAccountWithMFAUserInputsAsync(LoginForm, ProviderAccountIds, Token);
        }
        
        public LinkedAccountDetailsModel LinkBankAccount(BankListModel SelectedBank, string Username, string Password, string Token) {
            return base.Channel.LinkBankAccount(SelectedBank, Username, Password, Token);
        }
        
        public System.Threading.Tasks.Task<LinkedAccountDetailsModel> LinkBankAccountAsync(BankListModel SelectedBank, string Username, string Password, string Token) {
            return base.Channel.LinkBankAccountAsync(SelectedBank, Username, Password, Token);
        }
        
        public LinkedAccountDetailsModel LinkBankAccountwithLoginForm(BankListModel SelectedBank, LoginForm loginForm, string Token) {
            return base.Channel.LinkBankAccountwithLoginForm(SelectedBank, loginForm, Token);
        }
        
        public System.Threading.Tasks.Task<LinkedAccountDetailsModel> LinkBankAccountwithLoginFormAsync(BankListModel SelectedBank, LoginForm loginForm, string Token) {
            return base.Channel.LinkBankAccountwithLoginFormAsync(SelectedBank, loginForm, Token);
        }
        
        public AccountStatusModel CheckAccountStatus(LinkedAccountDetailsModel LinkdedAccount, string Token) {
            return base.Channel.CheckAccountStatus(LinkdedAccount, Token);
        }
        
        public System.Threading.Tasks.Task<AccountStatusModel> CheckAccountStatusAsync(LinkedAccountDetailsModel LinkdedAccount, string Token) {
            return base.Channel.CheckAccountStatusAsync(LinkdedAccount, Token);
        }
        
        public TransactionsCountModel GetTransactionsCount(string FromDate, string ToDate, string Token, string AccountId) {
            return base.Channel.GetTransactionsCount(FromDate, ToDate, Token, AccountId);
        }
        
        public System.Threading.Tasks.Task<TransactionsCountModel> GetTransactionsCountAsync(string FromDate, string ToDate, string Token, string AccountId) {
            return base.Channel.GetTransactionsCountAsync(FromDate, ToDate, Token, AccountId);
        }
        
        public TransactionsModel GetTransactions(string Token, string FromDate, string ToDate, string BankAccountId, string Skip, string Top) {
            return base.Channel.GetTransactions(Token, FromDate, ToDate, BankAccountId, Skip, Top);
        }
        
        public System.Threading.Tasks.Task<TransactionsModel> GetTransactionsAsync(string Token, string FromDate, string ToDate, string BankAccountId, string Skip, string Top) {
            return base.Channel.GetTransactionsAsync(Token, FromDate, ToDate, BankAccountId, Skip, Top);
        }
        
        public LinkedAccountDetailsModel GetProviderAccounts(string ProviderAccountId, string Token) {
            return base.Channel.GetProviderAccounts(ProviderAccountId, Token);
        }
        
        public System.Threading.Tasks.Task<LinkedAccountDetailsModel> GetProviderAccountsAsync(string ProviderAccountId, string Token) {
            return base.Channel.GetProviderAccountsAsync(ProviderAccountId, Token);
        }
        
        public AccountStatusModel ReConfigureBankAccount(LinkedAccountDetailsModel LinkedAccountDetailsModel, string ProviderAccountIds, string Token, string Username, string Password) {
            return base.Channel.ReConfigureBankAccount(LinkedAccountDetailsModel, ProviderAccountIds, Token, Username, Password);
        }
        
        public System.Threading.Tasks.Task<AccountStatusModel> ReConfigureBankAccountAsync(LinkedAccountDetailsModel LinkedAccountDetailsModel, string ProviderAccountIds, string Token, string Username, string Password) {
            return base.Channel.ReConfigureBankAccountAsync(LinkedAccountDetailsModel, ProviderAccountIds, Token, Username, Password);
        }
        
        public AccountStatusModel ReConfigureBankAccountwithLoginForm(LinkedAccountDetailsModel LinkedAccountDetailsModel, string ProviderAccountIds, string Token, LoginForm loginForm) {
            return base.Channel.ReConfigureBankAccountwithLoginForm(LinkedAccountDetailsModel, ProviderAccountIds, Token, loginForm);
        }
        
        public System.Threading.Tasks.Task<AccountStatusModel> ReConfigureBankAccountwithLoginFormAsync(LinkedAccountDetailsModel LinkedAccountDetailsModel, string ProviderAccountIds, string Token, LoginForm loginForm) {
            return base.Channel.ReConfigureBankAccountwithLoginFormAsync(LinkedAccountDetailsModel, ProviderAccountIds, Token, loginForm);
        }
    }
}
