' Sends a MimeKit message over SMTP, logging in with a Google OAuth2 access token. SendEmail
' redeems a refresh token stored in a file, or, when no file exists, runs an interactive
' authorization-code flow through the browser and an input box and saves any refresh token it gets
' back. Both token requests go through PostToGoogle, and ExtractJson pulls fields out of the reply
' text. The access token and the constructor's email then feed SendViaSmtp's XOAUTH2 login.
Imports System.Net
Imports System.IO
Imports System.Text
Imports MailKit
Imports MailKit.Net.Smtp
Imports MailKit.Security

Namespace NorreLio.PalladiumEnterprise
Public Class GmailOAuthHelper
    Private ReadOnly clientId As String
    Private ReadOnly clientSecret As String
    Private ReadOnly userEmail As String
    ''' <summary>
    ''' This out-of-band redirect has the user paste the code instead of needing a local listener;
    ''' the same value must appear in both the authorization URL and the code exchange.
    ''' </summary>
    Private ReadOnly redirectUri As String = "urn:ietf:wg:oauth:2.0:oob"
    ''' <summary>
    ''' This is a relative path, so it resolves against the process's current directory, not the
    ''' executable's folder.
    ''' </summary>
    Private ReadOnly tokenFile As String = "refresh_token.txt"
    Public Sub New(clientId As String, clientSecret As String, email As String)
        Me.clientId = clientId
        Me.clientSecret = clientSecret
        Me.userEmail = email
    End Sub

    Public Sub SendEmail(mail As MimeKit.MimeMessage, smtp As String, smtpPort As Integer, isSSL As Boolean)
        Dim accessToken As String

        ' Check for saved refresh token
        If File.Exists(tokenFile) Then
            Dim refreshToken As String = File.ReadAllText(tokenFile)
            Try
                accessToken = RefreshAccessToken(refreshToken)
            Catch ex As WebException When ex.Response IsNot Nothing AndAlso
                CType(ex.Response, HttpWebResponse).StatusCode = HttpStatusCode.BadRequest
                ' A rejected refresh token is discarded so the next send asks for authorization again.
                File.Delete(tokenFile)
                ' The exception is rethrown, so the message is not sent on this call; other
                ' failures propagate with the token file left in place.
                Throw
            End Try
        Else
            ' First-time authorization
            Dim authCode As String = PromptUserForAuthorizationCode()
            Dim tokenResponse As String = ExchangeCodeForToken(authCode)
            accessToken = ExtractJson(tokenResponse, "access_token")
            Dim refreshToken As String = ExtractJson(tokenResponse, "refresh_token")
            ' When the reply carries no refresh_token, no file is written and the next call
            ' prompts the user again.
            If Not String.IsNullOrEmpty(refreshToken) Then
                File.WriteAllText(tokenFile, refreshToken)
            End If
        End If

        ' Send email via SMTP with OAuth2
        SendViaSmtp(accessToken, mail, smtp, smtpPort, isSSL)
    End Sub
    Private Function PromptUserForAuthorizationCode() As String
        ' access_type=offline asks Google to issue a refresh token, and the mail.google.com scope
        ' is the one Gmail accepts for SMTP XOAUTH2.
        Dim authUrl As String = "https://accounts.google.com/o/oauth2/v2/auth?" &
            "scope=https%3A%2F%2Fmail.google.com%2F&" &
            "access_type=offline&" &
            "include_granted_scopes=true&" &
            "response_type=code&" &
            "redirect_uri=" & Uri.EscapeDataString(redirectUri) &
            "&client_id=" & Uri.EscapeDataString(clientId)

        ' In a desktop app, open default browser (only once)
        Process.Start(authUrl)
        MessageBox.Show("After authorizing, paste the code below.")

        ' InputBox returns an empty string on Cancel, and that empty code is still passed on to
        ' the exchange.
        Return InputBox("Paste the authorization code here:", "Google Auth Code")
    End Function
    Private Function ExchangeCodeForToken(code As String) As String
        Dim postData As String =
            $"code={Uri.EscapeDataString(code)}&" &
            $"client_id={Uri.EscapeDataString(clientId)}&" &
            $"client_secret={Uri.EscapeDataString(clientSecret)}&" &
            $"redirect_uri={Uri.EscapeDataString(redirectUri)}&" &
            "grant_type=authorization_code"

        Return PostToGoogle(postData)
    End Function
    Private Function RefreshAccessToken(refreshToken As String) As String
        Dim postData As String =
            $"client_id={Uri.EscapeDataString(clientId)}&" &
            $"client_secret={Uri.EscapeDataString(clientSecret)}&" &
            $"refresh_token={Uri.EscapeDataString(refreshToken)}&" &
            "grant_type=refresh_token"

        Dim response As String = PostToGoogle(postData)
        Return ExtractJson(response, "access_token")
    End Function
    Private Function PostToGoogle(postData As String) As String
        ' Both grant types post a form-encoded body to this one endpoint; a non-success status
        ' makes GetResponse throw the WebException that SendEmail checks for 400.
        Dim request = CType(WebRequest.Create("https://oauth2.googleapis.com/token"), HttpWebRequest)
        request.Method = "POST"
        request.ContentType = "application/x-www-form-urlencoded"

        Using writer As New StreamWriter(request.GetRequestStream())
            writer.Write(postData)
        End Using

        Using response = CType(request.GetResponse(), HttpWebResponse)
            Using reader As New StreamReader(response.GetResponseStream())
                Return reader.ReadToEnd()
            End Using
        End Using
    End Function
    Private Function ExtractJson(json As String, key As String) As String
        ' For {"access_token": "abc", "expires_in": 3599} and key access_token, group 1 is abc;
        ' only quoted string values match, so expires_in yields Nothing.
        Dim match = System.Text.RegularExpressions.Regex.Match(json, $"""{key}""\s*:\s*""(.*?)""")
        If match.Success Then
            Return match.Groups(1).Value
        Else
            Return Nothing
        End If
    End Function
    Private Sub SendViaSmtp(accessToken As String, mail As MimeKit.MimeMessage, smtp As String, smtpPort As Integer, isSSL As Boolean)
        Using client As New SmtpClient()
            If isSSL Then
                ' True means TLS from the first byte (usually port 465); False connects in plain
                ' text and upgrades with STARTTLS (usually port 587).
                client.Connect(smtp, smtpPort, SecureSocketOptions.SslOnConnect)
            Else
                client.Connect(smtp, smtpPort, SecureSocketOptions.StartTls)
            End If

            ' The email must be the account that granted the token, or the server rejects the
            ' login.
            Dim oauth = New SaslMechanismOAuth2(userEmail, accessToken)

            client.Authenticate(oauth)
            client.Send(mail)
            client.Disconnect(True)
        End Using
    End Sub

End Class
End Namespace
