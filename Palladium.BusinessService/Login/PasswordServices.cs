using System;
using System.Globalization;
using System.Security.Cryptography;
using System.Text;
using Palladium.Entities;
using Palladium.Entities.LogIn;

namespace Palladium.BusinessService.Login
{
    /// <summary>The password policy in force and the new password of a user (tblPasswordPolicy, tblUsers).</summary>
    public abstract class PasswordServiceBase : ServiceBase
    {
        public PasswordPolicyEntity GetPasswordPolicyForValidation()
        {
            return Single<PasswordPolicyEntity>("select top(1) PolicyName,MinLength,MaxLength,NoOfUppercaseLetters,NoOfDigits,NoOfSpecialLetters,PasswordAgeInterval,SessionTimeOutInterval,IsSendEmailOnLogin from tblPasswordPolicy where IsApplied = 1 and IsInactive = 0");
        }

        /// <summary>Stores the password's hash; the user need not change it again.</summary>
        public void SaveNewPassword(string userName, string NewPassword)
        {
            Execute("UPDATE tblUsers SET strPassword = @strPassword, blnMustChange = 0 WHERE strUserName = @strUserName", new { strPassword = Hash(NewPassword), strUserName = userName });
        }

        /// <summary>A password as tblUsers keeps it: the SHA-384 of its UTF-16 text, in base64.</summary>
        protected static string Hash(string password)
        {
            using (var sha = new SHA384Managed())
                return Convert.ToBase64String(sha.ComputeHash(new UnicodeEncoding().GetBytes(password)));
        }
    }

    /// <summary>
    /// The forgotten-password path: the e-mail check, the one-time token mailed to the user (kept in
    /// tblUsersSets with the time it was issued) and its check.
    /// </summary>
    public class ForgotPasswordSevice : PasswordServiceBase
    {
        /// <summary>How long a mailed token stays valid.</summary>
        private static readonly TimeSpan TokenLifetime = TimeSpan.FromMinutes(30);
        private const string TokenKey = "PasswordResetToken";
        private const string TokenTimeKey = "PasswordResetTokenTime";

        public bool AuthenticateMail(string userName, string RegisteredEmail)
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblUsers WHERE strUserName = @strUserName AND strEmail = @strEmail", new { strUserName = userName, strEmail = RegisteredEmail }) > 0;
        }

        public void SaveToken(string userName, string Token)
        {
            using (var db = Open(true))
            {
                db.Execute("DELETE FROM tblUsersSets WHERE strUserName = @strUserName AND strKey IN (@TokenKey, @TokenTimeKey)", new { strUserName = userName, TokenKey, TokenTimeKey });
                db.Execute("INSERT INTO tblUsersSets (strUserName, strKey, strSetting) VALUES (@strUserName, @strKey, @strSetting)", new { strUserName = userName, strKey = TokenKey, strSetting = Token });
                db.Execute("INSERT INTO tblUsersSets (strUserName, strKey, strSetting) VALUES (@strUserName, @strKey, @strSetting)", new { strUserName = userName, strKey = TokenTimeKey, strSetting = DateTime.UtcNow.ToString("o") });
                db.Commit();
            }
        }

        /// <summary>"validtoken", "tokentimeover" when the token matches but is too old, else "invalidtoken".</summary>
        public string AuthenticateToken(string userName, string token)
        {
            string saved = Scalar<string>("SELECT strSetting FROM tblUsersSets WHERE strUserName = @strUserName AND strKey = @strKey", new { strUserName = userName, strKey = TokenKey });
            if (string.IsNullOrEmpty(saved) || saved != token)
                return "invalidtoken";
            string issued = Scalar<string>("SELECT strSetting FROM tblUsersSets WHERE strUserName = @strUserName AND strKey = @strKey", new { strUserName = userName, strKey = TokenTimeKey });
            if (DateTime.UtcNow - DateTime.Parse(issued, CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind) > TokenLifetime)
                return "tokentimeover";
            return "validtoken";
        }

        public string GetFullUsername(string username)
        {
            return Scalar<string>("SELECT strName FROM tblUsers WHERE strUserName = @strUserName", new { strUserName = username }) ?? string.Empty;
        }
    }

    /// <summary>The reset-password path of a signed-in user.</summary>
    public class ResetPasswordService : PasswordServiceBase
    {
        public bool AuthenticateCurrentPassword(string userName, string currentPassword)
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblUsers WHERE strUserName = @strUserName AND strPassword = @strPassword", new { strUserName = userName, strPassword = Hash(currentPassword) }) > 0;
        }
    }
}
