' Validates the account form and keeps it in step with every edit. GoodToGo is the validation
' pass, and almost every handler here calls it after changing a control. It shows one marker label
' per failing field, puts the first failure's message in lblRequired, and turns OK_Button on or
' off; OK_Button_EnabledChanged then passes that state to the navigation buttons. The handlers
' also spread a yearly budget over twelve months, move users between the two security lists, fill
' the account number from builder dialogs, and manage attached files listed from oFileList. The
' budget and cheque handlers skip their work while blnLoadingForm is set.
Imports DevComponents.DotNetBar
Imports NorreLio.Palladium.Common
Imports System.IO

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes the form's validity from scratch on every call. blnOkay starts True and any
    ''' failed check makes it False. blnReqAdded makes sure only the first failure, in the order of
    ''' the checks below, writes lblRequired. Later failures only show their own marker. For
    ''' example, with no number and no description, both markers show but the text stays "* Number
    ''' Required".
    ''' </summary>
    Private Sub GoodToGo()
        Dim blnOkay As Boolean = True
        Dim blnReqAdded As Boolean = False
        Dim blnNumCheck As Boolean = False

        Dim strArr() As String
        ' The masked number is split on its dashes. intCount counts the blank segments, and
        ' blnNumCheck is set only when a segment has content before any blank one, which means the
        ' first segment is filled. For example, "1000-    " gives a count of 1 out of 2 segments,
        ' so blnNumCheck is True.
        strArr = Me.mskAccountNumber.Text.Split(New Char() {"-"c})
        Dim intCount As Integer = 0
        For Each s As String In strArr
            If String.IsNullOrWhiteSpace(s) Then
                intCount = intCount + 1
            ElseIf intCount = 0 Then
                blnNumCheck = True
            End If
        Next

        ' The number counts as missing only when every segment is blank, for example "    -    ".
        ' Here the blank count equals the array length.
        If strArr.Count = intCount Then
            If blnReqAdded = False Then
                Me.lblRequired.Text = "* Number Required"
                blnReqAdded = True
            End If
            Me.lblNumberReq.Visible = True
            blnOkay = False
        Else
            Me.lblNumberReq.Visible = False
        End If

        ' Len counts characters, so a description of only spaces passes this check.
        If Len(Me.txtDesc.Text) = 0 Then
            If blnReqAdded = False Then
                Me.lblRequired.Text = "* Account Description Required"
                blnReqAdded = True
            End If
            Me.lblDescReq.Visible = True
            blnOkay = False
        Else
            Me.lblDescReq.Visible = False
        End If

        ' Choosing group head, group total or subtotal fails this check, so only the full and sub
        ' account options let the form pass.
        If Me.optGroupHead.Checked = True Or Me.optGroupTotal.Checked = True Or Me.optSubTotal.Checked = True Then
            If blnReqAdded = False Then
                Me.lblRequired.Text = "* Account Type Required (Account)"
                blnReqAdded = True
            End If
            Me.lblAccTypeReq.Visible = True
            blnOkay = False
        Else
            Me.lblAccTypeReq.Visible = False
        End If


        '----------------------------------------------------------------------------
        ' 03-22-2017 Added account classes
        '----------------------------------------------------------------------------
        Dim objCheckAcct As New clAcctLegend(False, Nothing)
        If String.IsNullOrWhiteSpace(mskAccountNumber.Text) Then
            dal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            dal.GLSegmentFormatSetup_SelectAll()(0).strGLAccountSegment.Remove(0, 1).Insert(0, "1")

        End If
        ' Class checks run only when the first segment has content. Kinds 1 to 5 pair in order
        ' with the asset, liability, equity, revenue and expense class combos. The marker clears
        ' when no checked kind is missing its class, or when no class check runs.
        If blnNumCheck = True Then
            If objCheckAcct.IsCorrectAccount(Me.mskAccountNumber.Text, 1) = True And Me.cboClassAsset.SelectedIndex < 0 Then
                If blnReqAdded = False Then
                    Me.lblRequired.Text = "* Account Class Required (Account)"
                    blnReqAdded = True
                End If
                Me.lblAccClassReq.Visible = True
                blnOkay = False

            ElseIf objCheckAcct.IsCorrectAccount(Me.mskAccountNumber.Text, 2) = True And Me.cboClassLiab.SelectedIndex < 0 Then
                If blnReqAdded = False Then
                    Me.lblRequired.Text = "* Account Class Required (Account)"
                    blnReqAdded = True
                End If
                Me.lblAccClassReq.Visible = True
                blnOkay = False

            ElseIf objCheckAcct.IsCorrectAccount(Me.mskAccountNumber.Text, 3) = True And Me.cboClassEquit.SelectedIndex < 0 Then
                If blnReqAdded = False Then
                    Me.lblRequired.Text = "* Account Class Required (Account)"
                    blnReqAdded = True
                End If
                Me.lblAccClassReq.Visible = True
                blnOkay = False

            ElseIf objCheckAcct.IsCorrectAccount(Me.mskAccountNumber.Text, 4) = True And Me.cboClassRev.SelectedIndex < 0 Then
                If blnReqAdded = False Then
                    Me.lblRequired.Text = "* Account Class Required (Account)"
                    blnReqAdded = True
                End If
                Me.lblAccClassReq.Visible = True
                blnOkay = False

            ElseIf objCheckAcct.IsCorrectAccount(Me.mskAccountNumber.Text, 5) = True And Me.cboClassExp.SelectedIndex < 0 Then
                If blnReqAdded = False Then
                    Me.lblRequired.Text = "* Account Class Required (Account)"
                    blnReqAdded = True
                End If
                Me.lblAccClassReq.Visible = True
                blnOkay = False

            Else
                ' This clears the class marker when the first segment is filled and no kind is
                ' left with its class unchosen.
                Me.lblAccClassReq.Visible = False

            End If
        Else
            Me.lblAccClassReq.Visible = False
        End If


        '--------------------------------------------------------------------------------------------------------------------
        ' 13-12-2018 Add checks for reconciliation and budget options
        '--------------------------------------------------------------------------------------------------------------------
        If Me.chkRecon.Checked = True Then
            If Len(Me.txtAcct1.Text) = 0 Then
                If blnReqAdded = False Then
                    Me.lblRequired.Text = "* Interest Income Required (Reconciliation)"
                    blnReqAdded = True
                End If
                Me.lblReconReq1.Visible = True
                blnOkay = False
            Else
                Me.lblReconReq1.Visible = False
            End If

            If Len(Me.txtAcct2.Text) = 0 Then
                If blnReqAdded = False Then
                    Me.lblRequired.Text = "* Interest Expense Required (Reconciliation)"
                    blnReqAdded = True
                End If
                Me.lblReconReq2.Visible = True
                blnOkay = False
            Else
                Me.lblReconReq2.Visible = False
            End If
        Else
            Me.lblReconReq1.Visible = False
            Me.lblReconReq2.Visible = False
        End If


        If Me.chkBudget.Checked = True Then
            ' The twelve monthly values are summed. The budget fails only when that sum is exactly
            ' zero, not when single months are zero.
            Dim intTotalBudget As Decimal = Me.nudBudget1.Value + Me.nudBudget2.Value + Me.nudBudget3.Value + Me.nudBudget4.Value + Me.nudBudget5.Value + Me.nudBudget6.Value + Me.nudBudget7.Value + Me.nudBudget8.Value + Me.nudBudget9.Value + Me.nudBudget10.Value + Me.nudBudget11.Value + Me.nudBudget12.Value


            If intTotalBudget = 0 Then
                If blnReqAdded = False Then
                    Me.lblRequired.Text = "* Total Budgeted Amount Required (Budget)"
                    blnReqAdded = True
                End If
                Me.lblBudgetReq.Visible = True
                blnOkay = False
            Else
                Me.lblBudgetReq.Visible = False
            End If
        Else
            Me.lblBudgetReq.Visible = False
        End If

        '
        ' Add the requirement for one user to be in the Allowed field if Security is checked
        '
        If Me.chkEnableSecurity.Checked = True And Me.lstAllowed.Items.Count = 0 Then
            If blnReqAdded = False Then
                Me.lblRequired.Text = "* Security Account Required (Security)"
                blnReqAdded = True
            End If
            Me.lblSecurityReq.Visible = True
            blnOkay = False
        Else
            Me.lblSecurityReq.Visible = False
        End If


        ' The OK button's state is the single result of this pass. Its EnabledChanged handler
        ' copies that state to Add Another, Previous and Next.
        If blnOkay = True Then
            'Data is validated. All required fields are populated.
            Me.lblRequired.Text = ""
            Me.lblRequired.Visible = False
            Me.OK_Button.Enabled = True
        Else
            Me.lblRequired.Visible = True
            Me.OK_Button.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' All five class combos share this handler, so choosing a class for any kind re-runs
    ''' validation.
    ''' </summary>
    Private Sub cboClass_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboClassAsset.SelectedIndexChanged, cboClassLiab.SelectedIndexChanged, cboClassEquit.SelectedIndexChanged, cboClassRev.SelectedIndexChanged, cboClassExp.SelectedIndexChanged
        GoodToGo()
    End Sub


    Private Sub chkRecon_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRecon.CheckedChanged
        ' The inner panel follows the check box, then validation runs again so the reconciliation
        ' markers appear or clear.
        Me.pnlReconInner.Enabled = chkRecon.Checked
        GoodToGo()
    End Sub

    Private Sub chkBudget_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBudget.CheckedChanged
        ' This mirrors the reconciliation handler. The panel holding the month boxes is enabled
        ' only while budgeting is ticked.
        Me.pnlBudgetInner.Enabled = chkBudget.Checked
        GoodToGo()
    End Sub

    Private Sub cmdFind1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFind1.Click
        ' Opens the account picker in its Revenue mode. Only an OK result copies the picked
        ' account into txtAcct1, which the interest income check reads.
        Dim APFind As New frmAccountPicker(frmAccountPicker.AcctToFind.Revenue, False, False, "", "", Nothing, Date.MinValue, False, "", Nothing, False)
        If APFind.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Me.txtAcct1.Text = APFind.strPickedAcctDeptString
            Me.txtDesc1.Text = APFind.strPickedAccountDesc
            GoodToGo()
        End If
    End Sub

    Private Sub cmdFind2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFind2.Click
        ' This is the Expense counterpart. It fills txtAcct2, which the interest expense check
        ' reads, and it leaves the fields unchanged if the picker is cancelled.
        Dim APFind As New frmAccountPicker(frmAccountPicker.AcctToFind.Expense, False, False, "", "", Nothing, Date.MinValue, False, "", Nothing, False)
        If APFind.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Me.txtAcct2.Text = APFind.strPickedAcctDeptString
            Me.txtDesc2.Text = APFind.strPickedAccountDesc
            GoodToGo()
        End If
    End Sub


    Private Sub cmdAllocate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAllocate.Click
        ' A zero total leaves the twelve months as they are.
        If Me.nudTotalBudget.Value = 0 Then
            Exit Sub
        End If
        ' The total is captured before any month changes. Each month's ValueChanged handler calls
        ' TotalBudgets, which overwrites nudTotalBudget with the running sum.
        Dim intTotalBudgetAmt As Decimal = Me.nudTotalBudget.Value
        Dim intTotalBudgetAmtQ1to11 As Decimal = intTotalBudgetAmt / 12

        ' Decimal Math.Round uses banker's rounding to two places. For a total of 1000, 1000/12 is
        ' 83.3333..., which rounds to 83.33.
        intTotalBudgetAmtQ1to11 = Math.Round(intTotalBudgetAmtQ1to11, 2)

        Me.nudBudget1.Value = intTotalBudgetAmtQ1to11
        Me.nudBudget2.Value = intTotalBudgetAmtQ1to11
        Me.nudBudget3.Value = intTotalBudgetAmtQ1to11
        Me.nudBudget4.Value = intTotalBudgetAmtQ1to11
        Me.nudBudget5.Value = intTotalBudgetAmtQ1to11
        Me.nudBudget6.Value = intTotalBudgetAmtQ1to11
        Me.nudBudget7.Value = intTotalBudgetAmtQ1to11
        Me.nudBudget8.Value = intTotalBudgetAmtQ1to11
        Me.nudBudget9.Value = intTotalBudgetAmtQ1to11
        Me.nudBudget10.Value = intTotalBudgetAmtQ1to11
        Me.nudBudget11.Value = intTotalBudgetAmtQ1to11


        ' The twelfth month takes the rounding remainder so the months add up exactly to the
        ' entered total. For 1000, this is 1000 - 83.33 × 11 = 1000 - 916.63 = 83.37.
        Me.nudBudget12.Value = intTotalBudgetAmt - (intTotalBudgetAmtQ1to11 * 11)

        GoodToGo()

    End Sub

    Private Sub TotalBudgets()
        ' Sums the twelve month boxes into nudTotalBudget. It runs from each month's ValueChanged,
        ' so the total box always shows the current sum and not a typed target.
        Dim intTotalBudget As Decimal = Me.nudBudget1.Value + Me.nudBudget2.Value + Me.nudBudget3.Value + Me.nudBudget4.Value + Me.nudBudget5.Value + Me.nudBudget6.Value + Me.nudBudget7.Value + Me.nudBudget8.Value + Me.nudBudget9.Value + Me.nudBudget10.Value + Me.nudBudget11.Value + Me.nudBudget12.Value

        Me.nudTotalBudget.Value = intTotalBudget
    End Sub

#Region " NumericUpDowns "

    Private Sub nudBudget1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget1.Enter
        ' Selecting from 0 with a length longer than any shown value highlights the whole number,
        ' so typing replaces it instead of adding to it.
        Me.nudBudget1.Select(0, 1000)
    End Sub

    Private Sub nudBudget1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudBudget1.ValueChanged
        ' While the form is loading, the month boxes are filled one by one. The guard stops each
        ' fill from recomputing the total and validating against a half-loaded form. The same
        ' pattern repeats for months 2 to 12.
        If blnLoadingForm Then Exit Sub

        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget2.Enter
        Me.nudBudget2.Select(0, 1000)
    End Sub

    Private Sub nudBudget2_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudBudget2.ValueChanged
        If blnLoadingForm Then Exit Sub

        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget3_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget3.Enter
        Me.nudBudget3.Select(0, 1000)
    End Sub

    Private Sub nudBudget3_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudBudget3.ValueChanged
        If blnLoadingForm Then Exit Sub

        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget4_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget4.Enter
        Me.nudBudget4.Select(0, 1000)
    End Sub

    Private Sub nudBudget4_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudBudget4.ValueChanged
        If blnLoadingForm Then Exit Sub

        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget5_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget5.Enter
        Me.nudBudget5.Select(0, 1000)
    End Sub

    Private Sub nudBudget5_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudBudget5.ValueChanged
        If blnLoadingForm Then Exit Sub

        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget6_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget6.Enter
        Me.nudBudget6.Select(0, 1000)
    End Sub

    Private Sub nudBudget6_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudBudget6.ValueChanged
        If blnLoadingForm Then Exit Sub

        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget7_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget7.Enter
        Me.nudBudget7.Select(0, 1000)
    End Sub

    Private Sub nudBudget7_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudBudget7.ValueChanged
        If blnLoadingForm Then Exit Sub

        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget8_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget8.Enter
        Me.nudBudget8.Select(0, 1000)
    End Sub

    Private Sub nudBudget8_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudBudget8.ValueChanged
        If blnLoadingForm Then Exit Sub

        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget9_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget9.Enter
        Me.nudBudget9.Select(0, 1000)
    End Sub

    Private Sub nudBudget9_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudBudget9.ValueChanged
        If blnLoadingForm Then Exit Sub

        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget10_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget10.Enter
        Me.nudBudget10.Select(0, 1000)
    End Sub

    Private Sub nudBudget10_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudBudget10.ValueChanged
        If blnLoadingForm Then Exit Sub

        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget11_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget11.Enter
        Me.nudBudget11.Select(0, 1000)
    End Sub

    Private Sub nudBudget11_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudBudget11.ValueChanged
        If blnLoadingForm Then Exit Sub

        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget12_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget12.Enter
        Me.nudBudget12.Select(0, 1000)
    End Sub

    Private Sub nudBudget12_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudBudget12.ValueChanged
        If blnLoadingForm Then Exit Sub

        TotalBudgets()
        GoodToGo()
    End Sub


    Private Sub nudOpenBalance_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudOpenBalanceHome.Enter
        Me.nudOpenBalanceHome.Select(0, 1000)
    End Sub

    ''' <summary>
    ''' Unlike the month handlers, the opening balance handlers have no loading guard, so they
    ''' re-run validation even while the form is being filled.
    ''' </summary>
    Private Sub nudOpenBalance_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudOpenBalanceHome.ValueChanged
        GoodToGo()
    End Sub

    Private Sub nudOpenBalanceF_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudOpenBalanceF.Enter
        Me.nudOpenBalanceF.Select(0, 1000)
    End Sub

    Private Sub nudOpenBalanceF_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudOpenBalanceF.ValueChanged
        GoodToGo()
    End Sub

    Private Sub nudChequeNumber_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudChequeNumber.Enter
        Me.nudChequeNumber.Select(0, 1000)
    End Sub

    Private Sub nudChequeNumber_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudChequeNumber.ValueChanged
        ' The cheque number follows the month rule: it validates only after loading has finished.
        If Not blnLoadingForm Then GoodToGo()
    End Sub

    Private Sub nudTotalBudget_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudTotalBudget.Enter
        Me.nudTotalBudget.Select(0, 1000)
    End Sub

#End Region

#Region " Security tab "

    ''' <summary>
    ''' Every security list, button and label follows the one check box. Validation then runs again,
    ''' because turning security on with an empty allowed list fails.
    ''' </summary>
    Private Sub chkEnableSecurity_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkEnableSecurity.CheckedChanged
        Me.lstAllowed.Enabled = chkEnableSecurity.Checked
        Me.lstNoAccess.Enabled = chkEnableSecurity.Checked

        Me.cmdAdd.Enabled = chkEnableSecurity.Checked
        Me.cmdAddAll.Enabled = chkEnableSecurity.Checked

        Me.cmdRemove.Enabled = chkEnableSecurity.Checked
        Me.cmdRemoveAll.Enabled = chkEnableSecurity.Checked
        Me.lblNoAccess.Enabled = chkEnableSecurity.Checked
        Me.lblAllowed.Enabled = chkEnableSecurity.Checked

        GoodToGo()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

        ' With nothing selected in the no-access list, there is nothing to move.
        If Me.lstNoAccess.SelectedItem Is Nothing Then
            Exit Sub
        End If

        Me.lstAllowed.Items.Add(Me.lstNoAccess.SelectedItem)

        ' The index is saved before removal so the selection can stay at the same place in the
        ' shrunken list. For example, removing index 2 of 3 items leaves 2 items; 2 ≤ 1 fails and
        ' 2 ≤ 2 holds, so index 1, the new last item, is selected.
        Dim intIndex As Integer = Me.lstNoAccess.SelectedIndex

        Me.lstNoAccess.Items.Remove(Me.lstNoAccess.SelectedItem)

        If Me.lstNoAccess.Items.Count > 0 Then
            If intIndex <= Me.lstNoAccess.Items.Count - 1 Then
                Me.lstNoAccess.SelectedIndex = intIndex
            ElseIf intIndex <= Me.lstNoAccess.Items.Count Then
                Me.lstNoAccess.SelectedIndex = intIndex - 1
            Else
                Me.lstNoAccess.SelectedIndex = 0
            End If
        End If

        GoodToGo()

    End Sub

    Private Sub cmdAddAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddAll.Click
        Dim i As Integer

        ' Walking from the end means RemoveAt never shifts an item that has not been visited yet.
        ' The moved items are appended to the allowed list in reverse of their order.
        For i = Me.lstNoAccess.Items.Count - 1 To 0 Step -1
            Me.lstAllowed.Items.Add(Me.lstNoAccess.Items(i))
            Me.lstNoAccess.Items.RemoveAt(i)
        Next

        GoodToGo()

    End Sub

    Private Sub cmdRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemove.Click

        If Me.lstAllowed.SelectedItem Is Nothing Then
            Exit Sub
        End If

        ' This mirrors cmdAdd_Click in the other direction. Emptying the allowed list here makes
        ' validation fail again if security is on.
        Me.lstNoAccess.Items.Add(Me.lstAllowed.SelectedItem)

        Dim intIndex As Integer = Me.lstAllowed.SelectedIndex

        Me.lstAllowed.Items.Remove(Me.lstAllowed.SelectedItem)

        ' Reselection follows the same index rule as cmdAdd_Click, so focus stays near the removed
        ' item.
        If Me.lstAllowed.Items.Count > 0 Then
            If intIndex <= Me.lstAllowed.Items.Count - 1 Then
                Me.lstAllowed.SelectedIndex = intIndex
            ElseIf intIndex <= Me.lstAllowed.Items.Count Then
                Me.lstAllowed.SelectedIndex = intIndex - 1
            Else
                Me.lstAllowed.SelectedIndex = 0
            End If
        End If

        GoodToGo()

    End Sub

    Private Sub cmdRemoveAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemoveAll.Click
        Dim i As Integer

        ' Moves the items backwards, as cmdAddAll_Click does. Afterwards the allowed list is
        ' empty.
        For i = Me.lstAllowed.Items.Count - 1 To 0 Step -1
            Me.lstNoAccess.Items.Add(Me.lstAllowed.Items(i))
            Me.lstAllowed.Items.RemoveAt(i)
        Next

        GoodToGo()

    End Sub

#End Region

    Private Sub cmdBuild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBuild.Click
        If Me.nudAcctNumber.ReadOnly = True Or Me.nudAcctNumber.Enabled = False Then Exit Sub '** Workaroud for adding new account that has a already been picked

        Dim objAcctBuilder As New frmAccountBuilder
100:
        ' The dashes are stripped and the digits converted to an integer. If the value lies
        ' outside the control's Minimum and Maximum, setting it raises
        ' ArgumentOutOfRangeException.
        If objAcctBuilder.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Dim strAcctNumber As String = Replace(objAcctBuilder.mskAccount.Text, "-", "")
            Try
                Me.nudAcctNumber.Value = CInt(strAcctNumber)
            Catch ex As ArgumentOutOfRangeException
                Try
                    ' The range message is thrown and caught straight away so the error dialog
                    ' gets a typed exception. GoTo 100 then reopens the same builder so the user
                    ' can correct the number.
                    Throw New Settings.InvalidUserOperationException("Account numbers must be between 1000-0000 and 5999-9999.")
                Catch ex1 As Exception
                    mSystemVariables.ErrorDialog.Show(ex1, Me, False)
                    GoTo 100
                End Try

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Exit Sub
            End Try

            ' The builder's type index maps in order to full, sub account, subtotal, group head
            ' and group total. Any other index, including -1 for no selection, leaves the option
            ' buttons as they were.
            Select Case objAcctBuilder.cboAcctType.SelectedIndex
                Case 0 : Me.optFull.Checked = True
                Case 1 : Me.optSubAcct.Checked = True
                Case 2 : Me.optSubTotal.Checked = True
                Case 3 : Me.optGroupHead.Checked = True
                Case 4 : Me.optGroupTotal.Checked = True
            End Select
            Me.txtDesc.Focus()
        End If
    End Sub

    Private Sub cmdSegmentAccNoBuild_Click(sender As Object, e As EventArgs) Handles cmdSegmentAccNoBuild.Click
        Dim objAcctBuilder As New ucSegmentedAccountNoBuilder
        objAcctBuilder.ShowDialog()
100:
        ' Result is read after the dialog closes. The chosen class and group are kept in form
        ' fields and the number and trimmed description are copied across. Only the two listed
        ' group strings pick an option button; any other group leaves the choice unchanged.
        If objAcctBuilder.Result Then
            Try
                strAccountClass = objAcctBuilder.strAccountClass
                strAccountGroup = objAcctBuilder.strAccountGroup
                mskAccountNumber.Text = objAcctBuilder.txtAccountNo.Text
                txtDesc.Text = objAcctBuilder.txtAccountDescription.Text.Trim
                If strAccountGroup = "Full Account (G)" Then
                    optFull.Checked = True
                ElseIf strAccountGroup = "Sub Account (A)" Then
                    optSubAcct.Checked = True
                End If
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Exit Sub
            End Try
            txtDesc.Focus()
        End If

    End Sub

    Private Sub OK_Button_EnabledChanged(sender As Object, e As EventArgs) Handles OK_Button.EnabledChanged
        ' The Add Another, Previous and Next buttons follow OK, so the user cannot leave or repeat
        ' an account that fails validation.
        cmdAddAnother.Enabled = OK_Button.Enabled
        cmdPrevious.Enabled = OK_Button.Enabled
        cmdNext.Enabled = OK_Button.Enabled
    End Sub

#Region "Files Tabs"

    Private Sub btnFEncryption_CheckedChanged(sender As Object, e As EventArgs) Handles btnFEncryption.CheckedChanged
        ' Hiding the password field also clears it, so a password typed earlier does not stay once
        ' encryption is turned off.
        If btnFEncryption.Checked Then
            lblFPassword.Visible = True
            txtFPassword.Visible = True
        Else
            lblFPassword.Visible = False
            txtFPassword.Visible = False
            txtFPassword.Clear()
        End If
    End Sub

    Private Sub lvwFiles_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles lvwFiles.DragEnter
        Try
            ' Only file-drop data gets the Copy effect. Any other drag gets None, which
            ' lvwFiles_DragDrop checks before doing anything.
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub lvwFiles_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles lvwFiles.DragDrop
        If e.Effect <> DragDropEffects.None Then
            Dim fileList As String()

            Try
                ' With encryption on, an empty password stops the drop before any file is added.
                If btnFEncryption.Checked And Len(txtFPassword.Text) = 0 Then Throw New Settings.InvalidUserOperationException("Please Enter Password for Encryption.")
                fileList = CType(e.Data.GetData(DataFormats.FileDrop), String())
                ' Files are added in order, and the first folder or missing path throws out of the
                ' loop. For a drop of a file, a folder, then another file, only the first file is
                ' added. The Finally block still refreshes the list, so files added before the
                ' failure appear.
                For i As Integer = 0 To fileList.Length - 1
                    If File.Exists(fileList(i)) Then
                        AddFile(fileList(i))
                    Else
                        If Directory.Exists(fileList(i)) Then
                            Throw New Settings.InvalidUserOperationException("Folders are not allowed to be stored in Palladium. Please use a zip program to compress the folder into a single file and try again.")
                        Else
                            Throw New Settings.InvalidUserOperationException("Unable to operate on this file.")
                        End If
                    End If
                Next i
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
                RefreshFiles()
            End Try

        End If

    End Sub

    Private Sub btnFAdd_Click(sender As Object, e As EventArgs) Handles btnFAdd.Click
        Try
            ' The password is checked before the file dialog opens, so the user is not asked to
            ' pick files that would then fail.
            If btnFEncryption.Checked And Len(txtFPassword.Text) = 0 Then Throw New Settings.InvalidUserOperationException("Please Enter Password for Encryption.")

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try

        ' Every file chosen in the dialog is added, and the list is refreshed once at the end
        ' rather than after each file.
        If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            For Each filename As String In OpenFileDialog1.FileNames
                AddFile(filename)
            Next
            RefreshFiles()
        End If
    End Sub

    Private Sub btnFExtract_Click(sender As Object, e As EventArgs) Handles btnFExtract.Click
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub
        Try
            ' Extracting needs the password when encryption is on, and the check runs before a
            ' folder is chosen.
            If btnFEncryption.Checked And Len(txtFPassword.Text) = 0 Then Throw New Settings.InvalidUserOperationException("Please Enter Password for Encryption.")
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try

        If fbdFolders.ShowDialog(Me) = DialogResult.OK Then
            Dim filename As String = ""
            For Each Item As ListViewItem In lvwFiles.SelectedItems
                ' Each selected item is written into the chosen folder under its listed name.
                filename = fbdFolders.SelectedPath & "\" & Item.Text
                ExtractFile(Item.Text, filename, False)
            Next
            RefreshFiles()
        End If
    End Sub
    Private Sub btnFEject_Click(sender As Object, e As EventArgs) Handles btnFEject.Click
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub
        Try
            If btnFEncryption.Checked And Len(txtFPassword.Text) = 0 Then Throw New Settings.InvalidUserOperationException("Please Enter Password for Encryption.")
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try

        If fbdFolders.ShowDialog(Me) = DialogResult.OK Then
            Dim filename As String = ""
            For Each Item As ListViewItem In lvwFiles.SelectedItems
                filename = fbdFolders.SelectedPath & "\" & Item.Text
                ' This is the same as btnFExtract_Click except that ExtractFile receives True here
                ' instead of False.
                ExtractFile(Item.Text, filename, True)
            Next
            RefreshFiles()
        End If
    End Sub

    Private Sub btnFDelete_Click(sender As Object, e As EventArgs) Handles btnFDelete.Click
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub


        ' The button deletes without asking. Only the Delete key path below shows a confirmation.
        For Each Item As ListViewItem In lvwFiles.SelectedItems
            DeleteFile(Item.Text)
        Next
        RefreshFiles()
    End Sub

    Private Sub lvwFiles_KeyDown(sender As Object, e As KeyEventArgs) Handles lvwFiles.KeyDown
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub

        If e.KeyCode = Keys.Delete Then
            ' Answering No leaves every file in place. Yes deletes each selected item and then
            ' rebuilds the list.
            If MessageBox.Show("Delete Selected Files?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            For Each Item As ListViewItem In lvwFiles.SelectedItems
                DeleteFile(Item.Text)
            Next
            RefreshFiles()
        End If


    End Sub

    ''' <summary>
    ''' Rebuilds the whole list view from oFileList on every call. BeginUpdate and EndUpdate stop
    ''' the control from redrawing for each row, and EndUpdate sits in Finally so a failure does not
    ''' leave the list frozen.
    ''' </summary>
    Private Sub RefreshFiles()
        Try
            Me.lvwFiles.BeginUpdate()
            Me.lvwFiles.Items.Clear()
            If oFileList IsNot Nothing Then
                For Each oFile As clFile In oFileList
                    Dim itm As ListViewItem
                    Dim lngFileSize As Long
                    itm = Me.lvwFiles.Items.Add(oFile.strFileName)
                    itm.SubItems.Add(Format(oFile.dteModified, "GENERAL DATE"))
                    itm.SubItems.Add(oFile.strType)
                    lngFileSize = oFile.intSize
                    ' The "/" operator gives a Double, and storing it in a Long rounds to the
                    ' nearest whole number with ties to even. For example, 1536 bytes is 1.5 and
                    ' shows as 2 KB, while 2560 bytes is 2.5 and also shows as 2 KB.
                    lngFileSize = lngFileSize / 1024
                    itm.SubItems.Add(Format(lngFileSize, "#,##0") & " KB")

                    itm.SubItems.Add(oFile.strUserName)

                    ' Image 0 marks an unencrypted file and image 1 an encrypted one.
                    If oFile.bitEnc = False Then
                        itm.ImageIndex = 0
                    Else
                        itm.ImageIndex = 1
                    End If
                Next
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwFiles.EndUpdate()
            Try
                ' The shared connection is closed after each refresh if it is still open. Any
                ' error from closing is ignored so that it cannot replace an earlier error or stop
                ' the refresh from finishing.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch

            End Try
        End Try


    End Sub


#End Region

End Class
End Namespace
