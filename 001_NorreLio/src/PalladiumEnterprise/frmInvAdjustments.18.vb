' Inventory adjustment and issue rows in the flxAdjustment grid are checked here against employee
' item budgets, signed off by authorized users, confirmed by the employee's PIN, and matched to
' stock bins. ApproveNonBudgetItems works out the current budget period from the build date and
' the row's frequency code in column 30. It queries the quantity already issued in that period and
' stores it in column 31, which ApproveOverBudgetItems then adds to the row quantity. Sign-offs
' are appended to oAuthorizeTracking, and the row's reference and flags go into columns 33 to 36.
' getAllBinItems refreshes the shared listInvBinExt for a row, and
' checkQtyAvailableInBinForAdjustments then matches the row against that list or opens the bin
' picker.
Imports Palladium.DAL
Imports Palladium.Common.Helpers
Imports Palladium.Common.Shared
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAdjustments
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the employee's already-used quantity for the row's part into column 31, then asks for
    ''' a non-budget sign-off if one is required. Returns False only when the sign-off dialog is
    ''' cancelled or raises an error; returns True otherwise, including when no sign-off is needed.
    ''' </summary>
    Private Function ApproveNonBudgetItems(Row As Integer) As Boolean
        Dim dteStartDate As Date
        Dim dteEndDate As Date
        ' If the build date is before the budget date, the query is skipped and column 31 is set
        ' to zero.
        If dtpBuildDate.Value.Date >= dteBudgetDate.Date Then

            ' The connection is opened only if needed and is left open afterwards.
            If (cn.State <> ConnectionState.Open) Then cn.Open()

            ' The CASE returns 0 when the budget frequency is 5 or missing; otherwise it sums the
            ' issued quantities, with both dates included by BETWEEN. A single Read of a SingleRow
            ' reader uses only the first part and frequency group.
            Dim SQLcmd As New SqlClient.SqlCommand("SELECT ISNULL(CASE ISNULL(tblEmpItemBudgetDT.intBudgetFrequency, 5) WHEN 5 THEN 0 ELSE SUM(decQty) END, 0) AS decUsedQty " &
                "FROM tblInvIssReqDocDT " &
                "INNER JOIN tblInvIssReqDoc ON tblInvIssReqDoc.strInvIssReqDocID = tblInvIssReqDocDT.strInvIssReqDocID " &
                                 " INNER JOIN tblEmpItemBudgetDT ON tblEmpItemBudgetDT.strEmpNumber = tblInvIssReqDoc.strEmpNumber AND tblEmpItemBudgetDT.strPartNumber = tblInvIssReqDocDT.strPartNumber " &
                                 "WHERE tblInvIssReqDoc.strEmpNumber = @SQstrEmpNumber AND tblInvIssReqDocDT.strPartNumber = @SQPart  " &
                                 " AND dteJournalDate BETWEEN @SQStartDate AND @SQEndDate " &
                                 "GROUP BY tblInvIssReqDocDT.strPartNumber,tblEmpItemBudgetDT.intBudgetFrequency", cn)


            ' Column 30 picks the window formula: 0 gives one year, 1 six months, 2 three months,
            ' 3 one month, 4 seven days. Any other value keeps the today-to-today defaults set
            ' next.
            Dim iFormula As Integer = CInt(flxAdjustment(Row, 30))

            dteStartDate = Date.Now
            dteEndDate = Date.Now
            If iFormula = 0 Then

                ' Example: a budget date of 1 Jan gives a window from 1 Jan to 1 Jan of the next
                ' year.
                dteStartDate = dteBudgetDate
                dteEndDate = dteBudgetDate.AddYears(1)

            ElseIf iFormula = 1 Then
                ' A build date inside the first six months, both ends included, uses the first
                ' half; any later date uses the second half. Example: budget date 1 Jan and build
                ' date 10 Aug give 1 Jul to 1 Jan.
                Dim dteBudgetExpiry1 As Date = dteBudgetDate.AddMonths(6)

                If dtpBuildDate.Value >= dteBudgetDate And dtpBuildDate.Value <= dteBudgetExpiry1 Then
                    dteStartDate = dteBudgetDate
                    dteEndDate = dteBudgetDate.AddMonths(6)
                Else
                    dteStartDate = dteBudgetDate.AddMonths(6)
                    dteEndDate = dteStartDate.AddMonths(6)
                End If

            ElseIf iFormula = 2 Then

                ' lQrt is the quarter index from 0 to 3. The checks run in order, so a shared
                ' boundary falls to the earlier quarter, and a build date past twelve months
                ' leaves lQrt at 0. Example: budget date 1 Jan and build date 15 May give lQrt 1,
                ' so the window is 1 Apr to 1 Jul.
                Dim lQrt As Long = 0
                Dim dteBudgetExpiry1 As Date = dteBudgetDate.AddMonths(3)
                Dim dteBudgetNext1 As Date = dteBudgetExpiry1
                Dim dteBudgetExpiry2 As Date = dteBudgetDate.AddMonths(6)
                Dim dteBudgetNext2 As Date = dteBudgetExpiry2
                Dim dteBudgetExpiry3 As Date = dteBudgetDate.AddMonths(9)
                Dim dteBudgetNext3 As Date = dteBudgetExpiry3
                Dim dteBudgetExpiry4 As Date = dteBudgetDate.AddMonths(12)
                If dtpBuildDate.Value >= dteBudgetDate And dtpBuildDate.Value <= dteBudgetExpiry1 Then
                    lQrt = 0
                ElseIf dtpBuildDate.Value >= dteBudgetNext1 And dtpBuildDate.Value <= dteBudgetExpiry2 Then
                    lQrt = 1
                ElseIf dtpBuildDate.Value >= dteBudgetNext2 And dtpBuildDate.Value <= dteBudgetExpiry3 Then
                    lQrt = 2
                ElseIf dtpBuildDate.Value >= dteBudgetNext3 And dtpBuildDate.Value <= dteBudgetExpiry4 Then
                    lQrt = 3
                End If
                dteStartDate = dteBudgetDate.AddMonths(CInt(3 * lQrt))
                dteEndDate = dteStartDate.AddMonths(3)

            ElseIf iFormula = 3 Then
                ' DateDiff counts month boundaries crossed, so iMonth is stepped back when adding
                ' that many months passes the build date. Example: budget date 20 Jan and build
                ' date 5 Mar give 2, then 1, so the window is 20 Feb to 20 Mar.
                Dim iMonth As Integer = CInt(DateDiff(DateInterval.Month, dteBudgetDate, dtpBuildDate.Value))
                If dteBudgetDate.AddMonths(iMonth).Date > dtpBuildDate.Value.Date Then iMonth -= 1
                dteStartDate = dteBudgetDate.AddMonths(iMonth)
                dteEndDate = dteBudgetDate.AddMonths(iMonth + 1)
            ElseIf iFormula = 4 Then
                ' This counts the whole weeks in the inclusive day count. When the inclusive day
                ' count is a whole number of weeks, one week is taken back.
                Dim lWeek As Long = (DateDiff(DateInterval.Day, dteBudgetDate.Date, dtpBuildDate.Value.Date, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1) \ 7
                Dim lRemainder As Long = DateDiff(DateInterval.Day, dteBudgetDate.Date, dtpBuildDate.Value.Date, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
                If lRemainder Mod 7 = 0 Then
                    lWeek -= 1
                End If
                ' Example: budget date 1 Jan and build date 14 Jan give an inclusive count of 14,
                ' so lWeek goes from 2 to 1 and the window is 8 Jan to 15 Jan. A build date of 15
                ' Jan gives 15 Jan to 22 Jan.
                dteStartDate = dteBudgetDate.AddDays(7 * lWeek)
                dteEndDate = dteStartDate.AddDays(7)
            End If
            ' The parameters are bound by name, so the order they are added in does not matter to
            ' the query.
            SQLcmd.Parameters.AddWithValue("@SQStartDate", dteStartDate)
            SQLcmd.Parameters.AddWithValue("@SQEndDate", dteEndDate)
            SQLcmd.Parameters.AddWithValue("@SQstrEmpNumber", txtEmpNumber.Text.ToString)
            ' Column 1 holds the part number, which is also recorded on the sign-off track.
            SQLcmd.Parameters.AddWithValue("@SQPart", CStr(flxAdjustment(Row, 1)))
            Using SQLdre As SqlClient.SqlDataReader = SQLcmd.ExecuteReader(CommandBehavior.SingleRow)
                If SQLdre.HasRows Then
                    SQLdre.Read()
                    ' Frequency 5 forces a used quantity of zero, whatever the reader returned.
                    If CInt(flxAdjustment(Row, 30)) <> 5 Then
                        flxAdjustment(Row, 31) = CDec(SQLdre("decUsedQty"))
                    Else
                        flxAdjustment(Row, 31) = 0
                    End If
                Else
                    flxAdjustment(Row, 31) = 0
                End If
                SQLdre.Close()
            End Using
        Else
            flxAdjustment(Row, 31) = 0
        End If


        ' A sign-off is asked for only when an employee number is entered, blnNonBudgetRefNo is
        ' set and column 32 is false.
        If txtEmpNumber.Text IsNot Nothing AndAlso
            Not String.IsNullOrWhiteSpace(txtEmpNumber.Text) AndAlso
            blnNonBudgetRefNo AndAlso
            Not CBool(flxAdjustment(Row, 32)) Then
            ' The pick list offers only users who are admins or hold the non-budget permission and
            ' are not locked out.
            Dim Auth As New frmAuthorization(frmAuthorization.AuthType.Inventory)
            Auth.Text = "Non Budgeted Item Issue " & Auth.Text
            Auth.bitRefMandatory = blnNonBudgetRefNo
            Try
                Dim oUsers As New clUsers
                For Each dr As cUser In oUsers
                    If dr.IsAdmin Or dr.IRNonBudgetReq Then
                        If dr.IsLockedOut = False Then
                            Auth.lvwUsers.Items.Add(dr.UserName, 0)
                        End If
                    End If
                Next
                ' The dialog reopens until the selected user's password matches. Cancelling stores
                ' False in column 36 and returns False. If no user is selected, the exception goes
                ' to the Catch below.
                Do 'Repeat until the password matches
400:                If Auth.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                        flxAdjustment(Row, 36) = False
                        Return False
                    ElseIf Not oUsers(Auth.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(Auth.txtPassword.Text) Then
                        MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Auth.txtPassword.Clear()
                    Else
                        Exit Do
                    End If
                Loop
                ' After a successful sign-off, an audit entry with the part and the column 4
                ' quantity is added. The reference number goes into column 34 and column 36 is set
                ' True.
                Dim oAuthTrack As New clAuthTrack
                oAuthTrack.DocType = mEnums.PL_AuthDocType.Inventory
                oAuthTrack.Adjust = False
                oAuthTrack.AuthUserName = Auth.lvwUsers.SelectedItems(0).Text
                oAuthTrack.UserName = PL_oCurrentUser.UserName
                oAuthTrack.ChangeType = oAudittrail.mEnums.PL_AuditDocChangeType.Non_Budget
                If Len(Auth.cboAuthReason.Text) > 0 Then oAuthTrack.ReasonCode = Auth.cboAuthReason.Text
                oAuthTrack.PartNumber = CStr(flxAdjustment(Row, 1))
                oAuthTrack.OverdueValue = CDec(flxAdjustment(Row, 4))
                oAuthorizeTracking.Add(oAuthTrack)
                flxAdjustment(Row, 34) = Auth.txtRefNo.Text
                flxAdjustment(Row, 36) = True
            Catch ex As Exception
                ' Any failure in loading users, in the dialog or in the tracking shows the error
                ' and returns False, leaving column 36 unchanged.
                ErrorDialog.Show(ex, Me, False)
                flxAdjustment.Focus()
                Return False
            End Try
        End If

        Return True
    End Function
    ''' <summary>
    ''' Frequency 5 is exempt from this check. A build date after the budget date, compared as full
    ''' values, triggers a sign-off when the row quantity plus the used quantity exceeds column 29.
    ''' Example: with a limit of 10 and 7 used, 4 more gives 11 and needs a sign-off, while 3 more
    ''' gives exactly 10 and passes.
    ''' </summary>
    Private Function ApproveOverBudgetItems(Row As Integer) As Boolean
        If CInt(flxAdjustment(Row, 30)) <> 5 Then
            If dtpBuildDate.Value > dteBudgetDate Then
                If CDec(CDec(flxAdjustment(Row, 4)) + CDec(flxAdjustment(Row, 31))) > CDec(flxAdjustment(Row, 29)) Then
                    Dim Auth As New frmAuthorization(frmAuthorization.AuthType.Inventory)
                    Auth.Text = "Over Budget Issue " & Auth.Text
                    Try
                        Dim oUsers As New clUsers
                        For Each dr As cUser In oUsers
                            ' Only admins or users with the over-budget permission who are not
                            ' locked out can approve.
                            If dr.IsAdmin Or dr.IROverBudgetReq Then
                                If dr.IsLockedOut = False Then
                                    Auth.lvwUsers.Items.Add(dr.UserName, 0)
                                End If
                            End If
                        Next
                        ' Cancelling stores False in column 35; a wrong password clears the box
                        ' and shows the dialog again.
                        Do 'Repeat until the password matches
401:                        If Auth.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                                flxAdjustment(Row, 35) = False
                                Return False
                            ElseIf Not oUsers(Auth.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(Auth.txtPassword.Text) Then
                                MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Auth.txtPassword.Clear()
                            Else
                                Exit Do
                            End If
                        Loop
                        ' The sign-off is recorded as an over-budget change. The reference goes
                        ' into column 33 and column 35 is set True.
                        Dim oAuthTrack As New clAuthTrack
                        oAuthTrack.DocType = mEnums.PL_AuthDocType.Inventory
                        oAuthTrack.Adjust = False
                        oAuthTrack.AuthUserName = Auth.lvwUsers.SelectedItems(0).Text
                        oAuthTrack.UserName = PL_oCurrentUser.UserName
                        oAuthTrack.ChangeType = oAudittrail.mEnums.PL_AuditDocChangeType.Overbudget
                        If Len(Auth.cboAuthReason.Text) > 0 Then oAuthTrack.ReasonCode = Auth.cboAuthReason.Text
                        oAuthTrack.PartNumber = CStr(flxAdjustment(Row, 1))
                        oAuthTrack.OverdueValue = CDec(flxAdjustment(Row, 4))
                        oAuthorizeTracking.Add(oAuthTrack)
                        flxAdjustment(Row, 33) = Auth.txtRefNo.Text
                        flxAdjustment(Row, 35) = True
                    Catch ex As Exception
                        ErrorDialog.Show(ex, Me, False)
                        flxAdjustment.Focus()
                        Return False
                    End Try
                End If
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Looks up the employee's stored PIN, decrypts it with the ownership key, and passes it to the
    ''' PIN dialog, which must return OK. When no PIN is found or an unknown employee is given, a
    ''' warning is shown only if blnIsfromFingerprint is False; both cases return False.
    ''' </summary>
    Private Function ApproveTransaction(Optional blnIsfromFingerprint As Boolean = False) As Boolean
        If (cn.State <> ConnectionState.Open) Then cn.Open()

        Dim PinNumberorBiometrics As String = ""
        Dim cmdSQlSelect As New SqlClient.SqlCommand("Select ISNULL(strPinNo,'') AS strPinNo from tblEmployees where strEmpNumber=@SQEmpNumber", cn)
        cmdSQlSelect.Parameters.AddWithValue("@SQEmpNumber", txtEmpNumber.Text)
        ' The query uses the first matching employee row; with no row, the PIN stays empty.
        Using drwResultSalesRep As SqlClient.SqlDataReader = cmdSQlSelect.ExecuteReader
            If drwResultSalesRep.HasRows Then
                drwResultSalesRep.Read()
                PinNumberorBiometrics = EncryptionHelper.DecryptString(CStr(drwResultSalesRep("strPinNo")), SystemVariables.PL_EncryptKeyOwnership)
            End If
            drwResultSalesRep.Close()
        End Using

        If String.IsNullOrWhiteSpace(PinNumberorBiometrics) And blnIsfromFingerprint = False Then
            MessageBox.Show("Fingerprint or Pin does not exist for Employee (" & txtEmpNumber.Text & ")", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        ElseIf String.IsNullOrWhiteSpace(PinNumberorBiometrics) And blnIsfromFingerprint = True Then
            Return False
        Else
            Dim frmFingerprint As New frmFingerprintAuth(PinNumberorBiometrics)
            frmFingerprint.Text = "Pin Number Authorization"
            Try
                ' Errors raised while the dialog is shown count as a failed authorization.
                If frmFingerprint.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    Return False
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                flxAdjustment.Focus()
                Return False
            End Try
            Return True
        End If
    End Function
    ''' <summary>
    ''' Attachments are keyed by strTempGuid; BTO documents use the branch transfer category and all
    ''' other types use adjustments.
    ''' </summary>
    Private Sub btnFiles_Click(sender As System.Object, e As System.EventArgs) Handles btnFiles.Click
        Dim frmFiles As New frmFileBrowser
        If AdjustmentType = mEnums.PL_AdjustmentDocType.BTO Then
            frmFiles.TransactionType = frmFileBrowser.eTransactionTypes.BranchTransferOrder
        Else
            frmFiles.TransactionType = frmFileBrowser.eTransactionTypes.InvAdjustments
        End If
        frmFiles.TransactionID = strTempGuid
        frmFiles.ShowDialog(Me)
    End Sub
    ''' <summary>
    ''' Loads the bins for a part into listInvBinExtTemp, using the location from cboLocation.
    ''' Unless the current user is the default user, the search is limited to that user's bins. The
    ''' result then replaces every listInvBinExt entry tagged with intRowId.
    ''' </summary>
    Private Sub getAllBinItems(ByVal strPartNumber As String, ByVal strLocName As String, ByVal intRowId As Integer, Optional strDocId As String = "")
        Try
            Dim listbin As New List(Of InvBinExt)
            Dim blnHasUserBins As Boolean = False


            Dim newfilter As New InvBinExt
            newfilter.strLocName = cboLocation.Text
            newfilter.bitAllowed = True
            newfilter.strPartNumber = strPartNumber
            newfilter.intRowId = intRowId
            newfilter.strDocId = strDocId
            ''41694 Adj - change AND when gettting Qty with user assigened bins only - start
            If PL_oCurrentUser.IsDefaultUser = False Then
                blnHasUserBins = True
                newfilter.strUserName = PL_oCurrentUser.UserName
            End If
            ' listInvBinExtTemp is a form field, so it keeps holding the last search result after
            ' this call.
            listInvBinExtTemp = dal.BinExt_Search(newfilter, String.Empty)
            ''41694 - end
            If PL_BinAllow And listInvBinExtTemp.Count = 0 Then
                ' The search is repeated without the user filter only to choose the message: bins
                ' that exist but are not assigned to the user raise a privilege error, and no bins
                ' at all raise a setup error.
                If blnHasUserBins Then
                    newfilter.strUserName = Nothing
                    listbin = dal.BinExt_Search(newfilter, String.Empty)
                    If listbin.Count > 0 Then
                        Throw New UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & listbin(0).strBinCode)
                    Else
                        Throw New InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                    End If
                Else
                    Throw New InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                End If
            End If


            ' Old entries for this row are removed first, so calling this again for the same row
            ' does not add duplicates.
            If Not listInvBinExt Is Nothing Then
                listInvBinExt.RemoveAll(Function(r) r.intRowId = intRowId)
            End If
            ' Each bin is tagged with the row and document ID, so the next refresh can find and
            ' remove it.
            For Each item In listInvBinExtTemp
                item.intRowId = intRowId
                item.strDocId = strDocId
                listInvBinExt.Add(item)
            Next
        Catch ex As Exception
            ' Errors, including the two thrown above, are shown and not passed on; if thrown
            ' before the removal, the row's old bin entries are kept.
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
    ''' <summary>
    ''' Only the Adjust and Issue types are handled; any other AdjustmentType does nothing.
    ''' </summary>
    Private Sub CheckQuantityAvailable(row As Integer)
        Select Case AdjustmentType
            Case mEnums.PL_AdjustmentDocType.Adjust
                checkQtyAvailableInBinForAdjustments(row)
            Case mEnums.PL_AdjustmentDocType.Issue
                checkQtyAvailableInBinForIssue(row)
        End Select
    End Sub
    Private Sub OpenBinPicker(row As Integer)
        Select Case AdjustmentType
            Case mEnums.PL_AdjustmentDocType.Adjust
                openPickerForAdjustments(row)
            Case mEnums.PL_AdjustmentDocType.Issue
                openPickerForIssue(row)
        End Select
    End Sub
    ''' <summary>
    ''' Ties the row to a bin entry in listInvBinExt, fills the bin columns 22, 6 and 20, and moves
    ''' the row quantity into that bin's decAvail. If no bin matches, or a multi-bin row's quantity
    ''' changed, the picker opens instead. Column 18 holds the quantity last applied.
    ''' </summary>
    Private Sub checkQtyAvailableInBinForAdjustments(row As Integer)
        Try
            Dim loc As String = cboLocation.Text
            Dim partNum As String = CStr(flxAdjustment(row, 1))
            Dim Qty As Decimal = CDec(flxAdjustment(row, 4))
            Dim Available As Decimal = CDec(flxAdjustment(row, 18))
            Dim strBinCode As String = CStr(flxAdjustment(row, 22))
            ' An empty column 19 is read as bin ID 0.
            Dim lngBinId As Integer = CInt(IIf(String.IsNullOrEmpty(CStr(flxAdjustment(row, 19))), 0, flxAdjustment(row, 19)))
            Dim index As Integer = -1
            Dim modified As Boolean = False

            If String.IsNullOrEmpty(strBinCode) Then
                If PL_BinAllow Then
                    ' Column 21 is set False only when exactly one bin entry for the part has a
                    ' quantity equal to the row quantity.
                    If listInvBinExt.FindAll(Function(r) r.strPartNumber = partNum AndAlso r.decQty = Qty).Count = 1 Then
                        flxAdjustment(row, 21) = False
                    Else
                        flxAdjustment(row, 21) = True
                    End If
                    ' The search narrows in steps: part, quantity and location first, then part
                    ' and location, then the only entry for the part if there is just one.
                    index = listInvBinExt.FindIndex(Function(p) p.strPartNumber = partNum AndAlso p.decQty = Qty AndAlso p.strLocName = loc)
                    If index < 0 Then
                        index = listInvBinExt.FindIndex(Function(p) p.strPartNumber = partNum AndAlso p.strLocName = loc)
                        If (index < 0) AndAlso (listInvBinExt.Where(Function(p) p.strPartNumber = partNum).Count = 1) Then
                            index = listInvBinExt.FindIndex(Function(p) p.strPartNumber = partNum)
                        End If
                    End If
                Else
                    index = listInvBinExt.FindIndex(Function(p) p.strPartNumber = partNum AndAlso p.decQty = Qty)
                    If index < 0 Then
                        index = listInvBinExt.FindIndex(Function(p) p.strPartNumber = partNum)
                        If (index < 0) AndAlso (listInvBinExt.Where(Function(p) p.strPartNumber = partNum).Count = 1) Then
                            index = listInvBinExt.FindIndex(Function(p) p.strPartNumber = partNum)
                        End If
                    End If
                End If
                If index > -1 Then
                    flxAdjustment(row, 22) = listInvBinExt(index).strBinCode
                    flxAdjustment(row, 6) = listInvBinExt(index).strBinCode
                    flxAdjustment(row, 20) = listInvBinExt(index).lngBinId
                    With listInvBinExt(index)
                        ' Example: a decAvail of 10 with a row quantity of 3 becomes 13.
                        .decAvail += Qty
                    End With
                Else
                    modified = True
                End If
            ElseIf Not CStr(IIf(String.IsNullOrEmpty(CStr(flxAdjustment(row, 20))), 0, flxAdjustment(row, 20))).Contains(",") Then
                If PL_BinAllow Then
                    index = listInvBinExt.FindIndex(Function(r) r.lngBinId = lngBinId AndAlso r.strPartNumber = partNum AndAlso r.strLocName = loc)
                Else
                    index = listInvBinExt.FindIndex(Function(r) r.lngBinId = lngBinId AndAlso r.strPartNumber = partNum)
                End If

                If index > -1 Then
                    flxAdjustment(row, 22) = listInvBinExt(index).strBinCode
                    flxAdjustment(row, 6) = listInvBinExt(index).strBinCode
                    flxAdjustment(row, 20) = listInvBinExt(index).lngBinId

                    With listInvBinExt(index)
                        ' The quantity applied before, from column 18, is backed out and the new
                        ' one is added. Example: decAvail 20, old 5 and new 8 give 23.
                        .decAvail -= CDec(flxAdjustment(row, 18))
                    End With
                    With listInvBinExt(index)
                        .decAvail += Qty
                    End With

                    ' When column 15 is set and the quantity has changed, column 14 goes back to
                    ' "Unassigned".
                    If CBool(flxAdjustment(row, 15)) And CDec(flxAdjustment(row, 18)) <> CDec(flxAdjustment(row, 4)) Then flxAdjustment(row, 14) = "Unassigned"
                Else
                    modified = True
                End If
            ElseIf CDec(flxAdjustment(row, 4)) <> CDec(flxAdjustment(row, 18)) Then
                modified = True
            End If

            If modified Then
                openPickerForAdjustments(row)
            Else
                ' Saving the applied quantity lets the next call back it out of decAvail.
                flxAdjustment(row, 18) = Qty
            End If

        Catch ex As Exception
            ' Any error here closes the whole form after it is shown.
            ErrorDialog.Show(ex, Me, False)
            Me.Close()
        End Try
    End Sub
End Class
End Namespace
