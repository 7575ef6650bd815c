using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Common.Enums;
using Palladium.Entities;

namespace Palladium.ViewModels
{
    /// <summary>
    /// Holds the cost-centre allocations for each journal line (the allocation windows' working
    /// set): the lines are checked and their amounts split before the allocations are recorded.
    /// </summary>
    public class Centers
    {
        public List<CenterLines> CenterLinesList { get; set; } = new List<CenterLines>();

        /// <summary>The first line with that journal line number, or null if there is none.</summary>
        public CenterLines LineByJournal(int journalLine)
        {
            return CenterLinesList.FirstOrDefault(l => l.JournalLineNo == journalLine);
        }

        /// <summary>
        /// Checks every line and throws on the first problem, testing in this order: no
        /// allocations, each balance check, then zero amounts.
        /// </summary>
        public void CheckGoodToGoUNSAFE()
        {
            if (CenterLinesList.Count == 0)
                throw new InvalidOperationException("No Journal Lines were found to process.");
            foreach (CenterLines line in CenterLinesList)
            {
                if (line.CenterLineList.Count == 0)
                    throw new InvalidUserOperationException("Journal Line number " + line.JournalLineNo + " has no allocations associated with it.");
                else if (!line.Balances(AccountTypeEnum.Expense, line.Expense))
                    throw new InvalidUserOperationException("Journal Line number " + line.JournalLineNo + " amounts do not match total Expense.");
                else if (!line.Balances(AccountTypeEnum.Revenue, line.Revenue))
                    throw new InvalidUserOperationException("Journal Line number " + line.JournalLineNo + " amounts do not match total Revenue.");
                else if (!line.Balances(AccountTypeEnum.Asset, line.Asset))
                    throw new InvalidUserOperationException("Journal Line number " + line.JournalLineNo + " amounts do not match total Assets.");
                else if (!line.Balances(AccountTypeEnum.Liability, line.Liability))
                    throw new InvalidUserOperationException("Journal Line number " + line.JournalLineNo + " amounts do not match total Liabilities.");
                else if (line.CenterLineList.Any(c => c.Amount == 0))
                    throw new InvalidUserOperationException("Journal Line number " + line.JournalLineNo + " has amounts that are zero.");
            }
        }

        /// <summary>Run this before CheckGoodToGoUNSAFE: the checks read the amounts this fills in.</summary>
        public void CalcAmountsInEachObject()
        {
            foreach (CenterLines line in CenterLinesList)
                line.CalcAmountsInEachObject();
        }
    }

    /// <summary>
    /// One journal line with its allocations. Asset, Liability, Revenue and Expense hold the line's
    /// total; only the one matching AccountType is used.
    /// </summary>
    public class CenterLines
    {
        public int JournalLineNo { get; set; }
        public string AcctNumber { get; set; }
        public string AcctDescription { get; set; }
        public AccountTypeEnum AccountType { get; set; }
        public decimal Asset { get; set; }
        public decimal Liability { get; set; }
        public decimal Revenue { get; set; }
        public decimal Expense { get; set; }
        public List<CenterLineEntity> CenterLineList { get; set; } = new List<CenterLineEntity>();

        public void Add(CenterLineEntity centerLine)
        {
            CenterLineList.Add(centerLine);
        }

        public void Add(IEnumerable<CenterLineEntity> centerLines)
        {
            CenterLineList.AddRange(centerLines);
        }

        /// <summary>True for a line of another type; else the allocations must add up exactly to the total.</summary>
        internal bool Balances(AccountTypeEnum accountType, decimal total)
        {
            return AccountType != accountType || CenterLineList.Sum(c => c.Amount) == total;
        }

        private decimal Total
        {
            get
            {
                switch (AccountType)
                {
                    case AccountTypeEnum.Revenue: return Revenue;
                    case AccountTypeEnum.Expense: return Expense;
                    case AccountTypeEnum.Asset: return Asset;
                    case AccountTypeEnum.Liability: return Liability;
                    default: return 0;
                }
            }
        }

        /// <summary>
        /// Every allocation but the last is its percentage of the total, rounded to 2 places; the
        /// last takes the remainder, so the amounts always add up exactly to the total.
        /// </summary>
        public void CalcAmountsInEachObject()
        {
            decimal total = Total, allocated = 0;
            for (int i = 0; i < CenterLineList.Count; i++)
            {
                if (i != CenterLineList.Count - 1)
                {
                    decimal amount = Math.Round(CenterLineList[i].Percent / 100 * total, 2);
                    allocated += amount;
                    CenterLineList[i].Amount = amount;
                }
                else
                    CenterLineList[i].Amount = total - allocated;
            }
        }
    }
}
