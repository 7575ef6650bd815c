' Runs one cash payment for a fixed amount against a cash machine reached over TCP, on a
' background thread started when the form loads. The worker connects, checks machine status,
' claims the device, starts a payment in hundredths of the amount, polls payment status until a
' final code, shows a summary and releases the device. Each exchange writes one ASCII command
' framed by Chr(2) and Chr(3), reads one buffer, and treats the reply as success when its text
' contains "1". Label and progress bar updates go to the UI thread through SetText and
' UpdateProgress. The cancel button runs its own end-pay exchange on the UI thread over the same
' shared TcpClient, and both paths finish in closeForm.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports System.Diagnostics
Imports System.Timers
Namespace NorreLio.PalladiumEnterprise
Public Class frmCashBank
    ''' <summary>
    ''' Created only inside CashBankProcess; the status helpers, the cancel handler and closeForm
    ''' all use this one connection and assume it already exists.
    ''' </summary>
    Dim tcpClient As TcpClient
    ''' <summary>
    ''' Held in currency units and multiplied by 100 before it is sent, so 12.50 goes to the machine
    ''' as 1250.
    ''' </summary>
    Dim Amount As Decimal = 0
    Dim strIPAddress As String = ""
    Dim intPortNumber As Integer = 0
    'Declarations
    Dim isProcessRunning As Boolean = False
    ''' <summary>
    ''' Built by the field initializer and started once in the Load handler; a Thread can be started
    ''' only once, so one form instance runs one payment session.
    ''' </summary>
    Dim backgroundThread As New Thread(New ThreadStart(
               Sub()
                   CashBankProcess()
               End Sub
           ))
    ''' <summary>
    ''' Set by the cancel button and read and cleared by Example on the next timer tick.
    ''' </summary>
    Public flag As Boolean = False

    ''' <summary>
    ''' Fires every 100 ms; Elapsed runs on a thread pool thread, not the UI thread.
    ''' </summary>
    Private timer As New System.Timers.Timer(100)
    Dim PaymentCompleted As Boolean = False
    ''' <summary>
    ''' Only stores the amount and endpoint; nothing connects until the form's Load event starts the
    ''' worker.
    ''' </summary>
    Public Sub New(ByVal amt As Decimal, IPAddress As String, PortNumber As Integer)
        ' This call is required by the designer.
        InitializeComponent()
        Amount = amt
        strIPAddress = IPAddress
        intPortNumber = PortNumber
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Sets the initial status text, clears the payment checkbox and starts the worker; any
    ''' exception raised while doing this is swallowed.
    ''' </summary>
    Private Sub frmCashBank_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            SetText("Connecting to Cashbank Machine....")
            UpdateProgress(80)
            chkPayment.Checked = False
            backgroundThread.Start()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on the background thread and carries the whole session from connect to release; because
    ''' of the Finally block, every exit, including each Exit Function, ends by closing the socket
    ''' and the form.
    ''' </summary>
    Private Function CashBankProcess() As Boolean
        Try
            isProcessRunning = True
            ' Each tick calls Example, which acts on the flag set by the cancel button; the
            ' handler is attached only once the worker is running.
            AddHandler timer.Elapsed, Sub(sender As Object, e As ElapsedEventArgs) Example().HandleTimer(sender, e)
            timer.Start()

            tcpClient = New TcpClient
            ' A refused connection makes Connect throw, so that case reaches the Catch block
            ' below, which tests the exception message.
            If tcpClient.Connected = False Then
                tcpClient.Connect(strIPAddress, intPortNumber)
                If tcpClient.Connected = True Then
                    SetText("Cashbank machine connected successfully.")
                Else
                    SetText("Cashbank machine connection fail.")
                    chkPayment.Checked = False
                    backgroundThread.Abort()
                    Exit Function
                End If
            End If
            UpdateProgress(10)
            ' This single stream carries every command of the session.
            Dim clientStream As NetworkStream = tcpClient.GetStream()

            'Write command MACHINESTATUS
            Dim b1 As Byte() = System.Text.Encoding.ASCII.GetBytes("" + Chr(2) + "MACHINESTATUS" + Chr(3) + " [02 4D 41 43 48 49 4E 45 53 54 41 54 55 53 03]")
            ' Each command is the command text between Chr(2) and Chr(3), followed by a bracketed
            ' text suffix that is sent exactly as written.
            clientStream.Write(b1, 0, b1.Length)
            'Read response
            Dim i1(tcpClient.ReceiveBufferSize) As Byte
            ' Read fills at most ReceiveBufferSize bytes; the array is one element longer because
            ' VB array bounds give the top index, and unfilled bytes stay zero, so they decode to
            ' NUL characters that do not affect Contains.
            clientStream.Read(i1, 0, CInt(tcpClient.ReceiveBufferSize))

            ' The machine counts as ready when a "1" appears anywhere in the reply text.
            If System.Text.Encoding.ASCII.GetString(i1).Contains("1") = False Then
                SetText("Machine is not ready, Please try after some time.")
                chkPayment.Checked = False
                Exit Function
            Else
                SetText("Cashbank machine ready to work.")
            End If

            UpdateProgress(15)
            Dim iRelease() As Byte
            ' Only the claim-refused branch fills iRelease; every other branch leaves through Exit
            ' Do or GoTo Again, so the loop repeats the claim only when a claim was refused and
            ' the release reply then contained "1".
            Do

                'Write command CLAIMDEVICE
                Dim b As Byte() = System.Text.Encoding.ASCII.GetBytes("" + Chr(2) + "CLAIMDEVICE" + Chr(3) + " [02 43 4C 41 49 4D 44 45 56 49 43 45 03]")
                clientStream.Write(b, 0, b.Length)

                'Read response
                Dim i(tcpClient.ReceiveBufferSize) As Byte
                clientStream.Read(i, 0, CInt(tcpClient.ReceiveBufferSize))

                If System.Text.Encoding.ASCII.GetString(i).Contains("1") Then

                    'Cash Register  Operation accepted, there were any problems in Machine Status
                    Dim bytAmount As Decimal = Decimal.Multiply(Amount, 100)
                ' Retry point after ENDPAY;1. The amount is sent in hundredths, so 25.75 becomes
                ' 2575 and the command text is BEGINPAY;2575;1; and Convert.ToInt32 rounds any
                ' finer fraction to the nearest whole number, with ties going to the even one.
                Again:
                    'Cash Register mode set to sending by bills
                    Dim b3 As Byte() = System.Text.Encoding.ASCII.GetBytes("" + Chr(2) + "BEGINPAY;" + Convert.ToInt32(bytAmount).ToString + ";1;" + Chr(3) + " [02 42 45 47 49 4E 50 41 59 3B 31 30 3B 31 3B 03]")
                    clientStream.Write(b3, 0, b3.Length)
                    'Read response
                    Dim i3(tcpClient.ReceiveBufferSize) As Byte
                    clientStream.Read(i3, 0, CInt(tcpClient.ReceiveBufferSize))
                    ' An accepted BEGINPAY means the machine takes money; GetPayStatus then blocks
                    ' this thread until the machine reports a final status.
                    If System.Text.Encoding.ASCII.GetString(i3).Contains("1") Then
                        UpdateProgress(25)
                        SetText("Please Insert Money.")

                        ' True comes back for codes 6 and 7; only then is the device released and
                        ' the payment checkbox ticked.
                        If GetPayStatus() = True Then

                            Dim b7 As Byte() = System.Text.Encoding.ASCII.GetBytes("" + Chr(2) + "RELEASEDEVICE" + Chr(3) + " [02 52 45 4C 45 41 53 45 44 45 56 49 43 45 03]")
                            clientStream.Write(b7, 0, b7.Length)

                            'Read response
                            Dim i7(tcpClient.ReceiveBufferSize) As Byte
                            clientStream.Read(i7, 0, CInt(tcpClient.ReceiveBufferSize))
                            Dim Responce7 As String = System.Text.Encoding.ASCII.GetString(i7)
                            chkPayment.Checked = True
                            Exit Do

                        Else
                            chkPayment.Checked = False
                            Exit Do
                        End If

                    Else
                        ' BEGINPAY was refused, so ENDPAY;1 is sent to close whatever payment the
                        ' machine holds; if that reply contains "1" the BEGINPAY is sent again,
                        ' and this repeats for as long as both replies keep matching.
                        Dim b6 As Byte() = System.Text.Encoding.ASCII.GetBytes("" + Chr(2) + "ENDPAY;1" + Chr(3) + " [02 45 4E 44 50 41 59 3B 31 03]")
                        clientStream.Write(b6, 0, b6.Length)

                        'Read response
                        Dim i6(tcpClient.ReceiveBufferSize) As Byte
                        clientStream.Read(i6, 0, CInt(tcpClient.ReceiveBufferSize))
                        If Not System.Text.Encoding.ASCII.GetString(i6).Contains("1") Then

                            Exit Do

                        End If
                        GoTo Again
                    End If
                Else
                    ' The claim was refused, so the device is released, and the loop condition
                    ' retries the claim when this reply contains "1".
                    Dim b7 As Byte() = System.Text.Encoding.ASCII.GetBytes("" + Chr(2) + "RELEASEDEVICE" + Chr(3) + " [02 52 45 4C 45 41 53 45 44 45 56 49 43 45 03]")
                    clientStream.Write(b7, 0, b7.Length)

                    'Read response
                    ReDim iRelease(tcpClient.ReceiveBufferSize)
                    clientStream.Read(iRelease, 0, CInt(tcpClient.ReceiveBufferSize))

                End If

            Loop While System.Text.Encoding.ASCII.GetString(iRelease).Contains("1")
            UpdateProgress(100)
            isProcessRunning = False
            Exit Function
        Catch ex As Exception
            ' Connection refusal is recognised only by this text in the exception message; any
            ' other failure shows its own message as an error.
            If ex.Message.Contains("No connection could be made") Then
                MessageBox.Show("Please make sure that CRLink controller is running.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                chkPayment.Checked = False
            Else
                Dim sMessage As String = ex.Message
                chkPayment.Checked = False
                MessageBox.Show(sMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Finally
            ' Runs on the worker thread; closeForm marshals the actual form close to the UI
            ' thread.
            closeForm()
        End Try
    End Function

    ''' <summary>
    ''' Polls PAYSTATUS and splits the reply on ";". Field 1 is the status code, and fields 2, 3 and
    ''' 6 are the total, the amount paid and the amount refunded, in hundredths. A reply with fewer
    ''' than two fields throws IndexOutOfRangeException, and one with fewer than seven fields throws
    ''' it when the amounts are read. Either exception reaches the Catch block in CashBankProcess.
    ''' </summary>
    Private Function GetPayStatus() As Boolean
        Dim clientStream As NetworkStream = tcpClient.GetStream()
        'Get Status
snedstatus:
        ' Each pass through the snedstatus label sends a fresh PAYSTATUS request.
        Dim sendStatus As String = Getstatus()
        '0: Ready to start payment (no amount inserted yet)
        '1: Ready to start payment in exact change mode (no amount inserted yet)
        '2: Payment running (accepting money, payment can be cancelled)
        '3: Payment running (refunding, payment cannot be cancelled)
        '4: Payment finishing (changing inserted cash before end, payment cannot be cancelled)
        '5: Payment ending (End Of Process, still accepting cash till “End Pay” command is received)
        '6: Payment completed (After sending “End Pay” even if nothing is inserted)
        '7: Payment not completed
        '8: Payment cancelled by user
        '9: Payment cancelled by problems in device

        Dim splstatus() As String = sendStatus.Split(";")
        'Cash Register mode to finish payment accepting payment in cash
        If splstatus(1).Contains("3") Or splstatus(1).Contains("4") Or splstatus(1).Contains("10") Then
            ' Reached when the status field contains 3, 4 or 10; ENDPAY;0 is sent to finish the
            ' payment, and status is then polled until a final code arrives.
            UpdateProgress(60)
            Dim b4 As Byte() = System.Text.Encoding.ASCII.GetBytes("" + Chr(2) + "ENDPAY;0" + Chr(3) + " [02 45 4E 44 50 41 59 3B 30 03]")
            clientStream.Write(b4, 0, b4.Length)

            'Read response
            Dim i4(tcpClient.ReceiveBufferSize) As Byte
            clientStream.Read(i4, 0, CInt(tcpClient.ReceiveBufferSize))
            If System.Text.Encoding.ASCII.GetString(i4).Contains("1") Then
                ' This loop has no exit condition; it is left only through the Return statements
                ' for codes 6 to 10, and any other code sets progress to 75 and polls again at
                ' once.
                Do
                    Dim sendStatusAfterPayEndAt0 As String = Getstatus()
                    Dim splstatusAfterPayEndAt0() As String = sendStatusAfterPayEndAt0.Split(";")


                    Dim dblpaystatusAfterPayEndAt0(4) As Decimal

                    dblpaystatusAfterPayEndAt0(0) = CDec(splstatusAfterPayEndAt0(2)) / 100
                    dblpaystatusAfterPayEndAt0(1) = CDec(splstatusAfterPayEndAt0(3)) / 100
                    dblpaystatusAfterPayEndAt0(2) = CDec(splstatusAfterPayEndAt0(6)) / 100
                    Dim total As Decimal
                    ' Not-refunded equals paid minus total minus refunded. With total 1000, paid
                    ' 1500 and refunded 400, (1500 - 1000 - 400) / 100 gives 1; a negative result
                    ' is clamped to 0 below.
                    total = (CDec(splstatusAfterPayEndAt0(3)) - CDec(splstatusAfterPayEndAt0(2)) - CDec(splstatusAfterPayEndAt0(6))) / 100
                    If total < 0 Then
                        total = 0
                    End If
                    ' Codes 6 and 7 mean the payment finished and return True; codes 8, 9 and 10
                    ' mean it was cancelled and return False.
                    If splstatusAfterPayEndAt0(1) = "6" Then
                        UpdateProgress(100)
                        MessageBox.Show("Payment Completed." + Environment.NewLine + " Total Amount = " + dblpaystatusAfterPayEndAt0(0).ToString + Environment.NewLine + " Total Paid = " + dblpaystatusAfterPayEndAt0(1).ToString + Environment.NewLine + " Amount Refunded = " + dblpaystatusAfterPayEndAt0(2).ToString + Environment.NewLine + " Amount Not Refunded = " + total.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return True
                    ElseIf splstatusAfterPayEndAt0(1) = "7" Then
                        UpdateProgress(100)
                        MessageBox.Show("Payment finished, refunding not completed." + Environment.NewLine + " Total Amount = " + dblpaystatusAfterPayEndAt0(0).ToString + Environment.NewLine + " Total Paid = " + dblpaystatusAfterPayEndAt0(1).ToString + Environment.NewLine + " Amount Refunded = " + dblpaystatusAfterPayEndAt0(2).ToString + Environment.NewLine + " Amount Not Refunded = " + total.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return True
                    ElseIf splstatusAfterPayEndAt0(1) = "8" Then
                        UpdateProgress(100)
                        MessageBox.Show("Payment cancelled, refunding was completed." + Environment.NewLine + " Total Amount = " + dblpaystatusAfterPayEndAt0(0).ToString + Environment.NewLine + " Total Paid = " + dblpaystatusAfterPayEndAt0(1).ToString + Environment.NewLine + " Amount Refunded = " + dblpaystatusAfterPayEndAt0(2).ToString + Environment.NewLine + " Amount Not Refunded = " + total.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    ElseIf splstatusAfterPayEndAt0(1) = "9" Then
                        UpdateProgress(100)
                        MessageBox.Show("Payment cancelled, refunding not completed." + Environment.NewLine + " Total Amount = " + dblpaystatusAfterPayEndAt0(0).ToString + Environment.NewLine + " Total Paid = " + dblpaystatusAfterPayEndAt0(1).ToString + Environment.NewLine + " Amount Refunded = " + dblpaystatusAfterPayEndAt0(2).ToString + Environment.NewLine + " Amount Not Refunded = " + total.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    ElseIf splstatusAfterPayEndAt0(1) = "10" Then
                        UpdateProgress(100)
                        MessageBox.Show("Payment cancelled by problems in any device." + Environment.NewLine + " Total Amount = " + dblpaystatusAfterPayEndAt0(0).ToString + Environment.NewLine + " Total Paid = " + dblpaystatusAfterPayEndAt0(1).ToString + Environment.NewLine + " Amount Refunded = " + dblpaystatusAfterPayEndAt0(2).ToString + Environment.NewLine + " Amount Not Refunded = " + total.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    Else
                        UpdateProgress(75)
                    End If
                Loop

            Else
                ' The end-pay reply lacked "1"; leaving without a Return gives the Boolean
                ' default, False.
                Exit Function
            End If

        End If


        ' Only codes 8, 9 and 10 end the poll here; any other code, including 6 and 7 and a
        ' running payment, goes back to snedstatus without any pause.
        Dim dblpaystatus(4) As Decimal

        dblpaystatus(0) = CDec(splstatus(2)) / 100
        dblpaystatus(1) = CDec(splstatus(3)) / 100
        dblpaystatus(2) = CDec(splstatus(6)) / 100
        Dim notrefund As Decimal = (CDec(splstatus(3)) - CDec(splstatus(2)) - CDec(splstatus(6))) / 100
        If notrefund < 0 Then
            notrefund = 0
        End If
        If splstatus(1) = "8" Then
            MessageBox.Show("Payment cancelled, refunding was completed." + Environment.NewLine + " Total Amount = " + dblpaystatus(0).ToString + Environment.NewLine + " Total Paid = " + dblpaystatus(1).ToString + Environment.NewLine + " Amount Refunded = " + dblpaystatus(2).ToString + Environment.NewLine + " Amount Not Refunded = " + notrefund.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        ElseIf splstatus(1) = "9" Then
            MessageBox.Show("Payment cancelled, refunding not completed." + Environment.NewLine + " Total Amount = " + dblpaystatus(0).ToString + Environment.NewLine + " Total Paid = " + dblpaystatus(1).ToString + Environment.NewLine + " Amount Refunded = " + dblpaystatus(2).ToString + Environment.NewLine + " Amount Not Refunded = " + notrefund.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        ElseIf splstatus(1) = "10" Then

            MessageBox.Show("Payment cancelled by problems in any device." + Environment.NewLine + " Total Amount = " + dblpaystatus(0).ToString + Environment.NewLine + " Total Paid = " + dblpaystatus(1).ToString + Environment.NewLine + " Amount Refunded = " + dblpaystatus(2).ToString + Environment.NewLine + " Amount Not Refunded = " + notrefund.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        GoTo snedstatus
    End Function

    ''' <summary>
    ''' Makes one PAYSTATUS exchange and returns the whole decoded buffer, so unfilled trailing
    ''' bytes arrive as NUL characters at the end of the last field.
    ''' </summary>
    Private Function Getstatus() As String
        Dim clientStream As NetworkStream = tcpClient.GetStream()
        'Get Status
        Dim b5 As Byte() = System.Text.Encoding.ASCII.GetBytes("" + Chr(2) + "PAYSTATUS" + Chr(3) + " [02 50 41 59 53 54 41 54 55 53 03]")
        clientStream.Write(b5, 0, b5.Length)

        'Read response
        Dim iss(tcpClient.ReceiveBufferSize) As Byte
        clientStream.Read(iss, 0, CInt(tcpClient.ReceiveBufferSize))

        Dim strStatus As String = System.Text.Encoding.ASCII.GetString(iss)

        Return strStatus
    End Function

    ''' <summary>
    ''' Called from the cancel button on the UI thread, so the form stops responding until a final
    ''' status arrives. If the end-pay reply lacks "1", the function returns the default False
    ''' without polling.
    ''' </summary>
    Private Function GetCancelPayStatus() As Boolean
        Dim clientStream As NetworkStream = tcpClient.GetStream()


        'Cash Register mode to finish payment without accepting payment in cash
        Dim b4 As Byte() = System.Text.Encoding.ASCII.GetBytes("" + Chr(2) + "ENDPAY;1" + Chr(3) + " [02 45 4E 44 50 41 59 3B 30 03]")
        clientStream.Write(b4, 0, b4.Length)

        'Read response
        Dim i4(tcpClient.ReceiveBufferSize) As Byte
        clientStream.Read(i4, 0, CInt(tcpClient.ReceiveBufferSize))

        If System.Text.Encoding.ASCII.GetString(i4).Contains("1") Then
' Loop target: any code other than 6 to 10 sends PAYSTATUS again straight away.
SendPayStatus:
            Dim sendStatus4 As String = Getstatus()
            Dim splstatus4() As String = sendStatus4.Split(";")
            '0: Ready to start payment (no amount inserted yet)
            '1: Ready to start payment in exact change mode (no amount inserted yet)
            '2: Payment running (accepting money, payment can be cancelled)
            '3: Payment running (refunding, payment cannot be cancelled)
            '4: Payment finishing (changing inserted cash before end, payment cannot be cancelled)
            '5: Payment ending (End Of Process, still accepting cash till “End Pay” command is received)
            '6: Payment completed (After sending “End Pay” even if nothing is inserted)
            '7: Payment not completed
            '8: Payment cancelled by user
            '9: Payment cancelled by problems in device
            Dim dblpaystatus3(4) As Decimal
            dblpaystatus3(0) = CDec(splstatus4(2)) / 100
            dblpaystatus3(1) = CDec(splstatus4(3)) / 100
            dblpaystatus3(2) = CDec(splstatus4(6)) / 100
            ' Same not-refunded rule as in GetPayStatus: paid minus total minus refunded, clamped
            ' at 0.
            Dim notrefund2 As Decimal = (CDec(splstatus4(3)) - CDec(splstatus4(2)) - CDec(splstatus4(6))) / 100
            If notrefund2 < 0 Then
                notrefund2 = 0
            End If
            If splstatus4(1) = "6" Then
                MessageBox.Show("Payment Completed." + Environment.NewLine + " Total Amount = " + dblpaystatus3(0).ToString + Environment.NewLine + " Total Paid = " + dblpaystatus3(1).ToString + Environment.NewLine + " Amount Refunded = " + dblpaystatus3(2).ToString + Environment.NewLine + " Amount Not Refunded = " + notrefund2.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return True
            ElseIf splstatus4(1) = "7" Then

                MessageBox.Show("Payment finished, refunding not completed." + Environment.NewLine + " Total Amount = " + dblpaystatus3(0).ToString + Environment.NewLine + " Total Paid = " + dblpaystatus3(1).ToString + Environment.NewLine + " Amount Refunded = " + dblpaystatus3(2).ToString + Environment.NewLine + " Amount Not Refunded = " + notrefund2.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return True
            ElseIf splstatus4(1) = "8" Then

                MessageBox.Show("Payment cancelled, refunding was completed." + Environment.NewLine + " Total Amount = " + dblpaystatus3(0).ToString + Environment.NewLine + " Total Paid = " + dblpaystatus3(1).ToString + Environment.NewLine + " Amount Refunded = " + dblpaystatus3(2).ToString + Environment.NewLine + " Amount Not Refunded = " + notrefund2.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            ElseIf splstatus4(1) = "9" Then

                MessageBox.Show("Payment cancelled, refunding not completed." + Environment.NewLine + " Total Amount = " + dblpaystatus3(0).ToString + Environment.NewLine + " Total Paid = " + dblpaystatus3(1).ToString + Environment.NewLine + " Amount Refunded = " + dblpaystatus3(2).ToString + Environment.NewLine + " Amount Not Refunded = " + notrefund2.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            ElseIf splstatus4(1) = "10" Then
                MessageBox.Show("Payment cancelled by problems in any device." + Environment.NewLine + " Total Amount = " + dblpaystatus3(0).ToString + Environment.NewLine + " Total Paid = " + dblpaystatus3(1).ToString + Environment.NewLine + " Amount Refunded = " + dblpaystatus3(2).ToString + Environment.NewLine + " Amount Not Refunded = " + notrefund2.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            Else
                GoTo SendPayStatus
            End If
        End If
    End Function
    ''' <summary>
    ''' Lets SetText pass itself to Invoke so it can run again on the UI thread.
    ''' </summary>
    Public Delegate Sub SetTextCallback(ByVal [text] As String)
    ''' <summary>
    ''' Invoke is synchronous, so the worker waits until the label has actually changed before it
    ''' sends the next command.
    ''' </summary>
    Private Sub SetText(ByVal [text] As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.lblStatus.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetText)
            Me.Invoke(d, New Object() {[text]})
        Else
            Me.lblStatus.Text = [text]
        End If
    End Sub

    ''' <summary>
    ''' Runs on every timer tick but acts only once per cancel: it clears the flag, marks the
    ''' process stopped, suspends the worker thread and stops the timer.
    ''' </summary>
    Private Function Example()
        If flag = True Then
            flag = False
            isProcessRunning = False
            backgroundThread.Suspend()
            timer.Stop()
        End If
    End Function

    ''' <summary>
    ''' The socket is closed on the calling thread before the form close is marshalled; when called
    ''' from the worker, Invoke runs this method again on the UI thread, which closes the socket a
    ''' second time and then closes the form.
    ''' </summary>
    Public Sub closeForm()

        tcpClient.Close()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf closeForm))
        Else
            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' Uses BeginInvoke, so unlike SetText the worker does not wait for the bar to change. Every
    ''' value passed in this form lies between 10 and 100, which the bar must accept, or its setter
    ''' throws.
    ''' </summary>
    Public Sub UpdateProgress(progress As Integer)
        If proStatusBar.InvokeRequired Then
            proStatusBar.BeginInvoke(New Action(Function() InlineAssignHelper(proStatusBar.Value, progress)))

        Else
            proStatusBar.Value = progress
        End If
    End Sub

    ''' <summary>
    ''' Lets an assignment appear inside a Function lambda. When the argument is a property such as
    ''' Value, VB writes the new value back to the property after the call returns.
    ''' </summary>
    Private Shared Function InlineAssignHelper(Of T)(ByRef target As T, ByVal value As T) As T
        target = value
        Return value
    End Function

    ''' <summary>
    ''' Setting flag makes the next timer tick suspend the worker. The end-pay exchange then runs
    ''' here on the UI thread, and the device is released only when GetCancelPayStatus reports code
    ''' 6 or 7. Any exception, including one from a connection that was never created, is swallowed,
    ''' and the form is not closed in that case.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Try
            chkPayment.Checked = False
            flag = True
            isProcessRunning = False

            Dim clientStream As NetworkStream = tcpClient.GetStream()

            Dim resp = GetCancelPayStatus()
            If resp = True Then
                Dim b7 As Byte() = System.Text.Encoding.ASCII.GetBytes("" + Chr(2) + "RELEASEDEVICE" + Chr(3) + " [02 52 45 4C 45 41 53 45 44 45 56 49 43 45 03]")
                clientStream.Write(b7, 0, b7.Length)

                'Read response
                Dim i7(tcpClient.ReceiveBufferSize) As Byte
                clientStream.Read(i7, 0, CInt(tcpClient.ReceiveBufferSize))
                Dim Responce7 As String = System.Text.Encoding.ASCII.GetString(i7)

            End If
            closeForm()
        Catch ex As Exception

        End Try

    End Sub

End Class
End Namespace
