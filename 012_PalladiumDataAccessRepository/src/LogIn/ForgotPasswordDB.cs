/*
 * Passes forgot-password requests straight to a forgot-password service object and returns its
 * results unchanged. Each public method is a one-line delegation wrapped in a try/catch that
 * rethrows the caught exception, so failures reach the caller as the service raised them. The
 * class keeps no state besides the service instance, so its methods can be called in any order,
 * and no order is checked here.
 */
using Palladium.BusinessService.Login;
using Palladium.Entities.LogIn;
using System;

namespace Palladium.DataAccess.Repository.LogIn
{
    public class ForgotPasswordDB
    {
        /// <summary>
        /// Created once per ForgotPasswordDB and shared by every method; readonly, so it cannot be
        /// replaced after construction.
        /// </summary>
        readonly ForgotPasswordSevice _forgotPasswordService;
        public ForgotPasswordDB()
        {
            _forgotPasswordService = new ForgotPasswordSevice();          
        }

        public void SaveNewPassword(string userName, string NewPassword)
        {
            try
            {
                _forgotPasswordService.SaveNewPassword(userName, NewPassword);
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
                return _forgotPasswordService.GetPasswordPolicyForValidation();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public Boolean AuthenticateMail(string userName,string RegisteredEmail)
        {
            try
            {
                return _forgotPasswordService.AuthenticateMail(userName, RegisteredEmail);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public void SaveToken(string userName, string Token)
        {
            try
            {
                _forgotPasswordService.SaveToken(userName, Token);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// The string comes back exactly as the service produced it; this layer adds no check of
        /// its own to the result.
        /// </summary>
        public string AuthenticateToken(string userName,string token)
        {
            try
            {
                return _forgotPasswordService.AuthenticateToken(userName, token);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public string GetFullUsername(string username)
        {
            try
            {
                return _forgotPasswordService.GetFullUsername(username);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
