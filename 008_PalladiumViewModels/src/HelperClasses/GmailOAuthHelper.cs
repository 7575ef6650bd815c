using MailKit.Net.Smtp;
using MailKit.Security;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>
    /// Sends a message through Gmail's SMTP server with OAuth 2 (the C# side of the main program's
    /// GmailOAuthHelper): the first send asks the user to authorise in the browser and paste the code,
    /// and the refresh token it yields is kept in refresh_token.txt (current directory) for later sends.
    /// </summary>
    public class GmailOAuthHelper
    {
        private readonly string clientId;
        private readonly string clientSecret;
        private readonly string userEmail;
        // The code exchange must send the same redirect URI the authorisation URL used.
        private readonly string redirectUri = "urn:ietf:wg:oauth:2.0:oob";
        private readonly string tokenFile = "refresh_token.txt";

        public GmailOAuthHelper(string clientId, string clientSecret, string email)
        {
            this.clientId = clientId;
            this.clientSecret = clientSecret;
            this.userEmail = email;
        }

        public void SendEmail(MimeKit.MimeMessage mail, string smtp, int smtpPort, bool isSSL)
        {
            string accessToken;
            if (File.Exists(tokenFile))
            {
                // No access token is kept, so every send first asks for a fresh one.
                accessToken = RefreshAccessToken(File.ReadAllText(tokenFile));
            }
            else
            {
                string tokenResponse = ExchangeCodeForToken(PromptUserForAuthorizationCode());
                accessToken = ExtractJson(tokenResponse, "access_token");
                File.WriteAllText(tokenFile, ExtractJson(tokenResponse, "refresh_token"));
            }
            SendViaSmtp(accessToken, mail, smtp, smtpPort, isSSL);
        }

        private string PromptUserForAuthorizationCode()
        {
            string authUrl = "https://accounts.google.com/o/oauth2/v2/auth?" +
                "scope=https%3A%2F%2Fmail.google.com%2F&" +
                "access_type=offline&" +
                "include_granted_scopes=true&" +
                "response_type=code&" +
                "redirect_uri=" + System.Uri.EscapeDataString(redirectUri) +
                "&client_id=" + System.Uri.EscapeDataString(clientId);
            Process.Start(authUrl);
            MessageBox.Show("After authorizing, paste the code below.");
            // InputBox returns an empty string when the user cancels.
            return Microsoft.VisualBasic.Interaction.InputBox("Paste the authorization code here:", "Google Auth Code");
        }

        private string ExchangeCodeForToken(string code)
        {
            return PostToGoogle($"code={System.Uri.EscapeDataString(code)}&" +
                $"client_id={System.Uri.EscapeDataString(clientId)}&" +
                $"client_secret={System.Uri.EscapeDataString(clientSecret)}&" +
                $"redirect_uri={System.Uri.EscapeDataString(redirectUri)}&" +
                "grant_type=authorization_code");
        }

        private string RefreshAccessToken(string refreshToken)
        {
            string response = PostToGoogle($"client_id={System.Uri.EscapeDataString(clientId)}&" +
                $"client_secret={System.Uri.EscapeDataString(clientSecret)}&" +
                $"refresh_token={System.Uri.EscapeDataString(refreshToken)}&" +
                "grant_type=refresh_token");
            return ExtractJson(response, "access_token");
        }

        private string PostToGoogle(string postData)
        {
            HttpWebRequest request = (HttpWebRequest)WebRequest.Create("https://oauth2.googleapis.com/token");
            request.Method = "POST";
            request.ContentType = "application/x-www-form-urlencoded";
            using (StreamWriter writer = new StreamWriter(request.GetRequestStream()))
            {
                writer.Write(postData);
            }
            // A rejected code or refresh token throws here, before any SMTP connection.
            using (HttpWebResponse response = (HttpWebResponse)request.GetResponse())
            using (StreamReader reader = new StreamReader(response.GetResponseStream()))
            {
                return reader.ReadToEnd();
            }
        }

        private string ExtractJson(string json, string key)
        {
            // Only quoted string values match, so a numeric field such as expires_in yields null.
            Match match = Regex.Match(json, $"\"{key}\"\\s*:\\s*\"(.*?)\"");
            return match.Success ? match.Groups[1].Value : null;
        }

        private void SendViaSmtp(string accessToken, MimeKit.MimeMessage mail, string smtp, int smtpPort, bool isSSL)
        {
            using (SmtpClient client = new SmtpClient())
            {
                // SSL means TLS from the first byte; otherwise plain text upgraded with STARTTLS.
                client.Connect(smtp, smtpPort, isSSL ? SecureSocketOptions.SslOnConnect : SecureSocketOptions.StartTls);
                // The account name comes from the constructor, not from the token.
                client.Authenticate(new SaslMechanismOAuth2(userEmail, accessToken));
                client.Send(mail);
                client.Disconnect(true);
            }
        }
    }
}
