' Builds an Outlook mail item through Office interop with one attached file, then either sends it
' at once or shows it for the user to finish. SendMail stores the subject and path in fields and
' calls EmailViaOutlook, which reads those fields. SendMail then deletes the attached file
' whatever the outcome. Recipient and body are set blank, so the user fills them in the displayed
' message.
Imports Microsoft.Office.Interop
Imports System.IO

Friend Class clEmail

    ''' <summary>
    ''' Option flags read by EmailViaOutlook: read receipt, importance, and whether to send without
    ''' showing the message.
    ''' </summary>
    Private blnReadReceipt As Boolean
    Private blnHighPriority As Boolean
    Private blnNoPreview As Boolean
    Private blnSendOutlook As Boolean

    Private strEmailFrom As String
    Private strSMTP As String
    Private blnSMTPAuth As Boolean
    Private strSMTPUser As String
    Private strSMTPPwd As String

    Private strMailTo As String
    Private strSubject As String
    Private strBody As String
    Private strFilePath As String

    Friend Sub SendMail(ByVal Subject As String, ByVal PathToFileToAttach As String)

        strMailTo = ""
        strSubject = Subject
        strBody = ""
        strFilePath = PathToFileToAttach

        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            EmailViaOutlook()

        Catch ex As Exception
            Throw ex
        Finally
            Try
                ' The attachment is deleted after the message was sent or displayed, and any
                ' delete error is ignored so it cannot mask the outcome.
                If Len(PathToFileToAttach) > 0 AndAlso File.Exists(PathToFileToAttach) = True Then File.Delete(PathToFileToAttach)
            Catch
            End Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub EmailViaOutlook()
        Try
            Dim objOutlookApp As Outlook.Application = New Outlook.Application
            Dim objNameSpace As Outlook._NameSpace = CType(objOutlookApp.GetNamespace("MAPI"), Outlook._NameSpace)

            ' Logon to active Microsoft Outlook session.
            objNameSpace.Logon(Nothing, Nothing, False, False)

            ' Create mail item.
            Dim objOutlookMsg As Outlook.MailItem = CType(objOutlookApp.CreateItem(Outlook.OlItemType.olMailItem), Outlook.MailItem)

            objOutlookMsg.To = strMailTo
            objOutlookMsg.Subject = strSubject
            objOutlookMsg.Body = strBody

            If Len(strFilePath) > 0 Then
                objOutlookMsg.Attachments.Add(strFilePath, , , )
            End If

            If blnHighPriority = True Then
                objOutlookMsg.Importance = Outlook.OlImportance.olImportanceHigh
            Else
                objOutlookMsg.Importance = Outlook.OlImportance.olImportanceNormal
            End If

            objOutlookMsg.ReadReceiptRequested = blnReadReceipt

            ' Display message.
            If blnNoPreview Then
                objOutlookMsg.Send()
            Else
                objOutlookMsg.Display()
            End If

        Catch ex As Exception
            ' ignore this error since the mail would have been cancled by the user
        End Try
    End Sub

End Class
