/*
 * Sends mail for the application either through Outlook over COM or through an SMTP server, using
 * per-company mail settings read from the database. GetCompanyOptions copies the first company
 * options row into private fields. The SendMail and SendMailHTML entry points store recipients,
 * subject, body and attachment paths in further fields, then pick the Outlook or server sender
 * from the SendOutlook setting. The server senders choose between a Gmail OAuth helper that sends
 * a MimeKit message, an app-password login to a fixed host, and the configured SMTP host. Each
 * send overwrites these shared fields, so options must be loaded before sending and one instance
 * should handle one send at a time.
 */
using DevExpress.Office.Utils;
using Outlook = Microsoft.Office.Interop.Outlook;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Forms;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using GalaSoft.MvvmLight;
using DevExpress.Spreadsheet;
using DevExpress.Data.Extensions;
using System.Windows.Documents;
using System.Net.Mail;
using System.Runtime.InteropServices;
using MimeKit;

namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>
    /// Holds the mail settings and the current message as fields. It derives from MvvmLight's
    /// ViewModelBase, so CoOptEntities and CoOptEntity raise change notifications when they are
    /// assigned.
    /// </summary>
    public class Email : ViewModelBase, INotifyPropertyChanged
    {
        #region Properties
        bool _isReadReceipt;
        bool _isHighPriority;
        /// <summary>
        /// These two public fields are loaded from SendDirect and SendOutlook. EmailViaOutlook can
        /// overwrite _isNoPreview from its string argument, and that value then stays for later
        /// sends on the same instance.
        /// </summary>
        public bool _isNoPreview;
        public bool _isSendOutlook;
        string _emailFrom;
        string _SMTP;
        bool _SMTPAuth;
        string _SMTPUser;
        string _SMTPPwd;
        bool _isSMTPRequiresSSL;
        /// <summary>
        /// This is the host for both OAuth routes, the helper route and the app-password route.
        /// Unlike _SMTP, it is not read from the options row.
        /// </summary>
        string _SMTPOAuth = "smtp.gmail.com";
        /// <summary>
        /// Port 25 lasts only until GetCompanyOptions copies SMTPPort over it.
        /// </summary>
        int _SMTPPort = 25;
        /// <summary>
        /// The recipient fields start empty rather than null because the server senders call Split
        /// on them.
        /// </summary>
        string _mailTo = string.Empty;
        string _mailCc = string.Empty;
        string _mailBcc = string.Empty;
        string _subject;
        string _body;
        string _filePath;
        /// <summary>
        /// Each SendMail or SendMailHTML call replaces this list, so it holds only the paths for
        /// the current send.
        /// </summary>
        List<string> _filePathList = new List<string>();
        bool _isAddSignature;
        bool _OAuthEnabled;
        /// <summary>
        /// When _OAuthEnabled is set, this value picks the route. A value of 1 sends through
        /// GmailOAuthHelper, and 0 logs in to _SMTPOAuth with _OAuthAppPassword. Any other value,
        /// or OAuth switched off, uses the configured SMTP server.
        /// </summary>
        int intAppPassword;
        string _OAuthAppPassword = string.Empty;
        string _OAuthClientID = string.Empty;
        string _OAuthClientSecret = string.Empty;
        public CompanyOptionsDB CompanyOptionsdb;
        /// <summary>
        /// In-memory attachments are added after the file attachments. The OAuth helper route
        /// copies their streams into bytes, while the SmtpClient and Outlook routes add the
        /// Attachment objects as they are.
        /// </summary>
        List<Attachment> _attachments = new List<Attachment>();
        private ObservableCollection<CoOptEntity> _coOptEntities { get; set; }
        public ObservableCollection<CoOptEntity> CoOptEntities
        {
            get { return _coOptEntities; }
            set
            {
                _coOptEntities = value;
                RaisePropertyChanged(() => CoOptEntities);
            }
        }
        /// <summary>
        /// This is the row whose values GetCompanyOptions copies into the fields. Later edits to it
        /// are not seen by the senders until the options are loaded again.
        /// </summary>
        private CoOptEntity _coOptEntity { get; set; }

        public CoOptEntity CoOptEntity
        {
            get { return _coOptEntity; }
            set
            {
                _coOptEntity = value;
                RaisePropertyChanged(() => CoOptEntity);
            }
        }
        #endregion
        #region Constructor
        public Email()
        {
            // The load started below is not awaited, so the constructor can return before the
            // fields hold the company settings. SendPlainMail reloads the settings and waits for
            // them before it sends.
            CompanyOptionsdb = new CompanyOptionsDB();
            GetCompanyOptions();
        }

        public enum EmailAddress { EmailTo, EmailCc, EmailBcc }
        #endregion
        #region Methods
        #region GetCompanyOptions
        /// <summary>
        /// Reads all company options rows, keeps them in CoOptEntities and copies the first row's
        /// mail settings into the fields that every sender reads. With no rows it throws
        /// NoDataFoundException. The catch rethrows that error or any repository error to the
        /// caller.
        /// </summary>
        public async Task GetCompanyOptions()
        {
            try
            {
                var coEntities = await CompanyOptionsdb.GetCompanyOptions();
                CoOptEntities = new ObservableCollection<CoOptEntity>(coEntities);
                // Only index 0 is applied. Any further rows stay in the collection but do not
                // affect sending.
                if (CoOptEntities.Count > 0)
                {
                    CoOptEntity = CoOptEntities[0];
                    _isReadReceipt = CoOptEntity.ReadReceipt;
                    _isHighPriority = CoOptEntity.HighPriority;
                    _isNoPreview = CoOptEntity.SendDirect;
                    _isSendOutlook = CoOptEntity.SendOutlook;
                    _emailFrom = CoOptEntity.EmailFrom;
                    _SMTP = CoOptEntity.SMTP;
                    _SMTPAuth = CoOptEntity.SMTPAuth;
                    _SMTPUser = CoOptEntity.SMTPUser;
                    _SMTPPwd = CoOptEntity.SMTPPwd;
                    _isSMTPRequiresSSL = CoOptEntity.SMTPRequireSSL;
                    _SMTPPort = CoOptEntity.SMTPPort;
                    _isAddSignature = CoOptEntity.AddSignature;
                    _OAuthAppPassword = CoOptEntity.OAuthAppPassword;
                    _OAuthEnabled = CoOptEntity.IsOAuthEnable;
                    intAppPassword = CoOptEntity.IntAppPassword;
                    _OAuthClientID = CoOptEntity.OAuthClientID;
                    _OAuthClientSecret = CoOptEntity.OAuthClientSecret;
                }
                else
                {
                    throw new NoDataFoundException("Company Options not setup properly");
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
        #endregion
        #region Forgot password
        /// <summary>
        /// The text of the forgot-password mail: the token the user enters on the login screen to set a
        /// new password.
        /// </summary>
        public string GetForgotPasswordMail(string fullName, string token)
        {
            // Builds plain text with Environment.NewLine breaks. For example, fullName "A B" and
            // token "123" give "Dear A B,", a blank line, the request line, a line ending in
            // "123", another blank line and the closing line.
            return "Dear " + fullName + "," + Environment.NewLine + Environment.NewLine +
                "A new password was requested for your Palladium Accounting login." + Environment.NewLine +
                "Enter this token on the login screen to choose it: " + token + Environment.NewLine + Environment.NewLine +
                "If you did not ask for it, you can ignore this mail.";
        }

        /// <summary>
        /// Sends a plain mail straight away (no preview) with the company's mail settings, read first;
        /// 1 when it went, 0 when it could not be sent.
        /// </summary>
        public int SendPlainMail(string emailTo, string body, string subject)
        {
            try
            {
                // Reloads the options on a pool thread and blocks until the load is done, so the
                // fields are current even if the constructor's load has not finished. A load
                // failure arrives wrapped in an AggregateException and ends in the catch below.
                Task.Run(() => GetCompanyOptions()).Wait();
                // Passing "True" as noPreview makes EmailViaOutlook set _isNoPreview and send
                // without showing the window; the server path ignores it. The empty path and the
                // fresh empty list mean there are no files to delete afterwards.
                SendMail(emailTo, subject, body, "", new List<string>(), "True");
                return 1;
            }
            catch (Exception)
            {
                // Any failure, whether from loading or sending, becomes 0, and the exception
                // details are not passed on.
                return 0;
            }
        }
        #endregion
        #region SendMail
        /// <summary>
        /// Check to see if outlook email or mail server should be used, set the parameters, then send email through user's email
        /// </summary>
        /// <param name="emailTo">Email this is going to</param>
        /// <param name="subject">Subject of the email</param>
        /// <param name="body">Body of the email</param>
        /// <param name="pathToFileToAttach">Attachment of the email</param>
        internal void SendMail(string emailTo, string subject, string body, string pathToFileToAttach = "", List<string> pathsToFilesToAttach = null, string noPreview = null)
        {
            // These fields are what EmailViaOutlook and EmailViaMailServer read, so they must be
            // set before either one is called. _mailBcc is not touched here, so it keeps whatever
            // the Bcc overload last stored on this instance.
            _mailTo = emailTo;
            _subject = subject;
            _body = body;
            _filePath = pathToFileToAttach;
            // The list is replaced when one is given. A null argument clears the list the object
            // held before.
            if (pathsToFilesToAttach != null)
            {
                _filePathList = pathsToFilesToAttach;
            }
            else
            {
                _filePathList = new List<string>();
            }
            try
            {
                // The send runs synchronously, so the wait cursor shows until it returns. The
                // finally block restores the default cursor on every exit.
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;
                // _isSendOutlook comes from the loaded options. When it is false, the message goes
                // through the server path with a plain-text body.
                if (_isSendOutlook)
                {
                    // A null noPreview leaves _isNoPreview as it was loaded or last set. Otherwise
                    // the string must parse as a Boolean such as "True" or "False"; if it does
                    // not, Convert.ToBoolean throws and EmailViaOutlook wraps the error in
                    // MailOutlookException.
                    if (noPreview != null)
                    {
                        EmailViaOutlook(noPreview);
                    }
                    else
                    {
                        EmailViaOutlook();
                    }
                }
                else
                {
                    EmailViaMailServer();
                }
            }
            catch (Exception ex)
            {
                // Passes the sender's wrapped exception on to the caller. The finally block below
                // still runs, so the attachment files are deleted and the cursor is reset.
                throw ex;
            }
            finally
            {
                // The attachment files are deleted whether the send worked or not, so callers
                // should pass files that may be removed. Deletion errors are swallowed so that
                // they neither replace the send's exception nor skip the cursor reset.
                try
                {
                    // Strings.Len returns 0 for null, so a null or empty path is skipped, and a
                    // file that no longer exists is skipped by File.Exists.
                    if (Microsoft.VisualBasic.Strings.Len(pathToFileToAttach) > 0 && File.Exists(pathToFileToAttach))
                        File.Delete(pathToFileToAttach);
                    // _filePathList is empty when none was passed this time. Files that are
                    // already gone are skipped by the Exists check.
                    foreach (var path in _filePathList)
                    {
                        if (Microsoft.VisualBasic.Strings.Len(path) > 0 && File.Exists(path))
                            File.Delete(path);
                    }
                }
                catch
                { }
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default;
            }
        }
        /// <summary>
        /// Sends with no To and no body, only Bcc, subject and attachments. On the server path the
        /// empty To makes EmailViaMailServer throw MailMailServerException. Through Outlook,
        /// whether the item is shown or sent depends on the loaded _isNoPreview.
        /// </summary>
        internal void SendMail(string subject, string pathToFileToAttach, List<string> pathsToFilesToAttach = null, string emailBcc = "")
        {
            // _mailTo and _body are blanked so that values from an earlier send on the same
            // instance do not carry over into this one.
            _mailTo = "";
            _mailBcc = emailBcc;
            _subject = subject;
            _body = "";
            _filePath = pathToFileToAttach;
            if (pathsToFilesToAttach != null)
            {
                _filePathList = pathsToFilesToAttach;
            }
            else
            {
                _filePathList = new List<string>();
            }
            try
            {
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;
                if (_isSendOutlook)
                {
                    // No noPreview argument is passed, so _isNoPreview keeps its loaded or last
                    // value.
                    EmailViaOutlook();
                }
                else
                {
                    EmailViaMailServer();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                try
                {
                    // Same cleanup as the other overload, but it uses IsNullOrEmpty instead of
                    // Strings.Len. Both skip null and empty paths.
                    if (!string.IsNullOrEmpty(pathToFileToAttach) && File.Exists(pathToFileToAttach))
                        File.Delete(pathToFileToAttach);
                    foreach (var path in _filePathList)
                    {
                        if (!string.IsNullOrEmpty(path) && File.Exists(path))
                            File.Delete(path);
                    }
                }
                catch
                { }
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default;
            }
        }


        #endregion
        #region EmailViaOutlook
        /// <summary>
        /// Send the Email via Outlook (using the user's default email).
        /// </summary>
        private void EmailViaOutlook(string NoPreview = null, bool isHtml = false)
        {
            // Builds an Outlook mail item from the stored fields. If _isNoPreview is true it sends
            // the item at once; otherwise it shows the item and leaves sending to the user. isHtml
            // only matters when no signature is added: it prepends _body to HTMLBody instead of
            // replacing Body with plain text.
            try
            {
                if (NoPreview != null)
                {
                    _isNoPreview = Convert.ToBoolean(NoPreview);
                }
                // start Outlook if it hasn't been...
                var o = (Outlook.Application)Microsoft.VisualBasic.Interaction.GetObject("", "Outlook.Application");
                // Logs on to the MAPI namespace with the default profile, without a dialog and
                // without starting a new session, before any item is created.
                o.GetNamespace("MAPI").Logon(null, null, false, false);
                #region Outlook
                // Create a new mail item
                dynamic mail = o.CreateItem(Outlook.OlItemType.olMailItem);
                // mail is dynamic, so these properties and the Attachments.Add calls are bound at
                // run time. A wrong member name fails only when this code runs, and the catch
                // below then turns it into MailOutlookException.
                mail.To = _mailTo;
                mail.CC = _mailCc;
                mail.BCC = _mailBcc;
                mail.Subject = _subject;

                // A null or empty single path adds nothing. The paths in _filePathList are added
                // without that check.
                if (Microsoft.VisualBasic.Strings.Len(_filePath) > 0)
                {
                    mail.Attachments.Add(_filePath);
                }

                foreach (string filePath in _filePathList)
                {
                    mail.Attachments.Add(filePath);
                }

                foreach (var attachment in _attachments)
                {
                    mail.Attachments.Add(attachment);
                }

                if (_isHighPriority)
                {
                    mail.Importance = Outlook.OlImportance.olImportanceHigh;
                }
                else
                {
                    mail.Importance = Outlook.OlImportance.olImportanceNormal;

                }
                mail.ReadReceiptRequested = _isReadReceipt;
                // The format is set to HTML before any body is written, and the branches below
                // prepend to HTMLBody. This keeps any content already in the item, such as a
                // signature, after the message text.
                mail.BodyFormat = Outlook.OlBodyFormat.olFormatHTML;

                if (_isNoPreview)
                {
                    // With a signature wanted, Display is called first so that the item's HTMLBody
                    // is filled before the text is prepended. The item is still sent right after
                    // without waiting for the user.
                    if (_isAddSignature)
                    {
                        mail.Display();
                        // Line breaks become <br/> and the text is wrapped in a Calibri 15px font
                        // tag. For example, "Hi\r\nThanks" becomes <font face='Calibri'
                        // style='font-size:15px'>Hi<br/>Thanks</font>. The _body field itself is
                        // changed, so afterwards it holds this HTML.
                        _body = _body.Replace("\r\n", "<br/>");
                        _body = string.Format("<font face='Calibri' style='font-size:15px'>{0}</font>", _body);
                        mail.HTMLBody = _body + mail.HTMLBody;
                    }
                    else if (isHtml)
                    {
                        mail.HTMLBody = _body + mail.HTMLBody;
                    }
                    else
                    {
                        // Setting Body replaces the whole content with plain text, so nothing
                        // already in the item is kept.
                        mail.Body = _body;
                    }
                    mail.Send();
                }
                else
                {
                    // On the preview path the window is shown before the body is set. With a
                    // signature the HTML is prepended and Display is called again; the user sends
                    // the mail from the window.
                    mail.Display(mail);
                    if (_isAddSignature)
                    {
                        _body = _body.Replace("\r\n", "<br/>");
                        _body = string.Format("<font face='Calibri' style='font-size:15px'>{0}</font>", _body);
                        mail.HTMLBody = _body + mail.HTMLBody;
                        mail.Display();
                    }
                    else if (isHtml)
                    {
                        mail.HTMLBody = _body + mail.HTMLBody;
                    }
                    else
                    {
                        mail.Body = _body;
                    }
                }
                #endregion
            }
            catch (COMException ex)
            {
                // COM errors are rethrown as a new COMException with the original as the inner
                // exception. Every other error becomes MailOutlookException.
                throw new COMException(ex.Message, ex);
            }
            catch (Exception ex)
            {
                throw new MailOutlookException(ex.Message, ex);
            }
        }
        #endregion
        #region EmailViaMailServer
        /// <summary>
        /// Create email according to settings and send to server
        /// </summary>
        private void EmailViaMailServer()
        {
            // Sends the stored message through a server, always with a plain-text body. There are
            // three routes: a MimeKit message handed to GmailOAuthHelper, or a System.Net.Mail
            // message sent with SmtpClient either to the OAuth host with the app password or to
            // the configured host. Every error, including the empty-recipient check, reaches the
            // caller as MailMailServerException.
            try
            {
                // A null or empty To is refused before any connection is made. A To made only of
                // semicolons passes this check but adds no recipients.
                if (Microsoft.VisualBasic.Strings.Len(_mailTo) == 0)
                {
                    throw new MailMailServerException(ExceptionMessage.EmailAddrresVerification);
                }
                if (_OAuthEnabled && intAppPassword == 1)
                {
                    var gmailHelper = new GmailOAuthHelper(_OAuthClientID, _OAuthClientSecret, _emailFrom);
                    var oauthMessage = new MimeKit.MimeMessage();
                    // The sender's display name is the current company name, and the address is
                    // the configured EmailFrom.
                    oauthMessage.From.Add(new MimeKit.MailboxAddress(SystemVariables.PL_CurrentCompanyName, _emailFrom));

                    // --- TO
                    var separators = new[] { ";" };
                    if (_mailTo.Split(separators, StringSplitOptions.RemoveEmptyEntries) is string[] to && to.Length > 0)   
                        foreach (var addr in to)
                            oauthMessage.To.Add(MimeKit.MailboxAddress.Parse(addr));
                    
                    if (_mailCc.Split(separators, StringSplitOptions.RemoveEmptyEntries) is string[] cc && cc.Length > 0)
                        foreach (var addr in cc)
                            oauthMessage.Cc.Add(MimeKit.MailboxAddress.Parse(addr));
                    
                    if (_mailBcc.Split(separators, StringSplitOptions.RemoveEmptyEntries) is string[] bcc && bcc.Length > 0)
                        foreach (var addr in bcc)
                            oauthMessage.Bcc.Add(MimeKit.MailboxAddress.Parse(addr));

                    oauthMessage.Subject = _subject;
                    // --- Priority / Read receipt
                    if (_isHighPriority)
                        oauthMessage.Priority = MimeKit.MessagePriority.Urgent;   // réf. : Importance.olImportanceHigh
                    else
                        oauthMessage.Priority = MimeKit.MessagePriority.Normal;   // réf. : Importance.olImportanceNormal
                    // A read receipt is requested through the Disposition-Notification-To header,
                    // which points at the sender's address.
                    if (_isReadReceipt)
                        oauthMessage.Headers.Add("Disposition-Notification-To", _emailFrom);

                    
                    // BodyBuilder collects the text body and the attachments. ToMessageBody below
                    // combines them into one MIME body.
                    var bodyBuilder = new MimeKit.BodyBuilder
                    {
                        TextBody = _body
                    };
                    // File attachments are read from their paths here, so the files must still
                    // exist at this point. SendMail deletes them only after this method returns.
                    if (Microsoft.VisualBasic.Strings.Len(_filePath) > 0)
                        bodyBuilder.Attachments.Add(_filePath);

                    foreach (var filePath in _filePathList)
                        bodyBuilder.Attachments.Add(filePath);

                    foreach (var attachment in _attachments)
                    {
                        // Attachments with no stream are skipped. Each stream is rewound and
                        // copied in full, so a stream read by an earlier send still gives all its
                        // bytes. An attachment with no name is stored as attachment.bin.
                        if (attachment.ContentStream != null)
                        {
                            using (var ms = new MemoryStream())
                            {
                                // Assure la lecture depuis le début
                                attachment.ContentStream.Position = 0;
                                attachment.ContentStream.CopyTo(ms);
                                ms.Position = 0;

                                var fileName = string.IsNullOrWhiteSpace(attachment.Name) ? "attachment.bin" : attachment.Name;
                                bodyBuilder.Attachments.Add(fileName, ms.ToArray());
                            }
                        }
                    }

                    oauthMessage.Body = bodyBuilder.ToMessageBody();
                    // The port follows the SSL flag: true gives port 465 with SSL, and false gives
                    // port 587 without it.
                    gmailHelper.SendEmail(oauthMessage, _SMTPOAuth, _isSMTPRequiresSSL ? 465 : 587, _isSMTPRequiresSSL);

                }
                else
                {
                    // Disposing the MailMessage at the end of this block also disposes the
                    // attachments added to it.
                    using (var mailMessage = new System.Net.Mail.MailMessage())
                    {
                    mailMessage.From = new MailAddress(_emailFrom, SystemVariables.PL_CurrentCompanyName);

                    #region Adapt email for multiple email addresses
                    var separators = new[] { ";" };
                    if (_mailTo.Split(separators, StringSplitOptions.RemoveEmptyEntries) is string[] toAddresses && toAddresses.Length > 0)
                    {
                        foreach (var emailAddress in toAddresses)
                        {
                            // MailAddressCollection.Add throws FormatException for an entry it
                            // cannot parse. That stops the send, and the error surfaces as
                            // MailMailServerException.
                            mailMessage.To.Add(emailAddress);
                        }
                    }

                    if (_mailCc.Split(separators, StringSplitOptions.RemoveEmptyEntries) is string[] ccAddresses && ccAddresses.Length > 0)
                    {
                        foreach (var emailAddress in ccAddresses)
                        {
                            mailMessage.CC.Add(emailAddress);
                        }
                    }

                    if (_mailBcc.Split(separators, StringSplitOptions.RemoveEmptyEntries) is string[] bccAddresses && bccAddresses.Length > 0)
                    {
                        foreach (var emailAddress in bccAddresses)
                        {
                            mailMessage.Bcc.Add(emailAddress);
                        }
                    }
                    #endregion
                    mailMessage.IsBodyHtml = false;
                    mailMessage.Subject = _subject;
                    mailMessage.Body = _body;

                    if (_isHighPriority)
                    {
                        mailMessage.Priority = MailPriority.High;
                    }
                    else
                    {
                        mailMessage.Priority = MailPriority.Normal;
                    }

                    if (_isReadReceipt)
                    {
                        mailMessage.Headers.Add("Disposition-Notification-To", _emailFrom);
                    }

                    if (Microsoft.VisualBasic.Strings.Len(_filePath) > 0)
                    {
                        // An Attachment built from a path takes its attachment name from the file
                        // name.
                        mailMessage.Attachments.Add(new Attachment(_filePath));
                    }

                    foreach (string filePath in _filePathList)
                    {
                        mailMessage.Attachments.Add(new Attachment(filePath));
                    }

                    foreach (var attachment in _attachments)
                    {
                        mailMessage.Attachments.Add(attachment);
                    }

                    // This is the app-password route. It logs in as EmailFrom with the stored app
                    // password and uses port 587 when SSL is set and 465 otherwise.
                    if (_OAuthEnabled && intAppPassword == 0)
                    {                       
                        var smtpClient = new SmtpClient(_SMTPOAuth, _isSMTPRequiresSSL ? 587 : 465)
                        {
                            EnableSsl = _isSMTPRequiresSSL,
                            UseDefaultCredentials = false,
                            Credentials = new System.Net.NetworkCredential(_emailFrom, _OAuthAppPassword)
                        };
                        using (smtpClient)
                            smtpClient.Send(mailMessage);


                    }
                    else
                    {
                        // This is the configured route: the host and port come from the options.
                        // Credentials are set only when SMTPAuth is on; otherwise no credentials
                        // are assigned.
                        var smtpClient = new SmtpClient(_SMTP, _SMTPPort);
                        smtpClient.EnableSsl = _isSMTPRequiresSSL;

                        if (_SMTPAuth)
                        {
                            smtpClient.Credentials = new System.Net.NetworkCredential(_SMTPUser, _SMTPPwd);
                        }
                        using (smtpClient)
                            smtpClient.Send(mailMessage);

                    }
                    }
                }
            }
            catch (Exception ex)
            {
                // Every error is wrapped in one exception type, keeping its message and the
                // original as the inner exception.
                throw new MailMailServerException(ex.Message, ex);
            }
        }
        #endregion
        #region SendMailHTML
        /// <summary>
        /// Check to see if outlook email or mail server should be used, set the parameters, then send email through user's email
        /// </summary>
        /// <param name="emailTo">Email this is going to</param>
        /// <param name="subject">Subject of the email</param>
        /// <param name="body">Body of the email</param>
        /// <param name="pathToFileToAttach">Attachment of the email</param>
        internal void SendMailHTML(string emailTo, string subject, string body, string pathToFileToAttach = "", List<string> pathsToFilesToAttach = null, string noPreview = null)
        {
            // Works like the first SendMail overload, except that Outlook gets isHtml true and the
            // server path uses EmailViaMailServerHTML. The finally block here only restores the
            // cursor and does not delete the attachment files.
            _mailTo = emailTo;
            _subject = subject;
            _body = body;
            _filePath = pathToFileToAttach;
            if (pathsToFilesToAttach != null)
            {
                _filePathList = pathsToFilesToAttach;
            }
            else
            {
                _filePathList = new List<string>();
            }
            try
            {
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;
                if (_isSendOutlook)
                {
                    if (noPreview != null)
                    {
                        // With isHtml true and no signature, _body is prepended to HTMLBody as it
                        // is, so callers should pass a body that is already HTML.
                        EmailViaOutlook(noPreview, true);
                    }
                    else
                    {
                        EmailViaOutlook(null, true);
                    }
                }
                else
                {
                    EmailViaMailServerHTML();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default;
            }
        }

        /// <summary>
        /// Create email according to settings and send to server
        /// </summary>
        private void EmailViaMailServerHTML()
        {
            // Follows the same three routes as EmailViaMailServer, but sends the body as HTML:
            // HtmlBody in the MimeKit route and IsBodyHtml in the SmtpClient routes. The recipient
            // check, the address splitting and the error wrapping work the same way.
            try
            {
                if (Microsoft.VisualBasic.Strings.Len(_mailTo) == 0)
                {
                    throw new MailMailServerException(ExceptionMessage.EmailAddrresVerification);
                }

                if (_OAuthEnabled && intAppPassword == 1)
                {
                    var gmailHelper = new GmailOAuthHelper(_OAuthClientID, _OAuthClientSecret, _emailFrom);
                    var oauthMessage = new MimeKit.MimeMessage();
                    oauthMessage.From.Add(new MimeKit.MailboxAddress(SystemVariables.PL_CurrentCompanyName, _emailFrom));

                    // --- TO
                    var separators = new[] { ";" };
                    if (_mailTo.Split(separators, StringSplitOptions.RemoveEmptyEntries) is string[] to && to.Length > 0)
                        foreach (var addr in to)
                            oauthMessage.To.Add(MimeKit.MailboxAddress.Parse(addr));

                    if (_mailCc.Split(separators, StringSplitOptions.RemoveEmptyEntries) is string[] cc && cc.Length > 0)
                        foreach (var addr in cc)
                            oauthMessage.Cc.Add(MimeKit.MailboxAddress.Parse(addr));

                    if (_mailBcc.Split(separators, StringSplitOptions.RemoveEmptyEntries) is string[] bcc && bcc.Length > 0)
                        foreach (var addr in bcc)
                            oauthMessage.Bcc.Add(MimeKit.MailboxAddress.Parse(addr));

                    oauthMessage.Subject = _subject;

                    if (_isHighPriority)
                        oauthMessage.Priority = MimeKit.MessagePriority.Urgent;
                    else
                        oauthMessage.Priority = MimeKit.MessagePriority.Normal;
                    if (_isReadReceipt)
                        oauthMessage.Headers.Add("Disposition-Notification-To", _emailFrom);


                    // Only HtmlBody is set, so the MIME message carries no plain-text alternative.
                    var bodyBuilder = new MimeKit.BodyBuilder
                    {
                        HtmlBody = _body  
                    };
                    if (Microsoft.VisualBasic.Strings.Len(_filePath) > 0)
                        bodyBuilder.Attachments.Add(_filePath);

                    foreach (var filePath in _filePathList)
                        bodyBuilder.Attachments.Add(filePath);

                    foreach (var attachment in _attachments)
                    {
                        if (attachment.ContentStream != null)
                        {
                            using (var ms = new MemoryStream())
                            {
                                // Assure la lecture depuis le début
                                attachment.ContentStream.Position = 0;
                                attachment.ContentStream.CopyTo(ms);
                                ms.Position = 0;

                                var fileName = string.IsNullOrWhiteSpace(attachment.Name) ? "attachment.bin" : attachment.Name;
                                bodyBuilder.Attachments.Add(fileName, ms.ToArray());
                            }
                        }
                    }

                    oauthMessage.Body = bodyBuilder.ToMessageBody();
                    // Same port rule as the plain-text helper route: 465 with SSL, 587 without.
                    gmailHelper.SendEmail(oauthMessage, _SMTPOAuth, _isSMTPRequiresSSL ? 465 : 587, _isSMTPRequiresSSL);

                }
                else
                {
                    var mailMessage = new System.Net.Mail.MailMessage();
                    mailMessage.From = new MailAddress(_emailFrom, SystemVariables.PL_CurrentCompanyName);

                    #region Adapt email for multiple email addresses
                    var separators = new[] { ";" };
                    if (_mailTo.Split(separators, StringSplitOptions.RemoveEmptyEntries) is string[] toAddresses && toAddresses.Length > 0)
                    {
                        foreach (var emailAddress in toAddresses)
                        {
                            mailMessage.To.Add(emailAddress);
                        }
                    }

                    if (_mailCc.Split(separators, StringSplitOptions.RemoveEmptyEntries) is string[] ccAddresses && ccAddresses.Length > 0)
                    {
                        foreach (var emailAddress in ccAddresses)
                        {
                            mailMessage.CC.Add(emailAddress);
                        }
                    }

                    if (_mailBcc.Split(separators, StringSplitOptions.RemoveEmptyEntries) is string[] bccAddresses && bccAddresses.Length > 0)
                    {
                        foreach (var emailAddress in bccAddresses)
                        {
                            mailMessage.Bcc.Add(emailAddress);
                        }
                    }
                    #endregion
                    // System.Net.Mail sends the body as HTML, so the caller's markup reaches the
                    // recipient as it was passed.
                    mailMessage.IsBodyHtml = true;
                    mailMessage.Subject = _subject;
                    mailMessage.Body = _body;

                    if (_isHighPriority)
                    {
                        mailMessage.Priority = MailPriority.High;
                    }
                    else
                    {
                        mailMessage.Priority = MailPriority.Normal;
                    }
                    if (_isReadReceipt)
                    {
                        mailMessage.Headers.Add("Disposition-Notification-To", _emailFrom);
                    }

                    if (Microsoft.VisualBasic.Strings.Len(_filePath) > 0)
                    {
                        mailMessage.Attachments.Add(new Attachment(_filePath));
                    }

                    foreach (string filePath in _filePathList)
                    {
                        mailMessage.Attachments.Add(new Attachment(filePath));
                    }

                    foreach (var attachment in _attachments)
                    {
                        mailMessage.Attachments.Add(attachment);
                    }

                    if (_OAuthEnabled && intAppPassword == 0)
                    {
                        // Same ports as the plain-text app-password route: 587 when SSL is set,
                        // 465 when it is not.
                        var smtpClient = new SmtpClient(_SMTPOAuth, _isSMTPRequiresSSL ? 587 : 465)
                        {
                            EnableSsl = _isSMTPRequiresSSL,
                            Credentials = new System.Net.NetworkCredential(_emailFrom, _OAuthAppPassword)
                        };
                        smtpClient.Send(mailMessage);

                    }
                    else
                    {
                        // The host, port, SSL flag and optional credentials all come from the
                        // loaded options, as in the plain-text sender.
                        var smtpClient = new SmtpClient(_SMTP, _SMTPPort);
                        smtpClient.EnableSsl = _isSMTPRequiresSSL;

                        if (_SMTPAuth)
                        {
                            smtpClient.Credentials = new System.Net.NetworkCredential(_SMTPUser, _SMTPPwd);
                        }
                        smtpClient.Send(mailMessage);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new MailMailServerException(ex.Message, ex);
            }
        }
        #endregion
        #endregion

    }

}
