/*
 * Holds the account-type legend and classifies GL account numbers against it; each legend row maps
 * an account type to an inclusive range of GL numbers. The constructor loads the rows from the
 * repository once and keeps them twice: as entities in acctLegends and as AccountLegend copies in
 * the collection's inner list. AccType and AccountType read the inner list, while IsCorrectAccount
 * and IsCreditAccountType read acctLegends. GetAccountsLegend refreshes only acctLegends.
 */
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.ViewModels.HelperClasses
{
    public class AcctLegend : CollectionBase
    {
        GLEntryDB _GLEntryDB;
        List<AccountsLegendEntity> acctLegends;

        public AcctLegend()
        {
            try
            {
                _GLEntryDB = new GLEntryDB();
                // Waited on so acctLegends is loaded before the loop below runs.
                acctLegends = Task.Run(() => _GLEntryDB.GetAllAccountsLegend()).GetAwaiter().GetResult().ToList();

                foreach (var acctLegend in acctLegends)
                {
                    AccountLegend _acctLegend = new AccountLegend();
                    _acctLegend.AccType = acctLegend.AccType;
                    _acctLegend.GLNumberFrom = acctLegend.GLNumberFrom;
                    _acctLegend.GLNumberTo = acctLegend.GLNumberTo;
                    _acctLegend.AccTypeDesc = acctLegend.AccTypeDesc;
                    this.InnerList.Add(_acctLegend);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Linear search that returns the first row whose type equals AccountType, or null when
        /// none matches.
        /// </summary>
        public AccountLegend AccType(int AccountType)
        {
            foreach (AccountLegend acctLegend in InnerList)
                if (acctLegend.AccType == AccountType)
                    return acctLegend;

            return null;
        }

        /// <summary>
        /// Returns before the reload finishes, so callers cannot wait for the new rows, and the
        /// inner list keeps its earlier copies.
        /// </summary>
        public async void GetAccountsLegend()
        {
            acctLegends = (await _GLEntryDB.GetAllAccountsLegend()).ToList();
        }

        /// <summary>
        /// Rebuilds entity objects from the inner list so the shared CommonFunctions helper can map
        /// the account number to a type.
        /// </summary>
        public AccountTypeEnum AccountType(string accountNumber)
        {
            List<AccountsLegendEntity> _accountsLegendEntities = new List<AccountsLegendEntity>();
            foreach (AccountLegend item in InnerList)
            {
                AccountsLegendEntity _accountsLegendEntity = new AccountsLegendEntity();
                _accountsLegendEntity.AccType = item.AccType;
                _accountsLegendEntity.GLNumberFrom = item.GLNumberFrom;
                _accountsLegendEntity.GLNumberTo = item.GLNumberTo;
                _accountsLegendEntity.AccTypeDesc = item.AccTypeDesc;
                _accountsLegendEntities.Add(_accountsLegendEntity);
            }

            return CommonFunctions.AccountTypeFromGLNumber(_accountsLegendEntities, accountNumber);
        }

        public bool IsCorrectAccount(string accountNumber, int accountType)
        {
            if (string.IsNullOrEmpty(accountNumber))
                return false;

            // Only the part before the first hyphen is compared, so "1200-01" is checked as 1200;
            // a non-numeric part makes Convert.ToInt32 throw.
            int acctNum = accountNumber.Contains("-") ? Convert.ToInt32(accountNumber.Split('-')[0]) : Convert.ToInt32(accountNumber);
            foreach (var item in acctLegends)
            {
                if (item.AccType == accountType)
                {
                    if (acctNum >= item.GLNumberFrom && acctNum <= item.GLNumberTo)
                        return true;

                    // Only the first row of the requested type is tested; if its range misses, the
                    // result is false and later rows of that type are not examined.
                    return false;
                }
            }
            return false;
        }

        public bool IsCreditAccountType(string accountNumber)
        {
            int acctNum = accountNumber.Contains("-") ? Convert.ToInt32(accountNumber.Split('-')[0]) : Convert.ToInt32(accountNumber);
            foreach (var item in acctLegends)
            {
                // The first row whose inclusive range holds the number decides: types 1 and 5 give
                // false, types 2, 3 and 4 give true, and any other type throws.
                if (acctNum >= item.GLNumberFrom && acctNum <= item.GLNumberTo)
                {
                    switch (item.AccType)
                    {
                        case 1:
                        case 5:
                            return false;
                        case 2:
                        case 3:
                        case 4:
                            return true;
                        default:
                            throw new Common.Helpers.ArgumentException("GL Account class type could not be found.");
                    }
                }
            }
            // A number outside every range is reported as not a credit type rather than as an
            // error.
            return false;
        }
    }

    /// <summary>
    /// One legend row; GLNumberFrom and GLNumberTo are both treated as inclusive bounds by the
    /// range checks.
    /// </summary>
    public class AccountLegend
    {
        public int AccType;
        public int GLNumberFrom;
        public int GLNumberTo;
        public string AccTypeDesc;
    }
}
