' The constructor reads the sender address and mail server settings once from tblCoOpts on the
' current company connection, and every SendMail call then uses those stored fields, so settings
' changed later take effect only in a new object.
Imports System.Data.SqlClient
Imports System.Net.Mail

''' <summary>
''' Plain-text mail through the company's own mail server (tblCoOpts), for code that has no
''' form to show: SendMail returns 1 when the server took the message, 0 when it did not.
''' </summary>
Public Class clEmail

    Private strEmailFrom As String = ""
    Private strSMTP As String = ""
    Private intSMTPPort As Integer = 25
    Private blnSMTPRequiresSSL As Boolean

    Public Sub New()
        Using cnMail As New SqlConnection(mSysVariables.PL_CurrentConnectionString)
            cnMail.Open()
            Using cmd As New SqlCommand("SELECT ISNULL(strEmailFrom,''), ISNULL(strSMTP,''), ISNULL(intSMTPPort,25), ISNULL(bitSMTPRequireSSL,0) FROM tblCoOpts", cnMail)
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    ' An empty tblCoOpts stops construction here; when a row exists, the ISNULL
                    ' defaults in the query fill missing columns (port 25, no SSL).
                    If Not dr.Read() Then Throw New NoDataFoundException("Company Options not setup properly")
                    strEmailFrom = dr.GetString(0)
                    strSMTP = dr.GetString(1)
                    intSMTPPort = CInt(dr.GetValue(2))
                    blnSMTPRequiresSSL = CBool(dr.GetValue(3))
                End Using
            End Using
        End Using
    End Sub

    Public Function SendMail(ByVal strMailId As String, ByVal strMessageBody As String, ByVal strSubject As String) As Integer
        ' With no recipient or no configured server, sending isn't attempted.
        If Len(strMailId) = 0 OrElse Len(strSMTP) = 0 Then Return 0
        Try
            ' Semicolons become commas because MailMessage reads its recipient text as a
            ' comma-separated list, so "a@x;b@y" reaches both.
            Using msg As New MailMessage(strEmailFrom, strMailId.Replace(";", ","), strSubject, strMessageBody)
                Using client As New SmtpClient(strSMTP, intSMTPPort)
                    client.EnableSsl = blnSMTPRequiresSSL
                    client.Send(msg)
                End Using
            End Using
            Return 1
        Catch ex As SmtpException
            Return 0
        End Try
    End Function

End Class
