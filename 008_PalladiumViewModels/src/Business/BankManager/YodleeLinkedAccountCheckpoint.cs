/*
 * Holds one linked account's configuration and bank IDs, account numbers, provider account IDs,
 * and an optional last statement date.
 */
using System;

namespace Palladium.ViewModels.Business.BankManager
{
    public sealed class YodleeLinkedAccountCheckpoint
    {
        public int ConfigurationId { get; set; }
        public int BankId { get; set; }
        public string AccountNumber { get; set; }
        public string PalladiumAccount { get; set; }
        public string AccountId { get; set; }
        public string ProviderAccountId { get; set; }
        public DateTime? LastStatementDate { get; set; }
    }
}
