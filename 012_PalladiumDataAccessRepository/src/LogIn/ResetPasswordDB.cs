/*
 * Forwards password-reset calls to one reset-password service created in the constructor and
 * returns each result unchanged. Unlike the point-of-sale repositories there is no API branch:
 * every call goes to the local service, and any exception is caught and rethrown to the caller.
 */
using Palladium.BusinessService.Login;
using Palladium.Entities.LogIn;
using System;

namespace Palladium.DataAccess.Repository.LogIn
{
    public class ResetPasswordDB
    {
        readonly ResetPasswordService _resetPasswordService;
        public ResetPasswordDB()
        {
            _resetPasswordService = new ResetPasswordService();          
        }
        /// <summary>
        /// The Boolean comes straight from the service, and nothing is checked or changed here.
        /// </summary>
        public Boolean AuthenticateCurrentPassword(string userName, string currentPassword)
        {
            try
            {
                return _resetPasswordService.AuthenticateCurrentPassword(userName, currentPassword);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public void SaveNewPassword(string userName, string NewPassword)
        {
            try
            {
                _resetPasswordService.SaveNewPassword(userName, NewPassword);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public PasswordPolicyEntity GetPasswordPolicyForValidation()
        {
            try
            {
                return _resetPasswordService.GetPasswordPolicyForValidation();
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
    }
}
