/*
 * Wraps the settings library's mail sender so DAL callers get an integer status back instead of an
 * exception.
 */
using System;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.DAL
{
    public static class clEmail
    {
        /// <summary>
        /// This function use send mail
        /// </summary>
        /// <param name="strMailId"></param>
        /// <returns>0 as failed</returns>
        public static int SendPlainMail(string strMailId, string strMessageBody,string strSubject)
        {
            try
            {
                NorreLio.Palladium.Common.Settings.clEmail objclEmail = new NorreLio.Palladium.Common.Settings.clEmail();
                return objclEmail.SendMail(strMailId, strMessageBody, strSubject);
            }
            catch (Exception)
            {
                // Any exception from creating the sender or sending is swallowed here and reported
                // as 0, so callers cannot tell which step failed.
                return 0;
            }
        }
    }
}
