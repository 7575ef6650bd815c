using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;
using Palladium.Entities.Yodlee;

namespace Palladium.BusinessService.Business.BankManager
{
    /// <summary>
    /// The bank feeds set up for the company's bank accounts (tblYodleeBankConfig), the banks and
    /// countries the feed supports (tblYodleeBanks, as last fetched), and single statement lines
    /// kept from a feed (tblYodleeTransactions).
    /// </summary>
    public class BankConfigurationService : ServiceBase
    {
        private const string ConfigColumns = "Id, PalladiumBankAccount, ProviderAccountId, AccountId, AccountNumber, ISNULL(InactiveAccount, 0) AS InactiveAccount, IdBank, LastStatementDate, FirstImportDate, BankName, ISNULL(IsInactive, 0) AS IsInactive, CountryISOCode";

        public IEnumerable<BankConfigurationEntity> GetBankConfigurationList() => Query<BankConfigurationEntity>("SELECT " + ConfigColumns + " FROM tblYodleeBankConfig ORDER BY PalladiumBankAccount, Id");

        /// <summary>The set-ups of the feed account for the bank account (of one set-up when configurationId is above 0); at most two, so a caller sees a duplicate.</summary>
        public Task<IList<BankConfigurationEntity>> FindYodleeSynchronizationCheckpointsAsync(int configurationId, string accountNumber, string palladiumBankAccount, CancellationToken cancellationToken)
        {
            return Task.Run<IList<BankConfigurationEntity>>(() =>
            {
                cancellationToken.ThrowIfCancellationRequested();
                return Query<BankConfigurationEntity>("SELECT TOP 2 " + ConfigColumns + " FROM tblYodleeBankConfig WHERE AccountNumber = @SQAccount AND PalladiumBankAccount = @SQBank AND (@SQId <= 0 OR Id = @SQId) ORDER BY Id",
                    new { SQAccount = accountNumber, SQBank = palladiumBankAccount, SQId = configurationId });
            }, cancellationToken);
        }

        public IEnumerable<BankEntity> GetBankList(string CountryISOCode) => Query<BankEntity>("SELECT Id, BankId, BankName, CountryISOCode, ISNULL(IsHome, 0) AS IsHome FROM tblYodleeBanks WHERE CountryISOCode = @SQCountry ORDER BY BankName", new { SQCountry = CountryISOCode });

        /// <summary>The countries of the supported banks, one row each; IsHome marks the company's own.</summary>
        public IEnumerable<BankEntity> GetCountryList() => Query<BankEntity>("SELECT CountryISOCode, CAST(MAX(CAST(ISNULL(IsHome, 0) AS int)) AS bit) AS IsHome FROM tblYodleeBanks GROUP BY CountryISOCode ORDER BY CountryISOCode");

        public string DeleteBankConfiguration(int Id = 0)
        {
            Execute("DELETE FROM tblYodleeBankConfig WHERE Id = @SQId", new { SQId = Id });
            return Success;
        }

        public string SaveBankConfiguration(BankConfigurationEntity bankConfigurationEntity)
        {
            using (var db = Open())
                db.Insert("tblYodleeBankConfig", bankConfigurationEntity, "Id=");
            return Success;
        }

        /// <summary>Keeps one statement line of a feed account (AccountId) as pending, under the set-up of that account.</summary>
        public string SaveAccountTransactions(StatementImportEntity statementImportEntity)
        {
            Execute("INSERT INTO tblYodleeTransactions (ConfigurationId, AccountNumber, PalladiumBankAccount, AccountId, bankId, Reference, TransactionDate, StatementDescription, Amount, TransactionType, RetrivedDate, IsProcessed) " +
                "VALUES ((SELECT TOP 1 Id FROM tblYodleeBankConfig WHERE AccountId = @SQAccount ORDER BY Id), (SELECT TOP 1 AccountNumber FROM tblYodleeBankConfig WHERE AccountId = @SQAccount ORDER BY Id), " +
                "(SELECT TOP 1 PalladiumBankAccount FROM tblYodleeBankConfig WHERE AccountId = @SQAccount ORDER BY Id), @SQAccount, @SQBank, @SQReference, @SQDate, @SQDesc, @SQAmount, @SQType, @SQRetrieved, 0)",
                new { SQAccount = statementImportEntity.AccountId, SQBank = statementImportEntity.bankId, SQReference = statementImportEntity.Reference, SQDate = statementImportEntity.TransactionDate, SQDesc = statementImportEntity.StatementDescription,
                    SQAmount = statementImportEntity.Amount, SQType = statementImportEntity.TransactionType, SQRetrieved = statementImportEntity.RetrivedDate == DateTime.MinValue ? DateTime.Now : statementImportEntity.RetrivedDate });
            return Success;
        }

        /// <summary>Links the set-up to the feed's account only while it still pairs the expected feed account and bank account; whether it did.</summary>
        public Task<bool> TryUpdateYodleeLinkedAccountAsync(int configurationId, string expectedAccountNumber, string expectedPalladiumAccount, string accountId, string providerAccountId, CancellationToken cancellationToken)
        {
            return Task.Run(() =>
            {
                cancellationToken.ThrowIfCancellationRequested();
                return Execute("UPDATE tblYodleeBankConfig SET AccountId = @SQAccountId, ProviderAccountId = @SQProvider WHERE Id = @SQId AND AccountNumber = @SQAccount AND PalladiumBankAccount = @SQBank",
                    new { SQAccountId = accountId, SQProvider = providerAccountId, SQId = configurationId, SQAccount = expectedAccountNumber, SQBank = expectedPalladiumAccount }) == 1;
            }, cancellationToken);
        }

        public string UpdateBankConfiguration(BankConfigurationEntity bankConfigurationEntity)
        {
            Upsert("tblYodleeBankConfig", "Id", bankConfigurationEntity);
            return Success;
        }

        public IEnumerable<BankConfigurationEntity> GetBankAccountList(int bankID) => Query<BankConfigurationEntity>("SELECT " + ConfigColumns + " FROM tblYodleeBankConfig WHERE IdBank = @SQBank ORDER BY PalladiumBankAccount", new { SQBank = bankID });
    }
}
