' Lays out the adjustment grid, sends approval notifications, checks employee spending limits and
' moves between documents on a form that serves internal requisitions, issues, branch transfers
' and adjustments, chosen by AdjustmentType. Open, Previous and Next all clear the form through
' ClearForm, load the chosen number with LoadDocument, then refresh the attachment button from
' strTempGuid. Approver notifications record the assignment, fill a message template, and then
' queue an SMS, email a generated PDF, or do both. The shared connection cn is opened on demand,
' and the navigation and SMS methods close it again in Finally blocks. The flags blnIsConversion
' and blnIsConverted are reset by navigation and drive both the picker and the column layout.
Imports NorreLio.Palladium.DataAccess.Repository
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common
Imports C1.C1Excel
Imports NorreLio.Palladium.BusinessService
Imports mEnums = NorreLio.Palladium.Common.Settings.mEnums
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.ViewModels
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAdjustments
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows or hides grid columns 3, 4 and 6 and sets their captions to suit the current document
    ''' type; types not listed in the Select keep only the two changes made before it.
    ''' </summary>
    Private Sub SetReqQtyColumn()
        ' Column 6 starts hidden, so only the Issue and Adjustment branches show it, at 60 pixels.
        flxAdjustment.Cols(6).Visible = False
        ' A width of -1 returns the column to the grid's default width; columns 3 and 22 are reset
        ' this way.
        Me.flxAdjustment.Cols(22).Width = -1
        Select Case AdjustmentType
            ' Requisitions and transfers show one quantity column only, so the second one (column
            ' 3) is hidden and column 4 gets the plain caption.
            Case Settings.mEnums.PL_AdjustmentDocType.INR, Settings.mEnums.PL_AdjustmentDocType.Trf
                Me.flxAdjustment.Cols(14).Visible = False
                Me.flxAdjustment.Cols(3).Width = -1
                Me.flxAdjustment.Cols(3).Visible = False
                Me.flxAdjustment.Cols(4).Caption = "Quantity"
            Case Settings.mEnums.PL_AdjustmentDocType.Issue
                ' A converted issue shows column 3 next to column 4, which is relabelled "Issue
                ' Qty", so both quantities can be seen side by side.
                If blnIsConversion Or blnIsConverted Then
                    Me.flxAdjustment.Cols(3).Width = 100
                    Me.flxAdjustment.Cols(3).Visible = True
                    Me.flxAdjustment.Cols(4).Caption = "Issue Qty"
                Else
                    ' Only the plain Issue branch resizes the form, which is why the window is
                    ' centred again at the end.
                    Me.Size = New Size(895, 661)
                    Me.flxAdjustment.Cols(3).Width = -1
                    Me.flxAdjustment.Cols(3).Visible = False
                    Me.flxAdjustment.Cols(4).Caption = "Quantity"
                End If
                Me.flxAdjustment.Cols(6).Visible = True
                Me.flxAdjustment.Cols(6).Width = 60
            Case Settings.mEnums.PL_AdjustmentDocType.Adjustment
                Me.flxAdjustment.Cols(3).Width = -1
                Me.flxAdjustment.Cols(3).Visible = False
                Me.flxAdjustment.Cols(4).Caption = "Quantity"
                Me.flxAdjustment.Cols(6).Visible = True
                Me.flxAdjustment.Cols(6).Width = 60
        End Select
        ' Runs after every branch so the form is recentred whatever size it ended up with.
        Me.CenterToScreen()
    End Sub
    ''' <summary>
    ''' Records strApprover as the approver for the current requisition, then notifies them by each
    ''' method named in their notification setting. One setting can name both SMS and EMAIL.
    ''' </summary>
    Private Sub DoInternalRequistionApprovalNotifications(ByVal strApprover As String)
        Try
            ' The assignment is written before any message goes out, so it is stored even when the
            ' notification step fails later.
            Dim poa As New ClPOApprovers
            poa.InsertIRApproverAssignment(lblDocNumber.Text, strApprover, 0)
            Dim PA As New ClPOApprovers
            ' Both checks below use Contains, so a value such as "SMS,EMAIL" sends both messages,
            ' and a value naming neither sends nothing.
            Dim Method As String = PA.GetApproverNotificationMethod(strApprover, 1)
            Dim Dt As DataTable = PA.GetNotificationMessages(1, 0)
            ' The SMS and email templates come from the first row of the same message table.
            ' Placeholders are replaced as follows: *NN* becomes the document number, *DD* today's
            ' short date, *UU* the current user and *TT* the total.
            If Method.Contains("SMS") = True Then
                Dim mCellNo As String = ""
                Try
                    ' A failed or empty cell number lookup leaves an empty string, so the SMS is
                    ' skipped quietly rather than stopping the email step.
                    mCellNo = Trim(PA.GetApproverCellNumber(strApprover))
                    If mCellNo Is Nothing Then mCellNo = ""
                Catch ex As Exception
                    mCellNo = ""
                End Try
                If mCellNo.Length > 0 Then
                    Dim Msg As String = Dt.Rows(0).Item("NotificationSMS")
                    Msg = Replace(Msg, "*NN*", lblDocNumber.Text)
                    Msg = Replace(Msg, "*DD*", FormatDateTime(Now, DateFormat.ShortDate))
                    Msg = Replace(Msg, "*UU*", PL_oCurrentUser.UserName)
                    Msg = Replace(Msg, "*TT*", nudTotal.Text)
                    Call SendSMSNotificationForPOApproval(mCellNo, Msg)
                End If
            End If
            If Method.Contains("EMAIL") = True Then
                Dim mEmailAddress As String = ""
                Try
                    ' As with SMS, a failed lookup just skips the email.
                    mEmailAddress = Trim(PA.GetApproverEmailAddress(strApprover))
                    If mEmailAddress Is Nothing Then mEmailAddress = ""
                Catch ex As Exception
                    mEmailAddress = ""
                End Try
                If mEmailAddress.Length > 0 Then
                    Dim clm As New clEmail
                    Dim Msg As String = Dt.Rows(0).Item("NotificationEMAIL")
                    Msg = Replace(Msg, "*NN*", lblDocNumber.Text)
                    Msg = Replace(Msg, "*DD*", FormatDateTime(Now, DateFormat.ShortDate))
                    Msg = Replace(Msg, "*UU*", PL_oCurrentUser.UserName)
                    ' Unlike the SMS text, the email text puts "Total: " before the amount.
                    Msg = Replace(Msg, "*TT*", "Total: " & nudTotal.Text)

                    Dim AttachmentFilePath As String = ""
                    ' The requisition is rendered to a PDF first and its path is passed as the
                    ' attachment.
                    AttachmentFilePath = GeneratePDFForInternalRequisition()
                    clm.SendMail(mEmailAddress, "Internal Requisition Approval", Msg, AttachmentFilePath, Nothing, True, False)
                End If
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
    ''' <summary>
    ''' Queues the message as a row in tblSMSMessages, then asks the gateway to send and receive.
    ''' The new row has no sent date and is marked not processed.
    ''' </summary>
    Private Sub SendSMSNotificationForPOApproval(ByVal strCellNo As String, ByVal strMessage As String)
        Try
            ' Opens cn only when it is not already open; the Finally below closes it again.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' dteEntered is taken from the server clock through GetDate(), so it does not depend
            ' on the client's time.
            Dim SMScmd As New SqlClient.SqlCommand("INSERT INTO tblSMSMessages (strCellNumber,strMessage,strSentBy,dteEntered,dteSent,strServerID,bitProcessed,bitReply) VALUES (@strCellNumber,@strMessage,@strSentBy,GetDate(),@dteSent,@strServerID,@bitProcessed,@bitReply)", cn)
            SMScmd.Parameters.AddWithValue("@strCellNumber", strCellNo)
            SMScmd.Parameters.AddWithValue("@strMessage", strMessage)
            SMScmd.Parameters.AddWithValue("@strSentBy", "System")
            SMScmd.Parameters.AddWithValue("@dteSent", System.DBNull.Value)
            SMScmd.Parameters.AddWithValue("@strServerID", "")
            SMScmd.Parameters.AddWithValue("@bitProcessed", False)
            SMScmd.Parameters.AddWithValue("@bitReply", False)
            SMScmd.ExecuteNonQuery()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' A failure while closing is ignored so it cannot hide the result of the insert.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception

            End Try
        End Try
        ' Runs in its own Try, so the gateway is called even when the insert above failed.
        Try
            Dim clsms As New clSMSGateway
            clsms.uSendAndReceive()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Only internal requisitions are limit-checked; every other type returns False. In line-level
    ''' mode each used row with an employee in column 23 is checked, and the first one over the
    ''' limit stops the loop. Each row is checked against the limit of the employee it names.
    ''' </summary>
    Private Function CheckIREmployeeLimitReached() As Boolean
        Try
            If AdjustmentType = Settings.mEnums.PL_AdjustmentDocType.INR Then
                If blnEmpLineLevel Then
                    ' The loop starts at row 1, so row 0 of the grid is not checked.
                    For i As Integer = 1 To flxAdjustment.Rows.Count - 1
                        ' Rows with an empty column 1 are skipped, as are rows whose employee is
                        ' empty or set to "-- None --".
                        If Len(CStr(flxAdjustment.Item(i, 1))) > 0 Then
                            If Not flxAdjustment.Item(i, 23) = "-- None --" _
                                    And Len(CStr(flxAdjustment.Item(i, 23))) > 0 Then
                                ' Column 23 holds the line employee's name; the limit is looked up
                                ' by that employee's number.
                                Dim cmdEmp As New SqlClient.SqlCommand("SELECT strEmpNumber FROM tblEmployees WHERE strEmpName = @SQEmpName", cn)
                                cmdEmp.Parameters.AddWithValue("@SQEmpName", CStr(flxAdjustment.Item(i, 23)))
                                If cn.State <> ConnectionState.Open Then cn.Open()
                                Dim empNumber As String = CStr(cmdEmp.ExecuteScalar)
                                Dim empName As String = flxAdjustment.Item(i, 23)
                                ' Calls the overload below, which shows the over-limit message
                                ' itself. Returning here means only the first offending row is
                                ' reported.
                                If CheckIREmployeeLimitReached(empNumber, empName) Then
                                    Return True
                                End If
                            End If
                        End If
                    Next
                    Return False
                Else
                    ' In document-level mode the single employee in the header text boxes is
                    ' checked instead of the grid rows.
                    Dim empNumber As String = txtEmpNumber.Text.ToString
                    Dim empName As String = txtEmpName.Text
                    If CheckIREmployeeLimitReached(empNumber, empName) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            ' Any error, including a failed name lookup, counts as "limit not reached", so the
            ' caller is not blocked.
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Compares this document's whole total plus the employee's month total from
    ''' vw_IR_Limit_Calculations with the employee's limit. It returns True only when the sum is
    ''' strictly greater. The view is filtered on strVendorEmpName, using the employee number passed
    ''' in.
    ''' </summary>
    Private Function CheckIREmployeeLimitReached(ByVal strEmpNumber As String, ByVal strEmpName As String) As Boolean
        Try
            ' Single quotes are doubled so a number containing a quote stays inside the SQL string
            ' literal.
            Dim dt As DataTable = ClPOApprovers.GetDBRecordsasDataset(
            "SELECT * FROM vw_IR_Limit_Calculations WHERE strVendorEmpName = '" & Replace(strEmpNumber, "'", "''") & "'")
            If dt.Rows.Count > 0 Then
                Dim dblExclusiveTotalForEmpMonth As Decimal = CDec(0)
                ' A NULL month total counts as zero, so a first requisition in the month is
                ' compared on its own total.
                If IsDBNull(dt.Rows(0).Item("Total_For_Month")) Then
                    dblExclusiveTotalForEmpMonth = CDec(0)
                Else
                    dblExclusiveTotalForEmpMonth = CDec(dt.Rows(0).Item("Total_For_Month"))
                End If
                Dim dblEmpLimit As Decimal = CDec(0)
                ' An employee with no limit set is never over it.
                If IsDBNull(dt.Rows(0).Item("PO_Employee_Limit")) Then
                    Return False
                Else
                    dblEmpLimit = CDec(dt.Rows(0).Item("PO_Employee_Limit"))
                End If

                ' Example: a month total of 800 plus a document total of 300 gives 1100. Against a
                ' limit of 1000 that is over, and the message shows 100 over the limit. A sum of
                ' exactly 1000 is not over.
                Dim dblTemp As Decimal = CDec(nudTotal.Value + dblExclusiveTotalForEmpMonth)
                If dblTemp > dblEmpLimit Then
                    Dim ex As New Exception("The Employee (" & strEmpName & ") Limit has been reached - The Amount Over The Set Limit Is: " & PL_HomeCurrencySymbol & (dblTemp - dblEmpLimit))
                    ErrorDialog.Show(ex, Me, False)
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Lets the user pick a document of the current type in a date-bounded picker and loads it. The
    ''' date range chosen in the picker is kept for the next time it opens.
    ''' </summary>
    Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click, mnuFileOpen.Click
        blnIsConverted = False
        ' If ClearForm returns False, nothing else happens and the form is left as it is.
        If ClearForm(False, False, True) Then
            Dim frm As frmInvDocPicker
            ' In conversion mode the picker always lists internal requisitions, whatever the
            ' form's type, and passes the conversion flag on.
            If blnIsConversion Then
                frm = New frmInvDocPicker(frmInvDocPicker.DocTypeToFind.InternalRequisition, dtePickerStartDate, dtePickerEndDate, True, False, blnIsConversion)
            Else
                Select Case AdjustmentType
                    Case Settings.mEnums.PL_AdjustmentDocType.INR
                        frm = New frmInvDocPicker(frmInvDocPicker.DocTypeToFind.InternalRequisition, dtePickerStartDate, dtePickerEndDate, True, False, False)
                    Case Settings.mEnums.PL_AdjustmentDocType.Issue
                        frm = New frmInvDocPicker(frmInvDocPicker.DocTypeToFind.IssueRequisition, dtePickerStartDate, dtePickerEndDate, True, False, False)
                    Case Settings.mEnums.PL_AdjustmentDocType.Trf
                        frm = New frmInvDocPicker(frmInvDocPicker.DocTypeToFind.BranchTransferOrder, dtePickerStartDate, dtePickerEndDate, True, False, False)
                    Case Else
                        frm = New frmInvDocPicker(frmInvDocPicker.DocTypeToFind.Adjustments, dtePickerStartDate, dtePickerEndDate, True, False, False)
                End Select
            End If
            ' On cancel the dates are still saved, but conversion mode is turned off, so the next
            ' open behaves normally.
            If Not frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Me.dtePickerStartDate = frm.dtpStart.Value
                Me.dtePickerEndDate = frm.dtpEnd.Value
                blnIsConversion = False
                frm.Dispose()
                Exit Sub
            End If
            Me.dtePickerStartDate = frm.dtpStart.Value
            Me.dtePickerEndDate = frm.dtpEnd.Value
            LoadDocument(frm.strPickedDocNumber)
            frm.Dispose()
            ' Runs after LoadDocument so the attachment button shows the files of the document
            ' just loaded.
            Call Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        End If
    End Sub

    ''' <summary>
    ''' Loads the nearest earlier document of the current type: the largest number below the one
    ''' shown. Requisitions and transfers skip cleared documents, and adjustments skip stock counts.
    ''' </summary>
    Private Sub mnuNavPreviousNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click, mnuNavPreviousNumber.Click
        blnIsConversion = False
        blnIsConverted = False
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlClient.SqlCommand("", cn)
            ' Each type reads its own table and number column; every type not listed falls to the
            ' adjustment table.
            Select Case AdjustmentType
                Case Settings.mEnums.PL_AdjustmentDocType.INR
                    cmd.CommandText = "SELECT MAX(strInvIntReqDocID) FROM tblInvIntReqDoc WHERE strInvIntReqDocID < @SQDocNumber AND bitCleared = 0"
                Case Settings.mEnums.PL_AdjustmentDocType.Issue
                    cmd.CommandText = "SELECT MAX(strInvIssReqDocID) FROM tblInvIssReqDoc WHERE strInvIssReqDocID < @SQDocNumber"
                Case Settings.mEnums.PL_AdjustmentDocType.Trf
                    cmd.CommandText = "SELECT MAX(strInvTrfOrdDocID) FROM tblInvTrfOrdDoc WHERE strInvTrfOrdDocID < @SQDocNumber AND bitCleared = 0"
                Case Else
                    cmd.CommandText = "SELECT MAX(strAdjDocID) FROM tblInvAdjDoc WHERE strAdjDocID < @SQDocNumber AND ISNULL(bitStockCount,0) <> 1"
            End Select
            cmd.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)
            Dim strPrevNumber As String = Convert.ToString(cmd.ExecuteScalar)
            ' With no earlier document MAX returns NULL, read here as an empty string, and the
            ' "No further" message is shown. Any other error, such as a failed connection, goes to
            ' the error dialog.
            If String.IsNullOrEmpty(strPrevNumber) Then
                MessageBox.Show("No further " & Me.Text & " documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The form is cleared only after a neighbour has been found, so a "No further" result
            ' leaves the current document untouched.
            If Not ClearForm(False, False, True) Then Exit Sub
            LoadDocument(strPrevNumber)
            Call Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the previous handler using MIN over larger numbers, with the same filters for
    ''' cleared documents and stock counts. It shows the same message when no later document exists.
    ''' </summary>
    Private Sub mnuNavNextNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click, mnuNavNextNumber.Click
        blnIsConversion = False
        blnIsConverted = False
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlClient.SqlCommand("", cn)
            Select Case AdjustmentType
                Case Settings.mEnums.PL_AdjustmentDocType.INR
                    cmd.CommandText = "SELECT MIN(strInvIntReqDocID) FROM tblInvIntReqDoc WHERE strInvIntReqDocID > @SQDocNumber AND bitCleared = 0"
                Case Settings.mEnums.PL_AdjustmentDocType.Issue
                    cmd.CommandText = "SELECT MIN(strInvIssReqDocID) FROM tblInvIssReqDoc WHERE strInvIssReqDocID > @SQDocNumber"
                Case Settings.mEnums.PL_AdjustmentDocType.Trf
                    cmd.CommandText = "SELECT MIN(strInvTrfOrdDocID) FROM tblInvTrfOrdDoc WHERE strInvTrfOrdDocID > @SQDocNumber AND bitCleared = 0"
                Case Else
                    cmd.CommandText = "SELECT MIN(strAdjDocID) FROM tblInvAdjDoc WHERE strAdjDocID > @SQDocNumber AND ISNULL(bitStockCount,0) <> 1"
            End Select
            cmd.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)
            Dim strNextNumber As String = Convert.ToString(cmd.ExecuteScalar)
            If String.IsNullOrEmpty(strNextNumber) Then
                MessageBox.Show("No further " & Me.Text & " documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Not ClearForm(False, False, True) Then Exit Sub
            LoadDocument(strNextNumber)
            Call Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Closing goes through the form's normal Close, so any closing handlers still run.
    ''' </summary>
    Private Sub mnuFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub
End Class
End Namespace
