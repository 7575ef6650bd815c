/*
 * Reads and writes bank configurations, bank and country lists and imported account transactions.
 * Each call goes to the remote API when SharedConstants.IsApiAvail is true and to the in-process
 * BankConfigurationService otherwise. The Yodlee checkpoint lookup validates its arguments and
 * checks cancellation before it chooses a path; on the API path it reuses the configuration list
 * endpoint and filters the result in memory. Updating a linked Yodlee account always goes through
 * the local service. The service instance is created once in the constructor and shared by all
 * methods.
 */
using Palladium.BusinessService.Business.BankManager;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Services;
using Palladium.Entities.Yodlee;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.Business.BankManager
{
    /// <summary>
    /// Repository implementation for Bank configuration.
    /// </summary>
    public class BankConfigurationDB
    {
        /// <summary>
        /// Readonly, so every method on this instance shares the one service created in the
        /// constructor.
        /// </summary>
        private readonly BankConfigurationService _bankConfigurationService;

        /// <summary>
        /// BankConfigurationDB class constructor.
        /// </summary>
        public BankConfigurationDB()
        {
            _bankConfigurationService = new BankConfigurationService();
        }

        /// <summary>
        /// GetBankConfigurationList method is used to get Bank Configuration List
        /// </summary>
        public async Task<IEnumerable<BankConfigurationEntity>> GetBankConfigurationList()
        {
            try
            {
                IEnumerable<BankConfigurationEntity> bankConfiguration;
                if (SharedConstants.IsApiAvail)
                {
                    bankConfiguration = await ServiceManager<BankConfigurationEntity>.GetResponseAsync("BankConfiguration/GetBankConfigurationList");
                }
                else
                {
                    // ToList forces the local query to run now, inside the try block.
                    bankConfiguration = _bankConfigurationService.GetBankConfigurationList().ToList();
                }

                return bankConfiguration;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Finds Yodlee checkpoints that can be recovered for a specific account and Palladium bank account.
        /// </summary>
        public async Task<IList<BankConfigurationEntity>> FindYodleeSynchronizationCheckpointsAsync(
            int configurationId,
            string accountNumber,
            string palladiumBankAccount,
            CancellationToken cancellationToken)
        {
            // Negative identifiers are rejected, but zero is allowed, and the filter below treats
            // it as "match any configuration Id".
            if (configurationId < 0)
            {
                throw new ArgumentOutOfRangeException(nameof(configurationId));
            }

            if (string.IsNullOrWhiteSpace(accountNumber))
            {
                throw new ArgumentException("The Yodlee account number is required.", nameof(accountNumber));
            }

            if (string.IsNullOrWhiteSpace(palladiumBankAccount))
            {
                throw new ArgumentException("The Palladium bank account is required.", nameof(palladiumBankAccount));
            }

            // Because this check comes after validation, bad arguments are reported as argument
            // exceptions even when cancellation was already requested.
            cancellationToken.ThrowIfCancellationRequested();

            // The local service receives the token and does its own matching; the filtering below
            // applies only to the API path.
            if (!SharedConstants.IsApiAvail)
            {
                return await _bankConfigurationService.FindYodleeSynchronizationCheckpointsAsync(
                    configurationId,
                    accountNumber,
                    palladiumBankAccount,
                    cancellationToken);
            }

            var configurations = await ServiceManager<BankConfigurationEntity>
                .GetResponseAsync("BankConfiguration/GetBankConfigurationList");
            // The token is not passed into the request above, so a cancellation made during the
            // fetch is noticed only here.
            cancellationToken.ThrowIfCancellationRequested();

            // A null response is treated as an empty list. Matching is ordinal, so both account
            // strings must agree exactly, including case. For example, configurationId 0 keeps
            // every entry whose two account strings match, while configurationId 7 keeps only the
            // entry with Id 7. Take(2) caps the result at two, which is enough to tell no match,
            // one match and more than one apart.
            return (configurations ?? Enumerable.Empty<BankConfigurationEntity>())
                .Where(configuration =>
                    string.Equals(configuration.AccountNumber, accountNumber, StringComparison.Ordinal) &&
                    string.Equals(configuration.PalladiumBankAccount, palladiumBankAccount, StringComparison.Ordinal) &&
                    (configurationId <= 0 || configuration.Id == configurationId))
                .Take(2)
                .ToList();
        }

        /// <summary>
        /// GetBankList method is used to get Bank List
        /// </summary>
        public async Task<IEnumerable<BankEntity>> GetBankList(string CountryISOCode)
        {
            try
            {
                IEnumerable<BankEntity> customerOrderFormSend;
                if (SharedConstants.IsApiAvail)
                {
                    // EscapeDataString keeps the country code as one path segment, so a slash
                    // becomes %2F, and it throws ArgumentNullException for a null code. The local
                    // branch passes the code unescaped.
                    customerOrderFormSend = await ServiceManager<BankEntity>
                        .GetResponseAsync($"BankConfiguration/GetBankList/{Uri.EscapeDataString(CountryISOCode)}");
                }
                else
                {
                    customerOrderFormSend = _bankConfigurationService.GetBankList(CountryISOCode).ToList();
                }

                return customerOrderFormSend;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// GetCountryList method is used to get getCountryList
        /// </summary>
        public async Task<IEnumerable<BankEntity>> GetCountryList()
        {
            try
            {
                IEnumerable<BankEntity> customerOrderFormSend;
                if (SharedConstants.IsApiAvail)
                {
                    // Countries come back typed as BankEntity, the same type the bank list uses.
                    customerOrderFormSend = await ServiceManager<BankEntity>.GetResponseAsync("BankConfiguration/GetCountryListYodlee");
                }
                else
                {
                    customerOrderFormSend = _bankConfigurationService.GetCountryList().ToList();
                }

                return customerOrderFormSend;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// DeleteBankConfiguration method is used to delete a Bank Configuration
        /// </summary>
        public async Task<string> DeleteBankConfiguration(int Id = 0)
        {
            try
            {
                string rdata;
                if (SharedConstants.IsApiAvail)
                {
                    // The Id is appended to the route as is; if the caller omits it, the default
                    // of 0 is sent.
                    rdata = await ServiceManager<string>.DeleteResponseAsync($"BankConfiguration/DeleteBankConfiguration/" + Id);
                }
                else
                {
                    rdata = _bankConfigurationService.DeleteBankConfiguration(Id);
                }

                return rdata;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// SaveBankConfiguration method is used to save the Bank Configuration
        /// </summary>
        public async Task<string> SaveBankConfiguration(BankConfigurationEntity bankConfigurationEntity)
        {
            try
            {
                string rdata;
                if (SharedConstants.IsApiAvail)
                {
                    // The whole entity is posted as the body, and the returned string is passed
                    // straight back to the caller from either the API or the service.
                    rdata = await ServiceManager<string>.PostResponseAsync("BankConfiguration/SaveBankConfiguration", bankConfigurationEntity);
                }
                else
                {
                    rdata = _bankConfigurationService.SaveBankConfiguration(bankConfigurationEntity);
                }

                return rdata;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// SaveAccountTransactions method is used to save the Account Transactions
        /// </summary>
        public async Task<string> SaveAccountTransactions(StatementImportEntity statementImportEntity)
        {
            try
            {
                string rdata;
                if (SharedConstants.IsApiAvail)
                {
                    // Statement rows are sent as one StatementImportEntity, the same type
                    // YodleeStatementImportDB reads back.
                    rdata = await ServiceManager<string>.PostResponseAsync("BankConfiguration/SaveAccountTransactions", statementImportEntity);
                }
                else
                {
                    rdata = _bankConfigurationService.SaveAccountTransactions(statementImportEntity);
                }

                return rdata;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        ///   Asynchronously promotes the checkpoint only when the target remains the expected authorized pair.
        /// </summary>
        public Task<bool> TryUpdateYodleeLinkedAccountAsync(
            int configurationId,
            string expectedAccountNumber,
            string expectedPalladiumAccount,
            string accountId,
            string providerAccountId,
            CancellationToken cancellationToken)
        {
            // There is no IsApiAvail check here: the update always runs in-process, even when the
            // other methods use the API. The service's task is returned without being awaited.
            return _bankConfigurationService.TryUpdateYodleeLinkedAccountAsync(
                configurationId,
                expectedAccountNumber,
                expectedPalladiumAccount,
                accountId,
                providerAccountId,
                cancellationToken);
        }

        /// <summary>
        /// UpdateBankConfiguration method is used to update the Bank Configuration
        /// </summary>
        public async Task<string> UpdateBankConfiguration(BankConfigurationEntity bankConfigurationEntity)
        {
            try
            {
                string rdata;
                if (SharedConstants.IsApiAvail)
                {
                    rdata = await ServiceManager<string>.PostResponseAsync("BankConfiguration/UpdateBankConfiguration", bankConfigurationEntity);
                }
                else
                {
                    rdata = _bankConfigurationService.UpdateBankConfiguration(bankConfigurationEntity);
                }

                return rdata;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// GetBankAccountList method is used to get Bank List
        /// </summary>
        public async Task<IEnumerable<BankConfigurationEntity>> GetBankAccountList(int bankID)
        {
            // Unlike the other methods, this one has no try block, but since the others only
            // rethrow, callers see exceptions the same way.
            IEnumerable<BankConfigurationEntity> bankConfigurationAccount;
            if (SharedConstants.IsApiAvail)
            {
                // bankID is an int, so it can go into the route without escaping.
                bankConfigurationAccount = await ServiceManager<BankConfigurationEntity>.GetResponseAsync($"BankConfiguration/GetBankAccountList/{bankID}");
            }
            else
            {
                bankConfigurationAccount = _bankConfigurationService.GetBankAccountList(bankID).ToList();
            }

            return bankConfigurationAccount;
        }
    }
}
