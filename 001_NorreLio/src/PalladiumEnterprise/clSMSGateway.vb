' Sends queued SMS messages through one of two providers and stores the providers' replies back in
' the same message table. It also offers a credit check and JSON calls to an intermediary SMS API.
' uSendAndReceive reads the provider settings from the first tblSMSControl row, loads unprocessed
' outgoing rows and sends each one. It then marks the successes as processed, pulls replies,
' inserts them as reply rows and advances the stored receive position. The "SMSPortal" product (or
' an empty product name) goes through the SMSGATE web service, while "Infobip" goes through the
' HTTP helpers below, which are only called once SMSAPIRunning succeeds; all methods share the
' connection cn and the process-wide TLS setting on ServicePointManager.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Web.Script.Serialization
Imports Palladium
Imports Palladium.Common.Helpers
Imports Palladium.Common.Shared
Imports Palladium.Common

Namespace NorreLio.PalladiumEnterprise
    ''' <summary>
    ''' Declares no fields of its own; every method works on the connection cn or on HTTP requests
    ''' built afresh per call.
    ''' </summary>
    Friend Class clSMSGateway
        ''' <summary>
        ''' Runs one send-then-receive pass. Outgoing rows are those with bitProcessed = 0 and
        ''' bitReply = 0, and rows that fail to send keep bitProcessed = 0, so the next pass picks
        ''' them up again. Replies are inserted with both flags set, so they never re-enter the send
        ''' queue. Exceptions from the setup, the table updates or the reply fetch propagate to the
        ''' caller.
        ''' </summary>
        Friend Sub uSendAndReceive()

            ' Records whether the caller already had cn open, so the Finally block closes the
            ' connection only when this method opened it and leaves a caller's open connection as
            ' it found it.
            Dim blnConHasBeenOpen As Boolean = False

            Try

                If cn.State = ConnectionState.Open Then blnConHasBeenOpen = True

                If cn.State <> ConnectionState.Open Then cn.Open()

                ' SELECT * is read by position below, so each value's meaning depends on the
                ' column order of tblSMSControl: 0 username, 1 password, 2 disabled flag, 3
                ' provider receive ID, 4 product name, 5 base URL. Only the first row is used.
                Dim OSQcmd As New SqlClient.SqlCommand("SELECT * FROM tblSMSControl", cn)

                Dim strServerUsername As String
                Dim strServerPassword As String
                Dim blnControlDisabled As Boolean
                Dim lngProviderReceiveID As Long
                Dim strSMSProduct As String
                Dim strBaseURL As String

                Using OSQdr As SqlClient.SqlDataReader = OSQcmd.ExecuteReader
                    ' An empty control table stops the pass before anything is loaded or sent.
                    If OSQdr.HasRows = False Then
                        Throw New Global.Palladium.Common.Helpers.InvalidUserOperationException("SMS System Not Setup under SMS Control.")
                    End If
                    OSQdr.Read()
                    strServerUsername = OSQdr.Item(0)

                    Try
                        ' The stored password may be either encrypted or plain; if decryption
                        ' throws, the raw column value is used unchanged.
                        strServerPassword = EncryptionHelper.DecryptString(OSQdr.Item(1), Global.Palladium.Common.Shared.SystemVariables.PL_EncryptKeyOwnership)
                    Catch ex As Exception
                        strServerPassword = OSQdr.Item(1)
                    End Try

                    blnControlDisabled = OSQdr.Item(2)
                    lngProviderReceiveID = OSQdr.Item(3)
                    strSMSProduct = OSQdr.Item(4)
                    strBaseURL = OSQdr.Item(5)

                    OSQdr.Close()
                End Using

                ' A disabled control row stops the pass after settings are read but before any
                ' message is loaded or sent.
                If blnControlDisabled = True Then Throw New Global.Palladium.Common.Helpers.InvalidUserOperationException("SMS System is disabled.")

                Dim MyMessages As clSMS
                MyMessages = New clSMS
                Dim strSentResponse As String = ""

                Dim arSMS As New SqlClient.SqlCommand("SELECT strCellNumber, strMessage, lngId FROM tblSMSMessages WHERE (bitProcessed = 0) AND (bitReply = 0)", cn)
                Dim MySM As clSMSMessage

                ' The reader is fully drained into MyMessages and closed before sending starts, so
                ' cn can run the UPDATE and INSERT commands later; a connection with an open
                ' reader cannot run other commands unless multiple active result sets are enabled.
                Using arSMSDR As SqlClient.SqlDataReader = arSMS.ExecuteReader

                    While arSMSDR.Read = True

                        MySM = New clSMSMessage
                        MySM.CellNumber = arSMSDR.Item(0)
                        MySM.Message = arSMSDR.Item(1)
                        MySM.DatabaseID = arSMSDR.Item(2)
                        MyMessages.Add(MySM)

                    End While

                    arSMSDR.Close()

                End Using

                'now send as single

                If strSMSProduct = "SMSPortal" Or strSMSProduct = "" Then

                    ' An empty product name is treated as SMSPortal. Each message is sent with the
                    ' web service's SingleSMS call, and a numeric response string counts as sent.
                    ' For example, a response "12345" sets Sent to True and is kept as
                    ' ServerResponse, while an error text sets Sent to False.
                    Dim testWS As SMSGATE.SendSMS = New SMSGATE.SendSMS
                    Dim OrigDate As New Date(2006, 1, 1, 1, 0, 0)
                    Try

                        For i As Integer = 0 To MyMessages.Count - 1
                            Try

                                strSentResponse = testWS.SingleSMS(strServerUsername, strServerPassword, MyMessages.Item(i).CellNumber, MyMessages.Item(i).Message)
                                MyMessages.Item(i).ServerResponse = strSentResponse

                                If IsNumeric(strSentResponse) Then
                                    MyMessages.Item(i).Sent = True
                                Else
                                    MyMessages.Item(i).Sent = False
                                End If
                            Catch ex As Exception
                                ' A failure on one message is shown in an error dialog and the
                                ' loop moves to the next message; because the exception comes
                                ' before the assignments, that message's Sent flag is left as it
                                ' was.
                                ErrorDialog.Show(ex, New Form, False)
                            End Try
                        Next

                    Catch ex As Exception
                    End Try
                End If

                ' Infobip messages go through the intermediary API one at a time, only after
                ' SMSAPIRunning succeeds. That check throws rather than returning False, so a
                ' stopped service lands in the empty outer Catch and no Infobip message is sent in
                ' this pass. ServerResponse is not assigned on this path.
                If strSMSProduct = "Infobip" Then

                    Dim OrigDate As New Date(2006, 1, 1, 1, 0, 0)
                    Try

                        If SMSAPIRunning() Then

                            For i As Integer = 0 To MyMessages.Count - 1
                                Try
                                    ' The arguments go by position into
                                    ' InfobipSingleSMS(strBaseUrl, strAPIKey, strSender,
                                    ' strMessage, strRecipient): the control row's username fills
                                    ' strBaseUrl, the password fills strAPIKey and the base-URL
                                    ' column fills strSender. InfobipSingleSMS returns True or
                                    ' throws, so on failure this assignment is skipped and a
                                    ' dialog is shown.
                                    MyMessages.Item(i).Sent = InfobipSingleSMS(strServerUsername, strServerPassword, strBaseURL, MyMessages.Item(i).Message, MyMessages.Item(i).CellNumber)
                                Catch ex As Exception
                                    ErrorDialog.Show(ex, New Form, False)
                                End Try
                            Next

                        End If
                    Catch ex As Exception
                    End Try
                End If
                ' One command is reused for every sent message, with its parameters cleared and
                ' re-added each time.
                Dim ARsent As New SqlClient.SqlCommand("UPDATE tblSMSMessages SET dteSent = GetDate()," & _
                                              "strServerID = @SQstrServerID," & _
                                              "bitProcessed = @SQbitProcessed " & _
                                              "WHERE lngId = @SQRecordID", cn)

                For j As Integer = 0 To MyMessages.Count - 1
                    ' Only messages with Sent = True are updated, so unsent ones stay in the queue
                    ' for the next pass.
                    If MyMessages.Item(j).Sent = True Then
                        ARsent.Parameters.Clear()

                        ' The stored server ID is at most the first 50 characters of the provider
                        ' response, encrypted with the ownership key; for example, a 60-character
                        ' response keeps characters 1 to 50, since Mid is 1-based.
                        ARsent.Parameters.AddWithValue("@SQstrServerID", EncryptionHelper.EncryptString(Mid(MyMessages.Item(j).ServerResponse, 1, 50), Global.Palladium.Common.Shared.SystemVariables.PL_EncryptKeyOwnership))
                        ARsent.Parameters.AddWithValue("@SQbitProcessed", True)
                        ARsent.Parameters.AddWithValue("@SQRecordID", MyMessages.Item(j).DatabaseID)

                        ARsent.ExecuteNonQuery()
                    End If
                Next

                'if here all messages that were to be sent have been attempted to be sent
                'and marked as successfully sent or not.
                'now get replies and put them into the SMS table hence "receive".

                Dim MyReplies As New clSMSReplies

                ' Replies are fetched only for SMSPortal, so for Infobip MyReplies stays empty and
                ' the receive steps below do nothing. lngProviderReceiveID is the position saved
                ' on the control row by the previous pass.
                If strSMSProduct = "SMSPortal" Or strSMSProduct = "" Then

                    Dim WebSMS As SMSGATE.SendSMS = New SMSGATE.SendSMS

                    Dim SMSdatadtr As DataTableReader = WebSMS.RepliesDataset(strServerUsername, strServerPassword, lngProviderReceiveID).CreateDataReader

                    If SMSdatadtr.HasRows Then

                        While SMSdatadtr.Read = True
                            Dim NewReply As New clSMSReply


                            ' A null or unconvertible first column gives a SendID of 0.
                            If Not SMSdatadtr.IsDBNull(0) Then
                                Try
                                    NewReply.SendID = SMSdatadtr.Item(0)
                                Catch
                                    NewReply.SendID = 0
                                End Try
                            Else
                                NewReply.SendID = 0

                            End If
                            ' Reply columns are read by position: 2 cell number, 3 reply text, 4
                            ' customer ID, 5 original message, 7 received date.
                            NewReply.CellNumber = SMSdatadtr.Item(2)
                            Dim strSMSmessage As String
                            strSMSmessage = SMSdatadtr.Item(3)
                            strSMSmessage &= "  ORIG MESSAGE: " & SMSdatadtr.Item(5)
                            ' The reply text, a 16-character separator and the original message
                            ' are joined and cut to 2000 characters. For example, a 1970-character
                            ' reply plus the separator leaves room for only the first 14
                            ' characters of the original message.
                            strSMSmessage = Mid(strSMSmessage, 1, 2000)
                            NewReply.Message = strSMSmessage
                            NewReply.RecdDate = SMSdatadtr.Item(7)
                            NewReply.CustID = SMSdatadtr.Item(4)
                            ' The customer ID is later stored in strSentBy and is cut to 50
                            ' characters to match.
                            NewReply.CustID = Mid(NewReply.CustID, 1, 50)
                            MyReplies.Add(NewReply)
                        End While

                    End If

                    SMSdatadtr.Close()

                End If

                'now add replies to the SMS table to put into "received" box
                'only if safely away since this dataset could potentially change within the next 10s.


                For jj As Integer = 0 To MyReplies.Count - 1
                    ' Each reply becomes a new row with bitProcessed and bitReply both True, so
                    ' the outgoing query never selects it; dteEntered takes the database time and
                    ' dteSent holds the provider's received date. Inserts run one by one, so a
                    ' failure partway keeps the earlier rows and throws before the receive
                    ' position is advanced.
                    Dim ARnewreply As New SqlClient.SqlCommand("INSERT INTO tblSMSMessages (strCellNumber,strMessage,strSentBy,dteEntered,dteSent,strServerID,bitProcessed,bitReply) " & _
                                                                "VALUES (@strCellNumber,@strMessage,@strSentBy,GetDate(),@dteSent,@strServerID,@bitProcessed,@bitReply)", cn)

                    ARnewreply.Parameters.AddWithValue("@strCellNumber", MyReplies.Item(jj).CellNumber)
                    ARnewreply.Parameters.AddWithValue("@strMessage", MyReplies.Item(jj).Message)
                    ARnewreply.Parameters.AddWithValue("@strSentBy", MyReplies.Item(jj).CustID)
                    ARnewreply.Parameters.AddWithValue("@dteSent", MyReplies.Item(jj).RecdDate)
                    ' The provider's send ID is encrypted with the same key as the server IDs of
                    ' sent messages.
                    ARnewreply.Parameters.AddWithValue("@strServerID", EncryptionHelper.EncryptString(MyReplies.Item(jj).SendID, Global.Palladium.Common.Shared.SystemVariables.PL_EncryptKeyOwnership))
                    ARnewreply.Parameters.AddWithValue("@bitProcessed", True)
                    ARnewreply.Parameters.AddWithValue("@bitReply", True)
                    ARnewreply.ExecuteNonQuery()
                Next

                'if new replies added and added successfully then update ProviderReceiveID on tblSMSControl

                If MyReplies.Count > 0 Then
                    ' The receive position advances only when at least one reply was stored, and
                    ' GetLargestReplyID gives the value the next pass sends to RepliesDataset. The
                    ' UPDATE has no WHERE clause, so every control row receives it.
                    Dim ARupdateLastID As New SqlClient.SqlCommand("UPDATE tblSMSControl SET lngReceiveID = @SQNewID", cn)
                    ARupdateLastID.Parameters.AddWithValue("@SQNewID", MyReplies.GetLargestReplyID)
                    ARupdateLastID.ExecuteNonQuery()
                End If


            Catch ex As Exception
                Throw ex

            Finally

                ' Close errors are ignored so they do not replace an exception already on its way
                ' out.
                If blnConHasBeenOpen = False Then
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                        'do nothing
                    End Try
                End If

            End Try
        End Sub
        ''' <summary>
        ''' Returns the provider's remaining credits as an Integer. SMSPortal (or an empty product)
        ''' uses the web service's CheckCredits, while any other product uses the intermediary API
        ''' once SMSAPIRunning succeeds. A non-numeric answer becomes an SMSGatewayException. Unlike
        ''' uSendAndReceive, the Finally block closes cn even if the caller had it open.
        ''' </summary>
        Friend Function uCheckCredits() As Integer

            Try
                Dim strServerUsername As String = ""
                Dim strSMSProduct As String = ""
                Dim strBase As String = ""

                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim OSQcmd As New SqlClient.SqlCommand("SELECT * FROM tblSMSControl", cn)

                Using OSQdr As SqlClient.SqlDataReader = OSQcmd.ExecuteReader
                    If OSQdr.HasRows = False Then
                        Throw New Global.Palladium.Common.Helpers.InvalidUserOperationException("SMS System Not Setup under SMS Control.")
                    End If
                    OSQdr.Read()
                    ' Here column 0 goes into strBase, and the decrypted (or raw, if decryption
                    ' throws) column 1 goes into strServerUsername; these become the first and
                    ' second arguments of CheckCredits or InfobipCredits.
                    strBase = OSQdr.Item(0)
                    Try
                        strServerUsername = EncryptionHelper.DecryptString(OSQdr.Item(1), Global.Palladium.Common.Shared.SystemVariables.PL_EncryptKeyOwnership)
                    Catch ex As Exception
                        strServerUsername = OSQdr.Item(1)
                    End Try

                    strSMSProduct = OSQdr.Item(4)

                    OSQdr.Close()
                End Using
                ' Lets the UI process pending messages before the network call blocks.
                Application.DoEvents()
                If strSMSProduct = "SMSPortal" Or strSMSProduct = "" Then
                    Dim WebSMS As SMSGATE.SendSMS

                    WebSMS = New SMSGATE.SendSMS
                    Dim numCredits As String = WebSMS.CheckCredits(strBase, strServerUsername)

                    If IsNumeric(numCredits) = False Then
                        Throw New Global.Palladium.Common.Helpers.SMSGatewayException("Username / Password failure.")
                    Else
                        ' CInt rounds a decimal answer, e.g. "12.7" gives 13.
                        Return CInt(numCredits)
                    End If
                End If

                ' Reached only for products other than SMSPortal or empty. SMSAPIRunning either
                ' returns True or throws, so this branch always ends with a return or an
                ' exception.
                If SMSAPIRunning() Then
                    Try
                        Dim numCreds As String = InfobipCredits(strBase, strServerUsername)
                        If IsNumeric(numCreds) = False Then
                            Throw New Global.Palladium.Common.Helpers.SMSGatewayException("Base URL / API Key failure.")
                        Else
                            Return CInt(numCreds)
                        End If
                    Catch ex As Exception

                        Throw ex

                    End Try

                End If
            Catch ex As Exception
                Throw ex


            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                    'do nothing
                End Try
            End Try
        End Function
        ''' <summary>
        ''' Pings the intermediary API and returns True only when its isSuccess value reads TRUE.
        ''' Any other answer, or a failed request, raises an exception, so it never returns False.
        ''' Setting SecurityProtocol changes the protocol for the whole process, not just this
        ''' request.
        ''' </summary>
        Public Function SMSAPIRunning() As Boolean

            Try
                Dim URL As String = "https://sms-api.example:61029/PalladSMSAPI/ping"

                ' Use TLS 1.2
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                Dim HTTPREQ As HttpWebRequest = DirectCast(WebRequest.Create(URL), HttpWebRequest)


                HTTPREQ.Method = "GET"
                HTTPREQ.AllowAutoRedirect = False
                ' Timeout is in milliseconds, so the ping gives up after 10 seconds and throws a
                ' WebException.
                HTTPREQ.Timeout = 10000

                Dim strResp As String = ""
                Using HTTPRES As HttpWebResponse = DirectCast(HTTPREQ.GetResponse(), HttpWebResponse)
                    Using backstream As StreamReader = New StreamReader(HTTPRES.GetResponseStream)
                        Dim ResultHTML As String = backstream.ReadToEnd

                        ' For a body such as {"isSuccess":true,"message":"ok"}, the marker is at
                        ' index 2, and +11 skips its 9 letters plus the closing quote and colon,
                        ' starting at true,"message"... MESSAGE is then at index 6, and -2 drops
                        ' the comma and quote, leaving "true". Both sides are upper-cased, so the
                        ' match ignores case. If a marker is missing, IndexOf gives -1 and the
                        ' slice is wrong or Substring throws.
                        strResp = ResultHTML.Substring(ResultHTML.ToUpper.IndexOf("ISSUCCESS") + 11)
                        strResp = strResp.Substring(0, strResp.ToUpper.IndexOf("MESSAGE") - 2)
                        backstream.Close()
                        HTTPRES.Close()
                    End Using
                End Using

                If strResp.ToUpper = "TRUE" Then

                    Return True

                Else

                    Throw New InvalidOperationException("The SMS API Service Is Not Running.")

                End If
            Catch ex As Exception


                Throw ex

            End Try
        End Function

        ''' <summary>
        ''' Asks the intermediary API for the account balance, posting the base URL and API key as
        ''' JSON, and returns the balance text sliced from the response. Errors come back as
        ''' InvalidOperationException: an HTTP error carries the server's response body, a network
        ''' failure carries the exception message, and anything else, including a failed slice, is
        ''' prefixed "Unexpected error:".
        ''' </summary>
        Public Function InfobipCredits(ByVal strBaseUrl As String, ByVal strAPIKey As String) As String

            ' Prepare request payload
            Dim url As String = "https://sms-api.example:61029/PalladSMSAPI/api/infobip/account/balance"
            Dim strResult As String = ""

            Try


                ' JavaScriptSerializer turns the anonymous type into {"BaseUrl":...,"APIKey":...},
                ' with the property names as written here.
                Dim payload = New With {.BaseUrl = strBaseUrl, .APIKey = strAPIKey}
                Dim serializer As New JavaScriptSerializer()
                Dim jsonPayload As String = serializer.Serialize(payload)

                ' Create the HTTP request
                Dim request As HttpWebRequest = DirectCast(WebRequest.Create(url), HttpWebRequest)
                request.Method = "POST"
                request.ContentType = "application/json"
                request.Accept = "application/json"

                ' Use TLS 1.2
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                Dim data() As Byte = Encoding.UTF8.GetBytes(jsonPayload)
                ' ContentLength is the UTF-8 byte count, not the character count, so non-ASCII
                ' text in the payload is sized correctly.
                request.ContentLength = data.Length

                ' Write the data to the request stream
                Using requestStream As Stream = request.GetRequestStream()
                    requestStream.Write(data, 0, data.Length)
                End Using

                ' Get the response from the server
                Using response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
                    Using backstream As StreamReader = New StreamReader(response.GetResponseStream)
                        Dim ResultHTML As String = backstream.ReadToEnd

                        ' For a body such as {"balance":12.5,"currency":"EUR"}, +9 skips the 7
                        ' letters of BALANCE plus quote and colon, starting at 12.5,"currency"...
                        ' CURRENCY is then at index 6, and -2 drops the comma and quote, giving
                        ' "12.5".
                        strResult = ResultHTML.Substring(ResultHTML.ToUpper.IndexOf("BALANCE") + 9)
                        strResult = strResult.Substring(0, strResult.ToUpper.IndexOf("CURRENCY") - 2)

                        Return strResult
                    End Using


                End Using
            Catch ex As WebException
                ' Handle web exceptions (network issues, HTTP errors, etc.)
                If ex.Response IsNot Nothing Then
                    Using errorResponseStream As New StreamReader(ex.Response.GetResponseStream())
                        ' An exception thrown inside this handler is not caught by the later Catch
                        ' of the same Try, so it reaches the caller with the "Error:" prefix.
                        Throw New InvalidOperationException("Error: " & errorResponseStream.ReadToEnd)
                    End Using

                Else
                    Throw New InvalidOperationException("Request failed: " & ex.Message)
                End If

            Catch ex As Exception
                ' Handle other exceptions
                Throw New InvalidOperationException("Unexpected error: " & ex.Message)
            End Try

        End Function
        ''' <summary>
        ''' Sends one message through the intermediary API and returns True when isSuccess reads
        ''' TRUE; otherwise it throws, so the caller never sees False. "Sending SMS failure." is
        ''' raised inside the Try and caught by the general handler, so it reaches the caller as
        ''' "Unexpected error: Sending SMS failure.".
        ''' </summary>
        Friend Function InfobipSingleSMS(ByVal strBaseUrl As String, ByVal strAPIKey As String, ByVal strSender As String, ByVal strMessage As String, ByVal strRecipient As String) As Boolean

            Dim url As String = "https://sms-api.example:61029/PalladSMSAPI/api/infobip/sms/single"

            Try
                ' Prepare request payload
                Dim payload = New With {.Sender = strSender, .Destination = strRecipient, .Message = strMessage, .BaseUrl = strBaseUrl, .APIKey = strAPIKey}
                Dim serializer As New JavaScriptSerializer()
                Dim jsonPayload As String = serializer.Serialize(payload)

                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                ' Create the HTTP request

                Dim request As HttpWebRequest = DirectCast(WebRequest.Create(url), HttpWebRequest)
                request.Method = "POST"
                request.ContentType = "application/json"
                request.Accept = "application/json"

                Dim data() As Byte = Encoding.UTF8.GetBytes(jsonPayload)
                request.ContentLength = data.Length

                ' Write the data to the request stream
                Using requestStream As Stream = request.GetRequestStream()
                    requestStream.Write(data, 0, data.Length)
                End Using

                Dim ResultHTML As String
                Dim Result As String = ""
                ' Get the response from the server
                Using response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
                    Using backstream As StreamReader = New StreamReader(response.GetResponseStream)
                        ResultHTML = backstream.ReadToEnd

                        ' Uses the same isSuccess slicing as SMSAPIRunning: start 11 characters
                        ' past the marker, and end 2 characters before MESSAGE.
                        Result = ResultHTML.Substring(ResultHTML.ToUpper.IndexOf("ISSUCCESS") + 11)
                        Result = Result.Substring(0, Result.ToUpper.IndexOf("MESSAGE") - 2)


                    End Using
                End Using


                If Result.ToUpper = "TRUE" Then

                    Return True

                Else

                    Throw New InvalidOperationException("Sending SMS failure.")

                End If

            Catch ex As WebException

                ' An HTTP error status arrives as a WebException with a response, whose body is
                ' read into the new exception's message. Without a response (name lookup, timeout
                ' or TLS failure), only the exception message is kept.
                If ex.Response IsNot Nothing Then
                    Using errorResponseStream As New StreamReader(ex.Response.GetResponseStream())
                        Throw New InvalidOperationException("Error: " & errorResponseStream.ReadToEnd)
                    End Using
                Else
                    Throw New InvalidOperationException("Request failed: " & ex.Message)
                End If

            Catch ex As Exception

                Throw New InvalidOperationException("Unexpected error: " & ex.Message)

            End Try

        End Function


        ''' <summary>
        ''' Sends one text to several recipients in a single request, with strRecipients serialized
        ''' as a JSON array under Destinations. Success, failure and error wrapping follow
        ''' InfobipSingleSMS, including the rewrap of "Sending SMS failure." as "Unexpected error:
        ''' Sending SMS failure.".
        ''' </summary>
        Friend Function InfobipBulkSMS(ByVal strBaseUrl As String, ByVal strAPIKey As String, ByVal strSender As String, ByVal strMessage As String, ByVal strRecipients() As String) As Boolean

            Dim url As String = "https://sms-api.example:61029/PalladSMSAPI/api/infobip/sms/bulk"

            Try
                ' Prepare request payload
                Dim payload = New With {.Sender = strSender, .Destinations = strRecipients, .Message = strMessage, .BaseUrl = strBaseUrl, .APIKey = strAPIKey}
                Dim serializer As New JavaScriptSerializer()
                Dim jsonPayload As String = serializer.Serialize(payload)

                ' Use TLS 1.2
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                ' Create the HTTP request

                Dim request As HttpWebRequest = DirectCast(WebRequest.Create(url), HttpWebRequest)
                request.Method = "POST"
                request.ContentType = "application/json"
                request.Accept = "application/json"

                Dim data() As Byte = Encoding.UTF8.GetBytes(jsonPayload)
                request.ContentLength = data.Length

                ' Write the data to the request stream
                Using requestStream As Stream = request.GetRequestStream()
                    requestStream.Write(data, 0, data.Length)
                End Using

                Dim ResultHTML As String
                Dim Result As String = ""

                ' Get the response from the server
                Using response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
                    Using backstream As StreamReader = New StreamReader(response.GetResponseStream)
                        ResultHTML = backstream.ReadToEnd

                        ' Same slicing as InfobipSingleSMS; a bulk send counts as a single success
                        ' or failure, with no per-recipient result.
                        Result = ResultHTML.Substring(ResultHTML.ToUpper.IndexOf("ISSUCCESS") + 11)
                        Result = Result.Substring(0, Result.ToUpper.IndexOf("MESSAGE") - 2)
                    End Using
                End Using

                If Result.ToUpper = "TRUE" Then

                    Return True

                Else

                    Throw New InvalidOperationException("Sending SMS failure.")

                End If

            Catch ex As WebException

                If ex.Response IsNot Nothing Then
                    Using errorResponseStream As New StreamReader(ex.Response.GetResponseStream())
                        Throw New InvalidOperationException("Error: " & errorResponseStream.ReadToEnd)
                    End Using
                Else
                    Throw New InvalidOperationException("Request failed: " & ex.Message)
                End If

            Catch ex As Exception

                Throw New InvalidOperationException("Unexpected error: " & ex.Message)

            End Try


        End Function
    End Class

End Namespace
