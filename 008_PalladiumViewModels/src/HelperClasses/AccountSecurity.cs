/*
 * Decides whether the current user may use a GL account, using administrator status and then row
 * counts from the account-security repository. Access is allowed for administrators, when the
 * security table is empty, or when the GL number has no security rows; otherwise a row must pair
 * that GL number with the user name.
 */
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.ControlPanel;
using System;
using System.Threading.Tasks;

namespace Palladium.ViewModels.HelperClasses
{
    public class AccountSecurity
    {
        public AccountsSecDB AccountsSecdb;
        public AccountSecurity()
        {
            AccountsSecdb = new AccountsSecDB();
        }

        internal async Task<bool> GLAccountAccess(string GLNumber = "", string userName = "")
        {
            if (CommonProperties.PL_oCurrentUser.IsAdmin == true)
                return true;
            Int32 intSecFile;
            Int32 intSecFile2;
            intSecFile = await AccountsSecdb.GetTotalCountFromAccountSec();
            // An empty security table means no restrictions are set up, so every account is
            // allowed.
            if (intSecFile == 0)
                return true;
            // Once security rows exist, a call with both arguments blank is refused before any
            // per-account lookup.
            if ((GLNumber == "") && (userName == ""))
                return false;

            intSecFile = await AccountsSecdb.GetTotalCountFromAccountSecByGLNUmber(GLNumber);
            intSecFile2 = 0;
            if (intSecFile > 0)
            {
                intSecFile2 = await AccountsSecdb.GetCountAccountSecByGLNUmberAndUserName(GLNumber, userName);
                if (intSecFile2 > 0)
                    return true;
                else
                    return false;
            }
            return true;
        }
    }
}
