' Sends e-mail using settings read once from the tblCoOpts table, either through a local Outlook
' client via COM or through an SMTP server. The constructor loads the company mail options into
' fields. Each public SendMail overload copies its recipients, subject, body and attachments into
' instance fields, then hands off to EmailViaOutlook or EmailViaMailServer depending on the stored
' Outlook flag. Both senders read only those fields, so every send is a two-step sequence of
' filling state and then dispatching. Most overloads delete the attached files afterwards, whether
' or not sending succeeded.
Imports System.Data.SqlClient
Imports NorreLio.PalladiumEnterprise.Windows
Imports NorreLio.Palladium.Common
Imports Palladium.Common.Helpers
Imports System.Net.Mail
Imports MimeKit

Namespace NorreLio.PalladiumEnterprise

    ''' <summary>
    ''' create an instance of this class to send emails.
    ''' </summary>
    Friend Class clEmail

#Region " Variable Declarations "
        ''' <summary>
        ''' These mail flags are filled from the first row of tblCoOpts in the constructor and are
        ''' shared by every send made through the same instance.
        ''' </summary>
        Private blnReadReceipt As Boolean
        Private blnHighPriority As Boolean
        ''' <summary>
        ''' Loaded from bitSendDirect; when True the Outlook route sends without showing the message
        ''' window. EmailViaOutlook can overwrite it for the rest of the instance's life.
        ''' </summary>
        Private blnNoPreview As Boolean
        Private blnSendOutlook As Boolean
        Private strEmailFrom As String

        Private strSMTP As String
        Private blnSMTPAuth As Boolean
        Private strSMTPUser As String
        Private strSMTPPwd As String
        ''' <summary>
        ''' Defaults of 25 and no SSL are replaced by the constructor whenever a tblCoOpts row
        ''' exists, because construction throws otherwise.
        ''' </summary>
        Private intSMTPPort As Integer = 25
        Private blnSMTPRequiresSSL As Boolean = False

        ''' <summary>
        ''' Recipient fields hold ";"-delimited address lists. The Cc and Bcc fields are only reset
        ''' by the overloads that assign them, so other overloads reuse whatever values an earlier
        ''' call left.
        ''' </summary>
        Private strMailTo As String = ""
        Private strMailCc As String = ""
        Private strMailBcc As String = ""
        Private strSubject As String
        Private strBody As String

        Private strFilePath As String
        ''' <summary>
        ''' Extra attachment paths. An overload only replaces this list when a list is passed, so a
        ''' call without one reuses the paths from the previous call on the same instance.
        ''' </summary>
        Private lstFilePaths As New List(Of String)
        Private blnAddSignature As Boolean

        'Oauth2 GMail generic SMTP configuration
        Private strSMTPOAuth As String = "smtp.gmail.com"
        Private strAppPassword As String = String.Empty
        Private strClientID As String = String.Empty
        Private strClientSecret As String = String.Empty
        ''' <summary>
        ''' Together with intAppPassword this selects the SMTP route: enabled with 1 means MimeKit
        ''' plus GmailOAuthHelper, enabled with 0 means an app-password login to strSMTPOAuth, and
        ''' anything else means the classic strSMTP server.
        ''' </summary>
        Private blnOAuthEnable As Boolean = False
        Private intAppPassword As Integer = 0

        ''' <summary>
        ''' In-memory attachments built by the byte-array overload. The list is cleared only by that
        ''' overload, so its attachments are also included in later sends from the same instance.
        ''' </summary>
        Dim objAttachments As New List(Of Attachment)
#End Region

#Region " New subroutine "

        ''' <summary>
        ''' Loads all mail settings in one query so that the send methods never touch the database.
        ''' Throws NoDataFoundException when tblCoOpts is empty.
        ''' </summary>
        Public Sub New()
            ' Tracks whether this constructor opened cn, so the Finally block leaves an
            ' already-open connection as it found it.
            Dim blnOpenedCnConnection As Boolean = False

            Try
                ' Open cn Connection
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                    blnOpenedCnConnection = True
                End If

                ' Only the first row is read, and column positions matter: the assignments below
                ' use ordinal indexes 0 to 16 in this SELECT order. ISNULL turns missing OAuth
                ' strings into empty strings, so those three fields are never Nothing.
                Dim cmd As SqlCommand = New SqlCommand("SELECT bitReadReceipt, bitHighPriority, bitSendDirect, bitSendOutlook, strEmailFrom, strSMTP, bitSMTPAuth, strSMTPUser, strSMTPPwd, bitSMTPRequireSSL, intSMTPPort, bitAddSignature, bitOAuthEnable, intAppPassword, ISNULL(strAppPassword,''), ISNULL(strClientID,''), ISNULL(strClientSecret,'') FROM tblCoOpts", cn)

                Using dr As SqlDataReader = cmd.ExecuteReader()
                    If dr.HasRows = True Then
                        dr.Read()
                        blnReadReceipt = dr.Item(0)
                        blnHighPriority = dr.Item(1)
                        blnNoPreview = dr.Item(2)
                        blnSendOutlook = dr.Item(3)
                        strEmailFrom = dr.Item(4)
                        strSMTP = dr.Item(5)
                        blnSMTPAuth = dr.Item(6)
                        ' The SMTP user and password are stored encrypted and are decrypted here
                        ' with the ownership key from SystemVariables.
                        strSMTPUser = EncryptionHelper.DecryptString(dr.Item(7), Global.Palladium.Common.[Shared].SystemVariables.PL_EncryptKeyOwnership)
                        strSMTPPwd = EncryptionHelper.DecryptString(dr.Item(8), Global.Palladium.Common.[Shared].SystemVariables.PL_EncryptKeyOwnership)
                        blnSMTPRequiresSSL = dr.Item(9)
                        intSMTPPort = dr.Item(10)
                        blnAddSignature = dr.Item(11)
                        blnOAuthEnable = dr.Item(12)
                        intAppPassword = dr.Item(13)
                        strAppPassword = dr.Item(14)
                        strClientID = dr.Item(15)
                        strClientSecret = dr.Item(16)
                        dr.Close()
                    Else
                        Throw New Global.Palladium.Common.Helpers.NoDataFoundException("Company Options not setup properly")
                    End If
                End Using
            Catch ex As Exception
                Throw ex
            Finally
                ' Close errors are swallowed, so a failure while closing cannot mask an exception
                ' thrown by the query.
                If blnOpenedCnConnection Then
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End If
            End Try
        End Sub

        ''' <summary>
        ''' General overload. Entering PathsToFilesToAttach as Nothing keeps the previous list.
        ''' NoPreview is text passed to Convert.ToBoolean, so "True" or "False" works, and other
        ''' text makes EmailViaOutlook raise MailOutlookException. NoPreview is honoured only on the
        ''' Outlook route.
        ''' </summary>
        Friend Sub SendMail(ByVal EmailTo As String, ByVal Subject As String, ByVal Body As String, Optional ByVal PathToFileToAttach As String = "", Optional ByVal PathsToFilesToAttach As List(Of String) = Nothing, Optional ByVal NoPreview As String = Nothing, Optional ByVal IgnoreFileDelete As Boolean = False)

            strMailTo = EmailTo
            strSubject = Subject
            strBody = Body
            strFilePath = PathToFileToAttach

            If Not IsNothing(PathsToFilesToAttach) Then
                lstFilePaths = PathsToFilesToAttach
            End If

            Try
                Cursor.Current = Cursors.WaitCursor

                ' The routing choice comes from the stored option, not from the caller.
                If blnSendOutlook Then
                    If Not IsNothing(NoPreview) Then
                        EmailViaOutlook(NoPreview)
                    Else
                        EmailViaOutlook()
                    End If
                Else
                    EmailViaMailServer()
                End If

            Catch ex As Exception
                Throw ex
            Finally
                ' Cleanup runs after both success and failure. File deletion errors are swallowed
                ' so they never replace a send exception. Setting IgnoreFileDelete to True keeps
                ' both the single file and the list files.
                Try
                    If Not IgnoreFileDelete Then 'Only do it if flag for ignore is set to false. 
                        If Len(PathToFileToAttach) > 0 Then
                            If System.IO.File.Exists(PathToFileToAttach) Then
                                System.IO.File.Delete(PathToFileToAttach) 'Delete File
                            End If
                        End If

                        ' Every path in lstFilePaths is deleted, including paths left over from an
                        ' earlier call when no new list was passed.
                        For Each Path As String In lstFilePaths
                            If Len(Path) > 0 Then
                                If System.IO.File.Exists(Path) Then
                                    System.IO.File.Delete(Path) 'Delete File
                                End If
                            End If
                        Next
                    End If
                Catch
                End Try
                Cursor.Current = Cursors.Default
            End Try

        End Sub

        ''' <summary>
        ''' Byte-array overload. Each array becomes an in-memory attachment named by a new GUID,
        ''' with no extension and an octet-stream type. strFilePath and lstFilePaths are not reset,
        ''' so earlier file attachments still go out, and this overload deletes no files.
        ''' </summary>
        Friend Sub SendMail(ByVal EmailTo As String, ByVal Subject As String, ByVal Body As String, ByVal Attachments As List(Of Byte()))

            strMailTo = EmailTo
            strSubject = Subject
            strBody = Body

            ' Clearing first means only the arrays from this call are attached. The old Attachment
            ' objects are dropped without being disposed here.
            objAttachments.Clear()
            For Each attachmentBytes In Attachments
                Dim objAttachment = New Attachment(New System.IO.MemoryStream(attachmentBytes), Guid.NewGuid().ToString(), "application/octet-stream")
                objAttachments.Add(objAttachment)
            Next

            Try
                Cursor.Current = Cursors.WaitCursor

                If blnSendOutlook Then
                    EmailViaOutlook()
                Else
                    EmailViaMailServer()
                End If

            Catch ex As Exception
                Throw ex
            Finally
                Cursor.Current = Cursors.Default
            End Try

        End Sub

        ''' <summary>
        ''' Body-less overload that sets To to empty. On the mail-server route the empty To makes
        ''' EmailViaMailServer throw before anything is sent. The attachment files are always
        ''' deleted afterwards, because this overload has no IgnoreFileDelete flag.
        ''' </summary>
        Friend Sub SendMail(ByVal Subject As String, ByVal PathToFileToAttach As String, Optional ByVal PathsToFilesToAttach As List(Of String) = Nothing, Optional ByVal EmailBcc As String = "")

            strMailTo = ""
            strMailBcc = EmailBcc
            strSubject = Subject
            strBody = ""
            strFilePath = PathToFileToAttach

            If Not IsNothing(PathsToFilesToAttach) Then
                lstFilePaths = PathsToFilesToAttach
            End If

            Try
                Cursor.Current = Cursors.WaitCursor

                If blnSendOutlook Then
                    EmailViaOutlook()
                Else
                    EmailViaMailServer()
                End If

            Catch ex As Exception
                Throw ex
            Finally
                Try
                    If Len(PathToFileToAttach) > 0 Then
                        If System.IO.File.Exists(PathToFileToAttach) Then
                            System.IO.File.Delete(PathToFileToAttach) 'Delete File
                        End If
                    End If

                    For Each Path As String In lstFilePaths
                        If Len(Path) > 0 Then
                            If System.IO.File.Exists(Path) Then
                                System.IO.File.Delete(Path) 'Delete File
                            End If
                        End If
                    Next
                Catch
                End Try
                Cursor.Current = Cursors.Default
            End Try

        End Sub

        ''' <summary>
        ''' Sends an Email with all the options, to addresses should be ";" delimited.
        ''' Optional Arguments can be skipped and a "Nothing" value can be sent. 
        ''' </summary>
        ''' <param name="EmailAddresses">";" Delimited String. Can give Nulls</param>
        ''' <param name="EmailOption">Type: clEmail.EmailAddress (EmailTo=0, EmailCC=1, EmailBCC=2) </param>
        Friend Sub SendMailWithOptions(ByVal EmailAddresses As String, ByVal Subject As String, ByVal PathToFileToAttach As String, Optional ByVal PathsToFilesToAttach As List(Of String) = Nothing, Optional ByVal EmailOption As EmailAddress = EmailAddress.EmailTo)

            strMailTo = "" 'Initialize to null just in case. 
            strMailCc = ""
            strMailBcc = ""

            If EmailOption = EmailAddress.EmailTo Then
                strMailTo = EmailAddresses
            ElseIf EmailOption = EmailAddress.EmailCc Then
                strMailCc = EmailAddresses
            Else
                strMailBcc = EmailAddresses
            End If

            strSubject = Subject
            strBody = ""
            strFilePath = PathToFileToAttach

            If Not IsNothing(PathsToFilesToAttach) Then
                lstFilePaths = PathsToFilesToAttach
            End If

            Try
                Cursor.Current = Cursors.WaitCursor

                If blnSendOutlook Then
                    EmailViaOutlook()
                Else
                    EmailViaMailServer()
                End If

            Catch ex As Exception
                Throw ex
            Finally
                Try
                    If Len(PathToFileToAttach) > 0 Then
                        If System.IO.File.Exists(PathToFileToAttach) Then
                            System.IO.File.Delete(PathToFileToAttach) 'Delete File
                        End If
                    End If

                    For Each Path As String In lstFilePaths
                        If Len(Path) > 0 Then
                            If System.IO.File.Exists(Path) Then
                                System.IO.File.Delete(Path) 'Delete File
                            End If
                        End If
                    Next
                Catch
                End Try
                Cursor.Current = Cursors.Default
            End Try

        End Sub

#End Region

#Region " Email via SMTP server "

        ''' <summary>
        ''' Builds the message from the instance fields and sends it by one of three SMTP routes.
        ''' Every exception, including the blank-recipient check, leaves this method as
        ''' MailMailServerException with the original error as its inner exception.
        ''' </summary>
        Private Sub EmailViaMailServer()
            Try
                ' Only To is checked, so a message addressed solely to Cc or Bcc is rejected on
                ' this route.
                If Len(strMailTo) = 0 Then Throw New MailMailServerException("Recipient Address is Blank. Please check the email address and try again.")
                If blnOAuthEnable AndAlso intAppPassword = 1 Then
                    'Gmail SMTP via Oauth 2.0
                    Dim oAuth As New GmailOAuthHelper(strClientID, strClientSecret, strEmailFrom)
                    Dim message As New MimeMessage()
                    message.From.Add(New MailboxAddress(Global.Palladium.Common.[Shared].SystemVariables.PL_CurrentCompanyName, strEmailFrom))
                    Dim delimiter As String() = New String() {";"}

                    'Pushing Email TO(s)
                    Dim mailAddressTo As String()
                    mailAddressTo = strMailTo.Split(delimiter, StringSplitOptions.RemoveEmptyEntries)
                    If mailAddressTo.Length > 0 Then
                        For Each strMailAddress In mailAddressTo
                            message.To.Add(MailboxAddress.Parse(strMailAddress))
                        Next
                    End If

                    'Pushing Email CC(s) 
                    Dim mailAddressCc As String()
                    mailAddressCc = strMailCc.Split(delimiter, StringSplitOptions.RemoveEmptyEntries)
                    If mailAddressCc.Length > 0 Then
                        For Each strMailAddress In mailAddressCc
                            message.Cc.Add(MailboxAddress.Parse(strMailAddress))
                        Next
                    End If

                    'Pushing Email BCC(s)
                    Dim mailAddressBcc As String()
                    mailAddressBcc = strMailBcc.Split(delimiter, StringSplitOptions.RemoveEmptyEntries)
                    If mailAddressBcc.Length > 0 Then
                        For Each strMailAddress In mailAddressBcc
                            message.Bcc.Add(MailboxAddress.Parse(strMailAddress))
                        Next
                    End If

                    ' Assigning the Subject, Priority and Read receipt options
                    message.Subject = strSubject
                    ' MimeKit has no High level, so the high-priority option maps to Urgent here.
                    message.Priority = If(blnHighPriority, MessagePriority.Urgent, MessagePriority.Normal)
                    If blnReadReceipt Then
                        ' The read-receipt request is a Disposition-Notification-To header
                        ' pointing back at the sender address.
                        message.Headers.Add("Disposition-Notification-To", strEmailFrom)
                    End If

                    ' Assign the body builder value to the message
                    Dim bodyBuilderNew As New BodyBuilder With {
                        .TextBody = strBody
                    }

                    'Adding the attachments if available
                    'Adding the Path
                    If Len(strFilePath) > 0 Then
                        ' MimeKit reads the file content from the path as it is added, so a
                        ' missing file fails here, before any connection is made.
                        bodyBuilderNew.Attachments.Add(strFilePath)
                    End If

                    ' Adding the pathsToFiles
                    For Each Path As String In lstFilePaths
                        bodyBuilderNew.Attachments.Add(Path)
                    Next

                    'Adding Attachments (so long the content stream is not null)
                    For Each objAtt In objAttachments
                        If objAtt.ContentStream IsNot Nothing Then
                            Using ms As New System.IO.MemoryStream()
                                ' The stream is rewound because a previous send or copy may have
                                ' left it at its end. Without this, the attachment would be empty.
                                objAtt.ContentStream.Position = 0
                                objAtt.ContentStream.CopyTo(ms)
                                ms.Position = 0
                                ' Ensure a valid file name is set
                                Dim attachmentName As String = If(String.IsNullOrWhiteSpace(objAtt.Name), "attachment.bin", objAtt.Name)
                                bodyBuilderNew.Attachments.Add(attachmentName, ms.ToArray())
                            End Using
                        End If
                    Next

                    ' Setting the body to message
                    message.Body = bodyBuilderNew.ToMessageBody()
                    ' The port follows the SSL flag: 465 when SSL is required, otherwise 587. The
                    ' host is always the fixed strSMTPOAuth value, not strSMTP.
                    oAuth.SendEmail(message, strSMTPOAuth, If(blnSMTPRequiresSSL, 465, 587), blnSMTPRequiresSSL)
                Else
                    Using objMailMessage As New System.Net.Mail.MailMessage
                        ' The display name comes from mSysVariables here, while the MimeKit branch
                        ' takes it from SystemVariables.
                        objMailMessage.From = New MailAddress(strEmailFrom, Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName)
                        Dim delimiter As String() = New String() {";"}
                        Dim MailAddressTo As String()
                        Dim MailAddressCc As String()
                        Dim MailAddressBcc As String()

                        MailAddressTo = strMailTo.Split(delimiter, StringSplitOptions.RemoveEmptyEntries)
                        If MailAddressTo.Length > 0 Then
                            For Each strMailAddress In MailAddressTo
                                ' MailAddressCollection.Add parses each address and throws
                                ' FormatException on a malformed one. That error surfaces as
                                ' MailMailServerException.
                                objMailMessage.To.Add(strMailAddress)
                            Next
                        End If

                        MailAddressCc = strMailCc.Split(delimiter, StringSplitOptions.RemoveEmptyEntries)
                        If MailAddressCc.Length > 0 Then
                            For Each strMailAddress In MailAddressCc
                                objMailMessage.CC.Add(strMailAddress)
                            Next
                        End If

                        MailAddressBcc = strMailBcc.Split(delimiter, StringSplitOptions.RemoveEmptyEntries)
                        If MailAddressBcc.Length > 0 Then
                            For Each strMailAddress In MailAddressBcc
                                objMailMessage.Bcc.Add(strMailAddress)
                            Next
                        End If

                        ' Plain text only. The HTML signature handling exists only on the Outlook
                        ' route.
                        objMailMessage.IsBodyHtml = False
                        objMailMessage.Subject = strSubject
                        objMailMessage.Body = strBody
                        If blnHighPriority Then
                            objMailMessage.Priority = MailPriority.High
                        Else
                            objMailMessage.Priority = MailPriority.Normal
                        End If

                        If blnReadReceipt Then
                            objMailMessage.Headers.Add("Disposition-Notification-To", strEmailFrom)
                        End If

                        'Adding the Path
                        If Len(strFilePath) > 0 Then
                            Dim objAttach As System.Net.Mail.Attachment
                            objAttach = New System.Net.Mail.Attachment(strFilePath)
                            objMailMessage.Attachments.Add(objAttach)
                        End If

                        ' Adding the pathsToFiles
                        For Each path In lstFilePaths
                            Dim objAttach As System.Net.Mail.Attachment
                            objAttach = New System.Net.Mail.Attachment(path)
                            objMailMessage.Attachments.Add(objAttach)
                        Next

                        ' The shared Attachment objects are added directly, so this message reads
                        ' their streams from their current position.
                        For Each objAtt In objAttachments
                            objMailMessage.Attachments.Add(objAtt)
                        Next

                        If blnOAuthEnable AndAlso intAppPassword = 0 Then
                            ' The app-password login uses the sender address as the user name. The
                            ' port maps to 587 when SSL is required and to 465 otherwise.
                            Using sclient As New SmtpClient(strSMTPOAuth, If(blnSMTPRequiresSSL, 587, 465)) With {
                                .EnableSsl = blnSMTPRequiresSSL,
                                .UseDefaultCredentials = False,
                                .Credentials = New System.Net.NetworkCredential(strEmailFrom, strAppPassword)
                            }
                                sclient.Send(objMailMessage)
                            End Using
                        Else
                            ' Otherwise send using the classic method
                            Using sclient As New SmtpClient(strSMTP, intSMTPPort)
                                sclient.EnableSsl = blnSMTPRequiresSSL
                                If blnSMTPAuth Then
                                    Dim credential As New System.Net.NetworkCredential(strSMTPUser, strSMTPPwd)
                                    sclient.Credentials = credential
                                End If
                                sclient.Send(objMailMessage)
                            End Using
                        End If
                    End Using
                End If
            Catch ex As Exception
                Throw New Global.Palladium.Common.Helpers.MailMailServerException(ex.Message, ex)
            End Try
        End Sub

#End Region

#Region " Email via Microsoft Outlook Interop "

        ''' <summary>
        ''' Creates an Outlook mail item from the instance fields. It either sends the item directly
        ''' or leaves it open for the user, depending on blnNoPreview.
        ''' </summary>
        Private Sub EmailViaOutlook(Optional NoPreview As String = Nothing)
            Try
                If Not IsNothing(NoPreview) Then
                    ' Assigning the field, rather than a local, makes this choice stick for later
                    ' sends from the same instance.
                    blnNoPreview = Convert.ToBoolean(NoPreview)
                End If

                Dim objOutlook As Microsoft.Office.Interop.Outlook.Application
                ' With an empty path, GetObject creates a new object of the named class instead of
                ' opening a file.
                objOutlook = GetObject("", "Outlook.Application")
                Dim objNamespace As Microsoft.Office.Interop.Outlook._NameSpace
                objNamespace = objOutlook.GetNamespace("MAPI")

                ' Logs on to the default MAPI profile without a dialog and without forcing a new
                ' session.
                objNamespace.Logon(Nothing, Nothing, False, False)
                ' objMail is late-bound as Object, so its property and method names are resolved
                ' only at run time.
                Dim objMail As Object

                objMail = objOutlook.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem)

                objMail.To = strMailTo
                objMail.CC = strMailCc
                objMail.BCC = strMailBcc
                objMail.Subject = strSubject

                If Len(strFilePath) > 0 Then
                    objMail.Attachments.Add(strFilePath)
                End If

                For Each Path In lstFilePaths
                    objMail.Attachments.Add(Path)
                Next

                For Each objAtt In objAttachments
                    ' Each in-memory attachment is written to a temp file named after the
                    ' attachment, so two attachments with the same name would share one path.
                    ' FileMode.Create overwrites any existing file.
                    Dim strTempFile As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), objAtt.Name)
                    Using fsTemp As New System.IO.FileStream(strTempFile, System.IO.FileMode.Create)
                        objAtt.ContentStream.Position = 0
                        objAtt.ContentStream.CopyTo(fsTemp)
                    End Using
                    Try
                        objMail.Attachments.Add(strTempFile)
                    Finally
                        ' The temp file is removed even when Add fails, so no attachment copies
                        ' are left in the temp folder.
                        System.IO.File.Delete(strTempFile)
                    End Try
                Next

                If blnHighPriority Then
                    objMail.Importance = Microsoft.Office.Interop.Outlook.OlImportance.olImportanceHigh
                Else
                    objMail.Importance = Microsoft.Office.Interop.Outlook.OlImportance.olImportanceNormal
                End If

                ' Outlook's own read-receipt flag takes the place of the header used on the SMTP
                ' route.
                objMail.ReadReceiptRequested = blnReadReceipt

                ' The direct-send branch calls Send itself. The preview branch only displays the
                ' item and leaves sending to the user.
                If blnNoPreview Then

                    If blnAddSignature Then
                        ' Display makes Outlook insert the default signature into HTMLBody, which
                        ' is captured on the next line and appended after the body.
                        objMail.Display() 'This line MUST come before HTMLBody is used. Otherwise it will overwrite the Body added to the HTMLBody. 
                        Dim strSignature As String = objMail.HTMLBody
                        ' The plain-text body is turned into HTML so it can sit above the
                        ' signature. For example, "Hi" + NewLine + "Thanks" becomes "<font
                        ' face='Calibri' style='font-size:15px'>Hi<br/>Thanks</font>" followed by
                        ' the signature HTML.
                        strBody = strBody.Replace(Environment.NewLine, "<br/>")
                        strBody = String.Format("<font face='Calibri' style='font-size:15px'>{0}</font>", strBody)
                        objMail.HTMLBody = strBody + strSignature
                    Else
                        ' Without a signature the body is set as plain text.
                        objMail.Body = strBody
                    End If

                    objMail.Send()
                Else

                    objMail.Display()

                    If blnAddSignature Then
                        strBody = strBody.Replace(Environment.NewLine, "<br/>")
                        strBody = String.Format("<font face='Calibri' style='font-size:15px'>{0}</font>", strBody)
                        ' The already displayed item holds the signature in HTMLBody, so prefixing
                        ' the formatted body keeps the signature at the bottom. Display is called
                        ' again to show the updated item.
                        objMail.HTMLBody = strBody + objMail.HTMLBody
                        objMail.Display()
                    Else
                        objMail.Body = strBody
                    End If

                End If

            Catch ex As System.Runtime.InteropServices.COMException
                ' COM failures are re-raised as COMException so callers can tell Outlook
                ' automation errors apart from MailOutlookException.
                Throw New System.Runtime.InteropServices.COMException(ex.Message, ex)
            Catch ex As Exception
                Throw New Global.Palladium.Common.Helpers.MailOutlookException(ex.Message, ex)
            End Try
        End Sub

#End Region

#Region " Enum Definitions "

        ''' <summary>
        ''' Email Address Types Enumarations. Works with SendMailWithOptions subroutine.
        ''' </summary>
        ''' <remarks>EmailTo=0,EmailCC=1,EmailBCC=2</remarks>
        Friend Enum EmailAddress
            ''' <summary>
            ''' Implicit values 0, 1 and 2. SendMailWithOptions sends any value other than EmailTo
            ''' or EmailCc to Bcc.
            ''' </summary>
            EmailTo
            EmailCc
            EmailBcc
        End Enum

#End Region

    End Class

End Namespace
